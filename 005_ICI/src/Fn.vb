' Shared helpers for a WinForms front end: reading the current date and time from the database
' server, filtering and updating DataTable rows, filling combo boxes with ElementoLista items and
' reading or setting their selection, loading grids bound or unbound, checking and formatting date
' and number text, exporting a grid to an HTML file, and running an action on a form's UI thread.
' The combo helpers expect every item to be an ElementoLista, which ComboRiempi guarantees when it
' fills the list.
Imports Orm.Data


Public Class Fn


	''' <summary>
	''' Returns the folder of the entry assembly, so paths built on it depend on where the
	''' executable was started from, not on the current directory.
	''' </summary>
	Public Shared Function ExePath() As String
		Return IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location)
	End Function
	Public Shared Function cnStr(ByVal val) As String
		Return val.ToString
	End Function
	Public Enum TipoData
		Breve = 0
		Completa = 1
	End Enum
	''' <summary>
	''' Uses the database server's clock, formatted dd/mm/yyyy hh:mi:ss; Breve keeps the first 10
	''' characters (the date part), Completa the whole string, and any other enum value falls back
	''' to the local clock in the current culture's format.
	''' </summary>
	Public Shared Function DataLeggi(ByVal tipo As TipoData) As String
		Dim dt As New DataTable
		DB.ExecQry("SELECT DATE_FORMAT(NOW(),'%d/%m/%Y %H:%i:%s')", dt)
		Dim dataora As String = dt.Rows(0)(0).ToString
		If tipo = TipoData.Breve Then
			Return dataora.Substring(0, 10)
		ElseIf tipo = TipoData.Completa Then
			Return dataora
		Else
			Return DateTime.Now.ToString
		End If
	End Function


#Region "dataset e altro"
	''' <summary>
	''' Matching is case-insensitive on the string form of the cell; indexes are gathered first and
	''' removed from the last to the first, so each removal leaves the earlier indexes still valid.
	''' </summary>
	Public Shared Sub DatatableEliminaRighe(ByRef tbl As DataTable, ByVal colonna As String, ByVal valore As String)
		Dim rimozioni As New List(Of Integer)
		For i As Integer = 0 To tbl.Rows.Count - 1
			If tbl.Rows(i)(colonna).ToString.ToUpper = valore.ToUpper Then
				rimozioni.Add(i)
			End If
		Next
		For i As Integer = rimozioni.Count - 1 To 0 Step -1
			tbl.Rows.RemoveAt(rimozioni(i))
		Next
	End Sub
	''' <summary>
	''' Empty cells are skipped and non-numeric text makes Integer.Parse throw; the running maximum
	''' starts at zero, so only values above zero count, e.g. "3", "", "7" gives "7", while a column
	''' of zeros gives "".
	''' </summary>
	Public Shared Function DatatableMaxColonna(ByVal tbl As DataTable, ByVal colonna As String) As String
		Dim trovato As Boolean = False
		Dim valore As Integer = 0
		For i As Integer = 0 To tbl.Rows.Count - 1
			If Not tbl.Rows(i)(colonna).ToString = "" Then
				If Integer.Parse(tbl.Rows(i)(colonna).ToString) > valore Then
					valore = Integer.Parse(tbl.Rows(i)(colonna).ToString)
					trovato = True
				End If
			End If
		Next
		If trovato Then
			Return valore.ToString
		Else
			Return ""
		End If
	End Function
	''' <summary>
	''' Sets nuovacolonna to nuovovalore on every row whose colonna matches valore, ignoring case.
	''' </summary>
	Public Shared Sub DatatableAggiornaColonne(ByRef tbl As DataTable, ByVal colonna As String, ByVal valore As String, ByVal nuovacolonna As String, ByVal nuovovalore As String)
		Dim rimozioni As New List(Of Integer)
		For i As Integer = 0 To tbl.Rows.Count - 1
			If tbl.Rows(i)(colonna).ToString.ToUpper = valore.ToUpper Then
				tbl.Rows(i)(nuovacolonna) = nuovovalore
			End If
		Next
	End Sub
	''' <summary>
	''' dest is replaced by a new row from the source's table that is not yet added to it, which is
	''' why it is ByRef; each value is copied as its string form.
	''' </summary>
	Public Shared Sub CopiaRiga(ByVal sorg As DataRow, ByRef dest As DataRow)
		dest = sorg.Table.NewRow
		For i As Integer = 0 To sorg.ItemArray.Length - 1
			dest(i) = sorg(i).ToString
		Next
	End Sub
#End Region

#Region "Combo"
	''' <summary>
	''' BeginUpdate/EndUpdate stop repainting while items are added; with svuota False the rows are
	''' appended to the existing items and primovuoto is ignored, since the blank first item is only
	''' added after clearing.
	''' </summary>
	Public Shared Sub ComboRiempi(ByVal combo As ComboBox, ByVal tbl As DataTable, ByVal NomeItem As String, ByVal NomeValue As String, Optional ByVal primovuoto As Boolean = False, Optional ByVal svuota As Boolean = True)
		combo.BeginUpdate()
		If svuota Then
			combo.Text = ""
			combo.Items.Clear()
			If primovuoto Then
				combo.Items.Add(New ElementoLista("", ""))
			End If
		End If
		For Each riga As DataRow In tbl.Rows
			combo.Items.Add(New ElementoLista(riga(NomeItem).ToString, riga(NomeValue).ToString))
		Next
		combo.EndUpdate()

	End Sub
	''' <summary>
	''' Gives "" when nothing is selected, otherwise the Valore of the selected ElementoLista.
	''' </summary>
	Public Shared Function ComboOttieniValore(ByVal combo As ComboBox)
		If combo.SelectedIndex < 0 Then
			Return ""
		End If
		Return DirectCast(combo.SelectedItem, ElementoLista).Valore
	End Function
	''' <summary>
	''' Selects the first item whose Valore matches exactly (case-sensitive); with no match the
	''' current selection stays as it was.
	''' </summary>
	Public Shared Sub ComboSelezionaValore(ByVal combo As ComboBox, ByVal valore As String)
		For Each elem As ElementoLista In combo.Items
			If elem.Valore = valore Then
				combo.SelectedItem = elem
				Exit For
			End If
		Next
	End Sub
	Public Shared Sub ComboSelezionaTesto(ByVal combo As ComboBox, ByVal testo As String)
		For Each elem As ElementoLista In combo.Items
			If elem.Testo = testo Then
				combo.SelectedItem = elem
				Exit Sub
			End If
		Next
	End Sub
	''' <summary>
	''' Compares the typed text with the item texts ignoring case, e.g. to tell whether free text
	''' typed in the box is one of its entries.
	''' </summary>
	Public Shared Function ComboTestoEsiste(ByVal combo As ComboBox) As Boolean
		Dim cercato As String = combo.Text.ToUpper
		For Each elem As ElementoLista In combo.Items
			If elem.Testo.ToUpper = cercato Then
				Return True
			End If
		Next
		Return False
	End Function
#End Region

#Region "Griglia"
	Public Shared Sub GrigliaRiempi(ByVal griglia As DataGridView, ByVal tbl As DataTable)
		' Clearing DataSource first forces a full rebind even when the same table is passed again;
		' the loop then deselects the rows the grid selects by default.
		griglia.DataSource = Nothing
		griglia.DataSource = tbl
		For Each riga As DataGridViewRow In griglia.SelectedRows
			riga.Selected = False
		Next
	End Sub
	''' <summary>
	''' Fills the grid without binding: existing columns are kept and matched by name, and only
	''' missing ones are added as read-only text columns, so columns set up in the designer keep
	''' their settings.
	''' </summary>
	Public Shared Sub GrigliaRiempiDisconnesso(ByVal griglia As DataGridView, ByVal tbl As DataTable)
		griglia.Rows.Clear()
		For Each col As DataColumn In tbl.Columns
			If griglia.Columns(col.ColumnName) Is Nothing Then
				Dim colGrid As New DataGridViewColumn
				colGrid.CellTemplate = New DataGridViewTextBoxCell
				colGrid.Name = col.ColumnName
				colGrid.HeaderText = col.ColumnName
				colGrid.ReadOnly = True
				griglia.Columns.Add(colGrid)
			End If
		Next
		For Each riga As DataRow In tbl.Rows
			Dim gridRiga As String = griglia.Rows.Add
			For Each col As DataColumn In tbl.Columns
				griglia.Rows(gridRiga).Cells(col.ColumnName).Value = riga(col.ColumnName).ToString
			Next
		Next
	End Sub

	Public Shared Function ValidaDate(ByVal data) As Boolean
		Try
			If data.ToString = "" Then
				Return False
			End If
			' Any text that does not parse, or parses to a year before 1850, counts as not a valid
			' date.
			If Date.Parse(data).Year < 1850 Then
				Return False
			End If
		Catch ex As Exception
			Return False
		End Try
		Return True
	End Function
	Public Shared Function DataSenzaSlash(ByVal data As String) As String
		Return data.Replace("/", "")
	End Function
	''' <summary>
	''' Turns a dot into a comma and pads to at least two decimals, e.g. "12.5" becomes "12,5" and
	''' then "12,50", "7" becomes "7,00" and "3," becomes "3,00"; longer decimals are left as they
	''' are.
	''' </summary>
	Public Shared Function FormattaVirgola(ByVal str As String)
		str = str.Replace(".", ",")
		If str.Contains(",") = False Then
			Return str & ",00"
		End If
		Dim valori() As String = str.Split(",")
		'valori(0) parte intera
		'valori(1) parte decimale
		If valori(1).Length = 0 Then
			Return str & "00"
		ElseIf valori(1).Length = 1 Then
			Return str & "0"
		Else
			Return str
		End If
	End Function

#End Region


	Public Shared Function ListaRicerca(ByVal lista As List(Of String), ByVal valorecerca As String)
		For Each elem As String In lista
			If valorecerca.ToUpper = elem.ToUpper Then
				Return True
			End If
		Next
		Return False
	End Function


	''' <summary>
	''' Writes the grid's visible columns and rows as an HTML table into a Temp folder beside the
	''' executable, created if needed, overwriting any file with the same name, and returns the full
	''' path; the writer is closed in Finally even if writing fails.
	''' </summary>
	Public Shared Function EsportaGrigliaHtml(ByVal grd As DataGridView, ByVal nome As String, ByVal intestazione As String) As String
		If IO.Directory.Exists(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") = False Then
			IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
		End If
		Dim mywriter As IO.StreamWriter = IO.File.CreateText(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\" & nome)
		Try
		mywriter.WriteLine("<html>")
		mywriter.WriteLine("<head>")
		mywriter.WriteLine("</head>")
		mywriter.WriteLine("<body>")
		mywriter.WriteLine("<h1 align='center'>" & intestazione & "</h1>")
		mywriter.WriteLine("<table style='font-size:9px;width:740px;' align='center'>")
		mywriter.WriteLine("<tr>")
		For Each col As DataGridViewColumn In grd.Columns
			If col.Visible Then
				mywriter.WriteLine("<td><b>" & col.HeaderText & "</b></td>")
			End If
		Next
		mywriter.WriteLine("</tr>")
		For Each r As DataGridViewRow In grd.Rows
			mywriter.WriteLine("<tr>")
			For Each col As DataGridViewColumn In grd.Columns
				If col.Visible Then
					mywriter.WriteLine("<td>" & Convert.ToString(r.Cells(col.Name).Value) & "</td>")
				End If
			Next
			mywriter.WriteLine("</tr>")
		Next
		mywriter.WriteLine("</table>")
		mywriter.WriteLine("</body>")
		mywriter.WriteLine("</html>")
		Finally
		mywriter.Close()
		End Try
		Return IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\" & nome
	End Function

	Public Shared Function IsDate(ByVal data As String) As Boolean
		Try
			If data = "" Then
				Return False
			End If
			Dim dt As Date = Date.Parse(data)
		Catch ex As Exception
			Return False
		End Try
		Return True
	End Function
	''' <summary>
	''' Empty or non-integer text, or a value outside the Long range, makes Long.Parse throw and so
	''' returns False.
	''' </summary>
	Public Shared Function IsLong(ByVal num As String) As Boolean
		Try
			Dim dt As Double = Long.Parse(num)
		Catch ex As Exception
			Return False
		End Try
		Return True
	End Function

	''' <summary>
	''' Called from another thread, it marshals itself onto the form's UI thread with Invoke, which
	''' waits for completion, and there runs the action directly.
	''' </summary>
	Public Shared Sub EseguiThreadForm(ByVal frm As Form, ByVal azioni As Threading.ThreadStart)
		If frm.InvokeRequired Then
			frm.Invoke(
			Sub(modulo As Form, azione As Threading.ThreadStart)
				EseguiThreadForm(modulo, azione)
			End Sub, frm, azioni)
		Else
			azioni.Invoke()
		End If
	End Sub

End Class
