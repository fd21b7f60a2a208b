Public Class frmEnterpriseAgevolazioniCalcolaEsiti

    ''' <summary>
    ''' Load reads these and starts the worker straight away, so they must be set before the form is
    ''' shown.
    ''' </summary>
    Public Property FiltroMotivazione As String
    Public Property DescrizioneMotivazioneFiltrata As String
    Public Property FiltroAnnoRiferimento As String
    Public Property RicalcolaTuttiEsiti As Boolean
    Public Property CalcoloConConiugi As Boolean

    ''' <summary>
    ''' Verifica che il BckWk non sia in pending
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmEnterpriseAgevolazioniCalcolaEsiti_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '--- Se in esecuzione
        If bckCalcolaEsitiAutomatici.IsBusy Then
            '--- Chiediamo conferma
            If MessageBox.Show("Elaborazione in corso, terminarla?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                ' Keeps the form open and lets the worker carry on.
                e.Cancel = True
            Else
                '--- Annulliamo
                bckCalcolaEsitiAutomatici.CancelAsync()
                ' The form is closed by RunWorkerCompleted once the worker has stopped.
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Avviamo il BckWk
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmEnterpriseAgevolazioniCalcolaEsiti_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        lblAnno.Text = FiltroAnnoRiferimento
        lblMotivazione.Text = DescrizioneMotivazioneFiltrata
        bckCalcolaEsitiAutomatici.RunWorkerAsync()

    End Sub

    Private Sub bckCalcolaEsitiAutomatici_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckCalcolaEsitiAutomatici.DoWork

        '--- Istanziamo l'entità Richieste
        Dim er As New Enterprise.Agevolazioni.Richieste

        '--- Apriamo il file di log degli errori
        Dim strErrore As System.IO.StreamWriter = Fn.CreateStreamWriter("LOG\agevolazioniesitocalcoloautomatico" & DateTime.Now.ToString("yyyyMMddHHmmss") & ".log")
        Try

        '--- Imposta il già calcolato CSRedditi a Nothing per ricalcolarli
        Dim qry = "UPDATE ENT_AgevolazioniRichieste SET EsitoCalcolatoAutomatico=NULL,CSRedditi=NULL,CSRendimentoPatrimonioMobiliare=NULL,CSDetrazioni=NULL,CSPatrimonioImmobiliare=NULL,CSScalaEquiv=NULL,CSPatrimonioMobiliare=PatrimonioMobiliare,CSDetrazionePatrimonioImmobiliare=NULL " & _
                  ",CSDetrazionePatrimonioMobiliare=NULL " & _
                  ",NucleiAnagrafici=NULL,ConiugeAssociato=NULL " & _
                  "WHERE fIDAgevolazioneMotivazione=" & DB.fNum(FiltroMotivazione) & _
                      " AND AnnoRiferimento=" & DB.fNum(FiltroAnnoRiferimento)
        ' Without a full recalculation, rows that already hold a computed outcome are left
        ' untouched. Only rows with no outcome, or marked NonCalcolato, are cleared.
        If Not RicalcolaTuttiEsiti Then qry &= " AND (EsitoCalcolatoAutomatico IS NULL OR EsitoCalcolatoAutomatico=" & DB.fNum(Fn.cnInt(Enterprise.Agevolazioni.Richieste.EsitoCalcolatoAutomaticoValori.NonCalcolato).ToString()) & ")"
        DB.ExecQry(qry)

        '--- Ricerchiamo TUTTE le richieste che possiedono una motivazione appartenente all'anno selezionato
        Dim dtmp = er.Ricerca("IDRichiestaAgevolazione,AnnoRiferimento,CodiceFiscale,Cognome,Nome,Indirizzo,fIDAgevolazioneMotivazione,NotaAllegata,fIDAgevolazioneEsito,flNotificata,NotaEsito," & _
                              "Redditi,Detrazioni,RendimentoPatrimonioMobiliare,PatrimonioMobiliare,DetrazionePatrimonioMobiliare,PatrimonioImmobiliare,DetrazionePatrimonioImmobiliare,ScalaEquiv,flCompilaISEE,flDomandaPersonalizzata,DescrizioneAgevolazioneEsito,DescrizioneAgevolazioneMotivazione,DataDomanda" & _
                              ",AnnoISEE,NumeroComponentiNucleo,NumeroDiversamenteAbili,DataISEE,AnnoCatasto,CSRendimentoPatrimonioMobiliare,CSDetrazioni,CSPatrimonioMobiliare,CSDetrazionePatrimonioMobiliare,CSDetrazionePatrimonioImmobiliare,flCalcolaISEECaf,ValoreISEEDichiarazione,MutuoResiduo,MaggiorazioneEntrambiGenitori", _
                              "", "", Me.FiltroAnnoRiferimento, "", "", "", "", "", "", Me.FiltroMotivazione, "", "", "", "", "", "", "", If(RicalcolaTuttiEsiti, 0, 3), 0, "", False, False, "", "", "")  '--- Filtriamo solo quelle NON già elaborate se non viene richiesto un ricalcolo completo

        '--- Conteggiamo anche le domande per cui il calcolo non può essere eseguito automaticamente
        Dim asCampiMancanti As Integer = 0
        For i = 0 To dtmp.Rows.Count - 1
            ' Controls are touched only inside this callback, never directly from the worker code.
            Fn.EseguiThreadForm(Me, Sub()

                                        pbarProgresso.Maximum = dtmp.Rows.Count
                                        ' Value runs from 1 to Count, always within Maximum; for
                                        ' example, the 3rd of 10 rows gives 3/10. With no rows the
                                        ' loop body never runs and the bar is not touched.
                                        pbarProgresso.Value = i + 1

                                        '--- Aggiorniamo la label
                                        lblProgressoCorrente.Text = "Calcolo esito domanda " & (i + 1).ToString & " di " & dtmp.Rows.Count.ToString & " con " & asCampiMancanti.ToString & " domande per cui non è possibile calcolare l'esito"

                                    End Sub)


            ' A failing row is counted and logged with its zero-based index, and the loop moves on
            ' to the next row.
            Try

                '--- Ottiene i dati della richiesta e li converte nel RequisitoDatiInput
                Dim rdc = er.OttieniRequisitiDatiInput(dtmp.Rows(i))
                '--- Prepara i parametri di controllo leggendoli dalla tabella dei parametri del motivo
                Dim rpc As New Enterprise.Agevolazioni.RequisitoParametriControllo()
                ' Control parameters are reloaded for every row from that row's year and reason.
                rpc.Carica(dtmp.Rows(i)("AnnoRiferimento").ToString, dtmp.Rows(i)("fIDAgevolazioneMotivazione").ToString)
                '--- Calcola i parametri richiesti
                Dim rdc2 = New Enterprise.Agevolazioni.RequisitoDatiCalcolati()
                rdc2.Calcola(rdc, rpc, CalcoloConConiugi)

                '--- Calcoliamo la (nuova) ESATTA dichiarazione ISEE con i valori corretti
                Dim flRedditiDaPrestazioniPrevidenziali = ""
                Dim flPatrimonioImmobiliareDaUnica = ""
                Dim dPatrimonioMobiliare_Oltre15000_UnComp = ""
                Dim dPatrimonioMobiliare_Oltre36152 = ""

                er.CalcolaDichiarazioneISEE(rdc2.Dc.RedditoImponibileTotale, rdc2.Dc.RendPatrMob, rdc2.Dc.Detrazioni, dtmp.Rows(i)("CSPatrimonioMobiliare").ToString, rdc2.Dc.DetrPatrMob, rdc2.Dc.ValorePatrimonioImmobiliare, rdc2.Dc.DetrazionePatrimonioImmobiliare, rdc2.Dc.ScalaEquivalenza, flRedditiDaPrestazioniPrevidenziali, flPatrimonioImmobiliareDaUnica, dPatrimonioMobiliare_Oltre15000_UnComp, dPatrimonioMobiliare_Oltre36152)

                '--- Impostiamo nel database i cs
                Dim sqry = "UPDATE ENT_AgevolazioniRichieste SET "

                sqry &= "CSRedditi=" & DB.fDbl(rdc2.Dc.RedditoImponibileTotale)
                sqry &= ",CSRendimentoPatrimonioMobiliare=" & DB.fDbl(rdc2.Dc.RendPatrMob)
                sqry &= ",CSDetrazioni=" & DB.fDbl(rdc2.Dc.Detrazioni)
                sqry &= ",CSPatrimonioImmobiliare=" & DB.fDbl(rdc2.Dc.ValorePatrimonioImmobiliare)
                sqry &= ",CSScalaEquiv=" & DB.fDbl(rdc2.Dc.ScalaEquivalenza)
                sqry &= ",CSDetrazionePatrimonioImmobiliare=" & DB.fDbl(rdc2.Dc.DetrazionePatrimonioImmobiliare)
                sqry &= ",CSDetrazionePatrimonioMobiliare=" & DB.fDbl(rdc2.Dc.DetrPatrMob)
                '--- Numero Nuclei Anagrafici (numero componenti dichiarati nel Modello I) e Coniuge Associato
                sqry &= ",NucleiAnagrafici = " & DB.fNum(rdc2.Dc.NumeroNucleiAnagrafici)
                ' This records the mode of the whole run, so every row processed gets the same
                ' value.
                If CalcoloConConiugi Then
                    sqry &= ",ConiugeAssociato=  " & DB.fStr("SI")
                Else
                    sqry &= ",ConiugeAssociato=  " & DB.fStr("NO")
                End If

                sqry &= " WHERE IDRichiestaAgevolazione=" & DB.fNum(dtmp.Rows(i)("IDRichiestaAgevolazione").ToString)

                DB.ExecQry(sqry)

                '--- Eseguiamo il calcolo degli esiti e (in base all'esito) modifichiamo la richiesta
                Dim fle As Boolean = True

                '--- Gestione nuova versione "generica"
                For Each item In New Enterprise.Agevolazioni.Richieste().OttieniRequisiti(rdc.IDMotivazione, rdc.AnnoRiferimento, True, True, False)
                    ' VB "And" does not short-circuit, so every requirement's Verifica runs even
                    ' after one has failed. With no requirements, fle stays True and the outcome
                    ' is positive.
                    fle = fle And item.Verifica(rdc, rpc, rdc2)
                Next

                ' If any earlier step of this row throws, this line is skipped. The outcome then
                ' stays as the reset left it, even though the CS values may already be stored.
                DB.ExecQry("UPDATE ENT_AgevolazioniRichieste SET EsitoCalcolatoAutomatico=" & DB.fNum(Fn.cnInt(If(fle, Enterprise.Agevolazioni.Richieste.EsitoCalcolatoAutomaticoValori.Accettato, Enterprise.Agevolazioni.Richieste.EsitoCalcolatoAutomaticoValori.Rifiutato))) & " WHERE IDRichiestaAgevolazione=" & DB.fNum(dtmp.Rows(i)("IDRichiestaAgevolazione").ToString))

                ' Cancellation is checked only after a row's outcome is written, so the current
                ' row always finishes first.
                If Me.bckCalcolaEsitiAutomatici.CancellationPending Then
                    Exit For
                End If

            Catch ex As Exception
                '--- Aumentiamo il contatore delle domande che necessitano di aggiornamento della motivazione
                asCampiMancanti += 1
                '--- Loggiamo l'errore
                strErrore.WriteLine("Riga " & i.ToString & " |C.F. " & dtmp.Rows(i)("CodiceFiscale").ToString & "|" & ex.Message)

            End Try

        Next

        Finally
        ' Also reached after a cancel, since Exit For only leaves the loop, and after an error.
        strErrore.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Raised after a normal end and after a cancel alike. The worker is no longer busy here, so
    ''' the Close below does not prompt again.
    ''' </summary>
    Private Sub bckCalcolaEsitiAutomatici_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckCalcolaEsitiAutomatici.RunWorkerCompleted

        MessageBox.Show("Calcolo esiti automatici completato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()

    End Sub

End Class
