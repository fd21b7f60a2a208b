' Builds a Windows Forms dialog derived from ICI.ICIForm: it declares controls, disposes them, and
' holds per-form flags. The constructor calls InitializeComponent, while field initializers such
' as the progress form are created first.
Imports System.Data.SqlTypes
Imports Lorletec.Data
Imports Lorletec.Data.Query
Imports Lorletec.Data.Translator
Imports Lorletec.Orm

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDichiarazioneICI
    Inherits ICI.ICIForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' Managed components are released only on an explicit Dispose call, and only if the
            ' container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabcEsterno As Global.GALLAREX.cntTabWizard
    Friend WithEvents btnEsportazionePDFAvvia As System.Windows.Forms.Button
    Friend WithEvents cmbFiltroReport31Casistica As System.Windows.Forms.ComboBox
    Friend WithEvents lblFiltroReport31 As System.Windows.Forms.Label

    ''' <summary>
    ''' InitializeComponent must run here so that the controls exist before anything touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub


    Dim eventoIndesideratocmbAnnoDichiarazione As Boolean = False


#Region "Gestione Menu"


    Dim mngEsploraRicerca As New Esplora

    Private mPuoModificare As Boolean

    Private mStatoVisualizzazioneDichiarazioneCorrente As StatoVisualizzazioneDichiarazione

    Private grdIntestatario_CellValueChanged_INDESIDERATO As Boolean = False


    Private esportazionePDFInCorso As Boolean
    Private esportazionePDFAnnullata As Boolean
    ''' <summary>
    ''' A single progress form is created with this form, and WithEvents lets its events be handled.
    ''' </summary>
    Private WithEvents frmProgressoPDF As frmProgresso = New frmProgresso

#End Region

End Class
