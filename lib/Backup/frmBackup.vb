Imports System.Configuration
Imports System.IO
Imports LicenseManager

Namespace Backup
    ''' <summary>
    ''' "Backup Database": copies the program's database file (ProductConfiguration.Current) into a
    ''' folder the user picks, as &lt;product&gt;_&lt;date&gt;_&lt;time&gt; with the database's extension, or
    ''' dumps it there as .sql when it is on the MariaDB server.
    ''' Init must be called with the product type before the form is shown.
    ''' </summary>
    Public Class frmBackup
        Inherits Form

        Friend WithEvents txtCartella As TextBox
        Friend WithEvents btnSfoglia As Button
        Friend WithEvents btnEsegui As Button
        Friend WithEvents btnChiudi As Button
        Private _prodotto As ProductInfo.ProductType

        Public Sub New()
            Dim lbl = New Label With {.Location = New Point(12, 14), .Size = New Size(400, 18), .Text = "Cartella in cui salvare la copia del database:"}
            txtCartella = New TextBox With {.Location = New Point(12, 36), .Size = New Size(360, 20)}
            btnSfoglia = New Button With {.Location = New Point(378, 34), .Size = New Size(34, 23), .Text = "..."}
            btnEsegui = New Button With {.Location = New Point(176, 70), .Size = New Size(120, 27), .Text = "Esegui backup"}
            btnChiudi = New Button With {.Location = New Point(302, 70), .Size = New Size(110, 27), .Text = "Chiudi", .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {lbl, txtCartella, btnSfoglia, btnEsegui, btnChiudi})
            CancelButton = btnChiudi
            ClientSize = New Size(424, 108)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            Text = "Backup database"
        End Sub

        Public Sub Init(prodotto As ProductInfo.ProductType)
            _prodotto = prodotto
            Text = "Backup database " & prodotto.ToString()
            txtCartella.Text = CartellaPredefinita()
        End Sub

        Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
            Using dlg As New FolderBrowserDialog With {.SelectedPath = txtCartella.Text}
                If dlg.ShowDialog(Me) = DialogResult.OK Then txtCartella.Text = dlg.SelectedPath
            End Using
        End Sub

        Private Sub btnEsegui_Click(sender As Object, e As EventArgs) Handles btnEsegui.Click
            If String.IsNullOrWhiteSpace(txtCartella.Text) Then
                MessageBox.Show("Indicare la cartella di destinazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            Try
                Dim copia = CopiaDatabase(txtCartella.Text, _prodotto.ToString())
                MessageBox.Show("Backup eseguito:" & vbCrLf & copia, "Backup database", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Backup non riuscito: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>Backup without any window, into the default folder (Backup beside the database).</summary>
        Public Shared Sub BackupSilente()
            CopiaDatabase(CartellaPredefinita(), Path.GetFileNameWithoutExtension(FileDatabase()))
        End Sub

        Private Shared Function FileDatabase() As String
            Return ProductConfiguration.FileDatabase(ProductConfiguration.Current.NomeDatabase)
        End Function

        Private Shared Function CartellaPredefinita() As String
            Return Path.Combine(Path.GetDirectoryName(FileDatabase()), "Backup")
        End Function

        ''' <summary>Copies the database file (or dumps the MariaDB database) into the folder and returns the copy's path.</summary>
        Friend Shared Function CopiaDatabase(cartella As String, prefisso As String) As String
            Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = ProductConfiguration.Dialetto(), .DatabaseName = ProductConfiguration.Current.NomeDatabase}
            If db.IsMariaDB Then Return EsportaMariaDB(cartella, prefisso, db.MariaDBName())
            Dim origine = FileDatabase()
            If Not File.Exists(origine) Then Throw New FileNotFoundException("Database non trovato: " & origine, origine)
            Directory.CreateDirectory(cartella)
            Dim copia = Path.Combine(cartella, prefisso & "_" & Date.Now.ToString("yyyyMMdd_HHmmss") & Path.GetExtension(origine))
            File.Copy(origine, copia, True)
            ' Orm keeps SQLite databases in WAL mode: changes not yet checkpointed are in the -wal file.
            If File.Exists(origine & "-wal") Then File.Copy(origine & "-wal", copia & "-wal", True)
            Return copia
        End Function

        ''' <summary>
        ''' Dumps the program's MariaDB database into the folder as &lt;prefix&gt;_&lt;date&gt;_&lt;time&gt;.sql with
        ''' mariadb-dump (the MariaDB client), on the server and with the account Orm connects with
        ''' (127.0.0.1, Orm.MariaDB.User and Orm.MariaDB.Password), and returns the dump's path.
        ''' </summary>
        Private Shared Function EsportaMariaDB(cartella As String, prefisso As String, database As String) As String
            Directory.CreateDirectory(cartella)
            Dim copia = Path.Combine(cartella, prefisso & "_" & Date.Now.ToString("yyyyMMdd_HHmmss") & ".sql")
            Dim avvio As New ProcessStartInfo("mariadb-dump", String.Format("--host=127.0.0.1 --user=""{0}"" --result-file=""{1}"" ""{2}""",
                                                                            ConfigurationManager.AppSettings("Orm.MariaDB.User"), copia, database)) With {
                .UseShellExecute = False, .RedirectStandardError = True, .CreateNoWindow = True}
            avvio.EnvironmentVariables("MYSQL_PWD") = ConfigurationManager.AppSettings("Orm.MariaDB.Password")
            Using p = Process.Start(avvio)
                Dim errori = p.StandardError.ReadToEnd()
                p.WaitForExit()
                If p.ExitCode <> 0 Then
                    ' A dump stopped halfway is no backup.
                    File.Delete(copia)
                    Throw New IOException(errori.Trim())
                End If
            End Using
            Return copia
        End Function
    End Class
End Namespace
