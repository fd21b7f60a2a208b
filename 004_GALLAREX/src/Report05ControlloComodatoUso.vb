' Builds a semicolon-separated verification report for the property-tax concessions stored with
' CodiceAgevolazione 5, writing one numbered block per concession.
' AvviaVerificaAgevolazioniComodato opens the connection and runs RicercaAgevolazioniComodato. For
' each row it gathers the owners, the property details, the comodante code, the registry rows and
' the utility rows, then hands them to StampaVerifica, which writes header (T) and data (D) lines
' tagged GA, GD, GS, A and U. The counters, the cancel flag and the AvanzamentoElaborazione event
' are shared with the caller, and Annulla is honoured only after the current block is written. A
' record that fails is logged to a timestamped file and the loop goes on.
Imports System.IO


''' <summary>
''' All query methods read the connection through ConnessionUtilizzare, so they need
''' AvviaVerificaAgevolazioniComodato to have set it first; the counters below are written by that
''' method and read by the caller while it runs.
''' </summary>
Public Class Report05ControlloComodatoUso

    ''' <summary>
    ''' Replaced with a new connection at the start of every run and closed in that run's Finally
    ''' block.
    ''' </summary>
    Private mConnessioneUtilizzare As Data.Common.DbConnection
    ''' <summary>
    ''' Set only by Annulla and cleared at the start of each run; the loop reads it after each
    ''' record is printed.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Counts records whose processing threw; each one also gets a line in the error log.
    ''' </summary>
    Private mNumeroErrori As Integer
    ''' <summary>
    ''' One-based position of the record being processed; it is incremented before the record's
    ''' queries, so the first event reports 1.
    ''' </summary>
    Private mProgressoCorrente As Integer
    ''' <summary>
    ''' Row count of the search result, fixed for the whole run, and the upper bound that
    ''' ProgressoCorrente reaches.
    ''' </summary>
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Number written in the first column of every line of a block, so all lines of one concession
    ''' share it. It is incremented only when a record reaches StampaVerifica, so a record that
    ''' fails earlier leaves no number behind. A failure inside StampaVerifica leaves a partial
    ''' block under an already used number.
    ''' </summary>
    Private mProgressivoVerifica As Integer

    ''' <summary>
    ''' Raised once per record before that record's queries and carries no arguments, so handlers
    ''' must read ProgressoCorrente and NumeroRecordElaborare to show progress.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    Public Delegate Sub AvanzamentoElaborazioneDelegato()

    ''' <summary>
    ''' A value set from outside is overwritten by AvviaVerificaAgevolazioniComodato, which always
    ''' opens its own connection.
    ''' </summary>
    Public Property ConnessionUtilizzare() As Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(value As Data.Common.DbConnection)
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
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only sets the flag; the current record still finishes and is written before the loop
    ''' notices, closes both writers and leaves, and the Finally block then closes the connection.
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
    ''' An empty filtroAnnoVerifica means no year limit; the registry year then falls back to each
    ''' concession's start year. fileOutput is created or overwritten by the StreamWriter
    ''' constructor. The letter bounds and the tax-code fragment are passed unchanged to
    ''' RicercaAgevolazioniComodato.
    ''' </summary>
    Public Sub AvviaVerificaAgevolazioniComodato(ByVal filtroAnnoVerifica As String, ByVal filtroLetteraDa As String, ByVal filtroLetteraA As String, ByVal filtroCodFiscale As String, ByVal fileOutput As String, ByVal filtroCodFiscaleComodatarioSettato As Boolean)
        Dim sw As New StreamWriter(fileOutput)

        ' The error log name has a 14-digit timestamp down to the second and a relative path, so
        ' it lands in the process's current directory; two runs started in the same second write
        ' the same file.
        Dim fileErrori As String = String.Format("report5Err_{0}.log", Date.Now.ToString("yyyyMMddHHmmss"))
        Dim swErr As New StreamWriter(fileErrori)
        Try

        Dim tblImmobiliComodato As Data.DataTable
        Dim codiceFiscaleComodante As String
        Dim codiceFiscaleComodatario As String
        Dim tblProprietari As Data.DataTable
        Dim tblDettagliOggetto As Data.DataTable
        Dim tblAnagrafica As Data.DataTable
        Dim tblUtenze As Data.DataTable


        ' Cleared before the search query, so a cancel requested while the query runs still stops
        ' the loop after the first record.
        mElaborazioneAnnullata = False

        'Apertura delle connessioni
        ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection()


        'Inizializzazione elenco anni anagrafica
        AnagrafeResidentiFilesAnnuali.InizializzaAnniAnagrafica()

        'Ottiene l'elenco degli immobili con agevolazione comodato
        tblImmobiliComodato = RicercaAgevolazioniComodato(filtroAnnoVerifica, filtroLetteraDa, filtroLetteraA, filtroCodFiscale, filtroCodFiscaleComodatarioSettato)

        ' These counters are reset only after the search query has run. The cancel flag is reset
        ' before the query, so a cancel requested during the query is kept.
        ProgressoCorrente = 0
        NumeroErrori = 0
        ' Taken from the search result before the loop, so the caller knows the total before the
        ' first progress event.
        NumeroRecordElaborare = tblImmobiliComodato.Rows.Count
        ProgressivoVerifica = 0

        ' Each iteration has its own Try, so one failing record is logged and counted while the
        ' remaining records still run.
        For c As Integer = 0 To tblImmobiliComodato.Rows.Count - 1
            Try
                ProgressoCorrente += 1
                ' Raised before any work on the record, so a handler that calls Annulla here stops
                ' the run after this record is written.
                RaiseEvent AvanzamentoElaborazione()

                ' These variables are declared outside the loop, so they are reset for each
                ' record. tblUtenze in particular is assigned only when a comodatario code exists,
                ' and without this reset a record with an empty code would print the previous
                ' record's utilities.
                tblDettagliOggetto = Nothing
                tblProprietari = Nothing
                tblAnagrafica = Nothing
                tblUtenze = Nothing
                codiceFiscaleComodante = ""
                ' The owners are fetched first because the comodante code is read from that table
                ' by OttieniCFPIVAComodatario, which throws when the contributor has no row there
                ' and so sends the record to the error log. The registry year is
                ' filtroAnnoVerifica when given, otherwise AnnoInizioAgevolazione from the search
                ' row.
                codiceFiscaleComodatario = ""

                'Ottiene i proprietari validi nell'anno
                tblProprietari = OttieniProprietariOggetto(tblImmobiliComodato.Rows(c)("CodiceOggetto").ToString(), tblImmobiliComodato.Rows(c)("CodiceContribuenteICI").ToString(), filtroAnnoVerifica)

                'Ottiene i dettagli immobile validi nell'anno
                tblDettagliOggetto = OttieniDettagliOggetto(tblImmobiliComodato.Rows(c)("CodiceOggetto").ToString(), tblImmobiliComodato.Rows(c)("CodiceContribuenteICI").ToString(), filtroAnnoVerifica)

                'Ottiene il codice fiscale del comodante
                codiceFiscaleComodante = OttieniCFPIVAComodatario(tblProprietari, tblImmobiliComodato.Rows(c)("CodiceContribuenteICI").ToString()).ToString().ToUpper()

                'Ottiene la persona fisica a cui è intestato il locale commerciale, non deve essere necessariamente il proprietario
                codiceFiscaleComodatario = tblImmobiliComodato.Rows(c)("CodiceFiscaleComodatario").ToString().Trim().ToUpper()

                'Ottiene i membri completi della famiglia della persona fisica a cui l'agevolazione comodato d'uso è intestata dall'inizio del periodo
                tblAnagrafica = OttieniDatiAnagrafici(codiceFiscaleComodante, codiceFiscaleComodatario, IIf(filtroAnnoVerifica <> "", filtroAnnoVerifica, tblImmobiliComodato.Rows(c)("AnnoInizioAgevolazione").ToString()))

                ' Without a comodatario code no utility query runs and tblUtenze stays Nothing;
                ' StampaVerifica checks for Nothing before using it.
                If codiceFiscaleComodatario <> "" Then
                    tblUtenze = OttieniDatiUtenze(codiceFiscaleComodatario)
                End If

                ' Incremented just before printing, so numbers are consecutive across printed
                ' blocks even when earlier records failed.
                ProgressivoVerifica += 1

                StampaVerifica(sw, tblImmobiliComodato.Rows(c), codiceFiscaleComodante, codiceFiscaleComodatario, tblDettagliOggetto, tblProprietari, tblAnagrafica, tblUtenze, filtroAnnoVerifica)

                ' Checked only after the block is written, so a cancelled run still contains the
                ' complete block of the record in progress.
                If ElaborazioneAnnullata Then
                    swErr.Close()
                    sw.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                ' The log line gives the zero-based row index c and the object code, with only the
                ' exception message and no stack trace.
                NumeroErrori += 1
                swErr.WriteLine("Errore durante l'elaborazione dell'immobile/dichiarazione " & c.ToString & " CodiceOggetto " & tblImmobiliComodato.Rows(c)("CodiceOggetto").ToString() & ", Err:" & ex.Message)
            End Try
        Next

        Finally
            ' Runs on normal end, on cancel and on a failure outside the per-record handler, such
            ' as the search query throwing; the connection is closed only if one was assigned.
            swErr.Close()
            sw.Close()
            If Not ConnessionUtilizzare Is Nothing Then ConnessionUtilizzare.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Builds a "surname name" string for the comodatario from the registry rows and one for the
    ''' comodante from the owners, which a registry row can override. It returns True as soon as any
    ''' registry row's Padre or Madre equals either string, trimmed and case-insensitive. Padre is
    ''' built by OttieniDatiAnagrafici as the row's own surname, a space and the father's name.
    ''' Example: comodante row BIANCHI / LUCA gives "BIANCHI LUCA", and a family row BIANCHI with
    ''' father's name LUCA has Padre "BIANCHI LUCA", so the result is True.
    ''' </summary>
    Public Function ComodanteComodatarioParenti(ByVal tblAnagrafica As DataTable, ByVal tblTitolariContitolari As DataTable, ByVal cfComodante As String, ByVal cfComodatario As String) As Boolean
        'Restituisce TRUE se il comodante è parente del comodatario
        Dim padreComodante As String = ""
        Dim padreComodatario As String = ""

        'Ottiene il nome del comodatario dall'anagrafica
        For Each riga As DataRow In tblAnagrafica.Rows
            ' cfComodatario arrives trimmed and upper-cased from the caller; if several rows
            ' match, the last one sets the name.
            If riga("ANA_COD_FIS").ToString().Trim().ToUpper() = cfComodatario Then
                padreComodatario = riga("ANA_COGNOME").ToString() & " " & riga("ANA_NOME").ToString()
            End If
        Next

        'Ottiene il nome del comodante tra i titolari
        For Each rt As DataRow In tblTitolariContitolari.Rows
            ' Owners match on the VAT number when present, otherwise on the tax code; the tax code
            ' also matches on its own.
            If cfComodante = IIf(rt("PartitaIVA").ToString().Trim() <> "", rt("PartitaIVA").ToString().Trim(), rt("CodiceFiscale").ToString().Trim()) OrElse cfComodante = rt("CodiceFiscale").ToString().Trim().ToUpper() Then
                ' A non-blank company name wins over surname plus name, which matches how owners
                ' are named in the GS lines.
                padreComodante = IIf(rt("RagioneSociale").ToString().Trim() <> "", rt("RagioneSociale").ToString().Trim(), rt("Cognome").ToString().Trim() & " " & rt("Nome").ToString().Trim())
            End If
        Next

        'Ottiene il nome del comodante dal record in anagrafica
        For Each riga As DataRow In tblAnagrafica.Rows
            ' This loop runs after the owner loop, so a registry row for the comodante replaces
            ' the owner-derived name with the registry form of it.
            If riga("ANA_COD_FIS").ToString().Trim().ToUpper() = cfComodante Then
                padreComodante = riga("ANA_COGNOME").ToString() & " " & riga("ANA_NOME").ToString()
            End If
        Next

        'Verifica parentela
        For Each rc As DataRow In tblAnagrafica.Rows
            ' Blank names are skipped by the Trim checks, so an empty name cannot match rows whose
            ' Padre or Madre is blank; any single matching row is enough.
            If (padreComodatario.Trim() <> "" AndAlso (rc("Padre").ToString().Trim().ToUpper() = padreComodatario.Trim.ToUpper() Or _
               rc("Madre").ToString().Trim().ToUpper() = padreComodatario.Trim.ToUpper())) Or _
               (padreComodante.Trim() <> "" AndAlso (rc("Padre").ToString().Trim().ToUpper() = padreComodante.Trim.ToUpper() Or _
               rc("Madre").ToString().Trim().ToUpper() = padreComodante.Trim.ToUpper())) Then
                Return True
            End If
        Next

        ' Reached when no row names either party as father or mother, including when tblAnagrafica
        ' is empty.
        Return False
    End Function

    ''' <summary>
    ''' Writes one block: the GA header and data lines always, then the GD, GS and A groups only
    ''' when their tables have rows, and the U group only when tblUtenze is not Nothing and has
    ''' rows. Each line starts with ProgressivoVerifica, then T for header or D for data, then the
    ''' group tag, and ends with a trailing separator. tblDettaglioOggetto, tblTitolariContitolari
    ''' and tblAnagrafica must not be Nothing.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As StreamWriter, ByVal rigaAgevolazione As DataRow, ByVal cfComodante As String, ByVal cfComodatario As String, ByVal tblDettaglioOggetto As DataTable, ByVal tblTitolariContitolari As DataTable, ByVal tblAnagrafica As DataTable, ByVal tblUtenze As DataTable, ByVal filtroAnnoVerifica As String)

        'Per riferimenti vedere DocumentiTestoUnico-Descrizioni.txt

        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                     Fn.FormattaValoreCsv("T") & ";" & _
                     Fn.FormattaValoreCsv("GA") & ";" & _
                     Fn.FormattaValoreCsv("Cod.Ogg.") & ";" & _
                     Fn.FormattaValoreCsv("Cod.Contr.") & ";" & _
                     Fn.FormattaValoreCsv("Cod.Agev.") & ";" & _
                     Fn.FormattaValoreCsv("Desc.Agevolazione") & ";" & _
                     Fn.FormattaValoreCsv("Inizio") & ";" & _
                     Fn.FormattaValoreCsv("Fine") & ";" & _
                     Fn.FormattaValoreCsv("Cod.Fisc.Comodatario") & ";" & _
                     Fn.FormattaValoreCsv("Indirizzo") & ";" & _
                     Fn.FormattaValoreCsv("Sez.") & ";" & _
                     Fn.FormattaValoreCsv("Fog.") & ";" & _
                     Fn.FormattaValoreCsv("Num.") & ";" & _
                     Fn.FormattaValoreCsv("Sub.") & ";" & _
                     Fn.FormattaValoreCsv("Comodatario.Ut.") & ";" & _
                     Fn.FormattaValoreCsv("Comodatario.Resid.Diversa") & ";" & _
                     Fn.FormattaValoreCsv("Comodatario.Anag.") & ";" & _
                     Fn.FormattaValoreCsv("Comodante.Anag.") & ";" & _
                     Fn.FormattaValoreCsv("Comodatario.Canc.") & ";" & _
                     Fn.FormattaValoreCsv("Comodante.Canc.") & ";" & _
                     Fn.FormattaValoreCsv("Sogg.Parenti") & ";" _
        )
        ' Stays empty when the comodatario has no registry row or the property has no street; a
        ' found comodatario row sets it to S or N only if a street is known.
        Dim resCF_DiversaDaIndirizzoImmobile As String = ""
        ' CF refers to the comodatario and CN to the comodante, matching the header order
        ' Comodatario then Comodante; the Anag flags start as N and become S on a registry match.
        Dim resCF_Anag As String = "N"
        Dim resCN_Anag As String = "N"
        ' The cancellation flags stay empty, not N, when the party has no registry row.
        Dim resCF_Canc As String = ""
        Dim resCN_Canc As String = ""

        Dim resCF_Parenti As String = ""

        Dim resCF_DiversaDaIndirizzoImmobile_Padre As String = ""
        Dim descrizioneVia As String = ""
        Dim sezioneCatastale As String = ""
        Dim foglioCatastale As String = ""
        Dim mappale As String = ""
        Dim subalterno As String = ""

        ' Takes the last row, which is the latest declaration because OttieniDettagliOggetto
        ' orders by declaration year and number; with no details the address and cadastral columns
        ' stay empty.
        If tblDettaglioOggetto.Rows.Count > 0 Then
            Dim ra As DataRow = tblDettaglioOggetto.Rows(tblDettaglioOggetto.Rows.Count - 1)
            descrizioneVia = ra("DenominazioneVia").ToString()
            sezioneCatastale = ra("SezioneCatastale").ToString()
            foglioCatastale = ra("FoglioCatastale").ToString()
            mappale = ra("Mappale").ToString()
            subalterno = ra("Subalterno").ToString()
        End If

        ' Converted to S or N for the Sogg.Parenti column.
        resCF_Parenti = IIf(Me.ComodanteComodatarioParenti(tblAnagrafica, tblTitolariContitolari, cfComodante, cfComodatario), "S", "N")

        ' Because of the ElseIf, a row matching the comodatario is never tested against the
        ' comodante. If both codes are the same, only the comodatario flags are set and resCN_Anag
        ' stays N.
        For Each riga As DataRow In tblAnagrafica.Rows
            If riga("ANA_COD_FIS").ToString().Trim().ToUpper() = cfComodatario Then
                resCF_Anag = "S"

                ' Without a year filter, any non-blank cancellation date gives S. With a year
                ' filter Y, S also needs the filter to pass Fn.isLong, the date to pass Fn.IsDate,
                ' and the year of the date to be below Y: a cancellation in year Y-1 gives S, one
                ' in year Y gives N. A non-numeric filter always gives N.
                If (filtroAnnoVerifica = "" And riga("DataCancellazione").ToString().Trim() <> "") Or _
                    (Fn.isLong(filtroAnnoVerifica, False) And Fn.IsDate(riga("DataCancellazione").ToString(), Fn.FormatoData.Completo) AndAlso Fn.cnDate(riga("DataCancellazione").ToString()).Year < Fn.cnInt(filtroAnnoVerifica)) _
                    Then
                    resCF_Canc = "S"
                Else
                    resCF_Canc = "N"
                End If

                ' Compares the property street with the whole registry address as exact text after
                ' trimming and upper-casing, so any difference in wording gives S.
                If descrizioneVia.Trim() <> "" Then
                    If descrizioneVia.Trim().ToUpper() <> riga("ANA_INDIRIZZO").ToString().Trim().ToUpper() Then
                        resCF_DiversaDaIndirizzoImmobile = "S"
                    Else
                        resCF_DiversaDaIndirizzoImmobile = "N"
                    End If
                End If
            ElseIf riga("ANA_COD_FIS").ToString().Trim().ToUpper() = cfComodante Then
                ' Same cancellation rule as for the comodatario, applied to the comodante's row.
                resCN_Anag = "S"

                If (filtroAnnoVerifica = "" And riga("DataCancellazione").ToString().Trim() <> "") Or _
                    (Fn.isLong(filtroAnnoVerifica, False) And Fn.IsDate(riga("DataCancellazione").ToString(), Fn.FormatoData.Completo) AndAlso Fn.cnDate(riga("DataCancellazione").ToString()).Year < Fn.cnInt(filtroAnnoVerifica)) _
                    Then
                    resCN_Canc = "S"
                Else
                    resCN_Canc = "N"
                End If
            End If
        Next


        ' The columns follow the GA header above one for one; the utility column is S only when at
        ' least one utility row exists.
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                     Fn.FormattaValoreCsv("D") & ";" & _
                     Fn.FormattaValoreCsv("GA") & ";" & _
                     Fn.FormattaValoreCsv(rigaAgevolazione("CodiceOggetto").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(rigaAgevolazione("CodiceContribuenteICI").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(rigaAgevolazione("CodiceAgevolazione").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(rigaAgevolazione("DescrizioneAgevolazione").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(rigaAgevolazione("InizioAgevolazione").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(rigaAgevolazione("FineAgevolazione").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(rigaAgevolazione("CodiceFiscaleComodatario").ToString()) & ";" & _
                     Fn.FormattaValoreCsv(descrizioneVia) & ";" & _
                     Fn.FormattaValoreCsv(sezioneCatastale) & ";" & _
                     Fn.FormattaValoreCsv(foglioCatastale) & ";" & _
                     Fn.FormattaValoreCsv(mappale) & ";" & _
                     Fn.FormattaValoreCsv(subalterno) & ";" & _
                     Fn.FormattaValoreCsv(IIf(Not tblUtenze Is Nothing AndAlso tblUtenze.Rows.Count > 0, "S", "N")) & ";" & _
                     Fn.FormattaValoreCsv(resCF_DiversaDaIndirizzoImmobile) & ";" & _
                     Fn.FormattaValoreCsv(resCF_Anag) & ";" & _
                     Fn.FormattaValoreCsv(resCN_Anag) & ";" & _
                     Fn.FormattaValoreCsv(resCF_Canc) & ";" & _
                     Fn.FormattaValoreCsv(resCN_Canc) & ";" & _
                     Fn.FormattaValoreCsv(resCF_Parenti) & ";" _
        )


        'Stampa dettagli oggetto
        If tblDettaglioOggetto.Rows.Count > 0 Then
            ' Unlike the GA line, which shows only the latest declaration, the GD group lists
            ' every declaration row returned for the object.
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                       Fn.FormattaValoreCsv("T") & ";" & _
                       Fn.FormattaValoreCsv("GD") & ";" & _
                        Fn.FormattaValoreCsv("Anno Dich.") & ";" & _
                        Fn.FormattaValoreCsv("Num.Dich.") & ";" & _
                       Fn.FormattaValoreCsv("Indirizzo") & ";" & _
                       Fn.FormattaValoreCsv("Cod.Ogg.") & ";" & _
                       Fn.FormattaValoreCsv("Sezione") & ";" & _
                       Fn.FormattaValoreCsv("Foglio") & ";" & _
                       Fn.FormattaValoreCsv("Numero") & ";" & _
                       Fn.FormattaValoreCsv("Sub.") & ";" & _
                       Fn.FormattaValoreCsv("Cat.Catas.") & ";" & _
                       Fn.FormattaValoreCsv("Tipo ogg.") & ";" & _
                       Fn.FormattaValoreCsv("Abit.Princip.") & ";" _
                      )
            For Each rgd As DataRow In tblDettaglioOggetto.Rows
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                           Fn.FormattaValoreCsv("D") & ";" & _
                           Fn.FormattaValoreCsv("GD") & ";" & _
                           Fn.FormattaValoreCsv(rgd("AnnoDichiarazione").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rgd("NumeroDichiarazione").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rgd("DenominazioneVia").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rgd("CodiceOggetto").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rgd("SezioneCatastale").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rgd("FoglioCatastale").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rgd("Mappale").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rgd("Subalterno").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rgd("CodiceCategoriaCatastale").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rgd("TipoOggetto").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rgd("AbitazionePrincipale").ToString()) & ";" _
                          )
            Next
        End If


        ' Stampa titolari
        If tblTitolariContitolari.Rows.Count > 0 Then
            ' Lists every owner row returned by OttieniProprietariOggetto, so co-owners from all
            ' matching declarations appear, each with its role when it matches a party.
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                       Fn.FormattaValoreCsv("T") & ";" & _
                       Fn.FormattaValoreCsv("GS") & ";" & _
                        Fn.FormattaValoreCsv("Anno Dich.") & ";" & _
                        Fn.FormattaValoreCsv("N.Dich.") & ";" & _
                       Fn.FormattaValoreCsv("Cod.Contr.") & ";" & _
                       Fn.FormattaValoreCsv("C.F./P.Iva") & ";" & _
                       Fn.FormattaValoreCsv("Denominazione") & ";" & _
                       Fn.FormattaValoreCsv("Indirizzo") & ";" & _
                       Fn.FormattaValoreCsv("Tipo Sogg.") & ";" & _
                       Fn.FormattaValoreCsv("Ruolo") & ";" _
                      )
            Dim cfTitolareContitolare As String
            For Each rt As DataRow In tblTitolariContitolari.Rows

                ' The printed code prefers the VAT number, while OttieniCFPIVAComodatario prefers
                ' the tax code, so the comodante can also match through the separate tax-code test
                ' on the next line.
                cfTitolareContitolare = IIf(rt("PartitaIVA").ToString().Trim() <> "", rt("PartitaIVA").ToString(), rt("CodiceFiscale").ToString())

                Dim ruoloComodatario As String = ""
                ' Comodante is checked first and wins when an owner matches both parties;
                ' Comodatario is matched only on the printed code, and an owner matching neither
                ' gets an empty role.
                If cfTitolareContitolare.Trim.ToUpper() = cfComodante.Trim.ToUpper() OrElse rt("CodiceFiscale").ToString().Trim().ToUpper() = cfComodante.Trim.ToUpper() Then
                    ruoloComodatario = "Comodante"
                ElseIf cfTitolareContitolare.Trim.ToUpper() = cfComodatario.Trim.ToUpper() Then
                    ruoloComodatario = "Comodatario"
                End If

                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                           Fn.FormattaValoreCsv("D") & ";" & _
                           Fn.FormattaValoreCsv("GS") & ";" & _
                           Fn.FormattaValoreCsv(rt("AnnoDichiarazione").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rt("NumeroDichiarazione").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(rt("CodiceContribuenteICI").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(cfTitolareContitolare) & ";" & _
                           Fn.FormattaValoreCsv(IIf(rt("RagioneSociale").ToString().Trim() <> "", rt("RagioneSociale").ToString().Trim(), rt("Cognome").ToString().Trim() & " " & rt("Nome").ToString().Trim())) & ";" & _
                           Fn.FormattaValoreCsv(rt("DescrizioneViaResidenza").ToString().Trim() & " " & rt("NumeroCivicoResidenza").ToString().Trim()) & ";" & _
                           Fn.FormattaValoreCsv(rt("TitolareContitolare").ToString()) & ";" & _
                           Fn.FormattaValoreCsv(ruoloComodatario) & ";" _
                          )
            Next
        End If

        'Stampa componenti famiglia
        If tblAnagrafica.Rows.Count > 0 Then
            ' Registry rows come from OttieniDatiAnagrafici: the comodante's own row plus the
            ' comodatario's family rows, when a comodatario code exists.
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                         Fn.FormattaValoreCsv("T") & ";" & _
                         Fn.FormattaValoreCsv("A") & ";" & _
                         Fn.FormattaValoreCsv("Cod.Fisc") & ";" & _
                         Fn.FormattaValoreCsv("Num.Fam.") & ";" & _
                         Fn.FormattaValoreCsv("Denominazione") & ";" & _
                         Fn.FormattaValoreCsv("Tipo.Soggetto") & ";" & _
                         Fn.FormattaValoreCsv("Indirizzo") & ";" & _
                         Fn.FormattaValoreCsv("Data Iscr.") & ";" & _
                         Fn.FormattaValoreCsv("Data Canc.") & ";" & _
                         Fn.FormattaValoreCsv("Ruolo") & ";" _
            )
            For Each ra As DataRow In tblAnagrafica.Rows
                Dim ruoloComodatario As String = ""
                ' Comodante takes priority here too, so a person who is both parties is shown only
                ' as Comodante.
                If ra("ANA_COD_FIS").ToString().Trim.ToUpper() = cfComodante.Trim.ToUpper() Then
                    ruoloComodatario = "Comodante"
                ElseIf ra("ANA_COD_FIS").ToString().Trim.ToUpper() = cfComodatario.Trim.ToUpper() Then
                    ruoloComodatario = "Comodatario"
                End If

                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                             Fn.FormattaValoreCsv("D") & ";" & _
                             Fn.FormattaValoreCsv("A") & ";" & _
                             Fn.FormattaValoreCsv(ra("ANA_COD_FIS").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(ra("ANA_NUM_FAM").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(ra("ANA_COGNOME").ToString() & " " & ra("ANA_NOME").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(ra("TipoSoggetto").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(ra("ANA_INDIRIZZO").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(ra("DataIscrizione").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(ra("DataCancellazione").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(ruoloComodatario) & ";" _
                        )
            Next
        End If

        ' tblUtenze is Nothing when the record had no comodatario code, so the Nothing check must
        ' come before Rows.
        If Not tblUtenze Is Nothing AndAlso tblUtenze.Rows.Count > 0 Then
            sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString()) & ";" & _
                         Fn.FormattaValoreCsv("T") & ";" & _
                         Fn.FormattaValoreCsv("U") & ";" & _
                         Fn.FormattaValoreCsv("Tipo utenza.") & ";" & _
                         Fn.FormattaValoreCsv("Anno") & ";" & _
                         Fn.FormattaValoreCsv("Indirizzo Sede") & ";" & _
                         Fn.FormattaValoreCsv("Numero Mesi Fatt.") & ";" & _
                         Fn.FormattaValoreCsv("Spesa ") & ";" _
                        )

            For Each r As DataRow In tblUtenze.Rows
                ' The T column holds E or G, the constant that OttieniDatiUtenze adds to each
                ' branch of its union.
                sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica.ToString()) & ";" & _
                             Fn.FormattaValoreCsv("D") & ";" & _
                             Fn.FormattaValoreCsv("U") & ";" & _
                             Fn.FormattaValoreCsv(r("T").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(r("AnnoRiferimento").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(r("IndirizzoSede").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(r("NumeroMesiFatturazione").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(r("SpesaConsumo").ToString()) & ";" _
                            )
            Next
        End If


    End Sub

    ''' <summary>
    ''' Returns the electricity and gas utilities whose CodiceFiscaleTitolare equals cfpiva, in one
    ''' table. The physical table names are resolved through Sincronizzazione.MappaTabella for each
    ''' data bank. The two SELECTs line up by position: the gas branch supplies 0 for KWhFatturati
    ''' and CodiceIdentificativo where the electricity branch has CodiceMerceologico, and the result
    ''' columns take the names of the first SELECT.
    ''' </summary>
    Public Function OttieniDatiUtenze(ByVal cfpiva As String) As DataTable
        Dim res As New DataTable
        Dim strSQL As String

        ' The data-type tables are resolved under the same data bank as their main tables, since
        ' both queries join on TipoUtenza = IDTipo.
        Dim Tabella_ENT_UtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim Tabella_ENT_UtenzeElettricheTipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
        Dim Tabella_ENT_UtenzeGas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
        Dim Tabella_ENT_UtenzeGasTipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)


        strSQL = "  SELECT " & Tabella_ENT_UtenzeElettriche & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & Tabella_ENT_UtenzeElettriche & ".AnnoRiferimento, " & Tabella_ENT_UtenzeElettriche & ".CodiceFiscaleTitolare," & Tabella_ENT_UtenzeElettriche & ".Denominazione, " & _
            " " & Tabella_ENT_UtenzeElettriche & ".IndirizzoSede, " & Tabella_ENT_UtenzeElettriche & ".NumeroMesiFatturazione, " & Tabella_ENT_UtenzeElettriche & ".SpesaConsumo," & Tabella_ENT_UtenzeElettriche & ".KWhFatturati, " & _
            " " & Tabella_ENT_UtenzeElettricheTipi & ".Descrizione, " & Tabella_ENT_UtenzeElettriche & ".CodiceFiscaleErogante," & Tabella_ENT_UtenzeElettriche & ".CodiceMerceologico, " & DB.fDateR(Tabella_ENT_UtenzeElettriche & ".DataNascita") & " AS DataNascita, " & Tabella_ENT_UtenzeElettriche & ".ComuneNascita, " & Tabella_ENT_UtenzeElettriche & ".ProvinciaNascita  " & _
            " FROM " & Tabella_ENT_UtenzeElettriche & " LEFT JOIN " & Tabella_ENT_UtenzeElettricheTipi & " ON " & Tabella_ENT_UtenzeElettriche & ".TipoUtenza = " & Tabella_ENT_UtenzeElettricheTipi & ".IDTipo  " & _
            " WHERE  " & Tabella_ENT_UtenzeElettriche & ".CodiceFiscaleTitolare=" & DB.fStr(cfpiva)

        ' UNION, not UNION ALL, so identical rows from the two sources collapse into one.
        strSQL += " UNION "

        strSQL += " SELECT " & Tabella_ENT_UtenzeGas & ".IDUtenzaGas AS IDUtenza,'G' AS T," & Tabella_ENT_UtenzeGas & ".AnnoRiferimento, " & Tabella_ENT_UtenzeGas & ".CodiceFiscaleTitolare," & Tabella_ENT_UtenzeGas & ".Denominazione," & _
            " " & Tabella_ENT_UtenzeGas & ".IndirizzoSede, " & Tabella_ENT_UtenzeGas & ".NumeroMesiFatturazione, " & Tabella_ENT_UtenzeGas & ".SpesaConsumo,0 AS KWhFatturati ," & _
            " " & Tabella_ENT_UtenzeGasTipi & ".Descrizione, " & Tabella_ENT_UtenzeGas & ".CodiceFiscaleErogante, " & Tabella_ENT_UtenzeGas & ".CodiceIdentificativo," & DB.fDateR(Tabella_ENT_UtenzeGas & ".DataNascita") & " AS DataNascita, " & Tabella_ENT_UtenzeGas & ".ComuneNascita, " & Tabella_ENT_UtenzeGas & ".ProvinciaNascita  " & _
                " FROM " & Tabella_ENT_UtenzeGas & " LEFT JOIN " & Tabella_ENT_UtenzeGasTipi & " ON " & Tabella_ENT_UtenzeGas & ".TipoUtenza = " & Tabella_ENT_UtenzeGasTipi & ".IDTipo  " & _
                " WHERE " & Tabella_ENT_UtenzeGas & ".CodiceFiscaleTitolare=" & DB.fStr(cfpiva)

        ' The result table is returned as DB.ExecQry leaves it.
        DB.ExecQry(strSQL, res, Me.ConnessionUtilizzare, Nothing)
        Return res
    End Function

    ''' <summary>
    ''' Returns the comodante's own registry row for the resolved year, plus, when a comodatario
    ''' code is given, the comodatario's family rows for the same year. Both SELECTs have identical
    ''' column lists so the UNION lines up, and a person appearing in both parts collapses to one
    ''' row when every column matches. Padre and Madre feed ComodanteComodatarioParenti, while
    ''' DataCancellazione, ANA_INDIRIZZO and TipoSoggetto feed StampaVerifica.
    ''' </summary>
    Public Function OttieniDatiAnagrafici(ByVal cfpivaComodante As String, ByVal cfPivaComodatario As String, ByVal annoAnagrafica As String) As DataTable
        Dim strSQL As String
        Dim res As DataTable = Nothing

        strSQL = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,ANA_INDIRIZZO," & DB.fDateR("ANA_DATA_ISCR") & " DataIscrizione," & DB.fDateR("ANA_DATA_CANC") & " DataCancellazione," & _
                  DB.Concat("ANA_COGNOME", "' '", "ANA_PATER") & " Padre" & ",ANA_MATER Madre"
        strSQL += " FROM ENT_AnagrafeResidenti "
        strSQL += "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
        strSQL += " WHERE ANA_COD_FIS=" & DB.fStr(cfpivaComodante)
        ' The year goes through AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica;
        ' AvviaVerificaAgevolazioniComodato calls InizializzaAnniAnagrafica before any record is
        ' processed.
        strSQL += "       AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica(annoAnagrafica))

        ' With an empty comodatario code only the comodante part runs, so the parent check can
        ' match only through the comodante row.
        If cfPivaComodatario <> "" Then
            strSQL += " UNION "
            strSQL += "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,ANA_INDIRIZZO," & DB.fDateR("ANA_DATA_ISCR") & " DataIscrizione," & DB.fDateR("ANA_DATA_CANC") & " DataCancellazione," & _
                      DB.Concat("ANA_COGNOME", "' '", "ANA_PATER") & " Padre" & ",ANA_MATER Madre"
            strSQL += " FROM ENT_AnagrafeResidenti "
            strSQL += "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
            strSQL += " WHERE ANA_NUM_FAM="
            ' The family number is taken from one row of the comodatario with no year condition,
            ' while the outer query limits rows to the resolved year.
            strSQL += " (SELECT TOP 1 ANA_NUM_FAM "
            strSQL += "  FROM ENT_AnagrafeResidenti "
            strSQL += "  WHERE ANA_COD_FIS=" & DB.fStr(cfPivaComodatario) & ")"
            ' Within that family, only the comodatario and rows with ANA_COD_POSIZIONE 1 are kept.
            strSQL += "   AND (ANA_COD_FIS=" & DB.fStr(cfPivaComodatario) & " OR ANA_COD_POSIZIONE=1)"
            strSQL += "   AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica(annoAnagrafica))
        End If
        DB.ExecQry(strSQL, res, Me.ConnessionUtilizzare, Nothing)
        Return res
    End Function

    ''' <summary>
    ''' Returns the code of the first owner row whose CodiceContribuenteICI text equals
    ''' codContribuente exactly, with no trimming. It gives CodiceFiscale when not empty, otherwise
    ''' PartitaIVA, which may itself be empty. The caller uses the result as the comodante code.
    ''' </summary>
    Public Function OttieniCFPIVAComodatario(ByVal tblTitolariContitolaria As DataTable, ByVal codContribuente As String) As String
        For Each riga As DataRow In tblTitolariContitolaria.Rows
            If riga("CodiceContribuenteICI").ToString() = codContribuente Then
                If riga("CodiceFiscale").ToString() <> "" Then
                    Return riga("CodiceFiscale").ToString()
                Else
                    Return riga("PartitaIVA").ToString()
                End If
            End If
        Next

        ' Raised when no owner row has the contributor; AvviaVerificaAgevolazioniComodato catches
        ' it per record, counts it as an error and prints nothing for that concession.
        Throw New Exception("Comodatario non trovato tra i titolari")
    End Function

    ''' <summary>
    ''' Joins object rows to their declaration header on year and number and keeps only rows for
    ''' this object declared by this contributor. With a year filter Y, declarations up to and
    ''' including Y are kept. The ascending order matters because StampaVerifica reads the last row
    ''' as the current state of the property.
    ''' </summary>
    Public Function OttieniDettagliOggetto(ByVal CodiceOggetto As String, ByVal codiceContribuente As String, ByVal filtroAnnoVerifica As String)
        Dim strSQL As String
        Dim res As DataTable = Nothing

        strSQL = "  SELECT ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,TipoImmobile,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
        strSQL += " FROM ENT_ICIOggetti "
        strSQL += "    INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND ENT_ICIOggetti.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione "
        strSQL += " WHERE ENT_ICIOggetti.CodiceOggetto= " & DB.fNum(CodiceOggetto)
        strSQL += "   AND ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI= " & DB.fNum(codiceContribuente)

        If filtroAnnoVerifica.Trim <> "" Then
            strSQL += "  AND ENT_ICIOggetti.AnnoDichiarazione<=" & DB.fNum(filtroAnnoVerifica)
        End If

        strSQL += " ORDER BY ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione"

        DB.ExecQry(strSQL, res, Me.ConnessionUtilizzare, Nothing)
        Return res
    End Function

    ''' <summary>
    ''' Returns the owners of every declaration containing the object, so co-owners from other
    ''' declarations are included, not only the contributor. DISTINCT collapses repeated rows for
    ''' the same owner on the same declaration. The parenthesis opened in the WHERE clause is closed
    ''' after the optional contributor branch, so the year filter applies to both branches.
    ''' </summary>
    Public Function OttieniProprietariOggetto(ByVal CodiceOggetto As String, ByVal CodiceContribuente As String, ByVal filtroAnnoVerifica As String) As DataTable
        Dim strSQL As String
        Dim res As DataTable = Nothing

        strSQL = "  SELECT DISTINCT ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceContribuenteICI,Cognome,Nome,RagioneSociale,CodiceFiscale,PartitaIVA,DescrizioneViaResidenza,NumeroCivicoResidenza,CAPResidenza,TitolareContitolare "
        strSQL += " FROM ENT_ICIOggetti "
        strSQL += "    RIGHT JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND ENT_ICIOggetti.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione "
        strSQL += " WHERE (ENT_ICIOggetti.CodiceOggetto= " & DB.fNum(CodiceOggetto)

        ' With a blank object code, the contributor's own declarations are matched as an
        ' alternative; the RIGHT JOIN keeps contributor rows even when they have no object row.
        If CodiceOggetto.Trim() = "" Then
            strSQL += " OR ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI=" & DB.fNum(CodiceContribuente)
        End If
        strSQL += " )"

        ' Keeps declarations up to and including the filter year, the same bound as
        ' OttieniDettagliOggetto.
        If filtroAnnoVerifica.Trim <> "" Then
            strSQL += "  AND ENT_ICIAnagraficheContribuenti.AnnoDichiarazione<=" & DB.fNum(filtroAnnoVerifica)
        End If

        DB.ExecQry(strSQL, res, Me.ConnessionUtilizzare, Nothing)
        Return res
    End Function

    ''' <summary>
    ''' Selects concessions with CodiceAgevolazione 5 joined to the contributor records by
    ''' contributor code. DISTINCT collapses the repeats that arise when a contributor has several
    ''' records with the same selected values. AnnoInizioAgevolazione is the year of DataInizio,
    ''' which the caller uses as the registry year when no year filter is set.
    ''' </summary>
    Public Function RicercaAgevolazioniComodato(ByVal filtroAnnoVerifica As String, ByVal letteraDa As String, ByVal letteraA As String, ByVal codFiscale As String, ByVal filtroCodFiscaleComodatarioSettato As Boolean) As Data.DataTable
        Dim res As Data.DataTable = Nothing
        Dim strSQL As String

        strSQL = "  SELECT DISTINCT CodiceOggetto,CodiceAgevolazione,ENT_ICIAgevolazioni.CodiceContribuenteICI,DescrizioneAgevolazione," & DB.fDateR("DataInizio") & " AS InizioAgevolazione," & DB.fDateR("DataFine") & " AS FineAgevolazione ,CodiceFiscaleComodatario,YEAR(DataInizio) AnnoInizioAgevolazione "
        strSQL += " FROM ENT_ICIAgevolazioni "
        strSQL += "        INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIAgevolazioni.CodiceContribuenteICI=ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI "
        strSQL += " WHERE ENT_ICIAgevolazioni.CodiceAgevolazione=5 "

        If filtroCodFiscaleComodatarioSettato Then
            strSQL += " AND ENT_ICIAgevolazioni.CodiceFiscaleComodatario IS NOT NULL AND ENT_ICIAgevolazioni.CodiceFiscaleComodatario<>'' "
        End If

        ' Keeps concessions active at some point in the filter year: with Y, one running from Y-2
        ' to Y passes, one ending in Y-1 is dropped, and an open-ended one passes.
        If filtroAnnoVerifica.Trim <> "" Then
            strSQL += " AND YEAR(DataInizio)<=" & DB.fNum(filtroAnnoVerifica)
            strSQL += " AND (YEAR(DataFine)>=" & DB.fNum(filtroAnnoVerifica) & " OR DataFine IS NULL )"
        End If

        ' Each leading part of the bound is compared as text with the name's leading part of the
        ' same length, so with "BE" a surname starting "CA" passes. The
        ' company name counts as an alternative only when it is not blank.
        If letteraDa.Trim <> "" Then
            ' One AND group is added per character of the untrimmed bound, so "BE" adds the groups
            ' for "B" and "BE", and spaces inside or after the bound become part of the prefixes.
            For c As Integer = 0 To letteraDa.Length - 1
                strSQL += " AND ( "
                strSQL += "  UPPER(" & DB.Mid("Cognome", 1, c + 1) & ")>=" & DB.fStr(letteraDa.ToUpper.Substring(0, c + 1))
                strSQL += "     OR (UPPER(" & DB.Mid("RagioneSociale", 1, c + 1) & ")>=" & DB.fStr(letteraDa.ToUpper.Substring(0, c + 1)) & " AND RagioneSociale IS NOT NULL AND LTRIM(RTRIM(RagioneSociale))<>'') "
                strSQL += "     ) "
            Next
        End If

        ' Inclusive of every name starting with the bound: with "BE", a surname starting "BEZ"
        ' gives "B" <= "B" and "BE" <= "BE", so it passes.
        If letteraA.Trim <> "" Then
            For c As Integer = 0 To letteraA.Length - 1
                strSQL += " AND ( "
                strSQL += "  UPPER(" & DB.Mid("Cognome", 1, c + 1) & ")<=" & DB.fStr(letteraA.ToUpper.Substring(0, c + 1))
                strSQL += "     OR (UPPER(" & DB.Mid("RagioneSociale", 1, c + 1) & ")<=" & DB.fStr(letteraA.ToUpper.Substring(0, c + 1)) & " AND RagioneSociale IS NOT NULL AND LTRIM(RTRIM(RagioneSociale))<>'') "
                strSQL += "     ) "
            Next
        End If

        ' Matches the fragment anywhere in the contributor's tax code or VAT number, not in the
        ' comodatario code stored on the concession.
        If codFiscale.Trim <> "" Then
            strSQL += " AND (CodiceFiscale LIKE " & DB.fStr("%" & codFiscale & "%") & " OR PartitaIVA  LIKE " & DB.fStr("%" & codFiscale & "%") & ")"
        End If

        ' The caller reads Rows.Count from the result directly, so the search must return a table.
        DB.ExecQry(strSQL, res, Me.ConnessionUtilizzare, Nothing)
        Return res
    End Function

End Class
