' Builds the layout of the fixed-width front-page record by appending field descriptors, one Add
' per field, to the Tracciato_RECORD_D_Frontespizio760Bis collection that the partial class holds.
' Control runs straight through with no branches or loops, so the entries land in the collection
' in exactly the order of the Add calls. Every entry passes the same last seven arguments, and
' only the name, type, start, length and fifth flag vary from field to field. Two class constants
' defined outside this method, INDICE_CARETTERE_ID_TRACCIATO and RE_NUMERO_QUADRI, supply one
' start and one width, and their values have to agree with the literal positions around them.
' Option Explicit On turns any undeclared name used here into a compile error, not an implicit
' variable.
Option Explicit On

Partial Public Class DichiarazioniRedditiAnalitiche
    ''' <summary>
    ''' Fills Tracciato_RECORD_D_Frontespizio760Bis with the front-page record layout, one
    ''' InfoFieldV2 per field, each with its name, Tipo, start position and length. Nothing here
    ''' clears or checks the collection before adding. The fields reach from position 0 to position
    ''' 1884, so the record is 1885 characters wide. A few positions belong to no field; they are
    ''' noted where they fall. Apart from the QuadroEffettivoCodiceStato block, entries are added in
    ''' position order.
    ''' </summary>
    Public Sub InizializzaTracciato_D_Frontespizio760Bis2008()
        ' The first field starts at 0 and each following field starts at its predecessor's start
        ' plus length (0+8=8, 8+3=11). So positions are zero-based, and a field covers start
        ' through start+length-1. Changing one length without shifting every later start breaks
        ' this chain.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three characters wide, so the value must stay within 0 to 999 to fit.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoModello covers only position 11, between ProgressivoFornitura (8 to 10) and
        ' ProgressivoDichiarazione at 12. Its twin TipoModello2 at 71 has the same one-character
        ' width. If one of the pair is widened, every start after it shifts, and the two groups no
        ' longer have matching shapes.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Nine characters, 12 to 20. The next start at 21 comes from the constant on the following
        ' line.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The neighbours leave exactly one character for this field: ProgressivoDichiarazione ends
        ' at 20 (12+9-1) and the next field starts at 22. The constant has to match that position,
        ' or this field overlaps or leaves a hole.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Eight characters, 22 to 29. Values above 99999999 cannot fit.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Twenty-five characters, 30 to 54, ending right where CodiceFiscaleDichiarante begins at
        ' 55. IdentificativoTelematicoDichiarazione2 at 81 has the same width, so resizing either
        ' one means moving every start that follows it in the list.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' In this list, the fifth argument is False only on tax-code and VAT-number fields. What
        ' that flag controls is defined by InfoFieldV2.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoModello2, ProgressivoDichiarazione2 and IdentificativoTelematicoDichiarazione2 have
        ' the same lengths (1, 9, 25) as the fields at 11, 12 and 30. They occupy 71 to 105,
        ' ending just before the tax code at 106.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Numerico over nine characters, 72 to 80, so the largest value that fits is 999999999.
        ' ProgressivoDichiarazione at 12 has the same limit, because it has the same width.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Ends at 105 (81+25-1). The next entry starts at 106, so the second group of three fields
        ' leaves no gap before the archive tax code.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sixteen characters, 106 to 121, followed by two one-character flags at 122 and 123. The
        ' same pattern of tax code, correctness flag and validation flag recurs for the Fusione,
        ' CAF, Professionista, Rappresentante, SocietaDichiarante and Intermediario groups.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 122, immediately after the sixteen characters of
        ' CodiceFiscaleDichiaranteArchivioAnagrafico. This flag and the one at 123 follow that
        ' code, not CodiceFiscaleDichiarante at 55, which has no correctness or validation flags
        ' of its own in this list.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 123 closes the three-field group that starts at 106: 16+1+1 = 18 characters,
        ' 106 to 123. CodiceAttivita begins at 124, so this flag cannot grow without shifting
        ' everything after it.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Six alphanumeric characters, 124 to 129. The five CodiceAttivitaQuadro entries from 546
        ' onward use the same six-character width.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' One character at 130. DataCessazioneAttivita follows at 131 with no gap, so widening
        ' this flag would push the date and every later start forward.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 130, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This date type is given a literal length of 8, 131 to 138, with the next field at 139.
        ' The DataAAAA_MM_GG fields take their length from RE_NUMERO_QUADRI instead.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 131, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The last field before the unassigned stretch at 140 to 148. Nothing in this list
        ' describes those nine positions, so reading or writing the record by these entries alone
        ' never touches them.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 139, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagCodificaCodiceAttivita ends at 139, so positions 140 to 148 belong to no field in
        ' this list.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 149, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Declared Numerico with width one, so only a single digit, 0 to 9, fits at 165. It sits
        ' straight after the software producer's tax code, which covers 149 to 164 (149+16-1).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Numerico, 165, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three one-character boxes run back to back at 166, 167 and 168, ahead of the flag run at
        ' 169. Putting a field among them shifts FlagRedditi and everything after it.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 166, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 167. Like its neighbours it is declared Alfanumerico, unlike FlagConferma at
        ' 165, which is Numerico.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 167, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 168 closes the three-box run that starts at 166. FlagRedditi follows directly
        ' at 169.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 168, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' The one-character boxes from 169 to 183 are contiguous except at 172.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 169, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 170, the middle one of the three boxes from 169 to 171 that sit before the
        ' unassigned position.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPFMini", InfoFieldV2.Tipo.Alfanumerico, 170, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 171. The next entry jumps two positions, to 173, instead of one, which is where
        ' the unassigned position comes from.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 171, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' FlagIVA sits at 171 and this field at 173, so position 172 belongs to no field in this
        ' list.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 173, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' From 173 to 183 the eleven boxes are one character each and strictly consecutive, so box
        ' k of this run sits at 173+k-1. StudiSettore is box 2, at 174.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 174, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Box 3 of the run, 173+2 = 175.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 175, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Box 4 of the run, 173+3 = 176.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 176, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Box 5 of the run, at 177, just before the two quadro presence boxes.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 177, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 178. The AC and VO presence boxes are adjacent, at 178 and 179.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 178, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 179, box 7 of the run that starts at 173.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 179, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 180, box 8 of the run (173+7).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 180, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 181, box 9 of the run.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 181, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 182, box 10 of the run.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 182, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 183 is box 11 and closes the one-character run. The name block starts at 184,
        ' so a new box here would push Cognome and every later start forward.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 183, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' Cognome (24), Nome (20) and Denominazione (60) are back to back: 184 to 207, 208 to 227
        ' and 228 to 287.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 184, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Twenty characters, 208 to 227. Cognome ends at 207 (184+24-1), so Nome starts at 208.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 208, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sixty characters is the largest width any entry here uses.
        ' RappresentanteDenominazioneRappresentante at 1223 uses it too.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 228, 60, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' One character at 288, right after Denominazione ends at 287. PartitaIVA follows at 289.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 288, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Eleven characters, 289 to 299. The next field starts at 305, so positions 300 to 304
        ' belong to no field in this list.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 289, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 305 is the first field after the five unassigned positions, 300 to 304, that
        ' follow PartitaIVA.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagImpresaArtigianaIscrittaAlbo", InfoFieldV2.Tipo.Alfanumerico, 305, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 306, immediately before the contact block that starts at 307.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagAmministrazioneStraordinaria", InfoFieldV2.Tipo.Alfanumerico, 306, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' NumeroTelefonico and NumeroFax are 12 characters each, 307 to 330, and the e-mail
        ' address takes 50, 331 to 380.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 307, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 319 = 307+12, so it ends at 330, and the e-mail field follows at 331 with no
        ' gap.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 319, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Fifty characters, ending one position before ComuneNascita at 381 (331+50 = 381).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 331, 50, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Forty characters, 381 to 420. Every comune field in this list uses the same 40-character
        ' width.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 381, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters, 421 and 422, the width every provincia field here uses. DataNascita
        ' starts straight after, at 423.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 421, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The length comes from RE_NUMERO_QUADRI, and Sesso starts 10 characters later, at 433.
        ' Every field sized by this constant in this list is followed by a field exactly 10
        ' positions on, so the constant and those gaps have to agree.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 423, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 433 begins two single boxes, Sesso and StatoCivile, which fill the space
        ' between the birth date and the DFAAA group at 435.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 433, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 434, the last field before DFAAAComune at 435.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoCivile", InfoFieldV2.Tipo.Alfanumerico, 434, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The DFAAA group runs 435 to 485: comune 40, provincia 2, CAP 5, codice catastale 4.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DFAAAComune", InfoFieldV2.Tipo.Alfanumerico, 435, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 475 = 435+40, right after DFAAAComune, and covers 475 and 476.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DFAAAProvincia", InfoFieldV2.Tipo.Alfanumerico, 475, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Five characters, 477 to 481, declared Alfanumerico rather than Numerico. Every CAP field
        ' in this list has this type and width.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DFAAACAP", InfoFieldV2.Tipo.Alfanumerico, 477, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Four characters, 482 to 485. Every codice catastale or codice comune field here is four
        ' characters wide.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DFAAACodiceCatastaleComune", InfoFieldV2.Tipo.Alfanumerico, 482, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The previous field ends at 485, so positions 486 to 500 belong to no field. This address
        ' occupies 501 to 535.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DFAAAIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 501, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' DFAAAIndirizzo ends at 535, so positions 536 to 545 belong to no field. The five
        ' activity codes that follow take 6 characters each, 546 to 575.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceAttivitaQuadroRD", InfoFieldV2.Tipo.Alfanumerico, 546, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 552 = 546+6, the second of the five six-character activity codes.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceAttivitaQuadroRE", InfoFieldV2.Tipo.Alfanumerico, 552, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The third code, at 546+2*6 = 558, covering 558 to 563.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceAttivitaQuadroRF", InfoFieldV2.Tipo.Alfanumerico, 558, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The fourth code, at 546+3*6 = 564.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceAttivitaQuadroRG", InfoFieldV2.Tipo.Alfanumerico, 564, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The fifth code, at 546+4*6 = 570, covering 570 to 575.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceAttivitaQuadroVAModulo1", InfoFieldV2.Tipo.Alfanumerico, 570, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Positions 576 to 580 belong to no field. This date occupies 581 to 590, and
        ' CasellaVedereIstruzioni follows at 591.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataAAAA_MM_GG, 581, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 591, right after DataVariazioneResidenza, which the layout treats as ten
        ' characters wide (581 to 590).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaVedereIstruzioni", InfoFieldV2.Tipo.Alfanumerico, 591, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 592. The three domicile groups begin immediately after it, at 593.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaDomicilioFiscaleDaResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 592, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three domicile groups share one shape of 46 characters (40+2+4), starting at 593, 639
        ' and 685. The last group ends at 730.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DomicilioFiscale0101Comune", InfoFieldV2.Tipo.Alfanumerico, 593, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters at 633 and 634, since DomicilioFiscale0101Comune covers 593 to 632.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DomicilioFiscale0101Provincia", InfoFieldV2.Tipo.Alfanumerico, 633, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Covers 635 to 638 and closes the first 46-character group. The 3112 group starts at 639.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DomicilioFiscale0101CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 635, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 593+46 = 639, the first field of the second group.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DomicilioFiscale3112Comune", InfoFieldV2.Tipo.Alfanumerico, 639, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 679 = 639+40, after the second group's comune.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DomicilioFiscale3112Provincia", InfoFieldV2.Tipo.Alfanumerico, 679, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Covers 681 to 684 and ends the second group.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DomicilioFiscale3112CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 681, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 639+46 = 685, the first field of the third group, which has the same 40+2+4
        ' shape.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DomicilioFiscale0101PComune", InfoFieldV2.Tipo.Alfanumerico, 685, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 725 = 685+40.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DomicilioFiscale0101PProvincia", InfoFieldV2.Tipo.Alfanumerico, 725, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Covers 727 to 730 and ends the third group. CodiceFiscaleEstero begins at 731.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DomicilioFiscale0101PCodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 727, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The foreign-residence block is contiguous from 731 to 862: 20+24+3+24+24+35 characters,
        ' then two one-character boxes.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 731, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Twenty-four characters, 751 to 774, after the twenty-character foreign tax code at 731
        ' to 750.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoEsteroResidenza", InfoFieldV2.Tipo.Alfanumerico, 751, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three characters, 775 to 777. StatoEsteroResidenza ends at 774, just before it.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceStatoEstero", InfoFieldV2.Tipo.Alfanumerico, 775, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Twenty-four characters, 778 to 801.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoFederatoEstero", InfoFieldV2.Tipo.Alfanumerico, 778, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Twenty-four characters, 802 to 825, matching the two state fields at 751 and 778.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("LocalitaResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 802, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Thirty-five characters, 826 to 860. Every indirizzo field in this list has the same
        ' width.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IndirizzoEstero", InfoFieldV2.Tipo.Alfanumerico, 826, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 861. It and NazionalitaItaliana at 862 are two separate one-character boxes,
        ' not one coded field.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("NazionalitaEstera", InfoFieldV2.Tipo.Alfanumerico, 861, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 862, the last field before the registered-office group at 863.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("NazionalitaItaliana", InfoFieldV2.Tipo.Alfanumerico, 862, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The registered-office group and the tax-domicile group at 955 have the same shape:
        ' 6+40+2+35+5+4 = 92 characters. So they span 863 to 954 and 955 to 1046.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 863, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 869 = 863+6, after the six-character month-and-year field.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 869, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters, 909 and 910.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 909, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Covers 911 to 945. In this group the address comes before the CAP, whereas the DFAAA
        ' group puts CAP and codice catastale first and keeps its address apart at 501.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 911, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Five characters, 946 to 950.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 946, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Covers 951 to 954 and ends the first 92-character group.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 951, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 863+92, keeping the two 92-character groups adjacent.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 955, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 961 = 955+6, the same offset inside its group as ComuneSedeLegale at 869.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 961, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters, 1001 and 1002.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1001, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Covers 1003 to 1037. It has the same offset inside its group as IndirizzoSedeLegale:
        ' 911-863 = 48 and 1003-955 = 48.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1003, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Five characters, 1038 to 1042.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1038, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Covers 1043 to 1046. DataInizioPeriodoImposta follows at 1047.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1043, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Four dates sized by RE_NUMERO_QUADRI start 10 apart, at 1047, 1057, 1067 and 1077.
        ' FlagCasellaStato follows at 1087.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1047, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 1057 = 1047+10.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1057, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 1067 = 1057+10.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1067, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Covers 1077 to 1086 under the same ten-position spacing, so the start of
        ' FlagCasellaStato at 1087 depends on that width.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1077, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Declared Numerico though one character wide. CasellaNaturaGiuridica takes two
        ' characters, so it holds at most 99.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 1087, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 1088, straight after FlagCasellaStato. CasellaSituazione follows at 1090.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 1088, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Numerico and one character wide, so only 0 to 9 fits.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 1090, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' CasellaSituazione is at 1090, so position 1091 belongs to no field. This tax code is 11
        ' characters, 1092 to 1102, while the CAF code that follows is 16.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1092, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1103 = 1092+11, immediately after the eleven-character code.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1103, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1104. CodiceFiscaleCAF starts at 1105, so this group spans 1092 to 1104, 13
        ' characters in all.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1104, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sixteen characters, 1105 to 1120, followed by its two flags at 1121 and 1122.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1105, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1121 = 1105+16.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1121, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1122, which closes the 18-character CAF group (1105 to 1122).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1122, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Four one-character boxes run from 1123 to 1126, straight after the CAF flags.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1123, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1124, the second of the four boxes.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1124, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1125, the third of the four boxes.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1125, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1126 ends the box run. CampoUsoInterno follows at 1127.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 1126, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Five characters, 1127 to 1131, ending just before CodiceFiscaleProfessionista at 1132.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CampoUsoInterno", InfoFieldV2.Tipo.Alfanumerico, 1127, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sixteen characters, 1132 to 1147. Its two flags follow at 1148 and 1149.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1132, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1148 = 1132+16.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1148, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1149, the last field of the 18-character professional's group.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1149, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters, 1150 and 1151, between the professional's flags and the
        ' stable-organisation code at 1152.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CampoUsoInterno2", InfoFieldV2.Tipo.Alfanumerico, 1150, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sixteen characters, 1152 to 1167, with no correctness or validation flags after it.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleStabileOrganizzazione", InfoFieldV2.Tipo.Alfanumerico, 1152, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' One digit at 1168, right after the stable-organisation code that covers 1152 to 1167.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 1168, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters, 1169 to 1170, so values above 99 do not fit.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 1169, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Uses the same 8-character DataAAAAMMGG type as DataCessazioneAttivita: 1171 to 1178.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataCesszioneTassazioneGruppo", InfoFieldV2.Tipo.DataAAAAMMGG, 1171, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sixteen characters, 1179 to 1194, followed by its two flags at 1195 and 1196.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1179, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1195 = 1179+16.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1195, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1196. The company's tax code follows at 1197.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1196, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Eleven characters, 1197 to 1207, followed by its two flags at 1208 and 1209.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1197, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1208 = 1197+11.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1208, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1209, ending the 13-character company group (1197 to 1209).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1209, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters, 1210 to 1211, so the code must stay within 99.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 1210, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1212, after the two-digit CodiceCaricaRappresentante at 1210 and 1211.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Casella74Bis", InfoFieldV2.Tipo.Alfanumerico, 1212, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Occupies 1213 to 1222, and the 60-character denomination follows at 1223.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteDataNomina", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1213, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The representative block runs contiguously from 1223 to 1473:
        ' 60+24+20+1+10+40+2+40+2+5+35+12 characters.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteDenominazioneRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1223, 60, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 1283 = 1223+60.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 1283, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 1307 = 1283+24.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 1307, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1327, right after RappresentanteNome (1307 to 1326).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 1327, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Takes its length from RE_NUMERO_QUADRI, and the birthplace field starts 10 positions
        ' later, at 1338.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 1328, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Forty characters, 1338 to 1377.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 1338, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters, 1378 and 1379.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 1378, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Forty characters, 1380 to 1419.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1380, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters, 1420 and 1421.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1420, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Five characters, 1422 to 1426.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteCAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1422, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Thirty-five characters, 1427 to 1461.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteIndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1427, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Twelve characters, 1462 to 1473, the same width as NumeroTelefonico at 307. It ends the
        ' representative block.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteNumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 1462, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The procedure start and end dates take 1474 to 1483 and 1484 to 1493.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataInizioProcedura", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1474, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 1484 = 1474+10. The box run that follows starts at 1494 = 1484+10.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataFineProcedura", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1484, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Six one-character boxes follow back to back, 1494 to 1499.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaProceduraNonTerminata", InfoFieldV2.Tipo.Alfanumerico, 1494, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1495, the second of the six boxes.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaAccettazioneEreditaGiacente", InfoFieldV2.Tipo.Alfanumerico, 1495, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1496, the third of the six boxes.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1496, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1497, the fourth box.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagFirmaComponentiOrganiControllo", InfoFieldV2.Tipo.Alfanumerico, 1497, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1498, the fifth box.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagFirmaSottoscrizioneEnte", InfoFieldV2.Tipo.Alfanumerico, 1498, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1499 is the last box. CodiceFiscaleFirma starts at 1500.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1499, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Sixteen characters, 1500 to 1515.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleFirma", InfoFieldV2.Tipo.Alfanumerico, 1500, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' One digit at 1516, right after CodiceFiscaleFirma (1500 to 1515).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("SoggettoFirma", InfoFieldV2.Tipo.Numerico, 1516, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1517, one character before the three-digit NumeroModuli at 1518.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Firma", InfoFieldV2.Tipo.Alfanumerico, 1517, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Three characters, 1518 to 1520, so at most 999 fits.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("NumeroModuli", InfoFieldV2.Tipo.Numerico, 1518, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' One digit at 1521, the last field before the QuadroDichiarato slots that start at 1522.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Avviso", InfoFieldV2.Tipo.Numerico, 1521, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' There are 65 two-character slots, 1522 to 1651: slot n starts at 1522+2*(n-1), so slot
        ' 65 starts at 1650. Adding or removing a slot shifts every QuadroEffettivo position.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1522, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 2 starts at 1522+2*1 = 1524.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1524, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1526, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1528, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1530, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1532, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1534, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 1536, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 1538, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 10 starts at 1522+2*9 = 1540 and covers 1540 and 1541.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 1540, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 1542, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 1544, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 1546, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 1548, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 1550, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 1552, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 1554, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 1556, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 1558, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 20 starts at 1522+2*19 = 1560.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 1560, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 1562, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 1564, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 1566, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 1568, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 1570, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 1572, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 1574, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 1576, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 1578, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 30 starts at 1522+2*29 = 1580.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 1580, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 1582, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 1584, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 1586, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 1588, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 1590, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 1592, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 1594, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 1596, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 1598, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 40 starts at 1522+2*39 = 1600.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 1600, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 1602, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 1604, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 1606, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 1608, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 1610, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 1612, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 1614, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 1616, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 1618, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 50 starts at 1522+2*49 = 1620.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 1620, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 1622, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 1624, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 1626, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 1628, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 1630, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 1632, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 1634, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 1636, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 1638, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 60 starts at 1522+2*59 = 1640.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 1640, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 1642, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 1644, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 1646, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 1648, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 65 covers 1650 and 1651, so the last QuadroDichiarato position is 1651, and
        ' QuadroEffettivo01 begins at 1652.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 1650, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' There are 65 slots spaced 3 apart from 1652: slot n starts at 1652+3*(n-1), so slot 65
        ' starts at 1844. Only the first two characters of each slot are this field.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 1652, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 2 starts at 1652+3*1 = 1655. Its third character, 1657, is
        ' QuadroEffettivoCodiceStato02.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 1655, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 1658, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 1661, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 1664, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 1667, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 1670, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 1673, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 1676, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 10 starts at 1652+3*9 = 1679. Its state code is at 1681.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 1679, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 1682, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 1685, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 1688, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 1691, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 1694, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 1697, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 1700, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 1703, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 1706, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 20 starts at 1652+3*19 = 1709. Its state code is at 1711.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 1709, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 1712, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 1715, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 1718, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 1721, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 1724, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 1727, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 1730, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 1733, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 1736, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 30 starts at 1652+3*29 = 1739. Its state code is at 1741.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 1739, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 1742, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 1745, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 1748, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 1751, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 1754, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 1757, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 1760, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 1763, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 1766, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 40 starts at 1652+3*39 = 1769. Its state code is at 1771.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 1769, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 1772, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 1775, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1778, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1781, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1784, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1787, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1790, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1793, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1796, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 50 starts at 1652+3*49 = 1799. Its state code is at 1801.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1799, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1802, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1805, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1808, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1811, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1814, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1817, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1820, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1823, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1826, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1829, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1832, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1835, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1838, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1841, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 65 starts at 1652+3*64 = 1844 and covers 1844 and 1845. Position 1846 belongs to
        ' QuadroEffettivoCodiceStato65, which is added at the end of the next block.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1844, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Each state code fills the third character of a QuadroEffettivo slot: slot n's code sits
        ' at 1654+3*(n-1), right after the two-character code at 1652+3*(n-1). These entries are
        ' added after all 65 code fields, so their list order differs from their order in the
        ' record. The two blocks have to move together.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1654, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1657, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1660, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1663, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1666, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1669, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1672, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1675, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1678, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 10: 1654+3*9 = 1681, following QuadroEffettivo10 at 1679 and 1680.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1681, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1684, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 1687, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 1690, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 1693, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 1696, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 1699, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 1702, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 1705, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 1708, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 20: 1654+3*19 = 1711.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 1711, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 1714, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 1717, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 1720, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 1723, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 1726, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 1729, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 1732, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 1735, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 1738, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 30: 1654+3*29 = 1741.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 1741, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 1744, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 1747, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 1750, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 1753, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 1756, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 1759, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 1762, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 1765, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 1768, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 40: 1654+3*39 = 1771.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 1771, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 1774, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 1777, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1780, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1783, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1786, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1789, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1792, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1795, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1798, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 50: 1654+3*49 = 1801.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1801, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1804, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1807, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1810, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1813, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1816, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1819, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1822, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1825, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1828, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 60: 1654+3*59 = 1831.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1831, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1834, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1837, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1840, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 64: 1654+3*63 = 1843, one position before QuadroEffettivo65 at 1844.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1843, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Slot 65 is 1844 to 1846, so the QuadroEffettivo area ends at 1846 and the next field
        ' starts at 1847.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1846, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' Sixteen characters, 1847 to 1862, followed by its two flags at 1863 and 1864.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1847, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1863 = 1847+16.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1863, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1864. NumeroIscrizioneAlbo follows at 1865.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1864, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Five characters, 1865 to 1869, so values above 99999 do not fit.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1865, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Numerico, a single digit at 1870.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ImpegnoTrasmissioneDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1870, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1871, immediately before the intermediary's presentation date at 1872.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1871, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Occupies 1872 to 1881, and the signature box follows at 1882.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1872, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1882 = 1872+10, which depends on the date before it being ten characters wide.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1882, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Position 1883, the second-to-last field of the record.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1883, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The last field in the layout, at position 1884. It is the highest position any entry
        ' here covers.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagFirma", InfoFieldV2.Tipo.Alfanumerico, 1884, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
    End Sub


End Class
