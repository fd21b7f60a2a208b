/*
 * Searches the imported declarations and shows them as master and detail. On load, the five filter
 * combos are filled from EncExplorer lookup tables. Cerca sends the trimmed text boxes and the
 * combo values to FindFrontespizio and binds the result to the upper grid. Each change of that
 * grid's current row reloads the three quadri grids for the row's IDFrontespizio. Printing uses
 * the current row's id, and the CSV export uses the whole DataTable bound to the upper grid. A
 * single EncExplorer instance serves every query of the form.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using EncModel.Services;

namespace Enc.Forms.Enc
{
    /// <summary>
    /// Search of the imported ENC declarations (EncExplorer): filters on the frontespizio, on the
    /// properties of quadro A/B and on the kind of declaration; the quadri of the selected
    /// declaration below. The selected declaration prints to PDF (PrintManager), the declarations
    /// found export to CSV (EncExportCSV).
    /// </summary>
    public class frmExploreData : Form
    {
        private readonly EncExplorer explorer = new EncExplorer();
        /// <summary>
        /// Set only by the ShowDialog overload that takes a tax code, so the load handler runs the
        /// search itself. The plain ShowDialog leaves the grid empty until the user clicks Cerca.
        /// </summary>
        private bool cercaAllApertura;

        internal TextBox txtAnnoDich, txtAnnoImp, txtCF, txtDenominazione, txtIndirizzo;
        internal TextBox txtImmSez, txtImmFog, txtImmNum, txtImmSub, txtImmInd, txtAnnotazioni;
        internal ComboBox cmbCategoria, cmbQualita, cmbTipoQuadro, cmbAttivita, cmbTipoImmobile;
        internal Button btnCerca, btnSvuotaFiltri, btnStampa, btnEsportaCSV, btnChiudi;
        internal DataGridView dgvFrontespizio, dgvQuadroA, dgvQuadroB, dgvQuadroCD;
        internal Label lblRisultati;

        public frmExploreData()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Opens the search already run on a tax code (command EsploraDati_CF of a linked product).
        /// </summary>
        public DialogResult ShowDialog(IWin32Window owner, string cf)
        {
            // The tax code and the flag are set before the base ShowDialog because Load fires
            // inside that call and reads both.
            txtCF.Text = cf;
            cercaAllApertura = true;
            return ShowDialog(owner);
        }

        private void frmExploreData_Load(object sender, EventArgs e)
        {
            try
            {
                // Each lookup table gets an empty first row, so index 0 means no filter. The last
                // two arguments name the value column and the displayed column of each table.
                Riempi(cmbCategoria, explorer.GetCategoriaFilters(), "ID", "DescrizioneCat");
                Riempi(cmbQualita, explorer.GetQualitaFilters(), "Qualita", "Qualita");
                Riempi(cmbTipoQuadro, explorer.GetTipoQuadroFilters(), "idtipoquadro", "tipo_quadro");
                Riempi(cmbAttivita, explorer.GetAttivitaFilters(), "idattivita", "attivita");
                Riempi(cmbTipoImmobile, explorer.GetTipoImmobileFilters(), "idtipoimmobile", "tipoimmobile");
                // The search runs only after every combo is bound. Each combo then sits on its
                // empty first row, so Valore sends an empty string for it.
                if (cercaAllApertura)
                    Cerca();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>A combo over a lookup table, with an empty first item meaning "no filter".</summary>
        private static void Riempi(ComboBox cmb, DataTable dt, string valore, string testo)
        {
            // The inserted row has every column DBNull. When it is selected, SelectedValue is
            // DBNull, whose ToString is an empty string, the same as no filter.
            dt.Rows.InsertAt(dt.NewRow(), 0);
            // DisplayMember and ValueMember are set before DataSource so the columns are already
            // named when the binding attaches.
            cmb.DisplayMember = testo;
            cmb.ValueMember = valore;
            cmb.DataSource = dt;
        }

        private static string Valore(ComboBox cmb)
        {
            // SelectedValue is null before binding or with nothing selected, and either case is
            // sent as an empty string.
            return cmb.SelectedValue == null ? "" : cmb.SelectedValue.ToString();
        }

        /// <summary>Runs the search with the filters of the mask and shows the declarations found.</summary>
        internal void Cerca()
        {
            // The filter values are positional and follow the order of the boxes, then the combos.
            // IDFrontespizio must stay in the column list because IDSelezionato and the print
            // button read it from the bound rows.
            DataTable dt = explorer.FindFrontespizio(
                "DISTINCT Frontespizio.IDFrontespizio, Frontespizio.AnnoDichiarazione, Frontespizio.PeriodoImposta, Frontespizio.CodiceFiscale, " +
                "Frontespizio.Denominazione, Frontespizio.IndirizzoDomicilioFiscale, Frontespizio.ComuneDomicilioFiscale, " +
                "Frontespizio.ProvinciaDomicilioFiscale, Frontespizio.NumeroImmobiliQuadroA, Frontespizio.NumeroImmobiliQuadroB",
                "Frontespizio.Denominazione", "",
                txtAnnoDich.Text.Trim(), txtAnnoImp.Text.Trim(), txtCF.Text.Trim(), txtDenominazione.Text.Trim(), txtIndirizzo.Text.Trim(),
                txtImmSez.Text.Trim(), txtImmFog.Text.Trim(), txtImmNum.Text.Trim(), txtImmSub.Text.Trim(), txtImmInd.Text.Trim(),
                Valore(cmbCategoria), Valore(cmbQualita), txtAnnotazioni.Text.Trim(),
                Valore(cmbTipoQuadro), Valore(cmbAttivita), Valore(cmbTipoImmobile));
            // Rebinding may already raise SelectionChanged. MostraQuadri still runs afterwards so
            // the detail grids match the new current row, or are emptied when nothing was found.
            dgvFrontespizio.DataSource = dt;
            lblRisultati.Text = "Dichiarazioni trovate: " + dt.Rows.Count;
            MostraQuadri();
        }

        private string IDSelezionato()
        {
            // Returns null when the grid has no current row (no search yet, or an empty result) or
            // when the row is not a DataRowView. Callers treat null as no selection.
            if (dgvFrontespizio.CurrentRow == null)
                return null;
            DataRowView r = dgvFrontespizio.CurrentRow.DataBoundItem as DataRowView;
            return r == null ? null : r["IDFrontespizio"].ToString();
        }

        /// <summary>The quadri of the selected declaration.</summary>
        private void MostraQuadri()
        {
            string id = IDSelezionato();
            if (id == null)
            {
                // With no selection, all three detail grids are unbound rather than left showing
                // the previous declaration.
                dgvQuadroA.DataSource = null;
                dgvQuadroB.DataSource = null;
                dgvQuadroCD.DataSource = null;
                return;
            }
            // All three queries take the same id, selecting every column. An exception here
            // reaches the caller, where the SelectionChanged handler or btnCerca_Click shows it.
            dgvQuadroA.DataSource = explorer.FindQuadroA("*", "ImmNumeroOrdine", id);
            dgvQuadroB.DataSource = explorer.FindQuadroB("*", "ImmNumeroOrdine", id);
            dgvQuadroCD.DataSource = explorer.FindQuadroCD("*", "IDQuadroCD", id);
        }

        /// <summary>Writes the declarations found, with all their quadri, to a CSV file.</summary>
        internal void Esporta(string fileName)
        {
            EncExportCSV export = new EncExportCSV();
            // The cast relies on the grid holding a DataTable, which btnEsportaCSV_Click checks
            // before it calls this method.
            export.DataToExport = (DataTable)dgvFrontespizio.DataSource;
            // When ExecuteExport reports progress, the label shows the message and the counter,
            // for example "... 3 di 10". DoEvents then lets the label repaint before the export
            // goes on.
            export.ExportMessage = (msg, corrente, totale) =>
            {
                lblRisultati.Text = msg + " " + corrente + " di " + totale;
                Application.DoEvents();
            };
            export.ExecuteExport(fileName);
            // Reached only when ExecuteExport returned without throwing. On failure the label
            // keeps its last progress text.
            lblRisultati.Text = "Esportazione completata: " + fileName;
        }

        private void btnCerca_Click(object sender, EventArgs e)
        {
            try
            {
                // The finally block restores the cursor even when the search throws.
                Cursor = Cursors.WaitCursor;
                Cerca();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            finally
            {
                Cursor = Cursors.Default;
            }
        }

        private void btnSvuotaFiltri_Click(object sender, EventArgs e)
        {
            // Only the filters are reset; the current results and the search stay as they were.
            // Combos go back to index 0, the empty row added by Riempi, and only when the load has
            // given them items.
            foreach (TextBox t in new[] { txtAnnoDich, txtAnnoImp, txtCF, txtDenominazione, txtIndirizzo, txtImmSez, txtImmFog, txtImmNum, txtImmSub, txtImmInd, txtAnnotazioni })
                t.Clear();
            foreach (ComboBox c in new[] { cmbCategoria, cmbQualita, cmbTipoQuadro, cmbAttivita, cmbTipoImmobile })
                if (c.Items.Count > 0)
                    c.SelectedIndex = 0;
        }

        /// <summary>
        /// Fires on every change of the current row, including those caused by rebinding in Cerca,
        /// so the quadri always follow the selection.
        /// </summary>
        private void dgvFrontespizio_SelectionChanged(object sender, EventArgs e)
        {
            try
            {
                MostraQuadri();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void btnStampa_Click(object sender, EventArgs e)
        {
            // The check comes before the wait cursor, so this early return has no cursor to
            // restore.
            string id = IDSelezionato();
            if (id == null)
            {
                MessageBox.Show("Selezionare una dichiarazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }
            try
            {
                Cursor = Cursors.WaitCursor;
                // The id is the text of IDFrontespizio, so int.Parse fails only on a non-integer
                // value. Process.Start opens the returned file path with the program the system
                // associates with it.
                Process.Start(new PrintManager().GetPdfTempFile(int.Parse(id)));
            }
            catch (Exception ex)
            {
                MessageBox.Show("Impossibile stampare la dichiarazione:\n" + ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            finally
            {
                Cursor = Cursors.Default;
            }
        }

        private void btnEsportaCSV_Click(object sender, EventArgs e)
        {
            DataTable dt = dgvFrontespizio.DataSource as DataTable;
            // Empty covers both the state before any search and a search that found nothing. In
            // either case the save dialog is not shown.
            if (dt == null || dt.Rows.Count == 0)
            {
                MessageBox.Show("Nessuna dichiarazione da esportare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }
            using (SaveFileDialog dlg = new SaveFileDialog { Filter = "File CSV (*.csv)|*.csv", FileName = "ENC.csv" })
            {
                // A cancelled dialog returns before the wait cursor is set and before the label
                // changes.
                if (dlg.ShowDialog(this) != DialogResult.OK)
                    return;
                try
                {
                    Cursor = Cursors.WaitCursor;
                    Esporta(dlg.FileName);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("Impossibile esportare le dichiarazioni:\n" + ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                finally
                {
                    Cursor = Cursors.Default;
                }
            }
        }

        private void btnChiudi_Click(object sender, EventArgs e)
        {
            Close();
        }

        #region Designer

        /// <summary>
        /// Puts a 16-pixel label at (x, y) and the box 17 pixels below it, at the same width. The
        /// filter rows therefore sit 42 pixels apart: y = 18, 60, 102, 144.
        /// </summary>
        private TextBox Casella(Control padre, string etichetta, int x, int y, int larghezza)
        {
            padre.Controls.Add(new Label { Text = etichetta, Location = new Point(x, y), Size = new Size(larghezza, 16) });
            TextBox t = new TextBox { Location = new Point(x, y + 17), Size = new Size(larghezza, 20) };
            padre.Controls.Add(t);
            return t;
        }

        private ComboBox Combo(Control padre, string etichetta, int x, int y, int larghezza)
        {
            padre.Controls.Add(new Label { Text = etichetta, Location = new Point(x, y), Size = new Size(larghezza, 16) });
            // DropDownList lets the user pick only bound rows, so typed text can never reach the
            // search as a filter value.
            ComboBox c = new ComboBox { Location = new Point(x, y + 17), Size = new Size(larghezza, 21), DropDownStyle = ComboBoxStyle.DropDownList };
            padre.Controls.Add(c);
            return c;
        }

        private Button Pulsante(Control padre, string testo, int x, int y, EventHandler click)
        {
            Button b = new Button { Text = testo, Location = new Point(x, y), Size = new Size(120, 28) };
            b.Click += click;
            padre.Controls.Add(b);
            return b;
        }

        /// <summary>
        /// Master and detail grids share these settings: read-only, no new-row line, and one whole
        /// row selected at a time. This keeps CurrentRow equal to the single declaration shown
        /// below.
        /// </summary>
        private static DataGridView Griglia()
        {
            return new DataGridView
            {
                Dock = DockStyle.Fill,
                ReadOnly = true,
                AllowUserToAddRows = false,
                AllowUserToDeleteRows = false,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                MultiSelect = false
            };
        }

        /// <summary>
        /// The fill control is added first, then the label, then the group box. WinForms docks the
        /// last-added control first, so the filters sit at the top, the count below them, and the
        /// split fills the rest.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            GroupBox grpFiltri = new GroupBox { Text = "Filtri", Dock = DockStyle.Top, Height = 205 };
            txtAnnoDich = Casella(grpFiltri, "Anno dichiarazione", 10, 18, 110);
            txtAnnoImp = Casella(grpFiltri, "Periodo d'imposta", 130, 18, 110);
            txtCF = Casella(grpFiltri, "Codice fiscale", 250, 18, 150);
            txtDenominazione = Casella(grpFiltri, "Denominazione", 410, 18, 250);
            txtIndirizzo = Casella(grpFiltri, "Domicilio fiscale", 670, 18, 250);
            txtImmSez = Casella(grpFiltri, "Sezione", 10, 60, 70);
            txtImmFog = Casella(grpFiltri, "Foglio", 90, 60, 70);
            txtImmNum = Casella(grpFiltri, "Numero", 170, 60, 90);
            txtImmSub = Casella(grpFiltri, "Subalterno", 270, 60, 70);
            txtImmInd = Casella(grpFiltri, "Indirizzo immobile", 350, 60, 250);
            txtAnnotazioni = Casella(grpFiltri, "Annotazioni", 610, 60, 310);
            cmbCategoria = Combo(grpFiltri, "Categoria", 10, 102, 290);
            cmbQualita = Combo(grpFiltri, "Qualità", 310, 102, 200);
            cmbTipoQuadro = Combo(grpFiltri, "Quadri compilati", 520, 102, 190);
            cmbAttivita = Combo(grpFiltri, "Attività (quadro B)", 720, 102, 250);
            cmbTipoImmobile = Combo(grpFiltri, "Tipo immobile", 10, 144, 290);
            btnCerca = Pulsante(grpFiltri, "Cerca", 310, 158, btnCerca_Click);
            btnCerca.Image = global::Enc.Properties.Resources.Search_64;
            btnCerca.ImageAlign = ContentAlignment.MiddleLeft;
            btnSvuotaFiltri = Pulsante(grpFiltri, "Svuota filtri", 440, 158, btnSvuotaFiltri_Click);
            btnStampa = Pulsante(grpFiltri, "Stampa dichiarazione", 570, 158, btnStampa_Click);
            btnEsportaCSV = Pulsante(grpFiltri, "Esporta CSV", 700, 158, btnEsportaCSV_Click);
            btnChiudi = Pulsante(grpFiltri, "Chiudi", 830, 158, btnChiudi_Click);

            lblRisultati = new Label { Dock = DockStyle.Top, Height = 20, Text = "", TextAlign = ContentAlignment.MiddleLeft };

            dgvFrontespizio = Griglia();
            dgvFrontespizio.SelectionChanged += dgvFrontespizio_SelectionChanged;
            dgvQuadroA = Griglia();
            dgvQuadroB = Griglia();
            dgvQuadroCD = Griglia();
            TabControl tabQuadri = new TabControl { Dock = DockStyle.Fill };
            string[] titoli = { "Quadro A", "Quadro B", "Quadri C/D" };
            DataGridView[] griglie = { dgvQuadroA, dgvQuadroB, dgvQuadroCD };
            for (int i = 0; i < titoli.Length; i++)
            {
                TabPage p = new TabPage(titoli[i]);
                p.Controls.Add(griglie[i]);
                tabQuadri.TabPages.Add(p);
            }
            SplitContainer split = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Horizontal };
            split.Panel1.Controls.Add(dgvFrontespizio);
            split.Panel2.Controls.Add(tabQuadri);

            this.Controls.Add(split);
            this.Controls.Add(lblRisultati);
            this.Controls.Add(grpFiltri);
            this.ClientSize = new Size(1000, 680);
            this.Icon = global::Enc.Properties.Resources.enc;
            this.Name = "frmExploreData";
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "Esplora dati ENC";
            this.Load += frmExploreData_Load;
            this.ResumeLayout(false);
        }

        #endregion
    }
}
