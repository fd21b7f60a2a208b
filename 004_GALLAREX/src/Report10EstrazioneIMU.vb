' Builds a semicolon-separated extraction file of property owners and the taxable incomes of their
' registered household, and writes each failing owner to a timestamped error log. AvviaEstrazione
' drives the run: it loads owner/property rows sorted by owner, walks them one owner group at a
' time, looks up the household and income declarations on a shared connection, applies the
' caller's filters, and writes a property section and an income section for each group that
' passes. Income rows go through three reductions in order: substitute (S) rows are dropped where
' the same person has a 3 or U row, only the last IdentificativoTelematico per declarant and
' substitute is kept, then only adult rows with year-specific CodiceQuadro codes are kept and
' summed. The progress fields, the AvanzamentoElaborazione event and Annulla let a caller follow
' and stop a run.
Imports System.IO
Imports Dichiarazioni
Public Class Report10EstrazioneIMU
 ''' <summary>
 ''' Set by AvviaEstrazione at the start of each run and closed in its Finally block.
 ''' OttieniNucleoFamiliare, RicercaNucleoFamiliare and OttieniRedditiPersone pass it to their
 ''' queries, so they depend on a run having set it; OttieniSoggettiImmobili and OttieniAgevolazioni
 ''' pass Nothing instead.
 ''' </summary>
 Private mConnessioneUtilizzare As Common.DbConnection
    ''' <summary>
   ''' Interrompe il caricamento, aggiornando il file di log
   ''' </summary>
   Private mElaborazioneAnnullata As Boolean
   Public Property ConnessionUtilizzare() As Common.DbConnection
      Get
         Return mConnessioneUtilizzare
      End Get
      Set(ByVal value As Common.DbConnection)
         mConnessioneUtilizzare = value
      End Set
   End Property
   ''' <summary>
   ''' Read by AvviaEstrazione after each owner group; when True, the run closes its files and
   ''' returns, keeping the groups already written.
   ''' </summary>
   Public ReadOnly Property ElaborazioneAnnullata() As Boolean
      Get
         Return Me.mElaborazioneAnnullata
      End Get
   End Property
   ''' <summary>
   ''' Numero errori rilevati durante lo svolgimento
   ''' </summary>
   Private mNumeroErrori As Integer
   ''' <summary>
   ''' Reset to zero at the start of each run and increased by one for each owner group whose
   ''' processing threw; the matching messages go to the error log.
   ''' </summary>
   Public Property NumeroErrori() As Integer
      Get
         Return mNumeroErrori
      End Get
      Set(ByVal value As Integer)
         mNumeroErrori = value
      End Set
   End Property
   ''' <summary>
   ''' Only raises the flag. The loop in AvviaEstrazione checks it after finishing a group, so a
   ''' group already in progress is still written in full.
   ''' </summary>
   Public Sub Annulla()
      Me.mElaborazioneAnnullata = True
   End Sub
   ''' <summary>
   ''' Index of the first row of the owner group being processed, not a count of groups. Progress
   ''' therefore jumps by the size of each group.
   ''' </summary>
   Private mProgressoCorrente As Integer
   ''' <summary>
   ''' Total row count of the owner/property table, so ProgressoCorrente / NumeroRecordElaborare
   ''' gives the fraction of rows reached.
   ''' </summary>
   Private mNumeroRecordElaborare As Integer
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
   Sub New()
   End Sub
   Public Delegate Sub AvanzamentoElaborazioneDelegato()
   ''' <summary>
   ''' Raised once per owner group, before that group is processed and after ProgressoCorrente is
   ''' updated, so handlers can read the current index.
   ''' </summary>
   Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

   ''' <summary>
   ''' Counts the household members whose age at 31 December of the given year is within the
   ''' threshold. Every row is counted, whatever its family relation. AvviaEstrazione uses the count
   ''' for the filter on members under a given age.
   ''' </summary>
   Public Function ContaFigliMinoriDi(ByVal tblAnagra As DataTable, anno As String, ByVal annoMinoreDi As String) As Integer
      Dim retVal As Integer
      Dim conteggio As Integer
      ' A household table is missing when the owner has no family number in the registry for that
      ' year, so the count is zero and the under-age filter then excludes the owner.
      If tblAnagra Is Nothing Then
         retVal = 0
      Else
         conteggio = 0
         For Each rUp As DataRow In tblAnagra.Rows
            ' Rows with a birth date that does not parse are skipped. A threshold that is not
            ' numeric makes the test fail for every row, so the result is 0.
            If IsDate(rUp.Item("FANA_DATA_NAS").ToString, Fn.FormatoData.Completo) And isLong(annoMinoreDi) Then
               ' The reference date is the last day of the extraction year, so a member's age is
               ' measured at year end rather than at the run date.
               If DifferenzaAnni(Date.Parse(rUp.Item("FANA_DATA_NAS").ToString), Date.Parse("31/12/" & anno)) <= cnInt(annoMinoreDi) Then
                  conteggio = conteggio + 1
               End If
            End If
         Next
         retVal = conteggio
      End If
      Return retVal
   End Function

   ''' <summary>
   ''' One entry per declarant and withholding-agent pair, holding the latest telematic identifier
   ''' seen for that pair; built and read only by OttieniRedditiUltimeDichiarazioni.
   ''' </summary>
   Public Class DatiUltimaDichiarazione
      Public CFSoggetto As String
      Public IdentificativoTelematico As String
      Public CFSostitutoImposta As String
   End Class
   ''' <summary>
   ''' Writes the extraction to fileOutput. Blank range bounds (redditoDa/redditoA,
   ''' immobiliDa/immobiliA) are ignored and set bounds are inclusive. filtroTipoPersona 1 keeps
   ''' only owners without VAT number whose code is not 11 characters, 2 keeps the others, and any
   ''' other value keeps both. filtroCategorie is a comma list of cadastral categories. Per-owner
   ''' failures are counted, logged and skipped. A failure while loading the owner table ends the
   ''' run, after the Finally block closes the files and the connection.
   ''' </summary>
   Public Sub AvviaEstrazione(anno As String, _
                              redditoDa As String, _
                              redditoA As String, _
                              immobiliDa As String, _
                              immobiliA As String, _
                              filtroTipoPersona As Integer, _
                              soloRedditiProprietario As Boolean, _
                              almenoAbitazionePrincipale As Boolean, _
                              filtroCategorie As String, _
                              filtroConAgevolazioni As Boolean, _
                              filtroConMinoriDiAnni As Boolean, _
                              filtroMinoriAnni As String, _
                              fileOutput As String)

      Dim lstCFdaEstrarre As New List(Of String)
      Dim tblSoggettiImmobili As DataTable
      Dim progrRiga As Integer
      Dim codFiscaleCorrente As String
      Dim tblNucleoFamReddit As DataTable
      Dim numERecord As Integer
      Dim tblRedditi As DataTable
      Dim lstCFRiferimentiCorrentiPerCercareRedditi As List(Of String)
      Dim tblRedditiImponibili As DataTable = New DataTable
      Dim totRedd As Integer
      Dim nucleoValido As Boolean
      Dim nCorrImmobili As Integer
      Dim nOcc As Integer
      Dim rimosseDich As Boolean
      Dim rimosse770 As Boolean
      Dim numeroFam As String
      Dim riposo730Unico As Boolean = False
      Dim errSwPrincipale As Boolean
      ' Both writers are opened before the Try block, so they exist for the whole run. The log
      ' name has no directory, so it is created in the process's current directory.
      Dim fileScrittura As New StreamWriter(fileOutput)
      ' The yyyyMMddHHmmss timestamp gives each run its own log file unless two runs start within
      ' the same second.
      Dim fileLogErrori As String = String.Format("report10Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
      Dim sw As New StreamWriter(fileLogErrori)
      Try
      ' Cleared here so that an Annulla call from an earlier run does not stop this one straight
      ' away.
      mElaborazioneAnnullata = False
      ConnessionUtilizzare = DB.GetNewConnection

      ' Only rows with 100% ownership are loaded, and they are ordered by fiscal code then VAT
      ' number. The grouping loop below depends on that order.
      tblSoggettiImmobili = OttieniSoggettiImmobili("100", filtroTipoPersona, filtroCategorie)
      ProgressoCorrente = 0
      NumeroErrori = 0
      NumeroRecordElaborare = tblSoggettiImmobili.Rows.Count

      progrRiga = 0
      codFiscaleCorrente = ""
      ' The loop variable is reassigned inside the body, at the end of a group and in the error
      ' handler, so each pass starts at the first row of a new owner group.
      For i As Integer = 0 To tblSoggettiImmobili.Rows.Count - 1
         Try
            ProgressoCorrente = i 'impostazione progressivo elaborazione
            RaiseEvent AvanzamentoElaborazione()
            ' Same key rule as ChiaveSoggetto: the fiscal code when present, otherwise the VAT
            ' number. The two must stay in step or grouping breaks.
            codFiscaleCorrente = IIf(tblSoggettiImmobili.Rows(i).Item("CodiceFiscale").ToString.Trim <> "", tblSoggettiImmobili.Rows(i).Item("CodiceFiscale").ToString.Trim, tblSoggettiImmobili.Rows(i).Item("PartitaIVA").ToString.Trim)
            If codFiscaleCorrente.Trim = "" Then
               ' Caught by the handler below. Because the key is blank there, no rows are skipped,
               ' and the next pass starts at the following row.
               Throw New Exception("Cod.Fiscale/P.IVA non presente per il soggetto corrente")
            End If

            ' Per-owner state is reset before any lookup, so values left over from the previous
            ' group cannot leak into this one.
            nCorrImmobili = i
            errSwPrincipale = True
            totRedd = 0
            tblNucleoFamReddit = Nothing
            tblRedditiImponibili.Clear()
            lstCFdaEstrarre = New List(Of String)
            nucleoValido = False
            rimosseDich = False
            rimosse770 = False
            numeroFam = ""
            riposo730Unico = False
            ' Fills the household table, the list of fiscal codes to search and the family number
            ' through ByRef arguments. When there is no registry match, the list holds only the
            ' owner's code and the family number stays blank.
            OttieniNucleoFamiliare(codFiscaleCorrente, anno, tblNucleoFamReddit, lstCFdaEstrarre, nucleoValido, numeroFam)

            ' Counted even when the under-age filter is off, so it also runs for every owner.
            nOcc = ContaFigliMinoriDi(tblNucleoFamReddit, anno, filtroMinoriAnni)

            lstCFRiferimentiCorrentiPerCercareRedditi = New List(Of String)
            ' With soloRedditiProprietario only the owner's own returns are searched. Otherwise
            ' the whole household list found above is used.
            If soloRedditiProprietario Then
               lstCFRiferimentiCorrentiPerCercareRedditi.Add(codFiscaleCorrente)
            Else
               lstCFRiferimentiCorrentiPerCercareRedditi = lstCFdaEstrarre
            End If

            ' The removal flags are filled in but not read later in this method.
            tblRedditi = OttieniRedditiPersone(lstCFRiferimentiCorrentiPerCercareRedditi, anno, rimosseDich, rimosse770)
            ' totRedd was reset to 0 above and is increased by FiltraRedditiImponibili. A year
            ' with no code table throws, and that owner goes to the error handler.
            tblRedditiImponibili = FiltraRedditiImponibili(tblRedditi, anno, totRedd)

            ' Groups consecutive rows with the same fiscal code, or VAT number when the code is blank; this relies on
            ' OttieniSoggettiImmobili ordering by CodiceFiscale. The loop runs at least once, so a
            ' group always has one row. Example: rows 4, 5 and 6 share a code and row 7 differs,
            ' giving nCorrImmobili = 7 and numERecord = 3.
            Do
               'conta immobili
               nCorrImmobili = nCorrImmobili + 1
            Loop While nCorrImmobili <> tblSoggettiImmobili.Rows.Count AndAlso ChiaveSoggetto(tblSoggettiImmobili.Rows(nCorrImmobili)) = codFiscaleCorrente
            ' Number of properties in the group, used both by the property-count filter and by the
            ' TOT immobili column.
            numERecord = nCorrImmobili - i

            ' True for an owner with no VAT number whose code is not 11 characters long. For
            ' example, a 16-character personal code is true and an 11-character code is false.
            Dim sbPersona As Boolean = tblSoggettiImmobili.Rows(i).Item("PartitaIVA").ToString.Trim = "" And tblSoggettiImmobili.Rows(i).Item("CodiceFiscale").ToString.Trim.Length <> 11
            ' Each filter only clears errSwPrincipale and none sets it back, so a group is written
            ' only if every active filter passes.
            Select Case filtroTipoPersona
               Case 1
                  If Not sbPersona Then
                     errSwPrincipale = False
                  End If
               Case 2
                  If sbPersona Then
                     errSwPrincipale = False
                  End If
            End Select

            ' Inclusive range on the household's summed taxable income. For example, redditoDa
            ' 10000 with totRedd 9999 excludes the owner, and totRedd 10000 keeps it.
            If (redditoDa.Trim <> "" AndAlso cnInt(redditoDa) > totRedd) Or _
               (redditoA.Trim <> "" AndAlso cnInt(redditoA) < totRedd) Then
               errSwPrincipale = False
            End If

            ' Same inclusive test applied to the number of properties in the group.
            If (immobiliDa.Trim <> "" AndAlso cnInt(immobiliDa) > numERecord) Or _
               (immobiliA.Trim <> "" AndAlso cnInt(immobiliA) < numERecord) Then
               errSwPrincipale = False
            End If

            ' A single property flagged S as main residence in the group is enough to satisfy the
            ' main-residence filter.
            For ic As Integer = i To nCorrImmobili - 1
               'controllo se esiste come abitazione principale per almeno uno degli oggetti del gruppo
               riposo730Unico = riposo730Unico Or (tblSoggettiImmobili.Rows(ic).Item("AbitazionePrincipale").ToString.Trim.ToUpper = "S")
            Next
            If almenoAbitazionePrincipale And Not riposo730Unico Then
               errSwPrincipale = False
            End If

            ' nOcc was computed from the household. An owner with no household table has a count
            ' of zero and is excluded when this filter is on.
            If filtroConMinoriDiAnni And nOcc = 0 Then
               errSwPrincipale = False
            End If

            ' Only the first row of the group is checked, using that row's declarant code and
            ' object code, so reliefs on the owner's other properties are not considered.
            If filtroConAgevolazioni Then
               If OttieniAgevolazioni(tblSoggettiImmobili.Rows(i).Item("CodiceDichiaranteICI").ToString, tblSoggettiImmobili.Rows(i).Item("CodiceOggetto").ToString, anno).Rows.Count = 0 Then
                  errSwPrincipale = False
               End If
            End If
            ' progrRiga increases only for groups that are written, so the numbers in the file run
            ' without gaps. Each written group gets its own header row.
            If errSwPrincipale Then
               progrRiga = progrRiga + 1
               StampaTestataDettaglioImmobile(fileScrittura, progrRiga)
               ' Each property row repeats the group's total income and property count, so every
               ' row can be read on its own.
               For ic As Integer = i To nCorrImmobili - 1
                  'Parte in Esecuzione
                  StampaRecordDettaglioImmobile(fileScrittura, progrRiga, tblSoggettiImmobili.Rows(ic), numERecord, totRedd)
               Next

               'stampa redditi soggetto
               If tblRedditiImponibili.Rows.Count > 0 Then
                  StampaTestataDettaglioRedditi(fileScrittura, progrRiga)
                  For r As Integer = 0 To tblRedditiImponibili.Rows.Count - 1
                     ' All income rows share the group's progressive number and the household
                     ' family number, which is blank when no registry match was found.
                     StampaRecordDettaglioRedditi(fileScrittura, progrRiga, numeroFam, tblRedditiImponibili.Rows(r))
                  Next
               End If
            End If


            ' The For statement then adds one, so the next pass starts at nCorrImmobili and skips
            ' the rest of the group. If an exception escapes before this line, the handler below
            ' skips the rest of the same owner's rows.
            i = nCorrImmobili - 1
            ' Cancellation is seen only here, after a group has been fully written or skipped. The
            ' Finally block still runs after the Return.
            If ElaborazioneAnnullata Then
               sw.Close()
               fileScrittura.Close()
               Return
            End If
         Catch ex As Exception
            ' The log line identifies the failing row by its index and by its declaration year,
            ' number and declarant code.
            NumeroErrori = NumeroErrori + 1
            ' Both files stay open after an error, and processing continues with the next owner.
            sw.WriteLine("Errore durante l'elaborazione della riga " & i.ToString & " Anno:" & tblSoggettiImmobili.Rows(i).Item("AnnoDichiarazione").ToString & ", N°: " & tblSoggettiImmobili.Rows(i).Item("NumeroDichiarazione").ToString & ", Cod.Dichiarante " & tblSoggettiImmobili.Rows(i).Item("CodiceDichiaranteICI").ToString & ", Err:" & ex.Message)
            ' Advances i to the owner's last consecutive row, so the For increment moves on to the
            ' next owner. For example, if a failure occurs on a group spanning rows 4 to 6, i
            ' becomes 6 and the next pass starts at 7.
            Do While codFiscaleCorrente <> "" AndAlso i + 1 < tblSoggettiImmobili.Rows.Count AndAlso ChiaveSoggetto(tblSoggettiImmobili.Rows(i + 1)) = codFiscaleCorrente
               i = i + 1
            Loop
         End Try
      Next
      Finally
      ' Runs on normal end, on cancellation and when loading the owner table fails, so the files
      ' and the connection are released in all three cases.
      sw.Close()
      fileScrittura.Close()
      If Not ConnessionUtilizzare Is Nothing Then ConnessionUtilizzare.Close()
      End Try

   End Sub

   ''' <summary>
   ''' Grouping key for an owner row: the trimmed fiscal code, or the trimmed VAT number when the
   ''' code is blank. It must match how AvviaEstrazione builds codFiscaleCorrente.
   ''' </summary>
   Private Function ChiaveSoggetto(ByVal riga As DataRow) As String
      If riga.Item("CodiceFiscale").ToString.Trim <> "" Then
         Return riga.Item("CodiceFiscale").ToString.Trim
      End If
      Return riga.Item("PartitaIVA").ToString.Trim
   End Function

#Region "Stampe e Estrazione"
   ''' <summary>
   ''' Every row in the file starts with the group's progressive number, the row kind (T or D) and
   ''' the section (D for properties, A for incomes). Values are joined with semicolons, with a
   ''' trailing semicolon after the last value.
   ''' </summary>
   Public Sub StampaTestataDettaglioImmobile(ByVal sw As StreamWriter, progRecCorrente As Integer)
      'Stampa riga di testa
      'T=TESTATA,D=DETTAGLIO,E=ERRORE
      sw.WriteLine(FormattaValoreCsv(progRecCorrente) & ";" & _
                   FormattaValoreCsv("T") & ";" & _
                   FormattaValoreCsv("D") & ";" & _
                   FormattaValoreCsv(" ") & ";" & _
                   FormattaValoreCsv("ANNO DEN.") & ";" & _
                   FormattaValoreCsv("COD.FISC CONTRIB.") & ";" & _
                   FormattaValoreCsv("Cognome") & ";" & _
                   FormattaValoreCsv("Nome") & ";" & _
                   FormattaValoreCsv("AB.PR.") & ";" & _
                   FormattaValoreCsv("CAT") & ";" & _
                   FormattaValoreCsv("SEZIONE") & ";" & _
                   FormattaValoreCsv("FOGLIO") & ";" & _
                   FormattaValoreCsv("NUM") & ";" & _
                   FormattaValoreCsv("SUB") & ";" & _
                   FormattaValoreCsv("Indirizzo") & ";" & _
                   FormattaValoreCsv("Data den.") & ";" & _
                   FormattaValoreCsv("TOT redditi") & ";" & _
                   FormattaValoreCsv("TOT immobili") & ";" & _
                   FormattaValoreCsv("possesso") & ";")
   End Sub
   ''' <summary>
   ''' One property row of a written group. The first identifier is the VAT number when present,
   ''' otherwise the fiscal code. A value that is neither 11 nor 16 characters long is marked E in
   ''' the fourth column; a 15-character code, for example, gets E.
   ''' </summary>
   Public Sub StampaRecordDettaglioImmobile(ByVal sw As StreamWriter, progRecCorrente As Integer, rigaDettaglio As DataRow, numImmobiliSoggetto As Integer, totaleRedditi As Integer)

      Dim CodFiscaleIVA As String
      Dim Cognome As String
      Dim SezionePersona As String
      'giuridica
      If rigaDettaglio.Item("PartitaIVA").ToString.Trim = "" Then
         CodFiscaleIVA = rigaDettaglio.Item("CodiceFiscale").ToString
      Else
         CodFiscaleIVA = rigaDettaglio.Item("PartitaIVA").ToString
      End If
      If CodFiscaleIVA.Trim.Length <> 11 And CodFiscaleIVA.Trim.Length <> 16 Then
         SezionePersona = "E"
      Else
         SezionePersona = ""
      End If

      ' Without a VAT number, the surname is used, falling back to the company name when the
      ' surname is blank. With a VAT number, the company name is always used.
      If rigaDettaglio.Item("PartitaIVA").ToString.Trim = "" Then
         If rigaDettaglio.Item("Cognome").ToString.Trim <> "" Then
            Cognome = rigaDettaglio.Item("Cognome").ToString
         Else
            Cognome = rigaDettaglio.Item("RagioneSociale").ToString
         End If
      Else
         Cognome = rigaDettaglio.Item("RagioneSociale").ToString
      End If

      sw.WriteLine(FormattaValoreCsv(progRecCorrente) & ";" & _
                   FormattaValoreCsv("D") & ";" & _
                   FormattaValoreCsv("D") & ";" & _
                   FormattaValoreCsv(SezionePersona) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("AnnoDichiarazione").ToString) & ";" & _
                   FormattaValoreCsv(CodFiscaleIVA) & ";" & _
                   FormattaValoreCsv(Cognome) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("Nome").ToString) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("AbitazionePrincipale").ToString) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("CodiceCategoriaCatastale").ToString) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("SezioneCatastale").ToString) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("FoglioCatastale").ToString) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("Mappale").ToString) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("Subalterno").ToString) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("DenominazioneVia").ToString & _
                                     IIf(rigaDettaglio.Item("NumeroCivico").ToString.Trim = "", "", ", " & rigaDettaglio.Item("NumeroCivico").ToString)) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("FDataDichiarazione").ToString) & ";" & _
                   FormattaValoreCsv(totaleRedditi) & ";" & _
                   FormattaValoreCsv(numImmobiliSoggetto) & ";" & _
                   FormattaValoreCsv(rigaDettaglio.Item("PercentualeDiPossesso").ToString) & ";")

   End Sub
   ''' <summary>
   ''' Header of the income section. Its columns line up with the values written by
   ''' StampaRecordDettaglioRedditi.
   ''' </summary>
   Public Sub StampaTestataDettaglioRedditi(ByVal sw As StreamWriter, progRecCorrente As Integer)
      'Stampa riga di testa
      'T=TESTATA,D=DETTAGLIO,A=DETTAGLIO ALTRO,E=ERRORE
      sw.WriteLine(FormattaValoreCsv(progRecCorrente) & ";" & _
                   FormattaValoreCsv("T") & ";" & _
                   FormattaValoreCsv("A") & ";" & _
                   FormattaValoreCsv(" ") & ";" & _
                   FormattaValoreCsv("NUCLEO") & ";" & _
                   FormattaValoreCsv("Cod.Fiscale") & ";" & _
                   FormattaValoreCsv("Cognome") & ";" & _
                   FormattaValoreCsv("Nome") & ";" & _
                   FormattaValoreCsv("Data.nasc.") & ";" & _
                   FormattaValoreCsv("Modello") & ";" & _
                   FormattaValoreCsv("Quadro") & ";" & _
                   FormattaValoreCsv("Valore reddito") & ";")
   End Sub
   ''' <summary>
   ''' Reads the column names created by FiltraRedditiImponibili, so a column renamed there must be
   ''' renamed here too.
   ''' </summary>
   Public Sub StampaRecordDettaglioRedditi(ByVal sw As StreamWriter, progRecCorrente As Integer, numeroNucleoFamiliare As String, rigaReddito As DataRow)
      sw.WriteLine(FormattaValoreCsv(progRecCorrente) & ";" & _
                   FormattaValoreCsv("D") & ";" & _
                   FormattaValoreCsv("A") & ";" & _
                   FormattaValoreCsv(" ") & ";" & _
                   FormattaValoreCsv(numeroNucleoFamiliare) & ";" & _
                   FormattaValoreCsv(rigaReddito.Item("CodiceFiscale").ToString) & ";" & _
                   FormattaValoreCsv(rigaReddito.Item("Cognome").ToString) & ";" & _
                   FormattaValoreCsv(rigaReddito.Item("Nome").ToString) & ";" & _
                   FormattaValoreCsv(rigaReddito.Item("DataNascita").ToString) & ";" & _
                   FormattaValoreCsv(rigaReddito.Item("DescrizioneModello").ToString) & ";" & _
                   FormattaValoreCsv(rigaReddito.Item("CodiceQuadro").ToString) & ";" & _
                   FormattaValoreCsv(rigaReddito.Item("ValoreQuadro").ToString) & ";")
   End Sub


#End Region

#Region "Gestione Agevolazioni"
   ''' <summary>
   ''' Returns the reliefs on one object for one declarant that are active during the year: started
   ''' in or before it, and either ending in or after it or with no end date. For example, for 2010
   ''' a relief starting in 2009 with no end is included, and one ending in 2009 is not.
   ''' </summary>
   Public Function OttieniAgevolazioni(ByVal codContribuente As String, ByVal codOggetto As String, ByVal anno As String) As DataTable
      Dim sqlQ As String
      Dim retVal As DataTable = Nothing
      sqlQ = "  SELECT * "
      sqlQ += " FROM ENT_ICIAgevolazioni"
      sqlQ += " WHERE   CodiceOggetto =" & DB.fNum(codOggetto)
      sqlQ += "     AND CodiceContribuenteICI=" & DB.fNum(codContribuente)
      sqlQ += "     AND YEAR(DataInizio)<=" & DB.fNum(anno)
      sqlQ += "     AND (YEAR(DataFine)>= " & DB.fNum(anno) & " OR DataFine IS NULL) "
      DB.ExecQry(sqlQ, retVal, Nothing, Nothing)
      Return retVal
   End Function
