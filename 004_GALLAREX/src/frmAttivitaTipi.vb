' Maintains activity types in a Windows Forms screen: a grid lists the records returned by
' AttivitaTipo for the description filter, the selected row is copied into the edit fields, and
' new, changed or deleted records are written back through that same AttivitaTipo instance.
' SettaInterfaccia switches the form between a search state and an edit state. btnNuovo and
' btnModifica record the pending operation in tipoOperazione, and btnSalva runs ControllaDati
' before Salva or Modifica. Every grid reload runs with eventoSelezionaGrd False and is followed
' by SettaGriglia.
Option Explicit On
Imports UIElement
Imports GALLAREX.Dichiarazioni

Public Class frmAttivitaTipi
    ''' <summary>
    ''' One AttivitaTipo instance serves search, insert, update, delete and the mnemonic check, so
    ''' the properties set for a save stay on it until the next save or update overwrites them.
    ''' </summary>
    Private ManagerAttivitaTipo As New AttivitaTipo
    ''' <summary>
    ''' Set only by btnNuovo and btnModifica; ControllaDati and btnSalva_Click read it to choose
    ''' between the insert path and the update path.
    ''' </summary>
    Private tipoOperazione As OperazioneRichiestaForm
    ''' <summary>
    ''' Starts False, so SelectionChanged is ignored until the first Cerca finishes and turns it on.
    ''' </summary>
    Private eventoSelezionaGrd As Boolean = False
    ''' <summary>
    ''' Written by Salva and Modifica and read by btnSalva_Click right after, to decide whether to
    ''' leave the edit state.
    ''' </summary>
    Private salvataggioRiuscito As Boolean = False

#Region "Metodi di processo"
    Public Sub Cerca()
        'qui dichiaro che non voglio che il controllo SelectionChanged venga generato
        'in quanto questa procedura va a riempire la griglia creando una trepidazione
        'dei dati che caricherebbe infiniti dati
        eventoSelezionaGrd = False
        Try
            ' The second argument to Ricerca is always empty here, so only the description text
            ' filters the list; on an exception the message is shown and the grid keeps its
            ' previous contents.
            Fn.GrigliaRiempi(grdAttivitaTipi, ManagerAttivitaTipo.Ricerca(txtCercaDescrizione.Text, ""))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Because the Try catches every exception, selection handling is turned back on even when
        ' the search fails.
        eventoSelezionaGrd = True
    End Sub
    ''' <summary>
    ''' Styles columns by name, so it must run after the grid is filled and expects these column
    ''' names in the data Ricerca returns.
    ''' </summary>
    Public Sub SettaGriglia()
        With grdAttivitaTipi.Columns("idtipoattivita")
            .HeaderText = "ID"
            .Width = 78
            .Visible = False
        End With
        With grdAttivitaTipi.Columns("descrizione")
            .HeaderText = "Descrizione"
            .Width = 295
        End With

        With grdAttivitaTipi.Columns("mnemonico")
            .HeaderText = "Mnemonico"
            .Width = 80
        End With

        With grdAttivitaTipi.Columns("descrizionesettore")
            .HeaderText = "Settore"
            .Width = 150
        End With

        With grdAttivitaTipi.Columns("oredefault")
            .HeaderText = "Ore default"
            .Width = 120
        End With
        ' The hidden id and sector columns are still read: fidsettore by ScaricaDati for the
        ' combo, and idtipoattivita by Modifica and ControllaDati.
        grdAttivitaTipi.Columns("fidsettore").Visible = False
        grdAttivitaTipi.Columns("settoreattivita").Visible = False
    End Sub
#End Region

#Region "Metodi di controllo interfaccia"
    ''' <summary>
    ''' Reads the first selected row only; with no selection it falls back to clearing the fields.
    ''' </summary>
    Public Sub ScaricaDati()
        If grdAttivitaTipi.SelectedRows.Count > 0 Then
            txtDescrizione.Text = grdAttivitaTipi.SelectedRows(0).Cells("descrizione").Value.ToString
            txtMnemonico.Text = grdAttivitaTipi.SelectedRows(0).Cells("mnemonico").Value.ToString
            txtOreDefault.Text = grdAttivitaTipi.SelectedRows(0).Cells("oredefault").Value.ToString

            'qui devo selezionare la combo
            Fn.ComboSelezionaValore(cmbSettore, grdAttivitaTipi.SelectedRows(0).Cells("fidsettore").Value.ToString)
        Else
            SvuotaInterfaccia()
        End If
    End Sub
    Public Sub SvuotaInterfaccia()
        txtDescrizione.Clear()
        txtMnemonico.Clear()
        txtOreDefault.Clear()
        cmbSettore.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' In the edit state the grid is disabled, which keeps the selected row fixed while Modifica
    ''' and ControllaDati read its id.
    ''' </summary>
    Public Sub SettaInterfaccia(ByVal stato As StatoForm)
        Select Case stato
            Case StatoForm.Ricerca
                grdAttivitaTipi.Enabled = True
                btnCerca.Enabled = True
                txtCercaDescrizione.Enabled = True

                txtOreDefault.Enabled = False
                txtDescrizione.Enabled = False
                cmbSettore.Enabled = False
                txtMnemonico.Enabled = False

                btnNuovo.Enabled = True
                btnModifica.Enabled = True
                btnSalva.Enabled = False
                btnAnnulla.Enabled = False
                btnElimina.Enabled = True
                btnChiudi.Enabled = True
                gbxCercaAttivita.Enabled = True

            Case StatoForm.Modifica
                grdAttivitaTipi.Enabled = False
                btnCerca.Enabled = False
                txtCercaDescrizione.Enabled = False

                txtOreDefault.Enabled = True
                txtDescrizione.Enabled = True
                cmbSettore.Enabled = True
                txtMnemonico.Enabled = True

                btnNuovo.Enabled = False
                btnModifica.Enabled = False
                btnSalva.Enabled = True
                btnAnnulla.Enabled = True
                btnElimina.Enabled = False
                btnChiudi.Enabled = False
                gbxCercaAttivita.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Used for new records; any exception from the property assignments or from .Salva sets
    ''' salvataggioRiuscito False and shows a message instead of propagating.
    ''' </summary>
    Public Sub Salva()
        Try
            With ManagerAttivitaTipo
                .Descrizione = txtDescrizione.Text
                .Mnemonico = txtMnemonico.Text
                .OreDefault = txtOreDefault.Text
                .IDSettore = Fn.ComboOttieniValore(cmbSettore)
                .Salva()
            End With
            salvataggioRiuscito = True
        Catch ex As Exception
            salvataggioRiuscito = False
            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Modifica()
        Try
            With ManagerAttivitaTipo
                ' The id comes from the row still selected in the grid, not from an edit field.
                .IDTipoAttivita = grdAttivitaTipi.SelectedRows(0).Cells("idtipoattivita").Value.ToString
                .Descrizione = txtDescrizione.Text
                .Mnemonico = txtMnemonico.Text
                .OreDefault = txtOreDefault.Text
                .IDSettore = Fn.ComboOttieniValore(cmbSettore)
                .Modifica()
            End With
            salvataggioRiuscito = True
        Catch ex As Exception
            salvataggioRiuscito = False
            MessageBox.Show("Si è verificato un errore nella modifica della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, focusing that control; for example, a
    ''' mnemonic "AB" with a blank description stops at the description message, before the hours
    ''' and the sector are checked.
    ''' </summary>
    Public Function ControllaDati() As Boolean
        If txtMnemonico.Text.Trim = "" Then
            MessageBox.Show("Il codice mnemonico è obbligatorio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMnemonico.Focus()
            Return False
        End If

        If txtDescrizione.Text.Trim = "" Then
            MessageBox.Show("Inserire la descrizione per la tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDescrizione.Focus()
            Return False
        End If

        ' An empty hours field is accepted; only a non-empty value has to pass Fn.isLong.
        If txtOreDefault.Text.Trim <> "" Then
            If Fn.isLong(txtOreDefault.Text, False) = False Then
                MessageBox.Show("Le ore di default devono essere un numerico", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtOreDefault.Focus()
                Return False
            End If
        End If

        If Fn.ComboOttieniValore(cmbSettore) = "" Then
            MessageBox.Show("Il settore è obbligatorio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbSettore.Focus()
            Return False
        End If

        'controllo obbligatorio
        'deve controllare che non ci sia già un mnemonico che è in uso
        Dim idAttivita As String
        ' For a new record an empty id is passed; for an update the id of the record being edited
        ' is passed with the mnemonic, matching the message about another activity.
        If tipoOperazione = OperazioneRichiestaForm.Nuovo Then
            idAttivita = ""
        Else
            idAttivita = grdAttivitaTipi.SelectedRows(0).Cells("idtipoattivita").Value.ToString
        End If

        If ManagerAttivitaTipo.MnemonicoUtilizzato(txtMnemonico.Text, idAttivita) Then
            MessageBox.Show("Il codice mnemonico specificato risulta già utilizzato per un'altra attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMnemonico.Focus()
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Controllo della form"
    Private Sub btnChiudi_Click(sender As System.Object, e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub
    Private Sub frmAttivitaTipi_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Runs before any data call in Load, since Cerca and the sector combo both read from the
        ' database.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing) 'dichiaro su quale database devo collegarmi

        SettaInterfaccia(StatoForm.Ricerca)
        ' Cerca must come before SettaGriglia, because the columns SettaGriglia styles exist only
        ' once the grid is filled.
        Cerca()
        SettaGriglia()

        Dim settore As New Settori
        Fn.ComboRiempi(cmbSettore, settore.Ricerca(""), "descrizione", "idsettore", False, True)
    End Sub
    Private Sub btnCerca_Click(sender As System.Object, e As System.EventArgs) Handles btnCerca.Click
        Cerca()
        ' Selection events were suppressed during the refill, so the fields are cleared here or
        ' they would still show the previous record.
        SvuotaInterfaccia()
        SettaGriglia()
    End Sub
    Private Sub dgvAttivitaTipi_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles grdAttivitaTipi.SelectionChanged
        ' Skips the copy while Cerca is refilling the grid.
        If eventoSelezionaGrd Then
            SvuotaInterfaccia()
            ScaricaDati()
        End If
    End Sub
    Private Sub btnNuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuovo.Click
        tipoOperazione = OperazioneRichiestaForm.Nuovo
        SettaInterfaccia(StatoForm.Modifica)
        ' The grid selection remains, but it is ignored for an insert; the fields start empty.
        SvuotaInterfaccia()
    End Sub
    Private Sub btnAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnulla.Click
        SettaInterfaccia(StatoForm.Ricerca)
        ' Cancelling discards edits by reloading the fields from the still-selected row, or clears
        ' them if nothing is selected.
        ScaricaDati()
    End Sub
    Private Sub btnModifica_Click(sender As System.Object, e As System.EventArgs) Handles btnModifica.Click
        If grdAttivitaTipi.SelectedRows.Count > 0 Then
            tipoOperazione = OperazioneRichiestaForm.Modifica
            SettaInterfaccia(StatoForm.Modifica)
        End If
    End Sub
    Private Sub btnSalva_Click(sender As System.Object, e As System.EventArgs) Handles btnSalva.Click
        If ControllaDati() Then
            If tipoOperazione = OperazioneRichiestaForm.Nuovo Then
                Salva()
            Else
                Modifica()
            End If

            ' Salva and Modifica show their own error and return normally. The form goes back to
            ' search mode and reloads only when the write succeeded.
            If salvataggioRiuscito Then
                SvuotaInterfaccia()
                SettaInterfaccia(StatoForm.Ricerca)
                Cerca()
                SettaGriglia()
            End If
        End If
    End Sub
    Private Sub btnElimina_Click(sender As System.Object, e As System.EventArgs) Handles btnElimina.Click
        If grdAttivitaTipi.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Elimina receives the value of the first grid column; only when it returns True
                ' does the search handler run to reload the grid and clear the fields, otherwise
                ' the form stays as it is.
                If ManagerAttivitaTipo.Elimina(grdAttivitaTipi.SelectedRows(0).Cells(0).Value.ToString) Then
                    btnCerca_Click(sender, e)
                End If
            End If
        End If
    End Sub
#End Region
End Class
