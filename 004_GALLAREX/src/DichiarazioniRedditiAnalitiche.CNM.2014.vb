' Defines the fixed-width field map of the cover-page record for the 2014 CNM return. One method,
' InizializzaTracciato_I_FrontespizioCNM2014, fills the shared class list
' Tracciato_RECORD_I_FrontespizioCNM, and that list is the only state it changes. The map runs
' from offset 0 to 1098 and is appended in record order, with two exceptions: TipoRecord takes its
' start from a constant, and the 65 section state codes are appended only after all 65 effective
' section codes. Repeated blocks keep fixed strides: 2 characters per declared section, 3 per
' effective section, 21 per signer, and 10 between most date slots.
#Region "Imports"


Imports ERP.Database.DBUtils
Imports ERP.Utility.Utils
Imports BellaNor.ETL

Imports itf = ICSharpCode.SharpZipLib.Zip
Imports its = System.IO

Imports Ionic.Zip
Imports Microsoft.VisualBasic

Imports System.Data.SqlClient

#End Region

Partial Public Class DichiarazioniRedditiAnalitiche


#Region "Inizializza tracciatio record"

    '------ CNM 2014 ------

    Sub InizializzaTracciato_I_FrontespizioCNM2014()
        ' Fills Tracciato_RECORD_I_FrontespizioCNM with the cover-page layout of the 2014
        ' consolidated return. Each entry gives a name, a type, a zero-based start offset and a
        ' length. The method only appends and never clears the list, so a second call adds every
        ' field again as duplicates. Offsets are absolute positions in the record line. Moving one
        ' field does not shift the others, so each later start must be checked by hand.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8))
        ' Zero-based offsets: CodiceFornitura takes characters 0 to 7, so this field starts at 8.
        ' In most places a field starts at the previous start plus its length, e.g. 8 + 3 = 11 for
        ' TipoModello.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3))
        ' TipoModello takes offset 11 alone. TipoModello2 at 71 uses the same one-character width,
        ' and both must stay that width for the literal starts after them to hold.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1))
        ' Nine characters at 12 to 20. The record-type field below is expected to fall in the gap
        ' before offset 22.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9))
        ' The start comes from INDICE_CARETTERE_ID_TRACCIATO rather than a literal. If that
        ' constant changes, this field moves with it, while its neighbours at 12 + 9 and 22 stay
        ' fixed.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1))
        ' Eight numeric characters at 22 to 29. The 25-character telematic identifier then runs 30
        ' to 54, so the declarant tax code begins at 55.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25))
        ' False is passed as the extra argument on most fiscal-code and VAT-number fields in this
        ' layout. When copying or moving such a field, keep the argument as it is, because its
        ' effect lives in InfoFieldV2.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
        ' TipoModello2, ProgressivoDichiarazione2 and IdentificativoTelematicoDichiarazione2
        ' repeat the widths 1, 9 and 25 of the fields at 11, 12 and 30. They sit at 71, 72 and 81,
        ' so 81 + 25 = 106 is where the archive tax code begins.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1))
        ' Numeric like ProgressivoDichiarazione at 12, nine characters at 72 to 80.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9))
        ' Twenty-five characters at 81 to 105, the same width as the identifier at 30.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25))
        ' A 16-character tax code is followed directly by its two one-character flags. Correctness
        ' is at start + 16 (122) and validation at start + 17 (123). The same pairing recurs
        ' below, e.g. 390 → 406/407 and 976 → 992/993.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1))
        ' Six characters at 124 to 129, right after the validation flag at 123 and before the VAT
        ' number at 130.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6))
        ' The VAT number is 11 characters, 130 to 140, so its active flag is at 141.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 130, 11, False))
        ' Single box at 141. The cessation date's 8-character slot then runs 142 to 149.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 141, 1))
        ' This date uses DataAAAAMMGG in an 8-character slot (142 to 149). The period dates
        ' further down use DataAAAA_MM_GG instead, and those start 10 characters apart. The two
        ' types are not interchangeable when a field is moved.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 142, 8))
        ' Starts at 150 = 142 + 8. If DataCessazioneAttivita were given the 10-character date
        ' width, it would run to 151 and overlap this flag and FlagRedditi.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 150, 1))
        ' FlagRedditi opens a run of seventeen one-character boxes at 151 to 167, one per offset.
        ' Because every start is a literal, none of them can widen without overlapping the next
        ' box.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 151, 1))
        ' At 152, between FlagRedditi at 151 and the RW presence box at 153.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 152, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 153, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 154, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 155, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 156, 1))
        ' Parametri at 157 sits between StudiSettore at 156 and Indicatori at 158, so the three
        ' sector-study boxes are consecutive.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 157, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 158, 1))
        ' AddizionaleIRES at 159 sits between the sector-study boxes and the three regime flags at
        ' 160 to 162.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 159, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 160, 1))
        ' The middle of the three regime flags (160, 161, 162). FlagTrust at 162 is the last
        ' before the declaration-type boxes.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 161, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 162, 1))
        ' Four declaration-type boxes follow at 163 to 166. The 770 front page keeps comparable
        ' boxes at 657 to 659, so values cannot be moved between the two layouts by offset.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 163, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 164, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 165, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaArt2Co8", InfoFieldV2.Tipo.Alfanumerico, 166, 1))
        ' Last box of the run, at 167. The 60-character name takes over at 168.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 167, 1))
        ' The name takes 60 characters, 168 to 227. FlagTipoPersona then takes 228, and offsets
        ' 229 to 232 are read by no field before the tax period start at 233.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 168, 60))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 228, 1))
        ' The four period and approval dates start at 233, 243, 253 and 263, i.e. 10 characters
        ' apart. Their length is RE_NUMERO_QUADRI rather than a literal, so changing that constant
        ' changes how much of each slot is read.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 233, RE_NUMERO_QUADRI))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 243, RE_NUMERO_QUADRI))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 253, RE_NUMERO_QUADRI))
        ' Fourth date slot at 263. With the 10-character stride, the state box follows at 263 + 10
        ' = 273.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 263, RE_NUMERO_QUADRI))
        ' FlagCasellaStato, CasellaNaturaGiuridica and CasellaSituazione are read as Numerico.
        ' CasellaEnteTipoAssociativo right after them is Alfanumerico. A blank in the numeric ones
        ' is handled however InfoFieldV2 treats empty numeric text.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 273, 1))
        ' Two digits at 274 and 275, between the one-digit boxes at 273 and 276.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 274, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 276, 1))
        ' A single character at 277, declared Alfanumerico unlike the three numeric boxes before
        ' it. The 11-character merger tax code starts right after, at 278.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaEnteTipoAssociativo", InfoFieldV2.Tipo.Alfanumerico, 277, 1))
        ' This fiscal code is 11 characters (278 to 288), not 16. Its two flags therefore follow
        ' at 289 and 290.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 278, 11, False))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 289, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 290, 1))
        ' After the merger date at 291, no field is mapped until 375. Adding a field in that range
        ' needs no other offset to change.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataFusioneScissione", InfoFieldV2.Tipo.DataAAAA_MM_GG, 291, RE_NUMERO_QUADRI))
        ' First field after the unmapped stretch. CanoneRAI at 376 and the ONLUS fields at 377 and
        ' 378 to 379 follow without a gap.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 375, 1))
        ' At 376, one past the large-taxpayer box at 375.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CanoneRAI", InfoFieldV2.Tipo.Alfanumerico, 376, 1))
        ' Single numeric digit at 377, followed by the two-digit numeric sector code at 378 and
        ' 379.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 377, 1))
        ' SettoreAttivitaONLUS ends at 379. Offsets 380 to 387 are not read, and
        ' SituazioniParticolari starts at 388.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 378, 2))
        ' Two characters at 388 and 389, ending just where the representative's tax code starts at
        ' 390.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("SituazioniParticolari", InfoFieldV2.Tipo.Alfanumerico, 388, 2))
        ' The representative block covers tax code and flags (390 to 407), office code (408),
        ' office date (410) and surname, name and sex (420 to 464). The birth date, place and
        ' province follow up to 516.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 390, 16, False))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 406, 1))
        ' Validation flag at 407 = 390 + 17. The two-digit office code follows at 408.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 407, 1))
        ' Two numeric digits at 408 and 409, between the validation flag at 407 and the
        ' appointment date slot at 410 to 419.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 408, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 410, RE_NUMERO_QUADRI))
        ' Surname takes 24 characters (420 to 443) and name 20 (444 to 463), the same widths as
        ' Cognome and Nome in the 770 front page.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 420, 24))
        ' Twenty characters from 444, so 444 + 20 = 464 is the sex box.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 444, 20))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 464, 1))
        ' The birth date uses the same length and 10-character spacing as the other dates (465,
        ' next at 475). It is declared Alfanumerico, not a date type, so it is kept as text.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 465, RE_NUMERO_QUADRI))
        ' Birth comune of 40 characters at 475 to 514, then the two-character province at 515 and
        ' 516.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 475, 40))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 515, 2))
        ' Province ends at 516, so 517 to 528 are not read. The declaring company's code is 11
        ' characters (529 to 539), with its flags at 540 and 541.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 529, 11, False))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 540, 1))
        ' Flags at 540 and 541 end the company block. The next offset, 542, is where the 65
        ' section codes start.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 541, 1))
        ' 65 declared-section codes of 2 characters each. Code n starts at 542 + 2 × (n − 1): code
        ' 10 at 560, code 65 at 670. The block ends at 671, just before the first
        ' effective-section slot at 672.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 542, 2))
        ' QuadroDichiarato02 at 544 = 542 + 2 × 1. The number in each name matches its n in the
        ' formula, but only the start argument places the field.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 544, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 546, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 548, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 550, 2))
        ' Code 06 at 542 + 2 × 5 = 552.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 552, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 554, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 556, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 558, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 560, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 562, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 564, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 566, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 568, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 570, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 572, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 574, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 576, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 578, 2))
        ' Code 20 at 542 + 2 × 19 = 580.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 580, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 582, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 584, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 586, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 588, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 590, 2))
        ' Code 26 at 542 + 2 × 25 = 592.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 592, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 594, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 596, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 598, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 600, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 602, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 604, 2))
        ' Code 33 at 542 + 2 × 32 = 606, in the middle of the 130-character block (65 × 2).
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 606, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 608, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 610, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 612, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 614, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 616, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 618, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 620, 2))
        ' Code 41 at 542 + 2 × 40 = 622.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 622, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 624, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 626, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 628, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 630, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 632, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 634, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 636, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 638, 2))
        ' Code 50 at 542 + 2 × 49 = 640.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 640, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 642, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 644, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 646, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 648, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 650, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 652, 2))
        ' Code 57 at 542 + 2 × 56 = 654.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 654, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 656, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 658, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 660, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 662, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 664, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 666, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 668, 2))
        ' Code 65 takes 670 and 671. A 66th code would need 672, which already belongs to
        ' QuadroEffettivo01.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 670, 2))
        ' Effective sections use 3-character slots, with the 2-character code first and its
        ' 1-character state code after it. For slots 01 to 43 the code starts at 672 + 3 × (n −
        ' 1), e.g. slot 10 at 699, and the state sits at that start + 2 (701).
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 672, 2))
        ' Slot 02 at 672 + 3 = 675. It skips 674, which is filled later by
        ' QuadroEffettivoCodiceStato01.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 675, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 678, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 681, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 684, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 687, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 690, 2))
        ' Slot 08 at 672 + 3 × 7 = 693, with its state code at 695.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 693, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 696, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 699, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 702, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 705, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 708, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 711, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 714, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 717, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 720, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 723, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 726, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 729, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 732, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 735, 2))
        ' Slot 23 at 672 + 3 × 22 = 738, with its state code at 740.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 738, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 741, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 744, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 747, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 750, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 753, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 756, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 759, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 762, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 765, 2))
        ' Slot 33 at 672 + 3 × 32 = 768, with its state code at 770.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 768, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 771, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 774, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 777, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 780, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 783, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 786, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 789, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 792, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 795, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 798, 2))
        ' The step of 3 continues past slot 43. Slot 44 sits at 672 + 3 × 43 = 801, with its state
        ' at 803.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 801, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 804, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 807, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 810, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 813, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 816, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 819, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 822, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 825, 2))
        ' Slot 53 at 672 + 3 × 52 = 828, with its state code at 830.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 828, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 831, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 834, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 837, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 840, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 843, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 846, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 849, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 852, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 855, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 858, 2))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 861, 2))
        ' Slot 65 takes 864 and 865. Its state code at 866 is the last character of the
        ' 195-character block (65 × 3) that began at 672.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 864, 2))
        ' The state codes are added after all 65 section codes, even though they lie between them
        ' in the record. List order is therefore not position order here: a field is located by
        ' its offset, not by its index in the list.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 674, 1))
        ' State 02 at 677 = 675 + 2. Each state offset is its section's start + 2, which gives the
        ' same numbers as 674 + 3 × (n − 1).
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 677, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 680, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 683, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 686, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 689, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 692, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 695, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 698, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 701, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 704, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 707, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 710, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 713, 1))
        ' State 15 at 674 + 3 × 14 = 716, right after slot 15's code at 714 and 715.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 716, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 719, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 722, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 725, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 728, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 731, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 734, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 737, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 740, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 743, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 746, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 749, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 752, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 755, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 758, 1))
        ' State 30 at 674 + 3 × 29 = 761, just after slot 30's code at 759 and 760.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 761, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 764, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 767, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 770, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 773, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 776, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 779, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 782, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 785, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 788, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 791, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 794, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 797, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 800, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 803, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 806, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 809, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 812, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 815, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 818, 1))
        ' State 50 at 674 + 3 × 49 = 821, after slot 50's code at 819 and 820.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 821, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 824, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 827, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 830, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 833, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 836, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 839, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 842, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 845, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 848, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 851, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 854, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 857, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 860, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 863, 1))
        ' State 65 at 866 closes the interleaved block. A walk through the list by index sees
        ' start 864 followed by 674, so starts are not ascending across this boundary.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 866, 1))
        ' From here the fields are contiguous single characters and fixed-width codes again,
        ' starting at 867.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 867, 1))
        ' The signature box at 868 and the anomalies box at 869 follow the notice flag at 867.
        ' CasellaRedditiIVA at 870 is the last single box before the signer blocks at 871.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 868, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ComunicazioneTelematicaStudioSettoreAnomalieDati", InfoFieldV2.Tipo.Alfanumerico, 869, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaRedditiIVA", InfoFieldV2.Tipo.Alfanumerico, 870, 1))
        ' Five signer blocks of 21 characters each follow: subject (1), tax code (16), signature
        ' (1), correctness and validation flags (1 each) and attestation signature (1). Block n
        ' starts at 871 + 21 × (n − 1), e.g. block 3 at 913 and block 5 at 955, which ends at 975.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCSoggetto1", InfoFieldV2.Tipo.Numerico, 871, 1))
        ' Tax code at 872 to 887, built from four arguments only. These signer codes, like
        ' CodiceFiscaleResponsabileCAF at 1009, get no False argument, unlike the declarant,
        ' representative and intermediary codes.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCCodiceFiscale1", InfoFieldV2.Tipo.Alfanumerico, 872, 16))
        ' Within each signer block the signature box is at start + 17, e.g. 871 + 17 = 888. The
        ' correctness and validation flags follow at + 18 and + 19.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirma1", InfoFieldV2.Tipo.Alfanumerico, 888, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF1", InfoFieldV2.Tipo.Alfanumerico, 889, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagValidazioneCF1", InfoFieldV2.Tipo.Alfanumerico, 890, 1))
        ' Attestation signature at start + 20 = 891, the last character of block 1. Block 2 begins
        ' at 892.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirmaAttestazione1", InfoFieldV2.Tipo.Alfanumerico, 891, 1))
        ' Block 2 starts at 871 + 21 = 892, and its tax code runs 893 to 908.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCSoggetto2", InfoFieldV2.Tipo.Numerico, 892, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCCodiceFiscale2", InfoFieldV2.Tipo.Alfanumerico, 893, 16))
        ' Signature of block 2 at 892 + 17 = 909.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirma2", InfoFieldV2.Tipo.Alfanumerico, 909, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF2", InfoFieldV2.Tipo.Alfanumerico, 910, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagValidazioneCF2", InfoFieldV2.Tipo.Alfanumerico, 911, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirmaAttestazione2", InfoFieldV2.Tipo.Alfanumerico, 912, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCSoggetto3", InfoFieldV2.Tipo.Numerico, 913, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCCodiceFiscale3", InfoFieldV2.Tipo.Alfanumerico, 914, 16))
        ' Signature of block 3 at 913 + 17 = 930, with flags at 931 and 932.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirma3", InfoFieldV2.Tipo.Alfanumerico, 930, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF3", InfoFieldV2.Tipo.Alfanumerico, 931, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagValidazioneCF3", InfoFieldV2.Tipo.Alfanumerico, 932, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirmaAttestazione3", InfoFieldV2.Tipo.Alfanumerico, 933, 1))
        ' Block 4 starts at 871 + 21 × 3 = 934, with signature at 951, flags at 952 and 953, and
        ' attestation at 954.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCSoggetto4", InfoFieldV2.Tipo.Numerico, 934, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCCodiceFiscale4", InfoFieldV2.Tipo.Alfanumerico, 935, 16))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirma4", InfoFieldV2.Tipo.Alfanumerico, 951, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF4", InfoFieldV2.Tipo.Alfanumerico, 952, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagValidazioneCF4", InfoFieldV2.Tipo.Alfanumerico, 953, 1))
        ' Attestation of block 4 at 934 + 20 = 954. Block 5 starts at the next offset, 955.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirmaAttestazione4", InfoFieldV2.Tipo.Alfanumerico, 954, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCSoggetto5", InfoFieldV2.Tipo.Numerico, 955, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCCodiceFiscale5", InfoFieldV2.Tipo.Alfanumerico, 956, 16))
        ' Signature of block 5 at 955 + 17 = 972.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirma5", InfoFieldV2.Tipo.Alfanumerico, 972, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF5", InfoFieldV2.Tipo.Alfanumerico, 973, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagValidazioneCF5", InfoFieldV2.Tipo.Alfanumerico, 974, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirmaAttestazione5", InfoFieldV2.Tipo.Alfanumerico, 975, 1))
        ' The intermediary block starts right after the fifth signer block (975 + 1 = 976). The
        ' 16-character code is followed by its flags at 992 and 993.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 976, 16, False))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 992, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 993, 1))
        ' Three single boxes at 994, 995 and 996 follow the intermediary's flags and come before
        ' the submission date at 997.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("SoggettoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 994, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 995, 1))
        ' At 996, the last box before the 10-character date slot that starts at 997.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RicezioneComunicazioneTelematicaAnomaliDatiStudiSettore", InfoFieldV2.Tipo.Alfanumerico, 996, 1))
        ' The submission date takes the same 10-character slot as the other dates, 997 to 1006, so
        ' the intermediary signature box is at 1007.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 997, RE_NUMERO_QUADRI))
        ' At 1007 = 997 + 10, one past the submission date slot.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1007, 1))
        ' VistoConformita at 1008 opens the compliance section. The CAF manager's code follows
        ' from 1009.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("VistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1008, 1))
        ' The CAF manager's tax code is 16 characters (1009 to 1024) with flags at 1025 and 1026.
        ' The CAF's own code is 11 characters (1027 to 1037) with flags at 1038 and 1039.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1009, 16))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1025, 1))
        ' Validation flag at 1026 = 1009 + 17. The CAF's own code starts at 1027.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1026, 1))
        ' Passed False, while the CAF manager's code at 1009 is not. The two codes are 11 and 16
        ' characters wide.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1027, 11, False))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1038, 1))
        ' Validation flag at 1039 = 1027 + 12. The professional's code begins at 1040.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1039, 1))
        ' The professional's 16-character code (1040 to 1055) and its flags at 1056 and 1057 come
        ' before the compliance signature at 1058.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1040, 16, False))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1056, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1057, 1))
        ' Compliance signature at 1058, one past the professional's validation flag at 1057 and
        ' just before the certification block at 1059.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1058, 1))
        ' The tax certification block has the professional's code at 1059 to 1074, flags at 1075
        ' and 1076, and the other certifier's code at 1077 to 1092 with flags at 1093 and 1094.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CertTributCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1059, 16, False))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CertTributFlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1075, 1))
        ' Validation flag at 1076 = 1059 + 17. The other certifier's code starts at 1077.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CertTributFlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1076, 1))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CFSoggettoDiversoCertificatore", InfoFieldV2.Tipo.Alfanumerico, 1077, 16, False))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagCorrettezza", InfoFieldV2.Tipo.Alfanumerico, 1093, 1))
        ' Validation flag at 1094 = 1077 + 17. The professional's signature box follows at 1095.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagValidazione", InfoFieldV2.Tipo.Alfanumerico, 1094, 1))
        ' Professional signature box at 1095 = 1094 + 1, right after the second certifier's flags.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaFirmaProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1095, 1))
        ' The last three fields are one-character declaration states at 1096, 1097 and 1098. The
        ' layout therefore maps offsets up to 1098, and a line shorter than 1099 characters cannot
        ' fill the final field.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1096, 1))
        ' These names also appear in the 770 front page, where they sit at 661 to 663. Each layout
        ' keeps its own starts, so a value must be read with the list it came from.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1097, 1))
        ' At 1098, the highest offset this layout maps.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1098, 1))

    End Sub

#End Region

End Class
