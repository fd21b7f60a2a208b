/*
 * Builds and runs the SQL queries behind a search screen over Frontespizio records and their
 * QuadroA, QuadroB and QuadroCD rows, and returns each result as a DataTable filled by
 * Declarations.DB.ExecQry. FindFrontespizio starts from a fixed join and adds one AND clause for
 * each non-blank filter. The private enums give the numeric codes that the dropdown filters must
 * send as plain decimal strings. The Find methods for single tables take a column list, an
 * optional ORDER BY text and an optional parent ID. The Get...Filters methods load the lookup
 * tables that supply the dropdown values.
 */
using System.Data;
using System.Data.Common;
using EncModel.Common;

namespace EncModel.Services
{
    public class EncExplorer
    {
        /// <summary>
        /// Codes for the quadro-type filter; the value 4 means that every one of the three tables
        /// has rows, not that no filter is applied.
        /// </summary>
        private enum TipoQuadro
        {
            quadroA = 1,
            quadroB = 2,
            quadroC = 3,
            tuttiQuadri = 4
        }

        /// <summary>
        /// Codes for the activity filter; each nonzero value selects one QuadroB
        /// ImmTipologiaAttivita flag column, and 0 requires all ten flags to be '0'.
        /// </summary>
        private enum TipoAttivita
        {
            Nessuna_Attivita = 0,
            Attivita_assistenziali = 1,
            Attivita_previdenziali = 2,
            Attivita_sanitarie = 3,
            Attivita_didattiche = 4,
            Attivita_ricettive = 5,
            Attivita_culturali = 6,
            Attivita_ricreative = 7,
            Attivita_sportive = 8,
            Attivita_di_religione_e_di_culto = 9,
            Attivita_di_ricerca_scientifica = 10
        }

        /// <summary>
        /// Codes for the property-type filter, each mapped in FindFrontespizio to a set of
        /// ImmCaratteristiche values.
        /// </summary>
        private enum TipologiaImmobile
        {
            Immobili_tutti = 0, 
            Solo_Fabbricati = 1,
            Solo_Terreni = 2,
            Nessun_Immobile = 3
        }