#End Region
#Region "Gestione Soggetti/Immobili"
   ''' <summary>
   ''' Returns owner/property rows, keeping each object only as it appears in its most recent
   ''' declaration. For example, an object present in 2008-5 and 2010-2 yields only the 2010-2 rows.
   ''' Sorting by fiscal code first is what lets AvviaEstrazione group an owner's consecutive rows.
   ''' </summary>
   Public Function OttieniSoggettiImmobili(filtroPercentualePossesso As String, filtroTipoPersona As Integer, filtroCategoriaImmobile As String) As DataTable
      Dim sqlQ As String
      Dim retVal As DataTable = Nothing

      sqlQ = "  SELECT DISTINCT eid.CodiceDichiaranteICI,eiac.AnnoDichiarazione,eio.CodiceOggetto,eiac.NumeroDichiarazione,eiac.CodiceFiscale,eiac.PartitaIVA,eiac.Cognome,eiac.Nome,eiac.RagioneSociale,eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico," & DB.fDateR("eid.DataDichiarazione") & " AS FDataDichiarazione,eio.PercentualeDiPossesso,eio.CodiceCategoriaCatastale,eio.AbitazionePrincipale "
      sqlQ += " FROM ENT_ICIOggetti AS eio "
      sqlQ += "      INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione = eid.AnnoDichiarazione  "
      sqlQ += "                                           AND eio.NumeroDichiarazione = eid.NumeroDichiarazione"
      sqlQ += "      INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione = eiac.AnnoDichiarazione  "
      sqlQ += "                                           AND eiac.NumeroDichiarazione  = eid.NumeroDichiarazione  "
      sqlQ += "                                           AND eiac.CodiceContribuenteICI= eid.CodiceDichiaranteICI "
      sqlQ += " WHERE 1=1 "
      If filtroCategoriaImmobile.Trim <> "" Then
         ' An empty or all-blank category list is skipped entirely, so every category is then
         ' included.
         sqlQ += " AND eio.CodiceCategoriaCatastale IN (" & PreparaElencoCategorie(filtroCategoriaImmobile) & ")"
      End If
      sqlQ += " AND eio.PercentualeDiPossesso = " & DB.fNum(filtroPercentualePossesso)
      ' The year and number are joined into one key and compared with the subquery's newest key
      ' for the same object. The newest is the highest year first, then the highest number.
      sqlQ += " AND " & DB.Concat("eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione")
      sqlQ += "      IN"
      sqlQ += "     (SELECT TOP 1 " & DB.Concat("subeio.AnnoDichiarazione", "'-'", "subeio.NumeroDichiarazione")
      sqlQ += "      FROM   ENT_ICIOggetti AS subeio"
      sqlQ += "      WHERE subeio.CodiceOggetto = eio.CodiceOggetto "
      sqlQ += "      ORDER BY AnnoDichiarazione DESC, NumeroDichiarazione DESC )"
      sqlQ += " ORDER BY eiac.CodiceFiscale,eiac.PartitaIVA,eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno "

      DB.ExecQry(sqlQ, retVal, Nothing, Nothing)
      Return retVal
   End Function

   ''' <summary>
   ''' Splits the comma list, trims each entry, strips one pair of surrounding single quotes, turns
   ''' doubled quotes into single ones, drops empty entries and formats each one with DB.fStr. For
   ''' example, "'A2', A3,," gives two values.
   ''' </summary>
   Private Function PreparaElencoCategorie(ByVal elenco As String) As String
      Dim valori As New List(Of String)
      For Each parte As String In elenco.Split(","c)
         Dim valore As String = parte.Trim
         If valore.Length >= 2 AndAlso valore.StartsWith("'") AndAlso valore.EndsWith("'") Then
            valore = valore.Substring(1, valore.Length - 2).Replace("''", "'")
         End If
         If valore <> "" Then
            valori.Add(DB.fStr(valore))
         End If
      Next
      If valori.Count = 0 Then
         ' With no usable entries the SQL becomes IN (NULL), which matches no row, so a list made
         ' only of separators excludes everything.
         Return "NULL"
      End If
      Return String.Join(",", valori.ToArray())
   End Function
