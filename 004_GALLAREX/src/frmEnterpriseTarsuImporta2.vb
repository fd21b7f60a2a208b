''' <summary>
''' Import of the TARSU management data from single Excel files (contribuenti, denunce, oggetti,
''' tipi esenzione) through TARSUGestionaleImportFileUnicoExcel; optionally the existing data are
''' deleted first (EliminaDati); the rows it discards are written to the log file chosen at the start.
''' </summary>
Public Class frmEnterpriseTarsuImporta2
    Inherits frmImportElenco

    Private ReadOnly impFlus As New TARSUGestionaleImportFileUnicoExcel
    Friend ReadOnly chkEliminaDatiEsistenti As New CheckBox With {.AutoSize = True, .Name = "chkEliminaDatiEsistenti", .TabIndex = 5, .Text = "Elimina dati esistenti", .UseVisualStyleBackColor = True}

    Public Sub New()
        Text = "Importa dati gestionale TARSU - Tracciato unico Excel"
        ChiediFileLog = True
        ' beside the file buttons (the base controls are already scaled to the font here)
        chkEliminaDatiEsistenti.Location = New Point(lstFileImport.Left, btnAggiungi.Top + 4)
        Controls.Add(chkEliminaDatiEsistenti)
        AddHandler impFlus.MessaggioImport, AddressOf MostraMessaggio
    End Sub

    Protected Overrides Function ControllaFile(ByRef IDImport As String, ByVal pathFile As String) As StatoFile
        Return impFlus.ControllaFile(IDImport, pathFile)
    End Function

    Protected Overrides Sub AbilitaComandi(ByVal abilita As Boolean)
        MyBase.AbilitaComandi(abilita)
        chkEliminaDatiEsistenti.Enabled = abilita
    End Sub

    Protected Overrides Sub PrimaDellImport()
        If chkEliminaDatiEsistenti.Checked Then impFlus.EliminaDati()
    End Sub

    Protected Overrides Sub EseguiImport(ByVal pathFile As String)
        impFlus.EseguiImport(pathFile, FileLog)
    End Sub
End Class
