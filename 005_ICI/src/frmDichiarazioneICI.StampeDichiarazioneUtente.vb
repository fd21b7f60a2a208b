' Builds the data set used to print a user ICI declaration and handles the declaration page's
' buttons and grids. The add-co-owner and add-property buttons each open a dialog that fills a
' Contitolare or Immobile object, and store that object in the new grid row's Tag. PreparaDataSet
' later reads those Tags back, but only for rows whose first cell is checked, and copies them into
' dsDichiarazione alongside the taxpayer and declarant text boxes. Saving runs
' ControllaDatiDichiarazioneUtente, then asks for confirmation, saves, reloads the year filter and
' goes back. Creating a new declaration sets the form-level edit flag and the
' StatoVisualizzazioneDichiarazioneCorrente state, which later decides whether the reviewed
' checkbox is recorded.
Imports System.Data
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Partial Public Class frmDichiarazioneICI
    Inherits ICIForm

#Region "Funzioni generali"

#Region "Stampe"

    ''' <summary>
    ''' Returns a new dsDichiarazione with one Contribuente row and one Dichiarante row taken from
    ''' the text boxes. It adds one Contitolari row for each checked co-owner and one Immobili row
    ''' for each checked property, read from each row's Tag. The Contitolari table is then padded
    ''' with blank rows to a multiple of two, and the Immobili table to a multiple of three. It
    ''' assumes every grid row's Tag holds an object of the matching type, which holds for rows
    ''' added by the two add buttons.
    ''' </summary>
    Private Function PreparaDataSet() As DataSet

        Dim rowNewRow As Data.DataRow

        ' A fresh data set is built on each call, so nothing from an earlier print carries over.
        Dim ds As New dsDichiarazione

        ' The taxpayer section is filled from the form's text boxes exactly as typed, without
        ' trimming or validation.
        rowNewRow = ds.Contribuente.NewRow
        'Anteprima domanda
        rowNewRow.Item("CodiceFiscale") = txtCodiceFiscale.Text
        rowNewRow.Item("TelefonoPrefisso") = txtTelefonoPrefisso.Text
        rowNewRow.Item("TelefonoNumero") = txtTelefonoNumero.Text
        rowNewRow.Item("EMail") = txtMail.Text
        'Intestazione contribuente
        'Contribuente
        rowNewRow.Item("Cognome") = txtCognome.Text
        rowNewRow.Item("Nome") = txtNome.Text
        ' The date is split only when it is exactly ten characters; otherwise the three birth
        ' fields are left unassigned. For example, "25/12/1980" gives day "25" from position 0,
        ' month "12" from position 3, and year "80", the last two characters from position 8.
        If txtDataNascita.Text.Length = 10 Then
            rowNewRow.Item("NascitaGiorno") = txtDataNascita.Text.Substring(0, 2)
            rowNewRow.Item("NascitaMese") = txtDataNascita.Text.Substring(3, 2)
            rowNewRow.Item("NascitaAnno") = txtDataNascita.Text.Substring(8, 2)
        End If
        ' Sex is printed as a pair of tick boxes: the checked radio button gets "X" and the other
        ' gets an empty string, so both are blank when neither is checked.
        rowNewRow.Item("Maschio") = IIf(rdbMaschio.Checked, "X", "")
        rowNewRow.Item("Femmina") = IIf(rdbFemmina.Checked, "X", "")
        rowNewRow.Item("Comune") = txtNascitaComune.Text
        rowNewRow.Item("Provincia") = txtNascitaProvincia.Text
        rowNewRow.Item("Domicilio") = txtDomicilioIndirizzo.Text
        rowNewRow.Item("CAP") = txtCap.Text
        rowNewRow.Item("ComuneResidenza") = txtComuneDomicilio.Text
        rowNewRow.Item("ProvinciaResidenza") = txtProvinciaDomicilio.Text

        ' The row must be added to its table explicitly; NewRow only creates a row that follows
        ' the table's schema.
        ds.Contribuente.Rows.Add(rowNewRow)

        'Dichiarante
        rowNewRow = ds.Dichiarante.NewRow
        ' The declarant section is a single row copied straight from the declarant text boxes.
        rowNewRow.Item("CodiceFiscale") = txtDenuncianteCodiceFiscale.Text
        rowNewRow.Item("NaturaCarica") = txtDenuncianteNatura.Text
        rowNewRow.Item("Cognome") = txtDenuncianteCognome.Text
        rowNewRow.Item("Nome") = txtDenuncianteNome.Text
        rowNewRow.Item("Domicilio") = txtDenuncianteDomicilio.Text
        rowNewRow.Item("CAP") = txtDenuncianteCAP.Text
        rowNewRow.Item("Comune") = txtDenuncianteComune.Text
        rowNewRow.Item("Provincia") = txtDenuncianteProvincia.Text
        rowNewRow.Item("TelefonoPrefisso") = txtDenunciantePrefisso.Text
        rowNewRow.Item("TelefonoNumero") = txtDenuncianteNumero.Text
        rowNewRow.Item("EMail") = txtDenuncianteMail.Text

        ds.Dichiarante.Rows.Add(rowNewRow)

        'Contitolare
        For i As Integer = 0 To grdContitolare.Rows.Count - 1
            ' Only rows whose first cell holds True are printed, so a co-owner can stay in the
            ' grid but be left out of the output.
            If grdContitolare.Rows(i).Cells(0).Value = True Then
                'Carica stampa
                rowNewRow = ds.Contitolari.NewRow
                ' The co-owner object is cast from the row Tag, where btnAggiungiContitolare_Click
                ' stored it; a row without such a Tag would fail this cast.
                rowNewRow.Item("NumeroOrdine") = CType(grdContitolare.Rows(i).Tag, Contitolare).Lotto
                rowNewRow.Item("CodiceFiscale") = CType(grdContitolare.Rows(i).Tag, Contitolare).CodiceFiscale
                rowNewRow.Item("CognomeNome") = CType(grdContitolare.Rows(i).Tag, Contitolare).Cognome & " " & CType(grdContitolare.Rows(i).Tag, Contitolare).Nome
                rowNewRow.Item("ComuneNascita") = CType(grdContitolare.Rows(i).Tag, Contitolare).ComuneNascita
                rowNewRow.Item("ProvinciaNascita") = CType(grdContitolare.Rows(i).Tag, Contitolare).ProvinciaNascita
                'DataNascita
                If CType(grdContitolare.Rows(i).Tag, Contitolare).DataNascita.Length = 10 Then
                    ' The birth date is split with the same positions as the taxpayer's: the day
                    ' and month come from offsets 0 and 3, and the year takes only the two digits
                    ' at offset 8.
                    rowNewRow.Item("NascitaGiorno") = CType(grdContitolare.Rows(i).Tag, Contitolare).DataNascita.Substring(0, 2)
                    rowNewRow.Item("NascitaMese") = CType(grdContitolare.Rows(i).Tag, Contitolare).DataNascita.Substring(3, 2)
                    rowNewRow.Item("NascitaAnno") = CType(grdContitolare.Rows(i).Tag, Contitolare).DataNascita.Substring(8, 2)
                End If
                'Sesso
                Select Case CType(grdContitolare.Rows(i).Tag, Contitolare).Sesso
                    ' Only "M" and "F" set a mark; any other value, including empty, leaves both
                    ' boxes blank.
                    Case "M"
                        rowNewRow.Item("Maschio") = "X"
                        rowNewRow.Item("Femmina") = ""
                    Case "F"
                        rowNewRow.Item("Maschio") = ""
                        rowNewRow.Item("Femmina") = "X"
                    Case Else
                        rowNewRow.Item("Maschio") = ""
                        rowNewRow.Item("Femmina") = ""
                End Select
                rowNewRow.Item("Domicilio") = CType(grdContitolare.Rows(i).Tag, Contitolare).DomicilioFiscale
                rowNewRow.Item("CAP") = CType(grdContitolare.Rows(i).Tag, Contitolare).CAP
                rowNewRow.Item("ComuneResidenza") = CType(grdContitolare.Rows(i).Tag, Contitolare).Comune
                rowNewRow.Item("ProvinciaResidenza") = CType(grdContitolare.Rows(i).Tag, Contitolare).Provincia
                rowNewRow.Item("PercentualePossesso") = CType(grdContitolare.Rows(i).Tag, Contitolare).Possesso
                'Compilazione mesi possesso
                'Mese possesso
                If CType(grdContitolare.Rows(i).Tag, Contitolare).MesiPossesso.Length = 1 Then
                    ' Months are printed as two separate digits. A one-character value such as "7"
                    ' becomes "0" and "7", and a two-character value such as "12" becomes "1" and
                    ' "2". Any other length leaves both parts unassigned.
                    rowNewRow.Item("MesiPossessoParte1") = "0"
                    rowNewRow.Item("MesiPossessoParte2") = CType(grdContitolare.Rows(i).Tag, Contitolare).MesiPossesso
                ElseIf CType(grdContitolare.Rows(i).Tag, Contitolare).MesiPossesso.Length = 2 Then
                    rowNewRow.Item("MesiPossessoParte1") = CType(grdContitolare.Rows(i).Tag, Contitolare).MesiPossesso.Substring(0, 1)
                    rowNewRow.Item("MesiPossessoParte2") = CType(grdContitolare.Rows(i).Tag, Contitolare).MesiPossesso.Substring(1, 1)
                End If
                ' An empty deduction is stored as DBNull rather than an empty string, so the
                ' column holds either a value or nothing.
                If CType(grdContitolare.Rows(i).Tag, Contitolare).ImportoDetrazione = "" Then
                    rowNewRow.Item("DetrazioneAbitazionePrincipale") = System.DBNull.Value
                Else
                    rowNewRow.Item("DetrazioneAbitazionePrincipale") = CType(grdContitolare.Rows(i).Tag, Contitolare).ImportoDetrazione
                End If
                ' Boolean flags are printed as the words "SI" or "NO", unlike the "X" marks used
                ' for sex and for the property purchase and sale boxes.
                rowNewRow.Item("FlagPosseduto") = IIf(CType(grdContitolare.Rows(i).Tag, Contitolare).FlagPosseduto, "SI", "NO")
                rowNewRow.Item("FlagEscluso") = IIf(CType(grdContitolare.Rows(i).Tag, Contitolare).FlagEscluso, "SI", "NO")
                rowNewRow.Item("FlagRiduzione") = IIf(CType(grdContitolare.Rows(i).Tag, Contitolare).FlagRiduzione, "SI", "NO")
                rowNewRow.Item("FlagAbitazionePrincipale") = IIf(CType(grdContitolare.Rows(i).Tag, Contitolare).FlagAbitazionePrincipale, "SI", "NO")

                ds.Contitolari.Rows.Add(rowNewRow)
            End If
        Next
        ' The padding count is reused for both tables; Mod binds tighter than subtraction, so the
        ' expression is 2 minus the remainder.
        Dim numeroRecordVuoti As Integer

        ' For example, 3 co-owner rows give 2 - 1 = 1 blank row, making 4; 4 rows give 2 - 0 = 2,
        ' which the next test skips.
        numeroRecordVuoti = 2 - ds.Contitolari.Rows.Count Mod 2

        ' A result of 2 means the count is already even and no padding is needed. The exception is
        ' an empty table, which still receives two blank rows so that one full pair is printed.
        If numeroRecordVuoti <> 2 Or ds.Contitolari.Rows.Count = 0 Then
            For i As Integer = 1 To numeroRecordVuoti
                rowNewRow = ds.Contitolari.NewRow
                ds.Contitolari.Rows.Add(rowNewRow)
            Next
        End If

        'Immobili
        For i As Integer = 0 To grdImmobili.Rows.Count - 1
            ' As with co-owners, only properties whose first cell holds True are copied; each Tag
            ' is the Immobile filled by the property dialog.
            If grdImmobili.Rows(i).Cells(0).Value = True Then
                rowNewRow = ds.Immobili.NewRow
                rowNewRow.Item("NumeroOrdine") = CType(grdImmobili.Rows(i).Tag, Immobile).Lotto
                ' The characteristics column takes the property's FlagImmobile code, not the
                ' description text shown in the grid.
                rowNewRow.Item("Caratteristiche") = CType(grdImmobili.Rows(i).Tag, Immobile).FlagImmobile
                rowNewRow.Item("Indirizzo") = CType(grdImmobili.Rows(i).Tag, Immobile).Indirizzo
                rowNewRow.Item("Sezione") = CType(grdImmobili.Rows(i).Tag, Immobile).Sezione
                rowNewRow.Item("Foglio") = CType(grdImmobili.Rows(i).Tag, Immobile).Foglio
                rowNewRow.Item("Particella") = CType(grdImmobili.Rows(i).Tag, Immobile).Particella
                rowNewRow.Item("Subalterno") = CType(grdImmobili.Rows(i).Tag, Immobile).Subalterno
                rowNewRow.Item("Categoria") = CType(grdImmobili.Rows(i).Tag, Immobile).CategoriaQualita
                rowNewRow.Item("Classe") = CType(grdImmobili.Rows(i).Tag, Immobile).Classe
                rowNewRow.Item("Protocollo") = CType(grdImmobili.Rows(i).Tag, Immobile).Protocollo
                rowNewRow.Item("Anno") = CType(grdImmobili.Rows(i).Tag, Immobile).Anno
                ' The historic-building box is marked "X" when the flag is set and left empty
                ' otherwise.
                rowNewRow.Item("ImmobileStorico") = IIf(CType(grdImmobili.Rows(i).Tag, Immobile).FlagImmobiliareStorico, "X", "")
                ' An empty value is stored as DBNull, using the same rule as the deductions.
                If CType(grdImmobili.Rows(i).Tag, Immobile).Valore = "" Then
                    rowNewRow.Item("Valore") = System.DBNull.Value
                Else
                    rowNewRow.Item("Valore") = CType(grdImmobili.Rows(i).Tag, Immobile).Valore
                End If
                rowNewRow.Item("Possesso") = CType(grdImmobili.Rows(i).Tag, Immobile).Possesso
                'Compilazione mesi possesso
                'Mese possesso
                If CType(grdImmobili.Rows(i).Tag, Immobile).MesiPossesso.Length = 1 Then
                    ' Months owned use the same two-digit split as for co-owners, for example "5"
                    ' becomes "0" and "5".
                    rowNewRow.Item("MesiPossessoParte1") = "0"
                    rowNewRow.Item("MesiPossessoParte2") = CType(grdImmobili.Rows(i).Tag, Immobile).MesiPossesso
                ElseIf CType(grdImmobili.Rows(i).Tag, Immobile).MesiPossesso.Length = 2 Then
                    rowNewRow.Item("MesiPossessoParte1") = CType(grdImmobili.Rows(i).Tag, Immobile).MesiPossesso.Substring(0, 1)
                    rowNewRow.Item("MesiPossessoParte2") = CType(grdImmobili.Rows(i).Tag, Immobile).MesiPossesso.Substring(1, 1)
                End If
                'Mese esclusione
                If CType(grdImmobili.Rows(i).Tag, Immobile).MesiEsclusione.Length = 1 Then
                    ' Months excluded are split the same way; lengths other than 1 or 2 leave both
                    ' parts unassigned.
                    rowNewRow.Item("MesiEsclusioneParte1") = "0"
                    rowNewRow.Item("MesiEsclusioneParte2") = CType(grdImmobili.Rows(i).Tag, Immobile).MesiEsclusione
                ElseIf CType(grdImmobili.Rows(i).Tag, Immobile).MesiEsclusione.Length = 2 Then
                    rowNewRow.Item("MesiEsclusioneParte1") = CType(grdImmobili.Rows(i).Tag, Immobile).MesiEsclusione.Substring(0, 1)
                    rowNewRow.Item("MesiEsclusioneParte2") = CType(grdImmobili.Rows(i).Tag, Immobile).MesiEsclusione.Substring(1, 1)
                End If
                'Mese riduzione
                If CType(grdImmobili.Rows(i).Tag, Immobile).MesiRiduzione.Length = 1 Then
                    ' Months with a reduction follow the same one- or two-character rule.
                    rowNewRow.Item("MesiRiduzioneParte1") = "0"
                    rowNewRow.Item("MesiRiduzioneParte2") = CType(grdImmobili.Rows(i).Tag, Immobile).MesiRiduzione
                ElseIf CType(grdImmobili.Rows(i).Tag, Immobile).MesiRiduzione.Length = 2 Then
                    rowNewRow.Item("MesiRiduzioneParte1") = CType(grdImmobili.Rows(i).Tag, Immobile).MesiRiduzione.Substring(0, 1)
                    rowNewRow.Item("MesiRiduzioneParte2") = CType(grdImmobili.Rows(i).Tag, Immobile).MesiRiduzione.Substring(1, 1)
                End If
                If CType(grdImmobili.Rows(i).Tag, Immobile).ImportoDetrazione = "" Then
                    rowNewRow.Item("DetrazioneAbitazionePrincipale") = System.DBNull.Value
                Else
                    rowNewRow.Item("DetrazioneAbitazionePrincipale") = CType(grdImmobili.Rows(i).Tag, Immobile).ImportoDetrazione
                End If
                rowNewRow.Item("FlagPosseduto") = IIf(CType(grdImmobili.Rows(i).Tag, Immobile).FlagPosseduto, "SI", "NO")
                rowNewRow.Item("FlagEscluso") = IIf(CType(grdImmobili.Rows(i).Tag, Immobile).FlagEscluso, "SI", "NO")
                rowNewRow.Item("FlagRiduzione") = IIf(CType(grdImmobili.Rows(i).Tag, Immobile).FlagRiduzione, "SI", "NO")
                rowNewRow.Item("FlagAbitazionePrincipale") = IIf(CType(grdImmobili.Rows(i).Tag, Immobile).FlagAbitazionePrincipale, "SI", "NO")
                ' Purchase and sale are printed as "X" marks, while the four status flags above
                ' are printed as "SI" or "NO".
                rowNewRow.Item("FlagAcquisto") = IIf(CType(grdImmobili.Rows(i).Tag, Immobile).FlagAcquisto, "X", "")
                rowNewRow.Item("FlagCessione") = IIf(CType(grdImmobili.Rows(i).Tag, Immobile).FlagCessione, "X", "")
                rowNewRow.Item("Annotazioni") = CType(grdImmobili.Rows(i).Tag, Immobile).Annotazioni
                rowNewRow.Item("EstremiTitolo") = CType(grdImmobili.Rows(i).Tag, Immobile).EstremiTitolo

                ds.Immobili.Rows.Add(rowNewRow)
            End If
        Next

        'Immobili
        numeroRecordVuoti = 3 - ds.Immobili.Rows.Count Mod 3

        ' Properties are padded to a multiple of three. For example, 4 rows give 3 - 1 = 2 blanks,
        ' making 6; 6 rows give 3, which is skipped; 0 rows receive three blank rows.
        If numeroRecordVuoti <> 3 Or ds.Immobili.Rows.Count = 0 Then
            For i As Integer = 1 To numeroRecordVuoti
                rowNewRow = ds.Immobili.NewRow
                ds.Immobili.Rows.Add(rowNewRow)
            Next
        End If

        ' The caller receives the filled data set; this method neither prints nor saves anything.
        Return ds

    End Function

