' Describes the fixed-width layout of the IRAP frontispiece record (record H) as an ordered list
' of InfoFieldV2 descriptors appended to the class's Tracciato_RECORD_H_FrontespizioIRAP
' collection. Each descriptor carries a field name, a value kind (alphanumeric, numeric or a
' GGMMAAAA date), a start offset counted from 0, a length in characters and a Boolean flag. The
' collection is declared in another part of the partial class and holds this layout only after the
' initializer below has run. The method only appends and never clears the collection.
Imports System.Data.SqlClient

Partial Public Class DichiarazioniRedditiAnalitiche


#Region "Tracciato_CodiceFiscale"


#Region "RECORD_H IRAP FRONTESPIZIO"

    ''' <summary>
    ''' Builds the record H layout field by field with literal offsets that chain. Each field
    ''' normally starts where the previous one ends. For example, CodiceFornitura spans 0–7 (start
    ''' 0, length 8), so ProgressivoFornitura starts at 8 and spans 8–10, and TipoModello starts at
    ''' 11. Nothing here computes offsets, so changing a length means shifting every later offset by
    ''' hand.
    ''' </summary>
    Public Sub InizializzaTracciato_H_FrontespizioIRAP2012()


        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True))

        ' ProgressivoDichiarazione spans 12–20 (12 + 9 = 21), and ProgressivoInteroDichiarazione
        ' starts at 22. That leaves exactly position 21 for the one-character field whose offset
        ' comes from a constant.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True))

        ' The offset comes from INDICE_CARETTERE_ID_TRACCIATO rather than a literal. The
        ' neighbouring fields leave only position 21 free, so the layout stays gap-free only while
        ' that constant equals 21.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True))

        ' The last argument is False here and on every field whose name starts with CodiceFiscale
        ' or CodiceFsicale, as well as on NACodiceFiscaleProfessionista. Every other field in this
        ' layout passes True.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))

        ' This second group repeats the shapes of TipoModello, ProgressivoDichiarazione,
        ' IdentificativoTelematicoDichiarazione and CodiceFiscaleDichiarante. It starts right
        ' after the first fiscal code ends (55 + 16 = 71) and runs through 121 (106 + 16 = 122,
        ' where CodiceRegione begins).
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleDichiarante2", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceRegione", InfoFieldV2.Tipo.Alfanumerico, 122, 2, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("RegioneProvinciaAutonoma", InfoFieldV2.Tipo.Alfanumerico, 124, 30, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 154, 16, False))

        ' The four flags at 170–173 are one-character Alfanumerico fields. The two fields that
        ' follow are one-character Numerico fields, so their kinds differ even though their widths
        ' match.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Alfanumerico, 170, 1, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 171, 1, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagCasellaIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 172, 1, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagCasellaIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 173, 1, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DichiarazioneUnico", InfoFieldV2.Tipo.Numerico, 174, 1, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Numerico, 175, 1, True))

        ' The person-name fields (24 and 20 characters) and the 60-character company name sit side
        ' by side at 176–279. All three are always part of the layout, whatever kind of declarant
        ' fills them.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CognomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 176, 24, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NomeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 200, 20, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DenominazioneRagioneSocialeDichiarante", InfoFieldV2.Tipo.Alfanumerico, 220, 60, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 280, 12, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 292, 12, True))

        ' At 100 characters (304–403), the e-mail field is the widest in the record.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 304, 100, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 404, 40, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 444, 2, True))

        ' A DataGGMMAAAA field takes 8 characters, two each for day and month and four for the
        ' year. Here that gives positions 446–453.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataGGMMAAAA, 446, 8, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 454, 1, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 455, 40, True))

        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleProvinciaResidenza", InfoFieldV2.Tipo.Alfanumerico, 495, 2, True))
        ' The residence block runs without gaps: province 495–496, CAP 497–501, street 502–536 and
        ' municipality code 537–540. The change date follows at 541–548.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleCapResidenza", InfoFieldV2.Tipo.Alfanumerico, 497, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleFrazioneViaResidenza", InfoFieldV2.Tipo.Alfanumerico, 502, 35, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DomicilioFiscaleCodiceComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 537, 4, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataGGMMAAAA, 541, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("StatoEsteroResidenza", InfoFieldV2.Tipo.Alfanumerico, 549, 24, True))
        ' The foreign country code is Numerico with 3 characters (573–575). The foreign tax
        ' identifier then fills 576–599, which ends right where DataVariazioneSedeLegale begins.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodicePaeseEstero", InfoFieldV2.Tipo.Numerico, 573, 3, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceIdentificazioneFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 576, 24, True))
        ' This change date is declared Alfanumerico with 6 characters, not with the 8-character
        ' DataGGMMAAAA kind used by most dates here. DataVariazioneDomicilioFiscale at 692 is
        ' declared the same way.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataVariazioneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 600, 6, True))

        ' The registered-office block covers 606–691 in this order: municipality 40, province 2,
        ' address 35, CAP 5, municipality code 4. Here the address comes before the CAP, unlike
        ' the residence block above.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 606, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 646, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 648, 35, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 683, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 688, 4, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataVariazioneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 692, 6, True))
        ' The fiscal-domicile block covers 698–783 in this order: municipality, province, CAP,
        ' municipality code and finally the address (749–783). The three address blocks in this
        ' record therefore each use a different field order and cannot be copied from one another
        ' without reordering.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 698, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 738, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 740, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 745, 4, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 749, 35, True))

        ' The four dates run back to back, 784–815, in steps of 8.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataApprovazioneBilancioRendiconto", InfoFieldV2.Tipo.DataGGMMAAAA, 784, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataTermineLegaleStatuario", InfoFieldV2.Tipo.DataGGMMAAAA, 792, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataGGMMAAAA, 800, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataGGMMAAAA, 808, 8, True))
        ' These three fields are Numerico but of different widths: 816 takes 1 character, 817–818
        ' take 2, and 819 takes 1.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Stato", InfoFieldV2.Tipo.Numerico, 816, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NaturaGiuridica", InfoFieldV2.Tipo.Numerico, 817, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 819, 1, True))
        ' A personal fiscal code takes 16 characters, while the company code takes 11 (836 + 11 =
        ' 847, where CodiceCaricaRappresentante begins). CodiceFsicaleCAF further down uses the
        ' same 11-character width.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleDichiarante3", InfoFieldV2.Tipo.Alfanumerico, 820, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 836, 11, False))
        ' The representative block runs from 847 to 1045. It holds the role code, the date, name,
        ' sex, birth data, registry residence and phone, with each field starting where the
        ' previous one ends.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 847, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataCarica", InfoFieldV2.Tipo.DataGGMMAAAA, 849, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 857, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 881, 20, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Sesso2", InfoFieldV2.Tipo.Alfanumerico, 901, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataNascita2", InfoFieldV2.Tipo.DataGGMMAAAA, 902, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneNascita2", InfoFieldV2.Tipo.Alfanumerico, 910, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaNascita2", InfoFieldV2.Tipo.Alfanumerico, 950, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ComuneResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 952, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ProvinciaResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 992, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CapResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 994, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("IndirizzoResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 999, 35, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroTelefonico2", InfoFieldV2.Tipo.Alfanumerico, 1034, 12, True))
        ' The two procedure dates fill 1046–1061. They are followed by two one-character boxes at
        ' 1062 and 1063.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataInizioProcedura", InfoFieldV2.Tipo.DataGGMMAAAA, 1046, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataFineProcedura", InfoFieldV2.Tipo.DataGGMMAAAA, 1054, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaProceduraNonTerminata", InfoFieldV2.Tipo.Alfanumerico, 1062, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1063, 1, True))
        ' Each signer takes 18 characters: Soggetto (1), a fiscal code (16) and Firma (1). Five
        ' signers run from 1064 to 1064 + 5 × 18 = 1154, which is where InvioAvvisoIntermediario
        ' sits. Adding or removing a signer shifts every later offset by 18.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto", InfoFieldV2.Tipo.Numerico, 1064, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1065, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma", InfoFieldV2.Tipo.Alfanumerico, 1081, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto2", InfoFieldV2.Tipo.Numerico, 1082, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 1083, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma2", InfoFieldV2.Tipo.Alfanumerico, 1099, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto3", InfoFieldV2.Tipo.Numerico, 1100, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione3", InfoFieldV2.Tipo.Alfanumerico, 1101, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma3", InfoFieldV2.Tipo.Alfanumerico, 1117, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto4", InfoFieldV2.Tipo.Numerico, 1118, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione4", InfoFieldV2.Tipo.Alfanumerico, 1119, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma4", InfoFieldV2.Tipo.Alfanumerico, 1135, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Soggetto5", InfoFieldV2.Tipo.Numerico, 1136, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleFirmaDichiarazione5", InfoFieldV2.Tipo.Alfanumerico, 1137, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("Firma5", InfoFieldV2.Tipo.Alfanumerico, 1153, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("InvioAvvisoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1154, 1, True))
        ' The seven declared-section codes take 2 characters each, starting at 1155. They end at
        ' 1155 + 7 × 2 = 1169, where the first QuadroCompilato field starts.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1155, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1157, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1159, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1161, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1163, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1165, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1167, 2, True))
        ' The compiled-section codes step by 3 while being only 2 characters long. Entry n starts
        ' at 1169 + 3(n − 1), so n = 4 gives 1178–1179, and the third character of each step is
        ' left for the matching state field.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato01", InfoFieldV2.Tipo.Alfanumerico, 1169, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato02", InfoFieldV2.Tipo.Alfanumerico, 1172, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato03", InfoFieldV2.Tipo.Alfanumerico, 1175, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato04", InfoFieldV2.Tipo.Alfanumerico, 1178, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato05", InfoFieldV2.Tipo.Alfanumerico, 1181, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato06", InfoFieldV2.Tipo.Alfanumerico, 1184, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilato07", InfoFieldV2.Tipo.Alfanumerico, 1187, 2, True))
        ' These one-character fields fill the gaps left above. The state for entry n sits at 1171
        ' + 3(n − 1), for example 1180 for n = 4 and 1189 for n = 7. As a result, the collection
        ' is not in offset order: these entries come after QuadroCompilato07 in the list even
        ' though they sit between its neighbours in the record.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1171, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1174, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1177, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1180, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1183, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1186, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("QuadroCompilatoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1189, 1, True))
        ' The intermediary block starts at 1190, right after the last state field. It runs as
        ' fiscal code 16, register number 5 (Numerico), commitment 1, notice 1, date 8 and
        ' signature 1, ending at 1221.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1190, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1206, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("ImpegnoTrasmettereDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1211, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1212, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("DataImpegno", InfoFieldV2.Tipo.DataGGMMAAAA, 1213, 8, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1221, 1, True))
        ' The CAF and professional fields continue at 1222 without gaps: a 16-character fiscal
        ' code, the 11-character CAF code (1238–1248), the professional's 16-character code
        ' (1249–1264), and then two one-character boxes at 1265 and 1266.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFsicaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1222, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFsicaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1238, 11, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1249, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1265, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("FlagConfermaCodiceFiscaleFunzionarioDelegatoNonAnagrafe", InfoFieldV2.Tipo.Alfanumerico, 1266, 1, True))
        ' The NA block runs contiguously from 1267 through the address, which ends at 1393 + 35 =
        ' 1428.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1267, 16, False))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACognome", InfoFieldV2.Tipo.Alfanumerico, 1283, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NANome", InfoFieldV2.Tipo.Alfanumerico, 1307, 20, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAComune", InfoFieldV2.Tipo.Alfanumerico, 1327, 40, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAProvincia", InfoFieldV2.Tipo.Alfanumerico, 1367, 2, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACodiceComune", InfoFieldV2.Tipo.Alfanumerico, 1369, 4, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACap", InfoFieldV2.Tipo.Alfanumerico, 1373, 5, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NATipologia", InfoFieldV2.Tipo.Alfanumerico, 1378, 15, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 1393, 35, True))
        ' The length comes from the constant RE_NUMERO_QUADRI rather than a literal. NAFrazione
        ' starts 10 positions later, at 1438, so the block stays contiguous only while that
        ' constant equals 10.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACivico", InfoFieldV2.Tipo.Alfanumerico, 1428, RE_NUMERO_QUADRI, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAFrazione", InfoFieldV2.Tipo.Alfanumerico, 1438, 35, True))
        ' The foreign-residence fields chain as 24, 3, 24, 24 and 35 characters from 1473. They
        ' end at 1548 + 35 = 1583.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAStatoEsteroResidenza", InfoFieldV2.Tipo.Alfanumerico, 1473, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NACodiceStatoEstero", InfoFieldV2.Tipo.Alfanumerico, 1497, 3, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAStatoFederato", InfoFieldV2.Tipo.Alfanumerico, 1500, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NALocalitaResidenza", InfoFieldV2.Tipo.Alfanumerico, 1524, 24, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("NAIndirizzoEstero", InfoFieldV2.Tipo.Alfanumerico, 1548, 35, True))
        ' StatoDichiarazione starts at 1586, three positions after NAIndirizzoEstero ends at 1583.
        ' Positions 1583–1585 are therefore not described by any field in this layout.
        ' StatoDichiarazione36B follows at 1587 and is the last field appended.
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1586, 1, True))
        Tracciato_RECORD_H_FrontespizioIRAP.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1587, 1, True))


    End Sub

#End Region



#End Region


End Class
