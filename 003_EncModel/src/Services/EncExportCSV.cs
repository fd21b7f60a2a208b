/*
 * Writes the declarations listed in DataToExport to a CSV file. Each Frontespizio is reloaded with
 * its quadri from the database and written out as one numbered group. A caller sets DataToExport
 * and ExportMessage before ExecuteExport and can call Cancel to stop after the current group.
 */
using SharedUtils.Contracts;
using SharedUtils.Utils;
using System.Data;
using EncModel.Model;
using Orm.Data;
using System.Data.Common;
using System;
using EncModel.Common;
using DataExporter.Engine;

namespace EncModel.Services
{
    public class EncExportCSV : IExport
    {
        private bool canceled = false;

        public System.Action<string, double, double> ExportMessage
        {
            get;
            set;
        }

        public double ProgressCurrentValue
        {
            get;
            set;
        }

        public double ProgressMaxValue
        {
            get;
            set;
        }

        public System.Data.DataTable DataToExport
        {
            get;
            set;
        }


        public void ExecuteExport(string fileName)
        {
            ProgressMaxValue = 100;

            ProgressCurrentValue = 0;

            CsvExportProvider writer = new CsvExportProvider(fileName);

            // For row c, every record in the group gets ProgressivoVerifica c+1; for example, the
            // Frontespizio, quadri and QuadroD of the third row all carry "3".
            for(int c=0; c<DataToExport.Rows.Count; c++)
            {
                ExportMessage("Esportazione in corso", c+1, DataToExport.Rows.Count);

                Frontespizio frontEx = new Frontespizio(Declarations.DB, null, null);
                frontEx.GetFromDatabase(new Frontespizio() { IDFrontespizio = (int)DataToExport.Rows[c]["IDFrontespizio"] }, true);

                frontEx.ProgressivoVerifica = (c + 1).ToString();
                frontEx.QuadriA.ForEach(x => x.ProgressivoVerifica = (c + 1).ToString());
                frontEx.QuadriB.ForEach(x => x.ProgressivoVerifica = (c + 1).ToString());
                frontEx.QuadriCD.ForEach(x => x.ProgressivoVerifica = (c + 1).ToString());

                // QuadroD is built from the loaded QuadroCD list and written last in each group.
                QuadroD qD = new QuadroD(frontEx.QuadriCD);
                qD.ProgressivoVerifica = (c+1).ToString();

                writer.WriteRecord(frontEx);
                writer.WriteRecord(frontEx.QuadriA);
                writer.WriteRecord(frontEx.QuadriB);
                writer.WriteRecord(frontEx.QuadriCD);
                writer.WriteRecord(qD);

                // The flag is checked only after the whole group has been written, so a cancel
                // stops between groups, and the writer is closed before returning.
                if (canceled)
                {
                    writer.Close();
                    return;
                }
            }

            writer.Close();
        }

        public void Cancel()
        {
            canceled = true;
        }
    }
}
