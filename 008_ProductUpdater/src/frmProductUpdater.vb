' Copies the contents of a folder named "Update" into an installation folder the user picks,
' overwriting files that already exist there. On load, the form reads the icon path, product name
' and suggested path from the app settings to set its labels and title. The browse button fills
' the path box. The start button copies the top-level files itself, passes each subfolder to
' DirectoryCopy to be copied recursively, then shows a success message and closes.
Imports System.Configuration
Imports System.IO

Public Class frmProductUpdater

    ' Impostate dall'app
    Private Sub frmProductUpdater_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim iconPath, prodName, sugPath As String
        iconPath = ConfigurationManager.AppSettings.Item("Icon")
        prodName = ConfigurationManager.AppSettings.Item("ProductName")
        sugPath = ConfigurationManager.AppSettings.Item("SuggestedPath")
        lblPathSuggestion.Text = "(Es. " + sugPath + ")"
        lblProductTitle.Text = "Programma di aggiornamento del software " + prodName
        Me.Text = "Aggiornamento " + prodName

        ' The icon is replaced only when an Icon setting is present; otherwise the form keeps its
        ' default icon.
        If Not String.IsNullOrWhiteSpace(iconPath) Then
            Me.Icon = New Drawing.Icon(iconPath)
        End If

    End Sub

    Private Sub btnAvviaAggiornamento_Click(sender As Object, e As EventArgs) Handles btnAvviaAggiornamento.Click
        If String.IsNullOrWhiteSpace(txtPercorso.Text) Then
            MessageBox.Show("Selezionare il percorso di installazione software", "Aggiornamento", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Return
        End If

        Dim updateDirFile As String
        Dim updateDirectory As String
        ' A backslash is appended so file and folder names can be joined to the destination by
        ' plain concatenation.
        Dim destPath As String = txtPercorso.Text + "\"

        ' "Update" is a relative path, so it is resolved against the process's current working
        ' directory.
        Dim fullPathFiles As String() = Directory.GetFiles("Update")
        For Each updateDirFile In fullPathFiles
            ' Passing True overwrites any file of the same name already in the destination.
            File.Copy(updateDirFile, destPath & Path.GetFileName(updateDirFile), True)
        Next updateDirFile

        Dim fullPathDirectories As String() = Directory.GetDirectories("Update")
        For Each updateDirectory In fullPathDirectories
            ' Each subfolder keeps its name under the destination, and True makes the copy include
            ' its whole subtree.
            DirectoryCopy(updateDirectory, destPath & Path.GetFileName(updateDirectory), True)
        Next updateDirectory

        MessageBox.Show("Aggiornamento effettuato con successo, ora è possibile avviare la nuova versione del programma", "Aggiornamento terminato", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)

        Me.Close()
    End Sub

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        ' Apre il filesystem per la selezione della cartella
        Dim fold As New FolderBrowserDialog
        fold.Description = "Selezionare la cartella di installazione del Software"

        If fold.ShowDialog = DialogResult.OK Then
            txtPercorso.Text = fold.SelectedPath
        End If
        ' The dialog is disposed whether or not the user confirmed a folder.
        fold.Dispose()

    End Sub

    Shared Sub DirectoryCopy(ByVal sourceDirName As String, ByVal destDirName As String, ByVal copySubDirs As Boolean)

        Dim dir As DirectoryInfo = New DirectoryInfo(sourceDirName)
        Dim dirs As DirectoryInfo() = dir.GetDirectories()

        ' If the source directory does not exist, throw an exception.
        If (Not dir.Exists) Then
            Throw New DirectoryNotFoundException("Source directory does not exist or could not be found: " & sourceDirName)
        End If

        ' If the destination directory does not exist, create it.
        If Not Directory.Exists(destDirName) Then
            ' CreateDirectory also creates any missing parent folders of the destination.
            Directory.CreateDirectory(destDirName)
        End If


        ' Get the file contents of the directory to copy.
        Dim fi As System.IO.FileInfo() = dir.GetFiles()
        ' Inside this loop the variable named File hides the File class, so File.CopyTo below
        ' calls the FileInfo instance method.
        For Each File As FileInfo In fi

            ' Create the path to the new copy of the file.
            Dim temppath As String = Path.Combine(destDirName, File.Name)

            ' Copy the file.
            File.CopyTo(temppath, True)
        Next File

        ' If copying subdirectories, copy them and their contents to new location.
        If copySubDirs Then

            ' Each level recurses with the same flag, so Update\lib\x\a.dll ends up at
            ' dest\lib\x\a.dll after passing through lib and then x.
            For Each subdir As DirectoryInfo In dirs

                ' Create the subdirectory.
                Dim temppath As String = Path.Combine(destDirName, subdir.Name)

                ' Copy the subdirectories.
                DirectoryCopy(subdir.FullName, temppath, copySubDirs)
            Next subdir
        End If

    End Sub


End Class
