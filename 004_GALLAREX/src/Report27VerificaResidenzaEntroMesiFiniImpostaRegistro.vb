' Produces a semicolon-separated report of notes from ICI_Nota whose DataValiditaAtto falls in an
' optional date range, with one block of rows per note. AvviaAnalisiNoteVariazione drives the run.
' It loads the notes with NotaRicerca and, for each note, fetches its subjects and properties
' through ICI and applies the category filters. It then runs the two ControllaSetta checks and
' passes everything to StampaAccertamento. The checks must run before printing, because they add
' the IndirizzoResidenzaEntroMesi and Cessione columns that the printer reads. The run opens
' ConnessionUtilizzare and shares it with RicercaAnagrafeResidenti, and it updates public counters
' and raises AvanzamentoElaborazione once per note. Annulla sets a flag that the loop checks after
' each progress event.
Imports System.Text

Public Class Report27VerificaResidenzaEntroMesiFiniImpostaRegistro


    ''' <summary>
    ''' Opened at the start of AvviaAnalisiNoteVariazione and handed to ExecQry by
    ''' RicercaAnagrafeResidenti; it is closed at the normal end of the run, on cancellation, or
    ''' when loading the notes fails, while NotaRicerca passes Nothing instead of this connection.
    ''' </summary>
    Public Property ConnessionUtilizzare As System.Data.Common.DbConnection

    ''' <summary>
    ''' Reset to False at the start of every run; the note loop reads it right after raising the
    ''' progress event, so a handler that calls Annulla stops the run before the current note is
    ''' processed.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    Public ReadOnly Property ElaborazioneAnnullata As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    ''' <summary>
    ''' Count of notes whose processing threw; each one gets a line in the timestamped error log and
    ''' the loop moves on to the next note.
    ''' </summary>
    Public Property NumeroErrori As Integer

    ''' <summary>
    ''' Takes effect only at the next per-note check in AvviaAnalisiNoteVariazione; the note being
    ''' processed at that moment is finished first.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' Counts every note reached, including skipped and failed ones; against NumeroRecordElaborare
    ''' it gives the progress fraction, e.g. 30 of 120 is 25%.
    ''' </summary>
    Public Property ProgressoCorrente As Integer

    ''' <summary>
    ''' Notes dropped because none of their properties passed the category filter; they are not
    ''' counted in NumeroAccertamenti.
    ''' </summary>
    Public Property NumeroRecordSaltatiNonCategoria As Integer

    Public Property NumeroRecordElaborare As Integer

    ''' <summary>
    ''' Incremented just before each note is printed, so it also serves as the block id written in
    ''' the first column of every row of that note.
    ''' </summary>
    Public Property NumeroAccertamenti As Integer

    'Esclude i soggetti dall'analisi della residenza entro mesi
    Public Sub InizializzaElencoSoggettiEscludereElaborazione(fileName As String, ByRef elencoAE As List(Of String))

        ' A new list is always assigned, so the caller gets an empty list when fileName is blank.
        elencoAE = New List(Of String)

        ' A blank or whitespace-only name means no exclusion file; a Nothing name would throw on
        ' Trim.
        If Not fileName.Trim = "" Then
            Using sr As New System.IO.StreamReader(fileName)
            While Not sr.EndOfStream
                Dim app As String = sr.ReadLine
                If Not app.Trim = "" Then
                    ' Short codes are left-padded with zeros to 11 characters, e.g. "1234567"
                    ' becomes "00001234567"; the untrimmed line is padded, so surrounding spaces
                    ' count toward the length and are kept in the stored value.
                    app = If(app.Length < 11, app.PadLeft(11, "0"c), app)
                    elencoAE.Add(app)
                End If
            End While
            End Using
        End If

    End Sub

    Public Sub AvviaAnalisiNoteVariazione(filtroDataNotaDal As String, filtroDataNotaAL As String, filtroNumeroMesi As String, filtroNumeroAnniCessione As String, filtroCategoria As String, filtroCategoriaEscludere As String, filtroEscludiDettagliAltreCategorie As Boolean, filtroEscludiDettagliCatEccetto As String, fileOutput As String)

        ' Append is False, so an existing report file is overwritten; text is written in the
        ' system default code page.
        Dim outSW As New System.IO.StreamWriter(fileOutput, False, Encoding.Default)

        ' The relative name puts the log in the current working directory, stamped to the second.
        Dim ficErrori As String = String.Format("report27Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim errWriter As New System.IO.StreamWriter(ficErrori)

        mElaborazioneAnnullata = False
        Dim tblNoteVarPrinc As System.Data.DataTable = Nothing
        Try
            ' If either the connection or the note query fails, both writers and the connection
            ' are closed and the exception goes to the caller; the output file has already been
            ' created empty by then.
            ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection()

            tblNoteVarPrinc = NotaRicerca(filtroDataNotaDal, filtroDataNotaAL)
        Catch
            outSW.Close()
            errWriter.Close()
            If Not ConnessionUtilizzare Is Nothing Then ConnessionUtilizzare.Close()
            Throw
        End Try

        ' Counters are reset only after the notes loaded, so a failed load leaves the previous
        ' run's values in place.
        ProgressoCorrente = 0
        NumeroErrori = 0

        NumeroRecordElaborare = tblNoteVarPrinc.Rows.Count
        NumeroAccertamenti = 0
        NumeroRecordSaltatiNonCategoria = 0
        For i As Integer = 0 To tblNoteVarPrinc.Rows.Count - 1

            ' Each note has its own Try, so a failure on one note is logged and counted without
            ' stopping the loop.
            Try
                ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()

                ' On cancellation, the rows already written stay in the output file; the
                ' connection is closed directly here.
                If ElaborazioneAnnullata Then
                    errWriter.Close()
                    outSW.Close()
                    ConnessionUtilizzare.Close()
                    Exit Sub
                End If

                ' Both tables start as Nothing; tblNoteVariazioneSoggetti is passed to
                ' NotaOttieniIntestatari and is later read as filled, so that call must populate
                ' it.
                Dim tblNoteVariazioneSoggetti As Data.DataTable = Nothing
                Dim tblNoteVariazioneImmobili As Data.DataTable = Nothing

                Dim immobileVendutoEntroAnni As Boolean = False
                Dim residenzaEntroMesi As Boolean = False

                Dim listaIntestatari As List(Of ImmobiliSoggettiTitolari)

                'Carica i dati dalla nota
                listaIntestatari = New ICI().NotaOttieniIntestatari(tblNoteVarPrinc.Rows(i)("IDImport").ToString, tblNoteVarPrinc.Rows(i)("NumeroNota").ToString, "", "", tblNoteVariazioneSoggetti)
                tblNoteVariazioneImmobili = New ICI().NotaOttieniImmobili(tblNoteVarPrinc.Rows(i)("IDImport").ToString, tblNoteVarPrinc.Rows(i)("NumeroNota").ToString, listaIntestatari)

                ' The note is kept when filtroCategoria is blank, or when at least one property's
                ' Categoria contains it case-insensitively and contains none of the
                ' comma-separated fragments in filtroCategoriaEscludere. For example, "A" with
                ' exclusion "A10" keeps "A02" and rejects "A10". Fragments are not trimmed, so in
                ' "A10, C" the second fragment is " C". Plain And evaluates the Count even when
                ' the filter is blank, and a null Categoria throws and is counted as an error.
                If filtroCategoria.Trim() <> "" And _
                       Linq.Enumerable.Count(tblNoteVariazioneImmobili.AsEnumerable().Where(Function(x)
                                                                                              Dim incluso As Boolean = x.Field(Of String)("Categoria").ToUpper.Contains(filtroCategoria.ToUpper)
                                                                                              If filtroCategoriaEscludere.Trim() <> "" Then
                                                                                                  incluso = incluso And filtroCategoriaEscludere.Split(","c).All(Function(y) Not x.Field(Of String)("Categoria").ToUpper.Contains(y.ToUpper))
                                                                                              End If
                                                                                              Return incluso
                                                                                          End Function)) = 0 Then
                    NumeroRecordSaltatiNonCategoria += 1
                    Continue For
                End If

                'Filtra solo le categorie richieste
                If filtroEscludiDettagliAltreCategorie Then
                    ' Uses the same rule, but a property whose Categoria contains any fragment of
                    ' filtroEscludiDettagliCatEccetto is kept anyway. CopyToDataTable builds a new
                    ' table, so later columns are added to this copy. If no row survives, which
                    ' can happen when filtroCategoria is blank and the exclusions reject
                    ' everything, CopyToDataTable throws and the note is counted as an error.
                    tblNoteVariazioneImmobili = tblNoteVariazioneImmobili.AsEnumerable().Where(Function(x)
                                                                                                   Dim incluso As Boolean = x.Field(Of String)("Categoria").ToUpper.Contains(filtroCategoria.ToUpper)
                                                                                                   If filtroCategoriaEscludere.Trim() <> "" Then
                                                                                                       incluso = incluso And filtroCategoriaEscludere.Split(","c).All(Function(y) Not x.Field(Of String)("Categoria").ToUpper.Contains(y.ToUpper))
                                                                                                   End If
                                                                                                   If filtroEscludiDettagliCatEccetto.Trim() <> "" Then
                                                                                                       incluso = incluso Or filtroEscludiDettagliCatEccetto.Split(","c).Any(Function(y) x.Field(Of String)("Categoria").ToUpper.Contains(y.ToUpper))
                                                                                                   End If
                                                                                                   Return incluso
                                                                                               End Function).CopyToDataTable()
                End If

                'Controlla e setta se il soggetto ha avuto residenza entro i mesi specificati
                residenzaEntroMesi = ControllaSettaResidenzaEntroMesiSoggettiFavore(tblNoteVarPrinc.Rows(i)("DataValiditaAtto").ToString, filtroNumeroMesi, tblNoteVariazioneSoggetti)

                'Controlla che l'immobile risulti come venduto entro gli anni specificati
                immobileVendutoEntroAnni = ControllaSettaImmobileVendutoEntroAnni(tblNoteVarPrinc.Rows(i)("DataValiditaAtto").ToString, filtroNumeroAnniCessione, tblNoteVariazioneSoggetti, tblNoteVariazioneImmobili)

                ' Both checks above must already have run: they add the
                ' IndirizzoResidenzaEntroMesi and Cessione columns that StampaAccertamento reads,
                ' and a missing column would make printing throw.
                NumeroAccertamenti += 1
                StampaAccertamento(outSW, tblNoteVarPrinc.Rows(i), tblNoteVariazioneSoggetti, tblNoteVariazioneImmobili, residenzaEntroMesi, immobileVendutoEntroAnni)

            Catch ex As Exception
                ' Lines already written for a note that fails during printing remain in the
                ' report; the logged index i is zero-based.
                NumeroErrori += 1
                errWriter.WriteLine("Errore durante l'elaborazione della nota " & i.ToString & " Num.Nota:" & tblNoteVarPrinc.Rows(i)("NumeroNota").ToString & ", Err:" & ex.Message)
            End Try

        Next

        errWriter.Close()

        outSW.Close()
        ConnessionUtilizzare.Close()

    End Sub

    ''' <summary>
    ''' A sale is found when a "favore" subject of the note has a "contro" row in the history that
    ''' ICI.RicercaCodiceFiscale returns for their fiscal code. That row's DataAtto must be on or
    ''' after the act date, with Fn.DifferenzaAnni between the two dates no greater than
    ''' filtNumeroAnni. Every note property whose cadastral identifiers match that history row gets
    ''' the DataAtto in Cessione, and the result becomes True.
    ''' </summary>
    Public Function ControllaSettaImmobileVendutoEntroAnni(ByVal datavaliditaatto As String, ByVal filtNumeroAnni As String, ByRef tblNoteVariazioneSoggetti As Data.DataTable, ByVal tblNotevariazioneImmobili As Data.DataTable) As Boolean

        ControllaSettaImmobileVendutoEntroAnni = False

        ' The column is added even when nothing matches, so printing can always read it; adding it
        ' to a table that already has Cessione throws, so this runs once per table.
        tblNotevariazioneImmobili.Columns.Add("Cessione")

        'Controlla solo i soggetti che sono  Favore
        For Each riga In tblNoteVariazioneSoggetti.Rows

            ' Only subjects whose Titolarita equals "favore", ignoring case, are checked; "contro"
            ' subjects and other values are skipped.
            If riga("Titolarita").ToString.ToLower = "favore" Then

                Dim gestoreIci As New ICI
                Dim tblTitolaritaImmobileStorico As Data.DataTable = gestoreIci.RicercaCodiceFiscale(riga("CodiceFiscale").ToString, "")

                For Each rigat In tblTitolaritaImmobileStorico.Rows

                    ' Plain And evaluates all three conditions; CDbl on a blank filtNumeroAnni
                    ' throws, and the note is then counted as an error.
                    If rigat("Titolarita").ToString.ToLower = "contro" And _
                        Fn.cnDate(rigat("DataAtto").ToString) >= Fn.cnDate(datavaliditaatto) And _
                         Fn.DifferenzaAnni(Fn.cnDate(datavaliditaatto), Fn.cnDate(rigat("DataAtto").ToString)) <= CDbl(filtNumeroAnni) Then

                        'Controlla se l'immobile risulta ceduto ai soggetti che risultano titolari a favore
                        For Each riganot In tblNotevariazioneImmobili.Rows

                            ' The note's sezioneCensuaria is compared with the history's Sezione;
                            ' all five values are compared as trimmed text, so null on both sides
                            ' becomes "" and counts as equal.
                            If riganot("sezioneCensuaria").ToString.Trim() = rigat("Sezione").ToString.Trim() And _
                                riganot("Foglio").ToString.Trim() = rigat("Foglio").ToString.Trim() And _
                                riganot("Numero").ToString.Trim() = rigat("Numero").ToString.Trim() And _
                                riganot("Denominatore").ToString.Trim() = rigat("Denominatore").ToString.Trim() And _
                                riganot("Subalterno").ToString.Trim() = rigat("Subalterno").ToString.Trim() Then
                                ' When several history rows match the same property, the last one
                                ' processed overwrites Cessione.
                                riganot("Cessione") = rigat("DataAtto").ToString
                                ControllaSettaImmobileVendutoEntroAnni = True
                            End If
                        Next

                    End If
                Next

            End If
        Next

    End Function

    ''' <summary>
    ''' The search covers every calendar year from the act year to the year of act date plus
    ''' filtroNumeroMesi. For example, an act on 20/10/2013 with 15 months gives 20/01/2015, so the
    ''' years searched are 2013 to 2015. A record anywhere in 2015 counts even though the window
    ''' ends in January. A "favore" subject is resident if RicercaAnagrafeResidenti returns any row
    ''' for one of those years.
    ''' </summary>
    Public Function ControllaSettaResidenzaEntroMesiSoggettiFavore(ByVal datavaliditaatto As String, ByVal filtroNumeroMesi As String, ByRef tblNoteVariazioneSoggetti As Data.DataTable) As Boolean

        ControllaSettaResidenzaEntroMesiSoggettiFavore = False

        ' The column is always added, so subjects that are not found print an empty address;
        ' adding it twice to the same table throws.
        tblNoteVariazioneSoggetti.Columns.Add("IndirizzoResidenzaEntroMesi")

        'Individua il range di anni in cui cercare la residenza per l'anno in cui è avvenuto l'acquisto
        'ad esempio acquisto 2013 + 15 mesi (ovvero entro il 2014 2.4 mesi compresi gli estremi)
        'allora pesco l'anagrafe residenti per quell'anno e verifico la residenza con la data inizio dichiarazione
        'al 15 mese successivo.
        Dim annoSuccessivo As Integer = Fn.cnDate(datavaliditaatto).Year
        ' CInt on a blank filtroNumeroMesi throws. A negative value can make annoFineRicerca fall
        ' before annoSuccessivo, and then the year loop does not run and the result stays False.
        Dim annoFineRicerca As Integer = Fn.cnDate(datavaliditaatto).AddMonths(CInt(filtroNumeroMesi)).Year

        For Each riga In tblNoteVariazioneSoggetti.Rows
            'Controlla gli anni a partire dalla nota e verifica se almeno un anno risulta avere avuto una residenza
            'Controlla solo i soggetti che sono  Favore
            If riga("Titolarita").ToString.ToLower = "favore" Then

                For ianno As Integer = annoSuccessivo To annoFineRicerca

                    ' One query runs per subject per year on the shared connection, so a note with
                    ' 3 favore subjects and 3 years can issue up to 9 queries.
                    Dim tblAnagrafeResidenti As Data.DataTable = RicercaAnagrafeResidenti(riga("CodiceFiscale").ToString, CStr(ianno))

                    If tblAnagrafeResidenti.Rows.Count > 0 Then
                        ControllaSettaResidenzaEntroMesiSoggettiFavore = True
                        ' All returned rows share the same fiscal code, and the query orders only
                        ' by ANA_COD_FIS, so which address is stored from row 0 depends on the
                        ' database order.
                        riga("IndirizzoResidenzaEntroMesi") = tblAnagrafeResidenti.Rows(0)("IndirizzoStorico").ToString
                        ' This leaves only the year loop; the remaining favore subjects are still
                        ' checked and each one gets its own address.
                        Exit For
                    End If

                Next

            End If
        Next

    End Function


    ''' <summary>
    ''' Writes a block that opens with a T header row and a D data row for the note, then T plus one
    ''' D row per subject and T plus one D row per property when those tables have rows. Each row
    ''' starts with the note id, T or D, and a section tag. Next come two unformatted flag columns:
    ''' "NO RESIDENZA MESI" when no residence was found and "IMM.VENDUTO" when a sale was found. The
    ''' flags belong to the whole note and repeat on every row.
    ''' </summary>
    Public Sub StampaAccertamento(ByVal sw As System.IO.StreamWriter, ByVal rigaNotaVariazione As Data.DataRow, ByVal tblNoteVariazioneSoggetti As Data.DataTable, ByVal tblNoteVariazioneImmobili As Data.DataTable, ByVal residenzaEntroMesi As Boolean, ByVal immobileVendutoEntroAnni As Boolean)

        'Intestazione
        Dim intestazione As String = String.Concat(Fn.FormattaValoreCsv(NumeroAccertamenti.ToString), ";", Fn.FormattaValoreCsv("T"), ";", Fn.FormattaValoreCsv("NOTAVAR"), ";") & _
                                     IIf(residenzaEntroMesi, "", "NO RESIDENZA MESI") & ";" & IIf(immobileVendutoEntroAnni, "IMM.VENDUTO", "") & ";" & _
                                     Fn.FormattaValoreCsv("Periodo Flusso") & ";" & _
                                     Fn.FormattaValoreCsv("Tipo Nota") & ";" & _
                                     Fn.FormattaValoreCsv("Numero Nota") & ";" & _
                                     Fn.FormattaValoreCsv("Progressivo Nota") & ";" & _
                                     Fn.FormattaValoreCsv("Anno") & ";" & _
                                     Fn.FormattaValoreCsv("Data Validita Atto") & ";" & _
                                     Fn.FormattaValoreCsv("Descrizione Esito Nota") & ";" & _
                                     Fn.FormattaValoreCsv("Cognome/Nome Rogante") & ";" & Fn.FormattaValoreCsv("Esito Nota") & ";"
        sw.WriteLine(intestazione)

        Dim corpo As String = String.Concat(Fn.FormattaValoreCsv(NumeroAccertamenti.ToString), ";", Fn.FormattaValoreCsv("D"), ";", Fn.FormattaValoreCsv("NOTAVAR"), ";") & _
                                             IIf(residenzaEntroMesi, "", "NO RESIDENZA MESI") & ";" & IIf(immobileVendutoEntroAnni, "IMM.VENDUTO", "") & ";" & _
                              Fn.FormattaValoreCsv(rigaNotaVariazione("PeriodoFlusso").ToString) & ";" & _
                              Fn.FormattaValoreCsv(rigaNotaVariazione("TipoNota").ToString) & ";" & _
                              Fn.FormattaValoreCsv(rigaNotaVariazione("NumeroNota").ToString) & ";" & _
                              Fn.FormattaValoreCsv(rigaNotaVariazione("ProgressivoNota").ToString) & ";" & _
                              Fn.FormattaValoreCsv(rigaNotaVariazione("Anno").ToString) & ";" & _
                              Fn.FormattaValoreCsv(rigaNotaVariazione("DataValiditaAtto").ToString) & ";" & _
                              Fn.FormattaValoreCsv(rigaNotaVariazione("DescrizioneEsitoNota").ToString) & ";" & _
                              Fn.FormattaValoreCsv(rigaNotaVariazione("CognomeNome").ToString) & ";" & Fn.FormattaValoreCsv(rigaNotaVariazione("EsitoNota").ToString) & ";"
        sw.WriteLine(corpo)

        ' A missing or empty subject table skips both the subject header and its rows, so the note
        ' block ends with the properties.
        If Not tblNoteVariazioneSoggetti Is Nothing AndAlso tblNoteVariazioneSoggetti.Rows.Count > 0 Then

            'Intestazione
            Dim intestazione_dettaglio_sog As String = String.Concat(Fn.FormattaValoreCsv(NumeroAccertamenti.ToString), ";", Fn.FormattaValoreCsv("T"), ";", Fn.FormattaValoreCsv("NOTAVARSOGG"), ";") & _
             IIf(residenzaEntroMesi, "", "NO RESIDENZA MESI") & ";" & IIf(immobileVendutoEntroAnni, "IMM.VENDUTO", "") & ";" & _
             Fn.FormattaValoreCsv("Lotto") & ";" & _
             Fn.FormattaValoreCsv("Tipo") & ";" & _
             Fn.FormattaValoreCsv("Cod.Fiscale") & ";" & _
             Fn.FormattaValoreCsv("Denominazione") & ";" & _
             Fn.FormattaValoreCsv("Titolarita") & ";" & _
             Fn.FormattaValoreCsv("Diritto") & ";" & _
             Fn.FormattaValoreCsv("Possesso") & ";" & _
             Fn.FormattaValoreCsv("Regime") & ";" & _
             Fn.FormattaValoreCsv("Indirizzo Residenza Entro Mesi") & ";"
            sw.WriteLine(intestazione_dettaglio_sog)

            For Each riga As Data.DataRow In tblNoteVariazioneSoggetti.Rows
                Dim corpoDettaglioSoggetto As String = String.Concat(Fn.FormattaValoreCsv(NumeroAccertamenti.ToString), ";", Fn.FormattaValoreCsv("D"), ";", Fn.FormattaValoreCsv("NOTAVARSOGG"), ";") & _
                 IIf(residenzaEntroMesi, "", "NO RESIDENZA MESI") & ";" & IIf(immobileVendutoEntroAnni, "IMM.VENDUTO", "") & ";" & _
                                                      Fn.FormattaValoreCsv(riga("Lotto").ToString) & ";" & _
                                                      Fn.FormattaValoreCsv(riga("Tipo").ToString) & ";" & _
                                                      Fn.FormattaValoreCsv(riga("CodiceFiscale").ToString) & ";" & _
                                                      Fn.FormattaValoreCsv(riga("Denominazione").ToString) & ";" & _
                                                      Fn.FormattaValoreCsv(riga("Titolarita").ToString) & ";" & _
                                                      Fn.FormattaValoreCsv(riga("Diritto").ToString) & ";" & _
                                                      Fn.FormattaValoreCsv(riga("Possesso").ToString) & ";" & _
                                                      Fn.FormattaValoreCsv(riga("Regime").ToString) & ";" & Fn.FormattaValoreCsv(riga("IndirizzoResidenzaEntroMesi").ToString) & ";"
                sw.WriteLine(corpoDettaglioSoggetto)
            Next
        End If

        ' This section reads the Cessione column, which exists only after
        ' ControllaSettaImmobileVendutoEntroAnni has run on this same table.
        If Not tblNoteVariazioneImmobili Is Nothing AndAlso tblNoteVariazioneImmobili.Rows.Count > 0 Then

            'Intestazione
            Dim intestazione_dettaglio_imm As String = String.Concat(Fn.FormattaValoreCsv(NumeroAccertamenti.ToString), ";", Fn.FormattaValoreCsv("T"), ";", Fn.FormattaValoreCsv("NOTAVARIMM"), ";") & _
              IIf(residenzaEntroMesi, "", "NO RESIDENZA MESI") & ";" & IIf(immobileVendutoEntroAnni, "IMM.VENDUTO", "") & ";" & _
           Fn.FormattaValoreCsv("Lotto") & ";" & _
             Fn.FormattaValoreCsv("Tipo immobile") & ";" & _
             Fn.FormattaValoreCsv("Categoria") & ";" & _
             Fn.FormattaValoreCsv("Sezione") & ";" & _
             Fn.FormattaValoreCsv("Foglio") & ";" & _
             Fn.FormattaValoreCsv("Numero") & ";" & _
             Fn.FormattaValoreCsv("Denominatore") & ";" & _
             Fn.FormattaValoreCsv("Subalterno") & ";" & _
             Fn.FormattaValoreCsv("Esito") & ";" & _
             Fn.FormattaValoreCsv("Indirizzo") & ";" & _
             Fn.FormattaValoreCsv("Ceduto il") & ";"
            sw.WriteLine(intestazione_dettaglio_imm)

            For iri As Integer = 0 To tblNoteVariazioneImmobili.Rows.Count - 1
                Dim corpoDettaglioImmobile As String = Fn.FormattaValoreCsv(NumeroAccertamenti.ToString) & ";" & Fn.FormattaValoreCsv("D") & ";" & Fn.FormattaValoreCsv("NOTAVARIMM") & ";" & _
                 IIf(residenzaEntroMesi, "", "NO RESIDENZA MESI") & ";" & IIf(immobileVendutoEntroAnni, "IMM.VENDUTO", "") & ";" &
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("Lotto").ToString) & ";" & _
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("Immobile").ToString) & ";" & _
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("Categoria").ToString) & ";" & _
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("sezioneCensuaria").ToString) & ";" & _
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("Foglio").ToString) & ";" & _
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("Numero").ToString) & ";" & _
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("Denominatore").ToString) & ";" & _
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("Subalterno").ToString) & ";" & _
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("Esito").ToString) & ";" & _
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("Indirizzo").ToString) & ";" & _
                                                       Fn.FormattaValoreCsv(tblNoteVariazioneImmobili.Rows(iri)("Cessione").ToString) & ";"
                sw.WriteLine(corpoDettaglioImmobile)
            Next


        End If

    End Sub


    ''' <summary>
    ''' AvanzamentoElaborazione is raised synchronously once per note on the thread running the
    ''' loop, before the cancellation check.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()

    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    ''' <summary>
    ''' Builds the SQL as text through the Dichiarazioni.DB helpers. The WHERE clause requires
    ''' matching IDImport on ICI_trascrizione and ICI_Rogante, so notes without those rows are left
    ''' out despite the outer joins. Only the dates are filtered.
    ''' </summary>
    Public Function NotaRicerca(ByVal filtroDataAttoDal As String, ByVal filtroDataAttoAl As String) As Data.DataTable

        'Condizioni di filtro
        Dim selQry As String = " SELECT ICI_Nota.IDImport," & _
        Dichiarazioni.DB.FormatDateMMYYYY("ICI_DatiGenerali.DataIniziale") & " AS PeriodoFlusso, ICI_Nota.TipoNota, ICI_Nota.NumeroNota, ICI_Nota.ProgressivoNota," & _
        Dichiarazioni.DB.Year(Dichiarazioni.DB.fCnDate("ICI_Nota.Anno")) & " AS Anno," & _
        Dichiarazioni.DB.FormatDateDDMMYYYY("ICI_Nota.DataValiditaAtto") & " AS DataValiditaAtto," & _
        "ICI_TipEsitoNota.Descrizione AS DescrizioneEsitoNota , ICI_Rogante.CognomeNome, ICI_Nota.EsitoNota " & _
         " FROM (((ICI_trascrizione  RIGHT JOIN ICI_Nota ON ICI_trascrizione.trascrizione_ID = ICI_Nota.trascrizione_id) " & _
        " LEFT JOIN ICI_Rogante ON ICI_trascrizione.trascrizione_ID = ICI_Rogante.trascrizione_Id) " & _
        " LEFT JOIN ICI_TipEsitoNota ON ICI_Nota.EsitoNota=ICI_TipEsitoNota.ID)" & _
        " LEFT JOIN ICI_DatiGenerali ON ICI_Nota.IDImport=ICI_DatiGenerali.IDImport" & _
        " WHERE  ICI_Nota.IDImport=ICI_trascrizione.IDImport AND ICI_trascrizione.IDimport=ICI_rogante.IDimport"

        ' A blank bound leaves that side of the range open. The stored DataValiditaAtto is
        ' formatted as dd/mm/yyyy and converted back with fCnDate, so it compares as a date
        ' against the fDateCmp literal.
        If filtroDataAttoDal.Trim() <> "" Then
            selQry &= " AND " & Dichiarazioni.DB.fCnDate(Dichiarazioni.DB.FormatDateDDMMYYYY("ICI_Nota.DataValiditaAtto")) & ">=" & Dichiarazioni.DB.fDateCmp(filtroDataAttoDal)
        End If

        If filtroDataAttoAl.Trim() <> "" Then
            selQry &= " AND " & Dichiarazioni.DB.fCnDate(Dichiarazioni.DB.FormatDateDDMMYYYY("ICI_Nota.DataValiditaAtto")) & "<=" & Dichiarazioni.DB.fDateCmp(filtroDataAttoAl)
        End If

        Dim tblNoteVariazionePrincipali As New Data.DataTable
        ' Runs with Nothing as the connection, unlike RicercaAnagrafeResidenti, which uses
        ' ConnessionUtilizzare.
        Dichiarazioni.DB.ExecQry(selQry, tblNoteVariazionePrincipali, Nothing, Nothing)

        Return tblNoteVariazionePrincipali

    End Function

    ''' <summary>
    ''' Returns the registry rows for one fiscal code and one registry year. IndirizzoStorico is
    ''' that year's address, which is what the residence check stores. IndirizzoResidenza comes from
    ''' the subquery and is the address of the latest year on record for the same code.
    ''' </summary>
    Public Function RicercaAnagrafeResidenti(ByVal cf As String, ByVal anno As String) As Data.DataTable

        Dim selQry As String
        Dim tblAnagrafe As Data.DataTable = Nothing

        selQry = "  SELECT ANA_COD_FIS," & Dichiarazioni.DB.fCnStr("ANA_NUM_FAM") & " ANA_NUM_FAM,ANA_COGNOME,ANA_NOME,"

        selQry += Dichiarazioni.DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM,"

        selQry += Dichiarazioni.DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & Dichiarazioni.DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,"

        selQry += "ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,"

        ' TOP 1 with ORDER BY ANA_ANNO_ANAGRAFICA DESC picks the most recent registry year,
        ' independent of the requested year.
        selQry += "(SELECT TOP 1 ar.ANA_INDIRIZZO FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC) " & _
         " AS IndirizzoResidenza,ANA_INDIRIZZO AS IndirizzoStorico,ANA_COD_FIS_CONIUGE,ANA_DES_STATO_CIV," &
             Dichiarazioni.DB.fDateR("ANA_DATA_CB_ABIT") & " AS FANA_DATA_CB_ABIT"

        selQry += " FROM ENT_AnagrafeResidenti "
        selQry += "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "

        ' Both filter values go through the helpers fStr and fNum rather than being concatenated
        ' raw.
        selQry += " WHERE   ANA_COD_FIS=" & Dichiarazioni.DB.fStr(cf)
        selQry += "   AND ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(anno)

        selQry += " ORDER BY ANA_COD_FIS"

        Dichiarazioni.DB.ExecQry(selQry, tblAnagrafe, ConnessionUtilizzare, Nothing)

        Return tblAnagrafe

    End Function

End Class