#End Region


#Region "Gestione Redditi"
   ''' <summary>
   ''' cerca il numero corrente di famiglia e ritorna il nucleo familiare
   ''' e i codici fiscale delle persone da cercare
   ''' </summary>
   Public Sub OttieniNucleoFamiliare(ByVal codFiscaleContribuente As String, ByVal anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String), ByRef nucleoFamiliareValido As Boolean, ByRef numeroNucleoFamiliare As String)
      ' Finds the taxpayer's family number in the residents' registry for the year. When there is
      ' a match, lstCF is replaced by the household's codes; otherwise the taxpayer's code is
      ' appended to the list passed in. nucleoFamiliareValido is set to True in both cases.
      Dim sqlQ As String
      Dim tblFamiglie As DataTable = Nothing
      sqlQ = "  SELECT  ANA_NUM_FAM," & DB.fDateR("ANA_DATA_ISCR") & " AS FANA_DATA_ISCR"
      sqlQ += " FROM     ENT_AnagrafeResidenti "
      sqlQ += " WHERE ANA_COD_FIS=" & DB.fStr(codFiscaleContribuente)
      sqlQ += "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
      DB.ExecQry(sqlQ, tblFamiglie, Me.ConnessionUtilizzare, Nothing)
      ' Only the first registry row is used. A blank family number is treated the same as no
      ' match, leaving the household table and family number as the caller passed them.
      If tblFamiglie.Rows.Count > 0 AndAlso tblFamiglie.Rows(0).Item("ANA_NUM_FAM").ToString.Trim <> "" Then
         numeroNucleoFamiliare = tblFamiglie.Rows(0).Item("ANA_NUM_FAM").ToString
         tblNucleoFamiliare = RicercaNucleoFamiliare(tblFamiglie.Rows(0).Item("ANA_NUM_FAM").ToString, anno)
         ' The household is passed to AnagrafeValidaService.RimuoviConviventi before the code list
         ' is built, so the list reflects that table after the call.
         AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)
         lstCF = DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
      Else
         lstCF.Add(codFiscaleContribuente)
      End If
      nucleoFamiliareValido = True
   End Sub
   ''' <summary>
   ''' ritorna i valori per ogni membro del nucleo fmiliare
   ''' </summary>
   Public Function RicercaNucleoFamiliare(ByVal numFam As String, anno As String) As DataTable
      ' Returns every member registered under the family number for the year. The FANA_DATA_NAS
      ' alias is the formatted birth date that ContaFigliMinoriDi reads.
      Dim sqlQ As String
      Dim retVal As DataTable = Nothing
      sqlQ = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," & DB.fDateR("ANA_DATA_NAS") & " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT AS ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," & DB.fDateR("ANA_DATA_CANC") & " FANA_DATA_CANC," & DB.fDateR("ANA_DATA_CB_ABIT") & " FANA_DATA_PROT_CB_ABIT,ANA_COD_RELAZ_PAR "
      sqlQ += " FROM ENT_AnagrafeResidenti "
      sqlQ += " WHERE ANA_NUM_FAM=" & DB.fNum(numFam)
      sqlQ += "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(anno)
      DB.ExecQry(sqlQ, retVal, Me.ConnessionUtilizzare, Nothing)
      Return retVal
   End Function

   ''' <summary>
   ''' ritrova i redditi per il contribuente preso in esame
   ''' </summary>
   Public Function OttieniRedditiPersone(ByVal lisCF As List(Of String), ByVal anno As String, ByRef rimosseDichiarazioni As Boolean, ByRef rimossi770 As Boolean) As DataTable
      ' Returns income-return lines for the given codes and year, with a blank model description
      ' when no model matches (left join). Sorting by declarant, then telematic identifier, then
      ' line order matters: OttieniRedditiUltimeDichiarazioni keeps the last identifier it meets
      ' for each key.
      Dim sqlQ As String
      Dim retVal As DataTable = Nothing
      sqlQ = "  SELECT RDT_Flussi.Anno,RDT_Dichiarazioni.CodiceFiscaleDichiarante,Cognome,Nome," & DBRedditi.fDateR(DBRedditi.fCnDate("RDT_Dichiarazioni.DataNascita")) & " AS FDataNascita ,RDT_Dichiarazioni.TipoModello,RDT_Modelli.Descrizione AS DescrizioneModello,RDT_DichiarazioniQuadri.CodiceQuadro,RDT_DichiarazioniQuadri.ValoreContabile AS ValoreContabile,RDT_DichiarazioniQuadri.NumeroOrdine,RDT_Dichiarazioni.IdentificativoTelematico,CodiceFiscaleSostituto "
      sqlQ += " FROM RDT_Flussi"
      sqlQ += "     INNER JOIN RDT_Dichiarazioni ON RDT_Flussi.IDFlusso = RDT_Dichiarazioni.fIDFlusso"
      sqlQ += "     INNER JOIN RDT_DichiarazioniQuadri ON RDT_Dichiarazioni.IDDichiarazione=RDT_DichiarazioniQuadri.fIDDichiarazione  "
      sqlQ += "     LEFT JOIN  RDT_Modelli ON RDT_Dichiarazioni.TipoModello = RDT_Modelli.CodiceModello"
      sqlQ += " WHERE   RDT_Flussi.Anno= " & DB.fStr(anno)
      sqlQ += "        AND " & PreparaFiltroCF(lisCF, "RDT_Dichiarazioni.CodiceFiscaleDichiarante")
      sqlQ += " ORDER BY   RDT_Dichiarazioni.CodiceFiscaleDichiarante,IdentificativoTelematico,RDT_DichiarazioniQuadri.NumeroOrdine "
      DB.ExecQry(sqlQ, retVal, Me.ConnessionUtilizzare, Nothing)
      ' The substitute-return pruning runs before the latest-return pruning, so S rows already
      ' removed cannot become the latest return of a pair.
      OttieniRedditiPriorità730Unico(retVal, rimossi770)
      OttieniRedditiUltimeDichiarazioni(retVal, rimosseDichiarazioni)
      Return retVal
   End Function
   ''' <summary>
   ''' ritorna la stringa delle persone da cercare
   ''' </summary>
   Public Function PreparaFiltroCF(ByVal lstCF As List(Of String), campo As String) As String
      ' Builds a parenthesised OR of field=value terms, skipping blank codes. For two codes, the
      ' loop leaves "... OR " at the end and three characters are cut before ")" is added. With no
      ' usable code the result is "(1=0 )", which matches nothing.
      Dim retVal As String
      Dim nOcc As Boolean
      retVal = "("
      nOcc = False
      For t As Integer = 0 To lstCF.Count - 1
         If lstCF(t) <> "" Then
            retVal = retVal & campo & "=" & DB.fStr(lstCF(t)) & " OR "
            nOcc = True
         End If
      Next
      If nOcc = False Then
         retVal = retVal & "1=0 "
      Else
         retVal = retVal.Substring(0, retVal.Length - 3)
      End If
      retVal = retVal & ")"
      Return retVal
   End Function
   ''' <summary>
   ''' Removes each S row whose declarant also has a 3 or U row. The loop runs backwards so RemoveAt
   ''' does not shift rows not yet visited. Exit For stops the inner scan after a removal, whose
   ''' index would no longer be valid.
   ''' </summary>
   Public Sub OttieniRedditiPriorità730Unico(ByRef tbl As DataTable, ByRef rimossi770 As Boolean)
      Dim redditoSostituto As Boolean
      rimossi770 = False
      For t As Integer = tbl.Rows.Count - 1 To 0 Step -1
         redditoSostituto = tbl.Rows(t).Item("TipoModello").ToString = "S"
         If redditoSostituto Then
            'verifica presenza 730 o Unico collegati
            For u As Integer = 0 To tbl.Rows.Count - 1
               If (tbl.Rows(u).Item("TipoModello").ToString = "3" Or tbl.Rows(u).Item("TipoModello").ToString = "U") And tbl.Rows(u).Item("CodiceFiscaleDichiarante").ToString = tbl.Rows(t).Item("CodiceFiscaleDichiarante").ToString Then
                  tbl.Rows.RemoveAt(t)
                  rimossi770 = True
                  Exit For
               End If
            Next
         End If
      Next
   End Sub


   ''' <summary>
   ''' Keeps, for each declarant and withholding-agent pair, only the rows carrying the last
   ''' telematic identifier met in table order. For example, rows T1, T1, T2 for the same pair leave
   ''' only T2, and the flag becomes True.
   ''' </summary>
   Public Sub OttieniRedditiUltimeDichiarazioni(ByRef tbl As DataTable, ByRef rimosseDichiarazioni As Boolean)
      'prende l'ultimo identificativo telematico
      rimosseDichiarazioni = False
      Dim tblUltimaDichiarazione As New List(Of DatiUltimaDichiarazione)

      ' First pass: a pair already in the list has its identifier overwritten, so after the pass
      ' each entry holds the last identifier in table order.
      For Each row As DataRow In tbl.Rows
         Dim trovatoXPrec As Boolean = False
         For t As Integer = 0 To tblUltimaDichiarazione.Count - 1
            If tblUltimaDichiarazione(t).CFSoggetto.ToUpper = row.Item("CodiceFiscaleDichiarante").ToString.Trim.ToUpper And tblUltimaDichiarazione(t).CFSostitutoImposta.ToUpper = row.Item("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
               tblUltimaDichiarazione(t).IdentificativoTelematico = row.Item("IdentificativoTelematico").ToString.ToUpper
               trovatoXPrec = True
            End If
         Next
         If Not trovatoXPrec Then
            Dim nuovaD As New DatiUltimaDichiarazione
            nuovaD.CFSoggetto = row.Item("CodiceFiscaleDichiarante").ToString.Trim.ToUpper
            nuovaD.IdentificativoTelematico = row.Item("IdentificativoTelematico").ToString.Trim.ToUpper
            nuovaD.CFSostitutoImposta = row.Item("CodiceFiscaleSostituto").ToString.Trim.ToUpper
            tblUltimaDichiarazione.Add(nuovaD)
         End If
      Next

      ' Second pass, run backwards so RemoveAt is safe. Comparisons are trimmed and upper-cased on
      ' both sides, so the first pass's trimmed and untrimmed values still match.
      For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
         Dim trovato As Boolean = False
         For Each row As DatiUltimaDichiarazione In tblUltimaDichiarazione
            If row.CFSoggetto.Trim.ToUpper = tbl.Rows(i).Item("CodiceFiscaleDichiarante").ToString.Trim.ToUpper _
               And row.IdentificativoTelematico.Trim.ToUpper = tbl.Rows(i).Item("IdentificativoTelematico").ToString.Trim.ToUpper _
                  And row.CFSostitutoImposta.Trim.ToUpper = tbl.Rows(i).Item("CodiceFiscaleSostituto").ToString.Trim.ToUpper Then
               trovato = True
            End If
         Next
         If Not trovato Then
            tbl.Rows.RemoveAt(i)
            rimosseDichiarazioni = True
         End If
      Next

   End Sub
#End Region

#Region "Filtri e Calcoli reddito"
   ''' <summary>
   ''' rimuove ogni reddito non imponibile
   ''' </summary>
   Public Function FiltraRedditiImponibili(tblNucleoFamiliareRedditi As DataTable, ByVal anno As String, ByRef somma As Integer) As DataTable
      ' The output has a fixed set of string columns read by StampaRecordDettaglioRedditi. somma
      ' is added to, not reset, so the caller must zero it first.
      Dim tblRetVal As New DataTable
      Dim rigPFU As Boolean


      tblRetVal.Columns.Add("CodiceFiscale", GetType(System.String))
      tblRetVal.Columns.Add("Cognome", GetType(System.String))
      tblRetVal.Columns.Add("Nome", GetType(System.String))
      tblRetVal.Columns.Add("DataNascita", GetType(System.String))
      tblRetVal.Columns.Add("DescrizioneModello", GetType(System.String))
      tblRetVal.Columns.Add("CodiceQuadro", GetType(System.String))
      tblRetVal.Columns.Add("ValoreQuadro", GetType(System.String))
      tblRetVal.Columns.Add("TipoModello", GetType(System.String))

      For i As Integer = 0 To tblNucleoFamiliareRedditi.Rows.Count - 1
         'redditi imponibili
         Dim rigPF3 As Boolean = tblNucleoFamiliareRedditi.Rows(i).Item("TipoModello").ToString.ToUpper = "3"
         rigPFU = tblNucleoFamiliareRedditi.Rows(i).Item("TipoModello").ToString.ToUpper = "U"
         Dim rigPFS As Boolean = tblNucleoFamiliareRedditi.Rows(i).Item("TipoModello").ToString.ToUpper = "S"
         ' The year selects which CodiceQuadro codes count as taxable for each model type. The
         ' match is a substring Contains test on the code. Years 2006 to 2008, and any year
         ' without a case including one with extra spaces, throw for every row.
         Select Case anno
            Case "2005"
               rigPF3 = rigPF3 And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL001001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL001002") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL002001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL002002") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL003001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL003002") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL004001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL004002") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL005001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL005002"))
               rigPFU = rigPFU And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RA011009") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RA011010") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RB011008") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RC005002") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RC009001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RD016001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RE021001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RE022002") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RF054001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RG032001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RH016001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL003002") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL018001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL021002") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RL029001"))
               rigPFS = rigPFS And tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("DB001001")
            Case "2006"
               Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)
            Case "2007"
               Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)
            Case "2008"
               Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)
            Case "2009"
               rigPF3 = rigPF3 And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL014001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL011001"))

               rigPFU = rigPFU And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RN004001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RN001004"))
               rigPFS = rigPFS And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("DB001001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("DB001001"))
            Case "2010"
               rigPF3 = rigPF3 And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL014001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("PL011001"))
               rigPFU = rigPFU And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RN004001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("RN001004"))
               rigPFS = rigPFS And (tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("DB001001") Or _
                                    tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString.Contains("DB001001"))
            Case Else
               Throw New Exception("Impossibile verificare i redditi imponibili per l'anno " & anno.Trim)
         End Select

         ' Only kept rows count. A row of type 3, U or S whose code is not in that year's list is
         ' dropped.
         If rigPFU Or rigPFS Or rigPF3 Then
            ' Adults only, by calendar year. For example, with year 2010 someone born in 1992
            ' gives 18 and is kept, while someone born in 1993 is dropped.
            If cnInt(anno) - cnDate(tblNucleoFamiliareRedditi.Rows(i).Item("FDataNascita").ToString).Year >= 18 Then
               ' The accounting value is added to the total before the row is copied, so the sum
               ' always matches the rows returned.
               somma = somma + cnInt(tblNucleoFamiliareRedditi.Rows(i).Item("ValoreContabile").ToString)
               tblRetVal.Rows.Add(New Object() {tblNucleoFamiliareRedditi.Rows(i).Item("CodiceFiscaleDichiarante").ToString, _
                                                tblNucleoFamiliareRedditi.Rows(i).Item("Cognome").ToString, _
                                                tblNucleoFamiliareRedditi.Rows(i).Item("Nome").ToString, _
                                                tblNucleoFamiliareRedditi.Rows(i).Item("FDataNascita").ToString, _
                                                tblNucleoFamiliareRedditi.Rows(i).Item("DescrizioneModello").ToString, _
                                                tblNucleoFamiliareRedditi.Rows(i).Item("CodiceQuadro").ToString, _
                                                tblNucleoFamiliareRedditi.Rows(i).Item("ValoreContabile").ToString, _
                                                tblNucleoFamiliareRedditi.Rows(i).Item("TipoModello").ToString.ToUpper})
            End If
         End If
      Next
      Return tblRetVal
   End Function

#End Region

End Class
