' Imports a fixed-width analytical income-tax declaration file into the RDA_ database tables and
' detects files already imported. Each line's record type is its character at index 21, and the
' tax year read from the header record selects the field layouts through InizializzaTracciato,
' which must run before any layout list is read. ControllaFile and ControllaFileNonImportato
' compare the file's header and trailer records with the stored ones and return the existing
' import ID on a match. EseguiImport writes each line accepted by SettaTracciato as a row tagged
' with a fresh import ID, then calls NormalizzaQuadri.
Imports System.IO
Imports Orm.Data

Partial Public Class DichiarazioniRedditiAnalitiche

#Region "COSTANTI"
    ''' <summary>
    ''' Zero-based position of the record-type character, where '0' marks the header and '9' the
    ''' trailer; any line shorter than 22 characters makes Substring throw.
    ''' </summary>
    Public Const INDICE_CARETTERE_ID_TRACCIATO As Integer = 21
    Public Const RA_NUMERO_QUADRI As Integer = 65
    Public Const RB_NUMERO_QUADRI As Integer = 65
    Public Const RC_NUMERO_QUADRI As Integer = 65
    Public Const RD_NUMERO_QUADRI As Integer = 65
    Public Const RE_NUMERO_QUADRI As Integer = 10
    Public Const RF_NUMERO_QUADRI As Integer = 65
    Public Const RH_NUMERO_QUADRI As Integer = 7
    Public Const RI_NUMERO_QUADRI As Integer = 65
    Public Const RP_NUMERO_QUADRI As Integer = 56
    Public Const RQ_NUMERO_QUADRI As Integer = 56
    Public Const RR_NUMERO_QUADRI As Integer = 56
    Public Const RT_NUMERO_QUADRI As Integer = 48
    Public Const RU_NUMERO_QUADRI As Integer = 56
    Public Const RV_NUMERO_QUADRI As Integer = 56
#End Region

#Region "EVENTS"
    ''' <summary>
    ''' Raised with a progress message and the file path: once at the start, once per line and once
    ''' before normalisation.
    ''' </summary>
    Event MessaggioImport As MessaggioImportDelegato
#End Region

    ''' <summary>
    ''' Field layouts per record type, read only after InizializzaTracciato has run for the file's
    ''' tax year; each field gives a column name and its database value from a line.
    ''' </summary>
    Private Tracciato_RECORD_0_Testa As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_9_Coda As New List(Of InfoFieldV2)

    Private Tracciato_RECORD_A_FrontespizioUnicoPF As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_B_FrontespizioUnicoSP As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_C_FrontespizioUnicoSC As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_D_Frontespizio760Bis As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_E_Frontespizio730 As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_F_FrontespizioIVA As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_H_FrontespizioIRAP As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_I_FrontespizioCNM As New List(Of InfoFieldV2)

    Private Tracciato_RECORD_R_DettagliContabiliRedditi As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_Q_DettagliContabiliIRAP As New List(Of InfoFieldV2)

    Private Tracciato_RECORD_O_Frontespisizio770 As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_P_Dati770 As New List(Of InfoFieldV2)

    Private Tracciato_RECORD_V_DettagliContabiliIVA As New List(Of InfoFieldV2)

    Private Tracciato_RECORD_T_RecordTotali As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo As New List(Of InfoFieldV2)

    Private Const COEFFICIENTE_SCORPORO_RENDITA_RIVALUTATA As Double = 1.05

