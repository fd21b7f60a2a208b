' Turns tax declaration headers and their raw accounting detail rows into a pivoted table and a
' property table per declaration, then collects the fiscal codes of a household's members from
' those tables. OttieniDichiarazioniDettagli loads the headers, fetches each header's detail rows,
' and passes the same rows to both normalisers. OttieniComponentiNucleo reads the pivoted tables
' it produced. Both pivots expect detail rows to arrive grouped by Quadro, Modulo and Riga,
' because a new output row starts only when that key differs from the previous row's key.
#Region "Imports"

Imports System.Linq

Imports GenericParsing
Imports System.Data.SqlClient

#End Region ' Imports

Partial Public Class DichiarazioniRedditiAnalitiche

#Region "Costanti"

#End Region ' Costanti

#Region "Metodi"

  ''' <summary>
  ''' Fetches each header's detail rows using four of its fields. One DichiarazioneInfo is added per
  ''' header row, keeping the header order.
  ''' </summary>
  Public Function OttieniDichiarazioniDettagli(ByVal lstCf As List(Of String), ByVal annoRedditi As String) As List(Of DichiarazioneInfo)

    Dim lstRetDic As New List(Of DichiarazioneInfo)

    Dim dt_Dic As DataTable = OttieniDichiarazioni(lstCf, annoRedditi)

    For Each drTestata As DataRow In dt_Dic.Rows

      Dim dtDettagli As DataTable = OttieniDettagliContabili(drTestata("fIDImport").ToString(),
                                                             drTestata("TipoDichiarazione").ToString(),
                                                             drTestata("IdentificativoTelematicoDichiarazione").ToString(),
                                                             drTestata("ProgressivoComunicazione").ToString())

      lstRetDic.Add(New DichiarazioneInfo With {.TestataDichiarazione = drTestata,
                                                .DettagliContabili = OttieniNormalizzazioneDettagliContabili(dtDettagli),
                                                .ElencoImmobili = OttieniNormalizzazioneImmobiliDettagliContabili(dtDettagli, drTestata("TipoDichiarazione").ToString(), drTestata("AnnoImposta").ToString())})
    Next

    Return lstRetDic
  End Function

  Public Function OttieniNormalizzazioneDettagliContabili(ByVal tblDettaglio As DataTable) As DataTable
    Dim dtNormalizzazione As New DataTable


    dtNormalizzazione.Columns.Add("Quadro", GetType(String))
    dtNormalizzazione.Columns.Add("Riga", GetType(String))
    dtNormalizzazione.Columns.Add("Modulo", GetType(Integer))

    ' Adds one column per distinct Colonna value, so the values "1", "4" and "702" give Colonna1,
    ' Colonna4 and Colonna702. A column exists only if some detail row has that value, so readers
    ' must check for it first.
    For Each e As String In (From x In tblDettaglio Select x.Field(Of String)("Colonna")).Distinct
      dtNormalizzazione.Columns.Add("Colonna" & e, GetType(String))
    Next
    Dim dr As DataRow = Nothing
    For i As Integer = 0 To tblDettaglio.Rows.Count - 1
      ' Compares the key "Quadro|Modulo|Riga" with the previous row's key. If rows sharing a key
      ' are not adjacent, the output gets duplicate rows. While the key stays the same, dr is
      ' reused and each Colonna value is written into it, so a repeated Colonna overwrites the
      ' earlier value.
      If i = 0 OrElse tblDettaglio(i)("Quadro").ToString & "|" & tblDettaglio(i)("Modulo").ToString & "|" & tblDettaglio(i)("Riga").ToString <> tblDettaglio(i - 1)("Quadro").ToString & "|" & tblDettaglio(i - 1)("Modulo").ToString & "|" & tblDettaglio(i - 1)("Riga").ToString Then
        dr = dtNormalizzazione.Rows.Add
        dr("Quadro") = tblDettaglio(i)("Quadro").ToString
        dr("Riga") = tblDettaglio(i)("Riga").ToString
        dr("Modulo") = tblDettaglio(i)("Modulo").ToString
      End If

      dr("Colonna" & tblDettaglio(i)("Colonna").ToString) = FormatValue(tblDettaglio(i)("ValoreContabile").ToString, tblDettaglio(i)("TipoDato").ToString)
    Next

    Return dtNormalizzazione
  End Function

  ''' <summary>
  ''' Has no declared return type, so it returns Object. It returns Nothing when the declaration
  ''' type is neither UPF nor 730, or when no rows remain after filtering.
  ''' </summary>
  Public Function OttieniNormalizzazioneImmobiliDettagliContabili(ByVal tblDettaglio As DataTable, ByVal filtroTipoDichiarazione As String, ByVal annoImposta As String)

    ' Keeps the exclusion entries for this declaration type and year. A detail row is dropped when
    ' its Riga appears in the ElencoRighe of any entry kept here.
    Dim righeEscludere = QuadriImmobiliRigheEscludere().Where(Function(y) y.tipoDichiarazione.Equals(filtroTipoDichiarazione) AndAlso y.anno.Equals(annoImposta))

    Dim drs As EnumerableRowCollection(Of DataRow)

    Select Case filtroTipoDichiarazione
      Case "UPF"
        drs = From x In tblDettaglio
              Where righeEscludere.Where(Function(y) y.ElencoRighe.Contains(x("Riga").ToString)).Count = 0

      Case "730"
        drs = From x In tblDettaglio
              Where righeEscludere.Where(Function(y) y.ElencoRighe.Contains(x("Riga").ToString)).Count = 0 _
                    AndAlso (CInt(annoImposta) > 2011 OrElse (CInt(annoImposta) < 2012 AndAlso x("Quadro").ToString.StartsWith("F")))

      Case Else
        Return Nothing

    End Select

    If drs.Count = 0 Then Return Nothing

    Dim dtImmobili As New DataTable

    dtImmobili.Columns.Add("Riga", GetType(String))
    dtImmobili.Columns.Add("Modulo", GetType(Integer))

    For Each qc As QuadroColumn In QuadriImmobiliMapping()
      dtImmobili.Columns.Add(qc.NomeCampo, GetType(String))
    Next

    dtImmobili.Columns.Add("RenditaNonRivalutata", GetType(String))

    Dim dr As DataRow = Nothing
    For i As Integer = 0 To drs.Count - 1
      ' Uses the same grouping rule as the general pivot. Quadro is part of the key but is not
      ' stored in the output, so two quadri with equal Modulo and Riga give separate rows that
      ' look alike.
      If i = 0 OrElse drs(i)("Quadro").ToString & "|" & drs(i)("Modulo").ToString & "|" & drs(i)("Riga").ToString <> drs(i - 1)("Quadro").ToString & "|" & drs(i - 1)("Modulo").ToString & "|" & drs(i - 1)("Riga").ToString Then
        dr = dtImmobili.Rows.Add
        dr("Riga") = drs(i)("Riga").ToString
        dr("Modulo") = drs(i)("Modulo").ToString
      End If

      ' Maps only Colonna values that are integers. OttieniNomeCampoColonna reports through its
      ' return value whether a field is mapped for this year, type and column, and it writes the
      ' field name into nomeCampo. Columns with no mapping are discarded.
      If Fn.isLong(drs(i)("Colonna").ToString, False) Then
        Dim nomeCampo As String = String.Empty
        If OttieniNomeCampoColonna(QuadriImmobiliMapping(), annoImposta, filtroTipoDichiarazione, drs(i)("Colonna").ToString, nomeCampo) Then
          dr(nomeCampo) = FormatValue(drs(i)("ValoreContabile").ToString, drs(i)("TipoDato").ToString)
        End If
      End If
    Next

    ' Fills RenditaNonRivalutata by dividing a numeric RenditaCatastale by
    ' COEFFICIENTE_SCORPORO_RENDITA_RIVALUTATA. The field stays empty when RenditaCatastale is not
    ' a number. This step relies on the mapping supplying a RenditaCatastale column.
    For Each drImmobile In dtImmobili.Rows
      If Fn.isDouble(drImmobile("RenditaCatastale").ToString) Then
        drImmobile("RenditaNonRivalutata") = Fn.cnDouble(drImmobile("RenditaCatastale")) / COEFFICIENTE_SCORPORO_RENDITA_RIVALUTATA
      End If
    Next

    Return dtImmobili
  End Function

  ''' <summary>
  ''' Always adds the declarant's code. Only the years 2012 to 2014 are accepted, and any other year
  ''' throws, aborting the whole call. In those years, types other than 730, UPF and 770 add nothing
  ''' beyond the declarant. The result is deduplicated.
  ''' </summary>
  Public Function OttieniComponentiNucleo(ByVal lstDichiarazioni As List(Of DichiarazioneInfo)) As List(Of String)
    Dim lstRet As New List(Of String)

    For Each d As DichiarazioneInfo In lstDichiarazioni
      lstRet.Add(d.TestataDichiarazione("CodiceFiscaleDichiarante").ToString)
      Select Case d.TestataDichiarazione("AnnoImposta").ToString
        Case "2012", "2013", "2014"
          Select Case d.TestataDichiarazione("TipoDichiarazione")
            Case "730"
              ' Takes the first 16 characters of Colonna4 from quadro PD. Values shorter than 16
              ' characters make Substring throw, and Field throws if the pivot has no Colonna4
              ' column.
              lstRet.AddRange((From x In d.DettagliContabili
                             Where x.Field(Of String)("Quadro") = "PD" AndAlso x.Field(Of String)("Colonna4") <> ""
                             Select x.Field(Of String)("Colonna4").Substring(0, 16)).ToList())

            Case "UPF"
              lstRet.AddRange((From x In d.DettagliContabili
                             Where x.Field(Of String)("Quadro") = "FA" AndAlso x.Field(Of String)("Colonna4") <> ""
                             Select x.Field(Of String)("Colonna4").Substring(0, 16)).ToList())

            Case "770"
              lstRet.AddRange(OttieniUlterioriComponentiModello770(d))
          End Select

        Case Else
          Throw New Exception("Impossibile ottenere il numero dei componenti per l'anno " & d.TestataDichiarazione("AnnoImposta"))
      End Select

    Next

    Return lstRet.Distinct.ToList()
  End Function

  ''' <summary>
  ''' cfSet adds a code only when it is not already listed. cfRigaSet skips a null row and adds the
  ''' code that EstraiCodiceFiscaleAnonimoMMG extracts from the row.
  ''' </summary>
  Private Function OttieniUlterioriComponentiModello770(ByVal dic As DichiarazioneInfo) As List(Of String)

    Dim cfSet = Sub(ele As String, lst As List(Of String))
                  If Not lst.Contains(ele) Then lst.Add(ele)
                End Sub

    Dim cfRigaSet = Sub(drRiga As DataRow, ByRef lst As List(Of String))
                      If drRiga Is Nothing Then Return
                      cfSet.Invoke(EstraiCodiceFiscaleAnonimoMMG(drRiga), lst)
                    End Sub

    Dim lstFiscali As New List(Of String)

    'Il prevenditore è identificabile mediante il quadro DB, riga 1 colonna 702

    Dim drDb As DataRow = (From x In dic.DettagliContabili Where x.Field(Of String)("Quadro") = "DB" And x.Field(Of String)("Riga") = "1").FirstOrDefault()

    If Not drDb Is Nothing Then

      cfRigaSet.Invoke(drDb, lstFiscali)

      If drDb.Table.Columns.Contains("Colonna702") Then

        ' A non-blank Colonna702 is trimmed and cut to its first 16 characters, so a shorter value
        ' throws.
        If drDb("Colonna702").ToString.Trim <> "" Then cfSet.Invoke(drDb("Colonna702").ToString.Trim.Substring(0, 16), lstFiscali)

        ' Reloads and re-pivots the detail rows from the header's four keys, then extracts a code
        ' again from that table's DB row 1. Duplicate codes are avoided by cfSet.
        Dim dt_d As DataTable = OttieniNormalizzazioneDettagliContabili(OttieniDettagliContabili(dic.TestataDichiarazione("fIDImport").ToString(),
                                                                                                 dic.TestataDichiarazione("TipoDichiarazione").ToString(),
                                                                                                 dic.TestataDichiarazione("IdentificativoTelematicoDichiarazione").ToString(),
                                                                                                 dic.TestataDichiarazione("ProgressivoComunicazione").ToString()))

        Dim drDB_prevenditore As DataRow = (From x In dt_d Where x.Field(Of String)("Quadro") = "DB" And x.Field(Of String)("Riga") = "1").FirstOrDefault()

        cfRigaSet.Invoke(drDB_prevenditore, lstFiscali)

      End If

    End If

    Return lstFiscali
  End Function

#End Region ' Metodi

End Class
