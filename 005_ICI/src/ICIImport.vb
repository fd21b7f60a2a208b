' Checks and imports ICI XML files: the file is normalised in place, loaded into a DataSet shaped
' by the Schema\ICI.XSD file beside the executable, and either compared with earlier imports or
' written row by row into the same-named database tables. ControllaFile should run first, so a
' file already stored is detected through its DatiGenerali and Contatori values before
' EseguiImport adds every row again under a new IDImport.
Imports Orm.Data

Public Class ICIImport
#Region "Gestione Import"
	Public Enum StatoControllo
		Ok
		Importato
		FileNonImportabile
	End Enum
	''' <summary>
	''' Rewrites the file on disk, replacing the xsi schema-location attributes with a default
	''' namespace declaration, so the elements are read under that namespace; a file without that
	''' exact text is left unchanged.
	''' </summary>
	Public Shared Sub ReplaceSchemaHeader(ByVal filename)
		IO.File.WriteAllText(filename, IO.File.ReadAllText(filename).Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xsi:noNamespaceSchemaLocation=""ICI.xsd""", "xmlns=""http://www.agenziaterritorio.it/ICI.xsd"""))
	End Sub

	''' <summary>
	''' IDImport is set only when Importato is returned; any exception, including a malformed file
	''' or a failed query, gives FileNonImportabile.
	''' </summary>
	Public Shared Function ControllaFile(ByRef IDImport As String, ByVal filename As String) As StatoControllo
		Try
			ReplaceSchemaHeader(filename)
			Dim ds As New DataSet
			ds.ReadXmlSchema(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Schema\ICI.XSD")
			' Turning off EnforceConstraints lets the rows load even if they break the schema's
			' keys or relations.
			ds.EnforceConstraints = False
			' DTD processing is prohibited and no resolver is set, so the XML cannot pull in
			' external entities or files.
			Using lettore As Xml.XmlReader = Xml.XmlReader.Create(filename, New Xml.XmlReaderSettings With {.DtdProcessing = Xml.DtdProcessing.Prohibit, .XmlResolver = Nothing})
				ds.ReadXml(lettore)
			End Using
			Dim tblGenerali As New DataTable
			Dim tblContatori As New DataTable
			Dim qry As String
			If ds.Tables("DatiGenerali").Rows.Count > 0 Then
				qry = " SELECT IDImport FROM DatiGenerali " & _
					 " WHERE CodiceAmministrativo=" & DB.fStr(ds.Tables("DatiGenerali").Rows(0)("CodiceAmministrativo").ToString) & _
					 " AND DataIniziale=" & DB.fStr(ds.Tables("DatiGenerali").Rows(0)("DataIniziale").ToString) & _
					 " AND DataFinale=" & DB.fStr(ds.Tables("DatiGenerali").Rows(0)("DataFinale").ToString) & _
					 " AND DataEstrazioneConservatoria=" & DB.fStr(ds.Tables("DatiGenerali").Rows(0)("DataEstrazioneConservatoria").ToString) & _
					 " AND DataEstrazioneCatasto=" & DB.fStr(ds.Tables("DatiGenerali").Rows(0)("DataEstrazioneCatasto").ToString)
				DB.ExecQry(qry, tblGenerali)
			End If
			If ds.Tables("Contatori").Rows.Count > 0 Then
				qry = " SELECT IDImport FROM Contatori " & _
					  " WHERE N_Note= " & DB.fStr(ds.Tables("Contatori").Rows(0)("N_Note").ToString) & _
					  " AND N_NoteRegistrate=" & DB.fStr(ds.Tables("Contatori").Rows(0)("N_NoteRegistrate").ToString) & _
					  " AND N_NoteScaricate=" & DB.fStr(ds.Tables("Contatori").Rows(0)("N_NoteScaricate").ToString) & _
					  " AND N_ImmobiliTrattati=" & DB.fStr(ds.Tables("Contatori").Rows(0)("N_ImmobiliTrattati").ToString) & _
					  " AND N_Particelle=" & DB.fStr(ds.Tables("Contatori").Rows(0)("N_Particelle").ToString) & _
					  " AND N_Fabbricati=" & DB.fStr(ds.Tables("Contatori").Rows(0)("N_Fabbricati").ToString)
				DB.ExecQry(qry, tblContatori)
			End If
			' When both tables match, the file counts as imported only if one IDImport appears in
			' both results, e.g. DatiGenerali IDs 4 and 9 and Contatori ID 9 give 9; with no
			' shared ID the method falls through to Ok.
			If tblGenerali.Rows.Count > 0 And tblContatori.Rows.Count > 0 Then
				'Se è presente in entrambe le tabelle lo stesso Id import significa iche il file è già stato correttamente controllato

				For Each r1 In tblGenerali.Rows
					For Each r2 In tblContatori.Rows
						If r2("IDImport").ToString = r1("IDImport").ToString Then
							IDImport = r1("IDImport").ToString
							Return StatoControllo.Importato
						End If
					Next
				Next
			ElseIf tblGenerali.Rows.Count > 0 And ds.Tables("Contatori").Rows.Count = 0 Then
				'Se esiste uno stesso ID import non occorre ricaricare il file
				IDImport = tblGenerali.Rows(0)("IDImport")
				Return StatoControllo.Importato
			ElseIf tblContatori.Rows.Count > 0 And ds.Tables("DatiGenerali").Rows.Count = 0 Then
				'Se esiste uno stesso ID import non occorre ricaricare il file
				IDImport = tblContatori.Rows(0)("IDImport")
				Return StatoControllo.Importato
			End If
		Catch ex As Exception
			Return StatoControllo.FileNonImportabile
		End Try
		Return StatoControllo.ok
	End Function

	''' <summary>
	''' Each DataSet table becomes an INSERT into the same-named table, with IDImport first and then
	''' every column, so the database tables must have matching column names.
	''' </summary>
	Public Shared Sub EseguiImport(ByVal nomeFile As String)
		ReplaceSchemaHeader(nomeFile)
		Dim sql As String
		Dim ds As New DataSet
		ds.ReadXmlSchema(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Schema\ICI.XSD")
		ds.EnforceConstraints = False
		Using lettore As Xml.XmlReader = Xml.XmlReader.Create(nomeFile, New Xml.XmlReaderSettings With {.DtdProcessing = Xml.DtdProcessing.Prohibit, .XmlResolver = Nothing})
			ds.ReadXml(lettore)
		End Using

		'Setto l'importID da usare per tutte le tabelle
		Dim ImportID As String = DB.ProssimoID("IDImport", "DatiRichiesta")
		Dim dtV As String

		' A single connection serves every insert and is closed in Finally, even if one insert
		' throws.
		Dim cn As Data.Common.DbConnection = DB.GetNewConnection()
		Try
		For Each tbl As DataTable In ds.Tables
			' The column list is built once per table, while the values are rebuilt for each row,
			' e.g. "INSERT INTO Contatori(IDImport,N_Note,...) VALUES(id,...)".
			sql = "INSERT INTO " & tbl.TableName & "(IDImport"
			For Each col As DataColumn In tbl.Columns
				sql &= "," & col.ColumnName
			Next
			sql &= ") VALUES(" & DB.fNum(ImportID)
			For Each riga As DataRow In tbl.Rows


				dtV = ""


				For Each col As DataColumn In tbl.Columns
					' Each value is formatted by its column's .NET type; a type not handled here
					' only shows its name in a message box.
					If col.DataType.ToString = "System.Boolean" Then
						dtV &= "," & DB.fBool(riga(col.ColumnName).ToString)
					ElseIf col.DataType.ToString = "System.Int32" Then
						dtV &= "," & DB.fNum(riga(col.ColumnName).ToString)
					ElseIf col.DataType.ToString = "System.String" Then
						dtV &= "," & DB.fStr(riga(col.ColumnName).ToString)
					ElseIf col.DataType.ToString = "System.DateTime" Then
						dtV &= "," & DB.fDate(riga(col.ColumnName).ToString)
					ElseIf col.DataType.ToString = "System.UInt64" Then
						dtV &= "," & DB.fNum(riga(col.ColumnName).ToString)
					ElseIf col.DataType.ToString = "System.Char" Then
						dtV &= "," & DB.fStr(riga(col.ColumnName).ToString)
					ElseIf col.DataType.ToString = "System.Int64" Then
						dtV &= "," & DB.fNum(riga(col.ColumnName).ToString)
					Else
						MessageBox.Show(col.DataType.ToString)
					End If
				Next
				dtV &= ")"
				DB.ExecQry(sql & dtV, cn)
			Next
		Next
		Finally
		cn.Close()
		End Try
	End Sub
#End Region

End Class
