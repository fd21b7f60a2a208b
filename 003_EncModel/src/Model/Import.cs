/*
 * Maps an import batch, identified by IDImport and a file name, and links it to every record kind
 * loaded from that file, each matched on IDImport. The class has no access modifier, so it is
 * internal to its assembly.
 */
using System;
using System.Collections.Generic;
using Orm.Data;
using SmartETL.Attributes;


namespace EncModel.Model
{
    [OrmTableDefinition("")]
    class Import: OrmTable
    {
        /// <summary>
        /// Initializes a new instance of the Import class.
        /// </summary>
        public Import()
            : base()
        {
        }

        /// <summary>
        /// Initializes a new instance of the Import class.
        /// </summary>
        public Import(OrmDb db = null, System.Data.Common.DbConnection dbConn = null, System.Data.Common.DbTransaction dbTrans = null)
            : base(db, dbConn, dbTrans)
        {
        }

        #region "Columns"
        
        /// <summary>
        /// Primary key that each child list below is matched against.
        /// </summary>
        [OrmColumnDefinition(PrimaryKey = true)]
            
        public System.Int32? IDImport { get; set; }
        
        [OrmColumnDefinition]
            
        public System.String NomeFile { get; set; }
        
        /// <summary>
        /// Each OrmForeignKey pairs this class's IDImport with the column of the same name in the
        /// child type.
        /// </summary>
        [OrmForeignKey("IDImport", "IDImport")]
        public List<Testa> Teste { get; set; }
        
        [OrmForeignKey("IDImport", "IDImport")]
        public List<Coda> Code { get; set; }
        
        [OrmForeignKey("IDImport", "IDImport")]
        public List<Frontespizio> Frontespizi { get; set; }
        
        [OrmForeignKey("IDImport", "IDImport")]
        public List<QuadroA> QuadriA { get; set; }
        
        [OrmForeignKey("IDImport", "IDImport")]
        public List<QuadroB> QuadriB { get; set; }
        
        [OrmForeignKey("IDImport", "IDImport")]
        public List<QuadroCD> QuadrICD { get; set; }

        #endregion

    }
}
