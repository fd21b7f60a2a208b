' A Windows Forms screen for searching, adding, editing and deleting esito records through one
' Enterprise.Agevolazioni.Esiti manager. On load it opens the Enterprise database connection,
' switches to search state, fills the grid and then formats its columns. Selecting a row copies
' its description into the edit box, but only while eventoSelezionaGrd is True, and Cerca clears
' that flag during a refill. Nuovo and Modifica put the form into edit state and record the
' pending operation in tipoOperazione. Salva checks the input, calls the matching manager action,
' then returns to search state with a refreshed grid.
Imports GALLAREX.Core
Public Class frmEnterpriseAgevolazioniEsiti

#Region "Metodi pubblici"

    ''' <summary>
    ''' A single manager instance serves every operation: its Descrizione and IDEsito properties are
    ''' set just before each call and keep their values between calls.
    ''' </summary>
    Private ManagerEsiti As New Enterprise.Agevolazioni.Esiti
    Private tipoOperazione As OperazioneRichiestaForm
    ''' <summary>
    ''' Starts False, so SelectionChanged events raised before the first search are ignored.
    ''' </summary>
    Private eventoSelezionaGrd As Boolean = False

    ''' <summary>
    ''' Esegue la ricerca degli esiti
    ''' </summary>
    Public Sub Cerca()
        eventoSelezionaGrd = False
        Try
            ' The manager's result for the filter text is handed to Fn.GrigliaRiempi; any
            ' exception is only shown as a message box.
            Fn.GrigliaRiempi(grdEsiti, ManagerEsiti.Ricerca(txtCercaDescrizione.Text))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Set back to True outside the Try, so row selection works again even after a failed
        ' search.
        eventoSelezionaGrd = True
    End Sub
    ''' <summary>
    ''' Imposta la griglia 
    ''' </summary>
    Public Sub SettaGriglia()
        ' Does nothing unless both expected columns exist, so calling it before the grid has these
        ' columns changes nothing.
        If Not grdEsiti.Columns.Contains("IDAgevolazioneEsito") OrElse Not grdEsiti.Columns.Contains("DescrizioneAgevolazioneEsito") Then Exit Sub
        With grdEsiti.Columns("IDAgevolazioneEsito")
            .HeaderText = "ID"
            .Width = 78
            ' The column is hidden but still present, because Modifica, ControllaDati and Elimina
            ' read the ID from it.
            .Visible = False
        End With
        With grdEsiti.Columns("DescrizioneAgevolazioneEsito")
            .HeaderText = "Descrizione"
            .Width = 443
        End With
    End Sub
    ''' <summary>
    '''  Scarica i dati nell'interfaccia
    ''' </summary>
    Public Sub ScaricaDati()
        If grdEsiti.SelectedRows.Count > 0 Then
            ' Only the first selected row is used.
            txtDescrizione.Text = grdEsiti.SelectedRows(0).Cells("DescrizioneAgevolazioneEsito").Value.ToString()
        Else
            SvuotaInterfaccia()
        End If
    End Sub
    ''' <summary>
    ''' Svuota l'interfaccia
    ''' </summary>
    Public Sub SvuotaInterfaccia()
        txtDescrizione.Clear()
    End Sub
    ''' <summary>
    ''' Imposta l'interfaccia
    ''' </summary>
    ''' <param name="stato">stato dell'interfaccia</param>
    Public Sub SettaInterfaccia(ByVal stato As StatoForm)
        ' Only Ricerca and Modifica are handled; any other StatoForm value leaves every control as
        ' it was.
        Select Case stato
            Case Is = StatoForm.Ricerca
                grdEsiti.Enabled = True
                btnCerca.Enabled = True
                txtCercaDescrizione.Enabled = True
                txtDescrizione.Enabled = False
                btnNuovo.Enabled = True
                btnModifica.Enabled = True
                btnSalva.Enabled = False
                btnAnnulla.Enabled = False
                btnElimina.Enabled = True
                btnChiudi.Enabled = True
                gbxCercaSettori.Enabled = True

            ' Locks the grid and search so the selection cannot change while editing, since
            ' Modifica reads the ID from the row selected at save time.
            Case Is = StatoForm.Modifica
                grdEsiti.Enabled = False
                btnCerca.Enabled = False
                txtCercaDescrizione.Enabled = False
                txtDescrizione.Enabled = True
                btnNuovo.Enabled = False
                btnModifica.Enabled = False
                btnSalva.Enabled = True
                btnAnnulla.Enabled = True
                btnElimina.Enabled = False
                btnChiudi.Enabled = False
                gbxCercaSettori.Enabled = False

        End Select
    End Sub

    Public Sub Salva()
        Try
            ManagerEsiti.Descrizione = txtDescrizione.Text
            ManagerEsiti.Salva()
        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di esito", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Sub Modifica()
        Try
            ' With no selected row, the exception raised here is caught and reported with the same
            ' generic error message.
            ManagerEsiti.IDEsito = grdEsiti.SelectedRows(0).Cells("IDAgevolazioneEsito").Value.ToString
            ManagerEsiti.Descrizione = txtDescrizione.Text
            ManagerEsiti.Modifica()
        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nella modifica dell'esito", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Controlla i dati inseriti 
    ''' </summary>
    ''' <returns>ritorna false in presenza di dati inseriti in modo errato</returns>
    Public Function ControllaDati() As Boolean
        ' Whitespace-only text counts as empty, e.g. "   " trims to "" and is rejected.
        If txtDescrizione.Text.Trim = "" Then
            MessageBox.Show("Inserire la descrizione per il settore", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDescrizione.Focus()
            Return False
        End If

        Dim IDTipologiaEnte As String
        If tipoOperazione <> OperazioneRichiestaForm.Nuovo Then
            IDTipologiaEnte = grdEsiti.SelectedRows(0).Cells("IDAgevolazioneEsito").Value.ToString
        End If

        Return True
    End Function

#End Region

#Region "Eventi"

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmEnterpriseAgevolazioniEsiti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection is set up before Cerca runs its first search.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)
        SettaInterfaccia(StatoForm.Ricerca)
        ' Cerca must run before SettaGriglia, because the column settings apply only once the grid
        ' has its columns.
        Cerca()
        SettaGriglia()
    End Sub

    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        Cerca()
        ' Cleared explicitly, because the refill ran with selection events disabled.
        SvuotaInterfaccia()
        SettaGriglia()
    End Sub

    Private Sub grdEsiti_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEsiti.SelectionChanged
        If eventoSelezionaGrd Then
            SvuotaInterfaccia()
            ScaricaDati()
        End If
    End Sub

    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        tipoOperazione = OperazioneRichiestaForm.Nuovo
        SettaInterfaccia(StatoForm.Modifica)
        SvuotaInterfaccia()
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        SettaInterfaccia(StatoForm.Ricerca)
        ' Restores the description of the selected row, or empties the box when none is selected.
        ScaricaDati()
    End Sub

    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        ' Edit mode needs a selected row, because Modifica later reads its ID.
        If grdEsiti.SelectedRows.Count > 0 Then
            tipoOperazione = OperazioneRichiestaForm.Modifica
            SettaInterfaccia(StatoForm.Modifica)
        End If
    End Sub

    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        ' Salva and Modifica catch their own errors, so the form returns to search state and
        ' reloads even after a failed save.
        If ControllaDati() Then
            If tipoOperazione = OperazioneRichiestaForm.Nuovo Then
                Salva()
            Else
                Modifica()
            End If
            SvuotaInterfaccia()
            SettaInterfaccia(StatoForm.Ricerca)
            Cerca()
            SettaGriglia()
        End If
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        If grdEsiti.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim IDTipologia As String = grdEsiti.SelectedRows(0).Cells("IDAgevolazioneEsito").Value.ToString
                ' The grid is reloaded through the search button's handler only when Elimina
                ' returns True.
                If ManagerEsiti.Elimina(IDTipologia) Then
                    btnCerca_Click(sender, e)
                End If
            End If
        End If

    End Sub

#End Region

End Class
