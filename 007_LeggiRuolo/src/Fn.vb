Imports System.Globalization

''' <summary>
''' Helpers of the program: date checks, masked-date text, combo boxes and grids. A module, so the
''' forms call ComboRiempi, ComboOttieniValore, GrigliaRiempi and CnDate without a prefix too.
''' </summary>
Public Module Fn

    Public Enum FormatoData
        ''' <summary>Day, month and four-digit year separated by "/" (as the masked date boxes give).</summary>
        Completo
        ''' <summary>Six digits ddMMyy, as the fixed-width records carry a date.</summary>
        GGMMAA
    End Enum

    Private ReadOnly FormatiCompleto As String() = {"dd/MM/yyyy", "d/M/yyyy"}

    Public Function IsDate(valore As String, formato As FormatoData) As Boolean
        Dim d As Date
        Return LeggiData(valore, formato, d)
    End Function

    ''' <summary>A full date (dd/MM/yyyy) as Date; text that is not one throws.</summary>
    Public Function CnDate(valore As String) As Date
        Dim d As Date
        If Not LeggiData(valore, FormatoData.Completo, d) Then Throw New FormatException("Data non valida: '" & valore & "'")
        Return d
    End Function

    Private Function LeggiData(valore As String, formato As FormatoData, ByRef d As Date) As Boolean
        If valore Is Nothing Then Return False
        Select Case formato
            Case FormatoData.GGMMAA
                Return Date.TryParseExact(valore.Trim, "ddMMyy", CultureInfo.InvariantCulture, DateTimeStyles.None, d)
            Case Else
                Return Date.TryParseExact(valore.Trim, FormatiCompleto, CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        End Select
    End Function

    ''' <summary>The digits of a masked date box: an untouched mask "__/__/____" gives "".</summary>
    Public Function MaskDataRimuovi(str As String) As String
        Return str.Replace("/", "").Replace("_", "").Trim
    End Function

    ''' <summary>
    ''' Fills a combo box with one ElementoLista per row (text from NomeItem, value from NomeValue).
    ''' primovuoto adds an empty first item; svuota clears the list first.
    ''' </summary>
    Public Sub ComboRiempi(combo As ComboBox, tbl As DataTable, NomeItem As String, NomeValue As String, Optional primovuoto As Boolean = False, Optional svuota As Boolean = True)
        combo.BeginUpdate()
        If svuota Then
            combo.Text = ""
            combo.Items.Clear()
            If primovuoto Then combo.Items.Add(New ElementoLista("", ""))
        End If
        For Each row As DataRow In tbl.Rows
            combo.Items.Add(New ElementoLista(row.Item(NomeItem).ToString(), row.Item(NomeValue).ToString()))
        Next
        combo.EndUpdate()
    End Sub

    ''' <summary>The value of the selected item, "" when nothing is selected.</summary>
    Public Function ComboOttieniValore(combo As ComboBox) As String
        If combo.SelectedIndex < 0 Then Return ""
        Return CType(combo.SelectedItem, ElementoLista).Valore
    End Function

    ''' <summary>Binds the table to the grid and leaves no row selected.</summary>
    Public Sub GrigliaRiempi(griglia As DataGridView, tbl As DataTable)
        griglia.DataSource = Nothing
        griglia.DataSource = tbl
        For Each riga As DataGridViewRow In griglia.SelectedRows
            riga.Selected = False
        Next
    End Sub

End Module
