''' <summary>
''' Docfa filings of the building whose identifier the caller writes into the labels before
''' ShowDialog (opened from the "SI" cells of the Docfa cross-check).
''' </summary>
Public Class frmDocfa

    Private Sub frmDocfa_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim colonne As String = "TipoVariazione.DescrizioneVariazione AS Variazione, ImportDocfa.PeriodoRiferimento, " &
                                    Dichiarazioni.DBDocfa.fDateR("DatiGenerali.DataRealizzazioneVariazione") & " AS DataRealizzazione, " &
                                    "UnitaImmobiliari.Categoria, UnitaImmobiliari.Classe, UnitaImmobiliari.Consistenza, UnitaImmobiliari.RenditaCatastale, UnitaImmobiliari.Indirizzo"
            Fn.GrigliaRiempi(grdDocfa, New Docfa().CercaDettagli(colonne, "ImportDocfa.PeriodoRiferimento", lblSezione.Text, lblFoglio.Text, lblNumero.Text, lblDenominatore.Text, lblSubalterno.Text))
        Catch ex As Exception
            MessageBox.Show("Impossibile leggere le pratiche Docfa:" & vbCrLf & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
