' Runs the cross search over several data banks for a list of codes and shows each bank's rows in
' its own grid. Each Cerca method queries one bank once per code in lstCF, using the year filter
' in txtRCFFiltroAnno. It keeps the first result table and merges later ones into it. When
' chkRCFSoloUltimoRisultato is checked it passes the table through FiltraUltimoRisultato, then
' hands the grid fill and row counter to EseguiThreadForm. The SettaGriglia methods shape a grid
' by column name, so they must run after that grid is filled. UtenzeUnisciRisultati appends two
' tables to a third and returns a sorted copy.
Imports Anagrafe.Db.Interface
Imports Comunicazioni.Db.Interface
Imports Dichiarazioni.Db.Interface
Imports ICSharpCode.SharpZipLib.Zip
Imports Utility
Imports Utenze.Db.Interface
Imports Volumi.Db.Interface
Imports Tributi.Db.ICI.Interface
Imports Tributi.Db.Interface

Partial Public Class frmRicercaIncrociata
    Inherits GallarexForm

#Region "Utenze"
    ''' <summary>
    ''' Appends every row of tblUG, then every row of tblUI, to tblUE and returns a sorted copy.
    ''' tblUE itself is changed in place and keeps the appended, unsorted order; only the returned
    ''' table is sorted. With both source tables empty, the result is just a sorted copy of tblUE.
    ''' </summary>
    Public Function UtenzeUnisciRisultati(ByVal tblUE As DataTable, ByVal tblUG As DataTable, ByVal tblUI As DataTable) As DataTable
        ' One variable is reused, but NewRow makes a fresh row on each pass, so no row object is
        ' added twice.
        Dim utenzaRow As DataRow

        For C = 0 To tblUG.Rows.Count - 1
            utenzaRow = tblUE.NewRow
            For I = 0 To tblUE.Columns.Count - 1
                ' Copies by column position, so tblUG and tblUI must have at least as many columns
                ' as tblUE, in the same order. The value goes in as text and is converted to the
                ' column type on assignment. An empty value in an Int32, Int64 or Single column becomes
                ' "0", because "" would not convert to a number. In text columns a null is stored
                ' as an empty string.
                utenzaRow(I) = IIf((tblUE.Columns(I).DataType.ToString = "System.Int32" Or tblUE.Columns(I).DataType.ToString = "System.Int64" Or tblUE.Columns(I).DataType.ToString = "System.Single") And tblUG.Rows(C).Item(I).ToString() = "", "0", tblUG.Rows(C).Item(I).ToString())
            Next

            ' A row from NewRow stays detached until this Add, so only added rows reach the sort
            ' below.
            tblUE.Rows.Add(utenzaRow)
        Next

        ' Same copy as the loop above, including the empty-to-0 rule for numeric columns; a change
        ' to one loop belongs in the other too.
        For C = 0 To tblUI.Rows.Count - 1
            utenzaRow = tblUE.NewRow
            For I = 0 To tblUE.Columns.Count - 1
                utenzaRow(I) = IIf((tblUE.Columns(I).DataType.ToString = "System.Int32" Or tblUE.Columns(I).DataType.ToString = "System.Int64" Or tblUE.Columns(I).DataType.ToString = "System.Single") And tblUI.Rows(C).Item(I).ToString() = "", "0", tblUI.Rows(C).Item(I).ToString())
            Next

            tblUE.Rows.Add(utenzaRow)
        Next

        Dim dvUtenze As DataView
        dvUtenze = New DataView(tblUE)
        ' Sort needs the columns CodiceFiscaleTitolare, AnnoRiferimento and T in tblUE. Rows are
        ' ordered by holder code ascending, newest year first, then T ascending. Example: rows (X,
        ' 2020, B), (X, 2021, A) and (X, 2020, A) come out as 2021 A, then 2020 A, then 2020 B.
        dvUtenze.Sort = "CodiceFiscaleTitolare,AnnoRiferimento DESC, T"
        ' ToTable builds a new DataTable in the view's order, and that new table is what the
        ' caller receives.
        Return dvUtenze.ToTable
    End Function

#End Region

#Region "Locazioni"
    ''' <summary>
    ''' Runs the Locazioni search for each code in lstCF and shows the merged rows in grdLocazioni.
    ''' Three field lists, one per import kind, are built and passed together to
    ''' Locazioni.RicercaCodiceFiscale.
    ''' </summary>
    Public Sub CercaLocazioni(ByVal lstCF As List(Of String))
        ' Stays Nothing when lstCF is empty; the counter below then shows 0.
        Dim tbl As DataTable = Nothing

        For I = 0 To lstCF.Count - 1
            ' Physical table names come from Sincronizzazione.MappaTabella for the Locazioni bank
            ' and are spliced into every column reference below. They do not depend on I, so they
            ' are the same on each pass.
            Dim T1 As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", BancaDati.Locazioni)
            Dim T2 As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", BancaDati.Locazioni)
            Dim T3 As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", BancaDati.Locazioni)
            Dim T4 As String = Sincronizzazione.MappaTabella("comuni", BancaDati.Locazioni)
            Dim T5 As String = Sincronizzazione.MappaTabella("locazionitipicanoni", BancaDati.Locazioni)
            Dim T6 As String = Sincronizzazione.MappaTabella("locazionioggetti", BancaDati.Locazioni)
            Dim T7 As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", BancaDati.Locazioni)
            Dim T8 As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", BancaDati.Locazioni)
            Dim T9 As String = Sincronizzazione.MappaTabella("locazioniimport", BancaDati.Locazioni)
            Dim T11 As String = Sincronizzazione.MappaTabella("locazionicontrattitelematiciimmobili", BancaDati.Locazioni)
            Dim T13 As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicinegozi", BancaDati.Locazioni)
            Dim T14 As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", BancaDati.Locazioni)
            Dim T15 As String = Sincronizzazione.MappaTabella("locazioniattimanualisoggetti", BancaDati.Locazioni)
            Dim T16 As String = Sincronizzazione.MappaTabella("locazioniattimanualinegozi", BancaDati.Locazioni)

            ' Fields for the ContrattiTelematici kind, tagged LT. TipoFlusso is a quoted literal,
            ' so it is text holding the kind's integer value. ImpCanone divides Importocanone by
            ' 100.00; for example, 125000 becomes 1250.00. Variazione is '' when both T7.IDDati
            ' and T8.IDSoggetto are null, and 'Con variazione' otherwise; only this kind computes
            ' it. All three lists give the same 23 columns in the same order, filling gaps with ''
            ' placeholders, so a column added to one list needs its counterpart in the others.
            Dim Campi1 As String = " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString() & "' AS TipoFlusso, 'LT' AS DescFlusso," & _
                                    T1 & ".IDDati," & _
                                    T1 & ".Anno," & _
                                    T3 & ".CodiceFiscale, '' as Denominazione,'' AS SezioneUrbana,'' AS Foglio,'' AS Particella,'' AS Den,'' AS Subalterno, " & _
                                    T1 & ".Indirizzo, " & _
                                    T4 & ".comune, " & _
                                    T4 & ".provincia, " & _
                                    DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & _
                                    T5 & ".Descrizione, " & _
                                    DB.fDateR(T1 & ".DataInizio") & " AS FDataInizio, " & _
                                    DB.fDateR(T1 & ".DataFine") & " AS FDataFine," & _
                                    T6 & ".DescrizioneOggetto, " & _
                                    T1 & ".Numero,  " & T2 & ".DescrizioneTipoSoggetto,'' AS Negozio," & _
                                    DB.IIf(T7 & ".IDDati IS NULL AND " & T8 & ".IDSoggetto IS NULL", "''", "'Con variazione'") & " AS Variazione "

            ' Fields for the ContrattiTelematiciConIdentificativi kind, tagged LTI. SezioneUrbana,
            ' Foglio, Particella and Subalterno come from T11, and the negozio description comes
            ' from T13. Variazione is always '' here.
            Dim Campi2 As String = " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString() & "' AS TipoFlusso," & _
                                    "'LTI' AS DescFlusso," & _
                                    T1 & ".IDDati," & _
                                    T1 & ".Anno, " & _
                                    T3 & ".CodiceFiscale, '' as Denominazione," & T11 & ".SezioneUrbana," & T11 & ".Foglio," & T11 & ".Particella,'' AS Den," & T11 & ".Subalterno, " & _
                                    T1 & ".Indirizzo, " & _
                                    T4 & ".comune, " & _
                                    T4 & ".provincia, " & _
                                    DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & _
                                    T5 & ".Descrizione, " & _
                                    DB.fDateR(T1 & ".DataInizio") & " AS FDataInizio, " & _
                                    DB.fDateR(T1 & ".DataFine") & " AS FDataFine," & _
                                    T6 & ".DescrizioneOggetto, " & T1 & ".Numero, " & _
                                    T2 & ".DescrizioneTipoSoggetto," & T13 & ".DescrizioneNegozio,'' AS Variazione "

            ' Fields for the AttiLocazioneManuali kind, tagged AL, read from T14, T15 and T16.
            ' Indirizzo, Comune, Provincia and DescrizioneOggetto are '' here. TipoCanone is also
            ' '' and sits where the other lists have T5 Descrizione. The canone is divided by
            ' 100.00 as in the other lists.
            Dim campi3 As String = " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString() & "' AS TipoFlusso,'AL' AS DescFlusso," & _
                       T14 & ".IDDati, " & _
                       T14 & ".Anno, " & _
                       T15 & ".CodiceFiscale, '' as Denominazione,'' AS SezioneUrbana,'' AS Foglio,'' AS Particella,'' AS Den,'' AS Subalterno, '' AS Indirizzo, '' AS Comune, '' AS Provincia, " & _
                       DB.fImpR("Importocanone/100.00") & " AS ImpCanone, '' AS TipoCanone, " & _
                       DB.fDateR(T14 & ".DataInizio") & " AS FDataInizio, " & _
                       DB.fDateR(T14 & ".DataFine") & " AS FDataFine,'' AS DescrizioneOggetto, " & _
                       T14 & ".Numero, " & _
                       T2 & ".DescrizioneTipoSoggetto, " & T16 & ".DescrizioneNegozio, '' AS Variazione"

            ' One call per code; the year filter text is passed exactly as typed.
            Dim tblRisultato As DataTable = Locazioni.RicercaCodiceFiscale(Campi1, Campi2, campi3, lstCF(I), txtRCFFiltroAnno.Text)
            ' The first result becomes the accumulator itself, so later merges write into that
            ' same table.
            If I = 0 Then
                tbl = tblRisultato
            Else
                ' Merge appends the rows of each later result; where the tables carry a primary
                ' key, rows with equal keys are combined rather than duplicated.
                tbl.Merge(tblRisultato)
            End If
        Next

        If chkRCFSoloUltimoRisultato.Checked Then
            ' The key columns and the order column Anno must be column names present in the result
            ' built from all three field lists.
            tbl = FiltraUltimoRisultato(tbl, {"TipoFlusso", "CodiceFiscale", "SezioneUrbana", "Foglio", "Particella", "Den", "Subalterno", "Indirizzo"}, "Anno")
        End If

        ' The grid fill and counter run inside the lambda passed with Me to EseguiThreadForm; the
        ' lambda reads tbl as it stands after the optional filter.
        EseguiThreadForm(Me, Sub()
                                 GrigliaRiempi(grdLocazioni, tbl)
                                 ' A Nothing table, which comes from an empty lstCF, shows 0.
                                 lblContLocazioni.Text = If(tbl IsNot Nothing, tbl.Rows.Count.ToString, "0")
                             End Sub)
    End Sub
