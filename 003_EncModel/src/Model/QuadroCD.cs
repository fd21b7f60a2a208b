/*
 * Maps a fixed-length record, whose type field holds "E", to a database row and to export columns.
 * It holds IMU and TASI amounts as eighteen long? fields of 12 characters each, laid back to back
 * from position 89 to 304. Each amount has a read-only Formatted companion that renders it with
 * String.Format on every read and keeps no state. The first twelve amounts carry ExportDefinition
 * indices 10 to 120, and the last six have none here; QuadroD exports those six by copying them
 * from the first QuadroCD in a list. Both constructors run Initialize, which sets the export
 * labels "C" and "D".
 */
using System;
using Orm.Data;
using SmartETL.Attributes;
using SmartETL.Exceptions;
using DataExporter.Engine;

namespace EncModel.Model
{
    /// <summary>
    /// This class has no MultipleInlineRecord attribute, unlike QuadroA, which lists three offsets.
    /// </summary>
    [OrmTableDefinition("")]
    [FixedLengthRecord]
    [RecordType(0, 1, "E", 1898)]
    public class QuadroCD : OrmTable
    {
        /// <summary>
        /// A call with no arguments binds to this constructor rather than the all-optional one,
        /// because C# prefers the candidate that needs no defaults. Both paths pass nulls to the
        /// base.
        /// </summary>
        public QuadroCD()
            : base(null, null, null)
        {
            Initialize();
        }

        public QuadroCD(
            OrmDb db = null,
            System.Data.Common.DbConnection dbConn = null,
            System.Data.Common.DbTransaction dbTrans = null)
            : base(db, dbConn, dbTrans)
        {
            Initialize();
        }

        /// <summary>
        /// Both constructors call this, so the export labels are set before any caller can read or
        /// change them.
        /// </summary>
        private void Initialize()
        {
            TipoRecordEsportazione = "C";
            CampoTestataDati = "D";
        }

        /// <summary>
        /// The ID properties have no FieldFixedLength, so they map only to database columns and not
        /// to positions in the text line.
        /// </summary>
        [OrmColumnDefinition(PrimaryKey = true)]
        public int? IDQuadroCD { get; set; }

        [OrmColumnDefinition]
        public int? IDImport { get; set; }

        [OrmColumnDefinition]
        public int? IDTesta { get; set; }

        [OrmColumnDefinition]
        public int? IDFrontespizio { get; set; }

        /// <summary>
        /// These header positions match QuadroA's starts of 0, 1, 17 and 73, but the third
        /// FieldFixedLength argument is true here instead of false.
        /// </summary>
        [OrmColumnDefinition]
        [FieldFixedLength(0, 1, true)]
        public string TipoRecord { get; set; }

        [OrmColumnDefinition]
        [FieldFixedLength(1, 16, true)]
        public string CodiceFiscaleSoggettoDicharante { get; set; }

        [OrmColumnDefinition]
        [FieldFixedLength(17, 8, true)]
        public int ProgressivoModulo { get; set; }

        [OrmColumnDefinition]
        [FieldFixedLength(73, 16, true)]
        public string IdentificativoProduttoreSoftware { get; set; }    

