' Runs a two-step DOCFA/FMD synchronisation on a BackgroundWorker as soon as the form loads. First
' it marks DOCFA units that match FMD variation rows, then it rebuilds the DocfaIndicizzazione
' table from the joined DOCFA tables, and finally it sets Sincronizzazione.Stato. The marks
' written in the first step are the FMD columns that the second step's query reads back, so the
' order matters. Cancellation is a shared flag: the UI thread sets it, and the worker polls it.
' Progress goes through SettaProgresso, which marshals itself onto the UI thread.
Imports SharedUtils

Public Class frmSincronizza

    ''' <summary>
    ''' Written on the UI thread by the cancel button and read on the worker thread. It is checked
    ''' at the start of each step and after each loop row, so a cancel takes effect only at the next
    ''' check. The row in progress is always finished first.
    ''' </summary>
    Private annullaOperazione As Boolean
    ''' <summary>
    ''' True only while the cancel confirmation dialog is open; it is reset to False as soon as the
    ''' dialog closes, whatever the answer.
    ''' </summary>
    Private pausaOperazione As Boolean

    ''' <summary>
    ''' Has the same signature as SettaProgresso, so that method can be passed to Control.Invoke
    ''' with its five arguments boxed in an Object array.
    ''' </summary>
    Delegate Sub SettaProgressoDelegato(ByVal corrente As Integer, ByVal max As Integer, ByVal descrizione As String, ByVal passoCorrente As Integer, ByVal passoMax As Integer)
    ''' <summary>
    ''' Created once per form instance and bound to SettaProgresso. A marshalled call re-enters that
    ''' same method, now on the UI thread, where InvokeRequired is False.
    ''' </summary>
    Private mySettaProgressoDelegato As New SettaProgressoDelegato(AddressOf SettaProgresso)
    ''' <summary>
    ''' Cancellation is cooperative: the worker keeps running until its next flag check. Database
    ''' changes already made in the current step are not undone by the cancel.
    ''' </summary>
    Private Sub btnAnnullaOperazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaOperazione.Click
        pausaOperazione = True
        ' Answering No leaves annullaOperazione unchanged, so the run simply continues.
        If MessageBox.Show("Annullare l'operazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            annullaOperazione = True
        End If
        pausaOperazione = False
    End Sub
    ''' <summary>
    ''' While the worker is busy, every close attempt is refused. The form closes itself from
    ''' RunWorkerCompleted, at which point IsBusy is already False and this check lets the close
    ''' through.
    ''' </summary>
    Private Sub frmSincronizzaDocfaFMD_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bckSincronizza.IsBusy Then
            MessageBox.Show("E' in corso la procedura di sincronizzazione." + vbCrLf + "Fare click sul pulsante ANNULLA per terminare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Both flags are cleared before the worker starts, so each opening of the form begins a fresh,
    ''' uncancelled run without any user action.
    ''' </summary>
    Private Sub frmSincronizza_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        annullaOperazione = False
        pausaOperazione = False

        bckSincronizza.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' The three steps must run in this order. SincronizzaDocfaFMD writes FMD, FMDOrigSez/Fog/Num,
    ''' fIDFMDImmobile and FMDPeriodoRiferimento into UnitaImmobiliari, and IndicizzaDatiDocfa's
    ''' query then copies those columns into the index. Each step exits early when cancelled, so
    ''' after a cancel the remaining steps do nothing.
    ''' </summary>
    Private Sub bckSincronizza_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckSincronizza.DoWork
        Try
            Me.SincronizzaDocfaFMD()
            Me.IndicizzaDatiDocfa()
            Me.SincronizzazioneConclusa()


            ' The result is a two-element array: element 0 is the error flag, element 1 the
            ' message. A cancelled run also ends here, with no error, and is told apart later by
            ' annullaOperazione.
            e.Result = New Object() {False, ""}
        Catch ex As Exception
            ' An exception from any step skips the remaining steps, including
            ' SincronizzazioneConclusa, so Stato is not updated. Only the exception text reaches
            ' the UI thread.
            e.Result = New Object() {True, ex.Message}
        End Try
    End Sub
    Private Sub bckSincronizza_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckSincronizza.RunWorkerCompleted
        ' e.Result(0) is an Object holding the Boolean set in DoWork, and it is converted
        ' implicitly for the If test.
        If e.Result(0) Then
            ' The exception message is appended directly after the colon, with no separator.
            MessageBox.Show("Si è verificato il seguente errore durante l'incrocio dei dati:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' With no error, the cancel flag alone decides between the success and the cancelled
            ' message.
            If annullaOperazione = False Then
                MessageBox.Show("Sincronizzazione avvenuta con successo", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Sincronizzazione annullata", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        ' Closing here passes the FormClosing check because the worker is no longer busy.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Step 2 of 2. It empties DocfaIndicizzazione, reads one row per DOCFA unit from the joined
    ''' query, and for each row runs six follow-up lookups (Annotazioni, RecordB, N, H, I, Q). It
    ''' fills an Indicizzazione object, deriving the surface fields by category prefix, then calls
    ''' Inserisci on it.
    ''' </summary>
    Public Sub IndicizzaDatiDocfa()
        If annullaOperazione Then
            Exit Sub
        End If

        Dim tab As DataTable = Nothing
        Dim sql As String

        ' Sets max 100 and current 0 just to switch the labels to step 2 at 0% while the main
        ' query runs.
        Me.SettaProgresso(0, 100, "Preparazione dei dati da indicizzare in corso", 2, 2)

        ' Rows are deleted before any rebuild, so a cancel or an error partway leaves only the
        ' rows inserted so far.
        DB.ExecQry("DELETE FROM DocfaIndicizzazione")


        ' DISTINCT collapses rows that differ only in joined columns not selected here. For
        ' example, a unit with three Intestati rows yields three identical rows, which become one.
        sql = "  SELECT DISTINCT UnitaImmobiliari.fIDImport, UnitaImmobiliari.fIDImportIDDocfa,UnitaImmobiliari.IDUnitaImmobiliari,UnitaImmobiliari.FMD,"
        sql += "                'D' AS Provenienza, UnitaImmobiliari.Sezione, UnitaImmobiliari.Foglio, UnitaImmobiliari.Numero,"
        sql += "                UnitaImmobiliari.Denominatore, UnitaImmobiliari.Subalterno,UnitaImmobiliari.TipoOperazione, "
        sql += "                Schede.NomeFilePlanimetrico,ImportDocfa.PeriodoRiferimento, DatiGenerali.fIDDocfa, UnitaImmobiliari.Categoria,"
        sql += "                UnitaImmobiliari.Piano1, UnitaImmobiliari.Classe,UnitaImmobiliari.SuperficieCatastale,UnitaImmobiliari.RenditaCatastale, "
        sql += "                UnitaImmobiliari.ProgressivoVariazione,UnitaImmobiliari.ProgressivoRecord, "
        sql += "                UnitaImmobiliari.Indirizzo, UnitaImmobiliari.Civico1, DatiGenerali.DataRealizzazioneVariazione, DatiDichiarante.CognomeDichiarante, DatiDichiarante.NomeDichiarante,DatiGenerali.CFIntestatariAggregati,DatiGenerali.DenominazioneIntestatariAggregati,fIDFMDImmobile AS IDFMDImmobile, "
        sql += "                UnitaImmobiliari.FMDOrigSez,UnitaImmobiliari.FMDOrigFog,UnitaImmobiliari.FMDOrigNum,UnitaImmobiliari.FMDPeriodoRiferimento,DatiGenerali.FlagFinanziaria2005,DatiGenerali.NumeroMappale,DatiGenerali.CausalePresentazione "
        sql += " FROM ((((((UnitaImmobiliari"
        sql += "        LEFT JOIN DatiGenerali    ON DatiGenerali.fIDImportIDDocfa = UnitaImmobiliari.fIDImportIDDocfa) "
        sql += "        LEFT JOIN DatiDichiarante ON DatiGenerali.fIDImportIDDocfa = DatiDichiarante.fIDImportIDDocfa) "
        sql += "        LEFT JOIN Intestati       ON UnitaImmobiliari.fIDImportIDDocfa = Intestati.fIDImportIDDocfa) "
        ' The unit matches DatiCensuari on section, sheet, number, subaltern and document. The
        ' Denominatore test also accepts any DatiCensuari denominator when the unit's own
        ' Denominatore is NULL.
        sql += "        LEFT JOIN DatiCensuari    ON (UnitaImmobiliari.Sezione = DatiCensuari.SezioneUrbana) "
        sql += "                                     AND (UnitaImmobiliari.Foglio = DatiCensuari.Foglio)"
        sql += "                                     AND (UnitaImmobiliari.Numero = DatiCensuari.Numero) "
        sql += "                                     AND (UnitaImmobiliari.Denominatore = DatiCensuari.Denominatore OR UnitaImmobiliari.Denominatore IS NULL) "
        sql += "                                     AND (UnitaImmobiliari.Subalterno = DatiCensuari.Subalterno) "
        sql += "                                     AND (UnitaImmobiliari.fIDImportIDDocfa = DatiCensuari.fIDImportIDDocfa)) "
        sql += "        LEFT JOIN Schede          ON (DatiCensuari.fIDImportIDDocfa = Schede.fIDImportIDDocfa) "
        sql += "                                     AND (DatiCensuari.IdentificativoImmobile = Schede.IdentificativoImmobile)) "
        ' All joins are LEFT, so every UnitaImmobiliari row appears even without related data. The
        ' missing columns come back as DBNull, and ToString turns them into "" below.
        sql += "        LEFT JOIN ImportDocfa ON UnitaImmobiliari.fIDImport=ImportDocfa.IDImport) "


        DB.ExecQry(sql, tab)

        ' With no rows the loop body never runs and the table stays empty. Cancellation is tested
        ' at the end of each iteration, after the insert.
        For i As Integer = 0 To tab.Rows.Count - 1

            ' i + 1 against Rows.Count makes the last row show 100%. Rows.Count is at least 1
            ' inside the loop, so the percentage never divides by zero.
            Me.SettaProgresso(i + 1, tab.Rows.Count, "Indicizzazione dati in corso", 2, 2)

            Dim indicizzazione As New Indicizzazione

            Dim annotazioniTab As DataTable = Nothing
            ' Annotations are ordered by IDAnnotazioni because they are concatenated in that order
            ' further down.
            sql = "  SELECT Annotazioni.Annotazioni "
            sql += " FROM Annotazioni  "
            sql += " WHERE Annotazioni.fIDImportIDDocfa= " & DB.fStr(tab.Rows(i).Item("fIDImportIDDocfa").ToString)
            sql += " ORDER BY IDAnnotazioni "
            DB.ExecQry(sql, annotazioniTab)

            Dim recordBTab As New DataTable
            ' Only the first returned row is used, for AnnoCostruzione and AnnoRistrutturazione.
            ' RecordB has no subaltern condition, so every subaltern on the same parcel and
            ' variation shares it.
            sql = "  SELECT AnnoCostruzione,AnnoRistrutturazione "
            sql += " FROM RecordB "
            sql += " WHERE  RecordB.Sezione = " & DB.fStr(tab.Rows(i).Item("Sezione").ToString)
            sql += "        AND RecordB.Foglio = " & DB.fStr(tab.Rows(i).Item("Foglio").ToString)
            sql += "        AND RecordB.Numero = " & DB.fStr(tab.Rows(i).Item("Numero").ToString)
            ' The denominator filter is added only when the unit has one. Without it, RecordB rows
            ' with any denominator match.
            If tab.Rows(i).Item("Denominatore").ToString <> "" Then
                sql += " AND RecordB.Denominatore = " & DB.fNum(tab.Rows(i).Item("Denominatore").ToString)
            End If

            sql += "        AND RecordB.ProgressivoVariazione = " & DB.fNum(tab.Rows(i).Item("ProgressivoVariazione").ToString)
            sql += "        AND RecordB.fIDImportIDDocfa = " & DB.fStr(tab.Rows(i).Item("fIDImportIDDocfa").ToString)
            DB.ExecQry(sql, recordBTab)


            Dim recordNTab As New DataTable
            ' Matched on document, variation and record progressive. Its AreaTotaleLorda is used
            ' only for categories starting with "D".
            sql = "  SELECT AreaTotaleLorda "
            sql += " FROM RecordN "
            sql += " WHERE fIDImportIDDocfa=" & DB.fStr(tab.Rows(i).Item("fIDImportIDDocfa").ToString)
            sql += "        AND ProgressivoVariazione= " & DB.fNum(tab.Rows(i).Item("ProgressivoVariazione").ToString)
            sql += "        AND ProgressivoRecord=" & DB.fNum(tab.Rows(i).Item("ProgressivoRecord").ToString)
            DB.ExecQry(sql, recordNTab)


            Dim recordHTab As New DataTable
            ' Only the first-slot UIU identifiers (suffix 1) are compared with the unit. The first
            ' returned row feeds most of the surface, height and pertinence fields below.
            sql = "  SELECT  LocaliPrincipaliSuperficieLorda1,LocaliAccessoriDirettiSuperficieLorda1,LocaliAccessoriIndirettiSuperficieLorda1,"
            sql += "    LocaliAccessoriIndirettiSuperficieLorda2,VaniPrincipaliSuperficieLorda,LocaliPrincipaliSuperficieUtile1,"
            sql += "    LocaliAccessoriDirettiSuperficieUtile1,LocaliAccessoriIndirettiSuperficieUtile1,LocaliAccessoriIndirettiSuperficieUtile2,"
            sql += "    VaniProncipaliSuperficie, AccessoriDirettiSuperficie1, AccessoriDirettiSuperficie2, AccessoriIndirettiSuperficieLorda,DipendenzeUsoEsclusivoSuperficieLorda1,DipendenzeUsoEsclusivoSuperficieLordaAltro1,  "
            sql += "    PertinenzeUsoEsclusivoSuperficie,LocaliAccessoriDirettiSuperficieUtile1,LocaliAccessoriIndirettiSuperficieUtile1,LocaliAccessoriIndirettiSuperficieUtile2,PertinenzeUsoEsclusivoSuperficieLorda1, "
            sql += "    AltezzaMediaLocaliPrincipali,AltezzaMediaUIU "
            sql += " FROM RecordH "
            sql += " WHERE  RecordH.UIUSezione1 = " & DB.fStr(tab.Rows(i).Item("Sezione").ToString)
            sql += "        AND RecordH.UIUFoglio1 = " & DB.fStr(tab.Rows(i).Item("Foglio").ToString)
            sql += "        AND RecordH.UIUNumero1 = " & DB.fStr(tab.Rows(i).Item("Numero").ToString)
            If tab.Rows(i).Item("Denominatore").ToString <> "" Then
                sql += " AND RecordH.UIUDenominatore1 = " & DB.fNum(tab.Rows(i).Item("Denominatore").ToString)
            End If

            sql += "        AND RecordH.UIUSubalterno1 = " & DB.fStr(tab.Rows(i).Item("Subalterno").ToString)
            sql += "        AND RecordH.ProgressivoVariazione = " & DB.fNum(tab.Rows(i).Item("ProgressivoVariazione").ToString)
            sql += "        AND RecordH.fIDImportIDDocfa = " & DB.fStr(tab.Rows(i).Item("fIDImportIDDocfa").ToString)

            DB.ExecQry(sql, recordHTab)

            Dim recordITab As New DataTable
            ' The first row's DestinazioneUso is copied as is; with no row the field stays "".
            sql = "  SELECT DestinazioneUso "
            sql += " FROM RecordI "
            sql += " WHERE fIDImportIDDocfa=" & DB.fStr(tab.Rows(i).Item("fIDImportIDDocfa").ToString)
            sql += "        AND ProgressivoVariazione= " & DB.fNum(tab.Rows(i).Item("ProgressivoVariazione").ToString)
            sql += "        AND ProgressivoRecord=" & DB.fNum(tab.Rows(i).Item("ProgressivoRecord").ToString)
            DB.ExecQry(sql, recordITab)

            Dim recordQTab As New DataTable
            ' Matched only on document and variation, without a record progressive. Its first row
            ' is used for categories starting with "E".
            sql = "  SELECT SuperficieSviluppata,SuperficieCoperta "
            sql += " FROM RecordQ "
            sql += " WHERE fIDImportIDDocfa=" & DB.fStr(tab.Rows(i).Item("fIDImportIDDocfa").ToString)
            sql += "        AND ProgressivoVariazione= " & DB.fNum(tab.Rows(i).Item("ProgressivoVariazione").ToString)
            DB.ExecQry(sql, recordQTab)


            With indicizzazione
                ' FMD holds "FMD" only for units flagged 'S' by SincronizzaDocfaFMD in this same
                ' run; all others were reset to NULL there and give "".
                .FMD = IIf(tab.Rows(i).Item("FMD").ToString = "S", "FMD", "")
                .Sezione = tab.Rows(i).Item("Sezione").ToString
                .Foglio = tab.Rows(i).Item("Foglio").ToString
                .Numero = tab.Rows(i).Item("Numero").ToString
                .Denominatore = tab.Rows(i).Item("Denominatore").ToString
                .Subalterno = tab.Rows(i).Item("Subalterno").ToString
                .TipoOperazione = tab.Rows(i).Item("TipoOperazione").ToString
                .Planimetria = tab.Rows(i).Item("NomeFilePlanimetrico").ToString
                .PeriodoRiferimento = tab.Rows(i).Item("PeriodoRiferimento").ToString
                .ProtocolloDOCFA = tab.Rows(i).Item("fIDDocfa").ToString
                If recordBTab.Rows.Count > 0 Then
                    .AnnoCostruzione = recordBTab.Rows(0).Item("AnnoCostruzione").ToString
                    .AnnoRistrutturazione = recordBTab.Rows(0).Item("AnnoRistrutturazione").ToString
                End If
                .Categoria = tab.Rows(i).Item("Categoria").ToString
                .Piano = tab.Rows(i).Item("Piano1").ToString
                .Classe = tab.Rows(i).Item("Classe").ToString
                .SuperficieCatastale = tab.Rows(i).Item("SuperficieCatastale").ToString
                .Rendita = tab.Rows(i).Item("RenditaCatastale").ToString
                'Sup.TOT.MOD.2 NB.
                .SupTotMod2NB = ""
                ' For "D" categories the value is RecordN.AreaTotaleLorda, and for "E" it is
                ' RecordQ.SuperficieSviluppata. Every other category, or a missing record, leaves
                ' it "".
                If .Categoria.StartsWith("D") Then
                    If recordNTab.Rows.Count > 0 Then .SupTotMod2NB = recordNTab.Rows(0).Item("AreaTotaleLorda").ToString
                Else
                    If .Categoria.StartsWith("E") Then
                        If recordQTab.Rows.Count > 0 Then .SupTotMod2NB = recordQTab.Rows(0).Item("SuperficieSviluppata").ToString
                    End If
                End If

                '  Sup lorda a
                .SupLordaA = ""
                ' For "C" categories the value is the Integer sum of four gross areas, each added
                ' only when non-empty, with the text converted implicitly. For example, 50, "", 10
                ' and 5 give 65. If all four are empty the field stays "" rather than "0". Text
                ' that does not convert to Integer raises an exception, which ends the whole run.
                If .Categoria.StartsWith("C") Then
                    If recordHTab.Rows.Count > 0 Then
                        Dim tot As Integer = 0
                        If recordHTab.Rows(0).Item("LocaliPrincipaliSuperficieLorda1").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliPrincipaliSuperficieLorda1").ToString
                            .SupLordaA = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("LocaliAccessoriDirettiSuperficieLorda1").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliAccessoriDirettiSuperficieLorda1").ToString
                            .SupLordaA = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieLorda1").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieLorda1").ToString
                            .SupLordaA = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieLorda2").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieLorda2").ToString
                            .SupLordaA = tot.ToString
                        End If

                    End If
                Else
                    ' Outside "C": "E" takes RecordQ.SuperficieCoperta, "D" is always blank, and
                    ' any other category takes VaniPrincipaliSuperficieLorda from RecordH.
                    If .Categoria.StartsWith("E") Then
                        If recordQTab.Rows.Count > 0 Then .SupLordaA = recordQTab.Rows(0).Item("SuperficieCoperta").ToString
                    Else
                        If .Categoria.StartsWith("D") Then
                            .SupLordaA = ""
                        Else
                            If recordHTab.Rows.Count > 0 Then .SupLordaA = recordHTab.Rows(0).Item("VaniPrincipaliSuperficieLorda").ToString
                        End If
                    End If

                End If


                '  Sup netta a
                .SupNettaA = ""
                ' "C" sums four useful (net) areas; every other category, including "D" and "E",
                ' sums three RecordH surfaces. As with the gross area, the field stays "" when no
                ' term is present.
                If .Categoria.StartsWith("C") Then
                    If recordHTab.Rows.Count > 0 Then
                        Dim tot As Integer = 0
                        If recordHTab.Rows(0).Item("LocaliPrincipaliSuperficieUtile1").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliPrincipaliSuperficieUtile1").ToString
                            .SupNettaA = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("LocaliAccessoriDirettiSuperficieUtile1").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliAccessoriDirettiSuperficieUtile1")
                            .SupNettaA = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieUtile1").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieUtile1")
                            .SupNettaA = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieUtile2").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieUtile2").ToString
                            .SupNettaA = tot.ToString
                        End If
                    End If
                Else
                    If recordHTab.Rows.Count > 0 Then
                        Dim tot As Integer = 0
                        If recordHTab.Rows(0).Item("VaniProncipaliSuperficie").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("VaniProncipaliSuperficie").ToString
                            .SupNettaA = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("AccessoriDirettiSuperficie1").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("AccessoriDirettiSuperficie1").ToString
                            .SupNettaA = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("AccessoriDirettiSuperficie2").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("AccessoriDirettiSuperficie2").ToString
                            .SupNettaA = tot.ToString
                        End If

                    End If
                End If

                ' superficie netta >=80% superficie lorda a(si/NO)
                .SupNettaMagg80 = ""
                ' Set only when both surfaces have values. The net value is compared with 80% of
                ' the gross value, computed in floating point: gross 100 and net 80 give 80 >= 80,
                ' so "S"; net 79 gives "N".
                If .SupLordaA <> "" And .SupNettaA <> "" Then
                    If CInt(.SupNettaA) >= CInt(.SupLordaA) / 100 * 80 Then
                        .SupNettaMagg80 = "S"
                    Else
                        .SupNettaMagg80 = "N"
                    End If
                End If

                'Acc. ind.BC.
                .AccIndBC = ""
                ' Blank for "C" categories. Otherwise it takes AccessoriIndirettiSuperficieLorda,
                ' or stays "" when RecordH is missing.
                If .Categoria.StartsWith("C") Then
                    .AccIndBC = ""
                Else
                    If recordHTab.Rows.Count > 0 Then
                        .AccIndBC = recordHTab.Rows(0).Item("AccessoriIndirettiSuperficieLorda").ToString
                    End If
                End If

                'Dip.Esclusive D.E.
                .DipEsclusiveDE = ""
                ' "C" takes the Altro1 column, while every other category takes
                ' DipendenzeUsoEsclusivoSuperficieLorda1.
                If .Categoria.StartsWith("C") Then
                    If recordHTab.Rows.Count > 0 Then
                        .DipEsclusiveDE = recordHTab.Rows(0).Item("DipendenzeUsoEsclusivoSuperficieLordaAltro1").ToString
                    End If
                Else
                    If recordHTab.Rows.Count > 0 Then
                        .DipEsclusiveDE = recordHTab.Rows(0).Item("DipendenzeUsoEsclusivoSuperficieLorda1").ToString
                    End If
                End If

                'Pert.Escl.Comune FH.
                .PertinenzeEsclusiveFH = ""
                ' For "C" this sums the pertinence surface plus the same three useful accessory
                ' areas also used in SupNettaA, so those areas count in both fields. For example,
                ' 20, 8, "" and 4 give 32.
                If .Categoria.StartsWith("C") Then
                    If recordHTab.Rows.Count > 0 Then
                        Dim tot As Integer = 0
                        If recordHTab.Rows(0).Item("PertinenzeUsoEsclusivoSuperficie").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("PertinenzeUsoEsclusivoSuperficie").ToString
                            .PertinenzeEsclusiveFH = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("LocaliAccessoriDirettiSuperficieUtile1").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliAccessoriDirettiSuperficieUtile1").ToString
                            .PertinenzeEsclusiveFH = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieUtile1").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieUtile1").ToString
                            .PertinenzeEsclusiveFH = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieUtile2").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("LocaliAccessoriIndirettiSuperficieUtile2").ToString
                            .PertinenzeEsclusiveFH = tot.ToString
                        End If

                    End If
                Else
                    If recordHTab.Rows.Count > 0 Then
                        .PertinenzeEsclusiveFH = recordHTab.Rows(0).Item("PertinenzeUsoEsclusivoSuperficieLorda1").ToString
                    End If
                End If

                '  Altezza 
                .Altezza = ""
                ' "C" uses the mean height of the main rooms, and every other category uses the
                ' mean height of the whole unit.
                If .Categoria.StartsWith("C") Then
                    If recordHTab.Rows.Count > 0 Then
                        .Altezza = recordHTab.Rows(0).Item("AltezzaMediaLocaliPrincipali").ToString
                    End If
                Else
                    If recordHTab.Rows.Count > 0 Then
                        .Altezza = recordHTab.Rows(0).Item("AltezzaMediaUIU").ToString
                    End If
                End If

                '  Aree scoperte
                .AreeScoperte = ""
                ' Only "C" categories get a value: the pertinence surface plus
                ' DipendenzeUsoEsclusivoSuperficieLordaAltro1, summed like the fields above. All
                ' other categories stay "".
                If .Categoria.StartsWith("C") Then
                    If recordHTab.Rows.Count > 0 Then
                        Dim tot As Integer = 0
                        If recordHTab.Rows(0).Item("PertinenzeUsoEsclusivoSuperficie").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("PertinenzeUsoEsclusivoSuperficie").ToString
                            .AreeScoperte = tot.ToString
                        End If
                        If recordHTab.Rows(0).Item("DipendenzeUsoEsclusivoSuperficieLordaAltro1").ToString <> "" Then
                            tot += recordHTab.Rows(0).Item("DipendenzeUsoEsclusivoSuperficieLordaAltro1").ToString
                            .AreeScoperte = tot.ToString
                        End If
                    End If
                Else
                    If recordHTab.Rows.Count > 0 Then
                        .AreeScoperte = ""
                    End If
                End If

                .Indirizzo = tab.Rows(i).Item("Indirizzo").ToString
                .Civico = tab.Rows(i).Item("Civico1").ToString


                .DataRealizzazione = tab.Rows(i).Item("DataRealizzazioneVariazione").ToString
                .DichiaranteCognome = tab.Rows(i).Item("CognomeDichiarante").ToString
                .DichiaranteNome = tab.Rows(i).Item("NomeDichiarante").ToString
                .IntestatariCF = tab.Rows(i).Item("CFIntestatariAggregati").ToString
                .IntestatariDenominazione = tab.Rows(i).Item("DenominazioneIntestatariAggregati").ToString
                .fIDImport = tab.Rows(i).Item("fIDImport").ToString
                .fIDDocfa = tab.Rows(i).Item("fIDDocfa").ToString
                .fIDImportIDDocfa = tab.Rows(i).Item("fIDImportIDDocfa").ToString
                .fIDFMDImmobile = tab.Rows(i).Item("IDFMDImmobile").ToString
                .FMDPeriodoRiferimento = tab.Rows(i).Item("FMDPeriodoRiferimento").ToString
                .FMDOrigSez = tab.Rows(i).Item("FMDOrigSez").ToString
                .FMDOrigFog = tab.Rows(i).Item("FMDOrigFog").ToString
                .FMDOrigNum = tab.Rows(i).Item("FMDOrigNum").ToString
                .FlagFinanziaria2005 = tab.Rows(i).Item("FlagFinanziaria2005").ToString
                .NumeroMappale = tab.Rows(i).Item("NumeroMappale").ToString
                ' The annotation texts are joined with no separator, in IDAnnotazioni order.
                .Annotazioni = ""
                If annotazioniTab.Rows.Count > 0 Then
                    For Each annotaz As DataRow In annotazioniTab.Rows
                        .Annotazioni += annotaz("Annotazioni").ToString

                    Next
                End If

                .CausalePresentazione = tab.Rows(i).Item("CausalePresentazione").ToString

                .DestinazioneUso = ""
                If recordITab.Rows.Count > 0 Then
                    .DestinazioneUso = recordITab.Rows(0).Item("DestinazioneUso").ToString
                End If

                .IDUnitaImmobiliari = tab.Rows(i).Item("IDUnitaImmobiliari").ToString
            End With
            ' Inserisci is called once per source row, after every field has been assigned.
            indicizzazione.Inserisci()

            ' Checked after the insert, so the current row is always written in full before a
            ' cancel stops the loop.
            If annullaOperazione = True Then
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs last, and only when the run was not cancelled. An exception in an earlier step skips it
    ''' entirely. The UPDATE has no WHERE clause, so it sets Stato=1 on every row of
    ''' Sincronizzazione.
    ''' </summary>
    Public Sub SincronizzazioneConclusa()
        If annullaOperazione = False Then
            Dim sql As String
            sql = " UPDATE Sincronizzazione SET Stato=1"
            DB.ExecQry(sql)
        End If
    End Sub
    ''' <summary>
    ''' Step 1 of 2. For each FMD row it looks for the DOCFA unit with the same document and F*
    ''' identifiers, then copies the T* identifiers and the import period onto that unit and flags
    ''' the FMD row as crossed. It also checks the six identifier slots of BeniComuniNonCensibili
    ''' for the F* identifiers.
    ''' </summary>
    Public Sub SincronizzaDocfaFMD()

        If annullaOperazione Then
            Exit Sub
        End If


        Dim sql As String
        Dim tab As DataTable = Nothing
        Dim unitaTab As DataTable = Nothing
        Dim beniNonCensibiliTab As DataTable = Nothing
        ' One connection is shared by every query in this step and is disposed when the Using
        ' block ends, including on an exception.
        Using conn As Common.DbConnection = DB.GetNewConnection

        '--resetto il flag FMD in UnitaImmobiliari e anche i vecchi FMDImmobili
        sql = " UPDATE UnitaImmobiliari SET FMD=NULL,FMDOrigSez=NULL,FMDOrigFog=NULL,FMDOrigNum=NULL,fIDFMDImmobile=NULL,FMDPeriodoRiferimento=NULL"
        ' Clearing the marks on every unit first means a unit ends with FMD='S' only if some FMD
        ' row matches it in this run.
        DB.ExecQry(sql, conn)
        ' Cleared for the same reason: only FMD rows matched in this run get IncrociaDocfa='S'
        ' below.
        sql = " UPDATE FMDImmobili SET IncrociaDocfa=NULL"
        DB.ExecQry(sql, conn)

        sql = " UPDATE FMDImmobili SET IncrociaDocfa=NULL"
        DB.ExecQry(sql, conn)

        '--estraggo tutti gli immobili variati in FMD
        sql = "  SELECT FMDImmobili.*,ImportDocfa.PeriodoRiferimento "
        sql += " FROM FMDImmobili "
        sql += "        INNER JOIN ImportDocfa ON FMDImmobili.fIDImport=ImportDocfa.IDImport "
        ' Because of the INNER JOIN, FMD rows whose fIDImport has no ImportDocfa row are skipped
        ' entirely. The joined PeriodoRiferimento is the value written into FMDPeriodoRiferimento.
        DB.ExecQry(sql, tab, conn)

        For k As Integer = 0 To tab.Rows.Count - 1

            ' Reported as step 1 of 2, using k + 1 so the last FMD row shows 100%.
            Me.SettaProgresso(k + 1, tab.Rows.Count, "Incrocio DOCFA/FMD in corso", 1, 2)

            ''Cerco il dato corrispondente in Docfa
            sql = "  SELECT * FROM UnitaImmobiliari "
            ' The FMD row's FSez, FFoglio, FPart and FSub are compared with the unit's Sezione,
            ' Foglio, Numero and Subalterno, within the same fIDDocfa.
            sql += " WHERE fIDDocfa= " & DB.fStr(tab.Rows(k).Item("fIDDocfa").ToString)
            sql += "    AND Sezione=" & DB.fStr(tab.Rows(k).Item("FSez").ToString)
            sql += "    AND Foglio=" & DB.fStr(tab.Rows(k).Item("FFoglio").ToString)
            sql += "    AND Numero=" & DB.fStr(tab.Rows(k).Item("FPart").ToString)
            sql += "    AND Subalterno=" & DB.fStr(tab.Rows(k).Item("FSub").ToString)

            DB.ExecQry(sql, unitaTab, conn)
            ' When several units match, only the first returned row's IDUnitaImmobiliari is
            ' updated.
            If unitaTab.Rows.Count > 0 Then
                sql = "  UPDATE UnitaImmobiliari SET FMD='S',"
                ' The T* columns of the FMD row become the unit's FMDOrig* values, while the F*
                ' columns were used only for matching.
                sql += "        FMDOrigSez=" & DB.fStr(tab.Rows(k).Item("TSez").ToString) & ","
                sql += "        FMDOrigFog=" & DB.fStr(tab.Rows(k).Item("TFoglio").ToString) & ","
                sql += "        FMDOrigNum=" & DB.fStr(tab.Rows(k).Item("TPart").ToString) & ","
                sql += "        fIDFMDImmobile=" & DB.fStr(tab.Rows(k).Item("IDFMDImmobile").ToString) & ","
                sql += "        FMDPeriodoRiferimento=" & DB.fStr(tab.Rows(k).Item("PeriodoRiferimento").ToString)
                sql += " WHERE IDUnitaImmobiliari= " & DB.fNum(unitaTab.Rows(0).Item("IDUnitaImmobiliari").ToString)
                DB.ExecQry(sql, conn)

                ' The FMD row is flagged only when a unit was found, so IncrociaDocfa stays NULL
                ' for unmatched rows.
                sql = "  UPDATE FMDImmobili SET IncrociaDocfa='S' "
                sql += " WHERE IDFMDImmobile=" & DB.fNum(tab.Rows(k).Item("IDFMDImmobile").ToString)
                DB.ExecQry(sql, conn)
            End If

            ''cerco nell'elenco dei beni non censibili se è presente il dato
            sql = "  SELECT * FROM BeniComuniNonCensibili "
            ' A row matches when any one of the six numbered groups of section, sheet, number and
            ' subaltern equals the FMD row's F* identifiers.
            sql += " WHERE  (      Sezione1=" & DB.fStr(tab.Rows(k).Item("FSez").ToString) & "  AND Foglio1=" & DB.fStr(tab.Rows(k).Item("FFoglio").ToString)
            sql += "            AND Numero1=" & DB.fStr(tab.Rows(k).Item("FPart").ToString) & " AND Subalterno1=" & DB.fStr(tab.Rows(k).Item("FSub").ToString)
            sql += "        )"
            sql += " OR    (       Sezione2=" & DB.fStr(tab.Rows(k).Item("FSez").ToString) & "  AND Foglio2=" & DB.fStr(tab.Rows(k).Item("FFoglio").ToString)
            sql += "            AND Numero2=" & DB.fStr(tab.Rows(k).Item("FPart").ToString) & " AND Subalterno2=" & DB.fStr(tab.Rows(k).Item("FSub").ToString)
            sql += "        )"
            sql += " OR    (       Sezione3=" & DB.fStr(tab.Rows(k).Item("FSez").ToString) & "  AND Foglio3=" & DB.fStr(tab.Rows(k).Item("FFoglio").ToString)
            sql += "            AND Numero3=" & DB.fStr(tab.Rows(k).Item("FPart").ToString) & " AND Subalterno3=" & DB.fStr(tab.Rows(k).Item("FSub").ToString)
            sql += "        )"
            sql += " OR    (       Sezione4=" & DB.fStr(tab.Rows(k).Item("FSez").ToString) & "  AND Foglio4=" & DB.fStr(tab.Rows(k).Item("FFoglio").ToString)
            sql += "            AND Numero4=" & DB.fStr(tab.Rows(k).Item("FPart").ToString) & " AND Subalterno4=" & DB.fStr(tab.Rows(k).Item("FSub").ToString)
            sql += "        )"
            sql += " OR    (       Sezione5=" & DB.fStr(tab.Rows(k).Item("FSez").ToString) & "  AND Foglio5=" & DB.fStr(tab.Rows(k).Item("FFoglio").ToString)
            sql += "            AND Numero5=" & DB.fStr(tab.Rows(k).Item("FPart").ToString) & " AND Subalterno5=" & DB.fStr(tab.Rows(k).Item("FSub").ToString)
            sql += "        )"
            sql += " OR    (       Sezione6=" & DB.fStr(tab.Rows(k).Item("FSez").ToString) & "  AND Foglio6=" & DB.fStr(tab.Rows(k).Item("FFoglio").ToString)
            sql += "            AND Numero6=" & DB.fStr(tab.Rows(k).Item("FPart").ToString) & " AND Subalterno6=" & DB.fStr(tab.Rows(k).Item("FSub").ToString)
            sql += "        )"

            DB.ExecQry(sql, beniNonCensibiliTab, conn)
            ' This check is independent of the unit match above, so an FMD row can be both crossed
            ' and flagged BeneNonCensibile. The flag is only ever set to 'S' here.
            If beniNonCensibiliTab.Rows.Count > 0 Then
                sql = "  UPDATE FMDImmobili SET BeneNonCensibile='S' "
                sql += " WHERE IDFMDImmobile=" & DB.fNum(tab.Rows(k).Item("IDFMDImmobile").ToString)
                DB.ExecQry(sql, conn)
            End If


            ' Checked after both lookups and their updates, so each FMD row is processed
            ' completely before a cancel stops the loop.
            If annullaOperazione = True Then
                Exit For
            End If
        Next
        End Using
    End Sub
    ''' <summary>
    ''' Called from the worker thread, where InvokeRequired is True. Invoke is synchronous, so the
    ''' worker waits until the UI has been updated before moving on.
    ''' </summary>
    Public Sub SettaProgresso(ByVal corrente As Integer, ByVal max As Integer, ByVal descrizione As String, ByVal passoCorrente As Integer, ByVal passoMax As Integer)
        If InvokeRequired Then
            Me.Invoke(mySettaProgressoDelegato, New Object() {corrente, max, descrizione, passoCorrente, passoMax})
        Else

            ' Maximum is set before Value so the new value is checked against the new range. Every
            ' call shown passes a current value between 0 and max.
            pbarStatoIncroci.Maximum = max
            pbarStatoIncroci.Value = corrente
            ' Refresh repaints at once instead of waiting for the message loop.
            pbarStatoIncroci.Refresh()


            ' The percentage is rounded to two decimals before FormattaVirgola formats it. For
            ' example, corrente 3 and max 8 give 37.5, shown after "Passo 1 di 2: completamento ".
            ' All calls shown pass max > 0.
            lblPercentuale.Text = "Passo " & passoCorrente.ToString & " di " & passoMax.ToString & ": " & "completamento " & Utils.GridFiller.FormattaVirgola(Math.Round(corrente / max * 100, 2).ToString()) & " %"
            lblDescrizione.Text = descrizione
            lblDescrizione.Refresh()

        End If
    End Sub

End Class
