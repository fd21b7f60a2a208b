' Finds ICI-declared properties and their declarants that have no match in the TARSU data, and
' writes them to a semicolon-separated report. AvviaVerifica opens the output file, an error log
' and a connection held in ConnessionUtilizzare. It loads every ICI property/subject row in key
' order and walks the rows once, using RotturaDiChiave to close a group of adjacent rows whenever
' the key changes. Each closed group, optionally limited to groups with a principal-dwelling row,
' goes to DatiPresentiInGestionaleTarsu, which looks for the parcel among TARSU objects and then
' for any declarant or registry family member among TARSU contributors. Groups with no match are
' numbered and written by StampaVerifica, progress is raised through AvanzamentoElaborazione, and
' Annulla stops the loop after the current row.
Imports AccertaTu.Data
Imports GALLAREX.FileService

Public Class Report21VerificaEvasoriTarsuGestionaleICI


    ''' <summary>
    ''' Opened by AvviaVerifica and used by the source query and the registry family lookups.
    ''' AvviaVerifica closes it when the loop ends, on cancellation and when loading the rows fails.
    ''' </summary>
    Private mConnessioneUtilizzare As Data.Common.DbConnection
    Private mElaborazioneAnnullata As Boolean
    Private mNumeroErrori As Integer
    Private mProgressoCorrente As Integer
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Number of the last reported group. It is incremented before StampaVerifica, which writes it
    ''' at the start of every line of that group, so the header and detail lines of one group share
    ''' one number.
    ''' </summary>
    Private mProgressivoVerifica As Integer

    Sub New()
    End Sub

    ''' <summary>
    ''' Only sets the flag. AvviaVerifica reads it at the end of each loop iteration, so the row
    ''' being processed is finished before the run stops.
    ''' </summary>
    Public Sub Annulla()
        Me.mElaborazioneAnnullata = True
    End Sub

    Public Property ConnessionUtilizzare() As Data.Common.DbConnection
        Get
            Return Me.mConnessioneUtilizzare
        End Get
        Set(ByVal value As Data.Common.DbConnection)
            Me.mConnessioneUtilizzare = value
        End Set
    End Property

    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return Me.mElaborazioneAnnullata
        End Get
    End Property

    Public Property NumeroErrori() As Integer
        Get
            Return Me.mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            Me.mNumeroErrori = value
        End Set
    End Property
    Delegate Sub AvanzamentoElaborazioneDelegato()

    ''' <summary>
    ''' Raised once per source row, after ProgressoCorrente is incremented and before the row is
    ''' handled. With 200 rows, a handler sees ProgressoCorrente 50 against NumeroRecordElaborare
    ''' 200 on the 50th raise.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    Public Property ProgressoCorrente() As Integer
        Get
            Return Me.mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            Me.mProgressoCorrente = value
        End Set
    End Property

    Public Property NumeroRecordElaborare() As Integer
        Get
            Return Me.mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            Me.mNumeroRecordElaborare = value
        End Set
    End Property

    Public Property ProgressivoVerifica() As Integer
        Get
            Return Me.mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            Me.mProgressivoVerifica = value
        End Set
    End Property

    ''' <summary>
    ''' annoAnagrafe is the registry year used for the family lookups. soloAbitazioniPrincipali
    ''' keeps only groups with a principal-dwelling row. fileOutput is overwritten rather than
    ''' appended to.
    ''' </summary>
    Public Sub AvviaVerifica(annoAnagrafe As String, soloAbitazioniPrincipali As Boolean, fileOutput As String)

        Dim swr As New System.IO.StreamWriter(fileOutput, False, System.Text.Encoding.Default)
        ' The log name carries a timestamp to the second and no folder, so the file lands in the
        ' current working directory.
        Dim fileLog As String = String.Format("report21Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim swrErr As New System.IO.StreamWriter(fileLog, False, System.Text.Encoding.Default)

        ' Each run gets its own connection, which replaces any connection set earlier through the
        ' property.
        Me.ConnessionUtilizzare = DB.GetNewConnection
        ' The cancel flag is cleared before the source query, so an Annulla call made while
        ' loading is kept.
        Me.mElaborazioneAnnullata = False
        Dim tblImmobiliSoggetti As Data.DataTable = Nothing
        ' If loading fails, both writers and the connection are closed before the exception is
        ' rethrown unchanged to the caller.
        Try
            tblImmobiliSoggetti = OttieniImmobiliSoggetti()
        Catch
            swrErr.Close()
            swr.Close()
            Me.ConnessionUtilizzare.Close()
            Throw
        End Try
        Me.ProgressoCorrente = 0
        Me.NumeroErrori = 0
        Me.NumeroRecordElaborare = tblImmobiliSoggetti.Rows.Count
        Me.ProgressivoVerifica = 0

        Dim sezione As String = String.Empty
        Dim foglio As String = String.Empty
        Dim numero As String = String.Empty
        Dim subalterno As String = String.Empty
        Dim codfiscale As String = String.Empty
        Dim piva As String = String.Empty

        ' Index of the first row of the open group. The key variables are seeded from row 0 so
        ' that at i = 0 row 0 is compared with row 1. With no rows the loop does not run and both
        ' files are closed empty.
        Dim rotturaChiaveDa As Integer
        If tblImmobiliSoggetti.Rows.Count > 0 Then
            sezione = tblImmobiliSoggetti.Rows(0).Item("SezioneCatastale").ToString
            foglio = tblImmobiliSoggetti.Rows(0).Item("FoglioCatastale").ToString
            numero = tblImmobiliSoggetti.Rows(0).Item("Mappale").ToString
            subalterno = tblImmobiliSoggetti.Rows(0).Item("Subalterno").ToString
            codfiscale = tblImmobiliSoggetti.Rows(0).Item("CodiceFiscale").ToString
            piva = tblImmobiliSoggetti.Rows(0).Item("PartitaIVA").ToString
            rotturaChiaveDa = 0
        End If


        ' Example: rows 0 and 1 share a parcel and row 2 differs. At i = 0 no break occurs. At i =
        ' 1 the key changes to row 2's and rows 0..1 are checked. At i = 2, the last row, rows
        ' 2..2 are checked.
        For i = 0 To tblImmobiliSoggetti.Rows.Count - 1
            Try
                Me.ProgressoCorrente = Me.ProgressoCorrente + 1
                RaiseEvent AvanzamentoElaborazione()
                If RotturaDiChiave(sezione, foglio, numero, subalterno, codfiscale, piva, tblImmobiliSoggetti, i) Then

                    Try
                        ' Or always evaluates AbitazionePrincipale. AndAlso skips the TARSU
                        ' queries for groups excluded by the principal-dwelling filter.
                        If (AbitazionePrincipale(tblImmobiliSoggetti, rotturaChiaveDa, i) Or Not soloAbitazioniPrincipali) AndAlso Not DatiPresentiInGestionaleTarsu(tblImmobiliSoggetti, rotturaChiaveDa, i, annoAnagrafe) Then
                            Me.ProgressivoVerifica += 1
                            StampaVerifica(swr, tblImmobiliSoggetti, rotturaChiaveDa, i)
                        End If
                    Finally
                        ' The next group starts after the closing row, even when the check of
                        ' this group raised an exception.
                        rotturaChiaveDa = i + 1
                    End Try
                End If
                ' On cancellation the files and connection are closed here, and output written so
                ' far is kept.
                If Me.ElaborazioneAnnullata Then
                    swrErr.Close()
                    swr.Close()
                    Me.ConnessionUtilizzare.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                ' An exception in a row is counted and only its message is logged. The loop then
                ' goes on with the next row and skips that row's cancellation check.
                Me.NumeroErrori = Me.NumeroErrori + 1
                swrErr.WriteLine("Errore durante l'elaborazione del Err:" & ex.Message)
            End Try
        Next
        swrErr.Close()
        swr.Close()
        Me.ConnessionUtilizzare.Close()
    End Sub

    ''' <summary>
    ''' The bounds arrive As String and are converted with CInt. The result is True when any row in
    ''' the inclusive range has "S", in either case, in AbitazionePrincipale.
    ''' </summary>
    Public Function AbitazionePrincipale(tblImmobiliSoggetti As Data.DataTable, rotturaChiaveDa As String, rotturaChiaveA As String)
        For i = CInt(rotturaChiaveDa) To CInt(rotturaChiaveA)
            If tblImmobiliSoggetti.Rows(i).Item("AbitazionePrincipale").ToString().ToUpper() = "S" Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns True as soon as either the parcel or one of the group's subjects is found in the
    ''' TARSU tables.
    ''' </summary>
    Public Function DatiPresentiInGestionaleTarsu(tblImmobiliSoggetti As Data.DataTable, rotturaChiaveDa As String, rotturaChiaveA As String, annoAnagrafe As String)
        Dim sSql As String
        Dim tblVerifica As Data.DataTable = Nothing

        'Verifica presenza oggetto da gestionale
        If tblImmobiliSoggetti.Rows(CInt(rotturaChiaveDa)).Item("FoglioCatastale").ToString.Trim <> "" And tblImmobiliSoggetti.Rows(CInt(rotturaChiaveDa)).Item("Mappale").ToString.Trim <> "" Then
            sSql = " SELECT * FROM ENT_TARSUOggetti WHERE 1=1 "
            sSql &= " AND " & DB.Trim(DB.IsNULL("SezioneCatastale", "''")) & "=" & DB.fStr(tblImmobiliSoggetti.Rows(CInt(rotturaChiaveDa)).Item("SezioneCatastale").ToString.Trim)
            sSql &= " AND " & DB.Trim(DB.IsNULL("FoglioCatastale", "''")) & "=" & DB.fStr(tblImmobiliSoggetti.Rows(CInt(rotturaChiaveDa)).Item("FoglioCatastale").ToString.Trim)
            sSql &= " AND " & DB.Trim(DB.IsNULL("NumeroMappaleCatastale", "''")) & "=" & DB.fStr(tblImmobiliSoggetti.Rows(CInt(rotturaChiaveDa)).Item("Mappale").ToString.Trim)
            sSql &= " AND " & DB.Trim(DB.IsNULL("SubalternoCatastale", "''")) & "=" & DB.fStr(tblImmobiliSoggetti.Rows(CInt(rotturaChiaveDa)).Item("Subalterno").ToString.Trim)
            DB.ExecQry(sSql, tblVerifica)
            If tblVerifica.Rows.Count > 0 Then Return True
        End If

        'Verifica presenza contribuente da gestionale
        Dim lstCF As New List(Of String)
        ' Collects the codes of every row in the group, both fiscal code and VAT number, plus the
        ' registry family codes. Family codes are inserted at the front, and duplicates are not
        ' removed.
        For i = CInt(rotturaChiaveDa) To CInt(rotturaChiaveA)
            If tblImmobiliSoggetti.Rows(i).Item("CodiceFiscale").ToString.Trim <> "" Then
                lstCF.Add(tblImmobiliSoggetti.Rows(i).Item("CodiceFiscale").ToString)
            End If
            If tblImmobiliSoggetti.Rows(i).Item("PartitaIVA").ToString.Trim <> "" Then
                lstCF.Add(tblImmobiliSoggetti.Rows(i).Item("PartitaIVA").ToString)
            End If

            'Ricerca nucleo familiare
            Dim tblNucleoFamiliare As Data.DataTable = Nothing
            ' OttieniNucleoFamiliare replaces this list. When no family number is found, the list
            ' holds just the row's own fiscal code, which is then also in lstCF a second time.
            Dim listCf As New List(Of String)
            If tblImmobiliSoggetti.Rows(i).Item("CodiceFiscale").ToString.Trim <> "" Then
                OttieniNucleoFamiliare(tblImmobiliSoggetti.Rows(i).Item("CodiceFiscale").ToString(), annoAnagrafe, tblNucleoFamiliare, listCf)
                lstCF.InsertRange(0, listCf)
            End If

        Next
        ' One query matches every collected code against both the CodiceFiscale and PartitaIva
        ' columns. Unlike the registry queries, it passes no connection to DB.ExecQry.
        sSql = "  SELECT * FROM ENT_TARSUAnagraficheContribuenti "
        sSql &= " WHERE " & DB.InFilter(lstCF, "CodiceFiscale")
        sSql &= " OR " & DB.InFilter(lstCF, "PartitaIva")
        DB.ExecQry(sSql, tblVerifica)
        If tblVerifica.Rows.Count > 0 Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Both outputs are ByRef. tblNucleoFamiliare stays as passed when no family number is found.
    ''' </summary>
    Public Sub OttieniNucleoFamiliare(ByVal codFiscaleContribuente As String, ByVal anno As String, _
                                    ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String))
        Dim sSql As String
        Dim tbl As Data.DataTable = Nothing

        ' Reset first, so the caller never sees codes from an earlier call.
        lstCF = New List(Of String)

        'Calcolo del numero della famiglia
        sSql = "  SELECT  ANA_NUM_FAM," & DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
        sSql &= " FROM     ENT_AnagrafeResidenti "
        sSql &= " WHERE ANA_COD_FIS=" & DB.fStr(codFiscaleContribuente)
        sSql &= "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
        DB.ExecQry(sSql, tbl, Me.ConnessionUtilizzare)

        ' Only the first registry row is used. A missing resident or a blank family number yields
        ' just the subject's own code.
        If tbl.Rows.Count = 0 OrElse tbl.Rows(0).Item("ANA_NUM_FAM").ToString.Trim = "" Then
            lstCF.Add(codFiscaleContribuente)
            Exit Sub
        Else
            tblNucleoFamiliare = RicercaNucleoFamiliare(tbl.Rows(0).Item("ANA_NUM_FAM").ToString, anno)

            'Lista dei codici fiscali contenuti nella famiglia
            AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)
            ' The code list is read from ANA_COD_FIS after AnagrafeValidaService.RimuoviConviventi
            ' has processed the family table.
            lstCF = DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
        End If
    End Sub

    ''' <summary>
    ''' Returns every resident with the given family number in the given registry year. The LEFT
    ''' JOIN keeps residents whose relationship code has no description. IndirizzoResidenza comes
    ''' from the resident's most recent registry year, while IndirizzoStorico comes from the
    ''' requested year.
    ''' </summary>
    Public Function RicercaNucleoFamiliare(ByVal numFam As String, ByVal anno As String) As DataTable
        Dim tbl As DataTable = Nothing
        Dim sSql As String

        sSql = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,(SELECT TOP 1  " & DB.Concat("ar.ANA_INDIRIZZO", "' '", "ar.ANA_NUM_CIVICO") & " FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC)  AS IndirizzoResidenza," & DB.Concat("ANA_INDIRIZZO", "' '", "ANA_NUM_CIVICO") & " AS IndirizzoStorico," & DB.fDateR("ANA_DATA_MOR") & " AS FANA_DATA_MOR "
        sSql &= " FROM ENT_AnagrafeResidenti "
        sSql &= "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "

        sSql &= " WHERE ANA_NUM_FAM=" & DB.fNum(numFam)
        sSql &= "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)

        DB.ExecQry(sSql, tbl, Me.ConnessionUtilizzare)

        Return tbl
    End Function

    ''' <summary>
    ''' Compares the current key with the next row. On a change it loads the next row's full key
    ''' into the ByRef variables and returns True, so the loop's variables always hold the open
    ''' group's key.
    ''' </summary>
    Public Function RotturaDiChiave(ByRef sezione As String, ByRef foglio As String _
                                    , ByRef numero As String, ByRef subalterno As String _
                                    , ByRef codfiscale As String _
                                    , ByRef piva As String,
                                    tblImmobiliSoggetti As Data.DataTable,
                                    rigaCorrente As Integer)
        ' The last row always closes the final group.
        If rigaCorrente = tblImmobiliSoggetti.Rows.Count - 1 Then Return True

        ' While the current key has a sheet and a parcel number, only the four cadastral fields
        ' decide, case- and space-insensitively. Different owners of the same parcel therefore
        ' stay in one group.
        If foglio.Trim <> "" And numero <> "" Then
            If sezione.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("SezioneCatastale").ToString.Trim.ToLower() Or foglio.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("FoglioCatastale").ToString.Trim.ToLower() Or numero.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("Mappale").ToString.Trim.ToLower() Or subalterno.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("Subalterno").ToString.Trim.ToLower() Then
                sezione = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("SezioneCatastale").ToString()
                foglio = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("FoglioCatastale").ToString()
                numero = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("Mappale").ToString()
                subalterno = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("Subalterno").ToString()
                codfiscale = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("CodiceFiscale").ToString()
                piva = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("PartitaIVA").ToString()
                Return True
            End If
        ElseIf codfiscale.Trim <> "" Or piva <> "" Then
            If codfiscale.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("CodiceFiscale").ToString.Trim.ToLower() Or piva.Trim.ToLower() <> tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("PartitaIVA").ToString.Trim.ToLower() Then
                sezione = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("SezioneCatastale").ToString()
                foglio = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("FoglioCatastale").ToString()
                numero = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("Mappale").ToString()
                subalterno = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("Subalterno").ToString()
                codfiscale = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("CodiceFiscale").ToString()
                piva = tblImmobiliSoggetti.Rows(rigaCorrente + 1).Item("PartitaIVA").ToString()
                Return True
            End If
        End If
        ' Also reached when the current key has no cadastral or fiscal values. Such rows join the
        ' group that a later break closes.
        Return False
    End Function

    ''' <summary>
    ''' Reads all ICI years without a filter. The ORDER BY starts with the cadastral key, then
    ''' fiscal code and VAT number, and RotturaDiChiave needs this order because it only compares
    ''' adjacent rows.
    ''' </summary>
    Public Function OttieniImmobiliSoggetti() As Data.DataTable
        Dim sSql As String
        Dim tbl As Data.DataTable = Nothing

        sSql = "  SELECT DISTINCT eio.AnnoDichiarazione,eio.CodiceOggetto,eid.NumeroDichiarazione,eid.CodiceContribuenteICI,eiac.CodiceFiscale,eiac.PartitaIVA,eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico,eio.Esponente," & DB.fDateR("eid.DataDichiarazione") & " AS FDataDichiarazione,eio.PercentualeDiPossesso,eio.CodiceCategoriaCatastale,eio.RenditaDichiarata,eio.AbitazionePrincipale,eio.MesiDiPossesso,eio.ImmobileStorico,eiac.RagioneSociale,eiac.Cognome,eiac.Nome "
        sSql &= " FROM ENT_ICIOggetti AS eio "
        sSql &= "      INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione = eid.AnnoDichiarazione  "
        sSql &= "                                         AND eio.NumeroDichiarazione = eid.NumeroDichiarazione"
        sSql &= "      INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione"
        sSql &= "                                                    AND eid.NumeroDichiarazione = eiac.NumeroDichiarazione"
        sSql &= "                                                    AND eid.CodiceContribuenteICI = eiac.CodiceContribuenteICI"
        sSql &= " ORDER BY eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico,eiac.CodiceFiscale,eiac.PartitaIVA"

        DB.ExecQry(sSql, tbl, Me.ConnessionUtilizzare)

        Return tbl
    End Function

    ''' <summary>
    ''' Writes one "T" header line, then one "D" line per row in the inclusive range. Every line
    ''' starts with ProgressivoVerifica and ends with a trailing semicolon.
    ''' </summary>
    Public Sub StampaVerifica(sw As System.IO.StreamWriter, tblImmobileSoggettiICI As DataTable, rotturaChiaveDa As Integer, rotturaChiaveA As Integer)
        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";T;GESICI;Anno;Data dichiarazione;Sezione;Foglio;Numero;Subalterno;Indirizzo;Codice Fiscale;Partita IVA;Denominazione;Possesso;Abit.Princ.;Categoria;Rendita;")
        For i = rotturaChiaveDa To rotturaChiaveA
            ' The address joins street and house number with a space and appends Esponente
            ' directly. The name is RagioneSociale when it is not blank, otherwise Cognome and
            ' Nome.
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" _
                                           & "D;" _
                                           & "GESICI;" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("AnnoDichiarazione").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("FDataDichiarazione").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("SezioneCatastale").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("FoglioCatastale").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("Mappale").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("Subalterno").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("DenominazioneVia").ToString & " " & tblImmobileSoggettiICI.Rows(i).Item("NumeroCivico").ToString & tblImmobileSoggettiICI.Rows(i).Item("Esponente").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("CodiceFiscale").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("PartitaIVA").ToString) & ";" _
                                           & FormattaValoreCsv(IIf(tblImmobileSoggettiICI.Rows(i).Item("RagioneSociale").ToString.Trim <> "", tblImmobileSoggettiICI.Rows(i).Item("RagioneSociale").ToString.Trim, tblImmobileSoggettiICI.Rows(i).Item("Cognome").ToString.Trim & " " & tblImmobileSoggettiICI.Rows(i).Item("Nome").ToString.Trim)) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("PercentualeDiPossesso").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("AbitazionePrincipale").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("CodiceCategoriaCatastale").ToString) & ";" _
                                           & FormattaValoreCsv(tblImmobileSoggettiICI.Rows(i).Item("RenditaDichiarata").ToString) & ";")
        Next
    End Sub

End Class
