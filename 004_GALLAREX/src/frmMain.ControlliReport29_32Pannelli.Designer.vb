Partial Class frmMain
    Inherits GallarexForm
#Region "Windows Form Designer generated code"

    Friend WithEvents btnAnagrafeIseeImportTracciatoTesto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiepilogoFlussiBancheDatiInterneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPartiteIVAStatoFallimentareImportaDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPartiteIVAStatoFallimentareRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrRefreshEsperto As System.Windows.Forms.Timer
    Friend WithEvents Report30VerificaStatoDellaRiscossioneMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAccertamenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAccertamentiTipologiche As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MotivazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModelliLettereToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CruscottoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAzioniAnagrafeResidenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnagrafePiùFilesAnnoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnagrafeUnExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnagrafeLACToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnagrafeResidentiRiepilogoFlussiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fswComandi As System.IO.FileSystemWatcher
    Friend WithEvents Report31ConfrontoGestionaleICI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report32VerificaVariazioniICIAnagrafeResidenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlEsperto As System.Windows.Forms.Panel
    Friend WithEvents btnStoricoEsperto As System.Windows.Forms.Button
    Friend WithEvents btnNuoveRisposteEsperto As System.Windows.Forms.Button
    Friend WithEvents btnChiediAllEsperto As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkMostraNews As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkChiudiNews As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlStatoNonConnesso As System.Windows.Forms.Panel
    Friend WithEvents lnkAggiorna As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlFeed As System.Windows.Forms.Panel
    Friend WithEvents webNav As System.Windows.Forms.WebBrowser
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnLeggiTarsu As System.Windows.Forms.Button
    Friend WithEvents btnShortLeggiRedditi As System.Windows.Forms.Button
    Friend WithEvents btnShortLeggiCatasto As System.Windows.Forms.Button
    Friend WithEvents btnShortLeggiDatiTares As System.Windows.Forms.Button
    Friend WithEvents btnShortLeggiRuolo As System.Windows.Forms.Button
#End Region

End Class
