Imports System.Configuration
Imports System.IO
Imports System.Text.RegularExpressions
Imports Orm.Data

Namespace LicenseManager

    ''' <summary>
    ''' The program's configuration, kept in Configurazione.xml in the executable folder (edited by
    ''' frmConfigurazione). When the file is missing, NomeDatabase and PathFile come from the App.config
    ''' appSettings of the same names. The edition flags come from the licence, not from the file.
    ''' </summary>
    Public Class ProductConfiguration

        Friend Const NOME_FILE As String = "Configurazione.xml"

        ''' <summary>A municipality licence sharing the installation, with its own database.</summary>
        Public Class LicenzaComune
            Public Property NomeComune As String
            Public Property NomeDataBase As String
            Public Property SqlServerDataBase As String

            ''' <summary>Makes this licence the one in use: its databases become the program's databases.</summary>
            Public Sub Utilizza()
                Current.LicenzaUtilizzata = Me
                Current.NomeDatabase = NomeDataBase
                If Not String.IsNullOrEmpty(SqlServerDataBase) Then Current.SQLServerDatabase = SqlServerDataBase
            End Sub
        End Class

        Private Shared _current As ProductConfiguration

        Public Shared ReadOnly Property Current As ProductConfiguration
            Get
                If _current Is Nothing Then Init()
                Return _current
            End Get
        End Property

        Public Property NomeDatabase As String
        Public Property PathFile As String
        Public Property SQLServerHost As String
        Public Property SQLServerUsername As String
        Public Property SQLServerPassword As String
        Public Property SQLServerDatabase As String
        Public Property AbilitaLogQuery As Boolean
        Public Property AbiltaContenutiOnline As Boolean
        Public Property ElencoLicenzeComune As New List(Of LicenzaComune)
        Public Property LicenzaUtilizzata As LicenzaComune
        ''' <summary>Serial of the licence, sent to the licence service.</summary>
        Friend Property Seriale As String

        ' Edition flags: what the confirmed licence gives (set by tests through the Friend setters).
        Private _gallarexEnterprise, _accertaTu, _catastoEnterprise, _esportazioneMassivaPDF As Boolean

        Public Property GALLAREXEnterpise As Boolean
            Get
                Return _gallarexEnterprise
            End Get
            Friend Set(value As Boolean)
                _gallarexEnterprise = value
            End Set
        End Property

        Public Property AccertaTu As Boolean
            Get
                Return _accertaTu
            End Get
            Friend Set(value As Boolean)
                _accertaTu = value
            End Set
        End Property

        Public Property CatastoEnterprise As Boolean
            Get
                Return _catastoEnterprise
            End Get
            Friend Set(value As Boolean)
                _catastoEnterprise = value
            End Set
        End Property

        Public Property EsportazioneMassivaPDFAbilitata As Boolean
            Get
                Return _esportazioneMassivaPDF
            End Get
            Friend Set(value As Boolean)
                _esportazioneMassivaPDF = value
            End Set
        End Property

        ''' <summary>(Re)reads the configuration file, keeping the edition flags of the licence.</summary>
        Public Shared Sub Init()
            Dim c As New ProductConfiguration
            If _current IsNot Nothing Then
                c._gallarexEnterprise = _current._gallarexEnterprise
                c._accertaTu = _current._accertaTu
                c._catastoEnterprise = _current._catastoEnterprise
                c._esportazioneMassivaPDF = _current._esportazioneMassivaPDF
            End If
            Dim file_ = Path.Combine(Percorsi.CartellaProgramma, NOME_FILE)
            If File.Exists(file_) Then
                Dim x = XElement.Load(file_)
                c.NomeDatabase = Percorsi.NomeDatabase(CStr(x.Element("NomeDatabase")))
                c.PathFile = Percorsi.Assoluto(CStr(x.Element("PathFile")))
                c.SQLServerHost = CStr(x.Element("SQLServerHost"))
                c.SQLServerUsername = CStr(x.Element("SQLServerUsername"))
                c.SQLServerPassword = CStr(x.Element("SQLServerPassword"))
                c.SQLServerDatabase = CStr(x.Element("SQLServerDatabase"))
                c.AbilitaLogQuery = CStr(x.Element("AbilitaLogQuery")) = "1"
                c.AbiltaContenutiOnline = CStr(x.Element("AbiltaContenutiOnline")) = "1"
                c.Seriale = CStr(x.Element("Seriale"))
                For Each l In x.Elements("LicenzaComune")
                    c.ElencoLicenzeComune.Add(New LicenzaComune With {.NomeComune = CStr(l.Attribute("NomeComune")),
                                                                      .NomeDataBase = Percorsi.NomeDatabase(CStr(l.Attribute("NomeDataBase"))),
                                                                      .SqlServerDataBase = CStr(l.Attribute("SqlServerDataBase"))})
                Next
            Else
                c.NomeDatabase = Percorsi.NomeDatabase(ConfigurationManager.AppSettings("NomeDatabase"))
                c.PathFile = Percorsi.Assoluto(ConfigurationManager.AppSettings("PathFile"))
            End If
            _current = c
        End Sub

        ''' <summary>
        ''' Start-up check: the configuration names a database; when it (or the database of a municipality
        ''' licence) does not exist yet it is created from the program's Database/Template.sql (a database without
        ''' the template's first table counts as missing).
        ''' </summary>
        Public Shared Function Check() As Boolean
            Init()
            Return CreaDatabaseMancanti()
        End Function

        ''' <summary>
        ''' Check after reading the configuration, also run by File > Configurazione iniziale once saved, before
        ''' the program reconnects: creates the databases the configuration names that do not exist yet.
        ''' </summary>
        Public Shared Function CreaDatabaseMancanti() As Boolean
            If Not IndicaDatabase(Current.NomeDatabase) Then Return False
            ' Each municipality licence has a database of its own, created the same way.
            If Not {Current.NomeDatabase}.Concat(Current.ElencoLicenzeComune.Select(Function(l) l.NomeDataBase)) _
                .Where(Function(n) Not String.IsNullOrWhiteSpace(n)).Distinct().All(Function(n) CreaSeManca(n, Dialetto(), "Template.sql")) Then Return False
            ' The Enterprise edition has its SQL Server databases too, where the program ships their template.
            If Not Current.GALLAREXEnterpise OrElse Not File.Exists(Path.Combine(Percorsi.CartellaProgramma, "Database", "TemplateEnterprise.sql")) Then Return True
            Return {Current.SQLServerDatabase}.Concat(Current.ElencoLicenzeComune.Select(Function(l) l.SqlServerDataBase)) _
                .Where(Function(n) Not String.IsNullOrWhiteSpace(n)).Distinct() _
                .All(Function(n) CreaSeManca(n, OrmDb.SqlDialect.SQLServer, "Template.sql", "TemplateEnterprise.sql"))
        End Function

        ''' <summary>Check's first step, also run by frmConfigurazione before saving: a database is named; tells the user when it is not.</summary>
        Friend Shared Function IndicaDatabase(nomeDatabase As String) As Boolean
            If Not String.IsNullOrWhiteSpace(nomeDatabase) Then Return True
            MessageBox.Show("La configurazione non indica il database del programma.", "Configurazione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Function

        ''' <summary>The dialect of the program's database: MYSQL where App.config's DialettoDatabase says so, else SQLite.</summary>
        Public Shared Function Dialetto() As OrmDb.SqlDialect
            Return If(String.Equals(ConfigurationManager.AppSettings("DialettoDatabase"), "MYSQL", StringComparison.OrdinalIgnoreCase),
                      OrmDb.SqlDialect.MYSQL, OrmDb.SqlDialect.Sqlite)
        End Function

        ''' <summary>Creates a database from the templates in Database/ when it does not exist yet; tells the user when that fails.</summary>
        Private Shared Function CreaSeManca(nomeDatabase As String, dialetto As OrmDb.SqlDialect, ParamArray modelli As String()) As Boolean
            Dim db As New OrmDb With {.SelctedSQLDialect = dialetto, .DatabaseName = nomeDatabase}
            Dim mariaDB = db.IsMariaDB
            Dim file_ = FileDatabase(nomeDatabase)
            Dim esiste = mariaDB OrElse File.Exists(file_)
            Try
                db.Password = License.CurrentProductInfo.DatabasePassword
                Dim istruzioni = modelli.SelectMany(Function(m) IstruzioniModello(Path.Combine(Percorsi.CartellaProgramma, "Database", m))).ToList()
                If esiste Then
                    ' The database exists when the first table of the template is there (an SQLite file may be
                    ' the empty one a connection to a missing file leaves).
                    Dim tabella = Regex.Match(String.Join(vbLf, istruzioni), "CREATE\s+TABLE\s+[\[`""]?(\w+)", RegexOptions.IgnoreCase).Groups(1).Value
                    Try
                        db.ExecQry("SELECT COUNT(*) FROM " & tabella)
                        Return True
                    Catch
                    End Try
                End If
                For Each istruzione In istruzioni
                    db.ExecQry(istruzione)
                Next
                Return True
            Catch ex As Exception
                ' Only a file made here is removed: a user's file stays as it is.
                If Not esiste Then
                    For Each f In {file_, file_ & "-wal", file_ & "-shm"}
                        File.Delete(f)
                    Next
                End If
                MessageBox.Show("Impossibile creare il database " & nomeDatabase & " dal modello " & String.Join(", ", modelli) & ":" & vbCrLf & ex.Message,
                                "Configurazione", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        End Function

        ''' <summary>The statements of a template: each ends with ";" at the end of a line; "--" lines are comments.</summary>
        Private Shared Function IstruzioniModello(modello As String) As List(Of String)
            Dim istruzioni As New List(Of String)
            Dim corrente As New Text.StringBuilder
            For Each riga In File.ReadAllLines(modello)
                If riga.Trim().StartsWith("--") Then Continue For
                corrente.AppendLine(riga)
                If riga.TrimEnd().EndsWith(";") Then
                    istruzioni.Add(corrente.ToString().Trim().TrimEnd(";"c))
                    corrente.Clear()
                End If
            Next
            If corrente.ToString().Trim() <> "" Then istruzioni.Add(corrente.ToString().Trim())
            Return istruzioni
        End Function

        ''' <summary>The SQLite file Orm opens for a database name (NomeDatabase or a GetProductConnection value).</summary>
        Public Shared Function FileDatabase(nome As String) As String
            Return Percorsi.FileDatabase(nome)
        End Function

        ''' <summary>Folder of the query log, ending with a separator.</summary>
        Public Shared Function FullPathLog() As String
            Dim cartella = Path.Combine(Percorsi.CartellaProgramma, "log")
            Directory.CreateDirectory(cartella)
            Return cartella & Path.DirectorySeparatorChar
        End Function

        ''' <summary>Stores one setting in the configuration file, leaving the others as they are there.</summary>
        Public Sub SaveConfiguration(nome As String, valore As String)
            Dim x = LeggiFile()
            x.SetElementValue(nome, valore)
            x.Save(Path.Combine(Percorsi.CartellaProgramma, NOME_FILE))
        End Sub

        ''' <summary>Stores the whole configuration (frmConfigurazione).</summary>
        Friend Sub Salva()
            Dim x = LeggiFile()
            x.SetElementValue("NomeDatabase", NomeDatabase)
            x.SetElementValue("PathFile", PathFile)
            x.SetElementValue("SQLServerHost", SQLServerHost)
            x.SetElementValue("SQLServerUsername", SQLServerUsername)
            x.SetElementValue("SQLServerPassword", SQLServerPassword)
            x.SetElementValue("SQLServerDatabase", SQLServerDatabase)
            x.SetElementValue("AbilitaLogQuery", If(AbilitaLogQuery, "1", "0"))
            x.SetElementValue("AbiltaContenutiOnline", If(AbiltaContenutiOnline, "1", "0"))
            x.Elements("LicenzaComune").Remove()
            For Each l In ElencoLicenzeComune
                x.Add(New XElement("LicenzaComune", New XAttribute("NomeComune", If(l.NomeComune, "")),
                                   New XAttribute("NomeDataBase", If(l.NomeDataBase, "")),
                                   New XAttribute("SqlServerDataBase", If(l.SqlServerDataBase, ""))))
            Next
            x.Save(Path.Combine(Percorsi.CartellaProgramma, NOME_FILE))
        End Sub

        ''' <summary>The configuration file as it is, or one holding the current settings when it is missing.</summary>
        Private Function LeggiFile() As XElement
            Dim file_ = Path.Combine(Percorsi.CartellaProgramma, NOME_FILE)
            If File.Exists(file_) Then Return XElement.Load(file_)
            Return New XElement("Configurazione", New XElement("NomeDatabase", NomeDatabase), New XElement("PathFile", PathFile))
        End Function

    End Class

End Namespace
