/*
 * Brings the database schema up to the current version, number 14, stored in the single-row
 * DatabaseInfo table. Applica reads the stored number and runs, oldest first, each dated release
 * step that the number has not yet passed. It then stamps 14. GetDatabaseVersionInfo also creates
 * or repairs DatabaseInfo, so calling it on an empty database leaves a table with a row in it.
 * ApplicaPrimaLogin keeps a second counter, VersionePrimaLogin, in the same row; it runs no steps
 * and only stamps that column.
 */
using System;
using EncModel.Common;


namespace Enc.Common
{
    internal class AggiornamentiVersione
    {
       


        #region Applica

        public static void Applica()
        {
            // Example: a stored 13 skips the 2015 step, runs the 2016 one, then writes 14; a new
            // database reports 1 and runs both.
            int Versione = GetDatabaseVersionInfo();
            // The steps do not check whether their tables already exist, so the stored number is
            // all that stops a step from running twice. The checks must stay in date order because
            // the later step assumes the earlier one's schema.
            if (Versione <= 12) 
                ApplicaRelease20151020();
            if (Versione <= 13)
                ApplicaRelease20160216();


            // If a step throws, this line is never reached and the old number stays, so the same
            // steps are tried again on the next call.
            if (Versione != 14)
                Declarations.DB.ExecQry("UPDATE  DatabaseInfo  SET Versione=" + Declarations.DB.fNum(14));
        }
        public static void ApplicaPrimaLogin()
        {
            // Only the first-login column is written here; Versione is left alone.
            if (GetDatabaseVersionInfo(true) != 14)
                Declarations.DB.ExecQry("UPDATE  DatabaseInfo  SET VersionePrimaLogin=" + Declarations.DB.fNum(14));
        }
        #endregion
        /// <summary>
        /// Any failure, such as a missing table, no row or a non-numeric value, is treated as a
        /// database with no version info. That creates the table (or completes one that lacks the
        /// first-login column or its row) and reports version 1, so Applica
        /// then runs every step.
        /// </summary>
        public static int GetDatabaseVersionInfo(bool PrimaLogin=false)
        {
            try
            {
                System.Data.DataTable DatabaseInfo = null;
                Declarations.DB.ExecQry("SELECT Versione,VersionePrimaLogin FROM DatabaseInfo", ref DatabaseInfo, null, null);
                // Only the first row is read. A NULL value becomes an empty string, so int.Parse
                // throws and the repair path below runs, which reports 1.
                return int.Parse(PrimaLogin ? DatabaseInfo.Rows[0]["VersionePrimaLogin"].ToString() : DatabaseInfo.Rows[0]["Versione"].ToString());
            }
            catch (Exception)
            {
                try
                {
                    // Succeeds only when the table does not exist yet; if it exists, the CREATE
                    // throws and control moves to the repair branch.
                    CreateDatabaseVersionInfo();
                }
                catch (Exception)
                {
                    // DatabaseInfo already exists: add the column or the row that an older table lacks.
                    try
                    {
                        // Throws when the column is already there; that failure is ignored.
                        Declarations.DB.ExecQry("ALTER TABLE `DatabaseInfo` ADD COLUMN `VersionePrimaLogin` INTEGER");
                    }
                    catch (Exception)
                    {
                    }
                    System.Data.DataTable righe = null;
                    Declarations.DB.ExecQry("SELECT COUNT(*) FROM DatabaseInfo", ref righe, null, null);
                    // A row is added only when the table is empty, so a row that already exists is
                    // kept even if its values cannot be parsed.
                    if (Convert.ToInt32(righe.Rows[0][0]) == 0)
                        Declarations.DB.ExecQry(" INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) ");
                }
                // Returned from every repair branch, even when a stored value is present but could
                // not be parsed.
                return 1;
            }
        }
        /// <summary>
        /// Throws if DatabaseInfo already exists; GetDatabaseVersionInfo uses that exception to
        /// tell a new database from one that needs repair. It seeds the row with 1 in both columns.
        /// </summary>
        public static void CreateDatabaseVersionInfo()
        {
            string qryCREATE = "CREATE TABLE `DatabaseInfo`(";
            qryCREATE += " `Versione` INTEGER, ";
            qryCREATE += " `VersionePrimaLogin` INTEGER ";
            qryCREATE += " )";
            Declarations.DB.ExecQry(qryCREATE);
            qryCREATE = " INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) ";
            Declarations.DB.ExecQry(qryCREATE);
        }
        #region Aggiornamenti DB

