Imports System.IO
Imports System.IO.Compression
Imports LicenseManager
Imports LicenseManager.ProductInfo

Namespace Backup
    ''' <summary>
    ''' "Esporta/Importa per corso AccertaTU": packs the program's database and the databases of
    ''' the connected products into one zip file, to hand the same data to every seat of a
    ''' course, and puts such a package back in place of the databases of this seat.
    ''' Each database is stored under the name of its product.
    ''' </summary>
    Public Class frmBackupAccertaTu
        Inherits Form

        ''' <summary>Products whose databases the program reads besides its own.</summary>
        Private Shared ReadOnly ProdottiCollegati As ProductType() = {ProductType.ICI, ProductType.TARES_TARSU, ProductType.REDDITI, ProductType.DOCFA, ProductType.RUOLO, ProductType.CATASTO}

        Friend WithEvents btnEsporta As Button
        Friend WithEvents btnImporta As Button
        Friend WithEvents btnChiudi As Button

        Public Sub New()
            Dim lbl = New Label With {.Location = New Point(12, 12), .Size = New Size(400, 60),
                .Text = "Esporta: salva in un unico file il database del programma e quelli dei prodotti collegati." & vbCrLf &
                        "Importa: sostituisce i database di questa postazione con quelli di un file esportato."}
            btnEsporta = New Button With {.Location = New Point(12, 80), .Size = New Size(130, 27), .Text = "Esporta..."}
            btnImporta = New Button With {.Location = New Point(148, 80), .Size = New Size(130, 27), .Text = "Importa..."}
            btnChiudi = New Button With {.Location = New Point(302, 80), .Size = New Size(110, 27), .Text = "Chiudi", .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {lbl, btnEsporta, btnImporta, btnChiudi})
            CancelButton = btnChiudi
            ClientSize = New Size(424, 118)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            Text = "Esporta/Importa per corso AccertaTU"
        End Sub

        Private Sub btnEsporta_Click(sender As Object, e As EventArgs) Handles btnEsporta.Click
            Using dlg As New SaveFileDialog With {.Filter = "Pacchetto corso (*.zip)|*.zip", .FileName = "CorsoAccertaTU_" & Date.Today.ToString("yyyyMMdd") & ".zip"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Try
                    Dim n = Esporta(dlg.FileName)
                    MessageBox.Show(n & " database esportati in " & dlg.FileName, "Esportazione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show("Esportazione non riuscita: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
        End Sub

        Private Sub btnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
            Using dlg As New OpenFileDialog With {.Filter = "Pacchetto corso (*.zip)|*.zip"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                If MessageBox.Show("I database di questa postazione verranno sostituiti con quelli del pacchetto. Continuare?", "Importazione", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then Return
                Try
                    Dim n = Importa(dlg.FileName)
                    MessageBox.Show(n & " database importati. Riavviare il programma.", "Importazione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show("Importazione non riuscita: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
        End Sub

        ''' <summary>The database file of a product, or Nothing when none is configured.</summary>
        Private Shared Function FileDelProdotto(tipo As ProductType) As String
            Dim nome = If(tipo = ProductType.GALLAREX, ProductConfiguration.Current.NomeDatabase, ProductConnection.GetProductConnection(tipo))
            If String.IsNullOrEmpty(nome) Then Return Nothing
            Return ProductConfiguration.FileDatabase(nome)
        End Function

        ''' <summary>Writes the package; returns how many databases it holds.</summary>
        Friend Shared Function Esporta(fileZip As String) As Integer
            Dim n = 0
            If File.Exists(fileZip) Then File.Delete(fileZip)
            Using zip = ZipFile.Open(fileZip, ZipArchiveMode.Create)
                For Each tipo In {ProductType.GALLAREX}.Concat(ProdottiCollegati)
                    Dim db = FileDelProdotto(tipo)
                    If db Is Nothing OrElse Not File.Exists(db) Then Continue For
                    zip.CreateEntryFromFile(db, tipo.ToString() & Path.GetExtension(db))
                    n += 1
                Next
            End Using
            Return n
        End Function

        ''' <summary>
        ''' Puts each database of the package in place of the one of its product; a product not
        ''' connected on this seat is skipped. Returns how many databases were replaced.
        ''' </summary>
        Friend Shared Function Importa(fileZip As String) As Integer
            Dim n = 0
            Using zip = ZipFile.OpenRead(fileZip)
                For Each voce In zip.Entries
                    Dim tipo As ProductType
                    If Not [Enum].TryParse(Path.GetFileNameWithoutExtension(voce.Name), tipo) Then Continue For
                    Dim db = FileDelProdotto(tipo)
                    If db Is Nothing Then Continue For
                    Directory.CreateDirectory(Path.GetDirectoryName(db))
                    voce.ExtractToFile(db, True)
                    n += 1
                Next
            End Using
            Return n
        End Function
    End Class
End Namespace
