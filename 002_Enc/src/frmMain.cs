/*
 * Main window of the application. On load it applies version updates, builds the Licenza menu from
 * ElencoLicenzeComune, fills the status labels, starts a subscription check that repeats every ten
 * minutes and handles any pending Comandi.dat command. The subscription check runs on a pool task
 * and sends its messages back to the form, which may open the subscription window and then the
 * serial dialog, which restarts the application. A file watcher on the executable's folder reacts
 * to writes of Comandi.dat and opens the data explorer on a separate thread. Choosing a license
 * switches the database connection and runs the updates again. Closing either shows the login form
 * again or ends the application.
 */
using System;
using System.Diagnostics;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Collections.Generic;
using LicenseManager;
using SharedUtils.Utils;
using System.Threading;
using System.Threading.Tasks;
using Enc.Common;


namespace Enc
{
	public class frmMain : Form
	{

		#region Inizializzazione form
		public frmMain()
		{

			InitializeComponent();
		}

		#endregion

		#region CONTROLLO FORM
		private void frmMain_Load(System.Object sender, System.EventArgs e)
		{
			// Updates run first. InizializzaLicenzeComuni can call them a second time when a
			// license matches the current database.
			EseguiAggiornamentiVersione();

			InizializzaLicenzeComuni();

			InizializzaInformazioniVersioneLicenzaUtente();

			// The timer only fires after its full interval, so the handler is also called once by
			// hand to check the subscription at start.
			tmrLicenzaSottoscrizione.Start();
			tmrLicenzaSottoscrizione_Tick(sender, e);

			fswComandi.Path = Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location);
            // The handler ignores sender and event data, so this made-up Changed event lets a
            // command written before start-up be handled without waiting for a new write.
            fswComandi_Changed(fswComandi, new System.IO.FileSystemEventArgs(System.IO.WatcherChangeTypes.Changed, Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location), "Comandi.dat"));

		}

		#region MENU BAR
		#region ExploreData
		private void btnEsploraDati_Click(System.Object sender, System.EventArgs e)
		{
			global::Enc.Forms.Enc.frmExploreData f = new global::Enc.Forms.Enc.frmExploreData();
			f.ShowDialog();

		}
		#endregion

        #region Import
        private void btnImportFlussi_Click(System.Object sender, System.EventArgs e)
        {

            // Each click builds a new EncImport service, so no import state is carried over
            // between openings of the dialog.
            UIElement.Forms.frmImport f = new UIElement.Forms.frmImport(new EncModel.Services.EncImport());
            f.Icon = global::Enc.Properties.Resources.enc;
            f.ShowDialog();
        }
        #endregion

        #region ImportResume
        private void btnRiepilogoFlussi_Click(System.Object sender, System.EventArgs e)
        {

            UIElement.Forms.frmImportResume f = new UIElement.Forms.frmImportResume(new EncModel.Services.EncImport());
            f.Icon = global::Enc.Properties.Resources.enc;
            f.ShowDialog();
        }
        #endregion

        #region Configurazione iniziale
       
		//Ricerca aggiornamento
		private void btnControllaAggiornamenti_Click(object sender, EventArgs e)
		{
           
            try
            {
                Updater.Classi.Aggiornamento a = new Updater.Classi.Aggiornamento();
                // The product type enum is converted to Int16 for the update check.
                a.ControllaAggiornamento(Convert.ToInt16(ProductInfo.ProductType.LeggiENC), true);
            }
            catch (Exception exc)
            {
                // The error is only reported as a warning. The application keeps running after a
                // failed update check.
                System.Windows.Forms.MessageBox.Show("Impossibile controllare la presenza di aggiornamenti." +
                            "\n-" + exc.Message + "\n\nScaricare il pacchetto 'Live update' sul sito " + "http://www.pellazo.example", "Attenzione", System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Warning);

            }

		}

		
		// Suggerimenti
		private void btnSuggerimenti_Click(object sender, EventArgs e)
		{
			// Process.Start with a web address opens it through the shell, normally in the default
			// browser.
			Process.Start("http://misanor.example/index.php?option=com_resource&view=article&article=19143&Itemid=353");
		}
		#endregion


		#region File
        private void mnuFileEsci_Click(object sender, EventArgs e)
        {
            // Exit closes this form with CloseReason ApplicationExitCall, so frmMain_FormClosing
            // does not call Exit a second time.
            Application.Exit();
        }


        private void mnuFileConfigurazioneIniziale_Click(object sender, EventArgs e)
        {

            frmConfigurazione f = new frmConfigurazione(false);
            f.Icon = global::Enc.Properties.Resources.enc;
            // Only when the dialog returns OK, the database named there is made, updated and
            // connected to as at start; a failed check leaves the connection as it was.
            if (f.ShowDialog() == DialogResult.OK && Program.Avvia())
                EseguiAggiornamentiVersione();
        }

        private void mnuInsertNewSerial_Click(System.Object sender, System.EventArgs e)
        {
            frmMailSeriale f = new frmMailSeriale();
            // Any result other than Cancel restarts the application, so the whole start-up runs
            // again, including the license and subscription setup.
            if (f.ShowDialog() != System.Windows.Forms.DialogResult.Cancel)
            {
                Application.Restart();
            }

        }
        private void mnuFileConfigurazioneCollegamentoProdotti_Click(object sender, EventArgs e)
        {

            frmConfigureLink f = new frmConfigureLink();
            f.Icon = global::Enc.Properties.Resources.enc;
            f.ShowDialog();
        }
        private void configurazioneSistemaToolStripMenuItem_Click(object sender, EventArgs e)
        {
            Forms.Enc.frmConfiguration f = new Forms.Enc.frmConfiguration();
            f.ShowDialog();
        }

        private void cambioPasswordToolStripMenuItem_Click(object sender, EventArgs e)
        {
            Forms.Enc.frmModificaPassword f = new Forms.Enc.frmModificaPassword();
            f.ShowDialog();
        }

        private void mnuFileBackupDatabase_Click(object sender, EventArgs e)
        {
            Backup.frmBackup fr = new Backup.frmBackup();
            // Init must be given the product type before the dialog is shown.
            fr.Init(ProductInfo.ProductType.LeggiENC);
            fr.ShowDialog();
        }


        private void ToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            // This opens the parent of the database's folder. For a NomeDatabase of
            // C:\Dati\Enc\db.mdb, GetDirectoryName gives C:\Dati\Enc, and C:\Dati is opened.
            Process.Start(System.IO.Directory.GetParent(Path.GetDirectoryName(global::LicenseManager.ProductConfiguration.Current.NomeDatabase)).FullName);
           
        }

        private void frmMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            // When Disconnetti is set, closing shows the login form held in RisorseGlobali again
            // instead of ending the application.
            if (this.Disconnetti)
            {
                global::Enc.Common.RisorseGlobali.frmLogIn.Visible = true;
            }
            else if (e.CloseReason != CloseReason.ApplicationExitCall)
            {
                // Application.Exit closes every form again (under Mono without a guard), so this
                // form's own closing from it must not call it once more.
                System.Windows.Forms.Application.Exit();
            }
        }

        #endregion File

        #region Licenza

        private void itemLicenza_Sub_Click(object sender, System.EventArgs e)
        {
            // All items are unchecked first so that only the chosen license shows as checked.
            foreach (ToolStripMenuItem item in tlsiLicenza.DropDownItems)
            {
                item.Checked = false;
            }
            ((ToolStripMenuItem)sender).Checked = true;
            ((ProductConfiguration.LicenzaComune)((ToolStripMenuItem)sender).Tag).Utilizza();
            // Each time a license is chosen, the connection is rebuilt after Utilizza, then the
            // label is refreshed from LicenzaUtilizzata and the version updates run.
            EncModel.Common.Declarations.InizializzaConnessioneDatabase();
            SettaInformazioniLicenzaSelezionata();
            EseguiAggiornamentiVersione();
        }

        #endregion //Licenza
        #region Info
        private void mnuInfoVersione_Click(System.Object sender, System.EventArgs e)
        {
            // The same version parts as shown in the title "v. 2.1 Build 14".
            System.Windows.Forms.Form f = new UIElement.Forms.frmInfoVersione(Convert.ToString(RisorseGlobali.RELEASE), Convert.ToString(RisorseGlobali.VERSIONE), Convert.ToString(RisorseGlobali.BUILD), "NOVITA E MODIFICHE VERSIONI:\n\n1.0.0\n-Rilascio versione");
            f.Icon = global::Enc.Properties.Resources.enc;
            f.ShowDialog();

        }


        private void mnuInfoProgramma_Click(System.Object sender, System.EventArgs e)
        {


            // Same version parts as in the version window and the title.
            System.Windows.Forms.Form f = new UIElement.Forms.frmInfo(RisorseGlobali.NOME_ASSISTENZA, RisorseGlobali.TELEFONO_ASSISTENZA, RisorseGlobali.MAIL_ASSISTENZA, Convert.ToString(RisorseGlobali.RELEASE), Convert.ToString(RisorseGlobali.VERSIONE), Convert.ToString(RisorseGlobali.BUILD));
            f.Icon = global::Enc.Properties.Resources.enc;
            f.ShowDialog();

        }

        private void btnManualeOperativo_Click(object sender, EventArgs e)
        {
            // The manual's path is built from the executable's folder with a backslash separator.
            Process.Start(Path.Combine(SharedUtils.Utils.F.ExePath(), "Documents\\Manuale_operativo_LeggiENC.pdf"));
        }

        private void fswComandi_Changed(object sender, System.IO.FileSystemEventArgs e)
        {
            global::LicenseManager.ProductLink.Azione a = new LicenseManager.ProductLink.Azione();

            // GetAction may replace the passed instance. A null result means no action is
            // processed.
            global::LicenseManager.ProductLink.GetAction(ref a);
            if (a != null)
            {
                // The action is marked as read before its command is checked, so a command other
                // than EsploraDati_CF is also consumed without any effect.
                LicenseManager.ProductLink.SetActionAsRead();

                if (a.Comando == "EsploraDati_CF")
                {
                    // The parameter list travels as an object and is cast back to List<string>
                    // inside the thread. Its first entry is handed to the data explorer, which
                    // opens with this form as owner.
                    this.AvviaThread(delegate(object par)
                    {
                        F.EseguiThreadForm(this, delegate()
                        {
                            global::Enc.Forms.Enc.frmExploreData f = new global::Enc.Forms.Enc.frmExploreData();
                            f.ShowDialog(this, ((List<string>)par)[0].ToString());
                        });
                    }, a.Parametri);
                }

            }
        }
        #endregion

        #endregion Menu

        #endregion //CONTROLLO FORM
        #region ThreadStatic

        public void AvviaThread(System.Threading.ParameterizedThreadStart del, object par)
        {

            // A new Thread is a foreground thread by default, so the process stays alive until the
            // delegate returns.
            new Thread(del).Start(par);
        }
        #endregion //ThreadStatic

        #region Funzioni
        public void SettaInformazioniLicenzaSelezionata()
        {

            // With no license in use the label is emptied. Otherwise it shows the license's
            // NomeComune in upper case.
            if (ProductConfiguration.Current.LicenzaUtilizzata == null)
            {
                lblLicenzaSelezionata.Text = "";
            }
            else
            {
                lblLicenzaSelezionata.Text = "Licenza Selezionata: " + ProductConfiguration.Current.LicenzaUtilizzata.NomeComune.ToUpper();
            }
        }
        public void InizializzaLicenzeComuni()
        {
            // With an empty list, both the Licenza menu and the selected-license label are hidden.
            if (ProductConfiguration.Current.ElencoLicenzeComune.Count == 0)
            {
                tlsiLicenza.Visible = false;
                lblLicenzaSelezionata.Visible = false;
            }
            else
            {
                tlsiLicenza.Visible = true;
                lblLicenzaSelezionata.Visible = true;

                foreach (ProductConfiguration.LicenzaComune lc in ProductConfiguration.Current.ElencoLicenzeComune)
                {
                    ToolStripMenuItem mi = new ToolStripMenuItem();
                    mi.Text = lc.NomeComune;
                    mi.Tag = lc;
                    // The item whose NomeDataBase equals the current database name is selected
                    // while the menu is being built.
                    if (EncModel.Common.Declarations.DB.DatabaseName == lc.NomeDataBase)
                    {
                        mi.Checked = true;
                        // The handler runs before this item is added to the menu, so its loop
                        // unchecks only the earlier items. The handler then checks this item
                        // itself.
                        itemLicenza_Sub_Click(mi, new System.EventArgs());
                    }
                    // Click is wired after the direct call, so the start-up selection is not
                    // repeated by the event.
                    mi.Click += itemLicenza_Sub_Click;
                    tlsiLicenza.DropDownItems.AddRange(new ToolStripItem[] { mi });

                }

            }



        }
        public void InizializzaInformazioniVersioneLicenzaUtente()
        {
            // The time is taken once, at load, and is not refreshed afterwards.
            lblDescrizioneLogIn.Text = "Utente attualmente connesso:" + EncModel.Services.Security.Username + " in data " + DateTime.Now.ToString();
            // This replaces the designer title with fixed version text.
            this.Text = "Leggi ENC  v. 2.1 Build 14";
            lblInfoLicenza.Text = "Prodotto concesso in licenza all'ente: " + LicenseManager.License.CurrentSerialInfo.Comune;

         
            // Without an expiry date the label is cleared. Otherwise the date is shown in the
            // current culture's short format.
            lblSubscriptionInformation.Text = LicenseManager.License.CurrentSerialInfo.ExpireDate.HasValue
                ? string.Format("Servizio valido fino al {0}", LicenseManager.License.CurrentSerialInfo.ExpireDate.Value.ToShortDateString())
                : string.Empty;            

        }
        public void EseguiAggiornamentiVersione()
        {
            try
            {
                AggiornamentiVersione.Applica();
            }
            catch (Exception exc)
            {
                MessageBox.Show("La procedura di applicazione degli aggiornamenti non è riuscita, il software verrà chiuso, dettagli:" + exc.Message);
                // Application.Exit returns normally, so the caller's later steps, such as the rest
                // of the load handler, still run while the forms close.
                Application.Exit();
            }
        }
        #endregion

        private void tmrLicenzaSottoscrizione_Tick(object sender, EventArgs e)
        {
            // The check runs on a pool thread so the UI is not blocked. Any exception it throws is
            // caught and discarded, and the next tick tries again.
            Task.Factory.StartNew(() =>
                {
                    try
                    {
                        LicenseManager.License.CheckSubscription((msg, notValidLicense) =>
                        {
                            //execute check subscription in a different thread
                            //but execute message show in main thread
                            if (!string.IsNullOrWhiteSpace(msg))
                            {
                                F.EseguiThreadForm(this, () =>
                                {
                                    // The subscription window opens only when IsAnotherTypeRunning
                                    // returns false. The lambda lets that window open this form's
                                    // backup dialog.
                                    if (!LicenseManager.ProductLink.IsAnotherTypeRunning())
                                    {
                                        new LicenseManager.frmSubscription().Show(msg, () => this.mnuFileBackupDatabase_Click(sender, e), false);
                                    }

                                    // An invalid license then leads to the serial dialog, whose
                                    // non-Cancel result restarts the application.
                                    if (notValidLicense)
                                        mnuInsertNewSerial_Click(sender, e);
                                });
                            }
                        });
                    }
                    catch (Exception)
                    {
                    }                     
                });
        }

        #region Inizializzazione form generato da Designer

		#region Codice generato da Progettazione Windows Form 

		//Il metodo Dispose esegue la pulizia finale della classe componente.
		protected override void Dispose(bool disposing)
		{
			// Designer components are released only on an explicit Dispose, not from a finalizer.
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		//richiesto da Progettazione Windows Form
		private System.ComponentModel.IContainer components;
		internal ToolTip ToolTip1;
		/// <summary>
		/// The watcher is limited to LastWrite changes of Comandi.dat and raises its events on the
		/// form's thread through SynchronizingObject. Its Path is set only in frmMain_Load.
		/// </summary>
		internal System.IO.FileSystemWatcher fswComandi;
		internal PictureBox PictureBox2;
        internal ToolStrip tlsMenu;
        internal ToolStripButton btnEsploraDati;
        internal ToolStripButton btnImportFlussi;
        internal ToolStripButton btnRiepilogoFlussi;
        internal ToolStripButton btnControllaAggiornamenti;
        internal ToolStripButton btnSuggerimenti;
		internal MenuStrip menuStrip;
		internal ToolStripMenuItem mnuFile;
		internal ToolStripMenuItem mnuFileConfigurazioneIniziale;
		internal ToolStripMenuItem mnuFileConfigurazioneCollegamentoProdotti;
		internal ToolStripMenuItem mnuFileBackupDatabase;
		internal ToolStripMenuItem ToolStripMenuItem1;
		internal ToolStripMenuItem mnuFileEsci;
		internal ToolStripMenuItem mnuInfo;
		internal ToolStripMenuItem mnuInfoVersione;
		internal ToolStripMenuItem mnuInfoProgramma;
		internal Label Label2;
        private ToolStripMenuItem configurazioneSistemaToolStripMenuItem;
		internal Panel Panel1;
		internal Label lblLicenzaSelezionata;
		internal Label lblInfoLicenza;
		internal PictureBox pictureBox1;
		internal Label lblDescrizioneLogIn;
		internal Label Label1;
        /// <summary>
        /// Filled at load with one checkable item per license, each holding its LicenzaComune in
        /// Tag.
        /// </summary>
        private ToolStripMenuItem tlsiLicenza;
        private ToolStripMenuItem toolStripMenuItem2;
        private ToolStripMenuItem cambioPasswordToolStripMenuItem;
        /// <summary>
        /// Its interval is 600000 ms, so the subscription check repeats every ten minutes after the
        /// first call at load.
        /// </summary>
        internal System.Windows.Forms.Timer tmrLicenzaSottoscrizione;
        private ToolStripMenuItem mnuInsertNewSerial;
        internal Label lblSubscriptionInformation;
        private ToolStripMenuItem btnManualeOperativo;
        //NOTA: la procedura che segue è richiesta da Progettazione Windows Form
		//Può essere modificata in Progettazione Windows Form.  
		//Non modificarla nell'editor del codice.
		[System.Diagnostics.DebuggerStepThrough()]private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            this.fswComandi = new System.IO.FileSystemWatcher();
            this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.PictureBox2 = new System.Windows.Forms.PictureBox();
            this.mnuInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInfoVersione = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInfoProgramma = new System.Windows.Forms.ToolStripMenuItem();
            this.tlsMenu = new System.Windows.Forms.ToolStrip();
            this.btnEsploraDati = new System.Windows.Forms.ToolStripButton();
            this.btnImportFlussi = new System.Windows.Forms.ToolStripButton();
            this.btnRiepilogoFlussi = new System.Windows.Forms.ToolStripButton();
            this.btnControllaAggiornamenti = new System.Windows.Forms.ToolStripButton();
            this.btnSuggerimenti = new System.Windows.Forms.ToolStripButton();
            this.menuStrip = new System.Windows.Forms.MenuStrip();
            this.mnuFile = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileConfigurazioneIniziale = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInsertNewSerial = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileConfigurazioneCollegamentoProdotti = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileBackupDatabase = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.configurazioneSistemaToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileEsci = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItem2 = new System.Windows.Forms.ToolStripMenuItem();
            this.cambioPasswordToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tlsiLicenza = new System.Windows.Forms.ToolStripMenuItem();
            this.Label2 = new System.Windows.Forms.Label();
            this.Panel1 = new System.Windows.Forms.Panel();
            this.lblSubscriptionInformation = new System.Windows.Forms.Label();
            this.lblLicenzaSelezionata = new System.Windows.Forms.Label();
            this.lblInfoLicenza = new System.Windows.Forms.Label();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.lblDescrizioneLogIn = new System.Windows.Forms.Label();
            this.Label1 = new System.Windows.Forms.Label();
            this.tmrLicenzaSottoscrizione = new System.Windows.Forms.Timer(this.components);
            this.btnManualeOperativo = new System.Windows.Forms.ToolStripMenuItem();
            ((System.ComponentModel.ISupportInitialize)(this.fswComandi)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox2)).BeginInit();
            this.tlsMenu.SuspendLayout();
            this.menuStrip.SuspendLayout();
            this.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // fswComandi
            // 
            this.fswComandi.EnableRaisingEvents = true;
            this.fswComandi.Filter = "Comandi.dat";
            this.fswComandi.NotifyFilter = System.IO.NotifyFilters.LastWrite;
            this.fswComandi.SynchronizingObject = this;
            this.fswComandi.Changed += new System.IO.FileSystemEventHandler(this.fswComandi_Changed);
            // 
            // PictureBox2
            // 
            this.PictureBox2.Dock = System.Windows.Forms.DockStyle.Top;
            this.PictureBox2.Image = global::Enc.Properties.Resources.anutelmain;
            this.PictureBox2.Location = new System.Drawing.Point(0, 103);
            this.PictureBox2.Name = "PictureBox2";
            this.PictureBox2.Size = new System.Drawing.Size(1237, 126);
            this.PictureBox2.TabIndex = 13;
            this.PictureBox2.TabStop = false;
            // 
            // mnuInfo
            // 
            this.mnuInfo.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.btnManualeOperativo,
            this.mnuInfoVersione,
            this.mnuInfoProgramma});
            this.mnuInfo.Name = "mnuInfo";
            this.mnuInfo.Size = new System.Drawing.Size(28, 24);
            this.mnuInfo.Text = "?";
            // 
            // mnuInfoVersione
            // 
            this.mnuInfoVersione.Name = "mnuInfoVersione";
            this.mnuInfoVersione.Size = new System.Drawing.Size(267, 24);
            this.mnuInfoVersione.Text = "Info sulla versione";
            this.mnuInfoVersione.Click += new System.EventHandler(this.mnuInfoVersione_Click);
            // 
            // mnuInfoProgramma
            // 
            this.mnuInfoProgramma.Name = "mnuInfoProgramma";
            this.mnuInfoProgramma.Size = new System.Drawing.Size(267, 24);
            this.mnuInfoProgramma.Text = "Informazioni sul programma";
            this.mnuInfoProgramma.Click += new System.EventHandler(this.mnuInfoProgramma_Click);
            // 
            // tlsMenu
            // 
            this.tlsMenu.ImageScalingSize = new System.Drawing.Size(48, 48);
            this.tlsMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.btnEsploraDati,
            this.btnImportFlussi,
            this.btnRiepilogoFlussi,
            this.btnControllaAggiornamenti,
            this.btnSuggerimenti});
            this.tlsMenu.Location = new System.Drawing.Point(0, 28);
            this.tlsMenu.Name = "tlsMenu";
            this.tlsMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.tlsMenu.Size = new System.Drawing.Size(1237, 75);
            this.tlsMenu.TabIndex = 10;
            this.tlsMenu.Text = "ToolStrip1";
            // 
            // btnEsploraDati
            // 
            this.btnEsploraDati.Image = global::Enc.Properties.Resources.Search_64;
            this.btnEsploraDati.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.btnEsploraDati.Name = "btnEsploraDati";
            this.btnEsploraDati.Size = new System.Drawing.Size(92, 72);
            this.btnEsploraDati.Text = "Esplora dati";
            this.btnEsploraDati.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.btnEsploraDati.ToolTipText = "Attività";
            this.btnEsploraDati.Click += new System.EventHandler(this.btnEsploraDati_Click);
            // 
            // btnImportFlussi
            // 
            this.btnImportFlussi.Image = global::Enc.Properties.Resources.fileimport_64;
            this.btnImportFlussi.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.btnImportFlussi.Name = "btnImportFlussi";
            this.btnImportFlussi.Size = new System.Drawing.Size(95, 72);
            this.btnImportFlussi.Text = "Import flussi";
            this.btnImportFlussi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.btnImportFlussi.ToolTipText = "Permette di eseguire una ricerca incorciata su tutti i prodotti Misanor connessi " +
    "quali Leggi Dati ICI, Leggi Redditi, Tarsu ecc.";
            this.btnImportFlussi.Click += new System.EventHandler(this.btnImportFlussi_Click);
            // 
            // btnRiepilogoFlussi
            // 
            this.btnRiepilogoFlussi.Image = global::Enc.Properties.Resources.docs2_1st_important_64;
            this.btnRiepilogoFlussi.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.btnRiepilogoFlussi.Name = "btnRiepilogoFlussi";
            this.btnRiepilogoFlussi.Size = new System.Drawing.Size(115, 72);
            this.btnRiepilogoFlussi.Text = "Riepilogo flussi";
            this.btnRiepilogoFlussi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.btnRiepilogoFlussi.ToolTipText = "Visualizza le utenze elettriche importate";
            this.btnRiepilogoFlussi.Click += new System.EventHandler(this.btnRiepilogoFlussi_Click);
            // 
            // btnControllaAggiornamenti
            // 
            this.btnControllaAggiornamenti.Image = global::Enc.Properties.Resources.update;
            this.btnControllaAggiornamenti.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.btnControllaAggiornamenti.Name = "btnControllaAggiornamenti";
            this.btnControllaAggiornamenti.Size = new System.Drawing.Size(176, 72);
            this.btnControllaAggiornamenti.Text = "Controlla aggiornamenti";
            this.btnControllaAggiornamenti.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.btnControllaAggiornamenti.ToolTipText = "Controlla nuovi aggiornamenti del software";
            this.btnControllaAggiornamenti.Click += new System.EventHandler(this.btnControllaAggiornamenti_Click);
            // 
            // btnSuggerimenti
            // 
            this.btnSuggerimenti.Image = global::Enc.Properties.Resources.MisanorIcona;
            this.btnSuggerimenti.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.btnSuggerimenti.Name = "btnSuggerimenti";
            this.btnSuggerimenti.Size = new System.Drawing.Size(102, 72);
            this.btnSuggerimenti.Text = "Suggerimenti";
            this.btnSuggerimenti.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.btnSuggerimenti.ToolTipText = "Suggerimenti sulle banche dati Siatel e Sister";
            this.btnSuggerimenti.Click += new System.EventHandler(this.btnSuggerimenti_Click);
            // 
            // menuStrip
            // 
            this.menuStrip.BackColor = System.Drawing.SystemColors.Control;
            this.menuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuFile,
            this.toolStripMenuItem2,
            this.tlsiLicenza,
            this.mnuInfo});
            this.menuStrip.Location = new System.Drawing.Point(0, 0);
            this.menuStrip.Name = "menuStrip";
            this.menuStrip.Size = new System.Drawing.Size(1237, 28);
            this.menuStrip.TabIndex = 11;
            this.menuStrip.Text = "MenuStrip1";
            // 
            // mnuFile
            // 
            this.mnuFile.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuFileConfigurazioneIniziale,
            this.mnuInsertNewSerial,
            this.mnuFileConfigurazioneCollegamentoProdotti,
            this.mnuFileBackupDatabase,
            this.ToolStripMenuItem1,
            this.configurazioneSistemaToolStripMenuItem,
            this.mnuFileEsci});
            this.mnuFile.Name = "mnuFile";
            this.mnuFile.Size = new System.Drawing.Size(44, 24);
            this.mnuFile.Text = "File";
            // 
            // mnuFileConfigurazioneIniziale
            // 
            this.mnuFileConfigurazioneIniziale.Image = global::Enc.Properties.Resources.Database_1_64x64;
            this.mnuFileConfigurazioneIniziale.Name = "mnuFileConfigurazioneIniziale";
            this.mnuFileConfigurazioneIniziale.Size = new System.Drawing.Size(334, 24);
            this.mnuFileConfigurazioneIniziale.Text = "Configurazione iniziale";
            this.mnuFileConfigurazioneIniziale.Click += new System.EventHandler(this.mnuFileConfigurazioneIniziale_Click);
            // 
            // mnuInsertNewSerial
            // 
            this.mnuInsertNewSerial.Name = "mnuInsertNewSerial";
            this.mnuInsertNewSerial.Size = new System.Drawing.Size(334, 24);
            this.mnuInsertNewSerial.Text = "Inserisci nuovo seriale";
            this.mnuInsertNewSerial.Click += new System.EventHandler(this.mnuInsertNewSerial_Click);
            // 
            // mnuFileConfigurazioneCollegamentoProdotti
            // 
            this.mnuFileConfigurazioneCollegamentoProdotti.Name = "mnuFileConfigurazioneCollegamentoProdotti";
            this.mnuFileConfigurazioneCollegamentoProdotti.Size = new System.Drawing.Size(334, 24);
            this.mnuFileConfigurazioneCollegamentoProdotti.Text = "Configurazione collegamento prodotti";
            this.mnuFileConfigurazioneCollegamentoProdotti.Click += new System.EventHandler(this.mnuFileConfigurazioneCollegamentoProdotti_Click);
            // 
            // mnuFileBackupDatabase
            // 
            this.mnuFileBackupDatabase.Name = "mnuFileBackupDatabase";
            this.mnuFileBackupDatabase.Size = new System.Drawing.Size(334, 24);
            this.mnuFileBackupDatabase.Text = "Backup Database";
            this.mnuFileBackupDatabase.Click += new System.EventHandler(this.mnuFileBackupDatabase_Click);
            // 
            // ToolStripMenuItem1
            // 
            this.ToolStripMenuItem1.Name = "ToolStripMenuItem1";
            this.ToolStripMenuItem1.Size = new System.Drawing.Size(334, 24);
            this.ToolStripMenuItem1.Text = "Apri cartella Database";
            this.ToolStripMenuItem1.Click += new System.EventHandler(this.ToolStripMenuItem1_Click);
            // 
            // configurazioneSistemaToolStripMenuItem
            // 
            this.configurazioneSistemaToolStripMenuItem.Name = "configurazioneSistemaToolStripMenuItem";
            this.configurazioneSistemaToolStripMenuItem.Size = new System.Drawing.Size(334, 24);
            this.configurazioneSistemaToolStripMenuItem.Text = "Configurazione sistema";
            this.configurazioneSistemaToolStripMenuItem.Click += new System.EventHandler(this.configurazioneSistemaToolStripMenuItem_Click);
            // 
            // mnuFileEsci
            // 
            this.mnuFileEsci.Image = global::Enc.Properties.Resources.ErrorCircle_64;
            this.mnuFileEsci.Name = "mnuFileEsci";
            this.mnuFileEsci.Size = new System.Drawing.Size(334, 24);
            this.mnuFileEsci.Text = "Esci";
            this.mnuFileEsci.Click += new System.EventHandler(this.mnuFileEsci_Click);
            // 
            // toolStripMenuItem2
            // 
            this.toolStripMenuItem2.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.cambioPasswordToolStripMenuItem});
            this.toolStripMenuItem2.Name = "toolStripMenuItem2";
            this.toolStripMenuItem2.Size = new System.Drawing.Size(83, 24);
            this.toolStripMenuItem2.Text = "Sicurezza";
            // 
            // cambioPasswordToolStripMenuItem
            // 
            this.cambioPasswordToolStripMenuItem.Name = "cambioPasswordToolStripMenuItem";
            this.cambioPasswordToolStripMenuItem.Size = new System.Drawing.Size(195, 24);
            this.cambioPasswordToolStripMenuItem.Text = "Cambio Password";
            this.cambioPasswordToolStripMenuItem.Click += new System.EventHandler(this.cambioPasswordToolStripMenuItem_Click);
            // 
            // tlsiLicenza
            // 
            this.tlsiLicenza.Name = "tlsiLicenza";
            this.tlsiLicenza.Size = new System.Drawing.Size(70, 24);
            this.tlsiLicenza.Text = "Licenza";
            // 
            // Label2
            // 
            this.Label2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.Label2.AutoSize = true;
            this.Label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 21.75F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic))), System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label2.Location = new System.Drawing.Point(974, 671);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(272, 33);
            this.Label2.TabIndex = 14;
            this.Label2.Text = "Pellazo - ZENTALIA";
            // 
            // Panel1
            // 
            this.Panel1.BackColor = System.Drawing.SystemColors.Control;
            this.Panel1.Controls.Add(this.lblSubscriptionInformation);
            this.Panel1.Controls.Add(this.lblLicenzaSelezionata);
            this.Panel1.Controls.Add(this.lblInfoLicenza);
            this.Panel1.Controls.Add(this.pictureBox1);
            this.Panel1.Controls.Add(this.lblDescrizioneLogIn);
            this.Panel1.Controls.Add(this.Label1);
            this.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.Panel1.Location = new System.Drawing.Point(0, 713);
            this.Panel1.Name = "Panel1";
            this.Panel1.Size = new System.Drawing.Size(1237, 37);
            this.Panel1.TabIndex = 15;
            // 
            // lblSubscriptionInformation
            // 
            this.lblSubscriptionInformation.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.lblSubscriptionInformation.AutoSize = true;
            this.lblSubscriptionInformation.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Bold);
            this.lblSubscriptionInformation.Location = new System.Drawing.Point(1021, 20);
            this.lblSubscriptionInformation.Name = "lblSubscriptionInformation";
            this.lblSubscriptionInformation.Size = new System.Drawing.Size(11, 14);
            this.lblSubscriptionInformation.TabIndex = 12;
            this.lblSubscriptionInformation.Text = "-";
            // 
            // lblLicenzaSelezionata
            // 
            this.lblLicenzaSelezionata.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblLicenzaSelezionata.AutoSize = true;
            this.lblLicenzaSelezionata.Font = new System.Drawing.Font("Verdana", 9F, System.Drawing.FontStyle.Bold);
            this.lblLicenzaSelezionata.ForeColor = System.Drawing.Color.Red;
            this.lblLicenzaSelezionata.Location = new System.Drawing.Point(504, 21);
            this.lblLicenzaSelezionata.Name = "lblLicenzaSelezionata";
            this.lblLicenzaSelezionata.Size = new System.Drawing.Size(13, 14);
            this.lblLicenzaSelezionata.TabIndex = 10;
            this.lblLicenzaSelezionata.Text = "-";
            // 
            // lblInfoLicenza
            // 
            this.lblInfoLicenza.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblInfoLicenza.AutoSize = true;
            this.lblInfoLicenza.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Bold);
            this.lblInfoLicenza.ForeColor = System.Drawing.Color.Red;
            this.lblInfoLicenza.Location = new System.Drawing.Point(39, 5);
            this.lblInfoLicenza.Name = "lblInfoLicenza";
            this.lblInfoLicenza.Size = new System.Drawing.Size(13, 13);
            this.lblInfoLicenza.TabIndex = 7;
            this.lblInfoLicenza.Text = "-";
            // 
            // pictureBox1
            // 
            this.pictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.pictureBox1.Image = global::Enc.Properties.Resources.user_32;
            this.pictureBox1.Location = new System.Drawing.Point(1, 2);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(32, 32);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.pictureBox1.TabIndex = 6;
            this.pictureBox1.TabStop = false;
            // 
            // lblDescrizioneLogIn
            // 
            this.lblDescrizioneLogIn.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblDescrizioneLogIn.AutoSize = true;
            this.lblDescrizioneLogIn.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Bold);
            this.lblDescrizioneLogIn.Location = new System.Drawing.Point(38, 22);
            this.lblDescrizioneLogIn.Name = "lblDescrizioneLogIn";
            this.lblDescrizioneLogIn.Size = new System.Drawing.Size(11, 14);
            this.lblDescrizioneLogIn.TabIndex = 5;
            this.lblDescrizioneLogIn.Text = "-";
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Font = new System.Drawing.Font("Verdana", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label1.ForeColor = System.Drawing.Color.Red;
            this.Label1.Location = new System.Drawing.Point(29, 5);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(0, 25);
            this.Label1.TabIndex = 0;
            // 
            // tmrLicenzaSottoscrizione
            // 
            this.tmrLicenzaSottoscrizione.Interval = 600000;
            this.tmrLicenzaSottoscrizione.Tick += new System.EventHandler(this.tmrLicenzaSottoscrizione_Tick);
            // 
            // btnManualeOperativo
            // 
            this.btnManualeOperativo.Name = "btnManualeOperativo";
            this.btnManualeOperativo.Size = new System.Drawing.Size(267, 24);
            this.btnManualeOperativo.Text = "Manuale Operativo";
            this.btnManualeOperativo.Click += new System.EventHandler(this.btnManualeOperativo_Click);
            // 
            // frmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1237, 750);
            this.Controls.Add(this.Panel1);
            this.Controls.Add(this.PictureBox2);
            this.Controls.Add(this.tlsMenu);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this.menuStrip);
            this.Icon = global::Enc.Properties.Resources.enc;
            this.Name = "frmMain";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Leggi ENC";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmMain_FormClosing);
            this.Load += new System.EventHandler(this.frmMain_Load);
            ((System.ComponentModel.ISupportInitialize)(this.fswComandi)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox2)).EndInit();
            this.tlsMenu.ResumeLayout(false);
            this.tlsMenu.PerformLayout();
            this.menuStrip.ResumeLayout(false);
            this.menuStrip.PerformLayout();
            this.Panel1.ResumeLayout(false);
            this.Panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
		}
		#endregion
		#endregion

        /// <summary>
        /// Read by frmMain_FormClosing to choose between returning to the login form and exiting.
        /// </summary>
        private bool Disconnetti;

    }
}
