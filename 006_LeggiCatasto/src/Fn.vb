' Shared helpers for file output, string checks and formatting, WinForms combo and grid handling,
' DataTable edits, and calls from worker threads. The combo helpers all assume every item is an
' ElementoLista: ComboRiempi creates the items, and the reading and selecting helpers cast back to
' that type. DataLeggi asks the database for the time through Dichiarazioni.DB, so that connection
' must be initialized first. EsportaGrigliaHtml writes into a Temp folder next to the entry
' executable, the same folder ExePath returns.
Imports System.IO
Imports System.Net
Imports System.Text

Public Class Fn
    Public Enum TipoData
        Breve
        Completa
    End Enum

    ''' <summary>
    ''' Restituisce uno StreamWriter e crea tutte le directory necessarie.
    ''' Utilizzabile solo quando tutto il path viene specificato come primo parametro.
    ''' </summary>
    ''' <param name="fullPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateStreamWriter(ByRef fullPath As String) As StreamWriter
        ' fullPath must include the file name, because GetDirectoryName drops the last segment.
        ' CreateDirectory builds every missing level and does nothing if the folder already
        ' exists.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(fullPath))
        ' Passing False for append overwrites an existing file. The caller owns the returned
        ' writer and must close it to flush the output.
        Return New StreamWriter(fullPath, False, Encoding.UTF8)
    End Function

    ''' <summary>
    ''' Torna il percorso della cartella in cui è presente l'eseguibile
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ExePath() As String
        Return IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)
    End Function

#Region "Stringhe"
    Public Shared Function MaskDataRimuovi(ByVal str As String) As String
        ' Strips the slash separators and underscore placeholders of a masked date entry. For
        ' example, "12/__/____" becomes "12______" and then "12".
        Return str.Replace("/", "").Replace("_", "").Trim
    End Function

    ''' <summary>
    ''' Counts lines by reading the file to the end, so an empty file gives 0 and a last line
    ''' without a newline still counts. With no As clause, the Integer is returned boxed as Object.
    ''' </summary>
    Public Shared Function FileOttieniNumeroRighe(ByVal fileName As String)
        Dim sr As New StreamReader(fileName)
        Dim contaRighe As Integer = 0
        While Not sr.EndOfStream
            sr.ReadLine()
            contaRighe = contaRighe + 1
        End While
        sr.Close()
        Return contaRighe
    End Function

    Public Shared Function InternetConnesso() As Boolean
        Try
            ' A successful name lookup of a public host counts as being online. Any exception,
            ' such as no network or no DNS, yields False.
            Dns.GetHostEntry("www.google.com")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Normalizes a number to a comma with at least two decimals. "12.5" becomes "12,5", its
    ''' fractional part has length 1, and the result is "12,50". "7" becomes "7,00", "3," becomes
    ''' "3,00", and "1,234" stays as it is.
    ''' </summary>
    Public Shared Function FormattaVirgola(ByVal str As String)
        Dim astr() As String
        str = str.Replace(".", ",")
        If Not str.Contains(",") Then
            Return str & ",00"
        Else
            astr = str.Split(CChar(","))
            If astr(1).Length = 0 Then
                Return str & "00"
            ElseIf astr(1).Length = 1 Then
                Return str & "0"
            Else
                Return str
            End If
        End If
    End Function

    Public Shared Function cnStr(ByVal val As Object) As String
        Return val.ToString()
    End Function
    Public Shared Function isLong(ByVal valore As String) As Boolean
        Try
            ' Int32.Parse is used despite the name, so a valid number beyond the Int32 range
            ' returns False.
            Int32.Parse(valore)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function isDouble(ByVal valore As String) As Boolean
        Try
            ' Parsing uses the current culture, so whether "1,5" or "1.5" counts as a double
            ' depends on regional settings. The same holds for dates in isDate.
            Double.Parse(valore)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function isDate(ByVal valore As String) As Boolean
        Try
            Date.Parse(valore)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function cnInt(ByVal val As Object) As Integer
        Return CInt(val)
    End Function

    Public Shared Function cnDbl(ByVal val As Object) As Double
        Return CDbl(val)
    End Function

    Public Shared Function cnDate(ByVal val As Object) As Date
        ' DateTime.Parse receives an Object here, which relies on implicit string conversion, and
        ' it reads the text with the current culture.
        Return DateTime.Parse(val)
    End Function

    Public Shared InternetExplorerSettaOrientamento() As Object

    Public Shared Function FormattaValoreCsv(ByVal valore As String) As String
        If valore Is Nothing Then Return ""
        ' Doubles embedded quotes before trimming and wrapping, so a " b"c" input turns into
        ' "b""c" inside outer quotes. Nothing yields an empty field with no quotes.
        Return ControlChars.Quote + valore.Replace("""", """""").Trim + ControlChars.Quote
    End Function
#End Region

#Region "Data"
    ''' <summary>
    ''' Torna la data attuale del server in formato dd/MM/yyyy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataLeggi(tipo As TipoData) As String
        Dim dt = New DataTable()
        ' The query result is formatted as dd/MM/yyyy HH:mm:ss, so the first 10 characters hold
        ' exactly the date part used by Breve. The code assumes at least one row comes back.
        Dichiarazioni.DB.ExecQry("SELECT DATE_FORMAT(NOW(),'%d/%m/%Y %H:%i:%s')", dt, Nothing, Nothing)
        Dim DateDb As String = dt.Rows(0)(0).ToString

        If tipo = TipoData.Breve Then
            Return DateDb.Substring(0, 10)
        ElseIf tipo = TipoData.Completa Then
            Return DateDb
        Else
            ' Reached only for a TipoData value outside the two defined members. In that case the
            ' local clock is used instead of the database.
            Return Date.Now.ToString()
        End If
    End Function
#End Region

#Region "ComboBox"
    Public Shared Sub ComboRiempi(combo As System.Windows.Forms.ComboBox, tbl As DataTable, NomeItem As String, NomeValue As String, Optional primovuoto As Boolean = False, Optional svuota As Boolean = True)
        ' BeginUpdate and EndUpdate suppress repainting while many items are added.
        combo.BeginUpdate()
        ' When svuota is False, rows are appended to the existing items and primovuoto is ignored.
        If svuota Then
            combo.Text = ""
            combo.Items.Clear()
            ' The blank placeholder has Valore "", so ComboOttieniValore returns "" both for it
            ' and for no selection.
            If primovuoto Then combo.Items.Add(New ElementoLista("", ""))
        End If
        For Each row As DataRow In tbl.Rows
            combo.Items.Add(New ElementoLista(row.Item(NomeItem).ToString(), row.Item(NomeValue).ToString()))
        Next
        combo.EndUpdate()
    End Sub

    Public Shared Function ComboOttieniValore(combo As System.Windows.Forms.ComboBox)
        ' SelectedIndex is -1 when nothing is chosen. The function returns Object because it has
        ' no As clause.
        If combo.SelectedIndex < 0 Then
            Return ""
        Else
            Return CType(combo.SelectedItem, ElementoLista).Valore
        End If
    End Function

    Public Shared Sub ComboSelezionaValore(combo As System.Windows.Forms.ComboBox, valore As String)
        For Each iter As ElementoLista In combo.Items
            ' The first item with an equal value wins and the loop stops there. With no match, the
            ' current selection is left unchanged.
            If iter.Valore = valore Then combo.SelectedItem = iter : Return
        Next
    End Sub

    Public Shared Sub ComboSelezionaTesto(combo As System.Windows.Forms.ComboBox, testo As String)
        For Each iter As ElementoLista In combo.Items
            If iter.Testo = testo Then combo.SelectedItem = iter : Return
        Next
    End Sub

    Public Shared Function ComboTestoEsiste(combo As System.Windows.Forms.ComboBox) As Boolean
        ' Both sides are upper-cased, so the typed text matches an item regardless of case.
        Dim testo As String = combo.Text.ToUpper()

        For Each iter As ElementoLista In combo.Items
            If iter.Testo.ToUpper() = testo Then Return True
        Next

        Return False
    End Function
#End Region

#Region "Griglia"
    Public Shared Sub GrigliaRiempi(griglia As System.Windows.Forms.DataGridView, tbl As DataTable)
        ' Resetting to Nothing first makes the grid rebind even when tbl is the table already
        ' bound.
        griglia.DataSource = Nothing
        griglia.DataSource = tbl

        ' Clears the rows the grid selects on binding, so the grid shows no row as chosen.
        For Each iter As System.Windows.Forms.DataGridViewRow In griglia.SelectedRows
            iter.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Salva un Html nella cartella temporanea
    ''' </summary>
    ''' <param name="grd"></param>
    ''' <param name="nome"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function EsportaGrigliaHtml(grd As DataGridView, nome As String, intestazione As String, Optional fontsize As Integer = 8) As String
        ' verifico se esiste la cartella temp, se non esiste la creo
        If Not Directory.Exists(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") Then
            Directory.CreateDirectory(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
        End If

        ' Writes in the system default encoding. The meta tag below declares that same encoding's
        ' web name, so a browser decodes the file consistently.
        Dim sr As New StreamWriter(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\" & nome, False, System.Text.Encoding.Default)
        Try
        sr.WriteLine("<html>")

        sr.WriteLine("<head>")
        sr.WriteLine("<style>")
        sr.WriteLine("body")
        sr.WriteLine("{")
        sr.WriteLine("margin: 0; ")
        sr.WriteLine("padding: 0;")
        sr.WriteLine("}")
        sr.WriteLine("</style>")
        sr.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=" & sr.Encoding.WebName & """ />")
        sr.WriteLine("<meta http-equiv=""Content-Language"" content=""it"" />")
        sr.WriteLine("</head>")

        sr.WriteLine("<body>")
        sr.WriteLine("<h1 align='center'>" & intestazione & "</h1>")
        sr.WriteLine("<table cellspacing=""0"" cellpadding=""0"" style='font-size:" & fontsize.ToString & "px;width:720;' align='center'>")

        sr.WriteLine("<tr>")
        'intestazione
        For Each c As DataGridViewColumn In grd.Columns
            ' The header writes only visible columns, and the body applies the same check, so each
            ' cell lines up under its header.
            If c.Visible Then
                sr.WriteLine("<td><b>" & c.HeaderText & "</b></td>")
            End If
        Next
        sr.WriteLine("</tr>")

        'corpo
        For Each r As DataGridViewRow In grd.Rows
            sr.WriteLine("<tr>")
            For Each c As DataGridViewColumn In grd.Columns
                If c.Visible Then
                    ' Cells are looked up by column Name while the header shows HeaderText, so the
                    ' two may differ.
                    sr.WriteLine("<td>" & r.Cells(c.Name).Value.ToString & "</td>")
                End If
            Next
            sr.WriteLine("</tr>")
        Next

        sr.WriteLine("</table>")
        sr.WriteLine("</body>")
        sr.WriteLine("</html>")
        Finally
            sr.Close()
        End Try
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\" & nome
    End Function

#End Region

#Region "Datatable"

    Public Shared Function ValidaData(ByVal data As Object) As Boolean
        Try
            ' DBNull becomes "" and returns False. A Nothing argument throws on ToString, which
            ' the Catch turns into False.
            If data.ToString = "" Then Return False
            ' Unparseable text throws and yields False. Any parsed date with a year below 1850 is
            ' rejected as not meaningful.
            If DateTime.Parse(data).Year < 1850 Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function FormattaData(ByVal val As String)
        ' Keeps only the first 10 characters, cutting the time part from a dd/MM/yyyy HH:mm:ss
        ' string.
        If val.Length > 10 Then
            Return val.Substring(0, 10)
        End If
        Return val
    End Function

    ''' <summary>
    ''' Aggiorna il contenuto della datatabase forzando il valore della colonna indicata dove il valore della colonna è uguale
    ''' ad una certa stringa
    ''' </summary>
    ''' <param name="tbl"></param>
    ''' <param name="colonna"></param>
    ''' <param name="valore"></param>
    ''' <param name="nuovacolonna"></param>
    ''' <param name="nuovovalore"></param>
    ''' <remarks></remarks>
    Public Shared Sub DatatableAggiornaColonne(ByRef tbl As DataTable, colonna As String, valore As String, nuovacolonna As String, nuovovalore As String)
        For idxRiga = 0 To tbl.Rows.Count - 1
            ' The comparison is case-insensitive on the cell's string form, so a DBNull cell
            ' matches a valore of "".
            If tbl.Rows(idxRiga)(colonna).ToString.ToUpper() = valore.ToUpper() Then
                tbl.Rows(idxRiga)(nuovacolonna) = nuovovalore
            End If
        Next

    End Sub

    ''' <summary>
    ''' Ritorna la datatable senza le righe che nella colonna indicata contengono il valore indicato
    ''' </summary>
    ''' <param name="tbl"></param>
    ''' <param name="colonna"></param>
    ''' <param name="valore"></param>
    ''' <remarks></remarks>
    Public Shared Sub DatatableEliminaRighe(ByRef tbl As DataTable, colonna As String, valore As String)
        Dim elencoCancella As New List(Of Integer)

        ' Indices are collected first, because removing rows while looping forward would shift the
        ' later rows.
        For idxRiga = 0 To tbl.Rows.Count - 1
            If tbl.Rows(idxRiga)(colonna).ToString.ToUpper() = valore.ToUpper() Then
                elencoCancella.Add(idxRiga)
            End If
        Next

        ' Removal runs from the highest index down. For matches at 1 and 3, removing 3 and then 1
        ' hits the right rows, while removing 1 first would shift the old row 3 to index 2.
        For idxDaCancellare As Integer = elencoCancella.Count - 1 To 0 Step -1
            tbl.Rows.RemoveAt(elencoCancella(idxDaCancellare))
        Next
    End Sub

    ''' <summary>
    ''' Crea una List di stringhe dalla colonna indicata di un DataTable
    ''' </summary>
    ''' <param name="tbl">La DataTable da passare</param>
    ''' <param name="nomeColonna">Colonna da leggere</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DatatableToList(ByVal tbl As DataTable, ByVal nomeColonna As String) As List(Of String)
        Dim lista As New List(Of String)
        ' A Nothing table gives an empty list, and DBNull cells become "".
        If tbl IsNot Nothing Then
            For Each row As DataRow In tbl.Rows
                lista.Add(row.Item(nomeColonna).ToString)
            Next
        End If
        Return lista
    End Function
#End Region

#Region "List"
    Public Shared Function TroncaStringa(ByVal str As String, ByVal cartronc As Integer) As String
        If str.Length > cartronc Then Return str.Substring(0, cartronc)

        Return str
    End Function

    ''' <summary>
    ''' Torna la stringa senza 0 iniziali
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RimuoviZeroIniziale(str As String) As String
        ' Removes every leading zero, so "0070" gives "70" and "000" gives "".
        While str.StartsWith("0")
            str = str.Substring(1)
        End While

        Return str
    End Function

    ''' <summary>
    ''' Torna la stringa senza 0 e spazi finali
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RimuoviZeroSpazioFinale(str As String) As String
        ' Trailing zeros and spaces are stripped in any mix, so "1,500 " gives "1,5". Note that
        ' "100" gives "1" and "0" gives "".
        While str.EndsWith("0") Or str.EndsWith(" ")
            str = str.Substring(0, str.Length - 1)
        End While

        Return str
    End Function

    ''' <summary>
    ''' Ricerca una stinga in una lista e torna il suo esito
    ''' </summary>
    ''' <param name="lista"></param>
    ''' <param name="valorecerca"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ListaRicerca(lista As List(Of String), valorecerca As String) As Boolean
        For Each riga In lista
            ' This is an exact, case-insensitive match of whole entries, not a substring search.
            If (valorecerca.ToUpper = riga.ToUpper) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "MiscFn"
    ''' <summary>
    ''' Copia una cartella in un'altra cartella. Richiede il controllo del riferimento a Microsoft.VisualBasic
    ''' </summary>
    ''' <param name="PathOrigine"></param>
    ''' <param name="PathDestinazione"></param>
    ''' <remarks></remarks>
    Public Shared Sub DirectoryCopia(ByVal PathOrigine As String, ByVal PathDestinazione As String)
        ' Ensures a trailing separator, so file names can be appended directly to the destination
        ' path.
        If PathDestinazione(PathDestinazione.Length - 1) <> IO.Path.DirectorySeparatorChar Then PathDestinazione += CStr(IO.Path.DirectorySeparatorChar)
        If Not IO.Directory.Exists(PathDestinazione) Then IO.Directory.CreateDirectory(PathDestinazione)
        Dim sNomeFile As String
        ' Subfolders recurse with a matching destination subfolder. Files overwrite any existing
        ' copy because of the True argument.
        For Each sNomeFile In IO.Directory.GetFileSystemEntries(PathOrigine)
            If IO.Directory.Exists(sNomeFile) Then
                DirectoryCopia(sNomeFile, PathDestinazione & IO.Path.GetFileName(sNomeFile))
            Else
                IO.File.Copy(sNomeFile, PathDestinazione & IO.Path.GetFileName(sNomeFile), True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gestisce le chiamate da un thread secondatio
    ''' </summary>
    ''' <param name="frm"></param>
    ''' <param name="azioni"></param>
    ''' <remarks></remarks>
    Public Shared Sub EseguiThreadForm(frm As Form, azioni As Action)
        If frm.InvokeRequired Then
            ' Invoke runs the lambda on the form's thread and blocks the caller until it finishes.
            ' There InvokeRequired is False, so the recursive call runs the action directly.
            frm.Invoke(Sub(f As Form, a As Action) EseguiThreadForm(f, a), frm, azioni)
        Else
            azioni.Invoke()
        End If
    End Sub

#End Region
End Class
