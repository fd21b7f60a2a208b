/*
 * Checks a user name and password against the Utenti table and, on success, keeps both in static
 * properties shared by the whole application. CambiaPassword changes a stored password only where
 * both the user name and the current password match.
 */
using System;

namespace EncModel.Services
{
    public class Security
    {

        static public bool ControllaUsername(string user, string psw)
        {


            System.Data.DataTable dt = new System.Data.DataTable();

            Common.Declarations.DB.ExecQry("SELECT * FROM Utenti WHERE Username=" + Common.Declarations.DB.fStr(user) + " AND Password=" + Common.Declarations.DB.fStr(psw), ref dt);

            // Any matching row counts as success. The credentials are stored only in that case, so
            // a failed check leaves any earlier values in place.
            if (dt.Rows.Count > 0)
            {
                Username = user;
                Password = psw;
                return true;
            }


            return false;

        }

        static public String Username { get; set; }

        static public String Password { get; set; }



        static public void CambiaPassword(string user, string pwd, string nuovapwd)
        {
            Common.Declarations.DB.ExecQry("UPDATE Utenti SET Password=" + Common.Declarations.DB.fStr(nuovapwd) + " WHERE Username=" + Common.Declarations.DB.fStr(user) + " AND Password=" + Common.Declarations.DB.fStr(pwd));

        }

    }
}
