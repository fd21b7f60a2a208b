Partial Class frmMain
    Inherits GallarexForm

    Friend WithEvents btnPartiteIvaImportaDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPartiteIvaVisualizza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPartiteIvaRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPartiteIVA As System.Windows.Forms.ToolStripButton
    Friend WithEvents Report3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGallarexPlusAgevolazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGallarexPlusTipologiche As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEnterpriseAgevolazioniMotivazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEnterpriseAgevolazioniEsiti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportEstrazionePerIMUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report9SoggettiConPartiteIVA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMorosi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMorosiImportaDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMorosiRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnReport11AnalisiResiduiIncassareMorosi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report12VerificaCoppieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PermessiACostuireToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPermessiCostruireImportASL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPermessiCostruireImportaUfficioTecnico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPermessiCostruireVisualizza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPermessiCostruireRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiscossioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRiscossioneImportaDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRiscossioneRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRiscossioneVisualizza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEnterpriseAgevolazioniParametriControllo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAzioniBonificiBancari As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBonificiBancariImportaDati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBonificiBancariVisualizza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBonificiBancariRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBonificiBancari As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuLicenza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblLicenzaSelezionata As System.Windows.Forms.Label
    Friend WithEvents ImportaICIDovutoVersatoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report14VerificaPraticheEdilizieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGallarexPlusStradario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContributoAlloggiativoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
