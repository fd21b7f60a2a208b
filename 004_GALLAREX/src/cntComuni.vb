''' <summary>
''' Holds the ISTAT-style id and display name of a selected comune, mirroring the name into
''' txtNomeComune whenever it is set. A value arrives in one of three ways: SettaIdComune takes an
''' id and looks up its name through Comune, the frmComuni dialog returns both values when confirmed
''' with OK, or Svuota and btnCanc blank both. Typing in the name box opens the same dialog as the
''' browse button, seeded with the typed character.
''' </summary>
Public Class cntComuni
    Dim idCom As String = ""
    Dim nomcom As String = ""

    Public Property IDComuneSelezionato() As String
        Get
            Return idCom
        End Get
        Set(ByVal value As String)
            idCom = value
        End Set
    End Property
    Public Property NomeComuneSelezionato() As String
        Get
            Return nomcom
        End Get
        Set(ByVal value As String)
            nomcom = value
            txtNomeComune.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Goes through the properties, not the fields, so the text box is cleared too.
    ''' </summary>
    Sub Svuota()
        Me.IDComuneSelezionato = ""
        Me.NomeComuneSelezionato = ""
    End Sub

    Sub SettaIdComune(ByVal id As String)
        ' An empty or Nothing id is ignored, leaving the current selection unchanged.
        If id <> "" And Not id Is Nothing Then
            Dim portComune As New Comune
            IDComuneSelezionato = id
            NomeComuneSelezionato = portComune.OttieniNomeDaIstat(IDComuneSelezionato)
        End If

    End Sub

    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfoglia.Click
        Using fcom As New frmComuni
        ' Only the KeyPress route passes the text box as sender, so e is cast to KeyPressEventArgs
        ' only then; a real button click carries plain EventArgs.
        If CType(sender, Control).Name = "txtNomeComune" Then
            fcom.txtNomeComune.Text = CType(e, KeyPressEventArgs).KeyChar.ToString
            fcom.ControlloAttivo = fcom.txtNomeComune
        End If
        If fcom.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' On Cancel, or any result other than OK, the previous selection is kept.
            IDComuneSelezionato = fcom.IstatComuneSelezionato
            NomeComuneSelezionato = fcom.NomeComuneSelezionato
        End If
        End Using
    End Sub



    Private Sub txtNomeComune_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeComune.KeyPress
        btnSfoglia_Click(sender, e)
    End Sub

    Private Sub btnCanc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanc.Click
        Me.IDComuneSelezionato = ""
        Me.NomeComuneSelezionato = ""
    End Sub
End Class