#End Region

#End Region

#Region "Listino selezione dichiarazione"

#End Region

#Region "Dichiarazione Utente"

#Region "Condivisione anagrafica"

    Private Sub btnChiudi2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi2.Click
        Me.Close()
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Changing the year clears the holder grid so that rows from another year are not shown. A
    ''' form-level flag suppresses this while the combo box is changed from code.
    ''' </summary>
    Private Sub cmbAnnoDichiarazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnnoDichiarazione.SelectedIndexChanged
        If eventoIndesideratocmbAnnoDichiarazione = False Then
            grdIntestatario.DataSource = Nothing
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the co-owner dialog with the chosen year and an empty Contitolare, which the dialog
    ''' fills. Only on OK is a grid row added.
    ''' </summary>
    Private Sub btnAggiungiContitolare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungiContitolare.Click

        Dim SelectedContitolare As New Contitolare

        With New frmDichiarazioneContitolari

            .AnnoDichiarazione = cmbAnnoDichiarazione.Text
            ' The same object is handed to the dialog and later read back here, so the dialog's
            ' edits to it become the data for the new row.
            .ContitolareAssociato = SelectedContitolare

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Aggiunta nuova riga alla griglia: soggetti selezionati per la denuncia
                Dim rowIndex As Integer = grdContitolare.Rows.Add(New DataGridViewRow)
                ' Cells are addressed by column name, so the grid must have columns with exactly
                ' these names, including "Ragione sociale" with its space.
                With grdContitolare.Rows(rowIndex)
                    ' The new co-owner starts checked, so PreparaDataSet includes it in the print
                    ' by default.
                    .Cells("colIncludi").Value = True
                    .Cells("Tipo").Value = SelectedContitolare.TipoPersonaDescrizione
                    .Cells("CodiceFiscale").Value = SelectedContitolare.CodiceFiscale
                    .Cells("Ragione sociale").Value = SelectedContitolare.Cognome
                    .Cells("Nome").Value = SelectedContitolare.Nome
                    ' The grid shows the ownership share with a "%" suffix; the unformatted value
                    ' stays on the object in the Tag.
                    .Cells("Possesso").Value = SelectedContitolare.Possesso & "%"
                    .Cells("Titolarita").Value = SelectedContitolare.FlagPossedutoDescrizione
                    .Cells("Lotto").Value = SelectedContitolare.Lotto
                    ' The Tag keeps the full object; PreparaDataSet reads it from here, not from
                    ' the visible cells.
                    .Tag = SelectedContitolare

                End With

                ' The label counts all grid rows, whether checked for printing or not.
                lblNumeroContitolari.Text = grdContitolare.Rows.Count.ToString
            End If
        End With


    End Sub

    ''' <summary>
    ''' Opens the property dialog with an empty Immobile for it to fill, and adds a checked grid row
    ''' only when the dialog returns OK.
    ''' </summary>
    Private Sub btnAggiungiImmobile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungiImmobile.Click

        Dim imm As New Immobile

        With New frmDichiarazioneImmobili

            .ImmobileAssociato = imm

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Aggiunta nuova riga alla griglia: Immobile per la denuncia
                Dim rowIndex As Integer = grdImmobili.Rows.Add(New DataGridViewRow)
                With grdImmobili.Rows(rowIndex)
                    ' New properties start checked, so they are included in the print by default.
                    .Cells("colStampa").Value = True
                    .Cells("Lotto").Value = imm.Lotto
                    .Cells("Immobile").Value = imm.FlagImmobileDescrizione
                    .Cells("Categoria").Value = imm.CategoriaQualita
                    .Cells("sezioneCensuaria").Value = imm.Sezione
                    .Cells("Foglio").Value = imm.Foglio
                    .Cells("Numero").Value = imm.Particella
                    .Cells("Subalterno").Value = imm.Subalterno
                    .Cells("Possesso").Value = imm.Possesso & "%"
                    .Cells("Titolarita").Value = imm.FlagAcquistoDescrizione
                    ' The Immobile object is kept in the Tag for later printing, as with
                    ' co-owners.
                    .Tag = imm
                End With

                ' The label counts every property row, checked or not.
                lblNumeroImmobili.Text = grdImmobili.Rows.Count.ToString

            End If
        End With
    End Sub

    ''' <summary>
    ''' Starts a new declaration. It first clears the form, then optionally copies the selected
    ''' holder's data, and then always switches to edit mode on the first wizard tab.
    ''' </summary>
    Private Sub btnNuovaDichiarazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovaDichiarazione.Click

        'Decide se liberare le text per inserimento nuova dichiarazione o copiare le informazioni condivise del soggetto selezionato

        'pulisco
        SvuotaInterfacciaDichiarazione()

        ' Copying is offered only when a holder is selected and that row has no user-declaration
        ' ID, that is, when the holder did not come from a user declaration.
        If grdIntestatario.SelectedRows.Count > 0 Then
            If grdIntestatario.SelectedRows(0).Cells("IDDichiarazioneUtente").Value.ToString = "" Then

                If MessageBox.Show("Si desiderano utilizzare le informazioni del contribuente selezionato per creare la nuova dichiarazione ", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    ' The loading indicator is shown before CaricaDichiarazione and hidden after
                    ' it.
                    CaricamentoMostra()

                    CaricaDichiarazione(grdIntestatario.SelectedRows(0))

                    ' The tabs are set here and again below, so the user ends on the first wizard
                    ' step whether or not the data was copied.
                    tabcWizard.SelectedIndex = 0
                    tabcEsterno.SelectedIndex = 1

                    CaricamentoNascondi()
                End If

            End If

        End If


        ' The edit flag must be set before SettaOggettiModificaDichiarazione, which updates the
        ' controls for editing.
        PuoModificareDichiarazione = True
        SettaOggettiModificaDichiarazione()

        tabcEsterno.SelectedIndex = 1
        tabcWizard.SelectedIndex = 0

        ' A declaration that has not been saved yet has nothing to delete, so the delete button is
        ' hidden.
        btnEliminaDichiarazione.Visible = False

        ' This state decides later whether clicking the reviewed checkbox records validation.
        ' Insert mode is not one of the two states that allow it.
        StatoVisualizzazioneDichiarazioneCorrente = StatoVisualizzazioneDichiarazione.InserimentoDichiarazioneUtente

    End Sub

    ''' <summary>
    ''' Sets fixed widths and makes the columns of both grids read-only and not sortable, so rows
    ''' keep the order in which they were added.
    ''' </summary>
    Public Sub SettaGriglieContitolariImmobili()

#Region "Immobili"
        grdImmobili.Columns("Lotto").Width = 40
        grdImmobili.Columns("Lotto").ReadOnly = True
        grdImmobili.Columns("Lotto").SortMode = DataGridViewColumnSortMode.NotSortable

        grdImmobili.Columns("sezioneCensuaria").HeaderText = "Sezione"
        grdImmobili.Columns("sezioneCensuaria").Width = 65
        grdImmobili.Columns("sezioneCensuaria").ReadOnly = True
        grdImmobili.Columns("sezioneCensuaria").SortMode = DataGridViewColumnSortMode.NotSortable

        grdImmobili.Columns("Categoria").Width = 65
        grdImmobili.Columns("Categoria").ReadOnly = True
        grdImmobili.Columns("Categoria").SortMode = DataGridViewColumnSortMode.NotSortable

        grdImmobili.Columns("Foglio").Width = 70
        grdImmobili.Columns("Foglio").ReadOnly = True
        grdImmobili.Columns("Foglio").SortMode = DataGridViewColumnSortMode.NotSortable

        grdImmobili.Columns("Numero").Width = 70
        grdImmobili.Columns("Numero").ReadOnly = True
        grdImmobili.Columns("Numero").SortMode = DataGridViewColumnSortMode.NotSortable

        grdImmobili.Columns("Immobile").Width = 75
        grdImmobili.Columns("Immobile").ReadOnly = True
        grdImmobili.Columns("Immobile").SortMode = DataGridViewColumnSortMode.NotSortable

        grdImmobili.Columns("Subalterno").Width = 65
        grdImmobili.Columns("Subalterno").ReadOnly = True
        grdImmobili.Columns("Subalterno").SortMode = DataGridViewColumnSortMode.NotSortable

        grdImmobili.Columns("Titolarita").Width = 70
        grdImmobili.Columns("Titolarita").ReadOnly = True
        grdImmobili.Columns("Titolarita").SortMode = DataGridViewColumnSortMode.NotSortable

        grdImmobili.Columns("Possesso").Width = 65
        grdImmobili.Columns("Possesso").ReadOnly = True
        grdImmobili.Columns("Possesso").SortMode = DataGridViewColumnSortMode.NotSortable

        grdImmobili.Columns("Diritto").Width = 110
        grdImmobili.Columns("Diritto").ReadOnly = True
        grdImmobili.Columns("Diritto").SortMode = DataGridViewColumnSortMode.NotSortable

        grdImmobili.Columns("Report31Casistica").Width = 250
        grdImmobili.Columns("Report31Casistica").ReadOnly = True
        grdImmobili.Columns("Report31Casistica").SortMode = DataGridViewColumnSortMode.NotSortable
        ' The case-description column is visible only when the Enterprise flag is set.
        grdImmobili.Columns("Report31Casistica").Visible = Gallarex.Enterprise

#End Region

#Region "Contitolari"

        grdContitolare.Columns("Lotto").Width = 40
        grdContitolare.Columns("Lotto").ReadOnly = True
        grdContitolare.Columns("Lotto").SortMode = DataGridViewColumnSortMode.NotSortable

        grdContitolare.Columns("CodiceFiscale").Width = 125
        grdContitolare.Columns("CodiceFiscale").ReadOnly = True
        grdContitolare.Columns("CodiceFiscale").SortMode = DataGridViewColumnSortMode.NotSortable

        grdContitolare.Columns("Ragione sociale").Width = 200
        grdContitolare.Columns("Ragione sociale").ReadOnly = True
        grdContitolare.Columns("Ragione sociale").SortMode = DataGridViewColumnSortMode.NotSortable

        grdContitolare.Columns("Nome").Width = 120
        grdContitolare.Columns("Nome").ReadOnly = True
        grdContitolare.Columns("Nome").SortMode = DataGridViewColumnSortMode.NotSortable

        grdContitolare.Columns("Titolarita").Width = 60
        grdContitolare.Columns("Titolarita").ReadOnly = True
        grdContitolare.Columns("Titolarita").SortMode = DataGridViewColumnSortMode.NotSortable

        grdContitolare.Columns("Possesso").Width = 55
        grdContitolare.Columns("Possesso").ReadOnly = True
        grdContitolare.Columns("Possesso").SortMode = DataGridViewColumnSortMode.NotSortable

        grdContitolare.Columns("Tipo").Width = 95
        grdContitolare.Columns("Tipo").ReadOnly = True
        grdContitolare.Columns("Tipo").SortMode = DataGridViewColumnSortMode.NotSortable

#End Region

    End Sub

    ''' <summary>
    ''' Marks each comparison as handled without setting a result, so the grid does not compare the
    ''' cell values itself.
    ''' </summary>
    Private Sub grdContitolare_SortCompare(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles grdContitolare.SortCompare
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Exports the holder grid to an HTML file titled "Elenco intestatari" and shows it in the
    ''' print-preview form.
    ''' </summary>
    Private Sub btnStampaIntestatari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaIntestatari.Click
        Dim nomeFileTemp As String = "int.html"
        ' The returned value, not the temporary name passed in, is what the viewer opens.
        Dim stblGriglie As String = Fn.EsportaGrigliaHtml(grdIntestatario, nomeFileTemp, "Elenco intestatari")
        Dim frm As New frmStampaGriglie
        frm.NomeFile = stblGriglie
        ' The document is loaded before ShowDialog, which blocks until the preview is closed.
        frm.VisualizzaDocumento()
        frm.ShowDialog()
    End Sub


    ''' <summary>
    ''' Prints the notes for the selected holder. Notes exist only for holders that did not come
    ''' from a user declaration, and a message is shown when nothing is selected.
    ''' </summary>
    Private Sub btnSoggettoRiepilogoNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSoggettoRiepilogoNote.Click
        If grdIntestatario.SelectedRows.Count > 0 Then
            If grdIntestatario.SelectedRows(0).Cells("IDDichiarazioneUtente").Value.ToString <> "" Then
                MessageBox.Show("Non esistono note per un soggetto inserito tramite dichiarazione utente", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The holder's keys must be set first; the print call that follows works on the
                ' holder set up here.
                mngEsploraRicerca.IntestatarioInizializzaChiavi(grdIntestatario.SelectedRows(0).Cells("TipoPersona").Value.ToString, grdIntestatario.SelectedRows(0).Cells("CodiceFiscale").Value.ToString, grdIntestatario.SelectedRows(0).Cells("Cognome").Value.ToString, _
                                                                grdIntestatario.SelectedRows(0).Cells("Nome").Value.ToString, grdIntestatario.SelectedRows(0).Cells("Sesso").Value.ToString, _
                                                                grdIntestatario.SelectedRows(0).Cells("DataNascita").Value.ToString, grdIntestatario.SelectedRows(0).Cells("LuogoNascitaSede").Value.ToString, "")

                Dim frmStampa As New frmStampaGriglie

                ' The print call receives the type description, the fiscal code, and surname and
                ' first name joined with a space, and returns the file for the viewer.
                frmStampa.NomeFile = mngEsploraRicerca.StampaDettaglioNoteIntestatarioInizializzato(grdIntestatario.SelectedRows(0).Cells("TipoPersonaDescrizione").Value.ToString, grdIntestatario.SelectedRows(0).Cells("CodiceFiscale").Value.ToString, grdIntestatario.SelectedRows(0).Cells("Cognome").Value.ToString & " " & grdIntestatario.SelectedRows(0).Cells("Nome").Value.ToString)
                frmStampa.VisualizzaDocumento()
                frmStampa.ShowDialog()

            End If
        Else
            MessageBox.Show("Selezionare un soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Records the reviewed state only while an original declaration is being viewed or a user
    ''' declaration is being edited; in any other state the click changes only the checkbox.
    ''' </summary>
    Private Sub cbxVisionata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxVisionata.Click
        If StatoVisualizzazioneDichiarazioneCorrente = StatoVisualizzazioneDichiarazione.VisualizzazioneDichiarazioneOriginale Or _
            StatoVisualizzazioneDichiarazioneCorrente = StatoVisualizzazioneDichiarazione.ModificaDichiarazioneUtente Then
            ' The index passed is that of the first selected holder row, so a holder row must be
            ' selected when this runs.
            SettaValidazione(grdIntestatario.SelectedRows(0).Index, cbxVisionata.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Saves only after validation passes and the user confirms; any answer other than No is
    ''' treated as consent.
    ''' </summary>
    Private Sub btnSalvaDichiarazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaDichiarazione.Click
        If ControllaDatiDichiarazioneUtente() Then
            If MessageBox.Show("Salvare le eventuali modifiche apportate alla dichiarazione?", "Salvataggio", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                DichiarazioneUtenteSalva()
                ' The year filter is reloaded after saving so that it can include the year just
                ' saved, and the form then returns to the previous view.
                CaricaFiltroAnno()
                btnIndietro_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure: it shows a message, moves
    ''' the focus to that field and returns False. It returns True only when every check passes.
    ''' </summary>
    Public Function ControllaDatiDichiarazioneUtente() As Boolean
        ' The year is checked for blank text first, so the numeric check below runs only on
        ' non-empty text.
        If txtDichiarazioneAnno.Text.Trim = "" Then
            MessageBox.Show("Digitare l'anno di dichiarazione", "Dati mancanti", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDichiarazioneAnno.Focus()
            Return False
        End If

        If Fn.IsLong(txtDichiarazioneAnno.Text.Trim) = False Then
            MessageBox.Show("Anno di dichiarazione non valido", "Dati errati", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDichiarazioneAnno.Focus()
            Return False
        End If

        If txtCodiceFiscale.Text.Trim = "" Then
            MessageBox.Show("Digitare il Codice Fiscale/Partita IVA del contribuente", "Dati mancanti", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodiceFiscale.Focus()
            Return False
        End If

        ' The trimmed code must be either 11 characters long (a VAT number) or 16 (a fiscal code);
        ' a 12-character value, for example, is rejected.
        If txtCodiceFiscale.Text.Trim.Length <> 11 And txtCodiceFiscale.Text.Trim.Length <> 16 Then
            MessageBox.Show("Lunghezza Codice Fiscale o Partita IVA non valida", "Dati errati", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodiceFiscale.Focus()
            Return False
        End If

        If txtCognome.Text.Trim = "" Then
            MessageBox.Show("Digitare la denominazione del contribuente", "Dati mancanti", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCognome.Focus()
            Return False
        End If

        ' The birth date is optional: blank text passes, and only non-blank text is checked as a
        ' date.
        If txtDataNascita.Text.Trim <> "" And Fn.IsDate(txtDataNascita.Text) = False Then
            MessageBox.Show("Data di nascita contribuente non valida", "Dati errati", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataNascita.Focus()
            Return False
        End If
        ' The declarant and the grids are not checked here.
        Return True
    End Function


#End Region

End Class
