''' <summary>
''' Reads the Docfa product's database (Dichiarazioni.DBDocfa) for the cross-checks of the
''' cadastre: the property units declared in the Docfa filings, their details and the weight
''' (row count) that tells whether a synchronisation is still current.
''' </summary>
Public Class Docfa

    Private Const PATH_CONVERTER_PDF As String = "PDFConverter"

    ''' <summary>
    ''' Folder of the Docfa-to-PDF converter: at the root of the drive the program runs from.
    ''' </summary>
    Public Shared ReadOnly Property PathConverterPdf As String
        Get
            Return System.IO.Directory.GetDirectoryRoot(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)) & PATH_CONVERTER_PDF
        End Get
    End Property

    ''' <summary>
    ''' Number of property units in the Docfa database, stored at synchronisation time.
    ''' </summary>
    Public Shared Function OttieniPesaturaFile() As String
        Dim dt As DataTable = Nothing
        Dichiarazioni.DBDocfa.ExecQry("SELECT COUNT(*) FROM UnitaImmobiliari", dt)
        If dt.Rows.Count = 0 Then Return CStr(0)
        Return dt.Rows(0)(0).ToString()
    End Function

    ''' <summary>
    ''' Property units of the Docfa filings, filtered by supply and identifier; a suppression
    ''' (TipoOperazione S) is left out when escludiSoppressioni is set.
    ''' </summary>
    Public Function CercaUnitaImmobiliari(ByVal colonneElenco As String, ByVal filtroIDImport As String, ByVal colonneOrdinamento As String,
                                          ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String,
                                          ByVal filtroDenominatore As String, ByVal filtroSubalterno As String, ByVal filtroPeriodoRiferimento As String,
                                          ByVal escludiSoppressioni As Boolean, ByVal conn As System.Data.Common.DbConnection) As DataTable
        Dim db As Orm.Data.OrmDb = Dichiarazioni.DBDocfa
        Dim dt As DataTable = Nothing
        Dim sql As String = " SELECT " & colonneElenco &
                            " FROM UnitaImmobiliari LEFT JOIN ImportDocfa ON UnitaImmobiliari.fIDImport = ImportDocfa.IDImport" &
                            " WHERE 1=1 "
        If filtroIDImport <> "" Then sql &= " AND UnitaImmobiliari.fIDImport=" & db.fNum(filtroIDImport)
        sql &= FiltroIdentificativo(db, filtroSezione, filtroFoglio, filtroNumero, filtroDenominatore, filtroSubalterno)
        If filtroPeriodoRiferimento <> "" Then sql &= " AND ImportDocfa.PeriodoRiferimento=" & db.fStr(filtroPeriodoRiferimento)
        If escludiSoppressioni Then sql &= " AND (UnitaImmobiliari.TipoOperazione IS NULL OR UnitaImmobiliari.TipoOperazione<>" & db.fStr("S") & ")"
        If colonneOrdinamento.Trim <> "" Then sql &= " ORDER BY " & colonneOrdinamento
        db.ExecQry(sql, dt, conn)
        Return dt
    End Function

    ''' <summary>
    ''' Docfa filings (general data, kind of variation, supply) that declare the given unit.
    ''' </summary>
    Public Function CercaDettagli(ByVal colonneElenco As String, ByVal colonneOrdinamento As String,
                                 ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String,
                                 Optional ByVal filtroDenominatore As String = "", Optional ByVal filtroSubalterno As String = "") As DataTable
        Dim db As Orm.Data.OrmDb = Dichiarazioni.DBDocfa
        Dim dt As DataTable = Nothing
        Dim sql As String = " SELECT " & colonneElenco &
                            " FROM ((UnitaImmobiliari" &
                            "   LEFT JOIN DatiGenerali ON UnitaImmobiliari.fIDImportIDDocfa = DatiGenerali.fIDImportIDDocfa)" &
                            "   LEFT JOIN TipoVariazione ON UnitaImmobiliari.TipoOperazione = TipoVariazione.CodiceVariazione)" &
                            "   LEFT JOIN ImportDocfa ON UnitaImmobiliari.fIDImport = ImportDocfa.IDImport" &
                            " WHERE 1=1 " & FiltroIdentificativo(db, filtroSezione, filtroFoglio, filtroNumero, filtroDenominatore, filtroSubalterno)
        If colonneOrdinamento.Trim <> "" Then sql &= " ORDER BY " & colonneOrdinamento
        db.ExecQry(sql, dt)
        Return dt
    End Function

    Private Shared Function FiltroIdentificativo(db As Orm.Data.OrmDb, sezione As String, foglio As String, numero As String, denominatore As String, subalterno As String) As String
        Dim sql As String = ""
        If sezione <> "" Then sql &= " AND UnitaImmobiliari.Sezione=" & db.fStr(sezione)
        If foglio <> "" Then sql &= " AND UnitaImmobiliari.Foglio=" & db.fStr(foglio)
        If numero <> "" Then sql &= " AND UnitaImmobiliari.Numero=" & db.fStr(numero)
        If denominatore <> "" Then sql &= " AND UnitaImmobiliari.Denominatore=" & db.fNum(denominatore)
        If subalterno <> "" Then sql &= " AND UnitaImmobiliari.Subalterno=" & db.fStr(subalterno)
        Return sql
    End Function

End Class
