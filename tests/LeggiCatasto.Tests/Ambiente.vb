Imports System.IO
Imports Xunit

''' <summary>What the tests run first: the program folder, what a valid licence gives, the start-up after the check.</summary>
Friend Module Ambiente

    ''' <summary>
    ''' A program folder of its own with the template, what a valid licence gives, then what the
    ''' program runs after the licence check: configuration check (which creates the database from
    ''' the template), first-login updates, connections.
    ''' </summary>
    Friend Sub Prepara(cartella As String)
        Directory.CreateDirectory(Path.Combine(cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(cartella, "Database", "Template.sql"))
        LicenseManager.Percorsi.CartellaProgramma = cartella
        LicenseManager.License.ImpostaLicenzaPerTest("CATASTO-TEST", "Comune di Prova", Nothing)
        Assert.True(LicenseManager.ProductConfiguration.Check())
        Call New LeggiCatasto.My.MyApplication().ApplicaAggiornamentiPrimaLogin()
        LeggiCatasto.Dichiarazioni.InizializzaConnessioneDatabase()
        LeggiCatasto.Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
    End Sub

    ''' <summary>Closes, from a timer, the windows a job opens (every open form but the login, the main window and the ones kept) and records them.</summary>
    Friend Function ChiudiFinestre(aperte As List(Of Form), ParamArray tenute() As Form) As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot LeggiCatasto.frmLogin AndAlso TypeOf f IsNot LeggiCatasto.frmMain AndAlso Not tenute.Contains(f) Then
                                       aperte.Add(f)
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Friend Function Accedi(password As String, aperte As List(Of Form)) As LeggiCatasto.frmLogin
        Dim login As New LeggiCatasto.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Dim t = ChiudiFinestre(aperte)
        login.btnAccedi.PerformClick()
        t.Stop()
        Return login
    End Function

End Module
