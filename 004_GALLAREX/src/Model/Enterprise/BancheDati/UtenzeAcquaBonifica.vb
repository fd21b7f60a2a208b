' Tracks water-utility accounts whose holder tax code is flagged as malformed or absent from
' ENT_AnagrafeResidenti, using one GDT_utenzeacquabonifica row per account keyed by
' FIDUtenzaAcqua. The two Analisi methods first query candidate IDs. For each ID they then insert
' a row or update the existing one through Inserisci or Modifica, raising MessaggioImport for
' progress and stopping after AnnullaOperazione. RicercaUtenzeAcqua lists the flagged accounts
' with filters, and the Azioni methods change one account's correction state through Modifica.
' StatisticheBonificaDaAnagrafe counts how many registry matches each listed account has.
Namespace Model.Enterprise.BancheDati
    Public Class UtenzeAcquaBonifica

        ''' <summary>
        ''' Only accounts with a GDT_utenzeacquabonifica row and at least one error flag are
        ''' returned. The CF column shows the corrected code when one exists, otherwise the original
        ''' one. Column aliases such as [Data nascita] and [Indirizzo residenza] are read back by
        ''' NumeroRigheAnagrafeCorrispondenti.
        ''' </summary>
        Public Function RicercaUtenzeAcqua(comuneResidenza As String, mostraRimandati As Boolean, mostraBonificati As Boolean, soloConContratto As Boolean) As DataTable

            Dim Rs As DataTable = Nothing

            Try
                Dim sql = "     SELECT IDUtenzaAcqua, CASE WHEN bonificaRimandata = 1 THEN 'S' ELSE 'N' END [Rimandato], CASE WHEN codfiscBonificato <> '' THEN 'S' ELSE 'N' END [Bonificato], CASE WHEN bonificaManuale = 1 THEN 'S' ELSE 'N' END [Manuale], CASE WHEN codfiscBonificato <> '' THEN codfiscBonificato ELSE CodiceFiscaleTitolare END [CF], Denominazione, ComuneResidenza [Comune residenza], IndirizzoResidenza [Indirizzo residenza], " + DB.fDateR("DataNascita") + " [Data nascita], AnnotazioniContratto [Contratto], CodiceIdentificativo [N. pratica]"
                sql &= "    FROM GDT_utenzeacqua"
                sql &= "        INNER JOIN GDT_utenzeacquabonifica ON GDT_utenzeacqua.IDUtenzaAcqua = GDT_utenzeacquabonifica.FIDUtenzaAcqua"
                sql &= "    WHERE 1=1"
                sql &= "        AND (codfiscpivaErrato = 1 OR codfiscNonPresenteAnagrafe = 1)"

                ' Substring match: "Roma" becomes ComuneResidenza LIKE '%Roma%'. A blank filter
                ' adds no condition.
                If comuneResidenza.Trim <> "" Then
                    sql &= " AND ComuneResidenza LIKE " & DB.fStr("%" & comuneResidenza & "%")
                End If

                If mostraRimandati = False Then
                    sql &= " AND bonificaRimandata = 0"
                End If

                If mostraBonificati = False Then
                    ' An account counts as corrected once codfiscBonificato is non-empty, so this
                    ' hides every corrected account.
                    sql &= " AND codfiscBonificato = ''"
                End If

                If soloConContratto Then
                    sql &= " AND AnnotazioniContratto <> ''"
                End If

                ' The most recently corrected accounts come first; ties fall back to alphabetical
                ' order of Denominazione.
                sql &= "    ORDER BY dataBonifica DESC, GDT_utenzeacqua.Denominazione"
                DB.ExecQry(sql, Rs)

                Return Rs

            Catch ex As Exception
                ' The original exception is dropped, so callers only see this generic message.
                Throw New Exception("Errore durante la ricerca delle utenze acqua")
            End Try


        End Function

