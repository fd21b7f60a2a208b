/*
 * Keeps one static OrmDb shared by all callers and points it at MySQL with the configured database
 * name and licensed password.
 */
using Orm.Data;

namespace EncModel.Common
{
    public class Declarations
    {
        public static OrmDb DB = new OrmDb();

        public static void InizializzaConnessioneDatabase()
        {
            DB.SelctedSQLDialect = OrmDb.SqlDialect.MYSQL;
            DB.DatabaseName = LicenseManager.ProductConfiguration.Current.NomeDatabase;
            DB.Password = LicenseManager.License.CurrentProductInfo.DatabasePassword;
        }

    }
}
