/*
 * Reads and updates the single settings row in the Configurazione table through the shared
 * Declarations.DB helper.
 */
using System.Data;
using System.Data.Common;
using EncModel.Common;

namespace EncModel.Services
{
    public class EncConfiguration
    {
        public static DataRow GetConfiguration()
        {
            DataTable dtTemp = null;

            Declarations.DB.ExecQry("SELECT * FROM Configurazione", ref dtTemp, null, null);

            // Only the first row is returned, and an empty table makes this indexer throw
            // IndexOutOfRangeException.
            return dtTemp.Rows[0];
        }

        public static void SetConfiguration(string NomeEnte)
        {
            Declarations.DB.ExecQry("UPDATE Configurazione SET NomeComune=" + Declarations.DB.fStr(NomeEnte));
        }
    }
}