#Region "Import"

    ''' <summary>
    ''' A stored match gives Importato with IDImport set. Any exception gives FileNonImportabile,
    ''' such as an unreadable file, a short line, no header record or a database error. Otherwise
    ''' the result is Ok.
    ''' </summary>
    Function ControllaFile(ByRef IDImport As String, fileName As String) As StatoControllo
        Try
            If Not ControllaFileNonImportato(fileName, IDImport) Then
                Return StatoControllo.Importato
            End If

        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try

        Return StatoControllo.Ok
    End Function

    ''' <summary>
    ''' Returns the four characters at zero-based 39–42 as Object. A string shorter than 43
    ''' characters throws, including the empty one left when no header was found.
    ''' </summary>
    Function RecordTestaOttieniAnnoImposta(recordContent As String)
        Return recordContent.Substring(39, 4)
    End Function

    ''' <summary>
    ''' Controlla se il file è già stato importato
    ''' </summary>
    Function ControllaFileNonImportato(fileName As String, ByRef IDImport As String) As Boolean
        Dim strQuery As String
        Dim valoreDB As String

        Dim dt As DataTable = Nothing

        Dim reader As New StreamReader(fileName)
        Dim recordTesta As String = ""
        Dim recordCoda As String = ""
        Dim recordCorrente As String

        Try
        ' Scans the whole file, and if several lines share a type the last one wins.
        While Not reader.EndOfStream
            recordCorrente = reader.ReadLine()

            If recordCorrente.Substring(INDICE_CARETTERE_ID_TRACCIATO, 1) = "0" Then
                recordTesta = recordCorrente
            ElseIf recordCorrente.Substring(INDICE_CARETTERE_ID_TRACCIATO, 1) = "9" Then
                recordCoda = recordCorrente
            End If
        End While
        Finally
            reader.Close()
        End Try

        ' Loads the layouts for the header's year so the header and trailer field lists below are
        ' filled for this file.
        InizializzaTracciato(RecordTestaOttieniAnnoImposta(recordTesta))

        strQuery = "  SELECT RDA_R0_Testa.fIDImport "
        strQuery += " FROM RDA_R0_Testa "
        strQuery += "     INNER JOIN RDA_R9_Coda ON RDA_R0_Testa.fIDImport = RDA_R9_Coda.fIDImport "
        strQuery += " WHERE 1=1 "

        ' Each layout field becomes an equality condition, using IS for a NULL value, so only a
        ' stored import with identical header and trailer fields matches.
        If recordTesta.Trim <> "" Then
            For Each Campo_Tracciato As InfoFieldV2 In Tracciato_RECORD_0_Testa
                valoreDB = Campo_Tracciato.OttieniValoreDB(recordTesta, True, 0)

                strQuery += " AND RDA_R0_Testa." & Campo_Tracciato.Nome & If(valoreDB = "NULL", " IS ", "=") & valoreDB
            Next
        Else
            strQuery += " AND 1=0"
        End If

        ' With no trailer record, 1=0 makes the query return no rows and the file counts as not
        ' imported.
        If recordCoda.Trim <> "" Then
            For Each Campo_Tracciato As InfoFieldV2 In Tracciato_RECORD_9_Coda
                valoreDB = Campo_Tracciato.OttieniValoreDB(recordCoda, True, 0)

                strQuery += " AND RDA_R9_Coda." & Campo_Tracciato.Nome & If(valoreDB = "NULL", " IS ", "=") & valoreDB
            Next
        Else
            strQuery += " AND 1=0"
        End If

        DB.ExecQry(strQuery, dt, Nothing, Nothing)

        ' The first matching row's fIDImport is handed back, and False means already imported.
        If dt.Rows.Count > 0 Then
            IDImport = dt.Rows(0)("fIDImport").ToString()

            Return False
        Else
            Return True
        End If
    End Function

    Sub EseguiImport(pathFile As String)
        Dim cnn As Common.DbConnection = DB.GetNewConnection
        Dim Qry As String
        Dim Qry2 As String
        Dim Qry3 As String
        Dim TabellaImport As String = String.Empty
        Dim TabellaAgg As String = String.Empty
        Dim collField As List(Of InfoFieldV2) = Nothing
        Dim Reader As StreamReader = Nothing
        ' The line count is used only in the progress messages.
        Dim NumeroRigheTotali As Integer = FileOttieniNumeroRighe(pathFile)
        Dim Index As Integer = 0
        Dim IDImport As String

        Try

            Reader = New StreamReader(pathFile, System.Text.Encoding.ASCII)

            RaiseEvent MessaggioImport("Inizio importazione file", pathFile)

            ' The import ID is reserved and recorded before any line is read, so every inserted
            ' row can reference it through fIDImport.
            IDImport = DB.ProssimoID("IDImport", "RDA_DichiarazioniRedditiAnaliticheImport", Nothing, Nothing)

            Qry2 = "  INSERT INTO RDA_DichiarazioniRedditiAnaliticheImport(IDImport                    ) "
            Qry2 &= " VALUES                                   (" & DB.fNum(IDImport) & ")"
            DB.ExecQry(Qry2, cnn, Nothing)

            While Not Reader.EndOfStream
                Dim Linea As String = Reader.ReadLine()

                ' The layouts are chosen from the first line, which is taken to be the header, and
                ' serve the rest of the file.
                If Index = 0 Then
                    InizializzaTracciato(RecordTestaOttieniAnnoImposta(Linea))
                End If

                ' Incremented before processing, so Index is the 1-based number of the current
                ' line, e.g. 3 while the third line is handled.
                Index += 1

                RaiseEvent MessaggioImport("Importazione riga " & (Index).ToString & " di " & NumeroRigheTotali.ToString, pathFile)

                ' SettaTracciato picks the layout, target table and key column from the record
                ' type, and lines it rejects are skipped without error.
                If SettaTracciato(Linea.Substring(INDICE_CARETTERE_ID_TRACCIATO, 1), collField, TabellaImport, TabellaAgg) Then
                    Qry = "  INSERT INTO " & TabellaImport & "(" & TabellaAgg & ",fIDImport"
                    ' Values follow the column list order: a new key from ProssimoID, then the
                    ' import ID, then each layout field in turn.
                    Qry2 = " VALUES (" & DB.fNum(DB.ProssimoID(TabellaAgg, TabellaImport, cnn, Nothing)) & "," & DB.fNum(IDImport)

                    For Each Campo As InfoFieldV2 In collField
                        Try
                            Qry += "," & Campo.Nome
                            Qry2 += "," & Campo.OttieniValoreDB(Linea, False, 0)
                        Catch ex As Exception
                            Throw ex
                        End Try
                    Next

                    Qry3 = Qry & ")" & Qry2 & ")"

                    DB.ExecQry(Qry3, cnn, Nothing)

                End If
            End While

            Reader.Close()

            RaiseEvent MessaggioImport("Normalizzazione informazioni, l'operazione potrebbe durare alcuni minuti, attendere prego...", pathFile)

            ' Runs only after every line has been inserted and the reader closed.
            NormalizzaQuadri(IDImport)
        Catch ex As Exception
            Reader.Close()

            ' Prefixes the error with the line number. A failure on the fifth line reads "Riga 5:
            ' ...", one before any line reads "Riga 0", and one in NormalizzaQuadri carries the
            ' total line count.
            Throw New Exception("Riga " & Index & ": " & ex.Message)
        End Try
    End Sub

#End Region

End Class
