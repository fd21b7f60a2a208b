Namespace SharedUtils.Utils

    ''' <summary>
    ''' Helpers for combo boxes, grids and the strings shown in them.
    ''' </summary>
    Public Class GridFiller

        ''' <summary>
        ''' Item of a combo filled by ComboRiempi: shows Testo and holds Valore.
        ''' </summary>
        Private Class ElementoCombo
            Public ReadOnly Testo As String
            Public ReadOnly Valore As String
            Public Sub New(testo As String, valore As String)
                Me.Testo = testo
                Me.Valore = valore
            End Sub
            Public Overrides Function ToString() As String
                Return Testo
            End Function
        End Class

        Public Shared Function cnInt(ByVal val As Object) As Integer
            Return CInt(val)
        End Function

        ''' <summary>
        ''' True when the text is a whole number within the range of Long.
        ''' </summary>
        Public Shared Function isLong(ByVal valore As String) As Boolean
            Dim n As Long
            Return Long.TryParse(valore, n)
        End Function

        ''' <summary>
        ''' Fills the combo with one item per row: the text from column NomeItem, the value from
        ''' column NomeValue. With svuota False the existing items are kept and primovuoto is ignored.
        ''' </summary>
        Public Shared Sub ComboRiempi(combo As ComboBox, tbl As DataTable, NomeItem As String, NomeValue As String, Optional primovuoto As Boolean = False, Optional svuota As Boolean = True)
            combo.BeginUpdate()
            If svuota Then
                combo.Text = ""
                combo.Items.Clear()
                If primovuoto Then combo.Items.Add(New ElementoCombo("", ""))
            End If
            For Each row As DataRow In tbl.Rows
                combo.Items.Add(New ElementoCombo(row.Item(NomeItem).ToString(), row.Item(NomeValue).ToString()))
            Next
            combo.EndUpdate()
        End Sub

        ''' <summary>
        ''' Value of the selected item of a combo filled by ComboRiempi; "" when nothing is selected.
        ''' </summary>
        Public Shared Function ComboOttieniValore(combo As ComboBox) As String
            If combo.SelectedIndex < 0 Then Return ""
            Return CType(combo.SelectedItem, ElementoCombo).Valore
        End Function

        ''' <summary>
        ''' Binds the table to the grid (rebinding even the same table) and leaves no row selected.
        ''' </summary>
        Public Shared Sub GrigliaRiempi(griglia As DataGridView, tbl As DataTable)
            griglia.DataSource = Nothing
            griglia.DataSource = tbl
            For Each iter As DataGridViewRow In griglia.SelectedRows
                iter.Selected = False
            Next
        End Sub

        ''' <summary>
        ''' Comma decimal with at least two decimals: "12.5" gives "12,50", "7" gives "7,00".
        ''' Three or more decimals stay as they are.
        ''' </summary>
        Public Shared Function FormattaVirgola(ByVal str As String) As String
            str = str.Replace(".", ",")
            If Not str.Contains(",") Then Return str & ",00"
            Dim decimali As String = str.Split(","c)(1)
            If decimali.Length = 0 Then Return str & "00"
            If decimali.Length = 1 Then Return str & "0"
            Return str
        End Function

        ''' <summary>
        ''' True when the list holds the value, compared without regard to case.
        ''' </summary>
        Public Shared Function ListaRicerca(lista As List(Of String), valorecerca As String) As Boolean
            For Each riga In lista
                If valorecerca.ToUpper = riga.ToUpper Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Removes the leading zeros, keeping at least lunghezzaMin characters: "0012" gives "12",
        ''' "000" gives "" (or "0" with lunghezzaMin 1).
        ''' </summary>
        Public Shared Function RimuoviZeroIniziale(str As String, Optional lunghezzaMin As Integer = -1) As String
            While str.StartsWith("0") AndAlso str.Length > lunghezzaMin
                str = str.Substring(1)
            End While
            Return str
        End Function

        ''' <summary>
        ''' Removes every trailing zero or space: "12,500 " gives "12,5", "100" gives "1".
        ''' </summary>
        Public Shared Function RimuoviZeroSpazioFinale(str As String) As String
            While str.EndsWith("0") Or str.EndsWith(" ")
                str = str.Substring(0, str.Length - 1)
            End While
            Return str
        End Function

    End Class

End Namespace
