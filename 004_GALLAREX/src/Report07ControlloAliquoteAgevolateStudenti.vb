' Produces a semicolon-separated report that checks each relief with CodiceAgevolazione 2 against
' owner declarations, the resident register, utility supplies and lease contracts.
' AvviaVerificaAgevolazioniStudentiUniversitari opens a connection and loads the reliefs through
' RicercaAgevolazioniStudentiUniversitari. For each relief it calls the Ottieni* query methods in
' turn and hands their tables to StampaVerifica, which writes the lines. Every query runs on the
' connection held in ConnessionUtilizzare, and StampaVerifica numbers its lines with the shared
' ProgressivoVerifica counter, so the main routine sets both before the helpers run. Progress is
' reported through the AvanzamentoElaborazione event, an error on one relief is counted and logged
' without stopping the run, and Annulla stops the run once the relief in progress is written.
Imports System.IO
Imports ObvodexUtils.IVA
Imports Sistema
Imports LicenseManager
Imports GALLAREX.ObvodexUtils
Imports ObvodexUtils.DateUtils
Imports ObvodexUtils.NumericUtils

Public Class Report07ControlloAliquoteAgevolateStudenti
    ''' <summary>
    ''' Connection that every query method passes to ExecQry. The main routine opens it and closes
    ''' it in its Finally block, so the query methods only work while it is set.
    ''' </summary>
    Dim mConnessioneUtilizzare As Data.Common.DbConnection

    ''' <summary>
    ''' Set by Annulla and read after each relief is written. Each run resets it to False at the
    ''' start.
    ''' </summary>
    Dim mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Number of reliefs whose processing threw during the current run. Each of them also gets a
    ''' line in the error log.
    ''' </summary>
    Dim mNumeroErrori As Integer
    ''' <summary>
    ''' One-based count of reliefs started so far, failed ones included. Compared with
    ''' mNumeroRecordElaborare it gives the progress, e.g. 3 of 40.
    ''' </summary>
    Dim mProgressoCorrente As Integer
    ''' <summary>
    ''' Total number of reliefs returned by the search. It is set once, before the loop starts.
    ''' </summary>
    Dim mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Number printed in the first column of every report line, so all lines of one relief share
    ''' it. It rises only once all queries for a relief have succeeded, just before that relief is
    ''' printed.
    ''' </summary>
    Dim mProgressivoVerifica As Integer

    ''' <summary>
    ''' Signature of the progress event. It carries no arguments, so listeners read
    ''' ProgressoCorrente and NumeroRecordElaborare from the instance.
    ''' </summary>
    Delegate Sub AvanzamentoElaborazioneDelegato()
    ''' <summary>
    ''' Each run overwrites this with a new connection, so a value set from outside before the run
    ''' is replaced.
    ''' </summary>
    Public Property ConnessionUtilizzare() As Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare

        End Get
        Set(ByVal Value As Data.Common.DbConnection)
            mConnessioneUtilizzare = Value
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
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property
    ''' <summary>
    ''' Only requests a stop. The loop checks the flag after writing the current relief, then closes
    ''' both files and leaves, and the Finally block still closes the connection.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub


    Public Property ProgressoCorrente() As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property
    Public Property NumeroRecordElaborare() As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property
    Public Property ProgressivoVerifica() As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property
    ''' <summary>
    ''' Runs the whole check. fileOutput receives the report, and errors go to a timestamped log in
    ''' the current directory. An empty filtroAnnoVerifica means no year filter, and each relief
    ''' then uses the year of its own start date for the register lookup; the other filters go
    ''' unchanged to the search.
    ''' </summary>
    Public Sub AvviaVerificaAgevolazioniStudentiUniversitari(filtroAnnoVerifica As String, filtroLetteraDa As String, filtroLetteraA As String, filtroCodFiscale As String, fileOutput As String, filtroCodFiscaleComodatarioSettato As Boolean)
        Dim lisCf As New List(Of String)

        Dim codiceFiscaleLocante As String
        Dim codiceFiscaleComodatario As String
        Dim tblTitolari As Data.DataTable

        ' Both writers are created before the Try, so a path that cannot be opened throws to the
        ' caller before any connection exists.
        Dim swOutput As New StreamWriter(fileOutput)

        ' The name is report7Err_ followed by the local time as fourteen digits (year, month, day,
        ' hours, minutes, seconds), so runs started in different seconds write separate logs.
        Dim fileLog As String = String.Format("report7Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim swLog As New StreamWriter(fileLog)

        Try
        ' Resetting the flag here means a call to Annulla made before the run starts has no
        ' effect.
        mElaborazioneAnnullata = False
        ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection()
        ' Prepared once before any query, because OttieniDatiAnagrafici maps each year through
        ' AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica.
        AnagrafeResidentiFilesAnnuali.InizializzaAnniAnagrafica()
        Dim tblAgevolazioni As Data.DataTable = RicercaAgevolazioniStudentiUniversitari(filtroAnnoVerifica, filtroLetteraDa, filtroLetteraA, filtroCodFiscale, filtroCodFiscaleComodatarioSettato)

        ProgressoCorrente = 0
        NumeroErrori = 0
        ' An empty search result skips the loop and leaves the report file empty.
        NumeroRecordElaborare = tblAgevolazioni.Rows.Count
        ProgressivoVerifica = 0

        Dim tblDettaglioOggetto As Data.DataTable 'riga con dettaglio comodatario 
        Dim tblDatiAnagrafici As Data.DataTable
        Dim tblDatiLocazioni As Data.DataTable
        Dim tblDatiUtenze As Data.DataTable
        For i As Integer = 0 To tblAgevolazioni.Rows.Count - 1
            ' Per-relief Try. Any exception from the queries or from printing is counted and
            ' logged, and the loop moves on to the next relief.
            Try
                ProgressoCorrente += 1
                ' Raised before the relief is processed, so the first notification already reports
                ' 1.
                RaiseEvent AvanzamentoElaborazione()

                ' Everything is cleared at the start of each relief, so no table or code from the
                ' previous relief can reach this relief's output.
                tblDettaglioOggetto = Nothing
                tblTitolari = Nothing
                tblDatiAnagrafici = Nothing
                tblDatiUtenze = Nothing
                tblDatiLocazioni = Nothing
                codiceFiscaleLocante = ""
                codiceFiscaleComodatario = ""
                lisCf = New List(Of String)

                ' Owners must be loaded first, because the lines below look up the relief's
                ' contributor among them.
                tblTitolari = OttieniProprietariOggetto(tblAgevolazioni.Rows(i)("CodiceOggetto").ToString(), tblAgevolazioni.Rows(i)("CodiceContribuenteICI").ToString(), filtroAnnoVerifica)
                tblDettaglioOggetto = OttieniDettagliContribuente(tblAgevolazioni.Rows(i)("CodiceOggetto").ToString(), tblAgevolazioni.Rows(i)("CodiceContribuenteICI").ToString(), filtroAnnoVerifica)

                ' Throws when the relief's contributor has no owner row for this object. The catch
                ' below then counts and logs the relief, and nothing is printed for it.
                codiceFiscaleLocante = OttieniCFPIVAComodatario(tblTitolari, tblAgevolazioni.Rows(i)("CodiceContribuenteICI").ToString())
                codiceFiscaleComodatario = tblAgevolazioni.Rows(i)("CodiceFiscaleComodatario").ToString().Trim()
                ' An empty code is not added, so the utility and lease filters get no value and
                ' return empty tables.
                If codiceFiscaleLocante.Trim() <> "" Then lisCf.Add(codiceFiscaleLocante)
                ' With no year filter and a relief that starts in 2019, the register year
                ' requested is "2019". With the filter set to "2021", it is "2021" for every
                ' relief.
                tblDatiAnagrafici = OttieniDatiAnagrafici(codiceFiscaleLocante, codiceFiscaleComodatario, IIf(filtroAnnoVerifica <> "", filtroAnnoVerifica, tblAgevolazioni.Rows(i)("AnnoInizioAgevolazione").ToString))
                ' Only the code found among the owners goes into the list, so utilities and leases
                ' are searched for that person alone and not for the comodatario code stored on
                ' the relief.
                tblDatiUtenze = OttieniDatiUtenze(lisCf)
                tblDatiLocazioni = OttieniDatiLocazioni(lisCf)
                ProgressivoVerifica += 1
                StampaVerifica(swOutput, tblAgevolazioni.Rows(i), codiceFiscaleLocante, codiceFiscaleComodatario, tblDettaglioOggetto, tblTitolari, tblDatiAnagrafici, tblDatiUtenze, tblDatiLocazioni, filtroAnnoVerifica)

                ' Checked after the relief is written, so cancelling lets the current relief
                ' finish. Exit Sub still runs the Finally block below, which closes the
                ' connection.
                If ElaborazioneAnnullata Then
                    swLog.Close()
                    swOutput.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                NumeroErrori += 1
                ' i is the zero-based row index, one less than ProgressoCorrente for the same
                ' relief.
                swLog.WriteLine("Errore durante l'elaborazione dell'immobile/dichiarazione " & i.ToString() & " CodiceOggetto " & tblAgevolazioni.Rows(i)("CodiceOggetto").ToString() & ", Err:" & ex.Message)
            End Try
        Next

        Finally
        ' Runs on a normal end, on cancellation, and on an error raised outside the per-relief
        ' catch.
        swLog.Close()
        swOutput.Close()
        If ConnessionUtilizzare IsNot Nothing Then ConnessionUtilizzare.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes every line for one relief. Each line starts with ProgressivoVerifica, then T for a
    ''' header line or D for a data line, then a group code: GA summary, GD object details, GS
    ''' owners, A register, U utilities, L leases. GA lines are always written; the other groups,
    ''' headers included, appear only when their table has rows. Every line ends with a separator.
    ''' </summary>
    Public Sub StampaVerifica(sw As System.IO.StreamWriter, rigaAgevolazione As Data.DataRow, cfLocante As String, cfLocatario As String, tblDettaglioOggetto As Data.DataTable, tblTitolariContitolari As Data.DataTable, tblAnagrafica As Data.DataTable, tblUtenze As Data.DataTable, tblLocazioni As Data.DataTable, filtroAnnoVerifica As String)
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) + ";" +
                     Fn.FormattaValoreCsv("T") + ";" +
                     Fn.FormattaValoreCsv("GA") + ";" +
                     Fn.FormattaValoreCsv("Cod.Ogg.") + ";" +
                     Fn.FormattaValoreCsv("Cod.Contr.") + ";" +
                     Fn.FormattaValoreCsv("Cod.Agev.") + ";" +
                     Fn.FormattaValoreCsv("Desc.Agevolazione") + ";" +
                     Fn.FormattaValoreCsv("Inizio") + ";" +
                     Fn.FormattaValoreCsv("Fine") + ";" +
                     Fn.FormattaValoreCsv("Cod.Fisc.Locatario") + ";" +
                     Fn.FormattaValoreCsv("Locante.Ut.") + ";" +
                     Fn.FormattaValoreCsv("Locante.Locaz.") + ";" +
                     Fn.FormattaValoreCsv("Locant.Resid.Diversa") + ";" +
                     Fn.FormattaValoreCsv("Locante.Anag.") + ";" +
                     Fn.FormattaValoreCsv("Locante.Canc.") + ";")

        ' If no register row matches, residente stays N while cancellato and residenza diversa
        ' stay empty, so an empty cell means the value was not determined.
        Dim locanteResidente As String = "N"
        Dim locanteCancellato As String = ""
        Dim locanteHaUtenza As String = "N"
        Dim locanteHaLocazione As String = "N"
        Dim locanteResidenzaDiversa As String = ""

        ' Quotes are doubled so that a code containing an apostrophe still parses as a filter
        ' literal. The filter stays on DefaultView afterwards, but the L and U loops below read
        ' Rows, which the view does not filter, so they still print every row.
        tblLocazioni.DefaultView.RowFilter = "CodiceFiscale='" & Replace(cfLocante, "'", "''") & "'"
        ' S when at least one lease row has the locante as subject, otherwise N.
        locanteHaLocazione = IIf(tblLocazioni.DefaultView.ToTable().Rows.Count > 0, "S", "N")

        tblUtenze.DefaultView.RowFilter = "CodiceFiscaleTitolare='" & Replace(cfLocante, "'", "''") & "'"
        locanteHaUtenza = IIf(tblUtenze.DefaultView.ToTable().Rows.Count > 0, "S", "N")

        Dim abitazionePrincipaleViaLocatario As String = ""
        Dim viaResidenzaAnagraficaLocante As String = ""
        ' Only the first object row supplies the street that is compared with the register
        ' address.
        If tblDettaglioOggetto.Rows.Count > 0 Then
            abitazionePrincipaleViaLocatario = tblDettaglioOggetto.Rows(0)("DenominazioneVia").ToString().Trim().ToUpper()
        End If

        ' If several register rows carry the locante's code, the last one sets the flags and the
        ' address.
        For Each rigaAnagrafica As Data.DataRow In tblAnagrafica.Rows
            If rigaAnagrafica("ANA_COD_FIS").ToString.Trim().ToUpper() = cfLocante.Trim().ToUpper() Then
                locanteResidente = "S"
                'verifico la cancellazione
                If filtroAnnoVerifica = "" And rigaAnagrafica("DataCancellazione").ToString.Trim() <> "" Or (Fn.isLong(filtroAnnoVerifica, False) And Fn.IsDate(rigaAnagrafica("DataCancellazione").ToString(), Fn.FormatoData.Completo) AndAlso Fn.cnDate(rigaAnagrafica("DataCancellazione").ToString()).Year < Fn.cnInt(filtroAnnoVerifica)) Then
                    locanteCancellato = "S"
                Else
                    locanteCancellato = "N"

                End If
                viaResidenzaAnagraficaLocante = rigaAnagrafica("ANA_INDIRIZZO").ToString.Trim().ToUpper()
                ' Compared only when the object has a street. Both sides are trimmed and
                ' upper-cased and must match exactly, e.g. VIA ROMA against VIA ROMA gives N.
                If abitazionePrincipaleViaLocatario <> "" Then
                    If abitazionePrincipaleViaLocatario <> viaResidenzaAnagraficaLocante Then
                        locanteResidenzaDiversa = "S"

                    Else
                        locanteResidenzaDiversa = "N"

                    End If
                End If
            End If
        Next

        ' Data line of the summary group, in the same column order as the header above.
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) + ";" +
                     Fn.FormattaValoreCsv("D") + ";" +
               Fn.FormattaValoreCsv("GA") + ";" +
        Fn.FormattaValoreCsv(rigaAgevolazione("CodiceOggetto").ToString()) + ";" +
        Fn.FormattaValoreCsv(rigaAgevolazione("CodiceContribuenteICI").ToString()) + ";" +
        Fn.FormattaValoreCsv(rigaAgevolazione("CodiceAgevolazione").ToString()) + ";" +
        Fn.FormattaValoreCsv(rigaAgevolazione("DescrizioneAgevolazione").ToString()) + ";" +
        Fn.FormattaValoreCsv(rigaAgevolazione("InizioAgevolazione").ToString()) + ";" +
        Fn.FormattaValoreCsv(rigaAgevolazione("FineAgevolazione").ToString()) + ";" +
        Fn.FormattaValoreCsv(rigaAgevolazione("CodiceFiscaleComodatario").ToString()) + ";" +
        Fn.FormattaValoreCsv(locanteHaUtenza) + ";" +
        Fn.FormattaValoreCsv(locanteHaLocazione) + ";" +
        Fn.FormattaValoreCsv(locanteResidenzaDiversa) + ";" +
        Fn.FormattaValoreCsv(locanteResidente) + ";" +
        Fn.FormattaValoreCsv(locanteCancellato) + ";")


        ' Object detail rows. Each line repeats the locante's register street found above, which
        ' is empty when the locante is not in the register.
        If tblDettaglioOggetto.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) + ";" +
                         Fn.FormattaValoreCsv("T") + ";" +
                         Fn.FormattaValoreCsv("GD") + ";" +
            Fn.FormattaValoreCsv("Anno Dich.") + ";" + Fn.FormattaValoreCsv("Num.Dich.") + ";" +
            Fn.FormattaValoreCsv("Indirizzo") + ";" + Fn.FormattaValoreCsv("Indirizzo Loc.nte") + ";" + Fn.FormattaValoreCsv("Cod.Ogg.") + ";" +
            Fn.FormattaValoreCsv("Sezione") + ";" + Fn.FormattaValoreCsv("Foglio") + ";" +
            Fn.FormattaValoreCsv("Numero") + ";" + Fn.FormattaValoreCsv("Sub.") + ";" +
            Fn.FormattaValoreCsv("Cat.Catas.") + ";" +
            Fn.FormattaValoreCsv("Tipo ogg.") + ";" +
            Fn.FormattaValoreCsv("Abit.Princip.") + ";")

            For Each rigaOggetto As Data.DataRow In tblDettaglioOggetto.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) + ";" +
                             Fn.FormattaValoreCsv("D") + ";" +
                             Fn.FormattaValoreCsv("GD") + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("AnnoDichiarazione").ToString()) + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("NumeroDichiarazione").ToString()) + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("DenominazioneVia").ToString()) + ";" +
            Fn.FormattaValoreCsv(viaResidenzaAnagraficaLocante) + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("CodiceOggetto").ToString()) + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("SezioneCatastale").ToString()) + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("FoglioCatastale").ToString()) + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("Mappale").ToString()) + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("Subalterno").ToString()) + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("CodiceCategoriaCatastale").ToString()) + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("TipoOggetto").ToString()) + ";" +
            Fn.FormattaValoreCsv(rigaOggetto("AbitazionePrincipale").ToString()) + ";")
            Next
        End If

        ' Owner rows as loaded by OttieniProprietariOggetto, each tagged with its role relative to
        ' this relief.
        If tblTitolariContitolari.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) + ";" +
                         Fn.FormattaValoreCsv("T") + ";" +
                         Fn.FormattaValoreCsv("GS") + ";" +
            Fn.FormattaValoreCsv("Anno Dich.") + ";" +
            Fn.FormattaValoreCsv("N.Dich.") + ";" +
            Fn.FormattaValoreCsv("Cod.Contr.") + ";" +
            Fn.FormattaValoreCsv("C.F./P.Iva") + ";" +
            Fn.FormattaValoreCsv("Denominazione") + ";" +
            Fn.FormattaValoreCsv("Indirizzo") + ";" +
            Fn.FormattaValoreCsv("Tipo Sogg.") + ";" +
            Fn.FormattaValoreCsv("Ruolo") + ";")
            For Each rigaTitolare As Data.DataRow In tblTitolariContitolari.Rows
                'titolare o contitolare
                Dim cfpivaTitolare As String = IIf(rigaTitolare("PartitaIVA").ToString.Trim() <> "", rigaTitolare("PartitaIVA").ToString(), rigaTitolare("CodiceFiscale").ToString())
                Dim ruolo As String = ""
                ' Locante is tested first, so a row matching both codes is marked Locante. A row
                ' matching neither gets an empty role.
                If cfpivaTitolare.Trim().ToUpper() = cfLocante.Trim().ToUpper() OrElse rigaTitolare("CodiceFiscale").ToString.Trim().ToUpper() = cfLocante.Trim().ToUpper() Then
                    ruolo = "Locante"
                ElseIf cfpivaTitolare.Trim().ToUpper() = cfLocatario.Trim().ToUpper() Then
                    ruolo = "Locatario"
                End If
                ' The name column uses RagioneSociale when present, otherwise surname and name
                ' joined by a space. The address is street and civic number joined the same way.
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) + ";" +
                             Fn.FormattaValoreCsv("D") + ";" +
                             Fn.FormattaValoreCsv("GS") + ";" +
                Fn.FormattaValoreCsv(rigaTitolare("AnnoDichiarazione").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaTitolare("NumeroDichiarazione").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaTitolare("CodiceContribuenteICI").ToString()) + ";" +
                Fn.FormattaValoreCsv(cfpivaTitolare) + ";" +
                Fn.FormattaValoreCsv(IIf(rigaTitolare("RagioneSociale").ToString().Trim() <> "", rigaTitolare("RagioneSociale").ToString().Trim(), rigaTitolare("Cognome").ToString().Trim() + " " + rigaTitolare("Nome").ToString().Trim())) + ";" +
                Fn.FormattaValoreCsv(rigaTitolare("DescrizioneViaResidenza").ToString().Trim() + " " + rigaTitolare("NumeroCivicoResidenza").ToString().Trim()) + ";" +
                Fn.FormattaValoreCsv(rigaTitolare("TitolareContitolare").ToString()) + ";" +
                Fn.FormattaValoreCsv(ruolo) + ";")

            Next
        End If

        ' Register rows of the locante and of the comodatario's family, from
        ' OttieniDatiAnagrafici.
        If tblAnagrafica.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) + ";" +
                         Fn.FormattaValoreCsv("T") + ";" +
                         Fn.FormattaValoreCsv("A") + ";" +
            Fn.FormattaValoreCsv("Cod.Fisc") + ";" +
        Fn.FormattaValoreCsv("Num.Fam.") + ";" +
            Fn.FormattaValoreCsv("Denominazione") + ";" +
        Fn.FormattaValoreCsv("Tipo.Soggetto") + ";" +
            Fn.FormattaValoreCsv("Indirizzo") + ";" +
            Fn.FormattaValoreCsv("Data Iscr.") + ";" +
            Fn.FormattaValoreCsv("Data Canc.") + ";" +
       Fn.FormattaValoreCsv("Ruolo") + ";")

            For Each rigaAnagrafica As Data.DataRow In tblAnagrafica.Rows
                Dim ruolo As String = ""
                ' Roles follow the owners' order: Locante first, then Locatario, otherwise empty.
                ' For example, the family member with ANA_COD_POSIZIONE 1 who is neither party
                ' gets an empty role.
                If rigaAnagrafica("ANA_COD_FIS").ToString.Trim().ToUpper() = cfLocante.Trim().ToUpper() Then
                    ruolo = "Locante"
                ElseIf rigaAnagrafica("ANA_COD_FIS").ToString.Trim().ToUpper() = cfLocatario.Trim().ToUpper() Then
                    ruolo = "Locatario"
                End If
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) + ";" +
                             Fn.FormattaValoreCsv("D") + ";" +
                             Fn.FormattaValoreCsv("A") + ";" +
                Fn.FormattaValoreCsv(rigaAnagrafica("ANA_COD_FIS").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaAnagrafica("ANA_NUM_FAM").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaAnagrafica("ANA_COGNOME").ToString() + " " + rigaAnagrafica("ANA_NOME").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaAnagrafica("TipoSoggetto").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaAnagrafica("ANA_INDIRIZZO").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaAnagrafica("DataIscrizione").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaAnagrafica("DataCancellazione").ToString()) + ";" +
            Fn.FormattaValoreCsv(ruolo) + ";")
            Next

        End If

        ' The T column holds E or G from OttieniDatiUtenze and is printed under the utility type
        ' header.
        If Not tblUtenze Is Nothing AndAlso tblUtenze.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString()) + ";" +
             Fn.FormattaValoreCsv("T") + ";" +
              Fn.FormattaValoreCsv("U") + ";" +
            Fn.FormattaValoreCsv("Cod.Fisc.") + ";" +
            Fn.FormattaValoreCsv("Denominazione") + ";" +
            Fn.FormattaValoreCsv("Tipo utenza.") + ";" +
            Fn.FormattaValoreCsv("Anno") + ";" +
            Fn.FormattaValoreCsv("Indirizzo Sede") + ";" +
            Fn.FormattaValoreCsv("Numero Mesi Fatt.") + ";" +
            Fn.FormattaValoreCsv("Spesa ") + ";")
            For Each rigaUtenza As Data.DataRow In tblUtenze.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString()) + ";" +
             Fn.FormattaValoreCsv("D") + ";" +
              Fn.FormattaValoreCsv("U") + ";" +
                Fn.FormattaValoreCsv(rigaUtenza("CodiceFiscaleTitolare").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaUtenza("Denominazione").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaUtenza("T").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaUtenza("AnnoRiferimento").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaUtenza("IndirizzoSede").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaUtenza("NumeroMesiFatturazione").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaUtenza("SpesaConsumo").ToString()) + ";")
            Next
        End If
        If tblLocazioni.Rows.Count > 0 Then
            ' This header is written as literal text, not through FormattaValoreCsv, so a column
            ' change must be made here and in the data line below alike.
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString()) + ";T;L;Cod.Fisc.;Tipo sogg.;Data Iniz.;Data Fine;Numero;Indirizzo;Tipo canone;Importo;")
            For Each rigaLocazione As Data.DataRow In tblLocazioni.Rows
                ' ImpCanone arrives already divided by 100 by the lease query.
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString()) + ";D;L;" +
                Fn.FormattaValoreCsv(rigaLocazione("CodiceFiscale").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaLocazione("DescrizioneTipoSoggetto").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaLocazione("DataInizio").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaLocazione("DataFine").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaLocazione("Numero").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaLocazione("Indirizzo").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaLocazione("Descrizione").ToString()) + ";" +
                Fn.FormattaValoreCsv(rigaLocazione("ImpCanone").ToString()) + ";")
            Next

        End If
    End Sub

    ''' <summary>
    ''' Returns the electric and gas supplies held by any code in lisCF as one table. Real table
    ''' names come from Sincronizzazione.MappaTabella. A list with no non-blank code gives WHERE 1=0
    ''' on both halves, and the result is an empty table.
    ''' </summary>
    Public Function OttieniDatiUtenze(lisCF As List(Of String)) As Data.DataTable
        Dim tblDati As New Data.DataTable
        Dim Qry As String

        Dim TabellaUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim TabellaUtenzeElettricheTipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim TabellaUtenzeGas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim TabellaUtenzeGasTipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)
        ' T is E in this half and G in the gas half. StampaVerifica prints it as the supply type.
        Qry = "  SELECT " + TabellaUtenzeElettriche + ".IDUtenzaElettrica AS IDUtenza,'E' AS T," + TabellaUtenzeElettriche + ".AnnoRiferimento, " + TabellaUtenzeElettriche + ".CodiceFiscaleTitolare," + TabellaUtenzeElettriche + ".Denominazione,  " + TabellaUtenzeElettriche + ".IndirizzoSede, " + TabellaUtenzeElettriche + ".NumeroMesiFatturazione, " + TabellaUtenzeElettriche + ".SpesaConsumo," + TabellaUtenzeElettriche + ".KWhFatturati,  " + TabellaUtenzeElettricheTipi + ".Descrizione, " + TabellaUtenzeElettriche + ".CodiceFiscaleErogante," + TabellaUtenzeElettriche + ".CodiceMerceologico, " + Dichiarazioni.DB.fDateR($"{TabellaUtenzeElettriche}.DataNascita") & " AS DataNascita, " + TabellaUtenzeElettriche + ".ComuneNascita, " + TabellaUtenzeElettriche + ".ProvinciaNascita  "
        Qry += " FROM " + TabellaUtenzeElettriche + " LEFT JOIN " + TabellaUtenzeElettricheTipi + " ON " + TabellaUtenzeElettriche + ".TipoUtenza = " + TabellaUtenzeElettricheTipi + ".IDTipo  "
        Qry += " WHERE " & PreparaFiltroCF(lisCF, TabellaUtenzeElettriche & ".CodiceFiscaleTitolare")
        ' UNION matches columns by position and keeps the first half's names, so the gas half
        ' supplies 0 for KWhFatturati and its CodiceIdentificativo appears as CodiceMerceologico.
        ' UNION also drops identical rows. Both halves must keep the same column count and order.
        Qry += " UNION "
        Qry += " SELECT " + TabellaUtenzeGas + ".IDUtenzaGas AS IDUtenza,'G' AS T," + TabellaUtenzeGas + ".AnnoRiferimento, " + TabellaUtenzeGas + ".CodiceFiscaleTitolare," + TabellaUtenzeGas + ".Denominazione, " + TabellaUtenzeGas + ".IndirizzoSede, " + TabellaUtenzeGas + ".NumeroMesiFatturazione, " + TabellaUtenzeGas + ".SpesaConsumo,0 AS KWhFatturati , " + TabellaUtenzeGasTipi + ".Descrizione, " + TabellaUtenzeGas + ".CodiceFiscaleErogante, " + TabellaUtenzeGas + ".CodiceIdentificativo," + Dichiarazioni.DB.fDateR($"{TabellaUtenzeGas}.DataNascita") & " AS DataNascita, " + TabellaUtenzeGas + ".ComuneNascita, " + TabellaUtenzeGas + ".ProvinciaNascita  "
        Qry += " FROM " + TabellaUtenzeGas + " LEFT JOIN " + TabellaUtenzeGasTipi + " ON " + TabellaUtenzeGas + ".TipoUtenza = " + TabellaUtenzeGasTipi + ".IDTipo  "
        Qry += " WHERE " & PreparaFiltroCF(lisCF, TabellaUtenzeGas & ".CodiceFiscaleTitolare")

        Dichiarazioni.DB.ExecQry(Qry, tblDati, ConnessionUtilizzare, Nothing)

        Return tblDati
    End Function

    ''' <summary>
    ''' Builds a bracketed OR list of equality tests on campo. Blank or Nothing entries are skipped,
    ''' since VB compares Nothing equal to an empty string. Example: codes A and B give (campo=A OR
    ''' campo=B ) with each value formatted by fStr. An empty list gives (1=0 ), which matches no
    ''' row but keeps the WHERE valid.
    ''' </summary>
    Public Function PreparaFiltroCF(lstCF As List(Of String), campo As String) As String
        Dim qry As String
        Dim hasValues As Boolean
        qry = "("
        hasValues = False
        For i As Integer = 0 To lstCF.Count - 1
            If lstCF(i) <> "" Then
                qry += campo + "=" + Dichiarazioni.DB.fStr(lstCF(i)) + " OR "
                hasValues = True
            End If
        Next

        If Not hasValues Then
            qry += "1=0 "
        Else
            ' Removes the trailing "OR " (three characters) and leaves the space that came before
            ' it.
            qry = qry.Substring(0, qry.Length - 3)
        End If
        qry += ")"
        Return qry
    End Function
    ''' <summary>
    ''' Returns lease contracts in which any code in lisCF is a subject, one row per contract and
    ''' subject, with type, municipality, rent and a variation marker. Only rows from the newest
    ''' loaded file for each contract and subject are kept.
    ''' </summary>
    Public Function OttieniDatiLocazioni(lisCF As List(Of String)) As Data.DataTable
        Dim tblDati As New Data.DataTable
        Dim Qry As String

        Dim TabellaContrattiTestatePRE As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim TabellaTipiSoggetti As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim TabellaSoggettiPRE As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim TabellaComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
        Dim tabTipiCanoni As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
        Dim tabOggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)

        Dim tabVar As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
        Dim tabVarSogg As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
        Dim tabImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)
        'anno,numero contratto,codice fiscale,tipo soggetto (proprietario, ecc.),codice oggetto, indirizzo,
        'comune,
        'PROVINCIA
        Qry = " SELECT DISTINCT " + TabellaContrattiTestatePRE + ".IDDati," + TabellaContrattiTestatePRE + ".Anno, " + TabellaSoggettiPRE + ".CodiceFiscale, " + TabellaTipiSoggetti + ".DescrizioneTipoSoggetto, " + tabOggetti + ".DescrizioneOggetto, " + TabellaContrattiTestatePRE + ".Numero, " + TabellaComuni + ".comune, " + TabellaComuni + ".provincia, " + TabellaContrattiTestatePRE + ".Indirizzo, " + Dichiarazioni.DB.fImpR(Dichiarazioni.DB.fCnDbl("ImportoCanone") & "/100.00") & " AS ImpCanone, " & tabTipiCanoni & ".Descrizione, " & Dichiarazioni.DB.fDateR($"{TabellaContrattiTestatePRE}.DataInizio") & " AS DataInizio," & Dichiarazioni.DB.fDateR($"{TabellaContrattiTestatePRE}.DataFine") & " AS DataFine, "
        ' Empty when the contract has no match in the contract-variation table and the subject has
        ' none in the subject-variation table; otherwise 'Con variazione'.
        Qry += Dichiarazioni.DB.IIf(tabVar & ".IDDati IS NULL AND " & tabVarSogg & ".IDSoggetto IS NULL", " ''", " 'Con variazione'") & " AS Variazione "
        ' Each join except the last closes one of the seven opening parentheses. A join added here
        ' needs one more opening parenthesis to keep the count matched.
        Qry += " FROM (((((((" + TabellaContrattiTestatePRE
        Qry += "               LEFT JOIN " + TabellaSoggettiPRE + " ON " + TabellaSoggettiPRE + ".fIDDati = " + TabellaContrattiTestatePRE + ".IDDati)  "
        Qry += "               LEFT JOIN " + TabellaComuni + " ON " + TabellaComuni + ".codice_catastale = " + TabellaContrattiTestatePRE + ".Comune) "
        Qry += "               LEFT JOIN " & TabellaTipiSoggetti & " ON " & TabellaTipiSoggetti & ".CodiceSoggetto = " & TabellaSoggettiPRE & ".TipoSoggetto) "
        Qry += "               LEFT JOIN " & tabTipiCanoni & " ON " & tabTipiCanoni & ".CodiceCanone = " & TabellaContrattiTestatePRE & ".TipoCanone) "
        Qry += "               LEFT JOIN " & tabOggetti & "    ON " & TabellaContrattiTestatePRE & ".CodiceOggetto = " & tabOggetti & ".CodiceOggetto) "
        Qry += "               LEFT JOIN " & tabVar & " ON ((" & TabellaContrattiTestatePRE & ".Anno = " & tabVar & ".Anno) "
        Qry += "                                                                             AND  (" & TabellaContrattiTestatePRE & ".Serie = " & tabVar & ".Serie) "
        Qry += "                                                                             AND  (" & TabellaContrattiTestatePRE & ".Numero = " & tabVar & ".Numero))) "
        Qry += "               LEFT JOIN " & tabVarSogg & " ON ((" & TabellaSoggettiPRE & ".CodiceFiscale = " & tabVarSogg & ".CodiceFiscale) "
        Qry += "                                                                                 AND  (" & TabellaSoggettiPRE & ".TipoSoggetto = " & tabVarSogg & ".TipoSoggetto) "
        Qry += "                                                                                 AND  (" & TabellaSoggettiPRE & ".ProgressivoSoggetto = " & tabVarSogg & ".ProgressivoSoggetto) "
        Qry += "                                                                                 AND  (" & TabellaSoggettiPRE & ".Numero = " & tabVarSogg & ".Numero) "
        Qry += "                                                                                 AND  (" & TabellaSoggettiPRE & ".Serie = " & tabVarSogg & ".Serie) "
        Qry += "                                                                                 AND  (" & TabellaSoggettiPRE & ".Anno = " & tabVarSogg & ".Anno)))"
        ' Joined for its DataFile, which the subquery below compares.
        Qry += "               LEFT JOIN " & tabImport & " ON " & TabellaContrattiTestatePRE & ".fidImport=" & tabImport & ".IDImport "

        'filtro per ultimo file caricato 
        Qry += " WHERE " & PreparaFiltroCF(lisCF, TabellaSoggettiPRE & ".CodiceFiscale")
        ' Counts loads of the same contract year, number, municipality and subject code with a
        ' later DataFile, and keeps the row only when there are none. If a contract came in two
        ' files, the older file's row counts 1 and is dropped. A row without an import record
        ' compares against NULL, counts 0 and is kept.
        Qry += "  AND  ( SELECT COUNT(*) " +
               "  FROM ((" & TabellaContrattiTestatePRE & " da " +
               "              INNER JOIN " & TabellaSoggettiPRE & " so ON da.iddati=so.fiddati ) " +
               "              INNER JOIN " & tabImport & " li ON da.fIDImport=li.IDImport) " +
               "WHERE       da.anno=" & TabellaContrattiTestatePRE & ".Anno   AND da.Numero= " & TabellaContrattiTestatePRE & ".Numero   AND so.CodiceFiscale=" & TabellaSoggettiPRE & ".CodiceFiscale AND da.Comune=" & TabellaContrattiTestatePRE & ".Comune AND li.DataFile>" & tabImport & ".DataFile ) IN (0)"
        Dichiarazioni.DB.ExecQry(Qry, tblDati, ConnessionUtilizzare, Nothing)

        Return tblDati
    End Function
    ''' <summary>
    ''' Returns register rows for the locante and, when a comodatario code is given, for the
    ''' comodatario and the ANA_COD_POSIZIONE 1 member of the comodatario's family. All rows come
    ''' from the register year that AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica gives for
    ''' annoAnagrafica. StampaVerifica reads DataIscrizione and DataCancellazione.
    ''' </summary>
    Public Function OttieniDatiAnagrafici(cfpivaLocante As String, cfPivaLocatario As String, annoAnagrafica As String) As Data.DataTable
        Dim result As Data.DataTable = Nothing
        Dim qry As String
        qry = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," + Dichiarazioni.DB.fDateR($"ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," + Dichiarazioni.DB.fDateR($"ANA_DATA_CANC") & " FANA_DATA_CANC," + Dichiarazioni.DB.fDateR($"ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,ANA_INDIRIZZO," + Dichiarazioni.DB.fDateR($"ANA_DATA_ISCR") & " DataIscrizione," + Dichiarazioni.DB.fDateR($"ANA_DATA_CANC") & " DataCancellazione "
        qry += " FROM ENT_AnagrafeResidenti "
        qry += "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        qry += " WHERE ANA_COD_FIS=" & Dichiarazioni.DB.fStr(cfpivaLocante)
        qry += "    AND ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica(annoAnagrafica))
        ' UNION also removes duplicates, so a person found by both halves appears once.
        If cfPivaLocatario <> "" Then
            qry += " UNION "
            qry += "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & Dichiarazioni.DB.fDateR($"ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & Dichiarazioni.DB.fDateR($"ANA_DATA_CANC") & " FANA_DATA_CANC," & Dichiarazioni.DB.fDateR($"ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,ANA_INDIRIZZO," & Dichiarazioni.DB.fDateR($"ANA_DATA_ISCR") & " DataIscrizione," & Dichiarazioni.DB.fDateR($"ANA_DATA_CANC") & " DataCancellazione "
            qry += " FROM ENT_AnagrafeResidenti "
            qry += "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
            qry += " WHERE ANA_NUM_FAM="
            ' The family number is taken by TOP 1 with no year condition and no ordering. Only the
            ' outer query applies the register year.
            qry += " (SELECT TOP 1 ANA_NUM_FAM "
            qry += "  FROM ENT_AnagrafeResidenti"
            qry += "  WHERE ANA_COD_FIS=" & Dichiarazioni.DB.fStr(cfPivaLocatario) & ")"
            qry += "   AND (ANA_COD_FIS=" & Dichiarazioni.DB.fStr(cfPivaLocatario) & " OR ANA_COD_POSIZIONE=1)"
            qry += "   AND ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica(annoAnagrafica))
        End If
        Dichiarazioni.DB.ExecQry(qry, result, ConnessionUtilizzare, Nothing)
        Return result
    End Function

    ''' <summary>
    ''' Scans the owner rows for the given contributor code and returns the first match's fiscal
    ''' code, or its VAT number when the fiscal code is empty. The codes are compared exactly in
    ''' their string form. No match throws, and the per-relief catch turns that into a logged error.
    ''' </summary>
    Public Function OttieniCFPIVAComodatario(tblTitolariContitolaria As Data.DataTable, codContribuente As String) As Object
        For Each rigaTitolare As Data.DataRow In tblTitolariContitolaria.Rows
            If rigaTitolare("CodiceContribuenteICI").ToString() = codContribuente Then
                If rigaTitolare("CodiceFiscale").ToString() <> "" Then
                    Return rigaTitolare("CodiceFiscale").ToString()
                Else
                    Return rigaTitolare("PartitaIVA").ToString()
                End If
            End If

        Next
        Throw New Exception("Comodatario non trovato tra i titolari")

    End Function
    ''' <summary>
    ''' Object rows for this object in every declaration of this contributor, up to the filter year
    ''' when one is given. StampaVerifica reads the first row's street and prints all rows in the GD
    ''' group. Both codes go through fNum, so they are used as numbers.
    ''' </summary>
    Public Function OttieniDettagliContribuente(CodiceOggetto As String, codiceContribuente As String, filtroAnnoVerifica As String) As Object
        Dim result As Data.DataTable = Nothing
        Dim Qry As String

        Qry = "  SELECT ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,TipoImmobile,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
        Qry += " FROM ENT_ICIOggetti "
        Qry += "    INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND ENT_ICIOggetti.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione "
        Qry += " WHERE ENT_ICIOggetti.CodiceOggetto= " & Dichiarazioni.DB.fNum(CodiceOggetto)
        Qry += "   AND ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI= " & Dichiarazioni.DB.fNum(codiceContribuente)
        If filtroAnnoVerifica.Trim() <> "" Then
            Qry += "  AND ENT_ICIOggetti.AnnoDichiarazione<=" & Dichiarazioni.DB.fNum(filtroAnnoVerifica)
        End If
        Dichiarazioni.DB.ExecQry(Qry, result, ConnessionUtilizzare, Nothing)
        Return result
    End Function
    ''' <summary>
    ''' Owner rows for this contributor across the declarations that contain this object. Although
    ''' the join is RIGHT, the WHERE tests ENT_ICIOggetti.CodiceOggetto, so only contributor rows
    ''' with a matching object row remain. DISTINCT collapses repeats from a declaration that lists
    ''' the object more than once.
    ''' </summary>
    Public Function OttieniProprietariOggetto(CodiceOggetto As String, CodiceContribuente As String, filtroAnnoVerifica As String) As Data.DataTable
        Dim result As Data.DataTable = Nothing
        Dim Qry As String

        'recupero gli intestatari per cod_contribuente , per 
        Qry = "  SELECT DISTINCT ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceContribuenteICI,Cognome,Nome,RagioneSociale,CodiceFiscale,PartitaIVA,DescrizioneViaResidenza,NumeroCivicoResidenza,CAPResidenza,TitolareContitolare "
        Qry += " FROM ENT_ICIOggetti "
        Qry += "    RIGHT JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND ENT_ICIOggetti.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione "
        Qry += " WHERE ENT_ICIOggetti.CodiceOggetto= " & Dichiarazioni.DB.fNum(CodiceOggetto)
        Qry += "   AND ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI=" & Dichiarazioni.DB.fNum(CodiceContribuente)
        If filtroAnnoVerifica.Trim() <> "" Then
            ' The year limit applies to the contributor's declaration year.
            Qry += "  AND ENT_ICIAnagraficheContribuenti.AnnoDichiarazione<=" & Dichiarazioni.DB.fNum(filtroAnnoVerifica)
        End If
        Dichiarazioni.DB.ExecQry(Qry, result, ConnessionUtilizzare, Nothing)
        Return result
    End Function

    ''' <summary>
    ''' Returns the reliefs to check, only those with CodiceAgevolazione 2, narrowed by the optional
    ''' filters. The join to contributor records is there for the name and code filters. DISTINCT
    ''' over relief columns collapses the copies the join creates when a contributor has several
    ''' declarations.
    ''' </summary>
    Public Function RicercaAgevolazioniStudentiUniversitari(filtroAnnoVerifica As String, letteraDa As String, letteraA As String, codFiscale As String, filtroCodFiscaleComodatarioSettato As Boolean) As Data.DataTable
        Dim result As Data.DataTable = Nothing
        Dim Qry As String

        Qry = "  SELECT DISTINCT CodiceOggetto,CodiceAgevolazione,ENT_ICIAgevolazioni.CodiceContribuenteICI,DescrizioneAgevolazione," & Dichiarazioni.DB.fDateR($"DataInizio") & " AS InizioAgevolazione," & Dichiarazioni.DB.fDateR($"DataFine") & " AS FineAgevolazione ,CodiceFiscaleComodatario,YEAR(DataInizio) AnnoInizioAgevolazione "
        Qry += " FROM ENT_ICIAgevolazioni "
        Qry += "        INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIAgevolazioni.CodiceContribuenteICI=ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI "
        Qry += " WHERE ENT_ICIAgevolazioni.CodiceAgevolazione=2 "

        If filtroCodFiscaleComodatarioSettato Then
            ' Keeps only reliefs whose comodatario code is neither NULL nor empty.
            Qry += " AND ENT_ICIAgevolazioni.CodiceFiscaleComodatario IS NOT NULL AND ENT_ICIAgevolazioni.CodiceFiscaleComodatario<>'' "
        End If
        If filtroAnnoVerifica.Trim <> "" Then
            ' A relief counts for year Y when it starts by Y and either ends in Y or later or has
            ' no end. With Y 2020, a relief running from 2018 to 2019 is dropped, and one from
            ' 2018 with no end is kept.
            Qry += " AND YEAR(DataInizio)<=" & Dichiarazioni.DB.fNum(filtroAnnoVerifica)
            Qry += " AND (YEAR(DataFine)>=" & Dichiarazioni.DB.fNum(filtroAnnoVerifica) & " OR DataFine IS NULL )"
        End If

        If letteraDa.Trim() <> "" Then
            Qry += " AND ( "
            ' The leading letters of the name, as many as the bound has, are compared with the
            ' whole bound, so this is an alphabetical range. From "BE" keeps "CARLI", because
            ' CA comes after BE.
            Qry += "  UPPER(" & Dichiarazioni.DB.Mid("Cognome", 1, letteraDa.Length) & ")>=" & Dichiarazioni.DB.fStr(letteraDa.ToUpper())
            Qry += "     OR (UPPER(" & Dichiarazioni.DB.Mid("RagioneSociale", 1, letteraDa.Length) & ")>=" & Dichiarazioni.DB.fStr(letteraDa.ToUpper()) & " AND RagioneSociale IS NOT NULL AND LTRIM(RTRIM(RagioneSociale))<>'') "
            Qry += "     ) "
        End If
        If letteraA.Trim() <> "" Then
            Qry += " AND ( "
            ' The upper bound is inclusive on a prefix as long as the bound. To "C" keeps CARLI
            ' because its first letter equals the bound, while to "BZ" drops it. A non-blank
            ' company name passes when the surname fails.
            Qry += "  UPPER(" & Dichiarazioni.DB.Mid("Cognome", 1, letteraA.Length) & ")<=" & Dichiarazioni.DB.fStr(letteraA.ToUpper())
            Qry += "     OR (UPPER(" & Dichiarazioni.DB.Mid("RagioneSociale", 1, letteraA.Length) & ")<=" & Dichiarazioni.DB.fStr(letteraA.ToUpper()) & " AND RagioneSociale IS NOT NULL AND LTRIM(RTRIM(RagioneSociale))<>'') "
            Qry += "     ) "
        End If

        If codFiscale.Trim() <> "" Then
            ' The value is wrapped in % wildcards, so part of a code matches any fiscal code or
            ' VAT number that contains it.
            Qry += " AND (CodiceFiscale LIKE " & Dichiarazioni.DB.fStr("%" + codFiscale + "%") & " OR PartitaIVA  LIKE " & Dichiarazioni.DB.fStr("%" + codFiscale + "%") & ")"
        End If
        Dichiarazioni.DB.ExecQry(Qry, result, ConnessionUtilizzare, Nothing)
        Return result
    End Function


    ''' <summary>
    ''' Raised once per relief, before its queries run, after ProgressoCorrente has been increased.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato


End Class
