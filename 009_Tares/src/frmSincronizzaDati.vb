' Runs a one-pass cross-check of local TARSU contributor and property records against the Docfa,
' Tarsu and Catasto databases, storing an "S" flag per source on each record. On load the form
' tests each product connection and shows a connected or not-connected label; the worker later
' reads those labels to decide which external databases to open and query. A BackgroundWorker runs
' contributors as step 1 of 2, then properties as step 2 of 2, then records completion, while
' progress reaches the UI through SettaProgresso. The annullaOperazione flag is shared between the
' UI thread, which sets it, and the worker, which polls it between rows.
Imports LicenseManager

Public Class frmSincronizzaDati
    ''' <summary>
    ''' Set to True only when the user confirms cancellation; each step checks it before starting
    ''' and the loops check it after writing a row, so the current row always finishes before the
    ''' worker stops.
    ''' </summary>
    Dim annullaOperazione As Boolean
    ''' <summary>
    ''' True only while the cancellation confirmation dialog is open.
    ''' </summary>
    Dim pausaOperazione As Boolean
    ''' <summary>
    ''' Same signature as SettaProgresso, so that method can re-invoke itself on the UI thread
    ''' through Invoke.
    ''' </summary>
    Delegate Sub SettaProgressoDelegato(ByVal corrente As Integer, ByVal max As Integer, ByVal descrizione As String, ByVal passoCorrente As Integer, ByVal passoMax As Integer)
    Private mySettaProgressoDelegato As New SettaProgressoDelegato(AddressOf SettaProgresso)
    Private Sub btnAnnullaOperazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaOperazione.Click
        pausaOperazione = True
        ' The worker keeps running while this dialog is open; only a Yes answer sets the cancel
        ' flag, and a No leaves the run untouched.
        If MessageBox.Show("Annullare l'operazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            annullaOperazione = True
        End If
        pausaOperazione = False

    End Sub
    ''' <summary>
    ''' Blocks closing while the worker is busy, so a run can only be ended via the cancel button or
    ''' by finishing.
    ''' </summary>
    Private Sub frmSincronizzaDocfaFMD_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If bckSincronizza.IsBusy Then
            MessageBox.Show("E' in corso la procedura di sincronizzazione." & vbCrLf & "Fare click sul pulsante ANNULLA per terminare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If

    End Sub

    Private Sub frmSincronizzaTarsuRuolo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Label visibility is the only record of which connections are valid;
        ' SincronizzaContribuenti and SincronizzaImmobili read it to decide which connections to
        ' open and which queries to run.
        If ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Tarsu) Then
            lblTarsuConnesso.Visible = True
            lblTarsuNonConnesso.Visible = False
        Else
            lblTarsuConnesso.Visible = False
            lblTarsuNonConnesso.Visible = True
        End If

        If ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Catasto) Then
            lblCatastoConnesso.Visible = True
            lblCatastoNonConnesso.Visible = False
        Else
            lblCatastoConnesso.Visible = False
            lblCatastoNonConnesso.Visible = True
        End If

        If ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Docfa) Then
            lblDocfaConnesso.Visible = True
            lblDocfaNonConnesso.Visible = False
        Else
            lblDocfaConnesso.Visible = False
            lblDocfaNonConnesso.Visible = True
        End If

        ' Flags are reset before starting the worker so the loops and the completion handler see a
        ' fresh run.
        annullaOperazione = False
        pausaOperazione = False
        bckSincronizza.RunWorkerAsync()
    End Sub

 
    ''' <summary>
    ''' Fixed order: contributors first, then properties, then the completion record. The result is
    ''' a two-item array of error flag and message; a cancelled run does not throw, so it also
    ''' yields {False, ""} and the completion handler tells it apart through annullaOperazione.
    ''' </summary>
    Private Sub bckSincronizza_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckSincronizza.DoWork
        Try
            SincronizzaContribuenti()
            SincronizzaImmobili()
            SincronizzazioneConclusa()
            e.Result = New Object() {False, ""}
        Catch ex As Exception
            e.Result = New Object() {True, ex.Message}
        End Try
    End Sub


    Private Sub bckSincronizza_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckSincronizza.RunWorkerCompleted

        ' Result(0) is the error flag set in DoWork; when it is True, Result(1) holds the
        ' exception message.
        If e.Result(0) Then
            MessageBox.Show("Si è verificato il seguente errore durante l'incrocio dei dati:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If Not annullaOperazione Then
                MessageBox.Show("Sincronizzazione avvenuta con successo", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Sincronizzazione annullata", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        ' By the time this handler runs IsBusy is already False, so the FormClosing check lets
        ' this Close go through.
        Close()
    End Sub

    ''' <summary>
    ''' Step 2 of 2: for each TARSU property, checks whether the same cadastral identifier (section,
    ''' sheet, parcel number, subunit) exists in each connected database and writes the three flags
    ''' back.
    ''' </summary>
    Sub SincronizzaImmobili()
        If Not annullaOperazione Then
            Dim ssql As String
            Dim TmpIncroci As DataTable = Nothing
            Dim TmpIncroci2 As DataTable = Nothing
            Dim Valore As String
            Dim ValoreCatasto As String
            Dim ValoreDocfa As String
            ' The main connection is opened before the Try, so if opening it fails there is
            ' nothing for the Finally to dispose; the external ones are opened inside it and stay
            ' Nothing when their label is hidden.
            Dim dbC As System.Data.Common.DbConnection = DB.GetNewConnection
            Dim dbCDocfa As System.Data.Common.DbConnection = Nothing
            Dim dbCTarsu As System.Data.Common.DbConnection = Nothing
            Dim dbCCatasto As System.Data.Common.DbConnection = Nothing
            Try

            If lblDocfaConnesso.Visible Then
                dbCDocfa = DBDocfa.GetNewConnection
            End If
            If lblTarsuConnesso.Visible Then
                dbCTarsu = DBTarsu.GetNewConnection
            End If
            If lblCatastoConnesso.Visible Then
                dbCCatasto = DBCatasto.GetNewConnection
            End If


            ' Shows 0 of 100 while the reset and the full read run, before the row count is known.
            SettaProgresso(0, 100, "Preparazione dei dati da indicizzare in corso", 2, 2)

            ' Clears the flags on every property first, so rows skipped by the identifier test
            ' below, or left unreached after a cancel, end up NULL rather than keeping values from
            ' an earlier run.
            ssql = " UPDATE ENT_TARSUOggetti SET IncrociaCatasto=NULL,IncrociaDocfa=NULL,IncrociaDatiMetrici=NULL "
            DB.ExecQry(ssql, dbC, Nothing)

            ssql = "  SELECT * "
            ssql += " FROM ENT_TARSUOggetti "
            DB.ExecQry(ssql, TmpIncroci, dbC, Nothing)

            For i As Integer = 0 To TmpIncroci.Rows.Count - 1

                ' Uses i + 1 so the last row reports 100%; e.g. row index 2 of 3 rows shows 3 of
                ' 3.
                SettaProgresso(i + 1, TmpIncroci.Rows.Count, "Incrocio degli immobili", 2, 2)

                ' A property is matched only when sheet, parcel number and subunit are all
                ' non-blank; section may be blank. The cancel check sits inside this block, so a
                ' cancel request is acted on only after a row that passes this test.
                If Not ((TmpIncroci.Rows(i)("FoglioCatastale").ToString.Trim = "") Or (TmpIncroci.Rows(i)("NumeroMappaleCatastale").ToString.Trim = "") Or (TmpIncroci.Rows(i)("SubalternoCatastale").ToString.Trim = "")) Then


                    'inizio ricerche per l'immobile corrente
                    ValoreDocfa = ""
                    Valore = ""
                    ValoreCatasto = ""
                    'INCROCIO DOCFA
                    If lblDocfaConnesso.Visible Then
                        ssql = "  SELECT * "
                        ssql += " FROM DocfaIndicizzazione "
                        ssql += " WHERE 1=1 "
                        ' A blank section matches rows whose section is NULL or empty, instead of
                        ' comparing against an empty literal.
                        If TmpIncroci.Rows(i)("SezioneCatastale").ToString.Trim.Trim = "" Then
                            ssql += " AND (Sezione IS NULL OR Sezione='')"
                        Else
                            ssql += " AND Sezione=" & DBDocfa.fStr(TmpIncroci.Rows(i)("SezioneCatastale").ToString.Trim.Trim)
                        End If
                        ssql += " AND Foglio=" & DBDocfa.fStr(TmpIncroci.Rows(i)("FoglioCatastale").ToString.Trim.Trim)
                        ssql += " AND Numero=" & DBDocfa.fStr(TmpIncroci.Rows(i)("NumeroMappaleCatastale").ToString.Trim.Trim)
                        ssql += " AND Subalterno=" & DBDocfa.fStr(TmpIncroci.Rows(i)("SubalternoCatastale").ToString.Trim.Trim)

                        DBDocfa.ExecQry(ssql, TmpIncroci2, dbCDocfa, Nothing)
                        If TmpIncroci2.Rows.Count > 0 Then
                            ValoreDocfa = "S"
                        End If
                    End If

                    'INCROCIO METRICI
                    If lblTarsuConnesso.Visible Then
                        ssql = "  SELECT * "
                        ssql += " FROM Identificativo "
                        ssql += " WHERE 1=1 "
                        If TmpIncroci.Rows(i)("SezioneCatastale").ToString.Trim.Trim = "" Then
                            ssql += " AND (SezUrb IS NULL OR SezUrb='')"
                        Else
                            ' The column side of each comparison is an expression assembled by DB
                            ' helper calls on the column name, while the right side is a quoted
                            ' literal from DBDocfa.fStr; the whole text is run on the Tarsu
                            ' connection.
                            ssql += " AND " & DB.IIf(DB.IsNumeric("Identificativo.SezUrb"), DB.fCnStr(DB.fCnLng("Identificativo.SezUrb")), "Identificativo.SezUrb") & "=" & DBDocfa.fStr(TmpIncroci.Rows(i)("SezioneCatastale").ToString.Trim.Trim)
                        End If
                        ssql += " AND " & DB.IIf(DB.IsNumeric("Identificativo.Foglio"), DB.fCnStr(DB.fCnLng("Identificativo.Foglio")), "Identificativo.Foglio") & "=" & DBDocfa.fStr(TmpIncroci.Rows(i)("FoglioCatastale").ToString.Trim.Trim)
                        ssql += " AND " & DB.IIf(DB.IsNumeric("Identificativo.Numero"), DB.fCnStr(DB.fCnLng("Identificativo.Numero")), "Identificativo.Numero") & "=" & DBDocfa.fStr(TmpIncroci.Rows(i)("NumeroMappaleCatastale").ToString.Trim.Trim)
                        ssql += " AND " & DB.IIf(DB.IsNumeric("Identificativo.Sub"), DB.fCnStr(DB.fCnLng("Identificativo.Sub")), "Identificativo.Sub") & "=" & DBDocfa.fStr(TmpIncroci.Rows(i)("SubalternoCatastale").ToString.Trim.Trim)

                        ' TmpIncroci2 is refilled by each lookup; only its row count matters, and
                        ' any count above zero sets the flag.
                        DBTarsu.ExecQry(ssql, TmpIncroci2, dbCTarsu, Nothing)
                        If TmpIncroci2.Rows.Count > 0 Then
                            Valore = "S"
                        End If
                    End If

                    If lblCatastoConnesso.Visible Then
                        'catasto
                        ssql = "  SELECT * "
                        ssql += " FROM CAT_FabbricatiIdentificativi "
                        ssql += " WHERE 1=1 "
                        If TmpIncroci.Rows(i)("SezioneCatastale").ToString.Trim.Trim = "" Then
                            ssql += " AND (SezioneUrbana IS NULL OR SezioneUrbana='')"
                        Else
                            ssql += " AND SezioneUrbana=" & DBDocfa.fStr(TmpIncroci.Rows(i)("SezioneCatastale").ToString.Trim.Trim)
                        End If
                        ssql += " AND Foglio=" & DBDocfa.fStr(TmpIncroci.Rows(i)("FoglioCatastale").ToString.Trim.Trim)
                        ssql += " AND Numero=" & DBDocfa.fStr(TmpIncroci.Rows(i)("NumeroMappaleCatastale").ToString.Trim.Trim)
                        ssql += " AND Subalterno=" & DBDocfa.fStr(TmpIncroci.Rows(i)("SubalternoCatastale").ToString.Trim.Trim)
                        ' Same four-part identifier test as the Docfa lookup, against the Catasto
                        ' fabricated-unit identifiers.
                        DBCatasto.ExecQry(ssql, TmpIncroci2, dbCCatasto, Nothing)
                        If TmpIncroci2.Rows.Count > 0 Then
                            ValoreCatasto = "S"
                        End If
                    End If

                    'AGGIORNAMENTO DEL RECORD TARSU con i valori di incrocio
                    ssql = " UPDATE ENT_TARSUOggetti"
                    ssql += " SET"
                    ' Each flag is "S" when its lookup found at least one row, otherwise the empty
                    ' string passed through fStr; a source that is not connected always yields the
                    ' empty value.
                    ssql += " IncrociaCatasto=" & DB.fStr(ValoreCatasto)
                    ssql += ",IncrociaDocfa=" & DB.fStr(ValoreDocfa)
                    ssql += ",IncrociaDatiMetrici=" & DB.fStr(Valore)
                    ' A property row is identified by the four columns declaration year,
                    ' declaration number, contributor code and object code.
                    ssql += " WHERE AnnoDichiarazione=" & DB.fNum(TmpIncroci.Rows(i)("AnnoDichiarazione").ToString)
                    ssql += " AND NumeroDichiarazione=" & DB.fNum(TmpIncroci.Rows(i)("NumeroDichiarazione").ToString)
                    ssql += " AND CodiceContribuente=" & DB.fNum(TmpIncroci.Rows(i)("CodiceContribuente").ToString)
                    ssql += " AND CodiceOggetto=" & DB.fNum(TmpIncroci.Rows(i)("CodiceOggetto").ToString)
                    DB.ExecQry(ssql, dbC, Nothing)

                    If annullaOperazione Then Exit For
                End If
            Next
            Finally
                ' Connections are disposed in reverse order of opening, including when a query
                ' throws; the exception still propagates to DoWork, which reports it.
                If dbCCatasto IsNot Nothing Then dbCCatasto.Dispose()
                If dbCTarsu IsNot Nothing Then dbCTarsu.Dispose()
                If dbCDocfa IsNot Nothing Then dbCDocfa.Dispose()
                If dbC IsNot Nothing Then dbC.Dispose()
            End Try
           
        End If
    End Sub


    ''' <summary>
    ''' Runs only when neither step was cancelled, so TARSUGestionale.AggiornaSincronizzazione is
    ''' called only after both loops ran to the end.
    ''' </summary>
    Sub SincronizzazioneConclusa()
        If Not annullaOperazione Then
            TARSUGestionale.AggiornaSincronizzazione()
        End If
    End Sub

    ''' <summary>
    ''' Step 1 of 2: for each TARSU contributor, looks up the fiscal code and VAT number in each
    ''' connected database and writes the three flags back, keyed by CodiceContribuente.
    ''' </summary>
    Sub SincronizzaContribuenti()

        If Not annullaOperazione Then
            Dim ssql As String
            Dim TmpIncroci As DataTable = Nothing
            Dim TmpIncroci2 As DataTable = Nothing

            Dim Valore As String
            Dim ValoreCatasto As String
            Dim ValoreDocfa As String

            Dim dbC As System.Data.Common.DbConnection = DB.GetNewConnection
            Dim dbCDocfa As System.Data.Common.DbConnection = Nothing
            Dim dbCTarsu As System.Data.Common.DbConnection = Nothing
            Dim dbCCatasto As System.Data.Common.DbConnection = Nothing
            Try

            If lblDocfaConnesso.Visible Then
                dbCDocfa = DBDocfa.GetNewConnection
            End If
            If lblTarsuConnesso.Visible Then
                dbCTarsu = DBTarsu.GetNewConnection
            End If
            If lblCatastoConnesso.Visible Then
                dbCCatasto = DBCatasto.GetNewConnection
            End If


            SettaProgresso(0, 100, "Preparazione dei dati da indicizzare in corso", 1, 2)

            ' Clears the flags on every contributor first, so contributors left unprocessed after
            ' a cancel end up NULL.
            ssql = " UPDATE ENT_TARSUAnagraficheContribuenti SET IncrociaCatasto=NULL,IncrociaDocfa=NULL,IncrociaDatiMetrici=NULL "
            DB.ExecQry(ssql, dbC, Nothing)

            ssql = "  SELECT * "
            ssql += " FROM ENT_TARSUAnagraficheContribuenti "
            DB.ExecQry(ssql, TmpIncroci, dbC, Nothing)

            For i As Integer = 0 To TmpIncroci.Rows.Count - 1
                ' Unlike the property loop, every contributor row is processed, and the cancel
                ' check below runs after each one.
                SettaProgresso(i + 1, TmpIncroci.Rows.Count, "Incrocio dei contribuenti", 1, 2)

                'inizio ricerche per il contribuente corrente
                ValoreDocfa = ""
                Valore = ""
                ValoreCatasto = ""
                'INCROCIO DOCFA
                If lblDocfaConnesso.Visible Then
                    ssql = "  SELECT * "
                    ssql += " FROM DocfaIndicizzazione "
                    ' The base condition 1=0 matches nothing, so each OR clause adds one
                    ' alternative; e.g. a 16-character fiscal code with an empty VAT number adds
                    ' one clause, and when both values are shorter than 11 characters the query
                    ' returns no rows and the flag stays empty.
                    ssql += " WHERE 1=0 "
                    If TmpIncroci.Rows(i)("CodiceFiscale").ToString.Length >= 11 Then
                        ' LIKE with % on both sides matches any row whose IntestatariCF contains
                        ' the code anywhere in its text, not only an exact match.
                        ssql += "  OR IntestatariCF LIKE " + DBDocfa.fStr("%" & TmpIncroci.Rows(i)("CodiceFiscale").ToString & "%")
                    End If
                    If TmpIncroci.Rows(i)("PartitaIVA").ToString.Length >= 11 Then
                        ssql += "  OR IntestatariCF LIKE " + DBDocfa.fStr("%" & TmpIncroci.Rows(i)("PartitaIVA").ToString & "%")
                    End If

                    DBDocfa.ExecQry(ssql, TmpIncroci2, dbCDocfa, Nothing)
                    If TmpIncroci2.Rows.Count > 0 Then
                        ValoreDocfa = "S"
                    End If
                End If

                'INCROCIO METRICI
                If lblTarsuConnesso.Visible Then
                    ' Looks the code up in both Pf and Pnf, each with its own 1=0 base, and joins
                    ' them with UNION; a hit in either table sets the flag.
                    ssql = "  SELECT IdSog "
                    ssql += " FROM Pf "
                    ssql += " WHERE 1=0 "
                    If TmpIncroci.Rows(i)("CodiceFiscale").ToString.Length >= 11 Then
                        ssql += "  OR CF = " & DBDocfa.fStr(TmpIncroci.Rows(i)("CodiceFiscale").ToString)
                    End If
                    If TmpIncroci.Rows(i)("PartitaIVA").ToString.Length >= 11 Then
                        ssql += "  OR CF = " & DBDocfa.fStr(TmpIncroci.Rows(i)("PartitaIVA").ToString)
                    End If
                    ssql += " UNION "
                    ssql += " SELECT IdSog "
                    ssql += " FROM Pnf "
                    ssql += " WHERE 1=0 "
                    If TmpIncroci.Rows(i)("CodiceFiscale").ToString.Length >= 11 Then
                        ssql += "  OR CF = " & DBDocfa.fStr(TmpIncroci.Rows(i)("CodiceFiscale").ToString)
                    End If
                    If TmpIncroci.Rows(i)("PartitaIVA").ToString.Length >= 11 Then
                        ssql += "  OR CF = " & DBDocfa.fStr(TmpIncroci.Rows(i)("PartitaIVA").ToString)
                    End If

                    DBTarsu.ExecQry(ssql, TmpIncroci2, dbCTarsu, Nothing)
                    If TmpIncroci2.Rows.Count > 0 Then
                        Valore = "S"
                    End If
                End If

                If lblCatastoConnesso.Visible Then
                    'catasto
                    ssql = "  SELECT IDSoggettoPF "
                    ssql += " FROM CAT_SoggettiPF "
                    ssql += " WHERE 1=0 "
                    If TmpIncroci.Rows(i)("CodiceFiscale").ToString.Length >= 11 Then
                        ssql += "  OR CodiceFiscale = " + DBDocfa.fStr(TmpIncroci.Rows(i)("CodiceFiscale").ToString)
                    End If
                    If TmpIncroci.Rows(i)("PartitaIVA").ToString.Length >= 11 Then
                        ssql += "  OR CodiceFiscale = " + DBDocfa.fStr(TmpIncroci.Rows(i)("PartitaIVA").ToString)
                    End If
                    ssql += " UNION "
                    ssql += " SELECT IDSoggettoPG "
                    ssql += " FROM CAT_SoggettiPG "
                    ssql += " WHERE 1=0 "
                    If TmpIncroci.Rows(i)("CodiceFiscale").ToString.Length >= 11 Then
                        ssql += "  OR CodiceFiscale = " + DBDocfa.fStr(TmpIncroci.Rows(i)("CodiceFiscale").ToString)
                    End If
                    If TmpIncroci.Rows(i)("PartitaIVA").ToString.Length >= 11 Then
                        ssql += "  OR CodiceFiscale = " + DBDocfa.fStr(TmpIncroci.Rows(i)("PartitaIVA").ToString)
                    End If

                    DBCatasto.ExecQry(ssql, TmpIncroci2, dbCCatasto, Nothing)
                    If TmpIncroci2.Rows.Count > 0 Then
                        ValoreCatasto = "S"
                    End If
                End If

                'AGGIORNAMENTO DEL RECORD TARSU con i valori di incrocio
                ssql = " UPDATE ENT_TARSUAnagraficheContribuenti"
                ssql += " SET"
                ssql += " IncrociaCatasto=" & DB.fStr(ValoreCatasto)
                ssql += ",IncrociaDocfa=" & DB.fStr(ValoreDocfa)
                ssql += ",IncrociaDatiMetrici=" & DB.fStr(Valore)
                ' Contributors are identified by CodiceContribuente alone.
                ssql += " WHERE CodiceContribuente=" & DB.fNum(TmpIncroci.Rows(i)("CodiceContribuente").ToString)
                DB.ExecQry(ssql, dbC, Nothing)

                ' Leaves the loop after the current contributor is written, and the Finally then
                ' closes the connections.
                If annullaOperazione Then Exit For
            Next
            Finally
                If dbCCatasto IsNot Nothing Then dbCCatasto.Dispose()
                If dbCTarsu IsNot Nothing Then dbCTarsu.Dispose()
                If dbCDocfa IsNot Nothing Then dbCDocfa.Dispose()
                If dbC IsNot Nothing Then dbC.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Called from the worker thread; Invoke runs the same method synchronously on the UI thread,
    ''' so the worker waits until the controls are updated. The percentage is corrente / max * 100
    ''' rounded to two decimals, e.g. 1 of 3 gives 33.33, then formatted by Fn.FormattaVirgola.
    ''' Callers only pass max as either 100 or a row count of at least 1, because the loops do not
    ''' run on an empty table.
    ''' </summary>
    Sub SettaProgresso(ByVal corrente As Integer, ByVal max As Integer, ByVal descrizione As String, ByVal passoCorrente As Integer, ByVal passoMax As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(mySettaProgressoDelegato, corrente, max, descrizione, passoCorrente, passoMax)
        Else
            ' Maximum is set before Value so Value stays within range; e.g. after the preparation
            ' call sets Maximum to 100, a 250-row loop setting Value to 150 first would make the
            ' ProgressBar throw.
            pbarStatoIncroci.Maximum = max
            pbarStatoIncroci.Value = corrente
            ' Refresh repaints at once so the bar and text keep up while many quick updates
            ' arrive.
            pbarStatoIncroci.Refresh()
            lblPercentuale.Text = "Passo " + passoCorrente.ToString + " di " + passoMax.ToString + ": completamento " & Fn.FormattaVirgola(Math.Round(corrente / max * 100, 2).ToString) & " %"
            lblDescrizione.Text = descrizione
            lblDescrizione.Refresh()
        End If
    End Sub


End Class
