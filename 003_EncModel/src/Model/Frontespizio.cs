/*
 * Maps one record of a fixed-length file onto a database row and supplies the values used for
 * export and for printing. Stored columns carry the ORM, fixed-width and export attributes. The
 * helper properties below derive strings from those columns, such as two-digit years, day, month
 * and year parts of dates, and "X" marks for check boxes. Both constructors run Initialize, so
 * each instance starts with the same two export header values. PrintManager loads an instance by
 * key, walks the three child lists and reads properties named in its layout table through
 * reflection, so renaming a property breaks that lookup.
 */
using System;
using System.Collections.Generic;
using Orm.Data;
using SmartETL.Attributes;
using DataExporter.Engine;

using System.Data.Common;
using System.Linq.Expressions;
using System.Xml.Serialization;


namespace EncModel.Model
{
    [OrmTableDefinition("")]
    [FixedLengthRecord()]
    [RecordType(0, 1, "B", 1898)]

    public class Frontespizio : OrmTable
    {
        /// <summary>
        /// Initializes a new instance of the Frontespizio class.
        /// </summary>
        public Frontespizio()
            : base()
        {
            // Runs the same setup as the other constructor, so an instance built with or without a
            // database connection starts with the same export header values.
            Initialize();
        }
         
        /// <summary>
        /// Initializes a new instance of the Frontespizio class.
        /// </summary>
        public Frontespizio(OrmDb db = null, DbConnection dbConn = null, DbTransaction dbTrans = null)
            : base(db, dbConn, dbTrans)
        {
            Initialize();
            
            
        }

        /// <summary>
        /// Sets the defaults of the two export-only fields and runs in both constructors; the
        /// setters are public, so a caller may overwrite the values afterwards.
        /// </summary>
        private void Initialize()
        {
            // Fills the column with export order -1, which comes ahead of every stored field.
            TipoRecordEsportazione = "F";
            // Fills the column with export order -2.
            CampoTestataDati = "D";
        }

        #region "Columns"
        
        /// <summary>
        /// PrintManager fills only this property in a blank instance and passes that instance to
        /// GetFromDatabase as the lookup template.
        /// </summary>
        [OrmColumnDefinition(PrimaryKey = true)]
            
        public System.Int32? IDFrontespizio { get; set; }
        
        /// <summary>
        /// Key of the owning import row, which Import.Frontespizi matches against.
        /// </summary>
        [OrmColumnDefinition]
            
        public System.Int32? IDImport { get; set; }
        
        [OrmColumnDefinition]
            
        public System.Int32? IDTesta { get; set; }
        
        /// <summary>
        /// In most fields the first FieldFixedLength argument equals the previous field's first
        /// argument plus its second (0 + 1 = 1, 1 + 16 = 17). Changing one width therefore means
        /// updating the first argument of every field after it.
        /// </summary>
        [OrmColumnDefinition]
            
		[FieldFixedLength(0, 1, true)] 
        public System.String  TipoRecord { get; set; }
        
        /// <summary>
        /// Export orders step by 10 from here. The order 80 is skipped because CodiceFiscale has no
        /// ExportDefinition, and 340 is skipped because CodiceFiscaleSocietaEnteDichiarante has
        /// none either. Orders 250 and 430 sit on the formatted date strings in the helpers region.
        /// </summary>
        [ExportDefinition(10, "CodiceFiscaleSoggettoDichiarante")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(1, 16, true)] 
        public System.String  CodiceFiscaleSoggettoDichiarante { get; set; }
        
        [ExportDefinition(20, "ProgressivoModulo")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(17, 16, true)] 
        public System.Int64? ProgressivoModulo { get; set; }
        
        /// <summary>
        /// Not exported. Its first FieldFixedLength value, 73, leaves a gap after
        /// ProgressivoModulo, which ends at 17 + 16 = 33.
        /// </summary>
        [OrmColumnDefinition]
            
		[FieldFixedLength(73, 16, true)] 
        public System.Int64? IdentificativoProduttoreSoftware { get; set; }
        
        /// <summary>
        /// Stored as a four-digit number; AnnoDichiarazioneShort cuts it to its last two digits.
        /// </summary>
        [ExportDefinition(30, "AnnoDichiarazione")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(89, 4, true)] 
        public System.Int64? AnnoDichiarazione { get; set; }
        
        [ExportDefinition(40, "PeriodoImposta")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(93, 4, true)] 
        public System.Int64? PeriodoImposta { get; set; }
        
        [ExportDefinition(50, "CodiceCatastaleComune")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(97, 4, true)] 
        public System.String  CodiceCatastaleComune { get; set; }
        
        [ExportDefinition(60, "DenominazioneComune")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(101, 50, true)] 
        public System.String  DenominazioneComune { get; set; }
        
