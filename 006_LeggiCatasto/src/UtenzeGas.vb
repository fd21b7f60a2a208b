' Checks whether the subjects in a code list hold gas supply records for a given year, running the
' query on DBGallarex through the caller's connection.
Imports System.Data.Common

Public Class UtenzeGas
    Public Shared Function PresenzaBancaDati(ByVal anno As String, ByVal elencoSog As List(Of String), ByVal conn As DbConnection) As Boolean
        Dim dt As DataTable = DettaglioBancaDati(anno, elencoSog, conn)
        ' When no table comes back, the null-conditional comparison yields Nothing, which converts
        ' to False.
        Return dt?.Rows.Count > 0
    End Function

    Public Shared Function DettaglioBancaDati(ByVal anno As String, ByVal elencoSog As List(Of String), ByVal conn As DbConnection) As DataTable
        Dim dt As DataTable = Nothing
        ' The year filter is always applied here. DISTINCT collapses repeated rows with the same
        ' year, code and address into one.
        Dichiarazioni.DBGallarex.ExecQry("SELECT DISTINCT AnnoRiferimento,CodiceFiscaleTitolare,IndirizzoSede" & vbCrLf &
                        "                                       FROM " & Enterprise.MappaTabella("utenzegas", Enterprise.BancaDati.Utenze) & " " & vbCrLf &
                        "                                       WHERE AnnoRiferimento=" & Dichiarazioni.DB.fNum(anno) & " AND " & Dichiarazioni.DBGallarex.InFilter(elencoSog, "CodiceFiscaleTitolare", False, False), dt, conn, Nothing)
        Return dt
    End Function
End Class
