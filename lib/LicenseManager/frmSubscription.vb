' Shows a notice with an optional icon, an optional backup button and a scrolling column of
' buttons for functions the caller supplies. The constructor builds the fixed layout. Callers may
' set IconaAvviso and then call this Show overload, which stores the backup action and creates one
' button per AvailableFunction, wired to its CurrentAction. Show then opens the form either
' modally or modelessly.
Namespace LicenseManager

    ''' <summary>Notice about the subscription of the licence, offering a backup and the functions still available.</summary>
    Public Class frmSubscription
        Inherits Form

        ''' <summary>
        ''' The 60-pixel left padding leaves room for the icon, which sits inside the label.
        ''' </summary>
        Friend ReadOnly lblMessaggio As New Label With {.Dock = DockStyle.Top, .Height = 80, .Padding = New Padding(60, 10, 10, 10)}
        Friend ReadOnly picAvviso As New PictureBox With {.Location = New Point(10, 10), .Size = New Size(40, 40), .SizeMode = PictureBoxSizeMode.Zoom}
        Friend ReadOnly pnlFunzioni As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .AutoScroll = True}
        Friend ReadOnly btnBackup As New Button With {.Text = "Esegui backup", .Width = 120}
        Friend ReadOnly btnChiudi As New Button With {.Text = "Chiudi", .Width = 90}
        ''' <summary>
        ''' Set by Show; the backup button's click handler reads it.
        ''' </summary>
        Private azioneBackup As Action

        Public Sub New()
            Text = "Abbonamento"
            Size = New Size(520, 340)
            StartPosition = FormStartPosition.CenterScreen
            Dim pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
            pulsanti.Controls.AddRange({btnChiudi, btnBackup})
            ' pnlFunzioni must come first: WinForms docks from the last control in the collection
            ' backwards, so the button bar and the label take their edges before the panel fills
            ' what remains.
            Controls.AddRange({pnlFunzioni, lblMessaggio, pulsanti})
            lblMessaggio.Controls.Add(picAvviso)
            AddHandler btnChiudi.Click, Sub() Close()
            ' The action is invoked only if the button can be clicked, and Show hides the button
            ' when the action is Nothing.
            AddHandler btnBackup.Click, Sub() azioneBackup.Invoke()
        End Sub

        Friend WriteOnly Property IconaAvviso As Icon
            Set(value As Icon)
                ' Nothing clears the picture. Any other icon is converted to a bitmap, because the
                ' PictureBox shows an Image.
                picAvviso.Image = If(value Is Nothing, Nothing, value.ToBitmap())
            End Set
        End Property

        ''' <summary>
        ''' Shows the message; azioneBackup (may be Nothing) is offered as "Esegui backup", funzioni as
        ''' buttons that run them. modale: wait for the form to be closed.
        ''' </summary>
        Public Overloads Sub Show(messaggio As String, azioneBackup As Action, modale As Boolean, Optional funzioni As List(Of AvailableFunction) = Nothing)
            lblMessaggio.Text = messaggio
            Me.azioneBackup = azioneBackup
            ' The backup button appears only when the caller passes an action.
            btnBackup.Visible = azioneBackup IsNot Nothing
            If funzioni IsNot Nothing Then
                For Each f In funzioni
                    ' The copy gives each button's lambda its own function object to call.
                    Dim funzione = f
                    Dim b As New Button With {.Text = funzione.Name, .Width = 460, .Height = 30}
                    Dim suggerimento As New ToolTip
                    suggerimento.SetToolTip(b, funzione.Description)
                    AddHandler b.Click, Sub() funzione.CurrentAction.Invoke()
                    pnlFunzioni.Controls.Add(b)
                Next
            End If
            ' With modale, ShowDialog blocks until the form closes. Otherwise Form's own
            ' parameterless Show returns at once.
            If modale Then
                ShowDialog()
            Else
                MyBase.Show()
            End If
        End Sub

    End Class

End Namespace