        [ExportDefinition(70, "Denominazione")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(151, 60, true)] 
        public System.String  Denominazione { get; set; }
        
        /// <summary>
        /// Not exported, which is why export order 80 is unused.
        /// </summary>
        [OrmColumnDefinition]
            
		[FieldFixedLength(211, 16, true)] 
        public System.String  CodiceFiscale { get; set; }
        
        [ExportDefinition(90, "TelefonoPrefisso")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(227, 4, true)] 
        public System.String  TelefonoPrefisso { get; set; }
        
        [ExportDefinition(100, "TelefonoNumero")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(231, 8, true)] 
        public System.String  TelefonoNumero { get; set; }
        
        [ExportDefinition(110, "IndirizzoPostaElettronica")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(239, 50, true)] 
        public System.String  IndirizzoPostaElettronica { get; set; }
        
        [ExportDefinition(120, "IndirizzoDomicilioFiscale")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(289, 35, true)] 
        public System.String  IndirizzoDomicilioFiscale { get; set; }
        
        [ExportDefinition(130, "CivicoDomicilioFiscale")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(324, 5, true)] 
        public System.String  CivicoDomicilioFiscale { get; set; }
        
        [ExportDefinition(140, "ScalaDomicilioFiscale")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(329, 5, true)] 
        public System.String  ScalaDomicilioFiscale { get; set; }
        
        [ExportDefinition(150, "PianoDomicilioFiscale")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(334, 5, true)] 
        public System.String  PianoDomicilioFiscale { get; set; }
        
        [ExportDefinition(160, "InternoDomicilioFiscale")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(339, 5, true)] 
        public System.String  InternoDomicilioFiscale { get; set; }
        
        [ExportDefinition(170, "CAPDomicilioFiscale")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(344, 5, true)] 
        public System.String  CAPDomicilioFiscale { get; set; }
        
        [ExportDefinition(180, "ComuneDomicilioFiscale")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(349, 100, true)] 
        public System.String  ComuneDomicilioFiscale { get; set; }
        
        [ExportDefinition(190, "ProvinciaDomicilioFiscale")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(449, 2, true)] 
        public System.String  ProvinciaDomicilioFiscale { get; set; }
        
        [ExportDefinition(200, "CodiceFiscaleRappresentante")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(451, 16, true)] 
        public System.String  CodiceFiscaleRappresentante { get; set; }
        
        [ExportDefinition(210, "CaricaRappresentante")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(467, 24, true)] 
        public System.String  CaricaRappresentante { get; set; }
        
        [ExportDefinition(220, "CognomeRappresentante")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(491, 24, true)] 
        public System.String  CognomeRappresentante { get; set; }
        
        [ExportDefinition(230, "NomeRappresentante")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(515, 20, true)] 
        public System.String  NomeRappresentante { get; set; }
        
        /// <summary>
        /// Feeds the two check-box helpers, which compare it against M and F after upper-casing it.
        /// </summary>
        [ExportDefinition(240, "SessoRappresentate")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(535, 1, true)] 
        public System.String  SessoRappresentate { get; set; }
        
        /// <summary>
        /// Stored as a date but not exported directly. DataNascitaRappresentanteFormatted takes
        /// export order 250, and the GG, MM and AAAA helpers split the date into parts for
        /// printing.
        /// </summary>
        [OrmColumnDefinition]
            
		[FieldFixedLength(536, 8, true)] 
        public System.DateTime? DataNascitaRappresentante { get; set; }
        
        [ExportDefinition(260, "ComuneStatoEsteroNscitaRappresentante")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(544, 40, true)] 
        public System.String  ComuneStatoEsteroNscitaRappresentante { get; set; }
        
        [ExportDefinition(270, "SiglaStatoEsteroNscitaRappresentante")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(584, 2, true)] 
        public System.String  SiglaStatoEsteroNscitaRappresentante { get; set; }
        
        [ExportDefinition(280, "CodiceStatoEsteroNascitaRappresentante")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(586, 3, true)] 
        public System.String  CodiceStatoEsteroNscitaRappresentante { get; set; }
        
        [ExportDefinition(290, "StatoFederatoProvinciaConteaResidenza")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(589, 24, true)] 
        public System.String  StatoFederatoProvinciaConteaResidenza { get; set; }
        
        [ExportDefinition(300, "LocalitaResidenza")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(613, 24, true)] 
        public System.String  LocalitaResidenza { get; set; }
        
        [ExportDefinition(310, "IndirizzoEsteroResidenza")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(637, 35, true)] 
        public System.String  IndirizzoEsteroResidenza { get; set; }
        
        [ExportDefinition(320, "TelefonoRappresentantePrefisso")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(672, 4, true)] 
        public System.String  TelefonoRappresentantePrefisso { get; set; }
        
