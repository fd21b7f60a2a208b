''' <summary>
''' Tells the user that the report runtime is missing and offers its setup package
''' (RisorseGlobali.URL_CRYSTAL_REPORTS), opened in the browser.
''' </summary>
Public Class frmCrystalReportInstall
    Inherits GallarexForm

    Friend WithEvents lnkScarica As New LinkLabel With {.Text = "Scarica " & RisorseGlobali.NOME_SETUP_CRYSTAL_REPORTS, .AutoSize = True, .Location = New Point(12, 50)}

    Public Sub New()
        Me.Text = "Installazione librerie di report"
        Me.Icon = My.Resources.gallarexIcona
        Me.ClientSize = New Size(420, 90)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Controls.Add(New Label With {.Text = "Scaricare ed eseguire il pacchetto di installazione, poi riavviare il programma.", .AutoSize = True, .Location = New Point(12, 15)})
        Me.Controls.Add(lnkScarica)
    End Sub

    Private Sub lnkScarica_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkScarica.LinkClicked
        Process.Start(RisorseGlobali.URL_CRYSTAL_REPORTS)
    End Sub
End Class