#Region "Inserisc, Modifica, etc."

        ''' <summary>
        ''' Returns True when at least one row exists for the account. The Analisi loops use it to
        ''' update instead of inserting a second row.
        ''' </summary>
        Private Function IdPresenteInBonifica(id As Object) As Boolean
            Dim Rs As DataTable = Nothing
            Dim sql = "SELECT COUNT(FIDUtenzaAcqua) FROM GDT_utenzeacquabonifica WHERE FIDUtenzaAcqua = " & DB.fNum(id)
            DB.ExecQry(sql, Rs)
            If Fn.cnInt(Rs.Rows(0)(0).ToString) = 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Leaves bonificaManuale and dataBonifica unset; they are only written through Modifica.
        ''' </summary>
        Private Sub Inserisci(FIDUtenzaAcqua As String, codfiscpivaErrato As Boolean, codfiscNonPresenteAnagrafe As Boolean, codfiscBonificato As String, bonificaRimandata As Boolean)
            Dim sql As String = "INSERT INTO GDT_utenzeacquabonifica (FIDUtenzaAcqua, codfiscpivaErrato, codfiscNonPresenteAnagrafe, codfiscBonificato, bonificaRimandata)"
            sql &= " VALUES(" & DB.fNum(FIDUtenzaAcqua) & "," & DB.fBool(codfiscpivaErrato) & "," & DB.fBool(codfiscNonPresenteAnagrafe) & "," & DB.fStr(codfiscBonificato) & "," & DB.fBool(bonificaRimandata) & ")"
            DB.ExecQry(sql)
        End Sub

        ''' <summary>
        ''' A parameter passed as Nothing leaves its column untouched, and only supplied values
        ''' enter the SET list. For example, Modifica(id, True, Nothing, Nothing, Nothing, Nothing)
        ''' updates codfiscpivaErrato alone.
        ''' </summary>
        Private Sub Modifica(FIDUtenzaAcqua As String, codfiscpivaErrato As Nullable(Of Boolean), _
                             codfiscNonPresenteAnagrafe As Nullable(Of Boolean), codfiscBonificato As String, _
                             bonificaRimandata As Nullable(Of Boolean), bonificaManuale As Nullable(Of Boolean))
            Dim lista As String = ""
            If codfiscpivaErrato.HasValue Then
                lista &= " codfiscpivaErrato = " & DB.fBool(codfiscpivaErrato)
            End If
            If codfiscNonPresenteAnagrafe.HasValue Then
                If lista <> "" Then lista &= ", "
                lista &= " codfiscNonPresenteAnagrafe = " & DB.fBool(codfiscNonPresenteAnagrafe)
            End If
            If codfiscBonificato IsNot Nothing Then
                If lista <> "" Then lista &= ", "
                lista &= " codfiscBonificato = " & DB.fStr(codfiscBonificato)
                ' dataBonifica follows the corrected code: it becomes the current server time when
                ' a code is stored, and NULL when the code is cleared with "".
                If codfiscBonificato <> "" Then lista &= " ,dataBonifica = GETDATE()" Else lista &= " ,dataBonifica = NULL"
            End If
            If bonificaRimandata.HasValue Then
                If lista <> "" Then lista &= ", "
                lista &= " bonificaRimandata = " & DB.fBool(bonificaRimandata)
            End If
            If bonificaManuale.HasValue Then
                If lista <> "" Then lista &= ", "
                lista &= " bonificaManuale = " & DB.fBool(bonificaManuale)
            End If
            ' With every parameter Nothing no statement is run at all.
            If lista <> "" Then
                Dim sql As String = "UPDATE GDT_utenzeacquabonifica SET " & lista
                sql &= " WHERE FIDUtenzaAcqua = " & DB.fNum(FIDUtenzaAcqua)
                DB.ExecQry(sql)
            End If
        End Sub

#End Region

