' Streams a semicolon-separated verification report for one property to a writer owned by the
' caller, merging the TARSU declaration tables passed in with data the method fetches itself.
' Docfa and SISTER cadastre rows are looked up once from the cfpiva list. Each row of the
' succession, lease, metric-data, ICI and SISTER tables then triggers a further detail lookup
' keyed by that row's identifier. Every section is a header line of literal labels followed by
' data lines whose values pass through FormattaValoreCsv. The method neither flushes nor closes
' the writer, so opening and closing it stay with the caller.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports ComPlusInterop

Partial Public Class ReportBonificaBancaDatiDenunceTarsu

    ''' <summary>
    ''' Writes every section of the report for one checked property to sw. Every row carries
    ''' Elaborazione2NumeroVerificheReport3 in the first field and T (header) or D (detail) in the
    ''' second. The third field holds a section tag and the fourth holds
    ''' NumeroImmobiliDatiMetrici. Sections follow in fixed order: DTIMMSOG, DTSOGG, DOC,
    ''' CATIMM with CATS, succession, lease, metric data, ICI. tblIntestatariDenunceTarsu must not
    ''' be Nothing, and tblImmobiliDenunceTarsu must hold at least one row. The sections built from
    ''' tblSuccessioni, tblLocazioni, tblUiuImmobiliDatiMetriciSister and tblOggettiICI are skipped
    ''' when that table is Nothing or empty.
    ''' </summary>
    Public Sub Elaborazione2StampaReport3(ByVal sw As StreamWriter _
                , ByVal cfpiva As List(Of String) _
                , ByVal tblImmobiliDenunceTarsu As DataTable _
                , ByVal tblIntestatariDenunceTarsu As DataTable _
                , ByVal fIDCatastoSister As String _
                , ByVal tblSuccessioni As DataTable _
                , ByVal tblLocazioni As DataTable _
                , ByVal tblOggettiICI As DataTable _
                , ByVal tblUiuImmobiliDatiMetriciSister As DataTable)

        ' Reused buffer: each assignment replaces the whole line just before it is written, so
        ' nothing carries over from one line or section to the next.
        Dim riga As String = ""
        ' This is written to the "Catasto SISTER Num.Imm" column. It takes the row count of
        ' dtCatastoSister once that lookup runs, and stays "0" when the lookup returns Nothing.
        Dim DettaglioCatasto As String = "0"
        ' Filled once from the cfpiva list. It decides both the Docfa S/N flag in the DTIMMSOG
        ' detail and whether the DOC section is written at all.
        Dim dtDocfa As DataTable
        ' Filled once from the SISTER lookup. Its row count feeds DettaglioCatasto and the S/N
        ' flag, and each of its rows later yields a CATIMM block followed by a CATS block.
        Dim dtCatastoSister As DataTable
        ' Worked out up front because the value is needed in the DTIMMSOG detail, which is written
        ' before the ICI section itself.
        Dim abitazionePrincipale As String = Elaborazione2ICIAbitazionePrincipale(tblOggettiICI)

        ' Fourth field of every line written. It is not changed after the branch below, so all
        ' lines of one call share the same value.
        Dim NumeroImmobiliDatiMetrici As String

        ' A Nothing table and an empty table both give "0 Imm.DatiMetrici", and a table with 3
        ' rows gives "3 Imm.DatiMetrici". The DMIMM loop further down walks the same table, so
        ' this count equals the number of DMIMM blocks written.
        If tblUiuImmobiliDatiMetriciSister Is Nothing Then
            NumeroImmobiliDatiMetrici = "0 Imm.DatiMetrici"
        Else
            NumeroImmobiliDatiMetrici = tblUiuImmobiliDatiMetriciSister.Rows.Count.ToString & " Imm.DatiMetrici"
        End If

        ' The Docfa and SISTER lookups run before any line is written, since the DTIMMSOG summary
        ' row needs both results.
        dtDocfa = Elaborazione2DocfaRicercaIntestatario(cfpiva)
        ' Called with fIDCatastoSister and cfpiva, with the four middle string arguments empty and
        ' the flag False. A Nothing result is tolerated and is checked before every later use.
        dtCatastoSister = Elaborazione2OttieniImmobiliCatastoSISTER(fIDCatastoSister, "", "", "", "", False, cfpiva)
        If Not dtCatastoSister Is Nothing Then
            DettaglioCatasto = dtCatastoSister.Rows.Count.ToString
        End If

        ' These default to empty so the summary row still has its two identity fields when the
        ' holders table has no rows.
        Dim CodiceFiscale As String = String.Empty
        Dim PIVA As String = String.Empty

        ' Only the first holder's codes reach the summary row. Every holder, the first included,
        ' also gets its own DTSOGG line further down.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            CodiceFiscale = tblIntestatariDenunceTarsu.Rows(0).Item("CodiceFiscale").ToString
            PIVA = tblIntestatariDenunceTarsu.Rows(0).Item("PartitaIVA").ToString
        End If

        ' Header labels carry padding spaces and are written as literals, not through
        ' FormattaValoreCsv. After the four leading fields, the 15 labels line up in order with
        ' the 15 values of the detail row below. A column added to one must also be added to the
        ' other at the same position.
        riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & ";T;" & "DTIMMSOG" & ";" & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Cod.Fiscale" & "                         ;P.IVA" & "                                 ;Sezione                                                                                     ;Foglio                                                                                     ;Numero                                                                                            ;Subalterno                                                                                     ;DT Superfice                                                                                    ;DT Cat.                                                                                             ;DT Indirizzo                                                                                                                                                 ;Abitazione principale                                    ;Docfa                                                                             ;Catasto SISTER                                                                                                    ;Catasto SISTER Num.Imm                              ;Successioni                                                                                   ;Locazioni                                                                                 ;"
        ' Each WriteLine ends the record with the writer's newline. Nothing is buffered here
        ' beyond the single line held in riga.
        sw.WriteLine(riga)

        ' Built from the first property row only, even when tblImmobiliDenunceTarsu has more rows.
        ' The address joins street and number with a space, so "Via Roma" and "12" give "Via Roma
        ' 12". Each S/N flag is "S" when its table exists and has rows; AndAlso skips the Rows
        ' access when the table is Nothing. IIf returns Object, which & turns back into text. For
        ' example, a SISTER result of 2 rows writes "S" and then "2".
        riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
            & ";D;" & "DTIMMSOG" & ";" _
            & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
            & FormattaValoreCsv(CodiceFiscale) & ";" _
            & FormattaValoreCsv(PIVA) & ";" _
            & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SezioneCatastale").ToString) & ";" _
            & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("FoglioCatastale").ToString) & ";" _
            & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("NumeroMappaleCatastale").ToString) & ";" _
            & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SubalternoCatastale").ToString) & ";" _
            & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SuperficieDichiarata").ToString) & ";" _
            & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("CodiceCategoriaCatastale").ToString) & ";" _
            & FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneVia").ToString & " " & tblImmobiliDenunceTarsu.Rows(0).Item("NumeroCivico").ToString) & ";" _
            & FormattaValoreCsv(abitazionePrincipale) & ";" _
            & IIf(Not dtDocfa Is Nothing AndAlso dtDocfa.Rows.Count > 0, "S", "N") & ";" _
            & IIf(Not dtCatastoSister Is Nothing AndAlso dtCatastoSister.Rows.Count > 0, "S", "N") & ";" _
            & FormattaValoreCsv(DettaglioCatasto) & ";" _
            & IIf(Not tblSuccessioni Is Nothing AndAlso tblSuccessioni.Rows.Count > 0, "S", "N") & ";" _
            & IIf(Not tblLocazioni Is Nothing AndAlso tblLocazioni.Rows.Count > 0, "S", "N") & ";"
        ' The summary block always has one detail line, however many property or holder rows were
        ' passed in.
        sw.WriteLine(riga)

        ' One header, then one detail per holder row. With no holders, only this header is
        ' written.
        riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & ";T;" & "DTSOGG" & ";" & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";Cod.Contribuente;PartitaIVA;CodiceFiscale;Cognome;Nome;RagioneSociale;Via;Civico"
        sw.WriteLine(riga)

        ' Holder columns are read by name. A column missing from tblIntestatariDenunceTarsu makes
        ' DataRow throw, which ends the report after the lines already written.
        For i As Int32 = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1

            ' Same eight fields as the header above, in the same order, taken straight from the
            ' current holder row.
            riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                & ";D;" & "DTSOGG" & ";" _
                & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceContribuente").ToString) & ";" _
                & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("PartitaIVA").ToString) & ";" _
                & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceFiscale").ToString) & ";" _
                & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Cognome").ToString) & ";" _
                & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Nome").ToString) & ";" _
                & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("RagioneSociale").ToString) & ";" _
                & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("DescrizioneVia").ToString) & ";" _
                & FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("NumeroCivico").ToString)

            sw.WriteLine(riga)

        Next

        'le variabili con NumeroImmobiliDatiMetrici
        '(Elaborazione2NumeroVerificheReport3) e il tipo (T,D,T,...)
        'indicano le partite verificate e l'elaborazione sulle medesime
        'Al codice fiscale per ogni abitazione principale
        'leggere qua il flusso Docfa
        If Not dtDocfa Is Nothing AndAlso dtDocfa.Rows.Count > 0 Then
            ' Written only when the Docfa lookup returned rows, so this header always has at least
            ' one DOC detail beneath it.
            riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) & ";T;" & "DOC    " & ";" & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" & "Periodo Riferimento                                                            " & ";" & "Prot.DOCFA                                                                   " & ";" & "Cod.Fiscale/P.IVA                                                 " & ";" & "Denominazione                                                             " & ";" & "Indirizzo                                                                     " & ";" & "Tipo Variazione                                                       " & ";" & "Categoria                                                                      " & ";" & "Superfice"

            sw.WriteLine(riga)

            ' One DOC detail per Docfa row. The address column is filled from IndirizzoIncrocio
            ' and the surface column from SuperficieCatastale.
            For i As Int32 = 0 To dtDocfa.Rows.Count - 1

                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";D;" & "DOC" & ";" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & FormattaValoreCsv(dtDocfa.Rows(i).Item("PeriodoRiferimento").ToString) & ";" _
                    & FormattaValoreCsv(dtDocfa.Rows(i).Item("ProtocolloDOCFA").ToString) & ";" _
                    & FormattaValoreCsv(dtDocfa.Rows(i).Item("CFPIVA").ToString) & ";" _
                    & FormattaValoreCsv(dtDocfa.Rows(i).Item("Denominazione").ToString) & ";" _
                    & FormattaValoreCsv(dtDocfa.Rows(i).Item("IndirizzoIncrocio").ToString) & ";" _
                    & FormattaValoreCsv(dtDocfa.Rows(i).Item("DescrizioneVariazione").ToString) & ";" _
                    & FormattaValoreCsv(dtDocfa.Rows(i).Item("Categoria").ToString) & ";" _
                    & FormattaValoreCsv(dtDocfa.Rows(i).Item("SuperficieCatastale").ToString) & ";"

                sw.WriteLine(riga)

            Next

        End If

        'leggere qua il flusso catatasto se esiste

        If Not dtCatastoSister Is Nothing AndAlso dtCatastoSister.Rows.Count > 0 Then

            ' Each SISTER property gets a full group: CATIMM header, its detail, CATS header, then
            ' one CATS line per holder of that property. The headers are therefore repeated for
            ' every property rather than written once for the section.
            For I As Int32 = 0 To dtCatastoSister.Rows.Count - 1

                ' Nine labels, matched one-to-one by the nine values of the detail below.
                ' SezioneUrbana fills SEZIONE and IndirizImmobile fills INDIRIZZO.
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";T;" & "CATIMM" & ";" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & "SEZIONE                                                                                   " & ";" _
                    & "INDIRIZZO                                                                                   " & ";" _
                    & "Categoria                                                                             " & ";" _
                    & "Classe                                                                             " & ";" _
                    & "Consistenza                                                                             " & ";" _
                    & "Superficie                                                                             " & ";" _
                    & "RenditaLire                                                                             " & ";" _
                    & "RenditaEuro                                                                             " & ";" _
                    & "Annotazione" & "; "
                sw.WriteLine(riga)

                ' Both rendita columns are copied as stored, with no conversion between them.
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";D;CATIMM;" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & FormattaValoreCsv(dtCatastoSister.Rows(I).Item("SezioneUrbana").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoSister.Rows(I).Item("IndirizImmobile").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoSister.Rows(I).Item("Categoria").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoSister.Rows(I).Item("Classe").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoSister.Rows(I).Item("Consistenza").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoSister.Rows(I).Item("Superficie").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoSister.Rows(I).Item("RenditaLire").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoSister.Rows(I).Item("RenditaEuro").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoSister.Rows(I).Item("Annotazione").ToString) & ";"
                ' The detail is written before the holders are fetched, so a failing holders
                ' lookup still leaves this property's CATIMM lines in the file.
                sw.WriteLine(riga)

                ' Holders are fetched per property, keyed by that row's fIDImport and
                ' IdentificativoImmobile, so the CATS lines that follow belong to this property
                ' only.
                Dim dtCatastoIntestatari = Elaborazione2OttieniIntestatariCatastoSISTER(dtCatastoSister.Rows(I).Item("fIDImport").ToString, dtCatastoSister.Rows(I).Item("IdentificativoImmobile").ToString)

                ' The CATS header is written even when the holders lookup returns no rows.
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                & ";T;" & "CATS" & ";" _
                & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                & "DataReg.                                                                                          " & ";" _
                & "Num.Nota                                                                                      " & ";" _
                & "Cod.Fiscale/P.IVA                                                                                    " & ";" _
                & "Denominazione                                                                                       " & ";" _
                & "DataNas                                                                                      " & ";" _
                & "Quota                                                                                      " & ";" _
                & "Descrizione diritto                                                                                       " & ";"

                sw.WriteLine(riga)

                ' Column names read here, such as DatNas and DescrizioneDirittto, must match those
                ' of the table returned by the holders lookup exactly.
                For II As Integer = 0 To dtCatastoIntestatari.Rows.Count - 1

                    riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";D;" & "CATS" & ";" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & FormattaValoreCsv(dtCatastoIntestatari.Rows(II)("DataReg").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoIntestatari.Rows(II)("NumNota").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoIntestatari.Rows(II)("CodiceFiscale").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoIntestatari.Rows(II)("Denominazione").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoIntestatari.Rows(II)("DatNas").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoIntestatari.Rows(II)("Quota").ToString) & ";" _
                    & FormattaValoreCsv(dtCatastoIntestatari.Rows(II)("DescrizioneDirittto").ToString) & ";"

                    sw.WriteLine(riga)
                Next

            Next

        End If

        ' For each succession row, four blocks are written in fixed order: SUCCDEF, SUCCIMM,
        ' SUCCERED and SUCCDEV. Each block's header is written even when its own table has no
        ' rows.
        If Not tblSuccessioni Is Nothing AndAlso tblSuccessioni.Rows.Count > 0 Then

            For i As Int32 = 0 To tblSuccessioni.Rows.Count - 1

                ' All four lookups use the same fiddefunto value from the current row, and all of
                ' them run before the group's first line is written.
                Dim tblTestataDenunciaSuccessioni As DataTable = Successioni.DettaglioDefunto(tblSuccessioni.Rows(i).Item("fiddefunto").ToString)
                Dim tblImmobiliDenunciaSuccessioni As DataTable = Successioni.DettaglioImmobili(tblSuccessioni.Rows(i).Item("fiddefunto").ToString)
                Dim tblEredi As DataTable = Successioni.DettaglioEredi(tblSuccessioni.Rows(i).Item("fiddefunto").ToString)
                Dim tblDevoluzioni As DataTable = Successioni.DettaglioDevoluzioni(tblSuccessioni.Rows(i).Item("fiddefunto").ToString)

                ' Ten labels for the ten values of the detail that follows.
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";T;" & "SUCCDEF" & ";" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & "Anno                                                                " & ";" _
                    & "Numero                                                                " & ";" _
                    & "Data apertura                                                               " & ";" _
                    & "Cod.Fiscale                                                              " & ";" _
                    & "Cognome                                                                       " & ";" _
                    & "Nome                                                                       " & ";" _
                    & "Data nascita                                                                      " & ";" _
                    & "Indirizzo residenza                                                                      " & ";" _
                    & "Città residenza                                                                      " & ";" _
                    & "Tipo dichiarazione" & "; "
                sw.WriteLine(riga)


                ' Only the first row of the header table is read. The year is written with "20" in
                ' front of the stored value, so a stored "07" prints as "2007" and a stored "15"
                ' prints as "2015".
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";D;" & "SUCCDEF" & ";" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & FormattaValoreCsv("20" & tblTestataDenunciaSuccessioni.Rows(0).Item("Anno").ToString) & ";" _
                    & FormattaValoreCsv(tblTestataDenunciaSuccessioni.Rows(0).Item("Numero").ToString) & ";" _
                    & FormattaValoreCsv(tblTestataDenunciaSuccessioni.Rows(0).Item("DataApertura").ToString) & ";" _
                    & FormattaValoreCsv(tblTestataDenunciaSuccessioni.Rows(0).Item("CFDefunto").ToString) & ";" _
                    & FormattaValoreCsv(tblTestataDenunciaSuccessioni.Rows(0).Item("CognomeDefunto").ToString) & ";" _
                    & FormattaValoreCsv(tblTestataDenunciaSuccessioni.Rows(0).Item("NomeDefunto").ToString) & ";" _
                    & FormattaValoreCsv(tblTestataDenunciaSuccessioni.Rows(0).Item("DataNascitaDefunto").ToString) & ";" _
                    & FormattaValoreCsv(tblTestataDenunciaSuccessioni.Rows(0).Item("IndirizzoResidenzaDefunto").ToString) & ";" _
                    & FormattaValoreCsv(tblTestataDenunciaSuccessioni.Rows(0).Item("CittaResidenzaDefunto").ToString) & ";" _
                    & FormattaValoreCsv(tblTestataDenunciaSuccessioni.Rows(0).Item("DescrizioneTipoDichiarazione").ToString) & ";"
                sw.WriteLine(riga)

                ' Nine labels. The detail lines fill Numero from Particella1 and Subalterno from
                ' Subalterno1.
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";T;" & "SUCCIMM" & ";" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & "Progressivo                                                                " & ";" _
                    & "Indirizzo                                                                " & ";" _
                    & "Comune                                                " & ";" _
                    & "Diritto                                                              " & ";" _
                    & "Sezione                                                     " & ";" _
                    & "Foglio                                                    " & ";" _
                    & "Numero                                                         " & ";" _
                    & "Subalterno                                                     " & ";" _
                    & "Quota defunto                                                   " & ";"
                sw.WriteLine(riga)

                ' One SUCCIMM line per property row of this succession, in the order the table
                ' holds the rows.
                For Each rigo As DataRow In tblImmobiliDenunciaSuccessioni.Rows

                    riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";D;" & "SUCCIMM" & ";" _
                        & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                        & FormattaValoreCsv(rigo("ProgressivoImmobile").ToString) & ";" _
                        & FormattaValoreCsv(rigo("IndirizzoImmobile").ToString) & ";" _
                        & FormattaValoreCsv(rigo("comune").ToString) & ";" _
                        & FormattaValoreCsv(rigo("DescrizioneDiritto").ToString) & ";" _
                        & FormattaValoreCsv(rigo("Sezione").ToString) & ";" _
                        & FormattaValoreCsv(rigo("Foglio").ToString) & ";" _
                        & FormattaValoreCsv(rigo("Particella1").ToString) & ";" _
                        & FormattaValoreCsv(rigo("Subalterno1").ToString) & ";" _
                        & FormattaValoreCsv(rigo("QuotaDefunto").ToString) & ";"

                    sw.WriteLine(riga)
                Next

                ' Six labels matching the six values written for each row below. Comune residenza
                ' is filled from CittaResidenza.
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";T;" & "SUCCERED" & ";" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & "Progressivo                                                                " & ";" _
                    & "Cod.Fiscale" & "                                                 " & ";" _
                    & "Denominazione                                                     " & ";" _
                    & "Data nascita                                                      " & ";" _
                    & "Indirizzo residenza                                           " & ";" _
                    & "Comune residenza                                                     " & ";"
                sw.WriteLine(riga)

                ' One SUCCERED line per row of tblEredi.
                For Each rigo As DataRow In tblEredi.Rows

                    riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";D;" & "SUCCERED" & ";" _
                        & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                        & FormattaValoreCsv(rigo("ProgressivoErede").ToString) & ";" _
                        & FormattaValoreCsv(rigo("CFErede").ToString) & ";" _
                        & FormattaValoreCsv(rigo("Denominazione").ToString) & ";" _
                        & FormattaValoreCsv(rigo("DataNascita").ToString) & ";" _
                        & FormattaValoreCsv(rigo("Indirizzo").ToString) & ";" _
                        & FormattaValoreCsv(rigo("CittaResidenza").ToString) & ";"

                    sw.WriteLine(riga)
                Next

                ' The devolution block has its own tag, SUCCDEV, as its columns differ from the
                ' heirs block's.
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";T;" & "SUCCDEV" & ";" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & "Progressivo Erede                                                                " & ";" _
                    & "Progressivo Immobile                                                              " & ";" _
                    & "Quota Devoluta                                                             " & ";" _
                    & "Agevolazione prima casa" & ";"
                sw.WriteLine(riga)

                ' Each SUCCDEV line carries ProgressivoErede and ProgressivoImmobile, the same
                ' field names written in this group's SUCCERED and SUCCIMM blocks, so its rows can
                ' be matched against those blocks by value.
                For Each rigo As DataRow In tblDevoluzioni.Rows

                    riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";D;" & "SUCCDEV" & ";" _
                      & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                      & FormattaValoreCsv(rigo("ProgressivoErede").ToString) & ";" _
                      & FormattaValoreCsv(rigo("ProgressivoImmobile").ToString) & ";" _
                      & FormattaValoreCsv(rigo("QuotaDevoluta").ToString) & ";" _
                      & FormattaValoreCsv(rigo("AgevolazionePrimaCasa").ToString) & ";"

                    sw.WriteLine(riga)

                Next

            Next

        End If

        ' Each lease row is routed by its TipoFlusso text. The two telematic types write LOCT,
        ' LOCTSOGG and LOCTIMM blocks, the manual type writes LOCM and LOCMSOGG, and any other
        ' value writes nothing for that row.
        If Not tblLocazioni Is Nothing AndAlso tblLocazioni.Rows.Count > 0 Then

            For i As Int32 = 0 To tblLocazioni.Rows.Count - 1

                ' Kept as text, so the cases below are compared as strings.
                Dim TipoImport As String = tblLocazioni.Rows(i).Item("TipoFlusso").ToString

                Select Case TipoImport
                    ' Both telematic types share this branch. The case values are the enum members
                    ' passed through cnInt and ToString, and Select Case compares them with
                    ' TipoFlusso as strings.
                    Case cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString, cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString

                        ' LocazioneTelematicaDettaglio, LocazioneTelematicaDettaglioSoggetto and
                        ' LocazioneTelematicaDettaglioImmobili, all keyed by the row's IDDati,
                        ' feed the LOCT, LOCTSOGG and LOCTIMM blocks respectively.
                        Dim tblTestataDenunciaLocazioni As DataTable = Locazioni.LocazioneTelematicaDettaglio(tblLocazioni.Rows(i).Item("IDDati").ToString)
                        Dim tblSoggettiLocazioni As DataTable = Locazioni.LocazioneTelematicaDettaglioSoggetto(tblLocazioni.Rows(i).Item("IDDati").ToString)
                        Dim tblImmobiliLocazioni As DataTable = Locazioni.LocazioneTelematicaDettaglioImmobili(tblLocazioni.Rows(i).Item("IDDati").ToString)

                        ' Twelve labels for the twelve values of the LOCT detail below.
                        riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                            & ";T;" & "LOCT" & ";" _
                            & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                            & "Anno                                                                " & ";" _
                            & "Serie                                                              " & ";" _
                            & "Numero                                                               " & ";" _
                            & "Data registrazione                                                              " & ";" _
                            & "Data stipula                                                                " & ";" _
                            & "Oggetto                                                                          " & ";" _
                            & "Importo canone                                                                     " & ";" _
                            & "Tipo canone                                                    " & ";" _
                            & "Data inizio                                                               " & ";" _
                            & "Data fine                                                               " & ";" _
                            & "Indirizzo                                                               " & ";" _
                            & "Comune "
                        sw.WriteLine(riga)

                        ' Only the first row of the header table is read. Tipo canone is filled
                        ' from the field Descrizione, and the dates come from the F-prefixed
                        ' fields.
                        riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                            & ";D;" & "LOCT" & ";" _
                            & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("Anno").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("Serie").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("NUmero").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("FDataRegistrazione").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("FDataStipula").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("DescrizioneOggetto").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("ImpCanone").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("Descrizione").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("FDataInizio").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("FDataFine").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("Indirizzo").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("Comune").ToString) & ";"

                        sw.WriteLine(riga)

                        ' Nine labels for the nine values of each LOCTSOGG line.
                        riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                            & ";T;" & "LOCTSOGG" & ";" _
                            & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                            & "Progressivo                                                                " & ";" _
                            & "Soggetto                                                                    " & ";" _
                            & "Cod.Fiscale                                                      " & ";" _
                            & "Data nascita                                                      " & ";" _
                            & "Indrizzo residenza                                                     " & ";" _
                            & "Civico                                                     " & ";" _
                            & "Comune residenza                                                  " & ";" _
                            & "Data subentro                                                      " & ";" _
                            & "Data cessione                                                     " & ";"

                        sw.WriteLine(riga)

                        ' One LOCTSOGG line per row of tblSoggettiLocazioni. Soggetto is filled
                        ' from DescrizioneTipoSoggetto.
                        For Each rigo As DataRow In tblSoggettiLocazioni.Rows

                            riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                                & ";D;" & "LOCTSOGG" & ";" _
                                & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                & FormattaValoreCsv(rigo("ProgressivoSoggetto").ToString) & ";" _
                                & FormattaValoreCsv(rigo("DescrizioneTipoSoggetto").ToString) & ";" _
                                & FormattaValoreCsv(rigo("CodiceFiscale").ToString) & ";" _
                                & FormattaValoreCsv(rigo("FDataNascita").ToString) & ";" _
                                & FormattaValoreCsv(rigo("IndirizzoResidenza").ToString) & ";" _
                                & FormattaValoreCsv(rigo("Civico").ToString) & ";" _
                                & FormattaValoreCsv(rigo("CittaResidenza").ToString) & ";" _
                                & FormattaValoreCsv(rigo("FDataSubentro").ToString) & ";" _
                                & FormattaValoreCsv(rigo("FDataCessione").ToString) & ";"
                            sw.WriteLine(riga)

                        Next

                        ' Five labels. The LOCTIMM lines take Sezione from SezioneUrbana.
                        riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                            & ";T;" & "LOCTIMM" & ";" _
                            & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                            & "Sezione                                                              " & ";" _
                            & "Foglio                                                    " & ";" _
                            & "Particella                                                      " & ";" _
                            & "Subalterno                                                  " & ";" _
                            & "Indirizzo " & ";"
                        sw.WriteLine(riga)
                        ' One LOCTIMM line per property row of this contract. The header above is
                        ' written even when there are none.
                        For Each rigo As DataRow In tblImmobiliLocazioni.Rows
                            riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                                & ";D;" & "LOCTIMM" & ";" _
                                & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                & FormattaValoreCsv(rigo("SezioneUrbana").ToString) & ";" _
                                & FormattaValoreCsv(rigo("Foglio").ToString) & ";" _
                                & FormattaValoreCsv(rigo("Particella").ToString) & ";" _
                                & FormattaValoreCsv(rigo("Subalterno").ToString) & ";" _
                                & FormattaValoreCsv(rigo("Indirizzo").ToString) & ";"
                            sw.WriteLine(riga)

                        Next

                    ' The manual branch makes only two lookups, so no property block follows its
                    ' LOCM and LOCMSOGG blocks.
                    Case cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString

                        Dim tblTestataDenunciaLocazioni As DataTable = Locazioni.AttiLocazioneDettaglio(tblLocazioni.Rows(i).Item("IDDati").ToString)
                        Dim tblSoggettiLocazioni As DataTable = Locazioni.AttiLocazioneSoggetto(tblLocazioni.Rows(i).Item("IDDati").ToString)


                        ' Eight labels for the eight values below. Unlike the telematic header,
                        ' there are no Oggetto, Tipo canone, Indirizzo or Comune columns.
                        riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                            & ";T;" & "LOCM" & ";" _
                            & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                            & "Anno                                                                " & ";" _
                            & "Serie                                                              " & ";" _
                            & "Numero                                                               " & ";" _
                            & "Data registrazione                                                              " & ";" _
                            & "Data stipula                                                               " & ";" _
                            & "Importo canone                                                          " & ";" _
                            & "Data inizio                                                               " & ";" _
                            & "Data fine                                                               " & ";"
                        sw.WriteLine(riga)

                        ' Only the first header row is read. The registration date comes from
                        ' DataRegistrazione here, while the telematic branch reads
                        ' FDataRegistrazione.
                        riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                            & ";D;" & "LOCM" & ";" _
                            & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("Anno").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("Serie").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("NUmero").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("DataRegistrazione").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("FDataStipula").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("ImpCanone").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("FDataInizio").ToString) & ";" _
                            & FormattaValoreCsv(tblTestataDenunciaLocazioni.Rows(0).Item("FDataFine").ToString) & ";"
                        sw.WriteLine(riga)

                        ' Five labels. The LOCMSOGG lines leave out the birth-date and residence
                        ' columns that LOCTSOGG carries.
                        riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                            & ";T;" & "LOCMSOGG" & ";" _
                            & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                            & "Progressivo                                                                " & ";" _
                            & "Soggetto                                                                    " & ";" _
                            & "Cod.Fiscale                                                      " & ";" _
                            & "Data subentro                                                      " & ";" _
                            & "Data cessione                                                     " & ";"
                        sw.WriteLine(riga)

                        For Each rigo As DataRow In tblSoggettiLocazioni.Rows
                            riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                                & ";D;" & "LOCMSOGG" & ";" _
                                & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                                & FormattaValoreCsv(rigo("ProgressivoSoggetto").ToString) & ";" _
                                & FormattaValoreCsv(rigo("DescrizioneTipoSoggetto").ToString) & ";" _
                                & FormattaValoreCsv(rigo("CodiceFiscale").ToString) & ";" _
                                & FormattaValoreCsv(rigo("FDataSubentro").ToString) & ";" _
                                & FormattaValoreCsv(rigo("FDataCessione").ToString) & ";"
                            sw.WriteLine(riga)

                        Next
                End Select
            Next
        End If

        'Dati metrici degli immobili

        If Not tblUiuImmobiliDatiMetriciSister Is Nothing AndAlso tblUiuImmobiliDatiMetriciSister.Rows.Count > 0 Then

            ' Each metric-data row yields a DMIMM header and detail, then a DMSOGG header and one
            ' line per holder. Both lookups are keyed by the row's Uiu_Id.
            For i As Int32 = 0 To tblUiuImmobiliDatiMetriciSister.Rows.Count - 1

                ' Only the first row of this lookup is written, so each Uiu_Id produces one DMIMM
                ' detail.
                Dim tblImmobiliDatiMetrici As DataTable = Elaborazione2OttieniImmobileDatiMetriciTarsu(tblUiuImmobiliDatiMetriciSister.Rows(i).Item("Uiu_Id").ToString)

                ' Seven labels matched by the seven DMIMM values below.
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                & ";T;" & "DMIMM" & ";" _
                & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                & "Sezione                                                            " & ";" _
                & "Foglio                                                             " & ";" _
                & "Numero                                                             " & ";" _
                & "Subalterno                                                      " & ";" _
                & "Indirizzo                                                                       " & ";" _
                & "Categoria                                                             " & ";" _
                & "Superifcie" & ";"

                sw.WriteLine(riga)

                ' Fields are read from the first row only. SezUrb fills Sezione and Sub fills
                ' Subalterno.
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                               & ";D;" & "DMIMM" & ";" _
                               & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                               & FormattaValoreCsv(tblImmobiliDatiMetrici.Rows(0).Item("SezUrb").ToString) & ";" _
                               & FormattaValoreCsv(tblImmobiliDatiMetrici.Rows(0).Item("Foglio").ToString) & ";" _
                               & FormattaValoreCsv(tblImmobiliDatiMetrici.Rows(0).Item("Numero").ToString) & ";" _
                               & FormattaValoreCsv(tblImmobiliDatiMetrici.Rows(0).Item("Sub").ToString) & ";" _
                               & FormattaValoreCsv(tblImmobiliDatiMetrici.Rows(0).Item("IndirizzoFabbricato").ToString) & ";" _
                               & FormattaValoreCsv(tblImmobiliDatiMetrici.Rows(0).Item("Categoria").ToString) & ";" _
                               & FormattaValoreCsv(tblImmobiliDatiMetrici.Rows(0).Item("Superficie").ToString) & ";"

                sw.WriteLine(riga)

                ' Uses the same Uiu_Id as the property lookup above, so these DMSOGG lines belong
                ' to the DMIMM block just written.
                Dim tblIntestatariDatiMetrici As DataTable = Elaborazione2OttieniIntestatarioDatiMetriciTarsu(tblUiuImmobiliDatiMetriciSister.Rows(i).Item("Uiu_Id").ToString)

                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";T;" & "DMSOGG" & ";" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & "Cod.Fiscale/P.IVA                                             " & ";" _
                    & "Cognome/Denominazione                                                     " & ";" _
                    & "Nome                                                              " & ";" _
                    & "Sesso                                                             " & ";" _
                    & "DataNascita                                                             " & ";" _
                    & "Comune                                                             " & ";" _
                    & "Provincia                                                              " & ";"

                sw.WriteLine(riga)

                ' One DMSOGG line per holder. Cognome/Denominazione is filled from Denominazione,
                ' and the lower-case comune and provincia columns are read as named.
                For z As Integer = 0 To tblIntestatariDatiMetrici.Rows.Count - 1

                    riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                       & ";D;" & "DMSOGG" & ";" _
                       & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                       & FormattaValoreCsv(tblIntestatariDatiMetrici.Rows(z).Item("CF").ToString) & ";" _
                       & FormattaValoreCsv(tblIntestatariDatiMetrici.Rows(z).Item("Denominazione").ToString) & ";" _
                       & FormattaValoreCsv(tblIntestatariDatiMetrici.Rows(z).Item("Nome").ToString) & ";" _
                       & FormattaValoreCsv(tblIntestatariDatiMetrici.Rows(z).Item("Sesso").ToString) & ";" _
                       & FormattaValoreCsv(tblIntestatariDatiMetrici.Rows(z).Item("DataNascita").ToString) & ";" _
                       & FormattaValoreCsv(tblIntestatariDatiMetrici.Rows(z).Item("comune").ToString) & ";" _
                       & FormattaValoreCsv(tblIntestatariDatiMetrici.Rows(z).Item("provincia").ToString) & ";"

                    sw.WriteLine(riga)
                Next

            Next

        End If

        ' Unlike the other repeated sections, ICI writes its header once and then one detail per
        ' object row.
        If Not tblOggettiICI Is Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then

            riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                & ";T;" & "ICI     " & ";" _
                & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                & "AnnoDich.                                                                      " & ";" _
                & "Num.Dich.                                                                         " & ";" _
                & "CodiceFiscale                                                               " & ";" _
                & "PartitaIVA                                                               " & ";" _
                & "Cognome                                                              " & ";" _
                & "Nome                                                                " & ";" _
                & "RagioneSociale                                                               " & ";" _
                & "CodiceOggetto                                                               " & ";" _
                & "Abit.Princ.                                                                        " & ";" _
                & "Sezione                                                                        " & ";" _
                & "Foglio                                                                        " & ";" _
                & "Numero                                                                " & ";" _
                & "Subalterno                                                               " & ";" _
                & "Indirizzo                                                                      " & ";" _
                & "Civico" & ";"

            sw.WriteLine(riga)

            For I As Integer = 0 To tblOggettiICI.Rows.Count - 1

                ' Each object row is looked up again by its year, declaration number and object
                ' code. Only the first row returned is written, so each row of tblOggettiICI gives
                ' one ICI line.
                Dim tblDettaglioOggettiICI As DataTable = Elaborazione2OggettiICIDettaglio(tblOggettiICI.Rows(I).Item("AnnoDichiarazione").ToString _
                                                                                                 , tblOggettiICI.Rows(I).Item("NumeroDichiarazione").ToString _
                                                                                                  , tblOggettiICI.Rows(I).Item("CodiceOggetto").ToString)
                ' Fifteen values matched in order to the header labels. Numero comes from Mappale
                ' and Indirizzo from DenominazioneVia.
                riga = FormattaValoreCsv(Elaborazione2NumeroVerificheReport3) _
                    & ";D;" & "ICI" & ";" _
                    & FormattaValoreCsv(NumeroImmobiliDatiMetrici) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("AnnoDichiarazione").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("NumeroDichiarazione").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("CodiceFiscale").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("PartitaIVA").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("Cognome").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("Nome").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("RagioneSociale").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("CodiceOggetto").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("AbitazionePrincipale").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("SezioneCatastale").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("FoglioCatastale").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("Mappale").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("Subalterno").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("DenominazioneVia").ToString) & ";" _
                    & FormattaValoreCsv(tblDettaglioOggettiICI.Rows(0).Item("NumeroCivico").ToString) & ";"

                sw.WriteLine(riga)

            Next
        End If


    End Sub

End Class
