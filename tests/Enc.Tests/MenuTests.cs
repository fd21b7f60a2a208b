/*
 * Tests the main window's other menu items, each after a login as admin over a new folder and
 * database that Dispose hands to Ambiente.Chiudi. Items that pass a page, document or folder to
 * the desktop go through ConsegnaAlDesktop. It accepts either no exception or a Win32Exception.
 * Items that open a window go through Ambiente.Apri, which acts on the window in a callback. The
 * results are read back from the gathered messages, the configuration file, the database or the
 * licence and model services. The two tests that need municipal licences close this environment
 * and prepare another in a separate folder before logging in again.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EncModel.Common;
using Xunit;

namespace Enc.Tests
{
    /// <summary>
    /// The main window's other jobs: update check, suggestions, the File menu (configuration, serial,
    /// links, backup, database folder, system configuration), password change, manual and information.
    /// </summary>
    public class MenuTests : IDisposable
    {
        /// <summary>
        /// A random folder under the temp path, so that each instance writes its own
        /// Configuration.xml.
        /// </summary>
        private readonly string cartella = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        /// <summary>
        /// Twelve hex characters of a new GUID after the prefix give each test its own database.
        /// </summary>
        private readonly string database = "enctest_" + Guid.NewGuid().ToString("N").Substring(0, 12);

        public MenuTests()
        {
            Ambiente.Prepara(cartella, database);
            // Every test starts logged in, so the menu items can be reached at once.
            Ambiente.Accedi("admin");
        }

        public void Dispose()
        {
            Ambiente.Chiudi(database);
        }

        /// <summary>A job that hands a page, document or folder to the desktop, which has no handler here.</summary>
        private static void ConsegnaAlDesktop(string voce)
        {
            // Record.Exception catches whatever the click throws, so that the test can judge the
            // exception itself.
            Exception errore = Record.Exception(() => Ambiente.Voce(voce).PerformClick());
            // A Win32Exception counts as the desktop having no handler; any other exception fails
            // the test and shows its full text.
            Assert.True(errore == null || errore is Win32Exception, errore == null ? "" : errore.ToString());
        }

        [Fact]
        public void ControllaAggiornamentiSenzaENuovaBuildPubblicata()
        {
            // As shipped the update service's folder publishes nothing newer.
            Ambiente.Clic(Ambiente.Voce("Controlla aggiornamenti").PerformClick);
            // With nothing newer published, the check reports the installed build as current.
            Assert.Equal(new[] { "Il programma è aggiornato all'ultima versione disponibile." }, Ambiente.Messaggi);

            // A publication list placed beside the program makes the check see build 15, one above
            // the installed build 14.
            string pubblicazioni = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Aggiornamenti", "Pubblicazioni.xml");
            Directory.CreateDirectory(Path.GetDirectoryName(pubblicazioni));
            File.WriteAllText(pubblicazioni, "<Pubblicazioni><Prodotto Nome=\"Enc\" Build=\"15\" Note=\"Stampa corretta\" /></Pubblicazioni>");
            // The list is deleted in finally, so that a failing click still leaves the program's
            // folder as shipped for later tests.
            try
            {
                // Clears the first check's message, so that Single below sees only the second.
                Ambiente.Messaggi.Clear();
                Ambiente.Clic(Ambiente.Voce("Controlla aggiornamenti").PerformClick);
            }
            finally
            {
                File.Delete(pubblicazioni);
            }
            // The message names the published build and then the installed build.
            Assert.StartsWith("È disponibile un aggiornamento: Build 15 (installata: Build 14).", Ambiente.Messaggi.Single());
        }

        [Fact]
        public void SuggerimentiApreLaPagina()
        {
            ConsegnaAlDesktop("Suggerimenti");
        }

        /// <summary>
        /// A new database named there is made as at start (template, version steps) before Esplora
        /// dati, in the same run, reads it.
        /// </summary>
        [Fact]
        public void ConfigurazioneInizialeCambiaIlDatabase()
        {
            // OK here saves the configuration and, as the asserts below show, switches the open
            // database.
            Ambiente.Apri<LicenseManager.frmConfigurazione>(Ambiente.Voce("Configurazione iniziale").PerformClick, f =>
            {
                // This database name has not been used before, so it has to be created from the
                // template and given the version steps.
                f.txtNomeDatabase.Text = "Database/" + database + "_altro";
                f.btnOK.PerformClick();
            });
            // The switch takes effect at once on Declarations.DB and is also written to
            // Configuration.xml.
            Assert.EndsWith(database + "_altro", Declarations.DB.DatabaseName);
            Assert.Contains("Database/" + database + "_altro", File.ReadAllText(Path.Combine(cartella, "Configurazione.xml")));
            int categorie = 0, attivita = 0;
            Ambiente.Apri<Forms.Enc.frmExploreData>(Ambiente.Voce("Esplora dati").PerformClick, esplora =>
            {
                categorie = esplora.cmbCategoria.Items.Count;
                attivita = esplora.cmbAttivita.Items.Count;
            });
            // No error reached the user while the filter combos filled from the new database.
            Assert.Empty(Ambiente.Messaggi);
            // The template's categories and the version steps' activities, each after the empty "no filter" item.
            Assert.True(categorie > 1);
            // 12 is the 11 activities added by the version steps plus the empty item.
            Assert.Equal(12, attivita);
        }

        /// <summary>With municipal licences, the one in use stays in use, as the label and the menu say.</summary>
        [Fact]
        public void ConfigurazioneInizialeTieneLaLicenzaInUso()
        {
            // Rebuilds the environment with two municipal licences in a separate folder, using a
            // database name that ends in _sede, and logs in again.
            Ambiente.Chiudi(database);
            Ambiente.Prepara(cartella + "L", database + "_sede",
                "<LicenzaComune NomeComune=\"Comune B\" NomeDataBase=\"Database/" + database + "_b\" SqlServerDataBase=\"\" />" +
                "<LicenzaComune NomeComune=\"Comune C\" NomeDataBase=\"Database/" + database + "_c\" SqlServerDataBase=\"\" />");
            Ambiente.Accedi("admin");
            // Picking Comune B switches to its database before the configuration window opens.
            Ambiente.Voce("Comune B").PerformClick();
            // OK with no edits saves the configuration again, and this must not drop the licence
            // in use.
            Ambiente.Apri<LicenseManager.frmConfigurazione>(Ambiente.Voce("Configurazione iniziale").PerformClick, f => f.btnOK.PerformClick());
            Assert.EndsWith(database + "_b", Declarations.DB.DatabaseName);
            Assert.Equal("Comune B", LicenseManager.ProductConfiguration.Current.LicenzaUtilizzata.NomeComune);
        }

        /// <summary>A configuration naming no database is not saved: the window says so and stays open.</summary>
        [Fact]
        public void ConfigurazioneInizialeSenzaDatabaseNonSalvata()
        {
            // The file is read before the attempt, so that the test can show a refused save leaves
            // it unchanged.
            string file = Path.Combine(cartella, "Configurazione.xml"), prima = File.ReadAllText(file);
            Ambiente.Apri<LicenseManager.frmConfigurazione>(Ambiente.Voce("Configurazione iniziale").PerformClick, f =>
            {
                f.txtNomeDatabase.Text = "";
                f.btnOK.PerformClick();
                // DialogResult.None means the OK click did not close the window.
                Assert.Equal(DialogResult.None, f.DialogResult);
            });
            Assert.Equal(new[] { "La configurazione non indica il database del programma." }, Ambiente.Messaggi);
            Assert.Equal(prima, File.ReadAllText(file));
        }

        [Fact]
        public void NuovoSerialeRifiutatoDalServizioLicenze()
        {
            Ambiente.Apri<LicenseManager.frmMailSeriale>(Ambiente.Voce("Inserisci nuovo seriale").PerformClick, f =>
            {
                f.txtSeriale.Text = "ENC-NUOVO";
                f.txtEmail.Text = "tributi@comune.example";
                f.btnInvia.PerformClick();
                // The refused serial leaves the window open.
                Assert.Equal(DialogResult.None, f.DialogResult);
            });
            Assert.StartsWith("Seriale non accettato.", Ambiente.Messaggi.Single());
            // The refused serial is not written to the configuration.
            Assert.DoesNotContain("ENC-NUOVO", File.ReadAllText(Path.Combine(cartella, "Configurazione.xml")));
        }

        [Fact]
        public void CollegamentoProdottiSalvaIlProgramma()
        {
            Ambiente.Apri<LicenseManager.frmConfigureLink>(Ambiente.Voce("Configurazione collegamento prodotti").PerformClick, f =>
            {
                // Single fails the test if the grid lists GALLAREX no times or more than once.
                DataGridViewRow riga = f.grdProdotti.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells["Prodotto"].Value == "GALLAREX");
                riga.Cells["Programma"].Value = "/opt/gallarex/GALLAREX.exe";
                // The OK button is found by its text among the window's buttons.
                Ambiente.Pulsanti(f).Single(b => b.Text == "OK").PerformClick();
            });
            // GetProductLink reads back the program path saved from the grid.
            Assert.Equal("/opt/gallarex/GALLAREX.exe", LicenseManager.ProductLink.GetProductLink(LicenseManager.ProductInfo.ProductType.GALLAREX));
        }

        [Fact]
        public void BackupDatabaseSalvaLaCopiaDelDatabaseMariaDB()
        {
            string copie = Path.Combine(cartella, "Copie");
            Ambiente.Apri<Backup.frmBackup>(Ambiente.Voce("Backup Database").PerformClick, f =>
            {
                // The window has one text box, for the target folder; the test never creates that
                // folder, so the backup has to.
                f.Controls.OfType<TextBox>().Single().Text = copie;
                f.Controls.OfType<Button>().Single(b => b.Text == "Esegui backup").PerformClick();
            });
            // The backup leaves exactly one file in the folder.
            string copia = Directory.GetFiles(copie).Single();
            Assert.Equal("Backup eseguito:\r\n" + copia, Ambiente.Messaggi.Single());
            Assert.StartsWith("LeggiENC_", Path.GetFileName(copia));
            // The copy is an SQL dump whose CREATE TABLE statements quote table names with
            // backquotes.
            Assert.Contains("CREATE TABLE `Frontespizio`", File.ReadAllText(copia));
        }

        [Fact]
        public void ApriCartellaDatabase()
        {
            ConsegnaAlDesktop("Apri cartella Database");
        }

        [Fact]
        public void ConfigurazioneSistemaSalvaIlComune()
        {
            Ambiente.Apri<Forms.Enc.frmConfiguration>(Ambiente.Voce("Configurazione sistema").PerformClick, f =>
            {
                f.txtNomeComune.Text = "Comune di Prova";
                f.btnSalva.PerformClick();
            });
            // The name is read back through the model's configuration service, not from the
            // window.
            Assert.Equal("Comune di Prova", EncModel.Services.EncConfiguration.GetConfiguration()["NomeComune"]);
        }

        [Fact]
        public void CambioPasswordChiedeQuellaAttuale()
        {
            Ambiente.Apri<Forms.Enc.frmModificaPassword>(Ambiente.Voce("Cambio Password").PerformClick, f =>
            {
                // The wrong current password comes first: the window has to refuse it, stay open,
                // and then accept the right one on the second click.
                f.txtPasswordAttuale.Text = "sbagliata";
                f.txtNuovaPassword.Text = "nuova";
                f.txtConfermaPassword.Text = "nuova";
                f.btnConferma.PerformClick();
                f.txtPasswordAttuale.Text = "admin";
                f.btnConferma.PerformClick();
                Assert.Equal(DialogResult.OK, f.DialogResult);
            });
            // One message for each click, in order: the refusal, then the confirmation.
            Assert.Equal(new[] { "La password attuale non è corretta", "Password modificata" }, Ambiente.Messaggi);
            // The old password no longer logs in and the new one does, so the change reached the
            // stored credentials.
            Assert.False(EncModel.Services.Security.ControllaUsername("admin", "admin"));
            Assert.True(EncModel.Services.Security.ControllaUsername("admin", "nuova"));
        }

        [Fact]
        public void ManualeEInformazioniSulProgramma()
        {
            // The manual is shipped where the menu opens it.
            Assert.True(File.Exists(Path.Combine(SharedUtils.Utils.F.ExePath(), Enc.Common.RisorseGlobali.MANUALE_OPERATIVO.Replace('\\', '/'))));
            // The manual file exists, so a failure here can only come from the missing desktop
            // handler.
            ConsegnaAlDesktop("Manuale Operativo");
            Ambiente.Apri<UIElement.Forms.frmInfoVersione>(Ambiente.Voce("Info sulla versione").PerformClick, f =>
            {
                // The version window has a single space before "v.", while the main window's
                // caption has two.
                Assert.Contains(f.Controls.Cast<Control>(), c => c.Text == "Leggi ENC v. 2.1 Build 14");
                Assert.Contains(f.Controls.Cast<Control>(), c => c.Text.StartsWith("NOVITA E MODIFICHE VERSIONI:"));
            });
            Ambiente.Apri<UIElement.Forms.frmInfo>(Ambiente.Voce("Informazioni sul programma").PerformClick, f =>
            {
                // Joins the texts of all the controls, so that each expected piece can be found
                // whichever control holds it.
                string testi = string.Join("\n", f.Controls.Cast<Control>().Select(c => c.Text));
                Assert.Contains("Leggi ENC", testi);
                Assert.Contains("v. 2.1 Build 14", testi);
                Assert.Contains("MISANOR\r\nTel. 0123456789\r\nE-mail: segreteria@misanor.example", testi);
            });
        }
    }
}