#Region "Analisi"

        Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, corrente As Integer, max As Integer)
        Public Event MessaggioImport As MessaggioImportDelegato

        ''' <summary>
        ''' Reset at the start of each analysis and checked after each account, so AnnullaOperazione
        ''' only affects an analysis already running.
        ''' </summary>
        Private mOperazioneAnnullata As Boolean
        Public ReadOnly Property OperazioneAnnullata As Boolean
            Get
                Return mOperazioneAnnullata
            End Get
        End Property

        Public Sub AnnullaOperazione()
            mOperazioneAnnullata = True
        End Sub

        ''' <summary>
        ''' Flags accounts with an empty, NULL or wrongly sized holder code. An existing row gets
        ''' only codfiscpivaErrato set, so its other flags and any correction survive. A new row
        ''' starts with the other flags False. Returns the number of accounts found.
        ''' </summary>
        Public Function AnalisiCfPivaErrati() As Long
            Dim current As Long = 1
            mOperazioneAnnullata = False

            RaiseEvent MessaggioImport("Inizializzazione analisi in corso", 0, 100)

            Dim errati = OttieniIdCfPivaErrati()
            ' The message text uses count + 1 while the event arguments use the count. With 3
            ' accounts the messages read "riga 1 di 4" to "riga 3 di 4" with arguments (1,3) to
            ' (3,3), and the final event passes (4,4).
            Dim max As Long = errati.Count + 1
            Dim total As Long = errati.Count

            For Each utenza In errati

                RaiseEvent MessaggioImport("Analisi in corso riga " & current.ToString & " di " & max, current, total)

                If IdPresenteInBonifica(utenza) Then
                    Modifica(utenza, True, Nothing, Nothing, Nothing, Nothing)
                Else
                    Inserisci(utenza, True, False, Nothing, False)
                End If

                current += 1

                ' Checked after the current account is saved, so that account is finished before
                ' the exception stops the loop.
                If OperazioneAnnullata Then
                    Throw New Exception("Analisi annullata")
                End If

            Next

            RaiseEvent MessaggioImport("Operazione completata", current, max)

            Return total

        End Function

        ''' <summary>
        ''' Selects codes that are empty, NULL, or neither 16 nor 11 characters long. A 15-character
        ''' code is selected; an 11-character one is not.
        ''' </summary>
        Private Function OttieniIdCfPivaErrati() As List(Of String)

            Dim Rs As DataTable = Nothing

            Dim sql As String = "  SELECT IDUtenzaAcqua"
            sql &= " FROM GDT_utenzeacqua"
            sql &= " WHERE CodiceFiscaleTitolare = ''"
            sql &= "    OR CodiceFiscaleTitolare IS NULL"
            sql &= "    OR (LEN(CodiceFiscaleTitolare) <> 16 AND LEN(CodiceFiscaleTitolare) <> 11)"

            DB.ExecQry(sql, Rs)

            Dim res As New List(Of String)
            For Each row As DataRow In Rs.Rows
                res.Add(row.Item("IDUtenzaAcqua").ToString)
            Next

            Return res


        End Function

        ''' <summary>
        ''' Same flow as AnalisiCfPivaErrati, but it sets codfiscNonPresenteAnagrafe and leaves
        ''' codfiscpivaErrato as it was on existing rows.
        ''' </summary>
        Public Function AnalisiCfNonPresentiInAnagrafe() As Long
            Dim current As Long = 1
            mOperazioneAnnullata = False

            RaiseEvent MessaggioImport("Inizializzazione analisi in corso", 0, 100)

            Dim errati = OttieniIdCfNonPresentiInAnagrafe()
            Dim max As Long = errati.Count + 1
            Dim total As Long = errati.Count

            For Each utenza In errati

                RaiseEvent MessaggioImport("Analisi in corso riga " & current.ToString & " di " & max, current, total)

                If IdPresenteInBonifica(utenza) Then
                    Modifica(utenza, Nothing, True, Nothing, Nothing, Nothing)
                Else
                    Inserisci(utenza, False, True, Nothing, False)
                End If

                current += 1

                If OperazioneAnnullata Then
                    Throw New Exception("Analisi annullata")
                End If

            Next

            RaiseEvent MessaggioImport("Operazione completata", current, max)

            Return total

        End Function


        ''' <summary>
        ''' Only 16-character codes are compared with ANA_COD_FIS, so 11-character codes are never
        ''' flagged by this analysis.
        ''' </summary>
        Private Function OttieniIdCfNonPresentiInAnagrafe() As List(Of String)

            Dim Rs As DataTable = Nothing

            Dim sql As String = "  SELECT IDUtenzaAcqua"
            sql &= " FROM GDT_utenzeacqua"
            sql &= " WHERE LEN(CodiceFiscaleTitolare) = 16"
            sql &= "    AND CodiceFiscaleTitolare NOT IN (SELECT ANA_COD_FIS FROM ENT_AnagrafeResidenti)"

            DB.ExecQry(sql, Rs)

            Dim res As New List(Of String)
            For Each row As DataRow In Rs.Rows
                res.Add(row.Item("IDUtenzaAcqua").ToString)
            Next

            Return res


        End Function

#End Region

#Region "Azioni"

        ''' <summary>
        ''' Postponed accounts drop out of RicercaUtenzeAcqua when mostraRimandati is False.
        ''' </summary>
        Public Sub RimandaBonifica(FIDUtenzaAcqua As String)
            Modifica(FIDUtenzaAcqua, Nothing, Nothing, Nothing, True, Nothing)
        End Sub

        ''' <summary>
        ''' Clears the corrected code (so dataBonifica becomes NULL) and the postponed and manual
        ''' flags, while keeping the error flags set by the analyses.
        ''' </summary>
        Public Sub RipristinaStato(FIDUtenzaAcqua As String)
            Modifica(FIDUtenzaAcqua, Nothing, Nothing, "", False, False)
        End Sub

        ''' <summary>
        ''' Stores the code with the current time and marks it as not manual; BonificaManuale below
        ''' differs only by setting bonificaManuale True.
        ''' </summary>
        Public Sub BonificaCodiceFiscale(FIDUtenzaAcqua As String, codiceFiscale As String)
            Modifica(FIDUtenzaAcqua, Nothing, Nothing, codiceFiscale, Nothing, False)
        End Sub

        Public Sub BonificaManuale(FIDUtenzaAcqua As String, codiceFiscale As String)
            Modifica(FIDUtenzaAcqua, Nothing, Nothing, codiceFiscale, Nothing, True)
        End Sub

