' Builds the fixed record layouts for the Catasto class as twelve ordered lists of InfoField
' descriptors, one list per record kind, and stores them in the class's Tracciato_ fields. Each
' descriptor pairs a field name with an InfoField.Tipo value (Alfanumerico, Numerico or
' DataGGMMAAAA), a position index and several further settings. Nine lists start with the same
' six-field key that includes IdentificativoImmobile and TipoRecord. The Titolarita list and the
' two Soggetti lists instead share a key built on IdentificativoSoggetto and TipoSoggetto.
' InizializzaTracciato is the only method, and it must run before any code in the class reads
' these fields, because it is what assigns them.
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Text.Encoding

Partial Public Class Catasto

    ''' <summary>
    ''' Each list is created with New and then filled by Add, so every call discards the lists the
    ''' fields held before and rebuilds them completely; repeated calls never append duplicates. The
    ''' order of the Add calls is the order of the fields in each list. In every call in this method
    ''' the fourth argument is 0, the twelfth is "" and the thirteenth is True. Only the fifth
    ''' through eleventh arguments ever change, so the entries that depart from the common pattern
    ''' True, Nothing, True, False, 1, 1, Nothing are the ones worth reading closely.
    ''' </summary>
    Public Sub InizializzaTracciato()

        ' The TerrenoDati layout has 39 fields with indices 0 to 38. After the shared key it holds
        ' Foglio, Numero, Denominatore, Subalterno and Edificialita, followed by qualita/classe,
        ' area, flags, reddito values, two note blocks and the mutazione range.
        Tracciato_TerrenoDati = New List(Of InfoField)
        ' In every list the third argument counts up from 0 in step with the field's position in
        ' that list. For example, RedditoDominicaleEuro is the twenty-second Add here and carries
        ' 21. Inserting or removing a field therefore shifts the index of every later entry if
        ' that match is to hold.
        Tracciato_TerrenoDati.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' TipoRecord at index 5 ends the six-field key. The same key (CodiceAmministrativo,
        ' Sezione, IdentificativoImmobile, TipoImmobile, Progressivo, TipoRecord) opens each of
        ' the four Terreno lists and each of the five Fabbricati lists, always at indices 0 to 5.
        Tracciato_TerrenoDati.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' Foglio, Numero and Subalterno are typed Alfanumerico while Denominatore is Numerico. The
        ' group from Foglio to Edificialita sits at indices 6 to 10 here, but at 7 to 11 in
        ' Tracciato_FabbricatiIdentificativi, where SezioneUrbana comes first.
        Tracciato_TerrenoDati.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("Denominatore", InfoField.Tipo.Numerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 9, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("Edificialita", InfoField.Tipo.Alfanumerico, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' Qualita is Numerico while Classe is Alfanumerico. The same pairing appears again as
        ' PorzioneQualita and PorzioneClasse at indices 7 and 8 of Tracciato_TerrenoPorzioni.
        Tracciato_TerrenoDati.Add(New InfoField("Qualita", InfoField.Tipo.Numerico, 11, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("Classe", InfoField.Tipo.Alfanumerico, 12, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' The area is split into three Numerico fields, Ettari, Are and Centiare, at 13 to 15.
        ' Tracciato_TerrenoPorzioni repeats this three-part split at indices 9 to 11.
        Tracciato_TerrenoDati.Add(New InfoField("Ettari", InfoField.Tipo.Numerico, 13, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("Are", InfoField.Tipo.Numerico, 14, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("Centiare", InfoField.Tipo.Numerico, 15, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' The three Flag fields are Alfanumerico and sit side by side at indices 16 to 18.
        Tracciato_TerrenoDati.Add(New InfoField("FlagReddito", InfoField.Tipo.Alfanumerico, 16, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("FlagPorzione", InfoField.Tipo.Alfanumerico, 17, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("FlagDeduzioni", InfoField.Tipo.Alfanumerico, 18, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' The four reddito values come as a Lire pair (19 and 20) followed by a Euro pair (21 and
        ' 22), all Numerico, in the order dominicale then agrario within each pair.
        Tracciato_TerrenoDati.Add(New InfoField("RedditoDominicaleLire", InfoField.Tipo.Numerico, 19, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("RedditoAgrarioLire", InfoField.Tipo.Numerico, 20, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("RedditoDominicaleEuro", InfoField.Tipo.Numerico, 21, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("RedditoAgrarioEuro", InfoField.Tipo.Numerico, 22, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' Date fields use Tipo.DataGGMMAAAA and are the only entries in the file whose sixth
        ' argument is not Nothing. Every one of them passes a one-element array holding the same
        ' literal "01010001". Any new date field that should behave like the others needs that
        ' same argument.
        Tracciato_TerrenoDati.Add(New InfoField("DataEfficacia1", InfoField.Tipo.DataGGMMAAAA, 23, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("DataRegistrazioneAtti1", InfoField.Tipo.DataGGMMAAAA, 24, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("TipoNota1", InfoField.Tipo.Alfanumerico, 25, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("NumeroNota1", InfoField.Tipo.Alfanumerico, 26, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("ProgressivoNota1", InfoField.Tipo.Alfanumerico, 27, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("AnnoNota1", InfoField.Tipo.Numerico, 28, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' The second note block, at indices 29 to 34, mirrors the first block at 23 to 28 field
        ' for field, with the suffix 2 in place of 1 and an offset of six.
        Tracciato_TerrenoDati.Add(New InfoField("DataEfficacia2", InfoField.Tipo.DataGGMMAAAA, 29, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("DataRegistrazioneAtti2", InfoField.Tipo.DataGGMMAAAA, 30, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("TipoNota2", InfoField.Tipo.Alfanumerico, 31, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("NumeroNota2", InfoField.Tipo.Alfanumerico, 32, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("ProgressivoNota2", InfoField.Tipo.Alfanumerico, 33, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("AnnoNota2", InfoField.Tipo.Numerico, 34, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' Partita and Annotazione are Alfanumerico. The two IdentificativoMutazione fields that
        ' close the layout are Numerico, at 37 and 38.
        Tracciato_TerrenoDati.Add(New InfoField("Partita", InfoField.Tipo.Alfanumerico, 35, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("Annotazione", InfoField.Tipo.Alfanumerico, 36, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("IdentificativoMutazioneIniziale", InfoField.Tipo.Numerico, 37, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDati.Add(New InfoField("IdentificativoMutazioneFinale", InfoField.Tipo.Numerico, 38, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        ' The TerrenoDeduzioni layout has seven fields: the shared key plus SimboloDeduzione at
        ' index 6.
        Tracciato_TerrenoDeduzioni = New List(Of InfoField)
        Tracciato_TerrenoDeduzioni.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDeduzioni.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDeduzioni.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDeduzioni.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDeduzioni.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoDeduzioni.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' SimboloDeduzione is one of only three fields in the file that pass True as the eighth
        ' argument, and it pairs that with 1 and 7 in the ninth and tenth arguments instead of the
        ' usual 1 and 1. The other two are CodiceRiserva in Tracciato_TerrenoRiserve (2 and 30)
        ' and PorzioneIndentificativo (6 and 20).
        Tracciato_TerrenoDeduzioni.Add(New InfoField("SimboloDeduzione", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, True, 1, 7, Nothing, "", True))


        ' The TerrenoRiserve layout has eight fields: the shared key, then CodiceRiserva and
        ' PartitaIscrizioneRiserva at indices 6 and 7.
        Tracciato_TerrenoRiserve = New List(Of InfoField)
        Tracciato_TerrenoRiserve.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoRiserve.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoRiserve.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoRiserve.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoRiserve.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoRiserve.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' Here CodiceRiserva uses True with 2 and 30. The field of the same name in
        ' Tracciato_FabbricatiRecordRiserve uses False with 1 and 1. The two riserve layouts match
        ' in names and positions but not in these settings.
        Tracciato_TerrenoRiserve.Add(New InfoField("CodiceRiserva", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, True, 2, 30, Nothing, "", True))
        Tracciato_TerrenoRiserve.Add(New InfoField("PartitaIscrizioneRiserva", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))


        ' The TerrenoPorzioni layout has twelve fields: the shared key, an identifier at 6, then
        ' qualita, classe and the three-part area at 7 to 11.
        Tracciato_TerrenoPorzioni = New List(Of InfoField)
        Tracciato_TerrenoPorzioni.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoPorzioni.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoPorzioni.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoPorzioni.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoPorzioni.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoPorzioni.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' PorzioneIndentificativo is the third field that uses True as the eighth argument, with 6
        ' and 20 as the following pair.
        Tracciato_TerrenoPorzioni.Add(New InfoField("PorzioneIndentificativo", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, True, 6, 20, Nothing, "", True))
        Tracciato_TerrenoPorzioni.Add(New InfoField("PorzioneQualita", InfoField.Tipo.Numerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoPorzioni.Add(New InfoField("PorzioneClasse", InfoField.Tipo.Alfanumerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' The three Porzione area fields keep the Ettari, Are, Centiare order and Numerico type of
        ' TerrenoDati indices 13 to 15, shifted here to 9 to 11.
        Tracciato_TerrenoPorzioni.Add(New InfoField("PortzioneEttari", InfoField.Tipo.Numerico, 9, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoPorzioni.Add(New InfoField("PorzioneAre", InfoField.Tipo.Numerico, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_TerrenoPorzioni.Add(New InfoField("PorzioneCentiare", InfoField.Tipo.Numerico, 11, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))


        ' The FabbricatiDati layout also has 39 fields, 0 to 38, but it carries no Foglio/Numero
        ' group. Because of that, its shared tail from DataEfficacia1 to
        ' IdentificativoMutazioneFinale sits one index lower than in TerrenoDati (22 to 37 against
        ' 23 to 38), and ProtocolloNotifica takes the last slot at 38.
        Tracciato_FabbricatiDati = New List(Of InfoField)
        Tracciato_FabbricatiDati.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' Zona, Categoria and Classe at 6 to 8 are all Alfanumerico.
        Tracciato_FabbricatiDati.Add(New InfoField("Zona", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Categoria", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Classe", InfoField.Tipo.Alfanumerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' Consistenza and Superficie are Numerico. RenditaLire and RenditaEuro follow at 11 and 12
        ' as a single Lire/Euro pair, where TerrenoDati has two such pairs.
        Tracciato_FabbricatiDati.Add(New InfoField("Consistenza", InfoField.Tipo.Numerico, 9, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Superficie", InfoField.Tipo.Numerico, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("RenditaLire", InfoField.Tipo.Numerico, 11, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("RenditaEuro", InfoField.Tipo.Numerico, 12, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' Lotto, Edificio and Scala at 13 to 15 are followed by two Interno slots and four Piano
        ' slots, and all of these fields are Alfanumerico.
        Tracciato_FabbricatiDati.Add(New InfoField("Lotto", InfoField.Tipo.Alfanumerico, 13, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Edificio", InfoField.Tipo.Alfanumerico, 14, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Scala", InfoField.Tipo.Alfanumerico, 15, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Interno1", InfoField.Tipo.Alfanumerico, 16, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Interno2", InfoField.Tipo.Alfanumerico, 17, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Piano1", InfoField.Tipo.Alfanumerico, 18, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Piano2", InfoField.Tipo.Alfanumerico, 19, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Piano3", InfoField.Tipo.Alfanumerico, 20, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Piano4", InfoField.Tipo.Alfanumerico, 21, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' The date and note blocks from here to AnnoNota2 keep the same internal order as in
        ' TerrenoDati: DataEfficacia, DataRegistrazioneAtti, TipoNota, NumeroNota,
        ' ProgressivoNota, AnnoNota. Both dates carry the shared "01010001" array.
        Tracciato_FabbricatiDati.Add(New InfoField("DataEfficacia1", InfoField.Tipo.DataGGMMAAAA, 22, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("DataRegistrazioneAtti1", InfoField.Tipo.DataGGMMAAAA, 23, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("TipoNota1", InfoField.Tipo.Alfanumerico, 24, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("NumeroNota1", InfoField.Tipo.Alfanumerico, 25, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("ProgressivoNota1", InfoField.Tipo.Alfanumerico, 26, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("AnnoNota1", InfoField.Tipo.Numerico, 27, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' The second block at 28 to 33 is the first block at 22 to 27 shifted by six, matching the
        ' offset used in TerrenoDati.
        Tracciato_FabbricatiDati.Add(New InfoField("DataEfficacia2", InfoField.Tipo.DataGGMMAAAA, 28, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("DataRegistrazioneAtti2", InfoField.Tipo.DataGGMMAAAA, 29, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("TipoNota2", InfoField.Tipo.Alfanumerico, 30, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("NumeroNota2", InfoField.Tipo.Alfanumerico, 31, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("ProgressivoNota2", InfoField.Tipo.Alfanumerico, 32, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("AnnoNota2", InfoField.Tipo.Numerico, 33, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Partita", InfoField.Tipo.Alfanumerico, 34, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("Annotazione", InfoField.Tipo.Alfanumerico, 35, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("IdentificativoMutazioneIniziale", InfoField.Tipo.Numerico, 36, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiDati.Add(New InfoField("IdentificativoMutazioneFinale", InfoField.Tipo.Numerico, 37, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' ProtocolloNotifica exists only in this layout and is the reason it reaches 39 entries
        ' despite lacking the Foglio/Numero group.
        Tracciato_FabbricatiDati.Add(New InfoField("ProtocolloNotifica", InfoField.Tipo.Alfanumerico, 38, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        ' The FabbricatiIdentificativi layout has twelve fields. SezioneUrbana at 6 pushes Foglio,
        ' Numero, Denominatore, Subalterno and Edificialita to 7 to 11, with the same types they
        ' have in TerrenoDati.
        Tracciato_FabbricatiIdentificativi = New List(Of InfoField)
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("SezioneUrbana", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("Denominatore", InfoField.Tipo.Numerico, 9, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIdentificativi.Add(New InfoField("Edificialita", InfoField.Tipo.Alfanumerico, 11, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        ' The FabbricatiIndirizzi layout has eleven fields. After the shared key it holds
        ' Toponimo, Indirizzo and three Civico slots at 6 to 10.
        Tracciato_FabbricatiIndirizzi = New List(Of InfoField)
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' Toponimo is typed Numerico, while Indirizzo and the three Civico fields are
        ' Alfanumerico.
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("Toponimo", InfoField.Tipo.Numerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("Civico1", InfoField.Tipo.Alfanumerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("Civico2", InfoField.Tipo.Alfanumerico, 9, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiIndirizzi.Add(New InfoField("Civico3", InfoField.Tipo.Alfanumerico, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        ' The FabbricatiUtilitaComuni layout repeats indices 0 to 10 of
        ' Tracciato_FabbricatiIdentificativi with identical names and types, but ends at
        ' Subalterno without Edificialita, giving eleven fields.
        Tracciato_FabbricatiUtilitaComuni = New List(Of InfoField)
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("SezioneUrbana", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("Denominatore", InfoField.Tipo.Numerico, 9, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiUtilitaComuni.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        ' The FabbricatiRecordRiserve layout has eight fields with the same names and indices as
        ' Tracciato_TerrenoRiserve. Every entry uses the default False, 1, 1 settings, including
        ' CodiceRiserva.
        Tracciato_FabbricatiRecordRiserve = New List(Of InfoField)
        Tracciato_FabbricatiRecordRiserve.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiRecordRiserve.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiRecordRiserve.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiRecordRiserve.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiRecordRiserve.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiRecordRiserve.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiRecordRiserve.Add(New InfoField("CodiceRiserva", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_FabbricatiRecordRiserve.Add(New InfoField("PartitaIscrizioneRiserva", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        ' The Titolarita layout has 28 fields, 0 to 27, and a different key from the immobile
        ' lists. IdentificativoSoggetto and TipoSoggetto take indices 2 and 3,
        ' IdentificativoImmobile and TipoImmobile move to 4 and 5, and there is no Progressivo or
        ' TipoRecord.
        Tracciato_Titolarita = New List(Of InfoField)
        Tracciato_Titolarita.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("IdentificativoSoggetto", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("TipoSoggetto", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("TipoImmobile", InfoField.Tipo.Alfanumerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' CodiceDiritto is the only field in the file with False as the seventh argument and the
        ' only one whose eleventh argument is an array, {" ", "W"}. The first element is a single
        ' space, not an empty string.
        Tracciato_Titolarita.Add(New InfoField("CodiceDiritto", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, False, False, 1, 1, New String() {" ", "W"}, "", True))
        Tracciato_Titolarita.Add(New InfoField("TitoloNonCodificato", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' QuotaNumeratore and QuotaDenominatore are stored as two separate Numerico fields at 8
        ' and 9. SoggettoRiferimento at 11 is also Numerico.
        Tracciato_Titolarita.Add(New InfoField("QuotaNumeratore", InfoField.Tipo.Numerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("QuotaDenominatore", InfoField.Tipo.Numerico, 9, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("Regime", InfoField.Tipo.Alfanumerico, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("SoggettoRiferimento", InfoField.Tipo.Numerico, 11, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' The note block here is ordered differently from the Dati layouts. DataValidita1 at 12 is
        ' followed by the four note fields at 13 to 16, and DataRegistrazioneAtti1 comes after
        ' AnnoNota1 at 17. In the Dati layouts the registration date directly follows the first
        ' date, so copying positions between the two layouts does not line up.
        Tracciato_Titolarita.Add(New InfoField("DataValidita1", InfoField.Tipo.DataGGMMAAAA, 12, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("TipoNota1", InfoField.Tipo.Alfanumerico, 13, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("NumeroNota1", InfoField.Tipo.Alfanumerico, 14, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("ProgressivoNota1", InfoField.Tipo.Alfanumerico, 15, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("AnnoNota1", InfoField.Tipo.Numerico, 16, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("DataRegistrazioneAtti1", InfoField.Tipo.DataGGMMAAAA, 17, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        ' Partita at 18 sits between the two note blocks rather than after both, as it does in the
        ' Dati layouts.
        Tracciato_Titolarita.Add(New InfoField("Partita", InfoField.Tipo.Alfanumerico, 18, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' The second block at 19 to 24 repeats the first block at 12 to 17 in the same order,
        ' offset by seven. Both of its dates carry the shared "01010001" array.
        Tracciato_Titolarita.Add(New InfoField("DataValidita2", InfoField.Tipo.DataGGMMAAAA, 19, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("TipoNota2", InfoField.Tipo.Alfanumerico, 20, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("NumeroNota2", InfoField.Tipo.Alfanumerico, 21, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("ProgressivoNota2", InfoField.Tipo.Alfanumerico, 22, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("AnnoNota2", InfoField.Tipo.Numerico, 23, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("DataRegistrazioneAtti2", InfoField.Tipo.DataGGMMAAAA, 24, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("IdentificativoMutazioneIniziale", InfoField.Tipo.Numerico, 25, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_Titolarita.Add(New InfoField("IdentificativoMutazioneFinale", InfoField.Tipo.Numerico, 26, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' IdentificativoTitolarita is the last entry, at 27, and comes after the mutazione pair.
        Tracciato_Titolarita.Add(New InfoField("IdentificativoTitolarita", InfoField.Tipo.Numerico, 27, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        ' The SoggettiPF layout has eleven fields, 0 to 10. It shares its first four
        ' (CodiceAmministrativo, Sezione, IdentificativoSoggetto, TipoSoggetto) with
        ' Tracciato_Titolarita and Tracciato_SoggettiPG.
        Tracciato_SoggettiPF = New List(Of InfoField)
        Tracciato_SoggettiPF.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPF.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPF.Add(New InfoField("IdentificativoSoggetto", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPF.Add(New InfoField("TipoSoggetto", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPF.Add(New InfoField("Cognome", InfoField.Tipo.Alfanumerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPF.Add(New InfoField("Nome", InfoField.Tipo.Alfanumerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPF.Add(New InfoField("Sesso", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' DataNascita is the only date field among the Soggetti layouts and passes the same
        ' "01010001" array as every other date field.
        Tracciato_SoggettiPF.Add(New InfoField("DataNascita", InfoField.Tipo.DataGGMMAAAA, 7, 0, True, New String() {"01010001"}, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPF.Add(New InfoField("LuogoNascita", InfoField.Tipo.Alfanumerico, 8, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' CodiceFiscale is one of only two fields in the file with False as the fifth argument;
        ' every other entry passes True. The other is the CodiceFiscale of Tracciato_SoggettiPG.
        Tracciato_SoggettiPF.Add(New InfoField("CodiceFiscale", InfoField.Tipo.Alfanumerico, 9, 0, False, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPF.Add(New InfoField("IndicazioniSupplementari", InfoField.Tipo.Alfanumerico, 10, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))

        ' The SoggettiPG layout has seven fields: the four-field soggetto key, then Denominazione,
        ' Sede and CodiceFiscale at 4 to 6.
        Tracciato_SoggettiPG = New List(Of InfoField)
        Tracciato_SoggettiPG.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPG.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPG.Add(New InfoField("IdentificativoSoggetto", InfoField.Tipo.Numerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPG.Add(New InfoField("TipoSoggetto", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPG.Add(New InfoField("Denominazione", InfoField.Tipo.Alfanumerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        Tracciato_SoggettiPG.Add(New InfoField("Sede", InfoField.Tipo.Alfanumerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "", True))
        ' CodiceFiscale uses the same False fifth argument as in Tracciato_SoggettiPF, but it sits
        ' at index 6 here rather than 9. Any code that reaches it by position has to tell the two
        ' layouts apart.
        Tracciato_SoggettiPG.Add(New InfoField("CodiceFiscale", InfoField.Tipo.Alfanumerico, 6, 0, False, Nothing, True, False, 1, 1, Nothing, "", True))

    End Sub


End Class
