' Builds, saves and deletes user declarations from the form's controls, and marks grdIntestatario
' rows as validated or discarded by running SQL against the DichiarazioniUtente, Dichiarazioni and
' Scarti tables. It also removes and duplicates rows in the property and co-owner grids, and
' exports every row of grdIntestatario to PDF while a progress form runs on a second thread. Each
' grid row carries its domain object in Tag, and DichiarazioneUtenteSalva reads the lists back
' from those Tags. StatoVisualizzazioneDichiarazioneCorrente decides between insert and update.
' grdIntestatario_CellValueChanged_INDESIDERATO stops the cell handler from reacting to its own
' reverts. esportazionePDFAnnullata and esportazionePDFInCorso link the export loop, the cancel
' event and form closing.
Imports ICI.Dichiarazioni
Imports System.Threading

Partial Public Class frmDichiarazioneICI
    Inherits ICIForm


    ''' <summary>
    ''' Display mode of the declaration panel. Saving inserts only in mode 1 and updates in every
    ''' other mode. cbxScartata writes to the database at once only in modes 0 and 2.
    ''' </summary>
    Enum StatoVisualizzazioneDichiarazione As Integer
        VisualizzazioneDichiarazioneOriginale = 0
        InserimentoDichiarazioneUtente = 1
        ModificaDichiarazioneUtente = 2
    End Enum

    ''' <summary>
    ''' Prende tutti i dati della dichiarazione e li salva nel database
    ''' </summary>
    Public Sub DichiarazioneUtenteSalva()

        ' A new Dichiarazione is filled on every save, so nothing carries over from an earlier
        ' save except what the controls and grid Tags hold now.
        Dim gMyDichiarazioneUSER As New Dichiarazione

        With gMyDichiarazioneUSER

            .AnnoDichiarazione = txtDichiarazioneAnno.Text
            .Convalidata = cbxVisionata.Checked
            .Scartata = cbxScartata.Checked

            ' Holder fields are written through the object returned by ContribuenteInfo, not
            ' through a new Contribuente.
            Dim MyContribuente As Contribuente = .ContribuenteInfo
            'Dati Intestatario
            With MyContribuente

                .CapResidenza = txtCap.Text
                .CodiceFiscale = txtCodiceFiscale.Text
                .ComuneResidenza = txtComuneDomicilio.Text
                .ComuneNascita = txtNascitaComune.Text
                .Denominazione = txtCognome.Text
                .DataNascita = txtDataNascita.Text
                .Denominazione = txtCognome.Text
                .Indirizzo = txtDomicilioIndirizzo.Text
                .Mail = txtMail.Text
                .Nome = txtNome.Text
                .Numero = txtTelefonoNumero.Text
                ' The holder saved from this panel is always marked as a natural person, whatever
                ' the row's TipoPersona.
                .PersonaFisica = True
                .Prefisso = txtTelefonoPrefisso.Text
                .ProvinciaNascita = txtNascitaProvincia.Text
                .ProvinciaResidenza = txtProvinciaDomicilio.Text
                ' Sex code is "2" when the female button is checked and "1" when the male button
                ' is checked. It is an empty string when neither is checked.
                .Sesso = IIf(rdbFemmina.Checked, "2", IIf(rdbMaschio.Checked, "1", ""))
            End With

            'Dichiarante
            Dim MyDichiarante As Dichiarante = .DichiaranteInfo
            ' Declarant data comes from the txtDenunciante* boxes, kept apart from the holder
            ' fields above.
            With MyDichiarante
                .CapResidenza = txtDenuncianteCAP.Text
                .CodiceFiscale = txtDenuncianteCodiceFiscale.Text
                .ComuneResidenza = txtDenuncianteComune.Text
                .Denominazione = txtDenuncianteCognome.Text
                .Indirizzo = txtDenuncianteDomicilio.Text
                .Mail = txtDenuncianteMail.Text
                .Natura = txtDenuncianteNatura.Text
                .Nome = txtDenuncianteNome.Text
                .Numero = txtDenuncianteNumero.Text
                .Prefisso = txtDenunciantePrefisso.Text
                .ProvinciaResidenza = txtDenuncianteProvincia.Text
            End With

            'Contitolare
            For Each MyItem As DataGridViewRow In grdContitolare.Rows
                ' Each co-owner row's Tag must hold a Contitolare. The list is rebuilt from
                ' whatever rows remain after the user's removals.
                .Contitolari.Add(CType(MyItem.Tag, Contitolare))
            Next

            'Immobili 
            For Each MyItem As DataGridViewRow In grdImmobili.Rows
                ' Same rule for properties: the Tag of every grdImmobili row, including rows added
                ' by duplication, becomes an Immobile in the declaration.
                .Immobili.Add(CType(MyItem.Tag, Immobile))
            Next

            ' Only insert mode creates a new user declaration. Every other mode updates the one
            ' whose IDDichiarazioneUtente sits in the selected grdIntestatario row, so a row must
            ' be selected there.
            If Me.StatoVisualizzazioneDichiarazioneCorrente = StatoVisualizzazioneDichiarazione.InserimentoDichiarazioneUtente Then
                .InserisciDichiarazioneUtente()
            Else
                .ModificaDichiarazioneUtente(grdIntestatario.SelectedRows(0).Cells("IDDichiarazioneUtente").Value.ToString)
            End If

        End With

    End Sub


    ''' <summary>
    ''' Handling DataError with an empty body stops the DataGridView from showing its default error
    ''' dialog for bad cell values.
    ''' </summary>
    Private Sub grdIntestatario_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles grdIntestatario.DataError

    End Sub

    ''' <summary>
    ''' A row counts as a user declaration when its IDDichiarazioneUtente cell is non-empty; its
    ''' TipoDichiarazione cell is painted yellow. A DBNull value turns into "" through ToString, so
    ''' such rows stay unpainted.
    ''' </summary>
    Private Sub grdIntestatario_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles grdIntestatario.RowPrePaint
        If grdIntestatario.Rows(e.RowIndex).Cells("IDDichiarazioneUtente").Value.ToString <> "" Then
            grdIntestatario.Rows(e.RowIndex).Cells("TipoDichiarazione").Style.BackColor = Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Removing the row also removes its Tag object, so the property drops out of the next save.
    ''' Only the first selected row is removed.
    ''' </summary>
    Private Sub btnRimuoviImmobile_Click(sender As Object, e As EventArgs) Handles btnRimuoviImmobile.Click
        If grdImmobili.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare un immobile da rimuovere", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If MessageBox.Show("Rimuovere l'immobile dalla lista?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Me.grdImmobili.Rows.Remove(Me.grdImmobili.SelectedRows(0))
        End If

    End Sub

    ''' <summary>
    ''' Same flow as property removal. The removed Contitolare is no longer collected by
    ''' DichiarazioneUtenteSalva.
    ''' </summary>
    Private Sub btnRimuoviContitolare_Click(sender As Object, e As EventArgs) Handles btnRimuoviContitolare.Click

        If grdContitolare.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare un contitolare da rimuovere", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If MessageBox.Show("Rimuovere il contitolare dalla lista?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Me.grdContitolare.Rows.Remove(Me.grdContitolare.SelectedRows(0))
        End If

    End Sub

    ''' <summary>
    ''' Deletes the user declaration identified by the selected row's IDDichiarazioneUtente, then
    ''' rebuilds the year filter and goes back through the back button's handler.
    ''' </summary>
    Private Sub btnEliminaDichiarazione_Click(sender As Object, e As EventArgs) Handles btnEliminaDichiarazione.Click

        If MessageBox.Show("Eliminare la dichiarazione corrente?", "Eliminazione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            Dim MyDichiarazione As New Dichiarazione

            'Elimina la dichiarazione
            MyDichiarazione.EliminaDichiarazioneUtente(grdIntestatario.SelectedRows(0).Cells("IDDichiarazioneUtente").Value.ToString)

            Call CaricaFiltroAnno()
            Call btnIndietro_Click(sender, e)

        End If
    End Sub

    Private Sub btnSvuotaFiltri_Click(sender As Object, e As EventArgs) Handles btnSvuotaFiltri.Click
        SvuotaFiltri()
    End Sub

    ''' <summary>
    ''' Resets every list filter to its default: text boxes emptied, the three combos set to their
    ''' first item, and the active-subjects filter checked.
    ''' </summary>
    Public Sub SvuotaFiltri()
        txtIntestatarioFiltroCodiceFiscale.Clear()
        txtIntestatarioFiltroCognome.Clear()
        txtIntestatarioFiltroNome.Clear()
        txtIntestatarioFiltroDataNascita.Text = ""
        txtIntestatarioFiltroComune.Clear()
        cmbFiltroConvalida.SelectedIndex = 0
        cmbFiltroTipoDichiarazione.SelectedIndex = 0
        chkFiltroSoggettiAttivi.Checked = True
        cmbAnnoDichiarazione.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' The flag is raised while this handler writes a reverted value back into the cell. Without it
    ''' that write would fire the handler again and ask the question a second time.
    ''' </summary>
    Private Sub grdIntestatario_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdIntestatario.CellValueChanged
        If grdIntestatario_CellValueChanged_INDESIDERATO = True Then
            Exit Sub
        End If
        ' Header row changes (RowIndex -1) are ignored.
        If e.RowIndex < 0 Then Exit Sub

        Select Case grdIntestatario.Columns(e.ColumnIndex).Name
            Case "Validato"
                ' A cell value of "Si" means the user is setting the state, and any other value
                ' means clearing it. For example, changing No to Si and confirming calls
                ' SettaValidazione(row, True). Declining puts "No" back.
                If grdIntestatario.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Si" Then
                    If MessageBox.Show("Settare la riga con lo stato validato?", "Attenzione", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        SettaValidazione(e.RowIndex, True)
                    Else
                        ' Flag up, old value restored, RefreshEdit pushes it into the editing
                        ' control, flag down. The order matters: the flag must be set before Value
                        ' is assigned.
                        grdIntestatario_CellValueChanged_INDESIDERATO = True
                        grdIntestatario.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "No"
                        grdIntestatario.RefreshEdit()
                        grdIntestatario_CellValueChanged_INDESIDERATO = False
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("Eliminare lo stato validato?", "Attenzione", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        SettaValidazione(e.RowIndex, False)
                    Else
                        grdIntestatario_CellValueChanged_INDESIDERATO = True
                        grdIntestatario.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Si"
                        grdIntestatario.RefreshEdit()
                        grdIntestatario_CellValueChanged_INDESIDERATO = False
                        Exit Sub
                    End If
                End If
            ' The discard column follows the same confirm-or-revert pattern, calling SettaScarto
            ' instead of SettaValidazione.
            Case "Scarta"
                If grdIntestatario.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Si" Then
                    If MessageBox.Show("Settare la dichiarazione come scartata?", "Attenzione", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        SettaScarto(e.RowIndex, True)
                    Else
                        grdIntestatario_CellValueChanged_INDESIDERATO = True
                        grdIntestatario.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "No"
                        grdIntestatario.RefreshEdit()
                        grdIntestatario_CellValueChanged_INDESIDERATO = False
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("Eliminare lo scarto per la dichiarazione?", "Attenzione", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        SettaScarto(e.RowIndex, False)
                    Else
                        grdIntestatario_CellValueChanged_INDESIDERATO = True
                        grdIntestatario.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Si"
                        grdIntestatario.RefreshEdit()
                        grdIntestatario_CellValueChanged_INDESIDERATO = False
                        Exit Sub
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Records or removes the discarded state of one grdIntestatario row. User declarations only
    ''' get their Scartata flag updated. Other rows are added to or deleted from Scarti, with
    ''' columns chosen by TipoPersona: "0" includes Nome and DataNascita, "1" leaves them out. For
    ''' any other TipoPersona, MyQry stays empty and that empty string is still passed to
    ''' DB.ExecQry.
    ''' </summary>
    Sub SettaScarto(ByVal indiceRigaSelezionata As Integer, ByVal stato As Boolean)
        Dim MyQry As String = String.Empty

        'DICHIARAZIONE UTENTE NON INSERITA NELLA TABELLA DICHIARAZIONI
        If grdIntestatario.Rows(indiceRigaSelezionata).Cells("IDDichiarazioneUtente").Value.ToString <> "" Then
            MyQry = "UPDATE DichiarazioniUtente" & _
                    " SET Scartata=" & DB.fBool(stato) & _
                    " WHERE IDDichiarazioneUtente=" & DB.fNum(grdIntestatario.Rows(indiceRigaSelezionata).Cells("IDDichiarazioneUtente").Value.ToString)
            DB.ExecQry(MyQry)
            ' Returning here keeps user declarations from also getting a row in Scarti.
            Exit Sub
        End If

        Select Case grdIntestatario.Rows(indiceRigaSelezionata).Cells("TipoPersona").Value.ToString

            Case "0"
                If stato = True Then

                    ' The new key comes from DB.ProssimoID on Scarti's IDDichiarazione column. The
                    ' year comes from the year filter combo, not from the row.
                    Dim NextScartoID As String = DB.ProssimoID("IDDichiarazione", "Scarti", Nothing, Nothing)
                    MyQry = " INSERT INTO Scarti" & _
                            "(IDDichiarazione" & _
                            ",CodiceFiscale,Cognome" & _
                            ",Nome,DataNascita" & _
                            ",Comune,AnnoDichiarazione)" & _
                            " VALUES (" & DB.fNum(NextScartoID) &
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("CodiceFiscale").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Cognome").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Nome").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("DataPersona").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("luogonascitasede").Value.ToString) & _
                            ", " & DB.fStr(cmbAnnoDichiarazione.Text) & ")"
                Else

                    ' Deletion matches on the same identity columns and year that the insert
                    ' wrote, so it removes every Scarti row that matches them.
                    MyQry = " DELETE FROM Scarti" & _
                            " WHERE " & _
                            " CodiceFiscale=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("CodiceFiscale").Value.ToString) & _
                            " AND Cognome=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Cognome").Value.ToString) & _
                            " AND Nome=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Nome").Value.ToString) & _
                            " AND DataNascita=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("DataPersona").Value.ToString) & _
                            " AND Comune=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("luogonascitasede").Value.ToString) & _
                            " AND AnnoDichiarazione" & "=" & DB.fStr(cmbAnnoDichiarazione.Text)
                End If
            Case "1"


                If stato = True Then
                    Dim NextScartoID As String = DB.ProssimoID("IDDichiarazione", "Scarti", Nothing, Nothing)
                    ' For TipoPersona "1" the luogonascitasede cell still goes into Comune, the
                    ' same column the "0" case fills.
                    MyQry = " INSERT INTO Scarti" & _
                            "(IDDichiarazione" & _
                            ",CodiceFiscale,Cognome" & _
                            ",Comune,AnnoDichiarazione)" & _
                            " VALUES (" & DB.fNum(NextScartoID) &
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("CodiceFiscale").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Cognome").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("luogonascitasede").Value.ToString) & _
                            ", " & DB.fStr(cmbAnnoDichiarazione.Text) & ")"
                Else
                    ' Matching leaves out Nome and DataNascita here, in line with what the "1"
                    ' insert stored.
                    MyQry = " DELETE FROM Scarti" & _
                            " WHERE " & _
                            " CodiceFiscale=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("CodiceFiscale").Value.ToString) & _
                            " AND Cognome=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Cognome").Value.ToString) & _
                            " AND Comune=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("luogonascitasede").Value.ToString) & _
                             " AND AnnoDichiarazione" & "=" & DB.fStr(cmbAnnoDichiarazione.Text)
                End If
        End Select

        ' Runs the single INSERT or DELETE built above.
        DB.ExecQry(MyQry)

    End Sub

    ''' <summary>
    ''' Same shape as SettaScarto but for validation. User declarations get their Convalidata flag
    ''' set. Other rows are validated by inserting into Dichiarazioni, and lose validation by
    ''' deleting the matching Dichiarazioni rows, with the year taken from cmbAnnoDichiarazione.
    ''' </summary>
    Sub SettaValidazione(ByVal indiceRigaSelezionata As Integer, ByVal stato As Boolean)

        Dim MyQry As String = String.Empty

        'DICHIARAZIONE UTENTE NON INSERITA NELLA TABELLA DICHIARAZIONI
        If grdIntestatario.Rows(indiceRigaSelezionata).Cells("IDDichiarazioneUtente").Value.ToString <> "" Then
            MyQry = "UPDATE DichiarazioniUtente" & _
                    " SET Convalidata=" & DB.fBool(stato) & _
                    " WHERE IDDichiarazioneUtente=" & DB.fNum(grdIntestatario.Rows(indiceRigaSelezionata).Cells("IDDichiarazioneUtente").Value.ToString)
            DB.ExecQry(MyQry)
            ' Returning here keeps user declarations from also getting a row in Dichiarazioni.
            Exit Sub
        End If

        Select Case grdIntestatario.Rows(indiceRigaSelezionata).Cells("TipoPersona").Value.ToString
            Case "0"
                If stato = True Then
                    ' The next IDDichiarazione for Dichiarazioni comes from DB.ProssimoID, as
                    ' SettaScarto does for Scarti.
                    Dim NextDichiarazioneID As String = DB.ProssimoID("IDDichiarazione", "Dichiarazioni", Nothing, Nothing)
                    MyQry = " INSERT INTO Dichiarazioni" & _
                            "(IDDichiarazione" & _
                            ",CodiceFiscale,Cognome" & _
                            ",Nome,DataNascita" & _
                            ",Comune,AnnoDichiarazione)" & _
                            " VALUES (" & DB.fNum(NextDichiarazioneID) &
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("CodiceFiscale").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Cognome").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Nome").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("DataPersona").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("luogonascitasede").Value.ToString) & _
                            ", " & DB.fStr(cmbAnnoDichiarazione.Text) & ")"
                Else

                    ' Removes every Dichiarazioni row whose identity columns and year equal this
                    ' row's values.
                    MyQry = " DELETE FROM Dichiarazioni" & _
                            " WHERE " & _
                            " CodiceFiscale=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("CodiceFiscale").Value.ToString) & _
                            " AND Cognome=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Cognome").Value.ToString) & _
                            " AND Nome=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Nome").Value.ToString) & _
                            " AND DataNascita=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("DataPersona").Value.ToString) & _
                            " AND Comune=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("luogonascitasede").Value.ToString) & _
                            " AND AnnoDichiarazione" & "=" & DB.fStr(cmbAnnoDichiarazione.Text)
                End If
            Case "1"

                If stato = True Then
                    Dim NextDichiarazioneID As String = DB.ProssimoID("IDDichiarazione", "Dichiarazioni", Nothing, Nothing)
                    MyQry = " INSERT INTO Dichiarazioni" & _
                            "(IDDichiarazione" & _
                            ",CodiceFiscale,Cognome" & _
                            ",Comune,AnnoDichiarazione)" & _
                            " VALUES (" & DB.fNum(NextDichiarazioneID) &
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("CodiceFiscale").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Cognome").Value.ToString) & _
                            ", " & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("luogonascitasede").Value.ToString) & _
                            ", " & DB.fStr(cmbAnnoDichiarazione.Text) & ")"
                Else
                    ' Person type "1" matches without Nome and DataNascita.
                    MyQry = " DELETE FROM Dichiarazioni" & _
                            " WHERE " & _
                            " CodiceFiscale=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("CodiceFiscale").Value.ToString) & _
                            " AND Cognome=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("Cognome").Value.ToString) & _
                            " AND Comune=" & DB.fStr(grdIntestatario.Rows(indiceRigaSelezionata).Cells("luogonascitasede").Value.ToString) & _
                            " AND AnnoDichiarazione" & "=" & DB.fStr(cmbAnnoDichiarazione.Text)
                End If
        End Select

        ' Runs the validation query built for the row's TipoPersona.
        DB.ExecQry(MyQry)

    End Sub

    ''' <summary>
    ''' Committing as soon as the cell turns dirty makes CellValueChanged fire right after a combo
    ''' or checkbox change, rather than only when the user leaves the cell.
    ''' </summary>
    Private Sub grdIntestatario_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles grdIntestatario.CurrentCellDirtyStateChanged

        If grdIntestatario.IsCurrentCellDirty Then
            grdIntestatario.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub


    ''' <summary>
    ''' Duplicates a property by copying the selected row's Immobile and opening it in
    ''' frmDichiarazioneImmobili for editing. A new row is added only if the dialog returns OK.
    ''' Cancelling throws the copy away and leaves the grid unchanged.
    ''' </summary>
    Private Sub btnDuplicaImmobile_Click(sender As Object, e As EventArgs) Handles btnDuplicaImmobile.Click
        If grdImmobili.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare l'immobile che si desidera duplicare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If MessageBox.Show("Avviare la duplicazione dell'immobile selezionato", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim MyImmobile As New Immobile

            Dim frmDichiarazioneImmobile As New frmDichiarazioneImmobili
            ' OttieniCopia is called late-bound on the row Tag. The dialog edits this copy, so the
            ' original row's Immobile is left alone.
            MyImmobile = grdImmobili.SelectedRows(0).Tag.OttieniCopia
            frmDichiarazioneImmobile.ImmobileAssociato = MyImmobile

            If frmDichiarazioneImmobile.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Rows.Add returns the index of the new row, which is then used to fill its cells.
                Dim MyIndex As Integer = grdImmobili.Rows.Add(New DataGridViewRow)
                Dim MyRow As DataGridViewRow = Me.grdImmobili.Rows(MyIndex)
                With MyRow
                    .Cells("colStampa").Value = True
                    .Cells("Lotto").Value = MyImmobile.Lotto
                    .Cells("Immobile").Value = MyImmobile.FlagImmobileDescrizione
                    .Cells("Categoria").Value = MyImmobile.CategoriaQualita
                    .Cells("sezioneCensuaria").Value = MyImmobile.Sezione
                    .Cells("Foglio").Value = MyImmobile.Foglio
                    .Cells("Numero").Value = MyImmobile.Particella
                    .Cells("Subalterno").Value = MyImmobile.Subalterno
                    ' Ownership share is shown with a percent sign. For example, a Possesso of 50
                    ' is shown as "50%".
                    .Cells("Possesso").Value = MyImmobile.Possesso & "%"
                    .Cells("Titolarita").Value = MyImmobile.FlagAcquistoDescrizione
                    .Cells("Diritto").Value = MyImmobile.Diritto
                    ' The copied Immobile goes into Tag so DichiarazioneUtenteSalva picks it up
                    ' with the other rows.
                    .Tag = MyImmobile
                End With
                lblNumeroImmobili.Text = grdImmobili.Rows.Count.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' In original-view and edit modes a click writes the discarded state to the database at once
    ''' for the selected row. In insert mode only the checkbox changes, and its value is saved later
    ''' through .Scartata.
    ''' </summary>
    Private Sub cbxScartata_Click(sender As Object, e As EventArgs) Handles cbxScartata.Click
        If Me.StatoVisualizzazioneDichiarazioneCorrente = StatoVisualizzazioneDichiarazione.VisualizzazioneDichiarazioneOriginale Or Me.StatoVisualizzazioneDichiarazioneCorrente = StatoVisualizzazioneDichiarazione.ModificaDichiarazioneUtente Then
            SettaScarto(grdIntestatario.SelectedRows(0).Index, cbxScartata.Checked)
        End If
    End Sub


    ''' <summary>
    ''' Raised by the progress form. The export loop checks the flag only after finishing its
    ''' current row.
    ''' </summary>
    Sub frmProgressoPDF_OperazioneAnnulla() Handles frmProgressoPDF.OperazioneAnnullata
        esportazionePDFAnnullata = True
    End Sub

    ''' <summary>
    ''' Exports every grdIntestatario row to PDF in the chosen folder. The outer tab control is
    ''' disabled, and FormClosing is blocked through esportazionePDFInCorso. Each row is loaded into
    ''' the form's controls, then printed through frmStampaDichiarazione. Per-row failures go to a
    ''' log file and the loop moves on to the next row.
    ''' </summary>
    Private Sub btnEsportazionePDFAvvia_Click(sender As Object, e As EventArgs) Handles btnEsportazionePDFAvvia.Click

        Dim MyFileDialog As New FolderBrowserDialog
        MyFileDialog.Description = "Selezionare una cartella in cui salvare i PDF generati"

        If MyFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            tabcEsterno.Enabled = False

            esportazionePDFAnnullata = False
            esportazionePDFInCorso = True

            ' The progress form is shown modally on its own thread, so the export loop can keep
            ' running on this one.
            Dim t As New Thread(AddressOf ApriFormProgresso)
            t.Start()
            ' Polls every 10 ms until the progress form is visible before any progress is sent. If
            ' the thread ends first, the wait also ends.
            Do While t.IsAlive AndAlso Not frmProgressoPDF.Visible
                Thread.Sleep(10)
            Loop

            ' The StreamWriter creates the error log in the chosen folder, overwriting any
            ' existing file of that name.
            Dim MyFileLog As New IO.StreamWriter(MyFileDialog.SelectedPath & "\ LOG_Esportazione_PDF_Errori.log")

            For MyIndex As Integer = 0 To grdIntestatario.Rows.Count - 1
                Try
                    ' Sends the zero-based index and the total. For example, the first of 50 rows
                    ' reports 0 of 50.
                    frmProgressoPDF.SettaProgresso(MyIndex, grdIntestatario.Rows.Count)

                    ' The interface is cleared and then loaded with this row. The text boxes and
                    ' PreparaDataSet read below must reflect only this declaration.
                    Call SvuotaInterfacciaDichiarazione()
                    Call CaricaDichiarazione(grdIntestatario.Rows(MyIndex))

                    ' A fresh print form for each declaration. Finally disposes it even when
                    ' loading or exporting throws.
                    Dim MyfrmStampa As New frmStampaDichiarazione()
                    Try
                        MyfrmStampa.Denominazione = (txtCognome.Text & " " & txtNome.Text).Trim
                        MyfrmStampa.CodiceFiscalePartitaPiva = txtCodiceFiscale.Text
                        MyfrmStampa.DataSetDichiarazione = PreparaDataSet()
                        MyfrmStampa.AnnoDichiarazione = Me.cmbAnnoDichiarazione.Text
                        MyfrmStampa.CaricaStampa(0)
                        MyfrmStampa.EsportaPdfContitolariImmobili(MyFileDialog.SelectedPath)
                    Finally
                        MyfrmStampa.Dispose()
                        MyfrmStampa = Nothing
                    End Try

                    GC.Collect()
                Catch ex As Exception
                    MyFileLog.WriteLine("Riga " & MyIndex.ToString & _
                                        ";Errore durante l'esportazione della dichiarazione per il codice fiscale:" & grdIntestatario.Rows(MyIndex).Cells("CodiceFiscale").Value.ToString & _
                                        ";Cognome:" & grdIntestatario.Rows(MyIndex).Cells("Cognome").Value.ToString & _
                                        ";Nome:" & grdIntestatario.Rows(MyIndex).Cells("Nome").Value.ToString & _
                                        ";Errore:" & ex.Message)
                End Try
                ' Cancellation takes effect between rows, so the row in progress always finishes
                ' or fails first.
                If esportazionePDFAnnullata = True Then
                    Exit For
                End If
            Next

            MyFileLog.Close()

            Try
                ' Close goes through BeginInvoke so it runs on the thread that owns the progress
                ' form. That ends ShowDialog there, and Join then waits for the thread to exit.
                If t.IsAlive Then frmProgressoPDF.BeginInvoke(New MethodInvoker(AddressOf frmProgressoPDF.Close))
                t.Join()
            Finally
                ' Finally restores the export flag and the tab control even if closing or joining
                ' the progress thread throws.
                esportazionePDFInCorso = False
                tabcEsterno.Enabled = True
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. ShowDialog blocks that thread and runs its message loop until the
    ''' form is closed.
    ''' </summary>
    Sub ApriFormProgresso()
        frmProgressoPDF.lblDescrizioneOperazione.Text = "ESPORTAZIONE DELLE DICHIARAZIONI IN PDF"
        frmProgressoPDF.ShowDialog()
    End Sub

    ''' <summary>
    ''' Closing the form is refused while the PDF export loop is running.
    ''' </summary>
    Private Sub frmDichiarazioneICI_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If esportazionePDFInCorso Then
            e.Cancel = True
        End If
    End Sub


End Class
