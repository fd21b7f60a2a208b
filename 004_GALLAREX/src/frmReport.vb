''' <summary>Window that shows a report: the caller sets Visualizzatore.ReportSource.</summary>
Public Class frmReport
    Inherits GallarexForm

    ''' <summary>
    ''' Dock Fill makes the viewer cover the whole client area and follow the window as it is
    ''' resized or maximized.
    ''' </summary>
    Friend WithEvents Visualizzatore As New CrystalDecisions.Windows.Forms.CrystalReportViewer With {.Dock = DockStyle.Fill}

    Public Sub New()
        Me.Text = "Report"
        Me.Icon = My.Resources.gallarexIcona
        Me.ClientSize = New Size(900, 600)
        Me.WindowState = FormWindowState.Maximized
        Me.Controls.Add(Visualizzatore)
    End Sub
End Class