#End Region

#Region "Docfa"
    ''' <summary>
    ''' Runs the Docfa search for each code in lstCF and shows the merged rows in grdDocfa.
    ''' </summary>
    Public Sub CercaDocfa(ByVal lstCF As List(Of String))
        Dim tbl As DataTable = Nothing

        For I = 0 To lstCF.Count - 1
            ' Mapped names for the Docfa bank; every column in the field list below is referenced
            ' through them.
            Dim NomeTabellaDocfa As String = Sincronizzazione.MappaTabella("DocfaIndicizzazione", BancaDati.Docfa)
            Dim NomeTabellaTipoVariazione As String = Sincronizzazione.MappaTabella("TipoVariazione", BancaDati.Docfa)
            Dim NomeTabellaIntestati As String = Sincronizzazione.MappaTabella("Intestati", BancaDati.Docfa)

            ' The list opens with an empty T column, later used as a filter key and sized in
            ' SettaGrigliaDocfa. Anno is cut from PeriodoRiferimento: if its third character is
            ' '/', four characters are taken from position 4, otherwise four from position 3.
            ' Example: '01/2015' has '/' third and gives '2015'; '012015' gives '2015' starting at
            ' position 3.
            Dim tblRisultato As DataTable = Docfa.RicercaCodiceFiscale("  '' as T, " _
                                     & NomeTabellaDocfa & ".fIDImport," _
                                     & NomeTabellaDocfa & ".fIDImportIDDocfa," _
                                     & NomeTabellaDocfa & ".IDUnitaImmobiliari," _
                                     & DBDocfa.IIf(DBDocfa.Mid(NomeTabellaDocfa & ".PeriodoRiferimento", 3, 1) & "='/'", DBDocfa.Mid(NomeTabellaDocfa & ".PeriodoRiferimento", 4, 4), DBDocfa.Mid(NomeTabellaDocfa & ".PeriodoRiferimento", 3, 4)) & " AS Anno, " _
                                     & NomeTabellaIntestati & ".CodiceFiscale," _
                                     & NomeTabellaIntestati & ".Denominazione," _
                                     & NomeTabellaDocfa & ".Sezione ," _
                                     & NomeTabellaDocfa & ".Foglio ," _
                                     & NomeTabellaDocfa & ".Numero , " _
                                     & NomeTabellaDocfa & ".Denominatore , " _
                                     & NomeTabellaDocfa & ".Subalterno," _
                                     & NomeTabellaDocfa & ".Categoria," _
                                     & NomeTabellaDocfa & ".SuperficieCatastale," _
                                     & NomeTabellaDocfa & ".Rendita as REND, " _
                                     & NomeTabellaDocfa & ".Indirizzo," _
                                     & NomeTabellaDocfa & ".fIDDocfa," _
                                     & NomeTabellaTipoVariazione & ".DescrizioneVariazione, " _
                                     & NomeTabellaDocfa & ".AnnoCostruzione        ," _
                                     & NomeTabellaDocfa & ".AnnoRistrutturazione  ", "", lstCF(I), txtRCFFiltroAnno.Text)

            If I = 0 Then
                tbl = tblRisultato
            Else
                tbl.Merge(tblRisultato)
            End If
        Next

        If chkRCFSoloUltimoRisultato.Checked Then
            ' Passes T, the code, the parcel columns from Sezione to Subalterno and Indirizzo as
            ' keys, with the derived Anno as the order column.
            tbl = FiltraUltimoRisultato(tbl, {"T", "CodiceFiscale", "Sezione", "Foglio", "Numero", "Denominatore", "Subalterno", "Indirizzo"}, "Anno")
        End If

        EseguiThreadForm(Me, Sub()
                                 GrigliaRiempi(grdDocfa, tbl)
                                 lblContDocfa.Text = If(tbl IsNot Nothing, tbl.Rows.Count.ToString, "0")
                             End Sub)
    End Sub
#End Region

#Region "Ruolo"
    ''' <summary>
    ''' Runs Ruolo.RicercaIncrociataCodiceFiscale for each code in lstCF and shows the merged rows
    ''' in grdRuolo.
    ''' </summary>
    Public Sub CercaRuolo(ByVal lstCF As List(Of String))
        Dim tbl As DataTable = Nothing

        For I = 0 To lstCF.Count - 1
            ' This search takes only the code and the year text; no field list is built on this
            ' side.
            Dim tblRisultato As DataTable = Ruolo.RicercaIncrociataCodiceFiscale(lstCF(I), txtRCFFiltroAnno.Text)
            If I = 0 Then
                tbl = tblRisultato
            Else
                tbl.Merge(tblRisultato)
            End If
        Next

        If chkRCFSoloUltimoRisultato.Checked Then
            ' Only CodiceFiscale is passed as a key here, with AnnoRiferimento as the order
            ' column.
            tbl = FiltraUltimoRisultato(tbl, {"CodiceFiscale"}, "AnnoRiferimento")
        End If

        EseguiThreadForm(Me, Sub()
                                 GrigliaRiempi(grdRuolo, tbl)
                                 lblContRuolo.Text = If(tbl IsNot Nothing, tbl.Rows.Count.ToString, "0")
                             End Sub)
    End Sub
#End Region

#Region "Catasto"
    ''' <summary>
    ''' Runs the Catasto search for each code in lstCF and shows the merged rows in grdCatasto.
    ''' </summary>
    Public Sub CercaCatasto(ByVal lstCF As List(Of String))
        Dim tbl As DataTable = Nothing

        For I = 0 To lstCF.Count - 1
            Dim tblRisultato = Catasto.RicercaCodiceFiscale(lstCF(I), txtRCFFiltroAnno.Text)
            If I = 0 Then
                tbl = tblRisultato
            Else
                tbl.Merge(tblRisultato)
            End If
        Next

        If chkRCFSoloUltimoRisultato.Checked Then
            ' The order column here is Data, which SettaGrigliaCatasto heads as Anno/data.
            tbl = FiltraUltimoRisultato(tbl, {"T", "CodiceFiscale", "SezioneUrbana", "Foglio", "Numero", "Denominatore", "Subalterno", "Indirizzo"}, "Data")
        End If

        EseguiThreadForm(Me, Sub()
                                 GrigliaRiempi(grdCatasto, tbl)
                                 lblContCatasto.Text = If(tbl IsNot Nothing, tbl.Rows.Count.ToString, "0")
                             End Sub)
    End Sub

    ''' <summary>
    ''' Sizes and heads the columns of grdCatasto after it has been filled; each named column must
    ''' exist in the grid, or the access fails.
    ''' </summary>
    Public Sub SettaGrigliaCatasto()
        With grdCatasto
            .Columns("T").Width = 22
            ' The import and identifier columns stay in the bound data but are hidden from view.
            .Columns("fIDImport").Visible = False
            .Columns("IdentificativoSoggetto").Visible = False
            .Columns("IdentificativoImmobile").Visible = False

            .Columns("Data").HeaderText = "Anno/data"
            .Columns("Data").Width = 65

            .Columns("CodiceFiscale").HeaderText = "Cod Fisc"
            .Columns("CodiceFiscale").Width = 120

            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 170

            .Columns("DataNascita").HeaderText = "Data Nascita"
            .Columns("DataNascita").Width = 75

            .Columns("SezioneUrbana").HeaderText = "Sez"
            .Columns("SezioneUrbana").Width = 40

            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Foglio").Width = 40

            .Columns("Numero").HeaderText = "Num"
            .Columns("Numero").Width = 40

            .Columns("Denominatore").HeaderText = "Den"
            .Columns("Denominatore").Width = 40

            .Columns("Subalterno").HeaderText = "Sub"
            .Columns("Subalterno").Width = 40

            .Columns("REND").HeaderText = "Rend"
            .Columns("REND").Width = 50

            .Columns("CAT").HeaderText = "Cat"
            .Columns("CAT").Width = 40

            .Columns("SupCalpestabile").HeaderText = "Sup.Calp."
            .Columns("SupCalpestabile").Width = 55

            .Columns("TotAmb").HeaderText = "Tot.Amb"
            .Columns("TotAmb").Width = 55
        End With
    End Sub
