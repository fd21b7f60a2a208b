/*
 * Checks the typed credentials with Security.ControllaUsername. On success it records this form in
 * RisorseGlobali.frmLogIn, clears the password, hides itself and shows a new frmMain. On failure
 * the form stays visible with the focus on the password box. Esci, or Escape through CancelButton,
 * closes the form.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Enc.Common;

namespace Enc
{
    /// <summary>
    /// First window: a known user opens the main window. This form hides itself (the application
    /// runs on it) and comes back at logout through RisorseGlobali.frmLogIn.
    /// </summary>
    public class frmLogin : Form
    {
        internal TextBox txtUsername;
        internal TextBox txtPassword;
        internal Button btnAccedi;
        internal Button btnEsci;

        public frmLogin()
        {
            InitializeComponent();
        }

        private void btnAccedi_Click(object sender, EventArgs e)
        {
            try
            {
                if (!EncModel.Services.Security.ControllaUsername(txtUsername.Text, txtPassword.Text))
                {
                    MessageBox.Show("Username o password errati", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    txtPassword.Focus();
                    return;
                }
                // The form is hidden rather than closed because Program runs the application on
                // it, so closing it would end Application.Run. The password is cleared first so
                // the box is empty when the form comes back.
                RisorseGlobali.frmLogIn = this;
                txtPassword.Clear();
                this.Visible = false;
                frmMain f = new frmMain();
                f.Show();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void btnEsci_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void InitializeComponent()
        {
            Label lblTitolo = new Label();
            Label lblUsername = new Label();
            Label lblPassword = new Label();
            this.txtUsername = new TextBox();
            this.txtPassword = new TextBox();
            this.btnAccedi = new Button();
            this.btnEsci = new Button();
            this.SuspendLayout();
            lblTitolo.Font = new Font("Verdana", 14F, FontStyle.Bold);
            lblTitolo.ForeColor = Color.Red;
            lblTitolo.Location = new Point(20, 15);
            lblTitolo.Size = new Size(300, 30);
            lblTitolo.Text = "Leggi ENC";
            lblUsername.Location = new Point(20, 60);
            lblUsername.Size = new Size(80, 20);
            lblUsername.Text = "Username";
            this.txtUsername.Location = new Point(110, 58);
            this.txtUsername.Size = new Size(200, 20);
            this.txtUsername.TabIndex = 0;
            lblPassword.Location = new Point(20, 90);
            lblPassword.Size = new Size(80, 20);
            lblPassword.Text = "Password";
            this.txtPassword.Location = new Point(110, 88);
            this.txtPassword.Size = new Size(200, 20);
            this.txtPassword.TabIndex = 1;
            this.txtPassword.UseSystemPasswordChar = true;
            this.btnAccedi.Location = new Point(110, 125);
            this.btnAccedi.Size = new Size(95, 28);
            this.btnAccedi.TabIndex = 2;
            this.btnAccedi.Text = "Accedi";
            this.btnAccedi.Click += new EventHandler(this.btnAccedi_Click);
            this.btnEsci.Location = new Point(215, 125);
            this.btnEsci.Size = new Size(95, 28);
            this.btnEsci.TabIndex = 3;
            this.btnEsci.Text = "Esci";
            this.btnEsci.Click += new EventHandler(this.btnEsci_Click);
            this.AcceptButton = this.btnAccedi;
            this.CancelButton = this.btnEsci;
            this.ClientSize = new Size(340, 170);
            this.Controls.AddRange(new Control[] { lblTitolo, lblUsername, this.txtUsername, lblPassword, this.txtPassword, this.btnAccedi, this.btnEsci });
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.Icon = global::Enc.Properties.Resources.enc;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmLogin";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Accesso - Leggi ENC";
            this.ResumeLayout(false);
        }
    }
}
