Option Strict Off

Imports DataExporter.Engine
Imports Dichiarazioni
Imports System.IO

Namespace Enterprise.Report
	Public Class Report33VerificaQuadroRM

#Region "Nested Classes"

		''' <summary>
		''' Adds nothing to ReportRecord; QuadroRMDettagli derives from it.
		''' </summary>
		Public Class QuadroRMRecordBase
			Inherits ReportRecord

		End Class

		''' <summary>
		''' One exported row per declaration: each property is tagged with a number and a column
		''' heading, and every value is held as text, so amounts arrive already formatted by
		''' RenderQuadroRM.
		''' </summary>
		Public Class QuadroRMDettagli
			Inherits QuadroRMRecordBase

			<ExportDefinitionAttribute(10, "Identificativo Telematico", False, False)>
			Public Property IdTelematico As String
			<ExportDefinitionAttribute(20, "Cod.Fiscale Dichiarante", False, False)>
			Public Property CFDichiarante As String
			<ExportDefinitionAttribute(30, "Cognome", False, False)>
			Public Property Cognome As String
			<ExportDefinitionAttribute(40, "Nome", False, False)>
			Public Property Nome As String
			<ExportDefinitionAttribute(50, "Partita IVA", False, False)>
			Public Property PIva As String
			<ExportDefinitionAttribute(60, "Comune nascita", False, False)>
			Public Property ComuneNascita As String
			<ExportDefinitionAttribute(70, "Data nascita", False, False)>
			Public Property DataNascita As String
			<ExportDefinitionAttribute(80, "Indirizzo domicilio", False, False)>
			Public Property IndirizzoDomicilio As String
			<ExportDefinitionAttribute(80, "Comune domicilio", False, False)>
			Public Property ComuneDomicilio As String
			<ExportDefinitionAttribute(85, "Residenza anagrafica", False, False)>
			Public Property ResidenzaAnagrafica As String
			'RM
			<ExportDefinitionAttribute(90, "RM20 Valore rivalutato", False, False)>
			Public Property RM20ValoreRivalutato As String
			<ExportDefinitionAttribute(100, "RM20 Imposta Sost.dovuta", False, False)>
			Public Property RM20ImpostaSostitutivaDovuta As String
			<ExportDefinitionAttribute(110, "RM20 Imposta versata", False, False)>
			Public Property RM20ImpostaVersata As String
			<ExportDefinitionAttribute(120, "RM20 Imposta da versare", False, False)>
			Public Property RM20ImpostaVersare As String
			<ExportDefinitionAttribute(130, "RM20 Rateizzazione", False, False)>
			Public Property RM20Rateizzazione As String
			<ExportDefinitionAttribute(140, "RM20 Vers cumulativo", False, False)>
			Public Property RM20VersamentoCumulativo As String
			<ExportDefinitionAttribute(150, "RM21 Valore rivalutato", False, False)>
			Public Property RM21ValoreRivalutato As String
			<ExportDefinitionAttribute(160, "RM21 Imposta Sost.dovuta", False, False)>
			Public Property RM21ImpostaSostitutivaDovuta As String
			<ExportDefinitionAttribute(170, "RM21 Imposta versata", False, False)>
			Public Property RM21ImpostaVersata As String
			<ExportDefinitionAttribute(180, "RM21 Imposta da versare", False, False)>
			Public Property RM21ImpostaVersare As String
			<ExportDefinitionAttribute(190, "RM21 Rateizzazione", False, False)>
			Public Property RM21Rateizzazione As String
			<ExportDefinitionAttribute(200, "RM21 Vers cumulativo", False, False)>
			Public Property RM21VersamentoCumulativo As String
			<ExportDefinitionAttribute(210, "RM22 Valore rivalutato", False, False)>
			Public Property RM22ValoreRivalutato As String
			<ExportDefinitionAttribute(220, "RM22 Imposta Sost.dovuta", False, False)>
			Public Property RM22ImpostaSostitutivaDovuta As String
			<ExportDefinitionAttribute(230, "RM22 Imposta versata", False, False)>
			Public Property RM22ImpostaVersata As String
			<ExportDefinitionAttribute(240, "RM22 Imposta da versare", False, False)>
			Public Property RM22ImpostaVersare As String
			<ExportDefinitionAttribute(250, "RM22 Rateizzazione", False, False)>
			Public Property RM22Rateizzazione As String
			<ExportDefinitionAttribute(260, "RM22 Vers cumulativo", False, False)>
			Public Property RM22VersamentoCumulativo As String
		End Class

#End Region

