''' <summary>
''' Each function runs one query through the shared Dichiarazioni.DB connection and returns a new
''' DataTable (or a single description), mostly for filling lookup lists.
''' </summary>
Public Class Tipologiche
    Public Shared Function QualitaTerreni() As DataTable
        Dim dt_qualitaTerreni As New DataTable
        Dichiarazioni.DB.ExecQry("SELECT * FROM TipQualitaTerreni", dt_qualitaTerreni, Nothing, Nothing)
        Return dt_qualitaTerreni
    End Function

    ''' <summary>
    ''' Only the rows whose Tipologia is 'T' are returned.
    ''' </summary>
    Public Shared Function TipologieTerreni() As DataTable
        Dim dt_tipoTerreni As New DataTable
        Dichiarazioni.DB.ExecQry("SELECT * FROM TipTipologieTerreni WHERE Tipologia='T'", dt_tipoTerreni, Nothing, Nothing)
        Return dt_tipoTerreni
    End Function

    Public Shared Function EsitoNota() As DataTable
        Dim dt As New DataTable
        Dichiarazioni.DB.ExecQry("SELECT * FROM TipEsitoNota", dt, Nothing, Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' Gathers years from three sources: the last four characters of the start and end dates in
    ''' DatiGenerali, and the declaration year in DichiarazioniUtente. UNION removes duplicates
    ''' across them, and the result is sorted. This relies on the stored dates ending with a
    ''' four-character year.
    ''' </summary>
    Public Shared Function AnniFlussi() As DataTable
        Dim dt_anniFlussi As New DataTable
        Dim qry As String = "   SELECT DISTINCT RIGHT(DataIniziale,4) AS Anno FROM DatiGenerali "
        qry &= "        UNION "
        qry &= "  SELECT DISTINCT RIGHT(DataFinale,4) AS Anno FROM DatiGenerali "
        qry &= "        UNION "
        qry &= "  SELECT DISTINCT AnnoDichiarazione AS Anno FROM DichiarazioniUtente "
        qry &= "  ORDER BY Anno"
        Dichiarazioni.DB.ExecQry(qry, dt_anniFlussi, Nothing, Nothing)
        Return dt_anniFlussi
    End Function

    Public Shared Function CategorieFabbricati() As DataTable
        Dim dt_catFabbricati As New DataTable
        Dichiarazioni.DB.ExecQry("SELECT * FROM TipCategorieFabbricati ORDER BY Descrizione", dt_catFabbricati, Nothing, Nothing)
        Return dt_catFabbricati
    End Function

    ''' <summary>
    ''' Returns the first column of the first matching row, or "" when no toponym has that ID.
    ''' </summary>
    Public Shared Function ToponimoDescrizione(ByVal codi As String) As String
        Dim dt As New DataTable
        Dichiarazioni.DB.ExecQry("SELECT Descrizione FROM TipToponimiFabbricati WHERE ID=" & Dichiarazioni.DB.fStr(codi), dt, Nothing, Nothing)
        If dt.Rows.Count = 0 Then
            Return ""
        Else
            Return dt.Rows(0)(0).ToString
        End If
    End Function

    Public Shared Function Report31TipoDichiarazione() As DataTable
        Dim dt_rep31TipoDichiarazione As New DataTable
        Dichiarazioni.DB.ExecQry("SELECT * FROM Report31TipoDichiarazioni", dt_rep31TipoDichiarazione, Nothing, Nothing)
        Return dt_rep31TipoDichiarazione
    End Function
End Class
