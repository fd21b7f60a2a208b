using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Enc.Common;
using EncModel.Common;
using MySqlConnector;
using Xunit;

// The licence, the configuration and the connection are shared state: the tests run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Enc.Tests
{
    /// <summary>
    /// Start-up behind the licence check: a program folder of its own whose configuration names a
    /// MariaDB database of the test (dropped after), what a valid licence gives, then what the
    /// program runs after the check.
    /// </summary>
    public class AvvioTests : IDisposable
    {
        private readonly string cartella = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        private readonly string database = "enctest_" + Guid.NewGuid().ToString("N").Substring(0, 12);

        private static readonly List<string> finestreAllAvvio = new List<string>();

        /// <summary>
        /// Starts Enc.exe once in the test's domain, as a user would: the licence service refuses,
        /// the refusal is shown (closed here) and the program ends. The domain then has Enc as its
        /// program, whose folder the main window watches for linked-product commands.
        /// </summary>
        static AvvioTests()
        {
            Timer t = ChiudiFinestre(finestreAllAvvio);
            AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Enc.exe"));
            t.Stop();
        }

        public AvvioTests()
        {
            Directory.CreateDirectory(Path.Combine(cartella, "Database"));
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(cartella, "Database", "Template.sql"));
            File.WriteAllText(Path.Combine(cartella, "Configurazione.xml"),
                "<Configurazione><NomeDatabase>" + database + "</NomeDatabase><PathFile>Dati</PathFile></Configurazione>");
            LicenseManager.Percorsi.CartellaProgramma = cartella;
            LicenseManager.License.ImpostaLicenzaPerTest("ENC-TEST", "Comune di Prova", null);
            Program.Avvia();
        }

        public void Dispose()
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                f.Dispose();
            LicenseManager.Percorsi.CartellaProgramma = null;
            using (MySqlConnection c = new MySqlConnection("Server=127.0.0.1;User ID=tax;Password=tax;SslMode=None"))
            {
                c.Open();
                using (MySqlCommand cmd = c.CreateCommand())
                {
                    cmd.CommandText = "DROP DATABASE IF EXISTS `" + database + "`";
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>Closes, from a timer, every form a job opens (all but the login and the main window), noting its type.</summary>
        private static Timer ChiudiFinestre(List<string> aperte)
        {
            Timer t = new Timer { Interval = 300 };
            t.Tick += (s, e) =>
            {
                foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                {
                    if (f is frmLogin || f is frmMain)
                        continue;
                    if (aperte != null)
                        aperte.Add(f.GetType().FullName);
                    f.Close();
                }
            };
            t.Start();
            return t;
        }

        private static frmLogin Accedi(string password)
        {
            frmLogin login = new frmLogin();
            login.Show();
            login.txtUsername.Text = "admin";
            login.txtPassword.Text = password;
            Timer t = ChiudiFinestre(null);
            login.btnAccedi.PerformClick();
            t.Stop();
            return login;
        }

        private static DataTable Query(string sql)
        {
            DataTable dt = null;
            Declarations.DB.ExecQry(sql, ref dt);
            return dt;
        }

        [Fact]
        public void LoginApreLaFinestraPrincipaleSulDatabaseCreatoDalModello()
        {
            frmLogin login = Accedi("admin");

            frmMain principale = Application.OpenForms.OfType<frmMain>().Single();
            Assert.False(login.Visible);
            Assert.Same(login, RisorseGlobali.frmLogIn);
            Assert.Equal("admin", EncModel.Services.Security.Username);
            DataTable dt = Query("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo");
            Assert.Equal(14, Convert.ToInt32(dt.Rows[0]["Versione"]));
            Assert.Equal(14, Convert.ToInt32(dt.Rows[0]["VersionePrimaLogin"]));
            // The updates of the first start add the lookup tables the search filters use.
            Assert.Equal(11, Query("SELECT * FROM Attivita").Rows.Count);
            Assert.Equal(4, Query("SELECT * FROM TipologiaQuadro").Rows.Count);
            Assert.Equal(4, Query("SELECT * FROM TipologiaImmobili").Rows.Count);
        }

        [Fact]
        public void SenzaLicenzaIlProgrammaSiFermaAlRifiuto()
        {
            // Only the licence refusal was shown: no login form.
            Assert.Equal(new[] { "System.Windows.Forms.MessageBox+MessageBoxForm" }, finestreAllAvvio);
            Assert.Equal("Enc", System.Reflection.Assembly.GetEntryAssembly().GetName().Name);
        }

        [Fact]
        public void PasswordErrataRifiutata()
        {
            frmLogin login = Accedi("sbagliata");
            Assert.True(login.Visible);
            Assert.Empty(Application.OpenForms.OfType<frmMain>());
        }

        private static IEnumerable<ToolStripItem> Voci(ToolStripItemCollection voci)
        {
            foreach (ToolStripItem v in voci)
            {
                yield return v;
                ToolStripMenuItem m = v as ToolStripMenuItem;
                if (m != null)
                    foreach (ToolStripItem sotto in Voci(m.DropDownItems))
                        yield return sotto;
            }
        }

        [Fact]
        public void OgniSchermataDellaBarraEDeiMenuSiApre()
        {
            Accedi("admin");
            frmMain principale = Application.OpenForms.OfType<frmMain>().Single();
            Dictionary<string, string> attese = new Dictionary<string, string>
            {
                { "Esplora dati", "Enc.Forms.Enc.frmExploreData" },
                { "Import flussi", "UIElement.Forms.frmImport" },
                { "Riepilogo flussi", "UIElement.Forms.frmImportResume" },
                { "Controlla aggiornamenti", "System.Windows.Forms.MessageBox+MessageBoxForm" },
                { "Configurazione iniziale", "LicenseManager.frmConfigurazione" },
                { "Inserisci nuovo seriale", "LicenseManager.frmMailSeriale" },
                { "Configurazione collegamento prodotti", "LicenseManager.frmConfigureLink" },
                { "Backup Database", "Backup.frmBackup" },
                { "Configurazione sistema", "Enc.Forms.Enc.frmConfiguration" },
                { "Cambio Password", "Enc.Forms.Enc.frmModificaPassword" },
                { "Info sulla versione", "UIElement.Forms.frmInfoVersione" },
                { "Informazioni sul programma", "UIElement.Forms.frmInfo" },
            };
            List<ToolStripItem> voci = Voci(principale.tlsMenu.Items).Concat(Voci(principale.menuStrip.Items)).ToList();
            foreach (KeyValuePair<string, string> a in attese)
            {
                List<string> aperte = new List<string>();
                Timer t = ChiudiFinestre(aperte);
                voci.Single(v => v.Text == a.Key).PerformClick();
                t.Stop();
                Assert.Equal(a.Value, aperte.FirstOrDefault());
            }
        }

        [Fact]
        public void ComandoEsploraDatiCFApreLaRicercaSulCodiceFiscale()
        {
            // The sending product finds Enc through its configured link (a do-nothing program here).
            string programma = Path.Combine(cartella, "Enc.sh");
            File.WriteAllText(programma, "#!/bin/sh\n");
            System.Diagnostics.Process.Start("chmod", "+x \"" + programma + "\"").WaitForExit();
            LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.LeggiENC, LicenseManager.ProductSettings.PROGRAMMA, programma);
            LicenseManager.ProductLink.Azione az = new LicenseManager.ProductLink.Azione { Comando = "EsploraDati_CF" };
            az.Parametri.Add("80012345678");
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiENC, az, "admin", "admin");

            // The main window reads the pending command when it opens: the search opens modally on
            // its thread, its tax code is read, then it is closed.
            string cf = null;
            Timer t = new Timer { Interval = 300 };
            t.Tick += (s, e) =>
            {
                foreach (Forms.Enc.frmExploreData f in Application.OpenForms.OfType<Forms.Enc.frmExploreData>().ToList())
                {
                    cf = f.txtCF.Text;
                    f.Close();
                }
            };
            t.Start();
            Accedi("admin");
            DateTime fine = DateTime.Now.AddSeconds(20);
            while (cf == null && DateTime.Now < fine)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(50);
            }
            t.Stop();
            Assert.Equal("80012345678", cf);
        }

        /// <summary>A record of the ENC file: 1898 characters, the type at 0, the fields at their positions.</summary>
        private static string Riga(char tipo, params object[] campi)
        {
            StringBuilder sb = new StringBuilder(new string(' ', 1898));
            sb[0] = tipo;
            for (int i = 0; i < campi.Length; i += 2)
            {
                string v = (string)campi[i + 1];
                for (int c = 0; c < v.Length; c++)
                    sb[(int)campi[i] + c] = v[c];
            }
            return sb.ToString();
        }

        [Fact]
        public void DichiarazioneImportataSiTrovaSiStampaESiEsporta()
        {
            string file = Path.Combine(cartella, "enc.txt");
            File.WriteAllLines(file, new[]
            {
                Riga('0', 15, "ENC16"),
                Riga('B', 1, "80012345678", 89, "2015", 93, "2014", 151, "PARROCCHIA DI PROVA", 211, "80012345678"),
                // Three property blocks on the line: the empty ones (number 0000) go at the end of the import.
                Riga('C', 1, "80012345678", 89, "0001", 93, "3", 96, "VIA ROMA 1", 202, "A", 205, "12", 209, "345", 223, "A/2", 283, "000000000100000", 359, "0000", 629, "0000"),
                Riga('D', 1, "80012345678", 89, "0001", 93, "1000000000", 106, "VIA MILANO 2", 233, "B1", 293, "000000000200000"),
                Riga('E', 1, "80012345678", 89, "000000001000"),
                Riga('9', 1, "000000001", 10, "000000001", 19, "000000001", 28, "000000001"),
            });
            EncModel.Services.EncImport imp = new EncModel.Services.EncImport { ImportMessage = (m, f) => { } };
            // The import form takes the file only when CheckFile does not call it a fatal error.
            Assert.NotEqual(SharedUtils.Utils.ImportState.ErroreFatale, imp.CheckFile(file, "", ""));
            imp.ExecuteImport(file);

            Accedi("admin");
            Forms.Enc.frmExploreData esplora = new Forms.Enc.frmExploreData();
            esplora.Show();
            esplora.txtCF.Text = "80012345";
            esplora.cmbTipoQuadro.SelectedValue = 4;
            esplora.Cerca();
            Assert.Equal(1, esplora.dgvFrontespizio.Rows.Count);
            Assert.Equal(1, esplora.dgvQuadroA.Rows.Count);
            Assert.Equal("A02", esplora.dgvQuadroA.Rows[0].Cells["ImmCatQual"].Value);
            Assert.Equal(1, esplora.dgvQuadroB.Rows.Count);
            Assert.Equal(1, esplora.dgvQuadroCD.Rows.Count);

            int id = Convert.ToInt32(esplora.dgvFrontespizio.Rows[0].Cells["IDFrontespizio"].Value);
            string pdf = new EncModel.Services.PrintManager().GetPdfTempFile(id);
            Assert.Equal("%PDF", Encoding.ASCII.GetString(File.ReadAllBytes(pdf), 0, 4));
            File.Delete(pdf);

            string csv = Path.Combine(cartella, "enc.csv");
            esplora.Esporta(csv);
            // One line per record of the declaration, each behind the header of its kind.
            Assert.Equal(new[] { "F", "A", "B", "C", "D" },
                File.ReadAllLines(csv).Where(l => l.StartsWith("1;")).Select(l => l.Split(';')[2]));

            // Another kind of declaration finds nothing; the category of its property finds it.
            esplora.cmbTipoQuadro.SelectedValue = 1;
            esplora.Cerca();
            Assert.Equal(0, esplora.dgvFrontespizio.Rows.Count);
            esplora.cmbTipoQuadro.SelectedIndex = 0;
            esplora.cmbCategoria.SelectedValue = "A02";
            esplora.Cerca();
            Assert.Equal(1, esplora.dgvFrontespizio.Rows.Count);
        }

        [Fact]
        public void CambioPasswordEConfigurazioneDelComune()
        {
            Accedi("admin");
            Forms.Enc.frmModificaPassword pwd = new Forms.Enc.frmModificaPassword();
            pwd.Show();
            pwd.txtPasswordAttuale.Text = "admin";
            pwd.txtNuovaPassword.Text = "nuova";
            pwd.txtConfermaPassword.Text = "nuova";
            Timer t = ChiudiFinestre(null);
            pwd.btnConferma.PerformClick();
            t.Stop();
            Assert.Equal(DialogResult.OK, pwd.DialogResult);
            Assert.False(EncModel.Services.Security.ControllaUsername("admin", "admin"));
            Assert.True(EncModel.Services.Security.ControllaUsername("admin", "nuova"));

            Forms.Enc.frmConfiguration conf = new Forms.Enc.frmConfiguration();
            conf.Show();
            conf.txtNomeComune.Text = "Comune di Prova";
            conf.btnSalva.PerformClick();
            Assert.Equal("Comune di Prova", EncModel.Services.EncConfiguration.GetConfiguration()["NomeComune"]);
        }
    }
}
