''' <summary>
''' What 007 reads of the TARSU product database besides Tarsu.vb (009): the list of its subjects.
''' </summary>
Partial Public Class Tarsu

    ''' <summary>
    ''' Subjects of the TARSU database, natural persons (Pf, FlagGiuridica "0") and companies (Pnf,
    ''' FlagGiuridica "1"), each with the data SoggettiFabbricatiRicerca takes back: CF,
    ''' Denominazione (surname or company name), Nome, CodiceSesso, DataNascita (as stored),
    ''' CodiceComune (birth place or seat) and, for display, Sesso (M/F) and comune. An empty filter
    ''' is ignored; text filters match a part of the value, ignoring case.
    ''' </summary>
    Public Function SoggettiRicerca(cf As String, denominazione As String, nome As String, sesso As String, dataNascita As String, comune As String, flagGiuridica As String) As DataTable
        Dim tbl As DataTable = Nothing
        Dim Qry As String = "SELECT DISTINCT '0' AS FlagGiuridica,Pf.CF,Pf.Cognome AS Denominazione,Pf.Nome,Pf.Sesso AS CodiceSesso," &
                                Dichiarazioni.DBTarsu.IIf("Pf.Sesso=1", "'M'", "'F'") & " AS Sesso,Pf.DataNascita,Pf.Comune AS CodiceComune,Comuni.comune " &
                            " FROM Pf LEFT JOIN Comuni ON Pf.Comune=Comuni.codice_catastale " &
                            " UNION " &
                            "SELECT DISTINCT '1' AS FlagGiuridica,Pnf.CF,Pnf.Denominazione,'' AS Nome,'' AS CodiceSesso,'' AS Sesso,'' AS DataNascita,Pnf.Sede AS CodiceComune,Comuni.comune " &
                            " FROM Pnf LEFT JOIN Comuni ON Pnf.Sede=Comuni.codice_catastale "
        Dichiarazioni.DBTarsu.ExecQry(Qry, tbl)

        Dim filtri As New Dictionary(Of String, String) From {{"CF", cf}, {"Denominazione", denominazione}, {"Nome", nome}, {"CodiceSesso", sesso},
                                                               {"DataNascita", dataNascita}, {"CodiceComune", comune}, {"FlagGiuridica", flagGiuridica}}
        For Each riga In tbl.Select()
            For Each f In filtri
                If f.Value <> "" AndAlso riga(f.Key).ToString.IndexOf(f.Value.Trim, StringComparison.OrdinalIgnoreCase) < 0 Then
                    riga.Delete()
                    Exit For
                End If
            Next
        Next
        tbl.AcceptChanges()
        Return tbl
    End Function

End Class
