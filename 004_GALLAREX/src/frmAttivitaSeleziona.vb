' Shows a modal dialog where the user filters a list of activities and picks one, which is then
' exposed through two properties. Load opens the database connection, fills the status combo, runs
' the search and then formats the grid. The Search button checks the expiry-date filter before
' repeating the search and the formatting. A double-click on a data row goes through the same path
' as the Select button, which sets the properties and closes the dialog with OK.
Imports Orm.Data
Public Class frmAttivitaSeleziona

    ''' <summary>
    ''' Set to False while Cerca refills the grid and back to True afterwards, including when the
    ''' search fails.
    ''' </summary>
    Private eventoSelezioneGrd As Boolean

    Private mgrAttivita As New Attivita

#Region "CARICAMENTO FORM"
    Public Sub CaricaCombo()

        Try

            Dim CompStato As New AttivitaStato
            ' The combo displays the "descrizione" column and takes its value from
            ' "idattivitastato".
            Fn.ComboRiempi(cmbFiltroAttivitaStato, CompStato.Ricerca("", "0"), "descrizione", "idattivitastato", True, True)

        Catch ex As Exception
            ' Any failure shows only this generic message, without the exception text, and the
            ' form stays open with the combo possibly empty.
            MsgBox("Errore nell'inizializzazione del form")
        End Try

    End Sub

    Public Sub Cerca()
        eventoSelezioneGrd = False
        Try

            ' The text filters are passed as typed, together with the selected status, the two
            ' checkbox flags and the expiry-date text. Every other position gets an empty string.
            Fn.GrigliaRiempi(
                grdAttivita,
                mgrAttivita.Ricerca(txtFiltroProtocolloGenerale.Text,
                                    txtFiltroProtocolloTributi.Text,
                                    txtFiltroAnno.Text,
                                    "",
                                    Fn.ComboOttieniValore(cmbFiltroAttivitaStato),
                                    cbxScadute.Checked,
                                    cbxDaFare.Checked,
                                    txtFiltroDataScadenza.Text,
                                    "",
                                    "",
                                    "",
                                    "",
                                    "",
                                    "",
                                    ""))


        Catch ex As Exception
            ' On error the grid keeps its previous contents.
            MessageBox.Show(ex.Message)
        End Try
        eventoSelezioneGrd = True

    End Sub

    ''' <summary>
    ''' Must run after each grid fill. It looks up every column by name, and a name missing from the
    ''' result gives Nothing, so setting its properties would throw. "idattivita" is hidden but
    ''' remains in each row's cells.
    ''' </summary>
    Public Sub SettaGriglie()
        Dim grdC0 As DataGridViewColumn
        grdC0 = grdAttivita.Columns("idattivita")
        grdC0.HeaderText = "ID"
        grdC0.Width = 78
        grdC0.Visible = False

        Dim grdC As DataGridViewColumn
        grdC = grdAttivita.Columns("funzionario")
        grdC.HeaderText = "Responsabile Procedimento"
        grdC.Width = 125

        Dim grdC2 As DataGridViewColumn
        grdC2 = grdAttivita.Columns("referente")
        grdC2.HeaderText = "Referente"
        grdC2.Width = 100

        Dim grdC3 As DataGridViewColumn
        grdC3 = grdAttivita.Columns("Stato")
        grdC3.HeaderText = "Stato"
        grdC3.Width = 95

        Dim grdC4 As DataGridViewColumn
        grdC4 = grdAttivita.Columns("tipoattivita")
        grdC4.HeaderText = "Tipo attività"
        grdC4.Width = 125

        Dim grdC5 As DataGridViewColumn
        grdC5 = grdAttivita.Columns("settore")
        grdC5.HeaderText = "Settore"
        grdC5.Width = 75

        Dim grdC6 As DataGridViewColumn
        grdC6 = grdAttivita.Columns("protocollogenerale")
        grdC6.HeaderText = "Protocollo generale"
        grdC6.Width = 125

        Dim grdC7 As DataGridViewColumn
        grdC7 = grdAttivita.Columns("protocolloufficiotributi")
        grdC7.HeaderText = "Protocollo ufficio tributi"
        grdC7.Width = 125

        Dim grdC8 As DataGridViewColumn
        grdC8 = grdAttivita.Columns("annoriferimento")
        grdC8.HeaderText = "Anno riferimento"
        grdC8.Width = 60

        Dim grdC9 As DataGridViewColumn
        grdC9 = grdAttivita.Columns("dataassegnazione")
        grdC9.HeaderText = "Data assegnazione"
        grdC9.Width = 75

        Dim grdC10 As DataGridViewColumn
        grdC10 = grdAttivita.Columns("datascadenza")
        grdC10.HeaderText = "Data scadenza"
        grdC10.Width = 75

        Dim grdC11 As DataGridViewColumn
        grdC11 = grdAttivita.Columns("datachiusuraattivita")
        grdC11.HeaderText = "Data chiusura"
        grdC11.Width = 75

        Dim grdC12 As DataGridViewColumn
        grdC12 = grdAttivita.Columns("quantitaoperazioni")
        grdC12.HeaderText = "Quant. Oper."
        grdC12.Width = 50

        Dim grdC13 As DataGridViewColumn
        grdC13 = grdAttivita.Columns("orepreviste")
        grdC13.HeaderText = "Ore Previste"
        grdC13.Width = 50

        Dim grdC14 As DataGridViewColumn
        grdC14 = grdAttivita.Columns("soggetto")
        grdC14.HeaderText = "Soggetto destinatario"
        grdC14.Width = 125

    End Sub

#End Region

#Region "CONTROLLI"
    Public Function ControllaFiltroRicerca() As Boolean

        ' An empty date filter is accepted. A non-empty one must pass validation, otherwise focus
        ' returns to the box and the search is skipped.
        If txtFiltroDataScadenza.Text <> "" AndAlso Not Fn.ValidaData(txtFiltroDataScadenza.Text) Then

            MessageBox.Show("Il filtro ri ricerca per data scadenza non è valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroDataScadenza.Focus()
            Return False
        End If

        Return True

    End Function
#End Region

#Region "EVENTI"

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        ' Assigning DialogResult on a form shown with ShowDialog closes it.
        DialogResult = Windows.Forms.DialogResult.Cancel 'ShowDialog, ritorno Cancel
    End Sub


    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        ' Validation must pass before searching, and columns are formatted only after the grid has
        ' been refilled.
        If Not ControllaFiltroRicerca() Then Exit Sub
        Cerca()
        SettaGriglie()
    End Sub


    Private Sub frmAttivitaSeleziona_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The connection is initialised before CaricaCombo and Cerca, which both query data. The
        ' local db is not used after the call.
        Dim tipoConnessione As TipoConnessioneDatabase = TipoConnessioneDatabase.Automatica
        Dim db As OrmDb = Nothing

        Dichiarazioni.InizializzaConnessioneDatabase(tipoConnessione, db)
        CaricaCombo()
        Cerca()
        SettaGriglie()

    End Sub

    Private Sub grdAttivita_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAttivita.CellDoubleClick
        ' A header cell gives RowIndex -1, so double-clicks there are ignored.
        If e.RowIndex <= -1 Then
            Return
        End If

        ' The select handler reads the grid's selected rows, not e.RowIndex.
        btnSeleziona_Click(sender, e)

    End Sub

    Private Sub btnSeleziona_Click(sender As Object, e As System.EventArgs) Handles btnSeleziona.Click

        ' With no row selected the dialog stays open and the properties keep their earlier values.
        If grdAttivita.SelectedRows.Count <= 0 Then
            Return
        End If
        ' Cells(0) relies on "idattivita" being the first column. The description joins both
        ' protocols, so "123" and "45" give "123 - 45".
        IDAttivitaSelezionata = grdAttivita.SelectedRows(0).Cells(0).Value.ToString()
        DescrizioneAttivitaSelezionata = grdAttivita.SelectedRows(0).Cells("protocollogenerale").Value.ToString() + " - " + grdAttivita.SelectedRows(0).Cells("protocolloufficiotributi").Value.ToString()

        ' Closes the dialog with OK, after which the caller can read the two properties.
        DialogResult = Windows.Forms.DialogResult.OK


    End Sub



#End Region

#Region "PROPRIETA"

    ''' <summary>
    ''' Both stay Nothing until btnSeleziona_Click stores a selection.
    ''' </summary>
    Private mIDAttivitaSelezionata As String
    Private mDescrizioneAttivitaSelezionata As String

    ''' <summary>
    ''' Recupera l' ID  attività selezionata
    ''' </summary>
    Public Property IDAttivitaSelezionata() As String
        Get
            Return mIDAttivitaSelezionata
        End Get
        Set(value As String)
            mIDAttivitaSelezionata = value
        End Set
    End Property

    Public Property DescrizioneAttivitaSelezionata() As String
        Get
            Return mDescrizioneAttivitaSelezionata
        End Get
        Set(value As String)
            mDescrizioneAttivitaSelezionata = value
        End Set
    End Property


#End Region

End Class
