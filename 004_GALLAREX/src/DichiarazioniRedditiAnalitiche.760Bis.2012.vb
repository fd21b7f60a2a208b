' Builds the field map for the front-page D record of a fixed-width declaration layout. It is one
' method of a partial class, and it appends InfoFieldV2 entries to the shared list
' Tracciato_RECORD_D_Frontespizio760Bis. Each entry pairs a field name with a type (Alfanumerico,
' Numerico or one of two date forms), a zero-based start position, a length and a boolean flag.
' The method keeps no other state, so any code that reads or writes the record depends only on
' these numbers. Two values come from shared constants instead of literals:
' INDICE_CARETTERE_ID_TRACCIATO gives the record-type position and RE_NUMERO_QUADRI gives the
' width of each ten-position date slot, so the literal offsets around them line up only while
' those constants keep the values the gaps imply. Entries mostly run in position order, but from
' position 1008 the effective-section codes and their state codes interleave, so list order and
' position order stop matching there.
Imports GenerateClasses
Imports System.Security.Cryptography
Imports OrmUtilities
Imports DocumentEditor
Imports System.Data.OleDb
Partial Public Class DichiarazioniRedditiAnalitiche


#Region "Tracciato ENTI 760bis2012"
    ''' <summary>
    ''' Fills Tracciato_RECORD_D_Frontespizio760Bis with every field of the front-page record, each
    ''' given by name, type, zero-based start offset and length. CodiceFornitura covers 0-7 and the
    ''' next field starts at 8. The list is only appended to and never cleared, so it must be empty
    ''' before the call, or each field ends up in it twice. Every offset is a literal, so widening a
    ''' field means shifting each later field by hand. The last field sits at 1434, so the mapped
    ''' record covers offsets 0 to 1434.
    ''' </summary>
    Sub InizializzaTracciato_D_Frontespizio760Bis2012()

        'RECORD D FRONTESPIZIO
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True))
        ' Three numeric digits at 8, 9 and 10. CodiceFornitura's 8 characters end at 7, so this
        ' field follows with no gap, and TipoModello at 11 follows it the same way; in this
        ' opening stretch each offset equals the previous offset plus its length.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True))
        ' One character at 11. The same width and type come back as TipoModello2 at 71; the two
        ' are separate entries with separate names, so the list carries both positions.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True))
        ' Nine numeric digits, 12 to 20. Widening it would run into the record-type character, and
        ' that position is not written as a literal in this method, so the overlap would not show
        ' in the offsets below.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True))
        ' The offset comes from a shared constant instead of a literal, but the neighbouring
        ' fields pin it. ProgressivoDichiarazione ends at 12 + 9 = 21 and the next field starts at
        ' 22, so this one-character record type fits only while the constant puts it at 21.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True))
        ' Eight numeric digits, 22 to 29, one position after the record-type character. It sits
        ' beside the 9-digit ProgressivoDichiarazione at 12; the two have different widths and
        ' both are kept.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True))
        ' 25 characters, 30 to 54. It is the widest field among the opening identifiers, and its
        ' copy at 81 has the same width.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True))
        ' 16 characters, 55 to 70, with no check flags after it, because TipoModello2 starts at
        ' 71. This is the first entry whose last argument is False. The same False is passed for
        ' most of the later tax-code fields, for the VAT number, and for the phone and fax numbers
        ' at 471 and 483, while almost every other entry passes True.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
        ' This group repeats the widths of the fields at 11, 12 and 30 (1, 9 and 25 characters) at
        ' offsets 71, 72 and 81. It ends at 81 + 25 = 106.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True))
        ' Typed Numerico like its counterpart at 12, while the fields on either side of it are
        ' Alfanumerico.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True))
        ' 106 + 16 = 122, where the two one-character flags start. The activity code then follows
        ' at 124 with 6 characters.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))
        ' One character at 122. This flag and the one at 123 form the check pair that follows most
        ' tax codes in the record: a 16-character code has its flags at start + 16 and + 17, an
        ' 11-character code at start + 11 and + 12, as at 458 (flags 469, 470) and 865 (flags 876,
        ' 877).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True))
        ' Second flag of the pair, at 123. CodiceAttivita starting at 124 leaves no room to widen
        ' either flag without moving it.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6, True))
        ' 11 characters, 130 to 140. The one-character active flag follows at 141.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 130, 11, False))
        ' One character at 141, right after the VAT number's 11 characters. The VAT number gets a
        ' single flag here, not the correctness and validation pair that follows the tax codes.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 141, 1, True))
        ' A compact date with no separators takes 8 characters, 142 to 149, and the flag after it
        ' starts at 150. The AAAA_MM_GG dates further down take 10.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 142, 8, True))
        ' One character at 150. It begins a run of 18 single-character fields at consecutive
        ' positions, 150 through 167, that ends with EventoEccezionale just before Denominazione.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 150, 1, True))
        'dal quadro RB inserire
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 151, 1, True))
        ' Position 152. Because this run has no gaps, inserting a flag inside it means renumbering
        ' every later flag up to 167, and the Denominazione start at 168 as well.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 152, 1, True))
        ' Position 153, and the two section-presence flags take 154 and 155.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 153, 1, True))

        ' Positions 154 and 155 hold these two flags. The three one-character boxes after them
        ' take 156 to 158, and AddizionaleIRES comes at 159.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 154, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 155, 1, True))
        'INIZIO 22/05/2013 manca nel frontespizio
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 156, 1, True))
        ' Position 157, between StudiSettore at 156 and Indicatori at 158. All three are single
        ' Alfanumerico characters.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 157, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 158, 1, True))
        'INIZIO maggio 2013
        'per enti solo
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 159, 1, True))
        'dal quadro RB inserire
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 160, 1, True))
        ' Positions 161 and 162 follow FlagConsolidato at 160, and the declaration-type boxes
        ' start at 163.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 161, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 162, 1, True))

        ' Four declaration-type boxes take 163 to 166, one character each, with EventoEccezionale
        ' at 167. Each is its own entry, so nothing in this layout stops more than one of them
        ' from holding a value.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 163, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 164, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 165, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaArt2Co8", InfoFieldV2.Tipo.Alfanumerico, 166, 1, True))
        ' The last one-character flag of the run, at 167. Denominazione's 60 characters start
        ' right after it, at 168, and end at 227.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 167, 1, True))
        'FINE maggio 2013
        'FINE 22/05/2013
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 168, 60, True))
        ' One character at 228, between the 60-character name (168 to 227) and the head-office
        ' block that begins at 229.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 228, 1, True))
        ' The head-office and fiscal-domicile blocks have the same shape: month and year 6,
        ' municipality 40, province 2, address 35, postcode 5, municipality code 4. That is 92
        ' characters each, 229 to 320 and 321 to 412. The month and year are kept alphanumeric,
        ' not as a date type.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 229, 6, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 235, 40, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 275, 2, True))
        ' 35 characters, 277 to 311. Its fiscal-domicile counterpart sits at 369, 92 positions
        ' later, so a change to this block has to be made again there if the two blocks are to
        ' keep the same shape.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 277, 35, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 312, 5, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 317, 4, True))
        ' Starts at 229 + 92 = 321, right after the head-office block, with the same field widths
        ' in the same order.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 321, 6, True))
        ' Each field in this block is its head-office counterpart plus 92: 235 + 92 = 327 here,
        ' 275 + 92 = 367, 277 + 92 = 369, 312 + 92 = 404 and 317 + 92 = 409.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 327, 40, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 367, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 369, 35, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 404, 5, True))
        ' Four characters, 409 to 412. 409 + 4 = 413, where the first of the four tax-period dates
        ' starts.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 409, 4, True))
        'INIZIO 22/05/2013
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 413, RE_NUMERO_QUADRI, True))
        ' The width here is RE_NUMERO_QUADRI rather than a literal, while the start offsets are
        ' literals 10 apart: 413, 423, 433 and 443, ending at 452 before FlagCasellaStato at 453.
        ' The constant therefore has to stay equal to that spacing. A larger value would make each
        ' date overlap the next one, and a smaller value would leave positions that no entry maps.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 423, RE_NUMERO_QUADRI, True))
        ' Third date, 433 to 442, placed by its literal offset whatever the constant width turns
        ' out to be.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 433, RE_NUMERO_QUADRI, True))
        ' Fourth date, 443 to 452. Its end depends on the constant width, and the literal 453 used
        ' by the next field assumes that end.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 443, RE_NUMERO_QUADRI, True))
        ' Three numeric boxes of 1, 2 and 1 digits fill 453, 454-455 and 456. The one-character
        ' alphanumeric box at 457 closes this group.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 453, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 454, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 456, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaEnteTipoAssociativo", InfoFieldV2.Tipo.Alfanumerico, 457, 1, True))
        ' 11 characters, the width of the numeric code form, unlike the 16-character person codes
        ' elsewhere in the record. Its two check flags follow at 469 and 470.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 458, 11, False))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 469, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 470, 1, True))
        'FINE 22/05/2013

        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 471, 12, False))
        ' 12 characters, 483 to 494, the same width as the phone number before it (471 to 482).
        ' The 50-character email field then fills 495 to 544.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 483, 12, False))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 495, 50, True))

        ' One character at 545, right after the email's 495 + 50 = 545. This box and
        ' TipologiaApparecchio at 546 are the only fields between the contact block and the
        ' numeric codes at 547.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 545, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("TipologiaApparecchio", InfoFieldV2.Tipo.Alfanumerico, 546, 1, True))
        ' A one-digit code at 547 and a two-digit sector at 548-549, both numeric.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 547, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 548, 2, True))
        ' Same 8-character width as DataCessazioneAttivita (550 to 557), but it is typed Numerico,
        ' not as a date type.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataCesszioneTassazioneGruppo", InfoFieldV2.Tipo.Numerico, 550, 8, True))
        ' The representative block: code 16 (558-573), two check flags (574, 575), role code 2
        ' digits (576-577), then a 10-character date from 578.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 558, 16, False))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 574, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 575, 1, True))

        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 576, 2, True))
        ' Same 10-character date step as the tax-period dates: 578 + 10 = 588, where the surname
        ' starts.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 578, RE_NUMERO_QUADRI, True))

        ' Surname 24, name 20 and sex 1 run 588 + 24 = 612, 612 + 20 = 632, then 633 for the birth
        ' date.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 588, 24, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 612, 20, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 632, 1, True))
        ' This one is typed Alfanumerico rather than as a date, but it still takes the
        ' RE_NUMERO_QUADRI width. 633 + 10 = 643 is where the birth municipality starts.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 633, RE_NUMERO_QUADRI, True))
        ' 40 characters, 643 to 682, the same width as the other municipality fields. The
        ' two-character province follows at 683 and 684.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 643, 40, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 683, 2, True))
        ' Unlike the head-office and fiscal-domicile blocks, this block puts the postcode before
        ' the address: municipality 40 at 685, province 2 at 725, postcode 5 at 727, address 35 at
        ' 732.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 685, 40, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 725, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteCAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 727, 5, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteIndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 732, 35, True))

        ' The field before this one ends at 732 + 35 = 767, and this one starts at 853. Positions
        ' 767 to 852 (86 characters) belong to no entry, so no named field is read from or written
        ' to them. A field added there has to fit inside that range.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteNumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 853, 12, True))

        ' 11 characters like the merger code at 458, with its two check flags at 876 and 877. The
        ' declared-section block starts right after, at 878.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 865, 11, False))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 876, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 877, 1, True))

        ' 65 two-character codes packed back to back. Entry n starts at 878 + 2(n-1), so entry 65
        ' starts at 1006. The block ends at 878 + 65 x 2 = 1008, exactly where the QuadroEffettivo
        ' area begins, so any new entry here collides with it.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 878, 2, True))
        ' Entry 2 of the declared-section codes, at 878 + 2 x 1 = 880. Each entry is a
        ' two-character Alfanumerico code, and all of them pass True as the last argument.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 880, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 882, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 884, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 886, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 888, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 890, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 892, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 894, 2, True))
        ' Entry 10: 878 + 2 x 9 = 896, ending at 897.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 896, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 898, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 900, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 902, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 904, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 906, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 908, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 910, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 912, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 914, 2, True))
        ' Entry 20: 878 + 2 x 19 = 916.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 916, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 918, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 920, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 922, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 924, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 926, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 928, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 930, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 932, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 934, 2, True))
        ' Entry 30: 878 + 2 x 29 = 936.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 936, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 938, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 940, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 942, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 944, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 946, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 948, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 950, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 952, 2, True))


        ' Entry 39: 878 + 2 x 38 = 954. The blank lines around entries 39 to 41 have no effect on
        ' positions; only the literal offsets count.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 954, 2, True))

        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 956, 2, True))

        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 958, 2, True))

        'INIZIO maggio 2013
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 960, 2, True))
        ' Entry 43: 878 + 2 x 42 = 962. The two-character step carries on unchanged through entry
        ' 65.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 962, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 964, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 966, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 968, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 970, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 972, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 974, 2, True))
        ' Entry 50: 878 + 2 x 49 = 976.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 976, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 978, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 980, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 982, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 984, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 986, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 988, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 990, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 992, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 994, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 996, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 998, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 1000, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 1002, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 1004, 2, True))
        ' The last declared-section code. There are 65 of these entries, the same count as the
        ' effective-section codes and state codes below, so the three blocks each hold one entry
        ' per index from 01 to 65.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 1006, 2, True))
        'FINE maggio 2013

        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 1008, 2, True))
        ' Entry 2 starts at 1011, not 1010. The effective-section codes advance by three
        ' positions, and the third position of each slot, 1010 here, goes to
        ' QuadroEffettivoCodiceStato01. Entry n starts at 1008 + 3(n-1), so entry 2 is at 1011 and
        ' entry 3 at 1014.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 1011, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 1014, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 1017, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 1020, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 1023, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 1026, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 1029, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 1032, 2, True))
        ' Entry 10: 1008 + 3 x 9 = 1035, with its state code at 1037.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 1035, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 1038, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 1041, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 1044, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 1047, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 1050, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 1053, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 1056, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 1059, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 1062, 2, True))
        ' Entry 20: 1008 + 3 x 19 = 1065, occupying 1065 and 1066; position 1067 belongs to state
        ' code 20.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 1065, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 1068, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 1071, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 1074, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 1077, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 1080, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 1083, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 1086, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 1089, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 1092, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 1095, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 1098, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 1101, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 1104, 2, True))
        ' Entry 34 at 1008 + 3 x 33 = 1107. Its state code sits at 1109.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 1107, 2, True))
        'INIZIO maggio 2013
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 1110, 2, True))
        ' Entry 36: 1008 + 3 x 35 = 1113. The three-position step stays the same through entry 65.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 1113, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 1116, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 1119, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 1122, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 1125, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 1128, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 1131, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1134, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1137, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1140, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1143, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1146, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1149, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1152, 2, True))
        ' Entry 50: 1008 + 3 x 49 = 1155, with state code 50 at 1157.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1155, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1158, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1161, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1164, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1167, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1170, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1173, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1176, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1179, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1182, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1185, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1188, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1191, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1194, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1197, 2, True))
        ' Entry 65 takes 1200 and 1201. Its state code at 1202 is added further down, and 1203 is
        ' the first field after the whole interleaved area.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1200, 2, True))
        'FINE maggio 2013


        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1010, 1, True))
        ' The state codes fill the third position of each three-position slot: code n is at 1010 +
        ' 3(n-1), right after effective code n. For example, code 2 at 1013 sits between effective
        ' entry 2 (1011 and 1012) and effective entry 3 (1014). These entries are appended after
        ' all 65 effective codes, so the list jumps back here from position 1200 to 1010 and list
        ' order no longer follows position order.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1013, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1016, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1019, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1022, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1025, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1028, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1031, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1034, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1037, 1, True))
        ' Code 11: 1010 + 3 x 10 = 1040, right after effective entry 11 at 1038 and 1039.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1040, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 1043, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 1046, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 1049, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 1052, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 1055, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 1058, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 1061, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 1064, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 1067, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 1070, 1, True))
        ' Code 22: 1010 + 3 x 21 = 1073.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 1073, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 1076, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 1079, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 1082, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 1085, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 1088, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 1091, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 1094, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 1097, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 1100, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 1103, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 1106, 1, True))
        ' Code 34 at 1109, just after effective entry 34 at 1107 and 1108.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 1109, 1, True))
        'INIZIO maggio 2013
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 1112, 1, True))
        ' Code 36: 1010 + 3 x 35 = 1115. Like every state code it is a single Alfanumerico
        ' character.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 1115, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 1118, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 1121, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 1124, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 1127, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 1130, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 1133, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1136, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1139, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1142, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1145, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1148, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1151, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1154, 1, True))
        ' Code 50: 1010 + 3 x 49 = 1157.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1157, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1160, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1163, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1166, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1169, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1172, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1175, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1178, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1181, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1184, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1187, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1190, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1193, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1196, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1199, 1, True))
        ' Code 65 at 1202, the last position of the interleaved area. That area spans 1008 to
        ' 1202: 65 slots of 3 positions each is 195 positions, and 1008 + 195 = 1203.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1202, 1, True))
        'FINE maggio 2013
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1203, 1, True))
        ' One character at 1204, after InvioAvvisoTelemaricoIntermediario at 1203. The interleaved
        ' area ends at 1202, so there is no gap before these boxes.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1204, 1, True))
        ' A two-digit numeric code at 1205-1206. The one-character box after it is at 1207, just
        ' before the first 20-character group.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("SituazioniParticolariCodice", InfoFieldV2.Tipo.Numerico, 1205, 2, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ComunicazioneTelematicaStudioSettoreAnomalieDati", InfoFieldV2.Tipo.Alfanumerico, 1207, 1, True))

        ' Five groups of 20 characters follow, each holding a type digit (1), a tax code (16), a
        ' signature box (1) and two check flags (1 each). Group n starts at 1208 + 20(n-1), so
        ' group 5 starts at 1288. The last group ends at 1308, where the intermediary's code
        ' begins.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCSoggetto1", InfoFieldV2.Tipo.Numerico, 1208, 1, True))
        ' 16 characters, 1209 to 1224, between the one-digit type at 1208 and the signature box at
        ' 1225. Because the signature box comes first, this code's check flags sit at start + 17
        ' and + 18, unlike the other codes, whose flags follow them directly.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCCodiceFiscale1", InfoFieldV2.Tipo.Alfanumerico, 1209, 16, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirma1", InfoFieldV2.Tipo.Alfanumerico, 1225, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF1", InfoFieldV2.Tipo.Alfanumerico, 1226, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagValidazioneCF1", InfoFieldV2.Tipo.Alfanumerico, 1227, 1, True))

        ' Second group: 1208 + 20 = 1228, the same internal layout as the first.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCSoggetto2", InfoFieldV2.Tipo.Numerico, 1228, 1, True))
        ' Second group's code at 1228 + 1 = 1229. Inside each group the offsets are the group
        ' start plus 0, 1, 17, 18 and 19.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCCodiceFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1229, 16, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirma2", InfoFieldV2.Tipo.Alfanumerico, 1245, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF2", InfoFieldV2.Tipo.Alfanumerico, 1246, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagValidazioneCF2", InfoFieldV2.Tipo.Alfanumerico, 1247, 1, True))

        ' Third group: 1208 + 2 x 20 = 1248.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCSoggetto3", InfoFieldV2.Tipo.Numerico, 1248, 1, True))
        ' 1248 + 1 = 1249 to 1264. The signature box is at 1248 + 17 = 1265.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCCodiceFiscale3", InfoFieldV2.Tipo.Alfanumerico, 1249, 16, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirma3", InfoFieldV2.Tipo.Alfanumerico, 1265, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF3", InfoFieldV2.Tipo.Alfanumerico, 1266, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagValidazioneCF3", InfoFieldV2.Tipo.Alfanumerico, 1267, 1, True))

        ' Fourth group: 1208 + 3 x 20 = 1268, ending at 1287.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCSoggetto4", InfoFieldV2.Tipo.Numerico, 1268, 1, True))
        ' 1268 + 1 = 1269 to 1284, with the signature box at 1285 and the flags at 1286 and 1287.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCCodiceFiscale4", InfoFieldV2.Tipo.Alfanumerico, 1269, 16, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirma4", InfoFieldV2.Tipo.Alfanumerico, 1285, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF4", InfoFieldV2.Tipo.Alfanumerico, 1286, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagValidazioneCF4", InfoFieldV2.Tipo.Alfanumerico, 1287, 1, True))

        ' Fifth and last group: 1208 + 4 x 20 = 1288. It ends at 1307.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCSoggetto5", InfoFieldV2.Tipo.Numerico, 1288, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCCodiceFiscale5", InfoFieldV2.Tipo.Alfanumerico, 1289, 16, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirma5", InfoFieldV2.Tipo.Alfanumerico, 1305, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF5", InfoFieldV2.Tipo.Alfanumerico, 1306, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagValidazioneCF5", InfoFieldV2.Tipo.Alfanumerico, 1307, 1, True))

        ' The intermediary's code with its two flags ends at 1326. The register number then takes
        ' 5 numeric digits, 1326 to 1330.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1308, 16, False))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1324, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1325, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1326, 5, True))
        ' One numeric digit at 1331, right after the 5-digit register number ends at 1330. The two
        ' Alfanumerico boxes at 1332 and 1333 follow before the 10-position date at 1334.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ImpegnoTrasmissioneDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1331, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1332, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RicezioneComunicazioneTelematicaAnomaliDatiStudiSettore", InfoFieldV2.Tipo.Alfanumerico, 1333, 1, True))
        ' Same 10-character date step: 1334 + 10 = 1344, where the signature box that follows
        ' starts.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1334, RE_NUMERO_QUADRI, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1344, 1, True))

        ' 16 characters with two flags (1345 to 1362). The code that follows takes only 11 (1363
        ' to 1373), then its two flags.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1345, 16, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1361, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1362, 1, True))

        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1363, 11, False))
        ' Flags at 1363 + 11 = 1374 and 1375, the same spacing as the other 11-character codes.
        ' 1376 is where the next 16-character code starts.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1374, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1375, 1, True))

        ' Each code from here on takes 16 + 1 + 1 = 18 characters with its two flags: 1376-1393,
        ' then 1395-1412 and 1413-1430. The one-character boxes at 1394 and 1431 sit between and
        ' after them.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1376, 16, False))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1392, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1393, 1, True))

        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1394, 1, True))
        ' Starts at 1395, right after the one-character box at 1394, which breaks the run of
        ' 18-character code groups by one position.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CertTributCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1395, 16, False))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CertTributFlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1411, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CertTributFlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1412, 1, True))

        ' Third 18-character group, 1413 to 1430. 1395 + 18 = 1413, so no box separates it from
        ' the group before, unlike the box at 1394.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CFSoggettoDiversoCertificatore", InfoFieldV2.Tipo.Alfanumerico, 1413, 16, False))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagCorrettezza", InfoFieldV2.Tipo.Alfanumerico, 1429, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagValidazione", InfoFieldV2.Tipo.Alfanumerico, 1430, 1, True))
        ' One character at 1431, after the last code group's flags at 1429 and 1430. The three
        ' status boxes take 1432 onward.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaFirmaProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1431, 1, True))

        ' Three one-character status boxes close the record at 1432, 1433 and 1434. Position 1434
        ' is the last one mapped, so a field added after them starts at 1435.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1432, 1, True))
        ' One character at 1433, between the two other status boxes. These three boxes share no
        ' constant, so only their literal offsets place them.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1433, 1, True))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1434, 1, True))

    End Sub

#End Region

End Class
