Imports System.Data.SqlClient

Partial Public Class Report15BonificaBancaDatiDenunceTarsu


    ''' <summary>
    ''' Variabile che mantine la connessione utilizzata
    ''' </summary>
    ''' <remarks></remarks>
    Private mConnessioneUtilizzare As Global.System.Data.Common.DbConnection
    ''' <summary>
    ''' Proprieta pubblica che mantine la connessione utilizzata
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnessionUtilizzare() As Global.System.Data.Common.DbConnection
        Get
            Return Me.mConnessioneUtilizzare
        End Get
        Set(ByVal value As Global.System.Data.Common.DbConnection)
            Me.mConnessioneUtilizzare = value
        End Set
    End Property

    Private Const ICI_TIPO_RicercaIdent As String = "RicercaIdentificativo"
    Private Const ICI_TIPO_RicercaCFPIVA As String = "RicercaCodiceFiscalePIVA"

#Region "Elaborazione Report 1"

#Region "Proprieta"

    ''' <summary>
    ''' Variabile che mantine la proprieta che indica se e stata annullata l'elaborazione
    ''' </summary>
    ''' <remarks></remarks>
    Private mElaborazione1Annullata As Boolean

    ''' <summary>
    ''' Proprieta pubblica che indica se e stata annullata l'elaborazione
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Elaborazione1Annullata() As Boolean
        Get
            Return Me.mElaborazione1Annullata
        End Get
    End Property

    ''' <summary>
    ''' Variabile che mantiene la proprieta che indica quanti errori si sono verificati durante l'elaborazione
    ''' </summary>
    ''' <remarks></remarks>
    Private mElaborazioneNumeroErrori As Integer

    ''' <summary>
    ''' Proprieta pubblica che indica quanti errori si sono verificati durante l'elaborazione
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Elaborazione1NumeroErrori() As Integer
        Get
            Return Me.mElaborazioneNumeroErrori
        End Get
        Set(ByVal value As Integer)
            Me.mElaborazioneNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Procedura che permette di annullare l'elaborazione
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Elaborazione1Annulla()
        Me.mElaborazione1Annullata = True
    End Sub

    ''' <summary>
    ''' Variabile che mantiene la proprieta che indica quali record dell'elaborazione sono stati modificati
    ''' </summary>
    ''' <remarks></remarks>
    Private mElaborazione1ProgressoCorrente As Integer

    ''' <summary>
    ''' Proprieta pubblica che indica quali record dell'elaborazione sono stati modificati
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Elaborazione1ProgressoCorrente() As Integer
        Get
            Return Me.mElaborazione1ProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            Me.mElaborazione1ProgressoCorrente = value
        End Set
    End Property

    ''' <summary>
    ''' Variabile che mantiene la proprieta che indica quante record devono essere modificati
    ''' </summary>
    ''' <remarks></remarks>
    Private mElaborazione1NumeroRecordElaborare As Integer

    ''' <summary>
    ''' Proprieta pubblica che indica quante record devono essere modificati
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Elaborazione1NumeroRecordElaborare() As Integer
        Get
            Return Me.mElaborazione1NumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            Me.mElaborazione1NumeroRecordElaborare = value
        End Set
    End Property

    ''' <summary>
    ''' Variabile che mantine la proprieta che indica quante verifiche bisogna fare al report
    ''' </summary>
    ''' <remarks></remarks>
    Private mElaborazione1NumeroVerificheReport1 As Integer

    ''' <summary>
    ''' Proprieta pubblica che indica quante verifiche bisogna fare al report
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Elaborazione1NumeroVerificheReport1() As Integer
        Get
            Return Me.mElaborazione1NumeroVerificheReport1
        End Get
        Set(ByVal value As Integer)
            Me.mElaborazione1NumeroVerificheReport1 = value
        End Set
    End Property

    ''' <summary>
    ''' Variabile che mantine la proprieta che indica quante verifiche bisogna fare al report
    ''' </summary>
    ''' <remarks></remarks>
    Private mElaborazione1NumeroVerificheReport2 As Integer

    ''' <summary>
    ''' Proprieta pubblica che indica quante verifiche bisogna fare al report
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Elaborazione1NumeroVerificheReport2() As Integer
        Get
            Return Me.mElaborazione1NumeroVerificheReport2
        End Get
        Set(ByVal value As Integer)
            Me.mElaborazione1NumeroVerificheReport2 = value
        End Set
    End Property

    ''' <summary>
    ''' Variabile che mantine la proprieta che indica quante verifiche bisogna fare al report
    ''' </summary>
    ''' <remarks></remarks>
    Private mElaborazione1NumeroVerificheReport3 As Integer

    ''' <summary>
    ''' Proprieta pubblica che indica quante verifiche bisogna fare al report
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Elaborazione1NumeroVerificheReport3() As Integer
        Get
            Return Me.mElaborazione1NumeroVerificheReport3
        End Get
        Set(ByVal value As Integer)
            Me.mElaborazione1NumeroVerificheReport3 = value
        End Set
    End Property

    ''' <summary>
    ''' Variabile che mantine la proprieta che indica quante verifiche bisogna fare al report
    ''' </summary>
    ''' <remarks></remarks>
    Private mElaborazione1NumeroVerificheReport4 As Integer

    ''' <summary>
    ''' Proprieta pubblica che indica quante verifiche bisogna fare al report
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Elaborazione1NumeroVerificheReport4() As Integer
        Get
            Return Me.mElaborazione1NumeroVerificheReport4
        End Get
        Set(ByVal value As Integer)
            Me.mElaborazione1NumeroVerificheReport4 = value
        End Set
    End Property

    ''' <summary>
    ''' Variabile che mantine la proprieta che indica quante verifiche bisogna fare al report
    ''' </summary>
    ''' <remarks></remarks>
    Private mElaborazione1NumeroVerificheReport5 As Integer

    ''' <summary>
    ''' Proprieta pubblica che indica quante verifiche bisogna fare al report
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Elaborazione1NumeroVerificheReport5() As Integer
        Get
            Return Me.mElaborazione1NumeroVerificheReport5
        End Get
        Set(ByVal value As Integer)
            Me.mElaborazione1NumeroVerificheReport5 = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Questa funzione permette di ottenere la casistica del report dell'immobile
    ''' </summary>
    ''' <param name="tblImmobiliDenunceTarsu">Dataset delle immobili denuncia</param>
    ''' <param name="tblImmobiliDatiMetriciSister">Dataset delle immobili dati metrici</param>
    ''' <param name="tblImmobiliCatastoSister">Dataset delle immobili catasto</param>
    ''' <returns>Ritorna il report task della casistica</returns>
    ''' <remarks></remarks>
    Public Function Elaborazione1OttieniCasisticaReport(ByVal tblImmobiliDenunceTarsu As DataTable, ByVal tblImmobiliDatiMetriciSister As DataTable, ByVal tblImmobiliCatastoSister As DataTable, ByVal Elaborazione1MarginePercentualeSup80 As String) As Elaborazione1CasisticaReport

        ' An empty margin is treated as zero, so the tolerance band collapses and only an exact
        ' match of the percentage difference lands in the "uguale" case.
        If Elaborazione1MarginePercentualeSup80 = "" Then Elaborazione1MarginePercentualeSup80 = "0"

        'Se la tblImmobileDAtiMetriciTarsu e' vuoto allora e' report denunce tarsu
        If tblImmobiliDatiMetriciSister Is Nothing OrElse tblImmobiliDatiMetriciSister.Rows.Count = 0 Then
            ' When no metric data is found for the property, the result is always
            ' ImmobiliSoloDenunceTarsu, whatever the declaration holds. The caller then runs the
            ' tax-code, succession and lease fallbacks and writes report 5.
            Return Elaborazione1CasisticaReport.ImmobiliSoloDenunceTarsu
        ElseIf ((tblImmobiliDatiMetriciSister IsNot Nothing AndAlso tblImmobiliDatiMetriciSister.Rows.Count > 0) AndAlso (tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString = "" Or tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString = "0")) Then
            ' Only the first metric row is inspected. A Superficie that is empty or exactly "0" as
            ' text sends the property to report 1 before any percentage is computed. A value such
            ' as "0,0" does not match here and goes on to the percentage branch.
            Return Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficie0
        ElseIf (tblImmobiliDatiMetriciSister IsNot Nothing AndAlso tblImmobiliDatiMetriciSister.Rows.Count > 0) Then
            ' The percentage difference compares the declaration with the art. 15 surface taken
            ' from the metric rows. Its sign decides the report: positive means declared above the
            ' threshold, negative means below.
            Dim superficiePercentuale As Double = Fn.cnDouble(Elaborazione1ImmobiliDifferenzaSupPerc(tblImmobiliDenunceTarsu, Elaborazione1ImmobiliSupArt15D1201(tblImmobiliDatiMetriciSister)))
            ' The margin is applied symmetrically around zero. With margin 5, a difference of 7
            ' gives Sup80, -7 gives Inf80, and 3 or -5 gives Uguale80. Both comparisons are
            ' strict, so a difference equal to the margin counts as "uguale".
            If superficiePercentuale - Fn.cnDouble(Elaborazione1MarginePercentualeSup80) > 0 Then
                Return Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieSup80
            ElseIf superficiePercentuale + Fn.cnDouble(Elaborazione1MarginePercentualeSup80) < 0 Then
                Return Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieInf80
            Else
                Return Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieUguale80
            End If

        End If
        Return Elaborazione1CasisticaReport.AltreCasistiche
    End Function

    Public Event AvanzamentoElaborazione1 As AvanzamentoElaborazione1Delegato 'Evento che avvisa quando si muove il ciclo

    ''' <summary>
    ''' Procedura che esegui l'elaborazione dei Report fornito
    ''' </summary>
    ''' <param name="filtroSezione"></param>
    ''' <param name="filtroFoglio"></param>
    ''' <param name="filtroNumero"></param>
    ''' <param name="filtroAnnoVerificaNucleoFamiliare">Anno per il quale si verifica il fatto che il dichiarante appartiene alla lista delle persone comprese nel nucleo familiare</param>
    ''' <param name="filtroSoloAttive"></param>
    ''' <param name="filtroCategoria"></param>
    ''' <param name="fIDCatastoSister"></param>
    ''' <param name="tipoConfrontoIndirizzo">Enumeratore che identifica il tipo di confronto da eseguire</param>
    ''' <param name="includiConfrontoCivico"></param>
    ''' <param name="includiIdentificativiSoloFoglioNumero"></param>
    ''' <param name="Elaborazione1MarginePercentualeSup80">Valore 0-20 margine di tolleranza della soglia percentuale 80% della superficie</param>
    ''' <param name="fileOutput"></param>
    ''' <remarks></remarks>
    Public Sub Elaborazione1Avvia(ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroAnnoVerificaNucleoFamiliare As String, ByVal filtroSoloAttive As Boolean, ByVal filtroCategoria As String, ByVal fIDCatastoSister As String, ByVal tipoConfrontoIndirizzo As Integer, ByVal includiConfrontoCivico As Boolean, ByVal includiIdentificativiSoloFoglioNumero As Boolean, ByVal Elaborazione1MarginePercentualeSup80 As String, ByVal fileOutput As String)

        Dim tblImmobiliDaAnalizzare As DataTable
        Dim tblImmobiliDenunceTarsu As DataTable
        Dim tblIntestatariDenunceTarsu As DataTable
        Dim listCodiciFiscali As New List(Of String)
        Dim listCodiceFiscaleDenunciantiNonDichiaranti As New List(Of String)
        Dim tblNucleoFamiliare As DataTable
        Dim segnalatoErroreNucleoFamiliare As Boolean
        Dim tblImmobiliDatiMetriciSister As DataTable
        Dim tblIntestatariImmobiliDatiMetriciSister As DataTable
        Dim tblImmobiliCatastoSister As DataTable
        Dim tblIntestatariImmobiliesCatastoSister As DataTable
        Dim tableDocfa As DataTable
        Dim tblOggettiICI As DataTable
        Dim tblImmobiliDatiMetriciContribuente As DataTable
        Dim tblSuccessioni As DataTable
        Dim tblLocazione As DataTable

        mElaborazione1Annullata = False
        'Apro la connessione e la assegno a tutti gli oggetti
        Me.ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection()

        'Estraiamo gli identificativi da analizzare
        tblImmobiliDaAnalizzare = Elaborazione1OttieniIdentificativiImmobiliAnalizzare(filtroSezione, filtroFoglio, filtroNumero, "", filtroCategoria, filtroSoloAttive, includiIdentificativiSoloFoglioNumero)

        'Per l'elaborazione
        Dim sWriterReport1 As IO.StreamWriter = New IO.StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E1_Rep1_DatiMetriciSup0"), False, Text.Encoding.Default)
        Dim sWriterReport2 As IO.StreamWriter = New IO.StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E1_Rep2_DenunceSupDatiMetrici"), False, Text.Encoding.Default)
        Dim sWriterReport3 As IO.StreamWriter = New IO.StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E1_Rep3_DenunceInfDatiMetrici"), False, Text.Encoding.Default)
        Dim sWriterReport4 As IO.StreamWriter = New IO.StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E1_Rep4_DenunceUgualeDatiMetrici"), False, Text.Encoding.Default)
        Dim sWriterReport5 As IO.StreamWriter = New IO.StreamWriter(fileOutput.Insert(fileOutput.Length - 4, "_E1_Rep5_NonTrovatoDatiMetrici"), False, Text.Encoding.Default)

        'File di LOG
        Dim fileName As String = String.Format("report15Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim eccezioneWriter As IO.StreamWriter = New IO.StreamWriter(fileName)

        'Reimposto gli avanzamenti
        Elaborazione1ProgressoCorrente = 0
        Elaborazione1NumeroErrori = 0
        ' The total is fixed once, before the loop. Progress goes from 1 to this value, one step
        ' per row, including rows that end in the error log.
        Elaborazione1NumeroRecordElaborare = tblImmobiliDaAnalizzare.Rows.Count

        'Ciclo su tutte le ricerche solo se non annullo 
        For i As Integer = 0 To tblImmobiliDaAnalizzare.Rows.Count - 1

            Try
                'Aggiorniamo l'avanzamento
                Elaborazione1ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione1()

                'Dataset die dati dell'immobile denuncia tarsu
                tblImmobiliDenunceTarsu = Nothing
                tblIntestatariDenunceTarsu = Nothing

                'Dataset dei dati metrici tarsu
                tblImmobiliDatiMetriciSister = Nothing
                tblIntestatariImmobiliDatiMetriciSister = Nothing

                'Dataset dei dati catasto sister
                tblImmobiliCatastoSister = Nothing
                tblIntestatariImmobiliesCatastoSister = Nothing

                'Dataset docfa
                tableDocfa = Nothing

                'Cerchiamo il contribuente a cui appartengono gli immobili
                listCodiciFiscali.Clear()
                listCodiceFiscaleDenunciantiNonDichiaranti.Clear()

                'Resetto il dataset del nucleo
                tblNucleoFamiliare = Nothing

                'Dataset dei dati metrici, successioni e locazioni per codice fiscale
                tblImmobiliDatiMetriciContribuente = Nothing
                tblLocazione = Nothing
                tblSuccessioni = Nothing

                'Dataset ICI oggetti ici
                tblOggettiICI = Nothing

                'Estraiamo l'immobile denuncia tarsu in base all'immobile che abbiamo preso dal Catasto/TARSU
                tblImmobiliDenunceTarsu = Elaborazione1OttieniImmobiliDenunceTarsu(tblImmobiliDaAnalizzare.Rows(i)("NumeroDenuncia").ToString, tblImmobiliDaAnalizzare.Rows(i)("CodiceContribuenteTARSU").ToString, tblImmobiliDaAnalizzare.Rows(i)("CodiceOggetto").ToString)

                If tblImmobiliDenunceTarsu.Rows.Count > 0 Then

                    'Estraggo il codice fiscale del contribuente
                    tblIntestatariDenunceTarsu = Elaborazione1OttieniIntestatariDenunceTarsu(tblImmobiliDenunceTarsu.Rows(0)("CodiceContribuente").ToString)

                End If

                'Se il contribuente esiste allora prendo il codice fiscale e lo inserisco nella lista dei codici fiscali
                If tblIntestatariDenunceTarsu IsNot Nothing AndAlso tblIntestatariDenunceTarsu.Rows.Count > 0 Then
                    'Aggiungo il codice fiscale e la partita iva dell'intestatario alla lista, li elimino solo se sono vuoti
                    If tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString.Trim <> "" Then listCodiciFiscali.Add(tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString)
                    ' The VAT number goes into the same list, after the tax code. Every later "by
                    ' tax code" search therefore also tries the VAT number, and an owner with
                    ' neither value leaves the list empty.
                    If tblIntestatariDenunceTarsu.Rows(0)("PartitaIVA").ToString.Trim <> "" Then listCodiciFiscali.Add(tblIntestatariDenunceTarsu.Rows(0)("PartitaIVA").ToString)
                End If

                'Riempio la lista di codici fiscali se c'e l'anno per cui vado a renderlo cercare nel nucleo familiare
                If filtroAnnoVerificaNucleoFamiliare.Trim <> "" AndAlso tblIntestatariDenunceTarsu IsNot Nothing AndAlso tblIntestatariDenunceTarsu.Rows.Count > 0 Then
                    ' The family lookup runs only when a verification year is given. Without a
                    ' year, listCodiceFiscaleDenunciantiNonDichiaranti stays empty and every
                    ' fallback that uses it finds nothing.
                    OttieniNucleoFamiliare(tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString.Trim, filtroAnnoVerificaNucleoFamiliare, tblNucleoFamiliare, listCodiceFiscaleDenunciantiNonDichiaranti, segnalatoErroreNucleoFamiliare)
                End If

                'Estraggo i dati metrici TARSU in base all'identificativo Immobile Catastale
                tblImmobiliDatiMetriciSister = Elaborazione1OttieniImmobileDatiMetriciTarsu(tblImmobiliDaAnalizzare.Rows(i)("SezioneCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("FoglioCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("NumeroMappaleCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("SubalternoCatastale").ToString, True)

                'Se ot risultati rieseguo la query senza filtrare per foglio ed estensione
                If tblImmobiliDatiMetriciSister.Rows.Count = 0 Then
                    ' The second query, with the last argument False, runs only when the first
                    ' returned no rows. Whatever the first query finds takes precedence, even if
                    ' the looser query would return more.
                    tblImmobiliDatiMetriciSister = Elaborazione1OttieniImmobileDatiMetriciTarsu(tblImmobiliDaAnalizzare.Rows(i)("SezioneCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("FoglioCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("NumeroMappaleCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("SubalternoCatastale").ToString, False)
                End If

                ' Owners are read only for the first metric row. The same first row is the one
                ' used for the surface check.
                If tblImmobiliDatiMetriciSister.Rows.Count > 0 Then tblIntestatariImmobiliDatiMetriciSister = Elaborazione1OttieniIntestatarioDatiMetriciTarsu(tblImmobiliDatiMetriciSister.Rows(0)("Uiu_Id").ToString)


                'Estraggo i dati catasto sister
                tblImmobiliCatastoSister = Elaborazione1OttieniImmobiliCatastoSISTER(fIDCatastoSister, tblImmobiliDaAnalizzare.Rows(i)("SezioneCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("FoglioCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("NumeroMappaleCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("SubalternoCatastale").ToString, True)

                'Se non ottengo risultati ripeto senza filtrare il foglio e il mappale
                If tblImmobiliCatastoSister.Rows.Count = 0 Then
                    ' Same two-step lookup as for the metric data: the False variant runs only
                    ' when the True variant returned nothing.
                    tblImmobiliCatastoSister = Elaborazione1OttieniImmobiliCatastoSISTER(fIDCatastoSister, tblImmobiliDaAnalizzare.Rows(i)("SezioneCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("FoglioCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("NumeroMappaleCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("SubalternoCatastale").ToString, False)
                End If

                ' Only the first cadastral row gives the import id and identifier used to look up
                ' the owners.
                If tblImmobiliCatastoSister.Rows.Count > 0 Then tblIntestatariImmobiliesCatastoSister = Elaborazione1OttieniIntestatariCatastoSISTER(tblImmobiliCatastoSister.Rows(0)("fIDImport").ToString, tblImmobiliCatastoSister.Rows(0)("IdentificativoImmobile").ToString)


                '2015-04-13: Cerchiamo in docfa per l'identificativo analizzato
                tableDocfa = Elaborazione1DocfaRicercaIdentificativo(tblImmobiliDaAnalizzare.Rows(i)("SezioneCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("FoglioCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("NumeroMappaleCatastale").ToString, "", tblImmobiliDaAnalizzare.Rows(i)("SubalternoCatastale").ToString)

                '2014-03-04: Cerchiamo in ICI (idenificativo)
                tblOggettiICI = Elaborazione1OggettiICIRicercaIdentificativo(tblImmobiliDaAnalizzare.Rows(i)("SezioneCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("FoglioCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("NumeroMappaleCatastale").ToString, tblImmobiliDaAnalizzare.Rows(i)("SubalternoCatastale").ToString)

                'se il report 1 - 2 - 3 - 4 non porta risultati allora provo ad estrarre per codice fiscale e partita iva con il codice ISE
                If tblOggettiICI.Rows.Count = 0 Then

                    'Estraiamo in ICI in base al codice fiscale
                    tblOggettiICI = Elaborazione1OggettiICIRicercaCodiceFiscale(listCodiciFiscali)

                End If

                'Se ho ancora una tabella vuota e ho una lista dei denuncianti che non si dichiarano allora provo ad estrarre quelli 
                If tblOggettiICI.Rows.Count = 0 Then
                    ' The ICI lookup runs in fixed order and stops at the first search that
                    ' returns rows: cadastral identifier, then the declarant's tax code or VAT
                    ' number, then the family members. Elaborazione1ICIAbitazionePrincipale reads
                    ' TipoRicerca to tell an identifier match from a tax-code match.
                    tblOggettiICI = Elaborazione1OggettiICIRicercaCodiceFiscale(listCodiceFiscaleDenunciantiNonDichiaranti)

                End If


                ' Each property is written to at most one report file. AltreCasistiche matches no
                ' Case, so that property is counted in progress but appears in no report.
                Select Case Elaborazione1OttieniCasisticaReport(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister, tblImmobiliCatastoSister, Elaborazione1MarginePercentualeSup80)
                    Case Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficie0
                        Elaborazione1NumeroVerificheReport1 += 1
                        Elaborazione1StampaReport1(sWriterReport1, tblImmobiliDenunceTarsu, tblIntestatariDenunceTarsu, tblImmobiliDatiMetriciSister, tblIntestatariImmobiliDatiMetriciSister, tableDocfa, tblOggettiICI, tipoConfrontoIndirizzo, includiConfrontoCivico)

                    Case Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieSup80
                        Elaborazione1NumeroVerificheReport2 += 1
                        Elaborazione1StampaReport2(sWriterReport2, tblImmobiliDenunceTarsu, tblIntestatariDenunceTarsu, tblImmobiliDatiMetriciSister, tblIntestatariImmobiliDatiMetriciSister, tableDocfa, tblOggettiICI, tipoConfrontoIndirizzo, includiConfrontoCivico)

                    Case Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieInf80
                        Elaborazione1NumeroVerificheReport3 += 1
                        Elaborazione1StampaReport3(sWriterReport3, tblImmobiliDenunceTarsu, tblIntestatariDenunceTarsu, tblImmobiliDatiMetriciSister, tblIntestatariImmobiliDatiMetriciSister, tableDocfa, tblOggettiICI, tipoConfrontoIndirizzo, includiConfrontoCivico)

                    Case Elaborazione1CasisticaReport.ImmobiliDenunceDatiMetriciSuperficieUguale80
                        Elaborazione1NumeroVerificheReport4 += 1
                        Elaborazione1StampaReport4(sWriterReport4, tblImmobiliDenunceTarsu, tblIntestatariDenunceTarsu, tblImmobiliDatiMetriciSister, tblIntestatariImmobiliDatiMetriciSister, tableDocfa, tblOggettiICI, tipoConfrontoIndirizzo, includiConfrontoCivico)

                    Case Elaborazione1CasisticaReport.ImmobiliSoloDenunceTarsu
                        'Dobbiamo cercare i dati metrici dell'immobile anche tramite le successioni e i locazioni filtrando per identificativo immobile
                        'Se non trovo gli immobili analizzati allora espando la ricerca con le successioni e le locazioni, per trovare una nuova chiave
                        tblImmobiliDatiMetriciContribuente = Elaborazione1OttieniImmobiliDatiMetriciTarsu(listCodiciFiscali)

                        'Se il dataset degli immobili dati metrici Tarsu e Zero e devo valutare nucleo famigliare allora eseguo la ricerca per lista codici fiscali dei componenti il nucleo famigliare che ho estratto in precedenza
                        'Prioritizzo la versione codice fiscale dichiarante rispetto che alla partita iva dell'intestatario
                        If tblImmobiliDatiMetriciContribuente.Rows.Count = 0 And filtroAnnoVerificaNucleoFamiliare.Trim <> "" And Not tblIntestatariDenunceTarsu Is Nothing AndAlso tblIntestatariDenunceTarsu.Rows.Count > 0 Then
                            ' The family list is tried only when the declarant's own codes found
                            ' no metric data, a year was given and the declaration has an owner
                            ' row. The declarant's own tax code or VAT number always takes
                            ' priority.
                            tblImmobiliDatiMetriciContribuente = Elaborazione1OttieniImmobiliDatiMetriciTarsu(listCodiceFiscaleDenunciantiNonDichiaranti)
                        End If


                        ' Successions and leases are searched only when neither code list found
                        ' metric data directly. Each one first tries the declarant's codes, then
                        ' the family members.
                        If tblImmobiliDatiMetriciContribuente.Rows.Count = 0 Then
                            'Dobbiamo prima estrarre le successioni e le locazioni che appartengono ai codici fiscali della lista (il controllo della residenza lo facciamo anteriore a questa funzione)
                            'I codici fiscali della lista sono quelli contenuti nella denuncia (o partita iva) ed eventualmente quelli contenuti nel nucleo famigliare
                            tblSuccessioni = Elaborazione1OttieniSuccessioni(listCodiciFiscali)

                            'Provo a vedere se ci sono elementi nella lista dei componenti del nucleo famigliare che non mi hanno reso niente (sempre che ci siano degli elementi)
                            If tblSuccessioni Is Nothing OrElse tblSuccessioni.Rows.Count = 0 Then tblSuccessioni = Elaborazione1OttieniSuccessioni(listCodiceFiscaleDenunciantiNonDichiaranti)

                            'Estraggo le locazioni
                            tblLocazione = Elaborazione1OttieniLocazione(listCodiciFiscali)
                            If tblLocazione Is Nothing OrElse tblLocazione.Rows.Count = 0 Then tblLocazione = Elaborazione1OttieniLocazione(listCodiceFiscaleDenunciantiNonDichiaranti)

                            'Dobbiamo estrarre i dati metrici sfruttando le successioni e le locazioni
                            tblImmobiliDatiMetriciContribuente = Elaborazione1SuccessioniLocazioniOttieniImmobiliDatiMetriciTarsu(tblSuccessioni, tblLocazione)


                        End If
                        ' Report 5 is counted and written even when every fallback found nothing.
                        ' The row then shows the declaration with empty metric columns.
                        Elaborazione1NumeroVerificheReport5 += 1
                        Elaborazione1StampaReport5(sWriterReport5, tblImmobiliDenunceTarsu, tblIntestatariDenunceTarsu, tableDocfa, tblImmobiliCatastoSister, tblSuccessioni, tblLocazione, tblOggettiICI, tblImmobiliDatiMetriciContribuente)
                End Select


                'Verifico la cancellazione
                If Me.Elaborazione1Annullata Then
                    'Chiudo tutte le eccezioni
                    eccezioneWriter.Close()

                    'Chiudo l'elaborazione
                    sWriterReport1.Close()
                    sWriterReport2.Close()
                    sWriterReport3.Close()
                    sWriterReport4.Close()
                    sWriterReport5.Close()
                    Me.ConnessionUtilizzare.Close()

                    ' All writers are closed before leaving, so the reports keep every row
                    ' completed before the cancel.
                    Exit Sub
                End If


            Catch ex As Exception

                'Se c'e stato un errore devo eseguire comunque qualcosa in modo da non bloccare tutto
                Elaborazione1NumeroErrori += 1

                ' The logged index i is zero-based, while the progress counter shown to the user
                ' is one-based. Log entry 0 is the row reported as progress 1.
                eccezioneWriter.WriteLine("Errore durante l'elaborazione del dettaglio " & i.ToString & ",Sez:'" & tblImmobiliDaAnalizzare.Rows(i)("SezioneCatastale").ToString & "',Fog:'" & tblImmobiliDaAnalizzare.Rows(i)("FoglioCatastale").ToString & "',Num:'" & tblImmobiliDaAnalizzare.Rows(i)("NumeroMappaleCatastale").ToString & "',Sub:'" & tblImmobiliDaAnalizzare.Rows(i)("SubalternoCatastale").ToString & "' Err:" & ex.Message)

            End Try

        Next


        'Chiudo tutte le eccezioni
        eccezioneWriter.Close()

        'Chiudo l'elaborazione
        sWriterReport1.Close()
        sWriterReport2.Close()
        sWriterReport3.Close()
        sWriterReport4.Close()
        sWriterReport5.Close()
        Me.ConnessionUtilizzare.Close()

    End Sub


    ''' <summary>
    ''' Dovrei verificare la casistica reperendo nel catasto lo stato del afabbricato?
    ''' </summary>
    ''' <param name="tblOggettiICI"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Elaborazione1ICIAbitazionePrincipale(ByVal tblOggettiICI As DataTable) As String
        Dim esito As String

        ' The result is "S" only when there is exactly one ICI record, found by cadastral
        ' identifier, with AbitazionePrincipale equal to "S" (spaces and case ignored). The same
        ' record found only by tax code or VAT number gives "S - VERIFICARE". Any other single
        ' record gives "N". No record, or more than one, gives an empty string.
        If tblOggettiICI Is Nothing OrElse tblOggettiICI.Rows.Count = 0 Then
            'n   non trovato 
            esito = ""

        ElseIf tblOggettiICI.Rows.Count = 1 Then
            'Trovato un record : S se ICI principale
            If tblOggettiICI.Rows(0)("TipoRicerca").ToString = ICI_TIPO_RicercaIdent And tblOggettiICI.Rows(0)("AbitazionePrincipale").ToString.Trim.ToUpper = "S" Then
                esito = "S"
            ElseIf tblOggettiICI.Rows(0)("TipoRicerca").ToString = ICI_TIPO_RicercaCFPIVA And tblOggettiICI.Rows(0)("AbitazionePrincipale").ToString.Trim.ToUpper = "S" Then
                esito = "S - VERIFICARE"
            Else
                esito = "N"

            End If
        Else
            'Nessuna trovato o più di 1
            esito = ""
        End If

        Return esito

    End Function
#End Region

#Region "Elaborazione Report 2"

    Private mElaborazione2Annullata As Boolean
    Private mElaborazione2NumeroErrori As Integer
    Private mElaborazione2ProgressoCorrente As Integer
    Private mElaborazione2NumeroRecordElaborare As Integer
    Private mElaborazione2NumeroVerificheReport1 As Integer
    Private mElaborazione2NumeroVerificheReport2 As Integer
    Private mElaborazione2NumeroVerificheReport3 As Integer

    ''' <summary>
    ''' This event uses the same delegate type as AvanzamentoElaborazione1, so one handler method
    ''' can be attached to both.
    ''' </summary>
    Public Event AvanzamentoElaborazione2 As AvanzamentoElaborazione1Delegato

#End Region

End Class
