' Builds the fixed-width layout of the C record by appending InfoFieldV2 entries to
' Tracciato_RECORD_C_FrontespizioUnicoSC. The method calls Add on that list but never creates it,
' so the list must exist before the call, and other members of the class read the layout from it
' afterwards. Every start and width is a literal, except two kinds of value taken from class
' constants: TipoRecord's start comes from INDICE_CARETTERE_ID_TRACCIATO, and seven date lengths
' come from RE_NUMERO_QUADRI. So those two constants are part of the layout as much as the numbers
' written here. Entries enter the list in call order, which is the order any code walking the list
' meets them. Nothing here reads a record or a database; the method only describes where each
' value sits.
Imports GALLAREX.ColonneTabellaNomiEsatti
Imports System.Data.OleDb
Imports System.Math

Partial Public Class DichiarazioniRedditiAnalitiche

#Region "FRONTESPIZIO UNICO SC"

    ''' <summary>
    ''' Appends the layout of the C record, the frontespizio, to
    ''' Tracciato_RECORD_C_FrontespizioUnicoSC. Each entry gives a name, a type, a start, a length
    ''' and a flag. Starts count from 0, so CodiceFornitura covers characters 0 to 7 and
    ''' ProgressivoFornitura begins at 8. Apart from the places noted below, every field starts
    ''' where the previous one ends. Widening one field without moving all later starts makes fields
    ''' overlap. The method never clears the list, so a second call on the same list adds every
    ''' field again. The layout reaches character 1434, the last one of StatoDichiarazione36T.
    ''' </summary>
    Public Sub InizializzaTracciato_C_FrontespizioUnicoSC2012()

        ' The record opens with four header fields laid end to end: 8 + 3 + 1 + 9 = 21 characters,
        ' covering 0 to 20. CodiceFornitura is typed Alfanumerico, while the two progressive
        ' counters beside it are Numerico.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True))
        ' ProgressivoFornitura has three Numerico positions, 8 to 10, so 999 is the largest value
        ' that fits. A wider counter would push TipoModello and every later start along with it.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True))
        ' TipoModello is a single character at 11. The same kind of value has a second, separate
        ' entry, TipoModello2, at 71. Changing the width of one entry does not change the other.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True))
        ' Nine Numerico digits put this counter's ceiling at 999,999,999. Its start of 12 is 11 +
        ' 1, right after TipoModello.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True))
        ' INDICE_CARETTERE_ID_TRACCIATO is the position of the record-type character.
        ' ProgressivoDichiarazione covers 12 to 20 and ProgressivoInteroDichiarazione starts at
        ' 22. The fields therefore meet without gap or overlap only if this constant is 21.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True))
        ' ProgressivoInteroDichiarazione covers 22 to 29 with eight digits. It begins one past the
        ' record-type character, so it is the first field whose literal start assumes TipoRecord
        ' keeps a width of 1.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True))
        ' The 25-character identifier covers 30 to 54 and ends just before the first tax code at
        ' 55. The same width of 25 is used again by IdentificativoTelematicoDichiarazione2 at 81.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True))
        ' Tax codes of persons are 16 characters long, and those of companies and other entities
        ' are 11. That is why the codice fiscale fields here are either 16 or 11 wide. Most of
        ' them are followed by a one-character correctness flag and a one-character validation
        ' flag.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
        ' These three fields repeat the widths of TipoModello, ProgressivoDichiarazione and
        ' IdentificativoTelematicoDichiarazione: 1, 9 and 25. Together they cover 71 to 105.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True))
        ' ProgressivoDichiarazione2 repeats the nine-digit Numerico width of the first
        ' progressive, here covering 72 to 80.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True))
        ' This second identifier runs from 81 to 105, so the next tax code starts at 106 = 81 +
        ' 25.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True))
        ' This second 16-character tax code is followed by the correctness and validation flags at
        ' 122 and 123. CodiceAttivita then takes 124 to 129.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))
        ' The tax code at 55 has no flag pair of its own, because TipoModello2 starts at 71, right
        ' where that code ends. The correctness and validation flags here belong to the code at
        ' 106. Their names carry no suffix, unlike later pairs such as
        ' FlagCorrettezzaCodiceFiscaleFusione, so the pairing comes from the positions and not
        ' from the names.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True))
        ' CodiceAttivita is six characters, 124 to 129, typed Alfanumerico rather than Numerico.
        ' PartitaIVA takes over at 130.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6, True))

        ' Eleven characters is the width of an Italian VAT number. FlagPartitaIVAAttiva follows at
        ' 141.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 130, 11, False))
        ' This one-character flag at 141 sits between the 11-character VAT number, which ends at
        ' 140, and the eight-character date starting at 142.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 141, 1, True))

        ' DataAAAAMMGG dates are 8 characters wide with no separators, unlike the 10-character
        ' DataAAAA_MM_GG fields further on. Picking the other type here would also need a
        ' different length.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 142, 8, True))
        ' The date at 142 ends at 149, so this flag at 150 opens the run of single-character boxes
        ' that lasts until EventoEccezionale.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 150, 1, True))
        ' FlagRedditi and FlagIVA occupy 151 and 152. Like the other boxes in this run they are
        ' typed Alfanumerico rather than Numerico, unlike FlagCasellaStato at 453.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 151, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 152, 1, True))
        ' FlagPresenzaModuloRW, FlagPresenzaQuadroVO and FlagPresenzaQuadroAC take 153, 154 and
        ' 155, one box each.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 153, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 154, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 155, 1, True))
        ' StudiSettore, Parametri and Indicatori are three consecutive single characters, 156 to
        ' 158, and AddizionaleIRES follows at 159.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 156, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 157, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 158, 1, True))

        ' The single-character flags from 150 to 167 are contiguous, one position each. Inserting
        ' one shifts Denominazione and everything after it.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 159, 1, True))
        ' FlagConsolidato, FlagTrasparenza and FlagTrust fill 160 to 162, directly after
        ' AddizionaleIRES at 159.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 160, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 161, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 162, 1, True))

        ' The four declaration-type boxes use 163, 164, 165 and 166. Swapping two of these starts
        ' would swap which box each name is tied to, while the record's overall length stayed the
        ' same, so a mistake here would not show up as a length error.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 163, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 164, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 165, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaArt2Co8", InfoFieldV2.Tipo.Alfanumerico, 166, 1, True))

        ' EventoEccezionale at 167 is the last one-character box before Denominazione. Counting
        ' from 150, the run holds 167 − 150 + 1 = 18 boxes, one entry each.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 167, 1, True))
        ' Denominazione is 60 characters wide, covering 168 to 227, and FlagTipoPersona follows at
        ' 228.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 168, 60, True))

        ' FlagTipoPersona takes the one position at 228, left between Denominazione, which ends at
        ' 227, and the six-character month-year value at 229.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 228, 1, True)) 'Persona Fisica/Giuridica

        ' This six-character value is typed Alfanumerico rather than one of the date types, so it
        ' is not handled as a date.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 229, 6, True))

        ' The sede legale fields run Comune 40, Provincia 2, Indirizzo 35, CAP 5 and CodiceComune
        ' 4, covering 235 to 320.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 235, 40, True))
        ' ProvinciaSedeLegale covers 275 and 276, two characters, directly after the 40-character
        ' comune that ends at 274.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 275, 2, True))
        ' The 35-character street address spans 277 to 311.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 277, 35, True))
        ' CAPSedeLegale is five Alfanumerico characters, 312 to 316, and CodiceComuneSedeLegale
        ' adds four more, 317 to 320.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 312, 5, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 317, 4, True))

        ' The domicilio fiscale block has the same field order and widths as the sede legale
        ' block: 6 + 40 + 2 + 35 + 5 + 4 = 92 characters. It therefore starts at 229 + 92 = 321
        ' and ends at 412, just before DataInizioPeriodoImposta at 413.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 321, 6, True))
        ' Each start in this block is its sede legale counterpart plus 92: 235 + 92 = 327 for the
        ' comune, 275 + 92 = 367 for the provincia and 277 + 92 = 369 for the address. Moving one
        ' field in either block without the other breaks this offset.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 327, 40, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 367, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 369, 35, True))
        ' The same offset gives 312 + 92 = 404 for the CAP and 317 + 92 = 409 for the comune code,
        ' which ends at 412.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 404, 5, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 409, 4, True))

        ' These AAAA_MM_GG dates take their length from RE_NUMERO_QUADRI. Yet each following field
        ' starts exactly 10 characters later: 413, 423, 433, 443 and then FlagCasellaStato at 453.
        ' Ten characters fit a four-digit year, two-digit month and day and two separators. The
        ' layout holds only while that constant is 10. The same dependency exists at 578, 633 and
        ' 1334.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 413, RE_NUMERO_QUADRI, True))
        ' The tax-period start and end dates form one pair, 413 to 432. Only the starts here are
        ' literals. A different RE_NUMERO_QUADRI would change the lengths but leave 423, 433 and
        ' 443 where they are, so the dates would stop meeting end to end.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 423, RE_NUMERO_QUADRI, True))
        ' The two bilancio dates cover 433 to 452 as a second pair, typed DataAAAA_MM_GG like the
        ' period dates.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 433, RE_NUMERO_QUADRI, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 443, RE_NUMERO_QUADRI, True))

        ' FlagCasellaStato is a one-digit Numerico at 453, unlike the Alfanumerico boxes from 150
        ' to 167. It directly follows the last bilancio date, which ends at 452.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 453, 1, True))  'StatoAbilitativo
        ' This two-digit Numerico code covers 454 and 455, and CasellaSituazione follows at 456.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 454, 2, True))  'NaturaGiudirica

        ' CasellaSituazione is a single Numerico digit at 456. CasellaEnteTipoAssociativo next to
        ' it at 457 is typed Alfanumerico instead.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 456, 1, True))  'SituazioneSocieta
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaEnteTipoAssociativo", InfoFieldV2.Tipo.Alfanumerico, 457, 1, True))

        ' This 11-character code covers 458 to 468 and passes False as its last argument, as the
        ' tax code entries at 55, 106, 558 and 865 do. Its correctness and validation flags follow
        ' at 469 and 470.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 458, 11, False))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 469, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 470, 1, True))

        ' Phone and fax are 12-character Alfanumerico fields covering 471 to 494. The e-mail
        ' address then takes 50 characters, up to 544.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 471, 12, False))
        ' The fax number starts at 483 = 471 + 12 and ends at 494. Both phone and fax pass False
        ' as their last argument, whereas the representative's phone at 853 passes True.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 483, 12, False))
        ' The e-mail field passes True as its last argument, unlike the phone and fax entries just
        ' before it.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 495, 50, True))

        ' CasellaGrandiContribuenti at 545 and TipologiaApparecchio at 546 are single Alfanumerico
        ' characters between the e-mail field and the ONLUS codes at 547.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 545, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipologiaApparecchio", InfoFieldV2.Tipo.Alfanumerico, 546, 1, True))

        ' These are two Numerico fields of widths 1 and 2, covering 547 to 549.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 547, 1, True))
        ' Two Numerico digits give SettoreAttivitaONLUS room for codes up to 99. A three-digit
        ' code would need a wider field and would move the date at 550.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 548, 2, True))

        ' This is an 8-character DataAAAAMMGG date covering 550 to 557.
        ' CodiceFiscaleRappresentante begins right after it at 558.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataCesszioneTassazioneGruppo", InfoFieldV2.Tipo.DataAAAAMMGG, 550, 8, True))

        ' The representative's 16-character code covers 558 to 573, with its correctness and
        ' validation flags at 574 and 575.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 558, 16, False))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 574, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 575, 1, True))

        ' CodiceCaricaRappresentante is a two-digit Numerico at 576 and 577. A code above 99 would
        ' need a third position and would move the date at 578.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 576, 2, True))
        ' This date covers 578 to 587 only while RE_NUMERO_QUADRI is 10, because
        ' RappresentanteCognome starts at 588.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 578, RE_NUMERO_QUADRI, True))
        ' RappresentanteCognome spans 24 characters, 588 to 611. A surname longer than that does
        ' not fit as laid out unless RappresentanteNome and every later start move.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 588, 24, True))
        ' The first name takes 20 characters, 612 to 631, and RappresentanteSesso the single
        ' position 632.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 612, 20, True))
        ' The sex box at 632 sits right before the ten-character birth date at 633.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 632, 1, True))
        ' Unlike the other ten-character dates, this one is typed Alfanumerico, so InfoFieldV2 is
        ' not told it holds a date. Its width still comes from RE_NUMERO_QUADRI. That width must
        ' stay 10, because RappresentanteComuneNascita starts at 643 = 633 + 10.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 633, RE_NUMERO_QUADRI, True))
        ' The birthplace comune spans 643 to 682, and its two-character provincia takes 683 and
        ' 684.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 643, 40, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 683, 2, True))
        ' Unlike the company's own address blocks, the representative's domicile puts CAP at 727
        ' before the street address at 732. The two layouts cannot share one field order.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 685, 40, True))
        ' The representative's comune takes 685 to 724, the same 40 characters as the company's
        ' comune fields. Its provincia follows at 725 and 726.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 725, 2, True))
        ' The five-character CAP covers 727 to 731.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteCAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 727, 5, True))
        ' This address is 35 characters wide, 732 to 766, the same width as the street fields of
        ' the sede legale and domicilio fiscale blocks.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteIndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 732, 35, True))

        ' This field starts at 853, but RappresentanteIndirizzoDomicilioFiscaleAttuale ends at
        ' 766. Characters 767 to 852, 86 in all, have no entry in this layout. A field placed
        ' there must fit inside that span so that the starts below stay where they are.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteNumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 853, 12, True))

        ' This is an 11-character company tax code covering 865 to 875, followed by its two flags
        ' at 876 and 877. The declared quadro slots begin at 878.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 865, 11, False))
        ' The correctness and validation flags for this 11-character code take 876 and 877, so the
        ' code and its flags span 13 characters in all.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 876, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 877, 1, True))

        ' There are sixty-five two-character declared quadro slots. Slot n starts at 878 + 2 × (n
        ' − 1), so slot 65 starts at 1006. The block ends at 1007, next to QuadroEffettivo01 at
        ' 1008. Adding or removing a slot shifts the whole QuadroEffettivo block.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 878, 2, True))
        ' Slot 2 starts at 878 + 2 × 1 = 880. Each declared slot holds exactly two characters and
        ' has no flag or state code beside it.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 880, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 882, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 884, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 886, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 888, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 890, 2, True))

        ' Slot 8 starts at 878 + 2 × 7 = 892 and covers 892 and 893.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 892, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 894, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 896, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 898, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 900, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 902, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 904, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 906, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 908, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 910, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 912, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 914, 2, True))
        ' Slot 20 starts at 878 + 2 × 19 = 916.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 916, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 918, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 920, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 922, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 924, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 926, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 928, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 930, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 932, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 934, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 936, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 938, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 940, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 942, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 944, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 946, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 948, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 950, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 952, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 954, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 956, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 958, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 960, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 962, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 964, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 966, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 968, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 970, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 972, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 974, 2, True))

        ' Slot 50 starts at 878 + 2 × 49 = 976. That leaves 15 slots, ending with slot 65 at 1006
        ' and 1007.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 976, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 978, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 980, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 982, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 984, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 986, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 988, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 990, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 992, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 994, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 996, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 998, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 1000, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 1002, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 1004, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 1006, 2, True))

        ' The effective quadro slots are three characters apart, not two. Each two-character code
        ' is followed by the one-character QuadroEffettivoCodiceStato with the same number, which
        ' is added in the block below. QuadroEffettivo n starts at 1008 + 3 × (n − 1). For n = 10
        ' that is 1035, and for n = 65 it is 1200. The 65 triples cover 1008 to 1202, and
        ' InvioAvvisoTelemaricoIntermediario starts at 1203. Changing the width of these codes
        ' means recomputing every start in both blocks.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 1008, 2, True))
        ' Slot 2 starts at 1008 + 3 × 1 = 1011. The single position 1010 between slot 1 and slot 2
        ' is assigned to QuadroEffettivoCodiceStato01 further down, not here.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 1011, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 1014, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 1017, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 1020, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 1023, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 1026, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 1029, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 1032, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 1035, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 1038, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 1041, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 1044, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 1047, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 1050, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 1053, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 1056, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 1059, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 1062, 2, True))
        ' Slot 20 starts at 1008 + 3 × 19 = 1065, and its state code sits at 1067.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 1065, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 1068, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 1071, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 1074, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 1077, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 1080, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 1083, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 1086, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 1089, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 1092, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 1095, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 1098, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 1101, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 1104, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 1107, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 1110, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 1113, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 1116, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 1119, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 1122, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 1125, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 1128, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 1131, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1134, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1137, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1140, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1143, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1146, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1149, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1152, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1155, 2, True))

        ' Slot 51 starts at 1008 + 3 × 50 = 1158. Because the stride is 3 here and 2 in the
        ' declared block, slot n of one block cannot be placed from slot n of the other with a
        ' shared formula.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1158, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1161, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1164, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1167, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1170, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1173, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1176, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1179, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1182, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1185, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1188, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1191, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1194, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1197, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1200, 2, True))

        ' Each state code sits in the third character of its QuadroEffettivo triple: 1010 = 1008 +
        ' 2, and 1037 = 1035 + 2 for slot 10. These entries are appended after all 65 codes, not
        ' in file order, so the list is not sorted by start here. Code that walks the list cannot
        ' assume positions rise from one entry to the next. Moving a QuadroEffettivo start means
        ' moving its state code by the same amount.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1010, 1, True))
        ' State code n sits at 1010 + 3 × (n − 1). For n = 2 that gives 1013, one past the last
        ' character of QuadroEffettivo02 at 1012.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1013, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1016, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1019, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1022, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1025, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1028, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1031, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1034, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1037, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1040, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 1043, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 1046, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 1049, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 1052, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 1055, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 1058, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 1061, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 1064, 1, True))
        ' For n = 20 the formula gives 1010 + 57 = 1067, which is QuadroEffettivo20's start at
        ' 1065 plus 2.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 1067, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 1070, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 1073, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 1076, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 1079, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 1082, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 1085, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 1088, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 1091, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 1094, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 1097, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 1100, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 1103, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 1106, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 1109, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 1112, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 1115, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 1118, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 1121, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 1124, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 1127, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 1130, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 1133, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1136, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1139, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1142, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1145, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1148, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1151, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1154, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1157, 1, True))
        ' For n = 51 it gives 1010 + 150 = 1160, which is 1158 + 2.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1160, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1163, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1166, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1169, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1172, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1175, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1178, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1181, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1184, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1187, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1190, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1193, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1196, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1199, 1, True))
        ' The last state code at 1202 ends the effective block: 65 × 3 = 195 characters, and 1008
        ' + 195 = 1203.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1202, 1, True))

        ' InvioAvvisoTelemaricoIntermediario at 1203 and CasellaFirmaDichiarazione at 1204 are
        ' single characters. From this entry on, starts rise again with each entry added, as they
        ' did before the state codes.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1203, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1204, 1, True))
        ' SituazioniParticolariCodice is a two-digit Numerico field covering 1205 and 1206. The
        ' single character at 1207 precedes the first signer block at 1208.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("SituazioniParticolariCodice", InfoFieldV2.Tipo.Numerico, 1205, 2, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ComunicazioneTelematicaStudioSettoreAnomalieDati", InfoFieldV2.Tipo.Alfanumerico, 1207, 1, True))

        ' Five blocks of 20 characters follow, one per signer. Each has a one-digit Soggetto, a
        ' 16-character tax code, then the Firma, correctness and validation flags: 1 + 16 + 1 + 1
        ' + 1 = 20. Block n starts at 1208 + 20 × (n − 1), so block 5 starts at 1288. The last
        ' block ends at 1307, just before CodiceFiscaleIntermediario at 1308.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCSoggetto1", InfoFieldV2.Tipo.Numerico, 1208, 1, True))
        ' Within a signer block, the tax code sits at offset 1, Firma at offset 17 and the two
        ' flags at offsets 18 and 19. For block 1 that puts Firma at 1208 + 17 = 1225. Unlike most
        ' 16-character tax codes in this method, these codes pass True as their last argument.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCCodiceFiscale1", InfoFieldV2.Tipo.Alfanumerico, 1209, 16, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFirma1", InfoFieldV2.Tipo.Alfanumerico, 1225, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF1", InfoFieldV2.Tipo.Alfanumerico, 1226, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagValidazioneCF1", InfoFieldV2.Tipo.Alfanumerico, 1227, 1, True))

        ' Block 2 starts at 1208 + 20 = 1228, with its tax code at 1229 and its Firma at 1245.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCSoggetto2", InfoFieldV2.Tipo.Numerico, 1228, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCCodiceFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1229, 16, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFirma2", InfoFieldV2.Tipo.Alfanumerico, 1245, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF2", InfoFieldV2.Tipo.Alfanumerico, 1246, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagValidazioneCF2", InfoFieldV2.Tipo.Alfanumerico, 1247, 1, True))

        ' Block 3 starts at 1208 + 40 = 1248, with its tax code at 1249, Firma at 1265 and flags
        ' at 1266 and 1267.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCSoggetto3", InfoFieldV2.Tipo.Numerico, 1248, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCCodiceFiscale3", InfoFieldV2.Tipo.Alfanumerico, 1249, 16, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFirma3", InfoFieldV2.Tipo.Alfanumerico, 1265, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF3", InfoFieldV2.Tipo.Alfanumerico, 1266, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagValidazioneCF3", InfoFieldV2.Tipo.Alfanumerico, 1267, 1, True))

        ' Block 4 starts at 1208 + 60 = 1268, with its tax code at 1269 and Firma at 1285.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCSoggetto4", InfoFieldV2.Tipo.Numerico, 1268, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCCodiceFiscale4", InfoFieldV2.Tipo.Alfanumerico, 1269, 16, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFirma4", InfoFieldV2.Tipo.Alfanumerico, 1285, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF4", InfoFieldV2.Tipo.Alfanumerico, 1286, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagValidazioneCF4", InfoFieldV2.Tipo.Alfanumerico, 1287, 1, True))

        ' Block 5, the last, starts at 1208 + 80 = 1288, with Firma at 1305 and flags at 1306 and
        ' 1307. A sixth block would need 20 more characters and push every later start by 20.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCSoggetto5", InfoFieldV2.Tipo.Numerico, 1288, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCCodiceFiscale5", InfoFieldV2.Tipo.Alfanumerico, 1289, 16, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFirma5", InfoFieldV2.Tipo.Alfanumerico, 1305, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF5", InfoFieldV2.Tipo.Alfanumerico, 1306, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagValidazioneCF5", InfoFieldV2.Tipo.Alfanumerico, 1307, 1, True))

        ' The intermediary block runs from 1308 to 1344. It holds a 16-character tax code with two
        ' flags, a five-digit Numerico NumeroIscrizioneAlbo at 1326, three single characters, a
        ' ten-character date and a signature box.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1308, 16, False))
        ' The intermediary's code covers 1308 to 1323, and its flags take 1324 and 1325.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1324, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1325, 1, True))
        ' NumeroIscrizioneAlbo is five Numerico digits, 1326 to 1330, so 99999 is the largest
        ' value that fits.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1326, 5, True))
        ' ImpegnoTrasmissioneDichiarazioneTelematica is a one-digit Numerico at 1331. The two
        ' Ricezione boxes next to it, at 1332 and 1333, are typed Alfanumerico.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ImpegnoTrasmissioneDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1331, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1332, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RicezioneComunicazioneTelematicaAnomaliDatiStudiSettore", InfoFieldV2.Tipo.Alfanumerico, 1333, 1, True))
        ' This date covers 1334 to 1343 only while RE_NUMERO_QUADRI is 10, because
        ' CasellaFirmaDichiarazioneIntermediario starts at 1344.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1334, RE_NUMERO_QUADRI, True))
        ' The intermediary's signature box at 1344 is the last position of the intermediary block,
        ' and the CAF fields start at 1345.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1344, 1, True))
        ' The person in charge has a 16-character tax code and the CAF itself an 11-character one.
        ' Each code has its own pair of flags, so this group spans 1345 to 1375.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1345, 16, True))
        ' CodiceFiscaleResponsabileCAF passes True as its last argument, unlike CodiceFiscaleCAF
        ' at 1363, which passes False. Its own flags take 1361 and 1362.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1361, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1362, 1, True))
        ' The CAF's own 11-character code covers 1363 to 1373, with its flags at 1374 and 1375.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1363, 11, False))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1374, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1375, 1, True))

        ' The professional's 16-character code covers 1376 to 1391, its flags take 1392 and 1393,
        ' and FirmaVistoConformita takes the single position 1394.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1376, 16, False))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1392, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1393, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1394, 1, True))
        ' The certifying professional and the other subject each take 16 + 1 + 1 characters, at
        ' 1395 and 1413. CasellaFirmaProfessionista follows at 1431.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CertTributCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1395, 16, False))
        ' The certifying professional's flags take 1411 and 1412, directly after the code covering
        ' 1395 to 1410.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CertTributFlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1411, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CertTributFlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1412, 1, True))
        ' CFSoggettoDiversoCertificatore covers 1413 to 1428. Its flags at 1429 and 1430 put the
        ' Flag part at the end of their names, so a search for names starting with FlagCorrettezza
        ' or FlagValidazione does not find them.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CFSoggettoDiversoCertificatore", InfoFieldV2.Tipo.Alfanumerico, 1413, 16, False))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagCorrettezza", InfoFieldV2.Tipo.Alfanumerico, 1429, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagValidazione", InfoFieldV2.Tipo.Alfanumerico, 1430, 1, True))
        ' CasellaFirmaProfessionista at 1431 is the last signature box in the layout.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaFirmaProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1431, 1, True))
        ' The three StatoDichiarazione characters at 1432 to 1434 close this layout. A field added
        ' after them would start at 1435.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1432, 1, True))
        ' StatoDichiarazione36B and StatoDichiarazione36T take 1433 and 1434 as single
        ' Alfanumerico characters, right after StatoDichiarazione at 1432.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1433, 1, True))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1434, 1, True))

    End Sub

#End Region

End Class
