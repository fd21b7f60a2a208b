' Checks a year's electricity or gas supply records for holders whose household has neither an ICI
' declaration nor a lease contract, and writes each such holder to a semicolon-separated report.
' AvviaVerificaEvasione opens one connection in ConnessionUtilizzare, and every query method in
' the class runs on it, so those methods work only while it is open or after a caller sets it. For
' each supply row the household is resolved from the resident registry, and its fiscal codes are
' checked against the ICI and lease data. Holders with no match go to StampaAccertamento.
' Progress, error and match counters are exposed as properties, an event is raised once per row,
' and Annulla requests a stop.
Imports System.IO
Imports GALLAREX.Fn

Public Class Report23VerificaContrattiLocazioneUtenze
#Region "PROPRIETA'"
  ''' <summary>
  ''' Shared by every query method; opened at the start of AvviaVerificaEvasione and closed on each
  ''' of its exit paths.
  ''' </summary>
  Private mConnessioneUtilizzare As Common.DbConnection
  ''' <summary>
  ''' Reset to False at the start of each run and read only after a supply row has finished without
  ''' an exception.
  ''' </summary>
  Private mElaborazioneAnnullata As Boolean
  Private mNumeroErrori As Integer
  Private mProgressoCorrente As Integer
  Private mNumeroRecordElaborare As Integer
  ''' <summary>
  ''' Counts flagged supplies. Because it is incremented before StampaAccertamento runs, its current
  ''' value also serves as the sequence number at the head of every output line for that supply.
  ''' </summary>
  Private mNumeroUtenzeNonIscritte As Integer
  Private mProgressivoVerifica As Integer
#End Region

#Region "PROPRIETA'"
  Public Property ConnessionUtilizzare() As Common.DbConnection
    Get
      Return mConnessioneUtilizzare
    End Get
    Set(ByVal value As Common.DbConnection)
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
  ''' Takes effect only at the check after the current row, so the row being processed is finished
  ''' and written first. A row that throws skips that check, so the stop is noticed after the next
  ''' row that completes.
  ''' </summary>
  Public Sub Annulla()
    mElaborazioneAnnullata = True
  End Sub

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

  Public Property NumeroUtenzeNonDenunce As Integer
    Get
      Return mNumeroUtenzeNonIscritte
    End Get
    Set(value As Integer)
      mNumeroUtenzeNonIscritte = value
    End Set
  End Property

  Public Property ProgressivoVerifica As Integer
    Get
      Return mProgressivoVerifica
    End Get
    Set(value As Integer)
      mProgressivoVerifica = value
    End Set
  End Property

  ''' <summary>
  ''' Carries no arguments; listeners read ProgressoCorrente and NumeroRecordElaborare to compute
  ''' progress.
  ''' </summary>
  Public Delegate Sub AvanzamentoElaborazioneDelegato()
  Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato
