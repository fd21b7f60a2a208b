' Each test drives one window of the Tipologiche menu through its buttons and fields, then reads
' back with Programma.Leggi the rows the window saved. Every test hands P.Apri a menu item of the
' main window together with the steps to run on the window it opens. P.Messaggi collects the
' warnings shown during those steps, so a test can check both what was refused and what was
' stored.
Imports Xunit

''' <summary>The Tipologiche menu, from the main window (one start for the class).</summary>
Public Class TipologicheTests
    Implements IClassFixture(Of Programma)

    ''' <summary>
    ''' xUnit creates one fixture for the whole class, so the database and the message list carry
    ''' over from test to test. This is why each test finds its rows by description or name rather
    ''' than by a generated id.
    ''' </summary>
    Private ReadOnly P As Programma

    Public Sub New(programma As Programma)
        P = programma
        ' Clearing the list here means each test's assertion on Messaggi sees only the messages
        ' its own steps produced.
        P.Messaggi.Clear()
    End Sub

    ''' <summary>A sector, refused without its short code, then saved.</summary>
    <Fact>
    Public Sub Settori_NuovoSettore()
        P.Apri(Of GALLAREX.frmSettori)(P.Principale.mnuTipologicheSettori,
            Sub(f)
                f.btnNuovo.PerformClick()
                f.txtDescrizione.Text = "Tributi"
                ' This first save runs with the short code still empty, and it is the only source
                ' of the one warning expected below.
                f.btnSalva.PerformClick()
                f.txtMnemonico.Text = "TRB"
                f.btnSalva.PerformClick()
            End Sub)
        Assert.Equal({"Attenzione: Il codice mnemonico è obbligatorio"}, P.Messaggi)
        ' Single() also fails when two 'Tributi' rows exist, so the description must stay unique
        ' in the shared database.
        Assert.Equal("TRB", Programma.Leggi("SELECT mnemonico FROM settori WHERE descrizione='Tributi'").Single()(0))
    End Sub

    ''' <summary>An activity type of a sector, with its default hours.</summary>
    <Fact>
    Public Sub TipologieAttivita_NuovaTipologia()
        ' The sector gets a fixed id so that the check on fidsettore can compare against 5.
        Programma.Esegui("INSERT INTO settori (idsettore, descrizione, mnemonico) VALUES (5, 'Catasto', 'CAT')")
        P.Apri(Of GALLAREX.frmAttivitaTipi)(P.Principale.mnuTipologicheTipologieAttivita,
            Sub(f)
                f.btnNuovo.PerformClick()
                f.txtDescrizione.Text = "Sopralluogo"
                f.txtMnemonico.Text = "SOP"
                ' FindStringExact returns -1 when the text is missing, which leaves the combo with
                ' nothing selected.
                f.cmbSettore.SelectedIndex = f.cmbSettore.FindStringExact("Catasto")
                f.txtOreDefault.Text = "3"
                f.btnSalva.PerformClick()
            End Sub)
        Dim tipo = Programma.Leggi("SELECT fidsettore, oredefault FROM attivitatipi WHERE descrizione='Sopralluogo'").Single()
        Assert.Equal(5, CInt(tipo(0)))
        Assert.Equal(3, CDbl(tipo(1)))
    End Sub

    ''' <summary>A tax and one of its deeds (a deed without a name is refused).</summary>
    <Fact>
    Public Sub TributiAtti_TributoConUnAtto()
        P.Apri(Of GALLAREX.frmTrbutiAtti)(P.Principale.mnuTipologicheTributiAtti,
            Sub(f)
                f.btnNuovoTributo.PerformClick()
                f.txtNomeTributo.Text = "IMU"
                f.btnSalvaTributo.PerformClick()
                f.txtCercaNomeTributo.Text = "IMU"
                ' The saved tax is found again through the search and its grid row is selected
                ' before switching to tab 1, where the deeds belong to the selected tax.
                f.btnCercaTributo.PerformClick()
                f.dgvTributi.Rows(0).Selected = True
                f.tabTributiAtti.SelectedIndex = 1
                f.btnNuovoAtto.PerformClick()
                f.btnSalvaAtto.PerformClick()
                f.txtNomeAtto.Text = "Avviso di accertamento"
                f.btnSalvaAtto.PerformClick()
            End Sub)
        Assert.Equal({"Attenzione: Inserire il nome dell'atto"}, P.Messaggi)
        Assert.Equal("Avviso di accertamento", Programma.Leggi("SELECT a.nome FROM tributiatti a INNER JOIN tributi t ON a.fidtributo=t.idtributo WHERE t.nome='IMU'").Single()(0))
    End Sub

    ''' <summary>A progress state.</summary>
    <Fact>
    Public Sub StatiAvanzamento_NuovoStato()
        P.Apri(Of GALLAREX.frmStatiAvanzamento)(P.Principale.StatiAvanzamentoToolStripMenuItem,
            Sub(f)
                f.btnNuovo.PerformClick()
                f.txtDescrizione.Text = "Sospesa"
                f.btnSalva.PerformClick()
            End Sub)
        ' Assert.Single fails on a duplicate state as well as on a missing one.
        Assert.Single(Programma.Leggi("SELECT idattivitastato FROM attivitastati WHERE descrizione='Sospesa'"))
    End Sub

End Class
