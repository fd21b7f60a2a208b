Partial Class frmMain
    Inherits GallarexForm

    Friend WithEvents btnUtenzeGas As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuAzioniUtenzeGas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaDatiToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisualizzaToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiepilogoFlussiToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContrattiTelematiciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VariazioniAiContrattiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContrattiDiLocazioneManualeIlFileIniziaConLaSiglaCONLOCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileBackupDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUtenzeAcqua As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuAzioniUtenzeIdriche As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaDatiToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisualizzaToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiepilogoFlussiToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileConfigurazioneCollegamentoProdotti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSuggerimenti As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileContenutiOnline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents tmrRefreshFeed As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuInfoVersione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileLogout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGallarexPlus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGallarexPlusSincronizzaBancheDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGallarexPlusBancheDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ICIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TARSUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGestionaleICIImportaDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGestionaleTarsuImportaDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGallarexPlusReportControllo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report1VerificaDellesenzioneDovutaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report2VerificaEvasoriTARSUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report4VerificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAzioniPartiteIva As System.Windows.Forms.ToolStripMenuItem
End Class
