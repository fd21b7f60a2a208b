/*
 * Edits a single configuration value. On load, the NomeComune entry of
 * EncConfiguration.GetConfiguration() fills the text box. Salva passes the trimmed text to
 * EncConfiguration.SetConfiguration and closes the dialog with OK, while Annulla closes it with
 * Cancel through its DialogResult. When the read or the save throws, only the exception text is
 * shown and the dialog stays open.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using EncModel.Services;

namespace Enc.Forms.Enc
{
    /// <summary>
    /// System configuration: the name of the municipality (Configurazione.NomeComune) that the
    /// printed declarations carry.
    /// </summary>
    public class frmConfiguration : Form
    {
        internal TextBox txtNomeComune;
        internal Button btnSalva;
        internal Button btnAnnulla;

        public frmConfiguration()
        {
            InitializeComponent();
        }

        private void frmConfiguration_Load(object sender, EventArgs e)
        {
            try
            {
                txtNomeComune.Text = EncConfiguration.GetConfiguration()["NomeComune"].ToString();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void btnSalva_Click(object sender, EventArgs e)
        {
            try
            {
                EncConfiguration.SetConfiguration(txtNomeComune.Text.Trim());
                // Setting DialogResult closes the modal dialog. This line is reached only when
                // SetConfiguration did not throw, so a failed save keeps the dialog open with the
                // typed name still in the box.
                this.DialogResult = DialogResult.OK;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void InitializeComponent()
        {
            Label lblNomeComune = new Label();
            this.txtNomeComune = new TextBox();
            this.btnSalva = new Button();
            this.btnAnnulla = new Button();
            this.SuspendLayout();
            lblNomeComune.Location = new Point(15, 22);
            lblNomeComune.Size = new Size(110, 20);
            lblNomeComune.Text = "Nome del comune";
            this.txtNomeComune.Location = new Point(130, 20);
            this.txtNomeComune.Size = new Size(250, 20);
            this.txtNomeComune.TabIndex = 0;
            this.btnSalva.Location = new Point(200, 60);
            this.btnSalva.Size = new Size(85, 28);
            this.btnSalva.TabIndex = 1;
            this.btnSalva.Text = "Salva";
            this.btnSalva.Click += new EventHandler(this.btnSalva_Click);
            this.btnAnnulla.DialogResult = DialogResult.Cancel;
            this.btnAnnulla.Location = new Point(295, 60);
            this.btnAnnulla.Size = new Size(85, 28);
            this.btnAnnulla.TabIndex = 2;
            this.btnAnnulla.Text = "Annulla";
            this.Controls.AddRange(new Control[] { lblNomeComune, this.txtNomeComune, this.btnSalva, this.btnAnnulla });
            this.AcceptButton = this.btnSalva;
            this.CancelButton = this.btnAnnulla;
            this.ClientSize = new Size(400, 105);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.Icon = global::Enc.Properties.Resources.enc;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmConfiguration";
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "Configurazione sistema";
            this.Load += new EventHandler(this.frmConfiguration_Load);
            this.ResumeLayout(false);
        }
    }
}
