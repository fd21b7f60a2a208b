' Declares fields for a designer-generated partial form class that inherits GallarexForm: first
' the controls, held as Friend WithEvents references so any code in the same assembly can reach
' them, then private values for an operation kind, a form state, a Boolean flag and a user type.
' Each control field is Nothing until something in the class assigns it. Because the fields are
' WithEvents, any Handles clause that names one of them is attached to the new object whenever
' that field is reassigned.
Imports System.ComponentModel
Imports GALLAREX.Utils
Imports SharedUtils
Imports System.ComponentModel.DataAnnotations

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAttivita
    Inherits GallarexForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This is one of four date fields typed as cntMaskedDateTimePicker rather than a standard
    ''' picker, so any Handles clause on them can only use the events that control exposes.
    ''' </summary>
    Friend WithEvents txtFiltroDataScadenza As cntMaskedDateTimePicker
    Friend WithEvents cbxDaFare As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtSoggettoDestinatarioPartitaIvaFR As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents txtSoggettoDestinatarioIndirizzoFR As System.Windows.Forms.TextBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents txtSoggettoDestinatarioCodiceFiscaleFR As System.Windows.Forms.TextBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents txtSoggettoDestinatarioDenominazioneFR As System.Windows.Forms.TextBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents lblIntestazioneResponsabileProcedimento As System.Windows.Forms.Label
    Friend WithEvents lblIntestazioneFunzionarioResponsabile As System.Windows.Forms.Label
    Friend WithEvents btnDuplicaAttivita As System.Windows.Forms.Button
    Friend WithEvents cbxAttivitaMensile As System.Windows.Forms.CheckBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtDataChiusuraAttivita As cntMaskedDateTimePicker
    Friend WithEvents Label108 As System.Windows.Forms.Label
    ''' <summary>
    ''' The Al and Dal pickers are independent fields, and nothing declared here links their values,
    ''' so code that reads them must enforce any order between the two dates.
    ''' </summary>
    Friend WithEvents txtFiltroDataAssegnazioneAl As cntMaskedDateTimePicker
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDataAssegnazioneDal As cntMaskedDateTimePicker
    Friend WithEvents Label109 As System.Windows.Forms.Label
    ''' <summary>
    ''' cntReferente is typed as the custom cntUtente control, so its members and events come from
    ''' that type.
    ''' </summary>
    Friend WithEvents cntReferente As cntUtente
    Friend WithEvents cmbFiltroSettore As System.Windows.Forms.ComboBox
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents lnkStatistiche As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' The fields from here on are Private, so other forms cannot reach them the way they reach the
    ''' controls above. Except mgrAttivita, each one holds its type's default until code in this class assigns it, and
    ''' eventoSelezioneGrd starts as False.
    ''' </summary>
    Private mgrAttivita As New Attivita
    Private tipoOperazione As OperazioneRichiestaForm
    Private statoForm As StatoForm
    Private eventoSelezioneGrd As Boolean

    Private tipoUtenteModifica As TipoUtente

End Class
