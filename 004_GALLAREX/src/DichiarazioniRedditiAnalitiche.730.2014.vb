' Builds one fixed-width record layout for the frontispiece data of a 730 return. A single method
' appends field descriptors to the shared collection Tracciato_RECORD_E_Frontespizio730, which
' lives elsewhere in the partial class. Each descriptor gives a field name, a value type, a
' starting character offset and a length. This method has to run before any code reads or writes
' that record by field name. Offsets are not fully contiguous: several ranges have no field, and
' the order in which fields are added does not always follow their position in the record.
Imports GenLib2
Imports Utility
Imports Common.FontManager
Imports System.Web

Partial Public Class DichiarazioniRedditiAnalitiche


    ''' <summary>
    ''' Only appends descriptors; the method itself does not clear the collection first. It does not
    ''' check names or offsets, so definitions are taken exactly as written here.
    ''' </summary>
    Public Sub InizializzaTracciato_E_Frontespizio7302014()

        ' Every Add below targets the same collection through the With block. Each InfoFieldV2
        ' gets a name, a type, a start offset and a length. The first field starts at offset 0, so
        ' offsets count from zero.
        With Tracciato_RECORD_E_Frontespizio730

            ' The opening fields are contiguous, each start being the previous start plus its
            ' length: 0+8 = 8, 8+3 = 11, 11+1 = 12 and 12+9 = 21.
            .Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8))
            .Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3))
            .Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1))
            .Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9))
            ' The start comes from a shared constant rather than a literal. The surrounding fields
            ' end at 21 and resume at 22, which leaves exactly one position for this one-character
            ' field.
            .Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1))
            ' Contiguous again after the record type: 22+8 = 30 and 30+25 = 55.
            .Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8))
            .Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25))
            ' The fifth argument False is passed only to fields whose names start with
            ' CodiceFiscale. These are 16 characters wide, or 11 for the CAF. What the argument
            ' changes is decided inside InfoFieldV2.
            .Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))
            ' Fields from 71 to 121 repeat earlier names with a 2 suffix. The suffix keeps each
            ' name distinct from its counterpart at offsets 11, 12, 30 and 55.
            .Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1))
            .Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9))
            .Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25))
            .Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))
            ' One-character flags are packed from 122 up to 133, one position each, except for the
            ' two-character field at 128.
            .Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 122, 1))
            .Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 123, 1))
            .Add(New InfoFieldV2("CasiParticolariAddizionaleRegionaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 124, 1))
            .Add(New InfoFieldV2("CasiParticolariAddizionaleRegionaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 125, 1))
            .Add(New InfoFieldV2("CasellaDichiarazioneCongiunta", InfoFieldV2.Tipo.Alfanumerico, 126, 1))
            .Add(New InfoFieldV2("RichiestaInformazioniAssistenza", InfoFieldV2.Tipo.Alfanumerico, 127, 1))
            ' Two characters wide, unlike the one-character flags on either side, so the next
            ' field starts at 128+2 = 130.
            .Add(New InfoFieldV2("SituazioniParticolari", InfoFieldV2.Tipo.Alfanumerico, 128, 2))
            .Add(New InfoFieldV2("SoggettoFiscalmenteCarico", InfoFieldV2.Tipo.Alfanumerico, 130, 1))
            .Add(New InfoFieldV2("CasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 131, 1))
            .Add(New InfoFieldV2("CasellaDichiarazioneRettificativa", InfoFieldV2.Tipo.Alfanumerico, 132, 1))
            .Add(New InfoFieldV2("NoSostituto", InfoFieldV2.Tipo.Alfanumerico, 133, 1))
            ' Two three-character numeric fields, at 134 to 136 and 137 to 139. Personal data
            ' follows from 140.
            .Add(New InfoFieldV2("NumeroModelloDichiarante", InfoFieldV2.Tipo.Numerico, 134, 3))
            .Add(New InfoFieldV2("NumeroModelloConiuge", InfoFieldV2.Tipo.Numerico, 137, 3))
            .Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 140, 24))
            .Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 164, 20))
            .Add(New InfoFieldV2("SessoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 184, 1))
            ' Date fields take their length from the constant RE_NUMERO_QUADRI instead of a
            ' literal. The next field starts ten positions later here (185 to 195), and the same
            ' ten-position step follows the dates at 320, 607, 742 and 1028. Changing that
            ' constant changes the length of all five dates at once, while the following offsets
            ' stay fixed.
            .Add(New InfoFieldV2("DataNascitaDichiarante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 185, RE_NUMERO_QUADRI))
            .Add(New InfoFieldV2("ComuneNascitaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 195, 40))
            .Add(New InfoFieldV2("ProvinciaNascitaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 235, 2))
            .Add(New InfoFieldV2("StatoCivileDichiarante", InfoFieldV2.Tipo.Numerico, 237, 1))
            .Add(New InfoFieldV2("DomicilioAttualeComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 238, 40))
            .Add(New InfoFieldV2("DomicilioAttualeProvincia", InfoFieldV2.Tipo.Alfanumerico, 278, 2))
            .Add(New InfoFieldV2("DomicilioAttualeCAP", InfoFieldV2.Tipo.Alfanumerico, 280, 5))
            .Add(New InfoFieldV2("DomicilioAttualeIndirizzoResidenza", InfoFieldV2.Tipo.Alfanumerico, 285, 35))
            .Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataAAAA_MM_GG, 320, RE_NUMERO_QUADRI))
            ' This field ends at 331 and the next starts at 405. No descriptor covers positions
            ' 331 to 404, so those 74 characters are never addressed by name.
            .Add(New InfoFieldV2("PrimaVoltaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 330, 1))
            ' The first domicile group holds comune 40, provincia 2 and a 4-character code, ending
            ' at 451. Positions 451 to 496 have no field before the second group at 497.
            .Add(New InfoFieldV2("Domicilio0101Comune", InfoFieldV2.Tipo.Alfanumerico, 405, 40))
            .Add(New InfoFieldV2("Domicilio0101Provincia", InfoFieldV2.Tipo.Alfanumerico, 445, 2))
            .Add(New InfoFieldV2("Domicilio0101CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 447, 4))
            .Add(New InfoFieldV2("Domicilio0101PComune", InfoFieldV2.Tipo.Alfanumerico, 497, 40))
            .Add(New InfoFieldV2("Domicilio0101PProvincia", InfoFieldV2.Tipo.Alfanumerico, 537, 2))
            .Add(New InfoFieldV2("Domicilio0101PCodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 539, 4))
            ' Contiguous with the preceding code, since 539+4 = 543.
            .Add(New InfoFieldV2("SoggettoFiscalmenteCarico2", InfoFieldV2.Tipo.Alfanumerico, 543, 1))
            .Add(New InfoFieldV2("CodiceFiscaleConiugeInArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 544, 16, False))
            .Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 560, 1))
            .Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleConiuge", InfoFieldV2.Tipo.Alfanumerico, 561, 1))
            ' The spouse block repeats the declarant block from 140 to 547 shifted by 422
            ' positions, with the same widths. For example, surname 140 becomes 562, birthplace
            ' 195 becomes 617, residence comune 238 becomes 660 and the date at 320 becomes 742.
            .Add(New InfoFieldV2("CognomeConiuge", InfoFieldV2.Tipo.Alfanumerico, 562, 24))
            .Add(New InfoFieldV2("NomeConiuge", InfoFieldV2.Tipo.Alfanumerico, 586, 20))
            .Add(New InfoFieldV2("SessoConiuge", InfoFieldV2.Tipo.Alfanumerico, 606, 1))
            .Add(New InfoFieldV2("DataNascitaConiuge", InfoFieldV2.Tipo.DataAAAA_MM_GG, 607, RE_NUMERO_QUADRI))
            .Add(New InfoFieldV2("ComuneNascitaConiuge", InfoFieldV2.Tipo.Alfanumerico, 617, 40))
            .Add(New InfoFieldV2("ProvinciaNascitaConiuge", InfoFieldV2.Tipo.Alfanumerico, 657, 2))
            .Add(New InfoFieldV2("StatoCivileConiuge", InfoFieldV2.Tipo.Alfanumerico, 659, 1))
            .Add(New InfoFieldV2("ComuneResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 660, 40))
            .Add(New InfoFieldV2("ProvinciaResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 700, 2))
            .Add(New InfoFieldV2("CapResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 702, 5))
            .Add(New InfoFieldV2("IndirizzoResidenzaConiuge", InfoFieldV2.Tipo.Alfanumerico, 707, 35))
            .Add(New InfoFieldV2("DataVariazioneResidenzaConiuge", InfoFieldV2.Tipo.DataAAAA_MM_GG, 742, RE_NUMERO_QUADRI))
            ' This is 330+422. As in the declarant block, no field is declared between 753 and
            ' 826.
            .Add(New InfoFieldV2("PrimaVoltaDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 752, 1))
            ' The domicile groups follow the same shift: 405+422 = 827 and 497+422 = 919, leaving
            ' 873 to 918 unmapped.
            .Add(New InfoFieldV2("ComuneDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 827, 40))
            .Add(New InfoFieldV2("ProvinciaDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 867, 2))
            .Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge0101", InfoFieldV2.Tipo.Alfanumerico, 869, 4))
            .Add(New InfoFieldV2("ComuneDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 919, 40))
            .Add(New InfoFieldV2("ProvinciaDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 959, 2))
            .Add(New InfoFieldV2("CodiceCatastaleDomicilioConiuge0101P", InfoFieldV2.Tipo.Alfanumerico, 961, 4))
            ' Representative data starts at 965, right after 961+4. Surname, name, sex, date,
            ' birthplace and residence use the same widths as for the declarant and spouse, but
            ' there are no domicile groups.
            .Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 965, 16, False))
            .Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 981, 1))
            .Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 982, 1))
            .Add(New InfoFieldV2("CognomeRappresentante", InfoFieldV2.Tipo.Alfanumerico, 983, 24))
            .Add(New InfoFieldV2("NomeRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1007, 20))
            .Add(New InfoFieldV2("SessoRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1027, 1))
            .Add(New InfoFieldV2("DataNascitaRapprentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1028, RE_NUMERO_QUADRI))
            .Add(New InfoFieldV2("ComuneNascitaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1038, 40))
            .Add(New InfoFieldV2("ProvinciaNascitaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1078, 2))
            .Add(New InfoFieldV2("ComuneResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1080, 40))
            .Add(New InfoFieldV2("ProvinciaResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1120, 2))
            .Add(New InfoFieldV2("CapResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1122, 5))
            .Add(New InfoFieldV2("IndirizzoResidenzaRapprentante", InfoFieldV2.Tipo.Alfanumerico, 1127, 35))
            ' The representative's address ends at 1127+35 = 1162. Positions 1162 to 1185 have no
            ' field before the signature flags at 1186, 1187 and 1188.
            .Add(New InfoFieldV2("FirmaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1186, 1))
            .Add(New InfoFieldV2("FirmaConiuge", InfoFieldV2.Tipo.Alfanumerico, 1187, 1))
            .Add(New InfoFieldV2("FirmaRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1188, 1))
            .Add(New InfoFieldV2("CasellaDichiaranteRichiestaInformazioniComunicazioni", InfoFieldV2.Tipo.Alfanumerico, 1189, 1))
            .Add(New InfoFieldV2("CasellaConiugeRichiestaInformazioniComunicazioni", InfoFieldV2.Tipo.Alfanumerico, 1190, 1))
            ' Declared as eight characters of alphanumeric text, not with the date type whose
            ' fields span ten positions.
            .Add(New InfoFieldV2("DataConsegnaRiportataMod7302", InfoFieldV2.Tipo.Alfanumerico, 1191, 8))
            .Add(New InfoFieldV2("CodiceFiscaleSostitutoAssistenzaFiscaleMod7302", InfoFieldV2.Tipo.Alfanumerico, 1199, 16, False))
            .Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 1215, 1))
            .Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 1216, 1))
            ' Eleven characters instead of sixteen, so it ends at 1228, where its two
            ' one-character flags follow.
            .Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1217, 11, False))
            .Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1228, 1))
            .Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1229, 1))
            .Add(New InfoFieldV2("FlagAssistenza", InfoFieldV2.Tipo.Alfanumerico, 1230, 1))
            ' The declarant's slots are three characters apart: a two-character code at
            ' 1231+3*(n-1), with its one-character status right after at 1233+3*(n-1). For
            ' example, slot 05 has its code at 1243 and its status at 1245. All eleven codes are
            ' added before the eleven statuses, so the list order differs from the position order.
            .Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1231, 2))
            .Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1234, 2))
            .Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1237, 2))
            .Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1240, 2))
            .Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1243, 2))
            .Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1246, 2))
            .Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1249, 2))
            .Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 1252, 2))
            .Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 1255, 2))
            .Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 1258, 2))
            .Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 1261, 2))
            ' The status for slot 11 sits at 1263, the last position before the spouse slots begin
            ' at 1264.
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1233, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1236, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1239, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1242, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1245, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1248, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1251, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1254, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1257, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1260, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1263, 1))
            ' The spouse has ten slots, not eleven, on the same three-character stride from 1264.
            ' Slot 10 has its code at 1291 and its status at 1293, so the group ends at 1294.
            .Add(New InfoFieldV2("QuadroDichiaratoConiuge01", InfoFieldV2.Tipo.Alfanumerico, 1264, 2))
            .Add(New InfoFieldV2("QuadroDichiaratoConiuge02", InfoFieldV2.Tipo.Alfanumerico, 1267, 2))
            .Add(New InfoFieldV2("QuadroDichiaratoConiuge03", InfoFieldV2.Tipo.Alfanumerico, 1270, 2))
            .Add(New InfoFieldV2("QuadroDichiaratoConiuge04", InfoFieldV2.Tipo.Alfanumerico, 1273, 2))
            .Add(New InfoFieldV2("QuadroDichiaratoConiuge05", InfoFieldV2.Tipo.Alfanumerico, 1276, 2))
            .Add(New InfoFieldV2("QuadroDichiaratoConiuge06", InfoFieldV2.Tipo.Alfanumerico, 1279, 2))
            .Add(New InfoFieldV2("QuadroDichiaratoConiuge07", InfoFieldV2.Tipo.Alfanumerico, 1282, 2))
            .Add(New InfoFieldV2("QuadroDichiaratoConiuge08", InfoFieldV2.Tipo.Alfanumerico, 1285, 2))
            .Add(New InfoFieldV2("QuadroDichiaratoConiuge09", InfoFieldV2.Tipo.Alfanumerico, 1288, 2))
            .Add(New InfoFieldV2("QuadroDichiaratoConiuge10", InfoFieldV2.Tipo.Alfanumerico, 1291, 2))
            ' As with the declarant's slots, the statuses are added only after all ten codes.
            .Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1266, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1269, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1272, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1275, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1278, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1281, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1284, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1287, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1290, 1))
            .Add(New InfoFieldV2("QuadroDichiaratoConiugeCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1293, 1))
            ' The 2 suffix on the flags separates them from the names already used at 1215 and
            ' 1216. The code field itself uses a different name from the one at 1199.
            .Add(New InfoFieldV2("CodiceFiscaleSostituto", InfoFieldV2.Tipo.Alfanumerico, 1294, 16, False))
            .Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSostituto2", InfoFieldV2.Tipo.Alfanumerico, 1310, 1))
            .Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSostituto2", InfoFieldV2.Tipo.Alfanumerico, 1311, 1))
            .Add(New InfoFieldV2("Casella730Dipendenti", InfoFieldV2.Tipo.Alfanumerico, 1312, 1))
            ' This ends at 1313+16 = 1329, where the one-character document fields begin.
            .Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 1313, 16, False))
            .Add(New InfoFieldV2("TipoDocumento", InfoFieldV2.Tipo.Alfanumerico, 1329, 1))
            .Add(New InfoFieldV2("StatoDocumento", InfoFieldV2.Tipo.Alfanumerico, 1330, 1))
            .Add(New InfoFieldV2("StatoDocumento36B", InfoFieldV2.Tipo.Alfanumerico, 1331, 1))
            .Add(New InfoFieldV2("StatoDocumento36T", InfoFieldV2.Tipo.Alfanumerico, 1332, 1))
            .Add(New InfoFieldV2("CodiceFiscaleProfessionistaAbilitato", InfoFieldV2.Tipo.Alfanumerico, 1333, 16, False))
            ' The last descriptor. The layout described here ends at 1349+1 = 1350 characters from
            ' the start of the record.
            .Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Alfanumerico, 1349, 1))

        End With

    End Sub

End Class
