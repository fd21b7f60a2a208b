/*
 * Describes one fixed-length record as both a database row and an export row. Each property with
 * FieldFixedLength reads a slice given as offset and length, OrmColumnDefinition ties it to a
 * column, and ExportDefinition gives it a number and a header. Both constructors call Initialize,
 * which presets the two export tag properties, so every instance starts tagged "B" and "D".
 * Read-only properties below turn stored values into display text: flags equal to "1" become "X",
 * amounts go through the N format, and the possession date is split into two-digit day, month and
 * year.
 */
using SmartETL.Attributes;
using System;
using Orm.Data;
using System.Data.Common;
using DataExporter.Engine;
using EncModel.EtlFormatters;

namespace EncModel.Model
{
    /// <summary>
    /// The first two RecordType arguments match the TipoRecord slice (offset 0, length 1), and its
    /// "D" is the same text Initialize puts in CampoTestataDati.
    /// </summary>
    [OrmTableDefinition("")]
    [FixedLengthRecord()]
    [RecordType(0, 1, "D", 1898)]
    public class QuadroB : OrmTable
    {

        /// <summary>
        /// Calls Initialize like the other constructor; without it CampoTestataDati and
        /// TipoRecordEsportazione would stay null on objects built this way.
        /// </summary>
        public QuadroB () : base(null, null, null)
        {
            Initialize();
        }


        /// <summary>
        /// Because every parameter is optional, a bare new QuadroB() still binds to the
        /// parameterless constructor, as C# prefers the overload that needs no default arguments;
        /// both paths end in Initialize.
        /// </summary>
        public QuadroB(OrmDb db = null, DbConnection dbConn = null, DbTransaction dbTrans = null) : base(db, dbConn, dbTrans)
        {
            Initialize();
        }

        /// <summary>
        /// Runs after the base constructor, so the two tags are set before any caller code sees the
        /// object; both are public auto-properties, so a later assignment replaces them.
        /// </summary>
        void Initialize()
        {
            TipoRecordEsportazione  = "B";
            CampoTestataDati = "D";
        }

        /// <summary>
        /// The four ID properties carry no FieldFixedLength, so they have no slice in the record
        /// line and exist only as database columns.
        /// </summary>
        [OrmColumnDefinition("", null, false, PrimaryKey = true)]
        public int? IDQuadroB { get; set; }


        [OrmColumnDefinition("", null, false)]
        public int? IDImport { get; set; }


        [OrmColumnDefinition("", null, false)]
        public int? IDTesta { get; set; }


        [OrmColumnDefinition("", null, false)]
        public int? IDFrontespizio { get; set; }