#End Region

  ''' <summary>
  ''' These values choose the query branch in RicercaUtenzeDaAnalizzareAccertare.
  ''' </summary>
  Public Const TIPO_UTENZA_ELETTRICA = 0
  Public Const TIPO_UTENZA_GAS = 1
  ''' <summary>
  ''' Runs the whole check: it loads the supplies, then for each one resolves the household, runs
  ''' the two declaration queries and prints a holder only when both come back empty. Row failures
  ''' are counted and logged, and the loop goes on.
  ''' </summary>
  Public Sub AvviaVerificaEvasione(anno As String, tipoSoggetto As Integer, tipoUtenza As Integer, annoAnagrafe As String, fileOutput As String)
    Dim tblUtenzeDaAccertare As DataTable
    Dim lstCF As New List(Of String)
    ' Both writers are created before the Try. Creating the output writer replaces any existing
    ' file at fileOutput.
    Dim sw As New StreamWriter(fileOutput)
    ' The log name carries a timestamp to the second and no directory, so the file is created
    ' relative to the working directory. Two runs that start in the same second target the same
    ' name.
    Dim nomeFileLogErrori As String = String.Format("report23Err_{0}.log", DateTime.Now.ToString("yyyyMMddHHmmss"))
    Dim swLogErrori As New StreamWriter(nomeFileLogErrori)
    Dim tblNucleoFamiliare As DataTable = Nothing
    Dim tblDichiarazioniLoc As DataTable
    Dim tblDichiarazioniTarsu As DataTable

    mElaborazioneAnnullata = False
    ' If opening the connection or loading the supplies fails, both writers and the connection are
    ' closed and the exception is rethrown. The counters keep their values from any earlier run.
    Try
      ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection()

      ' Ricerchiamo gli oggetti da accertare scremandoli per le sole abitazioni principali
      tblUtenzeDaAccertare = RicercaUtenzeDaAnalizzareAccertare(anno, tipoSoggetto, tipoUtenza)
    Catch
      sw.Close()
      swLogErrori.Close()
      If ConnessionUtilizzare IsNot Nothing Then ConnessionUtilizzare.Close()
      Throw
    End Try
    ' Counters are reset only after the supply list has loaded. NumeroRecordElaborare is the total
    ' that ProgressoCorrente climbs toward.
    ProgressoCorrente = 0
    NumeroErrori = 0
    NumeroRecordElaborare = tblUtenzeDaAccertare.Rows.Count
    NumeroUtenzeNonDenunce = 0
    ProgressivoVerifica = 0

    '---------------------------------------------------------------------------------------------------------
    '   Scansioniamo i codici fiscali da accertare
    '---------------------------------------------------------------------------------------------------------
    For i As Integer = 0 To tblUtenzeDaAccertare.Rows.Count - 1
      ' Any exception in one row is counted, logged with its row index and holder code, and the
      ' loop moves on to the next row.
      Try
        ProgressoCorrente += 1
        RaiseEvent AvanzamentoElaborazione()

        lstCF = New List(Of String)
        ' Cleared on every row because OttieniNucleoFamiliare leaves the table untouched when the
        ' holder has no family number. Without this, a previous holder's household would be
        ' printed under this one.
        tblNucleoFamiliare = Nothing
        OttieniNucleoFamiliare(tblUtenzeDaAccertare.Rows(i)("CodiceFiscaleTitolare").ToString(), annoAnagrafe, tblNucleoFamiliare, lstCF)

        ' Ricerchiamo le denunce per l'ICI
        tblDichiarazioniTarsu = OttieniDatiIci(lstCF)

        ' Ricerchiamo le denunce di Locazioni
        tblDichiarazioniLoc = OttieniDatiLocazioni(lstCF)

        ' Flags the supply only when neither query found a row for any code in the household list.
        ' Both queries have already run, so the non-short-circuit And costs nothing extra.
        If tblDichiarazioniTarsu.Rows.Count = 0 And tblDichiarazioniLoc.Rows.Count = 0 Then
          NumeroUtenzeNonDenunce += 1
          StampaAccertamento(sw, tblUtenzeDaAccertare.Rows(i), tblNucleoFamiliare)
        End If

        ' On cancellation every resource is closed here and the method returns before the normal
        ' closing block.
        If ElaborazioneAnnullata = True Then
          swLogErrori.Close()
          sw.Close()
          ConnessionUtilizzare.Close()
          Exit Sub
        End If
      Catch ex As Exception
        NumeroErrori += 1
        swLogErrori.WriteLine("Errore durante l'elaborazione dell'utenza " + i.ToString + " Cod.Fiscale:" + tblUtenzeDaAccertare.Rows(i)("CodiceFiscaleTitolare").ToString + ", Err:" + ex.Message)
      End Try
    Next

    ' Normal completion: the writers are closed, which flushes them, and then the connection is
    ' closed.
    swLogErrori.Close()
    sw.Close()
    ConnessionUtilizzare.Close()
  End Sub

  ''' <summary>
  ''' Returns ICI objects joined to their contributors by declaration year and number. Denominazione
  ''' is the company name, or the surname and name joined by a space when the company name is null
  ''' or empty. The caller only uses the row count.
  ''' </summary>
  Public Function OttieniDatiIci(lisCF As List(Of String)) As DataTable
    Dim sqlSelect As String
    Dim tbl As New DataTable

    sqlSelect = "  SELECT ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA," +
                Dichiarazioni.DB.IIf("RagioneSociale IS NULL OR RagioneSociale=''",
                       Dichiarazioni.DB.Concat("Cognome", "' '", "Nome"),
                       "RagioneSociale") + " AS Denominazione,ENT_ICIOggetti.AnnoDichiarazione,ENT_ICIOggetti.NumeroDichiarazione,CodiceOggetto,DenominazioneVia,NumeroCivico,Esponente,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,TipoOggetto,AbitazionePrincipale "
    sqlSelect += " FROM  ENT_ICIOggetti "
    sqlSelect += "       INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIOggetti.AnnoDichiarazione = ENT_ICIAnagraficheContribuenti.AnnoDichiarazione AND "
    sqlSelect += "                                                    ENT_ICIOggetti.NumeroDichiarazione = ENT_ICIAnagraficheContribuenti.NumeroDichiarazione"
    sqlSelect += " WHERE "
    ' The same code list is matched against both the fiscal-code column and the VAT-number column,
    ' joined by OR, so a hit in either column returns the row.
    sqlSelect += Dichiarazioni.DB.InFilter(lisCF, "ENT_ICIAnagraficheContribuenti.CodiceFiscale", False, False)
    sqlSelect += " OR "
    sqlSelect += Dichiarazioni.DB.InFilter(lisCF, "ENT_ICIAnagraficheContribuenti.PartitaIVA", False, False)
    sqlSelect += " ORDER BY ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.PartitaIVA,SezioneCatastale,FoglioCatastale,Mappale,Subalterno "
    Dichiarazioni.DB.ExecQry(sqlSelect, tbl, ConnessionUtilizzare, Nothing)

    Return tbl
  End Function

  ''' <summary>
  ''' Builds the list of fiscal codes to search. When the holder has no registry row for the year,
  ''' or a blank family number, the list holds just the holder and tblNucleoFamiliare is left as the
  ''' caller passed it. Otherwise the list comes from the family rows after RimuoviConviventi has
  ''' acted on the table, so the search list and the printed household always agree.
  ''' </summary>
  Public Sub OttieniNucleoFamiliare(codFiscaleContribuente As String, anno As String, ByRef tblNucleoFamiliare As DataTable, ByRef lstCF As List(Of String))
    Dim sqlNumFam As String
    Dim tbl As DataTable = Nothing

    lstCF = New List(Of String)
    sqlNumFam = "  SELECT  ANA_NUM_FAM," + Dichiarazioni.DB.fDateR("ANA_DATA_ISCR") + " AS FANA_DATA_ISCR"
    sqlNumFam += " FROM     ENT_AnagrafeResidenti "
    sqlNumFam += " WHERE ANA_COD_FIS=" + Dichiarazioni.DB.fStr(codFiscaleContribuente)
    sqlNumFam += "    AND ANA_ANNO_ANAGRAFICA=" + Dichiarazioni.DB.fNum(anno)
    Dichiarazioni.DB.ExecQry(sqlNumFam, tbl, ConnessionUtilizzare, Nothing)
    ' DBNull converts to an empty string through ToString, so a null family number takes the same
    ' early exit as a blank one. Only the first registry row is used.
    If tbl.Rows.Count = 0 OrElse tbl.Rows(0)("ANA_NUM_FAM").ToString().Trim() = "" Then
      lstCF.Add(codFiscaleContribuente)
      Exit Sub
    End If
    tblNucleoFamiliare = RicercaNucleoFamiliare(tbl.Rows(0)("ANA_NUM_FAM").ToString(), anno)
    AnagrafeValidaService.RimuoviConviventi(tblNucleoFamiliare)
    ' The list holds only the codes present in the family table, so the holder is searched only if
    ' their own registry row survives in it.
    lstCF = DatatableToList(Of String)(tblNucleoFamiliare, "ANA_COD_FIS")
  End Sub

  ''' <summary>
  ''' Writes a "T" header line and a "D" data line for the supply, then, when household rows exist,
  ''' a second header and one "D" line per member. Every line starts with the current match number
  ''' and carries "INC.ANAG" whenever the household table has rows. In the data line only
  ''' Denominazione and IndirizzoSede pass through FormattaValoreCsv; the other fields are written
  ''' as their raw ToString values.
  ''' </summary>
  Public Sub StampaAccertamento(sw As IO.StreamWriter, rigaUtenzaCorrente As DataRow, tblNucleoFamiliare As DataTable)
    sw.WriteLine(
      FormattaValoreCsv(NumeroUtenzeNonDenunce) & ";" &
      "T" & ";" &
      FormattaValoreCsv(If(tblNucleoFamiliare IsNot Nothing AndAlso tblNucleoFamiliare.Rows.Count <> 0, "INC.ANAG", "")) & ";" &
      FormattaValoreCsv("UTENZE") & "         ;" &
      FormattaValoreCsv("Anno") & "         ;" &
      FormattaValoreCsv("CodiceFiscaleTitolare") & "         ;" &
      FormattaValoreCsv("CodiceFiscaleErogante") & "         ;" &
      FormattaValoreCsv("Denominazione") & "         ;" &
      FormattaValoreCsv("DataNascita") & "         ;" &
      FormattaValoreCsv("IndirizzoSede") & "         ;" &
      FormattaValoreCsv("CapSede") & "         ;" &
      FormattaValoreCsv("SpesaConsumo") & "         ;" &
      FormattaValoreCsv("NumeroMesiFatturazione") & "         ;" &
      FormattaValoreCsv("TipoUtenza") & "         ;" &
      FormattaValoreCsv("TipoSoggetto") & ";")

    sw.WriteLine(
      FormattaValoreCsv(NumeroUtenzeNonDenunce) & ";" &
      "D" & ";" &
      FormattaValoreCsv(If(tblNucleoFamiliare IsNot Nothing AndAlso tblNucleoFamiliare.Rows.Count <> 0, "INC.ANAG", "")) & ";" &
      FormattaValoreCsv("UTENZE") & ";" &
      (rigaUtenzaCorrente("AnnoRiferimento").ToString() & ";" &
      rigaUtenzaCorrente("CodiceFiscaleTitolare").ToString() & ";" &
      rigaUtenzaCorrente("CodiceFiscaleErogante").ToString() & ";" &
      FormattaValoreCsv(rigaUtenzaCorrente("Denominazione").ToString()) & ";" &
      rigaUtenzaCorrente("DataNascita").ToString() & ";" &
      FormattaValoreCsv(rigaUtenzaCorrente("IndirizzoSede").ToString()) & ";" &
      rigaUtenzaCorrente("CapSede").ToString() & ";" &
      rigaUtenzaCorrente("SpesaConsumo").ToString() & ";" &
      rigaUtenzaCorrente("NumeroMesiFatturazione").ToString() & ";" &
      rigaUtenzaCorrente("TipoUtenza").ToString() & ";" &
      rigaUtenzaCorrente("TipoSoggetto").ToString() & ";"))

    ' The household block is skipped both when the holder had no family number, leaving the table
    ' Nothing, and when the table is empty.
    If tblNucleoFamiliare IsNot Nothing AndAlso tblNucleoFamiliare.Rows.Count > 0 Then
      sw.WriteLine(
        FormattaValoreCsv(NumeroUtenzeNonDenunce) & ";" &
        "T" & ";" &
        FormattaValoreCsv(If(tblNucleoFamiliare IsNot Nothing AndAlso tblNucleoFamiliare.Rows.Count <> 0, "INC.ANAG", "")) & ";" &
        FormattaValoreCsv("ANARES") & ";" &
        FormattaValoreCsv("NumFam") & ";" &
        FormattaValoreCsv("Cod.Ficale") & "    ;" &
        FormattaValoreCsv("Denominazione") & "                                   ;" &
        FormattaValoreCsv("DataNascita") & ";" &
        FormattaValoreCsv("TipoSoggetto") & ";" &
        FormattaValoreCsv("IndirizzoResidenza") & ";")

      For Each rigaFamiliare As DataRow In tblNucleoFamiliare.Rows
        sw.WriteLine(FormattaValoreCsv(NumeroUtenzeNonDenunce) & ";" &
        "D" & ";" &
        FormattaValoreCsv(If(tblNucleoFamiliare IsNot Nothing AndAlso tblNucleoFamiliare.Rows.Count <> 0, "INC.ANAG", "")) & ";" &
        FormattaValoreCsv("ANARES") & ";" &
        (rigaFamiliare("ANA_NUM_FAM").ToString() & ";" &
         rigaFamiliare("ANA_COD_FIS").ToString() & ";" &
         rigaFamiliare("ANA_COGNOME").ToString() & " " & rigaFamiliare("ANA_NOME").ToString() & ";" &
         rigaFamiliare("FANA_DATA_NAS").ToString() & ";" &
         rigaFamiliare("TipoSoggetto").ToString() & ";" &
         rigaFamiliare("IndirizzoResidenza").ToString() & ";"))
      Next
    End If
  End Sub

  ''' <summary>
  ''' Loads every registry row with the given family number for the given year. TipoSoggetto comes
  ''' from a left join, so it is null when the relationship code has no match. IndirizzoResidenza is
  ''' the address from the most recent registry year for the same fiscal code. IndirizzoStorico is
  ''' the address for the requested year.
  ''' </summary>
  Public Function RicercaNucleoFamiliare(numFam As String, anno As String) As DataTable
    Dim sqlSelect As String
    Dim tbl As DataTable = Nothing

    sqlSelect = "  SELECT ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME," +
                Dichiarazioni.DB.fDateR("ANA_DATA_NAS") + " AS FANA_DATA_NAS,ANA_COD_POSIZIONE,ANA_DATA_CANC,ANA_DATA_CB_ABIT ANA_DATA_PROT_CB_ABIT,ANA_NUM_COMP_FAM," +
                Dichiarazioni.DB.fDateR("ANA_DATA_CANC") + " FANA_DATA_CANC," +
                Dichiarazioni.DB.fDateR("ANA_DATA_CB_ABIT") + " FANA_DATA_PROT_CB_ABIT" +
                ",ENT_AnagrafeRelazioniParentela.Descrizione AS TipoSoggetto,ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR,(SELECT TOP 1  " +
                Dichiarazioni.DB.Concat("ar.ANA_INDIRIZZO", "' '", "ar.ANA_NUM_CIVICO") + " FROM ENT_AnagrafeResidenti ar WHERE ar.ANA_COD_FIS=ENT_AnagrafeResidenti.ANA_COD_FIS ORDER BY ANA_ANNO_ANAGRAFICA DESC) " +
                " AS IndirizzoResidenza," + Dichiarazioni.DB.Concat("ANA_INDIRIZZO", "' '", "ANA_NUM_CIVICO") + " AS IndirizzoStorico," +
                Dichiarazioni.DB.fDateR("ANA_DATA_MOR") + " AS FANA_DATA_MOR "
    sqlSelect += " FROM ENT_AnagrafeResidenti "
    sqlSelect += "    LEFT JOIN ENT_AnagrafeRelazioniParentela ON ENT_AnagrafeResidenti.ANA_COD_RELAZ_PAR=ENT_AnagrafeRelazioniParentela.COD_RELAZ_PAR "
    sqlSelect += " WHERE ANA_NUM_FAM=" + Dichiarazioni.DB.fNum(numFam)
    sqlSelect += "    AND ANA_ANNO_ANAGRAFICA=" + Dichiarazioni.DB.fNum(anno)
    Dichiarazioni.DB.ExecQry(sqlSelect, tbl, ConnessionUtilizzare, Nothing)

    Return tbl
  End Function

  ''' <summary>
  ''' Maps the two logical lease tables to their physical names, then asks Locazioni.Ricerca for
  ''' matches among the given codes in three flows: telematic contracts tagged LT, telematic
  ''' contracts with identifiers tagged LTI, and manual deeds tagged AL. Each flow is marked with
  ''' its import-type number. The caller only checks whether any row came back.
  ''' </summary>
  Public Function OttieniDatiLocazioni(lisCF As List(Of String)) As DataTable
    Dim tblLC As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
    Dim tblL As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)
    Dim dtrCF As DataTable

    dtrCF = Locazioni.Ricerca(
        " DISTINCT '" & cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString() & "' AS TipoFlusso,'LT' AS DescFlusso," & tblLC & ".IDDati ", ' Select
        " DISTINCT '" & cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString() & "' AS TipoFlusso,'LTI' AS DescFlusso," & tblLC & ".IDDati  ", ' Select con identificativi
        " DISTINCT '" & cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString() & "' AS TipoFlusso,'AL' AS DescFlusso," & tblL & ".IDDati ", ' Select
        "", "", "", "", "", "", ' Progressivi
        False, True, "", "", "", "", "", "", lisCF) ' Codice fiscale e piva

    Return dtrCF
  End Function


  ''' <summary>
  ''' Both branches select the same columns under the same aliases, so StampaAccertamento reads
  ''' either one unchanged. Rows are ordered by holder code, which fixes the processing order and
  ''' the numbering in the report.
  ''' </summary>
  Public Function RicercaUtenzeDaAnalizzareAccertare(anno As String, tipoSoggetto As Integer, tipoUtenza As Integer) As DataTable
    Dim sqlSelect As String = String.Empty
    Dim tbl As New DataTable


    Select Case tipoUtenza
      Case TIPO_UTENZA_ELETTRICA
        sqlSelect = "  SELECT IDUtenzaElettrica AS ID,AnnoRiferimento,CodiceCatastale,CodiceFiscaleErogante,CodiceFiscaleTitolare,Denominazione,DataNascita,ComuneNascita,CodiceIdentificativo,CodiceMerceologico,IndirizzoSede,CapSede,SpesaConsumo,NumeroMesiFatturazione,GDT_utenzeelettrichetipi.Descrizione AS TipoUtenza,GDT_utenzeelettrichetipisoggetti.Descrizione AS TipoSoggetto "
        sqlSelect += " FROM GDT_utenzeelettriche "
        sqlSelect += "    LEFT JOIN GDT_utenzeelettrichetipi ON GDT_utenzeelettriche.TipoUtenza=GDT_utenzeelettrichetipi.IDTipo "
        sqlSelect += "    LEFT JOIN GDT_utenzeelettrichetipisoggetti ON GDT_utenzeelettriche.TipoSoggetto=GDT_utenzeelettrichetipisoggetti.IDTipoSoggetto "
        sqlSelect += " WHERE AnnoRiferimento=" + Dichiarazioni.DB.fNum(anno)
        ' A tipoSoggetto of 1 keeps holders whose trimmed code is exactly 16 characters, so a
        ' 16-character personal code passes and an 11-digit VAT number does not. A value of 2
        ' keeps the rest, and any other value adds no filter.
        Select Case tipoSoggetto
          Case 1
            ' Persona fisica
            sqlSelect += " AND LEN(RTRIM(RTRIM(CodiceFiscaleTitolare)))=16"
          Case 2
            ' Persona Giuridica
            sqlSelect += " AND LEN(RTRIM(RTRIM(CodiceFiscaleTitolare)))<>16"
        End Select

        sqlSelect += " ORDER BY CodiceFiscaleTitolare"

      Case TIPO_UTENZA_GAS
        sqlSelect = "  SELECT IDUtenzaGas AS ID,AnnoRiferimento,CodiceCatastale,CodiceFiscaleErogante,CodiceFiscaleTitolare,Denominazione,DataNascita,ComuneNascita,CodiceIdentificativo,CodiceMerceologico,IndirizzoSede,CapSede,SpesaConsumo,NumeroMesiFatturazione,GDT_utenzegastipi.Descrizione AS TipoUtenza,GDT_utenzegastipisoggetti.Descrizione AS TipoSoggetto "
        sqlSelect += " FROM GDT_utenzegas "
        sqlSelect += "    LEFT JOIN GDT_utenzegastipi ON GDT_utenzegas.TipoUtenza=GDT_utenzegastipi.IDTipo "
        sqlSelect += "    LEFT JOIN GDT_utenzegastipisoggetti ON GDT_utenzegas.TipoSoggetto=GDT_utenzegastipisoggetti.IDTipoSoggetto "
        sqlSelect += " WHERE AnnoRiferimento=" + Dichiarazioni.DB.fNum(anno)
        Select Case tipoSoggetto
          Case 1
            ' Persona fisica
            sqlSelect += " AND LEN(RTRIM(RTRIM(CodiceFiscaleTitolare)))=16"
          Case 2
            ' Persona Giuridica
            sqlSelect += " AND LEN(RTRIM(RTRIM(CodiceFiscaleTitolare)))<>16"
        End Select

        sqlSelect += " ORDER BY CodiceFiscaleTitolare"
    End Select

    Dichiarazioni.DB.ExecQry(sqlSelect, tbl, ConnessionUtilizzare, Nothing)

    Return tbl
  End Function

End Class
