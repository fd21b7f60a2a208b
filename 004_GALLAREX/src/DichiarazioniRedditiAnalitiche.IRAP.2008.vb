' Describes one fixed-width front-page record as a list of InfoFieldV2 entries. Each entry gives a
' field name, a value type (Alfanumerico, Numerico or DataGGMMAAAA), a zero-based start, a length
' and, for most entries, a trailing True flag. The one method here fills the class-level list
' Tracciato_RECORD_H_FrontespizioIRAP, so anything that reads that list sees no front-page fields
' until the method has run. Class constants also feed the layout: INDICE_CARETTERE_ID_TRACCIATO
' places TipoRecord and RE_NUMERO_QUADRI sets NACivico's width. Where the same kind of data
' appears more than once, the names carry numeric suffixes so that each entry stays distinct.
Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Appends the front-page field layout to Tracciato_RECORD_H_FrontespizioIRAP without
    ''' clearing it first. A second call on the same list adds every field again, so each name
    ''' would appear twice. Each start is the previous start plus its length, apart from the
    ''' interleaved Quadro slots and one uncovered span near the end.
    ''' </summary>
    Public Sub InizializzaTracciato_H_FrontespizioIRAP2008()
        ' Starts are zero-based offsets. This field covers characters 0 to 7 and the next one
        ' begins at 8.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True))
        ' This is 3 Numerico characters covering 8 to 10, so the next start is 8 + 3 = 11.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True))
        ' A single character at 11 makes ProgressivoDichiarazione begin at 12.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True))
        ' This is 9 Numerico characters covering 12 to 20, which leaves exactly offset 21 for
        ' TipoRecord.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True))
        ' Position comes from the shared constant rather than a literal. It must stay at 21 to
        ' keep the chain intact: 12 + 9 = 21, and the next field starts at 22.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True))
        ' This is 8 Numerico characters covering 22 to 29, directly after the one-character
        ' TipoRecord.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True))
        ' This is 25 characters covering 30 to 54, so the fiscal code starts at 30 + 25 = 55.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True))
        ' Fiscal-code fields like this one are added without the fifth constructor argument,
        ' so they take that parameter's default. Every other field passes True.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16))
        ' Begins a second group that repeats TipoModello, ProgressivoDichiarazione,
        ' IdentificativoTelematicoDichiarazione and CodiceFiscaleDichiarante with the same widths
        ' (1, 9, 25, 16) and the same types, under names ending in 2. It starts at 71, right after
        ' the first fiscal code at 55 + 16.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True))
        ' 72 + 9 = 81, where the second telematic identifier starts.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True))
        ' 81 + 25 = 106, where the second fiscal code starts.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True))
        ' This takes the default fifth argument, like the other 16-character fiscal codes, and
        ' ends at 106 + 16 = 122.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 106, 16))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceRegione", InfoFieldV2.Tipo.Alfanumerico, 122, 2, True))
        ' This is 30 characters covering 124 to 153, after the 2-character CodiceRegione at 122 to
        ' 123.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("RegioneProvinciaAutonoma", InfoFieldV2.Tipo.Alfanumerico, 124, 30, True))
        ' 154 + 16 = 170, where the run of single-character flags begins.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 154, 16))
        ' The four Flag fields occupy 170, 171, 172 and 173 in turn, each one character wide.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Alfanumerico, 170, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 171, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagCasellaIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 172, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagCasellaIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 173, 1, True))
        ' These two single-digit fields at 174 and 175 are typed Numerico, unlike the Alfanumerico
        ' flags just before them.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DichiarazioneUnico", InfoFieldV2.Tipo.Numerico, 174, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Numerico, 175, 1, True))
        ' The surname takes 24 characters and the name 20, so 176 + 24 = 200 and 200 + 20 = 220.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 176, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 200, 20, True))
        ' This is 60 characters covering 220 to 279.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DenominazioneRagioneSocialeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 220, 60, True))
        ' Telephone and fax are both 12 characters wide, covering 280 to 291 and 292 to 303.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 280, 12, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 292, 12, True))
        ' At 100 characters this is the widest field in the layout, covering 304 to 403.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 304, 100, True))
        ' This is 40 characters at 404, so the 2-character province falls at 444 and the date at
        ' 446.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 404, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 444, 2, True))
        ' DataGGMMAAAA fields are 8 characters: two each for day and month, four for the year.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataGGMMAAAA, 446, 8, True))
        ' A single character at 454, right after the 8-character date (446 + 8).
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 454, 1, True))
        ' The residence block chains widths 40, 2, 5, 35 and 4: 455, 495, 497, 502, 537. It ends
        ' at 540.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 455, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleProvinciaResidenza", InfoFieldV2.Tipo.Alfanumerico, 495, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleCapResidenza", InfoFieldV2.Tipo.Alfanumerico, 497, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleFrazioneViaResidenza", InfoFieldV2.Tipo.Alfanumerico, 502, 35, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleCodiceComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 537, 4, True))
        ' The change-of-residence date covers 541 to 548.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataGGMMAAAA, 541, 8, True))
        ' This is 24 characters covering 549 to 572.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("StatoEsteroResidenza", InfoFieldV2.Tipo.Alfanumerico, 549, 24, True))
        ' This is 3 Numerico characters covering 573 to 575.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodicePaeseEstero", InfoFieldV2.Tipo.Numerico, 573, 3, True))
        ' This is 24 characters covering 576 to 599, so the next start is 600.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceIdentificazioneFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 576, 24, True))
        ' Typed Alfanumerico with length 6, unlike the 8-character DataGGMMAAAA fields.
        ' Switching the type or the width would shift ComuneSedeLegale and everything after
        ' it.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataVariazioneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 600, 6, True))
        ' The legal-seat block orders its fields as comune, province, address, CAP, then codice
        ' comune (40, 2, 35, 5, 4), giving starts 606, 646, 648, 683 and 688. The domicile block
        ' below puts CAP and codice comune before the address, so offsets cannot be copied from
        ' one block to the other.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 606, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 646, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 648, 35, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 683, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 688, 4, True))
        ' Shares the 6-character Alfanumerico shape of DataVariazioneSedeLegale and covers 692 to
        ' 697.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataVariazioneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 692, 6, True))
        ' Domicile order here is comune (698), province (738), CAP (740), codice comune (745) and
        ' address (749).
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 698, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 738, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 740, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 745, 4, True))
        ' This is 35 characters at 749, so the first date after it begins at 749 + 35 = 784.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 749, 35, True))
        ' Four consecutive 8-character dates start at 784, 792, 800 and 808, ending at 815.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataApprovazioneBilancioRendiconto", InfoFieldV2.Tipo.DataGGMMAAAA, 784, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataTermineLegaleStatuario", InfoFieldV2.Tipo.DataGGMMAAAA, 792, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataGGMMAAAA, 800, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataGGMMAAAA, 808, 8, True))
        ' Three Numerico fields of widths 1, 2 and 1 occupy 816, 817 to 818, and 819.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Stato", InfoFieldV2.Tipo.Numerico, 816, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NaturaGiuridica", InfoFieldV2.Tipo.Numerico, 817, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 819, 1, True))
        ' A third 16-character fiscal code with the default flag, covering 820 to 835, just before
        ' the 11-character code at 836.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleDichiarante3", InfoFieldV2.Tipo.Alfanumerico, 820, 16))
        ' 11 characters, the width of a non-personal Italian fiscal code. Personal codes
        ' elsewhere in the record use 16.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 836, 11))
        ' This is 2 Numerico characters at 847 to 848, right after the 11-character code ending at
        ' 846.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 847, 2, True))
        ' The date covers 849 to 856.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataCarica", InfoFieldV2.Tipo.DataGGMMAAAA, 849, 8, True))
        ' The names take 24 and 20 characters again: 857 + 24 = 881 and 881 + 20 = 901.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 857, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 881, 20, True))
        ' A one-character field at 901 comes before the 8-character date at 902 to 909.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Sesso2", InfoFieldV2.Tipo.Alfanumerico, 901, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataNascita2", InfoFieldV2.Tipo.DataGGMMAAAA, 902, 8, True))
        ' This is 40 characters at 910, so the province lands at 950.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneNascita2", InfoFieldV2.Tipo.Alfanumerico, 910, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaNascita2", InfoFieldV2.Tipo.Alfanumerico, 950, 2, True))
        ' The residence block uses widths 40, 2, 5 and 35: 952, 992, 994, 999, ending at 1033.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 952, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 992, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CapResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 994, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 999, 35, True))
        ' This has the same 12-character width as NumeroTelefonico and covers 1034 to 1045.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroTelefonico2", InfoFieldV2.Tipo.Alfanumerico, 1034, 12, True))
        ' The two dates cover 1046 to 1053 and 1054 to 1061.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataInizioProcedura", InfoFieldV2.Tipo.DataGGMMAAAA, 1046, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataFineProcedura", InfoFieldV2.Tipo.DataGGMMAAAA, 1054, 8, True))
        ' Single characters at 1062 and 1063. The second of them is immediately followed by the
        ' first signer block.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaProceduraNonTerminata", InfoFieldV2.Tipo.Alfanumerico, 1062, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1063, 1, True))
        ' Start of five signer blocks, each 18 characters long: Soggetto (1), fiscal code (16)
        ' and Firma (1). They start at 1064, 1082, 1100, 1118 and 1136, and the last one ends
        ' at 1154.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto", InfoFieldV2.Tipo.Numerico, 1064, 1, True))
        ' 1064 + 1 = 1065 for the code and 1065 + 16 = 1081 for Firma.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1065, 16))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma", InfoFieldV2.Tipo.Alfanumerico, 1081, 1, True))
        ' Each later signer block adds 18 to every start of the block before it. For example,
        ' Soggetto2 is at 1064 + 18 = 1082, its code at 1065 + 18 = 1083 and Firma2 at 1081 + 18 =
        ' 1099.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto2", InfoFieldV2.Tipo.Numerico, 1082, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 1083, 16))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma2", InfoFieldV2.Tipo.Alfanumerico, 1099, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto3", InfoFieldV2.Tipo.Numerico, 1100, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione3", InfoFieldV2.Tipo.Alfanumerico, 1101, 16))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma3", InfoFieldV2.Tipo.Alfanumerico, 1117, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto4", InfoFieldV2.Tipo.Numerico, 1118, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione4", InfoFieldV2.Tipo.Alfanumerico, 1119, 16))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma4", InfoFieldV2.Tipo.Alfanumerico, 1135, 1, True))
        ' The fifth block's starts are the first block's plus 4 × 18 = 72: 1136, 1137 and 1153.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto5", InfoFieldV2.Tipo.Numerico, 1136, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione5", InfoFieldV2.Tipo.Alfanumerico, 1137, 16))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma5", InfoFieldV2.Tipo.Alfanumerico, 1153, 1, True))
        ' A single character at 1154, right after Firma5 at 1153.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("InvioAvvisoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1154, 1, True))
        ' Seven contiguous 2-character slots from 1155 to 1168. The next block starts at 1169.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1155, 2, True))
        ' Slot n starts at 1155 + 2 × (n − 1). For example, slot 02 is at 1157 and slot 07 is at
        ' 1155 + 12 = 1167.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1157, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1159, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1161, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1163, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1165, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1167, 2, True))
        ' The QuadroCompilato slots step by 3, at 1169, 1172 and so on up to 1187, but each
        ' one is only 2 long. The third character of each slot belongs to the matching
        ' QuadroCompilatoCodiceStato entry added further down.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato01", InfoFieldV2.Tipo.Alfanumerico, 1169, 2, True))
        ' Slot n starts at 1169 + 3 × (n − 1). For example, slot 04 is at 1169 + 9 = 1178.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato02", InfoFieldV2.Tipo.Alfanumerico, 1172, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato03", InfoFieldV2.Tipo.Alfanumerico, 1175, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato04", InfoFieldV2.Tipo.Alfanumerico, 1178, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato05", InfoFieldV2.Tipo.Alfanumerico, 1181, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato06", InfoFieldV2.Tipo.Alfanumerico, 1184, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato07", InfoFieldV2.Tipo.Alfanumerico, 1187, 2, True))
        ' Listed after all seven QuadroCompilato entries, although in the record each one sits
        ' between two of them. For example, QuadroCompilato01 is 1169-1170, this field is 1171
        ' and QuadroCompilato02 starts at 1172. The list is therefore not in position order,
        ' so anything that builds or reads a line by walking it in sequence cannot assume
        ' rising offsets.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1171, 1, True))
        ' Entry n sits at 1171 + 3 × (n − 1), two characters after the matching QuadroCompilato
        ' start. For example, entry 02 is at 1172 + 2 = 1174.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1174, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1177, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1180, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1183, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1186, 1, True))
        ' 1187 + 2 = 1189, the last character of the interleaved block.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1189, 1, True))
        ' Resumes the contiguous chain at 1190, the character after
        ' QuadroCompilatoCodiceStato07 at 1189.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1190, 16))
        ' This is 5 Numerico characters at 1206 to 1210, since 1190 + 16 = 1206.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1206, 5, True))
        ' Single characters at 1211 and 1212 come before the 8-character date at 1213 to 1220.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ImpegnoTrasmettereDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1211, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1212, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataImpegno", InfoFieldV2.Tipo.DataGGMMAAAA, 1213, 8, True))
        ' A single character at 1221, so the next fiscal code starts at 1222.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1221, 1, True))
        ' 16 characters for the person's fiscal code. The CAF entry right after is 11
        ' characters.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFsicaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1222, 16))
        ' The 11-character code covers 1238 to 1248, so 1238 + 11 = 1249.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFsicaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1238, 11))
        ' This is 16 characters at 1249 to 1264, followed by single characters at 1265 and 1266.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1249, 16))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1265, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagConfermaCodiceFiscaleFunzionarioDelegatoNonAnagrafe", InfoFieldV2.Tipo.Alfanumerico, 1266, 1, True))
        ' The NA group chains widths 16, 24, 20 and 40: 1267, 1283, 1307, 1327.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1267, 16))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACognome", InfoFieldV2.Tipo.Alfanumerico, 1283, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NANome", InfoFieldV2.Tipo.Alfanumerico, 1307, 20, True))
        ' After comune this block puts province, codice comune, then CAP, which is a different
        ' order from the domicile block. So 1367 + 2 = 1369 and 1369 + 4 = 1373.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAComune", InfoFieldV2.Tipo.Alfanumerico, 1327, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAProvincia", InfoFieldV2.Tipo.Alfanumerico, 1367, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACodiceComune", InfoFieldV2.Tipo.Alfanumerico, 1369, 4, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACap", InfoFieldV2.Tipo.Alfanumerico, 1373, 5, True))
        ' This is 15 characters at 1378 to 1392, followed by the 35-character address at 1393.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NATipologia", InfoFieldV2.Tipo.Alfanumerico, 1378, 15, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 1393, 35, True))
        ' Length is RE_NUMERO_QUADRI, which is 10, so this field covers 1428 to 1437. That is
        ' what makes NAFrazione's literal start of 1438 line up.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACivico", InfoFieldV2.Tipo.Alfanumerico, 1428, RE_NUMERO_QUADRI, True))
        ' This is 35 characters at 1438, so the next start is 1473.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAFrazione", InfoFieldV2.Tipo.Alfanumerico, 1438, 35, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAStatoEsteroResidenza", InfoFieldV2.Tipo.Alfanumerico, 1473, 24, True))
        ' This is 3 Alfanumerico characters at 1497 to 1499. CodicePaeseEstero at 573 has the same
        ' width but is typed Numerico.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACodiceStatoEstero", InfoFieldV2.Tipo.Alfanumerico, 1497, 3, True))
        ' Two 24-character fields cover 1500 to 1523 and 1524 to 1547.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAStatoFederato", InfoFieldV2.Tipo.Alfanumerico, 1500, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NALocalitaResidenza", InfoFieldV2.Tipo.Alfanumerico, 1524, 24, True))
        ' This is 35 characters at 1548, the last field before the uncovered span.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAIndirizzoEstero", InfoFieldV2.Tipo.Alfanumerico, 1548, 35, True))
        ' NAIndirizzoEstero ends at 1582 (1548 + 35), and this field starts at 1586.
        ' Characters 1583 to 1585 belong to no entry in this list.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1586, 1, True))
        ' Last entry. The described layout ends at character 1587, so a line needs at least
        ' 1588 characters to hold every field.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1587, 1, True))
    End Sub

End Class