        private static void ApplicaRelease20160216()
        {
            // Changes the column's type in place, so existing values are converted instead of the
            // column being dropped.
            Declarations.DB.ExecQry("ALTER TABLE QuadroB ALTER COLUMN ValoreConsiderareFiniEsenzImuTasiArt4 DOUBLE");
        }

        private static void ApplicaRelease20151020()
        {
            // Builds three lookup tables with no key constraints; each id/label pair is inserted
            // one statement at a time.
            string qryCREATE = "CREATE TABLE `Attivita`(";
            qryCREATE += " `idattivita` INTEGER, ";
            qryCREATE += " `attivita` VARCHAR(85) ";
            qryCREATE += " )";
            Declarations.DB.ExecQry(qryCREATE);
            qryCREATE = "";
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (0  ,'Nessuna Attività')");
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (1  ,'1 - Attività assistenziali')");
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (2  ,'2 - Attività previdenziali')");
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (3  ,'3 - Attività sanitarie')");
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (4  ,'4 - Attività didattiche')");
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (5  ,'5 - Attività ricettive')");
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (6  ,'6 - Attività culturali')");
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (7  ,'7 - Attività ricreative')");
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (8  ,'8 - Attività sportive')");
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (9  ,'9 - Attività di religione e di culto')");
            Declarations.DB.ExecQry("INSERT INTO Attivita(idattivita,attivita) VALUES (10  ,'10 - Attività di ricerca scientifica')");


            qryCREATE = "CREATE TABLE `TipologiaQuadro`(";
            qryCREATE += " `idtipoquadro` INTEGER, ";
            qryCREATE += " `tipo_quadro` VARCHAR(85) ";
            qryCREATE += " )";
            Declarations.DB.ExecQry(qryCREATE);
            qryCREATE = "";
            // Unlike the other two tables, these ids start at 1 and have no 0 entry.
            Declarations.DB.ExecQry("INSERT INTO TipologiaQuadro(idtipoquadro,tipo_quadro) VALUES (1  ,'solo Quadro A')");
            Declarations.DB.ExecQry("INSERT INTO TipologiaQuadro(idtipoquadro,tipo_quadro) VALUES (2  ,'solo Quadro B')");
            Declarations.DB.ExecQry("INSERT INTO TipologiaQuadro(idtipoquadro,tipo_quadro) VALUES (3  ,'solo Quadro C')");
            Declarations.DB.ExecQry("INSERT INTO TipologiaQuadro(idtipoquadro,tipo_quadro) VALUES (4  ,'Tutti i Quadri')");

            qryCREATE = "CREATE TABLE `TipologiaImmobili`(";
            qryCREATE += " `idtipoimmobile` INTEGER, ";
            qryCREATE += " `tipoimmobile` VARCHAR(85) ";
            qryCREATE += " )";
            Declarations.DB.ExecQry(qryCREATE);
            qryCREATE = "";
            Declarations.DB.ExecQry("INSERT INTO TipologiaImmobili(idtipoimmobile,tipoimmobile) VALUES (0  ,'Immobili (sia fabbricati che trreni)')");
            Declarations.DB.ExecQry("INSERT INTO TipologiaImmobili(idtipoimmobile,tipoimmobile) VALUES (1  ,'solo fabbricati')");
            Declarations.DB.ExecQry("INSERT INTO TipologiaImmobili(idtipoimmobile,tipoimmobile) VALUES (2  ,'solo terreni')");
            Declarations.DB.ExecQry("INSERT INTO TipologiaImmobili(idtipoimmobile,tipoimmobile) VALUES (3  ,'Nessun Immobile')");

        }
        #endregion
    }
}
