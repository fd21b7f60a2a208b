' Shows one legal entity in the form: CaricaPersonaGiuridica reads the IDImport and SoggettoID
' properties, which must be set before the call, fetches the record and its contacts through a new
' Esplora, and fills the text boxes and grdRecapiti.
Imports System.Data.OleDb

Public Class frmDettaglioPersonaGiuridica

    Private mgrPersona As Esplora


    Private mIDImport As String
    Property IDImport() As String
        Get
            Return mIDImport
        End Get
        Set(ByVal Value As String)
            mIDImport = Value
        End Set

    End Property


    Private mSoggettoID As String
    Property SoggettoID() As String
        Get
            Return mSoggettoID
        End Get
        Set(ByVal Value As String)
            mSoggettoID = Value
        End Set
    End Property

    Sub CaricaPersonaGiuridica()
        mgrPersona = New Esplora
        Dim row As DataRow

        row = mgrPersona.PersonaOttieni(IDImport, SoggettoID, True)

        ' A missing row shows a message and leaves the text boxes as they were.
        If Not row Is Nothing Then
            txtCodiceFiscale.Text = row("CodiceFiscale").ToString
            txtDenominazione.Text = row("Denominazione").ToString
            txtSede.Text = row("comune").ToString
            txtProvincia.Text = row("provincia").ToString

        Else
            MessageBox.Show("Impossibile caricare la persona")
        End If

        ' Runs even when the record was not found.
        Fn.GrigliaRiempi(Me.grdRecapiti, mgrPersona.PersonaOttieniRecapiti(IDImport, SoggettoID))

        ' Each call creates its own Esplora and releases it here.
        mgrPersona = Nothing

    End Sub

End Class
