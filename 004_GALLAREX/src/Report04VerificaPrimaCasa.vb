' Produces a semicolon-separated report that checks declared dwellings. It first selects the
' objects to check, taking each object from its latest declaration year. For every object it
' gathers the holders, their leases, their electricity and gas supplies, their other declared
' properties, their resident-registry addresses and their reliefs, and writes all of this as
' blocks of header (T) and detail (D) lines. AvviaVerificaPrimaCasa drives the run and owns the
' log writer, the current output writer and the connection in ConnessionUtilizzare, which most
' lookup methods hand to their queries. ControllaSeGenerareNuovoReport splits the output across
' numbered files, using the line count that StampaVerifica raises for every line it writes.
' Progress is published through the AvanzamentoElaborazione event, and a caller stops the loop
' with Annulla.
Imports System.IO

''' <summary>
''' Per-run state lives in instance fields, so two overlapping runs on one instance would share the
''' counters, the writers' split state and the cancellation flag.
''' </summary>
Public Class Report04VerificaPrimaCasa


    'Dichiarazione delle costanti
    Const TESTO_RIMOZIONE_DETTAGLI As String = "999"
    ''' <summary>
    ''' Cap on the lease and supply detail rows kept for each identifier in StampaVerifica. When a
    ''' list is longer than this, its summary column shows TESTO_RIMOZIONE_DETTAGLI instead of S or
    ''' N.
    ''' </summary>
    Const MAX_NUM_DETAIL = 10
    ''' <summary>
    ''' Larger cap on the other-ICI-properties list for each identifier, applied in the same way and
    ''' with the same marker.
    ''' </summary>
    Const MAX_NUM_DETAIL_ALTRI_IMMOBILI_ICI = 30

    'dichiarazione di eventi e delegati
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
    ''' <summary>
    ''' Raised once per record, just after ProgressoCorrente has been incremented and before that
    ''' record is processed. A handler can compare ProgressoCorrente with NumeroRecordElaborare to
    ''' show progress, or call Annulla.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    'Dichiarazione delle variabile globali
    Private mConnessioneUtilizzare As Common.DbConnection
    ''' <summary>
    ''' Reset to False at the start of a run and read only after a record's block has been written,
    ''' so a cancellation never leaves a record half printed.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Counts records whose lookups or printing threw. Each such record is logged and skipped, and
    ''' the loop goes on.
    ''' </summary>
    Private mNumeroErrori As Integer
    ''' <summary>
    ''' Counts records started, including the ones that later fail. It ends equal to
    ''' NumeroRecordElaborare unless the run is cancelled.
    ''' </summary>
    Private mProgressoCorrente As Integer
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Sequence number printed in the first column of every line of a record's block. It advances
    ''' only after all lookups for the record have succeeded, so a record that fails during lookup
    ''' uses no number.
    ''' </summary>
    Private mProgressivoVerifica As Integer

#Region "PROPRIETà E METODI"

    Public Property ConnessionUtilizzare() As Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(value As Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property

    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    Public Property NumeroErrori() As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only sets the flag. The loop stops after the block of the record in progress has been
    ''' written, and then closes the log, the current output file and the connection.
    ''' </summary>
    Public Sub Annulla()
        Me.mElaborazioneAnnullata = True
    End Sub

    Public Property ProgressoCorrente() As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(value As Integer)
            mProgressoCorrente = value
        End Set
    End Property

    Public Property NumeroRecordElaborare() As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property

    Public Property ProgressivoVerifica() As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property

    ''' <summary>
    ''' Split threshold taken from fileDividiOgni. A new file starts only once the current one holds
    ''' more than this many lines.
    ''' </summary>
    Public Property MaxRecordFile() As Integer = 0
    ''' <summary>
    ''' Lines written to the current output file. StampaVerifica raises it once per WriteLine, and
    ''' it is reset when a new file opens.
    ''' </summary>
    Public Property CurrentFileRecordNumber() As Integer = 0
    ''' <summary>
    ''' Suffix of the output file now open. Zero means no file has been opened yet in this run.
    ''' </summary>
    Public Property CurrentFileNumber() As Integer = 0

