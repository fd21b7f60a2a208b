Imports SharedUtils.Contracts
Imports SharedUtils


Imports GALLAREX.Model.Base.UtenzaAcqua

Namespace Forms.Base.UtenzeAcqua
Public Class frmUtenzeAcquaImportFileUnicoExcel

    Public Sub New(ByVal imp As IImport)
        MyBase.New(imp)
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        CanContinueImport = AddressOf frmImportDati_CanContinueImport

    End Sub


    ''' <summary>
    ''' Only the connection is set up; this form has no lookups to fill. The supplies go to
    ''' GALLAREX's own database, which Sincronizza banche dati copies into the Enterprise tables
    ''' that the searches read.
    ''' </summary>
    Private Sub frmImportDati_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)
    End Sub

    Private Sub frmImportDati_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        InizializzaConnessioneDatabase()
    End Sub


    ''' <summary>
    ''' Only the log path is needed here; cancelling the dialog returns False and leaves PathLog
    ''' unchanged.
    ''' </summary>
    Public Function frmImportDati_CanContinueImport() As Boolean
        Dim imp As UtenzaAcquaImport = CurrentImport
        Dim savelog As New SaveFileDialog
        savelog.Filter = "File Log (*.log)|*.log"
        If savelog.ShowDialog() = DialogResult.OK Then
            imp.PathLog = savelog.FileName
            Return True
        End If
        Return False
    End Function
End Class


End Namespace
