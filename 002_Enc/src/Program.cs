using System;
using System.Windows.Forms;
using LicenseManager;
using Enc.Common;
using EncModel.Common;

namespace Enc
{
    static class Program
    {
        /// <summary>
        /// Licence check, configuration check (the database is created from Database\Template.sql
        /// when missing), first-login updates, then the connection the login form uses. A failed
        /// check ends the program before the login form opens.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            try
            {
                if (!License.Validate(RisorseGlobali.ID_PRODOTTO, false) || !Avvia())
                    throw new Exception("");
            }
            catch (Exception ex)
            {
                // Failed checks thrown with an empty message end the program silently (they have
                // told the user already).
                if (ex.Message != "")
                    MessageBox.Show("Si è verificato il seguente errore:\n" + ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
            Application.Run(new frmLogin());
        }

        /// <summary>
        /// What the start-up runs once the licence is valid, and File > Configurazione iniziale once
        /// saved. False when the configuration check failed (it has told the user).
        /// </summary>
        internal static bool Avvia()
        {
            // The licence in use (none at the first start) is in use again after the updates, which select each in turn.
            ProductConfiguration.LicenzaComune inUso = ProductConfiguration.Current.LicenzaUtilizzata;
            if (!ProductConfiguration.Check())
                return false;
            ApplicaAggiornamentiPrimaLogin();
            if (inUso != null)
                ProductConfiguration.Current.ElencoLicenzeComune.Find(l => l.NomeComune == inUso.NomeComune)?.Utilizza();
            Declarations.InizializzaConnessioneDatabase();
            return true;
        }

        private static void ApplicaAggiornamentiPrimaLogin()
        {
            if (ProductConfiguration.Current.ElencoLicenzeComune.Count > 0)
            {
                foreach (ProductConfiguration.LicenzaComune l in ProductConfiguration.Current.ElencoLicenzeComune)
                {
                    // Each licence is selected before connecting, so the first-login updates run on
                    // that municipality's database.
                    l.Utilizza();
                    Declarations.InizializzaConnessioneDatabase();
                    AggiornamentiVersione.ApplicaPrimaLogin();
                }
            }
            else
            {
                Declarations.InizializzaConnessioneDatabase();
                AggiornamentiVersione.ApplicaPrimaLogin();
            }
        }
    }
}