#End Region

#Region "Statistiche"

        ''' <summary>
        ''' Lists accounts with only the comune filter, hiding postponed and corrected ones, then
        ''' groups them by number of registry matches. Match counts 0, 2, 0 give {0:2, 2:1}, which
        ''' is printed as two lines.
        ''' </summary>
        Public Function StatisticheBonificaDaAnagrafe(filtroUtenzeComuneResidenza As String) As String

            Dim utenze = RicercaUtenzeAcqua(filtroUtenzeComuneResidenza, False, False, False)

            Dim stats As New Dictionary(Of Long, Long)
            For Each utenza As DataRow In utenze.Rows

                Dim corrispondenti = NumeroRigheAnagrafeCorrispondenti(utenza)

                If stats.ContainsKey(corrispondenti) Then
                    stats(corrispondenti) += 1
                Else
                    stats.Add(corrispondenti, 1)
                End If

            Next

            Return TrasformaDizionarioInStringa(stats)

        End Function


        ''' <summary>
        ''' Reads the row by the aliases produced in RicercaUtenzeAcqua, so renaming those aliases
        ''' would break this lookup. Returns how many rows the registry search gives for that name,
        ''' code, birth date and split address.
        ''' </summary>
        Private Function NumeroRigheAnagrafeCorrispondenti(utenza As DataRow) As Long

            Dim s As New AnagrafeResidentiFilesAnnuali()
            Dim cf As String = utenza("CF").ToString.Trim
            Dim den As String = utenza("Denominazione").ToString.Trim
            Dim dataNas As String = utenza("Data nascita").ToString.Trim

            Dim indirizzo As String = ""
            Dim civico As String = ""
            GetIndirizzo(utenza("Indirizzo residenza").ToString, indirizzo, civico)
            Dim lista As String = "DISTINCT ANA_COD_FIS CF,ANA_NOME + ' ' + ANA_COGNOME Denominazione,ANA_INDIRIZZO [Indirizzo residenza],ANA_NUM_CIVICO Civico,ANA_BARRATO Barra,ANA_SCALA Scala,ANA_PIANO Piano,ANA_INTERNO Interno," _
                                  & "ANA_CAP [CAP]," & DB.fDateR("ANA_DATA_NAS") & " [Data nascita],ANA_NUM_FAM [Num famiglia],ENT_ANA_COD_RELAZ_PAR.Descrizione [Relazione]"
            Return s.RicercaPerBonificaUtenzeAcqua(lista, "ANA_NOME + ' ' + ANA_COGNOME, ANA_INDIRIZZO", cf, den, indirizzo, civico, dataNas, "").Rows.Count

        End Function

        ''' <summary>
        ''' Tries the "N." separator first, then a comma, and otherwise keeps the whole text as the
        ''' street with civico unchanged. "VIA ROMA N. 12" gives "VIA ROMA" and "12". "VIA G. VERDI,
        ''' 5" gives "VIA G. VERDI" and "5", and the street then becomes "VIA VERDI". Only the first
        ''' two pieces are used.
        ''' </summary>
        Public Shared Sub GetIndirizzo(indirizzoCompleto As String, ByRef indirizzo As String, ByRef civico As String)
            If indirizzoCompleto.Split(New String() {"N."}, StringSplitOptions.RemoveEmptyEntries).Count > 1 Then
                indirizzo = indirizzoCompleto.Split(New String() {"N."}, StringSplitOptions.RemoveEmptyEntries)(0).Replace(",", "").Trim
                civico = indirizzoCompleto.Split(New String() {"N."}, StringSplitOptions.RemoveEmptyEntries)(1).Replace(",", "").Trim
            ElseIf indirizzoCompleto.Split(","c).Count > 1 Then
                indirizzo = indirizzoCompleto.Split(","c)(0).Trim
                civico = indirizzoCompleto.Split(","c)(1).Trim
            Else
                indirizzo = indirizzoCompleto
            End If
            indirizzo = IndirizzoRimuoviAbbreviazioni(indirizzo)
        End Sub

        ''' <summary>
        ''' Drops short dotted words of at most 2 characters, such as "G.", and keeps longer ones
        ''' like "V.LE" and any word without a dot.
        ''' </summary>
        Private Shared Function IndirizzoRimuoviAbbreviazioni(indirizzo As String) As String
            Dim parole = ""
            For Each parola In indirizzo.Split(" "c)
                If parola.Length > 2 OrElse parola.Contains(".") = False Then
                    If parole <> "" Then
                        parole &= " "
                    End If
                    parole &= parola
                End If
            Next
            Return parole
        End Function

        ''' <summary>
        ''' Keys are sorted ascending and each becomes one line joined by vbNewLine; an empty
        ''' dictionary gives "".
        ''' </summary>
        Private Function TrasformaDizionarioInStringa(elenco As Dictionary(Of Long, Long)) As String

            Dim res As String = ""
            Dim chiavi = elenco.Keys.ToList
            chiavi.Sort()

            For Each key In chiavi
                If res <> "" Then
                    res &= vbNewLine
                End If
                res &= "Numero utenze con " & key & " risultati: " & elenco.Item(key)
            Next

            Return res

        End Function

#End Region

    End Class
End Namespace