        [ExportDefinition(330, "TelefonoRappresentanteNumero")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(676, 8, true)] 
        public System.String  TelefonoRappresentanteNumero { get; set; }
        
        /// <summary>
        /// Eleven characters wide. CodiceFiscaleSocietaEnteDichiaranteShort trims any longer value
        /// to that width.
        /// </summary>
        [OrmColumnDefinition]
            
		[FieldFixedLength(684, 11, true)] 
        public System.String  CodiceFiscaleSocietaEnteDichiarante { get; set; }
        
        [ExportDefinition(350, "NumeroImmobiliQuadroA")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(695, 9, true)] 
        public System.Int32? NumeroImmobiliQuadroA { get; set; }
        
        [ExportDefinition(360, "NumeroImmobiliQuadroB")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(704, 9, true)] 
        public System.Int32? NumeroImmobiliQuadroB { get; set; }
        
        [ExportDefinition(370, "CompilazioneQuadroC")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(713, 1, true)] 
        public System.Int32? CompilazioneQuadroC { get; set; }
        
        [ExportDefinition(380, "CompilazioneQuadroD")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(714, 1, true)] 
        public System.Int32? CompilazioneQuadroD { get; set; }
        
        [ExportDefinition(390, "FirmaDichiarante")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(715, 1, true)] 
        public System.Int32? FirmaDichiarante { get; set; }
        
        [ExportDefinition(400, "CodiceFiscaleIntermediario")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(716, 16, true)] 
        public System.String  CodiceFiscaleIntermediario { get; set; }
        
        [ExportDefinition(410, "NumeriIscrizioneAlboCAF")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(732, 5, true)] 
        public System.Int32? NumeriIscrizioneAlboCAF { get; set; }
        
        /// <summary>
        /// Only the value 1 makes ImpegnoTrasmettereViaTelematicaDichiarazioneBarrato return an X.
        /// </summary>
        [ExportDefinition(420, "ImpegnoTrasmettereViaTelematicaDichiarazione")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(737, 1, true)] 
        public System.Int32? ImpegnoTrasmettereViaTelematicaDichiarazione { get; set; }
        
        /// <summary>
        /// Like the birth date, this date is exported through a formatted string (order 430) and
        /// split into parts by the DataImpegno helpers.
        /// </summary>
        [OrmColumnDefinition]
            
		[FieldFixedLength(738, 8, true)] 
        public System.DateTime? DataImpegno { get; set; }
        
        [ExportDefinition(440, "FirmaIntermediario")]        
        [OrmColumnDefinition]
            
		[FieldFixedLength(746, 1, true)] 
        public System.Int32? FirmaIntermediario { get; set; }
        
        /// <summary>
        /// Starts at 1843, far past the end of the previous field (746 + 1 = 747), and is not
        /// exported.
        /// </summary>
        [OrmColumnDefinition]
            
		[FieldFixedLength(1843, 20, true)] 
        public System.String  SpazioRiservatoServizioTelematico { get; set; }
        
        /// <summary>
        /// Child rows are matched on IDFrontespizio. PrintManager reads Count and indexes these
        /// lists right after loading, so they must be filled by then.
        /// </summary>
        [OrmForeignKey("IDFrontespizio", "IDFrontespizio")]
        public List<QuadroA> QuadriA { get; set; }
        
        [OrmForeignKey("IDFrontespizio", "IDFrontespizio")]
        public List<QuadroB> QuadriB { get; set; }
        
        /// <summary>
        /// Only the first entry of this list reaches the printed page.
        /// </summary>
        [OrmForeignKey("IDFrontespizio", "IDFrontespizio")]
        public List<QuadroCD> QuadriCD { get; set; }

        #endregion

        #region "Helpers"

        public string Comune
        {
            get
            {
                return "";
            
            }
        }

        /// <summary>
        /// Drops the first two characters of the year's text, so 2015 gives "15". The year must be
        /// set: a null value turns into an empty string, which is too short for Substring(2).
        /// </summary>
        public string AnnoDichiarazioneShort
        { 
            get  {
                return AnnoDichiarazione.ToString().Substring(2);
            }

        }

        /// <summary>
        /// Works the same way as AnnoDichiarazioneShort, so 2014 gives "14", and it has the same
        /// need for a non-null value.
        /// </summary>
        public string PeriodoImpostaShort
        {
            get
            {
                return PeriodoImposta.ToString().Substring(2);
            }

        }

        /// <summary>
        /// Takes the name from the application configuration instead of a column, so every record
        /// returns the same value.
        /// </summary>
        public string ComuneFull
        {
            get
            {
                return EncModel.Services.EncConfiguration.GetConfiguration()["NomeComune"].ToString();
            }

        }


