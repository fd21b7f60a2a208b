' Defines where each field of the A record, the cover page of the UnicoPF 2008 layout, lies in a
' fixed-width text line, by filling the class's Tracciato_RECORD_A_FrontespizioUnicoPF list with
' one InfoFieldV2 per field. Each entry pairs a field name with a value type (Alfanumerico,
' Numerico or one of two date forms), a zero-based start column and, for most fields, a width. The
' list is state of the class, as are the constants INDICE_CARETTERE_ID_TRACCIATO and
' RE_NUMERO_QUADRI, from which some entries take their position or width, so this method has to
' run before the list is used. The fields cover columns 0 to 1884, mostly in ascending order, with
' a few uncovered stretches and one block whose single-character entries are appended after the
' codes they sit between.
Imports ICSharpCode.SharpZipLib.Zip
Imports Orm

Partial Public Class DichiarazioniRedditiAnalitiche


    ''' <summary>
    ''' Builds the fixed-width layout of the A record (cover page) as a list of fields. Each field
    ''' has a name, a type, a zero-based start offset and, where given, a length. Offsets are
    ''' absolute positions in the record line, not offsets from the previous field. Each start is
    ''' the previous start plus the previous width; for example, CodiceFornitura covers 0 to 7 and
    ''' ProgressivoFornitura starts at 0 + 8 = 8. Changing one width therefore does not move any
    ''' later field, and every later offset has to be edited by hand.
    ''' </summary>
    Public Sub InizializzaTracciato_A_FrontespizioUnicoPF2008()

        ' Empties the list first, so a second call rebuilds the layout instead of adding every
        ' field a second time after the first set.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Clear()

        ' First field, columns 0 to 7, with the supply number directly behind it at 8.
        ' Alfanumerico is the type given to most fields in this list, including codes, flags,
        ' names and addresses, while Numerico is kept for progressive numbers, counters and a
        ' handful of single-digit boxes.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8))
        ' Numerico over three positions, 8 to 10, so the supply number fits in at most three
        ' digits. TipoModello at 11 is the first field in the list that is given no width.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3))
        ' Where no length is passed, the next field begins one position later, so this layout
        ' leaves a single column for the field. TipoModello sits at 11 = 8 + 3, and the next field
        ' starts at 12.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11))
        ' Nine numeric positions, 12 to 20. The same nine-position number appears again as
        ' ProgressivoDichiarazione2 at 72 to 80, so changing the width here without editing that
        ' entry as well would leave the two copies with different shapes.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9))
        ' The field before this one ends at 21 (12 + 9) and the one after starts at 22. That
        ' leaves offset 21 as the only free column here. If INDICE_CARETTERE_ID_TRACCIATO holds
        ' any other value, TipoRecord is taken from a column that overlaps other fields.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO))
        ' Resumes at 22, one column after the TipoRecord slot at 21, and takes eight numeric
        ' positions up to 29. IdentificativoTelematicoDichiarazione follows at 30 with no column
        ' left between them.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8))
        ' Twenty-five positions, 30 to 54, and the declarant's tax code starts right after it at
        ' 55. Its copy IdentificativoTelematicoDichiarazione2 has the same 25 positions, 81 to
        ' 105.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25))
        ' Like the other tax-code and VAT-number fields in this record, this one passes False as
        ' the last argument.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
        ' Repeats the TipoModello, ProgressivoDichiarazione and
        ' IdentificativoTelematicoDichiarazione shape from offsets 11, 12 and 30, with the same
        ' widths of 1, 9 and 25. The second copy starts at 71, right after the 16-character tax
        ' code (55 + 16). It ends at 81 + 25 = 106.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71))
        ' Nine numeric positions, 72 to 80. The second copy is packed tighter than the first: here
        ' the identifier follows straight away at 81, while in the first copy TipoRecord and
        ' ProgressivoInteroDichiarazione sit at 21 to 29 before the identifier at 30.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25))

        ' Sixteen positions, 106 to 121. Unlike CodiceFiscaleDichiarante at 55, this code is
        ' followed by a correctness flag at 122 and a validation flag at 123, the same
        ' code-then-two-flags shape used later for the fusion, CAF, professional, representative,
        ' company and intermediary codes.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123))
        ' Six positions, 124 to 129, the same width as the five activity codes at 546 to 575.
        ' FlagPartitaIVAAttiva takes the next column, 130.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6))

        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 130, 1))
        ' This date is read with DataAAAAMMGG over 8 positions, 131 to 138. That is a different
        ' width from the DataAAAA_MM_GG dates further on, so the two types cannot be swapped
        ' without changing the length as well.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 131, 8))
        ' One column at 139, directly after the eight-position date (131 + 8). Widening that date
        ' to ten positions without moving this flag would make the date cover 139 and 140, running
        ' over this flag and into the uncovered stretch that follows.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 139, 1))

        ' No field in this list covers positions 140 to 148. FlagCodificaCodiceAttivita ends at
        ' 139 + 1 = 140, and this field starts at 149.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 149, 16, False))
        ' One numeric column at 165, immediately after the software producer's tax code (149 +
        ' 16). Being Numerico and one column wide, it can hold only a single digit, like the other
        ' one-column Numerico fields at 1087, 1090, 1168, 1516, 1521 and 1870.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Numerico, 165))

        ' Three adjacent one-column boxes at 166, 167 and 168. Each has its own column, so any
        ' combination of them can be marked in the same line.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 166))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 167))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 168))

        ' FlagRedditi at 169 and FlagPFMini at 170 continue the run of single columns. Only the
        ' second is given its length explicitly, and both still end where the next field starts.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 169))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagPFMini", InfoFieldV2.Tipo.Alfanumerico, 170, 1))

        ' Offset 172 is left out. FlagIVA is at 171 and FlagPresenzaModuloRW starts at 173.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 171))

        ' Given an explicit length of 1, like FlagPartitaIVAAttiva and the flags at 180 to 183.
        ' Its neighbours at 171 and 174 leave exactly one column in any case.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 173, 1))

        ' Four one-column fields back to back, 174 to 177, none given a length. Each is bounded
        ' only by the start of the next entry, so giving one of them a larger length without
        ' moving its neighbours would make it overlap the following field.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 174))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 175))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 176))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 177))


        ' The two quadro presence flags take 178 and 179, which fills the columns between
        ' EventoEccezionale at 177 and FlagConsolidato at 180.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 178))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 179))

        ' With AddizionaleIRES at 183, these four flags form an unbroken run from 180 up to the
        ' surname, which starts at 184.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 180, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 181, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 182, 1))

        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 183, 1))

        ' Cognome, Nome and Denominazione are back to back: 184 + 24 = 208, 208 + 20 = 228, and
        ' 228 + 60 = 288.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 184, 24))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 208, 20))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 228, 60))

        ' One column at 288, the first position after Denominazione ends (228 + 60). PartitaIVA
        ' takes the very next column, 289.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 288))
        ' Eleven positions, 289 to 299, the same width as CodiceFiscaleFusione and
        ' CodiceFiscaleSocietaDichiarante, and five fewer than the 16-character tax codes used for
        ' people.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 289, 11, False))

        ' PartitaIVA ends at 289 + 11 = 300, so positions 300 to 304 are not covered by any field
        ' here.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagImpresaArtigianaIscrittaAlbo", InfoFieldV2.Tipo.Alfanumerico, 305))
        ' FlagImpresaArtigianaIscrittaAlbo at 305 and this flag at 306 are the only fields between
        ' the uncovered stretch 300 to 304 and the telephone number at 307.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagAmministrazioneStraordinaria", InfoFieldV2.Tipo.Alfanumerico, 306))

        ' Contact and birth-place fields run back to back: phone 307 to 318, fax 319 to 330,
        ' e-mail 331 to 380, birth comune 381 to 420 and birth province 421 to 422. The phone
        ' width of 12 matches RappresentanteNumeroTelefonico at 1462.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 307, 12))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 319, 12))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 331, 50))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 381, 40))

        ' Two positions, 421 and 422. Every province field in this record has this width,
        ' including those at 475, 633, 679, 725, 909, 1001, 1378 and 1420.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 421, 2))
        ' The length comes from RE_NUMERO_QUADRI rather than a literal. Every DataAAAA_MM_GG field
        ' in this record uses it, and so does RappresentanteDataNascita. The next field starts at
        ' 433, so the layout leaves ten positions here (423 + 10). The dates at 581, 1047, 1057,
        ' 1067, 1077, 1213, 1328, 1474, 1484 and 1872 all rely on the same ten. A change to that
        ' constant changes the width of all of them together, but the following start offsets stay
        ' fixed.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 423, RE_NUMERO_QUADRI))


        ' One column at 433, the first after the ten positions the layout leaves for DataNascita.
        ' StatoCivile takes 434, and the DFAAA comune begins at 435.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 433))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("StatoCivile", InfoFieldV2.Tipo.Alfanumerico, 434))

        ' The DFAAA block packs comune 435 to 474, province 475 and 476, postal code 477 to 481
        ' and a four-character code at 482 to 485. Its street address is placed further on, at
        ' 501, not next to the rest of the block.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DFAAAComune", InfoFieldV2.Tipo.Alfanumerico, 435, 40))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DFAAAProvincia", InfoFieldV2.Tipo.Alfanumerico, 475, 2))
        ' Five positions, 477 to 481. CAPSedeLegale, CAPDomicilioFiscale and
        ' RappresentanteCAPDomicilioFiscaleAttuale have the same width.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DFAAACAP", InfoFieldV2.Tipo.Alfanumerico, 477, 5))
        ' Four positions, like the codes at 635, 681, 727, 951 and 1043 that close the later
        ' domicile and registered-office blocks.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DFAAACodiceCatastaleComune", InfoFieldV2.Tipo.Alfanumerico, 482, 4))

        ' DFAAACodiceCatastaleComune ends at 482 + 4 = 486, so positions 486 to 500 are not
        ' covered before the address.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DFAAAIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 501, 35))

        ' The address ends at 501 + 35 = 536, so positions 536 to 545 are not covered. The five
        ' activity codes that follow take 6 positions each, from 546 to 575.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceAttivitaQuadroRD", InfoFieldV2.Tipo.Alfanumerico, 546, 6))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceAttivitaQuadroRE", InfoFieldV2.Tipo.Alfanumerico, 552, 6))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceAttivitaQuadroRF", InfoFieldV2.Tipo.Alfanumerico, 558, 6))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceAttivitaQuadroRG", InfoFieldV2.Tipo.Alfanumerico, 564, 6))

        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceAttivitaQuadroVAModulo1", InfoFieldV2.Tipo.Alfanumerico, 570, 6))


        ' CodiceAttivitaQuadroVAModulo1 ends at 570 + 6 = 576, so positions 576 to 580 are not
        ' covered. The date starts at 581 and runs ten positions to 590.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataAAAA_MM_GG, 581, RE_NUMERO_QUADRI))

        ' One column at 591, right after DataVariazioneResidenza ends at 590.
        ' CasellaDomicilioFiscaleDaResidenzaAnagrafica takes 592, and the first fiscal-domicile
        ' block starts at 593.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CasellaVedereIstruzioni", InfoFieldV2.Tipo.Alfanumerico, 591))

        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CasellaDomicilioFiscaleDaResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 592))

        ' Three blocks of the same shape follow one another: comune 40, provincia 2 and codice
        ' catastale 4, which is 46 positions per block. They start at 593, 639 and 685, and the
        ' last one ends at 685 + 46 = 731.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DomicilioFiscale0101Comune", InfoFieldV2.Tipo.Alfanumerico, 593, 40))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DomicilioFiscale0101Provincia", InfoFieldV2.Tipo.Alfanumerico, 633, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DomicilioFiscale0101CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 635, 4))

        ' Second block, 639 to 684: comune 639 to 678, province 679 and 680, code 681 to 684.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DomicilioFiscale3112Comune", InfoFieldV2.Tipo.Alfanumerico, 639, 40))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DomicilioFiscale3112Provincia", InfoFieldV2.Tipo.Alfanumerico, 679, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DomicilioFiscale3112CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 681, 4))

        ' Third block, 685 to 730: comune 685 to 724, province 725 and 726, code 727 to 730,
        ' ending one column before the foreign tax code at 731.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DomicilioFiscale0101PComune", InfoFieldV2.Tipo.Alfanumerico, 685, 40))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DomicilioFiscale0101PProvincia", InfoFieldV2.Tipo.Alfanumerico, 725, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DomicilioFiscale0101PCodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 727, 4))

        ' The foreign residence fields run back to back from 731 to 861: 20, 24, 3, 24, 24 and 35
        ' positions.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 731, 20))
        ' Twenty-four positions, 751 to 774, after the 20-position foreign tax code that ends at
        ' 750.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("StatoEsteroResidenza", InfoFieldV2.Tipo.Alfanumerico, 751, 24))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceStatoEstero", InfoFieldV2.Tipo.Alfanumerico, 775, 3))
        ' Twenty-four positions, 778 to 801. StatoEsteroResidenza, LocalitaResidenzaEstera and the
        ' surnames at 184 and 1283 have the same width.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("StatoFederatoEstero", InfoFieldV2.Tipo.Alfanumerico, 778, 24))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("LocalitaResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 802, 24))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("IndirizzoEstero", InfoFieldV2.Tipo.Alfanumerico, 826, 35))
        ' One column at 861, immediately after IndirizzoEstero ends (826 + 35).
        ' NazionalitaItaliana follows at 862, so the two nationality boxes sit side by side, and
        ' the registered-office block starts right after them at 863.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("NazionalitaEstera", InfoFieldV2.Tipo.Alfanumerico, 861))

        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("NazionalitaItaliana", InfoFieldV2.Tipo.Alfanumerico, 862))
        ' The registered-office block (6 + 40 + 2 + 35 + 5 + 4 = 92 positions, 863 to 954) has the
        ' same shape as the fiscal-domicile block at 955. Both start with a six-position month and
        ' year.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 863, 6))
        ' Forty positions, 869 to 908. Each comune name field in this record gets the same forty,
        ' from ComuneNascita at 381 to RappresentanteComuneDomicilioFiscaleAttuale at 1380.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 869, 40))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 909, 2))
        ' Thirty-five positions, 911 to 945, the same width as the street addresses at 501, 826,
        ' 1003 and 1427.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 911, 35))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 946, 5))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 951, 4))

        ' Second six-position month and year, 955 to 960. The fiscal-domicile fields then sit 92
        ' columns after their registered-office twins: comune 869 to 961, province 909 to 1001,
        ' address 911 to 1003, postal code 946 to 1038, comune code 951 to 1043.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 955, 6))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 961, 40))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1001, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1003, 35))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1038, 5))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1043, 4))

        ' These four dates are back to back, ten positions each. They run 1047 to 1056, 1057 to
        ' 1066, 1067 to 1076 and 1077 to 1086. FlagCasellaStato at 1087 follows directly.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1047, RE_NUMERO_QUADRI))
        ' Each start here is the previous one plus 10 (1047, 1057, 1067, 1077). If
        ' RE_NUMERO_QUADRI were larger than ten, each of these dates would run into the first
        ' columns of the next one.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1057, RE_NUMERO_QUADRI))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1067, RE_NUMERO_QUADRI))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1077, RE_NUMERO_QUADRI))

        ' One numeric column at 1087, the first after the four dates end at 1086.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 1087))
        ' Two numeric positions, 1088 and 1089, so the value can be at most 99. CasellaSituazione
        ' takes the single column at 1090.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 1088, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 1090))

        ' Offset 1091 is not covered. CasellaSituazione is at 1090 and this field starts at 1092.
        ' This code takes 11 positions (1092 to 1102), not the 16 used by the personal tax-code
        ' fields.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1092, 11, False))
        ' The fusion code's two flags follow its 11 positions directly, at 1103 and 1104. The CAF
        ' code then begins at 1105.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1103))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1104))

        ' Each tax-code field here is followed by two one-column flags for correctness and
        ' validation. For this one, the 16 positions from 1105 to 1120 are followed by flags at
        ' 1121 and 1122.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1105, 16, False))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1121))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1122))

        ' Three one-column status fields, 1123 to 1125, directly after the CAF flags.
        ' CasellaGrandiContribuenti takes 1126, just before the five-position internal field.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1123))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1124))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1125))

        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 1126))
        ' Five positions, 1127 to 1131. CodiceFiscaleProfessionista starts at 1132 right after
        ' them.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CampoUsoInterno", InfoFieldV2.Tipo.Alfanumerico, 1127, 5))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1132, 16, False))

        ' The professional's flags at 1148 and 1149 follow the 16 positions 1132 to 1147. A
        ' two-position internal field then fills 1150 and 1151 before the next tax code.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1148))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1149))

        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CampoUsoInterno2", InfoFieldV2.Tipo.Alfanumerico, 1150, 2))
        ' Sixteen positions, 1152 to 1167. The two numeric fields after it take 1 and 2 positions,
        ' reaching 1170.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleStabileOrganizzazione", InfoFieldV2.Tipo.Alfanumerico, 1152, 16, False))
        ' One numeric column at 1168, directly after CodiceFiscaleStabileOrganizzazione, which has
        ' no correctness or validation flags after it.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 1168))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 1169, 2))
        ' This date uses the 8-position DataAAAAMMGG form (1171 to 1178), not the ten-position
        ' dates around it. The next tax code starts at 1179.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataCesszioneTassazioneGruppo", InfoFieldV2.Tipo.DataAAAAMMGG, 1171, 8))
        ' Sixteen positions, 1179 to 1194, starting right after the eight-position date. If that
        ' date were given a ten-position width instead, it would cover 1179 and 1180, the first
        ' two characters of this code.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1179, 16, False))

        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1195))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1196))
        ' An 11-position code, 1197 to 1207, with its two flags at 1208 and 1209.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1197, 11, False))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1208))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1209))
        ' Two numeric positions, 1210 and 1211, after the company's validation flag at 1209.
        ' Casella74Bis takes 1212, and the nomination date starts at 1213.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 1210, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("Casella74Bis", InfoFieldV2.Tipo.Alfanumerico, 1212))
        ' Ten positions, 1213 to 1222. The representative's name block that follows is 60 + 24 +
        ' 20 positions, from 1223 to 1326.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteDataNomina", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1213, RE_NUMERO_QUADRI))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteDenominazioneRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1223, 60))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 1283, 24))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 1307, 20))
        ' One column at 1327, after RappresentanteNome ends (1307 + 20).
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 1327))
        ' This one is declared Alfanumerico rather than DataAAAA_MM_GG. Its width still comes from
        ' RE_NUMERO_QUADRI, and the neighbours leave ten positions for it: 1328 to 1337, with the
        ' comune starting at 1338.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 1328, RE_NUMERO_QUADRI))
        ' The representative's birth and domicile details run without gaps: birth comune 1338 to
        ' 1377, birth province 1378 and 1379, domicile comune 1380 to 1419, province 1420 and
        ' 1421, postal code 1422 to 1426, address 1427 to 1461 and phone 1462 to 1473. Unlike the
        ' taxpayer's own domicile blocks, this one has no four-character code.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 1338, 40))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 1378, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1380, 40))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1420, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteCAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1422, 5))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteIndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1427, 35))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RappresentanteNumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 1462, 12))

        ' Two ten-position dates, 1474 to 1483 and 1484 to 1493. They are followed by six
        ' one-column boxes from 1494 to 1499.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataInizioProcedura", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1474, RE_NUMERO_QUADRI))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataFineProcedura", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1484, RE_NUMERO_QUADRI))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CasellaProceduraNonTerminata", InfoFieldV2.Tipo.Alfanumerico, 1494))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CasellaAccettazioneEreditaGiacente", InfoFieldV2.Tipo.Alfanumerico, 1495))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1496))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagFirmaComponentiOrganiControllo", InfoFieldV2.Tipo.Alfanumerico, 1497))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagFirmaSottoscrizioneEnte", InfoFieldV2.Tipo.Alfanumerico, 1498))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1499))

        ' Sixteen positions, 1500 to 1515. SoggettoFirma and Firma then take one column each, at
        ' 1516 and 1517.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleFirma", InfoFieldV2.Tipo.Alfanumerico, 1500, 16, False))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("SoggettoFirma", InfoFieldV2.Tipo.Numerico, 1516))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("Firma", InfoFieldV2.Tipo.Alfanumerico, 1517))

        ' Three numeric positions, 1518 to 1520, so the field holds at most 999.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("NumeroModuli", InfoFieldV2.Tipo.Numerico, 1518, 3))
        ' One numeric column at 1521, between NumeroModuli (1518 to 1520) and the first
        ' QuadroDichiarato slot at 1522.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("Avviso", InfoFieldV2.Tipo.Numerico, 1521))
        ' 65 two-character slots packed with no gap. QuadroDichiaratoNN starts at 1522 + 2 × (NN −
        ' 1). Example: 65 starts at 1522 + 128 = 1650. The block ends at 1652, where the
        ' QuadroEffettivo groups begin.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1522, 2))

        ' Slot 01 covers 1522 and 1523, and slot 02 starts at 1524, so no column lies between two
        ' slots.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1524, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1526, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1528, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1530, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1532, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1534, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 1536, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 1538, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 1540, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 1542, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 1544, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 1546, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 1548, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 1550, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 1552, 2))
        ' Slot 17 starts at 1522 + 2 × 16 = 1554 and covers 1554 and 1555.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 1554, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 1556, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 1558, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 1560, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 1562, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 1564, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 1566, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 1568, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 1570, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 1572, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 1574, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 1576, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 1578, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 1580, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 1582, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 1584, 2))

        ' The blank line marks no gap in the record: QuadroDichiarato33 starts at 1522 + 2 × 32 =
        ' 1586, right after slot 32 ends at 1585.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 1586, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 1588, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 1590, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 1592, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 1594, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 1596, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 1598, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 1600, 2))

        ' Slot 41 starts at 1522 + 2 × 40 = 1602; the start offsets keep rising by exactly 2
        ' across the blank line.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 1602, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 1604, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 1606, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 1608, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 1610, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 1612, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 1614, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 1616, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 1618, 2))
        ' Slot 50 starts at 1522 + 2 × 49 = 1620, with slot 51 at 1622.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 1620, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 1622, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 1624, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 1626, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 1628, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 1630, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 1632, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 1634, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 1636, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 1638, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 1640, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 1642, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 1644, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 1646, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 1648, 2))
        ' The last slot covers 1650 and 1651. A 66th slot at 1652 would collide with
        ' QuadroEffettivo01, so the count of 65 is tied to the fixed start of the next block.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 1650, 2))

        ' Each QuadroEffettivo entry takes a three-position group: a two-character code, then one
        ' QuadroEffettivoCodiceStato character added further down. The codes therefore step by 3
        ' while keeping length 2. QuadroEffettivoNN starts at 1652 + 3 × (NN − 1). Example: 65
        ' starts at 1652 + 192 = 1844. The 65 groups cover 195 positions, 1652 to 1846, and
        ' CodiceFiscaleIntermediario starts at 1847 right after them.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 1652, 2))
        ' Starts at 1655, three after 1652. Of the columns in between, 1652 and 1653 hold code 01,
        ' and 1654 is QuadroEffettivoCodiceStato01, which is added further down.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 1655, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 1658, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 1661, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 1664, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 1667, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 1670, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 1673, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 1676, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 1679, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 1682, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 1685, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 1688, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 1691, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 1694, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 1697, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 1700, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 1703, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 1706, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 1709, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 1712, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 1715, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 1718, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 1721, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 1724, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 1727, 2))

        ' Group 27 starts at 1652 + 3 × 26 = 1730. As with the slots above, the blank line marks
        ' no gap.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 1730, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 1733, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 1736, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 1739, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 1742, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 1745, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 1748, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 1751, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 1754, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 1757, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 1760, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 1763, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 1766, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 1769, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 1772, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 1775, 2))
        ' Group 43 starts at 1652 + 3 × 42 = 1778. Its code covers 1778 and 1779, and column 1780
        ' belongs to QuadroEffettivoCodiceStato43.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1778, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1781, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1784, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1787, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1790, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1793, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1796, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1799, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1802, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1805, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1808, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1811, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1814, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1817, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1820, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1823, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1826, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1829, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1832, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1835, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1838, 2))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1841, 2))
        ' The last code takes 1844 and 1845. Its status character at 1846 completes the block one
        ' column before the intermediary's tax code.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1844, 2))

        ' These 65 single-character fields sit inside the three-position groups of the
        ' QuadroEffettivo block above, at group start + 2. For group NN the offset is 1652 + 3 ×
        ' (NN − 1) + 2. Example: group 01 gives 1654 and group 65 gives 1844 + 2 = 1846. They are
        ' added after all the QuadroEffettivo codes, so the order of this list does not follow
        ' start position. Moving the group start or the group step means changing both lists.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1654, 1))
        ' Group 02: 1652 + 3 × 1 + 2 = 1657, one column before QuadroEffettivo03 begins at 1658.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1657, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1660, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1663, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1666, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1669, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1672, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1675, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1678, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1681, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1684, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 1687, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 1690, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 1693, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 1696, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 1699, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 1702, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 1705, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 1708, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 1711, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 1714, 1))
        ' Group 22: 1652 + 3 × 21 + 2 = 1717, right before QuadroEffettivo23 at 1718.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 1717, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 1720, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 1723, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 1726, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 1729, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 1732, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 1735, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 1738, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 1741, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 1744, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 1747, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 1750, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 1753, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 1756, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 1759, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 1762, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 1765, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 1768, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 1771, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 1774, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 1777, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1780, 1))

        ' Group 44: 1652 + 3 × 43 + 2 = 1783, right before QuadroEffettivo45 at 1784.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1783, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1786, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1789, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1792, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1795, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1798, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1801, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1804, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1807, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1810, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1813, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1816, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1819, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1822, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1825, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1828, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1831, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1834, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1837, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1840, 1))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1843, 1))
        ' The final column of the QuadroEffettivo block, 1846.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1846, 1))

        ' Starts at 1847, the first position after the last QuadroEffettivo group (1844 + 3). The
        ' 16 positions run to 1862, with the two flags at 1863 and 1864.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1847, 16, False))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1863))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1864))

        ' Five numeric positions, 1865 to 1869, so the value can be at most 99999.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1865, 5))
        ' One numeric column at 1870, after NumeroIscrizioneAlbo ends at 1869.
        ' RicezioneAvvisoTelematico takes 1871, and the presentation date starts at 1872.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("ImpegnoTrasmissioneDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1870))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1871))
        ' Ten positions, 1872 to 1881. The three one-column fields at 1882, 1883 and 1884 close
        ' the list; no field here starts after 1884.
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1872, RE_NUMERO_QUADRI))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1882))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1883))
        Tracciato_RECORD_A_FrontespizioUnicoPF.Add(New InfoFieldV2("FlagFirma", InfoFieldV2.Tipo.Alfanumerico, 1884))

    End Sub


End Class
