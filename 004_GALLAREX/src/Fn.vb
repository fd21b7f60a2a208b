Imports System.IO
Imports System.Text

''' <summary>
''' General helpers of the program: conversions, formats, combo boxes, grids, tables and files.
''' Numbers and dates are read and written in the current culture (Italian: 1.234,56 and dd/MM/yyyy).
''' </summary>
Public Class Fn

    ''' <summary>
    ''' Layout of a date given as text: Completo is dd/MM/yyyy; GGMMAA19 and GGMMAA20 are six digits
    ''' ddMMyy whose year lies in the 1900s or in the 2000s.
    ''' </summary>
    Public Enum FormatoData
        Completo
        GGMMAA19
        GGMMAA20
    End Enum

#Region "Conversioni"
    ''' <summary>0 when the value is empty or not a number.</summary>
    Public Shared Function cnInt(ByVal val As Object) As Integer
        If IsNumeric(val) Then Return CInt(val)
        Return 0
    End Function

    ''' <summary>0 when the value is empty or not a number.</summary>
    Public Shared Function cnDouble(ByVal val As Object) As Double
        If IsNumeric(val) Then Return CDbl(val)
        Return 0
    End Function

    Public Shared Function cnDate(ByVal val As Object) As Date
        Return CDate(val)
    End Function

    ''' <summary>Nothing when the text is empty or not a whole number.</summary>
    Public Shared Function CnInt32N(ByVal val As String) As Integer?
        If IsNumeric(val) Then Return CInt(val)
        Return Nothing
    End Function

    ''' <summary>Nothing when the text is empty or not a number.</summary>
    Public Shared Function CnDoubleN(ByVal val As String) As Double?
        If IsNumeric(val) Then Return CDbl(val)
        Return Nothing
    End Function

    ''' <summary>Nothing when the text is not a valid date.</summary>
    Public Shared Function CnDateN(ByVal val As String) As Date?
        If IsDate(val, FormatoData.Completo) Then Return CDate(val)
        Return Nothing
    End Function

    ''' <summary>True when the text is a whole number; empty text counts only when vuotoValido.</summary>
    Public Shared Function isLong(ByVal valore As String, Optional ByVal vuotoValido As Boolean = False) As Boolean
        If vuotoValido AndAlso String.IsNullOrEmpty(valore) Then Return True
        Dim n As Long
        Return Long.TryParse(valore, n)
    End Function

    Public Shared Function isDouble(ByVal valore As String) As Boolean
        Dim n As Double
        Return Double.TryParse(valore, n)
    End Function

    ''' <summary>
    ''' True when the text is a date in the given layout (Completo: any date the culture reads,
    ''' such as 31/12/2015).
    ''' </summary>
    Public Shared Function IsDate(ByVal valore As String, Optional ByVal formato As FormatoData = FormatoData.Completo) As Boolean
        If valore Is Nothing Then Return False
        If formato = FormatoData.Completo Then
            Dim d As Date
            Return Date.TryParse(valore, d)
        End If
        Return IsDate(FormattaData(valore, formato))
    End Function

    ''' <summary>
    ''' False for empty text, for text that is not a date and for dates before 1850.
    ''' </summary>
    Public Shared Function ValidaData(ByVal data As Object) As Boolean
        If data Is Nothing OrElse Not IsDate(data.ToString) Then Return False
        Return CDate(data).Year >= 1850
    End Function
#End Region

#Region "Formati"
    ''' <summary>
    ''' Without a layout: the date part of a value such as "dd/MM/yyyy hh:mm:ss". With GGMMAA19 or
    ''' GGMMAA20: "010285" becomes "01/02/1985" or "01/02/2085"; text of another length is given back as it is.
    ''' </summary>
    Public Shared Function FormattaData(ByVal val As String, Optional ByVal formato As FormatoData = FormatoData.Completo) As String
        If val Is Nothing Then Return ""
        Select Case formato
            Case FormatoData.GGMMAA19, FormatoData.GGMMAA20
                If val.Length <> 6 Then Return val
                Return val.Substring(0, 2) & "/" & val.Substring(2, 2) & "/" & If(formato = FormatoData.GGMMAA19, "19", "20") & val.Substring(4, 2)
            Case Else
                If val.Length > 10 Then Return val.Substring(0, 10)
                Return val
        End Select
    End Function

    ''' <summary>
    ''' Comma decimal with at least two decimals: "12.5" becomes "12,50", "7" becomes "7,00".
    ''' </summary>
    Public Shared Function FormattaVirgola(ByVal str As String) As String
        str = str.Replace(".", ",")
        If Not str.Contains(",") Then Return str & ",00"
        Dim decimali As Integer = str.Length - str.IndexOf(",") - 1
        If decimali < 2 Then Return str & New String("0"c, 2 - decimali)
        Return str
    End Function

    ''' <summary>
    ''' An amount with two decimals, no thousands separator (it reads back with cnDouble); text that is not a
    ''' number (an empty stored value) is given back as it is.
    ''' </summary>
    Public Shared Function FormattaImporti(ByVal valore As Object) As String
        If Not IsNumeric(valore) Then Return CStr(valore)
        Return CDbl(valore).ToString("0.00")
    End Function

    ''' <summary>
    ''' An amount as shown to the user, with thousands separators and two decimals; text that is
    ''' not a number is given back as it is.
    ''' </summary>
    Public Shared Function FormattaImportiVisualizza(ByVal valore As String) As String
        If Not IsNumeric(valore) Then Return valore
        Return CDbl(valore).ToString("#,##0.00")
    End Function

    ''' <summary>
    ''' The value quoted for a semicolon-separated file: embedded quotes doubled, spaces trimmed.
    ''' Nothing gives an empty field.
    ''' </summary>
    Public Shared Function FormattaValoreCsv(ByVal valore As String) As String
        If valore Is Nothing Then Return ""
        Return ControlChars.Quote & valore.Replace("""", """""").Trim & ControlChars.Quote
    End Function

    Public Shared Function TroncaStringa(ByVal str As String, ByVal cartronc As Integer) As String
        If str.Length > cartronc Then Return str.Substring(0, cartronc)
        Return str
    End Function

    ''' <summary>Text of a value for a text box: "" for Nothing, the date alone for a date.</summary>
    Public Shared Function cnStr(ByVal val As Object) As String
        If val Is Nothing OrElse IsDBNull(val) Then Return ""
        If TypeOf val Is Date Then Return CDate(val).ToShortDateString
        Return val.ToString
    End Function

    ''' <summary>Trailing zeros and spaces removed: "12,500 " becomes "12,5".</summary>
    Public Shared Function RimuoviZeroSpazioFinale(ByVal str As String) As String
        Return str.TrimEnd("0"c, " "c)
    End Function

    ''' <summary>"0012" becomes "12".</summary>
    Public Shared Function RimuoviZeroIniziale(ByVal str As String) As String
        Return str.TrimStart("0"c)
    End Function

    ''' <summary>Whole years from dataDa to dataA, as an age: a birthday not yet reached does not count.</summary>
    Public Shared Function DifferenzaAnni(ByVal dataDa As Date, ByVal dataA As Date) As Integer
        Dim anni As Integer = dataA.Year - dataDa.Year
        If dataA.Month < dataDa.Month OrElse (dataA.Month = dataDa.Month AndAlso dataA.Day < dataDa.Day) Then anni -= 1
        Return anni
    End Function

    ''' <summary>Calendar months between the two dates, whichever comes first.</summary>
    Public Shared Function DifferenzaMesi(ByVal data1 As Date, ByVal data2 As Date) As Integer
        Return Math.Abs(CInt(DateDiff(DateInterval.Month, data1, data2)))
    End Function
#End Region

#Region "ComboBox"
    Public Shared Sub ComboRiempi(combo As ComboBox, tbl As DataTable, NomeItem As String, NomeValue As String, Optional primovuoto As Boolean = False, Optional svuota As Boolean = True)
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

    ''' <summary>The value of the chosen item, "" when none is chosen.</summary>
    Public Shared Function ComboOttieniValore(combo As ComboBox) As String
        If combo.SelectedIndex < 0 Then Return ""
        Return CType(combo.SelectedItem, ElementoLista).Valore
    End Function

    Public Shared Sub ComboSelezionaValore(combo As ComboBox, valore As String)
        For Each iter As ElementoLista In combo.Items
            If iter.Valore = valore Then combo.SelectedItem = iter : Return
        Next
    End Sub

    Public Shared Sub ComboSelezionaTesto(combo As ComboBox, testo As String)
        For Each iter As ElementoLista In combo.Items
            If iter.Testo = testo Then combo.SelectedItem = iter : Return
        Next
    End Sub

    ''' <summary>True when the typed text is the text of an item (case ignored).</summary>
    Public Shared Function ComboTestoEsiste(combo As ComboBox) As Boolean
        For Each iter As ElementoLista In combo.Items
            If String.Equals(iter.Testo, combo.Text, StringComparison.CurrentCultureIgnoreCase) Then Return True
        Next
        Return False
    End Function
#End Region

#Region "Griglia e menu"
    Public Shared Sub GrigliaRiempi(griglia As DataGridView, tbl As DataTable)
        griglia.DataSource = Nothing
        griglia.DataSource = tbl
        griglia.ClearSelection()
    End Sub

    ''' <summary>Selects and shows the first row whose column holds the value.</summary>
    Public Shared Sub GrigliaSelezionaValore(griglia As DataGridView, colonna As String, valore As Object)
        griglia.ClearSelection()
        For Each riga As DataGridViewRow In griglia.Rows
            If Convert.ToString(riga.Cells(colonna).Value) = Convert.ToString(valore) Then
                riga.Selected = True
                griglia.CurrentCell = riga.Cells(colonna)
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the visible columns of the grid as an HTML table into Temp beside the program and
    ''' returns the file's path.
    ''' </summary>
    Public Shared Function EsportaGrigliaHtml(grd As DataGridView, nome As String, intestazione As String, Optional fontsize As Integer = 8) As String
        Dim cartella As String = Path.Combine(ExePath(), "Temp")
        Directory.CreateDirectory(cartella)
        Dim file As String = Path.Combine(cartella, nome)
        Using sw As New StreamWriter(file, False, Encoding.UTF8)
            sw.WriteLine("<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"" /></head><body>")
            sw.WriteLine("<h1 align='center'>" & intestazione & "</h1>")
            sw.WriteLine("<table cellspacing=""0"" cellpadding=""0"" style='font-size:" & fontsize.ToString & "px;width:720;' align='center'><tr>")
            For Each c As DataGridViewColumn In grd.Columns
                If c.Visible Then sw.WriteLine("<td><b>" & c.HeaderText & "</b></td>")
            Next
            sw.WriteLine("</tr>")
            For Each r As DataGridViewRow In grd.Rows
                sw.WriteLine("<tr>")
                For Each c As DataGridViewColumn In grd.Columns
                    If c.Visible Then sw.WriteLine("<td>" & Convert.ToString(r.Cells(c.Index).Value) & "</td>")
                Next
                sw.WriteLine("</tr>")
            Next
            sw.WriteLine("</table></body></html>")
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Disables every menu whose submenus are all hidden or disabled, from the deepest level up.
    ''' </summary>
    Public Shared Sub MenuStripDisabilitaSeSottomenuVuoti(voci As ToolStripItemCollection)
        For Each voce As ToolStripItem In voci
            Dim menu = TryCast(voce, ToolStripMenuItem)
            If menu Is Nothing OrElse menu.DropDownItems.Count = 0 Then Continue For
            MenuStripDisabilitaSeSottomenuVuoti(menu.DropDownItems)
            menu.Enabled = menu.DropDownItems.OfType(Of ToolStripMenuItem).Any(Function(s) s.Available AndAlso s.Enabled)
        Next
    End Sub

    ''' <summary>
    ''' Runs the actions on the form's thread: from a worker thread the call waits until they are done.
    ''' </summary>
    Public Shared Sub EseguiThreadForm(frm As Form, azioni As Action)
        If frm.InvokeRequired Then
            frm.Invoke(azioni)
        Else
            azioni.Invoke()
        End If
    End Sub
#End Region

#Region "DataTable"
    ''' <summary>The values of one column, each converted to T (DBNull gives T's default).</summary>
    Public Shared Function DatatableToList(Of T)(ByVal tbl As DataTable, ByVal nomeColonna As String) As List(Of T)
        Dim lista As New List(Of T)
        If tbl IsNot Nothing Then
            For Each row As DataRow In tbl.Rows
                If row.IsNull(nomeColonna) Then
                    lista.Add(Nothing)
                Else
                    lista.Add(CType(Convert.ChangeType(row(nomeColonna), GetType(T)), T))
                End If
            Next
        End If
        Return lista
    End Function

    ''' <summary>Copies every value of origine into destinazione (a row of a table with the same columns).</summary>
    Public Shared Sub DatatableDuplicaRiga(ByVal origine As DataRow, ByVal destinazione As DataRow)
        destinazione.ItemArray = origine.ItemArray
    End Sub

    ''' <summary>Sets nuovacolonna to nuovovalore in the rows whose colonna equals valore (case ignored).</summary>
    Public Shared Sub DatatableAggiornaColonne(ByRef tbl As DataTable, colonna As String, valore As String, nuovacolonna As String, nuovovalore As String)
        For Each riga As DataRow In tbl.Rows
            If String.Equals(riga(colonna).ToString, valore, StringComparison.CurrentCultureIgnoreCase) Then riga(nuovacolonna) = nuovovalore
        Next
    End Sub

    ''' <summary>Removes the rows whose colonna equals valore (case ignored).</summary>
    Public Shared Sub DatatableEliminaRighe(ByRef tbl As DataTable, colonna As String, valore As String)
        For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
            If String.Equals(tbl.Rows(i)(colonna).ToString, valore, StringComparison.CurrentCultureIgnoreCase) Then tbl.Rows.RemoveAt(i)
        Next
    End Sub
#End Region

#Region "File"
    ''' <summary>The folder of the program's executable.</summary>
    Public Shared Function ExePath() As String
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)
    End Function

    ''' <summary>
    ''' A UTF-8 writer on the file (overwritten), creating its folders; a relative path is taken
    ''' from the program's folder.
    ''' </summary>
    Public Shared Function CreateStreamWriter(ByRef fullPath As String) As StreamWriter
        fullPath = Path.Combine(ExePath(), fullPath)
        Directory.CreateDirectory(Path.GetDirectoryName(fullPath))
        Return New StreamWriter(fullPath, False, Encoding.UTF8)
    End Function

    Public Shared Function FileOttieniNumeroRighe(ByVal fileName As String) As Integer
        Return File.ReadLines(fileName).Count()
    End Function

    ''' <summary>A new unique file name in the temporary folder with the given extension (e.g. ".pdf").</summary>
    Public Shared Function GetTempFilePathWithExtension(ByVal estensione As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & estensione)
    End Function

    ''' <summary>Copies the files of a folder into another (created if missing), with its subfolders when asked.</summary>
    Public Shared Sub DirectoryCopy(ByVal origine As String, ByVal destinazione As String, ByVal copiaSottocartelle As Boolean)
        Directory.CreateDirectory(destinazione)
        For Each f In Directory.GetFiles(origine)
            File.Copy(f, Path.Combine(destinazione, Path.GetFileName(f)), True)
        Next
        If copiaSottocartelle Then
            For Each d In Directory.GetDirectories(origine)
                DirectoryCopy(d, Path.Combine(destinazione, Path.GetFileName(d)), True)
            Next
        End If
    End Sub

    ''' <summary>True when this machine has a working network connection.</summary>
    Public Shared Function InternetConnesso() As Boolean
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function
#End Region
End Class
