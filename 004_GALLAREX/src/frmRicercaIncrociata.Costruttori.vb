Partial Public Class frmRicercaIncrociata

    Public Sub New()
        InitializeComponent()
        frmERI = New frmEnterpriseRicercaIncrociata
    End Sub

    ''' <summary>
    ''' Opens the search already filled in, as ShowDialog(propr, tipo, dato) does: a fiscal code
    ''' goes to the fiscal-code tab, a name or a cadastral identifier (sezione,foglio,numero,
    ''' denominatore,subalterno) to the cross-data tab.
    ''' </summary>
    Public Sub New(owner As Form, Optional codiceFiscale As String = "", Optional denominazione As String = "", Optional identificativo As String = "")
        Me.New()
        Me.Owner = owner
        If codiceFiscale <> "" Then
            Me.txtRCFFiltroCodiceFiscalePIVA.Text = codiceFiscale
            Me.tabcRicercaIncrociata.SelectedTab = Me.tabpRicercaCodiceFiscale
        ElseIf denominazione <> "" Then
            Me.txtRDIFiltroDenominazione.Text = denominazione
            Me.tabcRicercaIncrociata.SelectedTab = Me.tabpRicercaDatiIncrociati
        ElseIf identificativo <> "" Then
            Dim arrDati As String() = identificativo.Split(","c)
            Me.txtRDIFiltroSezione.Text = arrDati(0)
            Me.txtRDIFiltroFoglio.Text = arrDati(1)
            Me.txtRDIFiltroNumero.Text = arrDati(2)
            Me.txtRDIFiltroDenominatore.Text = arrDati(3)
            Me.txtRDIFiltroSubalterno.Text = arrDati(4)
            Me.tabcRicercaIncrociata.SelectedTab = Me.tabpRicercaDatiIncrociati
        End If
    End Sub
End Class