        /// <summary>
        /// col and ord are pasted into the SQL as written, so they must be a valid column list and
        /// sort expression for the joined tables; blank or whitespace-only filters are ignored, and
        /// the filters that remain combine with AND.
        /// </summary>
        public DataTable FindFrontespizio(string col, string ord, string IDFrontespizio,
                                          string filtroAnnoDich, string filtroAnnoImp, string filtroCF,
                                          string filtroDenominazione, string filtroInd,
                                          string filtroImmSez, string filtroImmFog, string filtroImmNum, string filtroImmSub,
                                          string filtroImmInd, string filtroImmCat, string filtroImmQualita, string filtroImmAnnotazioni,
                                          string filtroTipoQuadro, string filtroTipoAttivita, string filtroTipoImmobile)
        {

            DataTable dtRisultato = null;

            // Because of the two LEFT JOINs, a Frontespizio row appears once for each pairing of
            // its QuadroA and QuadroB rows, or once with NULL quadro columns if it has none; for
            // example, 2 QuadroA rows and 3 QuadroB rows give 6 result rows.
            string sQry = " SELECT " + col + " FROM (Frontespizio " +
                          "     LEFT JOIN QuadroA ON Frontespizio.IDFrontespizio=QuadroA.IDFrontespizio) " +
                          "     LEFT JOIN QuadroB ON Frontespizio.IDFrontespizio=QuadroB.IDFrontespizio " +
                          " WHERE 1=1 ";


            #region Filtri Maschera di Ricerca
            if(!string.IsNullOrWhiteSpace(IDFrontespizio))
            {
                sQry += " AND Frontespizio.IDFrontespizio =  " + Declarations.DB.fNum(IDFrontespizio);
            }

            if (!string.IsNullOrWhiteSpace(filtroAnnoDich))
            {
                sQry += " AND AnnoDichiarazione =  " + Declarations.DB.fNum(filtroAnnoDich);
            }

            if (!string.IsNullOrWhiteSpace(filtroAnnoImp))
            {
                sQry += " AND PeriodoImposta =  " + Declarations.DB.fNum(filtroAnnoImp);
            }

            if(!string.IsNullOrWhiteSpace(filtroCF))
            {
                // Partial match: the value is wrapped in % on both sides before fStr, so "RSS"
                // finds any code that contains it.
                sQry += " AND Frontespizio.CodiceFiscale LIKE  " + Declarations.DB.fStr("%" + filtroCF + "%");
            }

            if (!string.IsNullOrWhiteSpace(filtroDenominazione))
            {
                sQry += " AND Denominazione LIKE " + Declarations.DB.fStr("%" + filtroDenominazione + "%");
            }

            if (!string.IsNullOrWhiteSpace(filtroInd))
            {
                sQry += " AND IndirizzoDomicilioFiscale LIKE " + Declarations.DB.fStr("%" + filtroInd + "%");
            }

            // The cadastral filters match if either the QuadroA row or the QuadroB row of the
            // joined pair has the value; QuadroB uses the column names ImmFog, ImmPar and ImmSub
            // where QuadroA uses ImmFoglio, ImmParticella and ImmSubalterno.
            if (!string.IsNullOrWhiteSpace(filtroImmSez))
            {
                sQry += " AND (QuadroA.ImmSez = " + Declarations.DB.fStr(filtroImmSez) 
                        + " OR QuadroB.ImmSez = " + Declarations.DB.fStr(filtroImmSez) + ")";
            }

            if (!string.IsNullOrWhiteSpace(filtroImmFog))
            {
                sQry += " AND (QuadroA.ImmFoglio = " + Declarations.DB.fStr(filtroImmFog) 
                        + " OR QuadroB.ImmFog = " + Declarations.DB.fStr(filtroImmFog) + ")";
            }

            if (!string.IsNullOrWhiteSpace(filtroImmNum))
            {
                sQry += " AND (QuadroA.ImmParticella = " + Declarations.DB.fStr(filtroImmNum) 
                        + " OR QuadroB.ImmPar = " + Declarations.DB.fStr(filtroImmNum) + ")";
            }

            if (!string.IsNullOrWhiteSpace(filtroImmSub))
            {
                sQry += " AND (QuadroA.ImmSubalterno = " + Declarations.DB.fStr(filtroImmSub) 
                        + " OR QuadroB.ImmSub = " + Declarations.DB.fStr(filtroImmSub) + ")";
            }

            if (!string.IsNullOrWhiteSpace(filtroImmInd))
            {
                sQry += " AND (QuadroA.ImmIndirizzo LIKE " + Declarations.DB.fStr("%" + filtroImmInd + "%") 
                        + " OR QuadroB.ImmIndirizzo LIKE " + Declarations.DB.fStr("%" + filtroImmInd + "%") + ")";
            }

            // ImmCatQual holds both categories and qualities; the LEN<=3 test keeps this partial
            // match to the short category values, while GetQualitaFilters lists the longer values
            // used by the exact match below.
            if (!string.IsNullOrWhiteSpace(filtroImmCat))
            {
                sQry += " AND ((QuadroA.ImmCatQual LIKE " + Declarations.DB.fStr("%" + filtroImmCat + "%") + " AND LEN(QuadroA.ImmCatQual)<=3)" 
                        + " OR (QuadroB.ImmCatQual LIKE " + Declarations.DB.fStr("%" + filtroImmCat + "%") + " AND LEN(QuadroB.ImmCatQual)<=3))";
            }

            if (!string.IsNullOrWhiteSpace(filtroImmQualita))
            {
                sQry += " AND (QuadroA.ImmCatQual =  " + Declarations.DB.fStr(filtroImmQualita) + " OR QuadroB.ImmCatQual = " + Declarations.DB.fStr(filtroImmQualita) + ")";
            }

            if (!string.IsNullOrWhiteSpace(filtroImmAnnotazioni))
            {
                // Annotations are searched in QuadroA only.
                sQry += " AND QuadroA.Annotazioni LIKE " + Declarations.DB.fStr("%" + filtroImmAnnotazioni + "%");
            }

            // The filter must be the enum's decimal text: "2" selects quadroB, while "02" or
            // "quadroB" match no branch and add no condition. Each branch uses correlated COUNT
            // subqueries, so options 1 to 3 mean that exactly one of the three tables has rows for
            // the declaration, and 4 means that all three do.
            if (!string.IsNullOrWhiteSpace(filtroTipoQuadro))
            {
                if (filtroTipoQuadro == TipoQuadro.quadroA.ToString("d"))
                {
                    sQry += " AND (SELECT COUNT(*) FROM QuadroA WHERE QuadroA.IDFrontespizio=Frontespizio.IDFrontespizio)>0";
                    sQry += " AND (SELECT COUNT(*) FROM QuadroB WHERE QuadroB.IDFrontespizio=Frontespizio.IDFrontespizio)<=0";
                    sQry += " AND (SELECT COUNT(*) FROM QuadroCD WHERE QuadroCD.IDFrontespizio=Frontespizio.IDFrontespizio)<=0";
                }

                if (filtroTipoQuadro == TipoQuadro.quadroB.ToString("d"))
                {
                    sQry += " AND (SELECT COUNT(*) FROM QuadroB WHERE QuadroB.IDFrontespizio=Frontespizio.IDFrontespizio)>0";
                    sQry += " AND (SELECT COUNT(*) FROM QuadroA WHERE QuadroA.IDFrontespizio=Frontespizio.IDFrontespizio)<=0";
                    sQry += " AND (SELECT COUNT(*) FROM QuadroCD WHERE QuadroCD.IDFrontespizio=Frontespizio.IDFrontespizio)<=0";
                }

                if (filtroTipoQuadro == TipoQuadro.quadroC.ToString("d"))
                {
                    sQry += " AND (SELECT COUNT(*) FROM QuadroCD WHERE QuadroCD.IDFrontespizio=Frontespizio.IDFrontespizio)>0";
                    sQry += " AND (SELECT COUNT(*) FROM QuadroA WHERE QuadroA.IDFrontespizio=Frontespizio.IDFrontespizio)<=0";
                    sQry += " AND (SELECT COUNT(*) FROM QuadroB WHERE QuadroB.IDFrontespizio=Frontespizio.IDFrontespizio)<=0";
                }

                if (filtroTipoQuadro == TipoQuadro.tuttiQuadri.ToString("d"))
                {
                    sQry += " AND (SELECT COUNT(*) FROM QuadroCD WHERE QuadroCD.IDFrontespizio=Frontespizio.IDFrontespizio)>0";
                    sQry += " AND (SELECT COUNT(*) FROM QuadroA WHERE QuadroA.IDFrontespizio=Frontespizio.IDFrontespizio)>0";
                    sQry += " AND (SELECT COUNT(*) FROM QuadroB WHERE QuadroB.IDFrontespizio=Frontespizio.IDFrontespizio)>0";
                }
            }

            if (!string.IsNullOrWhiteSpace(filtroTipoAttivita))
            {
                // int.Parse throws FormatException on non-numeric text. Any value of 0 or more
                // requires at least one QuadroB row; a negative value adds nothing, and a value
                // above 10 adds only this existence test.
                if (int.Parse(filtroTipoAttivita) >= 0)
                {
                    sQry += " AND (SELECT COUNT(*) FROM QuadroB WHERE QuadroB.IDFrontespizio=Frontespizio.IDFrontespizio)>0";
                }

                if (filtroTipoAttivita == TipoAttivita.Nessuna_Attivita.ToString("d"))
                {
                    // QuadroB here is the joined row, so a declaration qualifies through any one
                    // QuadroB row whose ten flags are all '0'.
                    sQry += " AND QuadroB.ImmTipologiaAttivitaAssistenziali='0' AND QuadroB.ImmTipologiaAttivitaPrevidenziali='0' AND QuadroB.ImmTipologiaAttivitaSanitarie='0' AND QuadroB.ImmTipologiaAttivitaDidattiche='0' AND QuadroB.ImmTipologiaAttivitaRicettive='0' AND QuadroB.ImmTipologiaAttivitaCulturali='0' AND QuadroB.ImmTipologiaAttivitaRicreative='0' AND QuadroB.ImmTipologiaAttivitaSportive='0' AND QuadroB.ImmTipologiaAttivitaReligioneCulto='0' AND QuadroB.ImmTipologiaAttivitaRicercaScientifica='0'";
                }

                if (filtroTipoAttivita == TipoAttivita.Attivita_assistenziali.ToString("d"))
                {
                    sQry += " AND QuadroB.ImmTipologiaAttivitaAssistenziali='1'";
                }

                if (filtroTipoAttivita == TipoAttivita.Attivita_previdenziali.ToString("d"))
                {
                    sQry += " AND QuadroB.ImmTipologiaAttivitaPrevidenziali='1'";
                }

                if (filtroTipoAttivita == TipoAttivita.Attivita_sanitarie.ToString("d"))
                {
                    sQry += " AND QuadroB.ImmTipologiaAttivitaSanitarie='1'";
                }

                if (filtroTipoAttivita == TipoAttivita.Attivita_didattiche.ToString("d"))
                {
                    sQry += " AND QuadroB.ImmTipologiaAttivitaDidattiche='1'";
                }

                if (filtroTipoAttivita == TipoAttivita.Attivita_ricettive.ToString("d"))
                {
                    sQry += " AND QuadroB.ImmTipologiaAttivitaRicettive='1'";
                }

                if (filtroTipoAttivita == TipoAttivita.Attivita_culturali.ToString("d"))
                {
                    sQry += " AND QuadroB.ImmTipologiaAttivitaCulturali='1'";
                }

                if (filtroTipoAttivita == TipoAttivita.Attivita_ricreative.ToString("d"))
                {
                    sQry += " AND QuadroB.ImmTipologiaAttivitaRicreative='1'";
                }

                if (filtroTipoAttivita == TipoAttivita.Attivita_sportive.ToString("d"))
                {
                    sQry += " AND QuadroB.ImmTipologiaAttivitaSportive='1'";
                }

                if (filtroTipoAttivita == TipoAttivita.Attivita_di_religione_e_di_culto.ToString("d"))
                {
                    sQry += " AND QuadroB.ImmTipologiaAttivitaReligioneCulto='1'";
                }

                if (filtroTipoAttivita == TipoAttivita.Attivita_di_ricerca_scientifica.ToString("d"))
                {
                    sQry += " AND QuadroB.ImmTipologiaAttivitaRicercaScientifica='1'";
                }
            }

            // The characteristic columns are compared as text codes, and the lists below are the
            // codes each option accepts; an empty string counts the same as NULL.
            if (!string.IsNullOrWhiteSpace(filtroTipoImmobile))
            {
                if (filtroTipoImmobile == TipologiaImmobile.Immobili_tutti.ToString("d"))
                {
                    sQry += " AND ((QuadroA.ImmCaratteristiche<>'' AND QuadroA.ImmCaratteristiche IS NOT NULL) " +
                            "OR (QuadroB.ImmTipologiaAttivitaCaratteristiche<>'' AND QuadroB.ImmTipologiaAttivitaCaratteristiche IS NOT NULL))";
                }

                if (filtroTipoImmobile == TipologiaImmobile.Nessun_Immobile.ToString("d"))
                {
                    // A missing QuadroA or QuadroB row gives NULL through the LEFT JOIN, so
                    // declarations without those rows pass this test.
                    sQry += " AND (QuadroA.ImmCaratteristiche='' OR QuadroA.ImmCaratteristiche IS NULL)" +
                            " AND (QuadroB.ImmTipologiaAttivitaCaratteristiche='' OR QuadroB.ImmTipologiaAttivitaCaratteristiche IS NULL)";
                }

                if (filtroTipoImmobile == TipologiaImmobile.Solo_Terreni.ToString("d"))
                {
                    sQry += " AND (QuadroA.ImmCaratteristiche IN ('1', '2') Or QuadroB.ImmTipologiaAttivitaCaratteristiche IN ('1', '2'))";
                }

                if (filtroTipoImmobile == TipologiaImmobile.Solo_Fabbricati.ToString("d"))
                {
                    sQry += " AND (QuadroA.ImmCaratteristiche IN ('3', '4', '5.1', '5.2') Or QuadroB.ImmTipologiaAttivitaCaratteristiche IN ('3', '4', '5.1', '5.2'))";
                }
            }

            #endregion

            if (!string.IsNullOrWhiteSpace(ord))
            {
                // ord is appended after every filter, so ORDER BY is always the last clause of the
                // query.
                sQry += " ORDER BY " + ord;
            }

            // ExecQry creates the result table through the ref argument; dtRisultato stays null
            // until then.
            Declarations.DB.ExecQry(sQry, ref dtRisultato, null, null);
            return dtRisultato;
        }