#End Region

#Region "Anagrafe"
    ''' <summary>
    ''' Runs the AnagrafeResidentiFilesAnnuali search for each code in lstCF and shows the merged
    ''' rows in grdAnagrafe.
    ''' </summary>
    Public Sub CercaAnagrafe(ByVal lstCF As List(Of String))
        Dim tbl As DataTable = Nothing

        For I = 0 To lstCF.Count - 1
            Dim tblRisultato = AnagrafeResidentiFilesAnnuali.RicercaIncrociataCodiceFiscale(lstCF(I), txtRCFFiltroAnno.Text)
            If I = 0 Then
                tbl = tblRisultato
            Else
                tbl.Merge(tblRisultato)
            End If
        Next

        If chkRCFSoloUltimoRisultato.Checked Then
            ' Keyed on ANA_COD_FIS alone and ordered by ANA_ANNO_ANAGRAFICA.
            tbl = FiltraUltimoRisultato(tbl, {"ANA_COD_FIS"}, "ANA_ANNO_ANAGRAFICA")
        End If

        EseguiThreadForm(Me, Sub()
                                 GrigliaRiempi(grdAnagrafe, tbl)
                                 lblContAnagrafe.Text = If(tbl IsNot Nothing, tbl.Rows.Count.ToString, "0")
                             End Sub)
    End Sub

    ''' <summary>
    ''' Shapes grdAnagrafe once it has been filled. The columns from ANA_DES_COM_NAS onward get only
    ''' a header and keep their default width.
    ''' </summary>
    Public Sub SettaGrigliaAnagrafe()
        With grdAnagrafe
            .Columns("T").Width = 22

            .Columns("ANA_ANNO_ANAGRAFICA").HeaderText = "Anno/data"
            .Columns("ANA_ANNO_ANAGRAFICA").Width = 65

            .Columns("ANA_COD_FIS").HeaderText = "Cod Fisc"
            .Columns("ANA_COD_FIS").Width = 120

            .Columns("ANA_COGNOME").HeaderText = "Cognome"
            .Columns("ANA_COGNOME").Width = 90

            .Columns("ANA_NOME").HeaderText = "Nome"
            .Columns("ANA_NOME").Width = 80

            .Columns("ANA_DES_COM_NAS").HeaderText = "Comune nascita"
            ' The two date columns carry an F prefix, unlike the other ANA_ columns, and must be
            ' named that way here.
            .Columns("FANA_DATA_NAS").HeaderText = "Data nascita"
            .Columns("FANA_DATA_MOR").HeaderText = "Data morte"
            .Columns("ANA_INDIRIZZO").HeaderText = "Indirizzo"
            .Columns("ANA_NUM_CIVICO").HeaderText = "N°Civico"
            .Columns("ANA_NUM_COMP_FAM").HeaderText = "N°Comp.Famiglia"
            .Columns("ANA_NUM_FAM").HeaderText = "N°Famiglia"
        End With
    End Sub
