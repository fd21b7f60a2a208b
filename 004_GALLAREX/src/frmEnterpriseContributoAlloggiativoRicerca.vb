''' <summary>
''' "Contributo alloggiativo > Visualizza": the housing-allowance requests and payments imported
''' from the flows (ContributoAlloggiativo), by name, tax code (payments only) and flow.
''' </summary>
Public Class frmEnterpriseContributoAlloggiativoRicerca

    ''' <summary>
    ''' Setup happens in order: first the Enterprise connection, then the flow combo, then a first
    ''' search, so the grids are filled when the screen opens.
    ''' </summary>
    Private Sub frmEnterpriseContributoAlloggiativoRicerca_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        Try
            ' The combo shows NomeFile and holds IDImport as its value; Leggi ignores entry 0 and
            ' adds the flow condition only from index 1 on.
            Fn.ComboRiempi(cmbFiltroFlusso, ContributoAlloggiativo.OttieniRiepilogoFlussi(), "NomeFile", "IDImport", True)
            ' Cerca has no Try of its own, so a failing query on load is shown here and the screen
            ' stays open.
            Cerca()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs sql with the filters set as parameters: @nome on CognomeNome, @cf on CodiceFiscale
    ''' (when conCodiceFiscale), @flusso on fIDImport.
    ''' </summary>
    Private Function Leggi(sql As String, conCodiceFiscale As Boolean) As DataTable
        Dim dt As New DataTable
        Using cn = DB.GetNewConnection(), cmd = cn.CreateCommand()
            Dim parametri As New Dictionary(Of String, Object)
            ' Each filter is appended only when set, after the WHERE 1=1 that both queries in
            ' Cerca end with, and its text goes in as a parameter; for example "Rossi" adds " AND
            ' CognomeNome LIKE @nome" with @nome = "%Rossi%", matching anywhere in the name.
            If txtFiltroCognomeNome.Text.Trim <> "" Then
                sql &= " AND CognomeNome LIKE @nome"
                parametri.Add("@nome", "%" & txtFiltroCognomeNome.Text.Trim & "%")
            End If
            ' Cerca passes False for the requests table, so the tax-code box filters only the
            ' payments grid.
            If conCodiceFiscale AndAlso txtFiltroCodiceFiscale.Text.Trim <> "" Then
                sql &= " AND CodiceFiscale LIKE @cf"
                parametri.Add("@cf", "%" & txtFiltroCodiceFiscale.Text.Trim & "%")
            End If
            If cmbFiltroFlusso.SelectedIndex > 0 Then
                sql &= " AND fIDImport = @flusso"
                ' CInt throws if the combo value is not numeric; the exception reaches the
                ' caller's Try.
                parametri.Add("@flusso", CInt(Fn.ComboOttieniValore(cmbFiltroFlusso)))
            End If
            ' ORDER BY is appended last so that every condition added above stays inside the WHERE
            ' clause.
            cmd.CommandText = sql & " ORDER BY CognomeNome"
            For Each p In parametri
                Dim par = cmd.CreateParameter()
                par.ParameterName = p.Key
                par.Value = p.Value
                cmd.Parameters.Add(par)
            Next
            Using rdr = cmd.ExecuteReader()
                ' DataTable.Load reads every row before the reader and the connection are
                ' disposed, so the returned table needs no open connection.
                dt.Load(rdr)
            End Using
        End Using
        Return dt
    End Function

    Public Sub Cerca()
        GrigliaRiempi(grdDomande, Leggi("SELECT Progressivo, CognomeNome AS [Cognome e nome], Indirizzo, TipoLavoratore AS [Tipo lavoratore], TotaleComponenti AS [Componenti], FigliCarico AS [Figli a carico], " &
                                        "RedditoImponibileComplessivo AS [Reddito imponibile], CanoneAnnuo AS [Canone annuo], MesiLocazione AS [Mesi locazione], IncidenzaCanoneReddito AS [Incidenza canone], " &
                                        "ContributoMaxDM7699 AS [Contributo max], FASCIA AS Fascia FROM GDT_contributoalloggiativodomande WHERE 1=1", False))
        GrigliaRiempi(grdLiquidazioni, Leggi("SELECT Progressivo, Fascia, CognomeNome AS [Cognome e nome], DataNascita AS [Data nascita], CodiceFiscale AS [Codice fiscale], Indirizzo, " &
                                             "ContributoAttribuito AS [Contributo attribuito], MinimoErogabile AS [Minimo erogabile] FROM GDT_contributoalloggiativoliquidazioni WHERE 1=1", True))
        ' The tab titles carry the row counts of the last search, e.g. "Domande (12)".
        TabPage1.Text = "Domande (" & grdDomande.Rows.Count & ")"
        TabPage2.Text = "Liquidazioni (" & grdLiquidazioni.Rows.Count & ")"
    End Sub

    Private Sub btnRicerca_Click(sender As Object, e As EventArgs) Handles btnRicerca.Click
        Try
            Cerca()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSvuotaFiltri_Click(sender As Object, e As EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroCognomeNome.Clear()
        txtFiltroCodiceFiscale.Clear()
        ' Clearing the filters does not search again; the grids keep their rows until Ricerca is
        ' pressed.
        If cmbFiltroFlusso.Items.Count > 0 Then cmbFiltroFlusso.SelectedIndex = 0
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub
End Class
