/*
 * Maps a fixed-length record, whose type field holds "C", to a database row and to export columns,
 * with one property per field. Most properties carry three attributes: OrmColumnDefinition for the
 * table, FieldFixedLength for the start and width in the text line, and ExportDefinition for the
 * export index and header. Read-only companions such as the Barrato and Formatted getters build
 * display text from the stored properties on each read and hold no state of their own. Both
 * constructors run Initialize, so every instance starts with the export labels "A" and "D" already
 * set.
 */
using System;
using Orm.Data;
using SmartETL.Attributes;
using SmartETL.Exceptions;
using DataExporter.Engine;
using EncModel.EtlFormatters;

namespace EncModel.Model
{
    /// <summary>
    /// The three offsets step by 270. That equals the width of the property block from position 89
    /// up to 359, which is ImmEstremiTitolo's start of 335 plus its 24 characters.
    /// </summary>
    [OrmTableDefinition("")]
    [MultipleInlineRecord(new int[] { 0, 270, 540 })]
    [FixedLengthRecord]
    [RecordType(0, 1, "C", 1898)]
    public class QuadroA : OrmTable
    {
        // A call with no arguments binds here rather than to the all-optional overload, because C#
        // prefers a candidate that needs no default values filled in. Both paths pass nulls to the
        // base.
        public QuadroA()
            : base(null, null, null)
        {
            Initialize();
        }

        public QuadroA(
            OrmDb db = null,
            System.Data.Common.DbConnection dbConn = null,
            System.Data.Common.DbTransaction dbTrans = null)
            : base(db, dbConn, dbTrans)
        {
            Initialize();
        }

        // Both constructors call this, so the export labels hold "A" and "D" before any caller can
        // read or overwrite them.
        private void Initialize()
        {
            TipoRecordEsportazione = "A";
            CampoTestataDati = "D";
        }

        // The four ID properties have no FieldFixedLength, so they are database columns only and
        // take no characters from the text line.
        [OrmColumnDefinition(PrimaryKey = true)]
        public int? IDQuadroA { get; set; }

        [OrmColumnDefinition]
        public int? IDImport { get; set; }

        [OrmColumnDefinition]
        public int? IDTesta { get; set; }

        [OrmColumnDefinition]
        public int? IDFrontespizio { get; set; }

        // The header fields cover positions 0 to 24 and 73 to 88. No property here maps positions
        // 25 to 72.
        [OrmColumnDefinition]
        [FieldFixedLength(0, 1, false)]
        public string TipoRecord { get; set; }

        [OrmColumnDefinition]
        [FieldFixedLength(1, 16, false)]
        public string CodiceFiscaleSoggettoDicharante { get; set; }

        [OrmColumnDefinition]
        [FieldFixedLength(17, 8, false)]
        public int ProgressivoModulo { get; set; }

        [OrmColumnDefinition]
        [FieldFixedLength(73, 16, false)]
        public string IdentificativoProduttoreSoftware { get; set; }    

