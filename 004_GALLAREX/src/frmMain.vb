' Declares the main form's controls as fields: buttons, menu items, a label, a timer and a
' background worker. They are Friend WithEvents fields, so handlers in other parts of this partial
' class can bind to them with Handles clauses, and other code in the assembly can reach them.
Imports System.Management
Imports System.Threading
Imports System.IO
Imports System.Net.Sockets
Imports System.Web.Services.Protocols
Imports AutoMapper
Imports System.ComponentModel
Imports System.Security.Cryptography.SHA1
Imports System.Security.Cryptography
Imports GALLAREX.dataSource
Imports System.Security.Cryptography.X509Certificates
Imports Utility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits GallarexForm

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new instance to one moves its Handles-bound
    ''' handlers to that instance and detaches them from the old one.
    ''' </summary>
    Friend WithEvents btnShortLeggiDatiICI As System.Windows.Forms.Button
    Friend WithEvents btnShortDocfa As System.Windows.Forms.Button
    Friend WithEvents mnuEsportaPerCorsoAccertaTUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch controls directly. ProgressChanged
    ''' and RunWorkerCompleted are raised back on the context that started the worker, which is
    ''' where form updates belong.
    ''' </summary>
    Friend WithEvents bckInizializer As System.ComponentModel.BackgroundWorker
    Friend WithEvents mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBonificiBancariImportaDati2013 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report33VerificaQuadroRM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnyAccertamentiTipolificheConfigurazioneEnte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAccertamentiTutorial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbilitaLogQuery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUtenzeIdricheImportaDatiTracciatoUnicoExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertNewSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLeggiENC As System.Windows.Forms.Button
    Friend WithEvents btnAccertamentiImportDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAccertamentiRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGallarexPlusBonificaUtenzeAcqua As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSubscriptionInformation As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can update controls such
    ''' as lblSubscriptionInformation without marshalling.
    ''' </summary>
    Friend WithEvents tmrLicenzaSottoscrizione As System.Windows.Forms.Timer
    Friend WithEvents btnManualeOperativo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PraticheMorositàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report34VerificaProprietarioImmobileSemplificato As System.Windows.Forms.ToolStripMenuItem

End Class
