''' <summary>
''' Builds a semicolon-separated report comparing, for each building declared for a given tax year,
''' the ICI amount due and paid with an amount recomputed from cadastral data. AvviaVerifica drives
''' the run: it loads the declared properties and then, for each one, looks up the matching
''' cadastral record, the due and paid amounts, and any active relief. It then computes the
''' recomputed amount in OttieniDovutoSISTER and writes a header and data line pair through
''' StampaVerifica. The query helpers all read the shared ConnessionUtilizzare, which AvviaVerifica
''' opens at the start and closes at the end. Progress, error count and cancellation live in fields
''' that callers poll, driven by the AvanzamentoElaborazione event.
''' </summary>
Public Class Report17GestionaleICICatastoDovutoVersatoFabbricati

    ' Qui preparo il Tracciato di esportazione

    Private mConnessioneUtilizzare As System.Data.Common.DbConnection
    ''' <summary>
    ''' Connection shared by every query helper that passes it to ExecQry. AvviaVerifica replaces it
    ''' with a fresh connection and closes it in its Finally block, so calling the helpers outside a
    ''' run uses whatever connection was last assigned.
    ''' </summary>
    Public Property ConnessionUtilizzare() As System.Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As System.Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property

    'Controllo Esportazione
    Dim mElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Set only by Annulla and cleared at the start of AvviaVerifica; the loop reads it after each
    ''' property's output has been written.
    ''' </summary>
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    Dim mNumeroErrori As Integer
    ''' <summary>
    ''' Counts properties whose processing threw an exception; each such property adds one and is
    ''' logged to the error file instead of the report.
    ''' </summary>
    Public Property NumeroErrori() As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only raises the flag; the running loop notices it after finishing the current property,
    ''' closes both files and returns.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    Dim mProgressoCorrente As Integer
    ''' <summary>
    ''' Incremented at the top of every loop pass, before the event is raised, so a listener sees 1
    ''' for the first property and NumeroRecordElaborare for the last.
    ''' </summary>
    Public Property ProgressoCorrente() As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property

    Dim mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Total number of rows returned by the property query; pairs with ProgressoCorrente to express
    ''' progress.
    ''' </summary>
    Public Property NumeroRecordElaborare() As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property

    Dim mProgressivoVerifica As Integer
    ''' <summary>
    ''' Sequence number written as the first column of both lines of a pair; it advances only for
    ''' properties that reached the printing step.
    ''' </summary>
    Public Property ProgressivoVerifica() As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property

    Public Sub AvviaVerifica(ByVal IDFlussoCatasto As String, ByVal fileOutput As String, ByVal annoVerifica As String)
        ' The report file is overwritten rather than appended (second argument False) and written
        ' in the system's default ANSI code page. It is opened before the Try, so a failure here
        ' propagates without reaching the Finally.
        Dim sw As New IO.StreamWriter(fileOutput, False, System.Text.Encoding.Default)
        ' The error log name carries a timestamp to the second and has no directory, so it is
        ' created in the process's current working directory; two runs in the same second share a
        ' name and the second overwrites it.
        Dim nomeFileErrori As String = String.Format("report17Err_{0}.log", Now.ToString("yyyyMMddHHmmss"))
        Dim swErr As New IO.StreamWriter(nomeFileErrori, False, System.Text.Encoding.Default)

        Try
        ' Clears any previous cancellation so a new run after Annulla is not stopped at its first
        ' property.
        mElaborazioneAnnullata = False
        ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection()

        ' The "100" filter keeps only declared properties whose possession percentage equals 100.
        Dim tblImmobili As DataTable = OttieniImmobiliICIVerificaDovuto(annoVerifica, "100")

        'Inizializzo il Controllo che verifica 
        'l'avanzamento della verifica
        ProgressoCorrente = 0
        ' Counters are reset here, after the property query, so a failure in that query leaves the
        ' previous run's values in place.
        NumeroErrori = 0
        NumeroRecordElaborare = tblImmobili.Rows.Count
        ProgressivoVerifica = 0

        ' Each property is processed inside its own Try, so one failing row is counted and logged
        ' while the loop carries on with the next.
        For i As Integer = 0 To tblImmobili.Rows.Count - 1
            Try

                ' The progress counter and the event are updated before any work on the row, so
                ' listeners see the row as started even if it later fails.
                ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()
                Dim identOk As Boolean = True
                Dim dovutoIci As String = ""
                Dim versatoIci As String = ""
                Dim numFabbr As String = ""
                Dim tblAgevolazioni As DataTable = Nothing
                Dim dovutoSister As String = ""
                Dim messaggioSister As String = ""
                Dim aliquotaSister As String = ""
                Dim detrazioneSister As String = ""
                Dim riduzioneSister As String = ""
                Dim esclusioneSister As Boolean = False
                Dim mesiPossessoSister As String = ""
                Dim tblCatasto As DataTable = Nothing

                ' The formal check looks only at foglio, numero and subalterno; the section is
                ' passed but not tested.
                identOk = IdentificativoValido(tblImmobili.Rows(i)!SezioneCatastale.ToString().Trim(),
                                               tblImmobili.Rows(i)!FoglioCatastale.ToString().Trim(),
                                               tblImmobili.Rows(i)!Mappale.ToString().Trim(),
                                               tblImmobili.Rows(i)!Subalterno.ToString().Trim())

                If identOk Then
                    ' With a formally valid identifier, any number of matching cadastral rows is
                    ' accepted; later steps read only the first row.
                    tblCatasto = RicercaCatastoImmobili(IDFlussoCatasto,
                                               tblImmobili.Rows(i)!SezioneCatastale.ToString().Trim(),
                                               tblImmobili.Rows(i)!FoglioCatastale.ToString().Trim(),
                                               tblImmobili.Rows(i)!Mappale.ToString().Trim(),
                                               tblImmobili.Rows(i)!Subalterno.ToString().Trim())

                Else
                    ' With an incomplete identifier, the cadastre is still searched with the same
                    ' values (blank fields match NULL or empty columns).
                    tblCatasto = RicercaCatastoImmobili(IDFlussoCatasto,
                                               tblImmobili.Rows(i)!SezioneCatastale.ToString().Trim(),
                                               tblImmobili.Rows(i)!FoglioCatastale.ToString().Trim(),
                                               tblImmobili.Rows(i)!Mappale.ToString().Trim(),
                                               tblImmobili.Rows(i)!Subalterno.ToString().Trim())
                    ' The result is accepted only if exactly one cadastral row matches; zero or
                    ' several matches discard the table, and OttieniDovutoSISTER then reports the
                    ' property as not found.
                    If tblCatasto.Rows.Count = 1 Then
                        identOk = True
                    Else
                        tblCatasto = Nothing
                        identOk = False
                    End If
                End If

                dovutoIci = OttieniDovutoIci(annoVerifica, tblImmobili.Rows(i)!CodiceContribuenteICI.ToString().Trim(),
                                                           tblImmobili.Rows(i)!CodiceOggetto.ToString().Trim())
                ' numFabbr is passed ByRef and comes back holding the largest NumFabbr among the
                ' taxpayer's payments for the year.
                versatoIci = OttieniVersatoICI(annoVerifica, tblImmobili.Rows(i)!CodiceContribuenteICI.ToString().Trim(),
                                                           numFabbr)
                tblAgevolazioni = OttieniAgevolazioniICI(annoVerifica,
                                                          tblImmobili.Rows(i)!CodiceContribuenteICI.ToString().Trim(),
                                                          tblImmobili.Rows(i)!CodiceOggetto.ToString().Trim())

                ' The principal-residence flag is a case-sensitive comparison with "S" on the
                ' untrimmed column value. The pertinence check runs a separate query against the
                ' same declaration, and the computed results return through the ByRef string and
                ' Boolean arguments.
                OttieniDovutoSISTER(annoVerifica,
                                    tblCatasto,
                                    tblAgevolazioni,
                                    tblImmobili.Rows(i)!AbitazionePrincipale.ToString = "S",
                                    VerificaPertinenza(tblImmobili.Rows(i)!CodiceCategoriaCatastale.ToString(),
                                                          tblImmobili.Rows(i)!AnnoDichiarazione.ToString(),
                                                          tblImmobili.Rows(i)!NumeroDichiarazione.ToString()),
                                    tblImmobili.Rows(i)!AnnoDichiarazione.ToString(),
                                    tblImmobili.Rows(i)!MesiDiPossesso.ToString,
                                   dovutoSister,
                                   messaggioSister,
                                   detrazioneSister,
                                   aliquotaSister,
                                   riduzioneSister,
                                   esclusioneSister,
                                   mesiPossessoSister)

                ' Incremented just before printing, so the first written pair is numbered 1. A row
                ' that throws earlier leaves the number unchanged.
                ProgressivoVerifica += 1
                StampaVerifica(sw, tblImmobili.Rows(i),
                               tblCatasto, identOk,
                               dovutoIci, versatoIci, numFabbr, tblAgevolazioni,
                               dovutoSister, messaggioSister, aliquotaSister, detrazioneSister, riduzioneSister, esclusioneSister, mesiPossessoSister)

                ' Cancellation is checked only after the current row is fully written, so the
                ' report never ends with a half-written pair.
                If Me.ElaborazioneAnnullata Then
                    swErr.Close()
                    sw.Close()
                    Return
                End If

            Catch ex As Exception
                ' The message carries only the exception text, not the property's identifiers, so
                ' the log does not show which row failed.
                mNumeroErrori += 1
                swErr.WriteLine("Errore durante l'elaborazione del Err:" & ex.Message)
            End Try
        Next
        Finally
            ' Runs on normal completion, on the early return after cancellation, and on any
            ' exception escaping the loop. It releases both files and the connection opened at the
            ' start of the run.
            swErr.Close()
            sw.Close()
            If Not ConnessionUtilizzare Is Nothing Then ConnessionUtilizzare.Close()
        End Try
    End Sub

    'Funzione che verifica se l'immobile è una pertinenza,
    ' il metodo di verifica è catastale:
    ' l'immobile è di categoria C02 o C06 e la stessa dichiarazione
    ' contiene un'abitazione principale di categoria A
    Public Function VerificaPertinenza(ByVal categoria As String, ByVal annoDichiarazione As String, ByVal numeroDichiarazione As String)
        ' Returns True only for categories C02 or C06 (trimmed, case-insensitive) whose
        ' declaration, identified by year and number, also lists a principal residence. That
        ' residence must have a category containing the letter A anywhere, because LIKE '%A%' is
        ' not anchored. Any other category returns False without querying. This query passes
        ' Nothing instead of ConnessionUtilizzare to ExecQry.
        If categoria.Trim.ToUpper = "C02" Or categoria.Trim.ToUpper = "C06" Then

            Dim Sql As String
            Dim tblPertinenza As DataTable = Nothing
            Sql = "  SELECT * "
            Sql &= " FROM ENT_ICIOggetti "
            Sql &= " WHERE AnnoDichiarazione=" & Dichiarazioni.DB.fNum(annoDichiarazione)
            Sql &= "   AND NumeroDichiarazione=" & Dichiarazioni.DB.fNum(numeroDichiarazione)
            Sql &= "   AND CodiceCategoriaCatastale LIKE '%A%'"
            Sql &= "   AND AbitazionePrincipale='S' "
            Dichiarazioni.DB.ExecQry(Sql, tblPertinenza, Nothing, Nothing)
            Return (tblPertinenza.Rows.Count > 0)
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Writes two lines per property: a T line with column labels and a D line with the values. The
    ''' columns are in the same order, so each data line sits under its own header. Both lines start
    ''' with the current ProgressivoVerifica and the constant "DOVVER", and carry "IDENT.NON VALIDO"
    ''' in the fourth column when the identifier was not accepted.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As IO.StreamWriter, ByVal rigaImmobileICI As DataRow, ByVal tblImmobCatasto As DataTable, ByVal identValido As Boolean,
                              ByVal dovutoICI As String, ByVal versatoICI As String, ByVal versatoNumFabb As String, ByVal tblAgevolazioni As DataTable,
                              ByVal dovutoSISTER As String, ByVal messaggioDovutoSister As String, ByVal aliquotaSister As String, ByVal detrazioneSister As String, ByVal riduzioneSister As String, ByVal esclusioneSister As Boolean,
                              ByVal mesiPossesso As String)

        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" &
                     Fn.FormattaValoreCsv("T") & ";" &   'Tipo riga:T=> Testata;D=>Immobile
                     Fn.FormattaValoreCsv("DOVVER") & ";" &
                     Fn.FormattaValoreCsv(IIf(identValido, "", "IDENT.NON VALIDO")) & ";" &
                     Fn.FormattaValoreCsv("DICH.ANNO") & ";" &
                     Fn.FormattaValoreCsv("DICH.NUMERO") & ";" &
                     Fn.FormattaValoreCsv("COD.OGG.") & ";" &
                     Fn.FormattaValoreCsv("COD.CONTR.") & ";" &
                     Fn.FormattaValoreCsv("COD.FISCALE") & ";" &
                     Fn.FormattaValoreCsv("PARTITA.IVA") & ";" &
                     Fn.FormattaValoreCsv("SEZIONE") & ";" &
                     Fn.FormattaValoreCsv("FOGLIO") & ";" &
                     Fn.FormattaValoreCsv("NUMERO") & ";" &
                     Fn.FormattaValoreCsv("SUBALTERNO") & ";" &
                     Fn.FormattaValoreCsv("DICH.ICI CAT.") & ";" &
                     Fn.FormattaValoreCsv("DICH.ICI REND.") & ";" &
                     Fn.FormattaValoreCsv("CATASTO CAT") & ";" &
                     Fn.FormattaValoreCsv("CATASTO REND.") & ";" &
                     Fn.FormattaValoreCsv("AGEVOLAZIONE") & ";" &
                     Fn.FormattaValoreCsv("DOVUTO ICI") & ";" &
                     Fn.FormattaValoreCsv("VERS.NUM.FABB") & ";" &
                     Fn.FormattaValoreCsv("VERSATO") & ";" &
                     Fn.FormattaValoreCsv("DOVUTO SISTER") & ";" &
                     Fn.FormattaValoreCsv("MesiPossesso") & ";" &
                     Fn.FormattaValoreCsv("Aliquota") & ";" &
                     Fn.FormattaValoreCsv("Detrazione") & ";" &
                     Fn.FormattaValoreCsv("Riduzione") & ";" &
                     Fn.FormattaValoreCsv("Esclusione") & ";" &
                     Fn.FormattaValoreCsv("Imm.Storico") & ";" &
                     Fn.FormattaValoreCsv("Messaggio") & ";")
        ' These three values default to empty strings, so a missing cadastral record or
        ' agevolazione leaves their columns blank rather than failing.
        Dim categoriaCatasto As String = ""
        Dim renditaCatasto As String = ""
        Dim descrAgevolazione As String = ""
        If Not tblImmobCatasto Is Nothing Then
            If tblImmobCatasto.Rows.Count > 0 Then
                ' Only the first cadastral row is shown, matching the row used for the SISTER
                ' computation.
                categoriaCatasto = tblImmobCatasto.Rows(0)!CategoriaCatasto.ToString()
                renditaCatasto = tblImmobCatasto.Rows(0)!RenditaCatasto.ToString()
            End If
        End If
        If Not tblAgevolazioni Is Nothing Then
            If tblAgevolazioni.Rows.Count > 0 Then
                ' Only the first active agevolazione is reported, formatted as code, a dash and
                ' the description in single quotes, e.g. 05-'Inagibile'.
                descrAgevolazione = tblAgevolazioni.Rows(0)!CodiceAgevolazione.ToString & "-'" & tblAgevolazioni.Rows(0)!DescrizioneAgevolazione.ToString & "'"
            End If
        End If

        ' Values follow the header order exactly. Adding or moving a column requires the same
        ' change in the T line above, or headers and data drift apart.
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" &
                     Fn.FormattaValoreCsv("D") & ";" &   'Tipo riga:T=> Testata;D=>Immobile
                     Fn.FormattaValoreCsv("DOVVER") & ";" &
                     Fn.FormattaValoreCsv(IIf(identValido, "", "IDENT.NON VALIDO")) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!AnnoDichiarazione.ToString()) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!NumeroDichiarazione.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!CodiceOggetto.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!CodiceContribuenteICI.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!CodiceFiscale.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!PartitaIVA.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!SezioneCatastale.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!FoglioCatastale.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!Mappale.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!Subalterno.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!CodiceCategoriaCatastale.ToString) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!RenditaDichiarata.ToString) & ";" &
                     Fn.FormattaValoreCsv(categoriaCatasto) & ";" &
                     Fn.FormattaValoreCsv(renditaCatasto) & ";" &
                     Fn.FormattaValoreCsv(descrAgevolazione) & ";" &
                     Fn.FormattaValoreCsv(dovutoICI) & ";" &
                     Fn.FormattaValoreCsv(versatoNumFabb) & ";" &
                     Fn.FormattaValoreCsv(versatoICI) & ";" &
                     Fn.FormattaValoreCsv(dovutoSISTER) & ";" &
                     Fn.FormattaValoreCsv(mesiPossesso) & ";" &
                     Fn.FormattaValoreCsv(aliquotaSister) & ";" &
                     Fn.FormattaValoreCsv(detrazioneSister) & ";" &
                     Fn.FormattaValoreCsv(riduzioneSister) & ";" &
                     Fn.FormattaValoreCsv(IIf(esclusioneSister, "Escluso", "")) & ";" &
                     Fn.FormattaValoreCsv(rigaImmobileICI!ImmobileStorico.ToString) & ";" &
                     Fn.FormattaValoreCsv(messaggioDovutoSister) & ";"
                     )
    End Sub

    'Funzione che verifica che l'identificativo catastale inserito 
    'sia formalmente valido
    Public Function IdentificativoValido(ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal subalt As String) As Boolean
        ' Requires non-blank foglio, numero and subalterno after trimming; sez is ignored, so a
        ' property with no section can still be valid.
        Return (fog.Trim() <> "" And num.Trim() <> "" And subalt.Trim() <> "")
    End Function

    'Query che acquisisce gli immobili accatastati presenti sull'ultimo flusso
    Public Function RicercaCatastoImmobili(ByVal fIDImportFabbricati As String,
                                           ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String) As DataTable
        ' Returns cadastral buildings matching section, foglio, numero and subalterno exactly,
        ' with columns aliased to the names the caller and StampaVerifica read (SezioneCatastale,
        ' CategoriaCatasto, RenditaCatasto and so on).
        Dim Sql As String
        Dim tbl As DataTable = Nothing

        ' RenditaCatasto is RenditaLire divided by the fixed factor 1936.27 and rounded to two
        ' decimals, e.g. 1000000 gives 516.46; a NULL RenditaLire stays NULL and later produces
        ' the "Rendita non presente" message.
        Sql = "  SELECT CAT_FabbricatiIdentificativi.IdentificativoImmobile," &
              "CAT_FabbricatiIdentificativi.fIDImport," &
              "CAT_FabbricatiIdentificativi.SezioneUrbana AS SezioneCatastale, " &
              "CAT_FabbricatiIdentificativi.Foglio AS FoglioCatastale, " &
              "CAT_FabbricatiIdentificativi.Numero AS Mappale, " &
              "CAT_FabbricatiIdentificativi.Subalterno, " &
              Dichiarazioni.DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizzoCatasto," &
              "Categoria AS CategoriaCatasto," &
              Dichiarazioni.DB.fCnDbl(Dichiarazioni.DB.IIf("RenditaLire IS NULL", "NULL", "ROUND(RenditaLire/1936.27,2)")) & " AS RenditaCatasto "
        ' LEFT JOINs keep a building even when it has no data, address or toponym row, so category
        ' or rendita may come back NULL instead of the row disappearing.
        Sql &= " FROM ((CAT_FabbricatiIdentificativi "
        Sql &= "                LEFT JOIN CAT_FabbricatiDati ON CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile AND CAT_FabbricatiDati.fIDImport=CAT_FabbricatiIdentificativi.fIDImport) "
        Sql &= "                LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport = CAT_FabbricatiIndirizzi.fIDImport) "
        Sql &= "                LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        Sql &= " WHERE 1=1 "
        ' A blank import id drops the import filter, so the same building can match once per
        ' import and return several rows.
        If fIDImportFabbricati.Trim <> "" Then Sql &= " AND  CAT_FabbricatiIdentificativi.fIDImport=" & Dichiarazioni.DB.fNum(fIDImportFabbricati)
        ' ISNULL turns NULL columns into empty strings so a blank filter value matches a missing
        ' section, e.g. filtroSez "" matches SezioneUrbana NULL.
        Sql &= " AND ISNULL(CAT_FabbricatiIdentificativi.SezioneUrbana,'')=" & Dichiarazioni.DB.fStr(filtroSez)
        Sql &= " AND ISNULL(CAT_FabbricatiIdentificativi.Foglio,'')=" & Dichiarazioni.DB.fStr(filtroFog)
        Sql &= " AND ISNULL(CAT_FabbricatiIdentificativi.Numero,'')=" & Dichiarazioni.DB.fStr(filtroNum)
        Sql &= " AND ISNULL(CAT_FabbricatiIdentificativi.Subalterno,'')=" & Dichiarazioni.DB.fStr(filtroSub)
        Sql &= " ORDER BY CAT_FabbricatiIdentificativi.SezioneUrbana , CAT_FabbricatiIdentificativi.Foglio , CAT_FabbricatiIdentificativi.Numero , CAT_FabbricatiIdentificativi.Subalterno "
        Dichiarazioni.DB.ExecQry(Sql, tbl, ConnessionUtilizzare, Nothing)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns Acconto plus Saldo from the first matching due row as text, or "" when none exists.
    ''' If either column is NULL the SQL sum is NULL and ToString yields "".
    ''' </summary>
    Public Function OttieniDovutoIci(ByVal annoImposta As String, ByVal codContribuente As String, ByVal codiceOggetto As String) As String
        Dim Sql As String
        Dim tbl As DataTable = Nothing
        Sql = "  SELECT Acconto+Saldo"
        Sql &= " FROM ENT_ICIDovuto"
        Sql &= " WHERE AnnoImposta=" & Dichiarazioni.DB.fNum(annoImposta)
        Sql &= "     AND CodiceContribuenteICI=" & Dichiarazioni.DB.fNum(codContribuente)
        Sql &= "     AND CodiceOggetto=" & Dichiarazioni.DB.fNum(codiceOggetto)
        Dichiarazioni.DB.ExecQry(Sql, tbl, ConnessionUtilizzare, Nothing)
        If tbl.Rows.Count > 0 Then
            Return tbl.Rows(0)(0).ToString
        Else
            Return ""
        End If

    End Function


    Public Function OttieniVersatoICI(ByVal annoImposta As String, ByVal codContribuente As String, ByRef numFabbricati As String) As String
        Dim Sql As String
        Dim tbl As DataTable = Nothing

        ' An aggregate without GROUP BY always returns one row; with no payments both SUM and MAX
        ' are NULL, so both outputs become "" rather than taking the Else branch.
        Sql = "  SELECT SUM(ImportoVersam) AS SommaVersato,MAX(NumFabbr) AS NumeroFabbricati"
        Sql &= " FROM ENT_ICIVersamenti "
        Sql &= " WHERE CodiceContribuenteICI=" & Dichiarazioni.DB.fNum(codContribuente)
        Sql &= "    AND AnnoImposta=" & Dichiarazioni.DB.fNum(annoImposta)

        Dichiarazioni.DB.ExecQry(Sql, tbl, ConnessionUtilizzare, Nothing)
        If tbl.Rows.Count > 0 Then
            numFabbricati = tbl.Rows(0)!NumeroFabbricati.ToString
            Return tbl.Rows(0)!SommaVersato.ToString
        Else
            numFabbricati = ""
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Selects relief records active in the tax year: started in or before it, and ending in or
    ''' after it or having no end date. For example, a relief from 2005 to 2007 is picked up for
    ''' 2006 but not for 2008.
    ''' </summary>
    Public Function OttieniAgevolazioniICI(ByVal annoImposta As String, codContribuente As String, ByVal codiceOggetto As String) As DataTable
        Dim Sql As String
        Dim tbl As DataTable = Nothing
        Sql = "  SELECT * "
        Sql &= " FROM ENT_ICIAgevolazioni "
        Sql &= " WHERE CodiceOggetto=" & Dichiarazioni.DB.fNum(codiceOggetto)
        Sql &= "    AND CodiceContribuenteICI=" & Dichiarazioni.DB.fNum(codContribuente)
        Sql &= "    AND YEAR(DataInizio)<=" & Dichiarazioni.DB.fNum(annoImposta)
        Sql &= "    AND (YEAR(DataFine)>=" & Dichiarazioni.DB.fNum(annoImposta) & " OR DataFine IS NULL) "
        Dichiarazioni.DB.ExecQry(Sql, tbl, ConnessionUtilizzare, Nothing)
        Return tbl
    End Function

    'Metodo che ricava il dovuto secondo il metodo SISTER
    Public Sub OttieniDovutoSISTER(ByVal annoImposta As String, ByVal tblImmobileCatasto As DataTable,
                                    ByVal tblAgevolazioni As DataTable,
                                    ByVal abitazionePrincipale As Boolean, ByVal pertinenza As Boolean,
                                    ByVal annoDichiarazione As String,
                                    ByVal mesiPossesso As String,
                                    ByRef dovutoOut As String, ByRef messaggioOut As String,
                                   ByRef detrazioneOut As String, ByRef aliquotaOut As String,
                                   ByRef riduzioneOut As String, ByRef esclusioneOut As Boolean,
                                    ByRef mesiPossessoOut As String)
        ' Fills the ByRef outputs with the recomputed amount and the rates used, or sets only
        ' messaggioOut and returns early when a prerequisite is missing. In that case the other
        ' outputs keep the caller's initial values, so the report shows the message with empty
        ' amounts.
        Dim aliquota As Double = 0
        Dim detrazione As Double = 0
        Dim riduzione As Double = 0
        Dim esclusione As Boolean = False
        Dim moltiplicatore As String
        Dim dovutoTotale As Double = 0

        ' Se c'è nelle agevolazioni viene considerata al posto del dovutoIci
        Dim tblTipoAgevolazione As DataTable = Nothing


        ' Ricavo il moltiplicatore
        ' e verifich che c'è nella tabella
        If tblImmobileCatasto Is Nothing OrElse tblImmobileCatasto.Rows.Count = 0 Then
            ' Covers both a discarded identification (Nothing) and a search with no matches.
            messaggioOut = "Immobile non trovato in catasto"
            Return
        End If

        If tblImmobileCatasto.Rows(0)!CategoriaCatasto.ToString().Trim() = "" Then
            messaggioOut = "Categoria non presente in catasto"
            Return
        End If

        If tblImmobileCatasto.Rows(0)!RenditaCatasto.ToString().Trim() = "" Then
            messaggioOut = "Rendita non presente in catasto"
            Return
        End If

        ' The multiplier is looked up by tax year and the trimmed cadastral category; an empty
        ' result means no row for that pair.
        moltiplicatore = OttieniMoltiplicatoreCategoria(annoImposta, tblImmobileCatasto.Rows(0)!CategoriaCatasto.ToString().Trim())

        If moltiplicatore = "" Then
            messaggioOut = "Moltiplicatore di categoria non trovato per la categoria " & tblImmobileCatasto.Rows(0)!CategoriaCatasto.ToString().Trim & " e l'anno " & annoImposta
            Return
        End If

        ' Verifico che ci siano i parametri per le agevolazioni
        If Not tblAgevolazioni Is Nothing AndAlso tblAgevolazioni.Rows.Count > 0 Then
            ' Only the first active agevolazione is considered, and its parameters must exist for
            ' the tax year or the computation stops with a message.
            tblTipoAgevolazione = OttieniDettaglioAgevolazione(annoImposta, tblAgevolazioni.Rows(0)!CodiceAgevolazione.ToString())
            If tblTipoAgevolazione.Rows.Count = 0 Then
                messaggioOut = "Impossibile ottenere i parametri per l'agevolazione codice " & tblAgevolazioni.Rows(0)!CodiceAgevolazione.ToString() & " e l'anno " & annoImposta
                Return
            End If
        End If

        ' Verifico che ci siano le aliquote
        Dim tblAliquote As DataTable = OttieniDettaglioAliquote(annoImposta)
        If tblAliquote.Rows.Count = 0 Then
            messaggioOut = "Impossibile ottenere le aliquote per l'anno " & annoImposta
            Return
        End If

        'Ricavo l'alitquota
        Dim catastoCategoria As String = tblImmobileCatasto.Rows(0)!CategoriaCatasto.ToString().Trim()
        ' Stored as a string although converted to a number; it is converted again in the formula
        ' below.
        Dim catastoRendita As String = Fn.cnDouble(tblImmobileCatasto.Rows(0)!RenditaCatasto.ToString().Trim())

        'Se pertinenza, abitazione principale,
        'fabbricati o d'impresa
        If abitazionePrincipale Then
            ' Priority order is principal residence, then pertinence, then any category starting
            ' with D, then ordinary buildings; only the first true condition sets the rate.
            aliquota = tblAliquote.Rows(0)("AbitazionePrincipale").ToString
        ElseIf pertinenza Then
            aliquota = tblAliquote.Rows(0)("Pertinenze").ToString
        ElseIf catastoCategoria.StartsWith("D") Then
            aliquota = tblAliquote.Rows(0)("CategoriaD").ToString
        Else
            aliquota = tblAliquote.Rows(0)("Fabbricati").ToString
        End If

        'Verifico se esiste un'agevolazione di aliquota
        If Not tblTipoAgevolazione Is Nothing AndAlso tblTipoAgevolazione.Rows.Count > 0 Then
            ' Tipo is compared as text with the integer value of the OpzioneAgevolazione member.
            ' Because a row has one Tipo, at most one of the aliquota, detrazione, riduzione and
            ' esclusione overrides applies.
            If tblTipoAgevolazione.Rows(0)!Tipo.ToString = CInt(OpzioneAgevolazione.Aliquota).ToString Then
                aliquota = tblTipoAgevolazione.Rows(0)("Aliquota").ToString


            End If

        End If

        ' Ottengo le detrazioni
        If abitazionePrincipale Then

            ' The standard deduction applies only to principal residences; a detrazione-type
            ' agevolazione below replaces it for any property.
            detrazione = Fn.cnDouble(tblAliquote.Rows(0)("DetrazioneAbitazionePrincipale").ToString)
        End If

        If Not tblTipoAgevolazione Is Nothing AndAlso tblTipoAgevolazione.Rows.Count > 0 Then
            If tblTipoAgevolazione.Rows(0)!Tipo.ToString = CInt(OpzioneAgevolazione.Detrazione).ToString Then
                detrazione = tblTipoAgevolazione.Rows(0)("Detrazione").ToString
            End If

        End If

        ' Ottengo la riduzione percentuale
        If Not tblTipoAgevolazione Is Nothing AndAlso tblTipoAgevolazione.Rows.Count > 0 Then
            If tblTipoAgevolazione.Rows(0)!Tipo.ToString = CInt(OpzioneAgevolazione.Riduzione).ToString Then
                riduzione = tblTipoAgevolazione.Rows(0)("RiduzionePercentuale").ToString
            End If
        End If

        ' Ottengo l'esclusione
        If Not tblTipoAgevolazione Is Nothing AndAlso tblTipoAgevolazione.Rows.Count > 0 Then
            If tblTipoAgevolazione.Rows(0)!Tipo.ToString = CInt(OpzioneAgevolazione.Esclusione).ToString Then
                esclusione = True
            End If
        End If


        ' Declared months are used only when the declaration belongs to the tax year itself and
        ' the value parses as an integer; otherwise a full year is assumed. For example, a 2004
        ' declaration checked for 2006 uses 12 months.
        If annoDichiarazione.Trim = annoImposta.Trim And Fn.isLong(mesiPossesso, False) Then
            mesiPossessoOut = mesiPossesso
        Else
            mesiPossessoOut = "12"
            mesiPossesso = 12
        End If

        ' Gross amount is rendita × 1.05 × multiplier × rate ÷ 1000, then the deduction is
        ' subtracted, then the percentage reduction is applied to what remains. For example,
        ' rendita 500, multiplier 100 and rate 6 give 315; a deduction of 100 leaves 215, and a 50
        ' percent reduction leaves 107.5. No floor at zero is applied.
        dovutoTotale = Fn.cnDouble(catastoRendita) * 1.05 * Fn.cnDouble(moltiplicatore) * aliquota / 1000
        dovutoTotale -= detrazione
        dovutoTotale -= (dovutoTotale / 100 * riduzione)
        ' Exclusion zeroes the amount after deduction and reduction, so those still appear in
        ' their own output columns.
        dovutoTotale = IIf(esclusione, 0, dovutoTotale)
        ' Prorated by months, e.g. 107.5 for 6 months gives 53.75.
        dovutoTotale = (dovutoTotale / 12) * Fn.cnInt(mesiPossesso)
        'Formatto i valori finali
        dovutoOut = Fn.FormattaVirgola(dovutoTotale)
        aliquotaOut = Fn.FormattaVirgola(aliquota)
        detrazioneOut = Fn.FormattaVirgola(detrazione)
        riduzioneOut = Fn.FormattaVirgola(riduzione)
        esclusioneOut = esclusione
    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object holding the DataTable; callers assign
    ''' it to DataTable variables.
    ''' </summary>
    Public Function OttieniDettaglioAliquote(ByVal anno As String)
        Dim Sql As String
        Dim tbl As DataTable = Nothing
        Sql = "  SELECT *"
        Sql &= " FROM ENT_ICI_Aliquote"
        Sql &= " WHERE Anno=" & Dichiarazioni.DB.fNum(anno)
        Dichiarazioni.DB.ExecQry(Sql, tbl, ConnessionUtilizzare, Nothing)
        Return tbl
    End Function

    ''' <summary>
    ''' The agevolazione code is quoted as a string, unlike the numeric year; the result holds the
    ''' Tipo and parameter columns read by OttieniDovutoSISTER.
    ''' </summary>
    Public Function OttieniDettaglioAgevolazione(ByVal anno As String, ByVal codiceAgevolazione As String)
        Dim Sql As String
        Dim tbl As DataTable = Nothing
        Sql = "  SELECT *"
        Sql &= " FROM ENT_ICI_AgevolazioniTipi"
        Sql &= " WHERE Anno=" & Dichiarazioni.DB.fNum(anno)
        Sql &= "         AND CodiceAgevolazione=" & Dichiarazioni.DB.fStr(codiceAgevolazione)
        Dichiarazioni.DB.ExecQry(Sql, tbl, ConnessionUtilizzare, Nothing)
        Return tbl
    End Function

    ''' <summary>
    ''' Returns the first multiplier for the year and category as text, or "" when none is defined,
    ''' which OttieniDovutoSISTER treats as a stop condition.
    ''' </summary>
    Public Function OttieniMoltiplicatoreCategoria(ByVal anno As String, ByVal cat As String) As String
        Dim Sql As String
        Dim tbl As DataTable = Nothing
        Sql = "  SELECT Moltiplicatore "
        Sql &= " FROM  CAT_Moltiplicatori"
        Sql &= " WHERE Anno=" & Dichiarazioni.DB.fNum(anno)
        Sql &= "   AND Categoria=" & Dichiarazioni.DB.fStr(cat)

        Dichiarazioni.DB.ExecQry(Sql, tbl, ConnessionUtilizzare, Nothing)
        If tbl.Rows.Count > 0 Then
            Return tbl.Rows(0)(0).ToString
        Else
            Return ""
        End If
    End Function


    'Query che acquisisce gli immobili dichiarati nel periodo
    Public Function OttieniImmobiliICIVerificaDovuto(ByVal anno As String, ByVal filtroPercentualePossesso As String) As DataTable
        ' Returns the declared properties to check: declared in or before the tax year, present in
        ' ENT_ICIDovuto for that year, with the requested possession percentage. Only the latest
        ' declaration for each object code is kept.
        Dim Sql As String
        Dim tbl As DataTable = Nothing

        Sql = "  SELECT DISTINCT eio.AnnoDichiarazione,eio.CodiceOggetto," &
                "eid.NumeroDichiarazione,eid.CodiceContribuenteICI,eiac.CodiceFiscale,eiac.PartitaIVA," &
                "eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno," &
                "eio.DenominazioneVia,eio.NumeroCivico," &
                 Dichiarazioni.DB.fDateR("eid.DataDichiarazione") & " AS FDataDichiarazione," &
                 "eio.PercentualeDiPossesso," &
                 "eio.CodiceCategoriaCatastale,eio.RenditaDichiarata,eio.AbitazionePrincipale,eio.MesiDiPossesso,eio.ImmobileStorico "
        Sql &= " FROM ENT_ICIOggetti AS eio "
        Sql &= "      INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione = eid.AnnoDichiarazione  "
        Sql &= "                                         AND eio.NumeroDichiarazione = eid.NumeroDichiarazione"
        Sql &= "      INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione"
        Sql &= "                                                    AND eid.NumeroDichiarazione = eiac.NumeroDichiarazione"
        Sql &= "                                                    AND eid.CodiceContribuenteICI = eiac.CodiceContribuenteICI"

        ' Composite keys are compared by concatenating their parts with '-', so pairs such as 1-23
        ' and 12-3 stay distinct as strings.
        Sql &= " WHERE eio.AnnoDichiarazione<= " & Dichiarazioni.DB.fNum(anno)

        'Verifico che ci sia nella tabella dei dovuti
        Sql &= " AND   " & Dichiarazioni.DB.Concat("eid.CodiceContribuenteICI", "'-'", "eio.CodiceOggetto") & " IN (SELECT " & Dichiarazioni.DB.Concat("CodiceContribuenteICI", "'-'", "CodiceOggetto") & " FROM ENT_ICIDovuto " &
                                            "WHERE AnnoImposta=" & Dichiarazioni.DB.fNum(anno) & ")"

        'Percentuale di possesso
        Sql &= " AND eio.PercentualeDiPossesso = " & Dichiarazioni.DB.fNum(filtroPercentualePossesso)

        'Prendo l'ultima dichiarazione per il codice oggetto
        Sql &= " AND " & Dichiarazioni.DB.Concat("eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione")
        ' The correlated TOP 1 subquery picks the newest declaration per object. For example, with
        ' declarations 2003-15 and 2005-2 and tax year 2006, only 2005-2 survives; DISTINCT then
        ' removes duplicate joined rows.
        Sql &= "      IN"
        Sql &= "     (SELECT TOP 1 " & Dichiarazioni.DB.Concat("subeio.AnnoDichiarazione", "'-'", "subeio.NumeroDichiarazione")
        Sql &= "      FROM   ENT_ICIOggetti AS subeio"
        Sql &= "      WHERE subeio.CodiceOggetto = eio.CodiceOggetto AND subeio.AnnoDichiarazione<= " & Dichiarazioni.DB.fNum(anno)
        Sql &= "      ORDER BY AnnoDichiarazione DESC, NumeroDichiarazione DESC )"


        Dichiarazioni.DB.ExecQry(Sql, tbl, ConnessionUtilizzare, Nothing)
        Return tbl
    End Function

    ''' <summary>
    ''' Looks up a resident's address by tax code or VAT number, both checked against ANA_COD_FIS,
    ''' and returns the address from the most recent registry year, or "".
    ''' </summary>
    Public Function OttieniResidenzaAnagrafica(ByVal cf As String, ByVal piva As String) As String
        Dim Sql As String
        Dim tbl As DataTable = Nothing

        Sql = "  SELECT [ANA_INDIRIZZO] "
        Sql &= " FROM [ENT_AnagrafeResidenti]"
        Sql &= " WHERE [ANA_COD_FIS] IN ("

        ' A blank identifier is replaced by '-1', so the IN list never contains an empty string
        ' that could match blank codes.
        If cf.Trim <> "" Then
            Sql &= Dichiarazioni.DB.fStr(cf)
        Else
            Sql &= "'-1'"
        End If
        Sql &= ","
        If piva.Trim <> "" Then
            Sql &= Dichiarazioni.DB.fStr(piva)
        Else
            Sql &= "'-1'"
        End If
        Sql &= " )"

        Sql &= " ORDER BY [ANA_ANNO_ANAGRAFICA] DESC"

        Dichiarazioni.DB.ExecQry(Sql, tbl, ConnessionUtilizzare, Nothing)
        If tbl.Rows.Count > 0 Then
            Return tbl.Rows(0)!ANA_INDIRIZZO.ToString
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Raised once per property, before it is processed; handlers read ProgressoCorrente and
    ''' NumeroRecordElaborare from the instance, since the event carries no arguments.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    ''' <summary>
    ''' Parameterless signature used by AvanzamentoElaborazione.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()

End Class