        // The first ExportDefinition argument does not follow field order. ImmNumeroOrdine has 1,
        // while ImmCaratteristiche has 20 and ImmIndirizzo has 9.
        [ExportDefinition(1, "N°Ordine", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(89, 4, true)]
        public long? ImmNumeroOrdine { get; set; }

        [ExportDefinition(20, "ImmCaratteristiche", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(93, 3, true)]
        public string ImmCaratteristiche { get; set; }

        [ExportDefinition(9, "Indirizzo", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(96, 100, true)]
        public string ImmIndirizzo { get; set; }

        [ExportDefinition(40, "ImmTU", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(196, 1, true)]
        public string ImmTU { get; set; }

        [ExportDefinition(50, "ImmCodCatImmterr", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(197, 5, true)]
        public string ImmCodCatImmterr { get; set; }

        // Turns the stored flag into a check mark. "1" gives "X", and any other value, null
        // included, gives an empty string.
        public string ImmStoricoInagibileBarrato
        {
            get
            {
                return (this.ImmStoricoInagibile == "1")? "X" : "";
            }
        }

        [ExportDefinition(2, "Sezione", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(202, 3, true)]
        public string ImmSez { get; set; }

        [ExportDefinition(4, "Foglio", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(205, 4, true)]
        public string ImmFoglio { get; set; }

        [ExportDefinition(6, "Numero", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(209, 10, true)]
        public string ImmParticella { get; set; }
        
        [ExportDefinition(8, "Subalterno", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(219, 4, true)]

        public string ImmSubalterno { get; set; }

        // This is the only property in the class whose FieldFixedLength names a formatter type,
        // CategoriaFormatter.
        [ExportDefinition(10, "Cat./Qual.", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(223, 25, typeof(CategoriaFormatter), true)]
        public string ImmCatQual { get; set; }

        [ExportDefinition(11, "Classe", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(248, 10, true)]
        public string ImmClasse { get; set; }

        [ExportDefinition(120, "ImmProtocollo", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(258, 20, true)]
        public string ImmProtocollo { get; set; }

        [ExportDefinition(130, "ImmAnno", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(278, 4, true)]
        public string ImmAnno { get; set; }

        [ExportDefinition(140, "ImmStoricoInagibile", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(282, 1, true)]
        public string ImmStoricoInagibile { get; set; }

        [ExportDefinition(150, "ImmValore", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(283, 15, true)]
        public long? ImmValore { get; set; }
        // String.Format writes nothing for a null argument, so a missing value shows as an empty
        // string. N uses the current culture, so 1234567 becomes "1,234,567.00" in an English
        // culture.
        public string ImmValoreFormatted
        {
            get
            {
                return String.Format("{0:N}", ImmValore);
            }
        }

        [ExportDefinition(160, "ImmPercPoss", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(298, 3, true)]
        public int? ImmPercPoss { get; set; }

        // The date takes eight characters and has no ExportDefinition of its own. Its export index
        // 170 is declared on the Formatted string below instead.
        [OrmColumnDefinition]
        [FieldFixedLength(301, 8, true)]
        public DateTime? ImmInizioTerminePossesso { get; set; }
        [ExportDefinition(170, "ImmInizioTerminePossesso", false, false)]
        public string ImmInizioTerminePossessoFormatted
        {
            get
            {
                // ToShortDateString follows the current culture's date pattern. A null date gives
                // an empty string.
                return (!this.ImmInizioTerminePossesso.HasValue ? "" : this.ImmInizioTerminePossesso.Value.ToShortDateString());
            }
        }

        // The GG, MM and AA getters split the same date into two-digit parts; for example, 5 March
        // 2014 gives "05", "03" and "14". Each one returns an empty string when no date is set.
        public string ImmInizioTerminePossessoGG
        {
            get
            {
                return (!this.ImmInizioTerminePossesso.HasValue ? "" : this.ImmInizioTerminePossesso.Value.Day.ToString().PadLeft(2, '0'));
            }
        }

        public string ImmInizioTerminePossessoMM
        {
            get
            {
                return (!this.ImmInizioTerminePossesso.HasValue ? "" : this.ImmInizioTerminePossesso.Value.Month.ToString().PadLeft(2, '0'));
            }
        }

        public string ImmInizioTerminePossessoAA
        {
            get
            {
                // Substring(2,2) keeps the last two digits of a four-digit year, so for such years
                // PadLeft never adds anything.
                return (!this.ImmInizioTerminePossesso.HasValue ? "" : this.ImmInizioTerminePossesso.Value.Year.ToString().Substring(2,2).PadLeft(2, '0')); 
            }
        }

        [ExportDefinition(180, "ImmAcquisto", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(309, 1, true)]
        public string ImmAcquisto { get; set; }

        // Applies the same "1" to "X" rule as ImmStoricoInagibileBarrato, here to ImmAcquisto.
        // ImmCessioneBarrato repeats it for ImmCessione.
        public string ImmAcquistoBarrato
        {
            get
            {
                return (this.ImmAcquisto == "1") ? "X" : "";
            }
        }

        [ExportDefinition(190, "ImmCessione", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(310, 1, true)]
        public string ImmCessione { get; set; }

        public string ImmCessioneBarrato
        {
            get
            {
                return (this.ImmCessione == "1") ? "X" : "";
            }
        }

        [ExportDefinition(200, "ImmAgenziaEntrate", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(311, 24, true)]
        public string ImmAgenziaEntrate { get; set; }

        [ExportDefinition(220, "ImmEstremiTitolo", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(335, 24, true)]
        public string ImmEstremiTitolo { get; set; }

        // Starts at 900, well past the last property field, which ends at 359. Unlike those
        // fields, its FieldFixedLength third argument is false.
        [ExportDefinition(230, "Annotazioni", false, false)]
        [OrmColumnDefinition]
        [FieldFixedLength(900, 500, false)]
        public string Annotazioni { get; set; }

        // These three have no column or fixed-length attribute, so they exist only for export.
        // Their negative indices -3, -2 and -1 are the same in QuadroCD and QuadroD. Initialize
        // fills CampoTestataDati and TipoRecordEsportazione, while ProgressivoVerifica stays null
        // until a caller sets it.
        [ExportDefinition(-3, "Prog.", true, true)]
        public string ProgressivoVerifica { get; set; }
        [ExportDefinition(-2, "T", false, false)]
        public string CampoTestataDati { get; set; }
        [ExportDefinition(-1, "Tipo quadro", false, true)]
        public string TipoRecordEsportazione { get; set; }

    }
}
