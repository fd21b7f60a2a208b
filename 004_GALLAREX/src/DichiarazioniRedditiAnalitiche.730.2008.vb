' Builds the column map of one fixed-width text record. A single method appends one InfoFieldV2
' descriptor per field, in a fixed sequence, to the class's list
' Tracciato_RECORD_E_Frontespizio730. Each descriptor carries a field name, a value kind
' (alphanumeric, numeric or year-month-day date), a zero-based start position and a width. All
' positions are literal numbers and nothing is read from input, so the record's geometry is
' defined entirely by the argument values below. Declarant, spouse and representative blocks
' follow one another, with some ranges left unmapped, and the record ends with two runs of ten
' three-character slots.
Imports System.Xml.Serialization

Imports System.ComponentModel.Design
Imports System.ComponentModel.DesignerSerializationVisibility
Imports System.Drawing.Design.UITypeEditor

Imports System.Windows.Forms.VisualStyles


Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Appends the record's descriptors in one pass without clearing the list or checking for
    ''' duplicate names, so a second call leaves every name in the list twice; run it once, on an
    ''' empty list. List order does not follow position order: the slot codes and their status
    ''' characters at the end are added in separate runs, although they interleave in the record.
    ''' </summary>
    Public Sub InizializzaTracciato_E_Frontespizio7302008()

        ' Start positions are zero-based and a field normally begins where the previous one ends:
        ' 0 + 8 = 8, 8 + 3 = 11, 11 + 1 = 12. Because every position is a literal, changing one
        ' width shifts nothing automatically, and each later position would have to be edited by
        ' hand.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9))
        ' The record-type character's position comes from a shared constant instead of a literal.
        ' The neighbouring entries end at 12 + 9 = 21 and resume at 22, which leaves exactly one
        ' position, 21, for it to occupy without overlap.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25))
        ' The extra False argument is passed on each codice-fiscale field of this layout (widths
        ' 16 and 11) and on no other entry. Keep passing it when adding a field of the same
        ' family, since its effect belongs to InfoFieldV2.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
        ' This group repeats the widths of the first header fields (1, 9, 25, 16) but packs them
        ' tightly: 71 + 1 = 72, 72 + 9 = 81, 81 + 25 = 106, 106 + 16 = 122. That leaves no room
        ' for the record-type and whole-number progressive fields that sit between them in the
        ' first group.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))
        ' A codice-fiscale field here is followed by two one-character flags at the next two
        ' positions (122 and 123). The same pair recurs after the substitute, spouse,
        ' representative, second substitute and CAF codes, but not after the software-producer or
        ' professional codes.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 122, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 123, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 124, 24))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 148, 20))
        ' Positions 168 and 169 (148 + 20 = 168) are skipped, and no descriptor in the list covers
        ' them.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 170, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiarazioneRettificativa", InfoFieldV2.Tipo.Alfanumerico, 171, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiarazioneCongiunta", InfoFieldV2.Tipo.Alfanumerico, 172, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("RappresentanteTutore", InfoFieldV2.Tipo.Alfanumerico, 173, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroModelloDichiarante", InfoFieldV2.Tipo.Numerico, 174, 3))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroModelloConiuge", InfoFieldV2.Tipo.Numerico, 177, 3))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SoggettoFiscalmenteCarico", InfoFieldV2.Tipo.Alfanumerico, 180, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SessoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 181, 1))
        ' Date fields take their width from RE_NUMERO_QUADRI instead of a literal. The next field
        ' starts at 192, so the layout reserves ten positions here (182 to 191). The same
        ' ten-position spacing follows every date-typed entry: 531 → 541, 1032 → 1042, 1231 →
        ' 1241, 1523 → 1533.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataNascitaDichiarante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 182, RE_NUMERO_QUADRI))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneNascitaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 192, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaNascitaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 232, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoCivileDichiarante", InfoFieldV2.Tipo.Numerico, 234, 1))
        ' Three residence blocks share one shape: a 40-character municipality, a 2-character
        ' province and a 4-character code, 46 positions in all. They start at 235, 281 (235 + 46)
        ' and 327. The spouse repeats the same three blocks from 1316, at 1316, 1362 and 1408.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101Comune", InfoFieldV2.Tipo.Alfanumerico, 235, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101Provincia", InfoFieldV2.Tipo.Alfanumerico, 275, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 277, 4))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio3112Comune", InfoFieldV2.Tipo.Alfanumerico, 281, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio3112Provincia", InfoFieldV2.Tipo.Alfanumerico, 321, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio3112CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 323, 4))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101PComune", InfoFieldV2.Tipo.Alfanumerico, 327, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101PProvincia", InfoFieldV2.Tipo.Alfanumerico, 367, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("Domicilio0101PCodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 369, 4))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 373, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeCodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 413, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeCAP", InfoFieldV2.Tipo.Alfanumerico, 415, 5))
        ' The 5-character CAP ends at 420 and the address starts at 435; the next field after the
        ' address starts at 515. That leaves 420–434 and 470–514 unmapped. The spouse and
        ' representative blocks repeat this CAP-gap-address-gap shape, at 1132–1146 and 1182–1226
        ' for the spouse and 1622–1636 and 1672–1716 for the representative.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DomicilioAttualeIndirizzoResidenza", InfoFieldV2.Tipo.Alfanumerico, 435, 35))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDichiarato", InfoFieldV2.Tipo.Alfanumerico, 515, 4))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroTelefonicoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 519, 12))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataAAAA_MM_GG, 531, RE_NUMERO_QUADRI))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("VariazioneResidenzaMeno60GG", InfoFieldV2.Tipo.Alfanumerico, 541, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroCellulareDichiarante", InfoFieldV2.Tipo.Alfanumerico, 542, 12))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoPostaElettronicaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 554, 50))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 604, 16, False))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 620, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 621, 1))
        ' Further unmapped ranges fall at 622–645 before this field, at 666–692 before the
        ' professional's code and at 704–708 before the confirmation flag. A long one, 710–967,
        ' comes before the spouse section.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 646, 16, False))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("TipoDocumento", InfoFieldV2.Tipo.Alfanumerico, 662, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoDocumento", InfoFieldV2.Tipo.Alfanumerico, 663, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoDocumento36B", InfoFieldV2.Tipo.Alfanumerico, 664, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoDocumento36T", InfoFieldV2.Tipo.Alfanumerico, 665, 1))
        ' This code and the CAF code at 1822 are 11 positions wide, against 16 for the other
        ' codice-fiscale fields. The positions that follow are computed from that width: 693 + 11
        ' = 704 and 1822 + 11 = 1833.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleProfessionistaAbilitato", InfoFieldV2.Tipo.Alfanumerico, 693, 11, False))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Alfanumerico, 709, 1))
        ' The spouse section starts at 968. Its name and birth fields use the declarant's widths
        ' in the same order: 24 surname, 20 name, 1 sex, a ten-position date, 40 municipality and
        ' 2 province.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SoggettoFiscalmenteCarico2", InfoFieldV2.Tipo.Alfanumerico, 968, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleConiugeInArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 969, 16, False))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 985, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 986, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CognomeConiuge", InfoFieldV2.Tipo.Alfanumerico, 987, 24))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NomeConiuge", InfoFieldV2.Tipo.Alfanumerico, 1011, 20))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SessoConiuge", InfoFieldV2.Tipo.Alfanumerico, 1031, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataNascitaConiuge", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1032, RE_NUMERO_QUADRI))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneNascitaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1042, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaNascitaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1082, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("StatoCivileConiuge", InfoFieldV2.Tipo.Alfanumerico, 1084, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1085, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1125, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CapResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1127, 5))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1147, 35))
        ' A second declared cadastral code sits at 1227, straight after the spouse's address gap.
        ' It has the same 4-character width as the one at 515 and is followed directly by the
        ' spouse's residence-change date.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDichiarato2", InfoFieldV2.Tipo.Alfanumerico, 1227, 4))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataVariazioneResidenzaConiuge", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1231, RE_NUMERO_QUADRI))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaVedereIstruzioni", InfoFieldV2.Tipo.Alfanumerico, 1241, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoPostaElettronicaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1242, 50))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroTelefonicoConiuge", InfoFieldV2.Tipo.Alfanumerico, 1292, 12))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroCellulareConiuge", InfoFieldV2.Tipo.Alfanumerico, 1304, 12))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 1316, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 1356, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 1358, 4))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneDomicilioConiuge3112", InfoFieldV2.Tipo.Alfanumerico, 1362, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaDomicilioConiuge3112", InfoFieldV2.Tipo.Alfanumerico, 1402, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge3112", InfoFieldV2.Tipo.Alfanumerico, 1404, 4))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 1408, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 1448, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 1450, 4))
        ' The representative block begins at 1460, after the unmapped range 1454–1459. It follows
        ' the spouse's sequence: code, two flags, surname, name, sex, date, birth place, and
        ' residence municipality, province, CAP and address.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1460, 16, False))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1476, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1477, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CognomeRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1478, 24))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NomeRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1502, 20))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("SessoRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1522, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataNascitaRapprentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1523, RE_NUMERO_QUADRI))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneNascitaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1533, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaNascitaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1573, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ComuneResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1575, 40))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("ProvinciaResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1615, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CapResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1617, 5))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1637, 35))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroTelefonicoRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1717, 12))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("NumeroCellulareRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1729, 12))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("IndirizzoPostaElettronicaRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1741, 50))
        ' Three signature characters and two request characters sit back to back at 1791–1795. The
        ' value at 1796 starts immediately after them.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FirmaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1791, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FirmaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1792, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FirmaRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1793, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaDichiaranteRichiestaInformazioniComunicazioni", InfoFieldV2.Tipo.Alfanumerico, 1794, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CasellaConiugeRichiestaInformazioniComunicazioni", InfoFieldV2.Tipo.Alfanumerico, 1795, 1))
        ' This value is declared alphanumeric with width 8, unlike the date-typed entries, which
        ' take ten positions. It therefore goes through the alphanumeric kind rather than the date
        ' kind.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("DataConsegnaRiportataMod7302", InfoFieldV2.Tipo.Alfanumerico, 1796, 8))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleSostitutoAssistenzaFiscaleMod7302", InfoFieldV2.Tipo.Alfanumerico, 1804, 16, False))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSostituto2", InfoFieldV2.Tipo.Alfanumerico, 1820, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSostituto2", InfoFieldV2.Tipo.Alfanumerico, 1821, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1822, 11, False))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1833, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1834, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("FlagAssistenza", InfoFieldV2.Tipo.Alfanumerico, 1835, 1))
        ' Ten slots of three positions each start at 1836, each a 2-character code followed by a
        ' 1-character status. Slot n has its code at 1836 + 3·(n − 1) and its status two positions
        ' later; for slot 4 that gives 1845 and 1847. Only the codes are added in this run.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1836, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1839, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1842, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1845, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1848, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1851, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1854, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 1857, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 1860, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 1863, 2))
        ' The status characters fill the third position of each slot (1838, 1841, … 1865). They
        ' are appended only after all ten codes, so a slot's code and status are neighbours in the
        ' record but not in the list.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1838, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1841, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1844, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1847, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1850, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1853, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1856, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1859, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1862, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1865, 1))
        ' The spouse's ten slots use the same three-position stride from 1866, straight after the
        ' declarant's last slot ends at 1865. For example, slot 10's code sits at 1866 + 27 =
        ' 1893.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge01", InfoFieldV2.Tipo.Alfanumerico, 1866, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge02", InfoFieldV2.Tipo.Alfanumerico, 1869, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge03", InfoFieldV2.Tipo.Alfanumerico, 1872, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge04", InfoFieldV2.Tipo.Alfanumerico, 1875, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge05", InfoFieldV2.Tipo.Alfanumerico, 1878, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge06", InfoFieldV2.Tipo.Alfanumerico, 1881, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge07", InfoFieldV2.Tipo.Alfanumerico, 1884, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge08", InfoFieldV2.Tipo.Alfanumerico, 1887, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge09", InfoFieldV2.Tipo.Alfanumerico, 1890, 2))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiuge10", InfoFieldV2.Tipo.Alfanumerico, 1893, 2))
        ' The spouse's status characters sit at 1868 + 3·(n − 1), again added after all the spouse
        ' codes.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1868, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1871, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1874, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1877, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1880, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1883, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1886, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1889, 1))
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1892, 1))
        ' This status character at 1895 is the highest position the list describes, so the mapped
        ' part of the record ends at 1896 characters.
        Tracciato_RECORD_E_Frontespizio730.Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1895, 1))

    End Sub

End Class
