' Declares part of a form that inherits ICIForm: five combo boxes, five labels, two check boxes,
' two text boxes, a button and four menu items, plus two private fields of state. Each control is
' declared Friend WithEvents, so code anywhere in the assembly can reach it and Handles clauses in
' the partial class can bind to its events.
Imports System.Data.SqlClient
Imports OrmFramework
Imports Backup

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRicerca
    Inherits ICI.ICIForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Reassigning any WithEvents field detaches its Handles bindings from the old control and
    ''' attaches them to the new one.
    ''' </summary>
    Friend WithEvents cmbFiltroIntestatarioPeriodoFlusso As System.Windows.Forms.ComboBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroFabbricatoPeriodoFlusso As System.Windows.Forms.ComboBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroTerrenoPeriodoFlusso As System.Windows.Forms.ComboBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroRogantePeriodoFlusso As System.Windows.Forms.ComboBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroNotaPeriodoFlusso As System.Windows.Forms.ComboBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents chkFabbricatiNoteMultiple As System.Windows.Forms.CheckBox
    Friend WithEvents chkTerrenoFiltroNoteMultiple As System.Windows.Forms.CheckBox
    Friend WithEvents txtFabbricatoFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents btnEsportaCSVTerreni As System.Windows.Forms.Button
    Friend WithEvents txtTerrenoFiltroSezione As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These ToolStripMenuItem fields appear only once added to a menu strip or dropdown.
    ''' </summary>
    Friend WithEvents btnIntestatatariGALLAREXCruscottoAccertamenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFabbricatiSoggettiGALLAREXCruscottoAccertamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTerreniSoggettiGALLAREXCruscottoAccertamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnNotaSoggettiGALLAREXCruscottoAccertamento As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' This field lacks WithEvents, so no Handles clause can bind to the Esplora instance's events.
    ''' </summary>
    Private mngEsploraRicerca As Esplora
    ''' <summary>
    ''' Starts False until code assigns it.
    ''' </summary>
    Private scattaEventi As Boolean
End Class
