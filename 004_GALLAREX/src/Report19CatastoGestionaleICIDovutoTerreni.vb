' Builds a semicolon-separated report that compares land parcels from imported cadastral loads
' with the land and building-area declarations held in the ICI tables, and computes a tax due for
' each parcel from the cadastral data. AvviaVerifica drives the run: it opens one shared
' connection, loads the cadastral rows, and for each row looks up matching ICI declarations and
' additional parcel info. StampaVerifica then adds the owner's residence and writes each result.
' OttieniDovutoSISTER computes the tax from the rates returned by OttieniDettaglioAliquote and
' hands back text values that StampaVerifica writes as a header line and a data line. Progress,
' error count, the running report number and a cancel flag live in fields that a caller can read
' during the run through the AvanzamentoElaborazione event.
Imports System.IO
Imports System.Collections.Generic
''' <summary>
''' The progress and counter fields are reset at the start of AvviaVerifica and updated while it
''' runs, so their values describe the latest run.
''' </summary>
Public Class Report19CatastoGestionaleICIDovutoTerreni
    ''' <summary>
    ''' AvviaVerifica sets this to a new connection and closes it in its Finally block. The query
    ''' helpers pass it to ExecQry, so they run on the connection AvviaVerifica opened.
    ''' </summary>
    Private mConnessioneUtilizzare As System.Data.Common.DbConnection
    ''' <summary>
    ''' Cleared at the start of each run and set by Annulla. The loop reads it only after a catasto
    ''' row's lines have been written.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean

    ''' <summary>
    ''' Counts catasto rows whose processing threw; each such row gets one line in the error log and
    ''' the loop moves on.
    ''' </summary>
    Private mNumeroErrori As Integer
    ''' <summary>
    ''' Incremented before the event is raised, so handlers see a 1-based count of rows started,
    ''' including rows later skipped; compare it with NumeroRecordElaborare for the progress ratio.
    ''' </summary>
    Private mProgressoCorrente As Integer
    Private mNumeroRecordElaborare As Integer
    ''' <summary>
    ''' Report sequence number. It grows once per catasto row that is not skipped, and every T and D
    ''' line written for that row carries the same value.
    ''' </summary>
    Private mProgressivoVerifica As Integer


    ''' <summary>
    ''' Compared with the upper-cased, trimmed TipoOggetto of an ICI row, so both constants must
    ''' stay upper case.
    ''' </summary>
    Private Const TIPO_OGGETTO_TERRENO_AGRICOLO As String = "TERRENO AGRICOLO"
    Private Const TIPO_OGGETTO_AREA_FABBRICABILE As String = "AREA FABBRICABILE"

    Public Property ConnessionUtilizzare() As System.Data.Common.DbConnection
        Get
            Return mConnessioneUtilizzare
        End Get
        Set(ByVal value As System.Data.Common.DbConnection)
            mConnessioneUtilizzare = value
        End Set
    End Property

    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return mElaborazioneAnnullata
        End Get
    End Property

    Public Property NumeroErrori() As Integer
        Get
            Return mNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only sets the flag. The running loop checks it after finishing its current row, then closes
    ''' both writers and returns.
    ''' </summary>
    Public Sub Annulla()
        mElaborazioneAnnullata = True
    End Sub

    Public Delegate Sub AvanzamentoElaborazioneDelegato()

    ''' <summary>
    ''' Raised synchronously once per catasto row, at the start of its processing, on the thread
    ''' running AvviaVerifica.
    ''' </summary>
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato

    Public Property ProgressoCorrente() As Integer
        Get
            Return mProgressoCorrente
        End Get
        Set(ByVal value As Integer)
            mProgressoCorrente = value
        End Set
    End Property

    Public Property NumeroRecordElaborare() As Integer
        Get
            Return mNumeroRecordElaborare
        End Get
        Set(ByVal value As Integer)
            mNumeroRecordElaborare = value
        End Set
    End Property

    Public Property ProgressivoVerifica() As Integer
        Get
            Return mProgressivoVerifica
        End Get
        Set(ByVal value As Integer)
            mProgressivoVerifica = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the whole check for the comma-separated import ids in IDFlussoCatasto and the tax year
    ''' annoVerifica. It writes the report to fileOutput, overwriting any existing file, in the
    ''' system default encoding. Errors on single rows are logged and counted rather than stopping
    ''' the run.
    ''' </summary>
    Public Sub AvviaVerifica(ByVal IDFlussoCatasto As String, ByVal fileOutput As String, ByVal annoVerifica As String)
        Dim writer As New StreamWriter(fileOutput, False, System.Text.Encoding.Default)
        Dim nomeFileErrore As String
        ' The log name carries the current time to the second and is a relative path, so the file
        ' lands in the process's current directory. Two runs started in the same second share the
        ' name, and the later one overwrites the log.
        nomeFileErrore = String.Format("report19Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))

        Dim swErr As New StreamWriter(nomeFileErrore, False, System.Text.Encoding.Default)
        Try

        Dim tblImmobili As DataTable
        Dim tblICIImmobili As DataTable
        Dim tblAltreInfoImmobile As DataTable

        mElaborazioneAnnullata = False
        ' Must come before every query below, since the helpers pass ConnessionUtilizzare to
        ' ExecQry.
        ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection()

        tblImmobili = OttieniImmobiliCatastoVerificaDovuto(IDFlussoCatasto)

        ProgressoCorrente = 0
        NumeroErrori = 0
        ' Set before the loop so progress handlers know the total from the first event.
        NumeroRecordElaborare = tblImmobili.Rows.Count

        Dim identValido As Boolean
        Dim dovutoSister As String
        Dim messaggioSISTER As String
        Dim aliquotaSister As String
        Dim mesiPossessoSISTER As String

        ProgressivoVerifica = 0
        For i As Integer = 0 To tblImmobili.Rows.Count - 1
            Try

                ProgressoCorrente = ProgressoCorrente + 1
                RaiseEvent AvanzamentoElaborazione()

                ' Reset for each catasto row so values from the previous row do not carry into
                ' this one.
                identValido = True
                dovutoSister = ""
                messaggioSISTER = ""
                aliquotaSister = ""
                mesiPossessoSISTER = ""
                tblICIImmobili = Nothing
                tblAltreInfoImmobile = Nothing

                ' Subalterno is passed but plays no part in the test. A row with a blank sezione,
                ' foglio or numero skips the ICI search. It then reaches OttieniDovutoSISTER with
                ' no ICI row and is printed with the invalid-identifier flag.
                identValido = IdentificativoValido(tblImmobili.Rows(i)("Sezione").ToString.Trim, tblImmobili.Rows(i)("Foglio").ToString.Trim, tblImmobili.Rows(i)("Numero").ToString.Trim, tblImmobili.Rows(i)("Subalterno").ToString.Trim)

                If identValido Then
                    tblICIImmobili = RicercaICIImmobili(annoVerifica, tblImmobili.Rows(i)("Sezione").ToString.Trim, tblImmobili.Rows(i)("Foglio").ToString.Trim, tblImmobili.Rows(i)("Numero").ToString.Trim, tblImmobili.Rows(i)("Subalterno").ToString.Trim)
                End If

                ' Fetched for every row, valid or not, and keyed only on sezione, foglio and
                ' numero; StampaVerifica uses just its first row.
                tblAltreInfoImmobile = OttieniAltreInfoImmobili(tblImmobili.Rows(i)("Sezione").ToString.Trim, tblImmobili.Rows(i)("Foglio").ToString.Trim, tblImmobili.Rows(i)("Numero").ToString.Trim)
                ' Skips the row, without advancing ProgressivoVerifica, when the cadastral quota
                ' is not exactly 100 and more than one ICI declaration matched. For example, quota
                ' 50 with two declarations is skipped, while quota 100 with two declarations, or
                ' quota 50 with one, is printed.
                If Not (tblImmobili.Rows(i)("Quota").ToString.Trim <> "" AndAlso Fn.cnDouble(tblImmobili.Rows(i)("Quota").ToString.Trim) = 100) And (Not tblICIImmobili Is Nothing AndAlso tblICIImmobili.Rows.Count > 1) Then
                    Continue For
                End If

                ProgressivoVerifica = ProgressivoVerifica + 1


                ' Writes one T and D line pair per matching declaration, all numbered with the
                ' same ProgressivoVerifica.
                If Not tblICIImmobili Is Nothing AndAlso tblICIImmobili.Rows.Count > 0 Then
                    For j As Integer = 0 To tblICIImmobili.Rows.Count - 1
                        OttieniDovutoSISTER(annoVerifica, tblImmobili.Rows(i), tblICIImmobili.Rows(j), dovutoSister, messaggioSISTER, aliquotaSister, mesiPossessoSISTER)
                        StampaVerifica(writer, tblImmobili.Rows(i), tblICIImmobili.Rows(j), identValido, dovutoSister, messaggioSISTER, aliquotaSister, mesiPossessoSISTER, annoVerifica, tblAltreInfoImmobile)
                    Next
                Else
                    ' With no ICI match the computation only sets the not-found message, and a
                    ' single line pair is still written with empty ICI columns.
                    OttieniDovutoSISTER(annoVerifica, tblImmobili.Rows(i), Nothing, dovutoSister, messaggioSISTER, aliquotaSister, mesiPossessoSISTER)
                    StampaVerifica(writer, tblImmobili.Rows(i), Nothing, identValido, dovutoSister, messaggioSISTER, aliquotaSister, mesiPossessoSISTER, annoVerifica, tblAltreInfoImmobile)
                End If


                ' Checked after the row's lines are written, so a cancelled report ends on a
                ' complete row; the Finally block still runs after Exit Sub.
                If ElaborazioneAnnullata Then
                    swErr.Close()
                    writer.Close()
                    Exit Sub
                End If

            Catch ex As Exception
                ' An exception anywhere in a row drops the rest of that row, including lines not
                ' yet written for its other declarations, and the loop goes on to the next row.
                NumeroErrori = NumeroErrori + 1
                swErr.WriteLine("Errore durante l'elaborazione del Err:" & ex.Message)

            End Try

        Next
        Finally
            swErr.Close()
            writer.Close()
            ' Closed here because AvviaVerifica opened it; the field still refers to the closed
            ' connection afterwards.
            If Not ConnessionUtilizzare Is Nothing Then ConnessionUtilizzare.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Each call writes two lines: a T line of column titles and a D line of values in the same
    ''' order. Both lines start with ProgressivoVerifica and the identifier flag, and each field
    ''' passes through FormattaValoreCsv followed by a semicolon. The residence lookup runs on every
    ''' call, so a parcel with several declarations repeats it.
    ''' </summary>
    Public Sub StampaVerifica(ByVal sw As StreamWriter, ByVal rigaImmobileCatasto As DataRow, ByVal rigaImmobileICI As DataRow, ByVal identValido As Boolean, ByVal dovutoSISTER As String, ByVal messaggioDovutoSister As String, ByVal aliquotaSister As String, ByVal mesiPossesso As String, ByVal annoVerifica As String, ByVal tblAltreInfoImmobile As DataTable)
        Dim indirizzoResidenzaStorica As String
        Dim indirizzoResidenzaAttuale As String

        indirizzoResidenzaStorica = String.Empty
        indirizzoResidenzaAttuale = String.Empty

        ' The residence is looked up by the cadastral owner's codice fiscale, not the declarant's.
        ' annoVerifica selects which year's address counts as historical.
        OttieniResidenzaAnagrafica(annoVerifica, rigaImmobileCatasto("CodiceFiscale").ToString, indirizzoResidenzaStorica, indirizzoResidenzaAttuale)

        Dim InfoPRGInCatasto As String
        InfoPRGInCatasto = String.Empty
        ' Only the first additional-info row is used; with none, the PRG column stays empty.
        If tblAltreInfoImmobile.Rows.Count > 0 Then
            InfoPRGInCatasto = tblAltreInfoImmobile.Rows(0)("DESCRIZION").ToString
        End If


        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                     Fn.FormattaValoreCsv("T") & ";" & _
                     Fn.FormattaValoreCsv("DOVUTO") & ";" & _
                     Fn.FormattaValoreCsv(IIf(identValido, "", "IDENT.NON VALIDO")) & ";" & _
                     Fn.FormattaValoreCsv("ANNO IMPOSTA") & ";" & _
                     Fn.FormattaValoreCsv("CATASTO COD.FISCALE\PARTITA.IVA") & ";" & _
                     Fn.FormattaValoreCsv("CATASTO NOMINATIVO") & ";" & _
                     Fn.FormattaValoreCsv("DICH.ICI COD.FISCALE\PARTITA.IVA") & ";" & _
                     Fn.FormattaValoreCsv("DICH.ICI  NOMINATIVO") & ";" & _
                     Fn.FormattaValoreCsv("CATASTO Residenza Attuale") & ";" & _
                     Fn.FormattaValoreCsv("CATASTO Residenza Storica") & ";" & _
                     Fn.FormattaValoreCsv("SEZIONE") & ";" & _
                     Fn.FormattaValoreCsv("FOGLIO") & ";" & _
                     Fn.FormattaValoreCsv("NUMERO") & ";" & _
                     Fn.FormattaValoreCsv("SUBALTERNO") & ";" & _
                     Fn.FormattaValoreCsv("DICH.ICI INDIRIZZO") & ";" & _
                     Fn.FormattaValoreCsv("DICH.ICI TIPO IMMOBILE") & ";" & _
                     Fn.FormattaValoreCsv("CATASTO REDDITO DOMINICALE") & ";" & _
                     Fn.FormattaValoreCsv("DICH.ICI VALORE") & ";" & _
                     Fn.FormattaValoreCsv("ETTARI") & ";" & _
                     Fn.FormattaValoreCsv("ARE") & ";" & _
                     Fn.FormattaValoreCsv("CENTIARE") & ";" & _
                     Fn.FormattaValoreCsv("CATASTO DOVUTO") & ";" & _
                     Fn.FormattaValoreCsv("DICH.ICI DOVUTO") & ";" & _
                     Fn.FormattaValoreCsv("DICH.ICI VERSATO") & ";" & _
                     Fn.FormattaValoreCsv("DICH.ICI VERSATO NUM.IMM") & ";" & _
                     Fn.FormattaValoreCsv("CATASTO QUOTA") & ";" & _
                     Fn.FormattaValoreCsv("DICH.ICI QUOTA") & ";" & _
                     Fn.FormattaValoreCsv("CATASTO MESI POSSESSO") & ";" & _
                     Fn.FormattaValoreCsv("Aliquota") & ";" & _
                     Fn.FormattaValoreCsv("Messaggio") & ";" & _
                     Fn.FormattaValoreCsv("DESCRIZIONE PRG") & ";"
                )

        Dim codFisPIVAICI As String
        Dim denICI As String
        Dim tipologiaImmobileICI As String
        Dim valoreDichiaratoICI As String
        Dim DovutoICI As String
        Dim quotaICI As String
        Dim indirizzoICI As String
        Dim VersatoICI As String
        Dim VersatoICINumIMM As String

        ' With no declaration row, every ICI column is written as empty text, so the D line keeps
        ' the same column count as the T line.
        If Not rigaImmobileICI Is Nothing Then
            codFisPIVAICI = rigaImmobileICI("CFPIVA").ToString
            denICI = rigaImmobileICI("Denominazione").ToString
            tipologiaImmobileICI = rigaImmobileICI("TipoOggetto").ToString
            valoreDichiaratoICI = rigaImmobileICI("ValoreDichiarato").ToString
            DovutoICI = rigaImmobileICI("Dovuto").ToString
            quotaICI = rigaImmobileICI("PercentualeDiPossesso").ToString
            indirizzoICI = rigaImmobileICI("Indirizzo").ToString
            VersatoICI = rigaImmobileICI("Versato").ToString
            VersatoICINumIMM = rigaImmobileICI("VersatoNumImmobili").ToString
        Else
            codFisPIVAICI = ""
            denICI = ""
            tipologiaImmobileICI = ""
            valoreDichiaratoICI = ""
            DovutoICI = ""
            quotaICI = ""
            indirizzoICI = ""
            VersatoICI = ""
            VersatoICINumIMM = ""
        End If

        ' Field order must match the T line above, field by field; a new column has to be added to
        ' both lines at the same position.
        sw.WriteLine(Fn.FormattaValoreCsv(ProgressivoVerifica) & ";" & _
                             Fn.FormattaValoreCsv("D") & ";" & _
                             Fn.FormattaValoreCsv("DOVUTO") & ";" & _
                             Fn.FormattaValoreCsv(IIf(identValido, "", "IDENT.NON VALIDO")) & ";" & _
                             Fn.FormattaValoreCsv(annoVerifica) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("CodiceFiscale").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("Denominazione").ToString) & ";" & _
                             Fn.FormattaValoreCsv(codFisPIVAICI) & ";" & _
                             Fn.FormattaValoreCsv(denICI) & ";" & _
                             Fn.FormattaValoreCsv(indirizzoResidenzaAttuale) & ";" & _
                             Fn.FormattaValoreCsv(indirizzoResidenzaStorica) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("Sezione").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("Foglio").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("Numero").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("Subalterno").ToString) & ";" & _
                             Fn.FormattaValoreCsv(indirizzoICI) & ";" & _
                             Fn.FormattaValoreCsv(tipologiaImmobileICI) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("RedditoDominicaleEuro").ToString) & ";" & _
                             Fn.FormattaValoreCsv(valoreDichiaratoICI) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("Ettari").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("Are").ToString) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("Centiare").ToString) & ";" & _
                             Fn.FormattaValoreCsv(dovutoSISTER) & ";" & _
                             Fn.FormattaValoreCsv(DovutoICI) & ";" & _
                             Fn.FormattaValoreCsv(VersatoICI) & ";" & _
                             Fn.FormattaValoreCsv(VersatoICINumIMM) & ";" & _
                             Fn.FormattaValoreCsv(rigaImmobileCatasto("Quota").ToString) & ";" & _
                             Fn.FormattaValoreCsv(quotaICI) & ";" & _
                             Fn.FormattaValoreCsv(mesiPossesso) & ";" & _
                             Fn.FormattaValoreCsv(aliquotaSister) & ";" & _
                             Fn.FormattaValoreCsv(messaggioDovutoSister) & ";" & _
                             Fn.FormattaValoreCsv(InfoPRGInCatasto) & ";"
                            )

    End Sub
    ''' <summary>
    ''' Returns the total paid by one contributor in one year and, through numFabbricati, the
    ''' largest building count among those payments. An aggregate without GROUP BY yields one row
    ''' even when nothing matches, and its null sums become empty text through ToString.
    ''' </summary>
    Public Function OttieniVersatoICI(ByVal annoImposta As String, ByVal codContribuente As String, ByRef numFabbricati As String) As String
        Dim ris As String
        Dim tblVersamenti As DataTable = Nothing
        Dim sql As String
        sql = "  SELECT SUM(ImportoVersam) AS SommaVersato,MAX(NumFabbr) AS NumeroFabbricati"
        sql = sql & " FROM ENT_ICIVersamenti "
        sql = sql & " WHERE CodiceContribuenteICI=" & Dichiarazioni.DB.fNum(codContribuente)
        sql = sql & "    AND AnnoImposta=" & Dichiarazioni.DB.fNum(annoImposta)
        Dichiarazioni.DB.ExecQry(sql, tblVersamenti, ConnessionUtilizzare, Nothing)

        If tblVersamenti.Rows.Count > 0 Then
            numFabbricati = tblVersamenti.Rows(0)("NumeroFabbricati").ToString
            ris = tblVersamenti.Rows(0)("SommaVersato").ToString
        Else
            numFabbricati = ""
            ris = ""
        End If

        Return ris
    End Function
    ''' <summary>
    ''' True when sezione, foglio and numero are all non-blank after trimming; subalt does not
    ''' affect the result.
    ''' </summary>
    Public Function IdentificativoValido(ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal subalt As String) As Boolean
        Return sez.Trim <> "" And fog.Trim <> "" And num.Trim <> ""
    End Function

    ''' <summary>
    ''' Finds ICI land declarations (TipoImmobile 'T') up to and including the given year whose
    ''' cadastral identifier matches exactly. It then fills the Versato and VersatoNumImmobili
    ''' columns with each contributor's payments for that year, using one extra query per row. Rows
    ''' come ordered by declaration year and number.
    ''' </summary>
    Public Function RicercaICIImmobili(ByVal anno As String, ByVal filtroSez As String, ByVal filtroFog As String, ByVal filtroNum As String, ByVal filtroSub As String) As DataTable
        Dim sql As String
        Dim tblImmobili As DataTable = Nothing


        ' CFPIVA joins codice fiscale and partita IVA, with a dash only when the codice fiscale is
        ' non-empty. Versato and VersatoNumImmobili are selected as empty literals so the loop
        ' below has columns to write into.
        sql = "  SELECT DISTINCT eio.AnnoDichiarazione,eio.CodiceOggetto,eid.NumeroDichiarazione,eid.CodiceContribuenteICI, " & _
              Dichiarazioni.DB.Concat("eiac.CodiceFiscale", Dichiarazioni.DB.IIf("eiac.CodiceFiscale<>''", "'-'", "''"), "eiac.PartitaIVA") & " AS CFPIVA," & _
              Dichiarazioni.DB.Concat("eiac.Cognome", "' '", "eiac.Nome", "' '", "eiac.RagioneSociale") & " AS Denominazione," & _
              "eio.SezioneCatastale,eio.FoglioCatastale,eio.Mappale,eio.Subalterno,eio.DenominazioneVia,eio.NumeroCivico," & _
              Dichiarazioni.DB.fDateR("eid.DataDichiarazione") & " AS FDataDichiarazione,eio.PercentualeDiPossesso," & _
              "eio.CodiceCategoriaCatastale,eio.RenditaDichiarata,eio.AbitazionePrincipale,eio.MesiDiPossesso,eio.ImmobileStorico," & _
              "eio.TipoOggetto,eio.ValoreDichiarato,eio.PercentualeDiPossesso ,(eido.Acconto + eido.Saldo)  AS Dovuto,'' AS Versato,'' AS VersatoNumImmobili," & _
              Dichiarazioni.DB.Concat("DenominazioneVia", "' '", "NumeroCivico") & " AS Indirizzo "
        sql = sql & " FROM ENT_ICIOggetti AS eio "
        sql = sql & "      INNER JOIN ENT_ICIDichiarazioni eid ON eio.AnnoDichiarazione = eid.AnnoDichiarazione  "
        sql = sql & "                                         AND eio.NumeroDichiarazione = eid.NumeroDichiarazione"
        sql = sql & "      INNER JOIN ENT_ICIAnagraficheContribuenti eiac ON eid.AnnoDichiarazione= eiac.AnnoDichiarazione"
        sql = sql & "                                                    AND eid.NumeroDichiarazione = eiac.NumeroDichiarazione"
        sql = sql & "                                                    AND eid.CodiceContribuenteICI = eiac.CodiceContribuenteICI"
        sql = sql & "      INNER JOIN  ENT_ICIDovuto eido ON eio.CodiceOggetto=eido.CodiceOggetto  "
        sql = sql & "                                    AND eid.CodiceContribuenteICI=eido.CodiceContribuenteICI "
        sql = sql & " WHERE eio.AnnoDichiarazione<= " & Dichiarazioni.DB.fNum(anno)
        ' Null identifier parts compare as empty strings, so a blank subalterno filter matches
        ' declarations whose subalterno is either null or empty.
        sql = sql & "  AND  " & Dichiarazioni.DB.IsNULL("eio.SezioneCatastale", "''") & "=" & Dichiarazioni.DB.fStr(filtroSez)
        sql = sql & "  AND  " & Dichiarazioni.DB.IsNULL("eio.FoglioCatastale", "''") & "=" & Dichiarazioni.DB.fStr(filtroFog)

        sql = sql & "  AND  " & Dichiarazioni.DB.IsNULL("eio.Mappale", "''") & "=" & Dichiarazioni.DB.fStr(filtroNum)

        sql = sql & "  AND  " & Dichiarazioni.DB.IsNULL("eio.Subalterno", "''") & "=" & Dichiarazioni.DB.fStr(filtroSub)

        sql = sql & "  AND eio.TipoImmobile='T'"
        ' For each object and contributor, only the latest declaration up to the given year is
        ' kept. The subquery orders by year, then number, descending and takes the top one; the
        ' pair is compared as a 'year-number' string. For example, with declarations 2005-3 and
        ' 2007-1, year 2008 keeps only 2007-1 and year 2006 keeps only 2005-3.
        sql = sql & " AND " & Dichiarazioni.DB.Concat("eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione")

        sql = sql & "      IN"
        sql = sql & "     (SELECT TOP 1 " & Dichiarazioni.DB.Concat("subeio.AnnoDichiarazione", "'-'", "subeio.NumeroDichiarazione")
        sql = sql & "      FROM ENT_ICIOggetti AS subeio "
        sql = sql & "          INNER JOIN ENT_ICIDichiarazioni subeid ON subeio.AnnoDichiarazione = subeid.AnnoDichiarazione  "
        sql = sql & "                                                AND subeio.NumeroDichiarazione = subeid.NumeroDichiarazione"
        sql = sql & "      WHERE subeio.CodiceOggetto = eio.CodiceOggetto "
        sql = sql & "        AND subeid.CodiceContribuenteICI = eid.CodiceContribuenteICI "
        sql = sql & "        AND subeio.AnnoDichiarazione<= " & Dichiarazioni.DB.fNum(anno)
        sql = sql & "      ORDER BY subeio.AnnoDichiarazione DESC, subeio.NumeroDichiarazione DESC )"

        sql = sql & " ORDER BY eio.AnnoDichiarazione , eid.NumeroDichiarazione "

        Dichiarazioni.DB.ExecQry(sql, tblImmobili, ConnessionUtilizzare, Nothing)

        ' Writes into the rows of the returned table; a contributor appearing on several rows is
        ' queried once per row.
        For Each rigatbl As DataRow In tblImmobili.Rows
            Dim versato As String = String.Empty
            Dim numeroFabbricati As String = String.Empty

            versato = OttieniVersatoICI(anno, rigatbl("CodiceContribuenteICI").ToString.Trim, numeroFabbricati)

            rigatbl("Versato") = versato
            rigatbl("VersatoNumImmobili") = numeroFabbricati

        Next


        Return tblImmobili
    End Function

    ''' <summary>
    ''' Computes the tax for one parcel and declaration pair and returns text through the ByRef
    ''' outputs. Checks run in a fixed order: declaration present, type land or building area,
    ''' required value present, rates found, ownership months, then quota. Each early exit sets only
    ''' messaggioOut, leaving the other outputs as the caller passed them. A successful run does not
    ''' touch messaggioOut.
    ''' </summary>
    Public Sub OttieniDovutoSISTER(ByVal annoImposta As String, ByVal rigaImmobileCatasto As DataRow, ByVal rigaImmobileICI As DataRow, ByRef dovutoOut As String, ByRef messaggioOut As String, ByRef aliquotaOut As String, ByRef mesiPossessoOut As String)
        'TERRENO AGRICOLO
        'Calcolo dell’imposta 

        Dim valoreImmobile As Double = 0
        Dim moltiplicatore As Double = 0
        Dim aliquota As Double = 0
        Dim quotaPossesso As Double
        Dim dovutoSister As Double
        Dim mesiPossesso As Integer

        If rigaImmobileICI Is Nothing Then
            messaggioOut = "Immobile non presente in gestionale ICI"
            Exit Sub
        End If

        If rigaImmobileICI("TipoOggetto").ToString.Trim.ToUpper <> TIPO_OGGETTO_AREA_FABBRICABILE And _
           rigaImmobileICI("TipoOggetto").ToString.Trim.ToUpper <> TIPO_OGGETTO_TERRENO_AGRICOLO Then
            messaggioOut = "Tipologia di immobile in gestionale differente da TerrenoAgricolo o Gestionale"
            Exit Sub
        End If


        If rigaImmobileICI("TipoOggetto").ToString.Trim.ToUpper = TIPO_OGGETTO_AREA_FABBRICABILE And _
            rigaImmobileICI("ValoreDichiarato").ToString.Trim = "" Then
            messaggioOut = "Valore commerciale dichiarato assente"
            Exit Sub
        End If

        ' Agricultural land requires the cadastral reddito dominicale and building areas require
        ' the declared value; each type's check ignores the other value.
        If rigaImmobileICI("TipoOggetto").ToString.Trim.ToUpper = TIPO_OGGETTO_TERRENO_AGRICOLO And _
            rigaImmobileCatasto("RedditoDominicaleEuro").ToString.Trim = "" Then
            messaggioOut = "Reddito dominicale assente"
            Exit Sub
        End If

        Dim dettaglioAliquote As DataTable
        ' Queried again on every call, so a run issues one rate query per computed line; only the
        ' first row's AreeFabbricabili or Terreni column is read.
        dettaglioAliquote = OttieniDettaglioAliquote(annoImposta)

        If dettaglioAliquote.Rows.Count = 0 Then
            messaggioOut = "Impossibile ottenere le aliquote per l'anno " & annoImposta
            Exit Sub
        End If


        ' A missing registration date counts as a full year of ownership, and so does a
        ' registration in an earlier year; a later year gives 0 months. The year comparison mixes
        ' an Integer with the string annoImposta, which VB converts implicitly.
        If rigaImmobileCatasto("DataReg").ToString.Trim = "" Then
            mesiPossesso = 12
        Else
            Dim dtRegCat As Date
            dtRegCat = Fn.cnDate(rigaImmobileCatasto("DataReg").ToString.Trim)

            If dtRegCat.Year < annoImposta Then
                mesiPossesso = 12
            ElseIf dtRegCat.Year > annoImposta Then
                mesiPossesso = 0
            Else
                ' A registration in the tax year counts the months after the registration month.
                ' March gives 9 and December gives 0, which makes the computed tax 0.
                mesiPossesso = 12 - dtRegCat.Month
            End If

        End If

        ' Set before the quota check, so a row rejected for a missing quota still reports its
        ' months.
        mesiPossessoOut = mesiPossesso

        If rigaImmobileCatasto("Quota").ToString.Trim = "" Then
            messaggioOut = "Percentuale di possesso assente"
            Exit Sub
        End If

        ' The string converts implicitly to Double; it holds a percentage, so 100 means full
        ' ownership.
        quotaPossesso = rigaImmobileCatasto("Quota").ToString

        If rigaImmobileICI("TipoOggetto").ToString.Trim.ToUpper = TIPO_OGGETTO_AREA_FABBRICABILE Then
            Dim valoreCommerciale As Double
            valoreCommerciale = Fn.cnDouble(rigaImmobileICI("ValoreDichiarato").ToString.Trim)

            moltiplicatore = dettaglioAliquote.Rows(0)("AreeFabbricabili").ToString
            valoreImmobile = valoreCommerciale

        ElseIf rigaImmobileICI("TipoOggetto").ToString.Trim.ToUpper = TIPO_OGGETTO_TERRENO_AGRICOLO Then
            Dim redditoDominicale As Double
            redditoDominicale = Fn.cnDouble(rigaImmobileCatasto("RedditoDominicaleEuro").ToString.Trim)

            moltiplicatore = dettaglioAliquote.Rows(0)("Terreni").ToString
            ' Example: a reddito dominicale of 100 gives 100 * 1.25 * 75 = 9375.
            valoreImmobile = redditoDominicale * 1.25 * 75

        End If

        ' The rate is applied per thousand. With value 9375 and rate 7 this gives 65.625; nine
        ' months gives 65.625 / 12 * 9 = 49.21875; quota 50 then gives 24.609375.
        dovutoSister = valoreImmobile * moltiplicatore / 1000

        dovutoSister = dovutoSister / 12 * Fn.cnInt(mesiPossesso)

        dovutoSister = dovutoSister / 100 * quotaPossesso

        ' aliquotaOut carries the per-thousand rate read from the table, not the computed tax.
        dovutoOut = Fn.FormattaVirgola(dovutoSister)
        aliquotaOut = Fn.FormattaVirgola(moltiplicatore)

    End Sub
    ''' <summary>
    ''' Returns every column of the rate rows for one year; OttieniDovutoSISTER treats an empty
    ''' table as no rates defined.
    ''' </summary>
    Public Function OttieniDettaglioAliquote(ByVal anno As String)
        Dim sql As String
        Dim tblAliquote As DataTable = Nothing

        sql = "  SELECT *"
        sql = sql & " FROM ENT_ICI_Aliquote"
        sql = sql & " WHERE Anno=" & Dichiarazioni.DB.fNum(anno)

        Dichiarazioni.DB.ExecQry(sql, tblAliquote, ConnessionUtilizzare, Nothing)

        Return tblAliquote
    End Function
    ''' <summary>
    ''' Loads the cadastral land parcels of the listed imports with each ownership record, once for
    ''' natural persons and once for legal persons, merged by UNION. A parcel with several owners
    ''' yields one row per owner. Quota is numerator over denominator times 100, so 1/4 gives 25.
    ''' ORDER BY 3,4,5,6 sorts by Sezione, Foglio, Numero and Subalterno, the third to sixth
    ''' selected columns.
    ''' </summary>
    Public Function OttieniImmobiliCatastoVerificaDovuto(ByVal fiDImport As String) As DataTable
        Dim sql As String
        Dim tblImmobili As DataTable = Nothing

        sql = "  SELECT CAT_TerrenoDati.fIDImport,CAT_TerrenoDati.IdentificativoImmobile,CAT_TerrenoDati.Sezione,CAT_TerrenoDati.Foglio,CAT_TerrenoDati.Numero,CAT_TerrenoDati.Subalterno,Qualita,CAT_QualitaTerreni.DescrizioneQualita,Classe,Ettari,Are,Centiare,RedditoDominicaleLire,RedditoAgrarioLire,RedditoDominicaleEuro,RedditoAgrarioEuro,Annotazione ," & _
              Dichiarazioni.DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg," & _
              "CAT_Titolarita.NumeroNota1 NumNota," & _
              Dichiarazioni.DB.fDblR(Dichiarazioni.DB.fCnDbl("QuotaNumeratore") & "/" & Dichiarazioni.DB.fCnDbl("QuotaDenominatore") & " * 100") & " AS Quota, " & _
              "CAT_SoggettiPF.CodiceFiscale, " & _
              Dichiarazioni.DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " Denominazione,CAT_SoggettiPF.IdentificativoSoggetto,CAT_TerrenoDati.Ettari,CAT_TerrenoDati.Are,CAT_TerrenoDati.Centiare "
        sql = sql & " FROM  (((CAT_TerrenoDati "
        sql = sql & "    LEFT JOIN CAT_QualitaTerreni ON CAT_TerrenoDati.Qualita=CAT_QualitaTerreni.CodQualita) "
        sql = sql & "    INNER JOIN CAT_Titolarita ON CAT_TerrenoDati.IdentificativoImmobile = CAT_Titolarita.IdentificativoImmobile AND CAT_TerrenoDati.fIDImport = CAT_Titolarita.fIDImport) "
        ' The inner join keeps only ownerships whose subject is a natural person from the same
        ' import; the second branch does the same for legal persons.
        sql = sql & "    INNER JOIN CAT_SoggettiPF ON CAT_Titolarita.IdentificativoSoggetto = CAT_SoggettiPF.IdentificativoSoggetto AND CAT_Titolarita.fIDImport = CAT_SoggettiPF.fIDImport) "
        sql = sql & " WHERE CAT_TerrenoDati.fIDImport IN (" & ElencoIDImport(fiDImport) & ")"
        sql = sql & " UNION "
        sql = sql & " SELECT CAT_TerrenoDati.fIDImport,CAT_TerrenoDati.IdentificativoImmobile,CAT_TerrenoDati.Sezione,CAT_TerrenoDati.Foglio,CAT_TerrenoDati.Numero,CAT_TerrenoDati.Subalterno,Qualita,CAT_QualitaTerreni.DescrizioneQualita,Classe,Ettari,Are,Centiare,RedditoDominicaleLire,RedditoAgrarioLire,RedditoDominicaleEuro,RedditoAgrarioEuro,Annotazione ," & _
              Dichiarazioni.DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg," & _
              "CAT_Titolarita.NumeroNota1 NumNota," & _
              Dichiarazioni.DB.fDblR(Dichiarazioni.DB.fCnDbl("QuotaNumeratore") & "/" & Dichiarazioni.DB.fCnDbl("QuotaDenominatore") & " * 100") & " AS Quota, " & _
              "CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,CAT_SoggettiPG.IdentificativoSoggetto,CAT_TerrenoDati.Ettari,CAT_TerrenoDati.Are,CAT_TerrenoDati.Centiare "
        sql = sql & " FROM  (((CAT_TerrenoDati "
        sql = sql & "    LEFT JOIN CAT_QualitaTerreni ON CAT_TerrenoDati.Qualita=CAT_QualitaTerreni.CodQualita) "
        sql = sql & "    INNER JOIN CAT_Titolarita ON CAT_TerrenoDati.IdentificativoImmobile = CAT_Titolarita.IdentificativoImmobile AND CAT_TerrenoDati.fIDImport = CAT_Titolarita.fIDImport) "
        sql = sql & "    INNER JOIN CAT_SoggettiPG ON CAT_Titolarita.IdentificativoSoggetto = CAT_SoggettiPG.IdentificativoSoggetto AND CAT_Titolarita.fIDImport = CAT_SoggettiPG.fIDImport) "
        sql = sql & " WHERE CAT_TerrenoDati.fIDImport IN (" & ElencoIDImport(fiDImport) & ")"
        sql = sql & " ORDER BY 3,4,5,6"


        Dichiarazioni.DB.ExecQry(sql, tblImmobili, ConnessionUtilizzare, Nothing)

        Return tblImmobili
    End Function
    ''' <summary>
    ''' Turns a comma-separated id list into the body of a SQL IN list. Each non-blank item is
    ''' trimmed and passed through fNum, and the results are joined by commas. For example, '5,
    ''' 7,,9' yields the fNum forms of 5, 7 and 9.
    ''' </summary>
    Private Function ElencoIDImport(ByVal fiDImport As String) As String
        Dim valori As New List(Of String)
        For Each valore As String In fiDImport.Split(","c)
            If valore.Trim <> "" Then
                valori.Add(Dichiarazioni.DB.fNum(valore.Trim))
            End If
        Next
        Return String.Join(",", valori.ToArray())
    End Function
    ''' <summary>
    ''' Reads additional information keyed by sezione, foglio and numero only, so every subalterno
    ''' of a parcel shares it. It passes Nothing to ExecQry instead of ConnessionUtilizzare.
    ''' </summary>
    Public Function OttieniAltreInfoImmobili(ByVal sezione As String, ByVal foglio As String, ByVal numero As String)

        Dim sql As String
        Dim tblInfoImmo As DataTable = Nothing

        sql = "  SELECT * "
        sql = sql & " FROM ENT_TerreniInformazioniAggiuntive "
        sql = sql & " WHERE SEZIONE=" & Dichiarazioni.DB.fStr(sezione)
        sql = sql & "     AND FOGLIO=" & Dichiarazioni.DB.fStr(foglio)
        sql = sql & "     AND  NUMERO=" & Dichiarazioni.DB.fStr(numero)

        Dichiarazioni.DB.ExecQry(sql, tblInfoImmo, Nothing, Nothing)

        Return tblInfoImmo
    End Function
    ''' <summary>
    ''' Fills the historical address from the resident-registry row for the given year and the
    ''' current address from the row with the highest year. A blank codice fiscale leaves both empty
    ''' and runs no query.
    ''' </summary>
    Public Sub OttieniResidenzaAnagrafica(ByVal annoAnagrafica As String, ByVal cf As String, ByRef indirizzoStorico As String, ByRef indirizzoAttuale As String)
        indirizzoAttuale = ""
        indirizzoStorico = ""

        If cf.Trim <> "" Then
            Dim sql As String
            Dim tblResidenza As DataTable = Nothing
            'ottenimento indirizzo da anagrafica comunale(indirizzo valorizzato all'importazione dell'anagrafica)
            'riferito all'anno d'imposta del file sister
            sql = "  SELECT ANA_INDIRIZZO "
            sql = sql & " FROM ENT_AnagrafeResidenti "
            sql = sql & " WHERE ANA_COD_FIS =" & Dichiarazioni.DB.fStr(cf)
            sql = sql & "   AND ANA_ANNO_ANAGRAFICA=" & Dichiarazioni.DB.fNum(annoAnagrafica)

            Dichiarazioni.DB.ExecQry(sql, tblResidenza, ConnessionUtilizzare, Nothing)

            If tblResidenza.Rows.Count > 0 Then
                indirizzoStorico = tblResidenza.Rows(0)("ANA_INDIRIZZO").ToString
            End If

            ' Ordered by year descending so row 0 is the most recent registry entry, whatever the
            ' tax year.
            sql = "  SELECT ANA_INDIRIZZO "
            sql = sql & " FROM  ENT_AnagrafeResidenti "
            sql = sql & " WHERE ANA_COD_FIS =" & Dichiarazioni.DB.fStr(cf)
            sql = sql & " ORDER BY ANA_ANNO_ANAGRAFICA DESC "


            Dichiarazioni.DB.ExecQry(sql, tblResidenza, ConnessionUtilizzare, Nothing)

            If tblResidenza.Rows.Count > 0 Then
                indirizzoAttuale = tblResidenza.Rows(0)("ANA_INDIRIZZO").ToString
            End If

        End If

    End Sub

End Class
