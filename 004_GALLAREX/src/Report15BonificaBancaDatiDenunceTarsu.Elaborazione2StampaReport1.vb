' Writes one verification block per property into a semicolon-separated report, comparing the
' TARSU declaration of a property with its metric data, its SISTER cadastral record and its ICI
' declarations. Elaborazione2StampaReport1 drives the flow: it loads the metric-data unit and
' holders, works out the comparison flags with helper methods, optionally queries the cadastre,
' then writes pairs of T (header) and D (data) lines tagged DTIMMSOG, DTSOGG, DMSOGG, CATIMM, CATS
' and ICI. Every line starts with Elaborazione2NumeroVerificheReport1, so all lines of one block
' share that key. Elaborazione2ICIAbitazionePrincipale supplies the main-residence flag, and
' Elaborazione2DocfaRicercaIntestatario queries Docfa filings by holder tax code on its own.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.Common
Imports Comuni
Imports Anagrafe
Imports GIS

Partial Public Class Report15BonificaBancaDatiDenunceTarsu

#Region "Modalità di ricerca"

#End Region

#Region "Elaborazione 2"

    ''' <summary>
    ''' Returns the main-residence flag for the report, but only when exactly one ICI object was
    ''' found. A single row gives "S" when it was matched by identifier, "S - VERIFICARE" when it
    ''' was matched by tax code or VAT number, and "N" otherwise. For example, one row with
    ''' TipoRicerca = ICI_TIPO_RicercaCFPIVA and AbitazionePrincipale " s" is trimmed and
    ''' upper-cased to "S", so the result is "S - VERIFICARE".
    ''' </summary>
    Public Function Elaborazione2ICIAbitazionePrincipale(tblOggettiICI As DataTable) As String
        ' A missing or empty table gives an empty flag rather than "N", so the report column stays
        ' blank when there is no ICI data at all.
        If tblOggettiICI Is Nothing OrElse tblOggettiICI.Rows.Count = 0 Then
            Return ""
        ElseIf tblOggettiICI.Rows.Count = 1 Then
            ' The AbitazionePrincipale test is repeated in each branch, so a row flagged "S" with
            ' any TipoRicerca other than the two constants falls through to "N".
            If tblOggettiICI.Rows(0)("TipoRicerca").ToString = ICI_TIPO_RicercaIdent And
                    tblOggettiICI.Rows(0)("AbitazionePrincipale").ToString.Trim.ToUpper = "S" Then
                Return "S"
            ElseIf tblOggettiICI.Rows(0)("TipoRicerca").ToString = ICI_TIPO_RicercaCFPIVA And
                    tblOggettiICI.Rows(0)("AbitazionePrincipale").ToString.Trim.ToUpper = "S" Then
                Return "S - VERIFICARE"
            Else
                ' This branch is also reached when the residence flag is empty or anything other
                ' than "S" after trimming.
                Return "N"
            End If
        Else
            ' Two or more ICI objects make the answer ambiguous, so the flag is left blank even if
            ' every row says "S".
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Writes the complete block for one property to sw. Row 0 of tblUiuImmobiliDatiMetriciSister,
    ''' row 0 of tblImmobiliDenunceTarsu and row 0 of the metric table looked up below are read
    ''' without a row-count check, so each must hold at least one row. tblIntestatariDenunceTarsu
    ''' and tblOggettiICI may be empty. Setting NonLeggereCatasto to True skips every SISTER
    ''' cadastre lookup, and the Catasto column then reads "N".
    ''' </summary>
    Public Sub Elaborazione2StampaReport1(sw As StreamWriter,
                                          tblImmobiliDenunceTarsu As DataTable,
                                          tblIntestatariDenunceTarsu As DataTable,
                                          tblUiuImmobiliDatiMetriciSister As DataTable,
                                          fIDCatastoSister As String,
                                          tblOggettiICI As DataTable,
                                          tipoConfrontoIndirizzo As Integer,
                                          includiConfrontoCivico As Boolean,
                                          Optional NonLeggereCatasto As Boolean = False)

        'Seleziona gli immobili da Docfa SISTER
        Dim tblUiuImmobiliDatiMetriciTarsu As DataTable = Elaborazione2OttieniImmobileDatiMetriciTarsu(tblUiuImmobiliDatiMetriciSister.Rows(0)("Uiu_Id").ToString)
        ' Both the unit lookup above and this holder lookup are keyed by the Uiu_Id of the first
        ' SISTER metric row. The section, sheet, number and sub columns read later all come from
        ' row 0 of the unit result.
        Dim tblUiuIntestatariDatiMetriciTarsu As DataTable = Elaborazione2OttieniIntestatarioDatiMetriciTarsu(tblUiuImmobiliDatiMetriciSister.Rows(0)("Uiu_Id").ToString)
        ' All comparison values are worked out before anything is written, because they fill
        ' columns of the single DTIMMSOG data line.
        Dim IndirizzoDifferente As String = Elaborazione2ImmobiliIndirizzoDifferente(tblImmobiliDenunceTarsu, tblUiuImmobiliDatiMetriciTarsu, tipoConfrontoIndirizzo, includiConfrontoCivico)
        Dim IntestatarioDifferente As String = Elaborazione2ImmobiliIntestatarioDifferente(tblIntestatariDenunceTarsu, tblUiuIntestatariDatiMetriciTarsu)
        ' Sup15 is derived from the metric unit row only; the two differences that follow compare
        ' it with the surface declared in the first TARSU row.
        Dim Sup15 As String = Elaborazione2ImmobiliSupArt15D1201(tblUiuImmobiliDatiMetriciTarsu)
        Dim DifferenzaSup15Perc As String = Elaborazione2ImmobiliDifferenzaSupPerc(tblImmobiliDenunceTarsu, Sup15)
        Dim DifferenzaSup15Mq As String = Elaborazione2ImmobiliDifferenzaSupMq(tblImmobiliDenunceTarsu, Sup15)

        ' This is blank whenever tblOggettiICI has zero rows or more than one.
        Dim AbitazionePrincipale = Elaborazione2ICIAbitazionePrincipale(tblOggettiICI)

        'Seleziona dati catastali da SISTER
        Dim tblDocfaImmobiliSister As DataTable = Nothing
        Dim tblDocfaIntestatariSister As DataTable
        ' tblDocfaImmobiliSister stays Nothing when the cadastre is not read. The Catasto column
        ' and the CATIMM/CATS guard below both test for Nothing for that reason.
        If NonLeggereCatasto = False Then

            'Seleziona gli immobili da Catasto SISTER
            tblDocfaImmobiliSister = Elaborazione1OttieniImmobiliCatastoSISTER(fIDCatastoSister,
                                                                               tblUiuImmobiliDatiMetriciTarsu.Rows(0)("SezUrb").ToString,
                                                                               tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Foglio").ToString,
                                                                               tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Numero").ToString,
                                                                               tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Sub").ToString, True)

            ' If the lookup with a final argument of True finds nothing, the same identifiers are
            ' tried again with False. Whichever result is kept decides the Catasto flag and how
            ' many CATIMM blocks are written.
            If tblDocfaImmobiliSister.Rows.Count = 0 Then
                tblDocfaImmobiliSister = Elaborazione1OttieniImmobiliCatastoSISTER(fIDCatastoSister,
                                                                                   tblUiuImmobiliDatiMetriciTarsu.Rows(0)("SezUrb").ToString,
                                                                                   tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Foglio").ToString,
                                                                                   tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Numero").ToString,
                                                                                   tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Sub").ToString, False)
            End If

            'Seleziona i dati catastali
            If tblDocfaImmobiliSister.Rows.Count > 0 Then

                'Seleziona gli intestatari dell'immobile
                tblDocfaIntestatariSister = Elaborazione1OttieniIntestatariCatastoSISTER(tblDocfaImmobiliSister.Rows(0)("fIDImport").ToString,
                                                                                         tblDocfaImmobiliSister.Rows(0)("IdentificativoImmobile").ToString)

            Else
                'block intenzionalmente vuoto solo per chiarezza
            End If
        End If

        'Prima Riga legenda Immobile
        Dim CF As String = ""
        ' CF and PIVA come from the first TARSU holder only and stay empty strings when the
        ' declaration has no holders.
        Dim PIVA As String = ""
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            CF = tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString
            PIVA = tblIntestatariDenunceTarsu.Rows(0)("PartitaIVA").ToString
        End If
        ' Header line of the DTIMMSOG section. Its column order must match the data line built
        ' below field for field. The fourth column is the number of metric-data holders, which
        ' every later line in the block repeats. ChrW(160) inserts non-breaking spaces around
        ' "80%" in that label.
        Dim stringa As String = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "T" & ";" & "DTIMMSOG" & ";" & "N°Int.Dat.Metrici" & ";" & "Cod.Fiscale                         " & ";" & "P.IVA                                 " & ";" & "DT Sezione                                                                                  " & ";" &
                                "DT Foglio                                                                                  " & ";" & "DT Numero                                                                                         " & ";" & "DT Subalterno                                                                                  " & ";" & "DM Sezione                                                         " & ";" & "DM Foglio                                                          " & ";" &
                                "DM Numero                                                          " & ";" & "DM Subalterno                                                   " & ";" & "DT Superfice dich.                                                                             " & ";" & "DM Superfice                                                            " & ";" & "DM Superfice TARES                                                           " & ";" &
                                "SupArt14Dl201/11" & ChrW(160) & " 80%" & ChrW(160) & "                            " & ";" & "Differenza in mq sull' 80%                        " & ";" & "Differenza in % sull'80%                            " & ";" & "DT Cat.                                                                                             " & ";" & "DM Cat.                                                              " & ";" &
                                "DT Indirizzo                                                                                                                                                 " & ";" & "DM Indirizzo                                                                     " & ";" & "Intestatario differente                                 " & ";" & "Indirizzo differente                                 " & ";" & "Abitazione principale                                    " & ";" & "Catasto" & ";"
        sw.WriteLine(stringa)


        ' Data line matching the header: DT columns come from the first TARSU declaration row and
        ' DM columns from the first metric unit row. The DT address joins DescrizioneVia and
        ' NumeroCivico with a space, so "VIA ROMA" and "12" become "VIA ROMA 12" before
        ' formatting. The final Catasto column is "S" only when cadastral rows were found, and it
        ' is appended without Fn.FormattaValoreCsv.
        stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "D" & ";" & "DTIMMSOG" & ";" & Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" &
                            Fn.FormattaValoreCsv(CF) & ";" &
                            Fn.FormattaValoreCsv(PIVA) & ";" &
                            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SezioneCatastale").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("FoglioCatastale").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("NumeroMappaleCatastale").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SubalternoCatastale").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblUiuImmobiliDatiMetriciTarsu.Rows(0)("SezUrb").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Foglio").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Numero").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Sub").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Superficie").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblUiuImmobiliDatiMetriciTarsu.Rows(0)("SuperficieTotale").ToString) & ";" &
                            Fn.FormattaValoreCsv(Sup15) & ";" &
                            Fn.FormattaValoreCsv(DifferenzaSup15Mq) & ";" &
                            Fn.FormattaValoreCsv(DifferenzaSup15Perc) & ";" &
                            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("CodiceCategoriaCatastale").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblUiuImmobiliDatiMetriciTarsu.Rows(0)("Categoria").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("DescrizioneVia").ToString & " " & tblImmobiliDenunceTarsu.Rows(0)("NumeroCivico").ToString) & ";" &
                            Fn.FormattaValoreCsv(tblUiuImmobiliDatiMetriciTarsu.Rows(0)("IndirizzoFabbricato").ToString) & ";" &
                            Fn.FormattaValoreCsv(IntestatarioDifferente) & ";" &
                            Fn.FormattaValoreCsv(IndirizzoDifferente) & ";" &
                            Fn.FormattaValoreCsv(AbitazionePrincipale) & ";" &
                            IIf(tblDocfaImmobiliSister IsNot Nothing AndAlso tblDocfaImmobiliSister.Rows.Count > 0, "S", "N") & ";"

        sw.WriteLine(stringa)


        'Intestatari dell'immobile (Tarsu)
        stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "T" & ";" & "DTSOGG" & ";" & Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" & "Cod.Contribuente;PartitaIVA;CodiceFiscale;Cognome;Nome;RagioneSociale;Via;Civico"
        ' The DTSOGG header is written even when there are no TARSU holders. Its fourth column
        ' holds the metric-holder count, not the TARSU one: with 3 metric holders and 2 TARSU
        ' holders, every DTSOGG line carries "3".
        sw.WriteLine(stringa)

        ' Writes one data line per TARSU holder, in table order. Unlike the other data lines, it
        ' has no trailing semicolon.
        For row As Integer = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "D" & ";" & "DTSOGG" & ";" & Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" &
                               Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(row)("CodiceContribuente").ToString) & ";" &
                               Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(row)("PartitaIVA").ToString) & ";" &
                               Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(row)("CodiceFiscale").ToString) & ";" &
                               Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(row)("Cognome").ToString) & ";" &
                               Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(row)("Nome").ToString) & ";" &
                               Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(row)("RagioneSociale").ToString) & ";" &
                               Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(row)("DescrizioneVia").ToString) & ";" &
                               Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(row)("NumeroCivico").ToString)
            sw.WriteLine(stringa)
        Next

        'Intestatari dell'immobile Metrici Tarsu
        stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "T" & ";" & "DMSOGG" & ";" & Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" & ";" & ";Cod.Fiscale/P.IVA                                                     ;Cognome/Denominazione                                                              ;Nome                                                                     ;Sesso                                                                     ;DataNascita                                                                    ;Comune                                                                      ;Provincia                                                                     ;"
        ' The two empty fields after the count push Cod.Fiscale/P.IVA into the seventh column, the
        ' same column that CodiceFiscale occupies in the DTSOGG lines, so tax codes from both
        ' sources line up.
        sw.WriteLine(stringa)

        ' Writes one line per metric-data holder. The same two empty fields keep the columns
        ' aligned with the header above.
        For row As Integer = 0 To tblUiuIntestatariDatiMetriciTarsu.Rows.Count - 1
            stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "D" & ";" & "DMSOGG" & ";" & Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" & ";" & ";" &
                              Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows(row)("CF").ToString) & ";" &
                              Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows(row)("Denominazione").ToString) & ";" &
                              Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows(row)("Nome").ToString) & ";" &
                              Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows(row)("Sesso").ToString) & ";" &
                              Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows(row)("DataNascita").ToString) & ";" &
                              Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows(row)("comune").ToString) & ";" &
                              Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows(row)("provincia").ToString) & ";"
            sw.WriteLine(stringa)
        Next

        ' The cadastral section is written only when the cadastre was read and at least one unit
        ' came back. Otherwise the block goes straight from holders to ICI.
        If NonLeggereCatasto = False AndAlso tblDocfaImmobiliSister IsNot Nothing AndAlso tblDocfaImmobiliSister.Rows.Count > 0 Then
            ' Each cadastral unit gets its own CATIMM header and data line, followed by its own
            ' CATS header and holder lines. Two units therefore produce two complete CATIMM/CATS
            ' groups.
            For row As Integer = 0 To tblDocfaImmobiliSister.Rows.Count - 1

                stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "T" & ";" & "CATIMM" & ";" & Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" &
                                   "SEZIONE                                                                                   " & ";" &
                                   "INDIRIZZO                                                                                   " & ";" &
                                   "Categoria                                                                             " & ";" &
                                   "Classe                                                                             " & ";" &
                                   "Consistenza                                                                             " & ";" &
                                   "Superficie                                                                             " & ";" &
                                   "RenditaLire                                                                             " & ";" &
                                   "RenditaEuro                                                                             " & ";" &
                                   "Annotazion" &
                                   "e" & ";" &
                                   " "
                sw.WriteLine(stringa)

                ' Values come from the current unit row, not row 0, so every unit found by the
                ' lookup is reported.
                stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "D" & ";" & "CATIMM" & ";" & Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" &
                                   Fn.FormattaValoreCsv(tblDocfaImmobiliSister.Rows(row)("SezioneUrbana").ToString) & ";" &
                                   Fn.FormattaValoreCsv(tblDocfaImmobiliSister.Rows(row)("IndirizImmobile").ToString) & ";" &
                                   Fn.FormattaValoreCsv(tblDocfaImmobiliSister.Rows(row)("Categoria").ToString) & ";" &
                                   Fn.FormattaValoreCsv(tblDocfaImmobiliSister.Rows(row)("Classe").ToString) & ";" &
                                   Fn.FormattaValoreCsv(tblDocfaImmobiliSister.Rows(row)("Consistenza").ToString) & ";" &
                                   Fn.FormattaValoreCsv(tblDocfaImmobiliSister.Rows(row)("Superficie").ToString) & ";" &
                                   Fn.FormattaValoreCsv(tblDocfaImmobiliSister.Rows(row)("RenditaLire").ToString) & ";" &
                                   Fn.FormattaValoreCsv(tblDocfaImmobiliSister.Rows(row)("RenditaEuro").ToString) & ";" &
                                   Fn.FormattaValoreCsv(tblDocfaImmobiliSister.Rows(row)("Annotazione").ToString) & ";"
                sw.WriteLine(stringa)

                'Seleziona gli intestatari dell'immobile
                Dim tblIntestatariSister As Object
                ' Holders are queried again for each unit using that unit's fIDImport and
                ' IdentificativoImmobile. The variable is declared As Object, so the Rows accesses
                ' below are resolved at run time.
                tblIntestatariSister = Elaborazione1OttieniIntestatariCatastoSISTER(tblDocfaImmobiliSister.Rows(row)("fIDImport").ToString,
                                                                                   tblDocfaImmobiliSister.Rows(row)("IdentificativoImmobile").ToString)

                ' The CATS header is written even when the unit has no holders, so an empty holder
                ' list shows as a header with no data lines.
                stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "T" & ";" & "CATS" & ";" & Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" &
                                   "DataReg.                                                                                          " & ";" &
                                   "Num.Nota                                                                                      " & ";" &
                                   "Cod.Fiscale/P.IVA                                                                                    " & ";" &
                                   "Denominazione                                                                                       " & ";" &
                                   "DataNas                                                                                      " & ";" &
                                   "Quota                                                                                      " & ";" &
                                   "Descrizione diritto                                                                                       " & ";"
                sw.WriteLine(stringa)

                ' Writes one line per cadastral holder of the current unit, with registration
                ' date, note number, code, name, birth date, share and right.
                For rowInt As Integer = 0 To tblIntestatariSister.Rows.Count - 1
                    stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "D" & ";" & "CATS" & ";" & Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" &
                                       Fn.FormattaValoreCsv(tblIntestatariSister.Rows(rowInt)("DataReg").ToString) & ";" &
                                       Fn.FormattaValoreCsv(tblIntestatariSister.Rows(rowInt)("NumNota").ToString) & ";" &
                                       Fn.FormattaValoreCsv(tblIntestatariSister.Rows(rowInt)("CodiceFiscale").ToString) & ";" &
                                       Fn.FormattaValoreCsv(tblIntestatariSister.Rows(rowInt)("Denominazione").ToString) & ";" &
                                       Fn.FormattaValoreCsv(tblIntestatariSister.Rows(rowInt)("DatNas").ToString) & ";" &
                                       Fn.FormattaValoreCsv(tblIntestatariSister.Rows(rowInt)("Quota").ToString) & ";" &
                                       Fn.FormattaValoreCsv(tblIntestatariSister.Rows(rowInt)("DescrizioneDirittto").ToString) & ";"
                    sw.WriteLine(stringa)
                Next
            Next
        End If

        ' The ICI section appears whenever there is at least one object. This differs from the
        ' residence flag, which needs exactly one.
        If tblOggettiICI IsNot Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then
            stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "T" & ";" & "ICI     " & ";" & Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" &
                                "AnnoDich.                                                                      " & ";" &
                                "Num.Dich.                                                                         " & ";" &
                                "CodiceFiscale                                                               " & ";" &
                                "PartitaIVA                                                               " & ";" &
                                "Cognome                                                              " & ";" &
                                "Nome                                                                " & ";" &
                                "RagioneSociale                                                               " & ";" &
                                "CodiceOggetto                                                               " & ";" &
                                "Abit.Princ.                                                                        " & ";" &
                                "Sezione                                                                        " & ";" &
                                "Foglio                                                                        " & ";" &
                                "Numero                                                                " & ";" &
                                "Subalterno                                                               " & ";" &
                                "Indirizzo                                                                      " & ";" &
                                "Civico" & ";"
            sw.WriteLine(stringa)
            ' Each ICI object is read again in detail by year, declaration number and object code,
            ' and only the first detail row is printed. The lookup must therefore return at least
            ' one row for every object listed.
            For row As Integer = 0 To tblOggettiICI.Rows.Count - 1
                Dim tblDettaglioOgg As DataTable = Elaborazione2OggettiICIDettaglio(tblOggettiICI.Rows(row)("AnnoDichiarazione").ToString,
                                                                                    tblOggettiICI.Rows(row)("NumeroDichiarazione").ToString,
                                                                                    tblOggettiICI.Rows(row)("CodiceOggetto").ToString)
                ' Column order follows the ICI header: declaration, holder identity, object code,
                ' residence flag, cadastral identifiers, then street and civic number.
                stringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";" & "D" & ";" & "ICI" & ";" &
                                    Fn.FormattaValoreCsv(tblUiuIntestatariDatiMetriciTarsu.Rows.Count.ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("AnnoDichiarazione").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("NumeroDichiarazione").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("CodiceFiscale").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("PartitaIVA").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("Cognome").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("Nome").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("RagioneSociale").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("CodiceOggetto").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("AbitazionePrincipale").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("SezioneCatastale").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("FoglioCatastale").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("Mappale").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("Subalterno").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("DenominazioneVia").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDettaglioOgg.Rows(0)("NumeroCivico").ToString) & ";"
                sw.WriteLine(stringa)

            Next
        End If


    End Sub

    ''' <summary>
    ''' Returns the building-change filings whose IntestatariCF matches any code in cfpiva, with
    ''' change description, category, surface and protocol. Each filing gives one row per holder
    ''' whose code is in cfpiva.
    ''' </summary>
    Public Function Elaborazione2DocfaRicercaIntestatario(cfpiva As List(Of String)) As DataTable

        ' Builds a single SQL statement by concatenation and runs it against
        ' Dichiarazioni.DBDocfa. Both filters use the same cfpiva list.
        Dim SQL As String
        ' Starts as Nothing and is handed to ExecQry; the function returns it in whatever state
        ' that call leaves it.
        Dim tblDati As DataTable = Nothing

        'SQL per quie e provenienza
        Dim cDocfaImmobile As String = "DCF_DocfaIndicizzazione"
        ' Table names are kept in variables so every column in the select list and the joins is
        ' fully qualified with the same spelling.
        Dim cDocfaVariazioni As String = "DCF_TipoVariazione"
        Dim cDocfaIntestati As String = "DCF_Intestati"

        'Costruisce le SQL
        SQL = "  SELECT DISTINCT " &
                cDocfaImmobile & ".Sezione, " &
                cDocfaImmobile & ".Foglio, " &
                cDocfaImmobile & ".Numero," &
                Dichiarazioni.DBDocfa.ValueIfNull(cDocfaImmobile & ".Denominatore", "''", False) & ", " &
                cDocfaImmobile & ".Subalterno, " &
                Dichiarazioni.DBDocfa.Concat(cDocfaImmobile & ".Indirizzo", "' '", Dichiarazioni.DBDocfa.ValueIfNull(cDocfaImmobile & ".Civico", "''", True)) & " AS IndirizzoIncrocio ," &
                cDocfaIntestati & ".CodiceFiscale AS CFPIVA," &
                cDocfaIntestati & ".Denominazione," &
                cDocfaVariazioni & ".DescrizioneVariazione, " &
                cDocfaImmobile & ".Categoria," &
                cDocfaImmobile & ".SuperficieCatastale," &
                cDocfaImmobile & ".PeriodoRiferimento," &
                cDocfaImmobile & ".ProtocolloDOCFA "

        ' In the select list, a null Denominatore becomes an empty string, and IndirizzoIncrocio
        ' joins Indirizzo, a space and Civico (empty when null). For example, "VIA ROMA" with a
        ' null Civico gives "VIA ROMA ". The parenthesis opened here closes after the first join,
        ' so the holder join applies to the combined filing and variation rows.
        SQL += " FROM ( " &
                     cDocfaImmobile

        ' A LEFT JOIN keeps filings whose TipoOperazione has no matching variation code; their
        ' DescrizioneVariazione comes back null.
        SQL += "        LEFT JOIN " & cDocfaVariazioni & "  ON " & cDocfaImmobile & ".TipoOperazione = " & cDocfaVariazioni & ".CodiceVariazione) "

        ' The holders are joined by import id; the filter below keeps those whose code is in
        ' cfpiva.
        SQL += "        LEFT JOIN " & cDocfaIntestati & "       ON " & cDocfaImmobile & ".fIDImportIDDocfa = " & cDocfaIntestati & ".fIDImportIDDocfa "

        'Filtri
        SQL += " WHERE 1=1 "
        ' WHERE 1=1 lets every filter start with AND. The match is made on the filing's
        ' IntestatariCF column and on DCF_Intestati.CodiceFiscale.
        SQL += "        AND " & PreparaFiltroCF(cfpiva, cDocfaImmobile & ".IntestatariCF", True)
        ' Because this condition sits in WHERE, a filing with no row in DCF_Intestati is not
        ' returned, and a filing with several listed holders yields one row for each.
        SQL += "        AND " & PreparaFiltroCF(cfpiva, cDocfaIntestati & ".CodiceFiscale", True)

        'Seleziona 
        Dichiarazioni.DBDocfa.ExecQry(SQL, tblDati, Nothing, Nothing)

        ' DISTINCT removes only rows that are identical in every selected column. Two holders of
        ' the same filing differ in CFPIVA and Denominazione, so both remain.
        Return tblDati
    End Function

#End Region

End Class
