' Loads building-permit spreadsheets into database tables and queries them back, alongside a few
' small helpers. PermessiCostruire builds two column layouts in its constructor. EseguiImport
' opens a workbook and records one import row. For each non-blank data row it asks
' AggiungiCampoSeEsiste to match every layout field against the header row, then writes one INSERT
' per row, all inside a single transaction. Each permit row carries the import's ID in fIDImport,
' which EliminaFlusso uses to remove an import together with its rows, while Ricerca and
' RicercaCodiceFiscale build filtered SELECTs over the UT table.
Imports System.IO

Imports NExcel
Imports SharedUtils
Imports AccertaTu.Data

Public MustInherit Class ReportRecord
  <DataExporter.Engine.ExportDefinition(-3, "Prog.", True, True)>
  Property ProgressivoVerifica As String
  <DataExporter.Engine.ExportDefinition(-2, "T", False, False)>
  Property CampoTestataDati As String = "D"
  <DataExporter.Engine.ExportDefinition(-1, "Tipo record", False, True)>
  Public Overridable Property TipoRecord As String

  ''' <summary>
  ''' Copies by name: for each public property of source it looks for a destination property with
  ''' the same name and sets it to the source value, so properties that only one side has are
  ''' skipped. Example: copying an object whose TipoRecord is "X" into another ReportRecord sets
  ''' that record's TipoRecord to "X". SetValue throws if a name matches but the destination
  ''' property is read-only or of an incompatible type.
  ''' </summary>
  Public Shared Sub CopiaRecord(source As Object, desta As Object)
    Dim sourcePro = source.GetType.GetProperties
    For Each p In sourcePro
      Dim destaPro = desta.GetType.GetProperties.Where(Function(x) x.Name = p.Name).FirstOrDefault
      If Not destaPro Is Nothing Then
        destaPro.SetValue(desta, p.GetValue(source, Nothing), Nothing)
      End If
    Next
  End Sub

End Class

Public Class IdentificativoCatastale
  Sub New(sez As String, fog As String, num As String, den As String, suba As String)
    Sezione = sez
    Foglio = fog
    Numero = num
    Denominatore = den
    Subalterno = suba
  End Sub
  Property Sezione As String
  Property Foglio As String
  Property Numero As String
  Property Denominatore As String
  ''' <summary>
  ''' Only the getter passes the value through Fn.RimuoviZeroIniziale; the setter stores it
  ''' unchanged in mSubalterno, so the field keeps the text exactly as it was given.
  ''' </summary>
  Public Property Subalterno As String
    Get
      Return Fn.RimuoviZeroIniziale(mSubalterno)
    End Get
    Set(value As String)
      mSubalterno = value
    End Set
  End Property
  Private mSubalterno
End Class

Public Class MascheraAvvio
  Enum Elenco
    RicercaIncrociata = 1
    MascheraAgevolazione = 2
  End Enum

  ''' <summary>
  ''' Starts from WHERE 1=1 so the optional licence clause can be appended with a leading AND; the
  ''' returned table holds every column of maschereavvio.
  ''' </summary>
  Function Cerca() As DataTable
    Dim tabella As DataTable = Nothing
    Dim sql = " SELECT * FROM maschereavvio WHERE 1=1 "
    If Not LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise Then
      ' Without the Enterprise edition, screens flagged GallarexPlus = 1 are hidden. The IS NULL
      ' test keeps unflagged rows, because NULL <> 1 is not true in SQL.
      sql &= " AND (GallarexPlus <> 1 OR GallarexPlus IS NULL)"
    End If
    DB.ExecQry(sql, tabella)
    Return tabella
  End Function
End Class

''' <summary>
''' Imports need an instance, because the layouts live in instance fields filled by the constructor;
''' the query and delete members are Shared and need none.
''' </summary>
Public Class PermessiCostruire



  Enum TipoFile
    PermessiCostruireAsl = 1
    PermessiCostruireUT = 2
  End Enum
  Enum StatoControllo
    Ok = 0
    Importato
    FileNonImportabile
  End Enum

  Public Delegate Sub MessaggioImportDelegato(messaggio As String, pathFile As String)

  ''' <summary>
  ''' Each list is a layout. The Nome of every entry must equal a header in row 0 of the sheet (case
  ''' and surrounding spaces ignored) and also a column of the target table. List order sets the
  ''' column order in the generated INSERT.
  ''' </summary>
  Private Tracciato_PermessiCostruireASL As New List(Of InfoFieldV2)
  Private Tracciato_PermessiCostruireUT As New List(Of InfoFieldV2)

  Sub New()
    InizializzaTracciati()
  End Sub
  Function ControllaFile(ByRef IDImport As String, fileName As String) As StatoControllo
    Try


      Return StatoControllo.Ok


    Catch ex As Exception
      Return StatoControllo.FileNonImportabile

    End Try
  End Function
  ''' <summary>
  ''' Raised once for every sheet row after the header, blank rows included, before the row is
  ''' checked, with text such as "Importazione riga 3 di 10".
  ''' </summary>
  Public Event MessaggioImport As MessaggioImportDelegato

  ''' <summary>
  ''' A row counts as blank when every cell's trimmed content is empty; a sheet with zero columns
  ''' makes every row blank.
  ''' </summary>
  Function RigaVuota(foglio As Sheet, rigaIndex As Integer) As Boolean
    For cn = 0 To foglio.Columns - 1
      If foglio.getCell(cn, rigaIndex).Contents.Trim <> "" Then
        Return False
      End If
    Next
    Return True
  End Function

  ''' <summary>
  ''' The import record and all permit rows share one transaction on a dedicated connection. Any
  ''' exception rolls everything back and is rethrown, and the Finally block closes the workbook and
  ''' the connection either way. carPrefisso and carPostFisso are passed on to each field's
  ''' FormattaValoreDB.
  ''' </summary>
  Sub EseguiImport(pathFile As String, tf As TipoFile, carPrefisso As String, carPostFisso As String)
    Dim conn = DB.GetNewConnection
    Dim Trans = conn.BeginTransaction()
    Dim sqlFlusso As String
    Dim IDImport As String = DB.ProssimoID("IDImport", "ENT_PermessiCostruireImport", conn, Trans)
    Dim wb As Workbook = Nothing
    Try
      wb = Workbook.getWorkbook(pathFile)

      ' insert in import
      sqlFlusso = "  INSERT INTO ENT_PermessiCostruireImport(IDImport,NomeFile                                                   ,DataImport                                                      ,TipoFile) "
      ' The file type written here is what OttieniRiepilogoFlussi later joins to
      ' ENT_PermessiCostruireTipoImport on TipoFile.
      sqlFlusso &= " VALUES (" & DB.fNum(IDImport) & "," & DB.fStr(IO.Path.GetFileName(pathFile)) & "," & DB.fDate(DateTime.Now.ToShortDateString) & "," & DB.fNum(Fn.cnInt(tf)) & ")"
      DB.ExecQry(sqlFlusso, conn, Trans)
      Dim tracciato As List(Of InfoFieldV2) = Nothing
      Dim nomeCampoID As String = String.Empty
      Dim nomeTabella As String = String.Empty

      ' Picks the layout, ID column and target table for the file type; the ASL table name has an
      ' underscore that the UT table name does not.
      If tf = TipoFile.PermessiCostruireAsl Then
        tracciato = Tracciato_PermessiCostruireASL
        nomeCampoID = "IDPermessoAsl"
        nomeTabella = "ENT_PermessiCostruire_ASL"
      ElseIf tf = TipoFile.PermessiCostruireUT Then
        tracciato = Tracciato_PermessiCostruireUT
        nomeCampoID = "IDPermessoUT"
        nomeTabella = "ENT_PermessiCostruireUT"
      End If

      Dim count As Integer = 0
      ' Row 0 is the header read by AggiungiCampoSeEsiste, so data starts at row 1. Example: a
      ' sheet with 5 rows imports rows 1 to 4 and reports them as 1 to 4 "di 5", since the total
      ' shown counts the header.
      For cr = 1 To wb.Sheets(0).Rows - 1
        count += 1


        RaiseEvent MessaggioImport("Importazione riga " & count.ToString & " di " & wb.Sheets(0).Rows, pathFile)
        If Not RigaVuota(wb.Sheets(0), cr) Then

          Dim sqlCampi = ""
          Dim sqlValori = ""

          Dim inseriti As Boolean = False
          For Each f In tracciato
            ' VB's Or evaluates both sides, so every field of the layout is tried and appended
            ' even after one has matched; OrElse would stop appending after the first hit.
            inseriti = inseriti Or AggiungiCampoSeEsiste(wb.Sheets(0), cr, f, sqlCampi, sqlValori, carPrefisso, carPostFisso)
          Next
          ' A non-blank row whose header has none of the layout's columns gets no INSERT, and no
          ' ID is drawn for it.
          If inseriti Then
            Dim idPermessoCostruire As String = DB.ProssimoID(nomeCampoID, nomeTabella, conn, Trans)

            ' sqlCampi and sqlValori each begin with a comma, so they follow the fixed ID and
            ' fIDImport columns directly. Both grow in the same layout order, which keeps names
            ' and values aligned.
            sqlFlusso = "  INSERT INTO " & nomeTabella & "(" & nomeCampoID & "    ,fIDImport                         " & sqlCampi & ") "
            sqlFlusso &= " VALUES                      (" & DB.fNum(idPermessoCostruire) & "," & DB.fNum(IDImport) & sqlValori & ")"
            DB.ExecQry(sqlFlusso, conn, Trans)
          End If
        End If
      Next
      Trans.Commit()
    Catch ex As Exception
      Trans.Rollback()
      Throw ex
    Finally
      If wb IsNot Nothing Then wb.close()
      conn.Close()
    End Try

  End Sub
  ''' <summary>
  ''' Scans the header row for a cell whose trimmed, upper-cased text equals the field's Nome; for
  ''' example, the header " pr_cod_prat " matches PR_COD_PRAT. The first matching column whose data
  ''' cell has Contents appends the bracketed column name and the formatted value, then returns
  ''' True. If that cell's Contents is Nothing, scanning goes on to later columns; False means
  ''' nothing was appended.
  ''' </summary>
  Function AggiungiCampoSeEsiste(sheet As Sheet, rigacorrente As Integer, campoTracciato As InfoFieldV2, ByRef sqlCampi As String, ByRef sqlValori As String, Optional ByVal carPrefisso As String = "", Optional ByVal carPostFisso As String = "") As Boolean
    For cn = 0 To sheet.Columns - 1
      If sheet.getCell(cn, 0).Contents IsNot Nothing Then
        If sheet.getCell(cn, 0).Contents.Trim.ToUpper = campoTracciato.Nome.Trim.ToUpper Then
          If sheet.getCell(cn, rigacorrente).Contents IsNot Nothing Then
            sqlCampi &= ",[" & campoTracciato.Nome & "]"
            sqlValori &= "," & campoTracciato.FormattaValoreDB(sheet.getCell(cn, rigacorrente).Contents.Trim, False, carPrefisso, carPostFisso)
            Return True
          End If
        End If
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' Exact match on CF_PIVA in the UT table; with no declared return type, the table comes back
  ''' typed as Object.
  ''' </summary>
  Public Shared Function RicercaCodiceFiscale(filtroCodFiscale As String, anno As String)
    Dim tabella As DataTable = Nothing
    Dim sql As String = "  SELECT * "
    sql &= " FROM ENT_PermessiCostruireUT "
    sql &= " WHERE  CF_PIVA=" & DB.fStr(filtroCodFiscale)
    DB.ExecQry(sql, tabella)
    Return tabella
  End Function
  ''' <summary>
  ''' Each non-blank filter appends one AND clause to WHERE 1=1, so when every filter is blank the
  ''' whole table is returned. Every filter must be a string rather than Nothing, because Trim is
  ''' called on each. colonneElenco and colonneOrdinamento are inserted into the SQL as given.
  ''' </summary>
  Public Shared Function Ricerca(colonneElenco As String, colonneOrdinamento As String, filtroIDDato As String, filtroCFPIVA As String, filtroDenominazione As String, filtroIndirizzo As String, filtroCodPratica As String, filtroTipoSoggetto As String, filtroSez As String, filtroFoglio As String, filtroNumero As String, filtroSubalterno As String,
  filtroDataInizioDal As String, filtroDataIniziAl As String, filtroDataFineDal As String, filtroDataFineAl As String)
    Dim tabella As New DataTable

    Dim sql As String = " SELECT " & colonneElenco

    sql &= " FROM  ENT_PermessiCostruireUT " & _
           "  WHERE 1=1 "

    If filtroIDDato.Trim <> "" Then
      sql &= " AND IDPermessoUT=" & DB.fNum(filtroIDDato)
    End If
    If filtroCFPIVA.Trim <> "" Then
      sql &= " AND [M1_MAST_CODFIS]= " & DB.fStr(filtroCFPIVA)
    End If
    If filtroDenominazione.Trim <> "" Then
      ' Wrapped in % wildcards, so "ROSSI" matches any NOMINATIVO that contains it.
      sql &= " AND [NOMINATIVO] LIKE " & DB.fStr("%" & filtroDenominazione & "%")
    End If
    If filtroIndirizzo.Trim <> "" Then

      ' Compared against the expression built from DES_VIA, a space literal and NUMERO, so the
      ' filter text can span street and number.
      sql &= " AND " & DB.Concat("DES_VIA", "' '", "[NUMERO]") & " LIKE " & DB.fStr("%" & filtroIndirizzo & "%")

    End If

    If filtroCodPratica.Trim <> "" Then
      sql &= " AND [PR_COD_PRAT] = " & DB.fStr(filtroCodPratica)
    End If

    If filtroTipoSoggetto.Trim <> "" Then
      sql &= " AND [M1_TAB_DES] = " & DB.fStr(filtroTipoSoggetto)
    End If


    If filtroSez.Trim() <> "" Then
      sql &= " AND [M1_COD_SEZ] = " & DB.fStr(filtroSez)
    End If

    If filtroFoglio.Trim <> "" Then
      sql &= " AND [M1_COD_FG] = " & DB.fStr(filtroFoglio)
    End If


    If filtroNumero.Trim <> "" Then
      sql &= " AND [M1_COD_PART] = " & DB.fStr(filtroNumero)
    End If

    If filtroSubalterno.Trim <> "" Then
      sql &= " AND [M1_COD_SUB] = " & DB.fStr(filtroSubalterno)
    End If

    ' Each Dal and Al bound is inclusive and independent: giving only filtroDataInizioDal keeps
    ' every start date on or after it.
    If filtroDataInizioDal.Trim <> "" Then
      sql &= " AND [PR_DAT_INI]>=" & DB.fDateCmp(filtroDataInizioDal)
    End If
    If filtroDataIniziAl.Trim <> "" Then
      sql &= " AND [PR_DAT_INI]<=" & DB.fDateCmp(filtroDataIniziAl)
    End If
    If filtroDataFineDal.Trim <> "" Then
      sql &= " AND [PR_DAT_FIN]>=" & DB.fDateCmp(filtroDataFineDal)
    End If
    If filtroDataFineAl.Trim <> "" Then
      sql &= " AND [PR_DAT_FIN]<=" & DB.fDateCmp(filtroDataFineAl)
    End If

    If colonneOrdinamento.Trim <> "" Then
      sql &= " ORDER BY " & colonneOrdinamento
    End If

    DB.ExecQry(sql, tabella)
    Return tabella
  End Function

  ''' <summary>
  ''' Deletes the rows of both permit tables that point to the import through fIDImport before
  ''' deleting the import row itself, so no permit row is left referring to a removed import.
  ''' </summary>
  Shared Sub EliminaFlusso(IDImport As String)
    DB.ExecQry("DELETE FROM ENT_PermessiCostruireUT WHERE fIDImport=" & DB.fNum(IDImport))
    DB.ExecQry("DELETE FROM ENT_PermessiCostruire_ASL WHERE fIDImport=" & DB.fNum(IDImport))
    DB.ExecQry("DELETE FROM ENT_PermessiCostruireImport WHERE IDImport=" & DB.fNum(IDImport))

  End Sub

  ''' <summary>
  ''' The LEFT JOIN keeps imports whose TipoFile has no row in ENT_PermessiCostruireTipoImport.
  ''' Because TipoFile exists in both tables, colonneElenco must qualify it.
  ''' </summary>
  Shared Function OttieniRiepilogoFlussi(colonneElenco As String) As DataTable

    Dim tabella As New DataTable
    Dim sql As String = "  SELECT  " & colonneElenco

    sql &= " FROM ENT_PermessiCostruireImport "
    sql &= "        LEFT JOIN ENT_PermessiCostruireTipoImport ON ENT_PermessiCostruireImport.TipoFile=ENT_PermessiCostruireTipoImport.TipoFile "
    DB.ExecQry(sql, tabella)
    Return tabella
  End Function

  ''' <summary>
  ''' Layout names serve both as sheet headers to match and as table column names, so renaming an
  ''' entry changes both.
  ''' </summary>
  Sub InizializzaTracciati()
    Tracciato_PermessiCostruireASL.Clear()
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("DATA_ARRIVO", InfoFieldV2.Tipo.DataAmericana))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("PROTOCOLLO_ASL", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("COMUNE_LAVORO", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("INDIRIZZO", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("COMMITTENTE", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("NATURA_OPERA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("DATA_INIZIO", InfoFieldV2.Tipo.DataAmericana))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("DURATA_PRESUNTA", InfoFieldV2.Tipo.Numerico))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("NUMERO_OPERAI", InfoFieldV2.Tipo.Numerico))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("COORDINATORE_SICUREZZA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("NUMERO_IMPRESE", InfoFieldV2.Tipo.Numerico))
    Tracciato_PermessiCostruireASL.Add(New InfoFieldV2("IMPORTO_LAVORI_PRESUNTO", InfoFieldV2.Tipo.Numerico))

    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("PR_COD_PRAT", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("PR_PRAT_NUM1", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("PR_PRAT_NUM2", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("PR_PRAT_NUM3", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("PR_PRAT_DESC", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("PR_DAT_INI", InfoFieldV2.Tipo.DataAmericana))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("PR_DAT_FIN", InfoFieldV2.Tipo.DataAmericana))

    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_MAST_COD", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("GI_COD_TIT", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_TAB_DES", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("NOMINATIVO", InfoFieldV2.Tipo.Alfanumerico))
    ' This is the only entry given extra constructor arguments; it is also the column Ricerca
    ' filters on for filtroCFPIVA.
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_MAST_CODFIS", InfoFieldV2.Tipo.Alfanumerico, , , , , "0", New Integer() {11, 16}))

    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_COD_OBJ", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_COD_CLA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("DES_VIA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("NUMERO", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("BIS", InfoFieldV2.Tipo.Alfanumerico))

    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("SCALA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("PIANO", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("INTERNO", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_TIPO_CAT", InfoFieldV2.Tipo.Alfanumerico))

    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_COD_SEZ", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_COD_FG", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_COD_PART", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_COD_BARRA", InfoFieldV2.Tipo.Alfanumerico))
    Tracciato_PermessiCostruireUT.Add(New InfoFieldV2("M1_COD_SUB", InfoFieldV2.Tipo.Alfanumerico))

  End Sub
End Class
