/*
 * Reads a text file of Testa, Frontespizio, QuadroA, QuadroB, QuadroCD and Coda records and stores
 * each record as it is parsed, linked to a new Import row and to its parent records. ExecuteImport
 * saves the Import row first. It then lets TextETL call back for each parsed record group, and the
 * callback stamps keys carried over from earlier records before saving. FinalizeImport then runs a
 * cleanup query. ImportResume and ImportResumeDisplayColumns report record counts for each import,
 * and DeleteImport removes one import by its ID.
 */
using System.Collections.Generic;
using SharedUtils.Contracts;
using SharedUtils.Utils;
using System.Data;
using EncModel.Model;
using SmartETL;
using Orm.Data;
using System.Data.Common;
using System;
using EncModel.Common;

namespace EncModel.Services
{
    public class EncImport : IImport
    {
        public EncImport()
        {

        }
        public System.Action<string, string> ImportMessage { get; set; }

        /// <summary>
        /// Always reports the file as importable; the arguments are not read.
        /// </summary>
        public ImportState CheckFile(string fileName, string IDImport, string msgErrore)
        {
            return ImportState.Importabile;
        }

        public void ExecuteImport(string fileName)
        {
            // Each added model is a record type the parser can produce, and the callback below
            // handles exactly these six.
            TextETL etl = new TextETL();
            etl.AddModel(typeof(Testa));
            etl.AddModel(typeof(Frontespizio));
            etl.AddModel(typeof(QuadroA));
            etl.AddModel(typeof(QuadroB));
            etl.AddModel(typeof(QuadroCD));
            etl.AddModel(typeof(Coda));

            // The Import row and every saved record share this connection, which is disposed after
            // FinalizeImport returns.
            using (DbConnection conn = Declarations.DB.GetNewConnection())
            {
                Import imp = new Import(Declarations.DB, conn, null);
                imp.NomeFile = System.IO.Path.GetFileName(fileName);
                // The Import row is saved first so that imp.IDImport can be copied into every
                // record the callback receives.
                imp.SaveChanges(false);

                // test and front live outside the callback so that they persist between calls, and
                // each child record is linked to the most recent Testa and Frontespizio seen,
                // which relies on the file listing parents before their children. A Frontespizio
                // or record arriving before any Testa, or a quadro arriving before any
                // Frontespizio, makes the callback throw NullReferenceException.
                Testa test = null;
                Frontespizio front = null;

                // curr and num feed the progress message; ex is not read here.
                etl.RecordReadyMethod = (curr, num, rec, ex) =>
                {
                    ImportMessage("Import riga " + curr + " di " + num, fileName);

                    foreach (OrmTable o in rec)
                    {
                        if (o is Testa)
                        {
                            ((Testa)o).IDImport = imp.IDImport;
                            // Kept so that later records, in this loop and in later callbacks, can
                            // copy its IDTesta.
                            test = ((Testa)o);
                        }
                        else if (o is Frontespizio)
                        {
                            ((Frontespizio)o).IDImport = imp.IDImport;
                            ((Frontespizio)o).IDTesta = test.IDTesta;
                            front = ((Frontespizio)o);
                        }
                        else if (o is QuadroA)
                        {
                            ((QuadroA)o).IDImport = imp.IDImport;
                            ((QuadroA)o).IDTesta = test.IDTesta;
                            ((QuadroA)o).IDFrontespizio = front.IDFrontespizio;
                        }
                        else if (o is QuadroB)
                        {
                            ((QuadroB)o).IDImport = imp.IDImport;
                            ((QuadroB)o).IDTesta = test.IDTesta;
                            ((QuadroB)o).IDFrontespizio = front.IDFrontespizio;
                        }
                        else if (o is QuadroCD)
                        {
                            ((QuadroCD)o).IDImport = imp.IDImport;
                            ((QuadroCD)o).IDTesta = test.IDTesta;
                            ((QuadroCD)o).IDFrontespizio = front.IDFrontespizio;
                        }
                        else if (o is Coda)
                        {
                            ((Coda)o).IDImport = imp.IDImport;
                            ((Coda)o).IDTesta = test.IDTesta;
                        }

                        // Each record gets the shared database helper and the open connection
                        // before saving, so every record of the file goes through conn.
                        o.Db = Declarations.DB;
                        o.Connection = conn;
                        o.SaveChanges(false);
                    }
                };


                etl.Import(fileName);
                FinalizeImport();
            }
        }

