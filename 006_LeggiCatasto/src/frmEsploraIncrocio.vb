' Holds the controls and per-source colors of a form built on LeggiCatastoForm: one filter combo
' box with a caption label for each data source, count labels inside a group box, and menu items.
' The constructor must run InitializeComponent before any control field is touched. Dispose
' releases the components container and then hands off to the base form.
Imports LeggiCatasto.Helpers
Imports System.ComponentModel
Imports System.Data.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEsploraIncrocio
    Inherits LeggiCatastoForm

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles in other parts of this partial class attach
    ''' to these controls. Each field stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroDocfa As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDocfaConnesso As System.Windows.Forms.Label
    Friend WithEvents lblDocfaNonConnesso As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents btnVisStorica As System.Windows.Forms.Button
    Friend WithEvents txtFiltroAnnoDataReg As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnCruscottoSoggettoGestionale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCruscottoSoggettiCatasto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbFiltroAnagrafeResidenti As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroUtenzeElettriche As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroPlanimetrie As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblIncUtenzeGas As System.Windows.Forms.Label
    Friend WithEvents lblIncUtenzeElettriche As System.Windows.Forms.Label
    Friend WithEvents lblIncAnagrafe As System.Windows.Forms.Label
    Friend WithEvents lblIncCatasto As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroUtenzeGas As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroLocazioni As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroVersamentiICI As System.Windows.Forms.ComboBox
    Friend WithEvents lblFiltroVersamentiICI As System.Windows.Forms.Label
    ''' <summary>
    ''' lblIncVersICI is paired with the caption label lblIncVersICILabel, and the TASI labels below
    ''' follow the same value-plus-caption pattern.
    ''' </summary>
    Friend WithEvents lblIncVersICI As System.Windows.Forms.Label
    Friend WithEvents lblIncVersICILabel As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroGestionaleTarsu As System.Windows.Forms.ComboBox
    Friend WithEvents lblFiltroGestionaleTarsu As System.Windows.Forms.Label
    Friend WithEvents lblIncVersTASI As System.Windows.Forms.Label
    Friend WithEvents lblIncVersTASILabel As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroVersamentiTASI As System.Windows.Forms.ComboBox
    Friend WithEvents lblFiltroVersamentiTASI As System.Windows.Forms.Label

    Private tipoSincronizzazione As String

    ''' <summary>
    ''' Each data source gets one SI color and one No color. In these initializers both members of
    ''' every pair hold the same RGB value; planimetrie, for example, uses (0, 32, 96) for both.
    ''' Whichever member the form applies, the rendered color is therefore identical unless code
    ''' reassigns one of them.
    ''' </summary>
    Private ColorDocfaSI As Color = Color.FromArgb(0, 0, 0)
    Private ColorDocfaNo As Color = Color.FromArgb(0, 0, 0)

    Private ColorPlanimetrieSI As Color = Color.FromArgb(0, 32, 96)
    Private ColorPlanimetrieNo As Color = Color.FromArgb(0, 32, 96)

    Private ColorAnagrafeSI As Color = Color.FromArgb(0, 102, 0)
    Private ColorAnagrafeNo As Color = Color.FromArgb(0, 102, 0)

    Private ColorUtenzeEleSI As Color = Color.FromArgb(255, 0, 0)
    Private ColorUtenzeEleNo As Color = Color.FromArgb(255, 0, 0)

    Private ColorUtenzeGasSI As Color = Color.FromArgb(255, 102, 0)
    Private ColorUtenzeGasNo As Color = Color.FromArgb(255, 102, 0)

    Private ColorLocazioniSI As Color = Color.FromArgb(96, 59, 105)
    Private ColorLocazioniNo As Color = Color.FromArgb(96, 59, 105)

    ''' <summary>
    ''' The ICI and TASI pairs share the single color (132, 9, 128). Every other source has a
    ''' distinct color of its own.
    ''' </summary>
    Private VersamentiICISI As Color = Color.FromArgb(132, 9, 128)
    Private VersamentiICINo As Color = Color.FromArgb(132, 9, 128)

    Private VersamentiTASISI As Color = Color.FromArgb(132, 9, 128)
    Private VersamentiTASINo As Color = Color.FromArgb(132, 9, 128)

    Private GestionaleTarsuSI As Color = Color.FromArgb(132, 73, 9)
    Private GestionaleTarsuNO As Color = Color.FromArgb(132, 73, 9)

    ''' <summary>
    ''' Calling InitializeComponent first creates and wires the designer controls, so any later
    ''' constructor logic must follow this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally lets the base form release its own resources even if disposing the
        ' components container throws.
        Try
            ' Components are released only on an explicit Dispose call, when disposing is True,
            ' and only if the designer created a container. Finalizer-driven calls skip this step.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed to the base form, so it can apply the same
            ' managed-versus-finalizer distinction.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
