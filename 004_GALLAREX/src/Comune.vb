' Looks up Italian municipalities and provinces through the shared Dichiarazioni.DB helper. Each
' call builds its SQL from its arguments, fills a fresh DataTable and keeps no state between
' calls, so the methods can be used in any order.
Imports System.Data

Public Class Comune
    Public Function Ricerca(ByVal filtroNomeLike As String, ByVal siglaProvincia As String)
        Dim dt As New DataTable
        ' Each filter gets % on both sides, so a fragment such as "mil" matches any name
        ' containing it anywhere; results come back sorted by name.
        Dichiarazioni.DB.ExecQry("SELECT codice_istat,comune,provincia,cap FROM comuni " & _
                  "WHERE comune LIKE " & DB.fStr("%" & filtroNomeLike & "%") & _
                    " AND provincia LIKE " & DB.fStr("%" & siglaProvincia & "%") & " ORDER BY comune",
                  dt)
        Return dt
    End Function

    Public Function ListaProvince() As DataTable
        Dim dt As New DataTable
        ' The first SELECT yields one blank row per province, but UNION removes duplicates, so
        ' only one blank entry remains, and it sorts ahead of the named provinces.
        Dichiarazioni.DB.ExecQry("SELECT '' AS sigla,'' AS provincia FROM province UNION SELECT sigla,provincia FROM province ORDER BY provincia", dt)
        Return dt
    End Function

    Public Function OttieniNomeDaIstat(ByVal istat As String) As String
        Dim dt As New DataTable
        Dichiarazioni.DB.ExecQry("SELECT comune FROM comuni WHERE codice_istat=" & DB.fStr(istat), dt)
        ' When several rows share the code, only the first returned counts; no match gives
        ' String.Empty rather than Nothing.
        If dt.Rows.Count > 0 Then
            Return dt.Rows(0).Item(0).ToString
        Else
            Return String.Empty
        End If
    End Function

    Public Function OttieniNomeDaCatastale(ByVal catastale As String) As String
        Dim dt As New DataTable
        Dichiarazioni.DB.ExecQry("SELECT comune FROM comuni WHERE codice_catastale=" & DB.fStr(catastale), dt)
        ' Same rule as the ISTAT lookup: first matching row wins, otherwise String.Empty.
        If dt.Rows.Count > 0 Then
            Return dt.Rows(0).Item(0).ToString
        Else
            Return String.Empty
        End If
    End Function
End Class
