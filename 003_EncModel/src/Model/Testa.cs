/*
 * Maps the fixed-length header record, tagged "0", to an ORM table row: text fields carry
 * fixed-length positions, while two key columns have none.
 */
using Orm.Data;
using LicenseManager;
using SharedUtils;
using SmartETL.Etl;
using SmartETL.Data.FixedLenght;
using EncModel.Common;
using SmartETL.Attributes;

namespace EncModel.Model
{
    [OrmTableDefinition("")]
    [FixedLengthRecord()]
    [RecordType(0, 1, "0", 1898)]
    public class Testa : OrmTable
	{
        /// <summary>
        /// new Testa() binds here rather than to the optional-parameter constructor, because C#
        /// prefers the overload with no omitted defaults.
        /// </summary>
        public Testa() : base()
		{
		}
        /// <summary>
        /// Forwards the database, connection and transaction to OrmTable, nulls included.
        /// </summary>
        public Testa(OrmDb db = null, System.Data.Common.DbConnection dbConn = null, System.Data.Common.DbTransaction dbTrans = null) : base(db, dbConn, dbTrans)
		{
		}


        /// <summary>
        /// With no fixed-length position, IDTesta and IDImport are not read from the record.
        /// </summary>
        [OrmColumnDefinition("", PrimaryKey = true)]
        public int? IDTesta { get; set; }

        [OrmColumnDefinition("")]
        public int? IDImport { get; set; }

        [OrmColumnDefinition("")]
        [FieldFixedLength(0, 1, true)]
        public string TipoRecord { get; set; }

        [OrmColumnDefinition("")]
        [FieldFixedLength(15, 5, true)]
        public string CodiceFornitura { get; set; }

        [OrmColumnDefinition("")]
        [FieldFixedLength(20, 2, true)]
        public string TipoFornitore { get; set; }

        [OrmColumnDefinition("")]
        [FieldFixedLength(22, 16, true)]
        public string CodiceFiscalefornitore { get; set; }

        /// <summary>
        /// Both counters are long? rather than string, so their four-character text becomes a
        /// number.
        /// </summary>
        [OrmColumnDefinition("")]
        [FieldFixedLength(521, 4, true)]
        public long? ProgressivoInvioTelematico { get; set; }

        [OrmColumnDefinition("")]
        [FieldFixedLength(525, 4, true)]
        public long? NumeroTotaleInviiTelematici { get; set; }

        [OrmColumnDefinition("")]
        [FieldFixedLength(1697, 200, true)]
        public string SpazioRiservatoServizioTelematico { get; set; }

        }

}
