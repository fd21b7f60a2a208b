Imports System.IO
Imports LicenseManager
Imports Xunit

' The licence, the configuration and the connections are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests run first: the program folder, what a valid licence gives, the start-up after the check.</summary>
Friend Module Ambiente

    ''' <summary>The connected products and the template of their database (in Modelli/).</summary>
    Private ReadOnly ProdottiCollegati As String()() = {New String() {"Tarsu", "LeggiTarsu"}, New String() {"LeggiCatasto", "LeggiCatasto"},
                                                        New String() {"Docfa", "Docfa"}, New String() {"GALLAREX", "GALLAREX"}}

    ''' <summary>The folder of the tests and of the templates they use.</summary>
    Friend ReadOnly CartellaTest As String = Path.GetDirectoryName(GetType(Ambiente).Assembly.Location)

    ''' <summary>
    ''' A program folder of its own with the template and the databases of the connected products
    ''' (Leggi Tarsu, Leggi Catasto, Leggi Docfa, GE.DA.T., made from their templates and named in Prodotti.ini
    ''' as README says; with soloProgramma none is), what a valid licence gives, then what the program
    ''' runs after the licence check: configuration check (which creates the database from the
    ''' template), first-login updates, connections.
    ''' </summary>
    Friend Sub Prepara(cartella As String, Optional soloProgramma As Boolean = False)
        ' The offices work in the Italian culture (dates dd/MM/yyyy, decimal comma).
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("it-IT")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Directory.CreateDirectory(Path.Combine(cartella, "Database"))
        File.Copy(Path.Combine(CartellaTest, "Database", "Template.sql"), Path.Combine(cartella, "Database", "Template.sql"))
        ' The runner's configuration file is the one read here: the defaults of the program's App.config
        ' are given by its configuration file.
        If Not File.Exists(Path.Combine(cartella, "Configurazione.xml")) Then File.WriteAllText(Path.Combine(cartella, "Configurazione.xml"), "<Configurazione><NomeDatabase>Database/Tares.db</NomeDatabase><PathFile>Archivio</PathFile></Configurazione>")
        Percorsi.CartellaProgramma = cartella
        Dim righe As New List(Of String)
        For Each prodotto In If(soloProgramma, New String()() {}, ProdottiCollegati)
            Dim nome = "Database/" & prodotto(1) & ".db"
            If Not File.Exists(Path.Combine(cartella, nome)) Then CreaDatabase(Path.Combine(CartellaTest, "Modelli", prodotto(1) & ".sql"), Path.Combine(cartella, nome))
            righe.Add(prodotto(0) & ".Database=" & nome)
        Next
        File.WriteAllLines(Path.Combine(cartella, "Prodotti.ini"), righe)
        ProductSettings.Ricarica()
        ' The program asks the licence service first (its stand-in refuses), then goes on as a valid licence lets it.
        License.Validate(9, True)
        License.ImpostaLicenzaPerTest("TARES-TEST", "Comune di Prova", Nothing)
        Assert.True(ProductConfiguration.Check())
        Call New Tares.My.MyApplication().ApplicaAggiornamentiPrimaLogin()
        Tares.Dichiarazioni.InizializzaConnessioneDatabase()
        Tares.Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
        ' The Docfa and Catasto databases as Leggi Docfa and Leggi Catasto leave them after their first
        ' start (their version updates add the indexing, synchronisation and floor-plan tables).
        If soloProgramma Then Return
        Docfa.AggiornamentiVersione.Applica()
        LeggiCatasto.AggiornamentiVersione.Applica()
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

    ''' <summary>The windows the tests are using (Usa), which ChiudiFinestre leaves open.</summary>
    Private ReadOnly Tenute As New List(Of Type)

    ''' <summary>
    ''' Closes, from a timer, the windows a job opens (every open form but the login, the main window
    ''' and those in use) and records them. With rispondiSi a question is answered Yes instead.
    ''' </summary>
    Friend Function ChiudiFinestre(aperte As List(Of Form), Optional rispondiSi As Boolean = False) As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot Tares.frmLogin AndAlso TypeOf f IsNot Tares.frmMain AndAlso Not aperte.Contains(f) AndAlso Not Tenute.Contains(f.GetType()) Then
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

    ''' <summary>The text of a message box (Mono's MessageBoxForm keeps it in msgbox_text), or the title of another window.</summary>
    Friend Function Testo(f As Form) As String
        Dim campo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(campo Is Nothing, f.Text, CStr(campo.GetValue(f)))
    End Function

    ''' <summary>
    ''' What the user does with a menu item or a button: clicks it and, in the window of type T it
    ''' opens, does what the test asks (uso), then closes that window. The other windows opened
    ''' meanwhile (messages, questions: answered Yes with rispondiSi) are closed; their texts are returned.
    ''' Without uso the window is left to close by itself (a job that ends with its window).
    ''' </summary>
    Friend Function Usa(Of T As Form)(clic As Action, Optional uso As Action(Of T) = Nothing, Optional rispondiSi As Boolean = False) As List(Of String)
        Dim aperte As New List(Of Form)
        Dim errore As Exception = Nothing
        Dim usata = False
        Tenute.Add(GetType(T))
        Dim chiudi = ChiudiFinestre(aperte, rispondiSi)
        Dim attesa As New Timer With {.Interval = 300}
        AddHandler attesa.Tick, Sub()
                                    Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                    If f Is Nothing Then Return
                                    usata = True
                                    If uso Is Nothing Then Return
                                    attesa.Stop()
                                    Try
                                        uso(f)
                                    Catch ex As Exception
                                        errore = ex
                                    End Try
                                    If Not f.IsDisposed Then f.Close()
                                End Sub
        attesa.Start()
        clic()
        ' A window shown without waiting (Show) is used once the click has returned.
        Dim limite = Date.Now.AddSeconds(10)
        While Not usata AndAlso Date.Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        attesa.Stop()
        chiudi.Stop()
        Tenute.Remove(GetType(T))
        If errore IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(errore).Throw()
        Assert.True(usata, GetType(T).Name & " non aperta; finestre: " & String.Join(", ", aperte.Select(AddressOf Testo)))
        Return aperte.Select(AddressOf Testo).ToList()
    End Function

    ''' <summary>The controls of a window and of its containers.</summary>
    Friend Function Controlli(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Controlli(x)))
    End Function

    ''' <summary>Sets one product's value in the grid of the connections or links window and confirms.</summary>
    Friend Sub ImpostaProdotto(griglia As DataGridView, prodotto As String, colonna As String, valore As String)
        Dim riga = CType(griglia.DataSource, DataTable).Rows.Cast(Of DataRow).Single(Function(r) r("Prodotto").ToString() = prodotto)
        riga(colonna) = valore
        griglia.FindForm().AcceptButton.PerformClick()
    End Sub

    ''' <summary>
    ''' What the user does in the file dialog the click opens: types the file name (several in quotes,
    ''' separated by a space) and confirms.
    ''' </summary>
    Friend Sub ScegliFile(clic As Action, nomi As String)
        Dim dialogo = GetType(CommonDialog).GetNestedType("DialogForm", Reflection.BindingFlags.NonPublic)
        Dim scelto = False
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType() Is dialogo AndAlso x.Visible)
                               If f Is Nothing Then Return
                               t.Stop()
                               scelto = True
                               Controlli(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = nomi
                               CType(f.AcceptButton, Button).PerformClick()
                           End Sub
        Tenute.Add(dialogo)
        t.Start()
        clic()
        t.Stop()
        Tenute.Remove(dialogo)
        Assert.True(scelto, "nessuna finestra di scelta dei file")
    End Sub

    ''' <summary>Lets the window handle its events until fatto holds (a background job ended), at most 20 seconds.</summary>
    Friend Sub Attendi(fatto As Func(Of Boolean))
        Dim limite = Date.Now.AddSeconds(20)
        While Not fatto() AndAlso Date.Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.True(fatto(), "tempo scaduto")
    End Sub

    ''' <summary>The main window open (Mono may leave a closed one in OpenForms).</summary>
    Friend Function FinestraPrincipale() As Tares.frmMain
        Return Application.OpenForms.OfType(Of Tares.frmMain).Single(Function(f) Not f.IsDisposed)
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

    ''' <summary>A supply of metric data: one unit with its identifier, address, surfaces and owner.</summary>
    Friend Const FornituraDatiMetrici As String =
        "<Fornitura><DatiRichiesta><DataIniziale>20130101</DataIniziale><N_File>1</N_File><N_File_Tot>1</N_File_Tot></DatiRichiesta>" &
        "<DatiOut><Comune>H501</Comune><Uiu><Categoria>A02</Categoria><Superficie>85</Superficie>" &
        "<Identificativo><Foglio>10</Foglio><Numero>200</Numero><Denominatore>0</Denominatore><Sub>3</Sub></Identificativo>" &
        "<Indirizzo><Toponimo>VIA</Toponimo><Denom>ROMA</Denom><Civico>12</Civico></Indirizzo>" &
        "<DatiMetrici><Ambiente>A</Ambiente><SuperficieA>80</SuperficieA></DatiMetrici>" &
        "<Soggetti><Pf><CF>RSSMRA60C15H501X</CF><Cognome>ROSSI</Cognome><Nome>MARIO</Nome><Sesso>1</Sesso><DataNascita>15031960</DataNascita><Comune>H501</Comune></Pf></Soggetti>" &
        "</Uiu></DatiOut></Fornitura>"

    ''' <summary>
    ''' The management data of the "3 text files" layout (one declaration of ROSSI for the unit 10/200/3
    ''' of the metric data, a second taxpayer) and the metric data, imported as the import windows do.
    ''' </summary>
    Friend Sub ImportaDatiDiProva(cartella As String)
        Dim denunce = Path.Combine(cartella, "denunce.txt"), oggetti = Path.Combine(cartella, "oggetti.txt"), contribuenti = Path.Combine(cartella, "contribuenti.txt")
        File.WriteAllText(denunce, "2012;15;1001;01/02/2012;;;;7;8550;;A01;ABITAZIONE;3;;" & vbCrLf)
        File.WriteAllText(oggetti, "2012;15;01/02/2012;1001;7;VIA ROMA;12;;;;10;200;3;A02;2;;;500,00;85" & vbCrLf)
        File.WriteAllText(contribuenti, "1001;ROSSI;MARIO;;M;RSSMRA60C15H501X;;15/03/1960;58091;VIA ROMA;00012;;58091;00100;RM" & vbCrLf &
                                        "1002;BIANCHI;ANNA;;F;BNCNNA70A41F205Y;;01/01/1970;15146;VIA MILANO;3;;15146;20100;MI" & vbCrLf)
        Dim import As New Tares.TARSUGestionale
        import.ImportaDati(Path.Combine(cartella, "errori.log"), denunce, oggetti, contribuenti)
        Assert.Equal(0, import.ImportNumeroErrori)
        Dim xml = Path.Combine(cartella, "datimetrici.xml")
        File.WriteAllText(xml, FornituraDatiMetrici)
        Call New Tares.TarsuImport().ImportaFile(xml)
    End Sub

End Module
