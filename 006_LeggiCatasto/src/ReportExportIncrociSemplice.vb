Public Class ReportExportIncrociSemplice
    Public Property DatiExport As DataTable
    ''' <summary>
    ''' Overwritten at the start of every EsportaDati call, so a value set beforehand has no effect
    ''' on the export.
    ''' </summary>
    Public Property tipoSincronizzazione As Integer
    ''' <summary>
    ''' Checked only after a row has been fully written, so cancelling finishes the current row and
    ''' then leaves the loop; the Finally block still closes the files.
    ''' </summary>
    Public Property AnnullaExport As Boolean = False

    ''' <summary>
    ''' Receives the 1-based current row, the total row count and a text that includes the running
    ''' error count.
    ''' </summary>
    Public Delegate Sub AggiornaTestoProgressDelegato(valCorrente As Integer, totale As Integer, DescrizioneExpor As String)
    ''' <summary>
    ''' Invoked for every row before that row is processed, so it must be assigned before
    ''' EsportaDati is called.
    ''' </summary>
    Public Property AggiornaTestoProgress As AggiornaTestoProgressDelegato

    ''' <summary>
    ''' fileSingolo takes precedence over fileMultiplo. nomeFile is expected to end in a
    ''' four-character extension such as ".csv", because every file name is built by inserting text
    ''' just before its last four characters.
    ''' </summary>
    Public Sub EsportaDati(fileSingolo As Boolean, fileMultiplo As Boolean, nomeFile As String)

        ' Chooses which G block is written below; any value other than the two tested constants
        ' produces rows with no G lines.
        tipoSincronizzazione = CInt(Sincronizzazione.OttieniTipoSincronizzazione())

        Dim rigaCorrente As String

        Dim testoProgressCorrente As String

        Dim contaRigheErrori As Integer = 0
        Dim DettaglioDoc As DataTable
        Dim recordDatiGenerali As DataRow

        ' r, p, s and n are created only in multiple-file mode; in single-file mode
        ' reportFileCorrente is the only writer.
        Dim r As ReportFile = Nothing
        Dim p As ReportFile = Nothing
        Dim s As ReportFile = Nothing
        Dim n As ReportFile = Nothing

        Dim reportFileCorrente As ReportFile = Nothing

        If fileSingolo Then
            ' For example, "export.csv" becomes the pattern "export_*.csv", and the first file
            ' written is "export_1.csv".
            reportFileCorrente = New ReportFile(nomeFile.Insert(nomeFile.Length - 4, "_*"), False, System.Text.Encoding.UTF8)
        ElseIf fileMultiplo Then
            ' The four series hold rows with CATASTO/GESTIONALE equal to S/S, N/S and S/N, plus
            ' rows with no identifiers at all. Each series numbers its files independently.
            r = New ReportFile(nomeFile.Insert(nomeFile.Length - 4, "_CATAS(S)_GEST(S)_*"), False, System.Text.Encoding.UTF8)
            p = New ReportFile(nomeFile.Insert(nomeFile.Length - 4, "_CATAS(N)_GEST(S)_*"), False, System.Text.Encoding.UTF8)
            s = New ReportFile(nomeFile.Insert(nomeFile.Length - 4, "_CATAS(S)_GEST(N)_*"), False, System.Text.Encoding.UTF8)
            n = New ReportFile(nomeFile.Insert(nomeFile.Length - 4, "_NO_IDENTIFIC_*"), False, System.Text.Encoding.UTF8)
        End If

        Try
        For rigaCorrenteIncrocio As Integer = 0 To DatiExport.Rows.Count - 1

            ' contaRigheErrori counts only earlier rows, so the text reflects failures up to the
            ' previous row.
            testoProgressCorrente = "Esportazione incrocio " & (rigaCorrenteIncrocio + 1).ToString & " di " & DatiExport.Rows.Count & " con " & contaRigheErrori & " errori"
            AggiornaTestoProgress.Invoke(rigaCorrenteIncrocio + 1, DatiExport.Rows.Count, testoProgressCorrente)

            Try


                If fileMultiplo Then
                    ' The blank-identifier test comes first, so such rows go to n whatever their
                    ' flags. Rows matching no branch (for example N/N) are skipped by Continue
                    ' For, which also skips the rollover and cancel checks for that row.
                    If DatiExport.Rows(rigaCorrenteIncrocio)("Sezione").ToString.Trim = "" And DatiExport.Rows(rigaCorrenteIncrocio)("Foglio").ToString.Trim = "" And DatiExport.Rows(rigaCorrenteIncrocio)("Numero").ToString.Trim = "" And DatiExport.Rows(rigaCorrenteIncrocio)("Subalterno").ToString.Trim = "" Then
                        reportFileCorrente = n
                    ElseIf DatiExport.Rows(rigaCorrenteIncrocio)("CATASTO").ToString.Trim = "S" And DatiExport.Rows(rigaCorrenteIncrocio)("GESTIONALE").ToString.Trim = "S" Then
                        reportFileCorrente = r
                    ElseIf DatiExport.Rows(rigaCorrenteIncrocio)("CATASTO").ToString.Trim = "N" And DatiExport.Rows(rigaCorrenteIncrocio)("GESTIONALE").ToString.Trim = "S" Then
                        reportFileCorrente = p
                    ElseIf DatiExport.Rows(rigaCorrenteIncrocio)("CATASTO").ToString.Trim = "S" And DatiExport.Rows(rigaCorrenteIncrocio)("GESTIONALE").ToString.Trim = "N" Then
                        reportFileCorrente = s
                    Else
                        Continue For
                    End If

                End If

                ' Only rows with both Foglio and Numero, or sent to the unidentified file,
                ' produce output; other rows still advance progress.
                If reportFileCorrente Is n OrElse (DatiExport.Rows(rigaCorrenteIncrocio)("Foglio").ToString.Length > 0 AndAlso DatiExport.Rows(rigaCorrenteIncrocio)("Numero").ToString.Length > 0) Then


                    Dim DoctableRows As DataTable = (New Docfa).CercaDettagli("TipoVariazione.DescrizioneVariazione,ImportDocfa.PeriodoRiferimento," & Dichiarazioni.DBDocfa.fDateR("DatiGenerali.DataRealizzazioneVariazione") & " AS FDataRealizzazioneVariazione", "", DatiExport.Rows(rigaCorrenteIncrocio)("Sezione").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Foglio").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Numero").ToString, , DatiExport.Rows(rigaCorrenteIncrocio)("Subalterno").ToString)


                    ' Only the first matching DOCFA record is used; its presence drives the
                    ' SI/NO column repeated on every line of the row. A row of the unidentified
                    ' file gets none: its blank identifiers filter nothing.
                    recordDatiGenerali = If(DoctableRows.Rows.Count > 0 AndAlso reportFileCorrente IsNot n, DoctableRows.Rows(0), Nothing)
                    rigaCorrente = Fn.FormattaValoreCsv(CStr(rigaCorrenteIncrocio + 1)) & ";" & Fn.FormattaValoreCsv("I") & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("DOCFA") & ";" & Fn.FormattaValoreCsv("SEZ.") & ";" & Fn.FormattaValoreCsv("FOG.") & ";" & Fn.FormattaValoreCsv("NUM.") & ";" & Fn.FormattaValoreCsv("SUB.") & ";" & Fn.FormattaValoreCsv("INDIRIZZO GEST.") & ";" & Fn.FormattaValoreCsv("INDIRIZZO CATAS.") & ";" & Fn.FormattaValoreCsv("CAT.GEST.") & ";" & Fn.FormattaValoreCsv("CAT.CATAS.") & ";" & Fn.FormattaValoreCsv("CAT.DIFF.") & ";" & Fn.FormattaValoreCsv("REND.GEST.") & ";" & Fn.FormattaValoreCsv("REND.CAT.") & ";" & Fn.FormattaValoreCsv("REND.DIFF.") & ";" & Fn.FormattaValoreCsv("GEST.") & ";" & Fn.FormattaValoreCsv("CATAST.") & ";" & Fn.FormattaValoreCsv("TIPO DOCFA") & ";" & Fn.FormattaValoreCsv("PERIODO RIF.") & ";" & Fn.FormattaValoreCsv("DATA ULTIM.LAVORI") & ";"

                    reportFileCorrente.sw.WriteLine(rigaCorrente)
                    reportFileCorrente.contaRecordFile += 1
                    rigaCorrente = Fn.FormattaValoreCsv(CStr(rigaCorrenteIncrocio + 1)) & ";" & Fn.FormattaValoreCsv("I") & ";" & Fn.FormattaValoreCsv("D") & ";" & If(recordDatiGenerali Is Nothing, "NO", "SI") & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("Sezione").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("Foglio").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("Numero").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("Subalterno").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("IndirizzoGestionale").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("IndirizzoCatasto").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("CategoriaGestionale").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("CategoriaCatasto").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("CategoriaDifferente").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("RendGest").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("RendCat").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("RenditaDifferente").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("Gestionale").ToString) & ";" & Fn.FormattaValoreCsv(DatiExport.Rows(rigaCorrenteIncrocio)("Catasto").ToString) & ";" & If(recordDatiGenerali Is Nothing, "", recordDatiGenerali("DescrizioneVariazione").ToString) & ";" & If(recordDatiGenerali Is Nothing, "", recordDatiGenerali("PeriodoRiferimento").ToString) & ";" & If(recordDatiGenerali Is Nothing, "", recordDatiGenerali("FDataRealizzazioneVariazione").ToString) & ";"
                    reportFileCorrente.sw.WriteLine(rigaCorrente)
                    reportFileCorrente.contaRecordFile += 1

                    ' Cadastre details are fetched by the row's import id, identifiers and
                    ' cadastre address, and reuse the DettaglioDoc variable that the G block later
                    ' overwrites.
                    DettaglioDoc = Catasto.OttieniDettaglioCatasto(DatiExport.Rows(rigaCorrenteIncrocio)("fIDImport").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Sezione").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Foglio").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Numero").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Subalterno").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("IndirizzoCatasto").ToString)
                    If DettaglioDoc.Rows.Count > 0 Then


                        rigaCorrente = Fn.FormattaValoreCsv(CStr(rigaCorrenteIncrocio + 1)) & ";" & Fn.FormattaValoreCsv("C") & ";" & Fn.FormattaValoreCsv("T") & ";" & If(recordDatiGenerali Is Nothing, "NO", "SI") & ";" & Fn.FormattaValoreCsv("DATA REG.") & ";" & Fn.FormattaValoreCsv("NUM.NOTA") & ";" & Fn.FormattaValoreCsv("C.F/P.IVA") & ";" & Fn.FormattaValoreCsv("DENOMINAZIONE") & ";" & Fn.FormattaValoreCsv("DATA NASC.") & ";" & Fn.FormattaValoreCsv("TOT.AMBIENTI") & ";" & Fn.FormattaValoreCsv("SUP.CALPESTABILE") & ";" & Fn.FormattaValoreCsv("CAT.") & ";" & Fn.FormattaValoreCsv("RENDITA") & ";" & Fn.FormattaValoreCsv("QUOTA") & ";"
                        reportFileCorrente.sw.WriteLine(rigaCorrente)
                        reportFileCorrente.contaRecordFile += 1
                    End If
                    For Each rowDocfa As DataRow In DettaglioDoc.Rows
                        rigaCorrente = Fn.FormattaValoreCsv(CStr(rigaCorrenteIncrocio + 1)) & ";" & Fn.FormattaValoreCsv("C") & ";" & Fn.FormattaValoreCsv("D") & ";" & If(recordDatiGenerali Is Nothing, "NO", "SI") & ";" & Fn.FormattaValoreCsv(rowDocfa("DataReg").ToString) & ";" & Fn.FormattaValoreCsv(rowDocfa("NumNota").ToString) & ";" & Fn.FormattaValoreCsv(rowDocfa("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(rowDocfa("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv(rowDocfa("DatNas").ToString) & ";" & Fn.FormattaValoreCsv(rowDocfa("IncrocioTaresTotAmbienti").ToString) & ";" & Fn.FormattaValoreCsv(rowDocfa("IncrocioTaresSupCalpestabile").ToString) & ";" & Fn.FormattaValoreCsv(rowDocfa("Categoria").ToString) & ";" & Fn.FormattaValoreCsv(rowDocfa("Rendita").ToString) & ";" & Fn.FormattaValoreCsv(rowDocfa("Quota").ToString) & ";"

                        reportFileCorrente.sw.WriteLine(rigaCorrente)
                        reportFileCorrente.contaRecordFile += 1
                    Next

                    ' Proprietor layout: the result is cast to DataTable, and its columns feed the
                    ' G title and data lines below.
                    If tipoSincronizzazione = Sincronizzazione.SINCRONIZZAZIONE_CATASTO_ICI_PROPRIETARIO Then
                        DettaglioDoc = CType(Catasto.OttieniDettaglioGestionaleICI_TracciatoProprietario(DatiExport.Rows(rigaCorrenteIncrocio)("Sezione").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Foglio").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Numero").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Subalterno").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("IndirizzoGestionale").ToString), DataTable)

                        If DettaglioDoc.Rows.Count > 0 Then


                            rigaCorrente = Fn.FormattaValoreCsv(CStr(rigaCorrenteIncrocio + 1)) & ";" & Fn.FormattaValoreCsv("G") & ";" & Fn.FormattaValoreCsv("T") & ";" & If(recordDatiGenerali Is Nothing, "NO", "SI") & ";" & Fn.FormattaValoreCsv("ANNO DICH.") & ";" & Fn.FormattaValoreCsv("NUM.NOTA") & ";" & Fn.FormattaValoreCsv("C.F/P.IVA") & ";" & Fn.FormattaValoreCsv("DENOMINAZIONE") & ";" & Fn.FormattaValoreCsv("CAT.") & ";" & Fn.FormattaValoreCsv("RENDITA") & ";" & Fn.FormattaValoreCsv("POSSESSO") & ";" & Fn.FormattaValoreCsv("ABIT.PRINC.") & ";" & Fn.FormattaValoreCsv("COD.AGEVOLAZIONE") & ";" & Fn.FormattaValoreCsv("DESC.AGEVOLAZIONE") & ";" & Fn.FormattaValoreCsv("DATA INIZIO") & ";" & Fn.FormattaValoreCsv("DATA FINE") & ";" & Fn.FormattaValoreCsv("C.F. COMODATARIO") & ";"

                            reportFileCorrente.sw.WriteLine(rigaCorrente)
                            reportFileCorrente.contaRecordFile += 1
                        End If

                        For Each rowGest As DataRow In DettaglioDoc.Rows
                            rigaCorrente = Fn.FormattaValoreCsv(CStr(rigaCorrenteIncrocio + 1)) & ";" & Fn.FormattaValoreCsv("G") & ";" & Fn.FormattaValoreCsv("D") & ";" & If(recordDatiGenerali Is Nothing, "NO", "SI") & ";" & Fn.FormattaValoreCsv(rowGest("AnnoDichiarazione").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("NumeroDichiarazione").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("CodiceCategoriaCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("RenditaDichiarata").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("Possesso").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("AbitazionePrincipale").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("CodiceAgevolazione").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("DescrizioneAgevolazione").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("FDataInizio").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("FDataFine").ToString) & ";" & Fn.FormattaValoreCsv(rowGest("CodiceFiscaleComodatario").ToString) & ";"

                            reportFileCorrente.sw.WriteLine(rigaCorrente)
                            reportFileCorrente.contaRecordFile += 1
                        Next

                    ElseIf tipoSincronizzazione = Sincronizzazione.SINCRONIZZAZIONE_CATASTO_ICI_ANCI_CNC Then
                        ' ANCI CNC layout: it uses the same identifiers and management address as
                        ' the proprietor branch, but a shorter column set.
                        DettaglioDoc = Catasto.OttieniDettaglioGestionaleICI_TracciatoAnciCNC(DatiExport.Rows(rigaCorrenteIncrocio)("Sezione").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Foglio").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Numero").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("Subalterno").ToString, DatiExport.Rows(rigaCorrenteIncrocio)("IndirizzoGestionale").ToString)

                        If DettaglioDoc.Rows.Count > 0 Then


                            rigaCorrente = Fn.FormattaValoreCsv(CStr(rigaCorrenteIncrocio + 1)) & ";" & Fn.FormattaValoreCsv("G") & ";" & Fn.FormattaValoreCsv("T") & ";" & If(recordDatiGenerali Is Nothing, "NO", "SI") & ";" & Fn.FormattaValoreCsv("ANNO DENUNC.") & ";" & Fn.FormattaValoreCsv("NUM.PROT.") & ";" & Fn.FormattaValoreCsv("TIPO SOGG.") & ";" & Fn.FormattaValoreCsv("C.F/P.IVA") & ";" & Fn.FormattaValoreCsv("DENOMINAZIONE") & ";" & Fn.FormattaValoreCsv("POSSESSO") & ";" & Fn.FormattaValoreCsv("CAT.") & ";" & Fn.FormattaValoreCsv("ABIT.PRINC.") & ";"
                            reportFileCorrente.sw.WriteLine(rigaCorrente)

                            reportFileCorrente.contaRecordFile += 1
                        End If
                        For Each rowCnc As DataRow In DettaglioDoc.Rows
                            rigaCorrente = Fn.FormattaValoreCsv(CStr(rigaCorrenteIncrocio + 1)) & ";" & Fn.FormattaValoreCsv("G") & ";" & Fn.FormattaValoreCsv("D") & ";" & If(recordDatiGenerali Is Nothing, "NO", "SI") & ";" & Fn.FormattaValoreCsv(rowCnc("Anno").ToString) & ";" & Fn.FormattaValoreCsv(rowCnc("Protocollo").ToString) & ";" & Fn.FormattaValoreCsv(rowCnc("TipoSog").ToString) & ";" & Fn.FormattaValoreCsv(rowCnc("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(rowCnc("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv(rowCnc("Possesso").ToString) & ";" & Fn.FormattaValoreCsv(rowCnc("Categoria").ToString) & ";" & Fn.FormattaValoreCsv(rowCnc("FlagAbitazionePrincipale").ToString) & ";"

                            reportFileCorrente.sw.WriteLine(rigaCorrente)
                            reportFileCorrente.contaRecordFile += 1
                        Next
                    End If

                End If

            Catch ex As Exception
                ' Any exception inside the row is only counted. Lines already written for that row
                ' stay in the file, and the export moves on to the next row.
                contaRigheErrori += 1

            End Try


            ' Rollover is checked once per comparison row, after its whole block is written, so a
            ' file can exceed the limit by one row's lines. It happens when the current series has
            ' counted more than 60000 records and further rows remain.
            If reportFileCorrente.contaRecordFile > 60000 And rigaCorrenteIncrocio < DatiExport.Rows.Count - 1 Or rigaCorrenteIncrocio = DatiExport.Rows.Count - 1 AndAlso rigaCorrenteIncrocio <> DatiExport.Rows.Count - 1 Then
                ' Reset to 1, not 0, matching the ReportFile constructor, so the counter always
                ' runs one above the number of lines in the file.
                reportFileCorrente.contaRecordFile = 1
                reportFileCorrente.contaFile += 1
                reportFileCorrente.sw.Close()
                nomeFile.Insert(nomeFile.Length - 4, "_" & reportFileCorrente.contaFile)
                ' The stored pattern keeps its "*", so the next file of the series is named from
                ' the new counter: "export_*.csv" becomes "export_2.csv", then "export_3.csv".
                reportFileCorrente.sw = New IO.StreamWriter(reportFileCorrente.nomeFilePattern.Replace("*", reportFileCorrente.contaFile.ToString), False, System.Text.Encoding.UTF8)
            End If
            If AnnullaExport = True Then
                Exit For
            End If
        Next

        Finally
        ' In multiple-file mode all four writers are closed, whichever ones received rows. In
        ' single-file mode, reportFileCorrente is the latest writer after any rollover, since
        ' earlier ones were closed at rollover.
        If fileMultiplo Then
            p.sw.Close()
            s.sw.Close()

            r.sw.Close()
            n.sw.Close()
        Else
            If fileSingolo Then
                reportFileCorrente.sw.Close()
            End If
        End If
        End Try
    End Sub

End Class

''' <summary>
''' One output file series: the open writer, its record counter, the file sequence number and the
''' name pattern containing "*".
''' </summary>
Friend Class ReportFile
    Public Sub New(nomeFile As String, append As Boolean, enc As System.Text.Encoding)
        ' The first file of a series always gets sequence number 1, and append is passed through,
        ' so with False an existing file of that name is overwritten.
        sw = New System.IO.StreamWriter(nomeFile.Replace("*", CStr(1)), append, enc)
        contaRecordFile = 1
        contaFile = 1
        nomeFilePattern = nomeFile
    End Sub
    Public sw As IO.StreamWriter

    ''' <summary>
    ''' Incremented once per written line and compared against 60000 in EsportaDati.
    ''' </summary>
    Public contaRecordFile As Integer

    Public contaFile As Integer
    ''' <summary>
    ''' Kept with its "*" so that each rollover can derive a new file name from contaFile.
    ''' </summary>
    Public nomeFilePattern As String

End Class
