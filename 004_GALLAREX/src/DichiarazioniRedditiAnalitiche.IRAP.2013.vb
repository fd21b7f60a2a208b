' Builds the field layout of record H for the 2013 tax year and picks which yearly layout to load.
' The year dispatcher clears the shared Tracciato_RECORD_H_FrontespizioIRAP list and then calls
' one builder. Each builder appends InfoFieldV2 entries in the order they are written, and each
' entry carries a name, a type, a zero-based start and a length, plus a flag that is False on the
' fiscal-code fields. The builders never clear or create the list themselves, so they depend on
' the dispatcher to empty it first. A year the dispatcher does not handle raises an exception
' after the list has already been emptied.
Partial Public Class DichiarazioniRedditiAnalitiche

#Region "Variabili usate nelle function dei tracciati"

#End Region

    ''' <summary>
    ''' Appends the fields without clearing the list first. Calling this directly, rather than
    ''' through InizializzaTracciato_H_FrontespizioIRAP, stacks a second copy on top of any layout
    ''' already loaded.
    ''' </summary>
    Public Sub InizializzaTracciato_H_FrontespizioIRAP2013()

        ' Offsets start at 0. Each field begins where the previous one ends, except at the gaps
        ' noted below. For example, CodiceFornitura covers 0-7, ProgressivoFornitura covers 8-10
        ' and TipoModello covers 11. Entries are added in ascending start order, so the list order
        ' matches the record order.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True))
        ' ProgressivoDichiarazione ends at 12 + 9 = 21 and the next literal start is 22. Offset 21
        ' is covered only if INDICE_CARETTERE_ID_TRACCIATO equals 21, and the ascending-order rule
        ' above holds only in that case.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True))
        ' 22 + 8 = 30, which is where IdentificativoTelematicoDichiarazione begins.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True))


        ' 30 + 25 = 55, which is the start of CodiceFiscaleDichiarante. That field's 16 characters
        ' then end at 71, where the repeated block begins.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True))
        ' The last argument is False only on the fiscal-code fields, which are 16 characters long
        ' or, for entities, 11.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
        ' TipoModello2 starts at 55 + 16 = 71, directly after the first copy of the declarant's
        ' fiscal code.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True))
        ' This second block repeats the lengths of the first one (1, 9, 25 and 16 characters),
        ' shifted to offsets 71-121.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))
        ' CodiceFiscaleDichiarante2 ends at 106 + 16 = 122, so the region fields follow on with no
        ' gap.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceRegione", InfoFieldV2.Tipo.Alfanumerico, 122, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("RegioneProvinciaAutonoma", InfoFieldV2.Tipo.Alfanumerico, 124, 30, True))
        ' This field is 16 long and ends at 170. The four one-character flags that follow fill 170
        ' to 173, which leaves offset 174 as the first gap noted below.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 154, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Alfanumerico, 170, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 171, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagCasellaIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 172, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagCasellaIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 173, 1, True))
        ' Offsets 174 and 176 are not covered by any field, so DichiarazioneUnico and
        ' EventoEccezionale do not follow on from their predecessors.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DichiarazioneUnico", InfoFieldV2.Tipo.Numerico, 175, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Numerico, 177, 1, True))
        ' Because of the gaps at 174 and 176, every start from here through ProvinciaNascita2 is 2
        ' higher than the same field in the 2012 builder. For example, CognomeDichiarante moves
        ' from 176 to 178.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 178, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 202, 20, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DenominazioneRagioneSocialeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 222, 60, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 282, 12, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 294, 12, True))
        ' At 100 characters, the e-mail field is the widest in the record, so ComuneNascita starts
        ' at 306 + 100 = 406.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 306, 100, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 406, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 446, 2, True))
        ' DataGGMMAAAA fields are 8 wide, so Sesso starts at 448 + 8 = 456.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataGGMMAAAA, 448, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 456, 1, True))
        ' The residence block runs Comune, Provincia, Cap, FrazioneVia, CodiceComune, from 457 to
        ' 543. That order differs from both the sede legale block and the domicilio fiscale block
        ' further down.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 457, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleProvinciaResidenza", InfoFieldV2.Tipo.Alfanumerico, 497, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleCapResidenza", InfoFieldV2.Tipo.Alfanumerico, 499, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleFrazioneViaResidenza", InfoFieldV2.Tipo.Alfanumerico, 504, 35, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleCodiceComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 539, 4, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataGGMMAAAA, 543, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("StatoEsteroResidenza", InfoFieldV2.Tipo.Alfanumerico, 551, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodicePaeseEstero", InfoFieldV2.Tipo.Numerico, 575, 3, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceIdentificazioneFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 578, 24, True))
        ' This change date is Alfanumerico and 6 wide, not DataGGMMAAAA and 8 wide. The same holds
        ' for DataVariazioneDomicilioFiscale, so it cannot share the 8-character date handling.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataVariazioneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 602, 6, True))
        ' Sede legale fields run Comune, Provincia, Indirizzo, CAP, CodiceComune and span 608 to
        ' 694, which is 86 characters.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 608, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 648, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 650, 35, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 685, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 690, 4, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataVariazioneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 694, 6, True))
        ' The domicilio fiscale block is also 86 wide (700 to 786), but here CAP and CodiceComune
        ' come before Indirizzo. Offsets therefore cannot be copied from the sede legale block.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 700, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 740, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 742, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 747, 4, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 751, 35, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataApprovazioneBilancioRendiconto", InfoFieldV2.Tipo.DataGGMMAAAA, 786, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataTermineLegaleStatuario", InfoFieldV2.Tipo.DataGGMMAAAA, 794, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataGGMMAAAA, 802, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataGGMMAAAA, 810, 8, True))
        ' Stato takes 1 character and NaturaGiuridica 2, so CasellaSituazione lands at 819 + 2 =
        ' 821.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Stato", InfoFieldV2.Tipo.Numerico, 818, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NaturaGiuridica", InfoFieldV2.Tipo.Numerico, 819, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 821, 1, True))
        ' This is the third copy of the declarant's 16-character code, after 55 and 106. The
        ' 11-character company code that follows ends at 838 + 11 = 849.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleDichiarante3", InfoFieldV2.Tipo.Alfanumerico, 822, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 838, 11, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 849, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataCarica", InfoFieldV2.Tipo.DataGGMMAAAA, 851, 8, True))
        ' Cognome and Nome keep the widths of CognomeDichiarante and NomeDichiarante, 24 and 20,
        ' so Sesso2 starts at 859 + 24 + 20 = 903.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 859, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 883, 20, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Sesso2", InfoFieldV2.Tipo.Alfanumerico, 903, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataNascita2", InfoFieldV2.Tipo.DataGGMMAAAA, 904, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneNascita2", InfoFieldV2.Tipo.Alfanumerico, 912, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaNascita2", InfoFieldV2.Tipo.Alfanumerico, 952, 2, True))
        ' Offsets 954 to 980 (27 characters) are not covered by any field between
        ' ProvinciaNascita2 and ComuneResidenzaAnagrafica.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 981, 24, True))
        ' In this layout ComuneResidenzaAnagrafica is 24 wide, so this field starts at 981 + 24 =
        ' 1005. No province or CAP field sits between the two, whereas the 2012 builder has both.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 1005, 35, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroTelefonico2", InfoFieldV2.Tipo.Alfanumerico, 1040, 12, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataInizioProcedura", InfoFieldV2.Tipo.DataGGMMAAAA, 1052, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataFineProcedura", InfoFieldV2.Tipo.DataGGMMAAAA, 1060, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaProceduraNonTerminata", InfoFieldV2.Tipo.Alfanumerico, 1068, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1069, 1, True))
        ' The trio Soggetto, CodiceFiscaleFirmaDichiarazione and Firma repeats five times. Each
        ' repetition is 1 + 16 + 1 = 18 wide, starting at 1070, 1088, 1106, 1124 and 1142, and the
        ' last one ends at 1160, where InvioAvvisoIntermediario sits.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto", InfoFieldV2.Tipo.Numerico, 1070, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1071, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma", InfoFieldV2.Tipo.Alfanumerico, 1087, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto2", InfoFieldV2.Tipo.Numerico, 1088, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 1089, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma2", InfoFieldV2.Tipo.Alfanumerico, 1105, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto3", InfoFieldV2.Tipo.Numerico, 1106, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione3", InfoFieldV2.Tipo.Alfanumerico, 1107, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma3", InfoFieldV2.Tipo.Alfanumerico, 1123, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto4", InfoFieldV2.Tipo.Numerico, 1124, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione4", InfoFieldV2.Tipo.Alfanumerico, 1125, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma4", InfoFieldV2.Tipo.Alfanumerico, 1141, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto5", InfoFieldV2.Tipo.Numerico, 1142, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione5", InfoFieldV2.Tipo.Alfanumerico, 1143, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma5", InfoFieldV2.Tipo.Alfanumerico, 1159, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("InvioAvvisoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1160, 1, True))
        ' Offsets 1161 to 1163 are not covered by any field. The seven two-character
        ' QuadroDichiarato fields fill 1164 to 1177 (1164 + 7 × 2 = 1178), which is where
        ' CodiceFiscaleIntermediario starts.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1164, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1166, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1168, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1170, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1172, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1174, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1176, 2, True))
        ' This layout has no QuadroCompilato or QuadroCompilatoCodiceStato fields, so looking up
        ' those names finds nothing while the 2013 layout is loaded.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1178, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1194, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ImpegnoTrasmettereDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1199, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1200, 1, True))
        ' DataImpegno ends at 1201 + 8 = 1209, where the one-character intermediary signature box
        ' sits.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataImpegno", InfoFieldV2.Tipo.DataGGMMAAAA, 1201, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1209, 1, True))
        ' 1210 + 16 = 1226 for the CAF code, and its 11 characters end at 1237, where
        ' CodiceFiscaleProfessionista begins.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFsicaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1210, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFsicaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1226, 11, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1237, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1253, 1, True))
        ' Offsets 1254 to 1257 are not covered by any field after FirmaVistoConformita.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1258, 1, True))
        ' CodiceAttivitaDichiaranteArchivioAnagrafico starts at 1261, is 6 wide and ends at 1267.
        ' PartitaIVA then starts at 1267 and passes True even though it is 11 long like
        ' CodiceFsicaleCAF.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1259, 1, True))
        ' Offset 1260 is not covered by any field, between StatoDichiarazione36B and this field.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceAttivitaDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 1261, 6, True))
        ' This is the last field. It ends at offset 1277 (1267 + 11 - 1), the highest position
        ' this layout covers.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 1267, 11, True))


    End Sub

    ''' <summary>
    ''' Loads the field layout for the given tax year into Tracciato_RECORD_H_FrontespizioIRAP. The
    ''' year is matched as text, not as a number.
    ''' </summary>
    Public Sub InizializzaTracciato_H_FrontespizioIRAP(ByVal annoImposta As String)

        ' Clear comes first so that loading a layout for another year replaces the earlier fields
        ' instead of appending to them. Because it runs before the year is checked, an unhandled
        ' year throws with the list already emptied.
        Tracciato_RECORD_H_FrontespizioIRAP.Clear()

        ' The match is an ordinary string comparison on annoImposta as passed in, with no trimming
        ' or numeric conversion beforehand.
        Select Case annoImposta
            Case "2008"

                InizializzaTracciato_H_FrontespizioIRAP2008()

            Case "2012"

                ' The 2012 layout reaches offset 1588 and includes the QuadroCompilato and
                ' NA-prefixed fields. The 2013 layout stops at 1278 without them, so the field
                ' names available depend on the year chosen here.
                InizializzaTracciato_H_FrontespizioIRAP2012()

            Case "2013"

                ' This is the builder defined above. It appends to the list that Clear has just
                ' emptied, so its entries are the only ones present.
                InizializzaTracciato_H_FrontespizioIRAP2013()

            Case "2014"


            Case Else

                ' Only the exact strings "2008", "2012", "2013" and "2014" avoid this branch.
                ' Values such as " 2013" or "13" land here, and so does Nothing, which compares as
                ' an empty string.
                Throw New Exception("Anno imposta " & annoImposta & " non gestito")

        End Select

    End Sub

End Class