        /// <summary>
        /// Returns the chosen columns of QuadroA, limited to one declaration when IDFrontespizio is
        /// not blank and returning all rows otherwise; FindQuadroB and FindQuadroCD follow the same
        /// pattern for their tables.
        /// </summary>
        public DataTable FindQuadroA(string col, string ord, string IDFrontespizio)
        {

            DataTable dtRisultato = null;

            string sQry = " SELECT " + col + " FROM QuadroA "
                        + " WHERE 1=1 ";

            if (!string.IsNullOrWhiteSpace(IDFrontespizio))
            {
                sQry += " AND IDFrontespizio =  " + Declarations.DB.fNum(IDFrontespizio);
            }

            if (!string.IsNullOrWhiteSpace(ord))
            {
                sQry += " ORDER BY " + ord;
            }

            Declarations.DB.ExecQry(sQry, ref dtRisultato, null, null);
            return dtRisultato;
        }

        /// <summary>
        /// Same shape as FindQuadroA, over QuadroB.
        /// </summary>
        public DataTable FindQuadroB(string col, string ord, string IDFrontespizio)
        {

            DataTable dtRisultato = null;

            string sQry = " SELECT " + col + " FROM QuadroB "
                        + " WHERE 1=1 ";

            if (!string.IsNullOrWhiteSpace(IDFrontespizio))
            {
                sQry += " AND IDFrontespizio =  " + Declarations.DB.fNum(IDFrontespizio);
            }

            if (!string.IsNullOrWhiteSpace(ord))
            {
                sQry += " ORDER BY " + ord;
            }

            Declarations.DB.ExecQry(sQry, ref dtRisultato, null, null);
            return dtRisultato;
        }

