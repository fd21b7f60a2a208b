' Exports the declarations of a chosen year to a semicolon-separated CSV file while the form stays
' responsive. Load fills the filter combos, and the start button validates the choices with
' ControllaScelta. It then packs the filters into an array for the background worker, whose DoWork
' calls EsportaDichiarazioni. That method loads each declaration and writes its rows through
' StampaDichiarazioneCsv, reporting progress through AggiornaTestoProgress on the UI thread. The
' annullaExport flag is shared by the cancel button, the worker loop and the progress routine, and
' RunWorkerCompleted restores the controls.
Imports System.Text

Public Class frmExportCSVDichiarazioni


    ''' <summary>
    ''' The chosen path lands in txtNomeFile, which ControllaScelta requires to be non-empty before
    ''' an export can start.
    ''' </summary>
    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        'se la finestra di dialogo restituisce come risultato OK allora imposta il nome file selezionato nella text box txtNomeFile
        If dlgSalvaFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub frmEsportCSV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'risorse disponobili per soli comuni Enterprise
        If Not Gallarex.Enterprise Then
            cmbFiltroReport31Casistica.Visible = False
            lblFiltroReport31.Visible = False
        End If


        'riempie combo con l'elenco degli anni in cui è stato fatto un flusso
        Fn.ComboRiempi(cmbAnnoDichiarazione, Tipologiche.AnniFlussi, "Anno", "Anno", True, True)

        Fn.ComboRiempi(cmbFiltroReport31Casistica, Tipologiche.Report31TipoDichiarazione, "DescrizioneTipoDichiarazione", "IDTipoDichiarazione", True, True)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set by the cancel button on the UI thread and read by the worker loop and by
    ''' AggiornaTestoProgress. It is cleared at the start of DoWork and again after the cancel
    ''' message in RunWorkerCompleted.
    ''' </summary>
    Private annullaExport As Boolean = False


    Private Sub btnAnnullaExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaExport.Click
        annullaExport = True
        ' Passing 0 and 0 sets the progress bar to empty; because annullaExport is already True,
        ' AggiornaTestoProgress returns before computing the percentage, so the 0/0 division never
        ' happens.
        AggiornaTestoProgress(0, 0, "Annullamento in corso...")
    End Sub


    Private Sub frmEsportCSV_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'impedisce la chiusura se un export è ancora in esecuzione
        If bckExport.IsBusy Then
            e.Cancel = True
            MessageBox.Show("Impossibile chiudere, terminare l'attività di export", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnAvviaExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaExport.Click
        'effettua i controlli necessari, quindi inizia il processo di esportazione
        If ControllaScelta() Then
            'nasconde il pulsante avvia export e mostra il pulsante annulla export, quindi impedisce che vengano modificati parametri
            btnAnnullaExport.Visible = True
            btnAvviaExport.Visible = False
            ' Disabling the panel freezes the filters and file name while the worker uses the
            ' values captured below.
            pnlStep1.Enabled = False

            'avvia l'esportazione
            bckExport.RunWorkerAsync(New Object() {cmbAnnoDichiarazione.Text, cmbFiltroConvalida.SelectedIndex, cmbFiltroScartato.SelectedIndex, cmbFiltroTipoDichiarazione.SelectedIndex, Fn.ComboOttieniValore(cmbFiltroReport31Casistica), txtNomeFile.Text})
        End If
    End Sub

#Region "Background Worker"
    Private Sub bckExport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckExport.DoWork
        ' Clears any stale cancel request so the first loop check in EsportaDichiarazioni sees
        ' only a click made during this run.
        annullaExport = False
        ' The arguments come back as Object and are converted late-bound to the parameter types of
        ' EsportaDichiarazioni.
        EsportaDichiarazioni(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5))

    End Sub
#End Region


    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, whether it finished, returned early on cancel or
    ''' threw. Errors from a single declaration are caught inside the loop, so only failures outside
    ''' it, such as the query or opening the file, arrive in e.Error.
    ''' </summary>
    Private Sub bckExport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckExport.RunWorkerCompleted
        btnAnnullaExport.Visible = False
        btnAvviaExport.Visible = True
        pnlStep1.Enabled = True


        ' Clearing the file name means the next export must pick a file again, since
        ' ControllaScelta rejects an empty name.
        txtNomeFile.Clear()
        lblStatoExport.Text = ""
        lblPercentuale.Text = ""

        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        If annullaExport Then
            MessageBox.Show("Esportazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            annullaExport = False
        End If
    End Sub

 

    Public Function ControllaScelta() As Boolean
        'Stabilisce se le scelte operate dall'utente sono sufficienti ad eseguire l'export delle dichiarazioni

        If cmbAnnoDichiarazione.Items.Count = 1 Then
            MessageBox.Show("Non sono presenti flussi per cui eseguire l'export", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If cmbAnnoDichiarazione.Text = "" Then
            MessageBox.Show("Selezionare l'anno per cui eseguire l'export", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If


        If txtNomeFile.Text = "" Then
            MessageBox.Show("Selezionare il percorso ed un nome per il file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs on the worker thread. The search is called with five empty leading arguments plus the
    ''' year and filters, and returns one row per declaration. Each row is loaded into a
    ''' Dichiarazione and written as a block numbered by its position (i + 1). A failure on one row
    ''' is counted and the loop moves on to the next row.
    ''' </summary>
    Public Sub EsportaDichiarazioni(ByVal anno As String, ByVal filtroConvalida As Integer, ByVal filtroScartato As Integer, ByVal filtroTipoDichiarazione As Integer, ByVal filtroCasisticaReport31 As String, ByVal nomeFile As String)
        'esporta le dichiarazioni dell'anno scelto

        'con la ricerca carica tutte le dichiarazioni dell'anno scelto
        Dim Esplora As New Esplora


        Dim Dich As Dichiarazione
        Dim NumeroErrori As Integer = 0
        Dim StatoAccodamento As String
        Dim tabDichiarazioni As DataTable = Esplora.DichiarazioneIntestatarioRicerca("", "", "", "", "", anno, filtroConvalida, filtroTipoDichiarazione, chkFiltroSoggettiAttivi.Checked, filtroScartato, filtroCasisticaReport31)

        ' False overwrites any existing file, and Encoding.UTF8 writes a byte order mark at the
        ' start.
        Dim stream As New IO.StreamWriter(nomeFile, False, Encoding.UTF8)
        For i As Integer = 0 To tabDichiarazioni.Rows.Count - 1
            Try

                ' Cancel is checked before each row, so the row in progress finishes first. The
                ' file keeps the blocks already written, and the completion message below is
                ' skipped.
                If annullaExport Then
                    stream.Close()
                    Exit Sub
                End If


                ' For the third of 10 rows with one prior error the text reads "Esportazione
                ' dichiarazione 3 di 10 con 1 errori : " followed by surname and name.
                StatoAccodamento = "Esportazione dichiarazione " & (i + 1).ToString & " di " & tabDichiarazioni.Rows.Count & " con " & NumeroErrori & " errori : " & tabDichiarazioni.Rows(i)("Cognome").ToString & " " & tabDichiarazioni.Rows(i)("Nome")

                AggiornaTestoProgress(i + 1, tabDichiarazioni.Rows.Count, StatoAccodamento)

                Dich = New Dichiarazione()
                'controlla se la dichiarazione originale è stata lavorata o meno
                If tabDichiarazioni.Rows(i)("IDDichiarazioneUtente").ToString <> "" Then

                    Dich.CaricaDichiarazioneUtente(tabDichiarazioni.Rows(i)("IDDichiarazioneUtente").ToString)

                Else


                    'carica i dati di questa dichiarazione
                    Dich.CaricaDichiarazione(tabDichiarazioni.Rows(i)("TipoPersona").ToString, tabDichiarazioni.Rows(i)("CodiceFiscale").ToString, _
                                             tabDichiarazioni.Rows(i)("Cognome").ToString, tabDichiarazioni.Rows(i)("Nome").ToString, tabDichiarazioni.Rows(i)("Sesso").ToString, tabDichiarazioni.Rows(i)("DataNascita").ToString, _
                                             tabDichiarazioni.Rows(i)("luogonascitasede").ToString, anno, Me.chkFiltroSoggettiAttivi.Checked)
                End If

                'Infine salva


                StampaDichiarazioneCsv(i + 1, Dich, stream)

            Catch ex As Exception
                ' Any lines StampaDichiarazioneCsv wrote for this declaration before it failed
                ' stay in the file, and the row's number is not reused.
                NumeroErrori += 1
                StatoAccodamento = "Esportazione dichiarazione " & (i + 1).ToString & " di " & tabDichiarazioni.Rows.Count & " con " & NumeroErrori & " errori : " & tabDichiarazioni.Rows(i)("Cognome").ToString

                AggiornaTestoProgress(i + 1, tabDichiarazioni.Rows.Count, StatoAccodamento)

            End Try
        Next

        stream.Close()

        MessageBox.Show("Esportazione dichiarazioni completato", "Processo terminato", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Sub StampaDichiarazioneCsv(ByVal numerodich As Integer, ByVal dich As Dichiarazione, ByVal wr As IO.StreamWriter)
        'Stampa le informazioni della dichiarazione in formato csv
        Dim RigaCsv As String

        'scrivere intestazione tabella contribuente
        RigaCsv = FormattaValoreCsv(numerodich) & ";A;D;TIPO;CODICE FISCALE CONTRIB.;DENOMINAZIONE;NOME;DATA NASCITA;DOMICILIO;CAP;COMUNE;LUOGO NASCITA;CONT.;NR.SOGG;%POSS;NR.IMMOBILI;;;"

        wr.WriteLine(RigaCsv)

        'scrivere contribuente
        RigaCsv = FormattaValoreCsv(numerodich) & ";A;I;"

        ' P marks a natural person and G a legal person, the same codes used for co-owners below.
        If dich.ContribuenteInfo.PersonaFisica Then
            RigaCsv &= "P"  'simboleggia persona fisica
        Else
            RigaCsv &= "G"  'simboleggia persona giuridica
        End If

        RigaCsv &= ";" & FormattaValoreCsv(dich.ContribuenteInfo.CodiceFiscale) & ";" & FormattaValoreCsv(dich.ContribuenteInfo.Denominazione) & ";" & FormattaValoreCsv(dich.ContribuenteInfo.Nome) & ";" & FormattaValoreCsv(dich.ContribuenteInfo.DataNascita) & ";" & FormattaValoreCsv(dich.ContribuenteInfo.Indirizzo) & ";" & FormattaValoreCsv(dich.ContribuenteInfo.CapResidenza) & ";"

        ' A province adds its code in brackets, so Milano with MI becomes "Milano(MI)"; with no
        ' province only the town is written.
        If dich.ContribuenteInfo.ProvinciaResidenza <> "" Then
            RigaCsv &= FormattaValoreCsv(dich.ContribuenteInfo.ComuneResidenza & "(" & dich.ContribuenteInfo.ProvinciaResidenza & ")")
        Else
            RigaCsv &= FormattaValoreCsv(dich.ContribuenteInfo.ComuneResidenza)
        End If

        RigaCsv &= ";"

        If dich.ContribuenteInfo.ProvinciaNascita <> "" Then
            RigaCsv &= FormattaValoreCsv(dich.ContribuenteInfo.ComuneNascita & "(" & dich.ContribuenteInfo.ProvinciaNascita & ")")
        Else
            RigaCsv &= FormattaValoreCsv(dich.ContribuenteInfo.ComuneNascita)
        End If

        RigaCsv &= ";"

        ' Written unquoted, unlike most other fields.
        RigaCsv &= IIf(dich.Convalidata, "Si", "No") & ";"

        ' Counts the declarant as well, so two co-owners give "3".
        RigaCsv &= FormattaValoreCsv((dich.Contitolari.Count + 1).ToString()) & ";"

        ' "100%" only when every property has Possesso 100. With no properties, both counts are 0
        ' and "100%" is written as well.
        RigaCsv &= IIf(dich.Immobili.FindAll(Function(e As Immobile) e.Possesso = 100).Count = dich.Immobili.Count, "100%", "DIVERSE 100%") & ";"

        ' The trailing ";;;" matches the empty columns at the end of the A title row.
        RigaCsv &= FormattaValoreCsv(dich.Immobili.Count.ToString()) & ";;;"
        wr.WriteLine(RigaCsv)

        'Intestazione contionytari
        Dim Contitolare As Contitolare
        If dich.Contitolari.Count > 0 Then
            ' The doubled quotes put the title "31/12" inside quotes in the file.
            RigaCsv = FormattaValoreCsv(numerodich) & ";C;D;TIPO;CODICE FISCALE CONTITOL.;DENOMINAZIONE;NOME;DATA NASCITA;DOMICILIO;LOTTO;TITOLARITA;POSSESSO;MM;""31/12"";CAP;COMUNE;CAP NASCITA;LUOGO NASCITA;"
            wr.WriteLine(RigaCsv)

            For Each Contitolare In dich.Contitolari


                RigaCsv = FormattaValoreCsv(numerodich) & ";C;I;"

                If Contitolare.PersonaFisica Then
                    RigaCsv = RigaCsv & "P"  'simboleggia persona fisica
                Else
                    RigaCsv = RigaCsv & "G"  'simboleggia persona giuridica
                End If

                ' Lotto "1/3" becomes "1 di 3", and TitolaritaFavore True gives "Acquista",
                ' otherwise "Vende". Possesso 50 gives "50%", and the "31/12" column comes from
                ' FlagPosseduto. The CAP is written unquoted.
                RigaCsv = RigaCsv & ";" & FormattaValoreCsv(Contitolare.CodiceFiscale) & ";" & FormattaValoreCsv(Contitolare.Cognome) & ";" & FormattaValoreCsv(Contitolare.Nome) & ";" & _
                          FormattaValoreCsv(Contitolare.DataNascita) & ";" & FormattaValoreCsv(Contitolare.DomicilioFiscale) & ";" & FormattaValoreCsv(Contitolare.Lotto.Replace("/", " di ")) & ";" & FormattaValoreCsv(IIf(Contitolare.TitolaritaFavore, "Acquista", "Vende")) & ";" & FormattaValoreCsv(Contitolare.Possesso & "%") & ";" & _
                          FormattaValoreCsv(Contitolare.MesiPossesso) & ";" & FormattaValoreCsv(IIf(Contitolare.FlagPosseduto, "Si", "No")) & ";" & Contitolare.CAP & ";"

                'prende la sigla della provincia, se non è vuota
                If Contitolare.Provincia <> "" Then
                    RigaCsv &= FormattaValoreCsv(Contitolare.Comune & "(" & Contitolare.Provincia & ")")
                Else
                    RigaCsv &= FormattaValoreCsv(Contitolare.Comune)
                End If
                RigaCsv = RigaCsv & ";" & FormattaValoreCsv(Contitolare.CAPNascita) & ";"
                'prende la sigla della provincia, se non è vuota
                If Contitolare.ProvinciaNascita <> "" Then
                    RigaCsv &= FormattaValoreCsv(Contitolare.ComuneNascita & "(" & Contitolare.ProvinciaNascita & ")")
                Else
                    RigaCsv &= FormattaValoreCsv(Contitolare.ComuneNascita)
                End If

                RigaCsv = RigaCsv & ";"

                wr.WriteLine(RigaCsv)
            Next
        End If
        'Scrivere intestazione immobili
        If dich.Immobili.Count > 0 Then
            ' Unlike the other title rows, this one has no trailing separator, matching the data
            ' rows below, which end with DataAtto.
            RigaCsv = FormattaValoreCsv(numerodich) & ";I;D;TIPO;CATEGORIA / QUALITA;SEZIONE;FOGLIO;PARTIC./NR.;SUBALTERNO;LOTTO;TITOLARITA;POSSESSO;MM;""31/12"";CLASSE;RENDITA;INDIRIZZO;VANI;METRI QUADRI;DATA ATTO"
            wr.WriteLine(RigaCsv)

            For Each Immobile As Immobile In dich.Immobili

                RigaCsv = FormattaValoreCsv(numerodich) & ";I;I;"

                ' The short description is written without quoting.
                RigaCsv &= Immobile.FlagImmobileDescrizioneBreve
                ' Here the "31/12" column is "Si" only when MesiPossesso is the text "12", not
                ' from a flag as for co-owners.
                RigaCsv = RigaCsv & ";" & FormattaValoreCsv(Immobile.CategoriaQualitaCodice) & ";" & FormattaValoreCsv(Immobile.Sezione) & ";" & _
                          FormattaValoreCsv(Immobile.Foglio) & ";" & FormattaValoreCsv(Immobile.Particella) & ";" & FormattaValoreCsv(Immobile.Subalterno) & ";" & _
                      FormattaValoreCsv(Immobile.Lotto.Replace("/", " di ")) & ";" & FormattaValoreCsv(IIf(Immobile.TitolaritaFavore, "Acquista", "Vende")) & ";" & FormattaValoreCsv(Immobile.Possesso & "%") & ";" & _
                          FormattaValoreCsv(Immobile.MesiPossesso) & ";" & FormattaValoreCsv(IIf(Immobile.MesiPossesso = "12", "Si", "No")) & ";" & _
                          FormattaValoreCsv(Immobile.Classe) & ";" & FormattaValoreCsv(Immobile.Rendita) & ";" & FormattaValoreCsv(Immobile.Indirizzo) & ";" & FormattaValoreCsv(Immobile.Vani) & ";" & FormattaValoreCsv(Immobile.MetriQuadri) & ";" & FormattaValoreCsv(Immobile.DataAtto)


                wr.WriteLine(RigaCsv)
            Next
        End If


    End Sub


    ''' <summary>
    ''' Wraps the value in quotes and doubles any quote inside, so ab"c becomes "ab""c". Nothing
    ''' becomes an empty unquoted field. Integer arguments such as the declaration number are
    ''' converted to text on the call, so 3 becomes "3".
    ''' </summary>
    Public Function FormattaValoreCsv(ByVal valore As String) As String
        If valore Is Nothing Then Return ""
        'sostituisce i caratteri virgoletta doppia (ove presenti) in modo da creare una stringa valida da inserire nel CSV
        Return """" + valore.Replace("""", """""") + """"
    End Function

    Public Sub AggiornaTestoProgress(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)
        'Aggiorna ProgressBar e label percentuale

        If Me.InvokeRequired Then
            Me.Invoke(New AggiornaTestoProgressDelegato(AddressOf AggiornaTestoProgress), valCorrente, totale, DescrizioneExpor)
            Return
        End If


        lblStatoExport.Text = DescrizioneExpor
        ' Maximum is set before Value so the value is within range for the new total.
        pbxStatoExport.Maximum = totale
        pbxStatoExport.Value = valCorrente

        ' While cancelling, the percentage label keeps its last text; this also skips the 0/0
        ' division from the cancel button.
        If annullaExport Then Exit Sub

        ' Three of eight gives 37.5, shown as "37.50%".
        lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(CType(valCorrente, Double) / CType(totale, Double) * 100, 2))
    End Sub

    ''' <summary>
    ''' Its signature matches AggiornaTestoProgress so the method can pass itself to Invoke.
    ''' </summary>
    Public Delegate Sub AggiornaTestoProgressDelegato(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)
End Class
