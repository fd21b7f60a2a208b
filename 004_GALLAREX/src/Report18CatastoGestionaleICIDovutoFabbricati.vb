''' <summary>
''' Produces a semicolon-separated report of the cadastral buildings in one import that have no
''' matching ICI declaration, with a computed tax, the owner's declared tax, the owner's payments
''' and the owner's residence for each. AvviaVerifica drives the run: it loads the cadastral rows,
''' looks each one up among the ICI declarations, and only for unmatched ones calls the tax, payment
''' and residence helpers, then writes a pair of CSV lines through StampaVerifica. All queries share
''' the connection held in ConnessionUtilizzare, which AvviaVerifica opens at the start and disposes
''' at the end. Progress is reported by raising AvanzamentoElaborazione and through the counter
''' properties. A caller can stop the run with Annulla, which the loop checks after writing a
''' building.
''' </summary>
Public Class Report18CatastoGestionaleICIDovutoFabbricati


    ''' <summary>
    ''' Opened by AvviaVerifica and disposed in its Finally block; every query helper except
    ''' OttiniVersatoICISoggetto passes it to DB.ExecQry, so a caller using those helpers outside a
    ''' run must set it first.
    ''' </summary>
    Private _ConnessionUtilizzare As Data.Common.DbConnection
    ''' <summary>
    ''' Cooperative cancellation flag, set by Annulla and reset to False when AvviaVerifica starts,
    ''' so calling Annulla before a run has no effect on it.
    ''' </summary>
    Private _ElaborazioneAnnullata As Boolean
    ''' <summary>
    ''' Count of cadastral rows whose processing threw; each such row is logged to the error file
    ''' and the loop moves on.
    ''' </summary>
    Private _NumeroErrori As Integer
    ''' <summary>
    ''' Rows visited so far, including the ones skipped because a declaration was found; compare
    ''' with NumeroRecordElaborare for a percentage.
    ''' </summary>
    Private _ProgressoCorrente As Integer
    ''' <summary>
    ''' Total cadastral rows loaded for the run, set once before the loop.
    ''' </summary>
    Private _NumeroRecordElaborare As Integer
    ''' <summary>
    ''' Number of buildings actually written; it is the first column of both the T and D lines, so
    ''' the two lines of one building share it.
    ''' </summary>
    Private _ProgressivoVerifica As Integer

    Public Property ConnessionUtilizzare() As Data.Common.DbConnection
        Get
            Return _ConnessionUtilizzare
        End Get
        Set(ByVal value As Data.Common.DbConnection)
            _ConnessionUtilizzare = value
        End Set
    End Property


    Public Property ElaborazioneAnnullata() As Boolean
        Get
            Return _ElaborazioneAnnullata
        End Get
        Set(ByVal value As Boolean)
            _ElaborazioneAnnullata = value
        End Set
    End Property

    Public Property NumeroErrori() As Integer
        Get
            Return _NumeroErrori
        End Get
        Set(ByVal value As Integer)
            _NumeroErrori = value
        End Set
    End Property

    Public Property ProgressoCorrente() As Integer
        Get
            Return _ProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            _ProgressoCorrente = value
        End Set
    End Property

    Public Property NumeroRecordElaborare() As Integer
        Get
            Return _NumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            _NumeroRecordElaborare = value
        End Set
    End Property

    Public Property ProgressivoVerifica() As Integer
        Get
            Return _ProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            _ProgressivoVerifica = value
        End Set
    End Property

    ''' <summary>
    ''' Only sets the flag; the running loop notices it after the next building it writes, then
    ''' closes the files and returns.
    ''' </summary>
    Public Sub Annulla()
        ElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' anniVersamenti is a comma-separated list of years; each becomes a pair of payment columns,
    ''' in that order. annoVerifica is both the tax year and the upper bound on the declaration
    ''' years searched.
    ''' </summary>
    Public Sub AvviaVerifica(ByVal IDFlussoCatasto As String, ByVal fileOutput As String, ByVal annoVerifica As String, ByVal anniVersamenti As String)
        ' The report file is overwritten, not appended, and uses the system default encoding.
        Dim sw As New System.IO.StreamWriter(fileOutput, False, System.Text.Encoding.Default)
        ' The error log name has a second-resolution timestamp and a relative path, so it lands in
        ' the current directory and two runs started in the same second write to the same file.
        Dim nomeFileErrLog As String = String.Format("report18Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
        Dim swErr As New System.IO.StreamWriter(nomeFileErrLog, False, System.Text.Encoding.Default)
        ConnessionUtilizzare = DB.GetNewConnection()
        Try

        Dim tblImmobiliCatasto As DataTable
        Dim tblImmobiliCatastoICI As DataTable
        Dim tblVersamenti As DataTable
        Dim dovutoOriginale As String
        Dim dovutoSISTER As String
        Dim messaggioSISTER As String
        Dim aliquotaSISTER As String
        Dim identificativoOk As Boolean

        ' Reset here so a cancellation left over from a previous run does not stop this one.
        ElaborazioneAnnullata = False
        tblImmobiliCatasto = OttieniImmobiliCatastoVerificaDovuto(IDFlussoCatasto)

        ProgressoCorrente = 0
        NumeroErrori = 0
        ' Set from the loaded table before the loop so progress handlers can read the total from
        ' the first event on.
        NumeroRecordElaborare = tblImmobiliCatasto.Rows.Count
        ProgressivoVerifica = 0

        Dim mesiPossesso As String

        For i As Integer = 0 To tblImmobiliCatasto.Rows.Count - 1
            Try
                ' Incremented before the event so handlers see a 1-based position, e.g. 1 of 250
                ' on the first row.
                ProgressoCorrente = ProgressoCorrente + 1
                RaiseEvent AvanzamentoElaborazione()

                identificativoOk = True
                dovutoSISTER = String.Empty
                dovutoOriginale = String.Empty
                messaggioSISTER = String.Empty
                aliquotaSISTER = String.Empty
                mesiPossesso = String.Empty

                tblVersamenti = Nothing
                tblImmobiliCatastoICI = Nothing

                ' Only foglio, mappale and subalterno decide validity; sezione is passed but not
                ' checked.
                identificativoOk = IdentificativoValido(tblImmobiliCatasto.Rows(i)("SezioneCatastale").ToString().Trim(), _
                                                        tblImmobiliCatasto.Rows(i)("FoglioCatastale").ToString().Trim(), _
                                                        tblImmobiliCatasto.Rows(i)("Mappale").ToString().Trim(), _
                                                        tblImmobiliCatasto.Rows(i)("Subalterno").ToString().Trim())
                If (identificativoOk) Then
                    'se identificativo valido
                    tblImmobiliCatastoICI = RicercaICIImmobili(annoVerifica, tblImmobiliCatasto.Rows(i)("SezioneCatastale").ToString().Trim(), _
                                                               tblImmobiliCatasto.Rows(i)("FoglioCatastale").ToString().Trim(), _
                                                               tblImmobiliCatasto.Rows(i)("Mappale").ToString().Trim(), _
                                                               tblImmobiliCatasto.Rows(i)("Subalterno").ToString().Trim())
                Else
                    'se invece non è valido, non posso dire se solo il subalterno è valido in quanto questo puo essere pure assente e quindi RENDERE IL SUBALTERNO "NON VALIDO"
                    'non posso verificare solo foglio e cespite del catasto virtuale per assenza del comune

                    tblImmobiliCatastoICI = RicercaICIImmobili(annoVerifica, tblImmobiliCatasto.Rows(i)("SezioneCatastale").ToString().Trim(), _
                                                               tblImmobiliCatasto.Rows(i)("FoglioCatastale").ToString().Trim(), _
                                                               tblImmobiliCatasto.Rows(i)("Mappale").ToString().Trim(), _
                                                               tblImmobiliCatasto.Rows(i)("Subalterno").ToString().Trim())
                    ' For an identifier with a blank part, only exactly one match counts as
                    ' declared; zero or several matches clear the table, so the building is
                    ' reported flagged as IDENT.NON VALIDO.
                    If tblImmobiliCatastoICI.Rows.Count = 1 Then
                        identificativoOk = True
                    Else
                        tblImmobiliCatastoICI = Nothing
                        identificativoOk = False
                    End If


                End If

                ' A building with at least one matching declaration is left out of the report;
                ' note that this path skips the cancellation check below.
                If tblImmobiliCatastoICI IsNot Nothing AndAlso tblImmobiliCatastoICI.Rows.Count > 0 Then
                    Continue For
                End If


                'ottiene il dovuto sister
                OttieniDovutoSISTER(annoVerifica, tblImmobiliCatasto.Rows(i), dovutoSISTER, messaggioSISTER, aliquotaSISTER, mesiPossesso)
                ' All three lookups are keyed on the cadastral owner's fiscal code, so a building
                ' with two holders is evaluated once per holder with that holder's figures.
                OttieniDovutoICISoggetto(annoVerifica, tblImmobiliCatasto.Rows(i)("CodiceFiscale").ToString(), dovutoOriginale)
                OttiniVersatoICISoggetto(anniVersamenti, tblImmobiliCatasto.Rows(i)("CodiceFiscale").ToString(), tblVersamenti)
                ' Incremented just before writing so the T and D lines of this building carry the
                ' same new number.
                ProgressivoVerifica = ProgressivoVerifica + 1
                StampaVerifica(sw, tblImmobiliCatasto.Rows(i), identificativoOk, dovutoOriginale, dovutoSISTER, messaggioSISTER, _
                               aliquotaSISTER, mesiPossesso, annoVerifica, tblVersamenti)


                ' Exit Sub still runs the Finally block, which closes both writers again and
                ' disposes the connection.
                If ElaborazioneAnnullata Then
                    swErr.Close()
                    sw.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                ' Any exception in one row, including a conversion failure in the helpers, is
                ' counted and logged without stopping the loop.
                NumeroErrori = NumeroErrori + 1
                swErr.WriteLine("Errore durante l'elaborazione del Err:" & ex.Message)
            End Try

        Next

        Finally
            swErr.Close()
            sw.Close()
            ConnessionUtilizzare.Dispose()
        End Try
    End Sub



    ''' <summary>
    ''' Writes two lines per building: a T line holding the column titles and a D line holding the
    ''' values, so each D line can be read with the titles just above it. The fixed part has 22
    ''' columns on both lines, followed by two columns per payment year.
    ''' </summary>
    Public Sub StampaVerifica(sw As System.IO.StreamWriter, rigaImmobileCatasto As DataRow, identValido As Boolean, dovutoICI As String, ByVal dovutoSISTER As String, messaggioDovutoSister As String, aliquotaSister As String, ByVal mesiPossesso As String, annoVerifica As String, tblAnniPagamenti As DataTable)
        Dim indirizzoStorico As String = String.Empty
        Dim indirizzoAttuale As String = String.Empty

        OttieniResidenzaAnagrafica(annoVerifica, rigaImmobileCatasto("CodiceFiscale").ToString(), indirizzoStorico, indirizzoAttuale)

        Dim AnniPagamenti As String = String.Empty
        Dim ImportoPagamenti As String = String.Empty

        ' tblAnniPagamenti has one row per requested year even when nothing was paid, so every
        ' building gets the same payment columns in the same order.
        For Each riga In tblAnniPagamenti.Rows
            AnniPagamenti += Fn.FormattaValoreCsv("PAGATO " & riga("Anno").ToString()) & ";" & _
                                Fn.FormattaValoreCsv("N.FABBR " & riga("Anno").ToString()) & ";"
            ImportoPagamenti += Fn.FormattaValoreCsv(riga("Importo").ToString()) & ";" & _
                                Fn.FormattaValoreCsv(riga("NumeroFabbricati").ToString()) & ";"
        Next


        ' Every field, including the last payment column, is followed by a semicolon, so the lines
        ' end with a trailing separator.
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                    Fn.FormattaValoreCsv("T") & ";" & _
                    Fn.FormattaValoreCsv("DOVUTO") & ";" & _
                    Fn.FormattaValoreCsv(If(identValido, "", "IDENT.NON VALIDO")) & ";" & _
                    Fn.FormattaValoreCsv("ANNO IMPOSTA") & ";" & _
                    Fn.FormattaValoreCsv("COD.FISCALE\PARTITA.IVA") & ";" & _
                    Fn.FormattaValoreCsv("Nominativo") & ";" & _
                    Fn.FormattaValoreCsv("Residenza Attuale") & ";" & _
                    Fn.FormattaValoreCsv("Residenza Storica") & ";" & _
                    Fn.FormattaValoreCsv("INDIRIZZO IMMOBILE") & ";" & _
                    Fn.FormattaValoreCsv("SEZIONE") & ";" & _
                    Fn.FormattaValoreCsv("FOGLIO") & ";" & _
                    Fn.FormattaValoreCsv("NUMERO") & ";" & _
                    Fn.FormattaValoreCsv("SUBALTERNO") & ";" & _
                    Fn.FormattaValoreCsv("CATASTO CAT") & ";" & _
                    Fn.FormattaValoreCsv("CATASTO REND.") & ";" & _
                    Fn.FormattaValoreCsv("DOVUTO SISTER") & ";" & _
                    Fn.FormattaValoreCsv("DOVUTO SOGGETTO GESTICI") & ";" & _
                    Fn.FormattaValoreCsv("Quota") & ";" & _
                    Fn.FormattaValoreCsv("MesiPossesso") & ";" & _
                    Fn.FormattaValoreCsv("Aliquota") & ";" & _
                    Fn.FormattaValoreCsv("Messaggio") & ";" & AnniPagamenti)

        'riga di immobile del Catasto Virtuale da Importo
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                    Fn.FormattaValoreCsv("D") & ";" & _
                    Fn.FormattaValoreCsv("DOVUTO") & ";" & _
                    Fn.FormattaValoreCsv(If(identValido, "", "IDENT.NON VALIDO")) & ";" & _
                    Fn.FormattaValoreCsv(annoVerifica) & ";" & _
                    Fn.FormattaValoreCsv(rigaImmobileCatasto("CodiceFiscale").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(rigaImmobileCatasto("Denominazione").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(indirizzoAttuale) & ";" & _
                    Fn.FormattaValoreCsv(indirizzoStorico) & ";" & _
                    Fn.FormattaValoreCsv(rigaImmobileCatasto("IndirizzoCatasto").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(rigaImmobileCatasto("SezioneCatastale").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(rigaImmobileCatasto("FoglioCatastale").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(rigaImmobileCatasto("Mappale").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(rigaImmobileCatasto("Subalterno").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(rigaImmobileCatasto("CategoriaCatasto").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(rigaImmobileCatasto("RenditaCatasto").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(dovutoSISTER) & ";" & _
                    Fn.FormattaValoreCsv(dovutoICI) & ";" & _
                    Fn.FormattaValoreCsv(rigaImmobileCatasto("Quota").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(mesiPossesso) & ";" & _
                    Fn.FormattaValoreCsv(aliquotaSister) & ";" & _
                    Fn.FormattaValoreCsv(messaggioDovutoSister) & ";" & ImportoPagamenti)

    End Sub



    ''' <summary>
    ''' Returns one row per year in anniVersamenti, holding the summed amount and summed building
    ''' count paid by the contributor codes linked to cf, or blank strings when no payment exists
    ''' for that year.
    ''' </summary>
    Public Sub OttiniVersatoICISoggetto(ByVal anniVersamenti As String, cf As String, ByRef tblVersamenti As DataTable)
        ' Built from scratch with untyped columns so rows can be added with string values,
        ' including blanks.
        tblVersamenti = New DataTable()
        tblVersamenti.Columns.Add("Anno")
        tblVersamenti.Columns.Add("Importo")
        tblVersamenti.Columns.Add("NumeroFabbricati")

        Dim tblVersatoFiltrato As DataTable = Nothing
        Dim sql As String

        sql = "  SELECT AnnoImposta,SUM(ImportoVersam) AS SImporto,SUM(NumFabbr) AS SNumFabb "
        sql &= "               FROM ENT_ICIVersamenti "
        sql &= "               WHERE CodiceContribuenteICI IN ("
        ' A blank cf is replaced with the literal -1 in both comparisons; the subquery matches the
        ' code against either the fiscal code or the VAT number.
        sql &= "                            SELECT CodiceContribuenteICI FROM ENT_ICIAnagraficheContribuenti WHERE ENT_ICIAnagraficheContribuenti.CodiceFiscale =" & DB.fStr(If(cf.Trim() = "", "-1", cf)) & " OR ENT_ICIAnagraficheContribuenti.PartitaIVA=" & DB.fStr(If(cf.Trim() = "", "-1", cf))
        sql &= "                                              )"
        sql &= "               GROUP BY AnnoImposta"

        DB.ExecQry(sql, tblVersatoFiltrato, Nothing, Nothing)

        ' Years are matched after trimming but stored as given, so "2010, 2011" produces Anno
        ' values "2010" and " 2011" with the leading space kept in the column titles.
        Dim sc As String() = anniVersamenti.Split(","c)
        Dim ds As DataRow

        For Each s2 As String In sc
            ' AnnoImposta is read as Integer and compared as text, e.g. 2011 becomes "2011"; a
            ' null or non-integer year throws, which AvviaVerifica counts as a row error.
            ds = (From x In tblVersatoFiltrato Where x.Field(Of Integer)("AnnoImposta").ToString() = s2.Trim()).FirstOrDefault()
            If ds Is Nothing Then
                tblVersamenti.Rows.Add(s2, "", "")
            Else
                tblVersamenti.Rows.Add(s2, ds("SImporto").ToString(), ds("SNumFabb").ToString())
            End If
        Next
    End Sub



    ''' <summary>
    ''' Sums acconto plus saldo over all ICI dues for the contributor codes linked to cf in the
    ''' given year, returning the sum as text or an empty string.
    ''' </summary>
    Public Sub OttieniDovutoICISoggetto(ByVal annoImposta As String, cf As String, ByRef dovutoOut As String)
        dovutoOut = ""

        Dim sql As String
        Dim tblVersato As DataTable = Nothing

        ' With a blank fiscal code no query runs and the result stays empty.
        If cf.Trim() <> "" Then

            sql = "  SELECT SUM(ENT_ICIDovuto.Acconto + ENT_ICIDovuto.Saldo)"
            sql &= " FROM ENT_ICIDovuto"
            sql &= " WHERE  ENT_ICIDovuto.CodiceContribuenteICI IN ("
            sql &= " SELECT CodiceContribuenteICI FROM ENT_ICIAnagraficheContribuenti"
            sql &= " WHERE ENT_ICIAnagraficheContribuenti.CodiceFiscale =" & DB.fStr(cf) & " OR ENT_ICIAnagraficheContribuenti.PartitaIVA=" & DB.fStr(cf)
            sql &= " ) AND ENT_ICIDovuto.AnnoImposta=" & DB.fNum(annoImposta)

            DB.ExecQry(sql, tblVersato, ConnessionUtilizzare, Nothing)

            If tblVersato.Rows.Count > 0 Then
                ' SUM over no matching rows returns a single NULL row, whose ToString is empty, so
                ' "no dues" and "no contributor" both leave the result blank.
                If tblVersato.Rows(0)(0).ToString() <> "" Then
                    dovutoOut = tblVersato.Rows(0)(0).ToString()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' True only when foglio, numero and subalterno are all non-blank; sez is ignored, e.g. ("",
    ''' "12", "345", "") gives False because the subalterno is missing.
    ''' </summary>
    Public Function IdentificativoValido(sez As String, fog As String, num As String, subalt As String) As Boolean
        ' And evaluates all three comparisons; with plain strings this gives the same result as
        ' AndAlso.
        Return (fog.Trim() <> "" And num.Trim() <> "" And subalt.Trim() <> "")
    End Function

    ''' <summary>
    ''' Returns the distinct declared objects with the exact four identifier parts, from
    ''' declarations up to and including the given year, joined with their declaration and
    ''' contributor, ordered by declaration year and number.
    ''' </summary>
    Public Function RicercaICIImmobili(anno As String, filtroSez As String, filtroFog As String, filtroNum As String, filtroSub As String) As DataTable
        Dim sql As String
        Dim tblImmobili As DataTable = Nothing


        sql = "  SELECT DISTINCT eio.AnnoDichiarazione,eio.CodiceOggetto,eid.NumeroDichiarazione,eid.CodiceContribuenteICI,eiac.CodiceFiscale,eiac.PartitaIVA,eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico," & DB.fDateR("eid.DataDichiarazione") & " AS FDataDichiarazione,eio.PercentualeDiPossesso,eio.CodiceCategoriaCatastale,eio.RenditaDichiarata,eio.AbitazionePrincipale,eio.MesiDiPossesso,eio.ImmobileStorico "
        sql &= " FROM ENT_ICIOggetti AS eio "
        sql &= "      INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione = eid.AnnoDichiarazione  "
        sql &= "                                         AND eio.NumeroDichiarazione = eid.NumeroDichiarazione"
        sql &= "      INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione"
        sql &= "                                                    AND eid.NumeroDichiarazione = eiac.NumeroDichiarazione"
        sql &= "                                                    AND eid.CodiceContribuenteICI = eiac.CodiceContribuenteICI"
        ' Declarations of earlier years count too, so an object declared once and never again
        ' still counts as declared.
        sql &= " WHERE eio.AnnoDichiarazione<= " & DB.fNum(anno)
        ' NULL columns are compared as empty strings, so a cadastral row with a blank sezione or
        ' subalterno matches declarations where that part is NULL or empty; the filter values
        ' arrive trimmed, the stored values are compared as they are.
        sql &= "  AND  " & DB.IsNULL("eio.SezioneCatastale", "''") & "=" & DB.fStr(filtroSez)
        sql &= "  AND  " & DB.IsNULL("eio.FoglioCatastale", "''") & "=" & DB.fStr(filtroFog)
        sql &= "  AND  " & DB.IsNULL("eio.Mappale", "''") & "=" & DB.fStr(filtroNum)
        sql &= "  AND  " & DB.IsNULL("eio.Subalterno", "''") & "=" & DB.fStr(filtroSub)

        sql &= " ORDER BY AnnoDichiarazione , NumeroDichiarazione "

        DB.ExecQry(sql, tblImmobili, ConnessionUtilizzare, Nothing)
        Return tblImmobili
    End Function


    ''' <summary>
    ''' Computes the owner's share of the tax from the cadastral data alone; each missing input ends
    ''' the method early with a reason in messaggioOut and the other outputs left blank.
    ''' </summary>
    Public Sub OttieniDovutoSISTER(ByVal annoImposta As String, ByVal rigaImmobileCatasto As DataRow, ByRef dovutoOut As String, ByRef messaggioOut As String, ByRef aliquotaOut As String, ByRef mesiPossessoOut As String)
        ' All outputs start empty so every early return leaves a defined, blank result for the
        ' report.
        dovutoOut = ""
        messaggioOut = ""
        aliquotaOut = ""
        mesiPossessoOut = ""

        Dim rendita As String
        Dim rigaMoltiplicatoreCategoria As DataRow
        Dim aliquota As Double = 0.0
        Dim dovuto As Double = 0.0

        If rigaImmobileCatasto("CategoriaCatasto").ToString().Trim() = "" Then
            messaggioOut = "Categoria non presente in catasto"
            Return
        End If

        If rigaImmobileCatasto("RenditaCatasto").ToString().Trim() = "" Then
            messaggioOut = "Rendita non presente in catasto"
            Return
        End If

        ' The multiplier and revaluation percentage are looked up by year and category; no row
        ' means no computation.
        rigaMoltiplicatoreCategoria = OttieniMoltiplicatoreCategoria(annoImposta, rigaImmobileCatasto("CategoriaCatasto").ToString().Trim())
        If rigaMoltiplicatoreCategoria Is Nothing Then
            messaggioOut = "Moltiplicatore di categoria non trovato per la categoria " & rigaImmobileCatasto("CategoriaCatasto").ToString().Trim() & " e l'anno " & annoImposta
            Return
        End If

        ' Only the first row of the year's rates is used below.
        Dim tblAliquote As DataTable = OttieniDettaglioAliquote(annoImposta)
        If tblAliquote.Rows.Count = 0 Then
            messaggioOut = "Impossibile ottenere le aliquote per l'anno " & annoImposta
            Return
        End If

        'Determina il numero di mesi di possesso (ponderati)
        Dim nmesi As Integer
        Dim quota As Double
        ' Months held: a blank DataReg or a date before the tax year counts as the full 12 months.
        ' A date after the tax year gives 0. A date within it gives 12 minus its month, so March
        ' gives 9 and December gives 0.
        If rigaImmobileCatasto("DataReg").ToString().Trim() = "" Then
            nmesi = 12
        Else
            Dim dataR As Date
            dataR = Fn.cnDate(rigaImmobileCatasto("DataReg").ToString().Trim())
            If dataR.Year < annoImposta Then
                nmesi = 12
            ElseIf dataR.Year > annoImposta Then
                nmesi = 0
            Else
                nmesi = 12 - dataR.Month
            End If
        End If
        ' Set before the ownership check, so a row with no quota still reports its months while
        ' dovuto stays blank.
        mesiPossessoOut = nmesi

        'Ottiene le quote possedute dal soggetto
        If rigaImmobileCatasto("Quota").ToString().Trim() = "" Then
            ' The quota is a percentage, e.g. 50 for a half share, as computed by the cadastral
            ' query.
            messaggioOut = "Percentuale di possesso assente"
            Return
        Else
            quota = CDbl(rigaImmobileCatasto("Quota").ToString())
        End If

        ' The category decides the rate: any category starting with an uppercase D uses the
        ' CategoriaD column, all others use Fabbricati.
        Dim categoriaImmobile As String = rigaImmobileCatasto("CategoriaCatasto").ToString().Trim()
        rendita = Fn.cnDouble(rigaImmobileCatasto("RenditaCatasto").ToString().Trim())


        'determina in base alla categoria il valore della aliquota da applicare
        If categoriaImmobile.StartsWith("D") Then
            'Aliquota di immobile a Destinazione speciale

            aliquota = CDbl(tblAliquote.Rows(0)("CategoriaD").ToString())
        Else
            'Aliquota di immobile Altro
            aliquota = tblAliquote.Rows(0)("Fabbricati").ToString()
        End If

        ' Rendita revalued by the percentage, times the multiplier, times the rate read as per
        ' thousand. Example: rendita 1000, revaluation 5, multiplier 100, rate 7 gives (1000 + 50)
        ' * 100 * 7 / 1000 = 735.
        dovuto = (Fn.cnDouble(rendita) + Fn.cnDouble(rendita) / 100 * Fn.cnDouble(rigaMoltiplicatoreCategoria("PercentualeRivalutazione").ToString())) * Fn.cnDouble(rigaMoltiplicatoreCategoria("Moltiplicatore").ToString()) * aliquota / 1000
        ' Calcola quanto spetta al soggetto in base al possesso
        dovuto = ((dovuto) / 12) * Fn.cnInt(nmesi)
        ' Continuing the example with 9 months and quota 50: 735 / 12 * 9 = 551.25, then 551.25 /
        ' 100 * 50 = 275.625.
        dovuto = (dovuto / 100) * quota
        ' Both the amount and the rate go out through the same formatter so they look the same in
        ' the report.
        dovutoOut = Fn.FormattaVirgola(dovuto)
        aliquotaOut = Fn.FormattaVirgola(aliquota)
    End Sub


    ''' <summary>
    ''' Returns every column of the rate rows for the year; callers read CategoriaD and Fabbricati
    ''' from the first row and treat an empty table as missing rates.
    ''' </summary>
    Public Function OttieniDettaglioAliquote(ByVal anno As String)
        Dim sql As String
        Dim tblAliquote As DataTable = Nothing


        sql = "  SELECT *"
        sql &= " FROM ENT_ICI_Aliquote"
        sql &= " WHERE Anno=" & DB.fNum(anno)

        DB.ExecQry(sql, tblAliquote, ConnessionUtilizzare, Nothing)
        Return tblAliquote
    End Function

    ''' <summary>
    ''' Returns the first multiplier row for the year and category, or Nothing when none exists.
    ''' </summary>
    Public Function OttieniMoltiplicatoreCategoria(ByVal anno As String, ByVal cat As String) As DataRow
        Dim sql As String
        Dim tblMolt As DataTable = Nothing

        sql = "  SELECT Moltiplicatore,PercentualeRivalutazione "
        sql &= " FROM  CAT_Moltiplicatori"
        sql &= " WHERE Anno=" & DB.fNum(anno)
        sql &= "   AND Categoria=" & DB.fStr(cat)
        DB.ExecQry(sql, tblMolt, ConnessionUtilizzare, Nothing)
        If tblMolt.Rows.Count > 0 Then
            Return tblMolt.Rows(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Loads every building of one cadastral import with one row per title holder, natural persons
    ''' and legal entities combined; a building with no holder in either table does not appear.
    ''' </summary>
    Public Function OttieniImmobiliCatastoVerificaDovuto(ByVal fiDImport As String) As DataTable

        Dim sql As String
        Dim tblImmobiliCatasto As DataTable = Nothing

        ' The rendita in lire is divided by the fixed lira-to-euro rate and rounded to two
        ' decimals, e.g. 1000000 becomes 516.46; the quota is numerator over denominator times
        ' 100, e.g. 1/2 gives 50.
        sql = "  SELECT CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.SezioneUrbana AS SezioneCatastale, CAT_FabbricatiIdentificativi.Foglio AS FoglioCatastale, CAT_FabbricatiIdentificativi.Numero AS Mappale, CAT_FabbricatiIdentificativi.Subalterno, " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizzoCatasto,Categoria AS CategoriaCatasto," & DB.fCnDbl(DB.IIf("RenditaLire IS NULL", "NULL", "ROUND(RenditaLire/1936.27,2)")) & " AS RenditaCatasto ," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota," & DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100") & " AS Quota, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " Denominazione,CAT_SoggettiPF.IdentificativoSoggetto "
        sql &= " FROM (((((CAT_FabbricatiIdentificativi "
        sql &= "                LEFT JOIN CAT_FabbricatiDati ON CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile AND CAT_FabbricatiDati.fIDImport=CAT_FabbricatiIdentificativi.fIDImport) "
        sql &= "                LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport = CAT_FabbricatiIndirizzi.fIDImport) "
        sql &= "                LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo) "
        sql &= "                INNER JOIN CAT_Titolarita ON CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_Titolarita.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport = CAT_Titolarita.fIDImport) "
        sql &= "                INNER JOIN CAT_SoggettiPF ON CAT_Titolarita.IdentificativoSoggetto = CAT_SoggettiPF.IdentificativoSoggetto AND CAT_Titolarita.fIDImport = CAT_SoggettiPF.fIDImport) "
        sql &= " WHERE  CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(fiDImport)

        ' The second branch differs only in reading the owner from the legal entity table and its
        ' Denominazione; UNION also drops rows repeated in both branches.
        sql &= " UNION "

        sql &= " SELECT CAT_FabbricatiIdentificativi.IdentificativoImmobile,CAT_FabbricatiIdentificativi.fIDImport,CAT_FabbricatiIdentificativi.SezioneUrbana AS SezioneCatastale, CAT_FabbricatiIdentificativi.Foglio AS FoglioCatastale, CAT_FabbricatiIdentificativi.Numero AS Mappale, CAT_FabbricatiIdentificativi.Subalterno, " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizzoCatasto,Categoria AS CategoriaCatasto," & DB.fCnDbl(DB.IIf("RenditaLire IS NULL", "NULL", "ROUND(RenditaLire/1936.27,2)")) & " AS RenditaCatasto ," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota," & DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100") & " AS Quota, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,CAT_SoggettiPG.IdentificativoSoggetto "
        sql &= " FROM (((((CAT_FabbricatiIdentificativi "
        sql &= "                LEFT JOIN CAT_FabbricatiDati ON CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile AND CAT_FabbricatiDati.fIDImport=CAT_FabbricatiIdentificativi.fIDImport) "
        sql &= "                LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport = CAT_FabbricatiIndirizzi.fIDImport) "
        sql &= "                LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo) "
        sql &= "                INNER JOIN CAT_Titolarita ON CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_Titolarita.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport = CAT_Titolarita.fIDImport) "
        sql &= "                INNER JOIN CAT_SoggettiPG ON CAT_Titolarita.IdentificativoSoggetto = CAT_SoggettiPG.IdentificativoSoggetto AND CAT_Titolarita.fIDImport = CAT_SoggettiPG.fIDImport) "
        sql &= " WHERE  CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(fiDImport)

        ' Sorted by the identifier parts so the report lists buildings in cadastral order.
        sql &= " ORDER BY SezioneCatastale , FoglioCatastale , Mappale , Subalterno "
        DB.ExecQry(sql, tblImmobiliCatasto, ConnessionUtilizzare, Nothing)
        Return tblImmobiliCatasto
    End Function

    ''' <summary>
    ''' Fills the residence recorded for the given register year (indirizzoStorico) and the one from
    ''' the most recent register year (indirizzoAttuale); either stays empty when not found.
    ''' </summary>
    Public Sub OttieniResidenzaAnagrafica(ByVal annoAnagrafica As String, ByVal cf As String, ByRef indirizzoStorico As String, ByRef indirizzoAttuale As String)
        indirizzoAttuale = ""
        indirizzoStorico = ""

        ' Without a fiscal code there is nothing to search, so both addresses stay empty.
        If cf.Trim() = "" Then
            Return
        End If
        Dim sql As String
        Dim tblResidenza As DataTable = Nothing


        sql = "  SELECT ANA_INDIRIZZO "
        sql &= " FROM ENT_AnagrafeResidenti "
        ' If several rows exist for that year, the first one returned is used.
        sql &= " WHERE ANA_COD_FIS =" & DB.fStr(cf)
        sql &= "   AND ANA_ANNO_ANAGRAFICA=" & DB.fNum(annoAnagrafica)
        DB.ExecQry(sql, tblResidenza, ConnessionUtilizzare, Nothing)
        If tblResidenza.Rows.Count > 0 Then
            indirizzoStorico = tblResidenza.Rows(0)("ANA_INDIRIZZO").ToString()
        End If

        ' Descending year order makes the first row the latest registered residence.
        sql = "  SELECT ANA_INDIRIZZO "
        sql &= " FROM  ENT_AnagrafeResidenti "
        sql &= " WHERE ANA_COD_FIS =" & DB.fStr(cf)
        sql &= " ORDER BY ANA_ANNO_ANAGRAFICA DESC "
        DB.ExecQry(sql, tblResidenza, ConnessionUtilizzare, Nothing)
        If tblResidenza.Rows.Count > 0 Then
            indirizzoAttuale = tblResidenza.Rows(0)("ANA_INDIRIZZO").ToString()
        End If


    End Sub


#Region "Eventi"
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
    ''' <summary>
    ''' Raised on the thread running AvviaVerifica once per cadastral row, before that row is
    ''' processed, after ProgressoCorrente has been incremented.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

#End Region

End Class
