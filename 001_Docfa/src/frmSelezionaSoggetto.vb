''' <summary>
''' Lets the user pick one subject from two parallel comma-separated lists of tax codes and names.
''' The ShowDialog overload fills the grid, then shows the form modally. OK stores the first
''' selected row in CFSelezionato and DenominazioneSelezionata and closes with OK. Cancel closes
''' with Cancel and leaves the properties unchanged.
''' </summary>
Public Class frmSelezionaSoggetto

    Public Overloads Function ShowDialog(ByVal elencoCodiceFiscale As String, ByVal elencoDenominazione As String) As System.Windows.Forms.DialogResult

        Dim eCodiceFiscale() As String
        Dim eDenominazione() As String

        ' The lists are paired by position, so "A,B" and "X,Y" give rows (A,X) and (B,Y). An empty
        ' string splits into one empty entry, which gives one blank row.
        eCodiceFiscale = elencoCodiceFiscale.Split(",")
        eDenominazione = elencoDenominazione.Split(",")

        ' The name list must have at least as many entries as the code list, or indexing it
        ' throws.
        For numRighe = 0 To eCodiceFiscale.Length - 1
            grdSelezionaSoggetto.Rows.Add(New Object() {eCodiceFiscale(numRighe), eDenominazione(numRighe)})
        Next

        Return MyBase.ShowDialog()

    End Function

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' With no selection the dialog stays open.
        If grdSelezionaSoggetto.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare il soggetto da ricercare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Me.CFSelezionato = grdSelezionaSoggetto.SelectedRows(0).Cells("CodiceFiscale").Value.ToString
        Me.DenominazioneSelezionata = grdSelezionaSoggetto.SelectedRows(0).Cells("Denominazione").Value.ToString
        ' Setting DialogResult closes the modal form and makes ShowDialog return OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    'dichiarazione di stato private
    Private _CFSelezionato As String
    Private _DenominazioneSelezionata As String

    'dichiarazione di Membri 
    Public Property CFSelezionato() As String
        Get
            Return _CFSelezionato
        End Get
        Set(ByVal Value As String)
            _CFSelezionato = Value
        End Set
    End Property


    Public Property DenominazioneSelezionata() As String
        Get
            Return _DenominazioneSelezionata
        End Get
        Set(ByVal Value As String)
            _DenominazioneSelezionata = Value
        End Set
    End Property

End Class
