using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using EncModel.Common;
using MySqlConnector;
using Xunit;

// The licence, the configuration and the connection are shared state: the tests run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Enc.Tests
{
    /// <summary>
    /// What the tests run first (Enc.exe up to the licence refusal, a program folder of the test's
    /// own whose configuration names MariaDB databases of the test, what a valid licence gives, the
    /// start-up after the check) and the user's steps on the windows.
    /// </summary>
    internal static class Ambiente
    {
        /// <summary>Windows shown when Enc.exe started in the test's domain (before any test).</summary>
        internal static readonly List<string> FinestreAllAvvio = new List<string>();
        /// <summary>Texts of the messages shown and answered while a step ran.</summary>
        internal static readonly List<string> Messaggi = new List<string>();

        /// <summary>
        /// Starts Enc.exe once in the test's domain, as a user would: the licence service refuses,
        /// the refusal is shown (closed here) and the program ends. The domain then has Enc as its
        /// program, whose folder holds the manual, the print pages and the update service folder.
        /// </summary>
        static Ambiente()
        {
            Timer t = ChiudiFinestre(FinestreAllAvvio);
            AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Enc.exe"));
            t.Stop();
        }

        /// <summary>
        /// The program folder with the template and a configuration on the database (and the
        /// municipality licences given), then what the program runs after the licence check.
        /// </summary>
        internal static void Prepara(string cartella, string database, string licenze = "")
        {
            Directory.CreateDirectory(Path.Combine(cartella, "Database"));
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(cartella, "Database", "Template.sql"));
            File.WriteAllText(Path.Combine(cartella, "Configurazione.xml"),
                "<Configurazione><NomeDatabase>Database/" + database + "</NomeDatabase><PathFile>Dati</PathFile>" + licenze + "</Configurazione>");
            LicenseManager.Percorsi.CartellaProgramma = cartella;
            LicenseManager.ProductSettings.Ricarica();
            LicenseManager.License.ImpostaLicenzaPerTest("ENC-TEST", "Comune di Prova", null);
            Program.Avvia();
            Messaggi.Clear();
        }

        /// <summary>Closes every window, gives the program folder back and drops the test's databases (named from the prefix).</summary>
        internal static void Chiudi(string prefisso)
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                f.Dispose();
            LicenseManager.Percorsi.CartellaProgramma = null;
            LicenseManager.ProductSettings.Ricarica();
            using (MySqlConnection c = new MySqlConnection("Server=127.0.0.1;User ID=tax;Password=tax;SslMode=None"))
            {
                c.Open();
                List<string> database = new List<string>();
                using (MySqlCommand cmd = new MySqlCommand("SHOW DATABASES LIKE '" + prefisso + "%'", c))
                using (MySqlDataReader r = cmd.ExecuteReader())
                    while (r.Read())
                        database.Add(r.GetString(0));
                foreach (string d in database)
                    using (MySqlCommand cmd = new MySqlCommand("DROP DATABASE `" + d + "`", c))
                        cmd.ExecuteNonQuery();
            }
        }

        /// <summary>Closes, from a timer, every window a step opens (all but the login and the main window), noting its type.</summary>
        internal static Timer ChiudiFinestre(List<string> aperte)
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

        /// <summary>The login window, the user admin and a password, Accedi (the main window opens on success).</summary>
        internal static frmLogin Accedi(string password)
        {
            frmLogin login = new frmLogin();
            login.Show();
            login.txtUsername.Text = "admin";
            login.txtPassword.Text = password;
            Clic(login.btnAccedi.PerformClick);
            return login;
        }

        internal static frmMain Principale()
        {
            return Application.OpenForms.OfType<frmMain>().Single();
        }

        /// <summary>The item of the main window's tool bar or menus that reads the text.</summary>
        internal static ToolStripItem Voce(string testo)
        {
            frmMain principale = Principale();
            return Voci(principale.tlsMenu.Items).Concat(Voci(principale.menuStrip.Items)).Single(v => v.Text == testo);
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

        /// <summary>
        /// Answers, from a timer, the message boxes shown meanwhile: notes their text in Messaggi and
        /// answers Yes to a question, OK to the others.
        /// </summary>
        internal static Timer RispondiAiMessaggi()
        {
            Timer t = new Timer { Interval = 150 };
            t.Tick += (s, e) =>
            {
                foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                {
                    if (f.GetType().Name != "MessageBoxForm" || f.Tag != null)
                        continue;
                    f.Tag = "risposto";
                    Messaggi.Add((string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
                    Button[] pulsanti = (Button[])f.GetType().GetField("buttons", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f);
                    // The first button: OK, or Yes in a question.
                    pulsanti[0].PerformClick();
                }
            };
            t.Start();
            return t;
        }

        /// <summary>A click with the message boxes it shows answered.</summary>
        internal static void Clic(Action clic)
        {
            Timer t = RispondiAiMessaggi();
            clic();
            Application.DoEvents();
            t.Stop();
        }

        /// <summary>
        /// Does what opens a window (a click on a button or menu item) and, once the window of type T
        /// is open, runs the user's steps on it from a timer (messages answered meanwhile), then
        /// closes it. What a step throws is thrown here.
        /// </summary>
        internal static void Apri<T>(Action clic, Action<T> passi) where T : Form
        {
            Exception errore = null;
            bool aperta = false;
            int giri = 0;
            Timer messaggi = RispondiAiMessaggi();
            Timer timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                giri++;
                T f = Application.OpenForms.OfType<T>().LastOrDefault();
                if (f == null || !f.Visible)
                {
                    // The window never came: the step ends (closing what came instead) rather than hanging.
                    if (giri > 50)
                    {
                        timer.Stop();
                        foreach (Form altra in Application.OpenForms.Cast<Form>().Where(x => !(x is frmLogin || x is frmMain)).ToList())
                            altra.Close();
                    }
                    return;
                }
                timer.Stop();
                aperta = true;
                try
                {
                    passi(f);
                }
                catch (Exception ex)
                {
                    errore = ex;
                }
                if (!f.IsDisposed)
                    f.Close();
            };
            timer.Start();
            try
            {
                clic();
                Application.DoEvents();
            }
            finally
            {
                timer.Stop();
                messaggi.Stop();
            }
            if (errore != null)
                throw new Exception("Passo non riuscito su " + typeof(T).Name, errore);
            Assert.True(aperta, typeof(T).Name + " non si è aperta; messaggi: " + string.Join(" | ", Messaggi));
        }

        /// <summary>Waits, with the window's events running, until the condition holds (at most 30 seconds).</summary>
        internal static void Attendi(Func<bool> condizione)
        {
            DateTime fine = DateTime.Now.AddSeconds(30);
            while (!condizione() && DateTime.Now < fine)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(50);
            }
            Assert.True(condizione(), "attesa scaduta; messaggi: " + string.Join(" | ", Messaggi));
        }

        /// <summary>Answers the file dialog that a step opens: the path in it, then Open (Save).</summary>
        internal static Timer RispondiAlDialogo(string percorso)
        {
            Timer t = new Timer { Interval = 200 };
            t.Tick += (s, e) =>
            {
                Form f = Application.OpenForms.Cast<Form>().FirstOrDefault(x => x.GetType().Name == "DialogForm");
                if (f == null)
                    return;
                t.Stop();
                object dialogo = f.GetType().GetField("owner", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f);
                ((ComboBox)typeof(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(dialogo)).Text = percorso;
                ((Button)typeof(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(dialogo)).PerformClick();
            };
            t.Start();
            return t;
        }

        /// <summary>A control of a window by its name (the library windows keep theirs to themselves).</summary>
        internal static T Controllo<T>(Form f, string nome) where T : Control
        {
            return (T)f.Controls.Find(nome, true).Single();
        }

        /// <summary>Every button inside a control.</summary>
        internal static IEnumerable<Button> Pulsanti(Control c)
        {
            return c.Controls.OfType<Button>().Concat(c.Controls.Cast<Control>().SelectMany(Pulsanti));
        }

        internal static DataTable Query(string sql)
        {
            DataTable dt = null;
            Declarations.DB.ExecQry(sql, ref dt);
            return dt;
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

        /// <summary>
        /// An ENC file of one declaration with a property in quadro A (A/2) and one in quadro B, and
        /// with quadri C/D or without them.
        /// </summary>
        internal static string FileEnc(string cartella, string cf, string denominazione, bool quadriCD)
        {
            string file = Path.Combine(cartella, cf + ".txt");
            List<string> righe = new List<string>
            {
                Riga('0', 15, "ENC16", 22, "RSSMRA80A01H501U"),
                Riga('B', 1, cf, 89, "2015", 93, "2014", 151, denominazione, 211, cf, 684, cf, 695, "000000001"),
                // Three property blocks on the line: the empty ones (number 0000) go at the end of the import.
                Riga('C', 1, cf, 89, "0001", 93, "3", 96, "VIA ROMA 1", 202, "A", 205, "12", 209, "345", 223, "A/2", 283, "000000000100000", 359, "0000", 629, "0000"),
                Riga('D', 1, cf, 89, "0001", 93, "1000000000", 106, "VIA MILANO 2", 233, "B1", 293, "000000000200000"),
            };
            if (quadriCD)
                righe.Add(Riga('E', 1, cf, 89, "000000001000"));
            righe.Add(Riga('9', 1, "000000001", 10, "000000001", 19, "000000001", 28, quadriCD ? "000000001" : "000000000"));
            File.WriteAllLines(file, righe);
            return file;
        }

        /// <summary>Imports the file as the import window does.</summary>
        internal static void Importa(string file)
        {
            new EncModel.Services.EncImport { ImportMessage = (m, f) => { } }.ExecuteImport(file);
        }
    }
}
