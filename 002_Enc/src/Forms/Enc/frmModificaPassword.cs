/*
 * Changes the current user's password in three ordered steps. First the new password and its
 * confirmation must match. Next, Security.ControllaUsername must accept the current password for
 * Security.Username. Only then does Security.CambiaPassword run and Security.Password take the new
 * value. A failed check shows a warning and keeps the dialog open for another try; Annulla closes
 * it with Cancel.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using EncModel.Services;

namespace Enc.Forms.Enc
{
    /// <summary>
    /// Changes the password of the logged-in user (Security.CambiaPassword) once the current
    /// password is confirmed.
    /// </summary>
    public class frmModificaPassword : Form
    {
        internal TextBox txtPasswordAttuale;
        internal TextBox txtNuovaPassword;
        internal TextBox txtConfermaPassword;
        internal Button btnConferma;
        internal Button btnAnnulla;

        public frmModificaPassword()
        {
            InitializeComponent();
        }

        private void btnConferma_Click(object sender, EventArgs e)
        {
            try
            {
                // The comparison is exact and case-sensitive. Two empty boxes pass it and go on to
                // the current-password check.
                if (txtNuovaPassword.Text != txtConfermaPassword.Text)
                {
                    MessageBox.Show("La nuova password e la conferma non coincidono", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return;
                }
                if (!Security.ControllaUsername(Security.Username, txtPasswordAttuale.Text))
                {
                    MessageBox.Show("La password attuale non è corretta", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return;
                }
                Security.CambiaPassword(Security.Username, txtPasswordAttuale.Text, txtNuovaPassword.Text);
                // Runs only when CambiaPassword did not throw, so the stored session password and
                // the changed one stay the same.
                Security.Password = txtNuovaPassword.Text;
                MessageBox.Show("Password modificata", "Cambio Password", MessageBoxButtons.OK, MessageBoxIcon.Information);
                this.DialogResult = DialogResult.OK;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void InitializeComponent()
        {
            this.txtPasswordAttuale = new TextBox();
            this.txtNuovaPassword = new TextBox();
            this.txtConfermaPassword = new TextBox();
            this.btnConferma = new Button();
            this.btnAnnulla = new Button();
            this.SuspendLayout();
            string[] etichette = { "Password attuale", "Nuova password", "Conferma password" };
            TextBox[] caselle = { this.txtPasswordAttuale, this.txtNuovaPassword, this.txtConfermaPassword };
            for (int i = 0; i < caselle.Length; i++)
            {
                this.Controls.Add(new Label { Location = new Point(15, 20 + i * 32), Size = new Size(120, 20), Text = etichette[i] });
                caselle[i].Location = new Point(140, 18 + i * 32);
                caselle[i].Size = new Size(180, 20);
                caselle[i].TabIndex = i;
                caselle[i].UseSystemPasswordChar = true;
                this.Controls.Add(caselle[i]);
            }
            this.btnConferma.Location = new Point(140, 120);
            this.btnConferma.Size = new Size(85, 28);
            this.btnConferma.TabIndex = 3;
            this.btnConferma.Text = "Conferma";
            this.btnConferma.Click += new EventHandler(this.btnConferma_Click);
            this.btnAnnulla.DialogResult = DialogResult.Cancel;
            this.btnAnnulla.Location = new Point(235, 120);
            this.btnAnnulla.Size = new Size(85, 28);
            this.btnAnnulla.TabIndex = 4;
            this.btnAnnulla.Text = "Annulla";
            this.Controls.Add(this.btnConferma);
            this.Controls.Add(this.btnAnnulla);
            this.AcceptButton = this.btnConferma;
            this.CancelButton = this.btnAnnulla;
            this.ClientSize = new Size(340, 165);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.Icon = global::Enc.Properties.Resources.enc;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmModificaPassword";
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "Cambio Password";
            this.ResumeLayout(false);
        }
    }
}
