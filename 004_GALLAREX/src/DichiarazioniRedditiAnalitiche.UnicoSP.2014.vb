' Builds the character layout of one fixed-width record, record B, as an ordered list of
' InfoFieldV2 descriptors appended to the shared collection
' Tracciato_RECORD_B_FrontespizioUnicoSP, which is declared in another part of this partial class.
' Each descriptor pairs a field name and an InfoFieldV2.Tipo with a zero-based start and a length,
' so any code that walks the collection can cut each field's slice out of a record string. The
' method runs in one straight pass with no branches, loops or checks, and the collection is the
' only state it changes. Most fields tile the record end to end from offset 0 to 1098, with a few
' ranges left without a field. Two constants, INDICE_CARETTERE_ID_TRACCIATO for one start and
' RE_NUMERO_QUADRI for several date lengths, must keep the values the literal starts around them
' assume.
Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Appends the definitions of record B to Tracciato_RECORD_B_FrontespizioUnicoSP. Starts are
    ''' zero-based character offsets. CodiceFornitura takes 0 to 7 and the next field starts at 8,
    ''' so a field ends at start + length − 1. Nothing here clears the collection first, so the
    ''' caller has to run this against an empty collection. Every line passes the same last seven
    ''' arguments; only name, type, start, length and the fifth argument differ. Starts are written
    ''' by hand, so widening a field means moving every later start it would overlap.
    ''' </summary>
    Public Sub InizializzaTracciato_B_FrontespizioUnicoSP2014()
        'RECORD B FRONTESPIZIO
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three numeric characters hold at most 999. The field runs from 8 to 10, and TipoModello
        ' takes offset 11.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoModello takes the single offset 11, directly after the three-character
        ' ProgressivoFornitura (8 + 3 = 11). Its width and type are repeated later by TipoModello2
        ' at 71, so a change to one should be checked against the other.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Nine numeric characters allow values up to 999,999,999, occupying offsets 12 to 20.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The start is a named constant, but the neighbouring fields fix where it must land.
        ' ProgressivoDichiarazione ends at 12 + 9 − 1 = 20 and ProgressivoInteroDichiarazione
        ' starts at 22. This one-character field fills the single free offset between them only
        ' while INDICE_CARETTERE_ID_TRACCIATO equals 21. Any other value leaves a hole at 21 and
        ' overlaps another field.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Eight numeric characters, 22 to 29, so values up to 99,999,999 fit.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This identifier takes 25 characters, from 30 to 54, and CodiceFiscaleDichiarante follows
        ' at 55.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This field passes False as the fifth argument, as do PartitaIVA and several other
        ' identifier fields, while the surrounding fields pass True. When adding a field, copy
        ' that argument from a line of the same kind, not just from the line above.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoModello2, ProgressivoDichiarazione2 and IdentificativoTelematicoDichiarazione2
        ' repeat the widths of the first three identification fields (1, 9 and 25). Together they
        ' form a 35-character block from 71 to 105. Widening any of them moves
        ' CodiceFiscaleDichiaranteArchivioAnagrafico at 106 and every later start.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This field has the same nine numeric characters as ProgressivoDichiarazione, here 72 to
        ' 80 (72 + 9 − 1), so it holds the same range, up to 999,999,999. It starts at 72 because
        ' TipoModello2 takes only offset 71.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' With the same width of 25 as IdentificativoTelematicoDichiarazione, this field covers 81
        ' to 105 (81 + 25 − 1). That closes the second identification block exactly where
        ' CodiceFiscaleDichiaranteArchivioAnagrafico begins at 106.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' From here on, most fiscal codes are followed by a FlagCorrettezza and a FlagValidazione
        ' character: here 106 to 121 for the code, then 122 and 123 for the flags. The same
        ' three-part pattern recurs for the merger, representative, declarant company,
        ' intermediary, CAF and professional codes. CodiceFiscaleDichiarante at 55 is instead
        ' followed directly by TipoModello2.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' This flag sits at 122 because the 16-character code before it covers 106 to 121 (106 +
        ' 16 = 122). Its name carries only the generic CF suffix, so it is tied to
        ' CodiceFiscaleDichiaranteArchivioAnagrafico by position alone. Later flag pairs repeat
        ' the full name of their code.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The second flag of the pair sits at 123. CodiceAttivita starts right after it at 124, so
        ' neither flag can be widened without moving every later start.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Six alphanumeric characters run from 124 to 129 (124 + 6 − 1), ending just before
        ' PartitaIVA at 130, so this slot is filled edge to edge on both sides.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' PartitaIVA is 11 characters (130 to 140), the width of an Italian VAT number. Its
        ' one-character flag follows at 141.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 130, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' This one-character flag sits at 141 because PartitaIVA runs from 130 for 11 characters
        ' (130 + 11 = 141). That leaves 142 as the first offset of DataCessazioneAttivita.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 141, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This is the only field typed DataAAAAMMGG, and it is 8 characters wide (142 to 149).
        ' FlagCodificaCodiceAttivita starts right after it at 150, so it cannot grow in place.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 142, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This single character sits at 150, the first offset after DataCessazioneAttivita ends at
        ' 149 (142 + 8 − 1). It is also the last offset before the run of one-character flags that
        ' opens at 151.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 150, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagRedditi through EventoEccezionale are seventeen consecutive one-character fields
        ' from 151 to 167, so Denominazione starts at 168.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 151, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Within the run of seventeen flags, a field's index is its start minus 151. FlagIVA is
        ' index 1 (152 − 151). Inserting a flag before it would shift it and every later flag, and
        ' Denominazione would then have to move as well.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 152, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagPresenzaModuloRW takes 153, index 2 in the flag run. Like every entry in the run, it
        ' is one Alfanumerico character, so it holds one character of text and no numeric range is
        ' declared for it.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 153, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagPresenzaQuadroVO sits at 154, index 3 of the run. The entries in this run are
        ' ordered by start offset, so the list position and the offset stay in step here.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 154, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagPresenzaQuadroAC takes 155, index 4 in the run (155 − 151).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 155, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' StudiSettore takes 156, index 5 of the seventeen flags. It keeps the one-character
        ' Alfanumerico shape of its neighbours despite a name without the Flag prefix.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 156, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Parametri sits at 157, index 6. The run has no gap, so each start is exactly one more
        ' than the previous one.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 157, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Indicatori takes 158, index 7 of the run, directly after Parametri at 157.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 158, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' AddizionaleIRES sits at 159, index 8. It is declared Alfanumerico like the rest of the
        ' run, so a single character of any kind fits this slot.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 159, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagConsolidato takes 160, index 9 (160 − 151).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 160, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagTrasparenza takes 161, index 10 of the seventeen one-character flags.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 161, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagTrust sits at 162, index 11. The four FlagCasella fields that follow take 163 to
        ' 166.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 162, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagCasellaDichiarazioneCorrettiva takes 163, the first of four adjacent FlagCasella
        ' fields from 163 to 166. Each is its own entry, so code that inspects several of them has
        ' to read each of the four offsets.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 163, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagCasellaDichiarazioneIntegrativaFavore sits at 164, index 13 of the run.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 164, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagCasellaDichiarazioneIntegrativa takes 165. Its name is a prefix of its neighbours'
        ' names, so a lookup by partial name would match more than one of the three.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 165, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagCasellaDichiarazioneIntegrativaArt2Co8 takes 166, index 15, the last of the four
        ' FlagCasella fields.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaArt2Co8", InfoFieldV2.Tipo.Alfanumerico, 166, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' EventoEccezionale at 167 closes the run: 151 + 17 − 1 = 167. So Denominazione can start
        ' at 168 without a gap or an overlap.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 167, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' At 60 characters (168 to 227), Denominazione is the widest field in the record. A longer
        ' name has no room, because FlagTipoPersona starts at 228.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 168, 60, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagTipoPersona ends at 228 and DataInizioPeriodoImposta starts at 233, so offsets 229
        ' to 232 belong to no field here. A new field placed there can be at most four characters
        ' wide.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 228, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The four period and approval dates take RE_NUMERO_QUADRI as their length, while their
        ' starts step by exactly 10 (233, 243, 253, 263, then FlagCasellaStato at 273). They sit
        ' edge to edge only while that constant is 10. The same constant sizes
        ' DataFusioneScissione, DataCaricaRappresentante, RappresentanteDataNascita and
        ' DataPresentazioneDichiarazioneIntermediario. Changing it moves the end of every one of
        ' them at once while their neighbours' literal starts stay put.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 233, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The start 243 is 233 + 10, so with a length of 10 this date covers 243 to 252. Its type,
        ' DataAAAA_MM_GG, differs from the DataAAAAMMGG used at 142, and its slot is two
        ' characters wider (10 against 8).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 243, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' With a length of 10, DataApprovazioneBilancio covers 253 to 262 and meets
        ' DataTermineApprovazioneBilancio at 263 exactly.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 253, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' DataTermineApprovazioneBilancio covers 263 to 272 with a length of 10. That is the last
        ' offset before the single-digit FlagCasellaStato at 273.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 263, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagCasellaStato is numeric with a single character, so it holds one digit. It starts at
        ' 273, right after the last of the four ten-character dates.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 273, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two numeric characters allow only codes 0 to 99. The field covers 274 and 275.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 274, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This is one numeric character at 276, right after the two-character
        ' CasellaNaturaGiuridica (274 + 2 = 276), so it holds one digit, 0 to 9.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 276, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This single Alfanumerico character at 277 is the last field before the 11-character
        ' CodiceFiscaleFusione at 278, and it fills the one offset between them.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaEnteTipoAssociativo", InfoFieldV2.Tipo.Alfanumerico, 277, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This fiscal code is 11 characters (278 to 288) rather than the 16 used for personal
        ' codes such as CodiceFiscaleRappresentante. Its two flag characters follow at 289 and
        ' 290.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 278, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The first flag sits at 289 because the code covers 278 to 288 (278 + 11 = 289). Here the
        ' flag names spell out the whole field name, unlike the generic FlagCorrettezzaCF at 122.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 289, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This second flag sits at 290. DataFusioneScissione starts at 291, so the code and its
        ' two flags form a 13-character block from 278 to 290.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 290, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This date is sized by RE_NUMERO_QUADRI like the period dates. With a length of 10 it
        ' ends at 300, and the offsets after it, up to 374, have no field in this list.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataFusioneScissione", InfoFieldV2.Tipo.DataAAAA_MM_GG, 291, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' No field in this list covers the offsets between the end of DataFusioneScissione and
        ' 374. With a ten-character date, that range is 301 to 374. A field added there must end
        ' by 374 so it does not overlap CasellaGrandiContribuenti.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 375, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CanoneRAI is a single character at 376, between CasellaGrandiContribuenti at 375 and
        ' CodiceRiservatoONLUS at 377, with no free offset on either side.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CanoneRAI", InfoFieldV2.Tipo.Alfanumerico, 376, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' A single numeric character holds only 0 to 9. SettoreAttivitaONLUS then takes 378 and
        ' 379.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 377, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two numeric characters at 378 and 379 allow values 0 to 99. This starts right after the
        ' one-digit CodiceRiservatoONLUS at 377.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 378, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' SettoreAttivitaONLUS ends at 379 (378 + 2 − 1) and this field starts at 388, leaving
        ' offsets 380 to 387 without a field definition.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("SituazioniParticolari", InfoFieldV2.Tipo.Alfanumerico, 388, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CodiceFiscaleRappresentante covers 390 to 405. The representative block then runs
        ' without gaps through RappresentanteProvinciaNascita at 515 and 516. In order: flags at
        ' 406 and 407, charge code at 408 and 409, charge date from 410, surname 420 to 443, first
        ' name 444 to 463, sex at 464, birth date from 465, and birthplace 475 to 514.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 390, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The first flag of the representative's code sits at 406 (390 + 16). Like the other named
        ' flag pairs, it is Alfanumerico and one character wide.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 406, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This second flag takes 407. CodiceCaricaRappresentante follows directly at 408, so the
        ' code and its flags occupy 390 to 407 with no gap.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 407, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two numeric characters at 408 and 409 hold codes 0 to 99. The charge date must start at
        ' 410 (408 + 2), and it does.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 408, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This date is sized by RE_NUMERO_QUADRI and starts at 410. RappresentanteCognome at 420
        ' fits only if that length is 10 (410 + 10 = 420).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 410, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Surname and first name are separate fixed slots of 24 and 20 characters. Longer text has
        ' no room, since each following start is a literal.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 420, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The first name covers 444 to 463: 420 + 24 = 444 for its start, and 444 + 20 = 464 is
        ' where RappresentanteSesso sits.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 444, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This is a single Alfanumerico character at 464. The birth date starts at 465, so no room
        ' is left for a longer value here.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 464, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This field is typed Alfanumerico, while every other field sized by RE_NUMERO_QUADRI uses
        ' DataAAAA_MM_GG. Its slot is 465 to 474, since RappresentanteComuneNascita starts at 475.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 465, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The birthplace takes 40 characters, 475 to 514 (475 + 40 − 1).
        ' RappresentanteProvinciaNascita therefore begins at 515.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 475, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters at 515 and 516 close the representative block. The next defined field,
        ' CodiceFiscaleSocietaDichiarante, starts at 529.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 515, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' RappresentanteProvinciaNascita ends at 516, so offsets 517 to 528 have no field here.
        ' This 11-character code then runs from 529 to 539, followed by its two flag characters at
        ' 540 and 541.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 529, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The first flag sits at 540 because the 11-character code covers 529 to 539 (529 + 11 =
        ' 540).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 540, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This second flag takes 541, the last offset before QuadroDichiarato01 opens the
        ' two-character block at 542.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 541, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sixty-five two-character slots start here and step by 2, so QuadroDichiaratoN starts at
        ' 542 + 2 × (N − 1). For example, QuadroDichiarato10 is at 560 and QuadroDichiarato65 at
        ' 670. The block covers 65 × 2 = 130 characters, from 542 to 671. Every start is a
        ' literal, so inserting or removing an entry means rewriting each later start by hand.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 542, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 2 the formula gives 542 + 2 × 1 = 544, so QuadroDichiarato02 covers 544 and 545.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 544, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 546, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 548, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 550, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 552, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 7: 542 + 2 × 6 = 554, covering 554 and 555. Each start in this block is an even
        ' offset, since 542 is even and the step is 2.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 554, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 556, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 558, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 560, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 562, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 564, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 566, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 568, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 15: 542 + 2 × 14 = 570. An odd start anywhere in this block would mean an entry
        ' was miscounted.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 570, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 572, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 574, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 576, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 578, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 20: 542 + 2 × 19 = 580, so this slot covers 580 and 581.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 580, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 582, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 584, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 586, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 588, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 25: 542 + 48 = 590.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 590, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 592, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 594, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 596, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 598, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 30: 542 + 2 × 29 = 600, covering 600 and 601.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 600, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 602, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 604, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 606, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 608, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 35: 542 + 68 = 610.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 610, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 612, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 614, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 616, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 618, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 40: 542 + 2 × 39 = 620.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 620, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 622, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 624, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 626, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 628, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 45: 542 + 88 = 630.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 630, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 632, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 634, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 636, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 638, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 50: 542 + 2 × 49 = 640.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 640, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 642, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 644, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 646, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 648, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 55: 542 + 108 = 650.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 650, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 652, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 654, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 656, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 658, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 60: 542 + 2 × 59 = 660, covering 660 and 661.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 660, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 662, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 664, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 666, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 668, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This last declared slot, N = 65, covers 670 and 671. The next start, QuadroEffettivo01
        ' at 672, depends on this end, so adding a sixty-sixth slot would shift the whole
        ' effective block.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 670, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Each effective entry has a three-character slot: two characters of code, then the
        ' one-character state defined further down. So starts step by 3 here (672, 675, 678)
        ' instead of by 2 as in the declared list. QuadroEffettivo01 begins exactly where
        ' QuadroDichiarato65 ends (670 + 2 = 672).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 672, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The effective block follows start = 672 + 3 × (N − 1). For N = 2 that is 675. The code
        ' takes 675 and 676, and QuadroEffettivoCodiceStato02 holds the state at 677.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 675, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 678, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 681, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 684, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 6: 672 + 3 × 5 = 687. The code covers 687 and 688, and its state character sits
        ' at 689.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 687, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 690, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 693, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 696, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 10: 672 + 27 = 699. The code covers 699 and 700, and the matching state
        ' character is at 701.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 699, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 702, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 705, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 708, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 711, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 15: 672 + 3 × 14 = 714, with its state at 716.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 714, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 717, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 720, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 723, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 726, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 20: 672 + 57 = 729. Its state is QuadroEffettivoCodiceStato20 at 731.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 729, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 732, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 735, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 738, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 741, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 25: 672 + 3 × 24 = 744, with its state at 746.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 744, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 747, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 750, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 753, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 756, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 30: 672 + 87 = 759. The code covers 759 and 760, and its state is at 761.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 759, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 762, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 765, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 768, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 771, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 35: 672 + 3 × 34 = 774, with its state at 776.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 774, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 777, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 780, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 783, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 786, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 40: 672 + 117 = 789, with its state at 791.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 789, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 792, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 795, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 798, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 801, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 45: 672 + 3 × 44 = 804, with its state at 806.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 804, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 807, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 810, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 813, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 816, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 50: 672 + 147 = 819, with its state at 821.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 819, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 822, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 825, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 828, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 831, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 55: 672 + 3 × 54 = 834, with its state at 836.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 834, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 837, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 840, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 843, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 846, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 60: 672 + 177 = 849, with its state at 851.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 849, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 852, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 855, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 858, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 861, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 65: 672 + 3 × 64 = 864, so the last effective code covers 864 and 865. Its state
        ' character at 866 is added separately, further down the list.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 864, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The state characters are appended after all sixty-five effective codes rather than next
        ' to each one, so this list is not ordered by start offset. Code that reads it must not
        ' assume an entry begins where the previous one ended. Each state character sits right
        ' after its two-character code. For example, QuadroEffettivo01 covers 672 and 673, and
        ' QuadroEffettivoCodiceStato01 is at 674.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 674, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' A state start is its code's start plus 2, so the formula is 674 + 3 × (N − 1). For N = 2
        ' that is 677 = 675 + 2. Inserting an effective entry needs two new lines, one in the code
        ' list and one here, plus new starts for every later entry in both lists.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 677, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 680, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 683, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 686, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 6: 674 + 3 × 5 = 689, one past QuadroEffettivo06 at 687 to 688.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 689, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 692, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 695, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 698, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 701, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 11: 674 + 30 = 704, directly after QuadroEffettivo11 at 702 and 703.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 704, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 707, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 710, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 713, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 716, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 16: 674 + 3 × 15 = 719.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 719, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 722, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 725, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 728, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 731, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 21: 674 + 60 = 734, after the code at 732 and 733.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 734, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 737, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 740, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 743, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 746, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 26: 674 + 3 × 25 = 749.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 749, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 752, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 755, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 758, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 761, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 31: 674 + 90 = 764, directly after QuadroEffettivo31 at 762 and 763.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 764, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 767, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 770, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 773, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 776, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 36: 674 + 3 × 35 = 779.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 779, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 782, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 785, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 788, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 791, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 41: 674 + 120 = 794, after the code at 792 and 793.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 794, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 797, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 800, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 803, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 806, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 46: 674 + 3 × 45 = 809.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 809, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 812, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 815, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 818, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 821, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 51: 674 + 150 = 824, after the code at 822 and 823.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 824, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 827, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 830, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 833, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 836, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 56: 674 + 3 × 55 = 839.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 839, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 842, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 845, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 848, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 851, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 61: 674 + 180 = 854, after QuadroEffettivo61 at 852 and 853.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 854, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 857, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 860, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 863, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' For N = 65: 674 + 3 × 64 = 866. This last state ends the 195-character effective block
        ' (65 × 3) that runs from 672 to 866.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 866, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' These four one-character fields fill 867 to 870. They sit between the state character of
        ' QuadroEffettivo65 at 866 and the first USCUENC group at 871.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 867, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CasellaFirmaDichiarazione is a single character at 868. It is a separate entry from
        ' CasellaFirmaDichiarazioneIntermediario at 1007 despite the similar name, so a change to
        ' one layout slot does not touch the other.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 868, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This one character sits at 869, the third of the four single-character fields between
        ' 867 and 870.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ComunicazioneTelematicaStudioSettoreAnomalieDati", InfoFieldV2.Tipo.Alfanumerico, 869, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This field at 870 is the last before the USCUENC groups. The first group,
        ' USCUENCSoggetto1, must start at 871.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaRedditiIVA", InfoFieldV2.Tipo.Alfanumerico, 870, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' These six fields repeat five times in 21-character groups: one character for the
        ' Soggetto digit, 16 for the fiscal code, then one character each for Firma,
        ' FlagCorrettezzaCF, FlagValidazioneCF and FirmaAttestazione. Groups start at 871, 892,
        ' 913, 934 and 955. The fifth ends at 975, which is why CodiceFiscaleIntermediario starts
        ' at 976. USCUENCSoggetto is numeric with one character, so it holds a single digit.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto1", InfoFieldV2.Tipo.Numerico, 871, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Each group's code covers its start + 1 to start + 16, here 872 to 887. Unlike
        ' CodiceFiscaleDichiarante and the other 16-character codes that pass False, the five
        ' USCUENCCodiceFiscale fields pass True as the fifth argument, as does
        ' CodiceFiscaleResponsabileCAF. When adding a field to a group, copy that argument from
        ' the same group.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale1", InfoFieldV2.Tipo.Alfanumerico, 872, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Firma sits at the group start + 17: 871 + 17 = 888, the first offset after the code ends
        ' at 887.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma1", InfoFieldV2.Tipo.Alfanumerico, 888, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The correctness flag sits at the group start + 18, here 889.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF1", InfoFieldV2.Tipo.Alfanumerico, 889, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The validation flag sits at the group start + 19, here 890.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF1", InfoFieldV2.Tipo.Alfanumerico, 890, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FirmaAttestazione at the group start + 20 closes group 1: 871 + 21 − 1 = 891.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirmaAttestazione1", InfoFieldV2.Tipo.Alfanumerico, 891, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group k starts at 871 + 21 × (k − 1). For group 2 that is 892. Each field keeps the same
        ' position inside its group as in group 1, and the numeric suffix on every name must match
        ' its group.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto2", InfoFieldV2.Tipo.Numerico, 892, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The group start + 1 gives 893, and the code runs 16 characters to 908.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale2", InfoFieldV2.Tipo.Alfanumerico, 893, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Firma2 sits at 892 + 17 = 909.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma2", InfoFieldV2.Tipo.Alfanumerico, 909, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The correctness flag of group 2 sits at 892 + 18 = 910.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF2", InfoFieldV2.Tipo.Alfanumerico, 910, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The validation flag of group 2 sits at 892 + 19 = 911.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF2", InfoFieldV2.Tipo.Alfanumerico, 911, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FirmaAttestazione2 closes group 2 at 892 + 20 = 912.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirmaAttestazione2", InfoFieldV2.Tipo.Alfanumerico, 912, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 3 starts at 871 + 21 × 2 = 913, one past the end of group 2.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto3", InfoFieldV2.Tipo.Numerico, 913, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The code of group 3 covers 914 to 929 (913 + 1, then 16 characters).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale3", InfoFieldV2.Tipo.Alfanumerico, 914, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Firma3 sits at 913 + 17 = 930.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma3", InfoFieldV2.Tipo.Alfanumerico, 930, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The correctness flag of group 3 sits at 913 + 18 = 931.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF3", InfoFieldV2.Tipo.Alfanumerico, 931, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The validation flag of group 3 sits at 913 + 19 = 932.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF3", InfoFieldV2.Tipo.Alfanumerico, 932, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FirmaAttestazione3 closes group 3 at 913 + 20 = 933.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirmaAttestazione3", InfoFieldV2.Tipo.Alfanumerico, 933, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 4 starts at 871 + 21 × 3 = 934. Its Soggetto field is again one numeric character,
        ' so it holds a single digit.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto4", InfoFieldV2.Tipo.Numerico, 934, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The code of group 4 covers 935 to 950.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale4", InfoFieldV2.Tipo.Alfanumerico, 935, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Firma4 sits at 934 + 17 = 951.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma4", InfoFieldV2.Tipo.Alfanumerico, 951, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The correctness flag of group 4 sits at 934 + 18 = 952.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF4", InfoFieldV2.Tipo.Alfanumerico, 952, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The validation flag of group 4 sits at 934 + 19 = 953.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF4", InfoFieldV2.Tipo.Alfanumerico, 953, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FirmaAttestazione4 closes group 4 at 934 + 20 = 954.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirmaAttestazione4", InfoFieldV2.Tipo.Alfanumerico, 954, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 5, the last, starts at 871 + 21 × 4 = 955. A sixth group would need 21 more
        ' characters that the intermediary fields at 976 already occupy.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto5", InfoFieldV2.Tipo.Numerico, 955, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The code of group 5 covers 956 to 971 (955 + 1, then 16 characters).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale5", InfoFieldV2.Tipo.Alfanumerico, 956, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Firma5 sits at 955 + 17 = 972.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma5", InfoFieldV2.Tipo.Alfanumerico, 972, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The correctness flag of group 5 sits at 955 + 18 = 973.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF5", InfoFieldV2.Tipo.Alfanumerico, 973, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The validation flag of group 5 sits at 955 + 19 = 974.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF5", InfoFieldV2.Tipo.Alfanumerico, 974, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FirmaAttestazione5 at 955 + 20 = 975 is the last offset of the five groups. The block
        ' spans 5 × 21 = 105 characters, from 871 to 975.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirmaAttestazione5", InfoFieldV2.Tipo.Alfanumerico, 975, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The intermediary section starts where the fifth USCUENC group ends (975 + 1 = 976). It
        ' continues without gaps to offset 1098, using literal starts everywhere except the length
        ' of the date at 997.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 976, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' The first flag for the intermediary's code sits at 992 (976 + 16). Like the other named
        ' flags, it is a single Alfanumerico character.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 992, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This second flag takes 993. The three single-character fields that follow fill 994 to
        ' 996.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 993, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' SoggettoDichiarante is one Alfanumerico character at 994, while the USCUENCSoggetto
        ' fields are typed Numerico. Keep its type as it is when treating them alike.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("SoggettoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 994, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This single character sits at 995, between SoggettoDichiarante and the field at 996.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 995, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This single character at 996 is the last offset before the intermediary's date at 997.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RicezioneComunicazioneTelematicaAnomaliDatiStudiSettore", InfoFieldV2.Tipo.Alfanumerico, 996, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' With a ten-character slot this date covers 997 to 1006, which is why
        ' CasellaFirmaDichiarazioneIntermediario starts at 1007.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 997, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This field sits at 1007 only because the date before it has a length of 10 (997 + 10 =
        ' 1007). A different RE_NUMERO_QUADRI would make the two overlap or leave a hole.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1007, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This single character sits at 1008. The 16-character CodiceFiscaleResponsabileCAF starts
        ' right after it at 1009.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("VistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1008, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This code is 16 characters (1009 to 1024), while CodiceFiscaleCAF below is 11 (1027 to
        ' 1037). Each is followed by its own two flag characters.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1009, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The first flag sits at 1025 because the code covers 1009 to 1024 (1009 + 16).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1025, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This second flag takes 1026, directly before CodiceFiscaleCAF at 1027.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1026, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This 11-character code passes False as the fifth argument like the other 11-character
        ' codes, and it ends at 1037 (1027 + 11 − 1).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1027, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' This flag sits at 1038, the first offset after the 11-character CAF code.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1038, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This second CAF flag takes 1039. The professional's code begins at 1040.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1039, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The professional's code covers 1040 to 1055 (1040 + 16 − 1) and passes False as the
        ' fifth argument, like the declarant's code.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1040, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' This flag sits at 1056 (1040 + 16).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1056, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This second flag takes 1057, the offset before FirmaVistoConformita.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1057, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This single character at 1058 separates the professional's code and flags from the
        ' second professional code, the one with the CertTribut prefix, at 1059.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1058, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The CertTribut prefix marks a second, separate 16-character professional code with its
        ' own flag pair, covering 1059 to 1074. Its names differ from CodiceFiscaleProfessionista
        ' only by that prefix.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CertTributCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1059, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' This flag sits at 1075 (1059 + 16).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CertTributFlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1075, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This second flag takes 1076. CFSoggettoDiversoCertificatore begins at 1077.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CertTributFlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1076, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This code covers 1077 to 1092. Its two flags put FlagCorrettezza and FlagValidazione at
        ' the end of their names instead of the start, unlike every other flag pair in this
        ' record, so a name built from the usual prefix pattern will not match them.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CFSoggettoDiversoCertificatore", InfoFieldV2.Tipo.Alfanumerico, 1077, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' This flag sits at 1093 (1077 + 16).
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagCorrettezza", InfoFieldV2.Tipo.Alfanumerico, 1093, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This second flag takes 1094, directly before CasellaFirmaProfessionista.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagValidazione", InfoFieldV2.Tipo.Alfanumerico, 1094, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This single character sits at 1095, the last field before the three StatoDichiarazione
        ' fields.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaFirmaProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1095, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The three StatoDichiarazione fields take the last three offsets, 1096, 1097 and 1098,
        ' each one Alfanumerico character.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1096, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' StatoDichiarazione36B sits at 1097, between StatoDichiarazione at 1096 and
        ' StatoDichiarazione36T at 1098.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1097, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This is the highest offset in the list, so the layout spans offsets 0 to 1098, 1099
        ' characters in all. A field appended after it would start at 1099.
        Me.Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1098, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
    End Sub

End Class
