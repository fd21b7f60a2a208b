' Tests the shared import, import summary, update progress and information windows. ImportFinto
' acts as the import: it records the files imported and the IDs deleted, and the file names decide
' each outcome. RispondiMessaggi answers message boxes from a UI timer, and Attendi pumps messages
' until a condition holds, so the tests neither block nor hang. RisorseGlobali supplies the
' constants that the information windows read from the calling assembly.
Imports System.Threading
Imports SharedUtils.Contracts
Imports SharedUtils.Utils
Imports UIElement.Forms
Imports Xunit

Public Class FormTests

    ''' <summary>A tiny import: "*.bad" files fail the check, "rotto*" files fail while importing.</summary>
    Private Class ImportFinto
        Implements IImport
        ''' <summary>
        ''' Additions are made under a lock because ExecuteImport can run on a thread other than the
        ''' window's.
        ''' </summary>
        Public ReadOnly Eseguiti As New List(Of String)
        Public ReadOnly Eliminati As New List(Of String)
        Public Property Canceled As Boolean Implements IImport.Canceled
        Public Property ErrorsNumber As Integer Implements IImport.ErrorsNumber
        Public Property ImportMessage As Action(Of String, String) Implements IImport.ImportMessage
        Public ReadOnly Property IDColumn As String = "IDImport" Implements IImport.IDColumn
        Public ReadOnly Property ImportResumeDisplayColumns As New List(Of ImportResumeColum) From {
            New ImportResumeColum With {.Name = "IDImport", .DisplayName = "Codice", .Width = 80, .Visible = True},
            New ImportResumeColum With {.Name = "NomeFile", .DisplayName = "File importato", .Width = 200, .Visible = True}} Implements IImport.ImportResumeDisplayColumns

        Public Sub DeleteImport(ID As String) Implements IImport.DeleteImport
            Eliminati.Add(ID)
        End Sub

        ''' <summary>
        ''' The three progress messages go out before the name is checked, so a "rotto" file still
        ''' reports progress before it throws.
        ''' </summary>
        Public Sub ExecuteImport(fileName As String) Implements IImport.ExecuteImport
            For i = 1 To 3
                ImportMessage.Invoke("Import riga " & i & " di 3", fileName)
            Next
            If fileName.StartsWith("rotto") Then Throw New InvalidOperationException("tracciato errato")
            ErrorsNumber += 1
            SyncLock Eseguiti
                Eseguiti.Add(fileName)
            End SyncLock
        End Sub

        Public Function CheckFile(fileName As String, IDImport As String, msgErrore As String) As ImportState Implements IImport.CheckFile
            ' Only the extension decides; a fatal result shows as "Non importabile", and the file
            ' never reaches ExecuteImport.
            Return If(fileName.EndsWith(".bad"), ImportState.ErroreFatale, ImportState.Valid)
        End Function

        Public Function ImportResume() As DataTable Implements IImport.ImportResume
            Dim dt As New DataTable
            dt.Columns.Add("IDImport", GetType(Integer))
            dt.Columns.Add("NomeFile")
            ' The single row with ID 7 is the one the summary test expects to be deleted.
            dt.Rows.Add(7, "a.txt")
            Return dt
        End Function
    End Class

    ''' <summary>Answers the message boxes of the job: presses "Yes" where there is one, else closes them.</summary>
    Private Shared Function RispondiMessaggi(proprio As Form) As Windows.Forms.Timer
        ' A Windows Forms timer ticks on the UI thread only while messages are pumped, by Attendi
        ' or by a message box's modal loop, which is how it answers a box opened inside
        ' PerformClick.
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The open forms are copied first because closing a form changes
                               ' Application.OpenForms during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f Is proprio Then Continue For
                                   ' The mnemonic ampersand is removed before comparing; windows
                                   ' with no Yes button are closed.
                                   Dim si = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                                   If si IsNot Nothing Then si.PerformClick() Else f.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Sub Attendi(condizione As Func(Of Boolean))
        ' After twenty seconds at most, the final assertion fails the test if the condition never
        ' came true.
        Dim fine = Date.Now.AddSeconds(20)
        While Not condizione() AndAlso Date.Now < fine
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Assert.True(condizione())
    End Sub

    <Fact>
    Public Sub ImportaIFileImportabiliEMostraEsitoEProgresso()
        ' As in a program, the import's continuations come back to the window's thread.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim imp As New ImportFinto
        Using frm As New frmImport(imp)
            frm.Show()
            frm.AggiungiFile("buono.txt")
            frm.AggiungiFile("scarto.bad")
            frm.AggiungiFile("rotto.txt")
            Using RispondiMessaggi(frm)
                frm.btnImporta.PerformClick()
                Attendi(Function() frm.lblMessaggio.Text.StartsWith("Importazione terminata"))
            End Using

            Assert.Equal({"buono.txt"}, imp.Eseguiti)
            Dim stati = frm.lstFileImport.Items.Cast(Of ListViewItem).Select(Function(it) it.SubItems(1).Text).ToList()
            Assert.Equal({"Importato", "Non importabile", "Errore: tracciato errato"}, stati)
            ' The bar ends at 2, its Maximum, which matches the two files that passed CheckFile,
            ' buono.txt and rotto.txt.
            Assert.Equal(2, frm.pbImport.Value)
            Assert.Equal(frm.pbImport.Maximum, frm.pbImport.Value)
            Assert.Contains("1 file importati, 1 non importati, 1 errori", frm.lblMessaggio.Text)
            Assert.True(frm.btnImporta.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub CanContinueImportFalseNonAvviaLImport()
        Dim imp As New ImportFinto
        Using frm As New frmImport(imp)
            frm.Show()
            frm.AggiungiFile("buono.txt")
            ' With CanContinueImport returning False nothing starts; DoEvents lets any queued work
            ' run before the checks.
            frm.CanContinueImport = Function() False
            frm.btnImporta.PerformClick()
            Application.DoEvents()
            Assert.Empty(imp.Eseguiti)
            Assert.Equal("Da importare", frm.lstFileImport.Items(0).SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub RiepilogoEliminaLaFornituraSelezionata()
        Dim imp As New ImportFinto
        Using frm As New frmImportResume(imp)
            frm.Show()
            Assert.Equal("File importato", frm.grdImport.Columns("NomeFile").HeaderText)
            Using RispondiMessaggi(frm)
                ' The timer's Yes confirms deleting the first and only row, so its ID 7 reaches
                ' DeleteImport as text.
                frm.btnElimina.PerformClick()
            End Using
            Assert.Equal({"7"}, imp.Eliminati)
        End Using
    End Sub

    <Fact>
    Public Sub AggiornamentoSiChiudeDaUnAltroThread()
        Using frm As New frmUpdating
            ' SetProgressBarValue runs on a pool thread and shows the window; the task has to
            ' finish once the window is closed from the test thread.
            Dim mostra = Task.Run(Sub() frm.SetProgressBarValue(1))
            Attendi(Function() frm.Visible)
            frm.ChiudiFormIfNotClosing()
            Assert.True(mostra.Wait(10000))
        End Using
    End Sub

    <Fact>
    Public Sub AggiornamentoChiusoPrimaDiEssereMostratoNonSiApre()
        Using frm As New frmUpdating
            ' The window is closed before it is ever shown, so a later progress update must return
            ' without showing it.
            frm.ChiudiFormIfNotClosing()
            Assert.True(Task.Run(Sub() frm.SetProgressBarValue(1)).Wait(10000))
            Assert.False(frm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub FinestreInformazioniMostranoIlProgrammaChiamante()
        ' As the programs open them, with no arguments: the calling program (here this assembly, with the
        ' version and product of its project and the RisorseGlobali below) is what they show.
        Using info As New frmInfo, versione As New frmInfoVersione
            Assert.Equal("Leggi Prova", info.lblProdotto.Text)
            Assert.Equal("v. 2.1 Build 15", info.lblVersione.Text)
            Assert.Equal("MISANOR" & vbCrLf & "Tel. 0123456789" & vbCrLf & "E-mail: segreteria@misanor.example", info.lblContatti.Text)
            Assert.Equal("Leggi Prova v. 2.1 Build 15", versione.lblVersione.Text)
            ' NOTE_VERSIONE separates its lines with vbLf, while the text box shows them with
            ' vbCrLf.
            Assert.Equal("NOVITA:" & vbCrLf & "-Rilascio versione", versione.txtNovita.Text)
        End Using
    End Sub
End Class

''' <summary>The constants a program keeps for its information windows.</summary>
Public Class RisorseGlobali
    Public Const TELEFONO_ASSISTENZA As String = "0123456789"
    Public Const NOME_ASSISTENZA As String = "MISANOR"
    Public Const MAIL_ASSISTENZA As String = "segreteria@misanor.example"
    Public Const NOTE_VERSIONE As String = "NOVITA:" & vbLf & "-Rilascio versione"
End Class
