/*
 * Maps one fixed-length record to a database row: TipoRecord and the four NumeroRecord properties
 * read back-to-back slices at offsets 0, 1, 10, 19 and 28, while the three ID properties have no
 * slice and exist only as columns.
 */
using SmartETL.Attributes;
using Orm.Data;
using System.Data.Common;

namespace EncModel.Model
{
    [OrmTableDefinition("")]
    [FixedLengthRecord()]
    [RecordType(0, 1, "9", 1898)]
    public class Coda : OrmTable
    {

        public Coda() : base(null, null, null)
        {
        }

        /// <summary>
        /// A bare new Coda() binds to the parameterless constructor, since C# prefers the overload
        /// that needs no default arguments.
        /// </summary>
        public Coda(OrmDb db = null, DbConnection dbConn = null, DbTransaction dbTrans = null) : base(db, dbConn, dbTrans)
        {
        }

        [OrmColumnDefinition("", null, false, PrimaryKey = true)]
        public int? IDCoda { get; set; }

        [OrmColumnDefinition("", null, false)]
        public int? IDImport { get; set; }

        [OrmColumnDefinition("", null, false)]
        public int? IDTesta { get; set; }

        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(00, 1)]
        public string TipoRecord { get; set; }

        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(01, 9)]
        public long? NumeroRecordB { get; set; }

        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(10, 9)]
        public long? NumeroRecordC { get; set; }

        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(19, 9)]
        public string NumeroRecordD { get; set; }

        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(28, 9)]
        public long? NumeroRecordE { get; set; }


    }
}
