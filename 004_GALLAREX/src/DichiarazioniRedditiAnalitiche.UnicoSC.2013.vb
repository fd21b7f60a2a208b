' Builds the fixed-width layout of the front-page record by appending one InfoFieldV2 per named
' field to Tracciato_RECORD_C_FrontespizioUnicoSC, a collection held by the partial class. Each
' entry pairs a field name with a type, a start offset and a width, and the entries together cut
' one line of text into named values. Almost every position is a literal worked out by hand from
' the width of the field before it. Only the record-type character and the 10-character dates draw
' on the shared constants INDICE_CARETTERE_ID_TRACCIATO and RE_NUMERO_QUADRI. Any lookup of a
' field by name in this collection finds it only after this method has run.
Imports cm = Microsoft.VisualBasic.ControlChars
Imports Softwarehouse.Gallarex.GestioneDichiarazioniRedditi

Partial Public Class DichiarazioniRedditiAnalitiche


    ''' <summary>
    ''' Fills Tracciato_RECORD_C_FrontespizioUnicoSC with the field map of the front-page record.
    ''' Each entry gives a name, a type, a zero-based start position and a width in characters. For
    ''' example, CodiceFornitura covers 0-7, so ProgressivoFornitura starts at 8. The method only
    ''' appends and never clears the collection, so the resulting map relies on the collection
    ''' starting empty. The highest position mapped is 1444, from StatoDichiarazione36T.
    ''' </summary>
    Public Sub InizializzaTracciato_C_FrontespizioUnicoSC2013()
        ' Nothing in this method checks for overlaps or gaps between entries. The adjacency of the
        ' fields rests entirely on the literal start and width values, so changing one width means
        ' recomputing every start that follows it by hand.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8))
        ' ProgressivoFornitura is Numerico and 3 characters wide, covering 8 to 10. TipoModello
        ' takes the next free position, 8 + 3 = 11.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3))
        ' A single character at 11. The same 1-character model type is laid out again at 71 as
        ' TipoModello2, at the start of the repeated group.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1))
        ' Nine Numerico characters at 12 to 20. ProgressivoDichiarazione2 at 72 uses the same type
        ' and the same width.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9))
        ' TipoRecord takes its start position from the shared INDICE_CARETTERE_ID_TRACCIATO
        ' constant rather than a literal. That keeps the record-type character at the same place
        ' as in the other record maps that use the constant. Here it has to land on position 21:
        ' ProgressivoDichiarazione covers 12-20 and ProgressivoInteroDichiarazione starts at 22.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1))
        ' Eight Numerico characters at 22 to 29, so the telematic identifier starts at 22 + 8 =
        ' 30.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8))
        ' The 25-character identifier covers 30 to 54. OttieniRedditiUltimeDichiarazioni reads a
        ' header column with this same name and compares it trimmed and upper-cased to pick the
        ' last return for each declarant and agent pair.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25))
        ' Sixteen characters at 55 to 70, which is 55 + 16 = 71, where TipoModello2 begins. This
        ' entry passes False as a fifth constructor argument, as most fiscal codes, the VAT number
        ' and the telephone and fax numbers in this map do. OttieniRedditiUltimeDichiarazioni also
        ' reads a header column with this name.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
        ' These three fields repeat the 1, 9 and 25 character widths of TipoModello,
        ' ProgressivoDichiarazione and IdentificativoTelematicoDichiarazione, in the same order,
        ' starting at 71 instead of 11. Their total of 35 characters ends at 105, right before the
        ' fiscal code at 106.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1))
        ' Same Numerico type and 9-character width as ProgressivoDichiarazione, placed here at 72
        ' to 80.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9))
        ' Twenty-five characters at 81 to 105, the same width as the identifier at 30, so 81 + 25
        ' = 106 is where the archive fiscal code starts.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25))
        ' Fiscal codes in this record are generally followed by two 1-character flags, correctness
        ' then validation, as here at 122 and 123. Such a group takes the code width plus 2
        ' characters: 16 + 2 for a personal fiscal code, or 11 + 2 for the 11-character codes at
        ' 458 and 875.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))
        ' The correctness flag comes directly after the 16-character code, at 106 + 16 = 122.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1))
        ' The validation flag at 123 closes the code group, and CodiceAttivita follows at 124 with
        ' no gap.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1))
        ' Six characters at 124 to 129. PartitaIVA starts at 124 + 6 = 130.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6))
        ' The VAT number takes 11 characters at 130 to 140, the same width as the 11-character
        ' fiscal codes further on, and passes False like them.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 130, 11, False))
        ' One character at 141, just before the 8-character cessation date that runs 142 to 149.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 141, 1))
        ' This compact date type is given 8 characters, four for the year and two each for month
        ' and day. The DataAAAA_MM_GG fields further on are spaced 10 apart, two more characters
        ' per date. The two date types are not interchangeable without shifting every position
        ' after the field.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 142, 8))
        ' Positions 150 to 167 hold single-character flags and boxes, one per position, with no
        ' gaps. Denominazione starts right after them at 168, so inserting or widening a flag here
        ' shifts every later field.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 150, 1))
        ' One character at 151. In this run each flag's position is the previous one plus 1.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 151, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 152, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 153, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 154, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 155, 1))
        ' StudiSettore, Parametri and Indicatori take 156, 157 and 158, one character each, in
        ' that order.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 156, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 157, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 158, 1))
        ' AddizionaleIRES is a single Alfanumerico character at 159, like the other boxes in this
        ' run.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 159, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 160, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 161, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 162, 1))
        ' The four return-kind boxes sit at 163, 164, 165 and 166 in list order, so reordering
        ' these lines without changing their positions would not change the layout.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 163, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 164, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 165, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaArt2Co8", InfoFieldV2.Tipo.Alfanumerico, 166, 1))
        ' EventoEccezionale at 167 is the last single-character box. Position 168 already belongs
        ' to the 60-character name.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 167, 1))
        ' The name takes 60 characters, 168 to 227, and FlagTipoPersona follows at 228.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 168, 60))
        ' One character at 228, between the name that ends at 227 and the registered-office group
        ' that starts at 229.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 228, 1))
        ' The registered-office group runs 6 + 40 + 2 + 35 + 5 + 4 = 92 characters, from 229 to
        ' 320. The fiscal-domicile group at 321 repeats the same widths in the same order and ends
        ' at 412, so both groups change together if either does.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 229, 6))
        ' Forty characters at 235 to 274. They follow the 6-character month-year start date, which
        ' runs 229 to 234.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 235, 40))
        ' Two characters at 275 and 276, so the address starts at 277.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 275, 2))
        ' Thirty-five characters at 277 to 311, followed by the 5-character postal code at 312.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 277, 35))
        ' Five characters at 312 to 316. The 4-character comune code that closes the group follows
        ' at 317.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 312, 5))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 317, 4))
        ' Each field of the fiscal-domicile group sits 92 positions after its registered-office
        ' counterpart. For example the comune is at 235 + 92 = 327 and the postal code at 312 + 92
        ' = 404.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 321, 6))
        ' Forty characters at 327 to 366, mirroring ComuneSedeLegale at 235.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 327, 40))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 367, 2))
        ' Thirty-five characters at 369 to 403, mirroring IndirizzoSedeLegale at 277.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 369, 35))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 404, 5))
        ' Four characters at 409 to 412, and 409 + 4 = 413 is where the first period date begins.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 409, 4))
        ' The four period and approval dates are laid out 10 characters apart (413, 423, 433,
        ' 443), with FlagCasellaStato following at 453. The width passed through RE_NUMERO_QUADRI
        ' therefore has to come to 10 for these fields to stay contiguous. The same 10-character
        ' spacing follows the later DataAAAA_MM_GG fields, for example 588 to 598 and 1344 to
        ' 1354.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 413, RE_NUMERO_QUADRI))
        ' The start is 413 + 10 = 423. The starts are literals, so if RE_NUMERO_QUADRI stood for
        ' any width other than 10, these dates would overlap or leave gaps instead of moving
        ' along.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 423, RE_NUMERO_QUADRI))
        ' The approval date is at 423 + 10 = 433, again relying on the 10-character width.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 433, RE_NUMERO_QUADRI))
        ' The approval deadline is at 433 + 10 = 443 and ends at 452, one before FlagCasellaStato
        ' at 453.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 443, RE_NUMERO_QUADRI))
        ' This field and the two Casella fields that follow are Numerico even though they hold
        ' codes of 1 or 2 digits. They stay in the 453-456 range, ahead of the single alphanumeric
        ' box at 457.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 453, 1))
        ' Two Numerico characters at 454 and 455.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 454, 2))
        ' One Numerico character at 456.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 456, 1))
        ' One Alfanumerico character at 457. The 11-character fusion fiscal code follows at 458.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaEnteTipoAssociativo", InfoFieldV2.Tipo.Alfanumerico, 457, 1))
        ' This fiscal code is 11 characters wide, not 16, so its correctness and validation flags
        ' fall at 469 and 470. The fusion date at 471 follows them directly.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 458, 11, False))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 469, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 470, 1))
        ' The fusion or demerger date takes 471 to 480 through RE_NUMERO_QUADRI. The telephone
        ' number at 481 therefore also depends on that width being 10.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataFusioneScissione", InfoFieldV2.Tipo.DataAAAA_MM_GG, 471, RE_NUMERO_QUADRI))
        ' The telephone and fax numbers take 12 characters each (481-492 and 493-504), and the
        ' e-mail address takes 50 characters (505-554).
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 481, 12, False))
        ' The fax number repeats the 12-character width and False argument of the telephone
        ' number, at 481 + 12 = 493.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 493, 12, False))
        ' Fifty characters at 505 to 554, with no fifth argument, unlike the two numbers before
        ' it.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 505, 50))
        ' One character at 555, right after the e-mail address ends at 554.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 555, 1))
        ' One character at 556.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipologiaApparecchio", InfoFieldV2.Tipo.Alfanumerico, 556, 1))
        ' A single Numerico digit at 557.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 557, 1))
        ' Two Numerico digits at 558 and 559, so the next field starts at 560.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 558, 2))
        ' This entry is typed Numerico and given 8 characters, 560 to 567, not a date type. The
        ' representative's fiscal code starts at 560 + 8 = 568.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataCesszioneTassazioneGruppo", InfoFieldV2.Tipo.Numerico, 560, 8))
        ' The representative block begins here: fiscal code and its flags at 568-585, then the
        ' 2-digit role code at 586 and a 10-character date at 588. The surname (24) and first name
        ' (20) follow, running 598 to 641.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 568, 16, False))
        ' The correctness flag follows the 16-character code, at 568 + 16 = 584.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 584, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 585, 1))
        ' The role code is Numerico and 2 characters wide, at 586 and 587.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 586, 2))
        ' This date takes RE_NUMERO_QUADRI characters from 588, and the surname starts at 598 only
        ' if that width is 10.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 588, RE_NUMERO_QUADRI))
        ' Twenty-four characters at 598 to 621. The first name starts at 598 + 24 = 622.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 598, 24))
        ' Twenty characters at 622 to 641.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 622, 20))
        ' Sex takes one character at 642, and the birth date that follows occupies the 10
        ' characters 643-652 before the birthplace at 653.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 642, 1))
        ' This entry uses the RE_NUMERO_QUADRI width like the date fields but is typed
        ' Alfanumerico, whereas the other RE_NUMERO_QUADRI entries in this map use DataAAAA_MM_GG.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 643, RE_NUMERO_QUADRI))
        ' Forty characters at 653 to 692.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 653, 40))
        ' Two characters at 693 and 694. The current domicile group starts at 695.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 693, 2))
        ' The representative's current fiscal domicile uses 40 + 2 + 5 + 35 characters, in the
        ' order comune, province, postal code, address. That differs from the entity's own address
        ' groups above, where the address precedes the postal code and a 4-character comune code
        ' follows.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 695, 40))
        ' Two characters at 735 and 736, after the 40-character comune that runs 695 to 734.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 735, 2))
        ' Five characters at 737 to 741. Here the postal code comes before the address, not after
        ' it.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteCAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 737, 5))
        ' Thirty-five characters at 742 to 776, the last position the representative's address
        ' group covers.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteIndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 742, 35))
        ' This entry starts at 863, so positions 777 to 862 have no entry and no named field is
        ' read from those 86 characters. It passes no fifth argument, unlike NumeroTelefonico at
        ' 481. Its 12 characters end at 874.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteNumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 863, 12))
        ' The declaring company's fiscal code is 11 characters, 875-885, with its two flags at 886
        ' and 887. The QuadroDichiarato codes begin at 888.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 875, 11, False))
        ' The correctness flag sits at 875 + 11 = 886, right after the 11-character company code.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 886, 1))
        ' The validation flag at 887 ends the group. The declared-section codes start at 888.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 887, 1))
        ' There are 65 declared-section codes, each 2 characters, packed back to back. Entry n
        ' starts at 888 + 2*(n-1), so entry 65 starts at 1016 and ends at 1017. That is exactly
        ' where the 3-character QuadroEffettivo groups begin, at 1018.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 888, 2))
        ' Second entry, at 888 + 2 * 1 = 890.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 890, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 892, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 894, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 896, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 898, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 900, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 902, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 904, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 906, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 908, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 910, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 912, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 914, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 916, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 918, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 920, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 922, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 924, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 926, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 928, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 930, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 932, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 934, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 936, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 938, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 940, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 942, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 944, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 946, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 948, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 950, 2))
        ' Entry 33 starts at 888 + 2 * 32 = 952, halfway through the block.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 952, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 954, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 956, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 958, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 960, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 962, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 964, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 966, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 968, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 970, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 972, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 974, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 976, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 978, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 980, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 982, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 984, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 986, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 988, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 990, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 992, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 994, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 996, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 998, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 1000, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 1002, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 1004, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 1006, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 1008, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 1010, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 1012, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 1014, 2))
        ' A 66th entry of this kind would start at 1018 and collide with QuadroEffettivo01.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 1016, 2))
        ' The QuadroEffettivo entries are 2 characters wide but start 3 apart. The third character
        ' of each group is the matching QuadroEffettivoCodiceStato field. Entry n starts at 1018 +
        ' 3*(n-1): entry 02 covers 1021-1022 with its status at 1023, and entry 65 covers
        ' 1210-1211 with its status at 1212. The whole 65-group block spans 195 characters, 1018
        ' to 1212. Moving one entry means moving its status position too.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 1018, 2))
        ' Entry 2 starts at 1018 + 3 = 1021. The status character of entry 1 keeps 1020 free
        ' between them.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 1021, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 1024, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 1027, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 1030, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 1033, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 1036, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 1039, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 1042, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 1045, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 1048, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 1051, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 1054, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 1057, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 1060, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 1063, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 1066, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 1069, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 1072, 2))
        ' Entry 20 starts at 1018 + 3 * 19 = 1075, and its status is at 1077.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 1075, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 1078, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 1081, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 1084, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 1087, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 1090, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 1093, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 1096, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 1099, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 1102, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 1105, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 1108, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 1111, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 1114, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 1117, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 1120, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 1123, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 1126, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 1129, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 1132, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 1135, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 1138, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 1141, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1144, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1147, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1150, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1153, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1156, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1159, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1162, 2))
        ' Entry 50 starts at 1018 + 3 * 49 = 1165, and its status is at 1167.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1165, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1168, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1171, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1174, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1177, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1180, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1183, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1186, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1189, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1192, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1195, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1198, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1201, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1204, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1207, 2))
        ' Entry 65 starts at 1018 + 3 * 64 = 1210 and covers 1210 and 1211.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1210, 2))
        ' These status fields are added after all 65 QuadroEffettivo entries, but their positions
        ' fall between them: QuadroEffettivoCodiceStato01 sits at 1020, just after
        ' QuadroEffettivo01 (1018-1019) and before QuadroEffettivo02 (1021). List order is
        ' therefore not record order from here on. Code that walks this collection to build or
        ' split a record cannot assume consecutive items are adjacent in the text.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1020, 1))
        ' Status n sits at 1020 + 3 * (n - 1), which is two past the start of QuadroEffettivo n.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1023, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1026, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1029, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1032, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1035, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1038, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1041, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1044, 1))
        ' For n = 10 the status is at 1020 + 3 * 9 = 1047, right after QuadroEffettivo10 at 1045
        ' to 1046.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1047, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1050, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 1053, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 1056, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 1059, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 1062, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 1065, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 1068, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 1071, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 1074, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 1077, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 1080, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 1083, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 1086, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 1089, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 1092, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 1095, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 1098, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 1101, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 1104, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 1107, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 1110, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 1113, 1))
        ' For n = 33 the status is at 1020 + 3 * 32 = 1116, right after QuadroEffettivo33 at 1114
        ' to 1115.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 1116, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 1119, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 1122, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 1125, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 1128, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 1131, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 1134, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 1137, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 1140, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 1143, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1146, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1149, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1152, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1155, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1158, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1161, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1164, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1167, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1170, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1173, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1176, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1179, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1182, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1185, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1188, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1191, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1194, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1197, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1200, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1203, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1206, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1209, 1))
        ' The last status character, at 1212, closes the 195-character block that began at 1018.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1212, 1))
        ' These fields follow directly on the last QuadroEffettivo status character at 1212, one
        ' character each at 1213 and 1214. The 2-digit situation code then takes 1215-1216.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1213, 1))
        ' One character at 1214, between the intermediary notice box at 1213 and the situation
        ' code at 1215.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1214, 1))
        ' Two Numerico digits at 1215 and 1216.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("SituazioniParticolariCodice", InfoFieldV2.Tipo.Numerico, 1215, 2))
        ' One character at 1217, just before the first subject block at 1218.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ComunicazioneTelematicaStudioSettoreAnomalieDati", InfoFieldV2.Tipo.Alfanumerico, 1217, 1))
        ' There are five 20-character blocks, one per subject: a 1-digit subject code, a
        ' 16-character fiscal code, a signature character, and correctness and validation flags.
        ' Block n starts at 1218 + 20*(n-1), so block 5 starts at 1298 and ends at 1317. The
        ' intermediary fiscal code follows at 1318.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCSoggetto1", InfoFieldV2.Tipo.Numerico, 1218, 1))
        ' Sixteen characters at 1219 to 1234. This code and the other four subject codes pass no
        ' fifth argument, while most other 16-character fiscal codes in the map pass False.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCCodiceFiscale1", InfoFieldV2.Tipo.Alfanumerico, 1219, 16))
        ' The signature character at 1235 sits between the code and its flags. That is why the
        ' flags here are at 1236 and 1237 rather than directly after the code, as elsewhere.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFirma1", InfoFieldV2.Tipo.Alfanumerico, 1235, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF1", InfoFieldV2.Tipo.Alfanumerico, 1236, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagValidazioneCF1", InfoFieldV2.Tipo.Alfanumerico, 1237, 1))
        ' Block 2 starts at 1218 + 20 = 1238.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCSoggetto2", InfoFieldV2.Tipo.Numerico, 1238, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCCodiceFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1239, 16))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFirma2", InfoFieldV2.Tipo.Alfanumerico, 1255, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF2", InfoFieldV2.Tipo.Alfanumerico, 1256, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagValidazioneCF2", InfoFieldV2.Tipo.Alfanumerico, 1257, 1))
        ' Block 3 starts at 1218 + 40 = 1258. Within every block each field keeps the same offset
        ' from the block start: code +1, signature +17, flags +18 and +19.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCSoggetto3", InfoFieldV2.Tipo.Numerico, 1258, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCCodiceFiscale3", InfoFieldV2.Tipo.Alfanumerico, 1259, 16))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFirma3", InfoFieldV2.Tipo.Alfanumerico, 1275, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF3", InfoFieldV2.Tipo.Alfanumerico, 1276, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagValidazioneCF3", InfoFieldV2.Tipo.Alfanumerico, 1277, 1))
        ' Block 4 starts at 1218 + 60 = 1278. Its code is at 1279 and its signature at 1279 + 16 =
        ' 1295.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCSoggetto4", InfoFieldV2.Tipo.Numerico, 1278, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCCodiceFiscale4", InfoFieldV2.Tipo.Alfanumerico, 1279, 16))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFirma4", InfoFieldV2.Tipo.Alfanumerico, 1295, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF4", InfoFieldV2.Tipo.Alfanumerico, 1296, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagValidazioneCF4", InfoFieldV2.Tipo.Alfanumerico, 1297, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCSoggetto5", InfoFieldV2.Tipo.Numerico, 1298, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCCodiceFiscale5", InfoFieldV2.Tipo.Alfanumerico, 1299, 16))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFirma5", InfoFieldV2.Tipo.Alfanumerico, 1315, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF5", InfoFieldV2.Tipo.Alfanumerico, 1316, 1))
        ' The last validation flag, at 1317, closes the five 20-character blocks.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("USCUENCFlagValidazioneCF5", InfoFieldV2.Tipo.Alfanumerico, 1317, 1))
        ' The intermediary section starts here. It holds the fiscal code and flags (1318-1335),
        ' then a 5-digit register number at 1336-1340. Three single-character commitment and
        ' notice fields follow, then a 10-character submission date at 1344-1353.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1318, 16, False))
        ' The correctness flag is at 1318 + 16 = 1334, and the validation flag follows at 1335.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1334, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1335, 1))
        ' Five Numerico characters at 1336 to 1340.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1336, 5))
        ' A single Numerico digit at 1341. The two notice fields that follow, at 1342 and 1343,
        ' are Alfanumerico.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ImpegnoTrasmissioneDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1341, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1342, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RicezioneComunicazioneTelematicaAnomaliDatiStudiSettore", InfoFieldV2.Tipo.Alfanumerico, 1343, 1))
        ' The submission date takes RE_NUMERO_QUADRI characters from 1344. The signature box at
        ' 1354 therefore depends on that width being 10.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1344, RE_NUMERO_QUADRI))
        ' One character at 1354, which ends the intermediary section.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1354, 1))
        ' The tax-assistance centre part begins with the manager's fiscal code and flags at
        ' 1355-1372, followed by the centre's own fiscal code from 1373.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1355, 16))
        ' The correctness flag is at 1355 + 16 = 1371.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1371, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1372, 1))
        ' The centre's code is 11 characters, 1373 to 1383, so its flags fall at 1384 and 1385,
        ' and it passes False.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1373, 11, False))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1384, 1))
        ' The validation flag at 1385 ends the centre block, and the professional's code starts at
        ' 1386.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1385, 1))
        ' The professional's fiscal code and flags take 1386-1403, and the conformity-visa
        ' signature follows at 1404.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1386, 16, False))
        ' The correctness flag is at 1386 + 16 = 1402.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1402, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1403, 1))
        ' One character at 1404, between the professional's validation flag at 1403 and the tax
        ' certifier's code at 1405.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1404, 1))
        ' Two more code-plus-flags groups of 18 characters each follow: the tax certifier at
        ' 1405-1422 and the other certifying subject at 1423-1440. The professional's signature
        ' box comes after them at 1441.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CertTributCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1405, 16, False))
        ' The correctness flag is at 1405 + 16 = 1421.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CertTributFlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1421, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CertTributFlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1422, 1))
        ' The start is 1405 + 18 = 1423, one full code-plus-flags group after the certifier's.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CFSoggettoDiversoCertificatore", InfoFieldV2.Tipo.Alfanumerico, 1423, 16, False))
        ' The correctness flag is at 1423 + 16 = 1439.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagCorrettezza", InfoFieldV2.Tipo.Alfanumerico, 1439, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagValidazione", InfoFieldV2.Tipo.Alfanumerico, 1440, 1))
        ' The start is 1423 + 18 = 1441. This is the last box before the three status characters.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaFirmaProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1441, 1))
        ' The three status characters close the map at 1442, 1443 and 1444. Any field added after
        ' them would start at 1445.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1442, 1))
        ' One character at 1443, between StatoDichiarazione and StatoDichiarazione36T.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1443, 1))
        ' The last entry. It ends at 1444, so a line must hold at least 1445 characters to cover
        ' every field in this map.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1444, 1))

    End Sub

End Class