        /// <summary>
        /// Each amount starts 12 characters after the previous one: 89, 101, 113 and so on, up to
        /// 293 for the last field.
        /// </summary>
        [ExportDefinition(10, "IMUDovuta", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(89, 12, true)]
        public long? IMUDovuta { get; set; }

        /// <summary>
        /// N keeps decimals and uses the current culture, so 1500 shows as "1,500.00" in an English
        /// culture. A null amount gives an empty string because String.Format writes nothing for
        /// null.
        /// </summary>
        public string IMUDovutaFormatted
        {
            get
            {
                return String.Format("{0:N}", IMUDovuta);
            }
        }

        [ExportDefinition(20, "EccedenzaIMUPrecedenteDichiarazione", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(101, 12, true)]
        public long? EccedenzaIMUPrecedenteDichiarazione { get; set; }
        
        public string EccedenzaIMUPrecedenteDichiarazioneFormatted
        {
            get
            {
                return String.Format("{0:N}", this.EccedenzaIMUPrecedenteDichiarazione);
            }
        }

        [ExportDefinition(30, "EccedenzaIMUPrecedenteDichiarazioneCompF24", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(113, 12, true)]
        public long? EccedenzaIMUPrecedenteDichiarazioneCompF24 { get; set; }

        public string EccedenzaIMUPrecedenteDichiarazioneCompF24Formatted
        {
            get
            {
                return String.Format("{0:N}", this.EccedenzaIMUPrecedenteDichiarazioneCompF24);
            }
        }

        [ExportDefinition(40, "RateIMUVersate", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(125, 12, true)]
        public long? RateIMUVersate { get; set; }

        public string RateIMUVersateFormatted
        {
            get
            {
                return String.Format("{0:N}", this.RateIMUVersate);
            }
        }

        [ExportDefinition(50, "IMUDebito", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(137, 12, true)]
        public long? IMUDebito { get; set; }

        public string IMUDebitoFormatted
        {
            get
            {
                return String.Format("{0:N}", this.IMUDebito);
            }
        }

        [ExportDefinition(60, "IMUCredito", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(149, 12, true)]
        public long? IMUCredito { get; set; }

        public string IMUCreditoFormatted
        {
            get
            {
                return String.Format("{0:N}", this.IMUCredito);
            }
        }

        /// <summary>
        /// The six TASI fields from 161 to 232 follow the same order and the same step of 10 in
        /// export index as the six IMU fields from 89 to 160.
        /// </summary>
        [ExportDefinition(70, "TASIDovuta", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(161, 12, true)]
        public long? TASIDovuta { get; set; }

        public string TASIDovutaFormatted
        {
            get
            {
                return String.Format("{0:N}", this.TASIDovuta);
            }
        }

        [ExportDefinition(80, "EccedenzaTASIPrecedenteDichiarazione", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(173, 12, true)]
        public long? EccedenzaTASIPrecedenteDichiarazione { get; set; }

        public string EccedenzaTASIPrecedenteDichiarazioneFormatted
        {
            get
            {
                return String.Format("{0:N}", this.EccedenzaTASIPrecedenteDichiarazione);
            }
        }

        [ExportDefinition(90, "EccedenzaTASIRisultantePrecedenteDichiarazioneModF24", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(185, 12, true)]
        public long? EccedenzaTASIRisultantePrecedenteDichiarazioneModF24 { get; set; }

        public string EccedenzaTASIRisultantePrecedenteDichiarazioneModF24Formatted
        {
            get
            {
                return String.Format("{0:N}", this.EccedenzaTASIRisultantePrecedenteDichiarazioneModF24);
            }
        }

        [ExportDefinition(100, "RateTASIversate", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(197, 12, true)]
        public long? RateTASIversate { get; set; }

        public string RateTASIversateFormatted
        {
            get
            {
                return String.Format("{0:N}", this.RateTASIversate);
            }
        }

        [ExportDefinition(110, "TASIdebito", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(209, 12, true)]
        public long? TASIdebito { get; set; }

        public string TASIdebitoFormatted
        {
            get
            {
                return String.Format("{0:N}", this.TASIdebito);
            }
        }

        [ExportDefinition(120, "TASIcredito", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(221, 12, true)]
        public long? TASIcredito { get; set; }

        public string TASIcreditoFormatted
        {
            get
            {
                return String.Format("{0:N}", this.TASIcredito);
            }
        }

        /// <summary>
        /// The six amounts from here on carry no ExportDefinition. Their Formatted getters use N0,
        /// which drops decimals, so 1500 shows as "1,500" in an English culture.
        /// </summary>
        [OrmColumnDefinition]
        [FieldFixedLength(233, 12, true)]
        public long? IMUCreditoRisultante { get; set; }

        public string IMUCreditoRisultanteFormatted
        {
            get
            {
                return String.Format("{0:N0}", this.IMUCreditoRisultante);
            }
        }

        [OrmColumnDefinition]
        [FieldFixedLength(245, 12, true)]
        public long? IMUNonChiedeRimborso { get; set; }

        public string IMUNonChiedeRimborsoFormatted
        {
            get
            {
                return String.Format("{0:N0}", this.IMUNonChiedeRimborso);
            }
        }

        [OrmColumnDefinition]
        [FieldFixedLength(257, 12, true)]
        public long? IMUUtilizzareCompensazione { get; set; }

        public string IMUUtilizzareCompensazioneFormatted
        {
            get
            {
                return String.Format("{0:N0}", this.IMUUtilizzareCompensazione);
            }
        }

        /// <summary>
        /// The TASI credit trio from 269 to 304 mirrors the IMU trio from 233 to 268. QuadroD
        /// copies all six of these values.
        /// </summary>
        [OrmColumnDefinition]
        [FieldFixedLength(269, 12, true)]
        public long? TASICreditoRisultante { get; set; }

        public string TASICreditoRisultanteFormatted
        {
            get
            {
                return String.Format("{0:N0}", this.TASICreditoRisultante);
            }
        }

        [OrmColumnDefinition]
        [FieldFixedLength(281, 12, true)]
        public long? CreditoTASINonChiedeRimborso { get; set; }

        public string CreditoTASINonChiedeRimborsoFormatted
        {
            get
            {
                return String.Format("{0:N0}", this.CreditoTASINonChiedeRimborso);
            }
        }

        [OrmColumnDefinition]
        [FieldFixedLength(293, 12, true)]
        public long? CreditoTASIUtilizzareCompensazione { get; set; }

        public string CreditoTASIUtilizzareCompensazioneFormatted
        {
            get
            {
                return String.Format("{0:N0}", this.CreditoTASIUtilizzareCompensazione);
            }
        }

        /// <summary>
        /// These three are export-only, with the same negative indices as in QuadroA and QuadroD.
        /// ProgressivoVerifica is not set in this class, so it stays null until a caller assigns
        /// it.
        /// </summary>
        [ExportDefinition(-3, "Prog.", true, true)]
        public string ProgressivoVerifica { get; set; }
        [ExportDefinition(-2, "T", false, false)]
        public string CampoTestataDati { get; set; }
        [ExportDefinition(-1, "Tipo quadro", false, true)]
        public string TipoRecordEsportazione { get; set; }
    }
}
