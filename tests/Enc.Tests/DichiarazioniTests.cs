/*
 * Tests the declaration jobs reached from the main window's menu, each against its own folder and
 * database. The constructor calls Ambiente.Prepara and Dispose calls Ambiente.Chiudi with the same
 * database name. A test seeds data by driving the import window or by calling Ambiente.Importa
 * directly, then logs in. It opens the job's window through its menu item and acts on it inside
 * the callback given to Ambiente.Apri. It then checks the messages gathered in Ambiente.Messaggi,
 * the rows left in the database or the files written.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Xunit;

namespace Enc.Tests
{
    /// <summary>The declarations' jobs of the tool bar: import, summary of the imports, search, print and CSV export.</summary>
    public class DichiarazioniTests : IDisposable
    {
        /// <summary>
        /// A random name under the temp folder gives each instance a folder of its own for its
        /// configuration.
        /// </summary>
        private readonly string cartella = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        /// <summary>
        /// Twelve hex characters of a new GUID after the prefix, e.g. enctest_3f2a9c0b1d4e; xUnit
        /// builds a new instance for every test, so every test gets a new database name.
        /// </summary>
        private readonly string database = "enctest_" + Guid.NewGuid().ToString("N").Substring(0, 12);

        public DichiarazioniTests()
        {
            Ambiente.Prepara(cartella, database);
        }

        public void Dispose()
        {
            Ambiente.Chiudi(database);
        }

        /// <summary>
        /// Counts the rows of one table through Ambiente.Query; the table name goes into the SQL
        /// text as given, and the tests pass only fixed table names.
        /// </summary>
        private static int Conta(string tabella)
        {
            return Convert.ToInt32(Ambiente.Query("SELECT COUNT(*) FROM " + tabella).Rows[0][0]);
        }

        [Fact]
        public void ImportFlussiImportaIlFileScelto()
        {
            // Passing true builds a declaration that has quadri C/D; the print test passes false
            // for one without them.
            string file = Ambiente.FileEnc(cartella, "80012345678", "PARROCCHIA DI PROVA", true);
            Ambiente.Accedi("admin");
            Ambiente.Apri<UIElement.Forms.frmImport>(Ambiente.Voce("Import flussi").PerformClick, f =>
            {
                // The dialog answer is scoped by the using to the one click that opens the file
                // dialog.
                using (Ambiente.RispondiAlDialogo(file))
                    Ambiente.Controllo<Button>(f, "btnAggiungi").PerformClick();
                // Before the import runs, the chosen file is listed exactly once with "Da
                // importare" in its second column.
                Assert.Equal("Da importare", Ambiente.Controllo<ListView>(f, "lstFileImport").Items.Cast<ListViewItem>().Single().SubItems[1].Text);
                Ambiente.Controllo<Button>(f, "btnImporta").PerformClick();
                // Waiting for the first message keeps the callback from returning, and the window
                // from closing, before the import reports its result.
                Ambiente.Attendi(() => Ambiente.Messaggi.Count > 0);
            });
            Assert.Equal(new[] { "Importazione terminata: 1 file importati, 0 non importati, 0 errori di riga." }, Ambiente.Messaggi);
            // The two empty property blocks of quadro A were left out.
            Assert.Equal(new[] { 1, 1, 1, 1, 1 }, new[] { "Frontespizio", "QuadroA", "QuadroB", "QuadroCD", "Coda" }.Select(Conta));
            // The supplier's tax code (16 characters after the supplier type) and the society's (11, before the property count).
            Assert.Equal("RSSMRA80A01H501U", Ambiente.Query("SELECT CodiceFiscalefornitore FROM Testa").Rows[0][0]);
            Assert.Equal("80012345678", Ambiente.Query("SELECT CodiceFiscaleSocietaEnteDichiarante FROM Frontespizio").Rows[0][0]);
        }

        [Fact]
        public void RiepilogoFlussiEliminaLaFornitura()
        {
            // Ambiente.Importa loads the file without the import window, so only the summary
            // window is driven here.
            Ambiente.Importa(Ambiente.FileEnc(cartella, "80012345678", "PARROCCHIA DI PROVA", true));
            Ambiente.Accedi("admin");
            Ambiente.Apri<UIElement.Forms.frmImportResume>(Ambiente.Voce("Riepilogo flussi").PerformClick, f =>
            {
                DataGridView griglia = Ambiente.Controllo<DataGridView>(f, "grdImport");
                // The supply is listed under a file name built from the tax code given to FileEnc,
                // e.g. 80012345678 gives 80012345678.txt.
                Assert.Equal("80012345678.txt", griglia.Rows.Cast<DataGridViewRow>().Single().Cells["NomeFile"].Value);
                // Setting the current cell chooses the row that btnElimina deletes.
                griglia.CurrentCell = griglia.Rows[0].Cells["NomeFile"];
                Ambiente.Controllo<Button>(f, "btnElimina").PerformClick();
                Assert.Equal(0, griglia.Rows.Count);
            });
            // The confirmation question is the only message, and it got a yes, as the emptied grid
            // and tables show; no message follows the deletion.
            Assert.Equal(new[] { "Eliminare la fornitura selezionata e tutti i dati importati con essa?" }, Ambiente.Messaggi);
            // Deleting the supply empties every table the import filled, from Import down to
            // QuadroCD.
            Assert.Equal(new[] { 0, 0, 0, 0, 0 }, new[] { "Import", "Testa", "Frontespizio", "QuadroA", "QuadroCD" }.Select(Conta));
        }

        [Fact]
        public void EsploraDatiTrovaEdEsportaLeDichiarazioni()
        {
            // Two declarations with different tax codes let the filters below be told apart by how
            // many rows they return.
            Ambiente.Importa(Ambiente.FileEnc(cartella, "80012345678", "PARROCCHIA DI PROVA", true));
            Ambiente.Importa(Ambiente.FileEnc(cartella, "97011110580", "ASSOCIAZIONE SPORTIVA", true));
            // The association's property has no characteristics code: it counts as no property.
            Ambiente.Query("UPDATE QuadroA SET ImmCaratteristiche='' WHERE CodiceFiscaleSoggettoDicharante='97011110580'");
            string csv = Path.Combine(cartella, "enc.csv");
            Ambiente.Accedi("admin");
            Ambiente.Apri<Forms.Enc.frmExploreData>(Ambiente.Voce("Esplora dati").PerformClick, esplora =>
            {
                // A partial tax code still finds the declaration whose code begins with it, and
                // not the association's.
                esplora.txtCF.Text = "80012345";
                // The kind of declaration is chosen by its lookup value: 4 matches the imported
                // declarations and 1, below, matches neither.
                esplora.cmbTipoQuadro.SelectedValue = 4;
                esplora.btnCerca.PerformClick();
                Assert.Equal(1, esplora.dgvFrontespizio.Rows.Count);
                Assert.Equal(1, esplora.dgvQuadroA.Rows.Count);
                Assert.Equal("A02", esplora.dgvQuadroA.Rows[0].Cells["ImmCatQual"].Value);
                Assert.Equal(1, esplora.dgvQuadroB.Rows.Count);
                Assert.Equal(1, esplora.dgvQuadroCD.Rows.Count);

                // The export writes the declaration found by this search to the path the save
                // dialog is made to return.
                using (Ambiente.RispondiAlDialogo(csv))
                    esplora.btnEsportaCSV.PerformClick();

                // Another kind of declaration finds nothing; the category of the property finds both.
                esplora.cmbTipoQuadro.SelectedValue = 1;
                // The tax code filter is still set at this point, and only the kind filter has
                // changed.
                esplora.btnCerca.PerformClick();
                Assert.Equal(0, esplora.dgvFrontespizio.Rows.Count);
                // Clearing the filters before each new search keeps one filter from narrowing the
                // next.
                esplora.btnSvuotaFiltri.PerformClick();
                esplora.cmbCategoria.SelectedValue = "A02";
                esplora.btnCerca.PerformClick();
                Assert.Equal(2, esplora.dgvFrontespizio.Rows.Count);
                // "Immobili (sia fabbricati che terreni)" leaves out the declaration without a property.
                esplora.btnSvuotaFiltri.PerformClick();
                // Value 0 of the property type filter is the item the comment above names.
                esplora.cmbTipoImmobile.SelectedValue = 0;
                esplora.btnCerca.PerformClick();
                Assert.Equal(1, esplora.dgvFrontespizio.Rows.Count);
            });
            // One line per record of the declaration found, each behind the header of its kind.
            Assert.Equal(new[] { "F", "A", "B", "C", "D" },
                File.ReadAllLines(csv).Where(l => l.StartsWith("1;")).Select(l => l.Split(';')[2]));
            // The export ran after the first search, which found one declaration, so no record is
            // numbered 2.
            Assert.DoesNotContain(File.ReadAllLines(csv), l => l.StartsWith("2;"));
        }

        [Fact]
        public void StampaDichiarazioniConESenzaQuadriCD()
        {
            // The import takes a declaration without quadri C/D: it prints with their page empty.
            Ambiente.Importa(Ambiente.FileEnc(cartella, "80012345678", "PARROCCHIA DI PROVA", false));
            Ambiente.Importa(Ambiente.FileEnc(cartella, "97011110580", "ASSOCIAZIONE SPORTIVA", true));
            // Takes a snapshot of the PDFs already in the temp folder, so that only the files
            // these prints add are checked and deleted.
            string[] prima = Directory.GetFiles(Path.GetTempPath(), "*.pdf");
            Ambiente.Accedi("admin");
            Ambiente.Apri<Forms.Enc.frmExploreData>(Ambiente.Voce("Esplora dati").PerformClick, esplora =>
            {
                // With no filter set, the search returns both imported declarations.
                esplora.btnCerca.PerformClick();
                Assert.Equal(2, esplora.dgvFrontespizio.Rows.Count);
                foreach (DataGridViewRow r in esplora.dgvFrontespizio.Rows)
                {
                    // Printing acts on the current row, so the loop moves the selection before
                    // each click and makes one PDF per declaration.
                    esplora.dgvFrontespizio.CurrentCell = r.Cells["IDFrontespizio"];
                    esplora.btnStampa.PerformClick();
                }
            });
            // The PDFs added since the snapshot, one for each printed declaration.
            string[] stampe = Directory.GetFiles(Path.GetTempPath(), "*.pdf").Except(prima).ToArray();
            try
            {
                // Frontespizio, quadro A, quadro B (two pages), quadri C/D.
                Assert.Equal(new[] { 5, 5 }, stampe.Select(p => Regex.Matches(Encoding.ASCII.GetString(File.ReadAllBytes(p)), @"/Type\s*/Page\b").Count));
                // The PDF is handed to the desktop, which has no viewer here.
                Assert.All(Ambiente.Messaggi, m => Assert.DoesNotContain("Index", m));
            }
            finally
            {
                // Deleting in finally keeps a failed assertion from leaving PDFs in the temp
                // folder.
                foreach (string p in stampe)
                    File.Delete(p);
            }
        }
    }
}
