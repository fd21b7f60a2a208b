''' <summary>
''' Shows the history of changes of responsible person for one activity. On load it initializes the
''' database connection, fills grdCambi with the result of RicercaCronologiaCambi for IDAttivita,
''' then titles and sizes the first two columns, so IDAttivita must be set before the form is shown.
''' </summary>
Public Class frmCambiResponsabile

#Region "Definizioni"

    Private mgrAttivita As New Attivita

    Private mIDAttivita As String

#End Region

#Region "Proprieta Pubbliche"

    Public Property IDAttivita() As String
        Get
            Return mIDAttivita
        End Get
        Set(ByVal value As String)
            mIDAttivita = value
        End Set
    End Property

#End Region

#Region "Metodi Pubblici"

    ''' <summary>
    ''' Indexes columns 0 and 1 directly, so the grid must already hold at least two columns; Load
    ''' calls it only after filling the grid.
    ''' </summary>
    Public Sub SettaGriglie()

        grdCambi.Columns(0).Width = 352
        grdCambi.Columns(0).HeaderText = "Responsabile procedimento"

        grdCambi.Columns(1).Width = 130
        grdCambi.Columns(1).HeaderText = "Data cambio"

    End Sub

#End Region

#Region "Metodi Protetti"

    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmCambiResponsabile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)

        Fn.GrigliaRiempi(grdCambi, mgrAttivita.RicercaCronologiaCambi(IDAttivita))

        SettaGriglie()
    End Sub

#End Region


End Class
