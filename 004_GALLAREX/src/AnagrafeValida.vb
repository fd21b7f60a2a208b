Imports System.Xml.XPath

''' <summary>
''' Classe che valida l'anagrafe
''' </summary>
''' <remarks></remarks>
Public Class AnagrafeValida
    Private Const REL_PAR_MEMBRO_CONVIVENTE As String = "31" 'versione 1.4.0.0


    ''' <summary>
    ''' ritorna true se anagrafe valida
    ''' </summary>
    ''' <param name="tblAnagrafica"></param>
    ''' <param name="annoVerifica"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function NucleoFamiliareValida(ByVal tblAnagrafica As DataTable, ByVal annoVerifica As String) As Boolean
        'se tutte anagrafiche del nucleo risultano valide ritorna true.
        Dim daRtn As Boolean = True
        ' An empty household is never valid.
        If Not tblAnagrafica.Rows.Count > 0 Then
            Return False
        End If
        'si assume che il record piu vecchio è quello del soggetto che ne determina la validita
        For Each r As DataRow In tblAnagrafica.Rows
            ' And, not AndAlso, so every row is checked even after one fails.
            daRtn = daRtn And ValidaRigaAnagrafica(r, annoVerifica)
        Next
        If Not daRtn Then Return False
        If tblAnagrafica.Rows.Count > 0 Then
            ' Reached only when every row passed, so ANA_NUM_COMP_FAM is not empty here. The row
            ' count must equal the first row's declared size: 3 rows with a declared 4 returns
            ' False.
            If tblAnagrafica.Rows.Count <> CDbl(tblAnagrafica.Rows(0)("ANA_NUM_COMP_FAM").ToString) Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' A row is invalid when its position code is 30, 40 or 60, or when ANA_NUM_COMP_FAM is empty.
    ''' Dates that are not complete dates skip their check.
    ''' </summary>
    Public Shared Function ValidaRigaAnagrafica(ByVal riga As DataRow, ByVal annoVerifica As String) As Boolean
        If CDbl(riga("ANA_COD_POSIZIONE").ToString) = 30 Or CDbl(riga("ANA_COD_POSIZIONE").ToString) = 40 Or CDbl(riga("ANA_COD_POSIZIONE").ToString) = 60 Then
            Return False
        End If
        If IsDate(riga("ANA_DATA_CANC").ToString, FormatoData.Completo) Then
            ' Cancellation within the check year keeps the row valid: cancelled in 2019, checking
            ' 2019 passes, checking 2020 fails.
            If cnDate(riga("ANA_DATA_CANC").ToString).Year < cnInt(annoVerifica) Then
                Return False
            End If
        End If
        If IsDate(riga("ANA_DATA_PROT_CB_ABIT").ToString, FormatoData.Completo) Then
            ' A protocol date in a later year than the check year makes the row invalid.
            If cnDate(riga("ANA_DATA_PROT_CB_ABIT").ToString).Year > cnInt(annoVerifica) Then
                Return False
            End If
        End If
        If riga("ANA_NUM_COMP_FAM").ToString = "" Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' rimuove gli appartenenti al nucleo non validi
    ''' </summary>
    ''' <param name="tblAnagrafica"></param>
    ''' <param name="cfSoggettoMantenere">cf del soggetto da non eliminare in ogni caso</param>
    ''' <remarks></remarks>
    Public Shared Sub NucleoFamiliareBonifica(ByRef tblAnagrafica As DataTable, ByVal cfSoggettoMantenere As String, ByVal annoVerifica As String)
        ' Walking backwards keeps RemoveAt from shifting rows not yet visited. The row matching
        ' cfSoggettoMantenere stays even if invalid.
        For i As Integer = tblAnagrafica.Rows.Count - 1 To 0 Step -1
            If Not ValidaRigaAnagrafica(tblAnagrafica.Rows(i), annoVerifica) And Not tblAnagrafica.Rows(i)("ANA_COD_FIS").ToString = cfSoggettoMantenere Then
                tblAnagrafica.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    'Procedura utilizzata al fine di evitare la duplicazione di richieste.pregressi alla gestione delle richieste congiunte
    Public Shared Sub RimuoviConviventi(ByRef tblAnagrafica As DataTable)
        For i As Integer = tblAnagrafica.Rows.Count - 1 To 0 Step -1
            ' Exact string match on the relationship code; only rows marked as cohabitants are
            ' removed.
            If tblAnagrafica.Rows(i)("ANA_COD_RELAZ_PAR").ToString = REL_PAR_MEMBRO_CONVIVENTE Then
                tblAnagrafica.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rimuove tutti gli appartenenti all anagrafe esclusi quello uguale a cf passato
    ''' </summary>
    ''' <param name="tblAnagrafica"></param>
    ''' <param name="cfSoggettoMantenere"></param>
    ''' <remarks></remarks>
    Public Shared Sub NucleoFamiliareEliminaAltriSoggetti(ByRef tblAnagrafica As DataTable, ByVal cfSoggettoMantenere As String)
        For i As Integer = tblAnagrafica.Rows.Count - 1 To 0 Step -1
            ' Every row whose tax code matches is kept. If none matches, the table ends up empty.
            If tblAnagrafica.Rows(i)("ANA_COD_FIS").ToString <> cfSoggettoMantenere Then
                tblAnagrafica.Rows.RemoveAt(i)
            End If
        Next
    End Sub
End Class
