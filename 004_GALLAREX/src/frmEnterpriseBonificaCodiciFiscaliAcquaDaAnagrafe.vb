Imports GALLAREX.Model.Enterprise.BancheDati

''' <summary>
''' Correction of the tax codes of the water accounts flagged by the analyses of the dashboard
''' (UtenzeAcquaBonifica): the flagged accounts, the residents of the registry that match the
''' selected one by name, address and birth date, and the actions on the account (correct with the
''' selected resident's code, correct by hand, postpone, restore).
''' </summary>
Public Class frmEnterpriseBonificaCodiciFiscaliAcquaDaAnagrafe

    Private ReadOnly bonifica As New UtenzeAcquaBonifica()

    Private Sub frmEnterpriseBonificaCodiciFiscaliAcquaDaAnagrafe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        CercaUtenze()
    End Sub

    ''' <summary>
    ''' Fills the grid of the flagged accounts with the filters set.
    ''' </summary>
    Public Sub CercaUtenze()
        Try
            GrigliaRiempi(grdUtenze, bonifica.RicercaUtenzeAcqua(txtFiltroComuneResidenza.Text, chkMostraRimandati.Checked, chkMostraBonificati.Checked, chkSoloConContratto.Checked))
            grdUtenze.Columns("IDUtenzaAcqua").Visible = False
            lblNumeroUtenze.Text = "Utenze: " & grdUtenze.Rows.Count
            ' The first account found is the selected one (Mono selects no row when the grid is bound).
            If grdUtenze.Rows.Count > 0 Then grdUtenze.Rows(0).Selected = True
            CaricaDatiUtenza()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function IdUtenzaSelezionata() As String
        If grdUtenze.SelectedRows.Count = 0 Then Return ""
        Return grdUtenze.SelectedRows(0).Cells("IDUtenzaAcqua").Value.ToString
    End Function

    ''' <summary>
    ''' Puts the data of the selected account into the registry search boxes and searches. The tax
    ''' code is left empty: it is the wrong or unknown one the correction replaces.
    ''' </summary>
    Private Sub CaricaDatiUtenza()
        grdAnagrafe.DataSource = Nothing
        txtAnaCodiceFiscale.Clear()
        If grdUtenze.SelectedRows.Count = 0 Then
            txtAnaDenominazione.Clear() : txtAnaIndirizzo.Clear() : txtAnaCivico.Clear() : txtAnaDataNascita.Clear()
            Return
        End If
        Dim riga = grdUtenze.SelectedRows(0)
        Dim indirizzo As String = ""
        Dim civico As String = ""
        UtenzeAcquaBonifica.GetIndirizzo(riga.Cells("Indirizzo residenza").Value.ToString, indirizzo, civico)
        txtAnaDenominazione.Text = riga.Cells("Denominazione").Value.ToString.Trim
        txtAnaIndirizzo.Text = indirizzo
        txtAnaCivico.Text = civico
        txtAnaDataNascita.Text = riga.Cells("Data nascita").Value.ToString.Trim
        CercaAnagrafe()
    End Sub

    ''' <summary>
    ''' Residents of the registry matching the search boxes, with the columns of the match count
    ''' of UtenzeAcquaBonifica.
    ''' </summary>
    Public Sub CercaAnagrafe()
        Dim lista As String = "DISTINCT ANA_COD_FIS CF," & DB.Concat("ANA_NOME", "' '", "ANA_COGNOME") & " Denominazione,ANA_INDIRIZZO [Indirizzo residenza],ANA_NUM_CIVICO Civico,ANA_BARRATO Barra,ANA_SCALA Scala,ANA_PIANO Piano,ANA_INTERNO Interno," _
                              & "ANA_CAP [CAP]," & DB.fDateR("ANA_DATA_NAS") & " [Data nascita],ANA_NUM_FAM [Num famiglia],ENT_ANA_COD_RELAZ_PAR.Descrizione [Relazione]"
        Try
            GrigliaRiempi(grdAnagrafe, New AnagrafeResidentiFilesAnnuali().RicercaPerBonificaUtenzeAcqua(lista, "ANA_COGNOME, ANA_NOME, ANA_INDIRIZZO", txtAnaCodiceFiscale.Text, txtAnaDenominazione.Text, txtAnaIndirizzo.Text, txtAnaCivico.Text, txtAnaDataNascita.Text, ""))
            If grdAnagrafe.Rows.Count > 0 Then grdAnagrafe.Rows(0).Selected = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdUtenze_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdUtenze.CellClick
        If e.RowIndex >= 0 Then CaricaDatiUtenza()
    End Sub

    Private Sub btnCerca_Click(sender As Object, e As EventArgs) Handles btnCerca.Click
        CercaUtenze()
    End Sub

    Private Sub btnCercaAnagrafe_Click(sender As Object, e As EventArgs) Handles btnCercaAnagrafe.Click
        CercaAnagrafe()
    End Sub

    Private Sub btnStatistiche_Click(sender As Object, e As EventArgs) Handles btnStatistiche.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            MessageBox.Show(bonifica.StatisticheBonificaDaAnagrafe(txtFiltroComuneResidenza.Text), "Statistiche bonifica da anagrafe", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs one action on the selected account, then searches again.
    ''' </summary>
    Private Sub EseguiSuUtenza(azione As Action(Of String))
        Dim id = IdUtenzaSelezionata()
        If id = "" Then
            MessageBox.Show("Selezionare un'utenza", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Try
            azione(id)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        CercaUtenze()
    End Sub

    Private Sub btnBonifica_Click(sender As Object, e As EventArgs) Handles btnBonifica.Click
        If grdAnagrafe.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare il residente il cui codice fiscale va assegnato all'utenza", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim cf As String = grdAnagrafe.SelectedRows(0).Cells("CF").Value.ToString
        EseguiSuUtenza(Sub(id) bonifica.BonificaCodiceFiscale(id, cf))
    End Sub

    Private Sub btnBonificaManuale_Click(sender As Object, e As EventArgs) Handles btnBonificaManuale.Click
        If IdUtenzaSelezionata() = "" Then
            MessageBox.Show("Selezionare un'utenza", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim cf As String = InputBox("Codice fiscale da assegnare all'utenza", "Bonifica manuale").Trim.ToUpper
        ' An empty answer (also Annulla) changes nothing.
        If cf = "" Then Return
        EseguiSuUtenza(Sub(id) bonifica.BonificaManuale(id, cf))
    End Sub

    Private Sub btnRimanda_Click(sender As Object, e As EventArgs) Handles btnRimanda.Click
        EseguiSuUtenza(Sub(id) bonifica.RimandaBonifica(id))
    End Sub

    Private Sub btnRipristina_Click(sender As Object, e As EventArgs) Handles btnRipristina.Click
        EseguiSuUtenza(Sub(id) bonifica.RipristinaStato(id))
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub
End Class
