using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Enc.Common;
using EncModel.Common;
using Xunit;

namespace Enc.Tests
{
    /// <summary>
    /// Start-up behind the licence check, login, closing, the licences of the municipalities and the
    /// commands of the other programs.
    /// </summary>
    public class AvvioTests : IDisposable
    {
        private readonly string cartella = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        private readonly string database = "enctest_" + Guid.NewGuid().ToString("N").Substring(0, 12);

        public AvvioTests()
        {
            Ambiente.Prepara(cartella, database);
        }

        public void Dispose()
        {
            Ambiente.Chiudi(database);
        }

        [Fact]
        public void SenzaLicenzaIlProgrammaSiFermaAlRifiuto()
        {
            // Only the licence refusal was shown: no login form.
            Assert.Equal(new[] { "System.Windows.Forms.MessageBox+MessageBoxForm" }, Ambiente.FinestreAllAvvio);
            Assert.Equal("Enc", System.Reflection.Assembly.GetEntryAssembly().GetName().Name);
        }

        [Fact]
        public void LoginApreLaFinestraPrincipaleSulDatabaseCreatoDalModello()
        {
            frmLogin login = Ambiente.Accedi("admin");

            frmMain principale = Ambiente.Principale();
            Assert.False(login.Visible);
            Assert.Same(login, RisorseGlobali.frmLogIn);
            Assert.Equal("admin", EncModel.Services.Security.Username);
            Assert.Equal("Leggi ENC  v. 2.1 Build 14", principale.Text);
            DataTable dt = Ambiente.Query("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo");
            Assert.Equal(14, Convert.ToInt32(dt.Rows[0]["Versione"]));
            Assert.Equal(14, Convert.ToInt32(dt.Rows[0]["VersionePrimaLogin"]));
            // The updates of the first start add the lookup tables the search filters use.
            Assert.Equal(11, Ambiente.Query("SELECT * FROM Attivita").Rows.Count);
            Assert.Equal(4, Ambiente.Query("SELECT * FROM TipologiaQuadro").Rows.Count);
            Assert.Equal(4, Ambiente.Query("SELECT * FROM TipologiaImmobili").Rows.Count);
        }

        [Fact]
        public void PasswordErrataRifiutata()
        {
            frmLogin login = Ambiente.Accedi("sbagliata");
            Assert.True(login.Visible);
            Assert.Empty(Application.OpenForms.OfType<frmMain>());
            Assert.Equal(new[] { "Username o password errati" }, Ambiente.Messaggi);
        }

        /// <summary>
        /// A subscription that expires in ten days: at the login the notice comes up, and its backup
        /// button opens the database backup.
        /// </summary>
        [Fact]
        public void AbbonamentoInScadenzaAvvisoAllAccesso()
        {
            LicenseManager.License.ImpostaLicenzaPerTest("ENC-TEST", "Comune di Prova", DateTime.Today.AddDays(10));
            Ambiente.Accedi("admin");
            Ambiente.Attendi(() => Application.OpenForms.OfType<LicenseManager.frmSubscription>().Any());
            LicenseManager.frmSubscription avviso = Application.OpenForms.OfType<LicenseManager.frmSubscription>().Single();
            Assert.Equal("L'abbonamento scade il " + DateTime.Today.AddDays(10).ToShortDateString() + ". Si consiglia di eseguire un backup dei dati e di rinnovarlo.", avviso.lblMessaggio.Text);
            Ambiente.Apri<Backup.frmBackup>(avviso.btnBackup.PerformClick, b => { });
        }

        [Fact]
        public void EsciChiudeIlProgramma()
        {
            frmLogin login = Ambiente.Accedi("admin");
            frmMain principale = Ambiente.Principale();
            // Closing asks the application to end, which closes the main window again: it must not recurse.
            Ambiente.Voce("Esci").PerformClick();
            Application.DoEvents();
            Assert.True(principale.IsDisposed);
            Assert.True(login.IsDisposed);
        }

        [Fact]
        public void LicenzaDelComuneSceltaDalMenu()
        {
            Ambiente.Chiudi(database);
            Ambiente.Prepara(cartella + "L", database + "_sede",
                "<LicenzaComune NomeComune=\"Roma\" NomeDataBase=\"Database/" + database + "_roma\" SqlServerDataBase=\"\" />" +
                "<LicenzaComune NomeComune=\"Milano\" NomeDataBase=\"Database/" + database + "_milano\" SqlServerDataBase=\"\" />");
            Ambiente.Accedi("admin");
            frmMain principale = Ambiente.Principale();
            ToolStripMenuItem licenza = (ToolStripMenuItem)Ambiente.Voce("Licenza");
            Assert.True(licenza.Visible);
            Ambiente.Voce("Roma").PerformClick();
            Assert.EndsWith("_roma", Declarations.DB.DatabaseName);
            Assert.Equal("Licenza Selezionata: ROMA", principale.lblLicenzaSelezionata.Text);
            Assert.Equal(new[] { "Roma" }, licenza.DropDownItems.Cast<ToolStripMenuItem>().Where(i => i.Checked).Select(i => i.Text));
            // The database of the licence was created from the template and got the version steps.
            Assert.Equal(14, Convert.ToInt32(Ambiente.Query("SELECT Versione FROM DatabaseInfo").Rows[0][0]));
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
            Ambiente.Accedi("admin");
            Ambiente.Attendi(() => cf != null);
            t.Stop();
            Assert.Equal("80012345678", cf);
        }
    }
}
