Imports System.IO
Imports LicenseManager
Imports Xunit

' The licence, the configuration and the connections are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests run first: the program folder, what a valid licence gives, the start-up after the check.</summary>
Friend Module Ambiente

    ''' <summary>
    ''' A program folder of its own with the template and the databases of the connected products
    ''' (Leggi Tarsu, Leggi Catasto, Leggi Docfa, made from their templates), what a valid licence
    ''' gives, then what the program runs after the licence check: configuration check (which
    ''' creates the database from the template), first-login updates, connections.
    ''' </summary>
    Friend Sub Prepara(cartella As String)
        ' The offices work in the Italian culture (dates dd/MM/yyyy, decimal comma).
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("it-IT")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Directory.CreateDirectory(Path.Combine(cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(cartella, "Database", "Template.sql"))
        Percorsi.CartellaProgramma = cartella
        ProductSettings.Ricarica()
        For Each prodotto In {ProductInfo.ProductType.Tarsu, ProductInfo.ProductType.DatiMetriciTarsu, ProductInfo.ProductType.Catasto, ProductInfo.ProductType.Docfa}
            Dim modello = If(prodotto = ProductInfo.ProductType.Catasto, "LeggiCatasto", If(prodotto = ProductInfo.ProductType.Docfa, "Docfa", "LeggiTarsu"))
            Dim nome = "Database/" & modello & ".db"
            If Not File.Exists(Path.Combine(cartella, nome)) Then CreaDatabase(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Modelli", modello & ".sql"), Path.Combine(cartella, nome))
            ProductSettings.Current.Imposta(prodotto, ProductSettings.DATABASE, nome)
        Next
        License.ImpostaLicenzaPerTest("TARES-TEST", "Comune di Prova", Nothing)
        Assert.True(ProductConfiguration.Check())
        Call New Tares.My.MyApplication().ApplicaAggiornamentiPrimaLogin()
        Tares.Dichiarazioni.InizializzaConnessioneDatabase()
        Tares.Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
        ' The Docfa database as Leggi Docfa leaves it after its first start (its version updates add
        ' the indexing and synchronisation tables).
        Docfa.AggiornamentiVersione.Applica()
    End Sub

    ''' <summary>An SQLite database from a template: statements end with ";" at the end of a line, "--" lines are comments.</summary>
    Private Sub CreaDatabase(modello As String, file_ As String)
        Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Sqlite, .DatabaseName = file_}
        Dim istruzione As New Text.StringBuilder
        For Each riga In File.ReadAllLines(modello)
            If riga.Trim().StartsWith("--") Then Continue For
            istruzione.AppendLine(riga)
            If riga.TrimEnd().EndsWith(";") Then
                db.ExecQry(istruzione.ToString().Trim().TrimEnd(";"c))
                istruzione.Clear()
            End If
        Next
    End Sub

    ''' <summary>Closes, from a timer, the windows a job opens (every open form but the login and the main window) and records them.</summary>
    ''' <summary>With rispondiSi a question is answered Yes instead.</summary>
    Friend Function ChiudiFinestre(aperte As List(Of Form), Optional rispondiSi As Boolean = False) As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot Tares.frmLogin AndAlso TypeOf f IsNot Tares.frmMain AndAlso Not aperte.Contains(f) Then
                                       aperte.Add(f)
                                       ' In a Yes/No message box the first button is Yes.
                                       Dim bottoni = f.Controls.OfType(Of Button).ToList()
                                       If rispondiSi AndAlso f.GetType().Name = "MessageBoxForm" AndAlso bottoni.Count = 2 Then bottoni(0).PerformClick() Else f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Friend Function Accedi(password As String, aperte As List(Of Form)) As Tares.frmLogin
        Dim login As New Tares.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Dim t = ChiudiFinestre(aperte)
        login.btnAccedi.PerformClick()
        t.Stop()
        Return login
    End Function

End Module
