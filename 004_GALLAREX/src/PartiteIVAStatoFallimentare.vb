''' <summary>
''' partite iva stato fallimentare
''' </summary>
Public Class PartiteIVAStatoFallimentare

  ''' <summary>
  ''' Outcome codes that ControllaFile returns to its caller.
  ''' </summary>
  Public Enum StatoControllo
    Ok
    Importato
    FileNonImportabile
  End Enum

  ''' <summary>
  ''' Fills the field layout list at construction, so EseguiImport can match header cells against it
  ''' from the first call onward.
  ''' </summary>
  Public Sub New()
    InizializzaTracciati()
  End Sub

  ''' <summary>
  ''' Controlla se il file dello stato fallimentare può essere importato
  ''' </summary>
  Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo
    Try

      Return StatoControllo.Ok


    Catch ex As Exception
      Return StatoControllo.FileNonImportabile
    End Try
  End Function

  ''' <summary>
  ''' Handler signature for progress messages: a text plus the path of the file being imported.
  ''' </summary>
  Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
  ''' <summary>
  ''' Raised by EseguiImport once per sheet row, empty rows included, so a caller can show how far
  ''' the import has got.
  ''' </summary>
  Public Event MessaggioImport As MessaggioImportDelegato

  ''' <summary>
  ''' Verifica che una riga sia vuota
  ''' </summary>
  ''' <param name="foglio">Foglio</param>
  ''' <param name="rigaIndex">Indice della riga</param>
  Public Function RigaVuota(ByVal foglio As NExcel.Sheet, ByVal rigaIndex As Integer) As Boolean
    ' A row counts as empty when the trimmed contents of every column from 0 to Columns-1 is the
    ' empty string; a sheet with no columns gives True.
    For i = 0 To foglio.Columns - 1
      If foglio.getCell(i, rigaIndex).Contents.Trim <> "" Then Return False
    Next
    Return True
  End Function

  ''' <summary>
  ''' Runs the whole import on a new connection inside one transaction. It writes the header record
  ''' first, then one data record per usable sheet row. Any failure rolls everything back, so either
  ''' the header and all its rows are stored or none are. carPrefisso and carPostFisso are passed
  ''' through to FormattaValoreDB for each value.
  ''' </summary>
  Public Sub EseguiImport(ByVal pathFile As String, ByVal carPrefisso As String, carPostFisso As String)

    Dim cn As Common.DbConnection = DB.GetNewConnection
    ' The same transaction c goes to every ProssimoID and ExecQry call, so ID generation and the
    ' inserts share it.
    Dim c As Common.DbTransaction = cn.BeginTransaction
    'creo l'id per il salvataggio su GDT_partite_iva_statofallimentare_import
    Dim pivastimpID = DB.ProssimoID("IDImport", "GDT_partite_iva_statofallimentare_import", cn, c)
    Dim pivastfID As String
    'carico excel
    Dim book As NExcel.Workbook = Nothing

    ' nRiga counts every processed row, skipped ones too. It is put into the error message so a
    ' failing row can be located: r=1 gives nRiga=1.
    Dim nRiga As Integer = 0
    Try
      book = NExcel.Workbook.getWorkbook(pathFile)


      'costruisco sql per scrittura testata
      Dim sql As String
      sql = "  INSERT INTO GDT_partite_iva_statofallimentare_import(IDImport,NomeFile,DataImport) "
      ' DataImport receives only today's date, through ToShortDateString, with no time part.
      sql = sql & " VALUES (" & DB.fNum(pivastimpID) & "," & DB.fStr(System.IO.Path.GetFileName(pathFile)) & "," & _
                                 DB.fDate(Date.Now.ToShortDateString) & ")"
      DB.ExecQry(sql, cn, c)

      ' Only the first sheet is read. Row 0 holds the column headers that AggiungiCampoSeEsiste
      ' matches, so data starts at r=1. With 5 sheet rows, r runs from 1 to 4 and progress reads
      ' "riga 1 di 5" through "riga 4 di 5", because the total includes the header.
      For r As Integer = 1 To book.Sheets(0).Rows - 1


        nRiga = nRiga + 1
        'evento di avanzamento
        RaiseEvent MessaggioImport("Importazione riga " & nRiga.ToString & " di " & book.Sheets(0).Rows, pathFile)


        ' Empty rows are skipped after the progress event, so they still advance nRiga.
        If RigaVuota(book.Sheets(0), r) Then Continue For
        Dim SQLCampi As String = ""
        Dim sqlValori As String = ""
        Dim esisteCampo As Boolean = False
        ' Each layout field is looked up among the header columns. esisteCampo becomes True if at
        ' least one field matched. SQLCampi and sqlValori grow by one comma-led item per match, in
        ' layout order rather than sheet column order.
        For Each c1 As InfoFieldV2 In Tracciato_PartiteIVADati
          esisteCampo = esisteCampo Or AggiungiCampoSeEsiste(book.Sheets(0), r, c1, SQLCampi, sqlValori, carPrefisso, carPostFisso)
        Next

        'scrivo il dato di riga se esistono campi valorizzati
        If esisteCampo Then
          ' An IDDato is drawn only for rows that are actually written, so skipped rows use no ID.
          pivastfID = DB.ProssimoID("IDDato", "GDT_partite_iva_statofallimentare_dati", cn, c)
          'preparo il sql
          sql = "  INSERT INTO GDT_partite_iva_statofallimentare_dati(IDDato                               ,fIDImport                         " & SQLCampi & ") "
          sql = sql & " VALUES                      (" & DB.fNum(pivastfID) & "," & DB.fNum(pivastimpID) & sqlValori & ")"
          DB.ExecQry(sql, cn, c)
        End If

        'fine riga

      Next
      ' Commit happens only after every row has been written.
      c.Commit()

    Catch ex As Exception
      ' The rollback also undoes the header insert. The new exception keeps only the original
      ' message, prefixed with the row, for example "Riga 3:...".
      c.Rollback()
      Throw New Exception("Riga " & nRiga & ":" & ex.Message)
    Finally
      ' The workbook and connection are closed on both success and failure.
      If book IsNot Nothing Then book.close()
      cn.Close()
    End Try

  End Sub

  ''' <summary>
  ''' Cerca un campo nelle colonne e se esiste lo aggiunge nella bozza di SQL campi e nella bozza di valori
  ''' </summary>
  ''' <param name="sheet">il foglio su cui lavorare</param>
  ''' <param name="campoTracciato">il campo di cui cercare il valore</param>
  ''' <param name="sqlCampi">il sql dei campi per l'insert (solo questo campo)</param>
  ''' <param name="sqlValori">il sql di valori da inserire (solo questo campo)</param>
  ''' <returns>true se il campo esiste</returns>
  Public Function AggiungiCampoSeEsiste(ByVal sheet As NExcel.Sheet, ByVal rigacorrente As Integer, ByVal campoTracciato As InfoFieldV2, ByRef sqlCampi As String, ByRef sqlValori As String, Optional ByVal carPrefisso As String = "", Optional ByVal carPostFisso As String = "") As Boolean

    ' Header matching trims both sides and ignores case. A matching column whose cell contents are
    ' Nothing is passed over, and the search goes on to later columns. The first full match
    ' appends its items and returns True; if no column matches, the strings stay unchanged and the
    ' result is False.
    For i = 0 To sheet.Columns - 1
      If sheet.getCell(i, 0).Contents IsNot Nothing AndAlso sheet.getCell(i, 0).Contents.Trim.ToUpper = campoTracciato.Nome.Trim.ToUpper AndAlso sheet.getCell(i, rigacorrente).Contents IsNot Nothing Then
        sqlCampi = sqlCampi & ",[" & campoTracciato.Nome & "]"
        Dim valore As String
        'verifico che il contenuto della cella non sia gia Date, per impostare il valore giusto al metodo FormattaValore DB
        If sheet.getCell(i, rigacorrente).Value.GetType Is GetType(Date) Then
          valore = DirectCast(sheet.getCell(i, rigacorrente).Value, DateTime).ToShortDateString
        Else
          valore = sheet.getCell(i, rigacorrente).Contents.Trim
        End If
        sqlValori = sqlValori & "," & campoTracciato.FormattaValoreDB(valore, False, carPrefisso, carPostFisso)

        Return True
      End If
    Next

    Return False
  End Function

  ''' <summary>
  ''' Builds a SELECT from the given column list. Each non-blank filter adds one condition, and
  ''' blank or whitespace-only filters are ignored. The query runs through DB.ExecQry into a
  ''' DataTable, which is then returned.
  ''' </summary>
  Shared Function Ricerca(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, _
                          ByVal filtroIDDato As String, _
                          ByVal filtroPIVA As String, ByVal filtroCF As String, ByVal filtroDenominazione As String, ByVal filtroIndirizzo As String, ByVal filtroAttivita As String, _
                          Optional ByVal filtroDitteIndividuali As Boolean = False, Optional ByVal filtroEscludiDenominazioneLike As String = "", _
                          Optional ByVal filtroCodiceFiscalePiva As String = "", _
                          Optional ByVal filtroIDImport As String = "", _
                          Optional ByVal filtroCFPIVAInFORMATTATO As String = "")


    'costruzione sql
    Dim sql As String
    Dim dt As New DataTable
    sql = " SELECT " & colonneElenco
    sql = sql & " FROM  GDT_partite_iva_statofallimentare_dati "
    ' "1=1" lets every later filter be appended with a leading AND, whichever filters are present.
    sql = sql & " WHERE 1=1 "
    If filtroIDImport.Trim <> "" Then sql = sql & " AND fIDImport=" & DB.fNum(filtroIDImport)
    If filtroIDDato.Trim <> "" Then sql = sql & " AND IDDato=" & DB.fNum(filtroIDDato)
    If filtroPIVA.Trim <> "" Then sql = sql & " AND [PARTITA-IVA]= " & DB.fStr(filtroPIVA)
    If filtroCF.Trim <> "" Then sql = sql & " AND [C-FISCALE]= " & DB.fStr(filtroCF)
    ' The search text is wrapped in % on both sides, so it matches anywhere inside DENOMINAZIONE;
    ' the same applies to INDIRIZZO and ATTIVITA'.
    If filtroDenominazione.Trim <> "" Then sql = sql & " AND [DENOMINAZIONE] LIKE " & DB.fStr("%" & filtroDenominazione & "%")
    If filtroIndirizzo.Trim <> "" Then sql = sql & " AND [INDIRIZZO] LIKE " & DB.fStr("%" & filtroIndirizzo & "%")
    If filtroAttivita.Trim <> "" Then sql = sql & " AND [ATTIVITA'] LIKE " & DB.fStr("%" & filtroAttivita & "%")
    ' Keeps only rows whose C-FISCALE is exactly 16 characters long.
    If filtroDitteIndividuali Then sql = sql & " AND LEN([C-FISCALE])=16"
    'escludi denominazioni
    If filtroEscludiDenominazioneLike.Trim <> "" Then sql = sql & " AND [DENOMINAZIONE] NOT LIKE " & DB.fStr("%" & filtroEscludiDenominazioneLike & "%")
    ' A single value is checked against both PARTITA-IVA and C-FISCALE.
    If filtroCodiceFiscalePiva.Trim <> "" Then sql = sql & " AND ([PARTITA-IVA]= " & DB.fStr(filtroCodiceFiscalePiva) & " OR [C-FISCALE]= " & DB.fStr(filtroCodiceFiscalePiva) & ")"
    ' The value is placed verbatim inside IN (...), so the caller must pass an already formatted
    ' SQL list such as 'A','B'.
    If filtroCFPIVAInFORMATTATO.Trim <> "" Then sql = sql & " AND ([PARTITA-IVA] IN (" & filtroCFPIVAInFORMATTATO & ") OR [C-FISCALE] IN (" & filtroCFPIVAInFORMATTATO & "))"

    'aggiungo ordinamento
    If colonneOrdinamento.Trim <> "" Then sql = sql & " ORDER BY " & colonneOrdinamento

    'eseguo query
    DB.ExecQry(sql, dt)

    'ritorno valore
    Return dt

  End Function

  ''' <summary>
  ''' Removes the data rows before their header record, as two separate ExecQry calls that do not
  ''' share the transaction EseguiImport uses.
  ''' </summary>
  Shared Sub EliminaFlusso(ByVal IDImport As String)
    DB.ExecQry("DELETE FROM GDT_partite_iva_statofallimentare_dati  WHERE fIDImport=" & DB.fNum(IDImport))
    DB.ExecQry("DELETE FROM GDT_partite_iva_statofallimentare_import WHERE IDImport=" & DB.fNum(IDImport))
  End Sub

  ''' <summary>
  ''' Returns one row per stored import, with DataImport formatted by DB.fDateR and exposed as
  ''' FDataImport.
  ''' </summary>
  Shared Function OttieniRiepilogoFlussi() As DataTable

    Dim dt As New DataTable

    Dim Tab As String = "GDT_partite_iva_statofallimentare_import"
    DB.ExecQry("SELECT IDImport,NomeFile," & DB.fDateR("DataImport") & " AS FDataImport FROM " & Tab, dt)


    Return dt
  End Function


  ''' <summary>
  ''' Field layout for the data table. Its order fixes the column order of each INSERT built in
  ''' EseguiImport.
  ''' </summary>
  Private Tracciato_PartiteIVADati As New List(Of InfoFieldV2)

  Public Sub InizializzaTracciati()

    ' Clearing first prevents duplicate fields if InizializzaTracciati is called again.
    Tracciato_PartiteIVADati.Clear()

    'tracciato di nudo, senza formato e testo legenda
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("PRG", InfoFieldV2.Tipo.Numerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("PRV", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("N-REG-IMP", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("N-REA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("UL-SEDE", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("N-ALBO-AA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("SEZ-REG-IMP", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("NG", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-ISCR-RI", InfoFieldV2.Tipo.Data))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-ISCR-RD", InfoFieldV2.Tipo.Data))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-ISCR-AA", InfoFieldV2.Tipo.Data))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-APER-UL", InfoFieldV2.Tipo.Data))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-CESSAZ", InfoFieldV2.Tipo.Data))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-INI-AT", InfoFieldV2.Tipo.Data))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-CES-AT", InfoFieldV2.Tipo.Data))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-FALLIM", InfoFieldV2.Tipo.Data))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DT-LIQUID", InfoFieldV2.Tipo.Data))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DENOMINAZIONE", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("INDIRIZZO", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("STRAD", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("CAP", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("COMUNE", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("FRAZIONE", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("ALTRE-INDICAZIONI", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("AA-ADD", InfoFieldV2.Tipo.Numerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("IND", InfoFieldV2.Tipo.Numerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("DIP", InfoFieldV2.Tipo.Alfanumerico))
    ' Only C-FISCALE and PARTITA-IVA pass extra constructor settings; every other field uses name
    ' and type alone.
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("C-FISCALE", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, , "0", {11, 16}))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("PARTITA-IVA", InfoFieldV2.Tipo.Alfanumerico, -1, -1, False, , "0", {11, 16}))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("TELEFONO", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("CAPITALE", InfoFieldV2.Tipo.Numerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("ATTIVITA'", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("CODICI-ATTIVITA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("VALUTA-CAPITALE", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("INFORMAZIONE-AGGIORNARA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("STATO-IMPRESA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PartiteIVADati.Add(New InfoFieldV2("IND_PEC", InfoFieldV2.Tipo.Alfanumerico))

  End Sub

End Class