#End Region

#Region "Ruolo"
    ''' <summary>
    ''' Shapes grdRuolo once it has been filled; any column name missing from the grid makes the
    ''' access fail.
    ''' </summary>
    Public Sub SettaGrigliaRuolo()
        With grdRuolo
            ' These hidden columns remain in the bound data.
            .Columns("fIDImport").Visible = False
            .Columns("CodicePartita").Visible = False
            .Columns("IDDatiContabili").Visible = False
            .Columns("T").Width = 22

            .Columns("AnnoRiferimento").Width = 65
            .Columns("AnnoRiferimento").HeaderText = "Anno/data"

            .Columns("CodiceFiscale").Width = 120
            .Columns("CodiceFiscale").HeaderText = "Cod Fisc"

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

            .Columns("UBIC").Width = 170
            .Columns("UBIC").HeaderText = "Indirizzo"

            .Columns("CAT").Width = 120
            .Columns("CAT").HeaderText = "Categ"

            .Columns("MQ").Width = 35
            .Columns("MQ").HeaderText = "Mq"
        End With
    End Sub
#End Region

#Region "Docfa"
    ''' <summary>
    ''' Shapes grdDocfa once it has been filled, using the names and aliases from the field list in
    ''' CercaDocfa, such as REND for Rendita.
    ''' </summary>
    Public Sub SettaGrigliaDocfa()
        With grdDocfa
            .Columns("fIDImport").Visible = False
            .Columns("fIDImportIDDocfa").Visible = False
            .Columns("IDUnitaImmobiliari").Visible = False
            .Columns("T").Width = 22

            .Columns("Anno").Width = 65
            .Columns("Anno").HeaderText = "Anno/data"

            .Columns("CodiceFiscale").Width = 120
            .Columns("CodiceFiscale").HeaderText = "Cod Fisc"

            .Columns("Denominazione").Width = 170
            .Columns("Denominazione").HeaderText = "Denominazione"

            ' fIDDocfa stays visible under the header N.Prot., while the import identifiers above
            ' are hidden.
            .Columns("fIDDocfa").Width = 65
            .Columns("fIDDocfa").HeaderText = "N.Prot."

            .Columns("DescrizioneVariazione").Width = 70
            .Columns("DescrizioneVariazione").HeaderText = "Tipo Var."


            .Columns("SuperficieCatastale").Width = 40
            .Columns("SuperficieCatastale").HeaderText = "Sup Cat"

            .Columns("Categoria").Width = 40
            .Columns("Categoria").HeaderText = "Cat"

            .Columns("Sezione").Width = 40
            .Columns("Sezione").HeaderText = "Sez"

            .Columns("Foglio").Width = 40
            .Columns("Foglio").HeaderText = "Foglio"

            .Columns("Numero").Width = 40
            .Columns("Numero").HeaderText = "Num"

            .Columns("Denominatore").Width = 40
            .Columns("Denominatore").HeaderText = "Den"

            .Columns("Subalterno").Width = 40
            .Columns("Subalterno").HeaderText = "Sub"

            .Columns("REND").HeaderText = "Rend"
            .Columns("REND").Width = 50

            .Columns("AnnoCostruzione").Width = 70
            .Columns("AnnoCostruzione").HeaderText = "Anno costr."

            .Columns("AnnoRistrutturazione").Width = 70
            .Columns("AnnoRistrutturazione").HeaderText = "Anno ristrut."
        End With
    End Sub
