''' <summary>
''' Shows, for one requirement input, the subject's reference data and the computed data behind the
''' requirement check, spread over five grids: family unit, roll entries, MorositaTarsu, taxable
''' incomes and cadastral properties. CaricaDettagli is the entry point. It fills the header labels,
''' loads the control parameters for the year and motivation, and looks up whether the request has
''' ConiugeAssociato set. It then runs the calculation and hands each resulting table to a Carica
''' method. Each Carica method fills its grid through Fn.GrigliaRiempi and then calls its Setta
''' method, which sets headers, widths and visibility by column name. Two buttons open other search
''' forms, prefilled and read-only, with the fiscal code of the family member selected in the first
''' grid.
''' </summary>
Public Class frmEnterpriseAgevolazioniRequisitiDettaglio

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        MyBase.Close()
    End Sub

    Public Sub CaricaDettagli(ByVal myRdi As Enterprise.Agevolazioni.RequisitoDatiInput)
        ' The header labels come straight from the input's fiscal code and year, so they are set
        ' before, and independently of, the calculation.
        Me.CaricaDatiRiferimento(myRdi.CodiceFiscale, myRdi.AnnoRiferimento)
        Dim myRpc As New Enterprise.Agevolazioni.RequisitoParametriControllo
        ' The parameters are loaded for the reference year and IDMotivazione; they feed the
        ' calculation below and also decide which income list is shown.
        myRpc.Carica(myRdi.AnnoRiferimento, myRdi.IDMotivazione)

        Dim rch As New Enterprise.Agevolazioni.Richieste
        Dim dt As DataTable
        ' The search is asked for the ConiugeAssociato field of this one request ID, with every
        ' other filter left empty, zero or False; only the first returned row is read afterwards.
        dt = rch.Ricerca("ConiugeAssociato", "", myRdi.IDRichiesta, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", 0, 0, "", False, False, "", "", "")
        Dim coniugeAssociato As Boolean = False
        ' The flag becomes True only when a row exists and its value is exactly "SI"; "si", "S",
        ' an empty value or a DBNull (whose ToString is empty) all leave it False.
        If dt.Rows.Count > 0 AndAlso Not String.IsNullOrEmpty(dt.Rows(0)("ConiugeAssociato").ToString()) AndAlso dt.Rows(0)("ConiugeAssociato").ToString() = "SI" Then
            coniugeAssociato = True
        End If

        Dim myDc As New Enterprise.Agevolazioni.RequisitoDatiCalcolati
        ' Calcola receives the input, the loaded parameters and the spouse flag; all five tables
        ' displayed below are read back from myDc.Dc.
        myDc.Calcola(myRdi, myRpc, coniugeAssociato)

        Me.CaricaNucleoFamiliare(myDc.Dc.AnagrafeNucleoFamiliare)
        Me.CaricaIscrizioniRuolo(myDc.Dc.DatiRuolo)
        Me.CaricaMorosita(myDc.Dc.MorositaTarsu)
        ' The Sintetiche type selects the synthetic income list and any other type selects the
        ' analytic one; the same type is passed on so the column layout matches the table that was
        ' chosen.
        Me.CaricaRedditiImponibili(If(myRpc.TipoDichiarazioneRedditi = Enterprise.Agevolazioni.RequisitoParametriControllo.ElencoTipoDichiarazioniRedditi.Sintetiche, myDc.Dc.DichSintRedditoImponibileElenco, myDc.Dc.DichAnalRedditoImponibileElenco), myRpc.TipoDichiarazioneRedditi)
        Me.CaricaImmobiliCatasto(myDc.Dc.DatiCatasto)

    End Sub

    Public Sub CaricaDatiRiferimento(ByVal cf As String, ByVal annoriferimento As String)
        Me.lblAnnoRiferimento.Text = annoriferimento
        Me.lblCodiceFiscale.Text = cf
        ' The subject is looked up by fiscal code alone, with an empty second argument; when no
        ' row is found lblDenominazione keeps whatever text it already had.
        Dim dt As DataTable = AnagrafeResidentiFilesAnnuali.RicercaCodiceFiscale(cf, "")
        If dt.Rows.Count > 0 Then
            ' The display name is surname, a space, then first name, e.g. "ROSSI" and "MARIO" give
            ' "ROSSI MARIO".
            Me.lblDenominazione.Text = dt.Rows(0)("ANA_COGNOME").ToString & " " & dt.Rows(0)("ANA_NOME").ToString
        End If

    End Sub

    Public Sub CaricaNucleoFamiliare(ByVal dati As DataTable)
        ' The grid is filled first because the Setta method addresses columns by name, and those
        ' columns exist only once the table is bound.
        Fn.GrigliaRiempi(Me.grdNucleoFamiliare, dati)
        Me.SettaGrigliaNucleoFamiliare()
    End Sub

    ''' <summary>
    ''' These names must match the columns of the family-unit table; ANA_COD_FIS is also what both
    ''' buttons read from the selected row.
    ''' </summary>
    Public Sub SettaGrigliaNucleoFamiliare()
        With Me.grdNucleoFamiliare
            .Columns("ANA_COD_FIS").HeaderText = "Cod.Fiscale"
            .Columns("ANA_COD_FIS").Width = 120
            .Columns("ANA_COGNOME").HeaderText = "Cognome"
            .Columns("ANA_COGNOME").Width = 110
            .Columns("ANA_NOME").HeaderText = "Nome"
            .Columns("ANA_NOME").Width = 75
            .Columns("FANA_DATA_NAS").HeaderText = "Data.Nas."
            .Columns("FANA_DATA_NAS").Width = 75
            .Columns("ANA_INDIRIZZO").HeaderText = "Indirizzo"
            .Columns("ANA_INDIRIZZO").Width = 177
            .Columns("ANA_NUM_COMP_FAM").HeaderText = "N°Comp."
            .Columns("ANA_NUM_COMP_FAM").Width = 49
            .Columns("ANA_NUM_FAM").HeaderText = "N°Fam."
            .Columns("ANA_NUM_FAM").Width = 47
            .Columns("RelParent").HeaderText = "Rel.Parent."
            .Columns("RelParent").Width = 66
            .Columns("ANA_DES_STATO_CIV").HeaderText = "Stato.Civ."
            .Columns("ANA_DES_STATO_CIV").Width = 66
            .Columns("ANA_COD_FIS_CONIUGE").HeaderText = "CF. Coniuge"
            .Columns("ANA_COD_FIS_CONIUGE").Width = 120
            .Columns("ANA_DES_COM_NAS").HeaderText = "Com.Nas."
            .Columns("ANA_DES_COM_NAS").Width = 85
            .Columns("FANA_DATA_MOR").HeaderText = "Data.Mor."
            .Columns("FANA_DATA_MOR").Width = 75
        End With

    End Sub

    Public Sub CaricaRedditiImponibili(ByVal dati As DataTable, ByVal tipo As Enterprise.Agevolazioni.RequisitoParametriControllo.ElencoTipoDichiarazioniRedditi)
        Fn.GrigliaRiempi(Me.grdRedditiImponibili, dati)
        Me.SettaGrigliaRedditiImponibili(tipo)
    End Sub

    Public Sub SettaGrigliaRedditiImponibili(ByVal tipo As Enterprise.Agevolazioni.RequisitoParametriControllo.ElencoTipoDichiarazioniRedditi)
        With Me.grdRedditiImponibili
            ' The two layouts use different column sets, so applying the Sintetiche layout to an
            ' analytic table would address columns that are not there.
            Select Case tipo
                Case Enterprise.Agevolazioni.RequisitoParametriControllo.ElencoTipoDichiarazioniRedditi.Sintetiche
                    .Columns("AnnoImposta").HeaderText = "Anno"
                    .Columns("AnnoImposta").Width = 65
                    .Columns("CodiceFiscale").HeaderText = "Cod.Fiscale"
                    .Columns("CodiceFiscale").Width = 130
                    .Columns("Cognome").HeaderText = "Cognome"
                    .Columns("Cognome").Width = 140
                    .Columns("Nome").HeaderText = "Nome"
                    .Columns("Nome").Width = 130
                    .Columns("DescrizioneModello").HeaderText = "Modello dich."
                    .Columns("DescrizioneModello").Width = 170
                    .Columns("CodiceQuadro").HeaderText = "Cod.Quadro"
                    .Columns("CodiceQuadro").Width = 110
                    .Columns("ValoreQuadro").HeaderText = "Valore quadro"
                    .Columns("ValoreQuadro").Width = 120
                    ' TipoModello stays in the data but is hidden from view.
                    .Columns("TipoModello").Visible = False
                Case Enterprise.Agevolazioni.RequisitoParametriControllo.ElencoTipoDichiarazioniRedditi.Analitiche
                    .Columns("TipoDichiarazione").HeaderText = "Modello dich."
                    .Columns("TipoDichiarazione").Width = 190
                    .Columns("CodiceFiscale").HeaderText = "Codice Fiscale"
                    .Columns("CodiceFiscale").Width = 130
                    .Columns("Cognome").HeaderText = "Cognome"
                    .Columns("Cognome").Width = 140
                    .Columns("Nome").HeaderText = "Nome"
                    .Columns("Nome").Width = 130
                    .Columns("Importo").HeaderText = "Importo"
                    .Columns("Importo").Width = 150
            End Select
        End With

    End Sub

    Public Sub CaricaImmobiliCatasto(ByVal dati As DataTable)
        Fn.GrigliaRiempi(Me.grdImmobiliCatasto, dati)
        Me.SettaGrigliaImmobiliCatasto()
    End Sub

    Public Sub SettaGrigliaImmobiliCatasto()
        With Me.grdImmobiliCatasto
            ' The import and subject identifiers are kept in the table but hidden.
            .Columns("fIDImport").Visible = False
            .Columns("IdentificativoSoggetto").Visible = False
            .Columns("CodiceFiscale").HeaderText = "Cod.Fiscale"
            .Columns("CodiceFiscale").Width = 120
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 120
            .Columns("FDataNascita").HeaderText = "Data nasc."
            .Columns("FDataNascita").Width = 85
            .Columns("SezioneUrbana").HeaderText = "Sezione"
            .Columns("SezioneUrbana").Width = 45
            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Foglio").Width = 45
            .Columns("Numero").HeaderText = "Numero"
            .Columns("Numero").Width = 45
            .Columns("Denominatore").HeaderText = "Denom."
            .Columns("Denominatore").Width = 45
            .Columns("Subalterno").HeaderText = "Sub."
            .Columns("Subalterno").Width = 45
            .Columns("Indirizzo").HeaderText = "Indirizzo"
            .Columns("Indirizzo").Width = 110
            .Columns("Civico1").HeaderText = "Civico"
            .Columns("Civico1").Width = 45
            .Columns("Superficie").HeaderText = "Sup."
            .Columns("Superficie").Width = 45
            .Columns("Categoria").HeaderText = "Cat."
            .Columns("Categoria").Width = 45
            .Columns("RenditaEuro").HeaderText = "Rendita(€)"
            .Columns("RenditaEuro").Width = 55
            .Columns("DataReg").HeaderText = "DataReg"
            .Columns("DataReg").Width = 75
            .Columns("NumNota").HeaderText = "N.Nota"
            .Columns("NumNota").Width = 45
            ' The Quota column carries the header "Posesso" as written.
            .Columns("Quota").HeaderText = "Posesso"
            .Columns("Quota").Width = 60
        End With
    End Sub

    Public Sub CaricaIscrizioniRuolo(ByVal dati As DataTable)
        Fn.GrigliaRiempi(Me.grdIscrizioneRuolo, dati)
        Me.SettaGrigliaIscrizioneRuolo()
    End Sub

    Public Sub SettaGrigliaIscrizioneRuolo()
        With Me.grdIscrizioneRuolo
            ' The import, partita and accounting keys stay in the bound data but are hidden.
            .Columns("fIDImport").Visible = False
            .Columns("CodicePartita").Visible = False
            .Columns("IDDatiContabili").Visible = False
            .Columns("AnnoRiferimento").Width = 40
            .Columns("AnnoRiferimento").HeaderText = "Anno"
            .Columns("CodiceFiscale").Width = 120
            .Columns("CodiceFiscale").HeaderText = "Cod.Fisc."
            .Columns("Denominazione").Width = 170
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("CodiceTributo").Width = 45
            .Columns("CodiceTributo").HeaderText = "Cod.Tributo"
            .Columns("DescrizioneTributo").Width = 100
            .Columns("DescrizioneTributo").HeaderText = "Desc.Tributo"
            .Columns("Imponibile").Width = 60
            .Columns("Imponibile").HeaderText = "Imponibile"
            .Columns("Imposta").Width = 60
            .Columns("Imposta").HeaderText = "Imposta"
            .Columns("CodiceReparto").Width = 45
            .Columns("CodiceReparto").HeaderText = "Cod.Reparto"
            .Columns("Descrizione").Width = 250
            .Columns("Descrizione").HeaderText = "Informazioni Cartella/Causale"
            .Columns("UBIC").Width = 35
            .Columns("UBIC").HeaderText = "Ubic."
            .Columns("CAT").Width = 35
            .Columns("CAT").HeaderText = "Cat."
            .Columns("MQ").Width = 35
            .Columns("MQ").HeaderText = "Mq"
        End With

    End Sub

    Public Sub CaricaMorosita(ByVal dati As DataTable)
        Fn.GrigliaRiempi(Me.grdMorosita, dati)
        Me.SettaGrigliaMorosita()
    End Sub

    Public Sub SettaGrigliaMorosita()
        With Me.grdMorosita
            ' Both record identifiers are hidden, leaving only the descriptive arrears columns
            ' visible.
            .Columns("IDMorosiDati").Visible = False
            .Columns("fIDImportMorosi").Visible = False
            .Columns("Anno").Width = 40
            .Columns("Anno").HeaderText = "Anno"
            ' These column names contain dots and spaces ("C.Fiscale", "Dt.Nas", "Ind. Res"), so
            ' they must be matched exactly as the table names them.
            .Columns("C.Fiscale").Width = 120
            .Columns("C.Fiscale").HeaderText = "Cod.Fisc."
            .Columns("Denominazione").Width = 170
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Dt.Nas").Width = 70
            .Columns("Dt.Nas").HeaderText = "DataNas"
            .Columns("Da Pagare").Width = 100
            .Columns("Da Pagare").HeaderText = "Da-Pagare"
            .Columns("Pagato").Width = 60
            .Columns("Pagato").HeaderText = "Pagato"
            .Columns("Differenza").Width = 60
            .Columns("Differenza").HeaderText = "Differenza"
            .Columns("Ind. Res").Width = 150
            .Columns("Ind. Res").HeaderText = "Indirizzo-Resid."
            .Columns("Residenza").Width = 100
            .Columns("Residenza").HeaderText = "Città-Resid."
        End With

    End Sub

    Private Sub btnRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click
        ' Without a selected row there is no fiscal code to pass on, so the user is warned and
        ' nothing opens.
        If Me.grdNucleoFamiliare.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare il soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        Dim f As New frmRicercaIncrociata
        ' Only the first selected row is used, even if several rows are selected.
        f.txtRCFFiltroCodiceFiscalePIVA.Text = Me.grdNucleoFamiliare.SelectedRows(0).Cells("ANA_COD_FIS").Value.ToString()
        f.txtRCFFiltroCodiceFiscalePIVA.ReadOnly = True
        ' The same fiscal code goes into the second filter of the cross search as well, and both
        ' filters are locked so the search stays on this subject.
        f.txtRDIFiltroCodiceFiscalePIVA.Text = Me.grdNucleoFamiliare.SelectedRows(0).Cells("ANA_COD_FIS").Value.ToString()
        f.txtRDIFiltroCodiceFiscalePIVA.ReadOnly = True
        ' The dialog is modal, and it is disposed explicitly afterwards because a form shown with
        ' ShowDialog is not disposed when it closes.
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub btnDichAnalitiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDichAnalitiche.Click
        If Me.grdNucleoFamiliare.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare il soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        Dim f As New frmEnterpriseDichiarazioniRedditiAnaliticheRicerca
        ' The analytic-declarations search opens with its fiscal-code filter fixed to the selected
        ' family member.
        f.txtFiltroCodiceFiscale.Text = Me.grdNucleoFamiliare.SelectedRows(0).Cells("ANA_COD_FIS").Value.ToString()
        f.txtFiltroCodiceFiscale.ReadOnly = True
        f.ShowDialog()
        f.Dispose()
    End Sub

End Class
