Partial Class frmMain
    Inherits GallarexForm

    Friend WithEvents ContributoAlloggiativoImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContributoAlloggiativoVisualizza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContributoAlloggiativoRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGestionaleTarsuImportaDatiTracciato2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report17ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaDatiTracciatoL290ModificatoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsLocazioniIdentificativoVer2011 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaDatiTracciatoUnicoExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report21VerificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report22ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report24VerificaContrattiLocazioneDaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaDatiTracciatoANCICNCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report25VerificaContributoAlloggiativoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRiscossioneRuoli750 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiepilogoFlussiRuoliL750ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DichiarazioniRedditiAnaliticheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaDatiDichiarazioniRedditiAnalitiche As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiepilogoFlussoDichiarazioniAnaliticheRedditi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDichiarazioniRedditiAnaliticheVisualizza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report26ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DomandeAgevolazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDomandeAgevolazioneImporta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDomandeAgevolazioneRiepilogoFlussi As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents Report28VerificaRedditiPosizioniTARSUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnagrafeISEEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
