' Builds a semicolon-separated check report of rental tax reliefs.
' AvviaVerificaAgevolazioniLocazione loads the reliefs with CodiceAgevolazione 1 that pass the
' year, letter and tax-code filters. For each one it gathers the object's declaration details, its
' holders, the registry rows, and the utility and rental contracts through the Ottieni* query
' functions, then hands them to StampaVerifica, which writes one block of CSV lines per relief.
' All queries share the connection held in ConnessionUtilizzare, which
' AvviaVerificaAgevolazioniLocazione opens before the search and closes at the end, so the query
' functions need it set before they are called. Progress and cancellation go through the
' AvanzamentoElaborazione event, the counter properties and Annulla, and a failing row is counted
' and logged to a separate file without stopping the run.
Imports GALLAREX.Fn
Imports System.IO


Public Class Report06ControlloLocazioneAgevolata

    ''' <summary>
    ''' Shared by every query method; AvviaVerificaAgevolazioniLocazione replaces it with a new
    ''' connection from DB.GetNewConnection and closes it when the search fails, when the run is
    ''' cancelled and when the loop ends.
    ''' </summary>
    Private mConnessioneUtilizzare As System.Data.Common.DbConnection
    ''' <summary>
    ''' Indica se l'elaborazione è stata annullata dall'utente
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Count of relief rows whose processing threw, reset to zero after the search and raised at
    ''' most once per row in the per-row handler.
    ''' </summary>
    Private mNumeroErrori As Integer
    ''' <summary>
    ''' One-based index of the relief row being processed. It is raised before the row's work
    ''' starts, so a handler of AvanzamentoElaborazione sees 1 for the first row and
    ''' NumeroRecordElaborare for the last.
    ''' </summary>
    Private mProgressoCorrente As Integer
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Sequence number written in the first column of every line of one relief's block. It grows
    ''' only when a row reaches StampaVerifica, so rows that fail earlier leave no gap in the
    ''' numbering, unlike ProgressoCorrente.
    ''' </summary>
    Private mProgressivoVerifica As Integer
    ''' <summary>
    ''' Public so the query functions can be given a connection when used on their own;
    ''' AvviaVerificaAgevolazioniLocazione overwrites it at the start of each run.
    ''' </summary>
    Public Property ConnessionUtilizzare As System.Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As System.Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property
    ReadOnly Property ElaborazioneAnnullata As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    Public Property NumeroErrori As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property
    ''' <summary>
    ''' Only raises the flag. The loop reads it after a row has been printed, so the current row is
    ''' finished first. A row that throws skips the check, which delays the stop until the next row
    ''' that succeeds.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub
    ''' <summary>
    ''' Tiene traccia del numero dell'ultimo flusso elaborato
    ''' </summary>
    Public Property ProgressoCorrente As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property
    Public Property NumeroRecordElaborare As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property

    Public Property ProgressivoVerifica As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property


    ''' <summary>
    ''' Runs the whole report: it writes CSV lines to fileOutput and error lines to a log file,
    ''' opens the connection, searches the reliefs and processes them one at a time. An empty
    ''' filtroAnnoVerifica removes the year limits from the search, holder and detail queries, and
    ''' makes each row use its own starting year for the registry lookup.
    ''' </summary>
    Public Sub AvviaVerificaAgevolazioniLocazione(ByVal filtroAnnoVerifica As String, ByVal filtroLetteraDa As String, ByVal filtroLetteraA As String, ByVal filtroCodFiscale As String, ByVal fileOutput As String, ByVal filtroCodFiscaleComodatarioSettato As Boolean)
        Dim dt As DataTable
        Dim cfComodatario As String
        Dim cfPivaComodatario As String
        Dim dttAgevolazioniLocazione As DataTable
        Dim dtTitolariContitolari As DataTable
        Dim listaCFComodatario As New List(Of String)
        Dim dttDettaglio As DataTable
        Dim sw As New StreamWriter(fileOutput)
        ' The name is relative, so the log lands in the process's current directory. The timestamp
        ' has one-second resolution, so a second run started in the same second reuses the name,
        ' and the StreamWriter overwrites the earlier log.
        Dim errorFileName As String = String.Format("report6Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim swe As New StreamWriter(errorFileName)
        Dim dttUtenze As DataTable
        Dim dttLocazioni As DataTable
        ' Cleared at the start so that a run following a cancelled one is not stopped after its
        ' first row.
        mElaborazioneAnnullata = False
        Try
            ' The setup steps share one Try: if opening the connection, preparing the registry
            ' years or running the search fails, no report line is written and the exception
            ' reaches the caller.
            ConnessionUtilizzare = DB.GetNewConnection
            'Identifica gli anni delle anagrafiche
            AnagrafeResidentiFilesAnnuali.InizializzaAnniAnagrafica()
            dttAgevolazioniLocazione = RicercaAgevolazioniLocazione(filtroAnnoVerifica, filtroLetteraDa, filtroLetteraA, filtroCodFiscale, filtroCodFiscaleComodatarioSettato)
        Catch
            swe.Close()
            sw.Close()
            If Not ConnessionUtilizzare Is Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try
        ' Counters are reset only after a successful search, so after a setup failure the
        ' properties still hold the previous run's values.
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = dttAgevolazioniLocazione.Rows.Count
        ProgressivoVerifica = 0

        For xj As Integer = 0 To dttAgevolazioniLocazione.Rows.Count - 1
            Try
                ProgressoCorrente = ProgressoCorrente + 1
                ' RaiseEvent calls the handlers synchronously before the row's queries, so the
                ' report waits for them on this thread.
                RaiseEvent AvanzamentoElaborazione()
                ' Per-row values are reset and the code list is rebuilt, so codes from an earlier
                ' relief never reach the utility and rental lookups of this one.
                dttDettaglio = Nothing
                dtTitolariContitolari = Nothing
                dt = Nothing
                dttUtenze = Nothing
                dttLocazioni = Nothing
                cfComodatario = ""
                cfPivaComodatario = ""
                listaCFComodatario = New List(Of String)

                ' Holders and object details are read with the relief's object and contributor
                ' codes. The holder table must contain a row for the contributor, otherwise
                ' OttieniCFPIVAComodatario throws and the row is counted as an error.
                dtTitolariContitolari = OttieniProprietariOggetto(dttAgevolazioniLocazione.Rows(xj).Item("CodiceOggetto").ToString, dttAgevolazioniLocazione.Rows(xj).Item("CodiceContribuenteICI").ToString, filtroAnnoVerifica)
                dttDettaglio = CType(OttieniDettagliOggetto(dttAgevolazioniLocazione.Rows(xj).Item("CodiceOggetto").ToString, dttAgevolazioniLocazione.Rows(xj).Item("CodiceContribuenteICI").ToString, filtroAnnoVerifica), DataTable)
                ' The code found for the relief's own contributor is passed to StampaVerifica as
                ' cfLocante, while the relief's CodiceFiscaleComodatario becomes cfLocatario.
                cfComodatario = OttieniCFPIVAComodatario(dtTitolariContitolari, dttAgevolazioniLocazione.Rows(xj).Item("CodiceContribuenteICI").ToString)
                cfPivaComodatario = dttAgevolazioniLocazione.Rows(xj).Item("CodiceFiscaleComodatario").ToString.Trim

                ' Only non-blank codes go into the list, so a relief with no
                ' CodiceFiscaleComodatario looks up utilities and rentals for the contributor
                ' alone, and an empty list makes PreparaFiltroCF produce a condition that matches
                ' nothing.
                If cfComodatario.Trim <> "" Then
                    listaCFComodatario.Add(cfComodatario)
                End If

                If cfPivaComodatario.Trim <> "" Then
                    listaCFComodatario.Add(cfPivaComodatario)
                End If

                ' The registry year is the filter year when one is given, otherwise the relief's
                ' starting year. With no filter and AnnoInizioAgevolazione 2018 the lookup uses
                ' 2018; with filter 2021 it uses 2021 for every row.
                dt = OttieniDatiAnagrafici(cfComodatario, cfPivaComodatario, CType(IIf(filtroAnnoVerifica <> "", filtroAnnoVerifica, dttAgevolazioniLocazione.Rows(xj).Item("AnnoInizioAgevolazione").ToString), String))
                dttUtenze = OttieniDatiUtenze(listaCFComodatario)
                dttLocazioni = OttieniDatiLocazioni(listaCFComodatario)
                ' Incremented just before printing, so all the lines that StampaVerifica writes
                ' for this relief share the new number.
                ProgressivoVerifica = ProgressivoVerifica + 1
                StampaVerifica(sw, dttAgevolazioniLocazione.Rows(xj), cfComodatario, cfPivaComodatario, dttDettaglio, dtTitolariContitolari, dt, dttUtenze, dttLocazioni, filtroAnnoVerifica)

                ' Cancellation is honoured only here, after the row's block is complete. The
                ' method returns early without reading the remaining rows and leaves
                ' ProgressoCorrente at the last processed row.
                If ElaborazioneAnnullata Then
                    swe.Close()
                    sw.Close()
                    ConnessionUtilizzare.Close()
                    Exit Sub
                End If
            Catch Ex As Exception
                NumeroErrori = NumeroErrori + 1
                swe.WriteLine("Errore durante l'elaborazione dell'immobile/dichiarazione " & xj.ToString & " CodiceOggetto " & dttAgevolazioniLocazione.Rows(xj).Item("CodiceOggetto").ToString & ", Err:" & Ex.Message)
            End Try
        Next
        ' Normal end: closing the StreamWriters writes out whatever they still hold in their
        ' buffers.
        swe.Close()
        sw.Close()
        ConnessionUtilizzare.Close()
    End Sub
    ''' <summary>
    ''' Writes one relief's block to sw. It starts with a GA title line and a GA data line of S/N
    ''' flags. Then, each only when its table has rows, it writes a GD section from the object
    ''' details, GS from the holders, A from the registry rows, U from the utilities and L from the
    ''' rentals. T lines carry column labels and D lines carry values, and every line starts with
    ''' ProgressivoVerifica and ends with a separator.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As StreamWriter, ByVal rigaAgevolazione As DataRow, ByVal cfLocante As String, ByVal cfLocatario As String, ByVal tblDettaglioOggetto As DataTable, ByVal tblTitolariContitolari As DataTable, ByVal tblAnagrafica As DataTable, ByVal tblUtenze As DataTable, ByVal tblLocazioni As DataTable, ByVal filtroAnnoVerifica As String)
        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("T") & ";" & FormattaValoreCsv("GA") & ";" & FormattaValoreCsv("Cod.Ogg.") & ";" & FormattaValoreCsv("Cod.Contr.") & ";" & FormattaValoreCsv("Cod.Agev.") &
                  ";" & FormattaValoreCsv("Desc.Agevolazione") & ";" & FormattaValoreCsv("Inizio") & ";" & FormattaValoreCsv("Fine") & ";" & FormattaValoreCsv("Cod.Fisc.Locatario") & ";" & FormattaValoreCsv("Locatario.Ut.") & ";" & FormattaValoreCsv("Locante.Ut.") &
                  ";" & FormattaValoreCsv("Locatario.Locaz.") & ";" & FormattaValoreCsv("Locante.Locaz.") & ";" & FormattaValoreCsv("Locatario.Resid.Diversa") &
                  ";" & FormattaValoreCsv("Locatario.Anag.") & ";" & FormattaValoreCsv("Locante.Anag.") & ";" & FormattaValoreCsv("Locatario.Canc.") & ";" & FormattaValoreCsv("Locante.Canc.") & ";")

        ' The match flags default to N. The two cancellation flags and indirizzoVariato start
        ' blank and stay blank when the person or the object address is not found, which keeps
        ' "not found" apart from "not cancelled".
        Dim indirizzoVariato As String = ""
        Dim locatarioRisAltroComune As String = "N"
        Dim locanteAnagCancellato As String = "N"
        Dim locatarioAnagCancellata As String = ""
        Dim locanteAnagCancellatiTutti As String = ""
        Dim locatarioUtenze As String = "N"
        Dim locatarioLocazioni As String = "N"
        Dim locanteLocazioni As String = "N"
        Dim locanteUtenze As String = "N"

        '-----------------------------------------
        '-------Stampa delle informazioni locazioni
        'locante presente nelle locazioni
        tblLocazioni.DefaultView.RowFilter = "CodiceFiscale='" & cfLocante & "'"
        ' The count comes from ToTable, a copy of the rows that pass RowFilter. The filter changes
        ' only DefaultView, so the later L and U sections still print every row of the tables.
        locanteLocazioni = CStr(IIf(tblLocazioni.DefaultView.ToTable.Rows.Count > 0, "S", "N"))

        tblLocazioni.DefaultView.RowFilter = "CodiceFiscale='" & cfLocatario & "'"
        locatarioLocazioni = CStr(IIf(tblLocazioni.DefaultView.ToTable.Rows.Count > 0, "S", "N"))


        ' Utility matches use CodiceFiscaleTitolare, the holder column that both halves of
        ' OttieniDatiUtenze return.
        tblUtenze.DefaultView.RowFilter = "CodiceFiscaleTitolare='" & cfLocante & "'"
        locanteUtenze = CStr(IIf(tblUtenze.DefaultView.ToTable.Rows.Count > 0, "S", "N"))

        tblUtenze.DefaultView.RowFilter = "CodiceFiscaleTitolare='" & cfLocatario & "'"
        locatarioUtenze = CStr(IIf(tblUtenze.DefaultView.ToTable.Rows.Count > 0, "S", "N"))

        'verifica dello stabile , indirizzo di destinazione dell'agevolazione uguale all'indirizzo dell'anagrafica: 
        Dim indirizzoLocazione As String = ""
        Dim indirizzoLocatarioAnagrafica As String = ""

        ' The relief's address comes from the first detail row only; with no details it stays
        ' blank and indirizzoVariato is never set.
        If (tblDettaglioOggetto.Rows.Count > 0) Then
            indirizzoLocazione = tblDettaglioOggetto.Rows(0).Item("DenominazioneVia").ToString.Trim.ToUpper
        End If

        For Each dtrAnagrafica As DataRow In tblAnagrafica.Rows
            ' Both codes are uppercased for the lessee match.
            ' A row matching both codes is treated only as the lessee. When a person has
            ' several rows, the last one sets the flags.
            If dtrAnagrafica.Item("ANA_COD_FIS").ToString.Trim.ToUpper = cfLocatario.Trim.ToUpper Then
                'verifica dell'anagrafica , titolare agevolazione comodatario anagraficizzato ?
                locatarioRisAltroComune = "S"

                'verifica del'anagrafica , titolare agevolazione comodatario anagraficizzato cancellato
                If (filtroAnnoVerifica = "" And dtrAnagrafica.Item("DataCancellazione").ToString.Trim <> "") Or (
                    IsLong(filtroAnnoVerifica) And IsDate(dtrAnagrafica.Item("DataCancellazione").ToString) AndAlso cnDate(dtrAnagrafica.Item("DataCancellazione").ToString).Year < cnInt(filtroAnnoVerifica)) Then
                    ' A person counts as cancelled in two cases. With no filter year, any
                    ' cancellation date is enough. With a numeric filter year, the date must parse
                    ' and fall in an earlier year: with filter 2021, a cancellation in 2020 gives
                    ' S and one in 2021 gives N. The year conversion runs only after IsLong and
                    ' IsDate both succeed, because AndAlso short-circuits.
                    locatarioAnagCancellata = "S"
                Else
                    locatarioAnagCancellata = "N"
                End If


                ' The lessee's registry address is also printed on the GD lines, so it holds the
                ' last matching registry row, or stays blank when the lessee is not found.
                indirizzoLocatarioAnagrafica = dtrAnagrafica.Item("ANA_INDIRIZZO").ToString.Trim.ToUpper

                ' Addresses are compared as whole trimmed, uppercased strings, so any textual
                ' difference, such as an abbreviation, yields S.
                If indirizzoLocazione <> "" Then
                    If indirizzoLocazione <> indirizzoLocatarioAnagrafica Then
                        indirizzoVariato = "S"
                    Else
                        indirizzoVariato = "N"
                    End If
                End If


            ElseIf dtrAnagrafica.Item("ANA_COD_FIS").ToString.Trim.ToUpper = cfLocante Then 'LOCANTE
                'verifica dell'anagrafica , titolare dell'agevolazione locante anagraficizzato ?
                locanteAnagCancellato = "S"

                'verifica del'anagrafica , titolare agevolazione locante anagraficizzato cancellato
                If (filtroAnnoVerifica = "" And dtrAnagrafica.Item("DataCancellazione").ToString.Trim <> "") Or (
                    IsLong(filtroAnnoVerifica) And IsDate(dtrAnagrafica.Item("DataCancellazione").ToString) AndAlso cnDate(dtrAnagrafica.Item("DataCancellazione").ToString).Year < cnInt(filtroAnnoVerifica)) Then
                    ' locanteAnagCancellatiTutti feeds the Locante.Canc. column, while
                    ' locanteAnagCancellato, set to S above, feeds Locante.Anag.; in the same way
                    ' locatarioRisAltroComune feeds Locatario.Anag.
                    locanteAnagCancellatiTutti = "S"
                Else
                    locanteAnagCancellatiTutti = "N"
                End If
            End If
        Next

        ' Values follow the header order written at the start: the relief's codes and dates, the
        ' lessee code as stored on the relief, then the utility, rental, address, registry and
        ' cancellation flags.
        sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("D") & ";" & FormattaValoreCsv("GA") & ";" & FormattaValoreCsv(rigaAgevolazione.Item("CodiceOggetto").ToString) & ";" & FormattaValoreCsv(rigaAgevolazione.Item("CodiceContribuenteICI").ToString) & ";" & FormattaValoreCsv(rigaAgevolazione.Item("CodiceAgevolazione").ToString) &
                  ";" & FormattaValoreCsv(rigaAgevolazione.Item("DescrizioneAgevolazione").ToString) & ";" & FormattaValoreCsv(rigaAgevolazione.Item("InizioAgevolazione").ToString) & ";" & FormattaValoreCsv(rigaAgevolazione.Item("FineAgevolazione").ToString) & ";" & FormattaValoreCsv(rigaAgevolazione.Item("CodiceFiscaleComodatario").ToString) & ";" & FormattaValoreCsv(locatarioUtenze) & ";" & FormattaValoreCsv(locanteUtenze) &
                  ";" & FormattaValoreCsv(locatarioLocazioni) & ";" & FormattaValoreCsv(locanteLocazioni) & ";" & FormattaValoreCsv(indirizzoVariato) & ";" & FormattaValoreCsv(locatarioRisAltroComune) &
                  ";" & FormattaValoreCsv(locanteAnagCancellato) & ";" & FormattaValoreCsv(locatarioAnagCancellata) & ";" & FormattaValoreCsv(locanteAnagCancellatiTutti) & ";")

        ' Detail lines appear only when the object has detail rows, and
        ' indirizzoLocatarioAnagrafica is repeated on each of them next to the declared street.
        If tblDettaglioOggetto.Rows.Count > 0 Then
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("T") & ";" & FormattaValoreCsv("GD") & ";" & FormattaValoreCsv("Anno Dich.") & ";" & FormattaValoreCsv("Num.Dich.") & ";" & FormattaValoreCsv("Indirizzo") & ";" & FormattaValoreCsv("Indirizzo Loc.rio") & ";" & FormattaValoreCsv("Cod.Ogg.") &
                          ";" & FormattaValoreCsv("Sezione") & ";" & FormattaValoreCsv("Foglio") & ";" & FormattaValoreCsv("Numero") & ";" & FormattaValoreCsv("Sub.") & ";" & FormattaValoreCsv("Cat.Catas.") & ";" & FormattaValoreCsv("Tipo ogg.") &
                          ";" & FormattaValoreCsv("Abit.Princip.") & ";")

            For Each dttrDettaglio As DataRow In tblDettaglioOggetto.Rows
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("D") & ";" & FormattaValoreCsv("GD") & ";" & FormattaValoreCsv(dttrDettaglio.Item("AnnoDichiarazione").ToString) & ";" & FormattaValoreCsv(dttrDettaglio.Item("NumeroDichiarazione").ToString) &
                                 ";" & FormattaValoreCsv(dttrDettaglio.Item("DenominazioneVia").ToString) & ";" & FormattaValoreCsv(indirizzoLocatarioAnagrafica) & ";" & FormattaValoreCsv(dttrDettaglio.Item("CodiceOggetto").ToString) & ";" & FormattaValoreCsv(dttrDettaglio.Item("SezioneCatastale").ToString) &
                                 ";" & FormattaValoreCsv(dttrDettaglio.Item("FoglioCatastale").ToString) & ";" & FormattaValoreCsv(dttrDettaglio.Item("Mappale").ToString) & ";" & FormattaValoreCsv(dttrDettaglio.Item("Subalterno").ToString) & ";" & FormattaValoreCsv(dttrDettaglio.Item("CodiceCategoriaCatastale").ToString) & ";" & FormattaValoreCsv(dttrDettaglio.Item("TipoOggetto").ToString) &
                                 ";" & FormattaValoreCsv(dttrDettaglio.Item("AbitazionePrincipale").ToString) & ";")
            Next
        End If

        'STAMPA DELLE INFORMAZIONI GET
        Dim roleContrib As String

        ' When StampaVerifica is reached from AvviaVerificaAgevolazioniLocazione, this table is
        ' never empty, because OttieniCFPIVAComodatario has already found the contributor in it.
        If tblTitolariContitolari.Rows.Count > 0 Then
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("T") & ";" & FormattaValoreCsv("GS") & ";" & FormattaValoreCsv("Anno Dich.") & ";" & FormattaValoreCsv("N.Dich.") & ";" & FormattaValoreCsv("Cod.Contr.") & ";" & FormattaValoreCsv("C.F./P.Iva") & ";" & FormattaValoreCsv("Denominazione") & ";" & FormattaValoreCsv("Indirizzo") & ";" & FormattaValoreCsv("Tipo Sogg.") &
                         ";" & FormattaValoreCsv("Ruolo") & ";")
            For Each dtrTitContr As DataRow In tblTitolariContitolari.Rows
                ' Here the VAT number wins over the tax code, the opposite of
                ' OttieniCFPIVAComodatario. This is why the lessor test also compares
                ' CodiceFiscale: a holder with both codes still matches the tax code chosen there.
                Dim cfNumeroPIVA As String = CType(IIf(dtrTitContr.Item("PartitaIVA").ToString.Trim <> "", dtrTitContr.Item("PartitaIVA").ToString, dtrTitContr.Item("CodiceFiscale").ToString), String)
                roleContrib = ""

                ' The lessor is checked first, so the same code for both roles is shown as
                ' "Locante". This comparison ignores case, unlike the lessor flag matching above.
                If cfNumeroPIVA.Trim.ToUpper = cfLocante.Trim.ToUpper OrElse dtrTitContr.Item("CodiceFiscale").ToString.Trim.ToUpper = cfLocante.Trim.ToUpper Then
                    roleContrib = "Locante"
                ElseIf cfNumeroPIVA.Trim.ToUpper = cfLocatario.Trim.ToUpper Then
                    roleContrib = "Locatario"
                End If

                ' The name is RagioneSociale when that is not blank, else surname and first name
                ' joined by a space; the address joins street and house number the same way.
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("D") & ";" & FormattaValoreCsv("GS") & ";" & FormattaValoreCsv(dtrTitContr.Item("AnnoDichiarazione").ToString) & ";" & FormattaValoreCsv(dtrTitContr.Item("NumeroDichiarazione").ToString) & ";" & FormattaValoreCsv(dtrTitContr.Item("CodiceContribuenteICI").ToString) & ";" & FormattaValoreCsv(cfNumeroPIVA) & ";" &
                          FormattaValoreCsv(IIf(dtrTitContr.Item("RagioneSociale").ToString.Trim <> "", dtrTitContr.Item("RagioneSociale").ToString.Trim, dtrTitContr.Item("Cognome").ToString.Trim & " " & dtrTitContr.Item("Nome").ToString.Trim)) & ";" & FormattaValoreCsv(dtrTitContr.Item("DescrizioneViaResidenza").ToString.Trim & " " & dtrTitContr.Item("NumeroCivicoResidenza").ToString.Trim) & ";" &
                          FormattaValoreCsv(dtrTitContr.Item("TitolareContitolare").ToString) & ";" & FormattaValoreCsv(roleContrib) & ";")
            Next
        End If

        'Stampa delle informazioni di Busta A
        Dim roleBusta As String

        ' Registry lines list every row returned by OttieniDatiAnagrafici: the lessor's rows plus
        ' the rows selected from the lessee's family. Rows matching neither code, such as the
        ' other family rows chosen by ANA_COD_POSIZIONE, get a blank role.
        If tblAnagrafica.Rows.Count > 0 Then
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("T") & ";" & FormattaValoreCsv("A") & ";" & FormattaValoreCsv("Cod.Fisc") & ";" & FormattaValoreCsv("Num.Fam.") & ";" & FormattaValoreCsv("Denominazione") & ";" & FormattaValoreCsv("Tipo.Soggetto") & ";" & FormattaValoreCsv("Indirizzo") & ";" & FormattaValoreCsv("Data Iscr.") & ";" & FormattaValoreCsv("Data Canc.") & ";" & FormattaValoreCsv("Ruolo") & ";")
            For Each dtrAnagraficaBusta As DataRow In tblAnagrafica.Rows
                roleBusta = ""
                If dtrAnagraficaBusta.Item("ANA_COD_FIS").ToString.Trim.ToUpper = cfLocante.Trim.ToUpper Then
                    roleBusta = "Locante"
                ElseIf dtrAnagraficaBusta.Item("ANA_COD_FIS").ToString.Trim.ToUpper = cfLocatario.Trim.ToUpper Then
                    roleBusta = "Locatario"
                End If
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica) & ";" & FormattaValoreCsv("D") & ";" & FormattaValoreCsv("A") & ";" & FormattaValoreCsv(dtrAnagraficaBusta.Item("ANA_COD_FIS").ToString) & ";" & FormattaValoreCsv(dtrAnagraficaBusta.Item("ANA_NUM_FAM").ToString) & ";" & FormattaValoreCsv(dtrAnagraficaBusta.Item("ANA_COGNOME").ToString & " " & dtrAnagraficaBusta.Item("ANA_NOME").ToString) & ";" & FormattaValoreCsv(dtrAnagraficaBusta.Item("TipoSoggetto").ToString) & ";" &
                              FormattaValoreCsv(dtrAnagraficaBusta.Item("ANA_INDIRIZZO").ToString) & ";" & FormattaValoreCsv(dtrAnagraficaBusta.Item("DataIscrizione").ToString) & ";" & FormattaValoreCsv(dtrAnagraficaBusta.Item("DataCancellazione").ToString) & ";" & FormattaValoreCsv(roleBusta) & ";")

            Next
        End If
        'Stampa delle informazioni di Busta U
        If (Not tblUtenze Is Nothing AndAlso tblUtenze.Rows.Count > 0) Then
            ' The T column of each utility row holds E or G from the union in OttieniDatiUtenze,
            ' which tells electricity rows from gas rows.
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & FormattaValoreCsv("T") & ";" & FormattaValoreCsv("U") & ";" & FormattaValoreCsv("Cod.Fisc.") & ";" & FormattaValoreCsv("Denominazione") & ";" & FormattaValoreCsv("Tipo utenza.") & ";" & FormattaValoreCsv("Anno") & ";" & FormattaValoreCsv("Indirizzo Sede") & ";" & FormattaValoreCsv("Numero Mesi Fatt.") & ";" & FormattaValoreCsv("Spesa ") & ";")

            For Each dtrUtnz As DataRow In tblUtenze.Rows
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & FormattaValoreCsv("D") & ";" & FormattaValoreCsv("U") & ";" & FormattaValoreCsv(dtrUtnz.Item("CodiceFiscaleTitolare").ToString) & ";" & FormattaValoreCsv(dtrUtnz.Item("Denominazione").ToString) & ";" & FormattaValoreCsv(dtrUtnz.Item("T").ToString) &
                             ";" & FormattaValoreCsv(dtrUtnz.Item("AnnoRiferimento").ToString) & ";" & FormattaValoreCsv(dtrUtnz.Item("IndirizzoSede").ToString) & ";" & FormattaValoreCsv(dtrUtnz.Item("NumeroMesiFatturazione").ToString) & ";" & FormattaValoreCsv(dtrUtnz.Item("SpesaConsumo").ToString) & ";")
            Next
        End If
        'Stampa delle informazioni delle busta L
        'E' la rivisitazione delle informazioni del settore telematico
        If tblLocazioni.Rows.Count > 0 Then
            ' Unlike the other sections, the fixed labels on these lines are written without
            ' FormattaValoreCsv; only ProgressivoVerifica and the data values go through it.
            sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & "T" & ";" & "L" & ";" & "Cod.Fisc." & ";" & "Tipo sogg." & ";" & "Data Iniz." & ";" & "Data Fine" & ";" & "Numero" & ";" & "Indirizzo" & ";" & "Tipo canone" & ";" & "Importo" & ";")
            For Each dtrLoc As DataRow In tblLocazioni.Rows
                sw.WriteLine(FormattaValoreCsv(ProgressivoVerifica.ToString) & ";" & "D" & ";" & "L" & ";" & FormattaValoreCsv(dtrLoc.Item("CodiceFiscale").ToString) & ";" & FormattaValoreCsv(dtrLoc.Item("DescrizioneTipoSoggetto").ToString) & ";" & FormattaValoreCsv(dtrLoc.Item("DataInizio").ToString) & ";" & FormattaValoreCsv(dtrLoc.Item("DataFine").ToString) & ";" &
                             FormattaValoreCsv(dtrLoc.Item("Numero").ToString) & ";" & FormattaValoreCsv(dtrLoc.Item("Indirizzo").ToString) & ";" & FormattaValoreCsv(dtrLoc.Item("Descrizione").ToString) & ";" & FormattaValoreCsv(dtrLoc.Item("ImpCanone").ToString) & ";")
            Next
        End If

    End Sub
    ''' <summary>
    ''' Returns the electricity and gas supply rows for the given codes as one table, with the same
    ''' column layout for both kinds.
    ''' </summary>
    Public Function OttieniDatiUtenze(ByVal lisCF As List(Of String)) As DataTable
        Dim dt As New DataTable
        Dim query As String

        ' Table names are resolved through Sincronizzazione.MappaTabella for each data bank and
        ' then qualify every column in the query.
        Dim tblUELE As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim tblUELETIPI As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)

        Dim tblUGAS As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim tblUGASTIPI As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)


        ' Both SELECTs must keep the same number and order of columns for the UNION. The result
        ' takes its column names from this first part, so the gas CodiceIdentificativo appears
        ' under CodiceMerceologico and gas rows get 0 in KWhFatturati.
        query = "  SELECT " & tblUELE & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & tblUELE & ".AnnoRiferimento, " & _
                                         tblUELE & ".CodiceFiscaleTitolare," & tblUELE & ".Denominazione,  " & _
                                         tblUELE & ".IndirizzoSede, " & tblUELE & ".NumeroMesiFatturazione, " & _
                                         tblUELE & ".SpesaConsumo," & tblUELE & ".KWhFatturati,  " & tblUELETIPI & ".Descrizione, " & _
                                         tblUELE & ".CodiceFiscaleErogante," & tblUELE & ".CodiceMerceologico, " & DB.fDateR(tblUELE & ".DataNascita") & " AS DataNascita, " & tblUELE & ".ComuneNascita, " & tblUELE & ".ProvinciaNascita  " & _
                              " FROM " & tblUELE & " LEFT JOIN " & tblUELETIPI & " ON " & tblUELE & ".TipoUtenza = " & tblUELETIPI & ".IDTipo  " & _
                              " WHERE " & PreparaFiltroCF(lisCF, tblUELE & ".CodiceFiscaleTitolare")

        ' UNION, unlike UNION ALL, drops identical rows across the two parts, and the constant E
        ' or G in column T keeps electricity and gas rows distinct.
        query = query & " UNION "
        query = query & " SELECT " & tblUGAS & ".IDUtenzaGas AS IDUtenza,'G' AS T," & tblUGAS & ".AnnoRiferimento, " & _
                                         tblUGAS & ".CodiceFiscaleTitolare," & tblUGAS & ".Denominazione, " & _
                                         tblUGAS & ".IndirizzoSede, " & tblUGAS & ".NumeroMesiFatturazione, " & _
                                         tblUGAS & ".SpesaConsumo,0 AS KWhFatturati , " & tblUGASTIPI & ".Descrizione, " & _
                                         tblUGAS & ".CodiceFiscaleErogante, " & tblUGAS & ".CodiceIdentificativo," & DB.fDateR(tblUGAS & ".DataNascita") & " AS DataNascita, " & tblUGAS & ".ComuneNascita, " & tblUGAS & ".ProvinciaNascita  " & _
                              " FROM " & tblUGAS & " LEFT JOIN " & tblUGASTIPI & " ON " & tblUGAS & ".TipoUtenza = " & tblUGASTIPI & ".IDTipo  " & _
                              " WHERE " & PreparaFiltroCF(lisCF, tblUGAS & ".CodiceFiscaleTitolare")

        DB.ExecQry(query, dt, ConnessionUtilizzare)

        Return dt
    End Function
    ''' <summary>
    ''' Builds a parenthesised OR of equality tests on campo, one per non-empty code, with each
    ''' value passed through DB.fStr. For codes A and B it returns (campo=A OR campo=B ) with the
    ''' quoting applied. For an empty list, or one holding only empty strings, it returns (1=0 ),
    ''' which matches no row, so callers can always append it after WHERE or AND.
    ''' </summary>
    Public Function PreparaFiltroCF(ByVal lstCF As List(Of String), ByVal campo As String) As String
        Dim str As String
        Dim valoriImpostati As Boolean

        str = "("

        valoriImpostati = False
        For cnt As Integer = 0 To lstCF.Count - 1
            If lstCF(cnt) <> "" Then
                str = str & campo & "=" & DB.fStr(lstCF.Item(cnt)) & " OR "
                valoriImpostati = True
            End If
        Next
        If Not valoriImpostati Then
            str = str & "1=0 "
        Else
            ' Cuts the trailing "OR " (three characters) and leaves the space before the closing
            ' parenthesis.
            str = str.Substring(0, str.Length - 3)
        End If
        str = str & ")"
        Return str
    End Function
    ''' <summary>
    ''' Returns the rental contract rows whose parties include any of the given codes, keeping only
    ''' the copy from the newest import of each contract.
    ''' </summary>
    Public Function OttieniDatiLocazioni(ByVal lisCF As List(Of String)) As DataTable
        Dim dt As New DataTable
        Dim query As String

        Dim tblLocazioneDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim tblLTS As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tblLocazioneSoggetti As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tblCNL As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
        Dim tblTICAN As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
        Dim tblOGG As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tblVNDT As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim tblVNST As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tblIMPORT As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

        ' ImpCanone is ImportoCanone divided by 100.00, so a stored 123450 becomes 1234.5 before
        ' it is passed to DB.fImpR; the dates go through DB.fDateR.
        query = " SELECT DISTINCT " & tblLocazioneDati & ".IDDati," & tblLocazioneDati & ".Anno, " & tblLocazioneSoggetti & ".CodiceFiscale, " & tblLTS & ".DescrizioneTipoSoggetto, " & tblOGG & ".DescrizioneOggetto, " & tblLocazioneDati & ".Numero, " & tblCNL & ".comune, " & tblCNL & ".provincia, " & tblLocazioneDati & ".Indirizzo, " & DB.fImpR(DB.fCnDbl("ImportoCanone") & "/100.00") & " AS ImpCanone, " & tblTICAN & ".Descrizione, " & DB.fDateR(tblLocazioneDati & ".DataInizio") & " AS DataInizio," & DB.fDateR(tblLocazioneDati & ".DataFine") & " AS DataFine, "

        ' Variazione is empty when the contract matches no row in either variation table, and "Con
        ' variazione" otherwise. The test reads the NULL keys left by the two LEFT JOINs below.
        query = query & DB.IIf(tblVNDT & ".IDDati IS NULL AND " & tblVNST & ".IDSoggetto IS NULL", " ''", " 'Con variazione'") & " AS Variazione "
        ' Seven opening parentheses wrap the first seven joins, each closed after its ON clause,
        ' and the last join stays outside them. Adding a join therefore means adding one
        ' parenthesis here and one after its ON clause.
        query = query & " FROM (((((((" & tblLocazioneDati
        query = query & "               LEFT JOIN " & tblLocazioneSoggetti & " ON " & tblLocazioneSoggetti & ".fIDDati = " & tblLocazioneDati & ".IDDati)  "
        query = query & "               LEFT JOIN " & tblCNL & " ON " & tblCNL & ".codice_catastale = " & tblLocazioneDati & ".Comune) "
        query = query & "               LEFT JOIN " & tblLTS & " ON " & tblLTS & ".CodiceSoggetto = " & tblLocazioneSoggetti & ".TipoSoggetto) "
        query = query & "               LEFT JOIN " & tblTICAN & " ON " & tblTICAN & ".CodiceCanone = " & tblLocazioneDati & ".TipoCanone) "
        query = query & "               LEFT JOIN " & tblOGG & "    ON " & tblLocazioneDati & ".CodiceOggetto = " & tblOGG & ".CodiceOggetto) "
        query = query & "               LEFT JOIN " & tblVNDT & " ON ((" & tblLocazioneDati & ".Anno = " & tblVNDT & ".Anno) "
        query = query & "                                                                             AND  (" & tblLocazioneDati & ".Serie = " & tblVNDT & ".Serie) "
        query = query & "                                                                             AND  (" & tblLocazioneDati & ".Numero = " & tblVNDT & ".Numero))) "
        query = query & "               LEFT JOIN " & tblVNST & " ON ((" & tblLocazioneSoggetti & ".CodiceFiscale = " & tblVNST & ".CodiceFiscale) "
        query = query & "                                                                                 AND  (" & tblLocazioneSoggetti & ".TipoSoggetto = " & tblVNST & ".TipoSoggetto) "
        query = query & "                                                                                 AND  (" & tblLocazioneSoggetti & ".ProgressivoSoggetto = " & tblVNST & ".ProgressivoSoggetto) "
        query = query & "                                                                                 AND  (" & tblLocazioneSoggetti & ".Numero = " & tblVNST & ".Numero) "
        query = query & "                                                                                 AND  (" & tblLocazioneSoggetti & ".Serie = " & tblVNST & ".Serie) "
        query = query & "                                                                                 AND  (" & tblLocazioneSoggetti & ".Anno = " & tblVNST & ".Anno)))"
        query = query & "               LEFT JOIN " & tblIMPORT & " ON " & tblLocazioneDati & ".fidImport=" & tblIMPORT & ".IDImport "

        query = query & " WHERE " & PreparaFiltroCF(lisCF, tblLocazioneSoggetti & ".CodiceFiscale")

        ' The correlated subquery counts rows with the same year, number, municipality and party
        ' code that came from an import with a later DataFile, and keeping only a count of 0 drops
        ' the older copies. For a contract in an older and a newer import, the older row counts 1
        ' and is dropped, while the newer counts 0 and is kept. A row with no import has a NULL
        ' DataFile, the comparison is never true, and the row is kept.
        query = query & "  AND  ( SELECT COUNT(*) " & _
                                   "  FROM ((" & tblLocazioneDati & " da " & _
                                            "              INNER JOIN " & tblLocazioneSoggetti & " so ON da.iddati=so.fiddati " & _
                                            ")               INNER JOIN " & tblIMPORT & " li ON da.fIDImport=li.IDImport) " & _
                                   "WHERE " & _
                                   "      da.anno=" & tblLocazioneDati & ".Anno " & _
                                   "  AND da.Numero= " & tblLocazioneDati & ".Numero " & _
                                   "  AND so.CodiceFiscale=" & tblLocazioneSoggetti & ".CodiceFiscale" & _
                                   " AND da.Comune=" & tblLocazioneDati & ".Comune" & _
                                   " AND li.DataFile>" & tblIMPORT & ".DataFile " & _
                                " ) IN (0)"

        DB.ExecQry(query, dt, ConnessionUtilizzare)

        Return dt
    End Function
    ''' <summary>
    ''' Reads residents-registry rows for the year that OttieniAnnoAnagrafica derives from
    ''' annoAnagrafica: the rows for cfpivaLocante and, when cfPivaLocatario is not empty, rows of
    ''' that code's family.
    ''' </summary>
    Public Function OttieniDatiAnagrafici(ByVal cfpivaLocante As String, ByVal cfPivaLocatario As String, ByVal annoAnagrafica As String) As DataTable
        Dim query As String
        Dim dt As DataTable = Nothing

        ' StampaVerifica reads DataCancellazione, DataIscrizione, TipoSoggetto and ANA_INDIRIZZO
        ' by these aliases, and both halves of the UNION must keep the same column list.
        query = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,ANA_INDIRIZZO," & DB.fDateR("ANA_DATA_ISCR") & " DataIscrizione," & DB.fDateR("ANA_DATA_CANC") & " DataCancellazione "
        query = query & " FROM ENT_AnagrafeResidenti "
        query = query & "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        query = query & " WHERE ANA_COD_FIS=" & DB.fStr(cfpivaLocante)
        query = query & "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica(annoAnagrafica))


        If cfPivaLocatario <> "" Then
            query = query & " UNION "
            query = query & "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,ANA_INDIRIZZO," & DB.fDateR("ANA_DATA_ISCR") & " DataIscrizione," & DB.fDateR("ANA_DATA_CANC") & " DataCancellazione "

            query = query & " FROM ENT_AnagrafeResidenti "
            query = query & "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
            ' The family number comes from a TOP 1 subquery on the lessee code with no year
            ' condition, and the outer year condition then limits which family rows are returned.
            ' If the code is absent from the registry, the subquery yields NULL and this half
            ' returns nothing.
            query = query & " WHERE ANA_NUM_FAM="
            query = query & " (SELECT TOP 1 ANA_NUM_FAM "
            query = query & "  FROM ENT_AnagrafeResidenti "
            query = query & "  WHERE ANA_COD_FIS=" & DB.fStr(cfPivaLocatario) & ")"
            ' Within the family, only the lessee's own rows and the rows with ANA_COD_POSIZIONE 1
            ' are kept.
            query = query & "   AND (ANA_COD_FIS=" & DB.fStr(cfPivaLocatario) & " OR ANA_COD_POSIZIONE=1)"
            query = query & "   AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica(annoAnagrafica))


        End If
        DB.ExecQry(query, dt, ConnessionUtilizzare)
        Return dt

    End Function
    ''' <summary>
    ''' Returns, as an untyped value, the code of the first holder row whose CodiceContribuenteICI
    ''' text equals codContribuente exactly. It gives CodiceFiscale when that is not empty,
    ''' otherwise PartitaIVA.
    ''' </summary>
    Public Function OttieniCFPIVAComodatario(ByVal tblTitolariContitolaria As DataTable, ByVal codContribuente As String)
        Dim cfPivaCommodatario As Object

        For Each dtrRigaContribuente As DataRow In tblTitolariContitolaria.Rows
            If dtrRigaContribuente.Item("CodiceContribuenteICI").ToString = codContribuente Then
                If dtrRigaContribuente.Item("CodiceFiscale").ToString <> "" Then
                    cfPivaCommodatario = dtrRigaContribuente.Item("CodiceFiscale").ToString
                Else
                    cfPivaCommodatario = dtrRigaContribuente.Item("PartitaIVA").ToString
                End If
                Return cfPivaCommodatario
            End If
        Next
        ' A missing holder is treated as a failure of the row: AvviaVerificaAgevolazioniLocazione
        ' catches it, counts it and logs this message.
        Throw New Exception("Comodatario non trovato tra i titolari")
    End Function
    ''' <summary>
    ''' Returns, typed as Object, the object's rows from the declarations of the given contributor;
    ''' the caller casts the result to DataTable. The query has no ORDER BY, so the first row that
    ''' StampaVerifica uses for the address is whichever the database returns first.
    ''' </summary>
    Public Function OttieniDettagliOggetto(ByVal CodiceOggetto As String, ByVal codiceContribuente As String, ByVal filtroAnnoVerifica As String) As Object
        Dim query As String
        Dim dt As DataTable = Nothing

        query = "  SELECT ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,TipoImmobile,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
        query = query & " FROM ENT_ICIOggetti "
        query = query & "    INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND ENT_ICIOggetti.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione "
        query = query & " WHERE ENT_ICIOggetti.CodiceOggetto= " & DB.fNum(CodiceOggetto)
        query = query & "   AND ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI= " & DB.fNum(codiceContribuente)

        ' With a filter year, only declarations of that year or earlier are kept.
        If filtroAnnoVerifica.Trim <> "" Then
            query = query & "  AND ENT_ICIOggetti.AnnoDichiarazione<=" & DB.fNum(filtroAnnoVerifica)
        End If

        DB.ExecQry(query, dt, ConnessionUtilizzare)
        Return dt

    End Function
    ''' <summary>
    ''' Returns the holders listed in every declaration that contains the object, with declaration
    ''' year and number. DISTINCT collapses identical holder rows, and a filter year keeps only
    ''' declarations up to that year.
    ''' </summary>
    Public Function OttieniProprietariOggetto(ByVal CodiceOggetto As String, ByVal CodiceContribuente As String, ByVal filtroAnnoVerifica As String) As DataTable
        Dim query As String
        Dim dt As DataTable = Nothing

        query = "  SELECT DISTINCT ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceContribuenteICI,Cognome,Nome,RagioneSociale,CodiceFiscale,PartitaIVA,DescrizioneViaResidenza,NumeroCivicoResidenza,CAPResidenza,TitolareContitolare "
        query = query & " FROM ENT_ICIOggetti "
        ' With the RIGHT JOIN, contributor rows without a matching object keep NULL object
        ' columns, and the WHERE drops them unless the contributor branch below applies.
        query = query & "    RIGHT JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND ENT_ICIOggetti.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione "
        query = query & " WHERE (ENT_ICIOggetti.CodiceOggetto= " & DB.fNum(CodiceOggetto)

        ' The contributor branch is added only when the object code is blank. With a code given, a
        ' contributor whose declarations do not list the object is absent, and
        ' OttieniCFPIVAComodatario then throws.
        If CodiceOggetto.Trim = "" Then
            query = query & " OR ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI=" & DB.fNum(CodiceContribuente)
        End If
        query = query & " )"
        If filtroAnnoVerifica.Trim <> "" Then
            query = query & "  AND ENT_ICIAnagraficheContribuenti.AnnoDichiarazione<=" & DB.fNum(filtroAnnoVerifica)
        End If

        DB.ExecQry(query, dt, ConnessionUtilizzare)
        Return dt

    End Function
    ''' <summary>
    ''' Selects the reliefs and joins them to the contributors so that the name and code filters can
    ''' apply; DISTINCT collapses the identical rows that the join repeats. YEAR(DataInizio) gives
    ''' AnnoInizioAgevolazione, which is used when no filter year is set.
    ''' </summary>
    Public Function RicercaAgevolazioniLocazione(ByVal filtroAnnoVerifica As String, ByVal letteraDa As String, ByVal letteraA As String, ByVal codFiscale As String, ByVal filtroCodFiscaleComodatarioSettato As Boolean) As DataTable
        Dim query As String
        Dim dt As DataTable = Nothing

        query = "  SELECT DISTINCT CodiceOggetto,CodiceAgevolazione,ENT_ICIAgevolazioni.CodiceContribuenteICI,DescrizioneAgevolazione," & DB.fDateR("DataInizio") & " AS InizioAgevolazione," & DB.fDateR("DataFine") & " AS FineAgevolazione ,CodiceFiscaleComodatario,YEAR(DataInizio) AnnoInizioAgevolazione "
        query = query & " FROM ENT_ICIAgevolazioni "
        query = query & "        INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIAgevolazioni.CodiceContribuenteICI=ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI "
        query = query & " WHERE ENT_ICIAgevolazioni.CodiceAgevolazione=1 "

        ' With the flag set, reliefs whose CodiceFiscaleComodatario is NULL or empty are excluded;
        ' without it, they are processed with only the contributor looked up.
        If filtroCodFiscaleComodatarioSettato Then
            'Controllo solo quelle dove il comodatario è segnato
            query = query & " AND ENT_ICIAgevolazioni.CodiceFiscaleComodatario IS NOT NULL AND ENT_ICIAgevolazioni.CodiceFiscaleComodatario<>'' "
        End If

        ' With a filter year, a relief is kept when it starts in or before that year and either
        ' ends in or after it or has no end. For 2021, a 2019–2020 relief is dropped, while a 2019
        ' relief with no end and a 2021–2023 relief are kept.
        If filtroAnnoVerifica.Trim <> "" Then
            query = query & " AND YEAR(DataInizio)<=" & DB.fNum(filtroAnnoVerifica)
            query = query & " AND (YEAR(DataFine)>=" & DB.fNum(filtroAnnoVerifica) & " OR DataFine IS NULL )"
        End If

        ' The leading letters, as many as the bound has, are compared with the whole bound. With
        ' "BB", the surname "CA" is kept because CA comes after BB. A company name counts only when
        ' it is not blank.
        If letteraDa.Trim <> "" Then
            query = query & " AND ( "
            query = query & "  UPPER(" & DB.Mid("Cognome", 1, letteraDa.Length) & ")>=" & DB.fStr(letteraDa.ToUpper())
            query = query & "     OR (UPPER(" & DB.Mid("RagioneSociale", 1, letteraDa.Length) & ")>=" & DB.fStr(letteraDa.ToUpper()) & " AND RagioneSociale IS NOT NULL AND LTRIM(RTRIM(RagioneSociale))<>'') "
            query = query & "     ) "
        End If

        If letteraA.Trim <> "" Then
            query = query & " AND ( "
            query = query & "  UPPER(" & DB.Mid("Cognome", 1, letteraA.Length) & ")<=" & DB.fStr(letteraA.ToUpper())
            query = query & "     OR (UPPER(" & DB.Mid("RagioneSociale", 1, letteraA.Length) & ")<=" & DB.fStr(letteraA.ToUpper()) & " AND RagioneSociale IS NOT NULL AND LTRIM(RTRIM(RagioneSociale))<>'') "
            query = query & "     ) "
        End If

        ' The code filter is a substring match on either CodiceFiscale or PartitaIVA, so a partial
        ' code selects every contributor whose code contains it.
        If codFiscale.Trim <> "" Then
            query = query & " AND (CodiceFiscale LIKE " & DB.fStr("%" & codFiscale & "%") & " OR PartitaIVA  LIKE " & DB.fStr("%" & codFiscale & "%") & ")"
        End If

        DB.ExecQry(query, dt, ConnessionUtilizzare)
        Return dt

    End Function
    ''' <summary>
    ''' Raised once per relief row before its processing. It carries no data, so handlers read
    ''' ProgressoCorrente and NumeroRecordElaborare.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
End Class
