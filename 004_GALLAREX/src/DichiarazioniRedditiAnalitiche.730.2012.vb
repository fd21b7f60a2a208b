' Defines, as part of a partial class, the fixed-width layout of the 2012 730 frontispiece record.
' It does this by appending field descriptors to the shared collection
' Tracciato_RECORD_E_Frontespizio730. Each descriptor pairs a field name with a data type, a
' zero-based start offset and a length. The trailing constructor arguments are identical on every
' entry, except the fifth. Most starts are literal numbers that chain end to end, so the positions
' of the fields, not the order they are added in, define the layout. The collection must exist
' before the method runs, because every step calls Add on it.
Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Builds the layout with 155 successive Add calls and no branching. It only appends: it never
    ''' clears the collection first, so it adds a full new set of descriptors each time it is
    ''' called. A Nothing collection fails on the first Add with a NullReferenceException. Offsets
    ''' are literals, so moving or resizing one field never shifts the others automatically.
    ''' </summary>
    Public Sub InizializzaTracciato_E_Frontespizio7302012()

        ' Offsets are zero-based, and the layout is contiguous: each field normally starts where
        ' the previous one ends. For example, CodiceFornitura covers 0–7, so ProgressivoFornitura
        ' starts at 0 + 8 = 8 and TipoModello at 8 + 3 = 11.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Nine numeric characters from 12 end at 20, leaving position 21 as the next free slot.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The start comes from INDICE_CARETTERE_ID_TRACCIATO instead of a literal. The
        ' neighbouring fields end at 21 and resume at 22, so only the single character at 21 is
        ' left for this one-character record type.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The layout resumes at 22 after the record-type character: 22 + 8 = 30, where the
        ' 25-character telematic identifier begins and runs to 54.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The fifth constructor argument is False here and on the other codice fiscale fields: at
        ' 17, 54, 82, 102, 105, 151, 154 and 159 in declaration order. Every other descriptor
        ' passes True.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Positions 71–121 repeat the widths of the block at 11–70 under names ending in 2. The
        ' widths are 1, 9, 25 and 16, so 71 + 1 = 72, 72 + 9 = 81, 81 + 25 = 106 and 106 + 16 =
        ' 122.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Each codice fiscale is followed by a one-character correctness flag and a one-character
        ' validation flag, here at 122 and 123. The same triple recurs for the spouse (541, 557,
        ' 558), the representative (962, 978, 979) and the substitute (1196, 1212, 1213). It also
        ' recurs for the CAF (1214, 1225, 1226) and the second substitute (1291, 1307, 1308).
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasiParticolariAddizionaleRegionaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 124, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasiParticolariAddizionaleRegionaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 125, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This one-character box at 126 ends at 127, but the next field starts at 128. No
        ' descriptor covers position 127.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiarazioneCongiunta", InfoFieldV2.Tipo.Alfanumerico, 126, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SoggettoFiscalmenteCarico", InfoFieldV2.Tipo.Alfanumerico, 128, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 129, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiarazioneRettificativa", InfoFieldV2.Tipo.Alfanumerico, 130, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Both model counters are three-digit numerics, at 131–133 and 134–136, ending exactly
        ' where the declarant's surname starts.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroModelloDichiarante", InfoFieldV2.Tipo.Numerico, 131, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroModelloConiuge", InfoFieldV2.Tipo.Numerico, 134, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Surname 24 and first name 20 characters. The spouse and the representative use the same
        ' two widths further on, at 559/583 and 980/1004.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 137, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 161, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SessoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 181, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The length comes from RE_NUMERO_QUADRI while the start is a literal. The next field
        ' begins at 192, so the slot reserved between them is 10 characters (182–191). The same
        ' 10-character gap follows every DataAAAA_MM_GG field here: at 317, 604, 739 and 1025.
        ' Changing the constant alters these lengths but none of the following starts.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataNascitaDichiarante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 182, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Town of birth takes 40 characters and province 2. The same 40 + 2 pair is used for every
        ' comune/provincia combination in the record.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneNascitaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 192, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaNascitaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 232, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The one-character civil status at 234 is the last field of the birth data, so the
        ' residence block can start at 235.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoCivileDichiarante", InfoFieldV2.Tipo.Numerico, 234, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The current-domicile block is comune 40, provincia 2, CAP 5 and indirizzo 35. That gives
        ' 235 + 40 + 2 + 5 + 35 = 317, where the variation date begins.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 235, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeProvincia", InfoFieldV2.Tipo.Alfanumerico, 275, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeCAP", InfoFieldV2.Tipo.Alfanumerico, 277, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeIndirizzoResidenza", InfoFieldV2.Tipo.Alfanumerico, 282, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataAAAA_MM_GG, 317, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' One-character flag at 327, placed right after the 10-character variation date slot
        ' (317–326).
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("PrimaVoltaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 327, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two 12-character phone fields and a 50-character email: 328 + 12 + 12 + 50 = 402, where
        ' the first domicile group starts.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroTelefonicoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 328, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroCellulareDichiarante", InfoFieldV2.Tipo.Alfanumerico, 340, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoPostaElettronicaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 352, 50, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three domicile groups follow, suffixed 0101, 3112 and 0101P. Each is comune 40 +
        ' provincia 2 + codice catastale 4 = 46 characters, starting at 402, 448 and 494 and
        ' ending at 540.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101Comune", InfoFieldV2.Tipo.Alfanumerico, 402, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101Provincia", InfoFieldV2.Tipo.Alfanumerico, 442, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 444, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio3112Comune", InfoFieldV2.Tipo.Alfanumerico, 448, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio3112Provincia", InfoFieldV2.Tipo.Alfanumerico, 488, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio3112CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 490, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101PComune", InfoFieldV2.Tipo.Alfanumerico, 494, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101PProvincia", InfoFieldV2.Tipo.Alfanumerico, 534, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101PCodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 536, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' A separate one-character field at 540, distinct from SoggettoFiscalmenteCarico at 128,
        ' sitting between the declarant's domicile groups and the spouse's codice fiscale.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SoggettoFiscalmenteCarico2", InfoFieldV2.Tipo.Alfanumerico, 540, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleConiugeInArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 541, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 557, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 558, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' From here to 961, the spouse fields mirror the declarant fields at 137–539 shifted by
        ' 422. For example, CognomeConiuge 137 + 422 = 559, DataNascitaConiuge 182 + 422 = 604,
        ' and the last domicile group ends at 540 + 422 = 962.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CognomeConiuge", InfoFieldV2.Tipo.Alfanumerico, 559, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NomeConiuge", InfoFieldV2.Tipo.Alfanumerico, 583, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SessoConiuge", InfoFieldV2.Tipo.Alfanumerico, 603, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Like the declarant's birth date, this takes its length from RE_NUMERO_QUADRI, and the
        ' next start (614) leaves a 10-character slot.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataNascitaConiuge", InfoFieldV2.Tipo.DataAAAA_MM_GG, 604, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneNascitaConiuge", InfoFieldV2.Tipo.Alfanumerico, 614, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaNascitaConiuge", InfoFieldV2.Tipo.Alfanumerico, 654, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoCivileConiuge", InfoFieldV2.Tipo.Alfanumerico, 656, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 657, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 697, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CapResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 699, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 704, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Another date sized by RE_NUMERO_QUADRI; the literal start of the following field at 749
        ' again reserves 10 characters.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataVariazioneResidenzaConiuge", InfoFieldV2.Tipo.DataAAAA_MM_GG, 739, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("PrimaVoltaDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 749, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroTelefonicoConiuge", InfoFieldV2.Tipo.Alfanumerico, 750, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroCellulareConiuge", InfoFieldV2.Tipo.Alfanumerico, 762, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoPostaElettronicaConiuge", InfoFieldV2.Tipo.Alfanumerico, 774, 50, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The spouse's three domicile groups use the same 46-character shape as the declarant's:
        ' 824, 870 and 916, ending at 962.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 824, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 864, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 866, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneDomicilioConiuge3112", InfoFieldV2.Tipo.Alfanumerico, 870, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaDomicilioConiuge3112", InfoFieldV2.Tipo.Alfanumerico, 910, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge3112", InfoFieldV2.Tipo.Alfanumerico, 912, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 916, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 956, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 958, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The representative section is shorter than the declarant and spouse ones. After name,
        ' sex and birth data, it has only residence and a single 12-character phone, with no civil
        ' status, variation date, mobile, email or domicile groups.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 962, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 978, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 979, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CognomeRappresentante", InfoFieldV2.Tipo.Alfanumerico, 980, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NomeRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1004, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SessoRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1024, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The representative's birth date at 1025 also has its length from RE_NUMERO_QUADRI, with
        ' 10 characters to the next literal start at 1035.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataNascitaRapprentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1025, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneNascitaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1035, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaNascitaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1075, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Residence uses the 40 + 2 + 5 + 35 pattern: 1077 + 40 = 1117, + 2 = 1119, + 5 = 1124, +
        ' 35 = 1159.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1077, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1117, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CapResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1119, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1124, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This phone ends at 1159 + 12 = 1171, while the next field starts at 1183. Positions
        ' 1171–1182 are covered by no descriptor.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroTelefonicoRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1159, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three one-character signature fields at 1183–1185, followed by two one-character request
        ' boxes at 1186 and 1187.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FirmaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1183, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FirmaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1184, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FirmaRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1185, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiaranteRichiestaInformazioniComunicazioni", InfoFieldV2.Tipo.Alfanumerico, 1186, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaConiugeRichiestaInformazioniComunicazioni", InfoFieldV2.Tipo.Alfanumerico, 1187, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Typed Alfanumerico with length 8, unlike the DataAAAA_MM_GG fields that get 10-character
        ' slots. This value is handled as 8 characters of text occupying 1188–1195.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataConsegnaRiportataMod7302", InfoFieldV2.Tipo.Alfanumerico, 1188, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleSostitutoAssistenzaFiscaleMod7302", InfoFieldV2.Tipo.Alfanumerico, 1196, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 1212, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 1213, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The CAF codice fiscale is 11 characters wide, not 16, so its flags fall at 1214 + 11 =
        ' 1225 and 1226.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1214, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1225, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1226, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The last single field before the declared-quadri table, at 1227; the table starts
        ' immediately after, at 1228.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagAssistenza", InfoFieldV2.Tipo.Alfanumerico, 1227, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The declarant's eleven quadri are interleaved in position: a 2-character code, then a
        ' 1-character status, repeating with a stride of 3. Code n starts at 1228 + 3 × (n − 1).
        ' For example, QuadroDichiarato05 is at 1228 + 12 = 1240, and its status is at 1242.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1228, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1231, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1234, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1237, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1240, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1243, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1246, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 1249, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 1252, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 1255, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The eleventh code sits at 1228 + 30 = 1258–1259, and its status at 1260 closes the
        ' declarant's table.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 1258, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' All status descriptors are added after all code descriptors, so declaration order
        ' differs from position order here. Status n sits at code n + 2: QuadroDichiarato01 covers
        ' 1228–1229, its status is 1230, and QuadroDichiarato02 resumes at 1231.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1230, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1233, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1236, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1239, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1242, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1245, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1248, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1251, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1254, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1257, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The last declarant status ends at 1261, exactly where the spouse's table begins.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1260, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The spouse's table has ten slots, not eleven, with the same stride of 3 starting at
        ' 1261. The tenth code is at 1261 + 27 = 1288, and its status is at 1290.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge01", InfoFieldV2.Tipo.Alfanumerico, 1261, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge02", InfoFieldV2.Tipo.Alfanumerico, 1264, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge03", InfoFieldV2.Tipo.Alfanumerico, 1267, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge04", InfoFieldV2.Tipo.Alfanumerico, 1270, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge05", InfoFieldV2.Tipo.Alfanumerico, 1273, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge06", InfoFieldV2.Tipo.Alfanumerico, 1276, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge07", InfoFieldV2.Tipo.Alfanumerico, 1279, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge08", InfoFieldV2.Tipo.Alfanumerico, 1282, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge09", InfoFieldV2.Tipo.Alfanumerico, 1285, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge10", InfoFieldV2.Tipo.Alfanumerico, 1288, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' As for the declarant, each spouse status is two positions after its code: 1261 + 2 =
        ' 1263, 1264 + 2 = 1266, and so on up to 1290.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1263, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1266, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1269, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1272, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1275, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1278, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1281, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1284, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1287, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1290, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 1291, right after the spouse's last status at 1290. Its correctness and
        ' validation flags at 1307 and 1308 carry a 2 suffix to keep them apart from the flags at
        ' 1212 and 1213.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 1291, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSostituto2", InfoFieldV2.Tipo.Alfanumerico, 1307, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSostituto2", InfoFieldV2.Tipo.Alfanumerico, 1308, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The producer's codice fiscale covers 1309–1324 and, unlike the other codici fiscali, is
        ' not followed by correctness or validation flags.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 1309, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Four one-character document fields occupy 1325–1328 consecutively.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoDocumento", InfoFieldV2.Tipo.Alfanumerico, 1325, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoDocumento", InfoFieldV2.Tipo.Alfanumerico, 1326, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoDocumento36B", InfoFieldV2.Tipo.Alfanumerico, 1327, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoDocumento36T", InfoFieldV2.Tipo.Alfanumerico, 1328, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' A 16-character codice fiscale at 1329–1344, again without trailing flags.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleProfessionistaAbilitato", InfoFieldV2.Tipo.Alfanumerico, 1329, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' At 1345 this is the highest position in the layout, so the descriptors span positions
        ' 0–1345, or 1346 characters. A field appended after it would start at 1346.
        Me.Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Alfanumerico, 1345, 1, True, Nothing, "", Nothing, "", True, "", Nothing))


    End Sub

End Class
