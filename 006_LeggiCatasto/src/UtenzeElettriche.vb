' Checks whether the subjects in a code list hold electricity supply records, optionally for one
' year, through the shared DBGallarex connection.
Imports System.Data.Common

Public Class UtenzeElettriche
    Public Shared Function PresenzaBancaDati(ByVal anno As String, ByVal elencoSog As List(Of String), ByVal conn As DbConnection) As Boolean
        Dim dt As DataTable = DettaglioBancaDati(anno, elencoSog, conn)
        ' If dt is Nothing, dt?.Rows.Count gives Nothing, the comparison gives Nothing, and that
        ' becomes False as the Boolean result.
        Return dt?.Rows.Count > 0
    End Function

    Public Shared Function DettaglioBancaDati(ByVal anno As String, ByVal elencoSog As List(Of String), ByVal conn As DbConnection) As DataTable
        Dim dt As DataTable = Nothing
        Dim qry As String = ""
        qry = "SELECT AnnoRiferimento,CodiceFiscaleTitolare,IndirizzoSede,TipoUtenza " & vbCrLf &
                "               FROM " & Enterprise.MappaTabella("utenzeelettriche", Enterprise.BancaDati.Utenze) & " " & vbCrLf &
                "               WHERE " & Dichiarazioni.DBGallarex.InFilter(elencoSog, "CodiceFiscaleTitolare", False, False)
        ' A blank or missing anno leaves the query unfiltered by year, so every year is returned.
        If Not String.IsNullOrWhiteSpace(anno) Then
            qry = qry & " AND AnnoRiferimento=" & Dichiarazioni.DB.fNum(anno)

        End If

        ' This uses DBGallarex and the caller's connection, and the table name comes from
        ' MappaTabella with the Utenze prefix.
        Dichiarazioni.DBGallarex.ExecQry(qry, dt, conn, Nothing)

        Return dt
    End Function
End Class
