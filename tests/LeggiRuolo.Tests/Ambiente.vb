Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' What the tests run first and what they do as the user: the program folder, the start-up after the
''' licence check, the login, the windows a click opens, the supplies the imports read.
''' </summary>
Partial Friend Module Ambiente

    ''' <summary>Messages shown when LeggiRuolo.exe started in the test's domain (before any test).</summary>
    Friend ReadOnly MessaggiAllAvvio As New List(Of String)

    ''' <summary>
    ''' Starts LeggiRuolo.exe once in the test's domain, as a user would: the licence service refuses,
    ''' the refusal is shown (closed here) and the program ends; the domain then has Leggi Ruolo as its
    ''' program, whose folder holds its Temp pages. Then a program folder of the test's own with the template,
    ''' what a valid licence gives, then what the program runs after the licence check (configuration
    ''' check, which creates the database from the template (or the given one), first-login updates,
    ''' connections).
    ''' </summary>
    Friend Sub Prepara(cartella As String, Optional modello As String = Nothing)
        If Assembly.GetEntryAssembly() Is Nothing Then
            Esegui(Sub() AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LeggiRuolo.exe")))
            MessaggiAllAvvio.AddRange(Messaggi)
        End If
        Directory.CreateDirectory(Path.Combine(cartella, "Database"))
        File.WriteAllText(Path.Combine(cartella, "Database", "Template.sql"), If(modello, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"))))
        LicenseManager.Percorsi.CartellaProgramma = cartella
        LicenseManager.ProductSettings.Ricarica()
        LicenseManager.License.ImpostaLicenzaPerTest("RUOLO-TEST", "Comune di Prova", Nothing)
        LeggiRuolo.My.MyApplication.Avvia()
    End Sub

    ''' <summary>The login and the main window: the windows a click opens are the others.</summary>
    Private Function DelProgramma(f As Form) As Boolean
        Return TypeOf f Is LeggiRuolo.frmLogin OrElse TypeOf f Is LeggiRuolo.frmMain
    End Function

    ''' <summary>Logs in as admin, whose password the template sets; the main window opens unless the password is wrong.</summary>
    Friend Function Accedi(Optional password As String = "admin") As LeggiRuolo.frmLogin
        Dim login As New LeggiRuolo.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Esegui(AddressOf login.btnAccedi.PerformClick)
        Return login
    End Function

    ''' <summary>The main window opened by the login.</summary>
    Friend Function Principale() As LeggiRuolo.frmMain
        Return Application.OpenForms.OfType(Of LeggiRuolo.frmMain).Single()
    End Function

    ''' <summary>Closes the windows of the login and disposes them (the command poll of the main window stops with it).</summary>
    Friend Sub Chiudi(login As Form)
        For Each f In Application.OpenForms.OfType(Of LeggiRuolo.frmMain).ToList()
            f.Dispose()
        Next
        login.Dispose()
    End Sub

#Region "Dati"

    ''' <summary>A 290-character record of the given type with each value written at its 0-based position.</summary>
    Friend Function Record(tipo As String, ParamArray campi As (Inizio As Integer, Valore As String)()) As String
        Dim r = (tipo & New String(" "c, 288)).ToCharArray()
        For Each c In campi
            c.Valore.CopyTo(0, r, c.Inizio, c.Valore.Length)
        Next
        Return New String(r)
    End Function

    ''' <summary>
    ''' An L290 roll (flow 1, minute 1): ROSSI MARIO, natural person with a co-owner and an accounting
    ''' line whose ordinance date is no date, and BIANCHI SRL, a company.
    ''' </summary>
    Friend Function RuoloL290(cartella As String) As String
        Dim nome = Path.Combine(cartella, "ruolo.290")
        File.WriteAllLines(nome, {
            Record("N0", (2, "12345"), (7, "20240315")),
            Record("N1", (2, "001234"), (8, "01"), (10, "1"), (11, "0007"), (15, "04")),
            Record("N2", (2, "001234"), (8, "01"), (10, "P0001"), (24, "RSSMRA60C15H501X"), (56, "VIA ROMA"), (86, "00012"), (93, "000125"),
                   (99, "00100"), (208, "1"), (209, "ROSSI"), (233, "MARIO"), (253, "M"), (254, "01011980")),
            Record("N3", (2, "001234"), (8, "01"), (10, "P0001"), (24, "RSSLRA62M55H501Z"), (46, "VIA ROMA"), (198, "1"), (199, "ROSSI"), (223, "LAURA")),
            Record("N4", (2, "001234"), (8, "01"), (10, "P0001"), (24, "2023"), (28, "3944"), (45, "0000000012345"), (160, "311399"), (166, "AB123CD")),
            Record("N2", (2, "001234"), (8, "01"), (10, "P0002"), (24, "01234567890"), (56, "VIA VERDI"), (208, "2"), (209, "BIANCHI SRL")),
            Record("N4", (2, "001234"), (8, "01"), (10, "P0002"), (24, "2023"), (28, "3944"), (45, "0000000098000")),
            Record("N5", (2, "001234"), (8, "01"), (10, "0000008")),
            Record("N9", (2, "12345"), (7, "0000009"))})
        Return nome
    End Function

    ''' <summary>A one-sheet .xlsx workbook with the given rows (every cell as text).</summary>
    Friend Function Foglio(file_ As String, ParamArray righe As String()()) As String
        Dim dati As New Text.StringBuilder
        For r = 0 To righe.Length - 1
            dati.Append($"<row r=""{r + 1}"">")
            For c = 0 To righe(r).Length - 1
                dati.Append($"<c r=""{ChrW(65 + c)}{r + 1}"" t=""inlineStr""><is><t>{Security.SecurityElement.Escape(righe(r)(c))}</t></is></c>")
            Next
            dati.Append("</row>")
        Next
        Using zip = IO.Compression.ZipFile.Open(file_, IO.Compression.ZipArchiveMode.Create)
            Dim parti As New Dictionary(Of String, String) From {
                {"[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
                {"_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
                {"xl/workbook.xml", "<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Foglio1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
                {"xl/_rels/workbook.xml.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
                {"xl/worksheets/sheet1.xml", "<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>" & dati.ToString() & "</sheetData></worksheet>"}}
            For Each parte In parti
                Using w As New StreamWriter(zip.CreateEntry(parte.Key).Open())
                    w.Write(parte.Value)
                End Using
            Next
        End Using
        Return file_
    End Function

    ''' <summary>
    ''' A Postel sheet (the tax code between a prefix "*" and a suffix "/"): BIANCHI LUCA, with one
    ''' detail line and one instalment, and NERI PAOLO; an empty row.
    ''' </summary>
    Friend Function FoglioPostel(cartella As String) As String
        Return Foglio(Path.Combine(cartella, "postel.xlsx"),
            {"NOME1", "CODFISC", "INDIRIZZO", "TOTALE", "Anno1", "UBIC1", "CAT1", "Importo1", "VCAMPO1", "XRATA1", "SCADE1", "XRATAT", "SCADET"},
            {"BIANCHI LUCA", "*BNCLCU70A01H501Y/", "VIA VERDI, 5", "250,50", "2023", "VIA VERDI 5", "A02", "250,50", "1", "125,25", "31/05/2023", "250,50", "31/05/2023"},
            {"NERI PAOLO", "*NRIPLA70A01H501Q/", "PIAZZA DANTE, 1", "100", "2023", "PIAZZA DANTE 1", "C06", "100", "", "", "", "", ""},
            {"", "", "", "", "", "", "", "", "", "", "", "", ""})
    End Function

    ''' <summary>
    ''' The Leggi Tarsu database (its template) with one supply: MARIO ROSSI holding a house (A02,
    ''' 12/345/3, VIA ROMA 12), NERI PAOLO a garage and a house (C06 and A02, PIAZZA DANTE 1).
    ''' </summary>
    Friend Function DatabaseTarsu(cartella As String) As String
        Dim nome = Path.Combine(cartella, "LeggiTarsu.db")
        Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Sqlite, .DatabaseName = nome}
        Dim modello = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Tarsu", "Template.sql")).Where(Function(l) Not l.StartsWith("--"))
        For Each istruzione In String.Join(vbLf, modello).Split(";"c).Where(Function(i) i.Trim() <> "")
            db.ExecQry(istruzione)
        Next
        For Each riga In {"INSERT INTO Comuni VALUES ('H501','ROMA','RM','00100')", "INSERT INTO DatiRichiesta VALUES (1,'20240101',1,1,NULL)", "INSERT INTO DatiOut VALUES (1,'H501')",
                          "INSERT INTO TipCategorieFabbricati VALUES ('A02','Abitazioni di tipo civile')", "INSERT INTO TipCategorieFabbricati VALUES ('C06','Autorimesse')",
                          "INSERT INTO Pf (IDImport,Pf_Id,Soggetti_Id,CF,Cognome,Nome,Sesso,DataNascita,Comune) VALUES (1,'PF1','S1','RSSMRA60C15H501X','ROSSI','MARIO',1,'15031960','H501')",
                          "INSERT INTO Pf (IDImport,Pf_Id,Soggetti_Id,CF,Cognome,Nome,Sesso,DataNascita,Comune) VALUES (1,'PF2','S2','NRIPLA70A01H501Q','NERI','PAOLO',1,'01011970','H501')",
                          "INSERT INTO Soggetti VALUES (1,'S1','U1')", "INSERT INTO Soggetti VALUES (1,'S2','U2')", "INSERT INTO Soggetti VALUES (1,'S2','U3')",
                          "INSERT INTO Uiu VALUES (1,'U1','A02',90)", "INSERT INTO Uiu VALUES (1,'U2','C06',18)", "INSERT INTO Uiu VALUES (1,'U3','A02',70)",
                          "INSERT INTO Identificativo VALUES (1,'U1','','12','345','0','3',NULL,NULL)", "INSERT INTO Identificativo VALUES (1,'U2','','12','400','0','7',NULL,NULL)",
                          "INSERT INTO Identificativo VALUES (1,'U3','','12','400','0','8',NULL,NULL)", "INSERT INTO Indirizzo VALUES (1,'U1','VIA','ROMA','12','ROMA')",
                          "INSERT INTO Indirizzo VALUES (1,'U2','PIAZZA','DANTE','1','ROMA')", "INSERT INTO Indirizzo VALUES (1,'U3','PIAZZA','DANTE','1','ROMA')",
                          "INSERT INTO DatiMetrici VALUES (1,'U1','A',80)", "INSERT INTO DatiMetrici VALUES (1,'U2','C',18)", "INSERT INTO DatiMetrici VALUES (1,'U3','A',65)"}
            db.ExecQry(riga)
        Next
        Return nome
    End Function

#End Region

End Module
