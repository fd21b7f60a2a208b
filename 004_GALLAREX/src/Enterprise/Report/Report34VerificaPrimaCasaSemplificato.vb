' Checks the taxpayers in the municipal property-tax register for a missing main-home declaration
' and exports each flagged taxpayer to an Excel report, with problems written to a log.
' AvviaVerifica opens the shared connection, reads the subjects from RicercaSoggettiDaVerificare
' and, for each one, runs the lease, utility, property and residency queries on that subject's
' fiscal codes. The subject is flagged when no property is marked as main home and the residency
' filter passes. StampaVerifica then writes one header record followed by its property, utility
' and lease detail records. Every query method reads ConnessionUtilizzare, so each depends on
' AvviaVerifica having opened it first.
Imports DataExporter.Engine

Namespace Enterprise.Report

    ''' <summary>
    ''' Holds no state between runs beyond the public counters and the connection, which
    ''' AvviaVerifica resets or reopens at the start of each run.
    ''' </summary>
    Public Class Report34VerificaPrimaCasaSemplificato


        ''' <summary>
        ''' Shared by every query method in the class; AvviaVerifica assigns a fresh connection from
        ''' DB.GetNewConnection and closes it when the loop ends or is cancelled.
        ''' </summary>
        Public Property ConnessionUtilizzare As Common.DbConnection

        ''' <summary>
        ''' Set by Annulla and checked by AvviaVerifica once after each subject, so a cancel takes
        ''' effect only when the subject in progress has finished.
        ''' </summary>
        Private mElaborazioneAnnullata As Boolean

        Public ReadOnly Property ElaborazioneAnnullata As Boolean
            Get
                Return mElaborazioneAnnullata
            End Get
        End Property


        ''' <summary>
        ''' Only raises the flag; closing the log, workbook and connection is left to the loop in
        ''' AvviaVerifica.
        ''' </summary>
        Public Sub Annulla()
            mElaborazioneAnnullata = True
        End Sub


        ''' <summary>
        ''' Takes no arguments; handlers read ProgressoCorrente and NumeroRecordElaborare to learn
        ''' how far the run has got.
        ''' </summary>
        Public Delegate Sub AvanzamentoElaborazioneDelegato()

        Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

        ''' <summary>
        ''' 1-based count of subjects started, incremented just before the progress event, so the
        ''' first event sees 1.
        ''' </summary>
        Public Property ProgressoCorrente As Integer

        ''' <summary>
        ''' Counts subjects whose processing threw; each of them also gets a line in the log file
        ''' and the loop moves on to the next subject.
        ''' </summary>
        Public Property NumeroErrori As Integer

        ''' <summary>
        ''' Total rows returned by RicercaSoggettiDaVerificare, set once before the loop, so
        ''' ProgressoCorrente ends equal to it on a run that is not cancelled.
        ''' </summary>
        Public Property NumeroRecordElaborare As Integer

        ''' <summary>
        ''' Numbers only the flagged subjects, from 1, and is stamped on every record StampaVerifica
        ''' writes for that subject, so the header and detail rows share the same value.
        ''' </summary>
        Public Property ProgressivoVerifica As Integer

        'Gestione Verifica director
        Public Sub AvviaVerifica(ByVal filtroVerificaResidenzaAnno As String, ByVal filtroResidenzaAnnoRiferimento As Integer, ByVal filtroCodiceFiscalePIVA As String, ByVal filtroIncludiCFPiva As Integer, ByVal fileOutput As String)


            ' Each subject gets a fresh list inside the loop, holding up to two values (its fiscal
            ' code and VAT number), and every lookup query filters on that list.
            Dim lstCF As New List(Of String)


            'Prepariamo l'Excel
            Dim xls As New ExcelExportProvider(fileOutput)


            'Gestione file log
            Dim log As IO.StreamWriter
            ' The log sits in a LOG folder relative to the working directory and takes the output
            ' file's base name, e.g. output "C:\out\verifica.xlsx" gives "LOG\verifica.log".
            Dim nomeFileLog As String = "LOG\" & IO.Path.GetFileNameWithoutExtension(fileOutput) & ".log"
            log = Fn.CreateStreamWriter(nomeFileLog)


            'Apro la connessione al database
            ConnessionUtilizzare = DB.GetNewConnection


            'Procedo con la ricerca delle anagrafiche
            'Per ogni soggetto controllo se è presente nella lista CF dell'Anagrafe

            AnagrafeResidentiFilesAnnuali.InizializzaAnniAnagrafica()

            'Ricerchiamo i soggetti con i filtri di CF / PIVA

            ' Cleared before the search, so an Annulla call made before this point does not stop the
            ' run.
            mElaborazioneAnnullata = False
            Dim dtAnagrafiche As DataTable = Nothing
            ' If the subject search fails, the log and workbook are closed before the exception is
            ' rethrown, and no row is processed.
            Try
                dtAnagrafiche = RicercaSoggettiDaVerificare(filtroCodiceFiscalePIVA, filtroIncludiCFPiva)
            Catch
                log.Close()
                xls.Close()
                Throw
            End Try


            ' Counters are reset here so a second call on the same instance starts again from
            ' zero.
            ProgressoCorrente = 0
            NumeroErrori = 0
            NumeroRecordElaborare = dtAnagrafiche.Rows.Count
            ProgressivoVerifica = 0

            For indAnagrafica As Integer = 0 To dtAnagrafiche.Rows.Count - 1


                Try
                    ' Counted before the work is done, so the event reports the subject about to
                    ' be processed even if it later fails.
                    ProgressoCorrente += 1
                    RaiseEvent AvanzamentoElaborazione()

                    lstCF = New List(Of String)()

                    Dim elettriche As DataTable = Nothing
                    Dim locazioni As DataTable = Nothing
                    Dim gas As DataTable = Nothing
                    Dim anagrafe As DataTable = Nothing

                    ' Blank or whitespace values are left out, so a subject with only a VAT number
                    ' produces a one-item list and the filters built from it.
                    If Not String.IsNullOrWhiteSpace(dtAnagrafiche.Rows(indAnagrafica)("CodiceFiscale").ToString) Then lstCF.Add(dtAnagrafiche.Rows(indAnagrafica)("CodiceFiscale").ToString)
                    If Not String.IsNullOrWhiteSpace(dtAnagrafiche.Rows(indAnagrafica)("PartitaIVA").ToString) Then lstCF.Add(dtAnagrafiche.Rows(indAnagrafica)("PartitaIVA").ToString)

                    ' The local names do not match the calls: elettriche holds leases, gas holds
                    ' both electric and gas utilities, and locazioni holds the property-tax
                    ' properties; StampaVerifica receives them in matching parameter order.
                    elettriche = OttieniDatiLocazioni(lstCF)
                    gas = OttieniDatiUtenze(lstCF)
                    locazioni = OttieniImmobiliICI(lstCF)

                    ' The residency lookup uses the year chosen by filtroVerificaResidenzaAnno,
                    ' which is why InizializzaAnniAnagrafica runs before the loop.
                    anagrafe = OttieniDatiAnagrafica(lstCF, filtroVerificaResidenzaAnno)


                    Dim revisionareSoggetto As Boolean

                    '1.nessun immobile con categoria abitativa (A,C/6,C/7) risulta contrassegnata come abitazione principale, oppure abitazione principale in comodato.
                    revisionareSoggetto = True
                    ' A property counts as a main home only when AbitazionePrincipale is exactly
                    ' "S"; a null field gives Nothing, which does not equal "S", so a subject
                    ' whose properties all lack the flag stays flagged.
                    revisionareSoggetto = revisionareSoggetto And (locazioni.AsEnumerable.Where(Function(x) x.Field(Of String)("AbitazionePrincipale") = "S").Count = 0)


                    '2.Persona fisica
                    Dim isPersonaFisica = Not (dtAnagrafiche.Rows(indAnagrafica)("CodiceFiscale").ToString.Length = 11 Or dtAnagrafiche.Rows(indAnagrafica)("PartitaIVA").ToString.Length = 11)

                    ' Any value other than 1 or 2 applies no residency test, so companies and
                    ' non-residents stay flagged on criterion 1 alone.
                    Select Case filtroResidenzaAnnoRiferimento

                        ' Both rules drop companies; rule 1 keeps only natural persons found in
                        ' the residents' register for the chosen year.
                        Case 1 'Presente nell'anagrafe (Persona fisica e residente) 

                            revisionareSoggetto = revisionareSoggetto And isPersonaFisica And (anagrafe.Rows.Count > 0)

                        ' Rule 2 keeps only natural persons with no row in the residents' register
                        ' for that year.
                        Case 2 'Non presente nell'anagrafe (Persona fisica e NON residente)  - Contribuente Divenuto

                            revisionareSoggetto = revisionareSoggetto And isPersonaFisica And (anagrafe.Rows.Count = 0)

                    End Select


                    If revisionareSoggetto = True Then

                        ' Incremented before StampaVerifica so the records for this subject carry
                        ' the new number; unflagged subjects leave the counter unchanged.
                        ProgressivoVerifica = ProgressivoVerifica + 1

                        StampaVerifica(xls, _
                                       dtAnagrafiche.Rows(indAnagrafica), _
                                       locazioni, _
                                       gas, _
                                       elettriche, _
                                       anagrafe)

                    End If


                    ' Tested at the end of the Try, so a subject that throws skips this test and
                    ' the cancel is seen only after the next subject that completes.
                    If ElaborazioneAnnullata = True Then

                        'Chiudiamo gli oggetti di log ed excel
                        log.Close()
                        xls.Close()
                        ConnessionUtilizzare.Close()

                        Exit Sub

                    End If


                Catch ex As Exception

                    ' The logged index is the 0-based row position in dtAnagrafiche, one less than
                    ' the ProgressoCorrente value reported for the same subject.
                    NumeroErrori += 1

                    log.WriteLine("Errore durante l'elaborazione del soggetto " & indAnagrafica.ToString & ", Cod.Fiscale " & dtAnagrafiche.Rows(indAnagrafica)("CodiceFiscale").ToString & ", P.IVA " & dtAnagrafiche.Rows(indAnagrafica)("PartitaIVA").ToString & ", Err:" & ex.Message)

                End Try

            Next

            'Chiudiamo gli oggetti di log ed excel
            log.Close()
            ' Reached only when the loop finishes without a cancel; the cancel branch closes the
            ' same three objects and exits earlier.
            xls.Close()
            ConnessionUtilizzare.Close()

        End Sub

        ''' <summary>
        ''' Holds the columns shared by every record type of the report; the base properties carry
        ''' attribute numbers -1, 2 and 5 with the last flag True, while each subclass column uses
        ''' numbers from 10 up with that flag False.
        ''' </summary>
        Public Class IncrocioRecordBase
            Inherits ReportRecord

            <ExportDefinition(-1, "B. DATI", False, True)>  _
            Public Overrides Property TipoRecord As String

            <ExportDefinition(2, "PF/SOC", False, True)>  _
            Public Property PersonaFisicaGiuridica As String

            <ExportDefinition(5, "Resid.", False, True)>  _
            Public Property PresenteAnagrafe As String

        End Class

        ''' <summary>
        ''' Header record written once per flagged subject, with TipoRecord "A", summarising
        ''' identity, residence address and whether leases and utilities exist.
        ''' </summary>
        Public Class Incrocio
            Inherits IncrocioRecordBase

            <ExportDefinition(10, "Tipo Sogg.", False, False)>  _
            Public Property TipoSoggetto As String

            <ExportDefinition(20, "Cod.Fisc/P.IVA", False, False)>  _
            Public Property CFPIVA As String

            <ExportDefinition(30, "Denominazione", False, False)>  _
             Public Property Denominazione As String

            <ExportDefinition(40, "Indirizzo Anag.", False, False)>  _
             Public Property IndirizzoAnagrafico As String

            <ExportDefinition(50, "Locazioni", False, False)>  _
             Public Property Locazioni As String

            <ExportDefinition(60, "Ut.Elet./Gas", False, False)>  _
              Public Property Utenze As String


        End Class

        ''' <summary>
        ''' One record per property-tax property, with TipoRecord "GI"; Subalterno and
        ''' CodCatCatastale both carry the attribute number 80.
        ''' </summary>
        Public Class GestionaleICIImmobile
            Inherits IncrocioRecordBase

            <ExportDefinition(10, "Anno Dich.", False, False)>  _
            Public Property AnnoDichiarazione As String

            <ExportDefinition(20, "Num.Dich.", False, False)>  _
            Public Property NumeroDichiarazione As String

            <ExportDefinition(30, "Indirizzo", False, False)>  _
            Public Property Indirizzo As String

            <ExportDefinition(40, "Cod.Ogg.", False, False)>  _
            Public Property CodiceOggetto As String

            <ExportDefinition(50, "Sezione", False, False)>  _
            Public Property Sezione As String

            <ExportDefinition(60, "Foglio", False, False)>  _
            Public Property Foglio As String

            <ExportDefinition(70, "Numero", False, False)>  _
            Public Property Numero As String

            <ExportDefinition(80, "Sub.", False, False)>  _
            Public Property Subalterno As String


            <ExportDefinition(80, "Cat.Catas.", False, False)>  _
            Public Property CodCatCatastale As String

            <ExportDefinition(85, "Piu propr.", False, False)>  _
            Public Property PiuProprietari As String

        End Class

        ''' <summary>
        ''' One record per electric or gas utility row, with TipoRecord "U"; TipoUtenza receives the
        ''' 'E' or 'G' tag added by OttieniDatiUtenze.
        ''' </summary>
        Public Class Utenza
            Inherits IncrocioRecordBase

            <ExportDefinition(10, "Tipo utenza.", False, False)>  _
            Public Property TipoUtenza As String

            <ExportDefinition(20, "Anno", False, False)>  _
            Public Property Anno As String

            <ExportDefinition(30, "Indirizzo Sede", False, False)>  _
            Public Property IndirizzoSede As String

            <ExportDefinition(40, "Numero Mesi Fatt.", False, False)>  _
            Public Property NumMesiFatt As String

            <ExportDefinition(50, "Spesa", False, False)>  _
            Public Property Spesa As String

        End Class

        ''' <summary>
        ''' One record per lease row, with TipoRecord "L"; amounts and dates arrive already
        ''' formatted by the lease query.
        ''' </summary>
        Public Class Locazione
            Inherits IncrocioRecordBase

            <ExportDefinition(10, "Tipo sogg.", False, False)>  _
            Public Property TipoSoggetto As String

            <ExportDefinition(20, "Data Iniz.", False, False)>  _
            Public Property DataInizio As String

            <ExportDefinition(30, "Data Fine", False, False)>  _
            Public Property DataFine As String

            <ExportDefinition(40, "Numero", False, False)>  _
            Public Property Numero As String

            <ExportDefinition(50, "Indirizzo", False, False)>  _
            Public Property Indirizzo As String

            <ExportDefinition(60, "Tipo canone", False, False)>  _
            Public Property TipoCanone As String

            <ExportDefinition(70, "Importo", False, False)>  _
            Public Property Importo As String


        End Class


        ''' <summary>
        ''' Builds the header from the subject row, then one detail list per table, and writes them
        ''' in the order header, properties, utilities, leases.
        ''' </summary>
        Public Sub StampaVerifica(ByVal sw As ExportProvider, _
                               ByVal sogg As DataRow, _
                               ByVal tblGIImmob As DataTable, _
                               ByVal tblUtenze As DataTable, _
                               ByVal tblLocazioni As DataTable, _
                               ByVal tblAnagrafica As DataTable)


            ' INC is filled first because each detail record is seeded from it through
            ' ReportRecord.CopiaRecord before its own fields are set.
            Dim INC As New Incrocio
            Dim lstINCGestionaleICI As New List(Of GestionaleICIImmobile)
            Dim lstINCUtenze As New List(Of Utenza)
            Dim lstINCLocazioni As New List(Of Locazione)


            'Preparo il record del soggetto da cui derivano i dati dell'immobile
            With INC

                ' Uses the same 11-character test as AvviaVerifica, so "SOC" here matches
                ' isPersonaFisica being False there.
                .PersonaFisicaGiuridica = If((sogg("CodiceFiscale").ToString.Length = 11 Or sogg("PartitaIVA").ToString.Length = 11), "SOC", "Pers. Fis.")

                .PresenteAnagrafe = String.Empty

                ' Companies keep an empty PresenteAnagrafe; only natural persons get "S" or "N",
                ' depending on whether the residents' query returned any row.
                If sogg("CodiceFiscale").ToString.Length <> 11 And sogg("PartitaIVA").ToString.Length <> 11 Then
                    .PresenteAnagrafe = If(tblAnagrafica.Rows.Count > 0, "S", "N")
                End If

                .TipoRecord = "A"

                ' ProgressivoVerifica is the record's own inherited property, filled as text from
                ' the class counter that AvviaVerifica has just incremented.
                .ProgressivoVerifica = CStr(ProgressivoVerifica)

                .TipoSoggetto = If((sogg("CodiceFiscale").ToString.Length = 11 Or sogg("PartitaIVA").ToString.Length = 11), "Persona giuridica", "Persona fisica")
                ' The fiscal code wins when it is non-empty; the VAT number is used only when the
                ' fiscal code is empty.
                .CFPIVA = If(sogg("CodiceFiscale").ToString.Length > 0, sogg("CodiceFiscale").ToString, sogg("PartitaIVA").ToString)


                ' A non-empty surname marks a person, giving "Surname Name"; otherwise the company
                ' name is used, e.g. empty surname plus company name "X S.r.l." gives "X S.r.l.".
                .Denominazione = If(sogg("Cognome").ToString.Length > 0,
                                    sogg("Cognome").ToString & " " & sogg("Nome").ToString,
                                    sogg("RagioneSociale").ToString)

                ' Only the first residency row is shown; the address was already assembled from
                ' street, number, suffix and stairway by OttieniDatiAnagrafica.
                .IndirizzoAnagrafico = If(tblAnagrafica.Rows.Count > 0, tblAnagrafica.Rows(0)("ANA_INDIRIZZO").ToString, "")

                ' Only "S"/"N" flags go in the header; the lease and utility details go in their
                ' own records below it.
                .Locazioni = If(tblLocazioni.Rows.Count > 0, "S", "N")
                .Utenze = If(tblUtenze.Rows.Count > 0, "S", "N")

            End With


            'Andiamo a preparare i gestionaleici degli immobili
            For Each gi In tblGIImmob.Rows


                ' Runs one extra query per property to count everyone registered on the same
                ' declaration.
                Dim dtTitolariContitolari As DataTable = OttieniTitolariContitolari(gi("AnnoDichiarazione").ToString, gi("NumeroDichiarazione").ToString)

                ' ReportRecord.CopiaRecord is called before the With block, so the values set
                ' inside the block for TipoRecord and ProgressivoVerifica are the ones the record
                ' keeps.
                Dim giinc As New GestionaleICIImmobile

                'Preparo il record che descrive immobile/dichiarazione
                ReportRecord.CopiaRecord(INC, giinc)

                With giinc

                    '1.Il record deve essere riconoscibile tramite TipoRecord
                    .TipoRecord = "GI"

                    .ProgressivoVerifica = CStr(ProgressivoVerifica)

                    .AnnoDichiarazione = gi("AnnoDichiarazione").ToString
                    .NumeroDichiarazione = gi("NumeroDichiarazione").ToString
                    .Indirizzo = gi("DenominazioneVia").ToString

                    .CodiceOggetto = gi("CodiceOggetto").ToString
                    .Sezione = gi("SezioneCatastale").ToString
                    .Foglio = gi("FoglioCatastale").ToString
                    .Numero = gi("Mappale").ToString
                    .Subalterno = gi("Subalterno").ToString

                    .CodCatCatastale = gi("CodiceCategoriaCatastale").ToString


                    ' "S" when the declaration lists more than one holder or co-holder, e.g. two
                    ' rows give "S" and one row gives "N".
                    .PiuProprietari = If(dtTitolariContitolari.Rows.Count > 1, "S", "N")

                End With

                lstINCGestionaleICI.Add(giinc)

            Next

            'Andiamo a preparare le utenze
            For Each u In tblUtenze.Rows

                Dim ut As New Utenza

                'Preparo il record che descrive immobile/dichiarazione
                ReportRecord.CopiaRecord(INC, ut)

                With ut

                    '1.Il record deve essere riconoscibile tramite TipoRecord
                    .TipoRecord = "U"

                    .ProgressivoVerifica = CStr(ProgressivoVerifica)


                    ' Column T exists only because OttieniDatiUtenze adds the literal 'E' or 'G'
                    ' to each branch of its UNION.
                    .TipoUtenza = u("T").ToString


                    .Anno = u("AnnoRiferimento").ToString
                    .IndirizzoSede = u("IndirizzoSede").ToString
                    .NumMesiFatt = u("NumeroMesiFatturazione").ToString
                    .Spesa = u("SpesaConsumo").ToString

                End With

                lstINCUtenze.Add(ut)

            Next
            'Andiamo a preparare le locazioni
            For Each l In tblLocazioni.Rows

                Dim lo As New Locazione

                'Preparo il record che descrive immobile/dichiarazione
                ReportRecord.CopiaRecord(INC, lo)

                With lo

                    '1.Il record deve essere riconoscibile tramite TipoRecord
                    .TipoRecord = "L"

                    .ProgressivoVerifica = CStr(ProgressivoVerifica)


                    ' Comes from the lease subject-type lookup, so it is empty when the LEFT JOIN
                    ' found no matching type.
                    .TipoSoggetto = l("DescrizioneTipoSoggetto").ToString


                    .DataInizio = l("DataInizio").ToString
                    .DataFine = l("DataFine").ToString
                    .Numero = l("Numero").ToString
                    .Indirizzo = l("Indirizzo").ToString
                    ' Descrizione here is the rent-type description from the lease query's joined
                    ' rent-type table.
                    .TipoCanone = l("Descrizione").ToString
                    ' ImpCanone is already divided by 100 in the query, e.g. a stored 12345 is
                    ' written as 123.45.
                    .Importo = l("ImpCanone").ToString

                End With

                lstINCLocazioni.Add(lo)

            Next

            ' The header always goes first; each list may be empty, in which case only the header
            ' row appears for that group.
            sw.WriteRecord(INC)
            sw.WriteRecord(lstINCGestionaleICI)
            sw.WriteRecord(lstINCUtenze)
            sw.WriteRecord(lstINCLocazioni)

        End Sub


        ''' <summary>
        ''' Returns every contributor row sharing the declaration year and number; StampaVerifica
        ''' uses only the row count.
        ''' </summary>
        Public Function OttieniTitolariContitolari(ByVal AnnoDichiarazione As String, ByVal NumeroDichiarazione As String) As DataTable

            Dim strQry As String
            Dim tbl As DataTable = Nothing

            strQry = "  SELECT AnnoDichiarazione,NumeroDichiarazione,CodiceContribuenteICI,Cognome,Nome,RagioneSociale,CodiceFiscale,PartitaIVA,DescrizioneViaResidenza,NumeroCivicoResidenza,CAPResidenza,TitolareContitolare "
            strQry &= " FROM ENT_ICIAnagraficheContribuenti "
            ' Both values go through DB.fNum, so they are placed in the SQL as numbers even though
            ' they arrive as text taken from the property row.
            strQry &= " WHERE AnnoDichiarazione=" & DB.fNum(AnnoDichiarazione) & " AND NumeroDichiarazione= " & DB.fNum(NumeroDichiarazione)

            DB.ExecQry(strQry, tbl, ConnessionUtilizzare, Nothing)

            Return tbl

        End Function

        ''' <summary>
        ''' Combines electric and gas utilities whose holder's fiscal code is in the list into one
        ''' table, newest reference year first.
        ''' </summary>
        Public Function OttieniDatiUtenze(ByVal lisCF As List(Of String)) As DataTable

            Dim dtt As New DataTable
            Dim strQry As String

            ' Real table names are resolved at run time through Sincronizzazione.MappaTabella, so
            ' the SQL is built from whatever names that mapping returns.
            Dim tblUtenzeElettriche As String = Sincronizzazione.MappaTabella("utenzeelettriche", Sincronizzazione.BancaDati.UtenzeElettriche)
            Dim tblUtenzeElettricheTipi As String = Sincronizzazione.MappaTabella("utenzeelettrichetipi", Sincronizzazione.BancaDati.UtenzeElettriche)
            Dim tblUtenzeGas As String = Sincronizzazione.MappaTabella("utenzegas", Sincronizzazione.BancaDati.UtenzeGas)
            Dim tblUtenzeGasTipi As String = Sincronizzazione.MappaTabella("utenzegastipi", Sincronizzazione.BancaDati.UtenzeGas)

            'Query

            strQry = "  SELECT " & tblUtenzeElettriche & ".IDUtenzaElettrica AS IDUtenza,'E' AS T," & tblUtenzeElettriche & ".AnnoRiferimento, " & tblUtenzeElettriche & ".CodiceFiscaleTitolare," & tblUtenzeElettriche & ".Denominazione,  " & tblUtenzeElettriche & ".IndirizzoSede, " & tblUtenzeElettriche & ".NumeroMesiFatturazione, " & tblUtenzeElettriche & ".SpesaConsumo," & tblUtenzeElettriche & ".KWhFatturati,  " & tblUtenzeElettricheTipi & ".Descrizione, " & tblUtenzeElettriche & ".CodiceFiscaleErogante," & tblUtenzeElettriche & ".CodiceMerceologico, " & DB.fDateR(tblUtenzeElettriche & ".DataNascita") & " AS DataNascita, " & tblUtenzeElettriche & ".ComuneNascita, " & tblUtenzeElettriche & ".ProvinciaNascita  "
            strQry &= " FROM " & tblUtenzeElettriche & " LEFT JOIN " & tblUtenzeElettricheTipi & " ON " & tblUtenzeElettriche & ".TipoUtenza = " & tblUtenzeElettricheTipi & ".IDTipo  "
            strQry &= " WHERE  " & PreparaFiltroCF(lisCF, tblUtenzeElettriche & ".CodiceFiscaleTitolare")

            strQry &= " UNION "

            ' The gas branch fills KWhFatturati with 0 and puts CodiceIdentificativo in the slot
            ' of CodiceMerceologico so both branches have the same column count; the result
            ' columns take the names of the electric branch.
            strQry &= " SELECT " & tblUtenzeGas & ".IDUtenzaGas AS IDUtenza,'G' AS T," & tblUtenzeGas & ".AnnoRiferimento, " & tblUtenzeGas & ".CodiceFiscaleTitolare," & tblUtenzeGas & ".Denominazione, " & tblUtenzeGas & ".IndirizzoSede, " & tblUtenzeGas & ".NumeroMesiFatturazione, " & tblUtenzeGas & ".SpesaConsumo,0 AS KWhFatturati , " & tblUtenzeGasTipi & ".Descrizione, " & tblUtenzeGas & ".CodiceFiscaleErogante, " & tblUtenzeGas & ".CodiceIdentificativo," & DB.fDateR(tblUtenzeGas & ".DataNascita") & " AS DataNascita, " & tblUtenzeGas & ".ComuneNascita, " & tblUtenzeGas & ".ProvinciaNascita  "
            strQry &= " FROM " & tblUtenzeGas & " LEFT JOIN " & tblUtenzeGasTipi & " ON " & tblUtenzeGas & ".TipoUtenza = " & tblUtenzeGasTipi & ".IDTipo  "
            strQry &= " WHERE " & PreparaFiltroCF(lisCF, tblUtenzeGas & ".CodiceFiscaleTitolare")
            ' Orders by the third column, AnnoRiferimento, descending; UNION without ALL also
            ' drops rows identical in every column across both branches.
            strQry &= " ORDER BY 3 DESC"

            DB.ExecQry(strQry, dtt, ConnessionUtilizzare, Nothing)


            Return dtt


        End Function

        ''' <summary>
        ''' Finds every property on a declaration whose contributor's fiscal code or VAT number
        ''' matches any list value, then keeps only the latest declaration for each repeated
        ''' cadastral unit.
        ''' </summary>
        Public Function OttieniImmobiliICI(ByVal lisCF As List(Of String)) As DataTable

            Dim dtt As New DataTable
            Dim strQry As String

            'Query

            strQry = "  SELECT ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA,ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,DenominazioneVia,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
            strQry &= " FROM  ENT_ICIOggetti INNER JOIN"
            strQry &= "       ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione = ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND "
            strQry &= "                                         ENT_ICIOggetti.NumeroDichiarazione = ENT_ICIAnagraficheContribuenti.NumeroDichiarazione"

            ' Each list value is tested against both columns, so a fiscal code stored in the VAT
            ' field still matches.
            strQry &= " WHERE ("
            strQry &= PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.CodiceFiscale")
            strQry &= " OR "
            strQry &= PreparaFiltroCF(lisCF, "ENT_ICIAnagraficheContribuenti.PartitaIVA")
            strQry &= "       )"

            ' Newest declaration year comes first, so a unit's older declarations always sit at
            ' higher row indexes than its newer ones, which LasciaUltimaDichiarazione relies on.
            strQry &= " ORDER BY ENT_ICIOggetti.AnnoDichiarazione DESC,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,DenominazioneVia"

            DB.ExecQry(strQry, dtt, ConnessionUtilizzare, Nothing)

            '2.Per chiarezza elimino gli immobili che si ripetono già
            LasciaUltimaDichiarazione(dtt)

            Return dtt


        End Function

        ''' <summary>
        ''' Works in place on the table: for rows sharing section, sheet, parcel and subunit, it
        ''' removes those whose declaration year is lower than that of an earlier row.
        ''' </summary>
        Public Sub LasciaUltimaDichiarazione(ByVal tbl As DataTable)

            ' Scans from the last row backwards so removing row c does not shift the rows still to
            ' be visited as c.
            For c As Integer = tbl.Rows.Count - 1 To 0 Step -1

                ' Rows missing any of sheet, parcel or subunit are never removed, because an
                ' incomplete key cannot be matched reliably.
                If tbl.Rows(c)("FoglioCatastale").ToString <> "" And tbl.Rows(c)("Mappale").ToString <> "" And tbl.Rows(c)("Subalterno").ToString <> "" Then

                    For i As Integer = c - 1 To 0 Step -1


                        ' Years are compared as text, which orders equal-length years like
                        ' numbers, e.g. row 3 with "2018" against row 0 with "2020" on the same
                        ' unit removes row 3; the bounds checks keep the indexes valid after a
                        ' removal shortens the table mid-scan.
                        If c >= 0 And i >= 0 And c < tbl.Rows.Count And i < tbl.Rows.Count AndAlso (tbl.Rows(c)("SezioneCatastale").ToString = tbl.Rows(i)("SezioneCatastale").ToString And tbl.Rows(c)("FoglioCatastale").ToString = tbl.Rows(i)("FoglioCatastale").ToString And tbl.Rows(c)("Mappale").ToString = tbl.Rows(i)("Mappale").ToString And tbl.Rows(c)("Subalterno").ToString = tbl.Rows(i)("Subalterno").ToString And tbl.Rows(c)("AnnoDichiarazione").ToString < tbl.Rows(i)("AnnoDichiarazione").ToString) Then
                            tbl.Rows.RemoveAt(c) 'La dichiarazione 'i' è la più recente
                        End If


                    Next

                End If


            Next

        End Sub

        ''' <summary>
        ''' Returns the residents whose fiscal code is in the list for the register year mapped from
        ''' annoRicerca, with one assembled address column.
        ''' </summary>
        Public Function OttieniDatiAnagrafica(ByVal lisCF As List(Of String), ByVal annoRicerca As String) As DataTable

            Dim tblAnagrafica As New DataTable

            Dim strQry As String


            ' Appends only the non-empty parts, e.g. street "VIA A", number "12", suffix "B",
            ' empty stairway gives "VIA A, 12/B"; DB.Concat and DB.IIf keep the SQL independent of
            ' the database dialect.
            Dim campoIndirizzo As String = DB.Concat("ANA_INDIRIZZO", _
                                                         DB.IIf("ANA_NUM_CIVICO<>''", DB.Concat("', '", "ANA_NUM_CIVICO"), "''"), _
                                                         DB.IIf("ANA_BARRATO<>''", DB.Concat("'/'", "ANA_BARRATO"), "''"), _
                                                         DB.IIf("ANA_SCALA<>''", DB.Concat("' Sc.'", "ANA_SCALA"), "''"))


            ' The built expression is aliased back to ANA_INDIRIZZO, which is the name
            ' StampaVerifica reads.
            strQry = "  SELECT ANA_COD_FIS," & campoIndirizzo & " AS ANA_INDIRIZZO "
            strQry &= " FROM ENT_AnagrafeResidenti "
            strQry &= " WHERE " & PreparaFiltroCF(lisCF, "ANA_COD_FIS")


            ' OttieniAnnoAnagrafica maps the requested year to a register year; AvviaVerifica
            ' calls InizializzaAnniAnagrafica before any call reaches here.
            strQry &= "    AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(AnagrafeResidentiFilesAnnuali.OttieniAnnoAnagrafica(annoRicerca))

            DB.ExecQry(strQry, tblAnagrafica, ConnessionUtilizzare, Nothing)
            Return tblAnagrafica


        End Function

        ''' <summary>
        ''' Returns the leases where a listed fiscal code appears as a lease subject, marking the
        ''' leases that have recorded variations and keeping only rows from the newest import.
        ''' </summary>
        Public Function OttieniDatiLocazioni(ByVal lisCF As List(Of String)) As DataTable

            Dim dtt As New DataTable
            Dim strQry As String


            'Recuperiamo i nomi reali delle tabelle di locazione (variabili in base alla sincro)
            Dim tblLocazioniDatiTelematici As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
            Dim tblLocazioniTipiSoggetti As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
            Dim tblLocazioniSoggettiTelematici As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
            Dim tblComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
            Dim tblLocazioniTipiCanoni As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
            Dim tblLocazioniOggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)
            Dim tblLocazioniVariazioniDatiTelematici As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
            Dim tblLocazioniVariazioniSoggettiTelematici As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
            Dim tblLocazioniImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)


            ' DISTINCT collapses rows multiplied by the joins; the rent is divided by 100.00 in
            ' the query, so ImpCanone is a decimal amount and dates come back already formatted by
            ' DB.fDateR.
            strQry = " SELECT DISTINCT " & tblLocazioniDatiTelematici & ".IDDati," & tblLocazioniDatiTelematici & ".Anno, " & tblLocazioniSoggettiTelematici & ".CodiceFiscale, " & tblLocazioniTipiSoggetti & ".DescrizioneTipoSoggetto, " & tblLocazioniOggetti & ".DescrizioneOggetto, " & tblLocazioniDatiTelematici & ".Numero, " & tblComuni & ".comune, " & tblComuni & ".provincia, " & tblLocazioniDatiTelematici & ".Indirizzo, " & DB.fImpR(DB.fCnDbl("ImportoCanone") & "/100.00") & " AS ImpCanone, " & tblLocazioniTipiCanoni & ".Descrizione, " & DB.fDateR(tblLocazioniDatiTelematici & ".DataInizio") & " AS DataInizio," & DB.fDateR(tblLocazioniDatiTelematici & ".DataFine") & " AS DataFine, "
            ' Yields an empty string when neither a variation contract nor a variation subject
            ' matched, otherwise 'Con variazione'.
            strQry &= DB.IIf(tblLocazioniVariazioniDatiTelematici & ".IDDati IS NULL AND " & tblLocazioniVariazioniSoggettiTelematici & ".IDSoggetto IS NULL", " ''", " 'Con variazione'") & " AS Variazione "
            ' Each LEFT JOIN is wrapped in its own parentheses, seven in all, to match the nesting
            ' the joins below close one at a time.
            strQry &= " FROM (((((((" & tblLocazioniDatiTelematici
            strQry &= "               LEFT JOIN " & tblLocazioniSoggettiTelematici & " ON " & tblLocazioniSoggettiTelematici & ".fIDDati = " & tblLocazioniDatiTelematici & ".IDDati)  "
            strQry &= "               LEFT JOIN " & tblComuni & " ON " & tblComuni & ".codice_catastale = " & tblLocazioniDatiTelematici & ".Comune) "
            strQry &= "               LEFT JOIN " & tblLocazioniTipiSoggetti & " ON " & tblLocazioniTipiSoggetti & ".CodiceSoggetto = " & tblLocazioniSoggettiTelematici & ".TipoSoggetto) "
            strQry &= "               LEFT JOIN " & tblLocazioniTipiCanoni & " ON " & tblLocazioniTipiCanoni & ".CodiceCanone = " & tblLocazioniDatiTelematici & ".TipoCanone) "
            strQry &= "               LEFT JOIN " & tblLocazioniOggetti & "    ON " & tblLocazioniDatiTelematici & ".CodiceOggetto = " & tblLocazioniOggetti & ".CodiceOggetto) "
            strQry &= "               LEFT JOIN " & tblLocazioniVariazioniDatiTelematici & " ON ((" & tblLocazioniDatiTelematici & ".Anno = " & tblLocazioniVariazioniDatiTelematici & ".Anno) "
            strQry &= "                                                                             AND  (" & tblLocazioniDatiTelematici & ".Serie = " & tblLocazioniVariazioniDatiTelematici & ".Serie) "
            strQry &= "                                                                             AND  (" & tblLocazioniDatiTelematici & ".Numero = " & tblLocazioniVariazioniDatiTelematici & ".Numero))) "
            strQry &= "               LEFT JOIN " & tblLocazioniVariazioniSoggettiTelematici & " ON ((" & tblLocazioniSoggettiTelematici & ".CodiceFiscale = " & tblLocazioniVariazioniSoggettiTelematici & ".CodiceFiscale) "
            strQry &= "                                                                                 AND  (" & tblLocazioniSoggettiTelematici & ".TipoSoggetto = " & tblLocazioniVariazioniSoggettiTelematici & ".TipoSoggetto) "
            strQry &= "                                                                                 AND  (" & tblLocazioniSoggettiTelematici & ".ProgressivoSoggetto = " & tblLocazioniVariazioniSoggettiTelematici & ".ProgressivoSoggetto) "
            strQry &= "                                                                                 AND  (" & tblLocazioniSoggettiTelematici & ".Numero = " & tblLocazioniVariazioniSoggettiTelematici & ".Numero) "
            strQry &= "                                                                                 AND  (" & tblLocazioniSoggettiTelematici & ".Serie = " & tblLocazioniVariazioniSoggettiTelematici & ".Serie) "
            strQry &= "                                                                                 AND  (" & tblLocazioniSoggettiTelematici & ".Anno = " & tblLocazioniVariazioniSoggettiTelematici & ".Anno)))"
            strQry &= "               LEFT JOIN " & tblLocazioniImport & " ON " & tblLocazioniDatiTelematici & ".fidImport=" & tblLocazioniImport & ".IDImport "
            ' Uses the subject table's fiscal code, so a lease appears once for each listed code
            ' that is one of its subjects.
            strQry &= " WHERE " & PreparaFiltroCF(lisCF, tblLocazioniSoggettiTelematici & ".CodiceFiscale")

            'Filtro a cascata, scarto le locazioni se anno/numero/comune sono ripetuti in un'importazione più recente
            strQry &= "  AND  ( SELECT COUNT(*)"
            ' The correlated subquery counts the same lease (year, number, fiscal code,
            ' municipality) in any import with a later DataFile.
            strQry &= "   FROM ((" & tblLocazioniDatiTelematici & " da"
            strQry &= "               INNER JOIN " & tblLocazioniSoggettiTelematici & " so ON da.iddati=so.fiddati )"
            strQry &= "               INNER JOIN " & tblLocazioniImport & " li ON da.fIDImport=li.IDImport)"
            strQry &= " WHERE       da.anno=" & tblLocazioniDatiTelematici & ".Anno"
            strQry &= "   AND da.Numero= " & tblLocazioniDatiTelematici & ".Numero"
            strQry &= "   AND so.CodiceFiscale=" & tblLocazioniSoggettiTelematici & ".CodiceFiscale"
            strQry &= " AND da.Comune=" & tblLocazioniDatiTelematici & ".Comune"
            strQry &= " AND li.DataFile>" & tblLocazioniImport & ".DataFile"
            ' IN (0) keeps a row only when no later import holds the same lease, so a lease
            ' imported twice survives only from the newest file.
            strQry &= " ) IN (0)"

            DB.ExecQry(strQry, dtt, ConnessionUtilizzare, Nothing)

            Return dtt


        End Function

        ''' <summary>
        ''' Builds a bracketed OR condition on one column for the non-empty list values, e.g.
        ''' ["A","B"] on field F gives "(F=&lt;A&gt; OR F=&lt;B&gt; )" with each value formatted by
        ''' DB.fStr.
        ''' </summary>
        Public Function PreparaFiltroCF(ByVal lstCF As List(Of String), ByVal campo As String) As String

            Dim strRet As String
            Dim FiltrataAlmenoUnaICI As Boolean

            strRet = "("
            FiltrataAlmenoUnaICI = False

            For i As Integer = 0 To lstCF.Count - 1

                ' Empty strings are skipped so they never produce a match on empty columns.
                If lstCF.Item(i) <> "" Then

                    strRet &= campo & "=" & DB.fStr(lstCF.Item(i)) & " OR "
                    FiltrataAlmenoUnaICI = True

                End If

            Next

            If Not FiltrataAlmenoUnaICI Then

                ' With nothing to match, "(1=0 )" keeps the surrounding WHERE valid while
                ' returning no rows.
                strRet &= "1=0 "

            Else

                ' Cuts the last three characters of the trailing " OR ", leaving a single space
                ' before the closing bracket.
                strRet = strRet.Substring(0, strRet.Length - 3)

            End If

            strRet &= ")"

            Return strRet

        End Function

        ''' <summary>
        ''' Lists the distinct contributors having a fiscal code or VAT number, optionally narrowed
        ''' by a substring of either code and by code length.
        ''' </summary>
        Public Function RicercaSoggettiDaVerificare(ByVal filtroCodiceFiscalePIVA As String, ByVal filtroIncludiCFPiva As Integer)

            Dim strQry As String
            Dim tbl As DataTable = Nothing

            ' DISTINCT runs over all five columns, so one code registered with different name
            ' spellings yields more than one subject row.
            strQry = " SELECT DISTINCT CodiceFiscale,PartitaIVA,Cognome,Nome,RagioneSociale
                    FROM ENT_ICIAnagraficheContribuenti
                    WHERE ((CodiceFiscale IS NOT NULL AND CodiceFiscale<>'') OR (PartitaIVA IS NOT NULL AND PartitaIVA<>''))"


            ' The filter matches anywhere in either code, e.g. "123" finds any code containing
            ' "123".
            If Not String.IsNullOrWhiteSpace(filtroCodiceFiscalePIVA) Then
                strQry &= " AND (CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscalePIVA & "%") & " OR PartitaIVA LIKE " & DB.fStr("%" & filtroCodiceFiscalePIVA & "%") & ")"
            End If

            ' Value 1 keeps 16-character codes, value 2 keeps 11-character codes, and any other
            ' value applies no length filter.
            If filtroIncludiCFPiva = 1 Then
                strQry &= " AND (" & DB.Len("CodiceFiscale") & "=16 OR " & DB.Len("PartitaIVA") & "= 16)"
            ElseIf filtroIncludiCFPiva = 2 Then
                strQry &= " AND (" & DB.Len("CodiceFiscale") & "=11 OR " & DB.Len("PartitaIVA") & "= 11)"
            End If


            ' Sorting by code keeps the rows of one taxpayer next to each other in processing
            ' order and in the output.
            strQry &= "ORDER BY CodiceFiscale,PartitaIVA,Cognome,Nome,RagioneSociale "

            DB.ExecQry(strQry, tbl, ConnessionUtilizzare, Nothing)

            Return tbl

        End Function

    End Class


End Namespace
