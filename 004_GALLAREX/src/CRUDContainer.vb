''' <summary>
''' A control with five buttons (new, edit, save, cancel, delete) keeps a form mode in
''' OperazioneRichiesta, and the setter of that property enables the buttons to match it. Each click
''' handler first copies the current mode into OldOperazioneRichiesta. It then switches to the
''' target mode and raises its event with a ByRef result that starts as True. If a subscriber sets
''' result to False, the handler puts the saved mode back. DoCommand runs the same handlers from
''' code. Mode changes must go through the property setter, because only the setter updates the
''' buttons.
''' </summary>
Public Class CRUDContainer
    Public Enum CommandType
        NewCommand
        EditCommand
        SaveCommand
        CancelCommand
        DeleteCommand
    End Enum
    ''' <summary>
    ''' Subscribers can set result to False to reject the command. With several subscribers, all
    ''' share the same variable, so each one sees the value left by the ones before it.
    ''' </summary>
    Public Event OnNewCommand(ByRef result As Boolean)
    Public Event OnEditCommand(ByRef result As Boolean)
    Public Event OnSaveCommand(ByRef result As Boolean)
    Public Event OnCancelCommand(ByRef result As Boolean)
    Public Event OnDeleteCommand(ByRef result As Boolean)

    Public Sub New()
        ' Chiamata richiesta da Progettazione dei componenti.
        InitializeComponent()

        ' This runs after InitializeComponent, so the setter finds the buttons already created.
        ' Setting OldOperazioneRichiesta too makes a rollback on the first click return to
        ' Ricerca.
        OperazioneRichiesta = OperazioneRichiestaForm.Ricerca
        OldOperazioneRichiesta = OperazioneRichiestaForm.Ricerca
    End Sub

    ''' <summary>
    ''' The handlers are called directly, so a button's Enabled state is not checked here. For
    ''' example, SaveCommand still runs in Ricerca mode, even though btnSalva is disabled there.
    ''' </summary>
    Public Sub DoCommand(com As CommandType)
        Select Case (com)
            Case CommandType.NewCommand
                Me.btnNuovo_Click(btnNuovo, New EventArgs)
            Case CommandType.EditCommand
                Me.btnModifica_Click(btnModifica, New EventArgs)
            Case CommandType.SaveCommand
                Me.btnSalva_Click(btnSalva, New EventArgs)
            Case CommandType.CancelCommand
                Me.btnAnnulla_Click(btnAnnulla, New EventArgs)
            Case CommandType.DeleteCommand
                Me.btnElimina_Click(btnElimina, New EventArgs)
        End Select
    End Sub

    
    ''' <summary>
    ''' Holds the mode from before the most recent click and is overwritten on every click. The
    ''' handlers read it only to roll back a rejected command.
    ''' </summary>
    Private _OldOperazioneRichiesta As OperazioneRichiestaForm
    Property OldOperazioneRichiesta As OperazioneRichiestaForm
        Get
            Return _OldOperazioneRichiesta
        End Get
        Set(value As OperazioneRichiestaForm)
            _OldOperazioneRichiesta = value
        End Set
    End Property

    Private mOperazioneRichiesta As OperazioneRichiestaForm

    Property OperazioneRichiesta() As OperazioneRichiestaForm
        Get
            Return mOperazioneRichiesta
        End Get
        Set(ByVal value As OperazioneRichiestaForm)
            mOperazioneRichiesta = value

            ' Modifica and Nuovo give the same layout, with only Save and Cancel enabled, and
            ' Ricerca gives the opposite one. Any value not listed here leaves the buttons as they
            ' were.
            Select Case mOperazioneRichiesta
                Case OperazioneRichiestaForm.Modifica
                    btnNuovo.Enabled = False
                    btnModifica.Enabled = False
                    btnSalva.Enabled = True
                    btnAnnulla.Enabled = True
                    btnElimina.Enabled = False
                Case OperazioneRichiestaForm.Nuovo
                    btnNuovo.Enabled = False
                    btnModifica.Enabled = False
                    btnSalva.Enabled = True
                    btnAnnulla.Enabled = True
                    btnElimina.Enabled = False
                Case OperazioneRichiestaForm.Ricerca
                    btnNuovo.Enabled = True
                    btnModifica.Enabled = True
                    btnSalva.Enabled = False
                    btnAnnulla.Enabled = False
                    btnElimina.Enabled = True
            End Select
        End Set
    End Property
    Private Sub btnNuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuovo.Click
        OldOperazioneRichiesta = OperazioneRichiesta
        ' The mode is switched before the event is raised, so subscribers already see Nuovo and
        ' the new button states.
        OperazioneRichiesta = OperazioneRichiestaForm.Nuovo
        Dim result As Boolean = True
        RaiseEvent OnNewCommand(result)
        ' For example, from Ricerca a rejected New returns to Ricerca, which enables New, Edit and
        ' Delete again.
        If result = False Then
            OperazioneRichiesta = OldOperazioneRichiesta
        End If

    End Sub

    Private Sub btnModifica_Click(sender As System.Object, e As System.EventArgs) Handles btnModifica.Click
        OldOperazioneRichiesta = OperazioneRichiesta
        OperazioneRichiesta = OperazioneRichiestaForm.Modifica
        Dim result As Boolean = True
        RaiseEvent OnEditCommand(result)
        If result = False Then
            OperazioneRichiesta = OldOperazioneRichiesta
        End If
    End Sub

    Private Sub btnSalva_Click(sender As System.Object, e As System.EventArgs) Handles btnSalva.Click
        OldOperazioneRichiesta = OperazioneRichiesta
        ' A rejected save goes back to Nuovo or Modifica, so Save and Cancel stay enabled for
        ' another try.
        OperazioneRichiesta = OperazioneRichiestaForm.Ricerca
        Dim result As Boolean = True
        RaiseEvent OnSaveCommand(result)
        If result = False Then
            OperazioneRichiesta = OldOperazioneRichiesta
        End If

    End Sub

    Private Sub btnAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnulla.Click
        OldOperazioneRichiesta = OperazioneRichiesta
        OperazioneRichiesta = OperazioneRichiestaForm.Ricerca
        Dim result As Boolean = True
        RaiseEvent OnCancelCommand(result)
        If result = False Then
            OperazioneRichiesta = OldOperazioneRichiesta
        End If

    End Sub

    Private Sub btnElimina_Click(sender As System.Object, e As System.EventArgs) Handles btnElimina.Click
        OldOperazioneRichiesta = OperazioneRichiesta
        ' Delete is only enabled in Ricerca, so a click on the button followed by a rollback sets
        ' Ricerca again and leaves the buttons unchanged.
        OperazioneRichiesta = OperazioneRichiestaForm.Ricerca
        Dim result As Boolean = True
        RaiseEvent OnDeleteCommand(result)
        If result = False Then
            OperazioneRichiesta = OldOperazioneRichiesta
        End If

    End Sub

End Class
