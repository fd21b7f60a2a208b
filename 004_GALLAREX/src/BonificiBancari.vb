''' <summary>
''' Imports fixed-width bank-transfer files into the bonificibancariimport and bonificibancari
''' tables, and queries them back. Each line is cut into fields by three layouts held as InfoFieldV1
''' arrays: the first line is the header, the last line is the trailer, and every line between is a
''' transfer detail. CaricaFile must run first, because it sets NomeFile and NumeroRighe and checks
''' whether the header already exists. ImportaDati then rereads the file, picks the detail layout
''' from the header year, and writes one row per line under a fresh flow ID; if any statement fails,
''' it deletes that flow. The shared functions only read the stored data.
''' </summary>
Public Class BonificiBancari
  ''' <summary>
  ''' Zero-based offset of DataFornitura in the header; its first four characters, the year, are
  ''' read from here to choose the detail layout.
  ''' </summary>
  Const ANNO_TRACCIATO_CAR_INIZIO = 14


  ''' <summary>
  ''' Field layouts for header, detail and trailer lines. InizioCampo is passed straight to
  ''' String.Substring, so it is a zero-based offset: 1 skips the line's first character.
  ''' </summary>
  Dim VettTestata() As InfoFieldV1
  Dim VettDett() As InfoFieldV1
  Dim VettCoda() As InfoFieldV1


  ''' <summary>
  ''' Selects which detail layout InizializzaVettoreImport builds; InformazioniComuni builds only
  ''' the header and trailer layouts.
  ''' </summary>
  Public Enum TipoTracciato
    InformazioniComuni
    Fino2012
    Da2013
  End Enum

  ''' <summary>
  ''' Set by CaricaFile and reread by ImportaDati, so CaricaFile must be called first.
  ''' </summary>
  Property NomeFile As String = ""
  ''' <summary>
  ''' Total line count, used by ImportaDati to tell the trailer, at index NumeroRighe - 1, apart
  ''' from detail lines.
  ''' </summary>
  Property NumeroRighe As Integer
  ''' <summary>
  ''' Set by CaricaFile: True when a header row with the same header fields already exists, with its
  ''' IDImport stored in IDFlussoImportato.
  ''' </summary>
  Property FlussoImportato As Boolean
  Property IDFlussoImportato As String

  ''' <summary>
  ''' Only the header and trailer layouts are built here; the detail layout waits until ImportaDati
  ''' reads the header.
  ''' </summary>
  Public Sub New()
    Call InizializzaVettoreImport()
  End Sub

  ''' <summary>
  ''' Rebuilds the layouts on each call. Header fields sit end to end at offsets 1, 10 and 14, with
  ''' lengths 9, 4 and 8, so a header line needs at least 22 characters.
  ''' </summary>
  Public Sub InizializzaVettoreImport(Optional ByVal tipoTracc As TipoTracciato = TipoTracciato.InformazioniComuni)
    ReDim VettTestata(2)
    VettTestata(0) = New InfoFieldV1
    With VettTestata(0)
      .Nome = "IdentificativoFornitura"
      .TipoDato = InfoFieldV1.Tipo.Alfanumerico
      .InizioCampo = 1
      .Lunghezza = 9
    End With
    VettTestata(1) = New InfoFieldV1
    With VettTestata(1)
      .Nome = "ProgressivoFornitura"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 10
      .Lunghezza = 4
    End With
    VettTestata(2) = New InfoFieldV1
    With VettTestata(2)
      .Nome = "DataFornitura"
      .TipoDato = InfoFieldV1.Tipo.DataAAAAMMGG
      .InizioCampo = ANNO_TRACCIATO_CAR_INIZIO
      .Lunghezza = 8
    End With

    ' VettDett is replaced only when a detail layout is requested; otherwise any earlier detail
    ' layout stays.
    If Not tipoTracc = TipoTracciato.InformazioniComuni Then
      Select Case tipoTracc
        Case TipoTracciato.Fino2012

          ' Fields run end to end from offset 2 to 126, so a detail line shorter than 126
          ' characters makes Substring throw during import.
          ReDim VettDett(13)
          VettDett(0) = New InfoFieldV1
          With VettDett(0)
            .Nome = "AnnoRiferimento"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 2
            .Lunghezza = 4
          End With
          VettDett(1) = New InfoFieldV1
          With VettDett(1)
            .Nome = "CodiceCatastaleBenificiario"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 6
            .Lunghezza = 4
          End With
          VettDett(2) = New InfoFieldV1
          With VettDett(2)
            .Nome = "CodiceFiscaleBeneficiario"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 10
            .Lunghezza = 16
          End With
          VettDett(3) = New InfoFieldV1
          With VettDett(3)
            .Nome = "EsitoValidazione"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 26
            .Lunghezza = 1
          End With
          VettDett(4) = New InfoFieldV1
          With VettDett(4)
            .Nome = "ABIBanca"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 27
            .Lunghezza = 5
          End With
          VettDett(5) = New InfoFieldV1
          With VettDett(5)
            .Nome = "CABBanca"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 32
            .Lunghezza = 5
          End With
          VettDett(6) = New InfoFieldV1
          With VettDett(6)
            .Nome = "NumeroBonifico"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 37
            .Lunghezza = 20
          End With
          VettDett(7) = New InfoFieldV1
          With VettDett(7)
            .Nome = "DataBonifico"
            .TipoDato = InfoFieldV1.Tipo.DataGG_MM_AAAA
            .InizioCampo = 57
            .Lunghezza = 10
          End With
          VettDett(8) = New InfoFieldV1
          With VettDett(8)
            .Nome = "NumeroSoggettiOrdinanti"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 67
            .Lunghezza = 7
          End With
          VettDett(9) = New InfoFieldV1
          With VettDett(9)
            .Nome = "CodiceFiscaleOrdinante"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 74
            .Lunghezza = 16
          End With
          VettDett(10) = New InfoFieldV1
          With VettDett(10)
            .Nome = "CodiceFiscaleAmministratore"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 90
            .Lunghezza = 16
          End With
          VettDett(11) = New InfoFieldV1
          With VettDett(11)
            .Nome = "Valuta"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 106
            .Lunghezza = 1
          End With
          VettDett(12) = New InfoFieldV1
          With VettDett(12)
            .Nome = "ImportoBonifico"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 107
            .Lunghezza = 15
          End With
          VettDett(13) = New InfoFieldV1
          With VettDett(13)
            .Nome = "NormativaRiferimento"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 122
            .Lunghezza = 4
          End With

        Case TipoTracciato.Da2013

          ' Same fields as Fino2012 except NumeroBonifico, which is 35 characters instead of 20.
          ' This shifts every later field by 15: DataBonifico moves from 57 to 72, and the line
          ' must reach 141 characters.
          ReDim VettDett(13)
          VettDett(0) = New InfoFieldV1
          With VettDett(0)
            .Nome = "AnnoRiferimento"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 2
            .Lunghezza = 4
          End With
          VettDett(1) = New InfoFieldV1
          With VettDett(1)
            .Nome = "CodiceCatastaleBenificiario"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 6
            .Lunghezza = 4
          End With
          VettDett(2) = New InfoFieldV1
          With VettDett(2)
            .Nome = "CodiceFiscaleBeneficiario"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 10
            .Lunghezza = 16
          End With
          VettDett(3) = New InfoFieldV1
          With VettDett(3)
            .Nome = "EsitoValidazione"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 26
            .Lunghezza = 1
          End With
          VettDett(4) = New InfoFieldV1
          With VettDett(4)
            .Nome = "ABIBanca"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 27
            .Lunghezza = 5
          End With
          VettDett(5) = New InfoFieldV1
          With VettDett(5)
            .Nome = "CABBanca"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 32
            .Lunghezza = 5
          End With
          VettDett(6) = New InfoFieldV1
          With VettDett(6)
            .Nome = "NumeroBonifico"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 37
            .Lunghezza = 35
          End With
          VettDett(7) = New InfoFieldV1
          With VettDett(7)
            .Nome = "DataBonifico"
            .TipoDato = InfoFieldV1.Tipo.DataGG_MM_AAAA
            .InizioCampo = 72
            .Lunghezza = 10
          End With
          VettDett(8) = New InfoFieldV1
          With VettDett(8)
            .Nome = "NumeroSoggettiOrdinanti"
            .TipoDato = InfoFieldV1.Tipo.Numerico
            .InizioCampo = 82
            .Lunghezza = 7
          End With
          VettDett(9) = New InfoFieldV1
          With VettDett(9)
            .Nome = "CodiceFiscaleOrdinante"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 89
            .Lunghezza = 16
          End With
          VettDett(10) = New InfoFieldV1
          With VettDett(10)
            .Nome = "CodiceFiscaleAmministratore"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 105
            .Lunghezza = 16
          End With
          VettDett(11) = New InfoFieldV1
          With VettDett(11)
            .Nome = "Valuta"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 121
            .Lunghezza = 1
          End With
          VettDett(12) = New InfoFieldV1
          With VettDett(12)
            .Nome = "ImportoBonifico"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 122
            .Lunghezza = 15
          End With
          VettDett(13) = New InfoFieldV1
          With VettDett(13)
            .Nome = "NormativaRiferimento"
            .TipoDato = InfoFieldV1.Tipo.Alfanumerico
            .InizioCampo = 137
            .Lunghezza = 4
          End With
      End Select
    End If

    ' The trailer has a single field, the record total, 9 characters at offset 22.
    ReDim VettCoda(0)
    VettCoda(0) = New InfoFieldV1
    With VettCoda(0)
      .Nome = "TotaleRecord"
      .TipoDato = InfoFieldV1.Tipo.Numerico
      .InizioCampo = 22
      .Lunghezza = 9
    End With


  End Sub


  ''' <summary>
  ''' Counts lines, keeps the first as the header, and checks whether that header was already
  ''' imported. It returns True whenever it finishes; an empty file leaves the header empty, so the
  ''' Substring below throws.
  ''' </summary>
  Public Function CaricaFile(fileName As String) As Boolean

    Dim sr As New System.IO.StreamReader(fileName)

    Dim testata As String = String.Empty
    NumeroRighe = 0

    While Not sr.EndOfStream
      ' Only the first line is kept; the rest are read just to be counted.
      If NumeroRighe = 0 Then testata = sr.ReadLine Else sr.ReadLine()
      NumeroRighe += 1
    End While
    sr.Close()

    Me.NomeFile = fileName
    'verifica se il flusso è già stato importato
    Dim where = ""
    ' Builds one equality per header field, formatting values with flagConfronto True so the date
    ' goes through DB.fDateCmp. Three fields give " AND IdentificativoFornitura=... AND
    ' ProgressivoFornitura=... AND DataFornitura=...".
    For i = 0 To VettTestata.Length - 1
      where = where & " AND " & VettTestata(i).Nome & "=" & FormattaCampo(testata.Substring(VettTestata(i).InizioCampo, VettTestata(i).Lunghezza), VettTestata(i).TipoDato, True)
    Next

    Dim dt As New DataTable
    DB.ExecQry("SELECT IDImport FROM bonificibancariimport WHERE  1=1 " & where, dt)

    ' If several header rows match, only the first IDImport is kept.
    If dt.Rows.Count > 0 Then
      FlussoImportato = True
      IDFlussoImportato = dt.Rows(0).Item("IDImport").ToString

    Else
      FlussoImportato = False
      IDFlussoImportato = ""
    End If

    Return True
  End Function

  ''' <summary>
  ''' Rereads NomeFile line by line, with n counting the lines already handled. Each statement goes
  ''' through EseguiImport, so a failure removes the whole flow.
  ''' </summary>
  Public Sub ImportaDati()

    Dim sr As New System.IO.StreamReader(NomeFile)
    Try
    Dim n As Integer = 0
    Dim campiDett As String
    Dim valoriDett As String
    Dim insertQry As String
    ' One ID serves the whole flow; it is taken before reading so the header, detail and trailer
    ' statements all carry it.
    Dim idFlusso As String = DB.ProssimoID("IDImport", "bonificibancariimport")
    While Not sr.EndOfStream

      Dim riga = sr.ReadLine()

      ' The header test comes before the trailer test, so a one-line file is treated only as a
      ' header and no trailer update runs.
      If n = 0 Then
        ' The four characters at the year offset are converted with Fn.cnInt and cast to
        ' TipoTracciato. The detail layout is built here, before any detail line is read.
        Dim tipoFlusso = riga.Substring(ANNO_TRACCIATO_CAR_INIZIO, 4)
        InizializzaVettoreImport(CType(Fn.cnInt(tipoFlusso), TipoTracciato))

        campiDett = "IDImport,"
        valoriDett = idFlusso & ","
        For i = 0 To VettTestata.Length - 1
          campiDett = campiDett & VettTestata(i).Nome & ","
          valoriDett = valoriDett & FormattaCampo(riga.Substring(VettTestata(i).InizioCampo, VettTestata(i).Lunghezza), VettTestata(i).TipoDato, False) & ","
        Next
        ' Drops the trailing comma left by the loop; the next line does the same for valoriDett.
        campiDett = campiDett.Remove(campiDett.Length - 1, 1)
        valoriDett = valoriDett.Remove(valoriDett.Length - 1, 1)
        insertQry = "INSERT INTO bonificibancariimport(" & campiDett & ") VALUES (" & valoriDett & ")"
        EseguiImport(insertQry, idFlusso)
      ElseIf n = NumeroRighe - 1 Then
        campiDett = ""
        valoriDett = ""
        For i = 0 To VettCoda.Length - 1
          campiDett = campiDett & VettCoda(i).Nome & "=" & FormattaCampo(riga.Substring(VettCoda(i).InizioCampo, VettCoda(i).Lunghezza), VettCoda(i).TipoDato, False) & ","
        Next
        campiDett = campiDett.Remove(campiDett.Length - 1, 1)

        insertQry = "UPDATE bonificibancariimport SET " & campiDett & " WHERE IDImport=" & DB.fNum(idFlusso)
        EseguiImport(insertQry, idFlusso)
      Else

        campiDett = "IDBonificoBancario,fIDImport,"
        ' Each detail row asks DB.ProssimoID for its own ID and links to the header through
        ' fIDImport.
        valoriDett = DB.fNum(DB.ProssimoID("IDBonificoBancario", "bonificibancari")) & "," & DB.fNum(idFlusso) & ","
        For i = 0 To VettDett.Length - 1
          campiDett = campiDett & VettDett(i).Nome & ","
          valoriDett = valoriDett & FormattaCampo(riga.Substring(VettDett(i).InizioCampo, VettDett(i).Lunghezza), VettDett(i).TipoDato, False) & ","
        Next
        campiDett = campiDett.Remove(campiDett.Length - 1, 1)
        valoriDett = valoriDett.Remove(valoriDett.Length - 1, 1)
        insertQry = "INSERT INTO bonificibancari(" & campiDett & ") VALUES (" & valoriDett & ")"
        EseguiImport(insertQry, idFlusso)
      End If

      n += 1

      ' Raised after each line with the number of lines done: 1 after the header and NumeroRighe
      ' after the trailer.
      RaiseEvent NumeroRigaCambiato(n, NomeFile)
    End While
    Finally
      sr.Close()
    End Try
  End Sub

  ''' <summary>
  ''' When a statement fails, deletes every row of this flow already written and rethrows. The
  ''' caller sees the original error and no partial flow remains.
  ''' </summary>
  Private Sub EseguiImport(ByVal qry As String, ByVal idFlusso As String)
    Try
      DB.ExecQry(qry)
    Catch
      EliminaFlusso(idFlusso)
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Turns a raw fixed-width slice into an SQL literal according to its type; the return type is
  ''' not declared, so callers get Object.
  ''' </summary>
  Public Function FormattaCampo(ByVal val As String, tipo As InfoFieldV1.Tipo, flagConfronto As Boolean)

    Select Case tipo
      Case InfoFieldV1.Tipo.Alfanumerico
        Return DB.fStr(val.Trim)

      Case InfoFieldV1.Tipo.Numerico
        ' Strips leading zeros but keeps one character: "00042" becomes "42" and "0000" becomes
        ' "0".
        While val(0) = "0" And val.Length > 1
          val = val.Substring(1)
        End While

        Return DB.fNum(val)

      Case InfoFieldV1.Tipo.DataGG_MM_AAAA
        ' This date form is trimmed and passed to DB.fDate without the Date.Parse check that the
        ' compact forms get.
        Return DB.fDate(val.Trim)

      Case InfoFieldV1.Tipo.DataGGMMAAAA, InfoFieldV1.Tipo.DataAAAAMMGG
        Try

          ' A blank date yields the literal NULL instead of a quoted value.
          If val.Trim = "" Then
            Return "NULL"

          Else
            ' Both compact forms are rewritten as dd/MM/yyyy: AAAAMMGG "20130415" and GGMMAAAA
            ' "15042013" both become "15/04/2013".
            If tipo = InfoFieldV1.Tipo.DataAAAAMMGG Then
              val = val.Substring(6, 2) & "/" & val.Substring(4, 2) & "/" & val.Substring(0, 4)
            ElseIf tipo = InfoFieldV1.Tipo.DataGGMMAAAA Then
              val = val.Substring(0, 2) & "/" & val.Substring(2, 2) & "/" & val.Substring(4, 4)
            End If

            Try
              ' Only validates: the parsed value is discarded and an unparsable date becomes NULL.
              ' Date.Parse follows the current culture.
              Date.Parse(val)

            Catch ex As Exception
              Return "NULL"
            End Try

            ' Comparison mode, used by the duplicate check in CaricaFile, formats through
            ' DB.fDateCmp; inserts use DB.fDate.
            If flagConfronto Then
              Return DB.fDateCmp(val)
            Else
              Return DB.fDate(val)
            End If
          End If

        Catch ex As Exception
          ' Catches errors from the slicing above, such as a value shorter than eight characters,
          ' and yields NULL.
          Return "NULL"
        End Try

      Case Else
        Throw New NotImplementedException
    End Select

  End Function


  ''' <summary>
  ''' Signature of the progress event that ImportaDati raises after each line, carrying the line
  ''' count and the file path.
  ''' </summary>
  Public Delegate Sub NumeroRigaCambiatoDelegato(ByVal numriga As Integer, ByVal path As String)

  Public Event NumeroRigaCambiato As NumeroRigaCambiatoDelegato

  ''' <summary>
  ''' Detail rows are deleted before their header row, so no detail row is left pointing at a
  ''' removed header. EseguiImport also calls this after a failed statement.
  ''' </summary>
  Public Shared Sub EliminaFlusso(idFlusso As String)
    DB.ExecQry("DELETE FROM bonificibancari WHERE fIDImport=" & DB.fNum(idFlusso))
    DB.ExecQry("DELETE FROM bonificibancariimport WHERE IDImport=" & DB.fNum(idFlusso))
  End Sub

  ''' <summary>
  ''' Returns every header row, one per imported flow.
  ''' </summary>
  Public Shared Function OttieniRiepilogoFlussi() As DataTable
    Dim dt As New DataTable
    Dim err = DB.ExecQry("SELECT * FROM  bonificibancariimport ", dt)
    Return dt
  End Function


  ''' <summary>
  ''' Each empty filter is skipped. Text filters match anywhere in the code through LIKE '%...%',
  ''' and colonneElenco is inserted unchanged as the select list.
  ''' </summary>
  Shared Function Ricerca(ByVal colonneElenco As String, ByVal codfiscBenef As String, ByVal codFiscaleOrdinante As String, ByVal anno As String, ByVal codFiscAmministatore As String, ByVal importoDA As String, ByVal importoA As String) As DataTable

    Dim dt As New DataTable
    Dim sql As String

    ' Table names are resolved through Sincronizzazione.MappaTabella. The LEFT JOIN keeps
    ' transfers whose catastal code has no match in comuni.
    Dim tabBonifici = Sincronizzazione.MappaTabella("bonificibancari", Sincronizzazione.BancaDati.BonificiBancari)
    Dim tabComuni = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.BonificiBancari)

    sql = " SELECT " & colonneElenco & " FROM " & tabBonifici & _
    "     LEFT JOIN " & tabComuni & " ON " & tabBonifici & ".CodiceCatastaleBenificiario=" & tabComuni & ".codice_catastale " & _
    " WHERE 1=1 "

    If codfiscBenef <> "" Then sql += " AND " & tabBonifici & ".CodiceFiscaleBeneficiario LIKE " & DB.fStr("%" & codfiscBenef & "%")
    If codFiscaleOrdinante <> "" Then sql += " AND " & tabBonifici & ".CodiceFiscaleOrdinante LIKE " & DB.fStr("%" & codFiscaleOrdinante & "%")
    If anno <> "" Then sql += " AND " & tabBonifici & ".AnnoRiferimento = " & DB.fNum(anno)
    If codFiscAmministatore <> "" Then sql += " AND " & tabBonifici & ".CodiceFiscaleAmministratore  LIKE " & DB.fStr("%" & codFiscAmministatore & "%")

    ' Both bounds compare ImportoBonifico divided by 100, so importoDA "50" keeps stored amounts
    ' of 5000 and up.
    If importoDA <> "" Then sql += " AND (" & tabBonifici & ".ImportoBonifico/100) >= " & DB.fNum(importoDA)
    If importoA.Trim <> "" Then sql += " AND (" & tabBonifici & ".ImportoBonifico/100) <= " & DB.fNum(importoA)

    ' Sorts by newest reference year first, then by beneficiary code.
    sql += " ORDER BY " & tabBonifici & ".AnnoRiferimento " & "DESC,CodiceFiscaleBeneficiario"

    Dim a = DB.ExecQry(sql, dt)
    Return dt
  End Function


  ''' <summary>
  ''' Returns the display columns for transfers involving one fiscal code; dtBonifici starts as
  ''' Nothing and is handed to DB.ExecQry to fill.
  ''' </summary>
  Shared Function RicercaCodiceFiscale(ByVal filtroCodFiscale As String, ByVal anno As String)
    Dim dtBonifici As DataTable = Nothing
    Dim err As String
    Dim sql As String

    Dim tabBonifici = Sincronizzazione.MappaTabella("bonificibancari", Sincronizzazione.BancaDati.BonificiBancari)
    Dim tabComuni = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.BonificiBancari)

    ' Importo is divided by 100 only when Valuta is 'E', so 12345 becomes 123.45; other currencies
    ' show the stored value. T is an empty column.
    sql = "  SELECT '' as T, AnnoRiferimento as [Anno/data]," & _
    "CodiceFiscaleBeneficiario as [Codice beneficiario]," & _
    DB.IIf("Valuta='E'", DB.fImpR("ImportoBonifico / 100"), "ImportoBonifico") & " AS Importo," & _
    "CodiceFiscaleOrdinante as [Cod Fisc Ordinante]," & _
    "CodiceFiscaleAmministratore as [Cod Fisc Amministratore]," & _
    "EsitoValidazione as [Esito], NumeroBonifico as [Numero bonifico], " & DB.fDateR("DataBonifico") & _
    " as [Data bonifico],Comune,Provincia,ABIBanca,CABBanca,NumeroSoggettiOrdinanti as [Num sogg ordinanti]," & _
    "Valuta,NormativaRiferimento as [Normativa rif]"
    sql += " FROM  " & tabBonifici & _
    "     LEFT JOIN " & tabComuni & " ON " & tabBonifici & ".CodiceCatastaleBenificiario=" & tabComuni & ".codice_catastale "
    ' A row matches when the code equals the beneficiary, the payer or the administrator exactly,
    ' and the year when one is given.
    sql += " WHERE ([CodiceFiscaleBeneficiario] =" & DB.fStr(filtroCodFiscale)
    sql += "    OR [CodiceFiscaleOrdinante]=" & DB.fStr(filtroCodFiscale)
    sql += "    OR [CodiceFiscaleAmministratore]=" & DB.fStr(filtroCodFiscale) & ")"
    If anno <> "" Then sql += " AND " & tabBonifici & ".AnnoRiferimento = " & DB.fNum(anno)

    err = DB.ExecQry(sql, dtBonifici)
    Return dtBonifici
  End Function

  ''' <summary>
  ''' A blank idbonifico adds no filter, so every transfer is returned; otherwise only rows with
  ''' that IDBonificoBancario come back.
  ''' </summary>
  Shared Function OttieniDettaglio(ByVal idbonifico As String)
    Dim dt As New DataTable
    Dim sql As String

    Dim tabBonifici = Sincronizzazione.MappaTabella("bonificibancari", Sincronizzazione.BancaDati.BonificiBancari)
    Dim tabComuni = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.BonificiBancari)

    ' Importo follows the same rule as in RicercaCodiceFiscale: it is divided by 100 only when
    ' Valuta is 'E'.
    sql = " SELECT " & _
    " IDBonificoBancario,AnnoRiferimento,comune,provincia," & _
    "CodiceFiscaleBeneficiario,EsitoValidazione,ABIBanca,CABBanca," & _
    "NumeroBonifico,DataBonifico,NumeroSoggettiOrdinanti,CodiceFiscaleOrdinante,CodiceFiscaleAmministratore,Valuta," & DB.IIf("Valuta='E'", DB.fImpR("ImportoBonifico / 100"), "ImportoBonifico") & " AS Importo," & _
    "NormativaRiferimento " & _
     " FROM  " & tabBonifici & _
    "     LEFT JOIN " & tabComuni & " ON " & tabBonifici & ".CodiceCatastaleBenificiario=" & tabComuni & ".codice_catastale " & _
    "  WHERE 1=1 "

    If idbonifico.Trim <> "" Then sql += " AND IDBonificoBancario=" & DB.fNum(idbonifico)

    Dim err = DB.ExecQry(sql, dt)
    Return dt
  End Function

End Class
