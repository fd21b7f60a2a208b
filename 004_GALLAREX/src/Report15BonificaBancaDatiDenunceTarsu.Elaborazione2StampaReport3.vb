' Builds the cross-check block for one Tarsu-declared property as semicolon-separated text lines.
' It compares the declaration with DOCFA filings, SISTER cadastral holdings, successions, rental
' contracts, metric floor-area data and ICI declarations. Some source tables come in from the
' caller; the rest are fetched here through lookup methods keyed by the tax codes in cfpiva or by
' record identifiers taken from the rows already read, and each line is written straight to the
' given StreamWriter. Sections follow a fixed order: summary, owners, DOCFA, cadastre,
' successions, rentals, metric data, ICI. The summary and owners headers are always written, while
' any later section whose table is Nothing or empty is left out.
' Elaborazione2NumeroVerificheReport3 is read but never changed here, and the stream is neither
' opened, flushed nor closed here.
Imports GenPerender
Imports GeneralClass
Imports System.Data.OleDb
Imports GenPerender.ElaborazioneGenerale
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Linq
Imports System.IO

Partial Public Class Report15BonificaBancaDatiDenunceTarsu

    ''' <summary>
    ''' Writes one property's cross-check block to sw. Every line starts with the current
    ''' Elaborazione2NumeroVerificheReport3 value, then T for a header row or D for a data row, then
    ''' a section tag, then NumeroImmobiliDatiMetrici, so all rows of one check can be grouped and split by
    ''' section. Each section writes its header before its data rows.
    ''' </summary>
    Public Sub Elaborazione2StampaReport3(ByVal sw As StreamWriter, _
                            ByVal cfpiva As List(Of String), _
                            ByVal tblImmobiliDenunceTarsu As DataTable, _
                            ByVal tblIntestatariDenunceTarsu As DataTable, _
                            ByVal fIDCatastoSister As String, _
                            ByVal tblSuccessioni As DataTable, _
                            ByVal tblLocazioni As DataTable, _
                            ByVal tblOggettiICI As DataTable, _
                            ByVal tblUiuImmobiliDatiMetriciSister As DataTable, _
                            Optional ByVal NonLeggereCatasto As Boolean = False)

        ' tstr is one reusable buffer: each header or data line is built into it in full and then
        ' written with sw.WriteLine before the next line overwrites it, so no line depends on the
        ' previous value of tstr.
        Dim tstr As String

        ' dday becomes the "Catasto SISTER Num.Imm" cell of the summary row. It starts at "0" and
        ' only changes when the cadastral query runs and returns a table, so a skipped or empty
        ' query still prints 0 rather than a blank cell.
        Dim dday As String = "0"

        Dim datiICI_AbitazionePrincipale As String

        ' The main-residence text is computed from tblOggettiICI before anything is written,
        ' because it fills one cell of the summary data row; the same table is walked again at the
        ' end for the ICI section.
        datiICI_AbitazionePrincipale = Elaborazione2ICIAbitazionePrincipale(tblOggettiICI)

        Dim NumeroImmobiliDatiMetrici As String

        ' Nothing and an empty table both give a 0 count here, but only a non-empty table makes
        ' the metric-data section appear further down.
        If tblUiuImmobiliDatiMetriciSister Is Nothing Then
            NumeroImmobiliDatiMetrici = "0" & " Imm.DatiMetrici"
        Else
            ' NumeroImmobiliDatiMetrici is repeated on every line. It holds the floor-area row count, for example
            ' 12 rows gives "12 Imm.DatiMetrici" and Nothing gives "0 Imm.DatiMetrici".
            NumeroImmobiliDatiMetrici = tblUiuImmobiliDatiMetriciSister.Rows.Count.ToString & " Imm.DatiMetrici"
        End If


        ' The DOCFA lookup uses the full list of tax codes in cfpiva, not only the first owner's.
        ' Its result is used twice: as the S/N Docfa flag in the summary row and as the source of
        ' the DOC section.
        Dim tblDocfa As DataTable = Elaborazione2DocfaRicercaIntestatario(cfpiva)

        ' tblCatasto stays Nothing when the cadastral read is skipped, which makes the summary
        ' flag "N" and keeps the CATIMM and CATS sections out of the output.
        Dim tblCatasto As DataTable = Nothing

        ' Passing NonLeggereCatasto = True skips the SISTER query entirely, so that case writes no
        ' cadastral property or holder lines and reports "N" with a count of 0.
        If NonLeggereCatasto = False Then
            ' The query is scoped by fIDCatastoSister and the cfpiva tax codes; the four empty
            ' strings and False are passed as fixed arguments to the lookup.
            tblCatasto = Elaborazione2OttieniImmobiliCatastoSISTER(fIDCatastoSister, "", "", "", "", False, cfpiva)
            ' The row count is stored as text for the summary row, for example a result of 3 rows
            ' gives dday = "3" and later one CATIMM block per row.
            If Not tblCatasto Is Nothing Then dday = tblCatasto.Rows.Count.ToString
        End If

        ' Both start empty so the summary row still has its Cod.Fiscale and P.IVA cells, left
        ' blank, when the declaration has no owners.
        Dim CFContribuente As String = String.Empty
        Dim PIVAContribuente As String = String.Empty

        ' Only the first owner row feeds the summary; every owner, including this one, is listed
        ' again in the DTSOGG section below.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            CFContribuente = tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString
            PIVAContribuente = tblIntestatariDenunceTarsu.Rows(0)("PartitaIVA").ToString
        End If

        ' The summary header lists its columns as literal padded labels. Their order must match
        ' the data row built next, field for field, because the two lines are paired only by
        ' position within the DTIMMSOG section.
        tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";T;DTIMMSOG;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Cod.Fiscale                         ;P.IVA                                 ;Sezione                                                                                     ;Foglio                                                                                     ;Numero                                                                                            ;Subalterno                                                                                     ;DT Superfice                                                                                    ;DT Cat.                                                                                             ;DT Indirizzo                                                                                                                                                 ;Abitazione principale                                   ;Docfa                                                                             ;Catasto SISTER                                                                                                    ;Catasto SISTER Num.Imm                              ;Successioni                                                                                   ;Locazioni                                                                                 ;"

        sw.WriteLine(tstr)

        ' The property's own data comes only from row 0 of tblImmobiliDenunceTarsu, so the caller
        ' must pass at least one row. The address joins street and house number with a space, e.g.
        ' a street "Via Roma" with number "5" gives "Via Roma 5". The S/N cells read "S" only when
        ' the matching table exists and has rows; with a three-row cadastral result the cadastral
        ' cells read "S;3", and when the query was skipped they read "N;0".
        tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";D;DTIMMSOG;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & Fn.FormattaValoreCsv(CFContribuente) & ";" & Fn.FormattaValoreCsv(PIVAContribuente) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SezioneCatastale").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("FoglioCatastale").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("NumeroMappaleCatastale").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SubalternoCatastale").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("CodiceCategoriaCatastale").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("DescrizioneVia").ToString() & " " & tblImmobiliDenunceTarsu.Rows(0)("NumeroCivico").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(datiICI_AbitazionePrincipale) & ";" & _
                               IIf(Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & _
                         ";" & IIf(Not tblCatasto Is Nothing AndAlso tblCatasto.Rows.Count > 0, "S", "N") & ";" & _
                         Fn.FormattaValoreCsv(dday) & ";" & _
                         IIf(Not tblSuccessioni Is Nothing AndAlso tblSuccessioni.Rows.Count > 0, "S", "N") & ";" & _
                         IIf(Not tblLocazioni Is Nothing AndAlso tblLocazioni.Rows.Count > 0, "S", "N") & ";"

        sw.WriteLine(tstr)



        ' The owner header is written unconditionally, so an empty owner table still leaves a
        ' DTSOGG header with no data rows under it.
        tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
            ";T;DTSOGG;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Cod.Contribuente;PartitaIVA;CodiceFiscale;Cognome;Nome;RagioneSociale;Via;Civico"

        sw.WriteLine(tstr)
        ' One DTSOGG data line per owner row, in table order, with columns in the same order as
        ' the header just written.
        For k As Integer = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                ";D;DTSOGG;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(k)("CodiceContribuente").ToString()) & ";" & _
                Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(k)("PartitaIVA").ToString()) & ";" & _
                Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(k)("CodiceFiscale").ToString()) & ";" & _
                Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(k)("Cognome").ToString()) & ";" & _
                Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(k)("Nome").ToString()) & ";" & _
                Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(k)("RagioneSociale").ToString()) & ";" & _
                Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(k)("DescrizioneVia").ToString()) & ";" & _
                Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(k)("NumeroCivico").ToString())
            sw.WriteLine(tstr)
        Next
        ' The DOCFA section exists only when the lookup found filings; unlike the owners block, no
        ' empty header is written here.
        If Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0 Then
            tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                ";T;DOC    ;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Periodo Riferimento                                                            ;Prot.DOCFA                                                                   ;Cod.Fiscale/P.IVA                                                 ;Denominazione                                                             ;Indirizzo                                                                     ;Tipo Variazione                                                       ;Categoria                                                                      ;Superfice"

            sw.WriteLine(tstr)

            ' Each DOCFA filing becomes one DOC data line; the header above is written once for
            ' all of them.
            For k As Integer = 0 To tblDocfa.Rows.Count - 1
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";D;DOC;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(k)("PeriodoRiferimento").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(k)("ProtocolloDOCFA").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(k)("CFPIVA").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(k)("Denominazione").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(k)("IndirizzoIncrocio").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(k)("DescrizioneVariazione").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(k)("Categoria").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblDocfa.Rows(k)("SuperficieCatastale").ToString()) & ";"
                sw.WriteLine(tstr)
            Next
        End If

        ' The cadastral section needs the read to have run and returned rows; with
        ' NonLeggereCatasto set, tblCatasto is still Nothing, so both checks lead to the same
        ' skip.
        If NonLeggereCatasto = False AndAlso Not tblCatasto Is Nothing AndAlso tblCatasto.Rows.Count > 0 Then


            ' Each cadastral property gets its own CATIMM header and data line followed by a CATS
            ' header and its holder lines, so a property's holders always come right after that
            ' property in the output.
            For k As Integer = 0 To tblCatasto.Rows.Count - 1

                ' This header is rebuilt inside the loop, so N cadastral rows give N CATIMM
                ' headers, each directly above its single data line.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
               ";T;CATIMM;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";SEZIONE                                                                                   ;INDIRIZZO                                                                                   ;Categoria                                                                             ;Classe                                                                             ;Consistenza                                                                             ;Superficie                                                                             ;RenditaLire                                                                             ;RenditaEuro                                                                             ;Annotazione; "
                sw.WriteLine(tstr)
                ' Each cell comes from the current cadastral row k, and the column order follows
                ' the CATIMM header written just before it.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";D;CATIMM;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                    Fn.FormattaValoreCsv(tblCatasto.Rows(k)("SezioneUrbana").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblCatasto.Rows(k)("IndirizImmobile").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblCatasto.Rows(k)("Categoria").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblCatasto.Rows(k)("Classe").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblCatasto.Rows(k)("Consistenza").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblCatasto.Rows(k)("Superficie").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblCatasto.Rows(k)("RenditaLire").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblCatasto.Rows(k)("RenditaEuro").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblCatasto.Rows(k)("Annotazione").ToString()) & ";"
                sw.WriteLine(tstr)

                ' Holders are fetched per property from its fIDImport and IdentificativoImmobile
                ' values. The variable is declared as Object, so Rows and the row indexing below
                ' are resolved late-bound at run time.
                Dim tblIntestatari As Object = Elaborazione2OttieniIntestatariCatastoSISTER(tblCatasto.Rows(k)("fIDImport").ToString(), tblCatasto.Rows(k)("IdentificativoImmobile").ToString())

                ' The CATS header is written even when a property has no holder rows, leaving a
                ' header with nothing under it for that property.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
               ";T;CATS;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";DataReg.                                                                                          ;Num.Nota                                                                                      ;Cod.Fiscale/P.IVA                                                                                    ;Denominazione                                                                                       ;DataNas                                                                                      ;Quota                                                                                      ;Descrizione diritto                                                                                       ;"
                sw.WriteLine(tstr)
                ' One CATS line per holder; the holder's tax code comes from the CodiceFiscale
                ' column, which may hold either a fiscal code or a VAT number, as the header's
                ' "Cod.Fiscale/P.IVA" label shows.
                For m As Integer = 0 To tblIntestatari.Rows.Count - 1
                    tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";D;CATS;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatari.Rows(m)("DataReg").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatari.Rows(m)("NumNota").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatari.Rows(m)("CodiceFiscale").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatari.Rows(m)("Denominazione").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatari.Rows(m)("DatNas").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatari.Rows(m)("Quota").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblIntestatari.Rows(m)("DescrizioneDirittto").ToString()) & ";"
                    sw.WriteLine(tstr)
                Next


            Next
        End If

        ' Successions are listed only when the caller passed a non-empty table; each of its rows
        ' stands for one deceased person identified by fiddefunto.
        If Not tblSuccessioni Is Nothing AndAlso tblSuccessioni.Rows.Count > 0 Then

            ' These four tables are declared once and reassigned on each pass of the loop, so each
            ' pass only uses the data fetched for its own deceased person.
            Dim tblDefunti As DataTable
            Dim tblImmobiliDef As DataTable
            Dim tblEredi As DataTable
            Dim tblDevoluzioni As DataTable
            ' For each succession row the same fiddefunto key drives four lookups, and the four
            ' blocks SUCCDEF, SUCCIMM, SUCCERED and SUCCDEV are written in that order for that
            ' person before the next one starts.
            For k As Integer = 0 To tblSuccessioni.Rows.Count - 1

                tblDefunti = Successioni.DettaglioDefunto(tblSuccessioni.Rows(k)("fiddefunto").ToString())
                tblImmobiliDef = Successioni.DettaglioImmobili(tblSuccessioni.Rows(k)("fiddefunto").ToString())
                tblEredi = Successioni.DettaglioEredi(tblSuccessioni.Rows(k)("fiddefunto").ToString())
                tblDevoluzioni = Successioni.DettaglioDevoluzioni(tblSuccessioni.Rows(k)("fiddefunto").ToString())

                ' The deceased header is repeated for every succession row, so each person's block
                ' begins with its own SUCCDEF header.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";T;SUCCDEF;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Anno                                                                ;Numero                                                                ;Data apertura                                                               ;Cod.Fiscale                                                              ;Cognome                                                                       ;Nome                                                                       ;Data nascita                                                                      ;Indirizzo residenza                                                                      ;Città residenza                                                                      ;Tipo dichiarazione; "

                sw.WriteLine(tstr)

                ' Only the first detail row of the deceased is used, so DettaglioDefunto must
                ' return at least one row. The year cell is "20" followed by the stored Anno
                ' value, for example a stored 15 prints as 2015.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";D;SUCCDEF;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                    Fn.FormattaValoreCsv("20" & tblDefunti.Rows(0)("Anno").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblDefunti.Rows(0)("Numero").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblDefunti.Rows(0)("DataApertura").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblDefunti.Rows(0)("CFDefunto").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblDefunti.Rows(0)("CognomeDefunto").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblDefunti.Rows(0)("NomeDefunto").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblDefunti.Rows(0)("DataNascitaDefunto").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblDefunti.Rows(0)("IndirizzoResidenzaDefunto").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblDefunti.Rows(0)("CittaResidenzaDefunto").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblDefunti.Rows(0)("DescrizioneTipoDichiarazione").ToString) & ";"

                sw.WriteLine(tstr)


                ' The property header is written even when the deceased has no listed properties.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                   ";T;SUCCIMM;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Progressivo                                                                ;Indirizzo                                                                ;Comune                                                ;Diritto                                                              ;Sezione                                                     ;Foglio                                                    ;Numero                                                         ;Subalterno                                                     ;Quota defunto                                                   ;"

                sw.WriteLine(tstr)

                ' One SUCCIMM line per property of the deceased; Particella1 and Subalterno1 fill
                ' the Numero and Subalterno columns of the header.
                For Each dr As DataRow In tblImmobiliDef.Rows
                    tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";D;SUCCIMM;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                    Fn.FormattaValoreCsv(dr("ProgressivoImmobile").ToString) & ";" & _
                     Fn.FormattaValoreCsv(dr("IndirizzoImmobile").ToString) & ";" & _
                     Fn.FormattaValoreCsv(dr("comune").ToString) & ";" & _
                     Fn.FormattaValoreCsv(dr("DescrizioneDiritto").ToString) & ";" & _
                    Fn.FormattaValoreCsv(dr("Sezione").ToString) & ";" & _
                    Fn.FormattaValoreCsv(dr("Foglio").ToString) & ";" & _
                    Fn.FormattaValoreCsv(dr("Particella1").ToString) & ";" & _
                    Fn.FormattaValoreCsv(dr("Subalterno1").ToString) & ";" & _
                    Fn.FormattaValoreCsv(dr("QuotaDefunto").ToString) & ";"
                    sw.WriteLine(tstr)

                Next

                ' The heirs header follows the property lines of the same deceased person and is
                ' written even when no heirs are found.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                   ";T;SUCCERED;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Progressivo                                                                ;Cod.Fiscale                                                 ;Denominazione                                                     ;Data nascita                                                      ;Indirizzo residenza                                           ;Comune residenza                                                     ;"

                sw.WriteLine(tstr)

                ' One SUCCERED line per heir, in the order the heir lookup returns them.
                For Each dr As DataRow In tblEredi.Rows
                    tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";D;SUCCERED;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                    Fn.FormattaValoreCsv(dr("ProgressivoErede").ToString) & ";" & _
                     Fn.FormattaValoreCsv(dr("CFErede").ToString) & ";" & _
                     Fn.FormattaValoreCsv(dr("Denominazione").ToString) & ";" & _
                     Fn.FormattaValoreCsv(dr("DataNascita").ToString) & ";" & _
                     Fn.FormattaValoreCsv(dr("Indirizzo").ToString) & ";" & _
                    Fn.FormattaValoreCsv(dr("CittaResidenza").ToString) & ";"
                    sw.WriteLine(tstr)

                Next


                ' The devolution block has its own tag, SUCCDEV, as its columns differ from the
                ' heir block's.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                   ";T;SUCCDEV;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Progressivo Erede                                                                ;Progressivo Immobile                                                              ;Quota Devoluta                                                             ;Agevolazione prima casa;"

                ' This header is written for every deceased person, even one with no devolution
                ' rows.
                sw.WriteLine(tstr)

                ' Each devolution line links an heir to a property by their progressive numbers,
                ' which match the Progressivo columns of the SUCCERED and SUCCIMM lines of the
                ' same person.
                For Each dr As DataRow In tblDevoluzioni.Rows
                    tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";D;SUCCDEV;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                    Fn.FormattaValoreCsv(dr("ProgressivoErede").ToString) & ";" & _
                     Fn.FormattaValoreCsv(dr("ProgressivoImmobile").ToString) & ";" & _
                     Fn.FormattaValoreCsv(dr("QuotaDevoluta").ToString) & ";" & _
                     Fn.FormattaValoreCsv(dr("AgevolazionePrimaCasa").ToString) & ";"
                    sw.WriteLine(tstr)
                Next

            Next


        End If

        ' Rental records are handled one by one, and the layout depends on each record's
        ' TipoFlusso value.
        If Not tblLocazioni Is Nothing AndAlso tblLocazioni.Rows.Count > 0 Then


            Dim StrTipoFlusso As String

            For k As Integer = 0 To tblLocazioni.Rows.Count - 1


                ' TipoFlusso is read as text so it can be compared against the string form of the
                ' import-type values in the Case clauses below.
                StrTipoFlusso = tblLocazioni.Rows(k)("TipoFlusso").ToString()

                ' A rental row whose TipoFlusso matches none of the Case values writes no lines at
                ' all.
                Select Case StrTipoFlusso
                    ' Both telematic contract types share one layout: a LOCT contract block, then
                    ' LOCTSOGG parties, then LOCTIMM properties.
                    Case Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString, _
                          Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString

                        ' All three lookups use the same IDDati of the current rental row, so
                        ' contract, parties and properties all belong to one contract.
                        Dim tblContratto As DataTable = Locazioni.LocazioneTelematicaDettaglio(tblLocazioni.Rows(k)("IDDati").ToString)
                        Dim tblSoggetti As DataTable = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(k)("IDDati").ToString)
                        Dim tblImmobili As DataTable = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(k)("IDDati").ToString)

                        ' The contract header is repeated for every telematic contract, so each
                        ' contract's lines start with their own LOCT header.
                        tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                            ";T;LOCT;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Anno                                                                ;Serie                                                              ;Numero                                                               ;Data registrazione                                                              ;Data stipula                                                                ;Oggetto                                                                          ;Importo canone                                                                     ;Tipo canone                                                    ;Data inizio                                                               ;Data fine                                                               ;Indirizzo                                                               ;Comune "
                        sw.WriteLine(tstr)

                        ' Only the first contract detail row is printed, so
                        ' LocazioneTelematicaDettaglio must return at least one row for each
                        ' IDDati.
                        tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                            ";D;LOCT;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("Anno").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("Serie").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("NUmero").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("FDataRegistrazione").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("FDataStipula").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("DescrizioneOggetto").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("ImpCanone").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("Descrizione").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("FDataInizio").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("FDataFine").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("Indirizzo").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblContratto.Rows(0)("Comune").ToString) & ";"

                        sw.WriteLine(tstr)

                        ' The parties header is written even when the contract has no party rows.
                        tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                                 ";T;LOCTSOGG;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Progressivo                                                                ;Soggetto                                                                    ;Cod.Fiscale                                                      ;Data nascita                                                      ;Indrizzo residenza                                                     ;Civico                                                     ;Comune residenza                                                  ;Data subentro                                                      ;Data cessione                                                     ;"

                        sw.WriteLine(tstr)

                        ' One LOCTSOGG line per party; the subentry and cession dates show when a
                        ' party joined or left the contract.
                        For Each dr As DataRow In tblSoggetti.Rows
                            tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                            ";D;LOCTSOGG;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                            Fn.FormattaValoreCsv(dr("ProgressivoSoggetto").ToString) & ";" & _
                             Fn.FormattaValoreCsv(dr("DescrizioneTipoSoggetto").ToString) & ";" & _
                             Fn.FormattaValoreCsv(dr("CodiceFiscale").ToString) & ";" & _
                             Fn.FormattaValoreCsv(dr("FDataNascita").ToString) & ";" & _
                            Fn.FormattaValoreCsv(dr("IndirizzoResidenza").ToString) & ";" & _
                             Fn.FormattaValoreCsv(dr("Civico").ToString) & ";" & _
                            Fn.FormattaValoreCsv(dr("CittaResidenza").ToString) & ";" & _
                            Fn.FormattaValoreCsv(dr("FDataSubentro").ToString) & ";" & _
                            Fn.FormattaValoreCsv(dr("FDataCessione").ToString) & ";"
                            sw.WriteLine(tstr)
                        Next


                        ' The property header follows the parties block of the same contract; its
                        ' first label starts with a space inside the literal text.
                        tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                         ";T;LOCTIMM;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & "; Sezione                                                              ;Foglio                                                    ;Particella                                                      ;Subalterno                                                  ;Indirizzo ;"

                        sw.WriteLine(tstr)

                        ' One LOCTIMM line per property named in the contract, with cadastral
                        ' sheet, parcel and sub-unit as separate columns.
                        For Each dr As DataRow In tblImmobili.Rows
                            tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                            ";D;LOCTIMM;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                            Fn.FormattaValoreCsv(dr("SezioneUrbana").ToString) & ";" & _
                             Fn.FormattaValoreCsv(dr("Foglio").ToString) & ";" & _
                             Fn.FormattaValoreCsv(dr("Particella").ToString) & ";" & _
                             Fn.FormattaValoreCsv(dr("Subalterno").ToString) & ";" & _
                            Fn.FormattaValoreCsv(dr("Indirizzo").ToString) & ";"
                            sw.WriteLine(tstr)

                        Next

                        ' Continue For moves straight on to the next rental row once the telematic
                        ' blocks are written.
                        Continue For

                    ' Manually entered rental deeds use a shorter layout: a LOCM deed block, then
                    ' LOCMSOGG parties, and no property block.
                    Case Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString


                        'NOTARILE MANUALE
                        Dim tblAtto_LocManuale As DataTable = Locazioni.AttiLocazioneDettaglio(tblLocazioni.Rows(k)("IDDati").ToString)
                        ' Both lookups use the same IDDati, so the deed and its parties match;
                        ' only the telematic case has a property lookup.
                        Dim tblSoggetti_LocManuale As DataTable = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(k)("IDDati").ToString)

                        ' The deed header is repeated for each manual deed, so every deed starts
                        ' with its own LOCM header.
                        tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                            ";T;LOCM;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Anno                                                                ;Serie                                                              ;Numero                                                               ;Data registrazione                                                              ;Data stipula                                                               ;Importo canone                                                          ;Data inizio                                                               ;Data fine                                                               ;"
                        sw.WriteLine(tstr)

                        ' Only the first deed row is printed, so AttiLocazioneDettaglio must
                        ' return at least one row for the IDDati. The registration date is read
                        ' from DataRegistrazione, while the other dates come from the F-prefixed
                        ' columns.
                        tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                            ";D;LOCM;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                            Fn.FormattaValoreCsv(tblAtto_LocManuale.Rows(0)("Anno").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblAtto_LocManuale.Rows(0)("Serie").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblAtto_LocManuale.Rows(0)("NUmero").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblAtto_LocManuale.Rows(0)("DataRegistrazione").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblAtto_LocManuale.Rows(0)("FDataStipula").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblAtto_LocManuale.Rows(0)("ImpCanone").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblAtto_LocManuale.Rows(0)("FDataInizio").ToString) & ";" & _
                            Fn.FormattaValoreCsv(tblAtto_LocManuale.Rows(0)("FDataFine").ToString) & ";"
                        sw.WriteLine(tstr)

                        ' The parties header is written even when the deed has no party rows; it
                        ' has fewer columns than the telematic one.
                        tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                                 ";T;LOCMSOGG;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Progressivo                                                                ;Soggetto                                                                    ;Cod.Fiscale                                                      ;Data subentro                                                      ;Data cessione                                                     ;"

                        sw.WriteLine(tstr)

                        ' One LOCMSOGG line per party of the manual deed.
                        For Each dr As DataRow In tblSoggetti_LocManuale.Rows
                            tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                            ";D;LOCMSOGG;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                            Fn.FormattaValoreCsv(dr("ProgressivoSoggetto").ToString) & ";" & _
                             Fn.FormattaValoreCsv(dr("DescrizioneTipoSoggetto").ToString) & ";" & _
                             Fn.FormattaValoreCsv(dr("CodiceFiscale").ToString) & ";" & _
                            Fn.FormattaValoreCsv(dr("FDataSubentro").ToString) & ";" & _
                            Fn.FormattaValoreCsv(dr("FDataCessione").ToString) & ";"
                            sw.WriteLine(tstr)
                        Next

                End Select

            Next
        End If

        ' Metric data is listed per unit in tblUiuImmobiliDatiMetriciSister; the same table's row
        ' count is the value repeated on every line of this block.
        If Not tblUiuImmobiliDatiMetriciSister Is Nothing AndAlso tblUiuImmobiliDatiMetriciSister.Rows.Count > 0 Then
            For D As Integer = 0 To tblUiuImmobiliDatiMetriciSister.Rows.Count - 1
                ' Each unit's detail is fetched by its Uiu_Id, and a DMIMM header plus one data
                ' line is written for it, so N units give N DMIMM headers.
                Dim tblImmobileDatiMetrici As DataTable = Elaborazione2OttieniImmobileDatiMetriciTarsu(tblUiuImmobiliDatiMetriciSister.Rows(D)("Uiu_Id").ToString)
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";T;DMIMM;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Sezione                                                            ;Foglio                                                             ;Numero                                                             ;Subalterno                                                      ;Indirizzo                                                                       ;Categoria                                                             ;Superifcie;"
                sw.WriteLine(tstr)

                ' Only row 0 of the unit detail is used, so the lookup must return at least one
                ' row for every Uiu_Id in the table.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    "    ;D;DMIMM;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                    Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("SezUrb").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("Foglio").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("Numero").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("Sub").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("IndirizzoFabbricato").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("Categoria").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("Superficie").ToString) & ";"

                sw.WriteLine(tstr)
                ' Holders of the unit are fetched with the same Uiu_Id, so the DMSOGG lines that
                ' follow belong to the DMIMM line just written.
                Dim tblIntestari As DataTable = Elaborazione2OttieniIntestatarioDatiMetriciTarsu(tblUiuImmobiliDatiMetriciSister.Rows(D)("Uiu_Id").ToString)

                ' The holder header is written for every unit, even one with no holder rows.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";T;DMSOGG;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Cod.Fiscale/P.IVA                                             ;Cognome/Denominazione                                                     ;Nome                                                              ;Sesso                                                             ;DataNascita                                                             ;Comune                                                             ;Provincia                                                              ;"
                sw.WriteLine(tstr)

                ' One DMSOGG line per holder of the current unit.
                For K As Integer = 0 To tblIntestari.Rows.Count - 1

                    tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                    ";D;DMSOGG;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestari.Rows(K)("CF").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestari.Rows(K)("Denominazione").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestari.Rows(K)("Nome").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestari.Rows(K)("Sesso").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestari.Rows(K)("DataNascita").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestari.Rows(K)("comune").ToString) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestari.Rows(K)("provincia").ToString) & ";"

                    sw.WriteLine(tstr)
                Next
            Next

        End If

        ' ICI objects are listed last, and unlike the cadastral and metric sections the ICI header
        ' is written once, before the loop, for all objects.
        If Not tblOggettiICI Is Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then


            tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
            ";T;ICI     ;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";AnnoDich.                                                                      ;Num.Dich.                                                                         ;CodiceFiscale                                                               ;PartitaIVA                                                               ;Cognome                                                              ;Nome                                                                ;RagioneSociale                                                               ;CodiceOggetto                                                               ;Abit.Princ.                                                                        ;Sezione                                                                        ;Foglio                                                                        ;Numero                                                                ;Subalterno                                                               ;Indirizzo                                                                      ;Civico;"
            sw.WriteLine(tstr)
            ' Each ICI row is expanded with a detail lookup keyed by declaration year, declaration
            ' number and object code, so the three values together pick out one object.
            For s As Integer = 0 To tblOggettiICI.Rows.Count - 1

                Dim tblOggetti As DataTable = Elaborazione2OggettiICIDettaglio(tblOggettiICI.Rows(s)("AnnoDichiarazione").ToString, tblOggettiICI.Rows(s)("NumeroDichiarazione").ToString, tblOggettiICI.Rows(s)("CodiceOggetto").ToString)

                ' Only the first detail row is printed, so the detail lookup must return at least
                ' one row for each key; the sheet, parcel and sub-unit columns line up with the
                ' ones in the summary row.
                tstr = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & _
                   ";D;ICI;" & Fn.FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & _
                   Fn.FormattaValoreCsv(tblOggetti.Rows(0)("AnnoDichiarazione").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblOggetti.Rows(0)("NumeroDichiarazione").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblOggetti.Rows(0)("CodiceFiscale").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblOggetti.Rows(0)("PartitaIVA").ToString) & ";" & _
                 Fn.FormattaValoreCsv(tblOggetti.Rows(0)("Cognome").ToString) & ";" & _
                 Fn.FormattaValoreCsv(tblOggetti.Rows(0)("Nome").ToString) & ";" & _
                 Fn.FormattaValoreCsv(tblOggetti.Rows(0)("RagioneSociale").ToString) & ";" & _
                 Fn.FormattaValoreCsv(tblOggetti.Rows(0)("CodiceOggetto").ToString) & ";" & _
                Fn.FormattaValoreCsv(tblOggetti.Rows(0)("AbitazionePrincipale").ToString) & ";" & _
                 Fn.FormattaValoreCsv(tblOggetti.Rows(0)("SezioneCatastale").ToString) & ";" & _
                 Fn.FormattaValoreCsv(tblOggetti.Rows(0)("FoglioCatastale").ToString) & ";" & _
                 Fn.FormattaValoreCsv(tblOggetti.Rows(0)("Mappale").ToString) & ";" & _
                 Fn.FormattaValoreCsv(tblOggetti.Rows(0)("Subalterno").ToString) & ";" & _
                 Fn.FormattaValoreCsv(tblOggetti.Rows(0)("DenominazioneVia").ToString) & ";" & _
                 Fn.FormattaValoreCsv(tblOggetti.Rows(0)("NumeroCivico").ToString) & ";"


                ' Each ICI object yields exactly one data line, so the number of ICI data lines
                ' equals the row count of tblOggettiICI.
                sw.WriteLine(tstr)
            Next
        End If


    End Sub

End Class
