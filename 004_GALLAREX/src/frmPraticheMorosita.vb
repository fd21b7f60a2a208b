''' <summary>
''' Shows a list of cross-checked data sources with their outcome and an extra amount, plus a grid
''' of arrears cases, and opens search and detail windows. On load, a fixed list of
''' BancaDatiIncrociata records is built and passed to MostraRequisiti, which binds three controls
''' to the record properties and then attaches the list to repRequisiti. The same load also fills
''' grdAgevolazioni with three fixed rows. The record property names must match the data member
''' strings used in the bindings.
''' </summary>
Public Class frmPraticheMorosita


    Private Sub frmPraticheMorosita_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The order of insertion is the order of display. Esito holds "SI", "NO" or an empty
        ' string. Altro is preformatted text, such as "1.199,00€", and is shown as written, never
        ' parsed.
        Dim bancheIncrociate As New List(Of BancaDatiIncrociata)

        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "CONTRATTI LOCAZIONE TELEMATICI", .Esito = "SI", .Altro = "1.199,00€"})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "DICHIARAZIONI DI SUCCESSIONE", .Esito = "SI", .Altro = ""})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "ATTI LOCAZIONE MANUALI", .Esito = "SI", .Altro = "1.212,22€"})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "BONIFICI BANCARI", .Esito = "SI", .Altro = "45.000,00€"})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "DICHIARAZIONI SINTETICHE REDDITI - Modello 730", .Esito = "", .Altro = "1.232,23€"})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "UTENZE GAS", .Esito = "SI", .Altro = " 232,23€"})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "STUDI SETTORE", .Esito = "SI", .Altro = ""})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "VERSAMENTI TARES", .Esito = "NO", .Altro = ""})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "VERSAMENTI TASI", .Esito = "NO", .Altro = ""})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "UTENZE ELETTRICHE", .Esito = "SI", .Altro = ""})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "CONTRATTI LOCAZIONE MANUALI", .Esito = "SI", .Altro = " 500,00€"})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "DICHIARAZIONI SINTETICHE REDDITI - Modello UNICO", .Esito = "SI", .Altro = "2.345,00€"})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "VERSAMENTI ICI IMU", .Esito = "SI", .Altro = "500,00"})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "DICHIARAZIOI ENTI NON COMMERCIALI", .Esito = "NO", .Altro = ""})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "DATI ANAGRAFICI PERSONE FISICHE", .Esito = "SI", .Altro = ""})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "DATI ANAGRAFICI PERSONE GIURIDICHE", .Esito = "NO", .Altro = ""})
        bancheIncrociate.Add(New BancaDatiIncrociata() With {.NomeBancaDati = "DATI ANAGRAFICI PERSONE FIFISCHE - SOCIETA'", .Esito = "NO", .Altro = ""})

        MostraRequisiti(bancheIncrociate)

        ' Values are matched to grid columns by position, so the grid's column order must follow
        ' this sequence: year, date, number, type, tax code, first name, surname, sex, birth date,
        ' address.
        grdAgevolazioni.Rows.Add("2016", "01/02/2016", "12", "Morosità Tarsu", "RSSMRO69J81F829I", "Mario", "Rossi", "M", "03/07/1969", "VIA MILANO, 33")
        grdAgevolazioni.Rows.Add("2016", "12/02/2016", "16", "Morosità Tarsu", "SPSNCL33U32I728P", "Nicola", "Esposito", "M", "15/11/1933", "VIA ROMA, 421")
        grdAgevolazioni.Rows.Add("2016", "24/03/2016", "55", "Morosità Tarsu", "BNCLGO54Z82A064E", "Luigi", "Bianchi", "M", "21/07/1954", "VIA BRINDISI, 97")


    End Sub

    Public Sub MostraRequisiti(myReq As List(Of BancaDatiIncrociata))
        ' Detaches the previous list so that the bindings can be rebuilt before any data is
        ' attached again.
        repRequisiti.DataSource = Nothing

        ' Each control's bindings are cleared before Add, because adding a second binding for the
        ' same "Text" property raises an exception on repeated calls.
        txtRequisitoNome.DataBindings.Clear()

        ' The data member string must equal a property name of BancaDatiIncrociata, so renaming
        ' that property silently breaks this binding.
        txtRequisitoNome.DataBindings.Add("Text", "", "NomeBancaDati")

        lblRequisitoEsito.DataBindings.Clear()

        lblRequisitoEsito.DataBindings.Add("Text", "", "Esito")

        txtRequisitoAltro.DataBindings.Clear()

        txtRequisitoAltro.DataBindings.Add("Text", "", "Altro")

        ' Assigned last, after all three bindings exist, so every displayed item picks them up.
        repRequisiti.DataSource = myReq

    End Sub

    Private Sub btnRicercaIncrociata_Click(sender As System.Object, e As System.EventArgs) Handles btnRicercaIncrociata.Click

        Dim frmRicIncr As New frmRicercaIncrociata
        ' Opens modally and returns only when that window closes; its dialog result is ignored.
        frmRicIncr.ShowDialog()

    End Sub

    Private Sub lnkDettaglio_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDettaglio.LinkClicked

        Dim frm As New frmEnterpriseAgevolazioniRequisitiDettaglio
        frm.ShowDialog()

    End Sub


    ''' <summary>
    ''' The row type behind repRequisiti. Its three property names are referenced as strings in
    ''' MostraRequisiti.
    ''' </summary>
    Public Class BancaDatiIncrociata

        Property NomeBancaDati As String
        Property Esito As String
        Property Altro As String

    End Class
End Class
