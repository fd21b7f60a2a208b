' Declares, as a designer-generated partial of a form derived from GallarexForm, the controls and
' the working state of the agevolazioni mask. Each control is a WithEvents field, so any method of
' the class with a Handles clause on one of them receives its events. Besides the controls, it
' holds a DataTable of requests, a single RequisitoDatiInput reference, and two queue-and-thread
' pairs whose queued items are RequisitoDatiInput values. No behaviour is defined here; the fields
' are shared state that the rest of the class reads and writes.
Imports System.Threading
Imports System.Data.SqlClient
Imports UIElement.Conversione
Imports UIElement.ModuleUtils
Imports Enterprise
Imports GALLAREX.Enterprise.Agevolazioni
Imports UIElement.Allineamento

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEnterpriseAgevolazioni
    Inherits GallarexForm

    'Requisito di Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one of them detaches
    ''' Handles-bound handlers from the old instance and attaches them to the new one. The control
    ''' must therefore be assigned before its events are expected.
    ''' </summary>
    Friend WithEvents EsportazioneISEEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents txtDataISEE As cntMaskedDateTimePicker
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents txtRecapitoTelefonico As System.Windows.Forms.TextBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceFiscaleGenitore As System.Windows.Forms.TextBox
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroDatiDelCAF As System.Windows.Forms.ComboBox
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroProvenienza As System.Windows.Forms.ComboBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents cmbProvenienza As System.Windows.Forms.ComboBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents chkFiltroDiversamenteAbili As System.Windows.Forms.CheckBox
    Friend WithEvents txtRequisitoAltro As System.Windows.Forms.TextBox
    Friend WithEvents CrudContainer1 As CRUDContainer
    Friend WithEvents txtRequisitoNome As System.Windows.Forms.TextBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label423 As System.Windows.Forms.Label
    Friend WithEvents lblRiepMaxAnnDetrCanoneLocaz As System.Windows.Forms.Label
    Friend WithEvents lblRiepMaxAnnDetrPatrImmob As System.Windows.Forms.Label
    Friend WithEvents pbxAnnoWarning As System.Windows.Forms.PictureBox
    Friend WithEvents EspoerazioneCSVReportComuneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblRiepDetrPatrMobiliare As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents lblRiepDetrMaxRendPatrMob As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents txtMutuoResiduo As System.Windows.Forms.TextBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents txtCanoneLocazione As System.Windows.Forms.TextBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents chkMaggiorazioneEntrambiGenit As System.Windows.Forms.CheckBox
    Friend WithEvents chkCAFCalcolaISEE As System.Windows.Forms.CheckBox
    Friend WithEvents txtISEE As System.Windows.Forms.TextBox
    Friend WithEvents EsportazioneCSVReportComuneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkDomPresentata As System.Windows.Forms.CheckBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents txtIdentifIMM As System.Windows.Forms.TextBox
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodUI As System.Windows.Forms.TextBox
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroIdentifIMM As System.Windows.Forms.TextBox
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents chkFiltroDomPresentata As System.Windows.Forms.CheckBox
    Friend WithEvents btnCalcolaEsitiAutomaticiConiugi As System.Windows.Forms.Button
    Friend WithEvents chkCSConConiuge As System.Windows.Forms.CheckBox
    Friend WithEvents txtCodUI As System.Windows.Forms.TextBox

    ' Elenco dei campi usati nella ricerca
    Dim elencoCampiRicerca As String

#Region " Stato interno della maschera "

    ' Indica se al calcolo automatico dell'esito vengono aggiornati gli esiti dei coniugi presenti nel nucleo

#End Region

    ''' <summary>
    ''' A class-level Dim is Private, so only this form's code reaches this table. It stays Nothing
    ''' until something assigns it.
    ''' </summary>
    Dim tblRichiesteAgevolazioni As DataTable
    ''' <summary>
    ''' Holds one RequisitoDatiInput at a time; assigning it replaces the previous reference rather
    ''' than accumulating items.
    ''' </summary>
    Dim myRdiDaServire As Enterprise.Agevolazioni.RequisitoDatiInput


    ''' <summary>
    ''' Paired with thCalcoloISEE, and items come out in the order they were enqueued. Queue(Of T)
    ''' does no locking itself, so if that thread and the UI thread both use it, every Enqueue and
    ''' Dequeue has to be guarded by the same lock.
    ''' </summary>
    Dim codaCalcoloISEE As Queue(Of Enterprise.Agevolazioni.RequisitoDatiInput)
    Dim thCalcoloISEE As Thread

    ''' <summary>
    ''' Same queue-and-thread arrangement as the pair above, kept as a distinct instance so items
    ''' enqueued here are not dequeued from codaCalcoloISEE.
    ''' </summary>
    Dim codaDettaglioBancheDati As Queue(Of Enterprise.Agevolazioni.RequisitoDatiInput)
    Dim thDettaglioBancheDati As Thread

End Class
