' Imports the first sheet of an Excel workbook into partite_iva_dati and keeps the
' INFORMAZIONE-AGGIORNATA flag so that, for each C-FISCALE/PARTITA-IVA pair, rows from earlier
' imports are set to 'N' once a later import contains the pair. EseguiImport registers a
' partite_iva_import record and walks the data rows. RigaVuota skips blank rows, and
' AggiungiCampoSeEsiste matches header names against the field layout to build each INSERT; the
' rows are then flagged 'S' and older duplicates demoted. If anything fails, EliminaFlusso deletes
' the import, and SettaInformazioniAggiornate replays the flagging over every remaining import in
' IDImport order. Ricerca and RicercaCodiceFiscale query the imported data. The layout list is
' filled by the constructor, and progress text goes out through the MessaggioImport event.
Imports NExcel


Public Class PartiteIVA
    Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum

    ''' <summary>
    ''' Handlers receive a progress message and the path of the file being imported. RaiseEvent
    ''' calls them synchronously on the importing thread, once per spreadsheet row and once per
    ''' duplicate-demotion step.
    ''' </summary>
    Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
    Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Field layout shared by the import methods. Each entry's name is both the header text looked
    ''' up in row 0 (trimmed, case-insensitive) and the bracketed database column name, so list
    ''' order decides column order in the INSERT.
    ''' </summary>
    Private Tracciato_PartiteIVADati As New List(Of InfoFieldV2)

    Public Sub New()
        InizializzaTracciati()
    End Sub

    Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo

        Try

            Return StatoControllo.Ok
        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try


    End Function


    ''' <summary>
    ''' Returns True when every cell of the row has Nothing or whitespace-only Contents. A sheet
    ''' with zero columns therefore reports every row as empty. NExcel's getCell takes the column
    ''' first, then the row.
    ''' </summary>
    Public Function RigaVuota(ByVal foglio As Sheet, ByVal rigaIndex As Integer) As Boolean
        Dim contenutoCella As String
        For c As Integer = 0 To foglio.Columns - 1
            contenutoCella = foglio.getCell(c, rigaIndex).Contents
            If Not contenutoCella Is Nothing AndAlso contenutoCella.Trim <> String.Empty Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Sub EseguiImport(ByVal pathFile As String, ByVal carPrefisso As String, ByVal carPostFisso As String)
        Dim con As Data.Common.DbConnection
        con = DB.GetNewConnection
        Dim sqlCampi, sqlValori As String
        Dim sql As String
        Dim AggiungiProprietario As Boolean
        ' The ID is taken before the Try, so a failure here or in GetNewConnection escapes without
        ' EliminaFlusso or closing the connection.
        Dim IDImport As String = DB.ProssimoID("IDImport", "partite_iva_import", con)
        Dim badir As Workbook = Nothing
        Try
            badir = Workbook.getWorkbook(pathFile)
            'REGISTRA IMPORT
            sql = "  INSERT INTO partite_iva_import(IDImport,NomeFile,DataImport) "
            ' Only the date part of the current time is stored, so imports on the same day share a
            ' DataImport value. Recency between imports is decided by IDImport, not by this date.
            sql = sql & " VALUES (" & DB.fNum(IDImport) & "," & DB.fStr(System.IO.Path.GetFileName(pathFile)) & "," & DB.fDate(DateTime.Now.ToShortDateString) & ")"
            DB.ExecQry(sql, con)

            'LEGGI RIGA PER RIGA
            Dim NumeroRiga As Integer = 0
            ' Row 0 is the header row read by AggiungiCampoSeEsiste, so data starts at index 1.
            ' NumeroRiga therefore equals ir, while the message's total counts the header too: a
            ' 5-row sheet reports rows 1 to 4 "di 5".
            For ir As Integer = 1 To badir.Sheets(0).Rows - 1
                NumeroRiga += 1
                RaiseEvent MessaggioImport("Importazione riga " & NumeroRiga.ToString & " di " & badir.Sheets(0).Rows, pathFile)
                ' Blank rows are skipped but still counted in NumeroRiga, so reported row numbers
                ' keep matching sheet positions.
                If RigaVuota(badir.Sheets(0), ir) Then
                    Continue For
                End If
                Try
                    sqlCampi = ""
                    sqlValori = ""
                    AggiungiProprietario = False

                    For Each tf In Tracciato_PartiteIVADati
                        ' Or, not OrElse, is needed here: OrElse would stop calling
                        ' AggiungiCampoSeEsiste after the first matched field, leaving the
                        ' remaining columns out of the INSERT. The flag ends True if at least one
                        ' layout column had non-Nothing contents in this row.
                        AggiungiProprietario = AggiungiProprietario Or AggiungiCampoSeEsiste(badir.Sheets(0), ir, tf, sqlCampi, sqlValori, carPrefisso, carPostFisso)
                    Next
                    ' A row where no layout column has contents produces no INSERT and no IDDato.
                    If AggiungiProprietario Then

                        Dim IDDato As String
                        IDDato = DB.ProssimoID("IDDato", "partite_iva_dati", con)
                        ' sqlCampi and sqlValori each start with a comma added by
                        ' AggiungiCampoSeEsiste, so they append directly after the two fixed
                        ' columns. The padding spaces have no effect on the SQL.
                        sql = "  INSERT INTO partite_iva_dati(IDDato                               ,fIDImport                         " & sqlCampi & ") "
                        sql = sql & " VALUES                      (" & DB.fNum(IDDato) & "," & DB.fNum(IDImport) & sqlValori & ")"
                        DB.ExecQry(sql, con)

                    End If
                Catch exR As Exception
                    ' Any row failure, such as a validation or SQL error, is rewrapped with the
                    ' row number and reaches the outer Catch, which discards the whole import
                    ' rather than keeping the rows already inserted.
                    Throw New Exception("Errore nella riga " & NumeroRiga.ToString & ": " & exR.Message)
                End Try
            Next

            'SETTA LA RIGA AGGIORNATA NEL FILE CARICATO
            sql = " UPDATE partite_iva_dati SET [INFORMAZIONE-AGGIORNATA]='S' WHERE fIDImport=" & DB.fNum(IDImport)
            DB.ExecQry(sql, con)

            'ELIMINA I DUPLICATI
            Dim dtDuplicati As New DataTable
            ' Builds the key C-FISCALE + '-' + PARTITA-IVA for every row of this import. For
            ' example, a row with C-FISCALE "X" and PARTITA-IVA "Y" gives "X-Y", and the loop
            ' below then demotes every earlier-import row with key "X-Y".
            sql = "SELECT " & DB.Concat("[C-FISCALE]", "'-'", "[PARTITA-IVA]") & " AS CFPIVA FROM partite_iva_dati WHERE  fIDImport=" & DB.fNum(IDImport)
            DB.ExecQry(sql, dtDuplicati, con)
            For i As Integer = 0 To dtDuplicati.Rows.Count - 1

                sql = "  UPDATE partite_iva_dati SET [INFORMAZIONE-AGGIORNATA]='N'"
                ' The filter uses fIDImport strictly lower than the current import. Duplicates
                ' inside the same file therefore all stay 'S', and rows of higher-numbered imports
                ' are never demoted by this loop.
                sql = sql & " WHERE fIDImport<" & DB.fNum(IDImport)
                sql = sql & "    AND " & DB.Concat("[C-FISCALE]", "'-'", "[PARTITA-IVA]") & "=" & DB.fStr(dtDuplicati.Rows(i).Item("CFPIVA").ToString)
                DB.ExecQry(sql, con)
                RaiseEvent MessaggioImport("Aggiornamento della riga " & (i + 1).ToString & " di " & dtDuplicati.Rows.Count, pathFile)
            Next

        Catch ex As Exception
            ' Cleanup runs on connections opened by DB.ExecQry, not on con. It removes the import
            ' record and the rows already inserted, then recomputes flags for all remaining
            ' imports, because the demotion loop may already have changed older rows.
            EliminaFlusso(IDImport)
            Throw ex
        Finally
            ' Runs after the Catch cleanup as well as after success, so the workbook and the
            ' connection are closed in both cases.
            If badir IsNot Nothing Then badir.close()
            con.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Scans the header row for the first column whose trimmed, upper-cased text equals the field
    ''' name and whose cell in this row has non-Nothing Contents. It then appends ",[name]" and
    ''' ",value" to the two ByRef strings and returns True. A matching header with a Nothing cell
    ''' does not stop the scan, so a later column with the same header can supply the value. An
    ''' empty but non-Nothing cell still counts and is passed on as "".
    ''' </summary>
    Public Function AggiungiCampoSeEsiste(ByVal sheet As Sheet, ByVal rigacorrente As Integer, ByVal campoTracciato As InfoFieldV2, ByRef sqlCampi As String, ByRef sqlValori As String, Optional ByVal carPrefisso As String = "", Optional ByVal carPostFisso As String = "") As Boolean
        Dim valore As String
        For colonnaCorrente As Integer = 0 To sheet.Columns - 1
            If Not sheet.getCell(colonnaCorrente, 0).Contents Is Nothing Then
                If sheet.getCell(colonnaCorrente, 0).Contents.Trim.ToUpper = campoTracciato.Nome.Trim.ToUpper Then
                    If Not sheet.getCell(colonnaCorrente, rigacorrente).Contents Is Nothing Then
                        sqlCampi = sqlCampi & ",[" & campoTracciato.Nome & "]"
                        ' Cells whose Value is a DateTime are rendered with ToShortDateString in
                        ' the current culture rather than taken from the cell's display text. All
                        ' other cells use their trimmed Contents.
                        If Not sheet.getCell(colonnaCorrente, rigacorrente).Value Is Nothing AndAlso sheet.getCell(colonnaCorrente, rigacorrente).Value.GetType Is GetType(DateTime) Then
                            valore = CType(sheet.getCell(colonnaCorrente, rigacorrente).Value, DateTime).ToShortDateString
                        Else
                            If Not sheet.getCell(colonnaCorrente, rigacorrente).Contents Is Nothing Then
                                valore = sheet.getCell(colonnaCorrente, rigacorrente).Contents.Trim
                            Else
                                valore = ""
                            End If
                        End If

                        ' Runs before the value is appended. If Validate reports failure by
                        ' throwing, the exception reaches EseguiImport's row Catch and aborts the
                        ' import.
                        campoTracciato.Validation.Validate(valore)
                        ' FormattaValoreDB turns the text into the SQL literal, applying the
                        ' caller's prefix and suffix characters passed down from EseguiImport.
                        sqlValori = sqlValori & "," & campoTracciato.FormattaValoreDB(valore, False, carPrefisso, carPostFisso)
                        Return True
                    End If
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Matches one value against either C-FISCALE or PARTITA-IVA in the table mapped for
    ''' UtenzeElettriche. It has no INFORMAZIONE-AGGIORNATA filter, so rows superseded by later
    ''' imports are returned too.
    ''' </summary>
    Public Shared Function RicercaCodiceFiscale(ByVal filtroCodFiscale As String, ByVal anno As String)
        Dim dt As DataTable = Nothing
        Dim sql As String
        Dim tablename As String = Sincronizzazione.MappaTabella("partite_iva_dati", Sincronizzazione.BancaDati.UtenzeElettriche)
        sql = "  SELECT * FROM " & tablename
        sql = sql & " WHERE [C-FISCALE] =" & DB.fStr(filtroCodFiscale)
        sql = sql & "    OR [PARTITA-IVA]=" & DB.fStr(filtroCodFiscale)
        DB.ExecQry(sql, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Starts from WHERE 1=1 so each active filter can simply append " AND ...". A filter is active
    ''' when its trimmed text is non-empty. Every string argument must be non-Nothing, because each
    ''' one is trimmed. colonneElenco, colonneOrdinamento and filtroCFPIVAInFORMATTATO are inserted
    ''' as raw SQL text, while the other filters go through DB.fStr or DB.fNum.
    ''' </summary>
    Public Shared Function Ricerca(ByVal colonneElenco As String,
                                    ByVal colonneOrdinamento As String,
                                    ByVal filtroIDDato As String,
                                    ByVal filtroPIVA As String,
                                    ByVal filtroCF As String,
                                    ByVal filtroDenominazione As String,
                                    ByVal filtroIndirizzo As String,
                                    ByVal filtroAttivita As String,
                                    Optional ByVal informazioneAggiornata As String = "S",
                                    Optional ByVal filtroDitteIndividuali As Boolean = False,
                                    Optional ByVal filtroEscludiDenominazioneLike As String = "",
                                    Optional ByVal filtroCodiceFiscalePiva As String = "",
                                    Optional ByVal filtroIDImport As String = "",
                                    Optional ByVal filtroCFPIVAInFORMATTATO As String = ""
                                    )

        Dim sql As String
        Dim dt As New DataTable
        Dim tablename As String = Sincronizzazione.MappaTabella("partite_iva_dati", Sincronizzazione.BancaDati.UtenzeElettriche)

        sql = " SELECT " & colonneElenco & " FROM  " & tablename & " WHERE 1=1 "

        If filtroIDImport.Trim <> "" Then
            sql &= " AND fIDImport=" & DB.fNum(filtroIDImport)
        End If

        If filtroIDDato.Trim <> "" Then
            sql &= " AND IDDato=" & DB.fNum(filtroIDDato)
        End If

        If filtroPIVA.Trim <> "" Then
            sql = sql & " AND [PARTITA-IVA]= " & DB.fStr(filtroPIVA)
        End If

        If filtroCF.Trim <> "" Then
            sql = sql & " AND [C-FISCALE]= " & DB.fStr(filtroCF)
        End If

        If filtroDenominazione.Trim <> "" Then
            ' Substring match: the filter is wrapped in % on both sides, and any % or _ typed
            ' inside it keeps its LIKE wildcard meaning.
            sql = sql & " AND [DENOMINAZIONE] LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        End If

        If filtroIndirizzo.Trim <> "" Then
            sql = sql & " AND [INDIRIZZO] LIKE " & DB.fStr("%" & filtroIndirizzo & "%")
        End If

        If filtroAttivita.Trim <> "" Then
            sql = sql & " AND [ATTIVITA'] LIKE " & DB.fStr("%" & filtroAttivita & "%")
        End If

        If filtroDitteIndividuali Then
            ' Keeps only rows whose C-FISCALE is exactly 16 characters long.
            sql += " AND LEN([C-FISCALE])=16"
        End If

        If filtroEscludiDenominazioneLike.Trim <> "" Then
            sql &= " AND [DENOMINAZIONE] NOT LIKE " & DB.fStr("%" & filtroEscludiDenominazioneLike & "%")
        End If
        If filtroCodiceFiscalePiva.Trim <> "" Then
            sql &= " AND ([PARTITA-IVA]= " & DB.fStr(filtroCodiceFiscalePiva) & " OR [C-FISCALE]= " & DB.fStr(filtroCodiceFiscalePiva) & ")"
        End If


        If filtroCFPIVAInFORMATTATO.Trim <> "" Then
            ' The caller supplies the already-formatted list contents, for example "'A1','B2'".
            ' The same list is tested against both PARTITA-IVA and C-FISCALE.
            sql &= " AND ([PARTITA-IVA] IN (" & filtroCFPIVAInFORMATTATO & ") OR [C-FISCALE] IN (" & filtroCFPIVAInFORMATTATO & "))"
        End If


        ' The default "S" restricts results to current rows. Passing "" or whitespace returns rows
        ' of every import.
        If informazioneAggiornata.Trim <> "" Then
            sql = sql & " AND [INFORMAZIONE-AGGIORNATA]=" & DB.fStr(informazioneAggiornata)
        End If
        If colonneOrdinamento.Trim <> "" Then sql = sql & " ORDER BY " & colonneOrdinamento
        DB.ExecQry(sql, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Deletes the import record and all its data rows. The deleted import may have demoted rows of
    ''' earlier imports, so flags for the rest of the table are rebuilt afterwards.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal IDImport As String)
        DB.ExecQry("DELETE FROM partite_iva_import WHERE IDImport=" & DB.fNum(IDImport))
        DB.ExecQry("DELETE FROM partite_iva_dati WHERE fIDImport=" & DB.fNum(IDImport))
        SettaInformazioniAggiornate()
    End Sub

    ''' <summary>
    ''' Replays the flagging of EseguiImport for each import still registered. Each import's rows
    ''' are set to 'S', then rows of lower-numbered imports sharing a C-FISCALE/PARTITA-IVA key are
    ''' set to 'N'.
    ''' </summary>
    Public Shared Sub SettaInformazioniAggiornate()
        Dim sql As String

        Dim dt As DataTable = Nothing
        sql = " UPDATE partite_iva_dati SET [INFORMAZIONE-AGGIORNATA]='N'"

        ' Ascending order makes later imports win. For example, if imports 3 and 7 both contain
        ' key K, step 3 marks its K rows 'S', then step 7 marks its own 'S' and sets import 3's K
        ' rows back to 'N'.
        sql = " SELECT IDImport FROM partite_iva_import ORDER BY IDImport "
        DB.ExecQry(sql, dt)


        For Each r As DataRow In dt.Rows
            sql = " UPDATE partite_iva_dati SET [INFORMAZIONE-AGGIORNATA]='S' WHERE fIDImport=" & DB.fNum(r.Item("IDImport").ToString)
            DB.ExecQry(sql)

            'ELIMINA I DUPLICATI
            Dim dt_append As DataTable = Nothing
            sql = "SELECT " & DB.Concat("[C-FISCALE]", "'-'", "[PARTITA-IVA]") & " AS CFPIVA FROM partite_iva_dati WHERE  fIDImport=" & DB.fNum(r.Item("IDImport").ToString)
            ' One demotion UPDATE runs per row of the import being replayed, so the cost grows
            ' with the total number of imported rows.
            DB.ExecQry(sql, dt_append)
            For i As Integer = 0 To dt_append.Rows.Count - 1

                sql = "  UPDATE partite_iva_dati SET [INFORMAZIONE-AGGIORNATA]='N'"
                sql = sql & " WHERE fIDImport<" & DB.fNum(r.Item("IDImport").ToString)
                sql = sql & " AND " & DB.Concat("[C-FISCALE]", "'-'", "[PARTITA-IVA]") & " = " & DB.fStr(dt_append.Rows(i).Item("CFPIVA").ToString)
                DB.ExecQry(sql)
            Next


        Next
    End Sub


    ''' <summary>
    ''' Lists each import with its ID, file name and the date formatted by DB.fDateR. The table is
    ''' mapped through BancaDati.PartiteIVA, whereas the searches above map partite_iva_dati through
    ''' UtenzeElettriche.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi() As DataTable
        Dim dt As New DataTable
        DB.ExecQry("SELECT IDImport,NomeFile," & DB.fDateR("DataImport") & " AS FDataImport FROM " & Sincronizzazione.MappaTabella("partite_iva_import", Sincronizzazione.BancaDati.PartiteIVA), dt)
        Return dt
    End Function

    ''' <summary>
    ''' Clear makes repeated calls rebuild the same list rather than append duplicates. The numbers
    ''' given to ValidationRules are the sizes checked for each field, paired with its integer,
    ''' string, date or float type.
    ''' </summary>
    Sub InizializzaTracciati()
        Tracciato_PartiteIVADati.Clear()

        Tracciato_PartiteIVADati.Add(New InfoFieldV2("PRG", InfoFieldV2.Tipo.Numerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("PRG", 5, ValidationRules.ValidationType.IntegerType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("PRV", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("PRV", 2, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("N-REG-IMP", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("N-REG-IMP", 20, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("N-REA", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("N-REA", 20, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("UL-SEDE", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("UL-SEDE", 10, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("N-ALBO-AA", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("N-ALBO-AA", 20, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("SEZ-REG-IMP", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("SEZ-REG-IMP", 10, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("NG", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("NG", 10, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-ISCR-RI", InfoFieldV2.Tipo.Data, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DT-ISCR-RI", 10, ValidationRules.ValidationType.DateType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-ISCR-RD", InfoFieldV2.Tipo.Data, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DT-ISCR-RD", 10, ValidationRules.ValidationType.DateType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-ISCR-AA", InfoFieldV2.Tipo.Data, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DT-ISCR-AA", 10, ValidationRules.ValidationType.DateType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-APER-UL", InfoFieldV2.Tipo.Data, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DT-APER-UL", 10, ValidationRules.ValidationType.DateType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-CESSAZ", InfoFieldV2.Tipo.Data, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DT-CESSAZ", 10, ValidationRules.ValidationType.DateType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-INI-AT", InfoFieldV2.Tipo.Data, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DT-INI-AT", 10, ValidationRules.ValidationType.DateType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-CES-AT", InfoFieldV2.Tipo.Data, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DT-CES-AT", 10, ValidationRules.ValidationType.DateType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-FALLIM", InfoFieldV2.Tipo.Data, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DT-FALLIM", 10, ValidationRules.ValidationType.DateType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-LIQUID", InfoFieldV2.Tipo.Data, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DT-LIQUID", 10, ValidationRules.ValidationType.DateType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DENOMINAZIONE", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DENOMINAZIONE", 200, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("INDIRIZZO", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("INDIRIZZO", 200, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("STRAD", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("STRAD", 200, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("CAP", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("CAP", 5, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("COMUNE", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("COMUNE", 100, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("FRAZIONE", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("FRAZIONE", 100, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("ALTRE-INDICAZIONI", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("ALTRE-INDICAZIONI", 100, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("AA-ADD", InfoFieldV2.Tipo.Numerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("AA-ADD", 4, ValidationRules.ValidationType.IntegerType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("IND", InfoFieldV2.Tipo.Numerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("IND", 5, ValidationRules.ValidationType.IntegerType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("DIP", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("DIP", 10, ValidationRules.ValidationType.StringType)))
        ' C-FISCALE and PARTITA-IVA are the only entries passed "0" and {11, 16} instead of "" and
        ' Nothing. These two columns also form the duplicate key used by EseguiImport and
        ' SettaInformazioniAggiornate.
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("C-FISCALE", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "0", {11, 16}, "", True, "", New ValidationRules("C-FISCALE", 16, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("PARTITA-IVA", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "0", {11, 16}, "", True, "", New ValidationRules("PARTITA-IVA", 16, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("TELEFONO", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("TELEFONO", 50, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("CAPITALE", InfoFieldV2.Tipo.Numerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("CAPITALE", 15, ValidationRules.ValidationType.FloatType)))
        ' The field name keeps the apostrophe, so the header must read ATTIVITA' and SQL refers to
        ' [ATTIVITA'], as Ricerca does. The validation rule's name omits it.
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("ATTIVITA'", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("ATTIVITA", 5000, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("CODICI-ATTIVITA", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("CODICI-ATTIVITA", 255, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("VALUTA-CAPITALE", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("VALUTA-CAPITALE", 255, ValidationRules.ValidationType.StringType)))
        ' A file may carry this column, but EseguiImport later overwrites its value with 'S' for
        ' every imported row.
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("INFORMAZIONE-AGGIORNATA", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("INFORMAZIONE-AGGIORNARA", 1, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("STATO-IMPRESA", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("STATO-IMPRESA", 255, ValidationRules.ValidationType.StringType)))
        Tracciato_PartiteIVADati.Add(New InfoFieldV2("IND_PEC", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, Nothing, "", Nothing, "", True, "", New ValidationRules("IND_PEC", 255, ValidationRules.ValidationType.StringType)))
    End Sub

End Class
