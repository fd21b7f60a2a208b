' Builds one check block of a semicolon-separated report for a single property. It compares the
' TARSU declaration tables with the Sister metric tables, then writes the block to a StreamWriter.
' Elaborazione1StampaReport1 first calls the category, address, holder and ICI helpers to get
' "S"/"N"/"" flags. It then writes groups of lines, each a "T" header line followed by "D" data
' lines, all starting with the same Elaborazione1NumeroVerificheReport1 value. The surface helpers
' at the end return percentage and square-metre differences as strings, and FormattaVirgola
' formats their results.
#Region "Imports"

Imports System.IO
Imports Tares.Database

#End Region

Partial Public Class ReportBonificaBancaDatiDenunceTarsu

#Region "Elaborazione1"

    ''' <summary>
    ''' Controlla se il soggetto ha un'ICI con abitazione principale
    ''' Tabella istat primo ritorno
    ''' </summary>
    ''' <param name="tblOggettiICI">Tabella OGGETTI ICI ottenuta in input</param>
    ''' <returns>S oggetto con abitazione principale
    ''' N oggetto senza abitazione principale</returns>
    ''' <remarks></remarks>
    Public Function Elaborazione1ICIAbitazionePrincipale(ByVal tblOggettiICI As DataTable) As String
        ' A missing or empty table gives "" rather than "N", so the report cell stays blank when
        ' no ICI object was found.
        If tblOggettiICI Is Nothing OrElse tblOggettiICI.Rows.Count = 0 Then
            Return ""
        ElseIf tblOggettiICI.Rows.Count = 1 Then
            'Trovato un SOLO ICI e abitazione principale per RicercaIdentificativo
            If tblOggettiICI.Rows(0)("TipoRicerca").ToString = ICI_TIPO_RicercaIdent And tblOggettiICI.Rows(0)("AbitazionePrincipale").ToString.Trim.ToUpper = "S" Then
                Return "S"

                'Trovato un SOLO ICI e abitazione principale per RicercaCFPIVA
            ElseIf tblOggettiICI.Rows(0)("TipoRicerca").ToString = ICI_TIPO_RicercaCFPIVA And tblOggettiICI.Rows(0)("AbitazionePrincipale").ToString.Trim.ToUpper = "S" Then
                ' A match found through the ICI_TIPO_RicercaCFPIVA search gives "S - VERIFICARE"
                ' instead of a plain "S".
                Return "S - VERIFICARE"
            Else
                ' Reached when the single row has another TipoRicerca value, or when its
                ' AbitazionePrincipale is not "S".
                Return "N"
            End If
        Else
            'Trovato PIù ICI per RicercaCFPIVA e qualcuno ha abitazione principale --> ERRORE
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Writes all sections for one check in a fixed order: DTIMMSOG, DTSOGG, DMSOGG, DOC, ICI.
    ''' tblImmobiliDenunceTarsu and tblImmobiliDatiMetriciSister must each have at least one row,
    ''' and tblIntestatariDenunceTarsu must not be Nothing, because the code reads them without
    ''' checks. tipoConfrontoIndirizzo and includiConfrontoCivico are only passed on to the address
    ''' comparison.
    ''' </summary>
    Public Sub Elaborazione1StampaReport1(ByVal sw As StreamWriter, ByVal tblImmobiliDenunceTarsu As DataTable, _
                                          ByVal tblIntestatariDenunceTarsu As DataTable, _
                                          ByVal tblImmobiliDatiMetriciSister As DataTable, ByVal tblIntestatariDatiMetriciSister As DataTable, _
                                          ByVal tblDocfa As DataTable, ByVal tblOggettiICI As DataTable, ByVal tipoConfrontoIndirizzo As Integer, ByVal includiConfrontoCivico As Boolean)

#Region "Dati da elaborare"

        Dim rigaDaScrivere As String

        'Confronto categoria
        Dim immobileCategoriaDifferente As String = Elaborazione1ImmobiliCategoriaDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister)

        'Confronto indirizzo
        Dim immobileIndirizzoDifferente As String = Elaborazione1ImmobiliIndirizzoDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister, _
                                                                                tipoConfrontoIndirizzo, includiConfrontoCivico)
        'Confronto intestatario
        Dim intestatarioDifferente As String = Elaborazione1ImmobiliIntestatarioDifferente(tblIntestatariDenunceTarsu, tblIntestatariDatiMetriciSister)
        'Dati ICI
        Dim iciAbitazionePrincipale As String = Elaborazione1ICIAbitazionePrincipale(tblOggettiICI)


        ' The tax codes for the summary line come only from the first TARSU holder, even when
        ' there are several. With no holders, both cells stay empty.
        Dim cf As String = String.Empty
        Dim piva As String = String.Empty

        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            cf = tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString
            piva = tblIntestatariDenunceTarsu.Rows(0)("PartitaIVA").ToString
        End If

        ' The 18 labels after DTIMMSOG match, in order, the 18 values written on the next line.
        ' The padding spaces are part of the labels, so a new column must be added to both strings
        ' in the same position.
        rigaDaScrivere = FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";T;DTIMMSOG;Cod.Fiscale                         ;P.IVA                                 ;Sezione DM                                                                             ;Sezione                                                                                     ;Foglio                                                                                     ;Numero                                                                                            ;Subalterno                                                                                     ;DT Superfice                                                                                    ;DM Superfice                                                                               ;DT Cat.                                                                                             ;DM Cat.                                                                                   ;Cat.Diversa                                          ;DT Indirizzo                                                                                                                                                 ;DM Indirizzo                                                                                        ;Intestatario differente                                 ;Indirizzo differente                                 ;Abitazione principale                                    ;Docfa;"
        sw.WriteLine(rigaDaScrivere)

        ' Only row 0 of each property table is used. The TARSU address cell joins DescrizioneVia
        ' and NumeroCivico with a space, for example "VIA ROMA" and "5" give "VIA ROMA 5". The
        ' Docfa flag is written as raw "S"/"N", not through FormattaValoreCsv.
        rigaDaScrivere = FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";D;DTIMMSOG;" & _
                                                FormattaValoreCsv(cf) & ";" & _
                                                FormattaValoreCsv(piva) & ";" & _
                                                 FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("SezUrb").ToString) & ";" & _
                                                     FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SezioneCatastale").ToString) & ";" & _
                                                     FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("FoglioCatastale").ToString) & ";" & _
                                                     FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("NumeroMappaleCatastale").ToString) & ";" & _
                                                     FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SubalternoCatastale").ToString) & ";" & _
                                                     FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString) & ";" & _
                                                     FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString) & ";" & _
                                                     FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("CodiceCategoriaCatastale").ToString) & ";" & _
                                                     FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("Categoria").ToString) & ";" & _
                                                     FormattaValoreCsv(immobileCategoriaDifferente) & ";" & _
                                                     FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("DescrizioneVia").ToString & " " & tblImmobiliDenunceTarsu.Rows(0)("NumeroCivico").ToString) & ";" & _
                                                     FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("IndirizzoFabbricato").ToString) & ";" & _
                                                     FormattaValoreCsv(intestatarioDifferente) & ";" & _
                                                     FormattaValoreCsv(immobileIndirizzoDifferente) & ";" & _
                                                     FormattaValoreCsv(iciAbitazionePrincipale) & ";" & _
                                                     IIf(tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";"

        sw.WriteLine(rigaDaScrivere)

#End Region

#Region "Intestatari denuncia TARSU"

        ' This header is always written, even when the holder table has no rows. Unlike the other
        ' sections, it and its data lines have no trailing semicolon.
        rigaDaScrivere = FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";T;DTSOGG;Cod.Contribuente;PartitaIVA;CodiceFiscale;Cognome;Nome;RagioneSociale;Via;Civico"
        sw.WriteLine(rigaDaScrivere)

        ' One D line per TARSU holder, in table order, with the columns in the same order as the
        ' header above.
        For i As Integer = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            rigaDaScrivere = FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";D;DTSOGG;" & _
                                                     FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("CodiceContribuente").ToString) & ";" & _
                                                     FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("PartitaIVA").ToString) & ";" & _
                                                     FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("CodiceFiscale").ToString) & ";" & _
                                                     FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("Cognome").ToString) & ";" & _
                                                     FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("Nome").ToString) & ";" & _
                                                     FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("RagioneSociale").ToString) & ";" & _
                                                     FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("DescrizioneVia").ToString) & ";" & _
                                                     FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("NumeroCivico").ToString)
            sw.WriteLine(rigaDaScrivere)
        Next

#End Region

#Region "Intestatari dati metrici"

        ' The whole section, header included, is skipped when the metric holder table is Nothing
        ' or empty.
        If tblIntestatariDatiMetriciSister IsNot Nothing AndAlso tblIntestatariDatiMetriciSister.Rows.Count > 0 Then
            rigaDaScrivere = FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";T     ;DMSOGG;;;Cod.Fiscale/P.IVA                                                                    ;Cognome/Denominazione                                                                            ;Nome                                                                                    ;Sesso                                                                                    ;DataNascita                                                                                    ;Comune                                                                                     ;Provincia                                                                                   ;"
            sw.WriteLine(rigaDaScrivere)
            For i As Integer = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1
                ' The two empty fields after DMSOGG line up with the two empty columns in the
                ' header, so CF lands under the Cod.Fiscale/P.IVA label.
                rigaDaScrivere = FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";D;DMSOGG;;;" & _
                                                            FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("CF").ToString) & ";" & _
                                                            FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Denominazione").ToString) & ";" & _
                                                            FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Nome").ToString) & ";" & _
                                                            FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Sesso").ToString) & ";" & _
                                                            FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("DataNascita").ToString) & ";" & _
                                                            FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("comune").ToString) & ";" & _
                                                            FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("provincia").ToString) & ";"
                sw.WriteLine(rigaDaScrivere)
            Next
        End If

#End Region

#Region "Docfa"

        ' The DOC section appears only when tblDocfa has rows, the same test used for the Docfa
        ' flag in the summary line.
        If tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0 Then
            rigaDaScrivere = FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";T;DOC    ;Periodo Riferimento                                                            ;Prot.DOCFA                                                                   ;Cod.Fiscale/P.IVA                                                 ;Denominazione                                                             ;Indirizzo                                                                     ;Tipo Variazione                                                       ;Categoria                                                                      ;Superfice"
            sw.WriteLine(rigaDaScrivere)
            For i As Integer = 0 To tblDocfa.Rows.Count - 1
                rigaDaScrivere = FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";D;DOC;" & _
                                                       FormattaValoreCsv(tblDocfa.Rows(i)("PeriodoRiferimento").ToString) & ";" & _
                                                       FormattaValoreCsv(tblDocfa.Rows(i)("ProtocolloDOCFA").ToString) & ";" & _
                                                       FormattaValoreCsv(tblDocfa.Rows(i)("CFPIVA").ToString) & ";" & _
                                                       FormattaValoreCsv(tblDocfa.Rows(i)("Denominazione").ToString) & ";" & _
                                                       FormattaValoreCsv(tblDocfa.Rows(i)("IndirizzoIncrocio").ToString) & ";" & _
                                                       FormattaValoreCsv(tblDocfa.Rows(i)("DescrizioneVariazione").ToString) & ";" & _
                                                       FormattaValoreCsv(tblDocfa.Rows(i)("Categoria").ToString) & ";" & _
                                                       FormattaValoreCsv(tblDocfa.Rows(i)("SuperficieCatastale").ToString) & ";"
                sw.WriteLine(rigaDaScrivere)
            Next
        End If

#End Region

#Region "ICI"

        ' ICI lines are written for every row of tblOggettiICI, although the summary flag from
        ' Elaborazione1ICIAbitazionePrincipale only judges a single row.
        If tblOggettiICI IsNot Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then
            rigaDaScrivere = FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";T;ICI     ;AnnoDich.                                                                      ;Num.Dich.                                                                         ;CodiceFiscale                                                               ;PartitaIVA                                                               ;Cognome                                                              ;Nome                                                                ;RagioneSociale                                                               ;CodiceOggetto                                                               ;Abit.Princ.                                                                        ;Sezione                                                                        ;Foglio                                                                        ;Numero                                                                ;Subalterno                                                               ;Indirizzo                                                                      ;Civico;"
            sw.WriteLine(rigaDaScrivere)
            For i As Integer = 0 To tblOggettiICI.Rows.Count - 1

                ' Each ICI row is looked up again by year, number and object code. The printed
                ' values come from this detail table, not from tblOggettiICI.
                Dim tblOggettiICIDettaglio As DataTable = Elaborazione1OggettiICIDettaglio(tblOggettiICI.Rows(i)("AnnoDichiarazione").ToString, _
                                                                                  tblOggettiICI.Rows(i)("NumeroDichiarazione").ToString, _
                                                                                  tblOggettiICI.Rows(i)("CodiceOggetto").ToString)

                ' Only the first detail row is written, so the lookup must return at least one row
                ' for every key in tblOggettiICI.
                rigaDaScrivere = FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";D;ICI;" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("AnnoDichiarazione").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("NumeroDichiarazione").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("CodiceFiscale").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("PartitaIVA").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("Cognome").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("Nome").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("RagioneSociale").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("CodiceOggetto").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("AbitazionePrincipale").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("SezioneCatastale").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("FoglioCatastale").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("Mappale").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("Subalterno").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("DenominazioneVia").ToString) & ";" & _
                                                FormattaValoreCsv(tblOggettiICIDettaglio.Rows(0)("NumeroCivico").ToString) & ";"

                sw.WriteLine(rigaDaScrivere)
            Next
        End If

#End Region

    End Sub

    ''' <summary>
    ''' Ritorna S se i dati metrici dMds e tarsu sono di categoria differente
    ''' N se i dati metrici dMds e tarsu sono della stessa categoria
    ''' </summary>
    ''' <param name="tblImmDT">tabella ImmobiliDaBonificare</param>
    ''' <param name="tblImmDM">tabella Immobili dati metrici</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Elaborazione1ImmobiliCategoriaDifferente(ByVal tblImmDT As DataTable, ByVal tblImmDM As DataTable) As String
        'Esiste 1 solo immobile trovato in dati metrici
        If tblImmDT Is Nothing OrElse tblImmDM Is Nothing OrElse tblImmDT.Rows.Count = 0 OrElse tblImmDM.Rows.Count = 0 Then
            ' "" marks the case where no comparison was possible, as opposed to "N" for an equal
            ' category.
            Return ""
        End If

        ' Both categories are trimmed and upper-cased before comparing, so " a02" and "A02" count
        ' as equal and give "N". Only the first row of each table is compared.
        If tblImmDT.Rows(0)("CodiceCategoriaCatastale").ToString.Trim.ToUpper <> tblImmDM.Rows(0)("Categoria").ToString.Trim.ToUpper Then
            Return "S"
        Else
            Return "N"
        End If
    End Function

    ''' <summary>
    ''' 1-[ Sup.Denunciata / Sup.Arrotondata col.14 D.L. 201/11 ] * 100
    ''' 10,4% è TOLLERANZA ACCETTABILE non va quindi fatta la verifica
    ''' </summary>
    ''' <param name="tblImmDT"></param>
    ''' <param name="calcSupArt14Dl201_11"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Elaborazione1ImmobiliDifferenzaSupPerc(ByVal tblImmDT As DataTable, ByVal calcSupArt14Dl201_11 As String) As String
        'Esistono valori validi di superfici
        If tblImmDT Is Nothing OrElse tblImmDT.Rows.Count = 0 OrElse Not isDouble(tblImmDT.Rows(0)("SuperficieDichiarata").ToString.Trim) OrElse _
           Not isDouble(calcSupArt14Dl201_11) OrElse cnDbl(calcSupArt14Dl201_11) = 0.0 Then
            ' Returns "" when the declared surface or the computed surface is not numeric, and
            ' also when the computed surface is zero, which avoids dividing by it.
            Return ""
        End If

        ' The result is declared / computed × 100 − 100, so it shows how far above or below the
        ' computed surface the declared one is. For example, 90 declared against 100 computed
        ' gives −10, and 110 against 100 gives 10.
        Return FormattaVirgola((cnDbl(tblImmDT.Rows(0)("SuperficieDichiarata").ToString) / cnDbl(calcSupArt14Dl201_11) * 100.0) - 100.0)
    End Function

    ''' <summary>
    ''' Ritorna S se i dati metrici dMds e tarsu sono differenti nell'indirizzo
    ''' N se i dati metrici dMds e tarsu NON sono differenti nell'indirizzo
    ''' </summary>
    ''' <param name="tblImmDT"></param>
    ''' <param name="tblImmDM"></param>
    ''' <param name="tipoConfrontoIndirizzo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Elaborazione1ImmobiliIndirizzoDifferente(ByVal tblImmDT As DataTable, ByVal tblImmDM As DataTable, ByVal tipoConfrontoIndirizzo As Integer, ByVal includiConfrontoCivico As Boolean) As String
        'Esiste 1 solo immobile trovato in dati metrici
        If tblImmDT Is Nothing OrElse tblImmDM Is Nothing OrElse tblImmDT.Rows.Count = 0 OrElse tblImmDM.Rows.Count = 0 Then
            ' "" when either table is missing or empty. Only row 0 of each table takes part in the
            ' comparison.
            Return ""
        End If

        ' res stays "" for any tipoConfrontoIndirizzo not handled below, and for the street-code
        ' mode when fIDStrada is blank.
        Dim res As String = ""

        Select Case tipoConfrontoIndirizzo
            ' Street-name mode: the TARSU street name must equal the metric Toponimo and Denom
            ' joined by one space. Each part is trimmed and upper-cased on its own, so "Via Roma"
            ' against Toponimo "via " and Denom "roma" gives "N".
            Case eTipoConfrontoIndirizzo.ConfrontoNomeVia
                'CONFRONTO PER TOPONIMO
                'Versione senza confronto civico
                If Not includiConfrontoCivico Then
                    If tblImmDT.Rows(0)("DescrizioneVia").ToString.Trim.ToUpper <> tblImmDM.Rows(0)("Toponimo").ToString.Trim.ToUpper & " " & tblImmDM.Rows(0)("Denom").ToString.Trim.ToUpper Then
                        res = "S"
                    Else
                        res = "N"
                    End If
                Else
                    'Versione con confronto anche civico
                    If tblImmDT.Rows(0)("DescrizioneVia").ToString.Trim.ToUpper <> tblImmDM.Rows(0)("Toponimo").ToString.Trim.ToUpper & " " & tblImmDM.Rows(0)("Denom").ToString.Trim.ToUpper Or _
                               tblImmDT.Rows(0)("NumeroCivico").ToString.Trim.ToUpper <> RimuoviZeroIniziale(tblImmDM.Rows(0)("FCivico").ToString.Trim.ToUpper, -1) Then
                        res = "S"
                    Else
                        res = "N"
                    End If
                End If
            ' Street-code mode: only runs when the metric row has a non-blank fIDStrada. Otherwise
            ' the result stays "".
            Case eTipoConfrontoIndirizzo.ConfrontoCodificaVia
                'CONFRONTO PER STRADARIO
                If tblImmDM.Rows(0)("fIDStrada").ToString.Trim <> "" Then
                    ' These locals are passed to StradarioDatiMetriciOttieniInformazioni.
                    ' CodiceStradario is compared below as it stands after the call, and Comune
                    ' and Strada are not used here.
                    Dim CodiceStradario As String = ""
                    Dim Comune As String = ""
                    Dim Strada As String = ""
                    'Ottenimento dei dati da stampare per STRADA
                    StradarioDatiMetriciOttieniInformazioni(tblImmDM.Rows(0)("fIDStrada").ToString.Trim, CodiceStradario, Comune, Strada)

                    'Confronto per STRADARIO
                    'Versione senza confronto civico
                    If Not includiConfrontoCivico Then
                        ' The TARSU CodiceStradario is trimmed and upper-cased, but the value from
                        ' the street list is compared as returned, so its case and spaces must
                        ' already match.
                        If tblImmDT.Rows(0)("CodiceStradario").ToString.Trim.ToUpper <> CodiceStradario Then
                            res = "S"
                        Else
                            res = "N"
                        End If
                    Else
                        'Versione con confronto anche civico
                        If tblImmDT.Rows(0)("CodiceStradario").ToString.Trim.ToUpper <> CodiceStradario Or _
                            tblImmDT.Rows(0)("NumeroCivico").ToString.Trim.ToUpper <> RimuoviZeroIniziale(tblImmDM.Rows(0)("FCivico").ToString.Trim.ToUpper, -1) Then
                            res = "S"
                        Else
                            res = "N"
                        End If
                    End If

                End If
        End Select

        Return res
    End Function

    ''' <summary>
    ''' Ritorna S se i dati metrici dMds e tarsu sono differenti negli intestatari
    ''' N se i dati metrici dMds e tarsu NON sono differenti negli intestatari
    ''' </summary>
    ''' <param name="tblIntDT"></param>
    ''' <param name="tblIntDM"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Elaborazione1ImmobiliIntestatarioDifferente(ByVal tblIntDT As DataTable, ByVal tblIntDM As DataTable) As String
        ' "" when either holder table is missing or empty, so no verdict is reported without data
        ' on both sides.
        If tblIntDT Is Nothing OrElse tblIntDM Is Nothing OrElse tblIntDT.Rows.Count = 0 OrElse tblIntDM.Rows.Count = 0 Then
            Return ""
        End If

        'Scorre gli intestatari del programma denunce tarsu
        For i As Integer = 0 To tblIntDT.Rows.Count - 1
            ' Reset for each TARSU holder. It becomes True once any metric holder matches.
            Dim fatto As Boolean = False

            'Scorre gli intestatari del programma dati metrici
            For j As Integer = 0 To tblIntDM.Rows.Count - 1
                'Cerca l'intestatario
                If (tblIntDT.Rows(i)("PartitaIva").ToString.Trim.ToUpper = tblIntDM.Rows(j)("CF").ToString.Trim.ToUpper And tblIntDT.Rows(i)("PartitaIva").ToString.Trim.ToUpper <> "" And tblIntDM.Rows(j)("CF").ToString.Trim.ToUpper <> "") Or _
                    (tblIntDT.Rows(i)("CodiceFiscale").ToString.Trim.ToUpper = tblIntDM.Rows(j)("CF").ToString.Trim.ToUpper And tblIntDT.Rows(i)("CodiceFiscale").ToString.Trim.ToUpper <> "" And tblIntDM.Rows(j)("CF").ToString.Trim.ToUpper <> "") Then

                    fatto = True
                End If
            Next

            'Questo soggetto non è presente nel programma dati metrici
            If Not fatto Then
                ' Stops at the first TARSU holder with no metric match. For example, holders with
                ' CF X and P.IVA Y against metric CFs {X} give "S" when Y is checked.
                Return "S"
            End If
        Next

        ' "N" means every TARSU holder was found. Extra metric holders that are absent from the
        ' TARSU table do not change the result.
        Return "N"
    End Function

    ''' <summary>
    ''' [ Superficie N.C.E.U. (in mq) ] / [ 100 - 4% spese tecniche (ART.15 DL 201/2011) ] *80%
    ''' @@@cambiata la formula - MANCA 4% spese tecniche (ART.15 DL 201/2011)
    ''' </summary>
    ''' <param name="tblImmobiliDatiMetriciSister"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Elaborazione1ImmobiliSupArt15D1201(ByVal tblImmobiliDatiMetriciSister As DataTable) As String
        ' A blank metric Superficie gives "" instead of a number.
        If tblImmobiliDatiMetriciSister Is Nothing OrElse tblImmobiliDatiMetriciSister.Rows.Count = 0 OrElse tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString.Trim = "" Then
            Return ""
        Else
            ' Superficie is divided by 100 and multiplied by PERCENTUALE_SUPERFICIE_TASSARE, so
            ' the constant acts as a percentage. With a Superficie of 120 and a constant of 50,
            ' the result is 60 before FormattaVirgola formats it.
            Return FormattaVirgola(cnDbl(tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString) / 100.0 * PERCENTUALE_SUPERFICIE_TASSARE)
        End If
    End Function
    ''' <summary>
    ''' Returns the square-metre difference, declared surface minus computed surface, as a string.
    ''' Both values are checked with isDouble and then converted with cnInt before subtracting.
    ''' </summary>
    Public Function Elaborazione1ImmobiliDifferenzaSupMq(ByVal tblImmobiliDenunceTarsu As DataTable, ByVal calcSupArt14Dl201_11 As String) As String
        ' An empty or missing TARSU table, a non-numeric computed surface, or a non-numeric
        ' declared surface all give "".
        If tblImmobiliDenunceTarsu Is Nothing OrElse tblImmobiliDenunceTarsu.Rows.Count = 0 Then
            Return ""
        End If
        If Not isDouble(calcSupArt14Dl201_11) Then
            Return ""
        End If
        If Not isDouble(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString) Then
            Return ""
        End If

        ' For whole-number inputs, 100 declared and 80 computed return "20". A declared surface
        ' below the computed one gives a negative string such as "-15".
        Return (cnInt(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString) - cnInt(calcSupArt14Dl201_11)).ToString
    End Function

#End Region
End Class
