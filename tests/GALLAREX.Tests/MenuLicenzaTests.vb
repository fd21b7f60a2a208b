Imports System.IO
Imports Xunit

''' <summary>
''' The Licenza menu (one start for the class): the municipalities' licences set in the initial configuration,
''' then, at the next start, the menu that switches between their databases.
''' </summary>
Public Class MenuLicenzaTests
    Implements IClassFixture(Of ProgrammaRiaccesso)

    Private ReadOnly P As ProgrammaRiaccesso

    Public Sub New(programma As ProgrammaRiaccesso)
        P = programma
    End Sub

    ''' <summary>Two licences; the program starts on the last one, the menu switches to the other (its database brought up to date).</summary>
    <Fact>
    Public Sub LicenzaDelComune_SceltaDalMenu()
        Dim busto = Path.Combine(P.Cartella, "Database", "Busto.db")
        Dim legnano = Path.Combine(P.Cartella, "Database", "Legnano.db")
        Assert.False(P.Principale.mnuLicenza.Visible)
        P.Apri(Of LicenseManager.frmConfigurazione)(P.Principale.mnuFileConfigurazioneIniziale,
            Sub(f)
                Dim licenze = CType(f.grdLicenze.DataSource, DataTable)
                licenze.Rows.Add("Busto Arsizio", busto, "")
                licenze.Rows.Add("Legnano", legnano, "")
                f.btnOK.PerformClick()
            End Sub)
        ' What the program runs at its next start, behind the licence check: each licence's database made and brought up to date.
        Programma.Avvia()
        Dim principale = P.Riaccedi()

        Assert.True(principale.mnuLicenza.Visible)
        Dim voci = principale.mnuLicenza.DropDownItems.Cast(Of ToolStripMenuItem).ToList()
        Assert.Equal({"Legnano"}, voci.Where(Function(v) v.Checked).Select(Function(v) v.Text))
        voci.Single(Function(v) v.Text = "Busto Arsizio").PerformClick()
        Assert.Equal({"Busto Arsizio"}, voci.Where(Function(v) v.Checked).Select(Function(v) v.Text))
        Assert.Equal("Licenza Selezionata: BUSTO ARSIZIO", principale.lblLicenzaSelezionata.Text)
        Assert.Equal(busto, GALLAREX.Dichiarazioni.DB.DatabaseName)
        Assert.Equal(178, CInt(Programma.Leggi("SELECT Versione FROM DatabaseInfo").Single()(0)))
    End Sub

End Class
