' Imports one year of resident records from an Excel workbook into ENT_AnagrafeResidenti, then
' prunes and annotates the stored rows for that year. ImportaDati opens a connection and an error
' log, hands them to ImportaTracciato, and closes both whether the import succeeds or throws.
' ImportaTracciato chooses a reader by file extension and saves one AnagrafeResidenti entity per
' row from a callback that counts and logs failures. It then deletes rows outside the year and
' writes each family's member count. Progress flows out through MessaggioImport, and AnnullaImport
' sets a flag that the callback checks.
Imports Orm.Entities
Imports Orm.Attributes
Imports Orm.Base.Data.DbModel
Imports Orm.Data
Imports SmartETL
Imports SmartETL.Attributes
Imports SmartETL.ETLProvider
Imports AutoMapper
Imports NExcel

Public Class AnagrafeResidentiFileUnicoExcel

    ''' <summary>
    ''' Row shape handed to the reader through Model. The callback receives one instance per row as
    ''' ele and copies only some of its properties into the entity.
    ''' </summary>
    Private Class AnagrafeResidentiFileUnicoExcelTracciato
        Public Sub New()

        End Sub
        <NameField()> Public Property CodiceFiscale As String
        <NameField()> Public Property PartitaIva As String
        <NameField()> Public Property Cognome As String
        <NameField()> Public Property Nome As String
        <NameField()> Public Property RagioneSociale As String
        <NameField()> Public Property Matricola As String
        <NameField()> Public Property TipoPersona As String
        <NameField()> Public Property CodiceFamiglia As String
        <NameField()> Public Property CodRelazioneParentela As String
        <NameField()> Public Property RelazioneParentela As String
        <NameField()> Public Property Sesso As String
        <NameField()> Public Property DataNascita As Nullable(Of Date)
        <NameField()> Public Property CodComuneNascita As String
        <NameField()> Public Property ComuneNascita As String
        <NameField()> Public Property ProvinciaNascita As String
        <NameField()> Public Property CodComuneResidenza As String
        <NameField()> Public Property ComuneResidenza As String
        <NameField()> Public Property ProvinciaResidenza As String
        <NameField()> Public Property CapResidenza As String
        <NameField()> Public Property IndirizzoResidenza As String
        <NameField()> Public Property CivicoResidenza As String
        <NameField()> Public Property LetteraResidenza As String
        <NameField()> Public Property ScalaResidenza As String
        <NameField()> Public Property InternoResidenza As String
        <NameField()> Public Property PianoResidenza As String
        <NameField()> Public Property DataIscrizione As Nullable(Of Date)
        <NameField()> Public Property DataCancellazione As Nullable(Of Date)
        <NameField()> Public Property DataDecesso As Nullable(Of Date)
        <NameField()> Public Property CodComuneRecapito As String
        <NameField()> Public Property ComuneRecapito As String
        <NameField()> Public Property ProvinciaRecapito As String
        <NameField()> Public Property IndirizzoRecapito As String
        <NameField()> Public Property CivicoRecapito As String
        <NameField()> Public Property LetteraRecapito As String
        <NameField()> Public Property ScalaRecapito As String
        <NameField()> Public Property InternoRecapito As String
        <NameField()> Public Property PianoRecapito As String
        <NameField()> Public Property CapRecapito As String
        <NameField()> Public Property DataIscrizioneAire As Nullable(Of Date)
        <NameField()> Public Property DataCancellazioneAire As Nullable(Of Date)
        <NameField()> Public Property DataIscrizioneFoglioFam As Nullable(Of Date)
        <NameField()> Public Property DataCancellazioneFoglioFam As Nullable(Of Date)
        <NameField()> Public Property Annotazioni As String
        <NameField()> Public Property StatoCivile As String
        <NameField()> Public Property CognomeCG As String
        <NameField()> Public Property NomeCG As String
        <NameField()> Public Property CodiceFiscaleCG As String

    End Class

    ''' <summary>
    ''' corrente and max are progress values. They are (0,100) at start, (curr,max) per row, (idx+1,
    ''' family count) while counting families, and (1,1) for the other finalization messages.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer)

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Reset only by ImportaDati and read only in the row callback, so cancelling takes effect at
    ''' the next row and never during the finalization queries.
    ''' </summary>
    Private mImportAnnullato As Boolean
    Public ReadOnly Property ImportAnnullato As Boolean
        Get
            Return mImportAnnullato
        End Get
    End Property
    ''' <summary>
    ''' Reset to 0 by ImportaDati and incremented once for each row whose read or save failed.
    ''' </summary>
    Public Property ImportNumeroErrori As Integer
    Public Event MessaggioImport As MessaggioImportDelegato
    ''' <summary>
    ''' The next row callback then throws from inside the import. When called via ImportaDati, that
    ''' closes the connection and log and rethrows to the caller.
    ''' </summary>
    Public Sub AnnullaImport()
        mImportAnnullato = True
    End Sub
    ''' <summary>
    ''' The log file is overwritten, not appended to. svuotaDatiEsistenti asks for the year's
    ''' existing rows to be deleted before the new ones are saved.
    ''' </summary>
    Public Sub ImportaDati(ByVal fileLog As String, ByVal pathTabAnagrafica As String, ByVal annoImportazione As String, ByVal svuotaDatiEsistenti As Boolean)
        mImportAnnullato = False
        ImportNumeroErrori = 0

        ' Obtained before the Try, so a failure here is not caught. Once obtained, it is closed on
        ' both the success and failure paths.
        Dim conn As System.Data.Common.DbConnection = DB.GetNewConnection
        Dim logErrore As System.IO.StreamWriter = Nothing

        Try
            logErrore = New System.IO.StreamWriter(fileLog)
            ImportaTracciato(pathTabAnagrafica, svuotaDatiEsistenti, annoImportazione, conn, logErrore)

            conn.Close()
            logErrore.Close()
        Catch ex As Exception
            conn.Close()
            If logErrore IsNot Nothing Then logErrore.Close()
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The connection and log writer belong to the caller and are not closed here. Calling this
    ''' directly skips the reset of the cancel flag and error count.
    ''' </summary>
    Public Sub ImportaTracciato(ByVal path As String, ByVal svuotaDati As Boolean, ByVal annoAnagrafica As String, ByVal conn As System.Data.Common.DbConnection, ByVal logErrore As System.IO.StreamWriter)
        Dim tdb As Orm.Data.OrmDb = Nothing

        Call InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, tdb)

        RaiseEvent MessaggioImport("Inizializzazione import in corso", 0, 100, ImportNumeroErrori)



        Dim importer2 As ISingleModelProviderETL
        ' The check is case-insensitive. For example, "dati.XLS" gets the xls reader, while
        ' "dati.xlsx" or any other extension gets the xlsx reader.
        If Not path.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then
            importer2 = New ExcelXlsxETL()
        Else
            importer2 = New ExcelXlsETL()
        End If
        importer2.Model = GetType(AnagrafeResidentiFileUnicoExcel.AnagrafeResidentiFileUnicoExcelTracciato)
        ' Runs once per record. curr starts at 1, as the first-row delete relies on. When ex
        ' arrives non-null the row is not saved but is still counted and logged.
        importer2.RecordReadyMethod = _
                    Sub(curr As Integer, max As Integer, ele As AnagrafeResidentiFileUnicoExcelTracciato, ex As Exception)
                        ' Thrown outside the inner Try, so cancellation is not logged as a row
                        ' error.
                        If Me.ImportAnnullato Then Throw New Exception("Procedura d'import annullata")
                        ' Without this delete, rows for the year that are already stored remain next to the
                        ' newly imported ones. It runs once the file has been read, so a file that cannot be read keeps them.
                        If curr = 1 AndAlso svuotaDati Then DB.ExecQry("DELETE FROM ENT_AnagrafeResidenti  WHERE ANA_ANNO_ANAGRAFICA=" & DB.fNum(annoAnagrafica), conn, Nothing)
                        RaiseEvent MessaggioImport("Import in corso riga " & curr.ToString & " di " & CStr(max) & " con " & Me.ImportNumeroErrori & " errori", curr, max, Me.ImportNumeroErrori)
                        Try
                            If ex Is Nothing Then
                                Dim t As New GALLAREX.Model.Base.AnagrafeResidenti.AnagrafeResidenti With {.Db = DB}
                                t.ANA_ANNO_ANAGRAFICA = annoAnagrafica
                                t.ANA_COD_FIS = ele.CodiceFiscale
                                ' CLng rejects empty or non-numeric text, so a row without a
                                ' family code is caught below and logged. For example, "00123"
                                ' becomes 123.
                                t.ANA_NUM_FAM = CLng(ele.CodiceFamiglia)
                                t.DATA_ISCR_FAMIGLIA = ele.DataIscrizioneFoglioFam
                                t.DATA_USCITA_FAMIGLIA = ele.DataCancellazioneFoglioFam
                                t.ANA_COGNOME = ele.Cognome
                                t.ANA_NOME = ele.Nome
                                t.ANA_DATA_NAS = ele.DataNascita
                                t.ANA_SESSO = ele.Sesso
                                ' Every imported row gets the fixed position code "10".
                                t.ANA_COD_POSIZIONE = "10"
                                t.ANA_DES_STATO_CIV = ele.StatoCivile
                                t.ANA_DATA_MOR = ele.DataDecesso
                                t.ANA_DATA_CANC = ele.DataCancellazione
                                t.ANA_DATA_ISCR = ele.DataIscrizione
                                t.ANA_INDIRIZZO = ele.IndirizzoResidenza
                                ' VB's & treats Nothing as empty, so a resident without spouse
                                ' data gets a single space here.
                                t.ANA_CONIUGE = ele.CognomeCG & " " & ele.NomeCG
                                t.ANA_COD_FIS_CONIUGE = ele.CodiceFiscaleCG
                                t.ANA_PIANO = ele.PianoResidenza
                                t.ANA_INTERNO = ele.InternoResidenza
                                t.ANA_NUM_CIVICO = ele.CivicoResidenza
                                t.ANA_BARRATO = ele.LetteraResidenza
                                t.ANA_SCALA = ele.ScalaResidenza
                                t.ANA_CAP = ele.CapResidenza


                                t.SaveChanges(False)

                            End If
                        Catch ex2 As Exception
                            ' A mapping or save error replaces ex, so read and save failures share
                            ' the counting and logging below.
                            ex = ex2
                        End Try

                        If ex IsNot Nothing Then
                            Me.ImportNumeroErrori += 1
                            ' Each error becomes one line, "row|message", with CRLFs flattened.
                            ' For example, a failure on row 7 starts with "7|".
                            logErrore.WriteLine(curr & "|" & ex.Message.Replace(vbCrLf, " "))

                        End If
                    End Sub

        importer2.Import(path)


        RaiseEvent MessaggioImport("Finalizzazione 1 di 2", 1, 1, ImportNumeroErrori)
        ' Applies to every stored row of the year, not just this run's. With year 2020, a row
        ' enrolled in 2021 or cancelled in 2019 is deleted. A null date makes YEAR null, so that
        ' test fails and the row is kept.
        Dim qry As String = "  DELETE FROM ENT_AnagrafeResidenti "
        qry = qry & " WHERE  (YEAR(ANA_DATA_ISCR)> " & DB.fNum(annoAnagrafica)
        qry = qry & "      OR YEAR(ANA_DATA_CANC)< " & DB.fNum(annoAnagrafica) & ")"
        qry = qry & "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(annoAnagrafica)
        DB.ExecQry(qry, conn, Nothing)
        Dim famiglie As System.Data.DataTable = Nothing
        ' Read after the pruning delete, so families emptied by it are not listed and counts cover
        ' only the remaining members.
        qry = " SELECT DISTINCT ANA_ANNO_ANAGRAFICA,ANA_NUM_FAM  FROM ENT_AnagrafeResidenti WHERE ANA_ANNO_ANAGRAFICA=" & DB.fNum(annoAnagrafica)
        DB.ExecQry(qry, famiglie, Nothing, Nothing)

        ' One COUNT and one UPDATE per family. For example, family 123 with four remaining rows
        ' gets ANA_NUM_COMP_FAM = 4 on all four.
        For idx As Integer = 0 To famiglie.Rows.Count - 1
            RaiseEvent MessaggioImport("Finalizzazione 2 di 2", idx + 1, famiglie.Rows.Count, ImportNumeroErrori)
            Dim conteggio As System.Data.DataTable = Nothing
            qry = "  SELECT COUNT(*) "
            qry = qry & " FROM ENT_AnagrafeResidenti "
            qry = qry & " WHERE ANA_ANNO_ANAGRAFICA=" & DB.fNum(famiglie.Rows(idx).Item("ANA_ANNO_ANAGRAFICA").ToString)
            qry = qry & "   AND ANA_NUM_FAM=" & DB.fNum(famiglie.Rows(idx).Item("ANA_NUM_FAM").ToString)
            DB.ExecQry(qry, conteggio, Nothing, Nothing)
            qry = "  UPDATE ENT_AnagrafeResidenti SET ANA_NUM_COMP_FAM = " & DB.fNum(conteggio.Rows(0).Item(0).ToString)
            qry = qry & " WHERE ANA_ANNO_ANAGRAFICA=" & DB.fNum(famiglie.Rows(idx).Item("ANA_ANNO_ANAGRAFICA").ToString)
            qry = qry & "   AND ANA_NUM_FAM=" & DB.fNum(famiglie.Rows(idx).Item("ANA_NUM_FAM").ToString)
            DB.ExecQry(qry, conn, Nothing)

        Next


        RaiseEvent MessaggioImport("Operazione completata", 1, 1, ImportNumeroErrori)

    End Sub
    ''' <summary>
    ''' Finds the column whose header in row 0 matches nomeCampo, ignoring case and surrounding
    ''' spaces, and reads it at rigacorrente. Date cells are formatted with ToShortDateString in the
    ''' current culture, and other cells return Contents. If the first match has no content, later
    ''' matching columns are still tried. If nothing matches, the result is "".
    ''' </summary>
    Public Function AggiungiCampoSeEsiste(ByVal sheet As NExcel.Sheet, ByVal rigacorrente As Integer, ByVal nomeCampo As String) As String
        For i As Integer = 0 To sheet.Columns - 1
            If Not sheet.getCell(i, 0).Contents Is Nothing Then
                If sheet.getCell(i, 0).Contents.Trim.ToUpper = nomeCampo.Trim.ToUpper Then
                    If Not sheet.getCell(i, rigacorrente).Contents Is Nothing Then
                        If sheet.getCell(i, rigacorrente).Value.GetType Is GetType(Date) Then
                            Return CDate(sheet.getCell(i, rigacorrente).Value).ToShortDateString
                        Else
                            Return sheet.getCell(i, rigacorrente).Contents
                        End If
                    End If
                End If
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' True only when every cell's trimmed Contents is empty. It stops at the first non-blank cell,
    ''' and a sheet with zero columns counts as an empty row.
    ''' </summary>
    Public Function RigaVuota(ByVal foglio As Sheet, ByVal rigaIndex As Integer) As Boolean
        Dim vuota As Boolean = True
        For iColonna As Integer = 0 To foglio.Columns - 1
            If foglio.getCell(iColonna, rigaIndex).Contents.Trim <> "" Then
                vuota = False
                Exit For
            End If
        Next
        Return vuota
    End Function
    
End Class