        public DataTable FindQuadroCD(string col, string ord, string IDFrontespizio)
        {
            DataTable dtRisultato = null;

            // "FROM QuadroCD" has no trailing space, but the next fragment starts with one, so the
            // SQL stays valid.
            string sQry = " SELECT " + col + " FROM QuadroCD"
                         + " WHERE 1=1 ";

            if (!string.IsNullOrWhiteSpace(IDFrontespizio))
            {
                sQry += " AND IDFrontespizio =  " + Declarations.DB.fNum(IDFrontespizio);
            }

            if (!string.IsNullOrWhiteSpace(ord))
            {
                sQry += " ORDER BY " + ord;
            }

            Declarations.DB.ExecQry(sQry, ref dtRisultato, null, null);
            return dtRisultato;
        }


        public DataTable GetCategoriaFilters()
        {
            DataTable dtRisultato = null;

            // The label joins ID, a dash and Descrizione through the helper's Concat, which leaves
            // the concatenation syntax to that helper; an ID of X gives a label beginning "X-".
            string sQry = " SELECT ID," + Declarations.DB.Concat("ID", "'-'", "Descrizione") + " AS DescrizioneCat FROM TipCategorieFabbricati";

            Declarations.DB.ExecQry(sQry, ref dtRisultato, null, null);
            return dtRisultato;
        }

