' Holds per-instance state for this partial class: a field layout for each of twelve CAT_ tables,
' each stored as a list of InfoField, and an event of type MessaggioImportDelegato. Each layout
' list is paired by name with two constants, one holding the table name and one holding its ID
' column name. The class also defines two one-letter subject type codes.
Partial Public Class Catasto

    ''' <summary>
    ''' The two subject type codes, "P" and "G", are private compile-time constants, so any
    ''' comparison against them is exact and case-sensitive unless the comparing code says
    ''' otherwise.
    ''' </summary>
    Private Const TIPO_SOGGETTO_PERSONA_FISICA As String = "P"
    Private Const TIPO_SOGGETTO_PERSONA_GIURIDICA As String = "G"

    ''' <summary>
    ''' Each layout list is an instance field created empty with its object, so two Catasto objects
    ''' never share a layout list. The NOME_TABELLA and ID_TABELLA constants that follow each list
    ''' share its prefix.
    ''' </summary>
    Private Tracciato_FabbricatiDati As New List(Of InfoField)
    Private Const Tracciato_FabbricatiDati_NOME_TABELLA As String = "CAT_FabbricatiDati"
    Private Const Tracciato_FabbricatiDati_ID_TABELLA As String = "IDFabbricatoDati"

    Private Tracciato_FabbricatiIdentificativi As New List(Of InfoField)
    Private Const Tracciato_FabbricatiIdentificativi_NOME_TABELLA As String = "CAT_FabbricatiIdentificativi"
    Private Const Tracciato_FabbricatiIdentificativi_ID_TABELLA As String = "IDFabbricatoIdentificativo"

    Private Tracciato_FabbricatiIndirizzi As New List(Of InfoField)
    Private Const Tracciato_FabbricatiIndirizzi_NOME_TABELLA As String = "CAT_FabbricatiIndirizzi"
    Private Const Tracciato_FabbricatiIndirizzi_ID_TABELLA As String = "IDFabbricatoIndirizzo"

    Private Tracciato_FabbricatiUtilitaComuni As New List(Of InfoField)
    Private Const Tracciato_FabbricatiUtilitaComuni_NOME_TABELLA As String = "CAT_FabbricatiUtilitaComuni"
    Private Const Tracciato_FabbricatiUtilitaComuni_ID_TABELLA As String = "IDFabbricatoUtilitaComune"

    Private Tracciato_FabbricatiRecordRiserve As New List(Of InfoField)
    Private Const Tracciato_FabbricatiRecordRiserve_NOME_TABELLA As String = "CAT_FabbricatiRecordRiserve"
    Private Const Tracciato_FabbricatiRecordRiserve_ID_TABELLA As String = "IDFabbricatoRecordRiserve"

    ''' <summary>
    ''' The two subject layouts, SoggettiPF and SoggettiPG, use separate tables, each with its own
    ''' ID column.
    ''' </summary>
    Private Tracciato_SoggettiPF As New List(Of InfoField)
    Private Const Tracciato_SoggettiPF_NOME_TABELLA As String = "CAT_SoggettiPF"
    Private Const Tracciato_SoggettiPF_ID_TABELLA As String = "IDSoggettoPF"

    Private Tracciato_SoggettiPG As New List(Of InfoField)
    Private Const Tracciato_SoggettiPG_NOME_TABELLA As String = "CAT_SoggettiPG"
    Private Const Tracciato_SoggettiPG_ID_TABELLA As String = "IDSoggettoPG"

    Private Tracciato_Titolarita As New List(Of InfoField)
    Private Const Tracciato_Titolarita_NOME_TABELLA As String = "CAT_Titolarita"
    Private Const Tracciato_Titolarita_ID_TABELLA As String = "IDTitolarita"

    Private Tracciato_TerrenoDati As New List(Of InfoField)
    Private Const Tracciato_TerrenoDati_NOME_TABELLA As String = "CAT_TerrenoDati"
    Private Const Tracciato_TerrenoDati_ID_TABELLA As String = "IDTerrenoDati"

    Private Tracciato_TerrenoDeduzioni As New List(Of InfoField)
    Private Const Tracciato_TerrenoDeduzioni_NOME_TABELLA As String = "CAT_TerrenoDeduzioni"
    Private Const Tracciato_TerrenoDeduzioni_ID_TABELLA As String = "IDTerrenoDeduzioni"

    Private Tracciato_TerrenoRiserve As New List(Of InfoField)
    Private Const Tracciato_TerrenoRiserve_NOME_TABELLA As String = "CAT_TerrenoRiserve"
    Private Const Tracciato_TerrenoRiserve_ID_TABELLA As String = "IDTerrenoRiserve"

    Private Tracciato_TerrenoPorzioni As New List(Of InfoField)
    Private Const Tracciato_TerrenoPorzioni_NOME_TABELLA As String = "CAT_TerrenoPorzioni"
    Private Const Tracciato_TerrenoPorzioni_ID_TABELLA As String = "IDTerrenoPorzioni"


    ''' <summary>
    ''' Handlers must match the MessaggioImportDelegato signature; with no handler attached, raising
    ''' the event does nothing.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato
End Class
