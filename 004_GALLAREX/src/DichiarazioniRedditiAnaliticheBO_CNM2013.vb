' Builds, as pure data, the fixed-width field map for the cover-page record of a return. It
' appends one descriptor per field to the Tracciato_RECORD_I_FrontespizioCNM collection that the
' class holds. No record text is read or written here; the method only fills that collection, so
' code that slices a record by these descriptors sees the layout only after this call has run. The
' map runs from offset 0 to 1444: header and identifier fields, company data and two address
' blocks, period dates, the legal representative, repeated form-code, signatory and intermediary
' blocks, and three closing status characters. Two values come from class constants rather than
' literals: INDICE_CARETTERE_ID_TRACCIATO gives one start and RE_NUMERO_QUADRI gives the length of
' most dates, and the literal starts around them assume their current sizes.
Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Appends the cover-page record layout to Tracciato_RECORD_I_FrontespizioCNM, one entry per
    ''' field: name, type, zero-based start, length and trim flag. Nothing here clears or checks the
    ''' collection before adding, so run it once against an empty layout. The Add calls are not in
    ''' offset order. The 65 QuadroEffettivoCodiceStato entries are added after all 65
    ''' QuadroEffettivo entries, even though in the record each one sits between two of them.
    ''' Anything that relies on the order entries were added must not assume ascending start
    ''' offsets.
    ''' </summary>
    Public Sub InizializzaTracciato_I_FrontespizioCNM2013()

        ' Offsets are zero-based and contiguous: each start equals the previous start plus its
        ' length. For example, 0 + 8 = 8 for ProgressivoFornitura and 8 + 3 = 11 for TipoModello.
        ' Every start is a literal, so changing one length means shifting each later start by
        ' hand.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True))
        ' Only the type argument separates this field from the alphanumeric one before it; both
        ' are plain positional slices of the same record. If its three characters hold decimal
        ' digits, the largest value it can carry is 999.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True))
        ' A single character at 11, so the model type fills exactly one position, and
        ' ProgressivoDichiarazione can start at 12 only while this length stays 1.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True))
        ' Nine characters, 12 through 20. Together with the fields before it, this completes the
        ' 21-character lead-in that the record-type character directly follows.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True))
        ' The start here is a named constant, not a literal. ProgressivoDichiarazione ends at 21
        ' (12 + 9) and the next field starts at 22, so the constant must keep pointing at that
        ' single character for the layout to stay contiguous.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True))
        ' This is the first field after TipoRecord, and its literal start of 22 holds only while
        ' that field is exactly one character long at 21. It covers 22 through 29, ending at 30.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True))
        ' Twenty-five characters, 30 through 54. The declarant's fiscal code starts right after
        ' it, at 55 (30 + 25).
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True))
        ' Most fiscal codes, VAT numbers and phone numbers in this layout pass False as the trim
        ' flag, so they keep any padding as read. The correctness and validation flags that follow
        ' a 16-character code sit at code start + 16 and + 17. For the archive code below, that is
        ' 106 + 16 = 122 and 123.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
        ' The second identifier set uses the same lengths (1, 9, 25) as TipoModello,
        ' ProgressivoDichiarazione and IdentificativoTelematicoDichiarazione. It runs contiguously
        ' from 71 to 106 (71 + 1 + 9 + 25).
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True))
        ' This mirrors ProgressivoDichiarazione: nine characters starting one past the
        ' one-character TipoModello2, 71 + 1 = 72, and ending at 81.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True))
        ' A 25-character identifier from 81 to 105. It ends at 106, where the archive fiscal code
        ' starts, so it mirrors the field at 30 in both length and role as the block's end.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True))
        ' Unlike the declarant's code at 55, which TipoModello2 follows directly and which has no
        ' flag pair, this 16-character code is followed by its own correctness and validation
        ' flags.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))
        ' The flag passes True for trim while the code it follows passes False, so the code keeps
        ' its padding and its one-character flags do not.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True))
        ' This validation flag closes the archive-code group at 123. CodiceAttivita starts at 124
        ' only because this group is exactly 16 + 1 + 1 characters wide.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True))
        ' The six-character activity code covers 124 through 129 and ends at 130, where the VAT
        ' number starts.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6, True))
        ' An 11-character VAT number with trim off, 130 + 11 = 141. The one-character active flag
        ' that follows sits at that offset.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 130, 11, False))
        ' This flag at 141 is the only character between the VAT number and the cessation date.
        ' The date at 142 depends on the VAT number staying 11 characters.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 141, 1, True))
        ' This date uses DataAAAAMMGG with a literal length of 8, ending at 150 (142 + 8). The
        ' dates further down use DataAAAA_MM_GG instead.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 142, 8, True))
        ' It sits at 150, one past the end of the cessation date. Any change to that date's length
        ' of 8 moves this flag and the two after it.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 150, 1, True))
        ' FlagRedditi and FlagIVA at 151 and 152 close the run of single characters that began at
        ' 150. The presence flags then start at 153.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 151, 1, True))
        ' Ends at 153, where FlagPresenzaModuloRW starts. A second character here would collide
        ' with that field's literal start.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 152, 1, True))
        ' The single-character flags from 153 to 167 sit at consecutive offsets. Inserting or
        ' widening one shifts Denominazione at 168 and everything after it.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 153, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 154, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 155, 1, True))
        ' StudiSettore, Parametri and Indicatori take three adjacent positions, 156, 157 and 158.
        ' All three are alphanumeric with trim on, like the rest of this run.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 156, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 157, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 158, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 159, 1, True))
        ' FlagConsolidato, FlagTrasparenza and FlagTrust sit at 160, 161 and 162. The
        ' declaration-type boxes continue straight on at 163.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 160, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 161, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 162, 1, True))
        ' Four declaration-type boxes, corrective and three kinds of supplementary, take 163 to
        ' 166 in that order, one character each.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 163, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 164, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 165, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaArt2Co8", InfoFieldV2.Tipo.Alfanumerico, 166, 1, True))
        ' The exceptional-event box at 167 is the last single character before the 60-character
        ' name field.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 167, 1, True))

        ' Denominazione spans 168 to 227; 168 + 60 = 228, where FlagTipoPersona starts.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 168, 60, True))
        ' One character at 228. The registered-office block relies on this width to start at 229.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 228, 1, True))
        ' The registered-office block and the tax-domicile block at 321 have the same shape. Each
        ' holds month-year (6), town (40), province (2), address (35), postal code (5) and town
        ' code (4), for 92 characters in all. That gives 229 + 92 = 321 and 321 + 92 = 413, where
        ' the tax-period dates begin. Keep the two blocks in step when either changes.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 229, 6, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 235, 40, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 275, 2, True))
        ' The address is 35 characters, 277 + 35 = 312, where the five-character postal code
        ' begins.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 277, 35, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 312, 5, True))
        ' The four-character town code ends the block at 317 + 4 = 321. The tax-domicile block
        ' reuses that boundary as its own start.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 317, 4, True))
        ' This block has the same 92-character shape as the registered-office block above, ending
        ' at 413.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 321, 6, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 327, 40, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 367, 2, True))
        ' The same 35-character address width as the registered office: 369 + 35 = 404, the
        ' domicile postal code's start.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 369, 35, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 404, 5, True))
        ' 409 + 4 = 413 closes the second address block. The first tax-period date is pinned to
        ' that literal.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 409, 4, True))
        ' These four dates take their length from RE_NUMERO_QUADRI, but their starts are fixed
        ' literals. If that constant changes, the starts here do not follow it. The same holds for
        ' every other field in this method whose length is RE_NUMERO_QUADRI.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 413, RE_NUMERO_QUADRI, True))
        ' The literal starts 413, 423, 433 and 443 are 10 apart. These dates stay contiguous only
        ' while RE_NUMERO_QUADRI equals 10; a smaller value leaves unread gaps, and a larger one
        ' makes neighbouring dates overlap.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 423, RE_NUMERO_QUADRI, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 433, RE_NUMERO_QUADRI, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 443, RE_NUMERO_QUADRI, True))
        ' Pinned at 453, which is 443 + 10, the end of the last approval date when that date is 10
        ' characters long. It is read as Numerico despite being a single box.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 453, 1, True))
        ' Two numeric characters, 454 and 455. CasellaSituazione at 456 follows directly.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 454, 2, True))
        ' One numeric character at 456. The associative-entity box at 457 is the last field before
        ' the merger fiscal code.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 456, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaEnteTipoAssociativo", InfoFieldV2.Tipo.Alfanumerico, 457, 1, True))
        ' The merger fiscal code is 11 characters, not 16, so its two flags start at 458 + 11 =
        ' 469.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 458, 11, False))
        ' Located by the 11-character merger code: 458 + 11 = 469. The validation flag follows at
        ' 470.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 469, 1, True))
        ' This flag ends at 471, where the merger date begins, so the merger group spans 458
        ' through 470.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 470, 1, True))
        ' The next literal start is 481, ten characters on. This date shares the 10-character
        ' assumption of the period dates above.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataFusioneScissione", InfoFieldV2.Tipo.DataAAAA_MM_GG, 471, RE_NUMERO_QUADRI, True))
        ' The two phone numbers are 12 characters each: 481 + 12 = 493 and 493 + 12 = 505, where
        ' the e-mail address starts.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 481, 12, False))
        ' The fax number repeats the phone number's shape: 12 characters with trim off.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 493, 12, False))
        ' The e-mail field passes True for trim, unlike the two phone fields before it. It spans
        ' 50 characters, 505 + 50 = 555.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 505, 50, True))
        ' Single characters at 555, 556 and 557 lead to the two-digit ONLUS sector field at 558.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 555, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("TipologiaApparecchio", InfoFieldV2.Tipo.Alfanumerico, 556, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 557, 1, True))
        ' Two numeric characters, 558 and 559. The field ends at 560, where the eight-character
        ' group-taxation date starts.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 558, 2, True))
        ' This field ends at 568 (560 + 8), where the legal representative block begins.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataCesszioneTassazioneGruppo", InfoFieldV2.Tipo.Numerico, 560, 8, True))

        ' The representative's code is 16 characters, so its correctness and validation flags are
        ' at 584 and 585, and CodiceCaricaRappresentante is at 586.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 568, 16, False))
        ' 568 + 16 = 584. The correctness flag comes straight after the representative's
        ' 16-character code.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 584, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 585, 1, True))
        ' A two-digit numeric role code at 586 and 587. The role date that follows starts at 588.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 586, 2, True))
        ' The name fields start at the literal 598, ten characters on. This date therefore also
        ' assumes RE_NUMERO_QUADRI is 10.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 588, RE_NUMERO_QUADRI, True))
        ' Surname (24) and first name (20) are contiguous: 598 + 24 = 622 and 622 + 20 = 642.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 598, 24, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 622, 20, True))
        ' A single character at 642, right after the 20-character first name that ends there (622
        ' + 20).
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 642, 1, True))
        ' The birth date is declared Alfanumerico, not DataAAAA_MM_GG, though its length still
        ' comes from RE_NUMERO_QUADRI. The town of birth starts at the literal 653.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 643, RE_NUMERO_QUADRI, True))
        ' The town of birth (40) and province (2) end at 695, where the representative's current
        ' tax-domicile fields begin.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 653, 40, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 693, 2, True))
        ' Forty characters from 695, ending at 735, where the two-character province begins.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 695, 40, True))
        ' 735 + 2 = 737, the start of the representative's postal code.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 735, 2, True))
        ' The postal code comes before the address here, the reverse of the company's own blocks:
        ' 737 + 5 = 742.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteCAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 737, 5, True))
        ' The 35-character address ends at 742 + 35 = 777.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteIndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 742, 35, True))
        ' No entry covers offsets 777 through 862, so those 86 characters are not read through
        ' this layout. The phone number starts at 863 and passes True for trim, unlike the
        ' company's own phone fields, and 863 + 12 = 875.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RappresentanteNumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 863, 12, True))

        ' The declaring company's fiscal code is 11 characters, so its flags are at 886 and 887.
        ' The declared-form list begins right after, at 888.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 875, 11, False))
        ' 875 + 11 = 886. The flag lands right after the 11-character company code.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 886, 1, True))
        ' The validation flag at 887 is the last field before the 65 declared-form slots.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 887, 1, True))
        ' Sixty-five two-character slots, QuadroDichiarato01 to QuadroDichiarato65, are packed end
        ' to end. Slot n starts at 888 + 2 × (n − 1), so slot 65 starts at 1016. The block ends at
        ' 1018, exactly where QuadroEffettivo01 begins.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 888, 2, True))
        ' Slot 01 is the n = 1 case of the stride formula: 888 + 2 × 0 = 888.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 890, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 892, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 894, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 896, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 898, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 900, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 902, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 904, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 906, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 908, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 910, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 912, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 914, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 916, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 918, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 920, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 922, 2, True))
        ' Slot 19 works out to 888 + 2 × 18 = 924.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 924, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 926, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 928, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 930, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 932, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 934, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 936, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 938, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 940, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 942, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 944, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 946, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 948, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 950, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 952, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 954, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 956, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 958, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 960, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 962, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 964, 2, True))
        ' Slot 40 works out to 888 + 2 × 39 = 966.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 966, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 968, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 970, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 972, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 974, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 976, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 978, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 980, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 982, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 984, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 986, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 988, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 990, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 992, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 994, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 996, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 998, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 1000, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 1002, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 1004, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 1006, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 1008, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 1010, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 1012, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 1014, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 1016, 2, True))

        ' This block has a stride of 3, not 2. Each two-character code is followed by a
        ' one-character state code, defined in the group below. Code n starts at 1018 + 3 × (n −
        ' 1): 1018, 1021, 1024, and so on, with code 65 at 1210.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 1018, 2, True))
        ' Slot 02 starts at 1021, not 1020. Position 1020 belongs to QuadroEffettivoCodiceStato01,
        ' which is added further down.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 1021, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 1024, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 1027, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 1030, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 1033, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 1036, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 1039, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 1042, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 1045, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 1048, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 1051, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 1054, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 1057, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 1060, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 1063, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 1066, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 1069, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 1072, 2, True))
        ' Slot 20 works out to 1018 + 3 × 19 = 1075. It covers 1075 and 1076, and its state code
        ' sits at 1077.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 1075, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 1078, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 1081, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 1084, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 1087, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 1090, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 1093, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 1096, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 1099, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 1102, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 1105, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 1108, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 1111, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 1114, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 1117, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 1120, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 1123, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 1126, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 1129, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 1132, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 1135, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 1138, 2, True))
        ' Slot 42 works out to 1018 + 3 × 41 = 1141.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 1141, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1144, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1147, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1150, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1153, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1156, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1159, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1162, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1165, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1168, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1171, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1174, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1177, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1180, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1183, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1186, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1189, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1192, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1195, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1198, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1201, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1204, 2, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1207, 2, True))
        ' The last code covers 1210 and 1211. The single character at 1212 is
        ' QuadroEffettivoCodiceStato65.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1210, 2, True))

        ' State code n is the third character of effective-form slot n, at 1020 + 3 × (n − 1). So
        ' state 01 is at 1020, state 02 at 1023, and state 65 at 1212. The block ends at 1213,
        ' where InvioAvvisoTelemaricoIntermediario starts. This group and the QuadroEffettivo
        ' group above share the same 3-character slots, so a change to either must keep the
        ' interleaving.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1020, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1023, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1026, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1029, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1032, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1035, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1038, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1041, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1044, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1047, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1050, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 1053, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 1056, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 1059, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 1062, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 1065, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 1068, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 1071, 1, True))
        ' State 19 works out to 1020 + 3 × 18 = 1074, directly after QuadroEffettivo19 at 1072 and
        ' 1073.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 1074, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 1077, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 1080, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 1083, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 1086, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 1089, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 1092, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 1095, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 1098, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 1101, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 1104, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 1107, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 1110, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 1113, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 1116, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 1119, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 1122, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 1125, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 1128, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 1131, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 1134, 1, True))
        ' State 40 works out to 1020 + 3 × 39 = 1137, following QuadroEffettivo40 at 1135 and
        ' 1136.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 1137, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 1140, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 1143, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1146, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1149, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1152, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1155, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1158, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1161, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1164, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1167, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1170, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1173, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1176, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1179, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1182, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1185, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1188, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1191, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1194, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1197, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1200, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1203, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1206, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1209, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1212, 1, True))

        ' The fields from 1213 run contiguously. SituazioniParticolariCodice is two characters
        ' wide, so the next field starts at 1215 + 2 = 1217, and the USCUENC groups begin at 1218.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1213, 1, True))
        ' The declaration signature box at 1214 follows the single character at 1213 with no gap.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1214, 1, True))
        ' A two-digit numeric code covering 1215 and 1216.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("SituazioniParticolariCodice", InfoFieldV2.Tipo.Numerico, 1215, 2, True))
        ' This single character at 1217 is the last field before the first USCUENC group.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ComunicazioneTelematicaStudioSettoreAnomalieDati", InfoFieldV2.Tipo.Alfanumerico, 1217, 1, True))
        ' Five 20-character groups follow, one per subject. Each holds the subject indicator (1),
        ' fiscal code (16), signature (1), correctness flag (1) and validation flag (1). Group n
        ' starts at 1218 + 20 × (n − 1), so group 5 starts at 1298 and ends at 1318, where
        ' CodiceFiscaleIntermediario starts. These fiscal codes pass True as the trim flag.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCSoggetto1", InfoFieldV2.Tipo.Numerico, 1218, 1, True))
        ' The first group's fiscal code starts one past its subject indicator, 1218 + 1 = 1219,
        ' and covers 16 characters.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCCodiceFiscale1", InfoFieldV2.Tipo.Alfanumerico, 1219, 16, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirma1", InfoFieldV2.Tipo.Alfanumerico, 1235, 1, True))
        ' Within each USCUENC group the signature character sits between the code and its flags.
        ' The flags therefore fall at code start + 17 and + 18 (1236 and 1237 here), not at + 16
        ' and + 17 as elsewhere in the layout.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF1", InfoFieldV2.Tipo.Alfanumerico, 1236, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagValidazioneCF1", InfoFieldV2.Tipo.Alfanumerico, 1237, 1, True))
        ' Group 2 starts at 1218 + 20 = 1238. Its code is at 1239 and its signature at 1255.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCSoggetto2", InfoFieldV2.Tipo.Numerico, 1238, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCCodiceFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1239, 16, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirma2", InfoFieldV2.Tipo.Alfanumerico, 1255, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF2", InfoFieldV2.Tipo.Alfanumerico, 1256, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagValidazioneCF2", InfoFieldV2.Tipo.Alfanumerico, 1257, 1, True))
        ' Group 3 starts at 1218 + 40 = 1258. Its flags are at 1259 + 17 = 1276 and 1277.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCSoggetto3", InfoFieldV2.Tipo.Numerico, 1258, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCCodiceFiscale3", InfoFieldV2.Tipo.Alfanumerico, 1259, 16, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirma3", InfoFieldV2.Tipo.Alfanumerico, 1275, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF3", InfoFieldV2.Tipo.Alfanumerico, 1276, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagValidazioneCF3", InfoFieldV2.Tipo.Alfanumerico, 1277, 1, True))
        ' Group 4 starts at 1218 + 60 = 1278.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCSoggetto4", InfoFieldV2.Tipo.Numerico, 1278, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCCodiceFiscale4", InfoFieldV2.Tipo.Alfanumerico, 1279, 16, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirma4", InfoFieldV2.Tipo.Alfanumerico, 1295, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF4", InfoFieldV2.Tipo.Alfanumerico, 1296, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagValidazioneCF4", InfoFieldV2.Tipo.Alfanumerico, 1297, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCSoggetto5", InfoFieldV2.Tipo.Numerico, 1298, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCCodiceFiscale5", InfoFieldV2.Tipo.Alfanumerico, 1299, 16, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFirma5", InfoFieldV2.Tipo.Alfanumerico, 1315, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF5", InfoFieldV2.Tipo.Alfanumerico, 1316, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("USCUENCFlagValidazioneCF5", InfoFieldV2.Tipo.Alfanumerico, 1317, 1, True))
        ' The intermediary's code (16) and its two flags end at 1336. The registration number
        ' takes 5 characters, 1336 + 5 = 1341.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1318, 16, False))
        ' 1318 + 16 = 1334. The intermediary's code, which passes False for trim, is followed
        ' directly by its flags.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1334, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1335, 1, True))
        ' A five-digit numeric registration number covering 1336 to 1340.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1336, 5, True))
        ' Three single characters at 1341, 1342 and 1343 separate the registration number from the
        ' submission date.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("ImpegnoTrasmissioneDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1341, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1342, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("RicezioneComunicazioneTelematicaAnomaliDatiStudiSettore", InfoFieldV2.Tipo.Alfanumerico, 1343, 1, True))
        ' This date's length comes from RE_NUMERO_QUADRI while its start and the next start, 1354,
        ' are literals.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1344, RE_NUMERO_QUADRI, True))
        ' Pinned at 1354, which is 1344 + 10, so it too assumes a 10-character date before it.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1354, 1, True))
        ' The CAF manager's code is 16 characters and passes True as the trim flag. The CAF's own
        ' code that follows is 11 characters and passes False, so its flags sit at 1384 and 1385.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1355, 16, True))
        ' 1355 + 16 = 1371. The flags follow the CAF manager's 16-character code at 1371 and 1372.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1371, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1372, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1373, 11, False))
        ' The CAF's code is 11 characters, so this flag sits at 1373 + 11 = 1384.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1384, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1385, 1, True))
        ' Each professional fiscal code from here on is 16 characters, followed by a correctness
        ' flag at +16 and a validation flag at +17. For example, 1386 + 16 = 1402 and 1403.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1386, 16, False))
        ' 1386 + 16 = 1402. The flag follows the professional's 16-character code with trim off.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1402, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1403, 1, True))
        ' One character at 1404 between the professional's flag pair and the certifying
        ' professional's code.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1404, 1, True))
        ' This code starts at 1405, immediately after the single-character FirmaVistoConformita at
        ' 1404, and its flags are at 1421 and 1422.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CertTributCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1405, 16, False))
        ' 1405 + 16 = 1421, with the validation flag at 1422.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CertTributFlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1421, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CertTributFlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1422, 1, True))
        ' This code's flags follow at 1439 and 1440. CasellaFirmaProfessionista at 1441 is the
        ' last character before the status fields.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CFSoggettoDiversoCertificatore", InfoFieldV2.Tipo.Alfanumerico, 1423, 16, False))
        ' 1423 + 16 = 1439. This group has the same code-plus-two-flags shape as the three before
        ' it.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagCorrettezza", InfoFieldV2.Tipo.Alfanumerico, 1439, 1, True))
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagValidazione", InfoFieldV2.Tipo.Alfanumerico, 1440, 1, True))
        ' The signature at 1441 directly follows the validation flag at 1440.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("CasellaFirmaProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1441, 1, True))

        ' These three single characters, 1442 to 1444, are the last fields in the layout. The
        ' furthest offset read is 1444, so a record shorter than 1445 characters cannot supply
        ' them.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1442, 1, True))
        ' At 1443, between the general status at 1442 and StatoDichiarazione36T at 1444.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1443, 1, True))
        ' The last entry added, and the furthest position in the record that this layout reads.
        Tracciato_RECORD_I_FrontespizioCNM.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1444, 1, True))

    End Sub

End Class
