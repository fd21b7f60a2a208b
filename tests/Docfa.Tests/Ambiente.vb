Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' What the tests run first and what they do as the user: the program folder, the start-up after the
''' licence check, the login, the windows a click opens, the supplies the imports read.
''' </summary>
Partial Friend Module Ambiente

    ''' <summary>Messages shown when Docfa.exe started in the test's domain (before any test).</summary>
    Friend ReadOnly MessaggiAllAvvio As New List(Of String)

    ''' <summary>
    ''' Starts Docfa.exe once in the test's domain, as a user would: the licence service refuses, the
    ''' refusal is shown (closed here) and the program ends; the domain then has Docfa as its program,
    ''' whose folder holds its Temp pages. Then a program folder of the test's own with the template,
    ''' what a valid licence gives, then what the program runs after the licence check (configuration
    ''' check, which creates the database from the template, first-login updates, connection).
    ''' </summary>
    Friend Sub Prepara(cartella As String)
        If Assembly.GetEntryAssembly() Is Nothing Then
            Esegui(Sub() AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Docfa.exe")))
            MessaggiAllAvvio.AddRange(Messaggi)
        End If
        Directory.CreateDirectory(Path.Combine(cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(cartella, "Database", "Template.sql"), True)
        LicenseManager.Percorsi.CartellaProgramma = cartella
        LicenseManager.ProductSettings.Ricarica()
        LicenseManager.License.ImpostaLicenzaPerTest("DOCFA-TEST", "Comune di Prova", Nothing)
        Docfa.My.MyApplication.Avvia()
    End Sub

    ''' <summary>The login and the main window: the windows a click opens are the others.</summary>
    Private Function DelProgramma(f As Form) As Boolean
        Return TypeOf f Is Docfa.frmLogin OrElse TypeOf f Is Docfa.frmMain
    End Function

    ''' <summary>Logs in as admin, whose password the template sets; the main window opens unless the password is wrong.</summary>
    Friend Function Accedi(Optional password As String = "admin") As Docfa.frmLogin
        Dim login As New Docfa.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Esegui(AddressOf login.btnAccedi.PerformClick)
        Return login
    End Function

    ''' <summary>The main window opened by the login.</summary>
    Friend Function Principale() As Docfa.frmMain
        Return Application.OpenForms.OfType(Of Docfa.frmMain).Single()
    End Function

    ''' <summary>Closes the windows of the login and disposes them (the command poll of the main window stops with it).</summary>
    Friend Sub Chiudi(login As Form)
        For Each f In Application.OpenForms.OfType(Of Docfa.frmMain).ToList()
            f.Dispose()
        Next
        login.Dispose()
    End Sub

#Region "Forniture"

    ''' <summary>A DOCFA record of the given type: 350 characters, the common header, blanks elsewhere but the given fields.</summary>
    Friend Function Record(tipo As Char, ParamArray campi As Object()) As String
        Dim riga = ("00010011001" & "00000" & tipo).PadRight(350).ToCharArray()
        For i = 0 To campi.Length - 1 Step 2
            CStr(campi(i + 1)).ToCharArray().CopyTo(riga, CInt(campi(i)))
        Next
        Return New String(riga)
    End Function

    ''' <summary>A zip archive with the given entries (name, content; a Byte() content is written as is).</summary>
    Friend Sub Zip(file_ As String, ParamArray voci As Object())
        Using zs As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(File.Create(file_))
            For i = 0 To voci.Length - 1 Step 2
                zs.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(CStr(voci(i))))
                Dim b = If(TryCast(voci(i + 1), Byte()), Text.Encoding.ASCII.GetBytes(CStr(voci(i + 1))))
                zs.Write(b, 0, b.Length)
            Next
        End Using
    End Sub

    ''' <summary>A pipe-separated line of the census, metric or plan files: the given fields at their indexes, the others empty.</summary>
    Friend Function Campi(numero As Integer, ParamArray valori As Object()) As String
        Dim c = Enumerable.Repeat("", numero).ToArray()
        For i = 0 To valori.Length - 1 Step 2
            c(CInt(valori(i))) = CStr(valori(i + 1))
        Next
        Return String.Join("|", c)
    End Function

    ''' <summary>
    ''' A DOCFA supply in its three zips (prefix A123P000001) in the folder: declaration D00012345 with
    ''' every record type (owner ROSSI MARIO, unit 12/345/3 A02, declarer BIANCHI LUCA), its census
    ''' data, metric data and plan PLAN001 (sheet 1, image in a nested zip), campiN in its N record. Returns the first zip.
    ''' </summary>
    Friend Function FornituraDocfa(cartella As String, ParamArray campiN As Object()) As String
        Directory.CreateDirectory(cartella)
        ' Record 9 (notes) is the one layout shorter than 350 characters.
        Dim righe As New List(Of String) From {
            Record("1"c, 17, "01022015", 25, "VAR", 28, "00001234"),
            Record("2"c, 24, "ROSSI MARIO", 160, "RSSMRA60C15H501X"),
            Record("3"c, 24, "V", 28, "  12", 32, "  345", 41, "   3", 45, " 00001VIA ROMA", 162, "A02", 165, "3 ", 179, "0000065074"),
            Record("A"c, 17, "BIANCHI", 41, "LUCA"),
            Record("9"c, 17, "NOTA DI PROVA").Substring(0, 317)}
        righe.AddRange("45678BCHILMNOPQR".Select(Function(c) If(c = "N"c, Record(c, campiN), Record(c))))
        Dim p = "A123P000001"
        Dim planimetria = New IO.MemoryStream()
        Using zs As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(planimetria)
            zs.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry("PLAN001.001"))
            zs.Write({73, 73, 42, 0}, 0, 4)
        End Using
        Zip(Path.Combine(cartella, p & "_1.zip"), p & "_DOC.LIS", New String(" "c, 24) & "01/2015        A123", "D00012345.DAT", String.Join(vbCrLf, righe))
        Zip(Path.Combine(cartella, p & "_2.zip"), p & "_DC.LIS", "A123|15032015|1",
            p & "_DC.DAT", Campi(34, 0, "A123", 2, "1", 3, "D00012345", 4, "15032015", 6, "A02", 7, "3", 8, "5", 9, "80", 10, "650,74", 22, "12", 23, "345", 25, "3", 28, "VIA", 29, "ROMA", 30, "10"))
        Zip(Path.Combine(cartella, p & "_3.zip"), p & "_DM_PL.LIS", "A123|x|1|1|1|1|1",
            p & "_DM.DAT", Campi(10, 0, "A123", 2, "1", 3, "D00012345", 4, "15032015", 5, "1", 6, "50", 7, "Cucina", 8, "270", 9, "300"),
            p & "_SC.DAT", Campi(9, 0, "A123", 2, "1", 3, "D00012345", 4, "15032015", 5, "PLAN001", 6, "1", 7, "A4", 8, "200"),
            p & "_PL.zip", planimetria.ToArray())
        Return Path.Combine(cartella, p & "_1.zip")
    End Function

    ''' <summary>
    ''' An FMD supply (prefix A123_FMD_201501) in the folder: the summary with the building of
    ''' D00012345 (12/345/3) and one never declared (12/400/9, protocol F00077777, census data C06,
    ''' no DOCFA file: a supply message says so), its three zips. Returns the summary.
    ''' </summary>
    Friend Function FornituraFMD(cartella As String) As String
        Directory.CreateDirectory(cartella)
        Dim p = "A123_FMD_201501"
        File.WriteAllLines(Path.Combine(cartella, p & "_RIEP.csv"), {"TSez;TFoglio;TPart;FSez;FFoglio;FPart;FSub;Docfa;Anno", ";12;345;;12;345;3;D00012345;2015", ";12;400;;12;400;9;F00077777;2015"})
        Zip(Path.Combine(cartella, p & "_DOC.zip"), p & "_DOC.LIS", New String(" "c, 24) & "01/2015        A123" & vbCrLf & "Elenco documenti" & vbCrLf & "Nome documento: F00077777    DOCFA non presente")
        Zip(Path.Combine(cartella, p & "_DC.zip"), p & "_DC.LIS", "A123|20032015|1",
            p & "_DC.DAT", Campi(34, 0, "A123", 2, "2", 3, "F00077777", 4, "15032015", 6, "C06", 7, "2", 8, "18", 9, "20", 10, "90", 22, "12", 23, "400", 25, "9", 28, "PIAZZA", 29, "DANTE", 30, "1"))
        Zip(Path.Combine(cartella, p & "_DM.zip"), p & "_DM_PL.LIS", "A123|x|1|1|1|1|1",
            p & "_DM.DAT", Campi(10, 0, "A123", 2, "2", 3, "F00077777", 4, "15032015", 5, "1", 6, "18", 7, "Box", 8, "250", 9, "250"),
            p & "_SC.DAT", Campi(9, 0, "A123", 2, "2", 3, "F00077777", 4, "15032015", 5, "PLANFMD", 6, "1", 7, "A4", 8, "200"))
        Return Path.Combine(cartella, p & "_RIEP.csv")
    End Function

#End Region

End Module
