' Form built from LeggiCatastoForm, holding colour pairs for the Docfa, Planimetrie and Tares
' states.
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO.FileSystem


Partial Public Class frmEsploraCatasto
    Inherits LeggiCatasto.LeggiCatastoForm

    'Richiesto da Progettazione Windows Form

    Private eventoIndesiderato As Boolean = False
    ''' <summary>
    ''' Each SI/No pair holds the same RGB value, so both states look alike until one is changed.
    ''' </summary>
    Private ColorDocfaSI As Color = Color.FromArgb(0, 0, 0)
    Private ColorDocfaNo As Color = Color.FromArgb(0, 0, 0)
    Private ColorPlanimetrieSI As Color = Color.FromArgb(0, 32, 96)
    Private ColorPlanimetrieNo As Color = Color.FromArgb(0, 32, 96)
    Private ColorTaresSI As Color = Color.FromArgb(0, 0, 0)
    Private ColorTaresNo As Color = Color.FromArgb(0, 0, 0)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, and only if any exist.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
