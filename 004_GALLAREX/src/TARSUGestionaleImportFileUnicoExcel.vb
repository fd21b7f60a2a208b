' Imports one sheet of an Excel workbook into four tax tables: taxpayers, declarations, objects
' and exemption types. EseguiImport walks the first sheet row by row and skips blank rows. For
' each other row it reads fields by header name through AggiungiCampoNomeColonna, which runs every
' value past lstValidation. It inserts the taxpayer only when its code is new, then adds a
' declaration and an object linked by year, number, date, taxpayer and the row counter, with place
' names turned into codes by OttieniCodiceISTAT. Row errors go to an append-mode log and progress
' goes out through MessaggioImport; EliminaDati empties the same four tables separately.
Imports System.IO
Imports NExcel
Public Class TARSUGestionaleImportFileUnicoExcel
    ''' <summary>
    ''' One rule per header the import reads, giving column name, maximum length and value type;
    ''' CodiceAnagrafica, DataInizioPratica and NumeroPratica also pass True as a fourth argument.
    ''' AggiungiCampoNomeColonna hands this list to ValidationRules.Validate together with the
    ''' column name, so the names here must match the names passed by EseguiImport, compared exactly
    ''' as spelled there.
    ''' </summary>
    Public lstValidation As New List(Of ValidationRules) From {New ValidationRules("CodiceAnagrafica", 10, ValidationRules.ValidationType.IntegerType, True),
                                                   New ValidationRules("Cognome", 200, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("Nome", 50, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("RagioneSociale", 200, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("CodFiscale", 16, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("PartitaIVA", 16, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("Sesso", 1, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("NascitaData", 10, ValidationRules.ValidationType.DateType),
                                                   New ValidationRules("NascitaLuogo", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("ResidenzaCodStrada", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("ResidenzaIndirizzo", 100, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("ResidenzaCivico", 5, ValidationRules.ValidationType.IntegerType),
                                                   New ValidationRules("ResidenzaExtCivico", 12, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("ResidenzaScala", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("ResidenzaPiano", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("ResidenzaInterno", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("ResidenzaLuogo", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("ResidenzaCap", 5, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("ResidenzaProv", 2, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("DataInizioPratica", 10, ValidationRules.ValidationType.DateType, True),
                                                   New ValidationRules("NumeroPratica", 10, ValidationRules.ValidationType.IntegerType, True),
                                                   New ValidationRules("DataUltimaVariazione", 10, ValidationRules.ValidationType.DateType),
                                                   New ValidationRules("DataFinePratica", 10, ValidationRules.ValidationType.DateType),
                                                   New ValidationRules("Mq", 7, ValidationRules.ValidationType.FloatType),
                                                   New ValidationRules("ComponentiNucleo", 4, ValidationRules.ValidationType.IntegerType),
                                                   New ValidationRules("RiduzioneCodice", 1, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("RiduzioneDescrizione", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("UbicazioneCodStrada", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("UbicazioneIndirizzo", 100, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("UbicazioneCivico", 7, ValidationRules.ValidationType.IntegerType),
                                                   New ValidationRules("UbicazioneExtCivico", 12, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("UbicazioneScala", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("UbicazionePiano", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("UbicazioneInterno", 255, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("Sezione", 3, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("Foglio", 10, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("Numero", 10, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("Subalterno", 10, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("Categoria", 3, ValidationRules.ValidationType.StringType),
                                                   New ValidationRules("SupCatastale", 7, ValidationRules.ValidationType.FloatType)
                                                   }
    ''' <summary>
    ''' Results of ControllaFile; Importato is declared but ControllaFile never returns it.
    ''' </summary>
    Public Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum
    ''' <summary>
    ''' Returns Ok for any arguments: IDImport and fileName are not read, and the Try body cannot
    ''' throw, so the FileNonImportabile branch is not reached.
    ''' </summary>
    Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo
        Try
            Return StatoControllo.Ok
        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try
    End Function
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
    ''' <summary>
    ''' Raised by EseguiImport once per sheet row, blank rows included, before the row is checked,
    ''' with the progress text and the path of the file being imported.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato
    ''' <summary>
    ''' True when every cell of the row, across the sheet's column count, is null, empty or
    ''' whitespace; a sheet with zero columns makes every row count as blank.
    ''' </summary>
    Public Function RigaVuota(foglio As Sheet, rigaIndex As Integer) As Boolean
        For i As Integer = 0 To foglio.Columns - 1
            ' The first cell with visible content ends the scan early, so a row with data in
            ' column 0 costs one cell read.
            If String.IsNullOrWhiteSpace(foglio.getCell(i, rigaIndex).Contents) = False Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Empties all four import tables with separate statements and no transaction, so a failure on
    ''' a later DELETE leaves the earlier tables already emptied.
    ''' </summary>
    Public Sub EliminaDati()
        Dim cn As System.Data.Common.DbConnection = Dichiarazioni.DB.GetNewConnection
        Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUAnagraficheContribuenti", cn)
        Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUDenunce", cn)
        Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUOggetti", cn)
        Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUTipiEsenzione", cn)
    End Sub
    ''' <summary>
    ''' Reads only the first sheet; row 0 must hold the column headers that AggiungiCampoNomeColonna
    ''' matches, and data starts at row 1. The import does not clear the tables first, so running it
    ''' twice adds the declarations and objects again.
    ''' </summary>
    Public Sub EseguiImport(ByVal pathFile As String, ByVal fileLogErrori As String)
        'leggiamo il file xls...
        Dim cn As System.Data.Common.DbConnection = Dichiarazioni.DB.GetNewConnection
        ' Opened in append mode with the system default encoding, so each import adds a header
        ' line naming the file below the output of earlier runs.
        Dim sw As New StreamWriter(fileLogErrori, True, System.Text.Encoding.Default)
        sw.WriteLine("*************************IMPORT FILE '" & Path.GetFileName(pathFile) & "'")
        Dim query As String
        Dim dt As DataTable = Nothing
        Dim tr As System.Data.Common.DbTransaction = Nothing
        Dim wb As Workbook = Nothing
        Try
            ' If the workbook cannot be opened, the outer Catch closes the log, which then holds
            ' only the header line, and the exception goes back to the caller.
            wb = Workbook.getWorkbook(pathFile)
            Dim numeroRigheEffettive As Integer = 0
            Dim numeroErrori As Integer = 0
            Dim pageCorrente As Integer = 0
            ' Rows runs from 1 to Rows - 1, so a sheet with Rows = 11 (header plus ten data rows)
            ' gives i = 1 to 10. numeroRigheEffettive and pageCorrente both rise on every pass,
            ' blank rows included, so each one always equals i.
            For i As Integer = 1 To wb.Sheets(0).Rows - 1
                numeroRigheEffettive += 1
                pageCorrente += 1
                ' The total shown is Rows, which counts the header row, so the ten-row example
                ' reports "riga 1 di 11" up to "riga 10 di 11".
                RaiseEvent MessaggioImport("Importazione riga " & numeroRigheEffettive.ToString & " di " & wb.Sheets(0).Rows & " con " & numeroErrori.ToString & " errori", pathFile)
                ' A blank row writes nothing and logs nothing, but it has already advanced
                ' pageCorrente, so object codes keep the row's own position and do not pack
                ' together.
                If RigaVuota(wb.Sheets(0), i) = True Then
                    Continue For 'va all'iterazione successiva
                Else
                    ' Any exception in a row, including one from Validate or from an insert, is
                    ' logged with the row count and counted, and the import moves on to the next
                    ' row. Each row's inserts run in a transaction of their own, so a failing row
                    ' leaves no taxpayer or declaration without its object.
                    Try
                        ' A new transaction per row; the same cn carries every row in turn, and tr
                        ' is replaced on each pass.
                        tr = cn.BeginTransaction
                        'estraiamo i dati...
                        Dim CodiceContribuente As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "CodiceAnagrafica", lstValidation)

                        'inseriamo l'anagrafica se non esiste
                        Dichiarazioni.DB.ExecQry("SELECT * FROM ENT_TARSUAnagraficheContribuenti WHERE CodiceContribuente=" & Dichiarazioni.DB.fNum(CodiceContribuente), dt, cn, tr)
                        ' The taxpayer columns are read, and so validated, only when the code is
                        ' new. For a repeated CodiceAnagrafica, bad values in those columns cause
                        ' no error, and the first row's data stays in place.
                        If dt.Rows.Count <= 0 Then
                            Dim Cognome As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Cognome", lstValidation)
                            Dim Nome As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Nome", lstValidation)
                            Dim RagioneSociale As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "RagioneSociale", lstValidation)
                            Dim CodFiscale As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "CodFiscale", lstValidation)
                            Dim PartitaIVA As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "PartitaIVA", lstValidation)
                            Dim Sesso As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Sesso", lstValidation)
                            Dim NascitaData As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "NascitaData", lstValidation)
                            Dim NascitaLuogo As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "NascitaLuogo", lstValidation)
                            ' No province is passed, so the lookup matches on the town name alone
                            ' and takes the first code returned.
                            Dim NascitaLuogoISTAT As String = OttieniCodiceISTAT(NascitaLuogo, "")
                            Dim ResidenzaCodStrada As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ResidenzaCodStrada", lstValidation)
                            Dim ResidenzaIndirizzo As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ResidenzaIndirizzo", lstValidation)
                            Dim ResidenzaCivico As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ResidenzaCivico", lstValidation)
                            Dim ResidenzaExtCivico As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ResidenzaExtCivico", lstValidation)
                            Dim ResidenzaScala As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ResidenzaScala", lstValidation)
                            Dim ResidenzaPiano As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ResidenzaPiano", lstValidation)
                            Dim ResidenzaInterno As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ResidenzaInterno", lstValidation)
                            ' Trimmed before the lookup below because OttieniCodiceISTAT adds the
                            ' province filter only when this value is not blank.
                            Dim ResidenzaProv As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ResidenzaProv", lstValidation).Trim
                            Dim ResidenzaLuogo As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ResidenzaLuogo", lstValidation)
                            ' An empty string comes back when no town matches, and that value is
                            ' written as ComuneIstat.
                            Dim ResidenzaLuogoISTAT As String = OttieniCodiceISTAT(ResidenzaLuogo, ResidenzaProv)
                            Dim ResidenzaCap As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ResidenzaCap", lstValidation).Trim

                            query = "  INSERT INTO ENT_TARSUAnagraficheContribuenti(CodiceContribuente                                   ,Cognome                                   ,Nome                                   ,RagioneSociale                                   ,Sesso                                   ,CodiceFiscale                                   ,PartitaIVA                                   ,DataNascita                                    ,ComuneISTATNascita                                   ,DescrizioneVia                                   ,NumeroCivico                                   ,Esponente                                   ,ComuneIstat                                   ,CAP                                   ,Provincia) "
                            query = query & " VALUES                                      (" & Dichiarazioni.DB.fNum(CodiceContribuente) & "," &
               Dichiarazioni.DB.fStr(Cognome) & "," &
               Dichiarazioni.DB.fStr(Nome) & "," &
               Dichiarazioni.DB.fStr(RagioneSociale) & "," &
               Dichiarazioni.DB.fStr(Sesso) & "," &
               Dichiarazioni.DB.fStr(CodFiscale) & "," &
               Dichiarazioni.DB.fStr(PartitaIVA) & "," &
               Dichiarazioni.DB.fDate(NascitaData) & "," &
               Dichiarazioni.DB.fNum(NascitaLuogoISTAT) & "," &
               Dichiarazioni.DB.fStr(ResidenzaIndirizzo) & "," &
               Dichiarazioni.DB.fNum(ResidenzaCivico) & "," &
               Dichiarazioni.DB.fStr(ResidenzaExtCivico) & "," &
               Dichiarazioni.DB.fNum(ResidenzaLuogoISTAT) & "," &
               Dichiarazioni.DB.fStr(ResidenzaCap) & "," &
               Dichiarazioni.DB.fStr(ResidenzaProv) & ")"

                            Dichiarazioni.DB.ExecQry(query, cn, tr)
                        End If
                        'Denuncia
                        Dim DataDenuncia As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "DataInizioPratica", lstValidation)
                        ' The year is taken from the date Fn.cnDate gives for DataInizioPratica; a
                        ' start date read as 15/03/2019 sets AnnoDenuncia to 2019 here and
                        ' AnnoDichiarazione to 2019 on the object.
                        Dim Anno2 As String = Fn.cnDate(DataDenuncia).Year.ToString
                        Dim NumeroDenuncia As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "NumeroPratica", lstValidation)
                        Dim CodiceContribuenteTARSU As String = CodiceContribuente
                        Dim DataVariazioneDenuncia As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "DataUltimaVariazione", lstValidation)
                        Dim DataFineDenuncia As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "DataFinePratica", lstValidation)
                        Dim DescrizioneVecchiaVariazioneCessazione As String = ""
                        ' The row counter serves as the object code, so the declaration and the
                        ' object from the same sheet row share it; after a re-import the same row
                        ' produces the same code again.
                        Dim CodiceOggetto As String = CStr(pageCorrente)
                        Dim SuperficieDichiarata As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Mq", lstValidation)
                        Dim SuperficieAccertata As String = ""
                        Dim AttivitaEconomica As String = ""
                        Dim DescrizioneAttivita As String = ""
                        Dim NumeroOccupanti As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "ComponentiNucleo", lstValidation)
                        Dim TipoEsenzione_Riduzione As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "RiduzioneCodice", lstValidation)
                        Dim DescrizioneEsenzione_Riduzione As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "RiduzioneDescrizione", lstValidation)
                        ' Superficie accertata, attivita economica, descrizione attivita and the
                        ' old variation text have no source column and are written from empty
                        ' strings on every row.
                        query = "  INSERT INTO ENT_TARSUDenunce(AnnoDenuncia                                  ,NumeroDenuncia                                ,CodiceContribuenteTARSU                                    ,DataDenuncia                                  ,DataVariazioneDenuncia                                    ,DataFineDenuncia                                   ,DescrizioneVecchiaVariazioneCessazione                                  ,CodiceOggetto                                  ,SuperficieDichiarata                                  ,SuperficieAccertata                                  ,AttivitaEconomica                                  ,DescrizioneAttivita                                  ,NumeroOccupanti                                  ,TipoEsenzioneRiduzione                                  ,DescrizioneEsenzioneRiduzione) "
                        query = query & "  VALUES                     (" &
                            Dichiarazioni.DB.fNum(Anno2) & "," &
                            Dichiarazioni.DB.fNum(NumeroDenuncia) & "," &
                            Dichiarazioni.DB.fNum(CodiceContribuenteTARSU) & "," &
                            Dichiarazioni.DB.fDate(DataDenuncia) & "," &
                            Dichiarazioni.DB.fDate(DataVariazioneDenuncia) & "," &
                            Dichiarazioni.DB.fDate(DataFineDenuncia) & "," &
                            Dichiarazioni.DB.fStr(DescrizioneVecchiaVariazioneCessazione) & "," &
                            Dichiarazioni.DB.fNum(CodiceOggetto) & "," &
                            Dichiarazioni.DB.fNum(SuperficieDichiarata) & "," &
                            Dichiarazioni.DB.fNum(SuperficieAccertata) & "," &
                            Dichiarazioni.DB.fStr(AttivitaEconomica) & "," &
                            Dichiarazioni.DB.fStr(DescrizioneAttivita) & "," &
                            Dichiarazioni.DB.fNum(NumeroOccupanti) & "," &
                            Dichiarazioni.DB.fStr(TipoEsenzione_Riduzione) & "," &
                            Dichiarazioni.DB.fStr(DescrizioneEsenzione_Riduzione) & ")"

                        ' If this insert throws, the taxpayer insert of the same row is undone by
                        ' the rollback in the Catch.
                        Dichiarazioni.DB.ExecQry(query, cn, tr)

                        'oggetto
                        Dim AnnoDichiarazione As String = Anno2
                        ' Year, number, date and taxpayer are copied from the declaration values
                        ' so that the object row carries the same keys as its declaration.
                        Dim NumeroDichiarazione As String = NumeroDenuncia
                        Dim DataDichiarazione As String = DataDenuncia
                        Dim CodiceContribuenteTARSU2 As String = CodiceContribuente
                        ' The object's CodiceOggetto column gets the same pageCorrente value used
                        ' as CodiceOggetto on the declaration.
                        Dim CodiceContribuenteOggetto As String = CStr(pageCorrente)
                        Dim CodiceStradario As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "UbicazioneCodStrada", lstValidation)
                        Dim DescrizioneVia As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "UbicazioneIndirizzo", lstValidation)
                        Dim NumeroCivico As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "UbicazioneCivico", lstValidation)
                        Dim Esponente As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "UbicazioneExtCivico", lstValidation)
                        Dim UbicazioneScala As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "UbicazioneScala", lstValidation)
                        Dim UbicazionePiano As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "UbicazionePiano", lstValidation)
                        Dim UbicazioneInterno As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "UbicazioneInterno", lstValidation)
                        Dim PartitaCatastale As String = ""
                        Dim SezioneCatastale As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Sezione", lstValidation)
                        Dim FoglioCatastale As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Foglio", lstValidation)
                        Dim NumeroMappaleCatastale As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Numero", lstValidation)
                        Dim SubalternoCatastale As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Subalterno", lstValidation)
                        Dim CodiceCategoriaCatastale As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "Categoria", lstValidation)
                        Dim ClasseCatastale As String = ""
                        Dim NumProtocolloADT As String = ""
                        Dim AnnoProtocolloADT As String = ""
                        Dim RenditaCatastale As String = ""
                        Dim SuperficeCatastale As String = AggiungiCampoNomeColonna(wb.Sheets(0), i, "SupCatastale", lstValidation)

                        ' Partita, classe, protocol number and year, and rendita have no source
                        ' column and are written from empty strings on every row.
                        query = "   INSERT INTO ENT_TARSUOggetti(AnnoDichiarazione                                  ,NumeroDichiarazione                                  ,DataDichiarazione                                   ,CodiceContribuente                                  ,CodiceOggetto                                  ,DescrizioneVia                                  ,NumeroCivico                                  ,Esponente                                  ,PartitaCatastale                                  ,SezioneCatastale                                  ,FoglioCatastale                                  ,NumeroMappaleCatastale                                  ,SubalternoCatastale                                  ,CodiceCategoriaCatastale                                  ,ClasseCatastale                                  ,NumProtocolloADT                                  ,AnnoProtocolloADT                                  ,RenditaCatastale                                  ,SuperficeCatastale                                  ,CodiceStradario)  "
                        query = query & "  VALUES                      (" &
                            Dichiarazioni.DB.fNum(AnnoDichiarazione) & "," &
                            Dichiarazioni.DB.fNum(NumeroDichiarazione) & "," &
                            Dichiarazioni.DB.fDate(DataDichiarazione) & "," &
                            Dichiarazioni.DB.fNum(CodiceContribuenteTARSU2) & "," &
                            Dichiarazioni.DB.fNum(CodiceContribuenteOggetto) & "," &
                            Dichiarazioni.DB.fStr(DescrizioneVia) & "," &
                            Dichiarazioni.DB.fNum(NumeroCivico) & "," &
                            Dichiarazioni.DB.fStr(Esponente) & "," &
                            Dichiarazioni.DB.fStr(PartitaCatastale) & "," &
                            Dichiarazioni.DB.fStr(SezioneCatastale) & "," &
                            Dichiarazioni.DB.fStr(FoglioCatastale) & "," &
                            Dichiarazioni.DB.fStr(NumeroMappaleCatastale) & "," &
                            Dichiarazioni.DB.fStr(SubalternoCatastale) & "," &
                            Dichiarazioni.DB.fStr(CodiceCategoriaCatastale) & "," &
                            Dichiarazioni.DB.fStr(ClasseCatastale) & "," &
                            Dichiarazioni.DB.fStr(NumProtocolloADT) & "," &
                            Dichiarazioni.DB.fNum(AnnoProtocolloADT) & "," &
                            Dichiarazioni.DB.fNum(RenditaCatastale) & "," &
                            Dichiarazioni.DB.fNum(SuperficeCatastale) & "," &
                            Dichiarazioni.DB.fStr(CodiceStradario) & ")"

                        Dichiarazioni.DB.ExecQry(query, cn, tr)
                        ' Only after all three inserts succeed does the row become visible;
                        ' numeroErrori stays unchanged for committed rows.
                        tr.Commit()
                    Catch ex As Exception
                        tr.Rollback()
                        ' The number logged is the data row index i, counting from 1 after the
                        ' header, so "Errore riga 3" points to the fourth sheet row. Only the
                        ' exception message is written.
                        sw.WriteLine("Errore riga " & numeroRigheEffettive.ToString & ":" & ex.Message)
                        numeroErrori += 1
                    End Try

                End If

            Next
            ' Rebuilds exemption types from every row of ENT_TARSUDenunce, not only those from
            ' this file: one row per non-empty code, with the largest description in the
            ' database's ordering. Codes "A" with descriptions "Riduzione" and "Single" give one
            ' row ("A", "Single").
            query = "  INSERT INTO ENT_TARSUTipiEsenzione (TipoEsenzioneRiduzione,DescrizioneEsenzioneRiduzione) "
            query &= "                                     (SELECT TipoEsenzioneRiduzione,MAX(DescrizioneEsenzioneRiduzione) FROM ENT_TARSUDenunce GROUP BY TipoEsenzioneRiduzione  HAVING TipoEsenzioneRiduzione<>'' AND TipoEsenzioneRiduzione IS NOT NULL) "
            ' Runs on cn with no transaction, after the loop, so row errors never stop it; if it
            ' throws, the committed rows stay and the exception goes to the caller.
            Dichiarazioni.DB.ExecQry(query, cn)
            sw.Close()
        Catch ex As Exception
            sw.Close()
            ' Rethrows to the caller after closing the log; rows committed before the failure are
            ' not rolled back.
            Throw ex
        Finally
            ' Runs on success and on failure, so the workbook and the connection are closed either
            ' way; wb is checked because opening it may have failed.
            If wb IsNot Nothing Then wb.close()
            cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the codice_istat of the first GDT_comuni row whose comune matches, filtered by
    ''' provincia only when one is given, or an empty string when nothing matches.
    ''' </summary>
    Public Function OttieniCodiceISTAT(ByVal comune As String, ByVal provincia As String) As String
        Dim dt As DataTable = Nothing
        Dim query As String
        query = "  SELECT codice_istat "
        query &= " FROM GDT_comuni "
        query &= " WHERE comune=" & Dichiarazioni.DB.fStr(comune)
        ' A blank province such as "" or "  " means a lookup by town name only, which is how
        ' EseguiImport resolves the place of birth.
        If provincia.Trim <> "" Then
            query &= " AND provincia=" & Dichiarazioni.DB.fStr(provincia)
        End If
        ' Passes Nothing in place of a connection and gives no transaction, so this read does not
        ' use the row transaction EseguiImport has open.
        Dichiarazioni.DB.ExecQry(query, dt, Nothing)
        ' With several towns of the same name and no province, which row comes first depends on
        ' the order the database returns.
        If dt.Rows.Count > 0 Then
            'ritorniamo il primo risultato...
            Return dt.Rows(0)("codice_istat").ToString
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Finds the column whose header in row 0 matches nomeColonna ignoring case, reads that column
    ''' in the current row as text, runs it past Validate and returns it. A missing column or an
    ''' empty cell gives an empty string, which still goes through Validate.
    ''' </summary>
    Public Function AggiungiCampoNomeColonna(ByVal sheet As NExcel.Sheet, ByVal rigacorrente As Integer, ByVal nomeColonna As String, lstValidation As List(Of ValidationRules)) As String
        Dim retVal As String
        For i As Integer = 0 To sheet.Columns - 1
            ' The header is trimmed but nomeColonna is not, so a header " Nome " matches "Nome"
            ' while a name passed with spaces would never match.
            If sheet.getCell(i, 0).Contents IsNot Nothing AndAlso sheet.getCell(i, 0).Contents.Trim.ToUpper = nomeColonna.ToUpper Then
                ' Date cells are checked by the type of their Value first, so their text comes
                ' from the date itself rather than from the cell's display text.
                If sheet.getCell(i, rigacorrente).Value IsNot Nothing AndAlso sheet.getCell(i, rigacorrente).Value.GetType Is GetType(DateTime) Then
                    ' ToShortDateString uses the current culture, so the same date yields
                    ' different text on machines with different regional settings.
                    retVal = DirectCast(sheet.getCell(i, rigacorrente).Value, DateTime).ToShortDateString
                    ValidationRules.Validate(lstValidation, nomeColonna, retVal)
                    Return retVal
                ElseIf sheet.getCell(i, rigacorrente).Contents IsNot Nothing Then
                    ' Text cells are trimmed before validation, so a cell holding only spaces is
                    ' checked and returned as an empty string.
                    retVal = sheet.getCell(i, rigacorrente).Contents.Trim
                    ValidationRules.Validate(lstValidation, nomeColonna, retVal)
                    Return retVal
                End If
            End If
        Next
        ' Reached when no header matches, or when every matching column has Contents Nothing in
        ' this row; the headers are scanned in column order and the first usable one wins.
        retVal = ""
        ValidationRules.Validate(lstValidation, nomeColonna, retVal)
        Return retVal
    End Function
    End Class
