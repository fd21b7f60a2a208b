' Declares, for DichiarazioniRedditiAnalitiche, the fixed-width layout of the type B cover-page
' record. A single method appends InfoFieldV2 descriptors to
' Tracciato_RECORD_B_FrontespizioUnicoSP, each holding a name, a data type, a zero-based start and
' a length. The descriptors only describe positions and hold no record values, so anything that
' locates fields through that collection takes its boundaries from the numbers written here. Two
' shared constants, INDICE_CARETTERE_ID_TRACCIATO and RE_NUMERO_QUADRI, supply one start and
' several widths, so their values are part of the layout. Calling the method twice adds a second
' full set of entries with the same names. The block is compiled when the CONFIG constant is not
' "Docs".
#If CONFIG <> "Docs" OrElse "Docs" = "Database" OrElse "Docs" = "PuntoInfinito" Then

Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Fills Tracciato_RECORD_B_FrontespizioUnicoSP with the fixed-width fields of the type B
    ''' cover-page record. Each entry gives a name, a data type, a zero-based start and a length, so
    ''' a field covers start to start + length − 1. For example, CodiceFornitura covers 0–7 and
    ''' ProgressivoFornitura starts at 8. Starts are absolute, not accumulated, so changing one
    ''' length does not move any other field; every later start must be kept in line by hand. The
    ''' method only appends and never clears the collection first.
    ''' </summary>
    Public Sub InizializzaTracciato_B_FrontespizioUnicoSP2013()
        ' The first four fields (8 + 3 + 1 + 9 = 21 characters) form the identification prefix
        ' that comes before the record-type character.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8))
        ' ProgressivoFornitura is numeric and three positions wide, 8 through 10, so it holds at
        ' most three digits. It sits directly after the eight-character CodiceFornitura, with no
        ' separator character between them.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3))
        ' TipoModello takes the single position 11. The same one-character field appears again as
        ' TipoModello2 at 71, sixty positions further on, so the two copies never share a
        ' position.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1))
        ' ProgressivoDichiarazione is numeric and nine wide, 12 through 20, and is the last field
        ' of the identification prefix. ProgressivoDichiarazione2 at 72 has the same width, so a
        ' value that fits one slot also fits the other.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9))
        ' The start comes from INDICE_CARETTERE_ID_TRACCIATO rather than a literal. The field
        ' before ends at 12 + 9 − 1 = 20 and the next one starts at 22, so this layout fits only
        ' if that constant is 21. Other record layouts that use the same constant read their type
        ' character from the same position.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1))
        ' ProgressivoInteroDichiarazione picks up the layout right after the record-type
        ' character. It is numeric and covers 22 through 29, which is eight digits, one fewer than
        ' ProgressivoDichiarazione.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8))
        ' The telematic identifier is 25 alphanumeric characters, 30 through 54. Since 30 + 25 =
        ' 55, the declarant's fiscal code begins at 55.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25))
        ' The declarant's fiscal code covers 55 through 70, sixteen characters, and no correctness
        ' or validation flags follow it, because position 71 already belongs to TipoModello2. This
        ' is the first entry built with a fifth constructor argument of False. The same argument
        ' appears on PartitaIVA, the company phone and fax numbers and most CodiceFiscale fields,
        ' but not on USCUENCCodiceFiscale1 to 5, CodiceFiscaleResponsabileCAF or
        ' RappresentanteNumeroTelefonico.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
        ' This second block repeats the widths of the first one (1, 9 and 25 characters) at
        ' 71–105. It is kept as separate fields, so a width change in one block does not carry
        ' over to the other.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1))
        ' ProgressivoDichiarazione2 is numeric and covers 72 through 80, exactly 60 positions
        ' after ProgressivoDichiarazione at 12, just as TipoModello2 at 71 is 60 after TipoModello
        ' at 11.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9))
        ' Here the identifier follows ProgressivoDichiarazione2 directly. In the first block, the
        ' record-type character and ProgressivoInteroDichiarazione (21–29) sit between the
        ' progressive and the identifier. That is why the two identifiers are 51 positions apart
        ' (30 and 81) rather than 60.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25))
        ' The pattern used for fiscal codes throughout the record starts here: a code, then a
        ' correctness flag and a validation flag in the two positions right after it. Here that is
        ' 106–121, then 122 and 123.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1))
        ' CodiceAttivita is six alphanumeric characters, 124 through 129, placed right after the
        ' registry fiscal code's two flags. Its related FlagCodificaCodiceAttivita is not next to
        ' it but sits at 150.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6))
        ' PartitaIVA takes 11 characters, 130 through 140. That is the same width as
        ' CodiceFiscaleFusione, CodiceFiscaleSocietaDichiarante and CodiceFiscaleCAF, and like
        ' them it carries the False fifth argument.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 130, 11, False))
        ' A single active-state flag follows the VAT number at 141, in place of the correctness
        ' and validation pair that the fiscal codes carry.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 141, 1))
        ' The width of 8 matches the eight digits of the AAAAMMGG type. The DataAAAA_MM_GG dates
        ' further down take 10 positions each.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 142, 8))
        ' FlagCodificaCodiceAttivita at 150 is separated from CodiceAttivita at 124 by the VAT
        ' number, its flag and the eight-character cessation date at 142–149. Moving any of those
        ' fields therefore does not move this flag, since its start is written out.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 150, 1))
        ' From 151 to 167, every position holds its own one-character flag with no gaps. Inserting
        ' or widening one of these fields would shift the whole run.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 151, 1))
        ' FlagIVA at 152 directly follows FlagRedditi at 151. Each flag in this run has its own
        ' entry, so renaming or retyping one leaves the others as they are.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 152, 1))
        ' The three presence flags, FlagPresenzaModuloRW, FlagPresenzaQuadroVO and
        ' FlagPresenzaQuadroAC, take 153, 154 and 155 in that order.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 153, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 154, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 155, 1))
        ' StudiSettore, Parametri and Indicatori take 156, 157 and 158. All three are
        ' one-character alphanumeric fields, even though their names carry no Flag prefix.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 156, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 157, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 158, 1))
        ' AddizionaleIRES at 159 is also a single alphanumeric character inside the flag run.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 159, 1))
        ' FlagConsolidato, FlagTrasparenza and FlagTrust follow at 160, 161 and 162.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 160, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 161, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 162, 1))
        ' FlagCasellaDichiarazioneCorrettiva, FlagCasellaDichiarazioneIntegrativaFavore,
        ' FlagCasellaDichiarazioneIntegrativa and FlagCasellaDichiarazioneIntegrativaArt2Co8 are
        ' four independent one-character fields at 163 to 166, not one coded field. The layout
        ' itself therefore does not stop more than one of them from holding a value.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 163, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 164, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 165, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaArt2Co8", InfoFieldV2.Tipo.Alfanumerico, 166, 1))
        ' EventoEccezionale at 167 closes the run of one-character flags, and the 60-character
        ' Denominazione starts at 168.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 167, 1))
        ' Denominazione covers 168 through 227. At 60 characters it is the widest single field
        ' this method defines.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 168, 60))
        ' FlagTipoPersona takes the one position, 228, between the name and the sede legale block
        ' that begins at 229.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 228, 1))
        ' The month and year are kept as a 6-character alphanumeric field, not a date type. The
        ' sede legale block covers 229–320, which is 6 + 40 + 2 + 35 + 5 + 4 = 92 positions.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 229, 6))
        ' The comune name takes 40 characters, 235 through 274. This is the same width used for
        ' every comune name field in the record, including the representative's birth and
        ' fiscal-domicile comuni at 653 and 695.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 235, 40))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 275, 2))
        ' Within this block the order is comune, provincia, indirizzo, CAP, codice comune. The
        ' representative's fiscal-domicile fields at 695 use a different order, with the CAP (737)
        ' before the address (742), so the two address layouts cannot be matched by one fixed
        ' offset.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 277, 35))
        ' The CAP is five characters, 312 through 316, and is typed Alfanumerico, as every CAP in
        ' this record is.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 312, 5))
        ' CodiceComuneSedeLegale takes four characters, 317 through 320, which are the last four
        ' positions of the sede legale block.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 317, 4))
        ' The domicilio fiscale block uses the same six widths as the sede legale block, so it
        ' also spans 92 positions: 321 + 92 = 413, where the tax-period start date begins.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 321, 6))
        ' Each start in this block is the matching sede legale start plus 92: 229 + 92 = 321, 235
        ' + 92 = 327, 277 + 92 = 369 and 317 + 92 = 409. That correspondence holds only while both
        ' blocks are edited in the same way.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 327, 40))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 367, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 369, 35))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 404, 5))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 409, 4))
        ' These dates take their width from RE_NUMERO_QUADRI. Each following field starts exactly
        ' 10 positions later (413, 423, 433, 443, 453), so the layout relies on that constant
        ' being 10. Starts are absolute, so changing the constant alters these widths without
        ' moving any neighbour.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 413, RE_NUMERO_QUADRI))
        ' DataFinePeriodoImposta covers 423 through 432 when RE_NUMERO_QUADRI is 10, and
        ' immediately follows DataInizioPeriodoImposta.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 423, RE_NUMERO_QUADRI))
        ' DataApprovazioneBilancio has the DataAAAA_MM_GG type of its neighbours. Across the
        ' record, fields named as dates use four different types: DataAAAAMMGG at 142,
        ' DataAAAA_MM_GG for the ten-wide dates, Numerico for DataCesszioneTassazioneGruppo at 560
        ' and Alfanumerico for RappresentanteDataNascita. Code that handles dates by type must
        ' therefore cover all four.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 433, RE_NUMERO_QUADRI))
        ' DataTermineApprovazioneBilancio is the fourth ten-wide date in a row, covering 443
        ' through 452.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 443, RE_NUMERO_QUADRI))
        ' These three boxes are numeric, with widths 1, 2 and 1 at 453–456. The association-type
        ' box that follows is alphanumeric.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 453, 1))
        ' CasellaNaturaGiuridica is the only two-digit box among the fields at 453 to 457. It
        ' takes 454 and 455, so it holds values up to 99.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 454, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 456, 1))
        ' CasellaEnteTipoAssociativo at 457 is the last box before the merger fiscal code, which
        ' starts at 458.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaEnteTipoAssociativo", InfoFieldV2.Tipo.Alfanumerico, 457, 1))
        ' This fiscal code is 11 wide (458–468), not 16, so its two flags fall at 469 and 470.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 458, 11, False))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 469, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 470, 1))
        ' This uses the same 10-position date width as the tax-period dates: 471 + 10 = 481, where
        ' the phone number starts.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataFusioneScissione", InfoFieldV2.Tipo.DataAAAA_MM_GG, 471, RE_NUMERO_QUADRI))
        ' The phone and fax numbers take 12 positions each (481–504), and the e-mail address takes
        ' 50 (505–554).
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 481, 12, False))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 493, 12, False))
        ' The e-mail address is the second-widest field after Denominazione. It is created without
        ' the False fifth argument that the phone and fax numbers before it carry.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 505, 50))
        ' CasellaGrandiContribuenti takes 555, the position right after the e-mail address ends at
        ' 505 + 50 − 1 = 554.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 555, 1))
        ' TipologiaApparecchio is a single alphanumeric character at 556.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipologiaApparecchio", InfoFieldV2.Tipo.Alfanumerico, 556, 1))
        ' Both ONLUS fields are numeric. CodiceRiservatoONLUS holds one digit at 557 and
        ' SettoreAttivitaONLUS two digits at 558 and 559, so the eight-position
        ' DataCesszioneTassazioneGruppo can start at 560.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 557, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 558, 2))
        ' This date is typed Numerico with a width of 8 (560–567), so the representative's fiscal
        ' code starts at 568.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataCesszioneTassazioneGruppo", InfoFieldV2.Tipo.Numerico, 560, 8))
        ' The representative's fiscal code follows the code-then-two-flags pattern: the code
        ' covers 568 through 583, and the flags are at 584 and 585.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 568, 16, False))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 584, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 585, 1))
        ' CodiceCaricaRappresentante is a two-digit numeric code at 586 and 587, directly before
        ' the appointment date.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 586, 2))
        ' DataCaricaRappresentante starts at 588 and takes RE_NUMERO_QUADRI positions.
        ' RappresentanteCognome is fixed at 598, so the date fills the space exactly only when
        ' that constant is 10, the same dependence as the tax-period dates.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 588, RE_NUMERO_QUADRI))
        ' Surname, first name and sex take 24 + 20 + 1 positions, ending at 642.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 598, 24))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 622, 20))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 642, 1))
        ' The birth date is typed Alfanumerico but still takes its width from RE_NUMERO_QUADRI.
        ' The next field is at 653, so this also relies on the constant being 10.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 643, RE_NUMERO_QUADRI))
        ' The representative's birth comune takes 40 characters, 653 through 692, and its
        ' two-character province follows at 693 and 694.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 653, 40))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 693, 2))
        ' The representative's current fiscal domicile starts at 695 with a 40-character comune
        ' (695–734), then a two-character province (735–736).
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 695, 40))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 735, 2))
        ' Here the CAP comes before the address: five characters at 737 through 741, then the
        ' 35-character address at 742.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteCAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 737, 5))
        ' The address ends at 742 + 35 − 1 = 776. No entry in this method covers 777 through 862,
        ' so those 86 positions lie outside every field this layout describes.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteIndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 742, 35))
        ' The representative's phone number is 12 characters, 863 through 874, the same width as
        ' the company's NumeroTelefonico at 481. It is created without the False fifth argument
        ' that NumeroTelefonico and NumeroFax carry.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteNumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 863, 12))
        ' Like the merger fiscal code, this code is 11 wide (875–885), so its flags are at 886 and
        ' 887.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 875, 11, False))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 886, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 887, 1))
        ' QuadroDichiarato slots are 2 positions each, with no separator. Slot n starts at 888 + 2
        ' × (n − 1), so slot 65 is at 1016–1017 and the QuadroEffettivo run begins right after, at
        ' 1018. Changing the slot count or width means recomputing every start from here to the
        ' end of the method.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 888, 2))
        ' Slot 02 starts at 890. Because 888 is even and the stride is 2, every QuadroDichiarato
        ' start is even, so an odd start in this run would mean two slots overlap.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 890, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 892, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 894, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 896, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 898, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 900, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 902, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 904, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 906, 2))
        ' Slot 11 starts at 888 + 2 × 10 = 908, so the first ten slots fill exactly 20 positions,
        ' 888 through 907.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 908, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 910, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 912, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 914, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 916, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 918, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 920, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 922, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 924, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 926, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 928, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 930, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 932, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 934, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 936, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 938, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 940, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 942, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 944, 2))
        ' Slot 30 starts at 888 + 2 × 29 = 946. Slots 01 through 30 together take 60 positions,
        ' 888 through 947.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 946, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 948, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 950, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 952, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 954, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 956, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 958, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 960, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 962, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 964, 2))
        ' Slot 40 starts at 888 + 2 × 39 = 966. Going the other way, a start minus 888, halved,
        ' plus one gives the slot number: (966 − 888) / 2 + 1 = 40.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 966, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 968, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 970, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 972, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 974, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 976, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 978, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 980, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 982, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 984, 2))
        ' Slot 50 starts at 888 + 2 × 49 = 986 and ends at 987. That leaves fifteen slots, or 30
        ' positions (988–1017), before QuadroEffettivo begins at 1018.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 986, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 988, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 990, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 992, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 994, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 996, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 998, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 1000, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 1002, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 1004, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 1006, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 1008, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 1010, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 1012, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 1014, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 1016, 2))
        ' Each QuadroEffettivo slot is three positions wide, but only the first two are the code.
        ' Slot n starts at 1018 + 3 × (n − 1), so slot 2 holds its code at 1021–1022 and slot 65
        ' at 1210–1211. The third position of each slot belongs to the matching
        ' QuadroEffettivoCodiceStato field defined further down. When adding or resizing a slot,
        ' keep the stride at 3 and the code width at 2, or codes and status characters will
        ' overlap.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 1018, 2))
        ' Slot 02's code starts at 1021, three positions after slot 01, because position 1020
        ' between them belongs to QuadroEffettivoCodiceStato01.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 1021, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 1024, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 1027, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 1030, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 1033, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 1036, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 1039, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 1042, 2))
        ' Slot 10's code is at 1018 + 3 × 9 = 1045. Since 1018 = 3 × 339 + 1, every code start in
        ' this run leaves a remainder of 1 when divided by 3. A start that breaks this rule lands
        ' on a status position or the second half of a code.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 1045, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 1048, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 1051, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 1054, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 1057, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 1060, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 1063, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 1066, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 1069, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 1072, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 1075, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 1078, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 1081, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 1084, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 1087, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 1090, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 1093, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 1096, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 1099, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 1102, 2))
        ' Slot 30's code is at 1018 + 3 × 29 = 1105, covering 1105 and 1106, and its status
        ' character is at 1107.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 1105, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 1108, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 1111, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 1114, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 1117, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 1120, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 1123, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 1126, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 1129, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 1132, 2))
        ' Slot 40's code is at 1018 + 3 × 39 = 1135. Going the other way, (1135 − 1018) / 3 + 1 =
        ' 40 gives the slot number back from the start.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 1135, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 1138, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 1141, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1144, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1147, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1150, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1153, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1156, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1159, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1162, 2))
        ' Slot 50's code is at 1018 + 3 × 49 = 1165, covering 1165 and 1166, with status 50 at
        ' 1167.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1165, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1168, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1171, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1174, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1177, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1180, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1183, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1186, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1189, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1192, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1195, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1198, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1201, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1204, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1207, 2))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1210, 2))
        ' These status characters fill the third position of each QuadroEffettivo slot: field n is
        ' at 1020 + 3 × (n − 1), so 01 is at 1020 and 65 is at 1212. All 65 codes are added before
        ' any status field, so from here to the end of this run the collection order is not the
        ' order of positions in the record. Do not assume that neighbouring entries in the
        ' collection are neighbouring in the record.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1020, 1))
        ' Status 02 at 1023 lies between code 02 (1021–1022) and code 03 (1024–1025). Every status
        ' position is a multiple of 3, for example 1020 = 3 × 340 and 1023 = 3 × 341.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1023, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1026, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1029, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1032, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1035, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1038, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1041, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1044, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1047, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1050, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 1053, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 1056, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 1059, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 1062, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 1065, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 1068, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 1071, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 1074, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 1077, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 1080, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 1083, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 1086, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 1089, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 1092, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 1095, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 1098, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 1101, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 1104, 1))
        ' Status 30 at 1020 + 3 × 29 = 1107 immediately follows code 30 at 1105–1106.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 1107, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 1110, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 1113, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 1116, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 1119, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 1122, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 1125, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 1128, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 1131, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 1134, 1))
        ' Status 40 is at 1137, and (1137 − 1020) / 3 + 1 = 40 gives its number back from the
        ' start.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 1137, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 1140, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 1143, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1146, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1149, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1152, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1155, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1158, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1161, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1164, 1))
        ' Status 50 at 1167 is the third position of slot 50, whose code covers 1165 and 1166.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1167, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1170, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1173, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1176, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1179, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1182, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1185, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1188, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1191, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1194, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1197, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1200, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1203, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1206, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1209, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1212, 1))
        ' 1213 is 1018 + 65 × 3, the first position after the last QuadroEffettivo slot. If the
        ' number of slots changes, this start and everything after it must move.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1213, 1))
        ' CasellaFirmaDichiarazione at 1214 directly follows the one-character field at 1213, and
        ' the two-digit SituazioniParticolariCodice comes next.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1214, 1))
        ' A two-digit numeric code at 1215–1216.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("SituazioniParticolariCodice", InfoFieldV2.Tipo.Numerico, 1215, 2))
        ' ComunicazioneTelematicaStudioSettoreAnomalieDati at 1217 is the last single field before
        ' the five USCUENC groups begin at 1218.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ComunicazioneTelematicaStudioSettoreAnomalieDati", InfoFieldV2.Tipo.Alfanumerico, 1217, 1))
        ' The five USCUENC groups are 20 positions each: a 1-digit Soggetto, a 16-character fiscal
        ' code, a 1-character Firma and the two 1-character flags. Group n starts at 1218 + 20 ×
        ' (n − 1), so group 5 starts at 1298 and ends at 1317. The intermediary's fiscal code then
        ' starts at 1318.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto1", InfoFieldV2.Tipo.Numerico, 1218, 1))
        ' USCUENCCodiceFiscale1 covers 1219 through 1234. Like the other four USCUENC codes, it is
        ' built without the False fifth argument used on most fiscal codes in this record.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale1", InfoFieldV2.Tipo.Alfanumerico, 1219, 16))
        ' In these groups the Firma character sits between the fiscal code and its two flags. The
        ' flags are therefore at 1236 and 1237 rather than right after the code, unlike the
        ' code-then-flags pattern used elsewhere.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma1", InfoFieldV2.Tipo.Alfanumerico, 1235, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF1", InfoFieldV2.Tipo.Alfanumerico, 1236, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF1", InfoFieldV2.Tipo.Alfanumerico, 1237, 1))
        ' Group 2 is group 1 moved by 20: 1218 + 20 = 1238 for Soggetto, 1219 + 20 = 1239 for the
        ' code and 1235 + 20 = 1255 for Firma.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto2", InfoFieldV2.Tipo.Numerico, 1238, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1239, 16))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma2", InfoFieldV2.Tipo.Alfanumerico, 1255, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF2", InfoFieldV2.Tipo.Alfanumerico, 1256, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF2", InfoFieldV2.Tipo.Alfanumerico, 1257, 1))
        ' Group 3 is group 1 moved by 40. It starts at 1258, with its code at 1259–1274 and Firma
        ' at 1275.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto3", InfoFieldV2.Tipo.Numerico, 1258, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale3", InfoFieldV2.Tipo.Alfanumerico, 1259, 16))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma3", InfoFieldV2.Tipo.Alfanumerico, 1275, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF3", InfoFieldV2.Tipo.Alfanumerico, 1276, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF3", InfoFieldV2.Tipo.Alfanumerico, 1277, 1))
        ' Group 4 is group 1 moved by 60: Soggetto at 1278, the code at 1279–1294, Firma at 1295
        ' and the flags at 1296 and 1297.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto4", InfoFieldV2.Tipo.Numerico, 1278, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale4", InfoFieldV2.Tipo.Alfanumerico, 1279, 16))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma4", InfoFieldV2.Tipo.Alfanumerico, 1295, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF4", InfoFieldV2.Tipo.Alfanumerico, 1296, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF4", InfoFieldV2.Tipo.Alfanumerico, 1297, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto5", InfoFieldV2.Tipo.Numerico, 1298, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale5", InfoFieldV2.Tipo.Alfanumerico, 1299, 16))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma5", InfoFieldV2.Tipo.Alfanumerico, 1315, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF5", InfoFieldV2.Tipo.Alfanumerico, 1316, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF5", InfoFieldV2.Tipo.Alfanumerico, 1317, 1))
        ' The intermediary's fiscal code takes 1318 through 1333, and its correctness and
        ' validation flags follow at 1334 and 1335.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1318, 16, False))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1334, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1335, 1))
        ' A five-digit numeric field at 1336–1340.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1336, 5))
        ' ImpegnoTrasmissioneDichiarazioneTelematica is a one-digit Numerico field at 1341, right
        ' after the five-digit NumeroIscrizioneAlbo ends at 1340.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ImpegnoTrasmissioneDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1341, 1))
        ' RicezioneAvvisoTelematico and the field after it are one alphanumeric character each, at
        ' 1342 and 1343, just before the ten-wide presentation date.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1342, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RicezioneComunicazioneTelematicaAnomaliDatiStudiSettore", InfoFieldV2.Tipo.Alfanumerico, 1343, 1))
        ' This uses the same 10-position date width: 1344 + 10 = 1354, where the intermediary's
        ' signature box starts.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1344, RE_NUMERO_QUADRI))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1354, 1))
        ' Sixteen positions at 1355–1370, followed by its two flags at 1371 and 1372.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1355, 16))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1371, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1372, 1))
        ' The CAF's own fiscal code is 11 characters, 1373 through 1383, and carries the False
        ' fifth argument. The 16-character CodiceFiscaleResponsabileCAF just before it does not.
        ' Its flags are at 1384 and 1385.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1373, 11, False))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1384, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1385, 1))
        ' The professional's code covers 1386–1401, with its flags at 1402 and 1403 and the
        ' conformity signature at 1404.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1386, 16, False))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1402, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1403, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1404, 1))
        ' Each of the next two fiscal codes takes 16 positions plus its two flags: 1405–1422 and
        ' 1423–1440.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CertTributCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1405, 16, False))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CertTributFlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1421, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CertTributFlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1422, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CFSoggettoDiversoCertificatore", InfoFieldV2.Tipo.Alfanumerico, 1423, 16, False))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagCorrettezza", InfoFieldV2.Tipo.Alfanumerico, 1439, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagValidazione", InfoFieldV2.Tipo.Alfanumerico, 1440, 1))
        ' CasellaFirmaProfessionista at 1441 is a separate one-character field from
        ' FirmaVistoConformita at 1404. The CertTribut and CFSoggettoDiversoCertificatore code
        ' groups lie between them.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaFirmaProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1441, 1))
        ' These three one-character status fields at 1442–1444 are the last positions this method
        ' defines. A record must be at least 1445 characters long to hold them.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1442, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1443, 1))
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1444, 1))
    End Sub

End Class
#End If
