' Imports an Excel workbook of taxpayer rows into the database. EseguiImport first writes Testata,
' InizioRuolo, FineRuolo and FineFile records that share a new import ID. It then turns each
' non-blank row of the first sheet into an Intestatario and a DatiContabili record, adding a
' TipoTributi entry for a tax code not seen before. AggiungiCampoNomeColonna finds each cell by
' its header text in row 0 and checks the value against the rule of the same name in
' lstValidation, built in the constructor, while OttieniCodiceCatastale looks up municipality
' codes. A row that throws is undone, logged and counted while the import goes on, and progress is
' reported through MessaggioImport.
Option Strict Off

Imports System.IO
Imports System.Text
Imports LeggiRuolo.ValidationRules

Public Class RuoloImportGestionaleFileUnicoExcel

    Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
    ''' <summary>
    ''' Raised once per data row, blank rows included, before the row is read, with the path of the
    ''' workbook being imported. VB raises events synchronously, so a handler runs on the importing
    ''' thread, and an exception it throws aborts the whole import because the raise sits outside
    ''' the per-row Try.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Rules looked up by column name when AggiungiCampoNomeColonna validates a cell; EseguiImport
    ''' passes this field on every read. Validate receives the name as the caller spells it, while
    ''' headers in the sheet are matched ignoring case, so a rule name must be spelled the way
    ''' EseguiImport passes it.
    ''' </summary>
    Public lstValidation As List(Of ValidationRules)

    ''' <summary>
    ''' Result values returned by ControllaFile.
    ''' </summary>
    Public Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum

    Public Sub New()

        ' One rule per expected header, each given a name, a size and a value type;
        ' CodiceAnagrafica, DataInizioPratica and NumeroPratica also pass True. The size 10 on the
        ' date rules equals the length of a short date such as 15/03/2012, the form
        ' AggiungiCampoNomeColonna gives to date cells under an Italian culture.
        lstValidation = New List(Of ValidationRules)( _
        New ValidationRules() {New ValidationRules("CodiceAnagrafica", 10, ValidationType.IntegerType, True), _
                               New ValidationRules("Cognome", 200, ValidationType.StringType), _
                               New ValidationRules("Nome", 50, ValidationType.StringType), _
                               New ValidationRules("RagioneSociale", 200, ValidationType.StringType), _
                               New ValidationRules("CodFiscale", 16, ValidationType.StringType), _
                               New ValidationRules("PartitaIVA", 16, ValidationType.StringType), _
                               New ValidationRules("Sesso", 1, ValidationType.StringType), _
                               New ValidationRules("NascitaData", 10, ValidationType.DateType), _
                               New ValidationRules("NascitaLuogo", 255, ValidationType.StringType), _
                               New ValidationRules("ResidenzaCodStrada", 255, ValidationType.StringType), _
                               New ValidationRules("ResidenzaIndirizzo", 100, ValidationType.StringType), _
                               New ValidationRules("ResidenzaCivico", 5, ValidationType.IntegerType), _
                               New ValidationRules("ResidenzaExtCivico", 12, ValidationType.StringType), _
                               New ValidationRules("ResidenzaScala", 255, ValidationType.StringType), _
                               New ValidationRules("ResidenzaPiano", 255, ValidationType.StringType), _
                               New ValidationRules("ResidenzaInterno", 255, ValidationType.StringType), _
                               New ValidationRules("ResidenzaLuogo", 255, ValidationType.StringType), _
                               New ValidationRules("ResidenzaCap", 5, ValidationType.StringType), _
                               New ValidationRules("ResidenzaProv", 2, ValidationType.StringType), _
                               New ValidationRules("DataInizioPratica", 10, ValidationType.DateType, True), _
                               New ValidationRules("NumeroPratica", 10, ValidationType.IntegerType, True), _
                               New ValidationRules("DataUltimaVariazione", 10, ValidationType.DateType), _
                               New ValidationRules("DataFinePratica", 10, ValidationType.DateType), _
                               New ValidationRules("Mq", 7, ValidationType.FloatType), _
                               New ValidationRules("ComponentiNucleo", 4, ValidationType.IntegerType), _
                               New ValidationRules("RiduzioneCodice", 1, ValidationType.StringType), _
                               New ValidationRules("RiduzioneDescrizione", 255, ValidationType.StringType), _
                               New ValidationRules("UbicazioneCodStrada", 255, ValidationType.StringType), _
                               New ValidationRules("UbicazioneIndirizzo", 100, ValidationType.StringType), _
                               New ValidationRules("UbicazioneCivico", 7, ValidationType.IntegerType), _
                               New ValidationRules("UbicazioneExtCivico", 12, ValidationType.StringType), _
                               New ValidationRules("UbicazioneScala", 255, ValidationType.StringType), _
                               New ValidationRules("UbicazionePiano", 255, ValidationType.StringType), _
                               New ValidationRules("UbicazioneInterno", 255, ValidationType.StringType), _
                               New ValidationRules("Sezione", 3, ValidationType.StringType), _
                               New ValidationRules("Foglio", 10, ValidationType.StringType), _
                               New ValidationRules("Numero", 10, ValidationType.StringType), _
                               New ValidationRules("Subalterno", 10, ValidationType.StringType), _
                               New ValidationRules("Categoria", 3, ValidationType.StringType), _
                               New ValidationRules("SupCatastale", 7, ValidationType.FloatType), _
                               New ValidationRules("CodiceTributo", 10, ValidationType.StringType), _
                               New ValidationRules("DescrizioneTributo", 500, ValidationType.StringType), _
                               New ValidationRules("Imponibile", 15, ValidationType.FloatType), _
                               New ValidationRules("Imposta", 15, ValidationType.FloatType)})


    End Sub

    Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo

        Try

            Return StatoControllo.Ok

        Catch ex As Exception

            Return StatoControllo.FileNonImportabile


        End Try


    End Function

    ''' <summary>
    ''' Returns False at the first column whose trimmed text is non-empty and True when every column
    ''' is blank; a sheet with no columns makes every row blank. EseguiImport calls it outside the
    ''' per-row Try, so an exception here ends the import rather than being logged as a row error.
    ''' </summary>
    Public Function RigaVuota(ByVal foglio As NExcel.Sheet, ByVal rigaIndex As Integer) As Boolean

        For colonnIndex As Integer = 0 To foglio.Columns - 1
            If foglio.getCell(colonnIndex, rigaIndex).Contents.Trim <> "" Then
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Runs the whole import on the one connection opened here. The fixed records are written
    ''' before the loop and rows are processed top to bottom; once the Try is entered, Finally
    ''' closes the workbook, if it was opened, and the connection, whether the import ends normally
    ''' or throws.
    ''' </summary>
    Public Sub EseguiImport(ByVal pathFile As String, ByVal fileLogErrori As String)

        Dim DBNET As System.Data.Common.DbConnection = DB.GetNewConnection
        Dim fileErrori As StreamWriter

        ' Append mode: each run adds its banner and row errors after those of earlier runs in the
        ' same log file, written in the system's default encoding.
        fileErrori = New StreamWriter(fileLogErrori, True, System.Text.Encoding.Default)


        fileErrori.WriteLine("*************************IMPORT FILE '" & Path.GetFileName(pathFile) & "'")


        Dim sql As String
        Dim DtbNazioni As DataTable = Nothing

        Dim WSheet As NExcel.Workbook = Nothing

        Try
            ' If opening fails, WSheet stays Nothing, Finally skips its close, and the outer Catch
            ' closes the log and rethrows.
            WSheet = NExcel.Workbook.getWorkbook(pathFile)

            ' i is incremented once per row visited, blank ones included, and starts one below
            ' rigaIndex, so inside the loop it always equals rigaIndex; numErrori counts rows
            ' rejected by the inner Catch.
            Dim i As Integer = 0
            Dim numErrori As Integer = 0


            ' IDImport becomes fIDImport of every record this import writes, so the four fixed
            ' records and all Intestatario and DatiContabili rows of the run can be found by it.
            Dim IDImport As String = DB.ProssimoID("fIDImport", "Testata")
            ' Read once, before the InizioRuolo insert, and reused as ProgressivoMinuta for
            ' InizioRuolo, FineRuolo and every Intestatario and DatiContabili row of this import,
            ' so all of them carry the same value.
            Dim progressivoPratica As String = DB.ProssimoID("ProgressivoMinuta", "InizioRuolo")


            '***INSERIMENTO DATI IN TESTATA***
            DB.ExecQry( _
                      "INSERT INTO Testata(IDTestata,fIDImport,DataImport,FlagFileGestionaleTarsu,NomeFileGestionaleTarsu) VALUES (" & _
                        DB.fNum(DB.ProssimoID("IDTestata", "Testata")) & "," & _
                        DB.fNum(IDImport) & "," & _
                        "Now()," & _
                        DB.fStr(BoolString.TRUE_VALUE) & "," & _
                        DB.fStr(Path.GetFileName(pathFile)) & _
                      ")" _
                      , DBNET _
                     )


            '****INSERIMENTO DATI INIZIO RUOLO****
            DB.ExecQry( _
                        "INSERT INTO InizioRuolo(IDInizioRuolo,fIDImport,ProgressivoMinuta) VALUES (" & _
                            DB.fNum(DB.ProssimoID("IDInizioRuolo", "InizioRuolo")) & "," & _
                            DB.fNum(IDImport) & "," & _
                            DB.fNum(progressivoPratica) & _
                        ")" _
                        , DBNET _
                        )

            '****INSERIMENTO DATI FINE RUOLO****
            DB.ExecQry( _
                        "INSERT INTO FineRuolo(IDFineRuolo,fIDImport,ProgressivoMinuta) VALUES (" & _
                            DB.fNum(DB.ProssimoID("IDFineRuolo", "FineRuolo")) & "," & _
                            DB.fNum(IDImport) & "," & _
                            DB.fNum(progressivoPratica) & _
                        ")" _
                        , DBNET _
                        )

            '***INSERIMENTO DATI IN FINE FILE***
            DB.ExecQry( _
                        "INSERT INTO FineFile(IDFineFile,fIDImport,TotaleRecords) VALUES (" & _
                            DB.fNum(DB.ProssimoID("IDFineFile", "FineFile")) & "," & _
                            DB.fNum(IDImport) & "," & _
                            DB.fNum(WSheet.Sheets(0).Rows) & _
                        ")" _
                        , DBNET _
                       )

            ' Row 0 holds the headers that AggiungiCampoNomeColonna matches against, so data
            ' starts at index 1. The TotaleRecords written above is Rows itself, which counts the
            ' header and any blank rows: a header plus three data rows stores 4.
            For rigaIndex As Integer = 1 To WSheet.Sheets(0).Rows - 1


                i = i + 1

                ' The total counts the header, so with Rows = 4 the last message reads
                ' "Importazione riga 3 di 4"; the error count shown is the one reached before this
                ' row.
                RaiseEvent MessaggioImport("Importazione riga " & i.ToString & " di " & WSheet.Sheets(0).Rows & " con " & numErrori.ToString & " errori", _
                                           pathFile)


                ' Blank rows get no records and no log line, but they still advance i.
                If Not RigaVuota(WSheet.Sheets(0), rigaIndex) Then

                    ' A row is rejected at the first exception. The taxpayer and accounting rows
                    ' already inserted for it are deleted again, so no partial record stays.
                    Dim IDIntestatario As String = ""
                    Dim IDDatiContabili As String = ""
                    ' Everything that can fail for a single row, from reading cells to the
                    ' TipoTributi insert, runs inside this Try, so such a failure rejects only
                    ' this row and the loop continues.
                    Try

                        '*****160413**************
                        Dim Cognome As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "Cognome", lstValidation)
                        ' Every read searches the header row again and validates the value under
                        ' its column name; an exception from any read before the Intestatario
                        ' insert rejects the row with nothing yet written for it.
                        Dim NomeIntestatario As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "Nome", lstValidation)
                        Dim Denominazione As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "RagioneSociale", lstValidation)
                        Dim CodFiscale As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "CodFiscale", lstValidation)
                        Dim PartitaIVA As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "PartitaIVA", lstValidation)
                        Dim SessoIntestatario As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "Sesso", lstValidation) 'Ok Std = M/F
                        Dim DataNascita As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "NascitaData", lstValidation)
                        Dim LuogoNascita As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "NascitaLuogo", lstValidation)
                        ' Birth place is matched on the municipality name alone, since the
                        ' province argument is empty, so the first returned Comuni row decides the
                        ' code; an unknown name gives an empty code and the row is still imported.
                        Dim LuogoNascitaCodice As String = OttieniCodiceCatastale(LuogoNascita, "")
                        Dim CodStradaIntestatarioRuolo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "ResidenzaCodStrada", lstValidation)
                        Dim IndirizzoIntestatarioRuolo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "ResidenzaIndirizzo", lstValidation)
                        Dim CivicoIntestatarioRuolo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "ResidenzaCivico", lstValidation) 'OK Std = Numero
                        Dim ExtCivicoIntestatarioRuolo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "ResidenzaExtCivico", lstValidation)
                        Dim ScalaIntestatarioRuolo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "ResidenzaScala", lstValidation)
                        Dim PianoIntestatarioRuolo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "ResidenzaPiano", lstValidation)
                        Dim InternoIntestatarioRuolo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "ResidenzaInterno", lstValidation)
                        Dim ProvinciaIntestatarioRuolo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "ResidenzaProv", lstValidation).Trim
                        Dim ComuneIntestatarioRuolo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "ResidenzaLuogo", lstValidation)
                        ' The residence lookup adds the province filter only when the
                        ' ResidenzaProv cell is non-blank, which separates municipalities sharing
                        ' a name.
                        Dim ComuneIntestatarioRuoloCodice As String = OttieniCodiceCatastale(ComuneIntestatarioRuolo, ProvinciaIntestatarioRuolo)
                        Dim CapIntestatarioRuolo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), rigaIndex, "ResidenzaCap", lstValidation).Trim

                        '*************************************************************
                        '***INSERIMENTO DATI IN INTESTATARIO***
                        IDIntestatario = DB.ProssimoID("IDIntestatario", "Intestatario")
                        ' IDIntestatario, assigned just above, is set before the insert so the
                        ' Catch can delete by it even when a later step fails. CodicePartita is
                        ' computed once and written to both Intestatario and DatiContabili,
                        ' linking the two records of a row.
                        Dim CodicePartita As String = DB.ProssimoID(DB.fCnLng("CodicePartita"), "Intestatario")


                        sql = " INSERT INTO Intestatario(IDIntestatario               ,fIDImport                              ,ProgressivoMinuta                               ,CodicePartita                              " _
                             & ",CFIntestatarioRuolo                                                                                " _
                             & ",Indirizzo                                        ,NumeroCivico                                  ,CAP                                    ,CodiceBelfiore                                    " _
                             & ",Cognome                                   ,Nome                                   ,Sesso                                   ,DataNascita                                    ,CodiceBelfioreComuneNascita                              ,DenominazioneSocieta                               ,NaturaGiuridica) "


                        ' CFIntestatarioRuolo takes CodFiscale when it is non-blank and PartitaIVA
                        ' otherwise; NaturaGiuridica uses the same test, so a row with an empty
                        ' CodFiscale stores its PartitaIVA together with 2.
                        sql = sql & " VALUES (" & _
                               DB.fNum(IDIntestatario) & "," & _
                               DB.fNum(IDImport) & "," & _
                               DB.fNum(progressivoPratica) & "," & _
                               DB.fNum(CodicePartita) & "," & _
                               DB.fStr(If(CodFiscale.Trim <> "", CodFiscale, PartitaIVA)) & "," & _
                               DB.fStr(IndirizzoIntestatarioRuolo) & "," & _
                               DB.fNum(CivicoIntestatarioRuolo) & "," & _
                               DB.fNum(CapIntestatarioRuolo) & "," & _
                               DB.fStr(ComuneIntestatarioRuoloCodice) & "," & _
                               DB.fStr(Cognome) & "," & _
                               DB.fStr(NomeIntestatario) & "," & _
                               DB.fStr(SessoIntestatario) & "," & _
                               DB.fDate(DataNascita) & "," & _
                               DB.fStr(LuogoNascitaCodice) & "," & _
                               DB.fStr(Denominazione) & "," & _
                               DB.fNum(If(CodFiscale.Trim <> "", "1", "2")) & ")"

                        'NaturaGiuridica = "1" Cf , "2"=PIVA  dbo.Intestatario.NaturaGiuridica CHAR(1) -- 1=Persona Fisica; 2=Società

                        DB.ExecQry(sql _
                                   , DBNET _
                                  )

                        '*************************************************************
                        '***INSERIMENTO DATI IN DATICONTABILI***

                        Dim annoVariazione As String = CnDate(AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                       rigaIndex, "DataInizioPratica", lstValidation)).Year.ToString()

                        Dim numeroPratica As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                     rigaIndex, "NumeroPratica", lstValidation)


                        Dim DataVariazione As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                rigaIndex, "DataUltimaVariazione", lstValidation)


                        Dim DataCessazione As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                rigaIndex, "DataFinePratica", lstValidation)


                        Dim MQConteggiati_DC As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                        rigaIndex, "Mq", lstValidation)


                        Dim ComponentiNucleo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                               rigaIndex, "ComponentiNucleo", lstValidation)


                        Dim riduzioneCodice As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                 rigaIndex, "RiduzioneCodice", lstValidation)


                        Dim riduzioneDescrizione As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                      rigaIndex, "RiduzioneDescrizione", lstValidation)


                        Dim UbicazioneCodStrada As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                     rigaIndex, "UbicazioneCodStrada", lstValidation)


                        Dim UbicazioneIndirizzo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                     rigaIndex, "UbicazioneIndirizzo", lstValidation)


                        Dim UbicazioneCivico As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                  rigaIndex, "UbicazioneCivico", lstValidation)


                        Dim UbicazioneExtCivico As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                     rigaIndex, "UbicazioneExtCivico", lstValidation)


                        Dim UbicazioneScala As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                 rigaIndex, "UbicazioneScala", lstValidation)


                        Dim UbicazionePiano As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                 rigaIndex, "UbicazionePiano", lstValidation)


                        Dim UbicazioneInterno As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                   rigaIndex, "UbicazioneInterno", lstValidation)


                        Dim Sezione As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                         rigaIndex, "Sezione", lstValidation)


                        Dim Foglio As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                        rigaIndex, "Foglio", lstValidation)


                        Dim Numero As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                        rigaIndex, "Numero", lstValidation)


                        Dim Subalterno As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                            rigaIndex, "Subalterno", lstValidation)


                        Dim Categoria As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                           rigaIndex, "Categoria", lstValidation)


                        Dim SuperficieCat As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                               rigaIndex, "SupCatastale", lstValidation)
                        Dim Imponibile As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                            rigaIndex, "Imponibile", lstValidation)


                        Dim Imposta As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                         rigaIndex, "Imposta", lstValidation)


                        Dim CodiceTributo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                   rigaIndex, "CodiceTributo", lstValidation)


                        Dim DescrizioneTributo As String = AggiungiCampoNomeColonna(WSheet.Sheets(0), _
                                                                                    rigaIndex, "DescrizioneTributo", lstValidation)


                        ' Assigned before its insert, like IDIntestatario, so the Catch can target
                        ' it if the insert or the TipoTributi step fails.
                        IDDatiContabili = DB.ProssimoID("IDDatiContabili", "DatiContabili")

                        ' Empty parts show as "-", and an empty Mq as " - " with spaces: Sezione
                        ' empty, Foglio 12, Numero 345, Subalterno empty, Categoria A02 and Mq 80
                        ' give "Sez:-, Fog:12, Num:345, Sub:-, Cat:A02, MQ:80".
                        Dim InformazioniCartella As String = "Sez:" & If(Sezione.Trim <> "", Sezione, "-") & ", Fog:" & If(Foglio.Trim <> "", Foglio, "-") & ", Num:" & _
                                                             If(Numero.Trim <> "", Numero, "-") & ", Sub:" & If(Subalterno.Trim <> "", Subalterno, "-") & ", Cat:" & _
                                                             If(Categoria.Trim <> "", Categoria, "-") & ", MQ:" & If(MQConteggiati_DC.Trim <> "", MQConteggiati_DC, " - ")

                        sql = "   INSERT INTO DatiContabili(IDDatiContabili                                ,fIDImport                              ,ProgressivoMinuta                               ,CodicePartita                              " _
                                                           & ",AnnoRiferimento                                ,InformazioniCartella                               ,Imponibile                                 ,Imposta                                   ,CodiceTributo)  "


                        ' AnnoRiferimento is the year of DataInizioPratica, read through CnDate
                        ' just after the Intestatario insert: 15/03/2012 gives 2012. If that
                        ' conversion throws, the Catch removes the Intestatario row already
                        ' written.
                        sql = sql _
                            & "  VALUES                    (" & DB.fNum(IDDatiContabili) & "," & _
                                                               DB.fNum(IDImport) & "," & _
                                                               DB.fNum(progressivoPratica) & "," & _
                                                               DB.fNum(CodicePartita) & "," & _
                                                               DB.fNum(annoVariazione) & "," & _
                                                               DB.fStr(InformazioniCartella) & "," & _
                                                               DB.fDbl(Imponibile) & "," & _
                                                               DB.fDbl(Imposta) & "," & _
                                                               DB.fStr(CodiceTributo) & _
                                                           ")"


                        DB.ExecQry(sql, DBNET)

                        ' TipoTributi gets a row only when none exists for this CodiceTributo, so
                        ' a code keeps the description from the first sheet row that introduced it
                        ' and later rows with another description change nothing. A failure in
                        ' this step still rejects the row, and the Catch removes the Intestatario
                        ' and DatiContabili records just written.
                        DB.ExecQry("SELECT * FROM TipoTributi WHERE CodiceTributo=" & DB.fStr(CodiceTributo), DtbNazioni)
                        If DtbNazioni.Rows.Count = 0 Then
                            DB.ExecQry("INSERT INTO TipoTributi(CodiceTributo,DescrizioneTributo) VALUES (" & DB.fStr(CodiceTributo) & "," & _
                                        DB.fStr(DescrizioneTributo) & ")")
                        End If

                    Catch ex As Exception

                        ' An ID still "" gives "=NULL", which deletes nothing.
                        DB.ExecQry("DELETE FROM Intestatario WHERE IDIntestatario=" & DB.fNum(IDIntestatario), DBNET)
                        DB.ExecQry("DELETE FROM DatiContabili WHERE IDDatiContabili=" & DB.fNum(IDDatiContabili), DBNET)
                        ' The row number is i, equal to rigaIndex with the header at 0, so the
                        ' spreadsheet's fifth row is logged as "Errore riga 4". The Testata,
                        ' InizioRuolo, FineRuolo and FineFile records stay in place however many
                        ' rows fail.
                        fileErrori.WriteLine("Errore riga " & i.ToString & ":" & ex.Message)
                        ' Shown in the progress message from the next row on.
                        numErrori = numErrori + 1

                    End Try


                End If


            Next

            ' Closing flushes the log; the outer Catch also closes it before rethrowing, so the
            ' error file is written out in both cases.
            fileErrori.Close()

        Catch ex As Exception

            fileErrori.Close()
            ' Errors outside a row, such as opening the workbook, the four fixed inserts,
            ' RigaVuota or a MessaggioImport handler, reach the caller after the log is closed.
            Throw ex

        Finally
            ' Runs after success and failure alike, releasing the workbook and the connection
            ' opened at the start.
            If WSheet IsNot Nothing Then WSheet.close()
            DBNET.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Builds a query on Comuni by municipality name, adding the province only when it is
    ''' non-blank, and returns codice_catastale from the first row returned. With no match it
    ''' returns "" instead of throwing, so EseguiImport stores an empty code rather than rejecting
    ''' the row.
    ''' </summary>
    Public Function OttieniCodiceCatastale(ByVal comune As String, ByVal provincia As String) As String


        Dim DtbNazioni As DataTable = Nothing
        Dim Sql As String

        Sql = "  SELECT codice_catastale "
        Sql = Sql & " FROM Comuni "
        Sql = Sql & " WHERE comune=" & DB.fStr(comune)
        If provincia.Trim <> "" Then Sql = Sql & " AND provincia=" & DB.fStr(provincia)


        DB.ExecQry(Sql, DtbNazioni)

        If DtbNazioni.Rows.Count > 0 Then
            Return DtbNazioni.Rows(0).Item("codice_catastale").ToString()
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Scans row 0 left to right for a header that, trimmed, equals nomeColonna ignoring case, then
    ''' reads this row's cell in that column and runs ValidationRules.Validate on the result under
    ''' nomeColonna before returning it. When both Value and Contents of that cell are Nothing it
    ''' keeps scanning for another column with the same header. With no usable column it validates
    ''' and returns "", so an absent column behaves like an empty cell.
    ''' </summary>
    Public Function AggiungiCampoNomeColonna( _
                    ByVal sheet As NExcel.Sheet, _
                    ByVal rigacorrente As Integer, _
                    ByVal nomeColonna As String, _
                    ByVal lstValidation As List(Of ValidationRules) _
                    ) As String

        Dim valoreanagrafica As String

        For colonnIndex As Integer = 0 To sheet.Columns - 1

            ' Only the header side is trimmed: a header " Cognome " matches the name "COGNOME",
            ' but a name passed with surrounding spaces never matches.
            If sheet.getCell(colonnIndex, 0).Contents IsNot Nothing AndAlso sheet.getCell(colonnIndex, 0).Contents.Trim.ToUpper = nomeColonna.ToUpper Then

                ' A cell holding a Date is formatted with the current culture's short date, e.g.
                ' 15/03/2012 under an Italian culture, so the text validated and later given to
                ' DB.fDate or CnDate depends on the culture of the process.
                If sheet.getCell(colonnIndex, rigacorrente).Value IsNot Nothing AndAlso _
                   sheet.getCell(colonnIndex, rigacorrente).Value.GetType Is GetType(Date) Then

                    valoreanagrafica = CDate(sheet.getCell(colonnIndex, rigacorrente).Value).ToShortDateString
                    ValidationRules.Validate(lstValidation, nomeColonna, valoreanagrafica)
                    Return valoreanagrafica

                ElseIf sheet.getCell(colonnIndex, rigacorrente).Contents IsNot Nothing Then

                    ' Any other cell yields its Contents text with surrounding spaces removed.
                    valoreanagrafica = sheet.getCell(colonnIndex, rigacorrente).Contents.Trim
                    ValidationRules.Validate(lstValidation, nomeColonna, valoreanagrafica)
                    Return valoreanagrafica

                End If


            End If
        Next

        ' Reached when no header matches or every matching cell has neither Value nor Contents.
        valoreanagrafica = ""
        ValidationRules.Validate(lstValidation, nomeColonna, valoreanagrafica)
        Return valoreanagrafica

    End Function

End Class
