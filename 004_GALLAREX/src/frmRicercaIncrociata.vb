' Declares part of a form class: the form's controls (a background worker, a checkbox, a data
' grid, status labels, a picture box, and two context menus with their menu items) and the private
' flags, string and form reference it keeps for its lifetime.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRicercaIncrociata
    Inherits GallarexForm

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that methods of this class can handle its DoWork and
    ''' RunWorkerCompleted events through Handles clauses.
    ''' </summary>
    Friend WithEvents bckRicercaCodiceFiscale As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkRCFEnc As System.Windows.Forms.CheckBox
    Friend WithEvents grdENC As System.Windows.Forms.DataGridView
    Friend WithEvents lblENCConnesso As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents pbxEnc As System.Windows.Forms.PictureBox
    Friend WithEvents lnkEnc As System.Windows.Forms.Label
    Friend WithEvents lblENCNonConnesso As System.Windows.Forms.Label
    Friend WithEvents lblContENC As System.Windows.Forms.Label
    Friend WithEvents ctxEncSoggetto As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tlsmnuRicercaSoggettoENCCF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxCatastoSoggetto As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tlsmnuRicercaSoggettoCatastoCF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaVisuraCatastaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Starts as False, the default for a Boolean field, until assigned.
    ''' </summary>
    Private _LimitaFunzionalitaSubscription As Boolean

    ''' <summary>
    ''' Starts as Nothing until assigned.
    ''' </summary>
    Private frmERI As frmEnterpriseRicercaIncrociata

    Private CercaPIVATrovatoCF As Boolean     'Distinguo se può utilizzare il valore di Cerca PIVA.Text nel caricamento
    Private CercaPIVAStringaRicerca As String

End Class
