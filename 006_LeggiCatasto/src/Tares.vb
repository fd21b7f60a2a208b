''' <summary>
''' Reads unit data from the Dichiarazioni.DBTares database through ExecQry, which fills a DataTable
''' from a SQL string. One function returns the number of Uiu rows as text, with "0" when the count
''' query returns no row. The other returns one row per unit, with identifiers, category, surfaces
''' summed by room type, DOCFA and floor-plan flags, address and location. That list is ordered by
''' identifier and then by descending import id.
''' </summary>
Public Class Tares

    Public Shared Function OttieniPesaturaFile() As String
        Dim resulCount As DataTable = Nothing
        Dichiarazioni.DBTares.ExecQry("SELECT COUNT(*) FROM Uiu", resulCount)

        ' A COUNT query normally returns one row; the empty case is handled by returning "0"
        ' rather than indexing a missing row.
        If resulCount.Rows.Count = 0 Then

            Return CStr(0)

        Else

            Return resulCount.Rows(0)(0).ToString()


        End If
    End Function

    Public Shared Function OttieniImmobili() As DataTable


        Dim quer As String


        Dim TabImmobili As New DataTable

        ' Numeric identifiers are converted with CLng so they compare as numbers, e.g. foglio "9"
        ' before "12"; non-numeric values stay as text. A Denominatore of 0 is shown as empty.
        ' TotAmb sums SuperficieA over room types A, B, C and H, while TotA through TotH give each
        ' type separately. The LEFT JOINs keep units missing related rows, leaving those fields
        ' null.
        quer = _
" SELECT DISTINCT Uiu.Uiu_Id," _
+ "DatiTipoImport.DescrizioneShortTipoImport, " _
+ "Uiu.Categoria, TipCategorieFabbricati.Descrizione AS DescrizioneCategoria, " _
+ "IIf(IsNumeric(Identificativo.SezUrb),CLng(Identificativo.SezUrb),Identificativo.SezUrb) AS SezUrb, " _
+ "IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio) AS Foglio, " _
+ "IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero) AS Numero, " _
+ "IIf(Identificativo.Denominatore=0,'',IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)) AS Denominatore, " _
+ "IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub) AS Sub, " _
+ "Identificativo.IDImport ," _
+ "Uiu.Superficie,DatiNuovi.SuperficieTotale," _
+ "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND (Ambiente='A' OR Ambiente='B' OR Ambiente='C' OR Ambiente='H')) AS TotAmb," _
+ "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='A') AS TotA," _
+ "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='B') AS TotB," _
+ "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='C') AS TotC," _
+ "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='D') AS TotD," _
+ "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='E') AS TotE," _
+ "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='F') AS TotF," _
+ "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='H') AS TotH," _
+ "Identificativo.IncrociaDocfa,Identificativo.IncrociaPlanimetria ," _
+ "Indirizzo.Toponimo & ' ' & Indirizzo.Denom & ' ' & Indirizzo.Civico AS IndirizzoFabbricato, Ubicazione.Piano, Ubicazione.Interno, Ubicazione.Scala,Indirizzo.Localita " _
+ "FROM ((((((Uiu  LEFT JOIN Identificativo ON Uiu.Uiu_Id = Identificativo.Uiu_Id)  LEFT JOIN Indirizzo ON Identificativo.Uiu_Id = Indirizzo.Uiu_Id)  LEFT JOIN TipCategorieFabbricati ON Uiu.Categoria = TipCategorieFabbricati.ID)  LEFT JOIN Ubicazione ON Uiu.Uiu_Id = Ubicazione.Uiu_Id)  LEFT JOIN DatiNuovi ON Uiu.Uiu_Id = DatiNuovi.Uiu_Id)  LEFT JOIN DatiRichiesta ON DatiRichiesta.IDImport=Uiu.IDImport)   LEFT JOIN DatiTipoImport ON DatiRichiesta.fIDTipoImport=DatiTipoImport.IDTipoImport  " _
+ " WHERE 1=1 "


        ' The ORDER BY repeats the same conversion expressions as the SELECT, so rows sort by the
        ' values shown. IDImport DESC puts the highest import id first among rows with the same
        ' identifier.
        quer += " ORDER BY IIf(IsNumeric(Identificativo.SezUrb), CLng(Identificativo.SezUrb),Identificativo.SezUrb),"
        quer += "          IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio),"
        quer += "          IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero), "
        quer += "          IIf(Identificativo.Denominatore=0,'',IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)), "
        quer += "          IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub), "
        quer += "          Identificativo.IDImport DESC "
        Dichiarazioni.DBTares.ExecQry(quer, TabImmobili)

        Return TabImmobili
    End Function

End Class
