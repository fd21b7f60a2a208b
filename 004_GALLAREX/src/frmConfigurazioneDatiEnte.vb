' Loads the one entity-data record into the text boxes when the form opens, and writes the edited
' values back when the save button is pressed.
Imports Orm.Data
Imports GALLAREX.Model.Moduli.Accertamenti

Public Class frmConfigurazioneDatiEnte

    ''' <summary>
    ''' Filled on load and reused by the save handler, so saving writes to the same record that was
    ''' shown.
    ''' </summary>
    Dim c As DatiEnte

    Private Sub frmConfigurazioneDatiEnte_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TipoConnessione As TipoConnessioneDatabase = TipoConnessioneDatabase.Prodotto
        Dim db As OrmDb = Nothing
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessione, db)

        c = New DatiEnte(Dichiarazioni.DB, Nothing, Nothing)
        ' Takes the ID from the first row that Cerca returns when called with empty arguments,
        ' then loads that record through a DatiEnte that carries only the key. If Cerca returns no
        ' rows, Rows(0) throws.
        c.GetFromDatabase(New DatiEnte(Nothing, Nothing, Nothing) With {.IDConfigurazioneDatiEnte = CInt(c.Cerca("IDConfigurazioneDatiEnte", "", "").Rows(0)("IDConfigurazioneDatiEnte").ToString)}, False)

        txtNomeComune.Text = c.NomeComune
        txtProvinciaComune.Text = c.Provincia
        txtRipartizione.Text = c.Ripartizione
        txtIndirizzo.Text = c.Indirizzo
        txtRecapiti.Text = c.Recapiti
        txtPeriodiRicevimento.Text = c.PeriodiRicevimento

    End Sub

    Private Sub btnAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnulla.Click

        ' Closes without saving, so any values typed in the boxes are discarded.
        Me.Close()

    End Sub

    Private Sub btnSalva_Click(sender As System.Object, e As System.EventArgs) Handles btnSalva.Click

        c.NomeComune = txtNomeComune.Text
        c.Provincia = txtProvinciaComune.Text
        c.Ripartizione = txtRipartizione.Text
        c.Indirizzo = txtIndirizzo.Text
        c.Recapiti = txtRecapiti.Text
        c.PeriodiRicevimento = txtPeriodiRicevimento.Text

        c.SaveChanges(False)

        Me.Close()

    End Sub

End Class