        public void FinalizeImport()
        {
            // The delete is not limited to this import: every QuadroA row with ImmNumeroOrdine 0
            // is removed, whichever file it came from.
            Declarations.DB.ExecQry("DELETE FROM QuadroA WHERE ImmNumeroOrdine=0");
        }

        public void DeleteImport(string id)
        {
            Import imp = new Import(Declarations.DB, null, null);
            // int.Parse throws FormatException when id is not a number, and the row is loaded
            // before Delete is called on it.
            imp.GetFromDatabase(new Import() { IDImport = int.Parse(id) }, true);
            imp.Delete(true);
        }

        public string IDColumn
        {
            // Names the key column of the ImportResume table, the value DeleteImport parses as its
            // id.
            get { return "IDImport"; }
        }

        public DataTable ImportResume()
        {
            DataTable dt = null;
            // Returns one row per Import, with a correlated COUNT for each of the six record
            // tables; an import with no records shows zeros.
            Declarations.DB.ExecQry(" SELECT IDImport,NomeFile," +
                                    "         (SELECT COUNT(*) FROM Testa WHERE Testa.IDImport=Import.IDImport) AS NRecTesta, " +
                                    "         (SELECT COUNT(*) FROM Coda WHERE Coda.IDImport=Import.IDImport) AS NRecCoda, " +
                                    "         (SELECT COUNT(*) FROM Frontespizio WHERE Frontespizio.IDImport=Import.IDImport) AS NRecFrontespizio, " +
                                    "         (SELECT COUNT(*) FROM QuadroA  WHERE QuadroA.IDImport=Import.IDImport) AS NRecQuadroA, " +
                                    "         (SELECT COUNT(*) FROM QuadroB WHERE QuadroB.IDImport=Import.IDImport) AS NRecQuadroB, " +
                                    "         (SELECT COUNT(*) FROM QuadroCD WHERE QuadroCD.IDImport=Import.IDImport) AS NRecQuadroCD " +
                                    " FROM Import", ref dt, null, null);
            return dt;
        }

        public List<ImportResumeColum> ImportResumeDisplayColumns
        {
            get
            {
                // Each Name must equal a column alias in ImportResume, and a new list is built on
                // every get.
                return new List<ImportResumeColum> { new ImportResumeColum() { Name = "IDImport", DisplayName = "Codice", Width = 100, Visible = true },
                                                        new ImportResumeColum() { Name = "NomeFile", DisplayName="File importato", Width = 150, Visible = true},
                                                        new ImportResumeColum() { Name = "NRecTesta", DisplayName="N°Rec.Testa", Width = 95, Visible = true },
                                                        new ImportResumeColum() { Name = "NRecCoda", DisplayName="N°Rec.Coda", Width = 85, Visible = true },
                                                        new ImportResumeColum() { Name = "NRecFrontespizio", DisplayName="N°Rec.Frontespizio", Width = 105, Visible = true },
                                                        new ImportResumeColum() { Name = "NRecQuadroA", DisplayName="N°Rec.QuadroA", Width = 95, Visible = true },
                                                        new ImportResumeColum() { Name = "NRecQuadroB", DisplayName="N°Rec.QuadroB", Width = 95, Visible = true },
                                                        new ImportResumeColum() { Name = "NRecQuadroCD", DisplayName="N°Rec.QuadroCD", Width = 95, Visible = true }
                                                    };
            }
        }

        public System.Action<IImport> OnPreImport
        {
            get;
            set;
        }

        public int ErrorsNumber
        {
            get;
            set;
        }

        public bool Canceled
        {
            get;
            set;
        }
    }

}
