Imports UpdateService

Namespace Updater.Classi
    ''' <summary>
    ''' "Controlla aggiornamenti": asks the update service which build of the running program
    ''' is the latest published one and tells the user when it is newer than this one.
    ''' </summary>
    Public Class Aggiornamento

        ''' <summary>
        ''' build is the build of the running program. With mostraSeAggiornato the user is also
        ''' told when there is nothing newer. Errors reaching the service are thrown to the
        ''' caller.
        ''' </summary>
        Public Sub ControllaAggiornamento(build As Integer, mostraSeAggiornato As Boolean)
            Dim prodotto = Reflection.Assembly.GetEntryAssembly().GetName().Name
            Dim ultima = New ServizioAggiornamenti().UltimaVersione(prodotto)
            If ultima IsNot Nothing AndAlso ultima.Build > build Then
                Dim msg = String.Format("È disponibile un aggiornamento: Build {0} (installata: Build {1}).", ultima.Build, build)
                If Not String.IsNullOrEmpty(ultima.Note) Then msg &= vbCrLf & vbCrLf & ultima.Note
                If Not String.IsNullOrEmpty(ultima.Pacchetto) Then msg &= vbCrLf & vbCrLf & "Pacchetto: " & ultima.Pacchetto
                MessageBox.Show(msg, "Aggiornamenti", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf mostraSeAggiornato Then
                MessageBox.Show("Il programma è aggiornato all'ultima versione disponibile.", "Aggiornamenti", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub
    End Class
End Namespace
