''' <summary>
''' Lists the search and report screens offer in their combo boxes.
''' </summary>
Public Class Tipologiche

    ''' <summary>Person types (IDNaturaGiuridica 1 = natural person, 2 = company).</summary>
    Public Shared Function OttieniNaturaGiuridica() As DataTable
        Dim dt As DataTable = Nothing
        DB.ExecQry("SELECT IDNaturaGiuridica,DescrizioneNaturaGiuridica FROM NaturaGiuridica ORDER BY IDNaturaGiuridica", dt)
        Return dt
    End Function

    ''' <summary>
    ''' Every imported roll: one row per roll section of an L290 or TARSU sheet import and one per
    ''' Postel import. CodiceFlussoRuolo packs the layout letter and two fields split by "ç":
    ''' "L" &amp; fIDImport &amp; "ç" &amp; ProgressivoMinuta, or "P" &amp; IDImport &amp; "ç".
    ''' </summary>
    Public Shared Function OttieniRuoli() As DataTable
        Dim ruoli As New DataTable
        ruoli.Columns.Add("CodiceFlussoRuolo", GetType(String))
        ruoli.Columns.Add("DescrizioneRuolo", GetType(String))

        Dim dt As DataTable = Nothing
        DB.ExecQry("SELECT InizioRuolo.fIDImport,InizioRuolo.ProgressivoMinuta,TipoRuolo.DescrizioneTipoRuolo,Testata.NomeFileGestionaleTarsu," & DB.fDateR("Testata.DataImport") & " AS DataImport " &
                   " FROM (InizioRuolo INNER JOIN Testata ON InizioRuolo.fIDImport=Testata.fIDImport) " &
                   "       LEFT JOIN TipoRuolo ON InizioRuolo.TipoRuolo=TipoRuolo.IDTipoRuolo " &
                   " ORDER BY InizioRuolo.fIDImport,InizioRuolo.ProgressivoMinuta", dt)
        For Each r As DataRow In dt.Rows
            Dim descrizione = If(r("NomeFileGestionaleTarsu").ToString <> "", "Gest. TARSU " & r("NomeFileGestionaleTarsu").ToString, "L290 " & r("DescrizioneTipoRuolo").ToString)
            ruoli.Rows.Add("L" & r("fIDImport").ToString & "ç" & r("ProgressivoMinuta").ToString,
                           "Flusso " & r("fIDImport").ToString & " minuta " & r("ProgressivoMinuta").ToString & " - " & descrizione & " (" & r("DataImport").ToString & ")")
        Next

        DB.ExecQry("SELECT IDImport,NomeFile," & DB.fDateR("DataImport") & " AS DataImport FROM PosteImport ORDER BY IDImport", dt)
        For Each r As DataRow In dt.Rows
            ruoli.Rows.Add("P" & r("IDImport").ToString & "ç", "Flusso " & r("IDImport").ToString & " - POSTEL " & r("NomeFile").ToString & " (" & r("DataImport").ToString & ")")
        Next
        Return ruoli
    End Function

End Class
