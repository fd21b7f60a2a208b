' Small helpers. BoolString turns the descriptions "SI"/"NO" into the codes "S"/"N".
' CrystalReportsChecker tests whether the Crystal Reports Windows Forms assembly loads and can
' offer an install dialog when it does not.
Imports System.Runtime.InteropServices
Imports System.Data.Common

Public Class BoolString
    Public Const TRUE_DESC As String = "SI"
    Public Const TRUE_VALUE As String = "S"
    Public Const FALSE_DESC As String = "NO"
    Public Const FALSE_VALUE As String = "N"

    ''' <summary>
    ''' The comparison is exact and case-sensitive: "si" or "Sì" comes back unchanged, as does any
    ''' other text.
    ''' </summary>
    Public Shared Function BoolFilter(ByVal desc As String) As String
        If desc = TRUE_DESC Then
            Return TRUE_VALUE
        ElseIf desc = FALSE_DESC Then
            Return FALSE_VALUE
        Else
            Return desc
        End If
    End Function
End Class

Public Class CrystalReportsChecker
    ''' <summary>
    ''' True only when the assembly loads. Any load failure returns False, even after the user runs
    ''' the install dialog, so the caller must check again to use the reports.
    ''' </summary>
    Public Shared Function CheckInstall(Optional ByVal proposeInstall As Boolean = True) As Boolean
        Try
            Dim assembly As System.Reflection.Assembly
            assembly = System.Reflection.Assembly.Load("CrystalDecisions.Windows.Forms, Version=13.0.2000.0, Culture=neutral, PublicKeyToken=692fbea5521e1304")
            Return True
        Catch ex As Exception
            If proposeInstall AndAlso MessageBox.Show("Per poter proseguire con queste funzionalità di report/stampa sono necessarie librerie aggiuntive. Installarle adesso?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Using f As New frmCrystalReportInstall
                    f.ShowDialog()
                End Using
            End If
            Return False
        End Try
    End Function
End Class
