' Writes one subject's block of report 2 to an open CSV stream, comparing a TARSU denunciation
' with metric data, DOCFA filings, SISTER cadastre records and ICI objects.
' Elaborazione2StampaReport2 first gathers its inputs through the other Elaborazione2 helpers: the
' ICI main dwelling, the pertinence check, DOCFA by tax codes and the cadastre properties. It then
' writes sections in a fixed order: DTIMMSOG, DTSOGG, DMIMM/DMSOGG per unit, DOC, CATIMM/CATS and
' ICI. Every line starts with the same seven fields: the Elaborazione2NumeroVerificheReport2
' value, T for a heading or D for data, the section tag, tax code, VAT number, the PERTINENZA flag
' and the "altre den." count. The caller owns the StreamWriter; this method only appends lines and
' neither flushes nor closes it.
Imports System.IO
Imports AccertaTu.Data

Partial Public Class Report15BonificaBancaDatiDenunceTarsu

    ' --------------------------------------------------------------------------------
    ' Generazione Report 2 elaborato con ciclo immobili Denunce TARSU
    ' --------------------------------------------------------------------------------
    Public Sub Elaborazione2StampaReport2(sw As StreamWriter, cfpiva As List(Of String), tblImmobiliDenunceTarsu As DataTable, tblIntestatariDenunceTarsu As DataTable, tblUiuImmobiliDatiMetriciSister As DataTable, fIDCatastoSister As String, filtroSoloPosizioniAttive As Boolean, tblOggettiICI As DataTable, Optional NonLeggereCatasto As Boolean = False)

        ' Both line variables are reused for headings and data alike; each is rebuilt in full
        ' before every WriteLine, so no text carries over from one line to the next.
        Dim riga As String
        Dim righaDatiMetrici As String
        ' Kept as text with default "0", so the cadastre-count column reads 0 when the cadastre is
        ' skipped through NonLeggereCatasto or when the lookup returns Nothing.
        Dim conteggioImmobiliCatasto As String
        conteggioImmobiliCatasto = "0"

        Dim pertinenza As Boolean
        Dim soggettoAltreDenunce As String

        ' Starts empty so that, when there are no holders, the "altre den." column reads just "
        ' altre den." with no number in front.
        soggettoAltreDenunce = String.Empty

        ' The ICI main-dwelling value and the pertinence flag are both computed once, before
        ' anything is written, and are then reused. oip appears only in the DTIMMSOG data row,
        ' while pertinenza puts "PERTINENZA" or an empty field in the sixth column of every line.
        Dim oip As String = Elaborazione2ICIAbitazionePrincipale(tblOggettiICI)

        ' Verifico se nella denuncia risultano immobili con la casistica della pertinenza
        pertinenza = Elaborazione2VerificaCasisticaPertinenza(tblUiuImmobiliDatiMetriciSister)

        ' Docfa
        Dim tblDocfa As DataTable
        ' DOCFA filings are looked up with the whole cfpiva list rather than a single tax code;
        ' the result sets the S/N flag in the summary row and decides whether the DOC section is
        ' written at all.
        tblDocfa = Elaborazione2DocfaRicercaIntestatario(cfpiva)

        ' Verifico che esistono in Catasto gli immobili della denuncie e ottengo l'elenco degli immobili dal Catasto stesso
        Dim tblCatastoSISTER As DataTable = Nothing
        ' With NonLeggereCatasto set, tblCatastoSISTER stays Nothing, so the summary shows N and 0
        ' for the cadastre and the CATIMM/CATS section further down is skipped entirely.
        If NonLeggereCatasto = False Then
            ' Only fIDCatastoSister and cfpiva carry values in this call; the four string
            ' arguments are empty and the flag is False. The returned object is cast to DataTable
            ' with CType.
            tblCatastoSISTER = CType(Elaborazione2OttieniImmobiliCatastoSISTER(fIDCatastoSister, "", "", "", "", False, cfpiva), DataTable)
            If Not tblCatastoSISTER Is Nothing Then
                ' The row count is stored as text: for example, 4 cadastre rows give "4", which is
                ' written in the last column of the DTIMMSOG data row.
                conteggioImmobiliCatasto = tblCatastoSISTER.Rows.Count.ToString
            End If
        End If

        ' Elaborazione della riga del Report
        Dim codicefiscale As String = String.Empty
        Dim partitaiva As String = String.Empty

        ' Only the first holder supplies the tax code and VAT number used in every line prefix.
        ' With no holders both stay empty and NumeroDenunceSoggetto is not called.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then

            ' Soggetto dell'intestazione
            codicefiscale = tblIntestatariDenunceTarsu.Rows(0).Item("CodiceFiscale").ToString()
            partitaiva = tblIntestatariDenunceTarsu.Rows(0).Item("PartitaIVA").ToString()
            ' One is subtracted from the value returned by NumeroDenunceSoggetto, leaving the
            ' current denunciation out: a return of 3 becomes 2 and is written as "2 altre den.".
            soggettoAltreDenunce = NumeroDenunceSoggetto(codicefiscale, partitaiva, filtroSoloPosizioniAttive) - 1
        End If

        ' Scrivo nel file la riga con le informazioni principali
        riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";T;DTIMMSOG;" & Fn.FormattaValoreCsv(codicefiscale) & ";" & Fn.FormattaValoreCsv(partitaiva) & ";" & IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";Sezione                                                                                     ;Foglio                                                                                     ;Numero                                                                                            ;Subalterno                                                                                     ;DT Superfice                                                                                    ;DT Cat.                                                                                             ;DT Indirizzo                                                                                                                                                 ;Abitazione principale                                    ;Docfa                                                                             ;Dati Metrici                                                                                                                    ;Dati Metrici Num.Imm                                                               ;Catasto SISTER                                                                                                    ;Catasto SISTER Num.Imm                              ;"
        ' Heading lines carry T in the second field and put their column labels after the seven
        ' prefix fields; the spaces padding each label are written into the file exactly as they
        ' stand.
        sw.WriteLine(riga)

        ' The data row for the denunciation itself is taken only from the first row of
        ' tblImmobiliDenunceTarsu, so that table must hold at least one row or Rows(0) throws. The
        ' address joins street and house number with a space. DOCFA and metric-data presence
        ' become S or N, and both Nothing and an empty table give N.
        righaDatiMetrici = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";D;DTIMMSOG;" & Fn.FormattaValoreCsv(codicefiscale) & ";" & Fn.FormattaValoreCsv(partitaiva) & ";" & IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SezioneCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("FoglioCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("NumeroMappaleCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SubalternoCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SuperficieDichiarata").ToString()) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("CodiceCategoriaCatastale").ToString()) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneVia").ToString() & " " & tblImmobiliDenunceTarsu.Rows(0).Item("NumeroCivico").ToString()) & ";" & Fn.FormattaValoreCsv(oip) & ";" & IIf(Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";" & IIf(Not tblUiuImmobiliDatiMetriciSister Is Nothing AndAlso tblUiuImmobiliDatiMetriciSister.Rows.Count > 0, "S", "N") & ";"
        ' The metric-data count reads Rows.Count directly, so tblUiuImmobiliDatiMetriciSister must
        ' be non-null here, as it must also be for the DMIMM loop below.
        righaDatiMetrici = righaDatiMetrici & Fn.FormattaValoreCsv(tblUiuImmobiliDatiMetriciSister.Rows.Count.ToString) & ";" & IIf(tblCatastoSISTER IsNot Nothing AndAlso tblCatastoSISTER.Rows.Count > 0, "S", "N") & ";" & Fn.FormattaValoreCsv(conteggioImmobiliCatasto) & ";"
        sw.WriteLine(righaDatiMetrici)

        ' SOGGETTO PRINCIPALE: tutti i soggetti della denuncia
        riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";T;DTSOGG;" & Fn.FormattaValoreCsv(codicefiscale) & ";" & Fn.FormattaValoreCsv(partitaiva) & ";" & IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";Cod.Contribuente;PartitaIVA;CodiceFiscale;Cognome;Nome;RagioneSociale;Via;Civico"
        ' One DTSOGG heading is written, then one data line per holder. The prefix keeps the first
        ' holder's codes, while the trailing fields show each holder's own code, VAT number, names
        ' and address.
        sw.WriteLine(riga)

        ' With an empty holder table, only the heading is written.
        For i As Integer = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1

            riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "D" & ";" & "DTSOGG" & ";" &
            Fn.FormattaValoreCsv(codicefiscale) & ";" &
            Fn.FormattaValoreCsv(partitaiva) & ";" &
            IIf(pertinenza, "PERTINENZA", "") & ";" &
            Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceContribuente").ToString) & ";" &
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("PartitaIVA").ToString) & ";" &
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceFiscale").ToString) & ";" &
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Cognome").ToString) & ";" &
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Nome").ToString) & ";" &
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("RagioneSociale").ToString) & ";" &
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("DescrizioneVia").ToString) & ";" &
            Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("NumeroCivico").ToString)
            sw.WriteLine(riga)

        Next

        ' Immobili della denuncia TARSU
        For i As Integer = 0 To tblUiuImmobiliDatiMetriciSister.Rows.Count - 1

            ' Each metric-data unit is fetched again by its Uiu_Id. Only the first row of the
            ' result is used, so every Uiu_Id must return at least one row.
            Dim tblDatiMetriciTarsu As DataTable = Elaborazione2OttieniImmobileDatiMetriciTarsu(tblUiuImmobiliDatiMetriciSister.Rows(i).Item("Uiu_Id").ToString)

            ' Immobile
            riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "T" & ";" & "DMIMM" & ";" &
                Fn.FormattaValoreCsv(codicefiscale) & ";" &
                Fn.FormattaValoreCsv(partitaiva) & ";" &
                IIf(pertinenza, "PERTINENZA", "") & ";" &
                Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
                "Sezione                                                            ;" &
                "Foglio                                                             ;" &
                "Numero                                                             ;" &
                "Subalterno                                                      ;" &
                "Indirizzo                                                                       ;" &
                "Categoria                                                             ;" &
                "Superifcie                                                             ;" &
                "Superficie TARES;"
            ' A fresh DMIMM heading precedes every unit. With 2 units, the output is heading,
            ' data, DMSOGG block, then heading, data, DMSOGG block again.
            sw.WriteLine(riga)

            ' Values follow the heading's order: SezUrb for the section, then sheet, number, sub,
            ' building address and category. Superficie goes under "Superifcie", and
            ' SuperficieTotale goes under "Superficie TARES".
            righaDatiMetrici = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "D" & ";" & "DMIMM" & ";" &
                Fn.FormattaValoreCsv(codicefiscale) & ";" &
                Fn.FormattaValoreCsv(partitaiva) & ";" &
                IIf(pertinenza, "PERTINENZA", "") & ";" &
                Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
                Fn.FormattaValoreCsv(tblDatiMetriciTarsu.Rows(0).Item("SezUrb").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDatiMetriciTarsu.Rows(0).Item("Foglio").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDatiMetriciTarsu.Rows(0).Item("Numero").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDatiMetriciTarsu.Rows(0).Item("Sub").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDatiMetriciTarsu.Rows(0).Item("IndirizzoFabbricato").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDatiMetriciTarsu.Rows(0).Item("Categoria").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDatiMetriciTarsu.Rows(0).Item("Superficie").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDatiMetriciTarsu.Rows(0).Item("SuperficieTotale").ToString) & ";"
            sw.WriteLine(righaDatiMetrici)

            ' Soggetti
            Dim tblDatiMetriciSoggettiTarsu As DataTable = Elaborazione2OttieniIntestatarioDatiMetriciTarsu(tblUiuImmobiliDatiMetriciSister.Rows(i).Item("Uiu_Id").ToString)

            ' The DMSOGG heading opens with two empty fields (";;"). Its labels, and the data
            ' beneath them, therefore start two columns further right than the DMIMM labels.
            riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "T;DMSOGG;" &
                Fn.FormattaValoreCsv(codicefiscale) & ";" &
                Fn.FormattaValoreCsv(partitaiva) & ";" &
                IIf(pertinenza, "PERTINENZA", "") & ";" &
                Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
                ";;" &
                "Cod.Fiscale/P.IVA                                              ;" &
                "Cognome/Denominazione                                                     ;" &
                "Nome                                                             ;" &
                "Sesso                                                             ;" &
                "DataNascita                                                             ;" &
                "Comune                                                             ;" &
                "Provincia                                                             ;"
            sw.WriteLine(riga)

            ' Holders of the unit come from Elaborazione2OttieniIntestatarioDatiMetriciTarsu; if
            ' it returns zero rows, the heading stands alone with no data lines after it.
            For j As Integer = 0 To tblDatiMetriciSoggettiTarsu.Rows.Count - 1

                ' The same two empty fields as in the heading are kept here, so each value sits
                ' under its own label.
                righaDatiMetrici = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "D;DMSOGG;" &
                                    Fn.FormattaValoreCsv(codicefiscale) & ";" &
                                    Fn.FormattaValoreCsv(partitaiva) & ";" &
                                    IIf(pertinenza, "PERTINENZA", "") & ";" &
                                    Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
                                    ";;" &
                                    Fn.FormattaValoreCsv(tblDatiMetriciSoggettiTarsu.Rows(j).Item("CF").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDatiMetriciSoggettiTarsu.Rows(j).Item("Denominazione").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDatiMetriciSoggettiTarsu.Rows(j).Item("Nome").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDatiMetriciSoggettiTarsu.Rows(j).Item("Sesso").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDatiMetriciSoggettiTarsu.Rows(j).Item("DataNascita").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDatiMetriciSoggettiTarsu.Rows(j).Item("comune").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblDatiMetriciSoggettiTarsu.Rows(j).Item("provincia").ToString) & ";"
                sw.WriteLine(righaDatiMetrici)

            Next

        Next


        ' DOCFA: Inserisco le righe per la presenza di Docfa
        If Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0 Then


            ' This section is written only when DOCFA rows exist. Its heading tag is "DOC"
            ' followed by spaces, while data rows use plain "DOC", so the two tags differ as text.
            riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";T;DOC    ;" & Fn.FormattaValoreCsv(codicefiscale) & ";" & Fn.FormattaValoreCsv(partitaiva) & ";" & IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";Periodo Riferimento                                                            ;Prot.DOCFA                                                                   ;Cod.Fiscale/P.IVA                                                 ;Denominazione                                                             ;Indirizzo                                                                     ;Tipo Variazione                                                       ;Categoria                                                                      ;Superfice"
            sw.WriteLine(riga)

            ' One data line is written per DOCFA row, in the order the lookup returned them. The
            ' columns are period, protocol, tax code or VAT number, name, matched address,
            ' variation description, category and cadastral surface.
            For j As Integer = 0 To tblDocfa.Rows.Count - 1

                riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "D;DOC;" &
                Fn.FormattaValoreCsv(codicefiscale) & ";" &
                Fn.FormattaValoreCsv(partitaiva) & ";" &
                IIf(pertinenza, "PERTINENZA", "") & ";" &
                Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
                Fn.FormattaValoreCsv(tblDocfa.Rows(j).Item("PeriodoRiferimento").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDocfa.Rows(j).Item("ProtocolloDOCFA").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDocfa.Rows(j).Item("CFPIVA").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDocfa.Rows(j).Item("Denominazione").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDocfa.Rows(j).Item("IndirizzoIncrocio").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDocfa.Rows(j).Item("DescrizioneVariazione").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDocfa.Rows(j).Item("Categoria").ToString) & ";" &
                Fn.FormattaValoreCsv(tblDocfa.Rows(j).Item("SuperficieCatastale").ToString) & ";"
                sw.WriteLine(riga)

            Next

        End If

        ' CATASTO: Immobili e Soggetti provenienti dal Catasto dopo l'ultimo aggiornamento proprietà
        If NonLeggereCatasto = False AndAlso Not tblCatastoSISTER Is Nothing AndAlso tblCatastoSISTER.Rows.Count > 0 Then
            ' This runs only when the cadastre was read and returned rows. Each property gets its
            ' own CATIMM heading, one CATIMM data line, a CATS heading and one line per holder, so
            ' 3 properties produce three full blocks with repeated headings.
            For i As Integer = 0 To tblCatastoSISTER.Rows.Count - 1

                riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "T;CATIMM;" &
                    Fn.FormattaValoreCsv(codicefiscale) & ";" &
                    Fn.FormattaValoreCsv(partitaiva) & ";" &
                    IIf(pertinenza, "PERTINENZA", "") & ";" &
                    Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
                    "SEZIONE                                                                                   ;" &
                    "INDIRIZZO                                                                                   ;" &
                    "Categoria                                                                             ;" &
                    "Classe                                                                             ;" &
                    "Consistenza                                                                             ;" &
                    "Superficie                                                                             ;" &
                    "RenditaLire                                                                             ;" &
                    "RenditaEuro                                                                             ;" &
                    "Annotazione; "

                ' The heading is written once per property, not once for the whole section; its
                ' last label is followed by a semicolon and a space.
                sw.WriteLine(riga)

                ' Immobile
                riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "D" & ";" & "CATIMM" & ";" &
                                    Fn.FormattaValoreCsv(codicefiscale) & ";" &
                                    Fn.FormattaValoreCsv(partitaiva) & ";" &
                                    IIf(pertinenza, "PERTINENZA", "") & ";" &
                                    Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
                                    Fn.FormattaValoreCsv(tblCatastoSISTER.Rows(i).Item("SezioneUrbana").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblCatastoSISTER.Rows(i).Item("IndirizImmobile").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblCatastoSISTER.Rows(i).Item("Categoria").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblCatastoSISTER.Rows(i).Item("Classe").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblCatastoSISTER.Rows(i).Item("Consistenza").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblCatastoSISTER.Rows(i).Item("Superficie").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblCatastoSISTER.Rows(i).Item("RenditaLire").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblCatastoSISTER.Rows(i).Item("RenditaEuro").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblCatastoSISTER.Rows(i).Item("Annotazione").ToString) & ";"
                ' Holders are fetched next, using this row's fIDImport and IdentificativoImmobile,
                ' so every cadastre row must supply both columns.
                sw.WriteLine(riga)

                ' Soggetti
                Dim tblSoggettiSISTER As Object = Elaborazione2OttieniIntestatariCatastoSISTER(tblCatastoSISTER.Rows(i).Item("fIDImport").ToString, tblCatastoSISTER.Rows(i).Item("IdentificativoImmobile").ToString)


                ' tblSoggettiSISTER is declared As Object, so Rows and the column reads in the
                ' loop below are resolved at run time rather than checked at compile time.
                riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "T;CATS;" &
                    Fn.FormattaValoreCsv(codicefiscale) & ";" &
                    Fn.FormattaValoreCsv(partitaiva) & ";" &
                    IIf(pertinenza, "PERTINENZA", "") & ";" &
                    Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
                    "DataReg.                                                                                          ;" &
                    "Num.Nota                                                                                      ;" &
                    "Cod.Fiscale/P.IVA                                                                                    ;" &
                    "Denominazione                                                                                       ;" &
                    "DataNas                                                                                      ;" &
                    "Quota                                                                                      ;" &
                    "Descrizione diritto                                                                                       ;"

                sw.WriteLine(riga)

                ' Column names are read exactly as written, including "DatNas" and
                ' "DescrizioneDirittto". The holder table must expose these same names, or the
                ' read fails at run time; if it has no rows, only the CATS heading appears.
                For j As Integer = 0 To tblSoggettiSISTER.Rows.Count - 1
                    riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "D;CATS;" &
                                    Fn.FormattaValoreCsv(codicefiscale) & ";" &
                                    Fn.FormattaValoreCsv(partitaiva) & ";" &
                                    IIf(pertinenza, "PERTINENZA", "") & ";" &
                                    Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
                                    Fn.FormattaValoreCsv(tblSoggettiSISTER.Rows(j)("DataReg").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblSoggettiSISTER.Rows(j)("NumNota").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblSoggettiSISTER.Rows(j)("CodiceFiscale").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblSoggettiSISTER.Rows(j)("Denominazione").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblSoggettiSISTER.Rows(j)("DatNas").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblSoggettiSISTER.Rows(j)("Quota").ToString) & ";" &
                                    Fn.FormattaValoreCsv(tblSoggettiSISTER.Rows(j)("DescrizioneDirittto").ToString) & ";"

                    sw.WriteLine(riga)
                Next

            Next

        End If

        ' OGGETTI ICI
        If Not tblOggettiICI Is Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then
            ' The ICI heading is written once, and only when tblOggettiICI has rows. As with DOC,
            ' its tag is padded with spaces while data rows use plain "ICI".
            riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";T;ICI     ;" & Fn.FormattaValoreCsv(codicefiscale) & ";" & Fn.FormattaValoreCsv(partitaiva) & ";" & IIf(pertinenza, "PERTINENZA", "") & ";" & Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";AnnoDich.                                                                      ;Num.Dich.                                                                         ;CodiceFiscale                                                               ;PartitaIVA                                                               ;Cognome                                                              ;Nome                                                                ;RagioneSociale                                                               ;CodiceOggetto                                                               ;Abit.Princ.                                                                        ;Sezione                                                                        ;Foglio                                                                        ;Numero                                                                ;Subalterno                                                               ;Indirizzo                                                                      ;Civico;"
            sw.WriteLine(riga)

            ' Unlike the DMIMM and CATIMM sections, ICI has no heading per object: each object in
            ' tblOggettiICI yields exactly one data line under the single heading.
            For i As Integer = 0 To tblOggettiICI.Rows.Count - 1

                ' Detail is fetched using the declaration year, declaration number and object code
                ' from the summary row. Only the first row of the result is written, so each
                ' lookup must return at least one row.
                Dim tblOggettoICIDettaglio As DataTable = Elaborazione2OggettiICIDettaglio(tblOggettiICI.Rows(i).Item("AnnoDichiarazione").ToString, tblOggettiICI.Rows(i).Item("NumeroDichiarazione").ToString, tblOggettiICI.Rows(i).Item("CodiceOggetto").ToString)

                ' Immobile
                riga = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport2) & ";" & "D;ICI;" &
                    Fn.FormattaValoreCsv(codicefiscale) & ";" &
                    Fn.FormattaValoreCsv(partitaiva) & ";" &
                    IIf(pertinenza, "PERTINENZA", "") & ";" &
                    Fn.FormattaValoreCsv(soggettoAltreDenunce & " altre den.") & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("AnnoDichiarazione").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("NumeroDichiarazione").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("CodiceFiscale").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("PartitaIVA").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("Cognome").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("Nome").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("RagioneSociale").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("CodiceOggetto").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("AbitazionePrincipale").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("SezioneCatastale").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("FoglioCatastale").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("Mappale").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("Subalterno").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("DenominazioneVia").ToString) & ";" &
                    Fn.FormattaValoreCsv(tblOggettoICIDettaglio.Rows(0).Item("NumeroCivico").ToString) & ";"
                ' The values line up with the heading: Mappale goes under Numero, DenominazioneVia
                ' under Indirizzo, and AbitazionePrincipale is written as stored.
                sw.WriteLine(riga)


            Next

        End If

    End Sub


End Class