        public DataTable GetTipoQuadroFilters()
        {
            // This table, Attivita and TipologiaImmobili supply dropdown entries; the values sent
            // back as filters must equal the enum codes above, or FindFrontespizio adds no
            // condition for them.
            DataTable dtRisultato = null;

            string sQry = " SELECT * FROM TipologiaQuadro";

            Declarations.DB.ExecQry(sQry, ref dtRisultato, null, null);
            return dtRisultato;
        }

        public DataTable GetAttivitaFilters()
        {
            DataTable dtRisultato = null;

            string sQry = " SELECT * FROM Attivita";

            Declarations.DB.ExecQry(sQry, ref dtRisultato, null, null);
            return dtRisultato;
        }

        public DataTable GetTipoImmobileFilters()
        {
            DataTable dtRisultato = null;

            string sQry = " SELECT * FROM TipologiaImmobili";

            Declarations.DB.ExecQry(sQry, ref dtRisultato, null, null);
            return dtRisultato;
        }

        public DataTable GetQualitaFilters()
        {
            DataTable dtRisultato = null;

            // Qualities are the ImmCatQual values longer than 3 characters from both tables; UNION
            // removes duplicates between the two lists, and ORDER BY 1 sorts on the single column.
            string sQry = " SELECT DISTINCT ImmCatQual AS Qualita FROM QuadroA WHERE LEN(ImmCatQual)>3 UNION" +
                          " SELECT DISTINCT ImmCatQual AS Qualita FROM QuadroB WHERE LEN(ImmCatQual)>3 ORDER BY 1";

            Declarations.DB.ExecQry(sQry, ref dtRisultato, null, null);
            return dtRisultato;
        }
    }
}
