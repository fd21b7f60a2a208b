' Writes one property's block of semicolon-separated rows to a StreamWriter, comparing declared
' property data (the DenunceTarsu tables) with cadastral metric data (the DatiMetriciSister
' tables) and appending related owner, DOCFA and ICI records. Both public methods follow the same
' sequence. They call the class's Elaborazione1 helper methods to get comparison flags and surface
' figures, then write a header row (T) and a data row (D) for the property. After that they write
' a header and one row per record for each related table. Every row begins with the formatted
' report counter and a section tag (DTIMMSOG, DTSOGG, DMSOGG, DOC, ICI), so the rows of one block
' can be picked out after export. The Report3 variant uses its own counter and inserts the first
' declared owner's contributor code as the fourth column of every row.
Imports GALLAREX.AcceptCommandKey
Imports GALLAREX.Database
Imports GALLAREX.Database.Fn
Imports GALLAREX.ExtendFunction

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Imports Orm.OrmManager
Imports Orm.OrmManagerFactory
Imports Orm.OrmObject

Imports System.IO

Partial Public Class Report15BonificaBancaDatiDenunceTarsu

    ''' <summary>
    ''' Writes the report 2 block for one property. The method never flushes or closes sw, so the
    ''' caller controls the writer's lifetime. Row 0 of tblImmobiliDenunceTarsu and of
    ''' tblImmobiliDatiMetriciSister is read without a count check, so both must hold at least one
    ''' row, and tblIntestatariDenunceTarsu must not be Nothing. tblIntestatariDatiMetriciSister and
    ''' tblDocfa may be Nothing or empty, and their sections are then skipped. tblOggettiICI is
    ''' checked for Nothing only at its own section, after it has already been passed to
    ''' Elaborazione1ICIAbitazionePrincipale.
    ''' </summary>
    Public Sub Elaborazione1StampaReport2( _
        ByVal sw As StreamWriter, _
        ByVal tblImmobiliDenunceTarsu As DataTable, _
        ByVal tblIntestatariDenunceTarsu As DataTable, _
        ByVal tblImmobiliDatiMetriciSister As DataTable, _
        ByVal tblIntestatariDatiMetriciSister As DataTable, _
        ByVal tblDocfa As DataTable, _
        ByVal tblOggettiICI As DataTable, _
        ByVal tipoConfrontoIndirizzo As Integer, _
        ByVal includiConfrontoCivico As Boolean)

        ' A single buffer is reused for every row; each assignment builds the whole line and the
        ' next sw.WriteLine emits it, so a row must be fully assembled before it is written.
        Dim riga As String = String.Empty

        ' DENUNCE TARSU
        Dim catDiversa As String = Elaborazione1ImmobiliCategoriaDifferente( _
                                        tblImmobiliDenunceTarsu, _
                                        tblImmobiliDatiMetriciSister)
        ' The two comparison options are passed through unchanged; this method never interprets
        ' tipoConfrontoIndirizzo or includiConfrontoCivico, so their meaning lives entirely in the
        ' helper.
        Dim indirizzoDiverso As String = Elaborazione1ImmobiliIndirizzoDifferente( _
                                        tblImmobiliDenunceTarsu, _
                                        tblImmobiliDatiMetriciSister, _
                                        tipoConfrontoIndirizzo, _
                                        includiConfrontoCivico)
        ' Compares the declared owner list with the metric owner list; the returned string is
        ' printed as-is in the "Intestatario differente" column of the data row.
        Dim intestatarioDiverso As String = Elaborazione1ImmobiliIntestatarioDifferente( _
                                        tblIntestatariDenunceTarsu, _
                                        tblIntestatariDatiMetriciSister)
        ' Derived only from the metric table. It must be computed before the two difference calls
        ' because both take it as input, so the printed figure and both differences refer to the
        ' same reference value.
        Dim superficieArticolo As String = Elaborazione1ImmobiliSupArt15D1201(tblImmobiliDatiMetriciSister)
        ' The percentage is computed before the square-metre difference, but the data row prints
        ' the mq column first and the % column second, matching the header order.
        Dim differenzaSuperficiePerc As String = Elaborazione1ImmobiliDifferenzaSupPerc(tblImmobiliDenunceTarsu, superficieArticolo)
        ' Both differences are returned as strings and are never parsed here, so any number
        ' formatting or empty result comes from the helper unchanged.
        Dim differenzaSuperficieMq As String = Elaborazione1ImmobiliDifferenzaSupMq(tblImmobiliDenunceTarsu, superficieArticolo)

        ' ICI
        Dim abitPrincipale As String = Elaborazione1ICIAbitazionePrincipale(tblOggettiICI)

        ' Soggetto
        Dim cf As String = String.Empty
        ' cf and piva start empty, so with no declared owners the subject type still resolves and
        ' the data row prints empty fiscal-code and VAT columns instead of failing.
        Dim piva As String = String.Empty
        ' This is the only guarded read of the owner table before the sections; the table itself
        ' must not be Nothing, because Rows is read directly.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            ' Only the first declared owner feeds the property row and the subject type; the other
            ' owners appear only in the DTSOGG section below.
            cf = tblIntestatariDenunceTarsu.Rows(0).Item("CodiceFiscale").ToString()
            piva = tblIntestatariDenunceTarsu.Rows(0).Item("PartitaIVA").ToString()
        End If
        ' A trimmed length of exactly 11 on either value selects "Persona Giuridica". For example,
        ' a 16-character cf with an empty piva gives lengths 16 and 0, so "Persona Fisica". An
        ' 11-character piva gives "Persona Giuridica" even when cf has 16 characters, and both
        ' empty also gives "Persona Fisica".
        Dim tipoSoggetto As String = IIf(cf.Trim.Length = 11 Or piva.Trim.Length = 11, _
                "Persona Giuridica", _
                "Persona Fisica")

        ' intestazione report immobili
        riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & ";" & _
               "T;" & _
               "DTIMMSOG;" & _
               "Cod.Fiscale                         ;" & _
               "P.IVA                                 ;" & _
               "Sezione DM                                                                             ;" & _
               "Sezione                                                                                     ;" & _
               "Foglio                                                                                     ;" & _
               "Numero                                                                                            ;" & _
               "Subalterno                                                                                     ;" & _
               "DT Superfice dich.                                                                              ;" & _
               "DM Superfice                                                                               ;" & _
               "DM Superfice TARES                                                                         ;" & _
               "SupArt14Dl201/11 80%" & ChrW(160) & "                             ;" & _
               "Differenza in mq sull' 80%                        ;" & _
               "Differenza in % sull'80%                            ;" & _
               "DT Cat.                                                                                             ;" & _
               "DM Cat.                                                                                   ;" & _
               "Cat.Diversa                                          ;" & _
               "DT Indirizzo                                                                                                                                                 ;" & _
               "DM Indirizzo                                                                                        ;" & _
               "Intestatario differente                                 ;" & _
               "Indirizzo differente                                 ;" & _
               "Abitazione principale                                    ;" & _
               "Docfa                                                                             ;" & _
               "Tipo soggetto                             ;" & _
               "Descrizione Attivita;"
        ' The header row repeats the counter and tag, so every block carries its own column
        ' titles. Labels are padded with trailing spaces, and the SupArt label contains a
        ' non-breaking space (ChrW(160)), so any consumer matching headers by text must trim and
        ' allow for that character.
        sw.WriteLine(riga)

        ' stampa del dato dell'immobile
        riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & ";" & _
               "D;" & _
               "DTIMMSOG;" & _
               Fn.FormattaValoreCsv(cf) & ";" & _
               Fn.FormattaValoreCsv(piva) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("SezUrb").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SezioneCatastale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("FoglioCatastale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("NumeroMappaleCatastale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SubalternoCatastale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SuperficieDichiarata").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("Superficie").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("SuperficieTotale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(superficieArticolo) & ";" & _
               Fn.FormattaValoreCsv(differenzaSuperficieMq) & ";" & _
               Fn.FormattaValoreCsv(differenzaSuperficiePerc) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("CodiceCategoriaCatastale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("Categoria").ToString()) & ";" & _
               Fn.FormattaValoreCsv(catDiversa) & ";" & _
               Fn.FormattaValoreCsv( _
                    tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneVia").ToString() & " " & _
                    tblImmobiliDenunceTarsu.Rows(0).Item("NumeroCivico").ToString() _
               ) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("IndirizzoFabbricato").ToString()) & ";" & _
               Fn.FormattaValoreCsv(intestatarioDiverso) & ";" & _
               Fn.FormattaValoreCsv(indirizzoDiverso) & ";" & _
               Fn.FormattaValoreCsv(abitPrincipale) & ";" & _
               IIf(Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";" & _
               Fn.FormattaValoreCsv(tipoSoggetto) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneAttivita").ToString()) & ";"
        ' The data row follows the header column for column. "Sezione DM", the metric surfaces,
        ' the metric category and the metric address come from the metric table's row 0. The other
        ' cadastral fields, the declared surface, category and activity come from the declaration
        ' row 0. The declared street and house number are joined into one column with a single
        ' space. The Docfa column is a literal S or N written without FormattaValoreCsv, and its
        ' test is the same one that later decides whether the DOC section is printed, so S always
        ' comes with DOC rows.
        sw.WriteLine(riga)

        ' intestazione soggetti
        riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & ";" & _
               "T;" & _
               "DTSOGG;" & _
               "Cod.Contribuente;" & _
               "PartitaIVA;" & _
               "CodiceFiscale;" & _
               "Cognome;" & _
               "Nome;" & _
               "RagioneSociale;" & _
               "Via;" & _
               "Civico"
        ' Unlike the later sections, this header is written even when there are no declared
        ' owners, in which case it is followed by no D rows.
        sw.WriteLine(riga)
        ' stampa del dato degli intestatari
        For i As Integer = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            ' One row per declared owner, in table order: column four is the contributor code,
            ' five the VAT number, six the fiscal code. This is the reverse of the property row,
            ' where Cod.Fiscale precedes P.IVA.
            riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & ";" & _
                   "D;" & _
                   "DTSOGG;" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceContribuente").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("PartitaIVA").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceFiscale").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Cognome").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Nome").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("RagioneSociale").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("DescrizioneVia").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("NumeroCivico").ToString())
            ' These owner rows end without a trailing semicolon, matching their header; most other
            ' sections end each row with one.
            sw.WriteLine(riga)
        Next

        ' AndAlso stops at the Nothing test, so Rows is never read on a missing table; when the
        ' table is absent or empty, neither header nor rows are written.
        If Not tblIntestatariDatiMetriciSister Is Nothing AndAlso tblIntestatariDatiMetriciSister.Rows.Count > 0 Then
            ' intestazione soggetti
            riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & ";" & _
                   "T;" & _
                   "DMSOGG;" & _
                   ";" & _
                   ";" & _
                   "Cod.Fiscale/P.IVA                                                                     ;" & _
                   "Cognome/Denominazione                                                                            ;" & _
                   "Nome                                                                                    ;" & _
                   "Sesso                                                                                    ;" & _
                   "DataNascita                                                                                    ;" & _
                   "Comune                                                                                    ;" & _
                   "Provincia                                                                                   ;"
            ' The two empty columns after the tag put CF in column six, the same column
            ' CodiceFiscale takes in DTSOGG rows (counter, T/D, tag, code, VAT, fiscal code).
            ' Denominazione and Nome also line up under Cognome and Nome, so both owner lists can
            ' be read in the same columns.
            sw.WriteLine(riga)
            ' stampa del dato degli intestatari
            For i As Integer = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1
                ' DataNascita is printed through ToString, so if the column holds a DateTime its
                ' text follows the current culture's date format rather than a fixed one.
                riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & ";" & _
                       "D;" & _
                       "DMSOGG;" & _
                       ";" & _
                       ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("CF").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("Denominazione").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("Nome").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("Sesso").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("DataNascita").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("comune").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("provincia").ToString()) & ";"
                ' One D row is written per metric owner, in table order, after the single DMSOGG
                ' header.
                sw.WriteLine(riga)
            Next
        End If

        ' se esiste il riferimento docfa collegato all'immobile stampa anche quella riga
        If Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0 Then
            ' The header's tag is "DOC" followed by spaces while data rows use plain "DOC"; a
            ' consumer keying rows on the tag column must trim it to group header and data
            ' together.
            riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & ";" & _
                   "T;" & _
                   "DOC    ;" & _
                   "Periodo Riferimento                                                            ;" & _
                   "Prot.DOCFA                                                                   ;" & _
                   "Cod.Fiscale/P.IVA                                                 ;" & _
                   "Denominazione                                                             ;" & _
                   "Indirizzo                                                                     ;" & _
                   "Tipo Variazione                                                       ;" & _
                   "Categoria                                                                      ;" & _
                   "Superfice"
            ' The header ends without a trailing semicolon, while each DOC data row below ends
            ' with one.
            sw.WriteLine(riga)

            ' One row per DOCFA record linked to the property; this section is reached only when
            ' the Docfa flag column above printed S.
            For i As Integer = 0 To tblDocfa.Rows.Count - 1
                ' IndirizzoIncrocio is printed under the "Indirizzo" label and SuperficieCatastale
                ' under "Superfice"; the row carries no cadastral keys of its own, so it is tied
                ' to the property only by its position in the block.
                riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & ";" & _
                    "D;" & _
                    "DOC;" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("PeriodoRiferimento").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("ProtocolloDOCFA").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("CFPIVA").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("Denominazione").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("IndirizzoIncrocio").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("DescrizioneVariazione").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("Categoria").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("SuperficieCatastale").ToString()) & ";"
                ' Each DOCFA row is written as soon as it is built, so records appear in the
                ' table's own order.
                sw.WriteLine(riga)
            Next
        End If

        ' The ICI section is written only when tblOggettiICI exists and has rows; as with the DOC
        ' section, the header tag "ICI" is padded with spaces while data rows are not.
        If Not tblOggettiICI Is Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then
            ' Sixteen titles follow the tag, one for each detail field printed in the data rows
            ' below, in the same order.
            riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & ";" & _
                   "T;" & _
                   "ICI     ;" & _
                   "AnnoDich.                                                                      ;" & _
                   "Num.Dich.                                                                         ;" & _
                   "CodiceFiscale                                                               ;" & _
                   "PartitaIVA                                                               ;" & _
                   "Cognome                                                              ;" & _
                   "Nome                                                                ;" & _
                   "RagioneSociale                                                               ;" & _
                   "CodiceOggetto                                                               ;" & _
                   "Abit.Princ.                                                                        ;" & _
                   "Sezione                                                                        ;" & _
                   "Foglio                                                                        ;" & _
                   "Numero                                                                ;" & _
                   "Subalterno                                                               ;" & _
                   "Indirizzo                                                                      ;" & _
                   "Civico;"
            ' The header is written once, before the per-object lookups, so it appears even if a
            ' lookup later throws partway through the loop.
            sw.WriteLine(riga)
            ' Each ICI object row supplies only the lookup key; none of its own values are printed
            ' directly.
            For i As Integer = 0 To tblOggettiICI.Rows.Count - 1
                ' One detail lookup runs per ICI object, keyed by declaration year, declaration
                ' number and object code passed as strings, so the number of lookups equals the
                ' number of rows in tblOggettiICI.
                Dim tblOggettiICIDettaglio As DataTable = Elaborazione1OggettiICIDettaglio( _
                                                                tblOggettiICI.Rows(i).Item("AnnoDichiarazione").ToString(), _
                                                                tblOggettiICI.Rows(i).Item("NumeroDichiarazione").ToString(), _
                                                                tblOggettiICI.Rows(i).Item("CodiceOggetto").ToString())
                ' Only row 0 of the detail result is printed, so each lookup must return at least
                ' one row; any further rows for the same key are ignored.
                riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & ";" & _
                       "D;" & _
                       "ICI;" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("AnnoDichiarazione").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("NumeroDichiarazione").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("CodiceFiscale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("PartitaIVA").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Cognome").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Nome").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("RagioneSociale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("CodiceOggetto").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("AbitazionePrincipale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("SezioneCatastale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("FoglioCatastale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Mappale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Subalterno").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("DenominazioneVia").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("NumeroCivico").ToString()) & ";"
                ' One D row per ICI object is written, in the order of tblOggettiICI.
                sw.WriteLine(riga)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes the report 3 block for one property with the same sections, order and preconditions
    ''' as Elaborazione1StampaReport2. The leading value comes from
    ''' Elaborazione1NumeroVerificheReport3, and the first declared owner's contributor code is
    ''' inserted as column four of every row, headers included, which shifts every following column
    ''' one place right.
    ''' </summary>
    Public Sub Elaborazione1StampaReport3( _
        ByVal sw As StreamWriter, _
        ByVal tblImmobiliDenunceTarsu As DataTable, _
        ByVal tblIntestatariDenunceTarsu As DataTable, _
        ByVal tblImmobiliDatiMetriciSister As DataTable, _
        ByVal tblIntestatariDatiMetriciSister As DataTable, _
        ByVal tblDocfa As DataTable, _
        ByVal tblOggettiICI As DataTable, _
        ByVal tipoConfrontoIndirizzo As Integer, _
        ByVal includiConfrontoCivico As Boolean)

        ' The buffer is reused for every row, as in report 2.
        Dim riga As String = String.Empty

        ' DENUNCE TARSU
        Dim catDiversa As String = Elaborazione1ImmobiliCategoriaDifferente( _
                                            tblImmobiliDenunceTarsu, _
                                            tblImmobiliDatiMetriciSister)
        ' The comparison options are again passed through untouched.
        Dim indirizzoDiverso As String = Elaborazione1ImmobiliIndirizzoDifferente( _
                                            tblImmobiliDenunceTarsu, _
                                            tblImmobiliDatiMetriciSister, _
                                            tipoConfrontoIndirizzo, _
                                            includiConfrontoCivico)
        ' The result fills the "Intestatario differente" column of the data row.
        Dim intestatarioDiverso As String = Elaborazione1ImmobiliIntestatarioDifferente( _
                                            tblIntestatariDenunceTarsu, _
                                            tblIntestatariDatiMetriciSister)
        ' Must precede the two difference calls, which both compare against this figure.
        Dim superficieArticolo As String = Elaborazione1ImmobiliSupArt15D1201(tblImmobiliDatiMetriciSister)
        Dim differenzaSuperficiePerc As String = Elaborazione1ImmobiliDifferenzaSupPerc(tblImmobiliDenunceTarsu, superficieArticolo)
        ' As in report 2, the mq column is printed before the % column despite the computation
        ' order.
        Dim differenzaSuperficieMq As String = Elaborazione1ImmobiliDifferenzaSupMq(tblImmobiliDenunceTarsu, superficieArticolo)

        ' ICI
        Dim abitPrincipale As String = Elaborazione1ICIAbitazionePrincipale(tblOggettiICI)

        ' Soggetto
        Dim codContribuente As String = String.Empty
        ' All three subject values stay empty when there are no declared owners, and
        ' codContribuente is then written as an empty fourth column on every row.
        Dim cf As String = String.Empty
        Dim piva As String = String.Empty
        ' The owner table must not be Nothing here either, because its Rows collection is read
        ' directly.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            cf = tblIntestatariDenunceTarsu.Rows(0).Item("CodiceFiscale").ToString()
            piva = tblIntestatariDenunceTarsu.Rows(0).Item("PartitaIVA").ToString()
        End If
        ' Same rule as report 2: either trimmed value of exactly 11 characters gives "Persona
        ' Giuridica", otherwise "Persona Fisica".
        Dim tipoSoggetto As String = IIf(cf.Trim.Length = 11 Or piva.Trim.Length = 11, _
                "Persona Giuridica", _
                "Persona Fisica")
        ' Like cf and piva above, this read is guarded by a count check. The first row's
        ' contributor code labels every row of the block, and stays empty when there are no
        ' owners.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            codContribuente = tblIntestatariDenunceTarsu.Rows(0).Item("CodiceContribuente").ToString()
        End If
        ' intestazione report immobili
        riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & ";" & _
               "T;" & _
               "DTIMMSOG;" & _
               Fn.FormattaValoreCsv(codContribuente) & ";" & _
               "Cod.Fiscale                         ;" & _
               "P.IVA                                 ;" & _
               "Sezione DM                                                                             ;" & _
               "Sezione                                                                                     ;" & _
               "Foglio                                                                                     ;" & _
               "Numero                                                                                            ;" & _
               "Subalterno                                                                                     ;" & _
               "DT Superfice dich.                                                                              ;" & _
               "DM Superfice                                                                               ;" & _
               "DM Superfice TARES                                                                               ;" & _
               "SupArt14Dl201/11" & ChrW(160) & " 80%" & ChrW(160) & "                            ;" & _
               "Differenza in mq sull' 80%                        ;" & _
               "Differenza in % sull'80%                            ;" & _
               "DT Cat.                                                                                             ;" & _
               "DM Cat.                                                                                   ;" & _
               "Cat.Diversa                                          ;" & _
               "DT Indirizzo                                                                                                                                                 ;" & _
               "DM Indirizzo                                                                                        ;" & _
               "Intestatario differente                                 ;" & _
               "Indirizzo differente                                 ;" & _
               "Abitazione principale                                    ;" & _
               "Docfa                                                                             ;" & _
               "Tipo soggetto                             ;" & _
               "Descrizione Attivita;"

        ' In header rows, column four holds the actual contributor code rather than a title, so
        ' header and data rows of a block share it. This SupArt label has non-breaking spaces on
        ' both sides of "80%", which differs from the report 2 label.
        sw.WriteLine(riga)

        ' stampa del dato dell'immobile
        riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & ";" & _
               "D;" & _
               "DTIMMSOG;" & _
               Fn.FormattaValoreCsv(codContribuente) & ";" & _
               Fn.FormattaValoreCsv(cf) & ";" & _
               Fn.FormattaValoreCsv(piva) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("SezUrb").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SezioneCatastale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("FoglioCatastale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("NumeroMappaleCatastale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SubalternoCatastale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SuperficieDichiarata").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("Superficie").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("SuperficieTotale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(superficieArticolo) & ";" & _
               Fn.FormattaValoreCsv(differenzaSuperficieMq) & ";" & _
               Fn.FormattaValoreCsv(differenzaSuperficiePerc) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("CodiceCategoriaCatastale").ToString()) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("Categoria").ToString()) & ";" & _
               Fn.FormattaValoreCsv(catDiversa) & ";" & _
               Fn.FormattaValoreCsv( _
                    tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneVia").ToString() & " " & _
                    tblImmobiliDenunceTarsu.Rows(0).Item("NumeroCivico").ToString() _
               ) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("IndirizzoFabbricato").ToString()) & ";" & _
               Fn.FormattaValoreCsv(intestatarioDiverso) & ";" & _
               Fn.FormattaValoreCsv(indirizzoDiverso) & ";" & _
               Fn.FormattaValoreCsv(abitPrincipale) & ";" & _
               IIf(Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";" & _
               Fn.FormattaValoreCsv(tipoSoggetto) & ";" & _
               Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneAttivita").ToString()) & ";"
        ' Apart from the extra code column, this data row is built field by field the same way as
        ' report 2, including the S/N Docfa flag tied to the DOC section's condition.
        sw.WriteLine(riga)

        ' intestazione soggetti
        riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & ";" & _
               "T;" & _
               "DTSOGG;" & _
               Fn.FormattaValoreCsv(codContribuente) & ";" & _
               "Cod.Contribuente;" & _
               "PartitaIVA;" & _
               "CodiceFiscale;" & _
               "Cognome;" & _
               "Nome;" & _
               "RagioneSociale;" & _
               "Via;" & _
               "Civico"
        ' Written even with no declared owners, in which case it is the only DTSOGG row and its
        ' code column is empty.
        sw.WriteLine(riga)
        ' stampa del dato degli intestatari
        For i As Integer = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            ' Column four is always the first owner's code and column five this row's own code, so
            ' on the first owner's row the two columns hold the same value.
            riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & ";" & _
                   "D;" & _
                   "DTSOGG;" & _
                   Fn.FormattaValoreCsv(codContribuente) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceContribuente").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("PartitaIVA").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceFiscale").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Cognome").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Nome").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("RagioneSociale").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("DescrizioneVia").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("NumeroCivico").ToString())
            ' Like report 2, these owner rows end without a trailing semicolon.
            sw.WriteLine(riga)
        Next

        ' Skipped entirely when the metric owner table is Nothing or empty.
        If Not tblIntestatariDatiMetriciSister Is Nothing AndAlso tblIntestatariDatiMetriciSister.Rows.Count > 0 Then
            ' intestazione soggetti
            riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & ";" & _
                   "T;" & _
                   "DMSOGG;" & _
                   Fn.FormattaValoreCsv(codContribuente) & ";" & _
                   ";" & _
                   ";" & _
                   "Cod.Fiscale/P.IVA                                                                     ;" & _
                   "Cognome/Denominazione                                                                            ;" & _
                   "Nome                                                                                    ;" & _
                   "Sesso                                                                                    ;" & _
                   "DataNascita                                                                                    ;" & _
                   "Comune                                                                                    ;" & _
                   "Provincia                                                                                    ;"
            ' With the code column inserted, the two empty columns put CF in column seven, which
            ' is still where CodiceFiscale sits in the DTSOGG rows (counter, T/D, tag, code,
            ' contributor code, VAT, fiscal code).
            sw.WriteLine(riga)
            ' stampa del dato degli intestatari
            For i As Integer = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1
                ' The metric owner fields are the same as in report 2; only the contributor code
                ' column is added.
                riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & ";" & _
                       "D;" & _
                       "DMSOGG;" & _
                       Fn.FormattaValoreCsv(codContribuente) & ";" & _
                       ";" & _
                       ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("CF").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("Denominazione").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("Nome").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("Sesso").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("DataNascita").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("comune").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("provincia").ToString()) & ";"
                ' One row per metric owner, in table order.
                sw.WriteLine(riga)
            Next
        End If

        ' se esiste il riferimento docfa collegato all'immobile stampa anche quella riga
        If Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0 Then
            ' The padded "DOC" tag is kept in the header only; the code column follows it, as in
            ' every other row.
            riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & ";" & _
                   "T;" & _
                   "DOC    ;" & _
                   Fn.FormattaValoreCsv(codContribuente) & ";" & _
                   "Periodo Riferimento                                                            ;" & _
                   "Prot.DOCFA                                                                   ;" & _
                   "Cod.Fiscale/P.IVA                                                 ;" & _
                   "Denominazione                                                             ;" & _
                   "Indirizzo                                                                     ;" & _
                   "Tipo Variazione                                                       ;" & _
                   "Categoria                                                                      ;" & _
                   "Superfice"
            ' The header has no trailing semicolon, while the DOC data rows do.
            sw.WriteLine(riga)

            ' Reached only when the Docfa column above printed S.
            For i As Integer = 0 To tblDocfa.Rows.Count - 1
                ' The contributor code sits before the DOCFA fields, so PeriodoRiferimento moves
                ' to column five.
                riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & ";" & _
                    "D;" & _
                    "DOC;" & _
                    Fn.FormattaValoreCsv(codContribuente) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("PeriodoRiferimento").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("ProtocolloDOCFA").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("CFPIVA").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("Denominazione").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("IndirizzoIncrocio").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("DescrizioneVariazione").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("Categoria").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(i).Item("SuperficieCatastale").ToString()) & ";"
                ' Rows are written in the DOCFA table's own order.
                sw.WriteLine(riga)
            Next
        End If

        ' Same guard as in report 2; the detail lookups below run only when there are ICI objects.
        If Not tblOggettiICI Is Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then
            ' Header tag padded with spaces; data rows use plain "ICI".
            riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & ";" & _
                   "T;" & _
                   "ICI     ;" & _
                   Fn.FormattaValoreCsv(codContribuente) & ";" & _
                   "AnnoDich.                                                                      ;" & _
                   "Num.Dich.                                                                         ;" & _
                   "CodiceFiscale                                                               ;" & _
                   "PartitaIVA                                                               ;" & _
                   "Cognome                                                              ;" & _
                   "Nome                                                                ;" & _
                   "RagioneSociale                                                               ;" & _
                   "CodiceOggetto                                                               ;" & _
                   "Abit.Princ.                                                                        ;" & _
                   "Sezione                                                                        ;" & _
                   "Foglio                                                                        ;" & _
                   "Numero                                                                ;" & _
                   "Subalterno                                                               ;" & _
                   "Indirizzo                                                                      ;" & _
                   "Civico;"
            ' The header is written before any lookup runs.
            sw.WriteLine(riga)
            For i As Integer = 0 To tblOggettiICI.Rows.Count - 1
                ' One detail lookup per ICI object row, using the same three-part key as report 2.
                Dim tblOggettiICIDettaglio As DataTable = Elaborazione1OggettiICIDettaglio( _
                                                                tblOggettiICI.Rows(i).Item("AnnoDichiarazione").ToString(), _
                                                                tblOggettiICI.Rows(i).Item("NumeroDichiarazione").ToString(), _
                                                                tblOggettiICI.Rows(i).Item("CodiceOggetto").ToString())
                ' All printed values come from row 0 of the detail result, so the lookup must
                ' return at least one row for every key.
                riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & ";" & _
                       "D;" & _
                       "ICI;" & _
                       Fn.FormattaValoreCsv(codContribuente) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("AnnoDichiarazione").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("NumeroDichiarazione").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("CodiceFiscale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("PartitaIVA").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Cognome").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Nome").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("RagioneSociale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("CodiceOggetto").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("AbitazionePrincipale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("SezioneCatastale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("FoglioCatastale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Mappale").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("Subalterno").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("DenominazioneVia").ToString()) & ";" & _
                       Fn.FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0).Item("NumeroCivico").ToString()) & ";"
                ' One D row per ICI object closes the block; nothing further is written for this
                ' property.
                sw.WriteLine(riga)
            Next
        End If
    End Sub

End Class
