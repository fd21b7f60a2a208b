' Builds a semicolon-separated report of ICI property holdings for which no rental contract record
' is found, and exposes progress, an error count and cancellation to the caller. AvviaVerifica
' opens the report and a timestamped log, then loads holdings sorted by cadastral key and subject
' through OttieniImmobiliSoggetti. It walks the rows and uses RotturaDiChiave to find where each
' run of adjacent rows ends. Each finished run, given as first and last row index, is tested by
' AbitazionePrincipale and DatiPresentiInContrattiLocazione and, when it qualifies, written by
' StampaVerifica. Every query uses the connection in ConnessionUtilizzare, which AvviaVerifica
' opens and closes, so the family lookups also need that property set first.
Imports GALLAREX.Locazioni

Public Class Report22VerificaContrattiLocazioneGestionaleICI

    ''' <summary>
    ''' Carries no data, so a handler reads ProgressoCorrente and NumeroRecordElaborare to show
    ''' progress.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()

    ''' <summary>
    ''' Shared by every query in the class; AvviaVerifica replaces it with a new connection on each
    ''' run and closes it on every exit path.
    ''' </summary>
    Private mConnessioneUtilizzare As System.Data.Common.DbConnection
    Public Property ConnessionUtilizzare() As System.Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As System.Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property
    ''' <summary>
    ''' Raised once per table row, after ProgressoCorrente has been incremented and before the row
    ''' is examined.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato
    ''' <summary>
    ''' Set by Annulla and cleared at the start of AvviaVerifica; the loop reads it only after a row
    ''' has been handled, so a cancel takes effect at the next row boundary.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            ElaborazioneAnnullata = mElaborazioneAnnullata
        End Get
    End Property
    ''' <summary>
    ''' Counts rows whose processing threw; each one also adds a line to the log file.
    ''' </summary>
    Private mNumeroErrori As Integer
    Public Property NumeroErrori() As Integer
        Get
            NumeroErrori = mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub
    ''' <summary>
    ''' Number of rows visited in the current run, from 1 up to NumeroRecordElaborare.
    ''' </summary>
    Private mProgressoCorrente As Integer
    Public Property ProgressoCorrente() As Integer
        Get
            ProgressoCorrente = mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property
    Private mNumeroRecordElaborare As Integer
    Public Property NumeroRecordElaborare() As Integer
        Get
            NumeroRecordElaborare = mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property
    ''' <summary>
    ''' Number of groups written to the report so far; StampaVerifica puts it in the first column of
    ''' every line of a group, so header and detail lines share one number.
    ''' </summary>
    Private mProgressivoVerifica As Integer
    Public Property ProgressivoVerifica() As Integer
        Get
            ProgressivoVerifica = mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property

    ''' <summary>
    ''' When soloAbitazioniNonPrincipali is False every group is checked; when True, groups with a
    ''' row flagged as main residence are skipped. The run stops early and returns normally if
    ''' Annulla is called.
    ''' </summary>
    Public Sub AvviaVerifica(ByVal soloAbitazioniNonPrincipali As Boolean, ByVal fileOutput As String)


        ' Passing False truncates any existing report file. The log is created in the current
        ' directory with a name ending in the start time to the second, so two runs started in the
        ' same second share one log name.
        Dim swOutput As New System.IO.StreamWriter(fileOutput, False, System.Text.Encoding.Default)
        '' LOG
        Dim swLog As New System.IO.StreamWriter(String.Format("report22Err_{0}.log", Date.Now.ToString("yyyyMMddHHmmss")), False, System.Text.Encoding.Default)

        mElaborazioneAnnullata = False
        Dim tbl As System.Data.DataTable = Nothing
        Try
            ' The counters are reset only after this connection is opened and the holdings query has
            ' run.
            Me.ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection

            '### Seleziono tutti i contribuenti da controllare                    ##
            tbl = OttieniImmobiliSoggetti()
        Catch
            ' Both writers were already created, so they are closed here before the exception is
            ' rethrown to the caller; the report file is left empty.
            swOutput.Close()
            swLog.Close()
            If Not Me.ConnessionUtilizzare Is Nothing Then Me.ConnessionUtilizzare.Close()
            Throw
        End Try
        '#########################################################################

        Me.ProgressoCorrente = 0
        Me.NumeroErrori = 0
        ' Taken from the full table, so it is the total the progress counter runs towards.
        Me.NumeroRecordElaborare = tbl.Rows.Count
        Me.ProgressivoVerifica = 0

        Dim sez As String = ""
        Dim foglio As String = ""
        Dim mappale As String = ""
        Dim sub_ As String = ""
        Dim cf As String = ""
        Dim piva As String = ""
        Dim rigaDa As Integer

        ' Seeds the grouping key from the first row; with an empty table the loop below never runs
        ' and both files are closed empty.
        If tbl.Rows.Count > 0 Then
            sez = tbl.Rows(0)("SezioneCatastale").ToString()
            foglio = tbl.Rows(0)("FoglioCatastale").ToString()
            mappale = tbl.Rows(0)("Mappale").ToString()
            sub_ = tbl.Rows(0)("Subalterno").ToString()
            cf = tbl.Rows(0)("CodiceFiscale").ToString()
            piva = tbl.Rows(0)("PartitaIVA").ToString()
            rigaDa = 0

        End If

        ' Example: rows 0 and 1 share a property and row 2 is another. At i=0 RotturaDiChiave
        ' returns False; at i=1 it returns True, so rows 0..1 are checked and rigaDa becomes 2; at
        ' i=2, the last row, rows 2..2 are checked.
        For i = 0 To tbl.Rows.Count - 1
            Try
                Me.ProgressoCorrente = Me.ProgressoCorrente + 1
                RaiseEvent AvanzamentoElaborazione()

                ' On True the group ends at row i, and the key arguments have been moved to the
                ' next row's values, ready for the next group.
                If RotturaDiChiave(sez, foglio, mappale, sub_, cf, piva, tbl, i) Then
                    Try

                    '##################################################
                    '# Eseguo le Verifiche                            #

                    ' Solo abitazioni non principali
                    If Not AbitazionePrincipale(tbl, rigaDa, i) Or soloAbitazioniNonPrincipali = False Then
                        '#### Non risulta presente nelle restituoni da contratti di locazione                    ####
                        If Not (DatiPresentiInContrattiLocazione(tbl, rigaDa, i)) Then
                            '##### Stampo Nel Report ##################################
                            Me.ProgressivoVerifica = Me.ProgressivoVerifica + 1

                            ' Rows rigaDa to i are written as one group, numbered with the value
                            ' just incremented.
                            StampaVerifica(swOutput, tbl, rigaDa, i)
                        End If
                    End If

                    ' This runs even if the row throws, so the rows of that group are not carried
                    ' into the next group.
                    Finally
                        rigaDa = i + 1
                    End Try

                End If

                ' Returns after closing the writers and the connection; the counters keep the
                ' partial values reached so far.
                If ElaborazioneAnnullata Then
                    swLog.Close()
                    swOutput.Close()
                    Me.ConnessionUtilizzare.Close()
                    Return
                End If

            Catch exc As Exception
                ' The error is absorbed and the loop moves to the next row, so one bad row does
                ' not stop the run.
                Me.NumeroErrori = Me.NumeroErrori + 1
                swLog.WriteLine("Errore durante l'elaborazione del Err:" & exc.Message)
            End Try
        Next

        swLog.Close()
        swOutput.Close()
        Me.ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' Returns True if any rental record matches a tax code or VAT number of rows rotturaChiaveDa
    ''' to rotturaChiaveA. The bounds arrive as String and are converted back with CInt, so the
    ''' integer indexes passed by AvviaVerifica round-trip unchanged.
    ''' </summary>
    Public Function DatiPresentiInContrattiLocazione(ByVal tblImmobiliSoggetti As DataTable, _
                                                     ByVal rotturaChiaveDa As String, _
                                                     ByVal rotturaChiaveA As String)

        '############################################################
        '#                      GIA' PRESENTI IN  CONTRATTI LOCAZIONE #

        Dim tblLocazioniContratti As DataTable
        '### TABELLE alias
        Dim aliasContratti As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim aliasManuali As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)

        ' Blank codes are skipped, and a code repeated across rows is added once per row. The list
        ' is passed as the last argument of Locazioni.Ricerca together with one DISTINCT select
        ' per source: telematic contracts (LT), telematic contracts with identifiers (LTI) and
        ' manual deeds (AL), each tagged with its TipoImport value.
        Dim listCF As New List(Of String)
        For i = CInt(rotturaChiaveDa) To CInt(rotturaChiaveA)
            If tblImmobiliSoggetti.Rows(i).Item("CodiceFiscale").ToString.Trim <> "" Then
                listCF.Add(tblImmobiliSoggetti.Rows(i).Item("CodiceFiscale").ToString)
            End If

            If tblImmobiliSoggetti.Rows(i).Item("PartitaIVA").ToString.Trim <> "" Then
                listCF.Add(tblImmobiliSoggetti.Rows(i).Item("PartitaIVA").ToString)
            End If
        Next


        ' Controlliamo l'Id Dati per capire a quale tabella appartiene il record visto che serve solo sapere l'esistenza del dato nel datagrid non il tipo per il momento
        tblLocazioniContratti = Locazioni.Ricerca(" DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString & "' AS TipoFlusso,'LT' AS DescFlusso," & aliasContratti & ".IDDati ", _
                                                  " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString & "' AS TipoFlusso,'LTI' AS DescFlusso," & aliasContratti & ".IDDati  ", _
                                                  " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString & "' AS TipoFlusso,'AL' AS DescFlusso," & aliasManuali & ".IDDati ", _
                                                  "", "", "", _
                                                  "", "", "", False, True, "", "", "", "", "", "", listCF)
        ' Se trovo un'elemento
        If tblLocazioniContratti.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
        '#####################################################################

    End Function

    ''' <summary>
    ''' True as soon as one row in the inclusive range has "S" in AbitazionePrincipale; the value is
    ''' upper-cased but not trimmed, so lower-case "s" also counts.
    ''' </summary>
    Public Function AbitazionePrincipale(ByVal tblImmobiliSoggetti As DataTable, _
                                         ByVal rotturaChiaveDa As String, _
                                         ByVal rotturaChiaveA As String)

        For i = CInt(rotturaChiaveDa) To CInt(rotturaChiaveA)

            If tblImmobiliSoggetti.Rows(i).Item("AbitazionePrincipale").ToString.ToUpper = "S" Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Fills lstCF with the tax codes of the taxpayer's family for the given registry year, and
    ''' tblNucleoFamiliare with the family rows when a family number exists.
    ''' </summary>
    Public Sub OttieniNucleoFamiliare(ByVal codFiscaleContribuente As String, ByVal anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String))

        Dim tbl As DataTable = Nothing
        Dim qry As String

        lstCF = New List(Of String)
        '### RICERCA SOGGETTI SOLO NUMERO FAMIGLIA
        qry = "  SELECT  ANA_NUM_FAM," & Dichiarazioni.DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
        qry = qry & " FROM     ENT_AnagrafeResidenti "
        qry = qry & " WHERE ANA_COD_FIS=" & Dichiarazioni.DB.fStr(codFiscaleContribuente)
        qry = qry & "    AND ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(anno)
        Dichiarazioni.DB.ExecQry(qry, tbl, ConnessionUtilizzare, Nothing)

        ' With no registry row or a blank family number, the list holds only the taxpayer's own
        ' code and tblNucleoFamiliare is left as the caller passed it.
        If tbl.Rows.Count = 0 OrElse tbl.Rows(0)("ANA_NUM_FAM").ToString.Trim = "" Then
            lstCF.Add(codFiscaleContribuente)
            Exit Sub
        End If

        tblNucleoFamiliare = RicercaNucleoFamiliare(tbl.Rows(0)("ANA_NUM_FAM").ToString(), anno)
        ' The table is passed through AnagrafeValidaService.RimuoviConviventi before the codes are
        ' read, so lstCF is built from whatever rows remain after that call.
        AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)

        lstCF = Fn.DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")

    End Sub
    ''' <summary>
    ''' Returns every resident with the given family number in the given registry year, using the
    ''' shared connection.
    ''' </summary>
    Public Function RicercaNucleoFamiliare(ByVal numFam As String, ByVal anno As String) As DataTable

        Dim qry As String
        Dim tbl As DataTable = Nothing

        ' IndirizzoResidenza comes from the resident's most recent registry year, while
        ' IndirizzoStorico is the address of the requested year. ANA_DATA_CB_ABIT is returned raw
        ' under the name ANA_DATA_PROT_CB_ABIT and formatted as FANA_DATA_PROT_CB_ABIT.
        qry = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & Dichiarazioni.DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & Dichiarazioni.DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & Dichiarazioni.DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,(SELECT TOP 1  " & Dichiarazioni.DB.Concat("ar.ANA_INDIRIZZO", "' '", "ar.ANA_NUM_CIVICO") & " FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC)  AS IndirizzoResidenza," & Dichiarazioni.DB.Concat("ANA_INDIRIZZO", "' '", "ANA_NUM_CIVICO") & " AS IndirizzoStorico," & Dichiarazioni.DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR "
        qry = qry & " FROM ENT_AnagrafeResidenti "
        ' A left join, so a resident whose relationship code has no description is still returned,
        ' with TipoSoggetto null.
        qry = qry & "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        qry = qry & " WHERE ANA_NUM_FAM=" & Dichiarazioni.DB.fNum(numFam)
        qry = qry & "    AND ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(anno)

        Dichiarazioni.DB.ExecQry(qry, tbl, ConnessionUtilizzare, Nothing)

        Return tbl

    End Function

    ''' <summary>
    ''' Decides whether the group ends at rigaCorrente by comparing the key held by the caller with
    ''' the next row. It relies on the table being sorted so that rows of one group are adjacent. On
    ''' True it overwrites the ByRef key with the next row's values.
    ''' </summary>
    Public Function RotturaDiChiave(ByRef sezione As String,
                                    ByRef foglio As String,
                                    ByRef numero As String,
                                    ByRef subalterno As String,
                                    ByRef codfiscale As String,
                                    ByRef piva As String,
                                    ByVal tblImmobiliSoggetti As DataTable, _
                                    ByVal rigaCorrente As Integer) As Object


        ' The last row always closes the open group, and the key is left unchanged because there
        ' is no next row.
        If rigaCorrente = (tblImmobiliSoggetti.Rows.Count - 1) Then
            Return True
        Else

            ' A cadastral key with both sheet and parcel number is compared on section, sheet,
            ' parcel and subunit, trimmed and case-insensitive; tax code and VAT number are then
            ' ignored.
            If foglio.Trim <> "" And numero <> "" Then

                ' All four parts equal means the next row belongs to the same property, so the
                ' group continues.
                If Not (sezione.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1)("SezioneCatastale").ToString.Trim.ToLower() _
                    Or foglio.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1)("FoglioCatastale").ToString.Trim.ToLower _
                    Or numero.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1)("Mappale").ToString.Trim.ToLower() _
                    Or subalterno.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1)("Subalterno").ToString.Trim.ToLower()) Then
                    Return False
                End If

                ' The next row starts a new group, so it becomes the key for the following
                ' comparisons.
                sezione = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("SezioneCatastale").ToString
                foglio = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("FoglioCatastale").ToString
                numero = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("Mappale").ToString
                subalterno = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("Subalterno").ToString
                codfiscale = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("CodiceFiscale").ToString
                piva = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("PartitaIVA").ToString

                Return True
            ElseIf codfiscale.Trim <> "" Or piva <> "" Then

                ' Without a usable cadastral key, rows are grouped by subject instead: a change in
                ' tax code or VAT number ends the group.
                If codfiscale.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1)("CodiceFiscale").ToString.Trim.ToLower() _
                   Or piva.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1)("PartitaIVA").ToString.Trim.ToLower() Then

                    sezione = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("SezioneCatastale").ToString
                    foglio = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("FoglioCatastale").ToString
                    numero = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("Mappale").ToString
                    subalterno = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("Subalterno").ToString
                    codfiscale = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("CodiceFiscale").ToString
                    piva = tblImmobiliSoggetti.Rows(rigaCorrente + 1)("PartitaIVA").ToString

                    Return True

                End If

            End If

            ' Reached when the subject codes match, or when the key has neither cadastral nor
            ' subject values.
            Return False
        End If

    End Function
    ''' <summary>
    ''' Loads every declared holding with its declaration and taxpayer data, using the shared
    ''' connection.
    ''' </summary>
    Public Function OttieniImmobiliSoggetti() As DataTable
        Dim qry As String
        Dim tbl As DataTable = Nothing

        qry = "  SELECT DISTINCT eio.AnnoDichiarazione,eio.CodiceOggetto,eid.NumeroDichiarazione,eid.CodiceContribuenteICI,eiac.CodiceFiscale,eiac.PartitaIVA,eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico,eio.Esponente," & Dichiarazioni.DB.fDateR("eid.DataDichiarazione") & " AS FDataDichiarazione,eio.PercentualeDiPossesso,eio.CodiceCategoriaCatastale,eio.RenditaDichiarata,eio.AbitazionePrincipale,eio.MesiDiPossesso,eio.ImmobileStorico,eiac.RagioneSociale,eiac.Cognome,eiac.Nome "
        qry += " FROM ENT_ICIOggetti AS eio "
        qry += "      INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione = eid.AnnoDichiarazione  "
        ' Non uso la tecnica del join diretta perchè ho certi casi in cui
        'non ci sono ICI nel dettaglio perche la denuncia ha solo il terreno e la variazione ma non c'è ancora il fabbricato
        'a cui sè pagato icivolontaria Sul fabbricato netto quindi al 100% La pratica è presente con una denuncia
        'di Variazione sul terreno anche ma non è presente denuncia di variazione per il fabbricato perciò non
        'l'ha dichiarata ai fini della TR.SU. Quindi è giusta la rimanenza del possesso .
        qry += "                                         AND eio.NumeroDichiarazione = eid.NumeroDichiarazione"
        ' Matches the taxpayer on year, declaration number and taxpayer code, so each holding row
        ' is repeated once per taxpayer of that declaration.
        qry += "      INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione"
        qry += "                                                    AND eid.NumeroDichiarazione = eiac.NumeroDichiarazione"
        qry += "                                                    AND eid.CodiceContribuenteICI = eiac.CodiceContribuenteICI"
        ' This order puts rows of the same property, and then the same subject, next to each
        ' other, which RotturaDiChiave needs to find group boundaries.
        qry += " ORDER BY eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico,eiac.CodiceFiscale,eiac.PartitaIVA"
        Dichiarazioni.DB.ExecQry(qry, tbl, ConnessionUtilizzare, Nothing)

        Return tbl
    End Function
    ''' <summary>
    ''' Writes one group: a header line marked T, then one detail line marked D per row from
    ''' rotturaChiaveDa to rotturaChiaveA inclusive. Every field ends with a semicolon, including
    ''' the last.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As System.IO.StreamWriter, ByVal tblImmobileSoggettiICI As DataTable, ByVal rotturaChiaveDa As Integer, ByVal rotturaChiaveA As Integer)

        sw.WriteLine(Fn.FormattaValoreCsv(Me.ProgressivoVerifica) & ";" & _
                   "T" & ";" & _
                   "GESICI" & ";" & _
                   "Anno" & ";" & _
                   "Data dichiarazione" & ";" & _
                   "Sezione" & ";" & _
                   "Foglio" & ";" & _
                   "Numero" & ";" & _
                   "Subalterno" & ";" & _
                   "Indirizzo" & ";" & _
                   "Codice Fiscale" & ";" & _
                   "Partita IVA" & ";" & _
                   "Denominazione" & ";" & _
                   "Possesso" & ";" & _
                   "Abit.Princ." & ";" & _
                   "Categoria" & ";" & _
                   "Rendita" & ";")

        For i = rotturaChiaveDa To rotturaChiaveA

            ' The address joins street and house number with a space and appends the exponent
            ' directly; the name is the company name when it is not blank, otherwise surname and
            ' first name.
            sw.WriteLine(Fn.FormattaValoreCsv(Me.ProgressivoVerifica) & ";" & _
                   "D" & ";" & _
                   "GESICI" & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("AnnoDichiarazione").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("FDataDichiarazione").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("SezioneCatastale").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("FoglioCatastale").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("Mappale").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("Subalterno").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("DenominazioneVia").ToString & " " & tblImmobileSoggettiICI.Rows(i).Item("NumeroCivico").ToString & tblImmobileSoggettiICI.Rows(i).Item("Esponente").ToString()) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("CodiceFiscale").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("PartitaIVA").ToString) & ";" & _
                   Fn.FormattaValoreCsv(IIf(tblImmobileSoggettiICI.Rows(i).Item("RagioneSociale").ToString.Trim() <> "", tblImmobileSoggettiICI.Rows(i).Item("RagioneSociale").ToString.Trim(), tblImmobileSoggettiICI.Rows(i).Item("Cognome").ToString.Trim() & " " & tblImmobileSoggettiICI.Rows(i).Item("Nome").ToString.Trim())) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("PercentualeDiPossesso").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("AbitazionePrincipale").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("CodiceCategoriaCatastale").ToString) & ";" & _
                   Fn.FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("RenditaDichiarata").ToString) & ";")

        Next i


    End Sub

End Class