        /// <summary>
        /// Slice at offset 0, one character wide, which is the same position the class-level
        /// RecordType attribute points at.
        /// </summary>
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(0, 1)]
        public string TipoRecord { get; set; }


        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(1, 16)]
        public string CodiceFiscaleSoggettoDicharante { get; set; }

        /// <summary>
        /// Occupies offsets 17 to 24 (17 + 8 = 25). Its type is non-nullable int, unlike the other
        /// numeric fields, so it holds 0 until set and can never be null.
        /// </summary>
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(17, 8)]
        public int ProgressivoModulo  { get; set; }

        /// <summary>
        /// Starts at 73, so offsets 25 to 72 of the line belong to no property in this class.
        /// </summary>
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(73, 16)]
        public string IdentificativoProduttoreSoftware { get; set; }

        /// <summary>
        /// For the cadastral fields the first ExportDefinition argument runs 1, 2, 4, 6, 8, 9, 10,
        /// 11, while the other fields use 20 and up in steps of ten, so these numbers do not follow
        /// the record offsets.
        /// </summary>
        [ExportDefinition(1, "N°Ordine")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(89, 4)]
        public int?  ImmNumeroOrdine { get; set; }

        /// <summary>
        /// The ten single-character activity flags sit back to back at offsets 93 to 102; each has
        /// a matching Barrato property below that shows "X" only for the value "1".
        /// </summary>
        [ExportDefinition(20, "ImmTipologiaAttivitaAssistenziali")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(93, 1)]
        public string ImmTipologiaAttivitaAssistenziali { get; set; }

        [ExportDefinition(30, "ImmTipologiaAttivitaPrevidenziali")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(94, 1)]
        public string ImmTipologiaAttivitaPrevidenziali { get; set; }
        
        [ExportDefinition(40, "ImmTipologiaAttivitaSanitarie")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(95, 1)]
        public string ImmTipologiaAttivitaSanitarie { get; set; }

        [ExportDefinition(50, "ImmTipologiaAttivitaDidattiche")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(96, 1)]
        public string ImmTipologiaAttivitaDidattiche { get; set; }

        [ExportDefinition(60, "ImmTipologiaAttivitaRicettive")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(97, 1)]
        public string ImmTipologiaAttivitaRicettive { get; set; }

        [ExportDefinition(70, "ImmTipologiaAttivitaCulturali")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(98, 1)]
        public string ImmTipologiaAttivitaCulturali { get; set; }

        [ExportDefinition(80, "ImmTipologiaAttivitaRicreative")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(99, 1)]
        public string ImmTipologiaAttivitaRicreative { get; set; }

        [ExportDefinition(90, "ImmTipologiaAttivitaSportive")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(100, 1)]
        public string ImmTipologiaAttivitaSportive { get; set; }

        [ExportDefinition(110, "ImmTipologiaAttivitaReligioneCulto")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(101, 1)]
        public string ImmTipologiaAttivitaReligioneCulto { get; set; }

        [ExportDefinition(120, "ImmTipologiaAttivitaRicercaScientifica")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(102, 1)]
        public string ImmTipologiaAttivitaRicercaScientifica { get; set; }

        /// <summary>
        /// Three characters wide, unlike the one-character flags before it, and it has no Barrato
        /// counterpart.
        /// </summary>
        [ExportDefinition(130, "ImmTipologiaAttivitaCaratteristiche")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(103, 3)]
        public string ImmTipologiaAttivitaCaratteristiche { get; set; }

        /// <summary>
        /// The widest slice: 100 characters from 106 through 205, so the next field begins at 206.
        /// </summary>
        [ExportDefinition(9, "Indirizzo")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(106, 100)]
        public string ImmIndirizzo { get; set; }

        [ExportDefinition(150, "ImmTU")]    
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(206, 1)]
        public string ImmTU { get; set; }

        [ExportDefinition(160, "ImmCodCatImmTerr")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(207, 5)]
        public string ImmCodCatImmTerr { get; set; }

        [ExportDefinition(2, "Sezione")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(212, 3)]
        public string ImmSez { get; set; }

        [ExportDefinition(4, "Foglio")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(215, 4)]
        public string ImmFog { get; set; }

        [ExportDefinition(6, "Numero")]
        [OrmColumnDefinition("", null, false) ]
        [FieldFixedLength(219, 10)]
        public string ImmPar { get; set; }

        [ExportDefinition(8, "Subalterno")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(229, 4)]
        public string ImmSub  { get; set; }

        /// <summary>
        /// The only slice in the class that names a formatter type, CategoriaFormatter, as a third
        /// FieldFixedLength argument; it covers the 25 characters from 233 to 257.
        /// </summary>
        [ExportDefinition(10, "Cat./Qual.")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(233, 25, typeof(CategoriaFormatter))] 
        public string ImmCatQual { get; set; }

        [ExportDefinition(11, "ImmClasse")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(258, 10)]
        public string ImmClasse { get; set; }

        [ExportDefinition(230, "ImmProtocollo")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(268, 20)]
        public string ImmProtocollo { get; set; }

        [ExportDefinition(240, "ImmAnno")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(288, 4)]
        public string ImmAnno { get; set; }

        [ExportDefinition(250, "ImmStoricoInagibileInabitabile")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(292, 1)]
        public string ImmStoricoInagibileInabitabile { get; set; }

        /// <summary>
        /// Fifteen characters read into a nullable 64-bit integer; ImmValoreFormatted renders it
        /// for display.
        /// </summary>
        [ExportDefinition(260, "ImmValore")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(293, 15)]
        public Int64? ImmValore { get; set; }

        [ExportDefinition(270, "ImmEsente")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(308, 1)]
        public string ImmEsente { get; set; }

        /// <summary>
        /// Three-character percentage slice; every percentage and ratio field from 388 onward uses
        /// the same width.
        /// </summary>
        [ExportDefinition(280, "PercPossesso")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(309, 3)]
        public int? PercPossesso { get; set; }

        /// <summary>
        /// Eight characters read into a nullable DateTime; it has no ExportDefinition of its own,
        /// and export goes through DataImmobileInizioTerminePossessoVariazioneImpostaFormatted with
        /// number 290, between 280 and 300.
        /// </summary>
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(312, 8)]
        public DateTime? DataImmobileInizioTerminePossessoVariazioneImposta { get; set; }

        [ExportDefinition(300, "ImmAcquisto")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(320, 1)]
        public string ImmAcquisto { get; set; }

        [ExportDefinition(310, "ImmCessione")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(321, 1)]
        public string ImmCessione { get; set; }

        /// <summary>
        /// ImmAgenziaEntrateDi and ImmEstremiTitolo are both 24-character text slices, 322 to 345
        /// and 346 to 369.
        /// </summary>
        [ExportDefinition(320, "ImmAgenziaEntrateDi")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(322, 24)]
        public string ImmAgenziaEntrateDi { get; set; }

        [ExportDefinition(330, "ImmEstremiTitolo")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(346, 24)]
        public string ImmEstremiTitolo { get; set; }

        /// <summary>
        /// ImmCM and CMS are adjacent nine-character integer slices (370 to 378 and 379 to 387),
        /// the same width as Cenc and Cm further down.
        /// </summary>
        [ExportDefinition(340, "ImmCM")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(370, 9)]
        public long? ImmCM { get; set; }

        [ExportDefinition(350, "CMS")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(379, 9)]
        public long? CMS { get; set; }

        /// <summary>
        /// Five three-character ratios sit back to back from 388 to 402, followed by PercImponibile
        /// at 403.
        /// </summary>
        [ExportDefinition(360, "RapportoPercSupAttCommercTot")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(388, 3)]
        public int? RapportoPercSupAttCommercTot { get; set; }

        [ExportDefinition(370, "RapportoPercSupAttCommercTotGGUtil")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(391, 3)]
        public int? RapportoPercSupAttCommercTotGGUtil { get; set; }

        [ExportDefinition(380, "")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(394, 3)]
        public int? RapportoPercNumSoggModCommercTot { get; set; }

        [ExportDefinition(390, "RapportoPercNumSoggModCommercTotGGUtil")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(397, 3)]
        public int? RapportoPercNumSoggModCommercTotGGUtil { get; set; }

        [ExportDefinition(400, "RapportoPercGGUtiModCommerc")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(400, 3)]
        public int? RapportoPercGGUtiModCommerc { get; set; }

        [ExportDefinition(410, "PercImponibile")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(403, 3)]
        public int? PercImponibile { get; set; }

        /// <summary>
        /// Each twelve-character amount, this one included, has a Formatted property below that
        /// renders it with the N format.
        /// </summary>
        [ExportDefinition(420, "ValoreConsiderareFiniImuTasiArt5")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(406, 12)]
        public long? ValoreConsiderareFiniImuTasiArt5 { get; set; }

        [ExportDefinition(430, "ValoreConsiderareFiniEsenzImuTasiArt4")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(418, 12)]
        public long? ValoreConsiderareFiniEsenzImuTasiArt4 { get; set; }

        /// <summary>
        /// Two one-character flags at 430 and 431; unlike the activity flags they have no Barrato
        /// property.
        /// </summary>
        [ExportDefinition(440, "CmMinUgCms")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(430, 1)]
        public string CmMinUgCms { get; set; }

        [ExportDefinition(450, "CmMaggUgCms")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(431, 1)]
        public string CmMaggUgCms { get; set; }

        [ExportDefinition(460, "RappPercCmsCm")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(432, 3)]
        public int? RappPercCmsCm { get; set; }

        [ExportDefinition(470, "ValoreParzialeAssoggImuTasi")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(435, 12)]
        public long? ValoreParzialeAssoggImuTasi { get; set; }

        [ExportDefinition(480, "ValoreComplessAssoggImuTasi")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(447, 12)]
        public long? ValoreComplessAssoggImuTasi { get; set; }

        [ExportDefinition(490, "Cenc")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(459, 9)]
        public long? Cenc { get; set; }

        [ExportDefinition(500, "Cm")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(468, 9)]
        public long? Cm { get; set; }

        [ExportDefinition(510, "RappPercSupAttCommSupTotImm")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(477, 3)]
        public int? RappPercSupAttCommSupTotImm { get; set; }

        [ExportDefinition(520, "RappPercSupAttCommSupTotImmGGUtil")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(480, 3)]
        public int? RappPercSupAttCommSupTotImmGGUtil { get; set; }

        [ExportDefinition(530, "RappPercNumSoggModCommNumTotSogg")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(483, 3)]
        public int? RappPercNumSoggModCommNumTotSogg { get; set; }

        [ExportDefinition(540, "RappPercNumSoggModCommNumTotSoggGGUtil")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(486, 3)]
        public int? RappPercNumSoggModCommNumTotSoggGGUtil { get; set; }

        [ExportDefinition(550, "RappPercGGUtilizzModComm")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(489, 3)]
        public int? RappPercGGUtilizzModComm { get; set; }

        [ExportDefinition(560, "PercImponibilita")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(492, 3)]
        public int? PercImponibilita { get; set; }

        /// <summary>
        /// Last mapped slice, 495 to 506, so the fields of this class reach offset 507 of the line.
        /// </summary>
        [ExportDefinition(570, "ValConsiderareFinIMUTASIArt5Regol")]
        [OrmColumnDefinition("", null, false)]
        [FieldFixedLength(495, 12)]
        public long? ValConsiderareFinIMUTASIArt5Regol { get; set; }

        //  BarratureSegnaposti

        public string ImmTipologiaAttivitaAssistenzialiBarrato //    Barratura o meno
        {
            // Returns "X" only when the stored text is exactly "1" (ordinal string equality);
            // null, "0", an empty string or padded text such as " 1" all give an empty string. The
            // getters below for the other flags follow the same rule.
            get
            {
                if( ImmTipologiaAttivitaAssistenziali == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        public string ImmTipologiaAttivitaPrevidenzialiBarrato //    Barratura o meno
        {
            get
            {
                if( ImmTipologiaAttivitaPrevidenziali == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        /// <summary>
        /// Same rule for the sanitary-activity flag at offset 95: "1" gives "X", anything else
        /// gives an empty string.
        /// </summary>
        public string ImmTipologiaAttivitaSanitarieBarrato //    Barratura o meno
        {
            get
            {
                if( ImmTipologiaAttivitaSanitarie == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        public string ImmTipologiaAttivitaDidatticheBarrato //    Barratura o meno
        {
            get
            {
                if( ImmTipologiaAttivitaDidattiche == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        public string ImmTipologiaAttivitaRicettiveBarrato //    Barratura o meno
        {
            get
            {
                if( ImmTipologiaAttivitaRicettive == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        public string ImmTipologiaAttivitaCulturaliBarrato //    Barratura o meno
        {
            get
            {
                if( ImmTipologiaAttivitaCulturali == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        public string ImmTipologiaAttivitaRicreativeBarrato //    Barratura o meno
        {
            get
            {
                if( ImmTipologiaAttivitaRicreative == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        public string ImmTipologiaAttivitaSportiveBarrato //    Barratura o meno
        {
            get
            {
                if( ImmTipologiaAttivitaSportive == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        public string ImmTipologiaAttivitaReligioneCultoBarrato //    Barratura o meno
        {
            get
            {
                if( ImmTipologiaAttivitaReligioneCulto == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        public string ImmTipologiaAttivitaRicercaScientificaBarrato //    Barratura o meno
        {
            get
            {
                if( ImmTipologiaAttivitaRicercaScientifica == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        /// <summary>
        /// Same "1" to "X" rule, applied to the one-character flag at offset 292.
        /// </summary>
        public string ImmStoricoInagibileInabitabileBarrato //    Barratura o meno
        {
            get
            {
                if( ImmStoricoInagibileInabitabile == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
     
        }

        /// <summary>
        /// The N format uses the current culture and two decimals by default: under an en-US
        /// culture 1234567 becomes "1,234,567.00". A null ImmValore formats as an empty string
        /// rather than throwing.
        /// </summary>
        public string ImmValoreFormatted
        {
            get
            {
                return String.Format( "{0:N}", ImmValore);

            }
        }

        /// <summary>
        /// Flag at offset 308; shown as "X" only for exactly "1".
        /// </summary>
        public string ImmEsenteBarrato
        {
            get
            {
                if( ImmEsente == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
        }

        [ExportDefinition(290, "DataImmobileInizioTerminePossessoVariazioneImposta")]
        public string DataImmobileInizioTerminePossessoVariazioneImpostaFormatted
        {
            get
            {
                // The same HasValue check opens all four date views, so each returns empty text
                // when no date was read.
                if (!DataImmobileInizioTerminePossessoVariazioneImposta.HasValue)
                {
                    return "";
                }

                // ToShortDateString follows the current culture, so the day/month order and
                // separators depend on the settings of the running process.
                return DataImmobileInizioTerminePossessoVariazioneImposta.Value.ToShortDateString();
            }
        }

        public string DataImmobileInizioTerminePossessoVariazioneImpostaGG
        {
            get
            {

                if (!DataImmobileInizioTerminePossessoVariazioneImposta.HasValue)
                {
                    return "";
                }

                // Day is padded to two digits: day 5 gives "05", day 23 stays "23".
                return DataImmobileInizioTerminePossessoVariazioneImposta.Value.Day.ToString().PadLeft( 2 , '0');
            }
        }

        public string DataImmobileInizioTerminePossessoVariazioneImpostaMM
        {
            get
            {

                if (!DataImmobileInizioTerminePossessoVariazioneImposta.HasValue)
                {
                    return "";
                }

                // Month padded the same way: month 3 gives "03".
                return DataImmobileInizioTerminePossessoVariazioneImposta.Value.Month.ToString().PadLeft( 2 , '0');
            }
        }

        public string DataImmobileInizioTerminePossessoVariazioneImpostaAA
        {
            get
            {

                if (!DataImmobileInizioTerminePossessoVariazioneImposta.HasValue)
                {
                    return "";
                }

                // Keeps the third and fourth characters of the year text, so a four-digit year
                // such as 2016 gives "16".
                return DataImmobileInizioTerminePossessoVariazioneImposta.Value.Year.ToString().Substring(2, 2).PadLeft( 2 , '0');
            }
        }

        /// <summary>
        /// Acquisition and cession flags at 320 and 321 follow the same "1" to "X" rule.
        /// </summary>
        public string ImmAcquistoBarrato
        {
            get 
            {
                if( ImmAcquisto == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
        }
        public string ImmCessioneBarrato
        {
            get 
            {
                if( ImmCessione == "1")
                {
                    return "X";
                }
                else
                {
                    return "";
                }
            }
        }




        /// <summary>
        /// Same N formatting as ImmValoreFormatted: null gives an empty string, and 1234 gives
        /// "1,234.00" under an en-US culture.
        /// </summary>
        public string ValoreConsiderareFiniImuTasiArt5Formatted
        {
            get
            {
                return String.Format("{0:N}", ValoreConsiderareFiniImuTasiArt5);

            }
        }

        /// <summary>
        /// Renders the amount at offset 418 the same way, so its separators also depend on the
        /// current culture.
        /// </summary>
        public string ValoreConsiderareFiniEsenzImuTasiArt4Formatted
        {
            get
            {
                 return String.Format("{0:N}", ValoreConsiderareFiniEsenzImuTasiArt4);
            }
        }

        public string ValoreParzialeAssoggImuTasiFormatted
        {
            
            get
            {
                 return String.Format("{0:N}", ValoreParzialeAssoggImuTasi);
            }
        }

        public string ValoreComplessAssoggImuTasiFormatted
        {
            get
            {
                 return String.Format("{0:N}", ValoreComplessAssoggImuTasi);
            }
        }


        /// <summary>
        /// Formats the last mapped slice (offset 495) the same way as the other amounts.
        /// </summary>
        public string ValConsiderareFinIMUTASIArt5RegolFormatted
        {
            get
            {
                 return String.Format("{0:N}", ValConsiderareFinIMUTASIArt5Regol);
            }
        }


        // Campi extra non previsiti dal file mancanti nel file originario . Servono per l'idetificazione dei record

        [ExportDefinition(-3, "Prog.", true, true)]
        public string ProgressivoVerifica { get; set; }

        /// <summary>
        /// Not read from the record: Initialize sets it to "D". Its export number -2, like -3 and
        /// -1 on the neighbouring extra fields, is lower than that of any mapped field.
        /// </summary>
        [ExportDefinition(-2, "T", false, false)]
        public string CampoTestataDati { get; set; }

        /// <summary>
        /// Unlike ProgressivoVerifica above, it gets a value at construction: Initialize sets it to
        /// "B".
        /// </summary>
        [ExportDefinition(-1, "Tipo quadro", false, true)]
        public string TipoRecordEsportazione { get; set; }
    }
}
