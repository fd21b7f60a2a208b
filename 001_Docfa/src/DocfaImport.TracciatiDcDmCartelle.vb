' Fills the field-layout lists of the import class. Each InizializzaTracciato method clears one
' Tracciato list and refills it with InfoField entries. Each entry gives a field name, a type
' (alphanumeric, numeric or a GGMMAAAA date), a numeric position argument and three further
' arguments. The position argument, not the order of the Add calls, ties a name to a slot: the DC,
' DM and SC data layouts add fIDDocfa at slot 3 before slots 0 to 2. Two shared constants supply
' slots 10 and 11 in two layouts, and the file also declares a message callback signature and two
' integer-backed enums.
Imports Docfa.Dichiarazioni
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO
Imports OrmFormazione

Partial Public Class DocfaImport

#Region "Traccati"

    ''' <summary>
    ''' Value 10 is the position of RenditaEuro in the DC data layout and of CategoriaImmobile in
    ''' the planimetry-folder layout. In both lists the neighbouring fields sit at literal slots 9
    ''' and 12, so editing this value moves only those two fields and can leave a gap or a clash.
    ''' </summary>
    Public Const TRACCIATO_IMPORT_CARTELLE_IMMOBILI As Integer = 10
    ''' <summary>
    ''' Value 11 likewise fixes PartitaSpeciale in the DC data layout and NumeroSceda in the
    ''' planimetry-folder layout, just before the literal slot 12 in each list.
    ''' </summary>
    Public Const TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI As Integer = 11


    ''' <summary>
    ''' Three-field layout at positions 0 to 2. Clearing first means that calling any of these
    ''' methods again rebuilds its list instead of appending a second copy of each field.
    ''' </summary>
    Public Sub InizializzaTracciato_DC_LIS()
        Tracciato_DC_LIS.Clear()
        Tracciato_DC_LIS.Add(New InfoField("CodiceCatastale", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_DC_LIS.Add(New InfoField("DataEstrazione", InfoField.Tipo.DataGGMMAAAA, 1, 0, True, -1))
        Tracciato_DC_LIS.Add(New InfoField("NumeroUiuEstratte", InfoField.Tipo.Numerico, 2, 0, True, -1))

    End Sub

    ''' <summary>
    ''' Largest layout, with 34 fields at positions 0 to 33, and numeric types only for Consistenza,
    ''' Superficie, RenditaEuro and Denominatore.
    ''' </summary>
    Public Sub InizializzaTracciato_DC_DAT()
        Tracciato_DC_DAT.Clear()
        ' List index and position differ for the first four entries: list index 0 holds position
        ' 3, and list indices 1 to 3 hold positions 0 to 2. From DataRegistrazione on, index and
        ' position agree again.
        Tracciato_DC_DAT.Add(New InfoField("fIDDocfa", InfoField.Tipo.Alfanumerico, 3, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Alfanumerico, 2, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("DataRegistrazione", InfoField.Tipo.DataGGMMAAAA, 4, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Zona", InfoField.Tipo.Alfanumerico, 5, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Categoria", InfoField.Tipo.Alfanumerico, 6, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Classe", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Consistenza", InfoField.Tipo.Numerico, 8, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Superficie", InfoField.Tipo.Numerico, 9, 0, True, -1))
        ' RenditaEuro and the next field take their positions from the shared constants (10 and
        ' 11), while every other position here is a literal.
        Tracciato_DC_DAT.Add(New InfoField("RenditaEuro", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IMMOBILI, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("PartitaSpeciale", InfoField.Tipo.Alfanumerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Lotto", InfoField.Tipo.Alfanumerico, 12, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Edificio", InfoField.Tipo.Alfanumerico, 13, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Scala", InfoField.Tipo.Alfanumerico, 14, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Interno1", InfoField.Tipo.Alfanumerico, 15, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Interno2", InfoField.Tipo.Alfanumerico, 16, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Piano1", InfoField.Tipo.Alfanumerico, 17, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Piano2", InfoField.Tipo.Alfanumerico, 18, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Piano3", InfoField.Tipo.Alfanumerico, 19, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Piano4", InfoField.Tipo.Alfanumerico, 20, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("SezioneUrbana", InfoField.Tipo.Alfanumerico, 21, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 22, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 23, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Denominatore", InfoField.Tipo.Numerico, 24, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 25, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Edificialita", InfoField.Tipo.Alfanumerico, 26, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("PresenzaGraffati", InfoField.Tipo.Alfanumerico, 27, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Toponimo", InfoField.Tipo.Alfanumerico, 28, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 29, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Civico1", InfoField.Tipo.Alfanumerico, 30, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Civico2", InfoField.Tipo.Alfanumerico, 31, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("Civico3", InfoField.Tipo.Alfanumerico, 32, 0, True, -1))
        Tracciato_DC_DAT.Add(New InfoField("PresenzaUlterioriIndirizzi", InfoField.Tipo.Alfanumerico, 33, 0, True, -1))
    End Sub

    ''' <summary>
    ''' Positions start at 2, not 0: this layout names slots 2 to 6 only, and positions 0 and 1 get
    ''' no field entry.
    ''' </summary>
    Public Sub InizializzaTracciato_DM_PL_LIS()
        Tracciato_DM_PL_LIS.Clear()
        Tracciato_DM_PL_LIS.Add(New InfoField("NumeroUiuDatiMetrici", InfoField.Tipo.Numerico, 2, 0, True, -1))
        Tracciato_DM_PL_LIS.Add(New InfoField("NumeroUiuSchedePlanimetriche", InfoField.Tipo.Numerico, 3, 0, True, -1))
        Tracciato_DM_PL_LIS.Add(New InfoField("NumeroRecordFileDM", InfoField.Tipo.Numerico, 4, 0, True, -1))
        Tracciato_DM_PL_LIS.Add(New InfoField("NumeroRecordFileSC", InfoField.Tipo.Numerico, 5, 0, True, -1))
        Tracciato_DM_PL_LIS.Add(New InfoField("NumeroFileArchivioPL", InfoField.Tipo.Numerico, 6, 0, True, -1))
    End Sub

    ''' <summary>
    ''' Same four key fields as the DC data layout, with fIDDocfa at slot 3 added first and then
    ''' slots 0 to 2. They are followed by DataRegistrazione at 4 and five polygon values at 5 to 9,
    ''' all numeric except PoligonoAmbiente.
    ''' </summary>
    Public Sub InizializzaTracciato_DM_DAT()
        Tracciato_DM_DAT.Clear()
        Tracciato_DM_DAT.Add(New InfoField("fIDDocfa", InfoField.Tipo.Alfanumerico, 3, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Alfanumerico, 2, 0, True, -1))

        Tracciato_DM_DAT.Add(New InfoField("DataRegistrazione", InfoField.Tipo.DataGGMMAAAA, 4, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("ProgressivoPoligono", InfoField.Tipo.Numerico, 5, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("PoligonoSuperficie", InfoField.Tipo.Numerico, 6, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("PoligonoAmbiente", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("PoligonoAltezza", InfoField.Tipo.Numerico, 8, 0, True, -1))
        Tracciato_DM_DAT.Add(New InfoField("PoligonoAltezzaMax", InfoField.Tipo.Numerico, 9, 0, True, -1))
    End Sub

    ''' <summary>
    ''' Same key prefix as the DC and DM data layouts, then the registration date and the sheet
    ''' fields at positions 5 to 8.
    ''' </summary>
    Public Sub InizializzaTracciato_SC_DAT()
        Tracciato_SC_DAT.Clear()
        Tracciato_SC_DAT.Add(New InfoField("fIDDocfa", InfoField.Tipo.Alfanumerico, 3, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Alfanumerico, 2, 0, True, -1))

        Tracciato_SC_DAT.Add(New InfoField("DataRegistrazione", InfoField.Tipo.DataGGMMAAAA, 4, 0, True, -1))
        ' NomeFilePlanimetrico is the only field in the file whose fifth constructor argument is
        ' False instead of True.
        Tracciato_SC_DAT.Add(New InfoField("NomeFilePlanimetrico", InfoField.Tipo.Alfanumerico, 5, 0, False, -1))
        Tracciato_SC_DAT.Add(New InfoField("NumeroScheda", InfoField.Tipo.Numerico, 6, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("Formato", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_SC_DAT.Add(New InfoField("Scala", InfoField.Tipo.Numerico, 8, 0, True, -1))
    End Sub

    ''' <summary>
    ''' Eight fields at positions 0 to 7 with no fIDDocfa entry. Unlike the DC data layout,
    ''' IdentificativoImmobile is typed Numerico here.
    ''' </summary>
    Public Sub InizializzaTracciato_ImportCartelleImmobili()
        Tracciato_ImportCartelleImmobili.Clear()
        Tracciato_ImportCartelleImmobili.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("SezioneUrbana", InfoField.Tipo.Alfanumerico, 3, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 4, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 5, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("Denominatore", InfoField.Tipo.Numerico, 6, 0, True, -1))
        Tracciato_ImportCartelleImmobili.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
    End Sub

    ''' <summary>
    ''' Fifteen fields at positions 0 to 14, added in position order, with slots 10 and 11 taken
    ''' from the shared constants.
    ''' </summary>
    Public Sub InizializzaTracciato_ImportCartellePlanimetrie()
        Tracciato_ImportCartellePlanimetrie.Clear()
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("IdentificativoScheda", InfoField.Tipo.Numerico, 3, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("ProgressivoScheda", InfoField.Tipo.Numerico, 4, 0, True, -1))
        ' TipoRecord is Alfanumerico here but Numerico in the identifiers layout below, so the two
        ' layouts do not share one type for this name.
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("TipoRecord", InfoField.Tipo.Alfanumerico, 5, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("DataPresentazione", InfoField.Tipo.DataGGMMAAAA, 6, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("TipoNota", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("NumeroNota", InfoField.Tipo.Alfanumerico, 8, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("AnnoNota", InfoField.Tipo.Numerico, 9, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("CategoriaImmobile", InfoField.Tipo.Alfanumerico, TRACCIATO_IMPORT_CARTELLE_IMMOBILI, 0, True, -1))
        ' The name string here is NumeroSceda, which is distinct from NumeroScheda in the SC
        ' layout.
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("NumeroSceda", InfoField.Tipo.Numerico, TRACCIATO_IMPORT_CARTELLE_IDENTIFICATIVI, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("PreScheda", InfoField.Tipo.Numerico, 12, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("FormatoAcquisizione", InfoField.Tipo.Alfanumerico, 13, 0, True, -1))
        Tracciato_ImportCartellePlanimetrie.Add(New InfoField("Scala", InfoField.Tipo.Numerico, 14, 0, True, -1))
    End Sub

    ''' <summary>
    ''' Ten fields at positions 0 to 9. Superficie, Ambiente, Altezza and AltezzaMAX sit at 6 to 9,
    ''' the same slots and types as the polygon fields of the DM data layout.
    ''' </summary>
    Public Sub InizializzaTracciato_ImportCartelleIdentificativi()
        Tracciato_ImportCartelleIdentificativi.Clear()
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("CodiceAmministrativo", InfoField.Tipo.Alfanumerico, 0, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 1, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("IdentificativoImmobile", InfoField.Tipo.Numerico, 2, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("IdentificativoScheda", InfoField.Tipo.Numerico, 3, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("Progressivo", InfoField.Tipo.Numerico, 4, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("TipoRecord", InfoField.Tipo.Numerico, 5, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("Superficie", InfoField.Tipo.Numerico, 6, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("Ambiente", InfoField.Tipo.Alfanumerico, 7, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("Altezza", InfoField.Tipo.Numerico, 8, 0, True, -1))
        Tracciato_ImportCartelleIdentificativi.Add(New InfoField("AltezzaMAX", InfoField.Tipo.Numerico, 9, 0, True, -1))
    End Sub

#End Region

    ''' <summary>
    ''' Callback signature taking a message, the leading part of a file name and a path, all passed
    ''' by value.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal fileNameParteIniziale As String, ByVal path As String)

    ''' <summary>
    ''' Explicit values 0 to 3 keep each member's integer fixed even if members are reordered or
    ''' inserted.
    ''' </summary>
    Public Enum StatoControllo As Integer
        Ok = 0
        Importato = 1
        FileNonImportabile = 2
        FileMancanti = 3
    End Enum

    ''' <summary>
    ''' Explicit values 0 to 2, so converting a member to Integer, or an Integer back to the enum,
    ''' gives the same result as long as these literals stay unchanged.
    ''' </summary>
    Public Enum TipoImport As Integer
        File = 0
        Cartella = 1
        FabbricatiMaiDichiarati = 2
    End Enum

End Class
