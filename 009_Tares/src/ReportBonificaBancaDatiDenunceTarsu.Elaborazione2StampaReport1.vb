' Builds one verification block of a semicolon-separated report by comparing the rows in
' tblImmobiliDenunceTarsu and tblIntestatariDenunceTarsu against DatiMetrici rows, cadastral rows
' and ICI object rows, and writes the block through a StreamWriter. Elaborazione2StampaReport1
' drives the flow. It fetches DatiMetrici rows by the Uiu_Id of the first unit row, asks the
' comparison helpers in this file for address, owner, surface and AbitazionePrincipale values, and
' then writes header (T) and data (D) lines for each section. Every line starts with the formatted
' Elaborazione2NumeroVerificheReport1 value, so all sections of one check share that key. When a
' helper cannot decide it returns "", and that empty text is written as is.
Imports System.IO

Partial Public Class ReportBonificaBancaDatiDenunceTarsu

    ''' <summary>
    ''' Returns SuperficieDichiarata of row 0 minus calcSupArt14Dl201_11 as text, with both values
    ''' taken through Fn.cnInt, and reads no other row. It returns "" when the table is null or
    ''' empty, or when Fn.isDouble rejects either value. Example: values that convert to 120 and 96
    ''' give "24", and a declared value below the reference gives a negative string such as "-6".
    ''' </summary>
    Public Function Elaborazione2ImmobiliDifferenzaSupMq(
                             ByVal tblImmobiliDenunceTarsu As DataTable _
                 , ByVal calcSupArt14Dl201_11 As String _
                   ) As String

        If tblImmobiliDenunceTarsu Is Nothing OrElse tblImmobiliDenunceTarsu.Rows.Count = 0 Then
            Return ""
        End If

        If Not Fn.isDouble(calcSupArt14Dl201_11) Then
            Return ""
        End If

        If Not Fn.isDouble(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString) Then
            Return ""
        End If
        Return (Fn.cnInt(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString) - Fn.cnInt(calcSupArt14Dl201_11)).ToString

    End Function

    ''' <summary>
    ''' Decides only when tblOggettiICI has exactly one row; no rows or several rows give "". With
    ''' one row, an AbitazionePrincipale of "S" (after trim and uppercase) gives "S" when
    ''' TipoRicerca equals ICI_TIPO_RicercaIdent and "S - VERIFICARE" when it equals
    ''' ICI_TIPO_RicercaCFPIVA. Any other combination, including an unmatched TipoRicerca, gives
    ''' "N".
    ''' </summary>
    Public Function Elaborazione2ICIAbitazionePrincipale(
                         ByVal tblOggettiICI As DataTable _
                       ) As String

        If tblOggettiICI Is Nothing OrElse tblOggettiICI.Rows.Count = 0 Then
            Return ""
        End If

        If tblOggettiICI.Rows.Count = 1 Then
            ' And does not short-circuit, so both column reads run on every call, and both columns
            ' must exist in the table.
            If tblOggettiICI.Rows(0)("TipoRicerca").ToString = ICI_TIPO_RicercaIdent And tblOggettiICI.Rows(0)("AbitazionePrincipale").ToString.Trim.ToUpper = "S" Then
                Return "S"
            ElseIf tblOggettiICI.Rows(0)("TipoRicerca").ToString = ICI_TIPO_RicercaCFPIVA And tblOggettiICI.Rows(0)("AbitazionePrincipale").ToString.Trim.ToUpper = "S" Then
                Return "S - VERIFICARE"
            Else
                Return "N"
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Writes the sections for one unit in a fixed order: the DTIMMSOG header and data, the DTSOGG
    ''' owners, the DMSOGG owners, then CATIMM/CATS groups and ICI rows when present. Row 0 is read
    ''' without a check from tblUiuImmobiliDatiMetriciSister, from tblImmobiliDenunceTarsu and from
    ''' the DatiMetrici table fetched by Uiu_Id, so each must have at least one row.
    ''' tblIntestatariDenunceTarsu must not be null.
    ''' </summary>
    Public Sub Elaborazione2StampaReport1(
                         ByVal sw As StreamWriter _
                       , ByVal tblImmobiliDenunceTarsu As DataTable _
                       , ByVal tblIntestatariDenunceTarsu As DataTable _
                       , ByVal tblUiuImmobiliDatiMetriciSister As DataTable _
                       , ByVal fIDCatastoSister As String _
                       , ByVal tblOggettiICI As DataTable _
                       , ByVal tipoConfrontoIndirizzo As Integer _
                       , ByVal includiConfrontoCivico As Boolean _
                     )

        Dim tmpStringa As String

        Dim tblImmobileDatiMetrici As DataTable
        Dim tblIntestatarioDatiMetrici As DataTable
        Dim immobileIndirizzoDifferente As String
        Dim intestatarioDifferente As String
        Dim SupArt14Dl201_11 As String
        Dim calcDifferenzaInMq As String
        Dim calcDifferenzaInPerc As String

        Dim tblCatSicImmobili As DataTable
        Dim tblCatSisIntestatari As DataTable

        Dim abitazionePrincipale As String

        Dim cf As String
        Dim pi As String

        ' Both DatiMetrici lookups use only the Uiu_Id of the first unit row; other rows of
        ' tblUiuImmobiliDatiMetriciSister are ignored here.
        tblImmobileDatiMetrici = Elaborazione2OttieniImmobileDatiMetriciTarsu(tblUiuImmobiliDatiMetriciSister.Rows(0)("Uiu_Id").ToString)

        tblIntestatarioDatiMetrici = Elaborazione2OttieniIntestatarioDatiMetriciTarsu(tblUiuImmobiliDatiMetriciSister.Rows(0)("Uiu_Id").ToString)

        ' The address and owner flags compare the DT tables with the DatiMetrici rows fetched
        ' above, not with tblUiuImmobiliDatiMetriciSister itself.
        immobileIndirizzoDifferente = Elaborazione2ImmobiliIndirizzoDifferente(tblImmobiliDenunceTarsu, tblImmobileDatiMetrici, tipoConfrontoIndirizzo, includiConfrontoCivico)
        intestatarioDifferente = Elaborazione2ImmobiliIntestatarioDifferente(tblIntestatariDenunceTarsu, tblIntestatarioDatiMetrici)

        ' SupArt14Dl201_11 feeds both difference helpers, so if Fn.isDouble rejects it, both
        ' difference columns come out "".
        SupArt14Dl201_11 = Elaborazione2ImmobiliSupArt15D1201(tblImmobileDatiMetrici)
        calcDifferenzaInPerc = Elaborazione2ImmobiliDifferenzaSupPerc(tblImmobiliDenunceTarsu, SupArt14Dl201_11)
        calcDifferenzaInMq = Elaborazione2ImmobiliDifferenzaSupMq(tblImmobiliDenunceTarsu, SupArt14Dl201_11)

        ' The value depends only on tblOggettiICI; with more than one ICI row this column is
        ' empty, although every ICI row is still listed in the ICI section further down.
        abitazionePrincipale = Elaborazione2ICIAbitazionePrincipale(tblOggettiICI)

        ' The cadastral lookup uses the SezUrb, Foglio, Numero and Sub of the DatiMetrici row. It
        ' runs first with True as its last argument and is repeated with False only when the first
        ' call returns no rows. The Catasto column reports S if either attempt found a row.
        tblCatSicImmobili = Elaborazione1OttieniImmobiliCatastoSISTER(fIDCatastoSister, tblImmobileDatiMetrici.Rows(0)("SezUrb").ToString, tblImmobileDatiMetrici.Rows(0)("Foglio").ToString, tblImmobileDatiMetrici.Rows(0)("Numero").ToString, tblImmobileDatiMetrici.Rows(0)("Sub").ToString, True)
        If tblCatSicImmobili.Rows.Count = 0 Then
            tblCatSicImmobili = Elaborazione1OttieniImmobiliCatastoSISTER(fIDCatastoSister, tblImmobileDatiMetrici.Rows(0)("SezUrb").ToString, tblImmobileDatiMetrici.Rows(0)("Foglio").ToString, tblImmobileDatiMetrici.Rows(0)("Numero").ToString, tblImmobileDatiMetrici.Rows(0)("Sub").ToString, False)
        End If

        If tblCatSicImmobili.Rows.Count > 0 Then

            tblCatSisIntestatari = Elaborazione1OttieniIntestatariCatastoSISTER(tblCatSicImmobili.Rows(0)("fIDImport").ToString, tblCatSicImmobili.Rows(0)("IdentificativoImmobile").ToString)

        End If

        ' cf and pi default to empty so the DTIMMSOG data line keeps all its columns when there
        ' are no owner rows; only the first owner's codes are shown.
        cf = String.Empty
        pi = String.Empty
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            cf = tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString
            pi = tblIntestatariDenunceTarsu.Rows(0)("PartitaIVA").ToString
        End If

        ' The padded header captions must stay in the same order as the fields of the data line
        ' below; adding or moving a column means changing both strings together.
        tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";T;DTIMMSOG;Cod.Fiscale                         ;P.IVA                                 ;DT Sezione                                                                                  ;DT Foglio                                                                                  ;DT Numero                                                                                         ;DT Subalterno                                                                                  ;DM Sezione                                                         ;DM Foglio                                                           ;DM Numero                                                        ;DM Subalterno                                                    ;DT Superfice dich.                                                                              ;DM Superfice                                                           ;SupArt14Dl201/11 80%                              ;Differenza in mq sull' 80%                        ;Differenza in % sull'80%                            ;DT Cat.                                                                                             ;DM Cat.                                                               ;DT Indirizzo                                                                                                                                                 ;DM Indirizzo                                                                    ;Intestatario differente                                 ;Indirizzo differente                                 ;Abitazione principale                                   ;Catasto;"
        sw.WriteLine(tmpStringa)
        ' The DT address is DescrizioneVia and NumeroCivico joined by a space. The last field is S
        ' when a cadastral row was found and N otherwise, and it is written without
        ' Fn.FormattaValoreCsv.
        tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";D;DTIMMSOG;" & Fn.FormattaValoreCsv(cf) & ";" & Fn.FormattaValoreCsv(pi) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SezioneCatastale").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("FoglioCatastale").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("NumeroMappaleCatastale").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SubalternoCatastale").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("SezUrb").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("Foglio").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("Numero").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("Sub").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("Superficie").ToString) & ";" & Fn.FormattaValoreCsv(SupArt14Dl201_11) & ";" & Fn.FormattaValoreCsv(calcDifferenzaInMq) & ";" & Fn.FormattaValoreCsv(calcDifferenzaInPerc) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("CodiceCategoriaCatastale").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("Categoria").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("DescrizioneVia").ToString & " " & tblImmobiliDenunceTarsu.Rows(0)("NumeroCivico").ToString) & ";" & Fn.FormattaValoreCsv(tblImmobileDatiMetrici.Rows(0)("IndirizzoFabbricato").ToString) & ";" & Fn.FormattaValoreCsv(intestatarioDifferente) & ";" & Fn.FormattaValoreCsv(immobileIndirizzoDifferente) & ";" & Fn.FormattaValoreCsv(abitazionePrincipale) & ";" & IIf((Not tblCatSicImmobili Is Nothing AndAlso tblCatSicImmobili.Rows.Count > 0), "S", "N") & ";"
        sw.WriteLine(tmpStringa)

        tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";T;DTSOGG;Cod.Contribuente;PartitaIVA;CodiceFiscale;Cognome;Nome;RagioneSociale;Via;Civico"
        sw.WriteLine(tmpStringa)

        ' One DTSOGG data line is written per owner row; an empty owner table writes only the
        ' header.
        For i As Integer = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";D;DTSOGG;" & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("CodiceContribuente").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("PartitaIVA").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("Cognome").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("Nome").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("RagioneSociale").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("DescrizioneVia").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("NumeroCivico").ToString)
            sw.WriteLine(tmpStringa)
        Next

        tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";T;DMSOGG;;;Cod.Fiscale/P.IVA                                                      ;Cognome/Denominazione                                                             ;Nome                                                                     ;Sesso                                                                     ;DataNascita                                                                      ;Comune                                                                    ;Provincia                                                                     ;"
        sw.WriteLine(tmpStringa)

        ' One DMSOGG line is written per DatiMetrici owner row, filling the same columns the
        ' header above names after its two empty fields.
        For i As Integer = 0 To tblIntestatarioDatiMetrici.Rows.Count - 1
            tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";D;DMSOGG;;;" & Fn.FormattaValoreCsv(tblIntestatarioDatiMetrici.Rows(i)("CF").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatarioDatiMetrici.Rows(i)("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatarioDatiMetrici.Rows(i)("Nome").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatarioDatiMetrici.Rows(i)("Sesso").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatarioDatiMetrici.Rows(i)("DataNascita").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatarioDatiMetrici.Rows(i)("comune").ToString) & ";" & Fn.FormattaValoreCsv(tblIntestatarioDatiMetrici.Rows(i)("provincia").ToString) & ";"
            sw.WriteLine(tmpStringa)
        Next


        If Not tblCatSicImmobili Is Nothing AndAlso tblCatSicImmobili.Rows.Count > 0 Then

            ' Each cadastral row gets its own CATIMM header and data line, followed by its own
            ' CATS header and owner lines, so the headers repeat once per cadastral row.
            For i As Integer = 0 To tblCatSicImmobili.Rows.Count - 1

                tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";T;CATIMM;SEZIONE                                                                                   ;INDIRIZZO                                                                                   ;Categoria                                                                             ;Classe                                                                             ;Consistenza                                                                             ;Superficie                                                                             ;RenditaLire                                                                             ;RenditaEuro                                                                             ;Annotazione; "
                sw.WriteLine(tmpStringa)

                tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";D;CATIMM;" & Fn.FormattaValoreCsv(tblCatSicImmobili.Rows(i)("SezioneUrbana").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSicImmobili.Rows(i)("IndirizImmobile").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSicImmobili.Rows(i)("Categoria").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSicImmobili.Rows(i)("Classe").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSicImmobili.Rows(i)("Consistenza").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSicImmobili.Rows(i)("Superficie").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSicImmobili.Rows(i)("RenditaLire").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSicImmobili.Rows(i)("RenditaEuro").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSicImmobili.Rows(i)("Annotazione").ToString) & ";"
                sw.WriteLine(tmpStringa)

                ' Declared As Object, so Rows and the column reads below are resolved late, at run
                ' time.
                Dim tblCatSisIntestatariSub As Object
                ' Owners are fetched for every cadastral row by its fIDImport and
                ' IdentificativoImmobile, not only for row 0.
                tblCatSisIntestatariSub = Elaborazione1OttieniIntestatariCatastoSISTER(tblCatSicImmobili.Rows(i)("fIDImport").ToString, tblCatSicImmobili.Rows(i)("IdentificativoImmobile").ToString)

                tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";T;CATS;DataReg.                                                                                          ;Num.Nota                                                                                      ;Cod.Fiscale/P.IVA                                                                                    ;Denominazione                                                                                       ;DataNas                                                                                      ;Quota                                                                                      ;Descrizione diritto                                                                                       ;"
                sw.WriteLine(tmpStringa)

                For l As Integer = 0 To tblCatSisIntestatariSub.Rows.Count - 1
                    tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";D;CATS;" & Fn.FormattaValoreCsv(tblCatSisIntestatariSub.Rows(l)("DataReg").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSisIntestatariSub.Rows(l)("NumNota").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSisIntestatariSub.Rows(l)("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSisIntestatariSub.Rows(l)("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSisIntestatariSub.Rows(l)("DatNas").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSisIntestatariSub.Rows(l)("Quota").ToString) & ";" & Fn.FormattaValoreCsv(tblCatSisIntestatariSub.Rows(l)("DescrizioneDirittto").ToString) & ";"
                    sw.WriteLine(tmpStringa)
                Next
            Next
        End If

        ' The whole ICI section, header included, is skipped when tblOggettiICI is null or empty.
        If Not tblOggettiICI Is Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then

            tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";T;ICI     ;AnnoDich.                                                                      ;Num.Dich.                                                                         ;CodiceFiscale                                                               ;PartitaIVA                                                               ;Cognome                                                              ;Nome                                                                ;RagioneSociale                                                               ;CodiceOggetto                                                               ;Abit.Princ.                                                                        ;Sezione                                                                        ;Foglio                                                                        ;Numero                                                                ;Subalterno                                                               ;Indirizzo                                                                      ;Civico;"
            sw.WriteLine(tmpStringa)

            For z As Integer = 0 To tblOggettiICI.Rows.Count - 1

                Dim tblOggettiICI_Dettaglio As DataTable
                ' Each ICI row is read again as detail by AnnoDichiarazione, NumeroDichiarazione
                ' and CodiceOggetto. Only row 0 of that detail is printed, so the lookup must
                ' return at least one row.
                tblOggettiICI_Dettaglio = Elaborazione2OggettiICIDettaglio(tblOggettiICI.Rows(z)("AnnoDichiarazione").ToString, tblOggettiICI.Rows(z)("NumeroDichiarazione").ToString, tblOggettiICI.Rows(z)("CodiceOggetto").ToString)

                tmpStringa = Fn.FormattaValoreCsv(Elaborazione2NumeroVerificheReport1) & ";D;ICI;" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("AnnoDichiarazione").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("NumeroDichiarazione").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("PartitaIVA").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("Cognome").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("Nome").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("RagioneSociale").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("CodiceOggetto").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("AbitazionePrincipale").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("SezioneCatastale").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("FoglioCatastale").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("Mappale").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("Subalterno").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("DenominazioneVia").ToString) & ";" & Fn.FormattaValoreCsv(tblOggettiICI_Dettaglio.Rows(0)("NumeroCivico").ToString) & ";"
                sw.WriteLine(tmpStringa)

            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns "S" when the address of the first DT row differs from the first DM row and "N" when
    ''' it matches. It returns "" when either table is null or empty, when tipoConfrontoIndirizzo
    ''' matches neither case, or when ConfrontoCodificaVia finds a blank fIDStrada.
    ''' </summary>
    Public Function Elaborazione2ImmobiliIndirizzoDifferente(
                           ByVal tblImmDT As DataTable _
                         , ByVal tblImmDM As DataTable _
                         , ByVal tipoConfrontoIndirizzo As Integer _
                         , ByVal includiConfrontoCivico As Boolean _
                       ) As String

        Dim result As String

        If tblImmDT Is Nothing OrElse tblImmDM Is Nothing OrElse tblImmDT.Rows.Count = 0 OrElse tblImmDM.Rows.Count = 0 Then
            Return ""
        End If

        result = ""

        Select Case tipoConfrontoIndirizzo
            Case eTipoConfrontoIndirizzo.ConfrontoNomeVia
                If Not includiConfrontoCivico Then
                    ' Both sides are compared as trimmed uppercase text, with the DM Toponimo and
                    ' Denom joined by one space. Example: DescrizioneVia "Via Roma" against
                    ' Toponimo "VIA" and Denom "roma" gives "VIA ROMA" on both sides, so the
                    ' result is "N".
                    If tblImmDT.Rows(0)("DescrizioneVia").ToString.Trim.ToUpper <> tblImmDM.Rows(0)("Toponimo").ToString.Trim.ToUpper & " " & tblImmDM.Rows(0)("Denom").ToString.Trim.ToUpper Then
                        result = "S"
                    Else
                        result = "N"
                    End If
                Else
                    ' Or evaluates both sides, and a mismatch in the street or in the civic number
                    ' alone gives "S". The DM FCivico goes through Fn.RimuoviZeroIniziale before
                    ' it is compared with the trimmed uppercase NumeroCivico.
                    If (tblImmDT.Rows(0)("DescrizioneVia").ToString.Trim.ToUpper <> tblImmDM.Rows(0)("Toponimo").ToString.Trim.ToUpper & " " & tblImmDM.Rows(0)("Denom").ToString.Trim.ToUpper) Or
                    (tblImmDT.Rows(0)("NumeroCivico").ToString.Trim.ToUpper <> Fn.RimuoviZeroIniziale(tblImmDM.Rows(0)("FCivico").ToString.Trim.ToUpper, -1)) Then
                        result = "S"
                    Else
                        result = "N"
                    End If
                End If

            Case eTipoConfrontoIndirizzo.ConfrontoCodificaVia
                ' With a blank fIDStrada no comparison is made, and result stays "".
                If tblImmDM.Rows(0)("fIDStrada").ToString.Trim <> "" Then

                    Dim DescrizioneStradario As String = ""
                    Dim TipoStradario As String = ""
                    Dim CodiceStradario As String = ""
                    ' The three locals start empty and are passed to
                    ' StradarioDatiMetriciOttieniInformazioni. Only DescrizioneStradario, as it
                    ' stands after the call, is compared below against the trimmed uppercase
                    ' CodiceStradario of the DT row.
                    StradarioDatiMetriciOttieniInformazioni(tblImmDM.Rows(0)("fIDStrada").ToString.Trim, DescrizioneStradario, TipoStradario, CodiceStradario)

                    If Not includiConfrontoCivico Then
                        If tblImmDT.Rows(0)("CodiceStradario").ToString.Trim.ToUpper <> DescrizioneStradario Then
                            result = "S"
                        Else
                            result = "N"
                        End If
                    Else
                        If (tblImmDT.Rows(0)("CodiceStradario").ToString.Trim.ToUpper <> DescrizioneStradario) Or (tblImmDT.Rows(0)("NumeroCivico").ToString.Trim.ToUpper <> Fn.RimuoviZeroIniziale(tblImmDM.Rows(0)("FCivico").ToString.Trim.ToUpper, -1)) Then
                            result = "S"
                        Else
                            result = "N"
                        End If
                    End If
                End If
        End Select

        Return result

    End Function

    ''' <summary>
    ''' Returns "S" as soon as one DT owner has no DM owner whose CF equals that owner's PartitaIva
    ''' or CodiceFiscale, and "N" when every DT owner finds a match; a null or empty table gives "".
    ''' Extra DM owners never lead to "S". Example: DT codes A and B against DM CF values A and C
    ''' give "S", because B has no match.
    ''' </summary>
    Public Function Elaborazione2ImmobiliIntestatarioDifferente(
                           ByVal tblIntDT As DataTable _
                         , ByVal tblIntDM As DataTable _
                       ) As String

        Dim trovato As Boolean

        If tblIntDT Is Nothing OrElse tblIntDM Is Nothing OrElse tblIntDT.Rows.Count = 0 OrElse tblIntDM.Rows.Count = 0 Then
            Return ""
        End If

        For sourceRow As Integer = 0 To tblIntDT.Rows.Count - 1
            trovato = False
            For destRow As Integer = 0 To tblIntDM.Rows.Count - 1
                ' And binds tighter than Or, so a match is either PartitaIva equal to CF or
                ' CodiceFiscale equal to CF. Each side is compared trimmed and uppercased and
                ' needs both values non-blank, which keeps two blank codes from counting as a
                ' match.
                If tblIntDT.Rows(sourceRow)("PartitaIva").ToString.Trim.ToUpper = tblIntDM.Rows(destRow)("CF").ToString.Trim.ToUpper And tblIntDT.Rows(sourceRow)("PartitaIva").ToString.Trim.ToUpper <> "" And tblIntDM.Rows(destRow)("CF").ToString.Trim.ToUpper <> "" Or
                    tblIntDT.Rows(sourceRow)("CodiceFiscale").ToString.Trim.ToUpper = tblIntDM.Rows(destRow)("CF").ToString.Trim.ToUpper And tblIntDT.Rows(sourceRow)("CodiceFiscale").ToString.Trim.ToUpper <> "" And tblIntDM.Rows(destRow)("CF").ToString.Trim.ToUpper <> "" Then
                    trovato = True
                End If
            Next
            ' trovato is reset for each DT owner, so a single unmatched owner is enough to return
            ' "S".
            If Not trovato Then
                Return "S"
            End If
        Next
        Return "N"
    End Function

    ''' <summary>
    ''' Returns how far, in percent, SuperficieDichiarata of row 0 lies above or below
    ''' calcSupArt14Dl201_11, computed as declared / reference * 100 - 100 and passed through CStr
    ''' and Fn.FormattaVirgola. Example: 120 and 96 give 25, while 72 and 96 give -25. It returns ""
    ''' for a null or empty table, for values Fn.isDouble rejects, and for a zero reference, which
    ''' keeps the division from running.
    ''' </summary>
    Public Function Elaborazione2ImmobiliDifferenzaSupPerc(
                             ByVal tblImmDT As DataTable _
                           , ByVal calcSupArt14Dl201_11 As String _
                       ) As String

        If tblImmDT Is Nothing OrElse tblImmDT.Rows.Count = 0 OrElse Not Fn.isDouble(tblImmDT.Rows(0)("SuperficieDichiarata").ToString.Trim) OrElse Not Fn.isDouble(calcSupArt14Dl201_11) OrElse Fn.cnDbl(calcSupArt14Dl201_11) = 0 Then
            Return ""
        End If

        Return Fn.FormattaVirgola(CStr(Fn.cnDbl(tblImmDT.Rows(0)("SuperficieDichiarata").ToString) / Fn.cnDbl(calcSupArt14Dl201_11) * 100 - 100))

    End Function

    ''' <summary>
    ''' Returns True when any row has a trimmed Uiu_Id that differs from the one in row 0, meaning
    ''' more than one distinct Uiu_Id is present. One row, zero rows (the loop does not run) or
    ''' all-equal values give False. The table itself must not be null.
    ''' </summary>
    Public Function Elaborazione2DatiMetriciVerificaPiuImmobili(
                             ByVal tblIntestatariDatiMetriciTarsu As DataTable _
                        ) As Boolean

        If tblIntestatariDatiMetriciTarsu.Rows.Count = 1 Then
            Return False
        End If

        For i As Integer = 1 To tblIntestatariDatiMetriciTarsu.Rows.Count - 1
            If tblIntestatariDatiMetriciTarsu.Rows(0)("Uiu_Id").ToString.Trim <> tblIntestatariDatiMetriciTarsu.Rows(i)("Uiu_Id").ToString.Trim Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