        /// <summary>
        /// Returns X only when the stored value is M in either case, so "m" also counts; null or
        /// any other value gives an empty string. Layout rows must use this property name exactly
        /// as written.
        /// </summary>
        public string SessoRappresententeMaschioBarrato
        {
            get
            {
                if (this.SessoRappresentate != null && this.SessoRappresentate.ToUpper() == "M")
                    return "X";
                else
                    return "";

            }

        }

        /// <summary>
        /// Mirrors the male check box for F. A value that is neither M nor F leaves both boxes
        /// empty.
        /// </summary>
        public string SessoRappresentanteFemminaBarrato
        {
            get
            {
                if (this.SessoRappresentate != null && this.SessoRappresentate.ToUpper() == "F")
                    return "X";
                else
                    return "";
            }

        }


        /// <summary>
        /// Returns the zero-padded day, so 5 March 1970 gives "05". With the MM helper ("03") and
        /// the AAAA helper ("1970") it fills three separate boxes.
        /// </summary>
        public string DataNascitaRappresentanteGG
        {
            get
            {
                if (DataNascitaRappresentante == null)
                    return "";
                else
                    return DataNascitaRappresentante.Value.Day.ToString().PadLeft(2, '0');
                
            }
        }

        public string DataNascitaRappresentanteMM
        {
            get
            {
                if (DataNascitaRappresentante == null)
                    return "";
                else
                    return DataNascitaRappresentante.Value.Month.ToString().PadLeft(2, '0');

            }
        }

        /// <summary>
        /// Padding to four digits only changes years below 1000, so the year 987 becomes "0987".
        /// </summary>
        public string DataNascitaRappresentanteAAAA
        {
            get
            {
                if (DataNascitaRappresentante == null)
                    return "";
                else
                    return DataNascitaRappresentante.Value.Year.ToString().PadLeft(4, '0');

            }
        }


        /// <summary>
        /// Keeps the first 11 characters of longer values. Shorter values and null pass through
        /// unchanged, so this helper can return null where the others return an empty string;
        /// GetPropValue prints that null as empty.
        /// </summary>
        public string CodiceFiscaleSocietaEnteDichiaranteShort
        {
            get
            {
                if (CodiceFiscaleSocietaEnteDichiarante != null && CodiceFiscaleSocietaEnteDichiarante.Length > 11)
                    return CodiceFiscaleSocietaEnteDichiarante.Substring(0, 11);
                else
                    return CodiceFiscaleSocietaEnteDichiarante;
            }
        }

        /// <summary>
        /// Applies the same day, month and year split as the birth-date helpers, here to
        /// DataImpegno.
        /// </summary>
        public string DataImpegnoGG
        {
            get
            {
                if (DataImpegno == null)
                    return "";
                else
                    return DataImpegno.Value.Day.ToString().PadLeft(2, '0');
            
            }
        }

        public string DataImpegnoMM
        {
            get
            {
                if (DataImpegno == null)
                    return "";
                else
                    return DataImpegno.Value.Month.ToString().PadLeft(2, '0');

            }
        }

        public string DataImpegnoAAAA
        {
            get
            {
                if (DataImpegno == null)
                    return "";
                else
                    return DataImpegno.Value.Year.ToString().PadLeft(4, '0');

            }
        }
        
        /// <summary>
        /// A null value or any value other than 1 leaves the box empty.
        /// </summary>
        public string ImpegnoTrasmettereViaTelematicaDichiarazioneBarrato
        {
            get
            {
                if (ImpegnoTrasmettereViaTelematicaDichiarazione == 1)
                    return "X";
                else
                    return "";

            }

        }


        /// <summary>
        /// Export-only column with the lowest order, -3; nothing in this class sets it.
        /// </summary>
        [ExportDefinition(-3, "Prog.", true, true)]
        public string ProgressivoVerifica { get; set; }

        [ExportDefinition(-2, "T")]
        public string CampoTestataDati { get; set; }

        [ExportDefinition(-1, "Tipo quadro", false, true)]
        public string TipoRecordEsportazione { get; set; }


        /// <summary>
        /// Takes export order 250, which the DateTime column lacks. ToShortDateString follows the
        /// current culture, so the exported text changes with the machine's regional settings; a
        /// missing date exports as an empty string.
        /// </summary>
        [ExportDefinition(250, "DataNascitaRappresentante")]
        public string DataNascitaRappresentanteFormatted
        {
            get
            {
                if (DataNascitaRappresentante == null)
                    return "";
                else
                    return DataNascitaRappresentante.Value.ToShortDateString();

            }
        }

        /// <summary>
        /// Formats DataImpegno the same way for export order 430.
        /// </summary>
        [ExportDefinition(430, "DataImpegno")]
        public string DataImpegnoFormatted
        {
            get
            {
                if (DataImpegno == null)
                    return "";
                else
                    return DataImpegno.Value.ToShortDateString();

            }
        }

        #endregion
    }
}
