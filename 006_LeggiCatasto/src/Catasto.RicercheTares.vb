' Builds and runs catasto search queries, each returning a DataTable filled by DB.ExecQry. Each
' method assembles its SQL as a string and starts from WHERE 1=1, so each non-blank filter appends
' its own AND clause. Filter values go into the SQL only through DB.fStr. The methods share no
' state.
Partial Public Class Catasto

    ''' <summary>
    ''' Lists building categories as "ID - Descrizione". The filter matches any part of the ID;
    ''' escludiCategorieGenerali keeps only the three-character categories (A01, not A).
    ''' </summary>
    Public Shared Function OttieniFabbricatiCategorie(filtroCategoria As String, Optional escludiCategorieGenerali As Boolean = False) As DataTable
        Dim query As String
        Dim dt As New DataTable

        query = "  SELECT ID, " & DB.Concat("ID", "' - '", "Descrizione") & " AS DescCategoria"
        query &= " FROM CAT_FabbricatiCategorie"
        query &= " WHERE 1=1 "
        ' Trim on Nothing throws, so callers must pass a string. The check trims, but the pattern
        ' uses the raw value: "A0" becomes %A0% and matches A01 through A09.
        If filtroCategoria.Trim <> "" Then
            query &= " AND ID LIKE " & DB.fStr("%" & filtroCategoria & "%")
        End If
        If escludiCategorieGenerali Then
            ' One-character IDs such as A fail this length test, so only subcategories remain.
            query &= " AND LEN(ID)=3 "
        End If
        query &= " ORDER BY ID"

        DB.ExecQry(query, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Buildings of the owners whose tax code is the given fiscal code or VAT number (through the
    ''' ownerships of the same supply), or buildings by identifier; an empty filter adds no
    ''' condition. One row per building and owner, with the owner's tax code in CF.
    ''' </summary>
    Public Shared Function FabbricatoRicerca(filtroCodiceFiscale As String, filtroPartitaIVA As String, filtroSezione As String, filtroFoglio As String, filtroNumero As String, filtroSubalterno As String) As DataTable
        Dim SQL As String
        Dim Table As DataTable = Nothing
        SQL = "  SELECT CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Subalterno," &
              DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizImmobile,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione," &
              DB.IIf("CAT_SoggettiPF.CodiceFiscale IS NULL", "CAT_SoggettiPG.CodiceFiscale", "CAT_SoggettiPF.CodiceFiscale") & " AS CF "
        ' Each join closes one of these parentheses, so adding a join needs another opening one
        ' here.
        SQL &= " FROM (((((CAT_FabbricatiIdentificativi "
        SQL &= "        LEFT JOIN CAT_FabbricatiDati ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) "
        SQL &= "        LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) "
        SQL &= "        LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo) "
        ' Every join also matches fIDImport, so rows never mix data from different imports.
        SQL &= "        LEFT JOIN CAT_Titolarita ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_Titolarita.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_Titolarita.fIDImport AND CAT_Titolarita.TipoImmobile=" & DB.fStr("F") & ") "
        SQL &= "        LEFT JOIN CAT_SoggettiPF ON CAT_Titolarita.IdentificativoSoggetto=CAT_SoggettiPF.IdentificativoSoggetto AND CAT_Titolarita.fIDImport=CAT_SoggettiPF.fIDImport AND CAT_Titolarita.TipoSoggetto=" & DB.fStr("P") & ") "
        SQL &= "        LEFT JOIN CAT_SoggettiPG ON CAT_Titolarita.IdentificativoSoggetto=CAT_SoggettiPG.IdentificativoSoggetto AND CAT_Titolarita.fIDImport=CAT_SoggettiPG.fIDImport AND CAT_Titolarita.TipoSoggetto=" & DB.fStr("G")
        SQL &= " WHERE 1=1 "
        Dim codici As New List(Of String)
        ' Both codes go into one list that is tested against both subject tables, so a code given
        ' as fiscal code also matches a company.
        If filtroCodiceFiscale.Trim <> "" Then codici.Add(DB.fStr(filtroCodiceFiscale.Trim))
        If filtroPartitaIVA.Trim <> "" Then codici.Add(DB.fStr(filtroPartitaIVA.Trim))
        If codici.Count > 0 Then
            ' This tests joined owner columns in WHERE, so buildings with no matching owner drop
            ' out, and each row shows only a searched owner.
            SQL &= " AND (CAT_SoggettiPF.CodiceFiscale IN (" & String.Join(",", codici) & ") OR CAT_SoggettiPG.CodiceFiscale IN (" & String.Join(",", codici) & "))"
        End If
        ' Unlike the two codes, these values are passed untrimmed.
        If filtroSezione.Trim <> "" Then SQL &= " AND SezioneUrbana=" & DB.fStr(filtroSezione)
        If filtroFoglio.Trim <> "" Then SQL &= " AND Foglio=" & DB.fStr(filtroFoglio)
        If filtroNumero.Trim <> "" Then SQL &= " AND Numero=" & DB.fStr(filtroNumero)
        If filtroSubalterno.Trim <> "" Then SQL &= " AND Subalterno=" & DB.fStr(filtroSubalterno)
        ' The sort is by column position: SezioneUrbana, Foglio, Numero, Subalterno. Reordering
        ' the SELECT list changes the sort.
        SQL &= " ORDER BY 3,4,5,6"
        DB.ExecQry(SQL, Table)
        Return Table
    End Function

End Class
