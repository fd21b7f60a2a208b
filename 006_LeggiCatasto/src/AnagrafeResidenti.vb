' Reads resident registry rows for one year by fiscal code (ANA_COD_FIS) and builds address
' strings. PresenzaBancaDati only checks whether DettaglioBancaDati returns rows. IntegraFamiliari
' widens a list of fiscal codes to everyone sharing each code's ANA_NUM_FAM value.
Imports Enterprise
Imports Dichiarazioni

Public Class AnagrafeResidenti

	Public Shared Function PresenzaBancaDati(ByVal anno As String, ByVal elencoSog As List(Of String), ByVal conn As Common.DbConnection) As Boolean
		Dim dt As DataTable = DettaglioBancaDati(anno, elencoSog, conn)
		' If dt is Nothing, the null-conditional comparison gives Nothing, which is returned as
		' False.
		Return dt?.Rows.Count > 0
	End Function

	Public Shared Function DettaglioBancaDati(ByVal anno As String, ByVal elencoSog As List(Of String), ByVal conn As Common.DbConnection) As DataTable
		Dim dt As DataTable = Nothing
		Dim qryCons As String = "SELECT * FROM " & MappaTabella("ENT_AnagrafeResidenti", BancaDati.AnagrafeResidenti) & _
		 " WHERE ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno) & " AND " & DBGallarex.InFilter(elencoSog, "ANA_COD_FIS", False, False)
		DBGallarex.ExecQry(qryCons, dt, conn, Nothing)
		Return dt
	End Function

	Public Shared Function IntegraFamiliari(ByVal anno As String, ByVal elencoSog As List(Of String), ByVal conn As Common.DbConnection) As List(Of String)
		Dim result As New List(Of String)
		For Each sog As String In elencoSog
			Dim dt As DataTable = Nothing
			' The subquery takes one ANA_NUM_FAM for the subject in that year. If the subject has
			' no row, it yields NULL and the outer query matches nothing.
			Dim qryCons As String = String.Format(" SELECT ANA_COD_FIS
                                             FROM {0}
                                             WHERE ANA_NUM_FAM=(SELECT TOP 1 ar.ANA_NUM_FAM 
                                                                FROM {1} ar 
                                                                WHERE ar.ANA_COD_FIS={2} AND ar.ANA_ANNO_ANAGRAFICA={3}) ",
			   MappaTabella("ENT_AnagrafeResidenti", BancaDati.AnagrafeResidenti), MappaTabella("ENT_AnagrafeResidenti", BancaDati.AnagrafeResidenti),
			   DBGallarex.fStr(sog), DBGallarex.fNum(anno))

			DBGallarex.ExecQry(qryCons, dt, conn, Nothing)

			result.AddRange(Fn.DatatableToList(dt, "ANA_COD_FIS"))
		Next
		' Input codes are always kept, even when they have no registry row. Distinct then drops
		' codes found more than once.
		result.AddRange(elencoSog)
		Return result.Distinct().ToList()
	End Function

	Public Shared Function FormattaIndirizzo(ByVal indirizzo As String, ByVal civico As String, ByVal barra As String, ByVal scala As String, ByVal piano As String, ByVal interno As String) As String
		Dim res As String = indirizzo.Trim

		' The number is not repeated when the street already ends with it, e.g. "Via Roma 5" plus
		' "5" stays "Via Roma 5".
		If civico.Trim() <> "" And indirizzo.Trim().EndsWith(civico) = False Then
			res += " " & civico.Trim
		End If
		If barra.Trim() <> "" Then
			res += "\" & barra.Trim
		End If
		If scala.Trim <> "" Then
			res += " Sc." & scala.Trim
		End If
		If piano.Trim <> "" Then
			res += " P." & piano.Trim
		End If
		If interno.Trim <> "" Then
			res += " I." & interno.Trim
		End If

		Return res
	End Function

End Class