#Region "Property statiche"
		''' <summary>
		''' Used by CercaDichiarazioniQuadroRM; AvviaVerifica replaces it with a new connection and
		''' disposes it when it ends, so calling the query on its own needs the caller to set a live
		''' connection first.
		''' </summary>
		Public Property ConnessionUtilizzare As Common.DbConnection
		''' <summary>
		''' Set by Annulla and cleared at the start of AvviaVerifica, so calling Annulla before a
		''' run starts has no effect on that run.
		''' </summary>
		Private mElaborazioneAnnullata As Boolean

		Public ReadOnly Property ElaborazioneAnnullata As Boolean
			Get
				Return mElaborazioneAnnullata
			End Get
		End Property

		''' <summary>
		''' Run counters reset by AvviaVerifica: rows that threw, rows reached (including the one
		''' where cancellation was seen), total rows, and the sequence number stamped on each
		''' written record.
		''' </summary>
		Public Property NumeroErrori As Integer
		Public Property ProgressoCorrente As Integer
		Public Property NumeroRecordElaborare As Integer
		Public Property ProgressivoVerifica As Integer

#End Region

#Region "Function"
		''' <summary>
		''' Takes effect at the next per-row check, so the row already being processed is finished
		''' first.
		''' </summary>
		Public Sub Annulla()
			mElaborazioneAnnullata = True
		End Sub

		''' <summary>
		''' Raised once per row after ProgressoCorrente is incremented and before the cancel check,
		''' so a handler can read progress against NumeroRecordElaborare and call Annulla to stop
		''' before that row is processed.
		''' </summary>
		Public Delegate Sub AvanzamentoElaborazioneDelegato()
		Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

		''' <summary>
		''' Prende l'elenco delle dichiarazioni per il quadro selezionato
		''' </summary>
		Function CercaDichiarazioniQuadroRM(ByVal annoDichiarazione As String) As DataTable
			Dim Sql As String = " SELECT DISTINCT fupf.IDFrontespizioUnicoPF," &
				"fupf.fIDImport,fupf.IdentificativoTelematicoDichiarazione,fupf.CodiceFiscaleDichiarante," &
				"fupf.Cognome,fupf.Nome,fupf.PartitaIVA,fupf.ComuneNascita," & DB.fDateR("fupf.DataNascita") & " FDataNascita," &
				"fupf.DFAAAIndirizzo,fupf.DFAAAComune " &
				" FROM RDA_RA_FrontespizioUnicoPF fupf " &
				"       INNER JOIN RDA_RR_DettagliContabiliRedditi ON fupf.fIDImport = RDA_RR_DettagliContabiliRedditi.fIDImport AND" &
				"                                                      fupf.IdentificativoTelematicoDichiarazione = RDA_RR_DettagliContabiliRedditi.IdentificativoTelematicoDichiarazione" &
				"        INNER JOIN  RDA_RR_DettagliContabiliRedditiQuadri ON RDA_RR_DettagliContabiliRedditi.fIDImport = RDA_RR_DettagliContabiliRedditiQuadri.fIDImport AND" &
				"                                                             RDA_RR_DettagliContabiliRedditi.IDDettagliContabiliRedditi = RDA_RR_DettagliContabiliRedditiQuadri.fIDDettagliContabiliRedditi" &
				"        INNER JOIN  RDA_R0_Testa ON fupf.fIDImport=RDA_R0_Testa.fIDImport " &
				"WHERE LTRIM(RTRIM(RDA_RR_DettagliContabiliRedditiQuadri.Quadro)) = 'RM' AND LTRIM(RTRIM(Riga)) IN ('20','21','22') AND RDA_R0_Testa.AnnoImposta=" & DB.fNum(annoDichiarazione)
			Dim dtDichiarazioni As DataTable = Nothing
			' The returned table is whatever DB.ExecQry places in dtDichiarazioni, using the
			' current ConnessionUtilizzare.
			DB.ExecQry(Sql, dtDichiarazioni, ConnessionUtilizzare, Nothing)

			'Restituisco la datatable filtrata sulla base dei criteri sopra impostati
			Return dtDichiarazioni
		End Function

		Public Sub AvviaVerifica(ByVal annoDichiarazioni As String, ByVal fileOutput As String)
			' A fresh connection per run; the Finally block disposes it on normal end,
			' cancellation and failure alike.
			ConnessionUtilizzare = DB.GetNewConnection
			Dim sw As CsvExportProvider = Nothing
			Dim swLog As StreamWriter = Nothing
			Try

			mElaborazioneAnnullata = False
			Dim dtDichiarazioni As DataTable = CercaDichiarazioniQuadroRM(annoDichiarazioni)

			' Writers are opened only after the query succeeds, which is why the outer Catch
			' checks each for Nothing.
			sw = New CsvExportProvider(fileOutput)

			swLog = Fn.CreateStreamWriter("LOG\" & Path.GetFileNameWithoutExtension(fileOutput) & ".log")
			ProgressoCorrente = 0
			NumeroErrori = 0
			NumeroRecordElaborare = dtDichiarazioni.Rows.Count
			ProgressivoVerifica = 0

			For rowIntDb As Integer = 0 To dtDichiarazioni.Rows.Count - 1
				Try
					ProgressoCorrente += 1
					RaiseEvent AvanzamentoElaborazione()
					' Cancelling closes both writers and returns, leaving the rows already written
					' in the file; the outer Finally still disposes the connection.
					If ElaborazioneAnnullata Then
						swLog.Close()
						sw.Close()
						Return
					End If

					Dim clsDichiarazioneAnalitica As New DichiarazioniRedditiAnalitiche
					' Details are fetched by import id and telematic id with type "UPF",
					' normalized, then exposed as rows for the LINQ filter below.
					Dim dtDettagli = clsDichiarazioneAnalitica.OttieniNormalizzazioneDettagliContabili(clsDichiarazioneAnalitica.OttieniDettagliContabili(dtDichiarazioni(rowIntDb)("fIDImport").ToString, "UPF", dtDichiarazioni(rowIntDb)("IdentificativoTelematicoDichiarazione").ToString, "")).AsEnumerable()


					' Deferred query with an exact match on "RM"; it runs when it is turned into a
					' table in the RenderQuadroRM call.
					Dim tblQuadroRM = (From c In dtDettagli
													  Where c.Field(Of String)("Quadro") = "RM")

					' Only Via and Civico are filled by OttieniIndirizzo; Lettera, Scala, DesScala
					' and Piano stay empty when FormattaIndirizzo builds the residence address.
					Dim Via As String = ""
					Dim Civico As String = ""
					Dim Lettera As String = ""
					Dim Scala As String = ""
					Dim DesScala As String = ""
					Dim Piano As String = ""
					Dim CodFiscale As String = dtDichiarazioni(rowIntDb)("CodiceFiscaleDichiarante").ToString
					Call AnagrafeResidentiFilesAnnuali.OttieniIndirizzo(CodFiscale, Via, Civico, "", "", "", "", "", "", "", "")

					RenderQuadroRM(sw, dtDichiarazioni(rowIntDb), tblQuadroRM.AsDataView.ToTable, AnagrafeResidentiFilesAnnuali.FormattaIndirizzo(Via, Civico, Lettera, Scala, DesScala, Piano))
				Catch ex As Exception
					' A failing row is counted and logged with its zero-based index and fiscal
					' code, then the loop moves on; for example an error on the third declaration
					' logs "riga 2".
					NumeroErrori = NumeroErrori + 1
					swLog.WriteLine("Errore durante l'elaborazione della riga " & rowIntDb.ToString & ", Cod.Fiscale: " & dtDichiarazioni(rowIntDb)("CodiceFiscaleDichiarante").ToString & ", Err:" & ex.Message)
				End Try
			Next

			swLog.Close()
			sw.Close()
			Catch
				If swLog IsNot Nothing Then swLog.Close()
				If sw IsNot Nothing Then sw.Close()
				Throw
			Finally
				ConnessionUtilizzare.Dispose()
			End Try
		End Sub

#End Region

		''' <summary>
		''' Accepts any ExportProvider; AvviaVerifica passes its CSV provider. Amount columns of
		''' each RM line are formatted for display, the last two are copied as they are.
		''' </summary>
		Public Sub RenderQuadroRM(ByVal sw As ExportProvider, ByVal rigaDichiarazione As DataRow, ByVal tblQuadroRM As DataTable, ByVal indirizzoAnagrafeResidenti As String)
			Dim Rec As New QuadroRMDettagli
			Try

				' Incremented before the record is built, so numbering runs 1, 2, 3 per call and
				' continues until AvviaVerifica resets it.
				ProgressivoVerifica += 1
				With Rec
					' TipoRecord and ProgressivoVerifica are not declared in QuadroRMDettagli, so
					' they come from ReportRecord.
					.TipoRecord = "I"
					.ProgressivoVerifica = ProgressivoVerifica
					.IdTelematico = rigaDichiarazione("IdentificativoTelematicoDichiarazione").ToString()
					.CFDichiarante = rigaDichiarazione("CodiceFiscaleDichiarante").ToString()
					.Cognome = rigaDichiarazione("Cognome").ToString()
					.Nome = rigaDichiarazione("Nome").ToString()
					.PIva = rigaDichiarazione("PartitaIVA").ToString()
					.ComuneNascita = rigaDichiarazione("ComuneNascita").ToString()
					.DataNascita = rigaDichiarazione("FDataNascita").ToString()
					.IndirizzoDomicilio = rigaDichiarazione("DFAAAIndirizzo").ToString()
					.ComuneDomicilio = rigaDichiarazione("DFAAAComune").ToString()
					.ResidenzaAnagrafica = indirizzoAnagrafeResidenti

					' If several detail rows share a line number only the first is used; a missing
					' line leaves its fields Nothing, and a row whose Riga is null throws on Trim,
					' which the caller logs as a failed row.
					Dim RMRiga20 = (From c In tblQuadroRM
													  Where c.Field(Of String)("Riga").Trim = "20").FirstOrDefault

					Dim RMRiga21 = (From c In tblQuadroRM
													  Where c.Field(Of String)("Riga").Trim = "21").FirstOrDefault

					Dim RMRiga22 = (From c In tblQuadroRM
													  Where c.Field(Of String)("Riga").Trim = "22").FirstOrDefault

					' Each column is copied only if the normalized table has it, so a narrower
					' table leaves the later fields Nothing instead of failing.
					If Not RMRiga20 Is Nothing Then
						If RMRiga20.Table.Columns.Contains("Colonna1") Then
							.RM20ValoreRivalutato = Fn.FormattaImportiVisualizza(RMRiga20("Colonna1").ToString)
						End If
						If RMRiga20.Table.Columns.Contains("Colonna2") Then
							.RM20ImpostaSostitutivaDovuta = Fn.FormattaImportiVisualizza(RMRiga20("Colonna2").ToString)
						End If
						If RMRiga20.Table.Columns.Contains("Colonna3") Then
							.RM20ImpostaVersata = Fn.FormattaImportiVisualizza(RMRiga20("Colonna3").ToString)
						End If
						If RMRiga20.Table.Columns.Contains("Colonna4") Then
							.RM20ImpostaVersare = Fn.FormattaImportiVisualizza(RMRiga20("Colonna4").ToString)
						End If
						If RMRiga20.Table.Columns.Contains("Colonna5") Then
							.RM20Rateizzazione = RMRiga20("Colonna5").ToString
						End If
						If RMRiga20.Table.Columns.Contains("Colonna6") Then
							.RM20VersamentoCumulativo = RMRiga20("Colonna6").ToString
						End If
					End If

					If Not RMRiga21 Is Nothing Then
						If RMRiga21.Table.Columns.Contains("Colonna1") Then
							.RM21ValoreRivalutato = Fn.FormattaImportiVisualizza(RMRiga21("Colonna1").ToString)
						End If
						If RMRiga21.Table.Columns.Contains("Colonna2") Then
							.RM21ImpostaSostitutivaDovuta = Fn.FormattaImportiVisualizza(RMRiga21("Colonna2").ToString)
						End If
						If RMRiga21.Table.Columns.Contains("Colonna3") Then
							.RM21ImpostaVersata = Fn.FormattaImportiVisualizza(RMRiga21("Colonna3").ToString)
						End If
						If RMRiga21.Table.Columns.Contains("Colonna4") Then
							.RM21ImpostaVersare = Fn.FormattaImportiVisualizza(RMRiga21("Colonna4").ToString)
						End If
						If RMRiga21.Table.Columns.Contains("Colonna5") Then
							.RM21Rateizzazione = RMRiga21("Colonna5").ToString
						End If
						If RMRiga21.Table.Columns.Contains("Colonna6") Then
							.RM21VersamentoCumulativo = RMRiga21("Colonna6").ToString
						End If
					End If
					If Not RMRiga22 Is Nothing Then
						If RMRiga22.Table.Columns.Contains("Colonna1") Then
							.RM22ValoreRivalutato = Fn.FormattaImportiVisualizza(RMRiga22("Colonna1").ToString)
						End If
						If RMRiga22.Table.Columns.Contains("Colonna2") Then
							.RM22ImpostaSostitutivaDovuta = Fn.FormattaImportiVisualizza(RMRiga22("Colonna2").ToString)
						End If
						If RMRiga22.Table.Columns.Contains("Colonna3") Then
							.RM22ImpostaVersata = Fn.FormattaImportiVisualizza(RMRiga22("Colonna3").ToString)
						End If
						If RMRiga22.Table.Columns.Contains("Colonna4") Then
							.RM22ImpostaVersare = Fn.FormattaImportiVisualizza(RMRiga22("Colonna4").ToString)
						End If
						If RMRiga22.Table.Columns.Contains("Colonna5") Then
							.RM22Rateizzazione = RMRiga22("Colonna5").ToString
						End If
						If RMRiga22.Table.Columns.Contains("Colonna6") Then
							.RM22VersamentoCumulativo = RMRiga22("Colonna6").ToString
						End If
					End If

				End With

				sw.WriteRecord(Rec)
			Catch ex As Exception
				' Passes the error to the per-row handler in AvviaVerifica, which counts and logs
				' it.
				Throw ex
			End Try

		End Sub

	End Class
End Namespace
