Public Class Report13UnitaCostruzione

    ''' <summary>
    ''' Connection shared by the instance query helpers; AvviaAnalisiImmobiliCatasto replaces it
    ''' with a fresh one and closes it when the run ends, is cancelled or the initial search throws,
    ''' so calling a helper directly requires setting this first; OttieniCatastoIntestatari is
    ''' Shared and does not use it.
    ''' </summary>
    Public Property ConnessionUtilizzare As Common.DbConnection


    ''' <summary>
    ''' Cancellation flag: set by Annulla, cleared at the start of each run, and read only after a
    ''' unit's block has been written, so a request takes effect at the next unit boundary rather
    ''' than mid-unit.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    Public ReadOnly Property ElaborazioneAnnullata As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property
    ''' <summary>
    ''' Count of units whose processing threw; each one increments it and adds a line to the error
    ''' log, and the run carries on with the next unit.
    ''' </summary>
    Private mNumeroErrori As Integer
    Public Property NumeroErrori As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only raises the flag; the unit in progress still finishes and is written before the run
    ''' stops. If that unit throws before reaching the check, the loop moves on and the next written
    ''' unit triggers the stop.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' One-based position of the unit being handled, incremented before AvanzamentoElaborazione is
    ''' raised, so a handler sees 1 for the first unit and, with NumeroRecordElaborare, can show
    ''' e.g. 25 of 200.
    ''' </summary>
    Private mProgressoCorrente As Integer
    Public Property ProgressoCorrente As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property
    ''' <summary>
    ''' Total rows returned by the initial search, set once before the loop; it is the upper bound
    ''' ProgressoCorrente reaches.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer
    Public Property NumeroRecordElaborare As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property
    ''' <summary>
    ''' Number of units that got through every lookup; StampaVerifica puts it in the first column of
    ''' each row to tie a block together. It lags ProgressoCorrente after a failure: if the third
    ''' unit throws, the fourth is written as block 3.
    ''' </summary>
    Private mNumeroVerifiche As Integer
    Public Property NumeroVerifiche As Integer
        Get
            Return mNumeroVerifiche
        End Get
        Set(ByVal value As Integer)
            mNumeroVerifiche = value
        End Set
    End Property


    ''' <summary>
    ''' Empty or blank filters are ignored by the search, filtroCategorie is a comma-separated list,
    ''' filtroConcatenaCivico selects the full street-number form of resident addresses, and
    ''' fileOutput receives the report.
    ''' </summary>
    Public Sub AvviaAnalisiImmobiliCatasto(ByVal filtroCatastoIDImportFabbricati As String, ByVal filtroCategorie As String, ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String, ByVal filtroConcatenaCivico As Boolean, ByVal fileOutput As String)
        ' Cleared here so a cancel left over from a previous run does not end this one after its
        ' first unit.
        mElaborazioneAnnullata = False
        ' StreamWriter creates the file or overwrites an existing one at this path.
        Dim swOutput As New IO.StreamWriter(fileOutput)
        ' The log name carries the start time down to the second and has no folder, so it is
        ' resolved against the process's current directory.
        Dim FILE_NAME_ERR As String = String.Format("report13Err_{0}.log", Date.Now.ToString("yyyyMMddHHmmss"))
        Dim swErrori As New IO.StreamWriter(FILE_NAME_ERR)

        ' Stored in the property because the instance helpers pass ConnessionUtilizzare to
        ' DB.ExecQry, so all of this run's queries go through one connection.
        ConnessionUtilizzare = DB.GetNewConnection

        Dim tblCatastoImmobili As DataTable
        ' Only a failure of the initial search leaves the method; both writers and the connection
        ' are closed before the rethrow so the files are released.
        Try
            tblCatastoImmobili = RicercaCatastoImmobili(filtroCatastoIDImportFabbricati, filtroCategorie, filtroSezione, filtroFoglio, filtroNumero)
        Catch
            swErrori.Close()
            swOutput.Close()
            ConnessionUtilizzare.Close()
            Throw
        End Try
        Dim tblCatastoIntestatari As DataTable

        Dim listaCF As List(Of String)
        Dim tblCatastoImmobiliIntestatariGestionaleTarsu As DataTable
        Dim tblCatastoImmobiliIntestatariGestionaleICI As DataTable
        Dim tblCatastoIntestatariUtenze As DataTable
        Dim tblCatastoIntestatariLocazioni As DataTable
        Dim tblAnagrafeResidenti As DataTable

        ' Counters are reset before the loop so a caller polling them sees the new run's totals
        ' from the first progress event.
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = tblCatastoImmobili.Rows.Count
        NumeroVerifiche = 0

        ' Each unit has its own Try, so a failing lookup or write for one unit is logged and
        ' counted while the remaining units are still processed.
        For r = 0 To tblCatastoImmobili.Rows.Count - 1
            Try
                ProgressoCorrente = ProgressoCorrente + 1
                ' Raised before any query for this unit, so handlers see the updated
                ' ProgressoCorrente while the unit's lookups are still pending.
                RaiseEvent AvanzamentoElaborazione()

                listaCF = New List(Of String)

                tblCatastoIntestatari = Nothing
                tblCatastoImmobiliIntestatariGestionaleTarsu = Nothing

                'se tblCatastoImmobiliIntestatariGestionaleTarsu=0 , si cerca per cod.fisc
                'se non c'è corrispondneza neanche per codice finale allora nullo

                tblCatastoIntestatari = OttieniCatastoIntestatari(tblCatastoImmobili.Rows(r)("fIDImport").ToString, tblCatastoImmobili.Rows(r)("IdentificativoImmobile").ToString)
                ' Owner tax codes drive every lookup that is not by cadastral identifier; a unit
                ' with no owners gives an empty list, which PreparaFiltroCF turns into a condition
                ' matching nothing, so those lookups return no rows.
                listaCF = Fn.DatatableToList(Of String)(tblCatastoIntestatari, "CodiceFiscale")

                ' These three tables depend only on the owners' tax codes, not on the unit's
                ' identifiers, so a block can list leases or supplies elsewhere in town for the
                ' same people.
                tblCatastoIntestatariLocazioni = OttieniDatiLocazioni(listaCF)
                tblCatastoIntestatariUtenze = OttieniDatiUtenze(listaCF)
                tblAnagrafeResidenti = OttieniDatiAnagrafe(listaCF, filtroConcatenaCivico)


                ' TARSU is first matched on the unit's own section, sheet, parcel and sub; only
                ' when no declaration matches are the owners' tax codes tried, and the TipoRicerca
                ' column tells the reader which search produced the rows.
                tblCatastoImmobiliIntestatariGestionaleTarsu = OttieniDatiTarsuIdentificativo(tblCatastoImmobili.Rows(r)("SezioneCatastale").ToString, tblCatastoImmobili.Rows(r)("FoglioCatastale").ToString, tblCatastoImmobili.Rows(r)("Mappale").ToString, tblCatastoImmobili.Rows(r)("Subalterno").ToString)
                If tblCatastoImmobiliIntestatariGestionaleTarsu.Rows.Count = 0 Then
                    tblCatastoImmobiliIntestatariGestionaleTarsu = OttieniDatiTarsuCF(listaCF)
                End If

                ' Same two-step search for ICI; both ICI helpers also keep only the newest
                ' declaration per cadastral identifier before returning.
                tblCatastoImmobiliIntestatariGestionaleICI = OttieniDatiIciIdentificativo(tblCatastoImmobili.Rows(r)("SezioneCatastale").ToString, tblCatastoImmobili.Rows(r)("FoglioCatastale").ToString, tblCatastoImmobili.Rows(r)("Mappale").ToString, tblCatastoImmobili.Rows(r)("Subalterno").ToString)
                If tblCatastoImmobiliIntestatariGestionaleICI.Rows.Count = 0 Then
                    tblCatastoImmobiliIntestatariGestionaleICI = OttieniDatiIciCF(listaCF)
                End If

                ' Incremented only after all lookups succeeded, so written blocks are numbered
                ' consecutively even when some units fail.
                NumeroVerifiche = NumeroVerifiche + 1

                ' StampaVerifica reads NumeroVerifiche itself, so the increment must come before
                ' this call.
                StampaVerifica(swOutput, tblCatastoImmobili.Rows(r), tblCatastoIntestatari, tblCatastoImmobiliIntestatariGestionaleICI, tblCatastoIntestatariUtenze, tblCatastoIntestatariLocazioni, tblCatastoImmobiliIntestatariGestionaleTarsu, tblAnagrafeResidenti)

                ' Cancellation is honoured only here, after the block is written; the cleanup
                ' mirrors the normal end of the method.
                If mElaborazioneAnnullata Then
                    swErrori.Close()
                    swOutput.Close()
                    ConnessionUtilizzare.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                ' The log uses the zero-based loop index, not ProgressoCorrente, so the third unit
                ' is logged as 2.
                NumeroErrori = NumeroErrori + 1
                swErrori.WriteLine("Errore durante l'elaborazione dell'immobile " & r.ToString & " Ident.Immobil.:" & tblCatastoImmobili.Rows(r)("IdentificativoImmobile").ToString & ", Err:" & ex.Message)
            End Try
        Next

        ' Normal end: both writers and the connection are closed, which flushes any buffered
        ' output.
        swErrori.Close()

        swOutput.Close()
        ConnessionUtilizzare.Close()

    End Sub
    ''' <summary>
    ''' Writes one block per unit: a unit header and data row (CI), then for each owner an owner
    ''' pair (CS) followed by supplies (U), leases (L) and residents (A) matching that owner's tax
    ''' code, then ICI (GI) and TARSU (GT). Every row starts with the block number and T or D, every
    ''' value goes through Fn.FormattaValoreCsv, and every field ends with ";". Subsections other
    ''' than CI and CS are written only when they have rows.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As IO.StreamWriter _
                              , ByVal rigaCatastoImmobili As DataRow, ByVal tblCatastoIntestatari As DataTable, ByVal tblCatastoImmobiliIntestatariGestionaleICI As DataTable, ByVal tblCatastoIntestatariUtenze As DataTable _
                              , ByVal tblCatastoIntestatariLocazioni As DataTable, ByVal tblCatastoImmobiliIntestatariGestionaleTarsu As DataTable, ByVal tblAnagrafeResidenti As DataTable)

        Dim riga As String

        ' The header is repeated in every block so each block reads on its own; its columns line
        ' up with the data row that follows.
        riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("CI") & ";" & Fn.FormattaValoreCsv("Sez.") & ";" & Fn.FormattaValoreCsv("Fog.") & ";" & Fn.FormattaValoreCsv("Num.") & ";" & Fn.FormattaValoreCsv("Sub.") & ";" _
            & Fn.FormattaValoreCsv("Indirizzo") & ";" & Fn.FormattaValoreCsv("Categoria") & ";" & Fn.FormattaValoreCsv("Rendita") & ";" & Fn.FormattaValoreCsv("Superficie") _
            & ";" & Fn.FormattaValoreCsv("Gest.ICI") & ";" & Fn.FormattaValoreCsv("Gest.TARSU") & ";" & Fn.FormattaValoreCsv("Utenze") & ";" & Fn.FormattaValoreCsv("Locazioni") & ";" & Fn.FormattaValoreCsv("Anagrafe") & ";"
        sw.WriteLine(riga)

        ' The S/N flags are S when the corresponding table has any row, so they cover all owners
        ' together: utilities of any one owner make Utenze S.
        riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("CI") & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobili("SezioneCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobili("FoglioCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobili("Mappale").ToString) & ";" _
            & Fn.FormattaValoreCsv(rigaCatastoImmobili("Subalterno").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobili("IndirizzoCatasto").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobili("CategoriaCatasto").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobili("RenditaCatasto").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobili("Superficie").ToString) _
            & ";" & Fn.FormattaValoreCsv(IIf(tblCatastoImmobiliIntestatariGestionaleICI.Rows.Count > 0, "S", "N")) & ";" & Fn.FormattaValoreCsv(IIf(tblCatastoImmobiliIntestatariGestionaleTarsu.Rows.Count > 0, "S", "N")) & ";" & Fn.FormattaValoreCsv(IIf(tblCatastoIntestatariUtenze.Rows.Count > 0, "S", "N")) & ";" & Fn.FormattaValoreCsv(IIf(tblCatastoIntestatariLocazioni.Rows.Count > 0, "S", "N")) & ";" & Fn.FormattaValoreCsv(IIf(tblAnagrafeResidenti.Rows.Count > 0, "S", "N")) & ";"
        sw.WriteLine(riga)

        ' The owner header is written again before each owner, so a unit with three owners has
        ' three CS header and data pairs.
        For Each rigaIntestatario As DataRow In tblCatastoIntestatari.Rows

            riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("CS") & ";" & Fn.FormattaValoreCsv("Cod.Fiscale") & ";" & Fn.FormattaValoreCsv("Denominazione") & ";" & Fn.FormattaValoreCsv("DataNascita") & ";" & Fn.FormattaValoreCsv("Num.Nota") & ";" & Fn.FormattaValoreCsv("Data Reg.") & ";" & Fn.FormattaValoreCsv("Quota") & ";"
            sw.WriteLine(riga)

            riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("CS") & ";" & Fn.FormattaValoreCsv(rigaIntestatario("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(rigaIntestatario("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv(rigaIntestatario("DataNascita").ToString) & ";" & Fn.FormattaValoreCsv(rigaIntestatario("NumNota").ToString) & ";" & Fn.FormattaValoreCsv(rigaIntestatario("DataReg").ToString) & ";" & Fn.FormattaValoreCsv(rigaIntestatario("Quota").ToString) & ";"
            sw.WriteLine(riga)

            'utenze intestatario
            Dim dvUtenze As New DataView
            ' The table's DefaultView is reused for every owner; resetting RowFilter each pass
            ' replaces the previous owner's filter, and ToTable copies the rows currently visible.
            dvUtenze = tblCatastoIntestatariUtenze.DefaultView
            dvUtenze.RowFilter = "CodiceFiscaleTitolare='" & rigaIntestatario("CodiceFiscale").ToString & "'"
            Dim tblUtenzePerCodFisc As DataTable = dvUtenze.ToTable

            ' The supply subsection, header included, is skipped when this owner has no matching
            ' supply.
            If tblUtenzePerCodFisc.Rows.Count > 0 Then
                riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("U") & ";" & Fn.FormattaValoreCsv("Tipo") & ";" & Fn.FormattaValoreCsv("Anno") & ";" & Fn.FormattaValoreCsv("C.F.Titolare") & ";" & Fn.FormattaValoreCsv("Denominazione") & ";" & Fn.FormattaValoreCsv("Indirizzo") & ";" & Fn.FormattaValoreCsv("N.Mesi Fatt.") & ";" & Fn.FormattaValoreCsv("Spesa") & ";"
                sw.WriteLine(riga)

                For Each rigaUtenze As DataRow In tblUtenzePerCodFisc.Rows
                    ' T is "E" or "G", the constant the supplies query adds to tell electricity
                    ' rows from gas rows.
                    riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("U") & ";" & Fn.FormattaValoreCsv(rigaUtenze("T").ToString) & ";" & Fn.FormattaValoreCsv(rigaUtenze("AnnoRiferimento").ToString) & ";" & Fn.FormattaValoreCsv(rigaUtenze("CodiceFiscaleTitolare").ToString) & ";" & Fn.FormattaValoreCsv(rigaUtenze("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv(rigaUtenze("IndirizzoSede").ToString) & ";" & Fn.FormattaValoreCsv(rigaUtenze("NumeroMesiFatturazione").ToString) & ";" & Fn.FormattaValoreCsv(rigaUtenze("SpesaConsumo").ToString) & ";"
                    sw.WriteLine(riga)
                Next

            End If


            Dim dvLocazioni As New DataView
            ' Same filtering pattern on the leases table, keyed on the lease subject's
            ' CodiceFiscale column.
            dvLocazioni = tblCatastoIntestatariLocazioni.DefaultView
            dvLocazioni.RowFilter = "CodiceFiscale='" & rigaIntestatario("CodiceFiscale").ToString & "'"
            Dim tblLocazioniPerCodFisc As DataTable = dvLocazioni.ToTable
            ' An owner can appear in several contracts or roles, so each matching lease row gets
            ' its own data line under one header.
            If tblLocazioniPerCodFisc.Rows.Count > 0 Then

                riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("L") & ";" & Fn.FormattaValoreCsv("Anno") & ";" & Fn.FormattaValoreCsv("CodiceFiscale") & ";" & Fn.FormattaValoreCsv("Tipo Soggetto") & ";" & Fn.FormattaValoreCsv("Desc.Oggetto") & ";" & Fn.FormattaValoreCsv("Indirizzo") & ";" & Fn.FormattaValoreCsv("Numero") & ";" & Fn.FormattaValoreCsv("Imp.Canone") & ";" & Fn.FormattaValoreCsv("Data Inizio") & ";" & Fn.FormattaValoreCsv("Data Fine") & ";"
                sw.WriteLine(riga)

                For Each rigaLocazioni As DataRow In tblLocazioniPerCodFisc.Rows
                    riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("L") & ";" & Fn.FormattaValoreCsv(rigaLocazioni("Anno").ToString) & ";" & Fn.FormattaValoreCsv(rigaLocazioni("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(rigaLocazioni("DescrizioneTipoSoggetto").ToString) & ";" & Fn.FormattaValoreCsv(rigaLocazioni("DescrizioneOggetto").ToString) & ";" & Fn.FormattaValoreCsv(rigaLocazioni("Indirizzo").ToString) & ";" & Fn.FormattaValoreCsv(rigaLocazioni("Numero").ToString) & ";" & Fn.FormattaValoreCsv(rigaLocazioni("ImpCanone").ToString) & ";" & Fn.FormattaValoreCsv(rigaLocazioni("DataInizio").ToString) & ";" & Fn.FormattaValoreCsv(rigaLocazioni("DataFine").ToString) & ";"
                    sw.WriteLine(riga)
                Next
            End If

            'anagrafe residenti
            Dim dvAnagrafe As New DataView
            dvAnagrafe = tblAnagrafeResidenti.DefaultView
            ' Residents are keyed on ANA_COD_FIS; with no Sort set on the view, the copied rows
            ' keep the query's order by tax code and registry year.
            dvAnagrafe.RowFilter = "ANA_COD_FIS='" & rigaIntestatario("CodiceFiscale").ToString & "'"
            Dim tblAnagrafeResidentiPerCodFisc As DataTable = dvAnagrafe.ToTable
            If tblAnagrafeResidentiPerCodFisc.Rows.Count > 0 Then

                riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("A") & ";" & Fn.FormattaValoreCsv("Anno") & ";" & Fn.FormattaValoreCsv("CodiceFiscale") & ";" & Fn.FormattaValoreCsv("Cognome") & ";" & Fn.FormattaValoreCsv("Nome") & ";" & Fn.FormattaValoreCsv("Indirizzo") & ";" & Fn.FormattaValoreCsv("Nucleo Familiare") & ";"
                sw.WriteLine(riga)

                For Each rigaAnagrafeResidenti As DataRow In tblAnagrafeResidentiPerCodFisc.Rows
                    'Ana_Cognome, Ana_Nome, Ana_Indirizzo, Ana_num_fam
                    riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("A") & ";" & Fn.FormattaValoreCsv(rigaAnagrafeResidenti("ANA_ANNO_ANAGRAFICA").ToString) & ";" & Fn.FormattaValoreCsv(rigaAnagrafeResidenti("ANA_COD_FIS").ToString) & ";" & Fn.FormattaValoreCsv(rigaAnagrafeResidenti("ANA_COGNOME").ToString) & ";" & Fn.FormattaValoreCsv(rigaAnagrafeResidenti("ANA_NOME").ToString) & ";" & Fn.FormattaValoreCsv(rigaAnagrafeResidenti("ANA_INDIRIZZO").ToString) & ";" & Fn.FormattaValoreCsv(rigaAnagrafeResidenti("ANA_NUM_FAM").ToString) & ";"
                    ' ANA_INDIRIZZO here already includes street number, letter and staircase when
                    ' the run asked for them, since the query builds that column.
                    sw.WriteLine(riga)
                Next
            End If

        Next

        'gestionale ici
        If tblCatastoImmobiliIntestatariGestionaleICI.Rows.Count > 0 Then
            ' The empty field after Denominazione puts Indirizzo in the eighth column, the same
            ' position it has in the unit rows above.
            riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("GI") & ";" & Fn.FormattaValoreCsv("C.F.") & ";" & Fn.FormattaValoreCsv("P.IVA") & ";" & Fn.FormattaValoreCsv("Denominazione") & ";" & Fn.FormattaValoreCsv("") & ";" & Fn.FormattaValoreCsv("Indirizzo") & ";" & Fn.FormattaValoreCsv("Sez.") & ";" & Fn.FormattaValoreCsv("Fog.") & ";" & Fn.FormattaValoreCsv("Num.") & ";" & Fn.FormattaValoreCsv("Sub.") & ";" & Fn.FormattaValoreCsv("Cat.") & ";" & Fn.FormattaValoreCsv("Tipo ogg.") & ";" & Fn.FormattaValoreCsv("Abit.Princ.") & ";" & Fn.FormattaValoreCsv("Anno Dich.") & ";" & Fn.FormattaValoreCsv("Num.Dich.") & ";" & Fn.FormattaValoreCsv("Tipo Ricerca") & ";"
            sw.WriteLine(riga)
            For Each rigaCatastoImmobiliIntestatariGestionale As DataRow In tblCatastoImmobiliIntestatariGestionaleICI.Rows
                ' DenominazioneVia is the ICI object's street; TipoRicerca shows whether the row
                ' came from the identifier search or the tax-code fallback.
                riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("GI") & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("PartitaIVA").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv("") & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("DenominazioneVia").ToString) & ";" _
                            & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("SezioneCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("FoglioCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("Mappale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("Subalterno").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("CodiceCategoriaCatastale").ToString) & ";" _
                            & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("TipoOggetto").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("AbitazionePrincipale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("AnnoDichiarazione").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("NumeroDichiarazione").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("TipoRicerca").ToString) & ";"
                sw.WriteLine(riga)
            Next
        End If

        ' TARSU rows use the same layout up to Cat., then declaration year and number instead of
        ' the ICI object type and main-dwelling columns.
        If tblCatastoImmobiliIntestatariGestionaleTarsu.Rows.Count > 0 Then
            riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("T") & ";" & Fn.FormattaValoreCsv("GT") & ";" & Fn.FormattaValoreCsv("C.F.") & ";" & Fn.FormattaValoreCsv("P.IVA") & ";" & Fn.FormattaValoreCsv("Denominazione") & ";" & Fn.FormattaValoreCsv("") & ";" & Fn.FormattaValoreCsv("Indirizzo") & ";" & Fn.FormattaValoreCsv("Sez.") & ";" & Fn.FormattaValoreCsv("Fog.") & ";" & Fn.FormattaValoreCsv("Num.") & ";" & Fn.FormattaValoreCsv("Sub.") & ";" & Fn.FormattaValoreCsv("Cat.") & ";" & Fn.FormattaValoreCsv("Anno Denunc.") & ";" & Fn.FormattaValoreCsv("Num.Denunc.") & ";" & Fn.FormattaValoreCsv("Tipo Ricerca") & ";"
            sw.WriteLine(riga)
            For Each rigaCatastoImmobiliIntestatariGestionale As DataRow In tblCatastoImmobiliIntestatariGestionaleTarsu.Rows

                ' IndirizzoImmobile is built in the query from the TARSU object's street and civic
                ' number; parcel and sub come from NumeroMappaleCatastale and SubalternoCatastale.
                riga = Fn.FormattaValoreCsv(NumeroVerifiche.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("GT") & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("CodiceFiscale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("PartitaIVA").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("Denominazione").ToString) & ";" & Fn.FormattaValoreCsv("") & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("IndirizzoImmobile").ToString) & ";" _
                        & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("SezioneCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("FoglioCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("NumeroMappaleCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("SubalternoCatastale").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("CodiceCategoriaCatastale").ToString) & ";" _
                        & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("AnnoDenuncia").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("NumeroDenuncia").ToString) & ";" & Fn.FormattaValoreCsv(rigaCatastoImmobiliIntestatariGestionale("TipoRicerca").ToString) & ";"
                sw.WriteLine(riga)

            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns True at the first lease row whose TipoSoggetto is "D" and whose tax code, trimmed
    ''' and uppercased, equals a management row's CodiceFiscale or PartitaIVA, so " abc1 " matches
    ''' "ABC1". Empty tables, or no "D" rows, give False. The lease table needs TipoSoggetto and
    ''' CodiceFiscale, the other needs CodiceFiscale and PartitaIVA, as the ICI and TARSU queries
    ''' here provide.
    ''' </summary>
    Public Function ControllaAccertamento(ByVal tblLocazioni As DataTable, ByVal tblGestionale As DataTable) As Boolean
        For Each rigaLocazioni As DataRow In tblLocazioni.Rows
            If rigaLocazioni("TipoSoggetto").ToString = "D" Then
                For Each rigaGestionale As DataRow In tblGestionale.Rows
                    'verifica del codice fiscale
                    If rigaGestionale("CodiceFiscale").ToString.Trim.ToUpper = rigaLocazioni("CodiceFiscale").ToString.Trim.ToUpper _
                        Or rigaGestionale("PartitaIVA").ToString.Trim.ToUpper = rigaLocazioni("CodiceFiscale").ToString.Trim.ToUpper Then
                        Return True
                    End If
                Next
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Joins TARSU declarations to their objects on year, number and contributor, and to the
    ''' contributor registry. Denominazione is RagioneSociale, or "Cognome Nome" when that is null
    ''' or empty. Because the WHERE tests columns of ENT_TARSUOggetti, only declarations with a
    ''' matching object row come back.
    ''' </summary>
    Public Function OttieniDatiTarsuIdentificativo(ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String) As DataTable
        Dim strSql As String
        Dim tbl As DataTable = Nothing

        strSql = "  SELECT AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,CodiceFiscale,PartitaIVA," _
                 & DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''", DB.Concat("Cognome", "' '", "Nome"), "RagioneSociale") & " AS Denominazione," _
                 & "DataDenuncia,DataVariazioneDenuncia,DataFineDenuncia,CodiceCategoriaCatastale,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale," _
                 & DB.Concat("ENT_TARSUOggetti.DescrizioneVia", "' '", "ENT_TARSUOggetti.NumeroCivico") & " AS IndirizzoImmobile," _
                 & "'Ricerca Identificativo' AS TipoRicerca "

        strSql = strSql & " FROM ENT_TARSUDenunce"

        strSql = strSql & "    LEFT JOIN  ENT_TARSUOggetti ON ENT_TARSUDenunce.AnnoDenuncia=ENT_TARSUOggetti.AnnoDichiarazione "
        strSql = strSql & "                                  AND ENT_TARSUDenunce.NumeroDenuncia=ENT_TARSUOggetti.NumeroDichiarazione "
        strSql = strSql & "                                  AND ENT_TARSUDenunce.CodiceContribuenteTARSU=ENT_TARSUOggetti.CodiceContribuente "

        strSql = strSql & "    LEFT JOIN  ENT_TARSUAnagraficheContribuenti ON ENT_TARSUAnagraficheContribuenti.CodiceContribuente=ENT_TARSUDenunce.CodiceContribuenteTARSU "

        strSql = strSql & " WHERE  " _
                         & "ENT_TARSUOggetti.SezioneCatastale=" & DB.fStr(filtroSez) _
                         & "    AND ENT_TARSUOggetti.FoglioCatastale =" & DB.fStr(filtroFog) _
                         & "    AND ENT_TARSUOggetti.NumeroMappaleCatastale =" & DB.fStr(filtroNum) _
                         & "    AND ENT_TARSUOggetti.SubalternoCatastale =" & DB.fStr(filtroSub)

        ' tbl starts as Nothing; the caller reads Rows.Count on what comes back, so it depends on
        ' ExecQry placing the result table there.
        DB.ExecQry(strSql, tbl, ConnessionUtilizzare)

        Return tbl
    End Function

    ''' <summary>
    ''' Same columns and joins as the identifier search, but rows are kept when either CodiceFiscale
    ''' or PartitaIVA equals one of the owners' codes; TipoRicerca is labelled for the tax-code
    ''' search.
    ''' </summary>
    Public Function OttieniDatiTarsuCF(ByVal lstCF As List(Of String)) As DataTable
        Dim strSql As String
        Dim tbl As DataTable = Nothing

        strSql = "  SELECT AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,CodiceFiscale,PartitaIVA," _
                 & DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''", DB.Concat("Cognome", "' '", "Nome"), "RagioneSociale") & " AS Denominazione," _
                 & "DataDenuncia,DataVariazioneDenuncia,DataFineDenuncia,CodiceCategoriaCatastale,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale," _
                 & DB.Concat("ENT_TARSUOggetti.DescrizioneVia", "' '", "ENT_TARSUOggetti.NumeroCivico") & " AS IndirizzoImmobile," _
                 & "'Ricerca Cod.Fiscale' AS TipoRicerca "

        strSql = strSql & " FROM ENT_TARSUDenunce"

        strSql = strSql & "    LEFT JOIN  ENT_TARSUOggetti ON ENT_TARSUDenunce.AnnoDenuncia=ENT_TARSUOggetti.AnnoDichiarazione "
        strSql = strSql & "                                  AND ENT_TARSUDenunce.NumeroDenuncia=ENT_TARSUOggetti.NumeroDichiarazione "
        strSql = strSql & "                                  AND ENT_TARSUDenunce.CodiceContribuenteTARSU=ENT_TARSUOggetti.CodiceContribuente "

        strSql = strSql & "    LEFT JOIN  ENT_TARSUAnagraficheContribuenti ON ENT_TARSUAnagraficheContribuenti.CodiceContribuente=ENT_TARSUDenunce.CodiceContribuenteTARSU "

        strSql = strSql & " WHERE   "

        ' With codes X and Y this gives "(CodiceFiscale=… OR CodiceFiscale=… ) OR (PartitaIVA=… OR
        ' PartitaIVA=… )"; with no usable code both groups are "(1=0 )" and no row matches.
        strSql = strSql & PreparaFiltroCF(lstCF, "CodiceFiscale")
        strSql = strSql & " OR "
        strSql = strSql & PreparaFiltroCF(lstCF, "PartitaIVA")


        DB.ExecQry(strSql, tbl, ConnessionUtilizzare)

        Return tbl
    End Function

    ''' <summary>
    ''' Reads building units with their data, addresses and street-type names through left joins,
    ''' adds only the filters that are not blank, and orders by section, sheet, number and sub,
    ''' which becomes the report's order. A unit with several address rows comes back once per
    ''' address row.
    ''' </summary>
    Public Function RicercaCatastoImmobili(ByVal fIDImportFabbricati As String, ByVal filtroCatastoCategoria As String, ByVal filtroSezione As String, ByVal filtroFoglio As String, ByVal filtroNumero As String) As DataTable
        Dim strSql As String
        Dim tbl As DataTable = Nothing
        ' RenditaCatasto is empty when RenditaLire is null; otherwise it is divided by 1936.27 and
        ' rounded to two decimals, so 193627 gives 100.00.
        strSql = "  SELECT CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.fIDImport" + _
               ",CAT_FabbricatiIdentificativi.SezioneUrbana AS SezioneCatastale, CAT_FabbricatiIdentificativi.Foglio AS FoglioCatastale" + _
               ", CAT_FabbricatiIdentificativi.Numero AS Mappale, CAT_FabbricatiIdentificativi.Subalterno, " + _
               DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizzoCatasto" + _
               ",Categoria AS CategoriaCatasto" + _
               "," & DB.fCnStr(DB.IIf("RenditaLire IS NULL", "''", "ROUND(RenditaLire/1936.27,2)")) & " AS RenditaCatasto" + _
               ",CAT_FabbricatiDati.Superficie "
        ' The joins are grouped in parentheses and applied left to right, each keyed on both
        ' IdentificativoImmobile and fIDImport so rows from different imports are not mixed.
        strSql = strSql & " FROM ((CAT_FabbricatiIdentificativi " + _
               "                LEFT JOIN CAT_FabbricatiDati ON CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile AND CAT_FabbricatiDati.fIDImport=CAT_FabbricatiIdentificativi.fIDImport) " + _
               "                LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport = CAT_FabbricatiIndirizzi.fIDImport) " + _
               "                LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        ' The always-true condition lets each optional filter below begin with AND whether or not
        ' an earlier one was added.
        strSql = strSql & " WHERE 1=1 "

        ' The import filter is numeric and goes through DB.fNum; the other filters are compared as
        ' strings through DB.fStr.
        If fIDImportFabbricati.Trim <> "" Then
            strSql = strSql & " AND  CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(fIDImportFabbricati)
        End If
        ' The user's list becomes an IN list; when it holds no usable value it becomes IN (NULL),
        ' which matches no row.
        If filtroCatastoCategoria.Trim <> "" Then
            strSql = strSql & " AND Categoria IN (" & PreparaFiltroCategorie(filtroCatastoCategoria) & ")"
        End If
        If filtroSezione.Trim <> "" Then
            strSql = strSql & " AND CAT_FabbricatiIdentificativi.SezioneUrbana= " & DB.fStr(filtroSezione)
        End If
        If filtroFoglio.Trim <> "" Then
            strSql = strSql & " AND CAT_FabbricatiIdentificativi.Foglio= " & DB.fStr(filtroFoglio)
        End If
        If filtroNumero.Trim <> "" Then
            strSql = strSql & " AND CAT_FabbricatiIdentificativi.Numero=" & DB.fStr(filtroNumero)
        End If
        strSql = strSql & " ORDER BY CAT_FabbricatiIdentificativi.SezioneUrbana , CAT_FabbricatiIdentificativi.Foglio , CAT_FabbricatiIdentificativi.Numero , CAT_FabbricatiIdentificativi.Subalterno "
        DB.ExecQry(strSql, tbl, ConnessionUtilizzare)

        Return tbl
    End Function

    ''' <summary>
    ''' Shared, so it cannot reach ConnessionUtilizzare and calls ExecQry without a connection. With
    ''' no As clause the function returns Object, and callers receive the table through implicit
    ''' conversion. Natural-person and legal-person owners are combined with UNION, which also drops
    ''' identical rows. The WHERE on CAT_Titolarita keeps only subjects that have a title on the
    ''' unit. Quota is the owner's share scaled by 100.
    ''' </summary>
    Public Shared Function OttieniCatastoIntestatari(ByVal filtroIDImport As String, ByVal filtroIdentificativoImmobile As String)
        Dim strSql As String
        Dim tbl As DataTable = Nothing
        strSql = "   SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " + DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") + " Denominazione, " + DB.fDateR("CAT_SoggettiPF.DataNascita") + " DataNascita," + DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") + " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota "
        strSql = strSql & "  FROM CAT_SoggettiPF "
        'IdentificativoSoggetto è parte della chiave primaria del campo
        strSql = strSql & "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        strSql = strSql & "  WHERE CAT_Titolarita.IdentificativoImmobile =" & DB.fNum(filtroIdentificativoImmobile)
        strSql = strSql & "            AND CAT_SoggettiPF.fIDImport=" & DB.fNum(filtroIDImport)

        strSql = strSql & "  UNION "

        ' Legal persons have no birth date, so an empty literal fills that column and keeps both
        ' UNION branches the same width and order.
        strSql = strSql & "  SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,'' AS DataNascita," + DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") + " DataReg,CAT_Titolarita.NumeroNota1 NumNota,QuotaNumeratore/QuotaDenominatore * 100 AS Quota  "
        strSql = strSql & "  FROM CAT_SoggettiPG "
        'IdentificativoSoggetto è parte della chiave primaria del campo
        strSql = strSql & "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        strSql = strSql & "  WHERE CAT_Titolarita.IdentificativoImmobile =" & DB.fNum(filtroIdentificativoImmobile)
        strSql = strSql & "            AND CAT_SoggettiPG.fIDImport=" & DB.fNum(filtroIDImport)

        DB.ExecQry(strSql, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Reads registry rows for the owners' tax codes. With filtroConcatenaCivico the address gets
    ''' the civic number, letter and staircase, each only when not empty: "Via X", "12", "A", "B"
    ''' give "Via X, 12/A Sc.B", and "Via X", "12" with the rest empty give "Via X, 12". Otherwise
    ''' the bare street is used.
    ''' </summary>
    Public Function OttieniDatiAnagrafe(ByVal lisCF As List(Of String), ByVal filtroConcatenaCivico As Boolean) As DataTable
        Dim tbl As New DataTable
        Dim strSql As String

        Dim colIndirizzo As String

        If filtroConcatenaCivico Then
            colIndirizzo = DB.Concat("ANA_INDIRIZZO", DB.IIf("ANA_NUM_CIVICO<>''", DB.Concat("', '", "ANA_NUM_CIVICO"), "''"), DB.IIf("ANA_BARRATO<>''", DB.Concat("'/'", "ANA_BARRATO"), "''"), DB.IIf("ANA_SCALA<>''", DB.Concat("' Sc.'", "ANA_SCALA"), "''"))
        Else
            colIndirizzo = "ANA_INDIRIZZO"
        End If

        strSql = "  SELECT ANA_COD_FIS,ANA_ANNO_ANAGRAFICA,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," _
                 & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS," _
                 & "ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," _
                 & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," _
                 & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT," _
                 & "ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR," _
                 & colIndirizzo & " AS ANA_INDIRIZZO "

        strSql = strSql & " FROM ENT_AnagrafeResidenti "
        ' The relationship description is left-joined, so residents with an unknown relationship
        ' code still appear, with an empty TipoSoggetto.
        strSql = strSql & "        LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        strSql = strSql & " WHERE " _
                         & PreparaFiltroCF(lisCF, "ANA_COD_FIS")

        ' Ordering by tax code then registry year keeps each person's rows together and
        ' chronological for the per-owner filter in StampaVerifica.
        strSql = strSql & " ORDER BY ANA_COD_FIS,ANA_ANNO_ANAGRAFICA "

        DB.ExecQry(strSql, tbl, ConnessionUtilizzare)
        Return tbl


    End Function

    ''' <summary>
    ''' Table names come from Sincronizzazione.MappaTabella, so the physical tables depend on that
    ''' mapping. Electricity and gas supplies are combined with UNION, tagged "E" and "G" in column
    ''' T, and filtered on the titleholder's tax code.
    ''' </summary>
    Public Function OttieniDatiUtenze(ByVal lisCF As List(Of String)) As DataTable
        Dim tbl As New DataTable
        Dim strSql As String
        Dim tblUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUtenzeElettricheTipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUtenzeGas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim tblUtenzeGasTipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

        ' UNION takes column names from this first SELECT, so the gas rows' CodiceIdentificativo
        ' ends up in the CodiceMerceologico column.
        strSql = "  SELECT " & tblUtenzeElettriche & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & tblUtenzeElettriche & ".AnnoRiferimento, " _
                 & tblUtenzeElettriche & ".CodiceFiscaleTitolare," & tblUtenzeElettriche & ".Denominazione,  " _
                 & tblUtenzeElettriche & ".IndirizzoSede, " & tblUtenzeElettriche & ".NumeroMesiFatturazione, " & tblUtenzeElettriche & ".SpesaConsumo," & tblUtenzeElettriche & ".KWhFatturati, " _
                 & " " & tblUtenzeElettricheTipi & ".Descrizione, " & tblUtenzeElettriche & ".CodiceFiscaleErogante," & tblUtenzeElettriche & ".CodiceMerceologico, " & DB.fDateR(tblUtenzeElettriche & ".DataNascita") & " AS DataNascita, " _
                 & tblUtenzeElettriche & ".ComuneNascita, " & tblUtenzeElettriche & ".ProvinciaNascita   " _
                 & "FROM " & tblUtenzeElettriche & " " _
                 & "LEFT JOIN " & tblUtenzeElettricheTipi & " ON " & tblUtenzeElettriche & ".TipoUtenza = " & tblUtenzeElettricheTipi & ".IDTipo   " _
                 & "WHERE  " & PreparaFiltroCF(lisCF, tblUtenzeElettriche & ".CodiceFiscaleTitolare")
        strSql = strSql & " UNION "
        ' Gas has no billed kWh, so a literal 0 keeps the column count and types aligned with the
        ' electricity branch.
        strSql = strSql & " SELECT " & tblUtenzeGas & ".IDUtenzaGas AS IDUtenza,'G' AS T," & tblUtenzeGas & ".AnnoRiferimento, " _
                 & tblUtenzeGas & ".CodiceFiscaleTitolare," & tblUtenzeGas & ".Denominazione, " _
                 & tblUtenzeGas & ".IndirizzoSede, " & tblUtenzeGas & ".NumeroMesiFatturazione, " & tblUtenzeGas & ".SpesaConsumo,0 AS KWhFatturati , " _
                 & tblUtenzeGasTipi & ".Descrizione, " & tblUtenzeGas & ".CodiceFiscaleErogante, " _
                 & tblUtenzeGas & ".CodiceIdentificativo," & DB.fDateR(tblUtenzeGas & ".DataNascita") & " AS DataNascita, " _
                 & tblUtenzeGas & ".ComuneNascita, " & tblUtenzeGas & ".ProvinciaNascita   " _
                 & "FROM " & tblUtenzeGas & " " _
                 & "LEFT JOIN " & tblUtenzeGasTipi & " ON " & tblUtenzeGas & ".TipoUtenza = " & tblUtenzeGasTipi & ".IDTipo   " _
                 & "WHERE " & PreparaFiltroCF(lisCF, tblUtenzeGas & ".CodiceFiscaleTitolare")
        ' Column 3 is AnnoRiferimento, so supplies are listed by reference year.
        strSql = strSql & " ORDER BY 3"
        DB.ExecQry(strSql, tbl, ConnessionUtilizzare)


        Return tbl
    End Function

    ''' <summary>
    ''' The inner join keeps only objects whose declaration has a contributor row; ordering by year
    ''' descending puts the newest declarations first, as the pruning step below expects.
    ''' </summary>
    Public Function OttieniDatiIciIdentificativo(ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String) As DataTable
        Dim tbl As New DataTable
        Dim strSql As String

        strSql = "  SELECT ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA," _
                 & DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''", DB.Concat("Cognome", "' '", "Nome"), "RagioneSociale") & " AS Denominazione," _
                 & "ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale" _
                 & ",'Ricerca Identificativo' AS TipoRicerca  "

        strSql = strSql & " FROM  ENT_ICIOggetti "
        strSql = strSql & "       INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione = ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND "
        strSql = strSql & "                                                    ENT_ICIOggetti.NumeroDichiarazione = ENT_ICIAnagraficheContribuenti.NumeroDichiarazione"

        strSql = strSql & " WHERE  " _
                         & "ENT_ICIOggetti.SezioneCatastale=" & DB.fStr(filtroSez) _
                         & "    AND ENT_ICIOggetti.FoglioCatastale =" & DB.fStr(filtroFog) _
                         & "    AND ENT_ICIOggetti.Mappale =" & DB.fStr(filtroNum) _
                         & "    AND ENT_ICIOggetti.Subalterno =" & DB.fStr(filtroSub)

        strSql = strSql & " ORDER BY ENT_ICIOggetti.AnnoDichiarazione DESC"

        DB.ExecQry(strSql, tbl, ConnessionUtilizzare)

        ' Modifies tbl in place, so the returned table already has older declarations of the same
        ' unit removed.
        DatiICILasciaUltimaDichiarazione(tbl)

        Return tbl
    End Function

    ''' <summary>
    ''' Same query as the identifier search, but matching owners' codes against contributor
    ''' CodiceFiscale or PartitaIVA, then pruned the same way.
    ''' </summary>
    Public Function OttieniDatiIciCF(ByVal lisCF As List(Of String)) As DataTable
        Dim tbl As New DataTable
        Dim strSql As String

        strSql = "  SELECT ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA," _
                 & DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''", DB.Concat("Cognome", "' '", "Nome"), "RagioneSociale") & " AS Denominazione," _
                 & "ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale" _
                 & ",'Ricerca Cod.Fiscale' AS TipoRicerca  "

        strSql = strSql & " FROM  ENT_ICIOggetti "
        strSql = strSql & "       INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione = ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND "
        strSql = strSql & "                                                    ENT_ICIOggetti.NumeroDichiarazione = ENT_ICIAnagraficheContribuenti.NumeroDichiarazione"

        strSql = strSql & " WHERE "
        strSql = strSql & PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.CodiceFiscale")
        strSql = strSql & " OR "
        strSql = strSql & PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.PartitaIVA")


        strSql = strSql & " ORDER BY ENT_ICIOggetti.AnnoDichiarazione DESC"

        DB.ExecQry(strSql, tbl, ConnessionUtilizzare)

        DatiICILasciaUltimaDichiarazione(tbl)

        Return tbl
    End Function

    ''' <summary>
    ''' Walks the table from the end and, for each row with sheet, parcel and sub all filled,
    ''' compares it with every earlier row. When section, sheet, parcel and sub match and this row's
    ''' year is lower, this row is removed. With years descending, [2010, 2008] for one unit drops
    ''' the 2008 row; equal years are both kept, as are rows missing any of the three identifiers.
    ''' </summary>
    Public Sub DatiICILasciaUltimaDichiarazione(ByVal tbl As DataTable)
        'elimina le dichiarazioni relative alla stessa chiave gestionale oggetto e caterogria, lasciando solo l'ultima (la più recente)
        For r = tbl.Rows.Count - 1 To 0 Step -1
            If tbl.Rows(r)("FoglioCatastale").ToString <> "" And tbl.Rows(r)("Mappale").ToString <> "" And tbl.Rows(r)("Subalterno").ToString <> "" Then
                'se foglio e numero sono valorizzati e non senza dati catastali, eventualmente si preso per riferimento l'immobile DenominazioneVia
                For rr As Integer = r - 1 To 0 Step -1
                    ' The bounds test keeps both indexes inside the table after RemoveAt has
                    ' shortened it during the inner loop.
                    If r >= 0 And rr >= 0 And r < tbl.Rows.Count And rr < tbl.Rows.Count Then
                        ' Years are compared as strings, which orders four-digit years the same
                        ' way as numbers.
                        If tbl.Rows(r)("SezioneCatastale").ToString = tbl.Rows(rr)("SezioneCatastale").ToString And tbl.Rows(r)("FoglioCatastale").ToString = tbl.Rows(rr)("FoglioCatastale").ToString And tbl.Rows(r)("Mappale").ToString = tbl.Rows(rr)("Mappale").ToString And tbl.Rows(r)("Subalterno").ToString = tbl.Rows(rr)("Subalterno").ToString And tbl.Rows(r)("AnnoDichiarazione").ToString < tbl.Rows(rr)("AnnoDichiarazione").ToString Then
                            tbl.Rows.RemoveAt(r)
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Table names are mapped through Sincronizzazione.MappaTabella. DISTINCT removes duplicate
    ''' rows the many joins can produce. ImpCanone is ImportoCanone divided by 100, so 123456 gives
    ''' 1234.56. Variazione is empty unless a variation row for the contract data or for the subject
    ''' was found, in which case it reads "Con variazione".
    ''' </summary>
    Public Function OttieniDatiLocazioni(ByVal lisCF As List(Of String)) As DataTable
        Dim tbl As New DataTable
        Dim strSql As String
        Dim tblLocazioniContrattiDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim tblLocazioniTipoSoggetti As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tblLocazioniContrattiSoggetti As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tblLocazioniComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
        Dim tblLocazioniTipiCanoni As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
        Dim tblLocazioniOggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tblLocazioniVariazioniDati As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim tblLocazioniVariazioniSoggetti As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tblLocazioniImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

        strSql = " SELECT DISTINCT " _
                 & tblLocazioniContrattiDati & ".IDDati," & tblLocazioniContrattiDati & ".Anno, " _
                 & tblLocazioniContrattiSoggetti & ".CodiceFiscale," & tblLocazioniContrattiSoggetti & ".TipoSoggetto, " _
                 & tblLocazioniTipoSoggetti & ".DescrizioneTipoSoggetto, " _
                 & tblLocazioniOggetti & ".DescrizioneOggetto, " _
                 & tblLocazioniContrattiDati & ".Numero, " & tblLocazioniComuni & ".comune, " & tblLocazioniComuni & ".provincia, " _
                 & tblLocazioniContrattiDati & ".Indirizzo, " & DB.fImpR(DB.fCnDbl("ImportoCanone") & "/100.00") & " AS ImpCanone, " _
                 & tblLocazioniTipiCanoni & ".Descrizione, " & DB.fDateR(tblLocazioniContrattiDati & ".DataInizio") & " AS DataInizio," & DB.fDateR(tblLocazioniContrattiDati & ".DataFine") & " AS DataFine, "

        ' Both variation joins must miss for the row to count as unchanged; a match on either one
        ' marks it.
        strSql = strSql & DB.IIf(tblLocazioniVariazioniDati & ".IDDati IS NULL AND " & tblLocazioniVariazioniSoggetti & ".IDSoggetto IS NULL", " ''", " 'Con variazione'") & " AS Variazione "

        ' Seven opening parentheses pair with the closing one after each of the first seven joins,
        ' so the joins are applied one after another onto the contract data.
        strSql = strSql & " FROM (((((((" & tblLocazioniContrattiDati
        strSql = strSql & "               LEFT JOIN " & tblLocazioniContrattiSoggetti & " ON " & tblLocazioniContrattiSoggetti & ".fIDDati = " & tblLocazioniContrattiDati & ".IDDati)  "
        strSql = strSql & "               LEFT JOIN " & tblLocazioniComuni & " ON " & tblLocazioniComuni & ".codice_catastale = " & tblLocazioniContrattiDati & ".Comune) "
        strSql = strSql & "               LEFT JOIN " & tblLocazioniTipoSoggetti & " ON " & tblLocazioniTipoSoggetti & ".CodiceSoggetto = " & tblLocazioniContrattiSoggetti & ".TipoSoggetto) "
        strSql = strSql & "               LEFT JOIN " & tblLocazioniTipiCanoni & " ON " & tblLocazioniTipiCanoni & ".CodiceCanone = " & tblLocazioniContrattiDati & ".TipoCanone) "
        strSql = strSql & "               LEFT JOIN " & tblLocazioniOggetti & "    ON " & tblLocazioniContrattiDati & ".CodiceOggetto = " & tblLocazioniOggetti & ".CodiceOggetto) "
        ' Contract variations are matched on year, series and number; subject variations below
        ' also need tax code, subject type and progressive.
        strSql = strSql & "               LEFT JOIN " & tblLocazioniVariazioniDati & " ON ((" & tblLocazioniContrattiDati & ".Anno = " & tblLocazioniVariazioniDati & ".Anno) "
        strSql = strSql & "                                                                             AND  (" & tblLocazioniContrattiDati & ".Serie = " & tblLocazioniVariazioniDati & ".Serie) "
        strSql = strSql & "                                                                             AND  (" & tblLocazioniContrattiDati & ".Numero = " & tblLocazioniVariazioniDati & ".Numero))) "
        strSql = strSql & "               LEFT JOIN " & tblLocazioniVariazioniSoggetti & " ON ((" & tblLocazioniContrattiSoggetti & ".CodiceFiscale = " & tblLocazioniVariazioniSoggetti & ".CodiceFiscale) "
        strSql = strSql & "                                                                                 AND  (" & tblLocazioniContrattiSoggetti & ".TipoSoggetto = " & tblLocazioniVariazioniSoggetti & ".TipoSoggetto) "
        strSql = strSql & "                                                                                 AND  (" & tblLocazioniContrattiSoggetti & ".ProgressivoSoggetto = " & tblLocazioniVariazioniSoggetti & ".ProgressivoSoggetto) "
        strSql = strSql & "                                                                                 AND  (" & tblLocazioniContrattiSoggetti & ".Numero = " & tblLocazioniVariazioniSoggetti & ".Numero) "
        strSql = strSql & "                                                                                 AND  (" & tblLocazioniContrattiSoggetti & ".Serie = " & tblLocazioniVariazioniSoggetti & ".Serie) "
        strSql = strSql & "                                                                                 AND  (" & tblLocazioniContrattiSoggetti & ".Anno = " & tblLocazioniVariazioniSoggetti & ".Anno)))"
        strSql = strSql & "               LEFT JOIN " & tblLocazioniImport & " ON " & tblLocazioniContrattiDati & ".fidImport=" & tblLocazioniImport & ".IDImport "
        strSql = strSql & " WHERE " _
                         & PreparaFiltroCF(lisCF, tblLocazioniContrattiSoggetti & ".CodiceFiscale")

        ' Keeps a row only when no row for the same year, number, tax code and municipality comes
        ' from an import with a later DataFile. A count of 0 means this import is the newest for
        ' that contract and person, so older imported copies drop out.
        strSql = strSql & "  AND  ( " _
                        & "SELECT COUNT(*)   FROM ((" & tblLocazioniContrattiDati & " da " _
                        & "              INNER JOIN " & tblLocazioniContrattiSoggetti & " so ON da.iddati=so.fiddati ) " _
                        & "              INNER JOIN " & tblLocazioniImport & " li ON da.fIDImport=li.IDImport) WHERE " _
                        & "      da.anno=" & tblLocazioniContrattiDati & ".Anno  " _
                        & " AND da.Numero= " & tblLocazioniContrattiDati & ".Numero  " _
                        & " AND so.CodiceFiscale=" & tblLocazioniContrattiSoggetti & ".CodiceFiscale" _
                        & " AND da.Comune=" & tblLocazioniContrattiDati & ".Comune AND li.DataFile>" & tblLocazioniImport & ".DataFile ) IN (0)"

        DB.ExecQry(strSql, tbl, ConnessionUtilizzare)


        Return tbl
    End Function

#Region " Dichiarazione di eventi "
    'Dichiara l'evento generato durante l'elaborazione della registrazione. 
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato


#End Region
    ''' <summary>
    ''' Builds "(campo=v1 OR campo=v2 )" with each value passed through DB.fStr. Blank entries are
    ''' skipped, and duplicates repeat. The trailing "OR " is cut by removing three characters. With
    ''' no usable value the group is "(1=0 )", which keeps the SQL valid and matches nothing. ["X",
    ''' "", "Y"] gives two terms.
    ''' </summary>
    Public Function PreparaFiltroCF(lstCF As List(Of String), campo As String) As String
        Dim sql As String
        sql = "("
        Dim almenoUno As Boolean = False
        For n = 0 To lstCF.Count - 1
            If lstCF(n) <> "" Then
                sql = sql & campo & "=" & DB.fStr(lstCF(n)) & " OR "
                almenoUno = True
            End If
        Next
        If almenoUno = False Then
            sql = sql & "1=0 "
        Else
            sql = sql.Substring(0, sql.Length - 3)
        End If

        sql = sql & ")"
        Return sql
    End Function

    ''' <summary>
    ''' Splits on commas, trims each part, strips a matching pair of single or double quotes and
    ''' undoubles that quote inside, then skips empty parts. Commas always separate values, even
    ''' inside quotes. "A/2, 'C/6' ,,\"B\"" yields A/2, C/6 and B, each through DB.fStr and joined
    ''' by commas. With no values it returns NULL.
    ''' </summary>
    Private Function PreparaFiltroCategorie(ByVal filtro As String) As String
        Dim valori As New List(Of String)
        For Each parte As String In filtro.Split(","c)
            Dim valore As String = parte.Trim
            ' A part is unquoted only when it has at least two characters and starts and ends with
            ' the same quote, so a lone quote character is kept as a value.
            If valore.Length >= 2 AndAlso (valore.StartsWith("'") OrElse valore.StartsWith("""")) AndAlso valore.EndsWith(valore.Substring(0, 1)) Then
                Dim apice As String = valore.Substring(0, 1)
                valore = valore.Substring(1, valore.Length - 2).Replace(apice & apice, apice)
            End If
            If valore <> "" Then
                valori.Add(DB.fStr(valore))
            End If
        Next
        If valori.Count = 0 Then
            Return "NULL"
        End If
        Return String.Join(",", valori.ToArray)
    End Function

    ''' <summary>
    ''' The event carries no data; handlers read ProgressoCorrente, NumeroRecordElaborare,
    ''' NumeroVerifiche and NumeroErrori from the instance.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
End Class
