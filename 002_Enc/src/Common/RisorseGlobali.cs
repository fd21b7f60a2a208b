/*
 * Holds process-wide constants for the support contact details, web links, the version triple and
 * the paths to bundled documents. It also holds one static, settable slot that refers to the
 * current login form.
 */
using System.Windows.Forms;
using EncModel.Common;


namespace Enc.Common
{
    internal class RisorseGlobali
    {
        public const string TELEFONO_ASSISTENZA = "0123456789";
        public const string NOME_ASSISTENZA = "MISANOR";
        public const string MAIL_ASSISTENZA = "segreteria@misanor.example";
        public const string NOTE_VERSIONE = "NOVITA E MODIFICHE VERSIONI:\n\n1.0.0\n-Rilascio versione";
        public const string URL_SUGGERIMENTI= "http://misanor.example/index.php?option=com_resource&view=article&article=19143&Itemid=353";
        public const string URL_FEED= "http://www.pellazo.example/anutelnewsprodottivisualizza.php";
        public const string ID_PRODOTTO = "14";

        /// <summary>
        /// Read together as RELEASE.VERSIONE.BUILD, that is 2.1.14. BUILD has the same value, 14,
        /// that AggiornamentiVersione hard-codes as its schema version. They are separate literals,
        /// so changing one does not change the other.
        /// </summary>
        public const int RELEASE = 2;
        public const int VERSIONE = 1;
        public const int BUILD = 14;

        /// <summary>
        /// Relative paths with Windows separators; no base folder is given here.
        /// </summary>
        public const string ISTRUZIONI_MODELLO = "Documents\\IstruzioniModello.pdf";
        public const string MANUALE_OPERATIVO = "Documents\\Manuale_operativo_LeggiENC.pdf";

        /// <summary>
        /// Risorsa che tiene traccia di quale sia il form di login (nel caso modale) visibile
        /// </summary>
        public static Form frmLogIn { get; set; }
    }
}