#End Region

    ''' <summary>
    ''' Runs the whole check. The filters go to RicercaImmobiliDichiarazioniVerificare, the
    ''' residence year and the civic-number flag go to OttieniDatiAnagrafica, fileOutput names both
    ''' the numbered output files and the log, and fileDividiOgni sets the line threshold for
    ''' splitting.
    ''' </summary>
    Public Sub AvviaVerificaPrimaCasa(filtroAbitazionePrinciapale As String, filtroAgevolazioni As String, filtroSezione As String, filtroFoglio As String, filtroNumero As String, filtroSubalterno As String, filtroIndirizzo As String, filtroConcatenaCivico As Boolean, filtroVerificaResidenzaAnno As String, fileOutput As String, fileDividiOgni As String)
        Dim textWR_LOG As StreamWriter
        Dim textWR_OUTPUT_CORRENTE As StreamWriter = Nothing
        Dim textWR_LOG_PATH As String
        'Dichiarazione delle costanti e variabili
        textWR_LOG_PATH = "LOG\" & Path.GetFileNameWithoutExtension(fileOutput) & ".log"
        ' For a fileOutput of "C:\out\rep.csv" this is "LOG\rep.log". That is a relative path,
        ' resolved against the process working directory.
        textWR_LOG = CreateStreamWriter(textWR_LOG_PATH)


        mElaborazioneAnnullata = False
        'Inizializzazioni
        ' Runs once, before any OttieniDatiAnagrafica call looks up a registry year.
        AnagrafeResidentiFilesAnnuali.InizializzaAnniAnagrafica()
        ' Opened before the search, because RicercaImmobiliDichiarazioniVerificare and most
        ' lookups run their queries on this connection.
        ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection


        Dim tblTotali As DataTable

        '   1)Ricerca immobili e dichiarazioni da verificare
        Try
            ' A failed search is fatal. It happens before any output file exists, so only the log
            ' and the connection are closed before the exception propagates.
            tblTotali = RicercaImmobiliDichiarazioniVerificare(filtroAbitazionePrinciapale, filtroAgevolazioni, filtroSezione, filtroFoglio, filtroNumero, filtroSubalterno, filtroIndirizzo)
        Catch
            textWR_LOG.Close()
            ConnessionUtilizzare.Close()
            Throw
        End Try

        'Configurazione dell'avanzamento in base al numero di record 
        '  da elaborare
        ProgressoCorrente = 0
        NumeroErrori = 0
        ' The total number of objects to check. Together with ProgressoCorrente it lets event
        ' handlers compute a percentage.
        NumeroRecordElaborare = tblTotali.Rows.Count

        'aggiorna avanzamento
        ProgressivoVerifica = 0

        'conteggio righe correnti per file corrente
        CurrentFileRecordNumber = 0
        ' The text setting is converted with cnInt. Every row after that compares
        ' CurrentFileRecordNumber against this value.
        MaxRecordFile = cnInt(fileDividiOgni)
        ' Zero forces the first call to ControllaSeGenerareNuovoReport to open the file with
        ' suffix 1.
        CurrentFileNumber = 0


        ' With an empty result the loop never runs, no output file is created, and the writer
        ' stays Nothing. The check after the loop handles that case.
        For i = 0 To tblTotali.Rows.Count - 1


            ' Any exception thrown while handling this row is counted and logged, and the loop
            ' moves to the next row. Lines already written for the failing record stay in the
            ' file.
            Try

                'Avanza nel progresso e ne controlla l'annullamento
                ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()

                'verifica se generare un nuovo file
                ControllaSeGenerareNuovoReport(textWR_OUTPUT_CORRENTE, fileOutput)


                '---------------------------------------------------
                'Elaborazione delle statistiche

                '   2)Carico informazioni relative alle dichiarazione e titolari contribuenti
                Dim tblDatiTitolariContitolari As DataTable = Nothing
                Dim DichiarazioneTitolariCodiceFiscale As List(Of String) = Nothing
                Dim tblDatiLocazioni As DataTable = Nothing
                Dim tblDatiUtenze As DataTable = Nothing
                Dim tblDatiAltriImmobiliICI As DataTable = Nothing
                Dim tblDatiAnagrafica As DataTable = Nothing
                Dim tblDatiAgevolazioni As DataTable = Nothing
                Dim OggettoPiuDichiarazioni As Boolean = Nothing


                ' The holders are found by the declaration's year and number. Their identifiers
                ' drive every lookup filtered by tax code that follows, so an empty list makes
                ' those queries return no rows.
                tblDatiTitolariContitolari = OttieniTitolariContitolari(tblTotali.Rows(i)("AnnoDichiarazione").ToString, tblTotali.Rows(i)("NumeroDichiarazione").ToString)
                ' For each holder the tax code is used when present, otherwise the VAT number.
                DichiarazioneTitolariCodiceFiscale = OttieniCFPIvaContitolari(tblDatiTitolariContitolari)

                '   3)Ricerca dati delle locazioni, per tutti i codici fiscali trovato nella dichiarazione
                tblDatiLocazioni = OttieniDatiLocazioni(DichiarazioneTitolariCodiceFiscale)

                '   4)Ricerca dati utenze, per tutti i codici fiscali trovato nella dichiarazione
                tblDatiUtenze = OttieniDatiUtenze(DichiarazioneTitolariCodiceFiscale)

                '   5)Ricerca dati altri immobili catastati tramite dichiarazione
                tblDatiAltriImmobiliICI = OttieniDatiAltriImmobiliICI(DichiarazioneTitolariCodiceFiscale, tblTotali.Rows(i)("CodiceOggetto").ToString)

                '   6)Ricerca dati anagrafici, per tutti i codici fiscali trovato nella dichiarazione
                tblDatiAnagrafica = OttieniDatiAnagrafica(DichiarazioneTitolariCodiceFiscale, filtroVerificaResidenzaAnno, filtroConcatenaCivico)

                ' 7) Ricerca Agevolazioni
                tblDatiAgevolazioni = OttieniAgevolazioni(tblTotali.Rows(i)("CodiceOggetto").ToString, tblTotali.Rows(i)("AnnoDichiarazione").ToString, tblTotali.Rows(i)("NumeroDichiarazione").ToString)

                ' 8) Verifica se l'immobile appartiene a piu dichiarazioni
                OggettoPiuDichiarazioni = ImmobilePiuDichiarazioni(tblTotali.Rows(i)("CodiceOggetto").ToString, tblTotali.Rows(i)("AnnoDichiarazione").ToString)

                'Aggiorna progressivo
                ProgressivoVerifica += 1
                'stampa risultato verifica
                StampaVerifica(textWR_OUTPUT_CORRENTE, tblTotali.Rows(i), DichiarazioneTitolariCodiceFiscale, tblDatiTitolariContitolari, tblDatiAnagrafica, tblDatiLocazioni, tblDatiUtenze, tblDatiAltriImmobiliICI, tblDatiAgevolazioni, OggettoPiuDichiarazioni, filtroVerificaResidenzaAnno)

                'gestione annullamento
                If (ElaborazioneAnnullata) Then
                    ' Cancellation is handled here, after this record's block is complete. The
                    ' output writer has already been opened by ControllaSeGenerareNuovoReport
                    ' earlier in the same pass.
                    textWR_LOG.Close()
                    textWR_OUTPUT_CORRENTE.Close()
                    ConnessionUtilizzare.Close()
                    Return
                End If

            Catch ex As Exception
                'Gestione errore
                NumeroErrori += 1
                ' i is the zero-based position in the search result. CodiceOggetto is included to
                ' identify the failing object.
                textWR_LOG.WriteLine("Errore durante l'elaborazione dell'immobile/dichiarazione " & i.ToString & " CodiceOggetto " & tblTotali.Rows(i)("CodiceOggetto").ToString & ", Err:" + ex.Message)

            End Try

        Next


        textWR_LOG.Close()
        ' Needed for the empty-result case, where no output writer was ever created.
        If textWR_OUTPUT_CORRENTE IsNot Nothing Then textWR_OUTPUT_CORRENTE.Close()
        ConnessionUtilizzare.Close()

    End Sub
    ''' <summary>
    ''' Called before each record, so one record's block never spans two files. It rolls over when
    ''' no file is open yet, or when the current file holds more than MaxRecordFile lines. With
    ''' MaxRecordFile at 100, a file that has exactly 100 lines still receives the next whole block,
    ''' and the record after that opens a new file. The writer is passed ByRef so that the caller's
    ''' variable receives the new writer.
    ''' </summary>
    Public Sub ControllaSeGenerareNuovoReport(ByRef textWr_OUTPUT_CORRENTE As StreamWriter, ByVal fileOutput As String)

        If CurrentFileNumber = 0 Or CurrentFileRecordNumber > MaxRecordFile Then
            CurrentFileNumber += 1
            CurrentFileRecordNumber = 0
            If (textWr_OUTPUT_CORRENTE IsNot Nothing) Then textWr_OUTPUT_CORRENTE.Close()
            ' A fileOutput of "C:\out\rep.csv" with CurrentFileNumber 2 gives "C:\out\rep_2.csv".
            ' The file named by fileOutput itself is never written.
            textWr_OUTPUT_CORRENTE = CreateStreamWriter(Path.GetDirectoryName(fileOutput) + "\" + Path.GetFileNameWithoutExtension(fileOutput) + "_" & CurrentFileNumber & Path.GetExtension(fileOutput))
        End If

    End Sub
    ''' <summary>
    ''' Counts the distinct declaration numbers that list the object in the given year. For example,
    ''' an object listed in declarations 12 and 15 of the same year gives 2 rows, so the result is
    ''' True, which prints S under "Piu dich.".
    ''' </summary>
    Public Function ImmobilePiuDichiarazioni(codOggetto As String, annoDichiarazione As String) As Boolean
        Dim sqlQuery As String
        Dim tblTmp As DataTable = Nothing

        'ricerca numero dichiarazioni a cui appartiene l'oggetto, in particolare quella corrente
        sqlQuery = "  SELECT DISTINCT NumeroDichiarazione "
        sqlQuery &= " FROM ENT_ICIOggetti "
        sqlQuery &= " WHERE CodiceOggetto=" & Dichiarazioni.DB.fNum(codOggetto) & " AND AnnoDichiarazione= " & Dichiarazioni.DB.fNum(annoDichiarazione)

        ' Passes Nothing for the connection instead of ConnessionUtilizzare.
        Dichiarazioni.DB.ExecQry(sqlQuery, tblTmp, Nothing, Nothing)
        Return (tblTmp.Rows.Count > 1)

    End Function
    ''' <summary>
    ''' Returns the reliefs on the object that belong to contributors of this particular
    ''' declaration, joined with the contributors' names and identifiers.
    ''' </summary>
    Public Function OttieniAgevolazioni(codOggetto As String, AnnoDichiarazione As String, numDichiarazione As String) As DataTable

        Dim sqlQuery As String
        Dim tblTmp As DataTable = Nothing

        ' The dates are aliased Inizio and Fine, and StampaVerifica reads them under those names.
        sqlQuery = "  SELECT CodiceOggetto,ENT_ICIAgevolazioni.CodiceContribuenteICI,CodiceFiscale,PartitaIVA,RagioneSociale,Cognome,Nome,CodiceAgevolazione,DescrizioneAgevolazione," & Dichiarazioni.DB.fDateR("DataInizio") & " Inizio ," & Dichiarazioni.DB.fDateR("DataFine") & " Fine,CodiceFiscaleComodatario"
        sqlQuery &= " FROM ENT_ICIAgevolazioni "
        sqlQuery &= "        LEFT JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIAgevolazioni.CodiceContribuenteICI = ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI  "
        sqlQuery &= " WHERE ENT_ICIAgevolazioni.CodiceOggetto=" & Dichiarazioni.DB.fNum(codOggetto)
        ' Because the year and number are tested on the joined contributor table, reliefs with no
        ' matching contributor in this declaration are filtered out, even though the join is a
        ' LEFT JOIN.
        sqlQuery &= "            AND ENT_ICIAnagraficheContribuenti.AnnoDichiarazione=" & Dichiarazioni.DB.fNum(AnnoDichiarazione)
        sqlQuery &= "            AND  ENT_ICIAnagraficheContribuenti.NumeroDichiarazione=" & Dichiarazioni.DB.fNum(numDichiarazione)


        Dichiarazioni.DB.ExecQry(sqlQuery, tblTmp, Nothing, Nothing)

        Return tblTmp
    End Function
    Public Sub StampaVerifica(sw As StreamWriter, rigaImmobileDichiarazione As DataRow, lstCF As List(Of String), tblDatiTitolariContitolari As DataTable, tblAnagrafica As DataTable, tblLocazioni As DataTable, tblUtenze As DataTable, tblAltriImmobiliICI As DataTable, tblAgevolazioni As DataTable, immPiuDichiarazioni As Boolean, filtroVerificaResidenzaAnno As String)


        'riga di testa dell'immobile/dichiarazione
        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("T") & ";" & FormattaValoreCsv("GI") & ";" & FormattaValoreCsv("Abit. princ.") & ";" & FormattaValoreCsv("Resid.") & ";" & FormattaValoreCsv("Anno Dich.") & ";" & FormattaValoreCsv("Num.Dich.") & ";" & FormattaValoreCsv("Indirizzo") & ";" & FormattaValoreCsv("Cod.Ogg.") & ";" & FormattaValoreCsv("Sezione") & ";" & FormattaValoreCsv("Foglio") & ";" & FormattaValoreCsv("Numero") & ";" & FormattaValoreCsv("Sub.") & ";" & FormattaValoreCsv("Cat.Catas.") & ";" & FormattaValoreCsv("Tipo ogg.") & ";" & FormattaValoreCsv("Abit.Princip.") & ";" & FormattaValoreCsv("Piu propr.") & ";" & FormattaValoreCsv("Piu dich.") & ";")
        ' Raised once per line written, which keeps the split threshold in
        ' ControllaSeGenerareNuovoReport counted in lines rather than records.
        CurrentFileRecordNumber += 1

        'dati dichiarazione immobile
        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("D") & ";" & FormattaValoreCsv("GI") & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) & ";" & FormattaValoreCsv(If(tblAnagrafica.Rows.Count > 0, "S", "N")) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AnnoDichiarazione").ToString) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("NumeroDichiarazione").ToString) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("DenominazioneVia").ToString) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("CodiceOggetto").ToString) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("SezioneCatastale").ToString) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("FoglioCatastale").ToString) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("Mappale").ToString) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("Subalterno").ToString) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("CodiceCategoriaCatastale").ToString) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("TipoOggetto").ToString) & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) & ";" & FormattaValoreCsv(IIf(lstCF.Count > 1, "S", "N")) & ";" & FormattaValoreCsv(IIf(immPiuDichiarazioni, "S", "N")) & ";")
        CurrentFileRecordNumber += 1

        ' The GA section appears only when there are reliefs. On the object-level lines the
        ' residence flag is S if any holder has a registry row at all.
        If tblAgevolazioni.Rows.Count > 0 Then
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & FormattaValoreCsv("T") & ";" & FormattaValoreCsv("GA") & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) + ";" & FormattaValoreCsv(If(tblAnagrafica.Rows.Count > 0, "S", "N")) + ";" & FormattaValoreCsv("Cod.Contr.") & ";" & FormattaValoreCsv("Cod.Fisc/P.IVA") & ";" & FormattaValoreCsv("Denominazione") & ";" & FormattaValoreCsv("Cod.Agev.") & ";" & FormattaValoreCsv("Desc.Agev.") & ";" & FormattaValoreCsv("Inizio") & ";" & FormattaValoreCsv("Fine") & ";" & FormattaValoreCsv("C.F.Comodat.") & ";")
            CurrentFileRecordNumber += 1
            For Each row As DataRow In tblAgevolazioni.Rows
                ' The VAT number is shown when it is not blank, otherwise the tax code. The
                ' company name is shown when it is not blank, otherwise surname and name joined by
                ' a space.
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & FormattaValoreCsv("D") & ";" & FormattaValoreCsv("GA") & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) + ";" & FormattaValoreCsv(If(tblAnagrafica.Rows.Count > 0, "S", "N")) + ";" & FormattaValoreCsv(row("CodiceContribuenteICI").ToString) + ";" & FormattaValoreCsv(IIf(row("PartitaIVA").ToString.Trim <> "", row("PartitaIVA").ToString, row("CodiceFiscale").ToString)) & ";" & FormattaValoreCsv(IIf(row("RagioneSociale").ToString.Trim <> "", row("RagioneSociale").ToString.Trim, row("Cognome").ToString.Trim & " " & row("Nome").ToString.Trim)) & ";" & FormattaValoreCsv(row("CodiceAgevolazione").ToString) & ";" & FormattaValoreCsv(row("DescrizioneAgevolazione").ToString) & ";" & FormattaValoreCsv(row("Inizio").ToString) & ";" & FormattaValoreCsv(row("Fine").ToString) & ";" & FormattaValoreCsv(row("CodiceFiscaleComodatario").ToString) & ";")
                CurrentFileRecordNumber += 1
            Next
        End If

        'sezioni per ogni codice fiscale della dichiarazione
        For Each CF In lstCF

            'preparazione delle tabelle selezionando soltanto il codice fiscale in esame
            tblDatiTitolariContitolari.DefaultView.RowFilter = "CodiceFiscale='" & CF & "' OR PartitaIVA='" & CF & "'"
            ' Each entry in lstCF came from the CodiceFiscale or PartitaIVA of a row in this
            ' table, so the filtered copy holds at least one row and Rows(0) below exists. ToTable
            ' copies the rows, so the truncation further down does not affect the source tables.
            Dim dtvTitolari As DataTable = tblDatiTitolariContitolari.DefaultView.ToTable

            tblLocazioni.DefaultView.RowFilter = "CodiceFiscale='" & CF & "'"
            Dim dtvLocazioni As DataTable = tblLocazioni.DefaultView.ToTable
            ' Truncation happens after filtering by this identifier, so the cap of 10 applies to
            ' each holder separately. Rows are kept in the order the query returned them.
            Dim RimossoDettaglioLocazioni As Boolean = LimitateRows(dtvLocazioni, MAX_NUM_DETAIL)

            ' Supplies are matched only on the holder's tax code column. An identifier that was
            ' taken from a VAT number will match here only if that same value is stored as the
            ' holder's tax code.
            tblUtenze.DefaultView.RowFilter = "CodiceFiscaleTitolare='" & CF & "'"
            Dim dtvUtenze As DataTable = tblUtenze.DefaultView.ToTable
            Dim RimossoDettaglioUtenze As Boolean = LimitateRows(dtvUtenze, MAX_NUM_DETAIL)

            ' Other properties are matched on either column, the same way the query that loaded
            ' them matched them.
            tblAltriImmobiliICI.DefaultView.RowFilter = "CodiceFiscale='" & CF & "' OR PartitaIVA='" & CF & "'"
            Dim dtvImmobili As DataTable = tblAltriImmobiliICI.DefaultView.ToTable
            Dim RimossoDettaglioAltriImmobiliICI As Boolean = LimitateRows(dtvImmobili, MAX_NUM_DETAIL_ALTRI_IMMOBILI_ICI)

            ' The residence flag on this holder's lines comes from this filtered table, not from
            ' the whole registry table used on the object-level lines.
            tblAnagrafica.DefaultView.RowFilter = "ANA_COD_FIS='" & CF & "'"
            Dim dtvAnagrafica As DataTable = tblAnagrafica.DefaultView.ToTable

            'riga di testa per ogni CF

            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("T") & ";" & FormattaValoreCsv("I") & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) & ";" & FormattaValoreCsv(If(dtvAnagrafica.Rows.Count > 0, "S", "N")) & ";" & FormattaValoreCsv("Tipo Sogg.") & ";" & FormattaValoreCsv("Cod.Fisc/P.IVA") & ";" & FormattaValoreCsv("Denominazione") & ";" & FormattaValoreCsv("Indirizzo ICI") & ";" & FormattaValoreCsv("Indirizzo Anag.") & ";" & FormattaValoreCsv("Trov.Anag") & ";" & FormattaValoreCsv("Resid.Anag.diversa") & ";" & FormattaValoreCsv("Locazioni") & ";" & FormattaValoreCsv("Ut.Elet./Gas") & ";" & FormattaValoreCsv("Altri Immob.ICI") & ";")
            CurrentFileRecordNumber += 1

            ' Stays empty when the holder has no registry row. Trov.Anag is then N, and the
            ' address-differs flag is S whenever the ICI address is not blank.
            Dim Indirizzo As String = ""
            If dtvAnagrafica.Rows.Count > 0 Then
                Indirizzo = dtvAnagrafica.Rows(0)("ANA_INDIRIZZO").ToString
            End If

            'riga di dichiarazione FISICA o GIURIDICA per ogni CF
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("D") & ";" & FormattaValoreCsv("I") & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) & ";" & FormattaValoreCsv(If(dtvAnagrafica.Rows.Count > 0, "S", "N")) & ";" & FormattaValoreCsv(dtvTitolari.Rows(0)("TitolareContitolare").ToString) & ";" & FormattaValoreCsv(If(dtvTitolari.Rows(0)("PartitaIVA").ToString.Trim <> "", dtvTitolari.Rows(0)("PartitaIVA").ToString, dtvTitolari.Rows(0)("CodiceFiscale").ToString)) & ";" & FormattaValoreCsv(If(dtvTitolari.Rows(0)("RagioneSociale").ToString.Trim <> "", dtvTitolari.Rows(0)("RagioneSociale").ToString.Trim, dtvTitolari.Rows(0)("Cognome").ToString.Trim & " " & dtvTitolari.Rows(0)("Nome").ToString.Trim)) & ";" & FormattaValoreCsv(dtvTitolari.Rows(0)("DescrizioneViaResidenza").ToString.Trim & " " & dtvTitolari.Rows(0)("NumeroCivicoResidenza").ToString.Trim) & ";" & FormattaValoreCsv(Indirizzo) & ";" & FormattaValoreCsv(If(dtvAnagrafica.Rows.Count > 0, "S", "N")) & ";" & FormattaValoreCsv(If(Indirizzo.ToUpper.Trim <> (dtvTitolari.Rows(0)("DescrizioneViaResidenza").ToString.ToUpper.Trim & " " & dtvTitolari.Rows(0)("NumeroCivicoResidenza").ToString.Trim).Trim, "S", "N")) & ";" & FormattaValoreCsv(If(RimossoDettaglioLocazioni, TESTO_RIMOZIONE_DETTAGLI, If(dtvLocazioni.Rows.Count > 0, "S", "N"))) & ";" & FormattaValoreCsv(If(RimossoDettaglioUtenze, TESTO_RIMOZIONE_DETTAGLI, If(dtvUtenze.Rows.Count > 0, "S", "N"))) & ";" & FormattaValoreCsv(If(RimossoDettaglioAltriImmobiliICI, TESTO_RIMOZIONE_DETTAGLI, If(dtvImmobili.Rows.Count > 0, "S", "N"))) & ";")
            ' The address-differs flag compares the registry address, in upper case and trimmed,
            ' with the ICI street plus a space plus the civic number. Example with no civic
            ' concatenation: a registry address of "VIA ROMA", an ICI street of "Via Roma" and an
            ' empty civic give "VIA ROMA" on both sides, so the flag is N. The last three columns
            ' show TESTO_RIMOZIONE_DETTAGLI when their list was truncated, otherwise S or N.
            CurrentFileRecordNumber += 1

            ' Lease header and detail lines are written only when this holder has leases after
            ' filtering, and at most MAX_NUM_DETAIL of them.
            If dtvLocazioni.Rows.Count > 0 Then

                'Riga di composizione dettaglio locazioni
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & "T" & ";" & "L" & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) & ";" & FormattaValoreCsv(If(dtvAnagrafica.Rows.Count > 0, "S", "N")) & ";" & "Tipo sogg." & ";" & "Data Iniz." & ";" & "Data Fine" & ";" & "Numero" & ";" & "Indirizzo" & ";" & "Tipo canone" & ";" & "Importo" & ";")
                CurrentFileRecordNumber += 1

                'Composizione dettagio Locazioni
                For Each row As DataRow In dtvLocazioni.Rows
                    sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & "D" & ";" & "L" & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) & ";" & FormattaValoreCsv(If(dtvAnagrafica.Rows.Count > 0, "S", "N")) & ";" & FormattaValoreCsv(row("DescrizioneTipoSoggetto").ToString) & ";" & FormattaValoreCsv(row("DataInizio").ToString) & ";" & FormattaValoreCsv(row("DataFine").ToString) & ";" & FormattaValoreCsv(row("Numero").ToString) & ";" & FormattaValoreCsv(row("Indirizzo").ToString) & ";" & FormattaValoreCsv(row("Descrizione").ToString) & ";" & FormattaValoreCsv(row("ImpCanone").ToString) & ";")
                    CurrentFileRecordNumber += 1
                Next

            End If

            ' Supply rows are already ordered by reference year, newest first, so truncation keeps
            ' the most recent ones. Column T holds E for electricity and G for gas.
            If dtvUtenze.Rows.Count > 0 Then
                'Preparazione intestazione Utenze
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & FormattaValoreCsv("T") & ";" & FormattaValoreCsv("U") & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) & ";" & FormattaValoreCsv(If(dtvAnagrafica.Rows.Count > 0, "S", "N")) & ";" & FormattaValoreCsv("Tipo utenza.") & ";" & FormattaValoreCsv("Anno") & ";" & FormattaValoreCsv("Indirizzo Sede") & ";" & FormattaValoreCsv("Numero Mesi Fatt.") & ";" & FormattaValoreCsv("Spesa ") & ";")
                CurrentFileRecordNumber += 1

                'Preparazione detteglio 
                For Each row As DataRow In dtvUtenze.Rows
                    sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & FormattaValoreCsv("D") & ";" & FormattaValoreCsv("U") & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) & ";" & FormattaValoreCsv(If(dtvAnagrafica.Rows.Count > 0, "S", "N")) & ";" & FormattaValoreCsv(row("T").ToString) & ";" & FormattaValoreCsv(row("AnnoRiferimento").ToString) & ";" & FormattaValoreCsv(row("IndirizzoSede").ToString) & ";" & FormattaValoreCsv(row("NumeroMesiFatturazione").ToString) & ";" & FormattaValoreCsv(row("SpesaConsumo").ToString) & ";")
                    CurrentFileRecordNumber += 1
                Next

            End If

            ' Other properties, after the earlier removal of superseded declaration years and the
            ' cap of MAX_NUM_DETAIL_ALTRI_IMMOBILI_ICI.
            If dtvImmobili.Rows.Count > 0 Then
                'Preparazione intestazione
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & FormattaValoreCsv("T") & ";" & FormattaValoreCsv("GD") & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) & ";" & FormattaValoreCsv(If(dtvAnagrafica.Rows.Count > 0, "S", "N")) & ";" & FormattaValoreCsv("Anno.Dich.") & ";" & FormattaValoreCsv("Num.Dich.") & ";" & FormattaValoreCsv("Indirizzo") & ";" & FormattaValoreCsv("Cod.Ogg.") & ";" & FormattaValoreCsv("Sezione") & ";" & FormattaValoreCsv("Foglio") & ";" & FormattaValoreCsv("Numero") & ";" & FormattaValoreCsv("Sub.") & ";" & FormattaValoreCsv("Cat.Catas.") & ";" & FormattaValoreCsv("Tipo ogg.") & ";" & FormattaValoreCsv("Abit.Princip.") & ";")
                CurrentFileRecordNumber += 1

                'Preparazione dettaglio 
                For Each row As DataRow In dtvImmobili.Rows
                    sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & FormattaValoreCsv("D") & ";" & FormattaValoreCsv("GD") & ";" & FormattaValoreCsv(rigaImmobileDichiarazione("AbitazionePrincipale").ToString) & ";" & FormattaValoreCsv(If(dtvAnagrafica.Rows.Count > 0, "S", "N")) & ";" & FormattaValoreCsv(row("AnnoDichiarazione").ToString) & ";" & FormattaValoreCsv(row("NumeroDichiarazione").ToString) & ";" & FormattaValoreCsv(row("DenominazioneVia").ToString) & ";" & FormattaValoreCsv(row("CodiceOggetto").ToString) & ";" & FormattaValoreCsv(row("SezioneCatastale").ToString) & ";" & FormattaValoreCsv(row("FoglioCatastale").ToString) & ";" & FormattaValoreCsv(row("Mappale").ToString) & ";" & FormattaValoreCsv(row("Subalterno").ToString) & ";" & FormattaValoreCsv(row("CodiceCategoriaCatastale").ToString) & ";" & FormattaValoreCsv(row("TipoOggetto").ToString) & ";" & FormattaValoreCsv(row("AbitazionePrincipale").ToString) & ";")
                    CurrentFileRecordNumber += 1
                Next

            End If


        Next


    End Sub
    ''' <summary>
    ''' Keeps only the first numRows rows, removing them from the end backwards so the indexes stay
    ''' valid. For example, 13 rows with numRows 10 removes indexes 12, 11 and 10 and returns True.
    ''' With 10 rows or fewer the loop does not run and the result is False.
    ''' </summary>
    Public Function LimitateRows(ByRef tbl As DataTable, numRows As Integer) As Boolean

        Dim itemRemoved As Boolean = False
        'vengono lasciate soltanto le prime numRows righe, segnalando se ne sono state rimosse
        For index = tbl.Rows.Count - 1 To numRows Step -1
            tbl.Rows.RemoveAt(index)
            itemRemoved = True
        Next

        Return itemRemoved

    End Function
    ''' <summary>
    ''' Declared without a return type, so it returns Object. The caller's DataTable variable
    ''' receives it through late-bound conversion.
    ''' </summary>
    Public Function OttieniTitolariContitolari(AnnoDichiarazione As String, NumeroDichiarazione As String)

        Dim sqlQuery As String
        Dim tblTmp As DataTable = Nothing

        'CAMPI NECESSARI: ANNO, DICHIARAZIONE, CODICE CONTRIBUENTEICI,TITOLARE-CONTITOLARE,NOME E COGNOME O DENOMINAZIONE SOCIALE,CODICE FISCALE,PARTITA IVA, RES/SEDE, CAP, PROV
        sqlQuery = "  SELECT AnnoDichiarazione,NumeroDichiarazione,CodiceContribuenteICI,Cognome,Nome,RagioneSociale,CodiceFiscale,PartitaIVA,DescrizioneViaResidenza,NumeroCivicoResidenza,CAPResidenza,TitolareContitolare "
        sqlQuery &= " FROM ENT_ICIAnagraficheContribuenti "
        sqlQuery &= " WHERE AnnoDichiarazione=" & Dichiarazioni.DB.fNum(AnnoDichiarazione) & " AND NumeroDichiarazione= " & Dichiarazioni.DB.fNum(NumeroDichiarazione)

        Dichiarazioni.DB.ExecQry(sqlQuery, tblTmp, ConnessionUtilizzare, Nothing)

        Return tblTmp

    End Function
    ''' <summary>
    ''' Builds the list of identifiers that every later lookup uses. A row with a non-empty
    ''' CodiceFiscale contributes that value. Otherwise a non-empty PartitaIVA is used, and a row
    ''' with neither is skipped. Duplicates are not removed, so a holder listed twice is printed
    ''' twice.
    ''' </summary>
    Public Function OttieniCFPIvaContitolari(tblContitolari As DataTable) As List(Of String)
        Dim contitolariCF As New List(Of String)

        For Each rigaCon As DataRow In tblContitolari.Rows
            'se esiste il CF viene utilizzato altrimenti la Piva
            If rigaCon("CodiceFiscale").ToString <> "" Then contitolariCF.Add(rigaCon("CodiceFiscale").ToString) : Continue For
            If rigaCon("PartitaIVA").ToString <> "" Then contitolariCF.Add(rigaCon("PartitaIVA").ToString) : Continue For

        Next

        Return contitolariCF
    End Function
    ''' <summary>
    ''' Combines electricity and gas supplies for the given identifiers into one table. The actual
    ''' table names are resolved through Sincronizzazione.MappaTabella.
    ''' </summary>
    Public Function OttieniDatiUtenze(lisCF As List(Of String)) As DataTable
        Dim tblUtenze As New DataTable
        Dim sqlQuery As String
        Dim TABELLA_UTENZE_ELETTRICHE As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim TABELLA_UTENZE_ELETTRICHE_TIPI As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim TABELLA_UTENZE_GAS As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim TABELLA_UTENZE_GAS_TIPI As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        'Generazione query
        sqlQuery = "  SELECT " & TABELLA_UTENZE_ELETTRICHE & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & TABELLA_UTENZE_ELETTRICHE & ".AnnoRiferimento, " & TABELLA_UTENZE_ELETTRICHE & ".CodiceFiscaleTitolare," & TABELLA_UTENZE_ELETTRICHE & ".Denominazione,  " & TABELLA_UTENZE_ELETTRICHE & ".IndirizzoSede, " & TABELLA_UTENZE_ELETTRICHE & ".NumeroMesiFatturazione, " & TABELLA_UTENZE_ELETTRICHE & ".SpesaConsumo," & TABELLA_UTENZE_ELETTRICHE & ".KWhFatturati,  " & TABELLA_UTENZE_ELETTRICHE_TIPI & ".Descrizione, " & TABELLA_UTENZE_ELETTRICHE & ".CodiceFiscaleErogante," & TABELLA_UTENZE_ELETTRICHE & ".CodiceMerceologico, " & Dichiarazioni.DB.fDateR(TABELLA_UTENZE_ELETTRICHE & ".DataNascita") & " AS DataNascita, " & TABELLA_UTENZE_ELETTRICHE & ".ComuneNascita, " & TABELLA_UTENZE_ELETTRICHE & ".ProvinciaNascita   FROM " & TABELLA_UTENZE_ELETTRICHE & " LEFT JOIN " & TABELLA_UTENZE_ELETTRICHE_TIPI & " ON " & TABELLA_UTENZE_ELETTRICHE & ".TipoUtenza = " & TABELLA_UTENZE_ELETTRICHE_TIPI & ".IDTipo   WHERE  " & PreparaFiltroCF(lisCF, TABELLA_UTENZE_ELETTRICHE & ".CodiceFiscaleTitolare")
        ' UNION, unlike UNION ALL, drops rows that are identical across both selects. In the
        ' combined table, the twelfth column takes the name CodiceMerceologico from the first
        ' select even though the gas rows put CodiceIdentificativo there.
        sqlQuery &= " UNION "
        sqlQuery = sqlQuery & " SELECT " & TABELLA_UTENZE_GAS & ".IDUtenzaGas AS IDUtenza,'G' AS T," & TABELLA_UTENZE_GAS & ".AnnoRiferimento, " & TABELLA_UTENZE_GAS & ".CodiceFiscaleTitolare," & TABELLA_UTENZE_GAS & ".Denominazione, " & TABELLA_UTENZE_GAS & ".IndirizzoSede, " & TABELLA_UTENZE_GAS & ".NumeroMesiFatturazione, " & TABELLA_UTENZE_GAS & ".SpesaConsumo,0 AS KWhFatturati , " & TABELLA_UTENZE_GAS_TIPI & ".Descrizione, " & TABELLA_UTENZE_GAS & ".CodiceFiscaleErogante, " & TABELLA_UTENZE_GAS & ".CodiceIdentificativo," & Dichiarazioni.DB.fDateR(TABELLA_UTENZE_GAS & ".DataNascita") & " AS DataNascita, " & TABELLA_UTENZE_GAS & ".ComuneNascita, " & TABELLA_UTENZE_GAS & ".ProvinciaNascita   FROM " & TABELLA_UTENZE_GAS & " LEFT JOIN " & TABELLA_UTENZE_GAS_TIPI & " ON " & TABELLA_UTENZE_GAS & ".TipoUtenza = " & TABELLA_UTENZE_GAS_TIPI & ".IDTipo   WHERE " & PreparaFiltroCF(lisCF, TABELLA_UTENZE_GAS & ".CodiceFiscaleTitolare")

        ' Sorts by the third column, AnnoRiferimento, newest first. This is the order that
        ' LimitateRows relies on to keep the most recent supplies.
        sqlQuery &= " ORDER BY 3 DESC"
        Dichiarazioni.DB.ExecQry(sqlQuery, tblUtenze, ConnessionUtilizzare, Nothing)

        Return tblUtenze

    End Function
    ''' <summary>
    ''' Returns the other declared properties of the same holders, matched on either the tax code or
    ''' the VAT number column against every identifier in the list.
    ''' </summary>
    Public Function OttieniDatiAltriImmobiliICI(lisCF As List(Of String), CodOggetto As String) As DataTable
        Dim tblAltriImmobili As New DataTable
        Dim sqlQuery As String

        'Generazione query
        sqlQuery = "  SELECT ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA,ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
        sqlQuery &= " FROM  ENT_ICIOggetti INNER JOIN"
        sqlQuery &= "       ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione = ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND "
        sqlQuery &= "                                         ENT_ICIOggetti.NumeroDichiarazione = ENT_ICIAnagraficheContribuenti.NumeroDichiarazione"
        ' Leaves out the object being checked, so only other properties are listed.
        sqlQuery &= " WHERE ENT_ICIOggetti.CodiceOggetto<>" & Dichiarazioni.DB.fNum(CodOggetto)
        sqlQuery &= "        AND ("
        sqlQuery &= PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.CodiceFiscale")
        sqlQuery &= " OR "
        sqlQuery &= PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.PartitaIVA")
        sqlQuery &= " )"
        ' Newest declaration year first. AltriImmobiliICILasciaUltimaDichiarazione depends on this
        ' order to keep the latest year of each property.
        sqlQuery &= " ORDER BY ENT_ICIOggetti.AnnoDichiarazione DESC,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,DenominazioneVia"

        Dichiarazioni.DB.ExecQry(sqlQuery, tblAltriImmobili, ConnessionUtilizzare, Nothing)

        'rimozione dell'anno dichiarazione precedente
        AltriImmobiliICILasciaUltimaDichiarazione(tblAltriImmobili)

        ' Superseded years have already been removed here; the per-holder cap is applied later in
        ' StampaVerifica.
        Return tblAltriImmobili

    End Function
    ''' <summary>
    ''' Removes a row when an earlier row, which under the query's year-descending order has a newer
    ''' or equal year, has the same section, sheet, parcel and subunit and a later year. For
    ''' example, rows [2020 A, 2018 A] remove the 2018 row. Rows without a sheet, parcel or subunit
    ''' are never removed.
    ''' </summary>
    Public Sub AltriImmobiliICILasciaUltimaDichiarazione(tbl As DataTable)


        ' Walks backwards so that removing the row at index does not shift the rows still to be
        ' visited at lower indexes.
        For index = tbl.Rows.Count - 1 To 0 Step -1

            'se identificativo completo
            If tbl.Rows(index)("FoglioCatastale").ToString <> "" And tbl.Rows(index)("Mappale").ToString <> "" And tbl.Rows(index)("Subalterno").ToString <> "" Then

                For index2 = index - 1 To 0 Step -1

                    ' After a removal, index can equal Rows.Count. This guard makes the remaining
                    ' inner iterations do nothing instead of throwing. If a row now sits at index,
                    ' it is compared with the remaining earlier rows.
                    If index >= 0 And index2 >= 0 And index < tbl.Rows.Count And index2 < tbl.Rows.Count Then

                        'rimuove item se stesso suffisso e uguale con anno dichiarazione inferiore
                        If tbl.Rows(index)("SezioneCatastale").ToString = tbl.Rows(index2)("SezioneCatastale").ToString And tbl.Rows(index)("FoglioCatastale").ToString = tbl.Rows(index2)("FoglioCatastale").ToString And tbl.Rows(index)("Mappale").ToString = tbl.Rows(index2)("Mappale").ToString And tbl.Rows(index)("Subalterno").ToString = tbl.Rows(index2)("Subalterno").ToString And tbl.Rows(index)("AnnoDichiarazione").ToString < tbl.Rows(index2)("AnnoDichiarazione").ToString Then
                            ' The years are compared as text. For years with the same number of
                            ' digits this gives the same result as comparing them as numbers.
                            tbl.Rows.RemoveAt(index)
                        End If

                    End If

                Next

            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns each registry tax code with its address for the registry year that
    ''' AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica maps from annoRicerca.
    ''' </summary>
    Public Function OttieniDatiAnagrafica(lisCF As List(Of String), annoRicerca As String, filtroConcatenaCivico As Boolean) As DataTable
        Dim tblAnagrafica As New DataTable
        Dim sqlQuery As String
        Dim fNomeVia As String

        'Generazione query
        If filtroConcatenaCivico Then
            ' Builds the address in SQL, adding ", civic", "/suffix" and " Sc.stair" only when
            ' each of those is non-empty. For example, "VIA ROMA" with civic "5", suffix "A" and
            ' no stair becomes "VIA ROMA, 5/A".
            fNomeVia = Dichiarazioni.DB.Concat({"ANA_INDIRIZZO", Dichiarazioni.DB.IIf("ANA_NUM_CIVICO<>''", Dichiarazioni.DB.Concat({"', '", "ANA_NUM_CIVICO"}), "''"), Dichiarazioni.DB.IIf("ANA_BARRATO<>''", Dichiarazioni.DB.Concat({"'/'", "ANA_BARRATO"}), "''"), Dichiarazioni.DB.IIf("ANA_SCALA<>''", Dichiarazioni.DB.Concat({"' Sc.'", "ANA_SCALA"}), "''")})
        Else
            fNomeVia = "ANA_INDIRIZZO"
        End If

        ' Aliased back to ANA_INDIRIZZO so that StampaVerifica reads the same column name in
        ' either mode.
        sqlQuery = "  SELECT ANA_COD_FIS," & fNomeVia & " AS ANA_INDIRIZZO "
        sqlQuery &= " FROM ENT_AnagrafeResidenti "
        sqlQuery &= " WHERE " & PreparaFiltroCF(lisCF, "ANA_COD_FIS")
        ' An empty identifier list produces "1=0", so no rows come back and every residence flag
        ' prints N.
        sqlQuery &= "    AND ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica(annoRicerca))

        Dichiarazioni.DB.ExecQry(sqlQuery, tblAnagrafica, ConnessionUtilizzare, Nothing)

        Return tblAnagrafica
    End Function
    ''' <summary>
    ''' Returns lease contracts in which any of the identifiers is a party, with the rent, type,
    ''' dates and a variation marker. The table names come from Sincronizzazione.MappaTabella.
    ''' </summary>
    Public Function OttieniDatiLocazioni(lisCF As List(Of String)) As DataTable
        Dim tblLocazoni As New DataTable
        Dim sqlQuery As String
        Dim TABELLA_DATI As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim TABELLA_TIPOSOGGETTI As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim TABELLA_SOGGETTI As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim TABELLA_COMUNI As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
        Dim TABELLA_TIPI_CANONI As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
        Dim TABELLA_OGGETTI As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim TABELLA_VARIAZIONI_DATI As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim TABELLA_VARIAZIONI_SOGGETTI As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim TABELLA_IMPORT As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

        'Preparazione clausola SQL WHERE
        sqlQuery = " SELECT DISTINCT " & TABELLA_DATI & ".IDDati," & TABELLA_DATI & ".Anno, " & TABELLA_SOGGETTI & ".CodiceFiscale, " & TABELLA_TIPOSOGGETTI & ".DescrizioneTipoSoggetto, " & TABELLA_OGGETTI & ".DescrizioneOggetto, " & TABELLA_DATI & ".Numero, " & TABELLA_COMUNI & ".comune, " & TABELLA_COMUNI & ".provincia, " & TABELLA_DATI & ".Indirizzo, " & Dichiarazioni.DB.fImpR(Dichiarazioni.DB.fCnDbl("ImportoCanone") & "/100.00") & " AS ImpCanone, " & TABELLA_TIPI_CANONI & ".Descrizione, " & Dichiarazioni.DB.fDateR(TABELLA_DATI & ".DataInizio") & " AS DataInizio," & Dichiarazioni.DB.fDateR(TABELLA_DATI & ".DataFine") & " AS DataFine, "
        ' Variazione is 'Con variazione' when either a contract-level variation row or a
        ' party-level variation row matched, and empty otherwise.
        sqlQuery = sqlQuery & Dichiarazioni.DB.IIf(TABELLA_VARIAZIONI_DATI & ".IDDati IS NULL AND " & TABELLA_VARIAZIONI_SOGGETTI & ".IDSoggetto IS NULL", " ''", " 'Con variazione'") & " AS Variazione "
        sqlQuery = sqlQuery & " FROM (((((((" & TABELLA_DATI
        sqlQuery = sqlQuery & "               LEFT JOIN " & TABELLA_SOGGETTI & " ON " & TABELLA_SOGGETTI & ".fIDDati = " & TABELLA_DATI & ".IDDati)  "
        sqlQuery = sqlQuery & "               LEFT JOIN " & TABELLA_COMUNI & " ON " & TABELLA_COMUNI & ".codice_catastale = " & TABELLA_DATI & ".Comune) "
        sqlQuery = sqlQuery & "               LEFT JOIN " & TABELLA_TIPOSOGGETTI & " ON " & TABELLA_TIPOSOGGETTI & ".CodiceSoggetto = " & TABELLA_SOGGETTI & ".TipoSoggetto) "
        sqlQuery = sqlQuery & "               LEFT JOIN " & TABELLA_TIPI_CANONI & " ON " & TABELLA_TIPI_CANONI & ".CodiceCanone = " & TABELLA_DATI & ".TipoCanone) "
        sqlQuery = sqlQuery & "               LEFT JOIN " & TABELLA_OGGETTI & "    ON " & TABELLA_DATI & ".CodiceOggetto = " & TABELLA_OGGETTI & ".CodiceOggetto) "
        sqlQuery = sqlQuery & "               LEFT JOIN " & TABELLA_VARIAZIONI_DATI & " ON ((" & TABELLA_DATI & ".Anno = " & TABELLA_VARIAZIONI_DATI & ".Anno) "
        sqlQuery = sqlQuery & "                                                                             AND  (" & TABELLA_DATI & ".Serie = " & TABELLA_VARIAZIONI_DATI & ".Serie) "
        sqlQuery = sqlQuery & "                                                                             AND  (" & TABELLA_DATI & ".Numero = " & TABELLA_VARIAZIONI_DATI & ".Numero))) "
        sqlQuery = sqlQuery & "               LEFT JOIN " & TABELLA_VARIAZIONI_SOGGETTI & " ON ((" & TABELLA_SOGGETTI & ".CodiceFiscale = " & TABELLA_VARIAZIONI_SOGGETTI & ".CodiceFiscale) "
        sqlQuery = sqlQuery & "                                                                                 AND  (" & TABELLA_SOGGETTI & ".TipoSoggetto = " & TABELLA_VARIAZIONI_SOGGETTI & ".TipoSoggetto) "
        sqlQuery = sqlQuery & "                                                                                 AND  (" & TABELLA_SOGGETTI & ".ProgressivoSoggetto = " & TABELLA_VARIAZIONI_SOGGETTI & ".ProgressivoSoggetto) "
        sqlQuery = sqlQuery & "                                                                                 AND  (" & TABELLA_SOGGETTI & ".Numero = " & TABELLA_VARIAZIONI_SOGGETTI & ".Numero) "
        sqlQuery = sqlQuery & "                                                                                 AND  (" & TABELLA_SOGGETTI & ".Serie = " & TABELLA_VARIAZIONI_SOGGETTI & ".Serie) "
        sqlQuery = sqlQuery & "                                                                                 AND  (" & TABELLA_SOGGETTI & ".Anno = " & TABELLA_VARIAZIONI_SOGGETTI & ".Anno)))"
        sqlQuery = sqlQuery & "               LEFT JOIN " & TABELLA_IMPORT & " ON " & TABELLA_DATI & ".fidImport=" & TABELLA_IMPORT & ".IDImport "
        ' Limits the result to the holders' tax codes on the parties table. Because of DISTINCT, a
        ' contract appears once for each distinct combination of the selected columns.
        sqlQuery = sqlQuery & " WHERE " & PreparaFiltroCF(lisCF, TABELLA_SOGGETTI & ".CodiceFiscale")
        ' Keeps a row only when no row with the same year, number, tax code and municipality comes
        ' from an import with a later DataFile, so only the most recent import of each contract is
        ' reported. A row without a linked import has a NULL DataFile, the comparison never holds,
        ' and the row is kept.
        sqlQuery = sqlQuery & "  AND  ( SELECT COUNT(*)   FROM (" &
                "(" & TABELLA_DATI & " da  " &
                "             INNER JOIN " & TABELLA_SOGGETTI & " so ON da.iddati=so.fiddati )  " &
                "             INNER JOIN " & TABELLA_IMPORT & " li ON da.fIDImport=li.IDImport)" &
                " WHERE " &
                "       da.anno=" & TABELLA_DATI & ".Anno  " &
                " AND da.Numero= " & TABELLA_DATI & ".Numero  " &
                " AND so.CodiceFiscale=" & TABELLA_SOGGETTI & ".CodiceFiscale" &
                " AND da.Comune=" & TABELLA_DATI & ".Comune" &
                " AND li.DataFile>" & TABELLA_IMPORT & ".DataFile" &
                " ) IN (0)"

        Dichiarazioni.DB.ExecQry(sqlQuery, tblLocazoni, ConnessionUtilizzare, Nothing)
        Return tblLocazoni
    End Function
    ''' <summary>
    ''' Builds a parenthesised OR list over the non-empty identifiers, each formatted by fStr. For
    ''' example, ["A", "", "B"] gives (campo=A OR campo=B) with the values formatted. When there are
    ''' no non-empty entries the result is "(1=0 )", which matches no rows.
    ''' </summary>
    Public Function PreparaFiltroCF(lstCF As List(Of String), campo As String) As String

        Dim sqlWhere As String = "("
        Dim inserito As Boolean = False
        For index = 0 To lstCF.Count - 1

            If lstCF(index) <> "" Then
                sqlWhere &= campo & "=" & Dichiarazioni.DB.fStr(lstCF(index)) & " OR "
                inserito = True
            End If

        Next

        If inserito = False Then
            sqlWhere &= "1=0 "
        Else
            ' Cuts the final "OR " and leaves its leading space before the closing parenthesis.
            sqlWhere = sqlWhere.Substring(0, sqlWhere.Length - 3)
        End If

        sqlWhere &= ")"
        Return sqlWhere

    End Function
    ''' <summary>
    ''' Returns the objects to check. Each object is taken only from its most recent declaration
    ''' year, and the optional filters narrow the list further.
    ''' </summary>
    Public Function RicercaImmobiliDichiarazioniVerificare(filtroAbitazionePrincipale As String, filtroAgevolazioni As String, filtroSez As String, filtroFog As String, filtroNum As String, filtroSub As String, filtroIndirizzo As String)

        Dim sqlQuery As String
        Dim tblTmp As DataTable = Nothing

        'Generazione query
        sqlQuery = "  SELECT AnnoDichiarazione,NumeroDichiarazione,CodiceOggetto,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
        sqlQuery &= " FROM  ENT_ICIOggetti "
        'prende solo l'ultima dichiarazione se ha più dichiarazioni
        sqlQuery &= " WHERE AnnoDichiarazione=(SELECT MAX(AnnoDichiarazione) FROM ENT_ICIOggetti io WHERE io.CodiceOggetto=ENT_ICIOggetti.CodiceOggetto)"

        ' "SI" keeps only objects that have reliefs from a contributor of the same declaration,
        ' and "NO" keeps only those without. Any other value applies no relief filter.
        If filtroAgevolazioni = "SI" Then

            'filtra solo gli oggetti che hanno Agevolazioni
            sqlQuery &= "   AND CodiceOggetto  IN ( "
            sqlQuery &= " SELECT DISTINCT CodiceOggetto "
            sqlQuery &= " FROM ENT_ICIAgevolazioni iag "
            sqlQuery &= "        LEFT JOIN ENT_ICIAnagraficheContribuenti iac ON iag.CodiceContribuenteICI = iac.CodiceContribuenteICI  "
            sqlQuery &= " WHERE iag.CodiceOggetto=ENT_ICIOggetti.CodiceOggetto"
            sqlQuery &= "            AND iac.AnnoDichiarazione=ENT_ICIOggetti.AnnoDichiarazione"
            sqlQuery &= "            AND  iac.NumeroDichiarazione=ENT_ICIOggetti.NumeroDichiarazione"
            sqlQuery &= "                        )"

        ElseIf filtroAgevolazioni = "NO" Then

            'filtra solo gli oggetti che non hanno Agevolazioni
            sqlQuery &= "   AND CodiceOggetto NOT IN ( "
            sqlQuery &= " SELECT DISTINCT CodiceOggetto "
            sqlQuery &= " FROM ENT_ICIAgevolazioni iag "
            sqlQuery &= "        LEFT JOIN ENT_ICIAnagraficheContribuenti iac ON iag.CodiceContribuenteICI = iac.CodiceContribuenteICI  "
            sqlQuery &= " WHERE iag.CodiceOggetto=ENT_ICIOggetti.CodiceOggetto"
            sqlQuery &= "            AND iac.AnnoDichiarazione=ENT_ICIOggetti.AnnoDichiarazione"
            sqlQuery &= "            AND  iac.NumeroDichiarazione=ENT_ICIOggetti.NumeroDichiarazione"
            sqlQuery &= "                        )"

        End If

        If filtroAbitazionePrincipale <> "" Then
            ' Only the first character is compared, so "SI" becomes 'S' and "NO" becomes 'N'.
            sqlQuery &= " AND  AbitazionePrincipale=" & Dichiarazioni.DB.fStr(filtroAbitazionePrincipale.Substring(0, 1))
        End If

        ' Each catastal and address filter applies only when it is not blank, and it is compared
        ' by exact equality.
        If filtroSez.Trim <> "" Then
            sqlQuery &= " AND SezioneCatastale=" & Dichiarazioni.DB.fStr(filtroSez)
        End If

        If filtroFog.Trim <> "" Then
            sqlQuery &= " AND FoglioCatastale=" & Dichiarazioni.DB.fStr(filtroFog)
        End If

        If filtroNum.Trim <> "" Then
            sqlQuery &= " AND Mappale=" & Dichiarazioni.DB.fStr(filtroNum)
        End If

        If filtroSub.Trim <> "" Then
            sqlQuery &= " AND Subalterno=" & Dichiarazioni.DB.fStr(filtroSub)
        End If

        If filtroIndirizzo.Trim <> "" Then
            sqlQuery &= " AND DenominazioneVia=" & Dichiarazioni.DB.fStr(filtroIndirizzo)
        End If

        ' Ordering by CodiceOggetto fixes the order of records, so the sequence numbers and file
        ' splits stay the same when the data does not change.
        sqlQuery &= " ORDER BY CodiceOggetto"

        'Esecuzione query
        Dichiarazioni.DB.ExecQry(sqlQuery, tblTmp, ConnessionUtilizzare, Nothing)

        Return tblTmp

    End Function

End Class