#End Region

#Region "Locazioni"
    ''' <summary>
    ''' Shapes grdLocazioni using the aliases from the three field lists in CercaLocazioni.
    ''' </summary>
    Public Sub SettaGrigliaLocazioni()
        With grdLocazioni
            .Columns("Denominazione").Width = 170

            ' TipoFlusso holds the numeric kind and is hidden; DescFlusso shows LT, LTI or AL in a
            ' narrow column headed T, like the T column of the other grids.
            .Columns("TipoFlusso").Visible = False
            .Columns("DescFlusso").Width = 22
            .Columns("DescFlusso").HeaderText = "T"

            .Columns("IDDati").Visible = False
            .Columns("Anno").Width = 65
            .Columns("Anno").HeaderText = "Anno/data"
            .Columns("DescrizioneOggetto").Width = 80
            .Columns("DescrizioneOggetto").HeaderText = "Descrizione oggetto"
            .Columns("Numero").Width = 46
            .Columns("Numero").HeaderText = "Numero"

            .Columns("SezioneUrbana").Width = 40
            .Columns("SezioneUrbana").HeaderText = "Sez"

            .Columns("Foglio").Width = 40
            .Columns("Foglio").HeaderText = "Foglio"

            .Columns("Particella").Width = 40
            .Columns("Particella").HeaderText = "Num"

            .Columns("Subalterno").Width = 40
            .Columns("Subalterno").HeaderText = "Sub"

            ' Den keeps its own name as its header.
            .Columns("Den").Width = 40

            .Columns("CodiceFiscale").Width = 120
            .Columns("CodiceFiscale").HeaderText = "Cod Fisc"

            .Columns("DescrizioneTipoSoggetto").Width = 65
            .Columns("DescrizioneTipoSoggetto").HeaderText = "Tipo soggetto"

            .Columns("comune").Width = 100
            .Columns("comune").HeaderText = "Comune"

            .Columns("provincia").Width = 30
            .Columns("provincia").HeaderText = "Pr."

            .Columns("Indirizzo").Width = 126
            .Columns("Indirizzo").HeaderText = "Indirizzo"

            .Columns("ImpCanone").Width = 60
            .Columns("ImpCanone").HeaderText = "Importo canone"

            .Columns("Descrizione").Width = 110
            .Columns("Descrizione").HeaderText = "Tipo canone"

            .Columns("FDataInizio").Width = 65
            .Columns("FDataInizio").HeaderText = "Data inizio"
            .Columns("FDataFine").Width = 65
            .Columns("FDataFine").HeaderText = "Data fine"

            .Columns("Variazione").Width = 75
            .Columns("Variazione").HeaderText = "Variazione"
        End With
    End Sub
#End Region

#Region "Bonifici"
    ''' <summary>
    ''' Only widths are set, so the headers are the column names themselves, which already contain
    ''' spaces and a slash.
    ''' </summary>
    Public Sub SettaGrigliaBonifici()
        With grdBonifici
            .Columns("T").Width = 22

            .Columns("Anno/data").Width = 65

            .Columns("Codice beneficiario").Width = 120

            .Columns("Importo").Width = 60

            .Columns("Cod fisc ordinante").Width = 120
            .Columns("Cod fisc amministratore").Width = 130
        End With
    End Sub
#End Region

#Region "Successioni"
    ''' <summary>
    ''' Shapes grdSuccessioni once it has been filled; here the code column is named CF and the
    ''' subaltern column Subalterno1.
    ''' </summary>
    Public Sub SettaGrigliaSuccessioni()
        With grdSuccessioni
            .Columns("T").Width = 22

            ' fIDDefunto stays in the data but is hidden.
            .Columns("fIDDefunto").Visible = False

            .Columns("Anno").HeaderText = "Anno/data"
            .Columns("Anno").Width = 65

            .Columns("CF").HeaderText = "Cod Fisc"
            .Columns("CF").Width = 120

            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 170

            .Columns("TipoSoggetto").HeaderText = "Tipo soggetto"
            .Columns("TipoSoggetto").Width = 77

            .Columns("Numero").HeaderText = "Numero"
            .Columns("Numero").Width = 45

            .Columns("DataApertura").HeaderText = "Data apertura"
            .Columns("DataApertura").Width = 64

            .Columns("ProgressivoImmobile").HeaderText = "Prog.Immobile"
            .Columns("ProgressivoImmobile").Width = 83

            .Columns("Sezione").HeaderText = "Sez"
            .Columns("Sezione").Width = 40

            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Foglio").Width = 40

            .Columns("Particella").HeaderText = "Num"
            .Columns("Particella").Width = 40

            .Columns("Den").Width = 40

            .Columns("Subalterno1").HeaderText = "Sub."
            .Columns("Subalterno1").Width = 40

            .Columns("DescrizioneTipoDatiCatastali").HeaderText = "Tipo dati"
            .Columns("DescrizioneTipoDatiCatastali").Width = 70

            .Columns("DescrizioneDiritto").HeaderText = "Diritto"
            .Columns("DescrizioneDiritto").Width = 110
        End With
    End Sub
#End Region

#Region "Utenze"

#Region "5.5 Energia elettrica,acqua, gas e servizio telefonico"

    ''' <summary>
    ''' Full layout of grdUtenze: it sets headers and widths and makes the cadastral and birth
    ''' columns visible again, undoing SettaGrigliaUtenzeRiepilogo.
    ''' </summary>
    Public Sub SettaGrigliaUtenze()
        With grdUtenze
            .Columns("IDUtenza").Visible = False
            'ho due righe uguali con lo stesso " pivaGestore "+"Utenza" perchè una è presa dalla banca utenze, l'altra dalle utenze inserite dall'utente
            .Columns("AnnoRiferimento").HeaderText = "Anno/data"
            .Columns("AnnoRiferimento").Width = 65
            .Columns("CodiceFiscaleTitolare").HeaderText = "Cod Fisc"
            .Columns("CodiceFiscaleTitolare").Width = 120
            .Columns("T").HeaderText = "T"
            .Columns("T").Width = 22
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 170
            .Columns("IndirizzoSede").HeaderText = "Indirizzo"
            .Columns("IndirizzoSede").Width = 150

            ' Sez, Foglio, Num, Den and Sub are set as a group; SettaGrigliaUtenzeRiepilogo hides
            ' the same five.
            .Columns("Sez").Width = 40
            .Columns("Foglio").Width = 40
            .Columns("Num").Width = 40
            .Columns("Den").Width = 40
            .Columns("Sub").Width = 40

            .Columns("Sez").Visible = True
            .Columns("Foglio").Visible = True
            .Columns("Num").Visible = True
            .Columns("Den").Visible = True
            .Columns("Sub").Visible = True

            .Columns("KWhFatturati").HeaderText = "KWh fatt."
            .Columns("KWhFatturati").Width = 60
            .Columns("NumeroMesiFatturazione").HeaderText = "Mesi fatt."
            .Columns("NumeroMesiFatturazione").Width = 45
            .Columns("SpesaConsumo").HeaderText = "Spesa"
            .Columns("SpesaConsumo").Width = 60
            ' SpesaConsumo is the only column in this grid given right alignment.
            .Columns("SpesaConsumo").DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
            .Columns("Descrizione").HeaderText = "Tipo utenza"
            .Columns("Descrizione").Width = 160
            .Columns("CodiceMerceologico").HeaderText = "Cod. Merceol."
            .Columns("CodiceMerceologico").Width = 90
            .Columns("CodiceMerceologico").Visible = True

            .Columns("CodiceFiscaleErogante").HeaderText = "Cod. Fisc. erogante"
            .Columns("CodiceFiscaleErogante").Width = 120
            .Columns("CodiceFiscaleErogante").Visible = True

            .Columns("DataNascita").HeaderText = "Data nas."
            .Columns("DataNascita").Width = 85
            .Columns("DataNascita").Visible = True

            .Columns("ComuneNascita").HeaderText = "Comune nas."
            .Columns("ComuneNascita").Width = 100
            .Columns("ComuneNascita").Visible = True

            .Columns("ProvinciaNascita").HeaderText = "Prov. nas."
            .Columns("ProvinciaNascita").Width = 50
            .Columns("ProvinciaNascita").Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Calling this after SettaGrigliaUtenze gives the summary view, and a later SettaGrigliaUtenze
    ''' shows these columns again. Headers and widths are left unchanged.
    ''' </summary>
    Public Sub SettaGrigliaUtenzeRiepilogo()
        With grdUtenze
            .Columns("Sez").Visible = False
            .Columns("Foglio").Visible = False
            .Columns("Num").Visible = False
            .Columns("Den").Visible = False
            .Columns("Sub").Visible = False

            .Columns("CodiceMerceologico").Visible = False
            .Columns("DataNascita").Visible = False
            .Columns("ComuneNascita").Visible = False
            .Columns("ProvinciaNascita").Visible = False
        End With
    End Sub

#End Region

#End Region

#Region "Redditi"

    ''' <summary>
    ''' Runs DichiarazioniRedditiSintetiche.RicercaPioritaTotaleImponibile for each code in lstCF.
    ''' It adds a Visualizza column and shows the rows in grdRedditi with a QUADRO RB button on each
    ''' row.
    ''' </summary>
    Public Sub CercaRedditiTotaleImponibile(ByVal lstCF As List(Of String))
        Dim tbl As DataTable = Nothing

        ' Needs at least one code in lstCF: with none, tbl is still Nothing when its Columns are
        ' used below.
        For I = 0 To lstCF.Count - 1
            Dim tblRisultato = DichiarazioniRedditiSintetiche.RicercaPioritaTotaleImponibile(lstCF(I), txtRCFFiltroAnno.Text)
            If I = 0 Then
                tbl = tblRisultato
            Else
                tbl.Merge(tblRisultato)
            End If
        Next

        If chkRCFSoloUltimoRisultato.Checked Then
            ' Keyed on Modello and CodiceFiscaleDichiarante and ordered by Anno.
            tbl = FiltraUltimoRisultato(tbl, {"Modello", "CodiceFiscaleDichiarante"}, "Anno")
        End If

        ' Added before binding as an empty text column, so the grid gets a Visualizza column whose
        ' cells SettaPulsanteRB then replaces.
        tbl.Columns.Add("Visualizza")
        EseguiThreadForm(Me, Sub()
                                 GrigliaRiempi(grdRedditi, tbl)
                                 ' Must follow GrigliaRiempi, because the grid rows and the
                                 ' Visualizza column exist only after the fill.
                                 SettaPulsanteRB(grdRedditi)
                                 lblContRedditi.Text = tbl.Rows.Count.ToString
                             End Sub)
    End Sub

    ''' <summary>
    ''' A single search on the code typed in txtRCFFiltroCodiceFiscalePIVA rather than on a list. It
    ''' runs directly, not through EseguiThreadForm, and adds no Visualizza column.
    ''' </summary>
    Public Sub CercaRedditi()
        GrigliaRiempi(grdRedditi, DichiarazioniRedditiSintetiche.Ricerca(txtRCFFiltroCodiceFiscalePIVA.Text, txtRCFFiltroAnno.Text))
        ' The layout is applied after the fill, since the columns come from the bound table.
        SettaGrigliaRedditi()
    End Sub

    ''' <summary>
    ''' Turns the Visualizza cell of each row into a blue, bold button labelled QUADRO RB; griglia
    ''' must already have a column named Visualizza.
    ''' </summary>
    Public Sub SettaPulsanteRB(ByVal griglia As DataGridView)
        For Each xrdr As DataGridViewRow In griglia.Rows
            ' Assigning to Cells by name swaps the cell object, and the text cell it replaces is
            ' dropped.
            xrdr.Cells("Visualizza") = New DataGridViewButtonCell()
            ' The cell is read back from the row so that the style is set on the button now held
            ' by the grid.
            Dim btn As DataGridViewButtonCell = xrdr.Cells("Visualizza")
            btn.Style.ForeColor = Color.Blue
            btn.Style.Font = New System.Drawing.Font("Verdana", 6, Drawing.FontStyle.Bold)
            btn.Value = "QUADRO RB"
            btn.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
    End Sub

#End Region

End Class
