/*
 * Gathers six credit amounts from a list of QuadroCD records into a plain object. The object is
 * not an OrmTable and has no fixed-length layout. It gives the amounts the export indices 130 to
 * 180, which QuadroCD leaves undeclared, and sets both export labels to "D".
 */
using System.Collections.Generic;
using System.Linq;
using Orm.Data;
using SmartETL.Attributes;
using SmartETL.Exceptions;
using DataExporter.Engine;

namespace EncModel.Model
{
    public class QuadroD
    {
        public QuadroD(List<QuadroCD> qCd)
        {
            Initialize(qCd);
        }

        /// <summary>
        /// Only the first list element is read, so the values of any later records are ignored. An
        /// empty list leaves all six amounts null, and a null list throws at qCd.Count.
        /// </summary>
        private void Initialize(List<QuadroCD> qCd)
        {
            TipoRecordEsportazione = "D";
            CampoTestataDati = "D";
            if (qCd.Count > 0)
            {
                IMUCreditoRisultante = qCd.First().IMUCreditoRisultante;
                IMUNonChiedeRimborso = qCd.First().IMUNonChiedeRimborso;
                IMUUtilizzareCompensazione = qCd.First().IMUUtilizzareCompensazione;
                TASICreditoRisultante = qCd.First().TASICreditoRisultante;
                CreditoTASINonChiedeRimborso = qCd.First().CreditoTASINonChiedeRimborso;
                CreditoTASIUtilizzareCompensazione = qCd.First().CreditoTASIUtilizzareCompensazione;
            }
        }

        [ExportDefinition(130, "IMUCreditoRisultante", false, false)]
        public long? IMUCreditoRisultante { get; set; }

        [ExportDefinition(140, "IMUNonChiedeRimborso", false, false)]
        public long? IMUNonChiedeRimborso { get; set; }

        [ExportDefinition(150, "IMUUtilizzareCompensazione", false, false)]
        public long? IMUUtilizzareCompensazione { get; set; }

        [ExportDefinition(160, "TASICreditoRisultante", false, false)]
        public long? TASICreditoRisultante { get; set; }

        [ExportDefinition(170, "CreditoTASINonChiedeRimborso", false, false)]
        public long? CreditoTASINonChiedeRimborso { get; set; }

        [ExportDefinition(180, "CreditoTASIUtilizzareCompensazione", false, false)]
        public long? CreditoTASIUtilizzareCompensazione { get; set; }

        /// <summary>
        /// This is the same export-only trio as in QuadroA and QuadroCD. ProgressivoVerifica stays
        /// null until a caller sets it.
        /// </summary>
        [ExportDefinition(-3, "Prog.", true, true)]
        public string ProgressivoVerifica { get; set; }
        [ExportDefinition(-2, "T", false, false)]
        public string CampoTestataDati { get; set; }
        [ExportDefinition(-1, "Tipo quadro", false, true)]
        public string TipoRecordEsportazione { get; set; }
    }
}
