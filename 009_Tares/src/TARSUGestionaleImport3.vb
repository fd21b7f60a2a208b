''' <summary>
''' Imports a fixed-width text file into the TARSU tables ENT_TARSUAnagraficheContribuenti,
''' ENT_TARSUDenunce and ENT_TARSUOggetti, replacing their whole contents in one transaction. The
''' constructor builds one field layout per record type. EseguiImport reads the file line by line,
''' uses SettaTracciato to pick a layout from the two-character code at the start of each line, cuts
''' that line's fields into a Hashtable and passes it to InserisciRecord. The N0 header supplies the
''' year used for every later row, and each N2 line creates a contributor whose code is carried
''' forward. Each N4 line after it then creates one declaration row and one property row for that
''' contributor, and any error rolls back the deletes and all inserts.
''' </summary>
Public Class TARSUGestionaleImport3
    ''' <summary>
    ''' Zero-based position of the two-character record code. EseguiImport reads Substring(0, 2),
    ''' and the first field of every layout starts at offset 2, right after the code.
    ''' </summary>
    Public Const INDICE_CARETTERE_ID_TRACCIATO As Integer = 0
    ''' <summary>
    ''' Names that SettaTracciato returns for each record code. EseguiImport and InserisciRecord
    ''' compare the current line's name against these strings, so changing one changes which branch
    ''' handles the line.
    ''' </summary>
    Public Const RECORD_N0_NOME As String = "Testata"
    Public Const RECORD_N1_NOME As String = "InizioRuolo"
    Public Const RECORD_N2_NOME As String = "Intestatario"
    Public Const RECORD_N3_NOME As String = "Cointestatario"
    Public Const RECORD_N4_NOME As String = "DatiContabili"
    Public Const RECORD_N5_NOME As String = "FineRuolo"
    Public Const RECORD_N6_NOME As String = "FineFile"

	''' <summary>
	''' Must equal the name of the N0 layout field that holds the year. InizializzaTracciato_N0 uses
	''' this constant, so the two always agree.
	''' </summary>
	Public Const RECORD_N0_DATA_INVIO_FORNITURA As String = "DataInvioFornitura"
	''' <summary>
	''' Same text as RECORD_N2_NOME. SettaTracciato returns this constant for N2, while
	''' InserisciRecord tests the literal "Intestatario", so the two values must stay identical or
	''' no contributor rows are written.
	''' </summary>
	Public Const RECORD_N2_TIPO_PERSONA_TABELLA As String = "Intestatario"
	Public Const RECORD_N2_TIPO_PERSONA_CAMPO As String = "NaturaGiuridica"

	''' <summary>
	''' Must stay equal to the literal "DatiContabili" that InserisciRecord tests; otherwise N4
	''' lines would produce no rows.
	''' </summary>
	Public Const RECORD_N4_DATI_CONTABILI_TABELLA As String = "DatiContabili"
	''' <summary>
	''' Name of the N4 date field that EseguiImport validates before storing it. Validation stops
	''' the field loop when the value is non-blank and is not a GGMMAA date.
	''' </summary>
	Public Const RECORD_N4_DATA_ORDINANZA_CAMPO As String = "DataOrdinanza"

	''' <summary>
	''' Every line is padded to at least this width before fields are cut. The furthest field end in
	''' these layouts is 286 (IndicatorePartitaCointestata, 285 + 1), so a field placed beyond 290
	''' would need this raised.
	''' </summary>
	Public Const LUNGHEZZA_L290 As Integer = 290

	''' <summary>
	''' Field lists per record type. InizializzaTracciati fills them once from the constructor, and
	''' they are reused for every line; SettaTracciato hands out references to these same lists.
	''' </summary>
	Private Tracciato_RECORD_N0_TESTATA As New List(Of InfoField)
	Private Tracciato_RECORD_N9_FINE_FILE As New List(Of InfoField)
	Private Tracciato_RECORD_N1_INIZIO_RUOLO As New List(Of InfoField)
	Private Tracciato_RECORD_N5_FINE_RUOLO As New List(Of InfoField)
	Private Tracciato_RECORD_N2_INTESTATARIO As New List(Of InfoField)
	Private Tracciato_RECORD_N3_CONINTESTATARIO As New List(Of InfoField)
	Private Tracciato_RECORD_N4_DATI_CONTABILI As New List(Of InfoField)
	Private Tracciato_Postel_Dati As New List(Of InfoField)
	Private Tracciato_Postel_Dettagli As New List(Of InfoField)
	Private Tracciato_Postel_Rate As New List(Of InfoField)
	Private Tracciato_Postel_RataTotale As New List(Of InfoField)

	Public Sub New()
		' Layouts must exist before EseguiImport runs. SettaTracciato returns these lists as they
		' are, and an empty list would yield no fields for any line.
		InizializzaTracciati()
	End Sub

	''' <summary>
	''' Outcome codes of ControllaFile.
	''' </summary>
	Public Enum StatoControllo
		Ok = 0
		Importato = 1
		FileNonImportabile = 2
	End Enum

	Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo
		Try
			Return StatoControllo.Ok
		Catch ex As Exception
			Return StatoControllo.FileNonImportabile
		End Try
	End Function


	''' <summary>
	''' Progress callback. EseguiImport raises it once before the first line and once per line,
	''' passing the file path. Handlers run synchronously inside the open transaction, so an
	''' exception thrown by a handler is caught like any other failure and rolls back the import.
	''' </summary>
	Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
	Public Event MessaggioImport As MessaggioImportDelegato


	''' <summary>
	''' Replaces the three tables with the file's content. Each recognised line is cut with its
	''' layout and stored, in file order. N2 and N4 lines depend on the N0 and N2 lines that precede
	''' them.
	''' </summary>
	Public Sub EseguiImport(ByVal pathFile As String)
		' All deletes, ID lookups and inserts go through this connection and this one transaction,
		' so the import either completes fully or leaves the tables as they were.
		Dim conn As Data.Common.DbConnection = Dichiarazioni.DB.GetNewConnection
		Dim trans As Data.Common.DbTransaction = conn.BeginTransaction
		Dim codiceRecordTempAttuale As String = String.Empty
		Dim listaTracciatoAttuale As List(Of InfoField) = Nothing
		Dim indiceRiga As Integer
		Dim sValoreProveniClassamento As String
		Dim sr As IO.StreamReader = Nothing

		' Field maps keyed by InfoField.Nome. A fresh Hashtable is created at every N2 or N4 line,
		' so Hashtable.Add never meets a key left over from an earlier record.
		Dim recordIntestatario As New Hashtable
		Dim recordDatiContabili As New Hashtable

		' Contributor code of the most recent N2 record, assigned by InserisciRecord through its
		' ByRef parameter. Every following N4 line links its rows to this code until the next N2.
		Dim codiceContribuenteTarsu As String = String.Empty
		' Year from the N0 header, applied to every declaration and property row. An N4 line that
		' comes before any N0 line gets an empty string here.
		Dim AnnoRiferimento As String = String.Empty

		Try
			' Deleting inside the transaction means the old rows come back if any later line
			' fails.
			Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUDenunce", conn, trans)
			Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUOggetti", conn, trans)
			Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUAnagraficheContribuenti", conn, trans)

			' The total is used only in progress messages, so the file is read once here and a
			' second time by the StreamReader.
			Dim righeTotaliFileImport As Integer = System.IO.File.ReadAllLines(pathFile).Length
			sr = New IO.StreamReader(pathFile, System.Text.Encoding.ASCII)
			RaiseEvent MessaggioImport("Inizio importazione file", pathFile)

			Do While (Not sr.EndOfStream)
				Dim test As String = sr.ReadLine
				' Padding keeps Substring in range for short lines. For example, a 40-character N1
				' line becomes 290 characters, so the NumeroConvenzione field at 42 reads spaces
				' instead of throwing. Lines already longer than 290 are left unchanged.
				Dim stringaAttuale As String = test.PadRight(LUNGHEZZA_L290)

				' Counts every line read, including lines with unknown codes, so the number in the
				' error message is the 1-based line number in the file.
				indiceRiga += 1
				' Cleared per line so that the NaturaGiuridica value of a previous record never
				' decides which fields of this line are read.
				sValoreProveniClassamento = ""
				RaiseEvent MessaggioImport("Importazione riga " & indiceRiga.ToString & " di " & righeTotaliFileImport.ToString, pathFile)

                ' SettaTracciato returns False for a code it does not know. That line is skipped
                ' without error, and it is not passed to InserisciRecord.
                If SettaTracciato(stringaAttuale.Substring(INDICE_CARETTERE_ID_TRACCIATO, 2), listaTracciatoAttuale, codiceRecordTempAttuale) Then
                    ' A new N2 starts a new contributor. The code is cleared here and set again by
                    ' InserisciRecord at the end of this same line.
                    If codiceRecordTempAttuale = RECORD_N2_TIPO_PERSONA_TABELLA Then
                        recordIntestatario = New Hashtable
                        codiceContribuenteTarsu = ""
                    ElseIf codiceRecordTempAttuale = RECORD_N4_DATI_CONTABILI_TABELLA Then
                        recordDatiContabili = New Hashtable
                    End If
                    For Each infoF As InfoField In listaTracciatoAttuale
                        ' CampoAttivo receives the NaturaGiuridica value read so far on this line.
                        ' In the N2 layout NaturaGiuridica is listed before the fields tagged "1"
                        ' and "2", so those are tested against this record's value, while the
                        ' fields listed before it are tested against an empty string.
                        If Not infoF.CampoAttivo(sValoreProveniClassamento) Then Continue For
                        ' Validation runs only for DataOrdinanza on N4 lines. A non-blank value
                        ' that is not a GGMMAA date ends the loop. All fields listed before it,
                        ' including the property fields up to Civico, are already stored by then,
                        ' so only DataOrdinanza, TargaAutomobilistica and DatiMatricola are
                        ' dropped. The record still reaches InserisciRecord, and a blank value
                        ' passes.
                        If codiceRecordTempAttuale = RECORD_N4_DATI_CONTABILI_TABELLA And infoF.Nome = RECORD_N4_DATA_ORDINANZA_CAMPO Then
                            If Not Fn.IsDate(infoF.OttieniValore(stringaAttuale), Fn.FormatoData.GGMMAA) And infoF.OttieniValore(stringaAttuale).Trim <> "" Then Exit For
                        End If

						' From N0 only the send date is kept. The other N0 fields, and every field
						' of N1, N3, N5 and N9 lines, are read but never stored.
						If codiceRecordTempAttuale = RECORD_N0_NOME Then
							If infoF.Nome = RECORD_N0_DATA_INVIO_FORNITURA Then
								' The year of the formatted supply date becomes the year of every
								' declaration and property row that follows.
								AnnoRiferimento = Fn.cnDate(infoF.OttieniValoreFormattato(stringaAttuale, 0)).Year.ToString
							End If
						ElseIf codiceRecordTempAttuale = RECORD_N2_TIPO_PERSONA_TABELLA Then
							' Hashtable.Add throws on a duplicate key. Names in the N2 and N4
							' layouts are distinct and each record gets a new table, so each name
							' is added at most once. Giving two layout fields the same name would
							' abort the whole import.
							recordIntestatario.Add(infoF.Nome, infoF.OttieniValoreFormattato(stringaAttuale, 0))
						ElseIf codiceRecordTempAttuale = RECORD_N4_DATI_CONTABILI_TABELLA Then
							recordDatiContabili.Add(infoF.Nome, infoF.OttieniValoreFormattato(stringaAttuale, 0))
						End If

						' Captured after this field has passed its own CampoAttivo check. Only the
						' fields listed after it see the value.
						If codiceRecordTempAttuale = RECORD_N2_TIPO_PERSONA_TABELLA And infoF.Nome = RECORD_N2_TIPO_PERSONA_CAMPO Then
							sValoreProveniClassamento = infoF.OttieniValore(stringaAttuale)
						End If
					Next
					' Called once per recognised line, after the field loop, so the map is
					' complete. It also runs after an Exit For. Only the Intestatario and
					' DatiContabili names lead to inserts, and for N2 it updates
					' codiceContribuenteTarsu through ByRef.
					InserisciRecord(recordIntestatario, recordDatiContabili, AnnoRiferimento, codiceContribuenteTarsu, codiceRecordTempAttuale, conn, trans)
                End If
            Loop

			' The commit happens only after every line has been processed. A file with no
			' recognised lines still commits the three deletes, leaving the tables empty.
			sr.Close()
			trans.Commit()
		Catch ex As Exception
			If sr IsNot Nothing Then sr.Close()
			trans.Rollback()
			Throw New Exception("Riga " & indiceRiga & ": " & ex.Message)
		Finally
			' Runs after both commit and rollback, so the connection is always released.
			conn.Dispose()
		End Try

	End Sub

	''' <summary>
	''' Turns Hashtable lookups into strings. A key that was never added returns Nothing and becomes
	''' "", for example Cognome when CampoAttivo skipped that field.
	''' </summary>
	Public Function OttieniValore(ByVal val As Object) As String
		If val Is Nothing Then
			Return ""
		Else
			Return val.ToString
		End If
	End Function


	''' <summary>
	''' Returns the codice_istat of the first comuni row matching the cadastral code, or "" when no
	''' row matches.
	''' </summary>
	Public Function OttieniIstat(ByVal codiceBelfiore As String) As String
		Dim sSql As String
		Dim dt As DataTable = Nothing
		sSql = "SELECT codice_istat FROM comuni WHERE codice_catastale=" & Dichiarazioni.DB.fStr(codiceBelfiore)
		' Unlike the import's queries, this one passes Nothing for the connection and the
		' transaction. The code is quoted into the SQL text with fStr.
		Dichiarazioni.DB.ExecQry(sSql, dt, Nothing, Nothing)
		If dt.Rows.Count > 0 Then
			Return dt.Rows(0)(0).ToString
		Else
			Return ""
		End If
	End Function

	''' <summary>
	''' Writes rows according to nometabella: one contributor for "Intestatario", or one declaration
	''' plus one property for "DatiContabili". Any other name does nothing. conn and trans must be
	''' the import's own, so the rows belong to its transaction.
	''' </summary>
	Public Sub InserisciRecord(ByVal recordInt As Hashtable, ByVal recordDC As Hashtable, ByVal annoRiferimento As String, ByRef codiceContribuenteTarsu As String, ByVal nometabella As String, ByVal conn As Data.Common.DbConnection, ByVal trans As Data.Common.DbTransaction)
		Dim sSql As String

		If nometabella = "Intestatario" Then
			' The new contributor code is taken through the import's connection and transaction.
			' It is copied into the ByRef parameter so that later N4 lines link to it.
			Dim CodiceContribuente As String = Dichiarazioni.DB.ProssimoID("CodiceContribuente", "ENT_TARSUAnagraficheContribuenti", conn, trans)

			codiceContribuenteTarsu = CodiceContribuente
			Dim Cognome As String = OttieniValore(recordInt("Cognome"))
			Dim Nome As String = OttieniValore(recordInt("Nome"))
			Dim RagioneSociale As String = OttieniValore(recordInt("DenominazioneSocieta"))
			' A blank surname falls back to the company name, so company records still fill the
			' Cognome column.
			If Cognome.Trim = "" Then Cognome = RagioneSociale
			Dim Sesso As String
			Dim CodiceFiscale As String = OttieniValore(recordInt("CFIntestatarioRuolo"))
			' Short tax codes are left-padded with zeros to 11 characters. For example, the
			' 10-character value 1234567890 becomes 01234567890, while 11- and 16-character values
			' are left unchanged.
			If CodiceFiscale.Trim.Length > 0 And CodiceFiscale.Trim.Length < 11 Then CodiceFiscale = CodiceFiscale.PadLeft(11, "0"c)
			Dim PartitaIva As String = OttieniValore(recordInt(""))
			If PartitaIva.Trim.Length > 0 And PartitaIva.Trim.Length < 11 Then PartitaIva = PartitaIva.PadLeft(11, "0"c)
			Sesso = OttieniValore(recordInt("Sesso"))
			Dim DataNascita As String = OttieniValore(recordInt("DataNascita"))
			' The birth municipality's cadastral code is converted to its ISTAT code, giving ""
			' when comuni has no match.
			Dim ComuneISTATNascita As String = OttieniIstat(OttieniValore(recordInt("CodiceBelfioreComuneNascita")))
			Dim CodiceVia As String = OttieniValore(recordInt("CodiceIndirizzo"))
			Dim Indirizzo As String = OttieniValore(recordInt("Indirizzo"))
			Dim NumeroCivico As String = OttieniValore(recordInt("NumeroCivico"))
			Dim Esponente As String = OttieniValore(recordInt("LetteraCivico"))
			Dim ComuneIstat As String
			Dim CodiceBelfiore As String = ""
			' The residence cadastral code is converted to ISTAT in the same way.
			ComuneIstat = OttieniIstat(OttieniValore(recordInt("CodiceBelfiore")))
			Dim CAP As String = OttieniValore(recordInt("CAP"))
			Dim Provincia As String = CodiceBelfiore

			sSql = "" & _
				 "  INSERT INTO ENT_TARSUAnagraficheContribuenti(" & _
				 "CodiceContribuente " & _
				 ",Cognome " & _
				 ",Nome " & _
				 ",RagioneSociale " & _
				 ",Sesso " & _
				 ",CodiceFiscale " & _
				 ",PartitaIVA " & _
				 ",DataNascita " & _
				 " " & _
				 ",ComuneISTATNascita " & _
				 ",DescrizioneVia " & _
				 ",NumeroCivico " & _
				 ",Esponente " & _
				 ",ComuneIstat " & _
				 ",CAP " & _
				 ",Provincia) "

			' Values follow the same order as the 15 columns listed above, and the street text
			' Indirizzo goes into DescrizioneVia. Adding a column requires a value at the same
			' position.
			sSql &= " VALUES " & _
				 "                                     " & _
				 "(" & Dichiarazioni.DB.fNum(CodiceContribuente) & "," & _
				 Dichiarazioni.DB.fStr(Cognome) & "," & _
				 Dichiarazioni.DB.fStr(Nome) & "," & _
				 Dichiarazioni.DB.fStr(RagioneSociale) & "," & _
				 Dichiarazioni.DB.fStr(Sesso) & "," & _
				 Dichiarazioni.DB.fStr(CodiceFiscale) & "," & _
				 Dichiarazioni.DB.fStr(PartitaIva) & "," & _
				 Dichiarazioni.DB.fDate(DataNascita) & "," & _
				 Dichiarazioni.DB.fNum(ComuneISTATNascita) & "," & _
				 Dichiarazioni.DB.fStr(Indirizzo) & "," & _
				 Dichiarazioni.DB.fNum(NumeroCivico) & "," & _
				 Dichiarazioni.DB.fStr(Esponente) & "," & _
				 Dichiarazioni.DB.fNum(ComuneIstat) & "," & _
				 Dichiarazioni.DB.fStr(CAP) & "," & _
				 Dichiarazioni.DB.fStr(Provincia) & _
				 ")"
			Dichiarazioni.DB.ExecQry(sSql, conn, trans)
		ElseIf nometabella = "DatiContabili" Then

			' Each N4 line produces one declaration row and one property row. Both take the year
			' from the N0 header and the contributor from the latest N2.
			Dim AnnoDichiarazione As String = annoRiferimento
			' Two new IDs are drawn per N4 line, a declaration number and an object code, both
			' through the import transaction.
			Dim NumeroDichiarazione As String = Dichiarazioni.DB.ProssimoID("NumeroDenuncia", "ENT_TARSUDenunce", conn, trans)
			Dim CodiceContribuente As String = codiceContribuenteTarsu
			Dim DataDichiarazione As String = ""
			Dim DataVariazioneDichiarazione As String = ""
			Dim DataFineDichiarazione As String = ""

			Dim DescrizioneVariazione As String = ""
			Dim CodiceOggetto As String = Dichiarazioni.DB.ProssimoID("CodiceOggetto", "ENT_TARSUOggetti", conn, trans)
			Dim SuperficieDichiarata As String = ""
			' The six-character surface is read as hundredths. For example, 012345 passes isDouble
			' and becomes 123.45, formatted by CStr. A non-numeric value leaves the surface as an
			' empty string.
			If Fn.isDouble(OttieniValore(recordDC("Superficie"))) Then
				SuperficieDichiarata = CStr(Fn.cnDbl(OttieniValore(recordDC("Superficie"))) / 100)
			End If
			Dim SuperficieAccertata As String = ""
			Dim AttivitaEconomica As String = ""
			Dim DescrizioneAttivita As String = ""
			Dim NumeroOccupanti As String = ""
			Dim TipoEsenzioneRiduzione As String = ""
			Dim DescrizioneEsenzioneRiduzione As String = ""


			' 15 columns; the values below must follow the same order.
			sSql = "" & _
				  "  INSERT INTO ENT_TARSUDenunce(" & _
				  "AnnoDenuncia " & _
				  ",NumeroDenuncia " & _
				  ",CodiceContribuenteTARSU " & _
				  ",DataDenuncia " & _
				  ",DataVariazioneDenuncia " & _
				  ",DataFineDenuncia " & _
				  ",DescrizioneVecchiaVariazioneCessazione " & _
				  ",CodiceOggetto " & _
				  ",SuperficieDichiarata " & _
				  ",SuperficieAccertata " & _
				  ",AttivitaEconomica " & _
				  ",DescrizioneAttivita " & _
				  ",NumeroOccupanti " & _
				  ",TipoEsenzioneRiduzione " & _
				  ",DescrizioneEsenzioneRiduzione) "
			' Columns this layout does not supply are sent as empty strings through the same
			' formatters as the real values.
			sSql &= "  VALUES " & _
				  "                     " & _
				  "(" & Dichiarazioni.DB.fNum(AnnoDichiarazione) & "," & _
				  Dichiarazioni.DB.fNum(NumeroDichiarazione) & "," & _
				  Dichiarazioni.DB.fNum(CodiceContribuente) & "," & _
				  Dichiarazioni.DB.fDate(DataDichiarazione) & "," & _
				  Dichiarazioni.DB.fDate(DataVariazioneDichiarazione) & "," & _
				  Dichiarazioni.DB.fDate(DataFineDichiarazione) & "," & _
				  Dichiarazioni.DB.fStr(DescrizioneVariazione) & "," & _
				  Dichiarazioni.DB.fNum(CodiceOggetto) & "," & _
				  Dichiarazioni.DB.fDbl(SuperficieDichiarata) & "," & _
				  Dichiarazioni.DB.fNum(SuperficieAccertata) & "," & _
				  Dichiarazioni.DB.fStr(AttivitaEconomica) & "," & _
				  Dichiarazioni.DB.fStr(DescrizioneAttivita) & "," & _
				  Dichiarazioni.DB.fNum(NumeroOccupanti) & "," & _
				  Dichiarazioni.DB.fStr(TipoEsenzioneRiduzione) & "," & _
				  Dichiarazioni.DB.fStr(DescrizioneEsenzioneRiduzione) & _
				  ")"

			Dichiarazioni.DB.ExecQry(sSql, conn, trans)

			' Copies of the declaration's values. They make the property row carry the same year,
			' number, date, contributor and object code as the declaration, which links the two
			' rows.
			Dim _AnnoDichiarazione As String = annoRiferimento
			Dim _NumeroDichiarazione As String = NumeroDichiarazione
			Dim _DataDichiarazione As String = DataDichiarazione
			Dim _CodiceContribuente As String = codiceContribuenteTarsu
			Dim _CodiceOggetto As String = CodiceOggetto
			Dim DescrizioneVia As String
			Dim NumeroCivico As String
			Dim Esponente As String
			Dim CodiceStrada As String = OttieniValore(recordDC("CodiceStrada"))
			' The street description joins Specifica and Denominazione with one space. For
			' example, A and B give "A B", and two blank values give a single space.
			DescrizioneVia = OttieniValore(recordDC("Specifica")) & " " & OttieniValore(recordDC("Denominazione"))
			NumeroCivico = OttieniValore(recordDC("Civico"))
			Esponente = ""
			Dim PartitaCatastale As String = ""
			Dim Sezione As String = OttieniValore(recordDC("Sezione"))
			Dim Foglio As String = OttieniValore(recordDC("Foglio"))
			Dim Numero As String = OttieniValore(recordDC("Numero"))
			Dim Subalterno As String = OttieniValore(recordDC("Subalterno"))
			Dim CodiceCategoriaCatastale As String = OttieniValore(recordDC("Categoria"))
			Dim ClasseCatastale As String = ""
			Dim NumProtocolloADT As String = ""
			Dim AnnoProtocolloADT As String = ""
			Dim RenditaCatastale As String = ""
			Dim SuperficeCatastale As String = ""


			' 20 columns; the values below must follow the same order.
			sSql = "" & _
				  "   INSERT INTO ENT_TARSUOggetti(" & _
				  "AnnoDichiarazione " & _
				  ",NumeroDichiarazione " & _
				  ",DataDichiarazione " & _
				  " " & _
				  ",CodiceContribuente " & _
				  ",CodiceOggetto " & _
				  ",DescrizioneVia " & _
				  ",NumeroCivico " & _
				  ",Esponente " & _
				  ",PartitaCatastale " & _
				  ",SezioneCatastale " & _
				  ",FoglioCatastale " & _
				  ",NumeroMappaleCatastale " & _
				  ",SubalternoCatastale " & _
				  ",CodiceCategoriaCatastale " & _
				  ",ClasseCatastale " & _
				  ",NumProtocolloADT " & _
				  ",AnnoProtocolloADT " & _
				  ",RenditaCatastale " & _
				  ",SuperficeCatastale " & _
				  ",CodiceStradario)  "
			' Values follow the 20 columns in order, and CodiceStrada goes last, into
			' CodiceStradario.
			sSql &= "  VALUES " & _
				  "                      " & _
				  "(" & Dichiarazioni.DB.fNum(_AnnoDichiarazione) & "," & _
				  Dichiarazioni.DB.fNum(_NumeroDichiarazione) & "," & _
				  Dichiarazioni.DB.fDate(_DataDichiarazione) & "," & _
				  Dichiarazioni.DB.fNum(_CodiceContribuente) & "," & _
				  Dichiarazioni.DB.fNum(_CodiceOggetto) & "," & _
				  Dichiarazioni.DB.fStr(DescrizioneVia) & "," & _
				  Dichiarazioni.DB.fNum(NumeroCivico) & "," & _
				  Dichiarazioni.DB.fStr(Esponente) & "," & _
				  Dichiarazioni.DB.fStr(PartitaCatastale) & "," & _
				  Dichiarazioni.DB.fStr(Sezione) & "," & _
				  Dichiarazioni.DB.fStr(Foglio) & "," & _
				  Dichiarazioni.DB.fStr(Numero) & "," & _
				  Dichiarazioni.DB.fStr(Subalterno) & "," & _
				  Dichiarazioni.DB.fStr(CodiceCategoriaCatastale) & "," & _
				  Dichiarazioni.DB.fStr(ClasseCatastale) & "," & _
				  Dichiarazioni.DB.fStr(NumProtocolloADT) & "," & _
				  Dichiarazioni.DB.fNum(AnnoProtocolloADT) & "," & _
				  Dichiarazioni.DB.fNum(RenditaCatastale) & "," & _
				  Dichiarazioni.DB.fNum(SuperficeCatastale) & "," & _
				  Dichiarazioni.DB.fStr(CodiceStrada) & _
				  ")"

			Dichiarazioni.DB.ExecQry(sSql, conn, trans)

		End If
	End Sub

	''' <summary>
	''' Maps a record code to its name and layout through the ByRef parameters. The layout returned
	''' is the shared list itself, not a copy. An unknown code returns False and leaves both ByRef
	''' arguments unchanged. N9 maps to RECORD_N6_NOME.
	''' </summary>
	Public Function SettaTracciato(ByVal carIDTracciato As String, ByRef tracciatoUtilizzare As List(Of InfoField), ByRef nomeTabellaUtilizzare As String) As Boolean
		Select Case carIDTracciato
			Case "N0"
				nomeTabellaUtilizzare = RECORD_N0_NOME
				tracciatoUtilizzare = Tracciato_RECORD_N0_TESTATA
			Case "N1"
				nomeTabellaUtilizzare = RECORD_N1_NOME
				tracciatoUtilizzare = Tracciato_RECORD_N1_INIZIO_RUOLO
			Case "N2"
				nomeTabellaUtilizzare = RECORD_N2_TIPO_PERSONA_TABELLA
				tracciatoUtilizzare = Tracciato_RECORD_N2_INTESTATARIO
			Case "N3"
				nomeTabellaUtilizzare = RECORD_N3_NOME
				tracciatoUtilizzare = Tracciato_RECORD_N3_CONINTESTATARIO
			Case "N4"
				nomeTabellaUtilizzare = RECORD_N4_DATI_CONTABILI_TABELLA
				tracciatoUtilizzare = Tracciato_RECORD_N4_DATI_CONTABILI
			Case "N5"
				nomeTabellaUtilizzare = RECORD_N5_NOME
				tracciatoUtilizzare = Tracciato_RECORD_N5_FINE_RUOLO
			Case "N9"
				nomeTabellaUtilizzare = RECORD_N6_NOME
				tracciatoUtilizzare = Tracciato_RECORD_N9_FINE_FILE
			Case Else
				Return False
		End Select
		Return True
	End Function

	''' <summary>
	''' Each builder clears its list first, so calling this again rebuilds the layouts instead of
	''' duplicating fields. The lists are independent, so the call order does not matter.
	''' </summary>
	Public Sub InizializzaTracciati()
		InizializzaTracciato_N0()
		InizializzaTracciato_N9()
		InizializzaTracciato_N1()
		InizializzaTracciato_N5()
		InizializzaTracciato_N2()
		InizializzaTracciato_N3()
		InizializzaTracciato_N4()
	End Sub

	''' <summary>
	''' N0 header: a five-character numeric code at 2, then the send date at 7 (2 + 5) in
	''' year-month-day order, from which EseguiImport takes the year.
	''' </summary>
	Public Sub InizializzaTracciato_N0()
		Tracciato_RECORD_N0_TESTATA.Clear()
		Tracciato_RECORD_N0_TESTATA.Add(New InfoField("CodiceEnteImpositore", InfoField.Tipo.Numerico, 2, 5, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N0_TESTATA.Add(New InfoField(RECORD_N0_DATA_INVIO_FORNITURA, InfoField.Tipo.DataAAAAMMGG, 7, 8, True, Nothing, "", Nothing, "", True, ""))
    End Sub

	''' <summary>
	''' N1 fields are contiguous from 2 to 22. Characters 23 to 40 are not described, and reading
	''' resumes at 41.
	''' </summary>
	Public Sub InizializzaTracciato_N1()
		Tracciato_RECORD_N1_INIZIO_RUOLO.Clear()
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("CodiceComune", InfoField.Tipo.Numerico, 2, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("ProgressivoMinuta", InfoField.Tipo.Numerico, 8, 2, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("TipoRuolo", InfoField.Tipo.Numerico, 10, 1, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("NumeroRuolo", InfoField.Tipo.Numerico, 11, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("NumeroRate", InfoField.Tipo.Numerico, 15, 2, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("TipoNormaleCoattivo", InfoField.Tipo.Numerico, 17, 1, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("CodiceSede", InfoField.Tipo.Numerico, 18, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("TipoCompenso", InfoField.Tipo.Numerico, 22, 1, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("RuoloICIAP", InfoField.Tipo.Alfanumerico, 41, 1, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("NumeroConvenzione", InfoField.Tipo.Numerico, 42, 2, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoField("FlagArticolo896465", InfoField.Tipo.Numerico, 44, 1, True, Nothing, "", Nothing, "", True, ""))
	End Sub

	''' <summary>
	''' N2 contributor layout. DomicilioFiscale (50, 78 long) and AltroRecapito (129, 78 long) span
	''' the address sub-fields that follow each of them, so those characters are read twice.
	''' </summary>
	Public Sub InizializzaTracciato_N2()
		Tracciato_RECORD_N2_INTESTATARIO.Clear()
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodiceComune", InfoField.Tipo.Numerico, 2, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("ProgressivoMinuta", InfoField.Tipo.Numerico, 8, 2, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodicePartita", InfoField.Tipo.Alfanumerico, 10, 14, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CFIntestatarioRuolo", InfoField.Tipo.Alfanumerico, 24, 16, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("NumeroContribuente", InfoField.Tipo.Numerico, 40, 8, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodiceControlloNumeroContribuente", InfoField.Tipo.Numerico, 48, 2, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("DomicilioFiscale", InfoField.Tipo.Alfanumerico, 50, 78, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodiceIndirizzo", InfoField.Tipo.Numerico, 50, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 56, 30, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("NumeroCivico", InfoField.Tipo.Numerico, 86, 5, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("LetteraCivico", InfoField.Tipo.Alfanumerico, 91, 2, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Km", InfoField.Tipo.NumericoIIIIIIID, 93, 6, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CAP", InfoField.Tipo.Numerico, 99, 5, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodiceBelfiore", InfoField.Tipo.Alfanumerico, 104, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Localita", InfoField.Tipo.Alfanumerico, 108, 21, True, Nothing, "", Nothing, "", True, ""))

		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapito", InfoField.Tipo.Alfanumerico, 129, 78, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoCodiceIndirizzo", InfoField.Tipo.Numerico, 129, 6, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoIndirizzo", InfoField.Tipo.Alfanumerico, 135, 30, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoNumeroCivico", InfoField.Tipo.Numerico, 165, 5, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoLetteraCivico", InfoField.Tipo.Alfanumerico, 170, 2, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoKm", InfoField.Tipo.NumericoIIIIIIID, 172, 6, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoCAP", InfoField.Tipo.Numerico, 178, 5, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoCodiceBelfiore", InfoField.Tipo.Alfanumerico, 183, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("AltroRecapitoLocalita", InfoField.Tipo.Alfanumerico, 187, 21, True, Nothing, "", Nothing, "", True, ""))

		' NaturaGiuridica must stay before the fields tagged "1" and "2", because EseguiImport
		' passes its value to CampoAttivo for every later field.
		Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField(RECORD_N2_TIPO_PERSONA_CAMPO, InfoField.Tipo.Numerico, 208, 1, True, Nothing, "", Nothing, "", True, ""))
        ' Fields tagged "1" describe the region from 209 as surname, name, sex, birth date and
        ' birth municipality.
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Cognome", InfoField.Tipo.Alfanumerico, 209, 24, True, Nothing, "", Nothing, "", True, "1"))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Nome", InfoField.Tipo.Alfanumerico, 233, 20, True, Nothing, "", Nothing, "", True, "1"))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("Sesso", InfoField.Tipo.Alfanumerico, 253, 1, True, Nothing, "", Nothing, "", True, "1"))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("DataNascita", InfoField.Tipo.DataGGMMAAAA, 254, 8, True, Nothing, "", Nothing, "", True, "1"))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("CodiceBelfioreComuneNascita", InfoField.Tipo.Alfanumerico, 262, 4, True, Nothing, "", Nothing, "", True, "1"))
        ' Tagged "2", this field starts at 209 like Cognome, so the same characters are also
        ' described as a company name, followed by the joint-holding flag at 285.
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("DenominazioneSocieta", InfoField.Tipo.Alfanumerico, 209, 76, True, Nothing, "", Nothing, "", True, "2"))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoField("IndicatorePartitaCointestata", InfoField.Tipo.Alfanumerico, 285, 1, True, Nothing, "", Nothing, "", True, "2"))
    End Sub

	''' <summary>
	''' N3 layout mirrors N2 shifted 10 characters earlier: CodiceIndirizzo is at 40 instead of 50,
	''' and NaturaGiuridica is at 198 instead of 208. N3 lines are parsed, but no rows are written
	''' for them.
	''' </summary>
	Public Sub InizializzaTracciato_N3()
		Tracciato_RECORD_N3_CONINTESTATARIO.Clear()
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodiceComune", InfoField.Tipo.Numerico, 2, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("ProgressivoMinuta", InfoField.Tipo.Numerico, 8, 2, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodicePartita", InfoField.Tipo.Alfanumerico, 10, 14, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodiceFiscaleDebitore", InfoField.Tipo.Alfanumerico, 24, 16, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("DomicilioFiscale", InfoField.Tipo.Alfanumerico, 40, 78, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodiceIndirizzo", InfoField.Tipo.Numerico, 40, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Indirizzo", InfoField.Tipo.Alfanumerico, 46, 30, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("NumeroCivico", InfoField.Tipo.Numerico, 76, 5, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("LetteraCivico", InfoField.Tipo.Alfanumerico, 81, 2, True, Nothing, "", Nothing, "", True, ""))
		' Km here uses NumericoIIIDDD, unlike the NumericoIIIIIIID used for Km in N2.
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Km", InfoField.Tipo.NumericoIIIDDD, 83, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CAP", InfoField.Tipo.Numerico, 89, 5, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodiceBelfiore", InfoField.Tipo.Alfanumerico, 94, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Localita", InfoField.Tipo.Alfanumerico, 98, 21, True, Nothing, "", Nothing, "", True, ""))

		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapito", InfoField.Tipo.Alfanumerico, 119, 78, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoCodiceIndirizzo", InfoField.Tipo.Numerico, 119, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoIndirizzo", InfoField.Tipo.Alfanumerico, 125, 30, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoNumeroCivico", InfoField.Tipo.Numerico, 155, 5, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoLetteraCivico", InfoField.Tipo.Alfanumerico, 160, 2, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoKm", InfoField.Tipo.NumericoIIIDDD, 162, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoCAP", InfoField.Tipo.Numerico, 168, 5, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoCodiceBelfiore", InfoField.Tipo.Alfanumerico, 173, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("AltroRecapitoLocalita", InfoField.Tipo.Alfanumerico, 177, 21, True, Nothing, "", Nothing, "", True, ""))


		' No field in this layout carries a "1" or "2" tag, so personal and company fields alike
		' get an empty tag, and DenominazioneSocieta at 199 overlaps Cognome.
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField(RECORD_N2_TIPO_PERSONA_CAMPO, InfoField.Tipo.Numerico, 198, 1, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Cognome", InfoField.Tipo.Alfanumerico, 199, 24, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Nome", InfoField.Tipo.Alfanumerico, 223, 20, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("Sesso", InfoField.Tipo.Alfanumerico, 243, 1, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("DataNascita", InfoField.Tipo.DataGGMMAAAA, 244, 8, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("CodiceBelfioreComuneNascita", InfoField.Tipo.Alfanumerico, 252, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoField("DenominazioneSocieta", InfoField.Tipo.Alfanumerico, 199, 76, True, Nothing, "", Nothing, "", True, ""))

	End Sub
	''' <summary>
	''' N4 accounting and property layout. Several fields describe the same characters in different
	''' ways: 145 is read as InformazioniRuolo, DatiIscrizioneRuolo and DatiMatricola, and 146 as
	''' NumeroAvviso and TipoIscrizione. All of them are stored, since none is tagged.
	''' </summary>
	Public Sub InizializzaTracciato_N4()
		Tracciato_RECORD_N4_DATI_CONTABILI.Clear()
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("CodiceComune", InfoField.Tipo.Numerico, 2, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("ProgressivoMinuta", InfoField.Tipo.Numerico, 8, 2, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("CodicePartita", InfoField.Tipo.Alfanumerico, 10, 14, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("AnnoRiferimento", InfoField.Tipo.Numerico, 24, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("CodiceTributo", InfoField.Tipo.Alfanumerico, 28, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Imponibile", InfoField.Tipo.NumericoIIIIIIIDD, 32, 13, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Imposta", InfoField.Tipo.NumericoIIIIIIIDD, 45, 13, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("NumeroSemestriCalcoloInteressi", InfoField.Tipo.Numerico, 58, 2, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("DataDecorrenzaInteressi", InfoField.Tipo.DataGGMMAAAA, 60, 8, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("CodiceReparto", InfoField.Tipo.Alfanumerico, 68, 2, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("InformazioniCartella", InfoField.Tipo.Alfanumerico, 70, 75, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("InformazioniRuolo", InfoField.Tipo.Alfanumerico, 145, 33, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("DatiIscrizioneRuolo", InfoField.Tipo.Alfanumerico, 145, 1, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("NumeroAvviso", InfoField.Tipo.Alfanumerico, 146, 11, True, Nothing, "", Nothing, "", True, ""))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("DescrizioneTitolo", InfoField.Tipo.Alfanumerico, 157, 15, True, Nothing, "", Nothing, "", True, ""))

		' TipoIscrizione and NumeroOrdinanza cover 146 to 159, overlapping NumeroAvviso and
		' DescrizioneTitolo.
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("TipoIscrizione", InfoField.Tipo.Alfanumerico, 146, 2, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("NumeroOrdinanza", InfoField.Tipo.Alfanumerico, 148, 12, True, Nothing, "", Nothing, "", True, ""))

		' Property fields run from 158 to 246. InserisciRecord uses Superficie, Sezione, Foglio,
		' Numero, Subalterno, Categoria, Specifica, Denominazione, CodiceStrada and Civico.
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Superficie", InfoField.Tipo.Alfanumerico, 158, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 164, 3, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 167, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Numero", InfoField.Tipo.Alfanumerico, 171, 9, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 180, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Categoria", InfoField.Tipo.Alfanumerico, 184, 4, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Tariffa", InfoField.Tipo.Alfanumerico, 188, 10, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Specifica", InfoField.Tipo.Alfanumerico, 198, 10, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Denominazione", InfoField.Tipo.Alfanumerico, 208, 30, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("CodiceStrada", InfoField.Tipo.Alfanumerico, 238, 5, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("Civico", InfoField.Tipo.Alfanumerico, 243, 4, True, Nothing, "", Nothing, "", True, ""))

		' DataOrdinanza (160 to 165) overlaps Superficie and Sezione. It is listed after the
		' property fields so that those are already stored if its validation stops the loop.
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField(RECORD_N4_DATA_ORDINANZA_CAMPO, InfoField.Tipo.DataGGMMAA, 160, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("TargaAutomobilistica", InfoField.Tipo.Alfanumerico, 166, 12, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoField("DatiMatricola", InfoField.Tipo.Alfanumerico, 145, 1, True, Nothing, "", Nothing, "", True, ""))

	End Sub
	''' <summary>
	''' N5 totals per roll. They are read like any other fields, but EseguiImport stores none of
	''' them.
	''' </summary>
	Public Sub InizializzaTracciato_N5()
		Tracciato_RECORD_N5_FINE_RUOLO.Clear()
		Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("CodiceComune", InfoField.Tipo.Numerico, 2, 6, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("ProgressivoMinuta", InfoField.Tipo.Numerico, 8, 2, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("TotaleRecords", InfoField.Tipo.Numerico, 10, 7, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("TotaleRecordsN2", InfoField.Tipo.Numerico, 17, 7, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("TotaleRecordsN3", InfoField.Tipo.Numerico, 24, 7, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("TotaleRecordsN4", InfoField.Tipo.Numerico, 31, 7, True, Nothing, "", Nothing, "", True, ""))
		' The total tax is declared as plain Numerico over 15 characters, unlike the
		' NumericoIIIIIIIDD type that N4 uses for Imposta.
		Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoField("TotaleImposta", InfoField.Tipo.Numerico, 38, 15, True, Nothing, "", Nothing, "", True, ""))
	End Sub
	''' <summary>
	''' N9 file totals, seven characters each, for all records and for each record type from N1 to
	''' N5. Like N5, they are parsed but not stored.
	''' </summary>
	Public Sub InizializzaTracciato_N9()
		Tracciato_RECORD_N9_FINE_FILE.Clear()
		Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("CodiceEnteImpositore", InfoField.Tipo.Numerico, 2, 5, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecords", InfoField.Tipo.Numerico, 7, 7, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecordsN1", InfoField.Tipo.Numerico, 14, 7, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecordsN2", InfoField.Tipo.Numerico, 21, 7, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecordsN3", InfoField.Tipo.Numerico, 28, 7, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecordsN4", InfoField.Tipo.Numerico, 35, 7, True, Nothing, "", Nothing, "", True, ""))
		Tracciato_RECORD_N9_FINE_FILE.Add(New InfoField("TotaleRecordsN5", InfoField.Tipo.Numerico, 42, 7, True, Nothing, "", Nothing, "", True, ""))
    End Sub
End Class
