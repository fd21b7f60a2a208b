''' <summary>
''' Upgrades the schema of the Catasto database in place and records how far it has got in a
''' DatabaseInfo table. Applica reads the stored Versione through GetDatabaseVersionInfo. It calls
''' each ApplicaRelease step whose threshold that value does not exceed, oldest first, then writes
''' 47; ApplicaPrimaLogin brings the separate VersionePrimaLogin counter to 47 without running any
''' step. A failed read yields 1 after DatabaseInfo is created or completed, so every step then
''' runs. Many steps pick their DDL dialect from the CatastoEnterprise license flag and act only
''' when a probe SELECT fails, and later steps alter what earlier ones create, so Applica's call
''' order must be kept.
''' </summary>
Public Class AggiornamentiVersione

  ''' <summary>
  ''' Brings any stored version up to the current layout in one pass. For a stored 26 the checks
  ''' against 1 through 25 are false and all later ones are true, so nine steps run, 20150804
  ''' through 20170808, before the stamp. The stamp is written whenever the stored value differs
  ''' from 47, also when it is higher; in that case no step runs, because every threshold is below
  ''' 47. Applica catches nothing, so an exception from a step leaves before the stamp and the
  ''' stored version stays as it was for the next call.
  ''' </summary>
  Public Shared Sub Applica()

    ' A failure inside the read comes back as 1, not as an exception, so a database whose
    ' DatabaseInfo cannot be read gets all twenty-one step calls below, the same as a new one. A
    ' stored 0 or a negative value also passes every check.
    Dim versione As Integer = GetDatabaseVersionInfo()
    'Operazioni da fare per passare dalla versione 1 alla 2
    If versione <= 1 Then ApplicaRelease20141006()
    ' The thresholds are not consecutive: 20141006 runs only for a version of 1 or less, so a
    ' stored 2 to 7 starts here with 20141007 and skips the five setup sub-steps of 20141006.
    If versione <= 7 Then ApplicaRelease20141007()
    ' 20141008 changes ValoreImmobile in CAT_TracciatoCNC_Immobili, a table that
    ' ApplicaTracciatoCNC creates inside 20141006. On a new database, swapping these calls would
    ' send the ALTER before the CREATE.
    If versione <= 8 Then ApplicaRelease20141008()
    ' From 20141008 to 20141013 the steps have no probe, so for them the threshold alone decides
    ' whether their ALTERs are sent.
    If versione <= 9 Then ApplicaRelease20141009()
    If versione <= 10 Then ApplicaRelease20141010()
    If versione <= 11 Then ApplicaRelease20141013()
    ' A stored 12 reaches 20141112 directly; for 13 to 20 the next call that runs is 20150403,
    ' since no threshold lies between 12 and 20.
    If versione <= 12 Then ApplicaRelease20141112()
    ' 20150403 and 20150407 probe one column each and add several to Incrocio and Sincronizzazione
    ' only when that column is absent.
    If versione <= 20 Then ApplicaRelease20150403()
    If versione <= 21 Then ApplicaRelease20150407()
    ' No threshold equals 22, so a stored 22 and a stored 23 both start with 20150519.
    If versione <= 23 Then ApplicaRelease20150519()
    ' For a non-Enterprise database the calls from 20150731 to 20150804 build the ICI tables in
    ' layers. 20150731 creates ENT_ICIVersamenti and ENT_ICIDovuto, 20150803 adds CFPIVA to both,
    ' and 20150804 adds fIDImport to ENT_ICIDovuto.
    If versione <= 24 Then ApplicaRelease20150731()
    ' 20150803 and 20150804 each test one column of one table and then alter several tables, so
    ' their thresholds only decide whether that probe is tried at all.
    If versione <= 25 Then ApplicaRelease20150803()
    If versione <= 26 Then ApplicaRelease20150804()
    If versione <= 27 Then ApplicaRelease20150805()
    ' 20150806 runs for a stored 28 or less and, unlike its neighbours, rewrites all the rows of
    ' its table every time it runs.
    If versione <= 28 Then ApplicaRelease20150806()
    ' 20150807 does nothing on an Enterprise database, so there a stored 29 gets no schema change
    ' until 20151203.
    If versione <= 29 Then ApplicaRelease20150807()
    ' Versions 30 to 35 all start here. The three Tares steps at 35, 36 and 38 run in date order,
    ' so a stored 37 runs 20151221 but neither 20151203 nor 20151204.
    If versione <= 35 Then ApplicaRelease20151203()
    If versione <= 36 Then ApplicaRelease20151204()
    If versione <= 38 Then ApplicaRelease20151221()
    ' Stored values 39 to 43 start with the TASI tables of 20170726, and 20170808 runs right after
    ' it.
    If versione <= 43 Then ApplicaRelease20170726()
    ' A stored 44 runs only this step. A stored 45 or 46 runs none of the calls above and is only
    ' rewritten to 47.
    If versione <= 44 Then ApplicaRelease20170808()


    'Aggionamento Numero Versione del database
    If versione <> 47 Then Dichiarazioni.DB.ExecQry("UPDATE " & Enterprise.MappaTabella("DatabaseInfo", Enterprise.BancaDati.Catasto) & " SET Versione=" & Dichiarazioni.DB.fNum(47))

  End Sub

  ''' <summary>
  ''' Keeps the VersionePrimaLogin counter of the DatabaseInfo row apart from Versione and runs no
  ''' schema step. A failed read goes through the same repair path in GetDatabaseVersionInfo as in
  ''' Applica and comes back as 1, which differs from 47, so the stamp is then written.
  ''' </summary>
  Public Shared Sub ApplicaPrimaLogin()


    ' True selects the VersionePrimaLogin column of the same query that Applica uses for Versione.
    Dim versionePrimaLogin As Integer = GetDatabaseVersionInfo(True)
    'Aggionamento Numero Versione del database
    If versionePrimaLogin <> 47 Then Dichiarazioni.DB.ExecQry("UPDATE " & Enterprise.MappaTabella("DatabaseInfo", Enterprise.BancaDati.Catasto) & " SET VersionePrimaLogin=" & Dichiarazioni.DB.fNum(47))

  End Sub

  ''' <summary>
  ''' Reads one of the two counters from the first row of DatabaseInfo and, on any failure, creates
  ''' or completes that table before returning 1. Within this class, Applica and ApplicaPrimaLogin
  ''' compare the result only with thresholds or with 47, so 1 stands for the oldest layout and
  ''' makes Applica call every step.
  ''' </summary>
  Public Shared Function GetDatabaseVersionInfo(Optional PrimaLogin As Boolean = False) As Integer

    Try
      ' dt starts as Nothing, and the code relies on ExecQry to hand the result table back in it.
      ' If it comes back Nothing, the Rows access throws and ends in the same Catch as a failed
      ' query.
      Dim dt As DataTable = Nothing
      ' Both columns are selected whatever PrimaLogin asks for, so a table that lacks
      ' VersionePrimaLogin fails this query in either mode and is completed by the ALTER in the
      ' Catch. A plain Applica call on such a table also gets 1 back.
      Dichiarazioni.DB.ExecQry("SELECT Versione,VersionePrimaLogin FROM " & Enterprise.MappaTabella("DatabaseInfo", Enterprise.BancaDati.Catasto), dt)
      If PrimaLogin Then
        ' Only the first row is read. An empty table throws on Rows(0), and a NULL in the column
        ' throws in CInt because DBNull cannot be converted; both land in the Catch. A value in a
        ' bigint column beyond the Integer range overflows CInt and is treated the same way.
        Return CInt(dt.Rows(0).Item("VersionePrimaLogin"))
      Else
        ' Versione is the counter that Applica compares with its thresholds and then overwrites
        ' with 47.
        Return CInt(dt.Rows(0).Item("Versione"))
      End If

    Catch ex As Exception
      ' Every failure is handled the same way as a missing table. The table is created with its
      ' (1,1) row, or completed where it exists, and 1 is returned, and 1 makes Applica run every step.
      Try
        ' On a database without DatabaseInfo this CREATE succeeds together with its (1,1) row.
        ' When the table exists the CREATE throws, and that throw is what selects the branch
        ' below.
        CreateDatabaseVersionInfo()
      Catch
        ' DatabaseInfo already exists: add the column or the row that an older table lacks.
        Dim tabella As String = Enterprise.MappaTabella("DatabaseInfo", Enterprise.BancaDati.Catasto)
        ' The ALTER sits in its own empty Catch, so a table that already has VersionePrimaLogin
        ' still goes on to the row check. That is the path taken when the failure came from an
        ' empty table or from a NULL value in a table that has both columns.
        Try
          Dichiarazioni.DB.ExecQry("ALTER TABLE " & tabella & " ADD COLUMN VersionePrimaLogin INTEGER")
        Catch
        End Try
        ' Worked case: an existing table with both columns but no rows. Rows(0) threw, the CREATE
        ' threw, the ALTER throws and is ignored, COUNT(*) gives 0, so (1,1) is inserted and 1 is
        ' returned. With one row whose Versione is NULL the count is 1, nothing is inserted, the
        ' NULL stays, and each later read again returns 1 until Applica's UPDATE replaces it.
        Dim dtRighe As DataTable = Nothing
        Dichiarazioni.DB.ExecQry("SELECT COUNT(*) FROM " & tabella, dtRighe)
        ' An insert happens only on a count of exactly 0, so repeated repairs never add a second
        ' row. A table that already holds several rows keeps them, and the UPDATE statements of
        ' Applica and ApplicaPrimaLogin, having no WHERE, set every one of them.
        If CInt(dtRighe.Rows(0)(0)) = 0 Then Dichiarazioni.DB.ExecQry(" INSERT INTO " & tabella & "(Versione,VersionePrimaLogin)  VALUES (1,1) ")
      End Try
      'It doesn't exist
      Return 1
    End Try

  End Function

  ''' <summary>
  ''' Creates DatabaseInfo with its two counter columns and seeds the single row (1,1), so the first
  ''' read reports the oldest layout. It raises when the table already exists, and
  ''' GetDatabaseVersionInfo uses that to tell a missing table from an incomplete one.
  ''' </summary>
  Public Shared Sub CreateDatabaseVersionInfo()
    Dim Strsql As String

    ' The Enterprise branch names the table through MappaTabella and uses bigint columns. The
    ' other branch writes the fixed name DatabaseInfo, in backticks for the CREATE, with INTEGER
    ' columns.
    If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
      Strsql = "CREATE TABLE " & Enterprise.MappaTabella("DatabaseInfo", Enterprise.BancaDati.Catasto) & "("
      Strsql &= " Versione bigint, "
      Strsql &= " VersionePrimaLogin bigint "
      Strsql &= " )"
      ' CREATE and INSERT are separate calls. If only the INSERT fails, the table remains without
      ' a row; the next read then fails on Rows(0), the CREATE throws, and the COUNT(*) check in
      ' GetDatabaseVersionInfo adds the missing (1,1).
      Dichiarazioni.DB.ExecQry(Strsql)
      Strsql = " INSERT INTO " & Enterprise.MappaTabella("DatabaseInfo", Enterprise.BancaDati.Catasto) & "(Versione,VersionePrimaLogin)  VALUES (1,1) "
      Dichiarazioni.DB.ExecQry(Strsql)
    Else
      Strsql = "CREATE TABLE `DatabaseInfo`("
      Strsql &= " `Versione` INTEGER, "
      Strsql &= " `VersionePrimaLogin` INTEGER "
      Strsql &= " )"
      Dichiarazioni.DB.ExecQry(Strsql)
      Strsql = " INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) "
      Dichiarazioni.DB.ExecQry(Strsql)
    End If

  End Sub

  ''' <summary>
  ''' The probe selects the column with WHERE 1=0, so it returns no rows and fails only when the
  ''' table or the column is absent. Like every probe in this class, it works only because ExecQry
  ''' raises an exception when the SQL fails.
  ''' </summary>
  Private Shared Sub ApplicaRelease20170808()

    Try

      Dichiarazioni.DB.ExecQry("SELECT abitazioneprincipale FROM " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & " WHERE 1=0 ")

    Catch ex As Exception

      Dim sb As New System.Text.StringBuilder()

      ' The column is added to the mapped Incrocio table with the same statement for every
      ' license. Applica reaches this step only for a stored version of 44 or less.
      sb.AppendLine("ALTER TABLE " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & " ADD AbitazionePrincipale varchar(1)")

      Dichiarazioni.DB.ExecQry(sb.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Runs nine probe-and-create sub-steps in order. Each sub-step handles its own failed probe, so
  ''' only a failing CREATE or ALTER reaches the empty Catch here. That exception skips the
  ''' sub-steps after it and is not reported. Applica still stamps 47, which is above the threshold
  ''' of 43, so the skipped sub-steps do not run again on a later start.
  ''' The CREATE statements are sent the same whatever the license says.
  ''' </summary>
  Private Shared Sub ApplicaRelease20170726()

    Try


      ' Sub-steps 1 to 7 each create one ENT_TASI table under a fixed [dbo] name with an ON
      ' [PRIMARY] clause. Sub-steps 8 and 9 add columns to the Sincronizzazione and Incrocio
      ' tables named through MappaTabella. Each probe uses WHERE 1=0, so an existing table costs
      ' no row reads.
      ApplicaRelease20170726_1()
      ApplicaRelease20170726_2()
      ApplicaRelease20170726_3()
      ApplicaRelease20170726_4()
      ApplicaRelease20170726_5()
      ApplicaRelease20170726_6()
      ApplicaRelease20170726_7()
      ApplicaRelease20170726_8()
      ApplicaRelease20170726_9()

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Creates the TASI rate table with the same eight columns, in the same order, as the Enterprise
  ''' ENT_ICI_Aliquote of 20150806: int for Anno and float for the rest. Unlike 20150806 it inserts
  ''' no rows, so the table starts empty.
  ''' </summary>
  Private Shared Sub ApplicaRelease20170726_1()

    Try

      ' The probe needs only the table to exist and checks none of its columns, so an existing
      ' table with another layout is left as it is. The same holds for each of the first seven
      ' sub-steps.
      Dichiarazioni.DB.ExecQry("Select * FROM ENT_TASI_Aliquote WHERE 1= 0 ")

    Catch ex As Exception

      Dim sb As New System.Text.StringBuilder()

      sb.AppendLine("CREATE TABLE [dbo].[ENT_TASI_Aliquote]( ")
      sb.AppendLine("	[Anno] [int] NULL, ")
      sb.AppendLine("	[AbitazionePrincipale] [float] NULL, ")
      sb.AppendLine("	[Fabbricati] [float] NULL, ")
      sb.AppendLine("	[Terreni] [float] NULL, ")
      sb.AppendLine("	[AreeFabbricabili] [float] NULL, ")
      sb.AppendLine("	[Pertinenze] [float] NULL, ")
      sb.AppendLine("	[CategoriaD] [float] NULL, ")
      sb.AppendLine("	[DetrazioneAbitazionePrincipale] [float] NULL ")
      sb.AppendLine(") On [PRIMARY]; ")

      Dichiarazioni.DB.ExecQry(sb.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Creates the TASI relief table. It carries CodiceOggetto and a contributor code, the two kinds
  ''' of column that 20150807 changes to Long in ENT_ICIAgevolazioni, here with
  ''' CodiceContribuenteTASI in place of CodiceContribuenteICI. CodiceAgevolazione holds at most
  ''' three characters and CodiceFiscaleComodatario sixteen.
  ''' </summary>
  Private Shared Sub ApplicaRelease20170726_2()

    Try

      Dichiarazioni.DB.ExecQry("Select * FROM ENT_TASIAgevolazioni WHERE 1=0 ")

    Catch ex As Exception

      Dim sb As New System.Text.StringBuilder()

      sb.AppendLine("CREATE TABLE [dbo].[ENT_TASIAgevolazioni]( ")
      sb.AppendLine("	[CodiceOggetto] [bigint] NULL, ")
      sb.AppendLine("	[CodiceAgevolazione] [varchar](3) NULL, ")
      sb.AppendLine("	[CodiceContribuenteTASI] [bigint] NULL, ")
      sb.AppendLine("	[DescrizioneAgevolazione] [varchar](200) NULL, ")
      sb.AppendLine("	[DataInizio] [datetime] NULL, ")
      sb.AppendLine("	[DataFine] [datetime] NULL, ")
      sb.AppendLine("	[CodiceFiscaleComodatario] [varchar](16) NULL, ")
      sb.AppendLine("	[fIDImport] [bigint] NULL ")
      sb.AppendLine(") On [PRIMARY]; ")

      Dichiarazioni.DB.ExecQry(sb.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Creates the TASI taxpayer table with the fIDImport and IDContribuente columns already in
  ''' place; 20150804 adds those two columns to ENT_ICIAnagraficheContribuenti afterwards.
  ''' AnnoDichiarazione and NumeroDichiarazione appear here as they do in ENT_TASIDichiarazioni and
  ''' ENT_TASIOggetti.
  ''' </summary>
  Private Shared Sub ApplicaRelease20170726_3()

    Try

      Dichiarazioni.DB.ExecQry("Select * FROM ENT_TASIAnagraficheContribuenti Where 1=0 ")

    Catch ex As Exception

      Dim sb As New System.Text.StringBuilder()

      sb.AppendLine("CREATE TABLE [dbo].[ENT_TASIAnagraficheContribuenti]( ")
      sb.AppendLine("	[AnnoDichiarazione] [bigint] NULL, ")
      sb.AppendLine("	[NumeroDichiarazione] [bigint] NULL, ")
      sb.AppendLine("	[CodiceContribuenteTASI] [bigint] NULL, ")
      sb.AppendLine("	[Cognome] [varchar](500) NULL, ")
      sb.AppendLine("	[Nome] [varchar](50) NULL, ")
      sb.AppendLine("	[RagioneSociale] [varchar](100) NULL, ")
      sb.AppendLine("	[TitolareContitolare] [varchar](1) NULL, ")
      sb.AppendLine("	[Sesso] [varchar](1) NULL, ")
      sb.AppendLine("	[CodiceFiscale] [varchar](16) NULL, ")
      sb.AppendLine("	[PartitaIVA] [varchar](11) NULL, ")
      sb.AppendLine("	[DataDiNascita] [datetime] NULL, ")
      sb.AppendLine("	[ComuneISTATDiNascita] [bigint] NULL, ")
      sb.AppendLine("	[DescrizioneViaResidenza] [varchar](100) NULL, ")
      sb.AppendLine("	[NumeroCivicoResidenza] [bigint] NULL, ")
      sb.AppendLine("	[EsponenteResidenza] [varchar](100) NULL, ")
      sb.AppendLine("	[ComuneISTATResidenza] [bigint] NULL, ")
      sb.AppendLine("	[CAPResidenza] [varchar](5) NULL, ")
      sb.AppendLine("	[ProvinciaResidenza] [varchar](2) NULL, ")
      sb.AppendLine("	[fIDImport] [bigint] NULL, ")
      sb.AppendLine("	[IDContribuente] [bigint] NULL ")
      sb.AppendLine(") On [PRIMARY]; ")

      Dichiarazioni.DB.ExecQry(sb.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Creates the TASI declaration table with fIDImport and IDDichiarazione from the start, the two
  ''' columns that 20150804 adds to ENT_ICIDichiarazioni. Every numeric column is bigint; only
  ''' DataDichiarazione is a datetime.
  ''' </summary>
  Private Shared Sub ApplicaRelease20170726_4()

    Try

      Dichiarazioni.DB.ExecQry("Select * FROM ENT_TASIDichiarazioni Where 1=0 ")

    Catch ex As Exception

      Dim sb As New System.Text.StringBuilder()

      sb.AppendLine("CREATE TABLE [dbo].[ENT_TASIDichiarazioni]( ")
      sb.AppendLine("	[AnnoDichiarazione] [bigint] NULL, ")
      sb.AppendLine("	[NumeroDichiarazione] [bigint] NULL, ")
      sb.AppendLine("	[DataDichiarazione] [datetime] NULL, ")
      sb.AppendLine("	[CodiceContribuenteTASI] [bigint] NULL, ")
      sb.AppendLine("	[CodiceDichiaranteTASI] [bigint] NULL, ")
      sb.AppendLine("	[fIDImport] [bigint] NULL, ")
      sb.AppendLine("	[IDDichiarazione] [bigint] NULL ")
      sb.AppendLine(") On [PRIMARY]; ")

      Dichiarazioni.DB.ExecQry(sb.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Follows ENT_ICIDovuto as created in 20150731, with CodiceContribuenteTASI, and adds the CFPIVA
  ''' column that 20150803 gives the ICI table and the fIDImport that 20150804 adds to it (the import
  ''' writes it). Sixteen characters hold either a CodiceFiscale (16) or a PartitaIVA (11).
  ''' </summary>
  Private Shared Sub ApplicaRelease20170726_5()

    Try

      Dichiarazioni.DB.ExecQry("Select * FROM ENT_TASIDovuto Where 1=0 ")

    Catch ex As Exception

      Dim sb As New System.Text.StringBuilder()

      sb.AppendLine("CREATE TABLE [dbo].[ENT_TASIDovuto]( ")
      sb.AppendLine("	[CodiceContribuenteTASI] [bigint] NULL, ")
      sb.AppendLine("	[AnnoImposta] [int] NULL, ")
      sb.AppendLine("	[CodiceOggetto] [bigint] NULL, ")
      sb.AppendLine("	[Acconto] [float] NULL, ")
      sb.AppendLine("	[Saldo] [float] NULL, ")
      sb.AppendLine("	[EsclusioneAbitazionePrincipale] [varchar](1) NULL, ")
      sb.AppendLine("	[CFPIVA] [varchar](16) NULL, ")
      sb.AppendLine("	[fIDImport] [bigint] NULL ")
      sb.AppendLine(") On [PRIMARY]; ")

      Dichiarazioni.DB.ExecQry(sb.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Creates the TASI property table with thirty-five columns, including the fIDImport and
  ''' IDImmobile that 20150804 adds to ENT_ICIOggetti. It shares AnnoDichiarazione and
  ''' NumeroDichiarazione with the TASI declaration and taxpayer tables, and CodiceOggetto with
  ''' ENT_TASIDovuto and ENT_TASIAgevolazioni.
  ''' </summary>
  Private Shared Sub ApplicaRelease20170726_6()

    Try

      Dichiarazioni.DB.ExecQry("Select * FROM ENT_TASIOggetti Where 1=0 ")

    Catch ex As Exception

      Dim sb As New System.Text.StringBuilder()

      sb.AppendLine("CREATE TABLE [dbo].[ENT_TASIOggetti]( ")
      sb.AppendLine("	[AnnoDichiarazione] [bigint] NULL, ")
      sb.AppendLine("	[NumeroDichiarazione] [bigint] NULL, ")
      sb.AppendLine("	[CodiceOggetto] [bigint] NULL, ")
      sb.AppendLine("	[TipoImmobile] [varchar](1) NULL, ")
      sb.AppendLine("	[TipoCatasto] [varchar](1) NULL, ")
      sb.AppendLine("	[DenominazioneVia] [varchar](100) NULL, ")
      sb.AppendLine("	[NumeroCivico] [bigint] NULL, ")
      sb.AppendLine("	[Esponente] [varchar](30) NULL, ")
      sb.AppendLine("	[PartitaCatastale] [varchar](14) NULL, ")
      sb.AppendLine("	[SezioneCatastale] [varchar](3) NULL, ")
      sb.AppendLine("	[FoglioCatastale] [varchar](5) NULL, ")
      sb.AppendLine("	[Mappale] [varchar](5) NULL, ")
      sb.AppendLine("	[Subalterno] [varchar](4) NULL, ")
      sb.AppendLine("	[CodiceCategoriaCatastale] [varchar](3) NULL, ")
      sb.AppendLine("	[ClasseCatastale] [varchar](3) NULL, ")
      sb.AppendLine("	[NumProtocolloADT] [varchar](15) NULL, ")
      sb.AppendLine("	[AnnoProtocolloADT] [bigint] NULL, ")
      sb.AppendLine("	[TipoOggetto] [varchar](20) NULL, ")
      sb.AppendLine("	[ConsistenzaCatastale] [float] NULL, ")
      sb.AppendLine("	[ValoreCatastale] [float] NULL, ")
      sb.AppendLine("	[RenditaCatastale] [float] NULL, ")
      sb.AppendLine("	[ValoreDichiarato] [float] NULL, ")
      sb.AppendLine("	[RenditaDichiarata] [float] NULL, ")
      sb.AppendLine("	[ImmobileStorico] [bigint] NULL, ")
      sb.AppendLine("	[PercentualeDiPossesso] [float] NULL, ")
      sb.AppendLine("	[MesiDiPossesso] [bigint] NULL, ")
      sb.AppendLine("	[MesiDiEsclusione] [bigint] NULL, ")
      sb.AppendLine("	[MesiDiRiduzione] [bigint] NULL, ")
      sb.AppendLine("	[Detrazione] [varchar](1) NULL, ")
      sb.AppendLine("	[Posseduto] [varchar](1) NULL, ")
      sb.AppendLine("	[Esenzione] [varchar](1) NULL, ")
      sb.AppendLine("	[Riduzione] [varchar](1) NULL, ")
      sb.AppendLine("	[AbitazionePrincipale] [varchar](1) NULL, ")
      sb.AppendLine("	[fIDImport] [bigint] NULL, ")
      sb.AppendLine("	[IDImmobile] [bigint] NULL ")
      sb.AppendLine(") On [PRIMARY]; ")

      Dichiarazioni.DB.ExecQry(sb.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Creates the TASI payment table with the columns that ENT_ICIVersamenti gets in 20150731, with
  ''' three differences. CodiceContribuenteTASI takes the place of CodiceContribuenteICI, fIDImport
  ''' is bigint rather than int, and it includes the CFPIVA that 20150803 adds to the ICI table.
  ''' </summary>
  Private Shared Sub ApplicaRelease20170726_7()

    Try

      Dichiarazioni.DB.ExecQry("Select * FROM ENT_TASIVersamenti Where 1=0 ")

    Catch ex As Exception

      Dim sb As New System.Text.StringBuilder()

      sb.AppendLine("CREATE TABLE [dbo].[ENT_TASIVersamenti]( ")
      sb.AppendLine("	[CodiceContribuenteTASI] [bigint] NULL, ")
      sb.AppendLine("	[AnnoImposta] [int] NULL, ")
      sb.AppendLine("	[Acconto] [float] NULL, ")
      sb.AppendLine("	[Saldo] [float] NULL, ")
      sb.AppendLine("	[DataVersamento] [datetime] NULL, ")
      sb.AppendLine("	[NumFabbr] [int] NULL, ")
      sb.AppendLine("	[ImportoTerreni] [float] NULL, ")
      sb.AppendLine("	[ImportoAree] [float] NULL, ")
      sb.AppendLine("	[ImportoAbitPrincip] [float] NULL, ")
      sb.AppendLine("	[ImportoAltri] [float] NULL, ")
      sb.AppendLine("	[ImportoDetraz] [float] NULL, ")
      sb.AppendLine("	[ImportoVersam] [float] NULL, ")
      sb.AppendLine("	[fIDImport] [bigint] NULL, ")
      sb.AppendLine("	[CFPIVA] [varchar](16) NULL ")
      sb.AppendLine(") On [PRIMARY]; ")

      Dichiarazioni.DB.ExecQry(sb.ToString)

    End Try

  End Sub

  ''' <summary>
  ''' Probes only CatastoGestionaleTASISincronizzati, but the ALTER adds it together with
  ''' AnnoVersamentiTASI, named like the AnnoVersamentiICI that 20150805 adds. The two columns are
  ''' therefore treated as present or absent together.
  ''' </summary>
  Private Shared Sub ApplicaRelease20170726_8()

    Try

      Dichiarazioni.DB.ExecQry("Select CatastoGestionaleTASISincronizzati FROM " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " Where 1=0 ")

    Catch ex As Exception

      ' Both columns go in one ALTER statement. A table that already had AnnoVersamentiTASI but
      ' not the probed column would make this statement raise, and the Catch in 20170726 would
      ' then also skip sub-step 9.
      Dichiarazioni.DB.ExecQry("ALTER TABLE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " ADD CatastoGestionaleTASISincronizzati VARCHAR(1), AnnoVersamentiTASI INT ")

    End Try

  End Sub

  ''' <summary>
  ''' Adds IncrociaVersamentiTASI to the mapped Incrocio table, named like the IncrociaVersamentiICI
  ''' that 20150805 adds. As the last sub-step, it is skipped whenever any earlier sub-step raises.
  ''' </summary>
  Private Shared Sub ApplicaRelease20170726_9()

    Try

      Dichiarazioni.DB.ExecQry("Select IncrociaVersamentiTASI FROM " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & " Where 1=0 ")

    Catch ex As Exception

      Dichiarazioni.DB.ExecQry("ALTER TABLE " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & " ADD IncrociaVersamentiTASI VARCHAR(1) ")

    End Try

  End Sub

  ''' <summary>
  ''' Adds seven Sincronizzazione columns, four int and three varchar(1), with no probe, so each
  ''' ALTER is sent whenever Applica calls this step, for a stored version of 38 or less. An ALTER
  ''' that raises stops the step and leaves Applica before the stamp.
  ''' </summary>
  Public Shared Sub ApplicaRelease20151221()

    ' The Enterprise branch names CAT_Sincronizzazione and uses ADD; the other names
    ' Sincronizzazione and uses ADD COLUMN. Both write the table names literally rather than
    ' through MappaTabella.
    If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD PlanimetriePesaturaDati int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD IncCatGesDocfaPesaturaDati int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD IncCatGesPlanimetriePesaturaDati int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD IncCatGesTaresPesaturaDati int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD IncCatGesCatastoTaresSincronizzati varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD IncCatGesCatastoDocfaSincronizzati varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD IncCatGesCatastoPlanimetrieSincronizzati varchar(1)")

    Else

      ' The non-Enterprise statements follow the same pattern as 20151203 and 20141010: an
      ' unprefixed Sincronizzazione and the ADD COLUMN form.
      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN PlanimetriePesaturaDati int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN IncCatGesDocfaPesaturaDati int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN IncCatGesPlanimetriePesaturaDati int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN IncCatGesTaresPesaturaDati int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN IncCatGesCatastoTaresSincronizzati varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN IncCatGesCatastoDocfaSincronizzati varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN IncCatGesCatastoPlanimetrieSincronizzati varchar(1)")

    End If

  End Sub

  ''' <summary>
  ''' Adds the same three Tares columns, IncrociaTares, IncrocioTaresSupCalpestabile and
  ''' IncrocioTaresTotAmbienti, to both CAT_FabbricatiIdentificativi and CAT_TerrenoDati. The table
  ''' names keep the CAT_ prefix in both branches, which differ only in ADD against ADD COLUMN.
  ''' There is no probe, so a stored version of 36 or less gets all six ALTERs.
  ''' </summary>
  Public Shared Sub ApplicaRelease20151204()

    If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_FabbricatiIdentificativi ADD IncrocioTaresSupCalpestabile int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_FabbricatiIdentificativi ADD IncrocioTaresTotAmbienti int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_FabbricatiIdentificativi ADD IncrociaTares varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_TerrenoDati ADD IncrociaTares varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_TerrenoDati ADD IncrocioTaresSupCalpestabile int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_TerrenoDati ADD IncrocioTaresTotAmbienti int")

    Else

      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_FabbricatiIdentificativi ADD COLUMN IncrocioTaresSupCalpestabile int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_FabbricatiIdentificativi ADD COLUMN IncrocioTaresTotAmbienti int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_FabbricatiIdentificativi ADD COLUMN IncrociaTares varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_TerrenoDati ADD COLUMN IncrociaTares varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_TerrenoDati ADD COLUMN IncrocioTaresSupCalpestabile int")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_TerrenoDati ADD COLUMN IncrocioTaresTotAmbienti int")

    End If

  End Sub

  ''' <summary>
  ''' Adds CatastoTaresSincronizzati and TaresPesaturaDati to Sincronizzazione without a probe, for
  ''' a stored version of 35 or less. 20151221 later adds IncCatGesCatastoTaresSincronizzati and
  ''' IncCatGesTaresPesaturaDati beside them.
  ''' </summary>
  Public Shared Sub ApplicaRelease20151203()

    If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD CatastoTaresSincronizzati varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD TaresPesaturaDati int")

    Else

      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN CatastoTaresSincronizzati varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN TaresPesaturaDati int")

    End If

  End Sub

  ''' <summary>
  ''' Changes ten ICI identifier and year columns to Long, and only when the license is not
  ''' Enterprise; an Enterprise database gets nothing from this step. The tables are named literally
  ''' and there is no probe, so each ALTER is sent whenever the stored version is 29 or less.
  ''' </summary>
  Public Shared Sub ApplicaRelease20150807()

    If Not LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

      ' ENT_ICIAgevolazioni, ENT_ICIAnagraficheContribuenti, ENT_ICIDichiarazioni and
      ' ENT_ICIOggetti are not created anywhere in this class. An absent table or column makes its
      ' ALTER raise and ends Applica before the stamp.
      Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAgevolazioni ALTER COLUMN CodiceOggetto Long")
      Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAgevolazioni ALTER COLUMN CodiceContribuenteICI Long")

      Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAnagraficheContribuenti ALTER COLUMN AnnoDichiarazione Long")
      Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAnagraficheContribuenti ALTER COLUMN NumeroDichiarazione Long")
      Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAnagraficheContribuenti ALTER COLUMN CodiceContribuenteICI Long")

      Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDichiarazioni ALTER COLUMN AnnoDichiarazione Long")
      Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDichiarazioni ALTER COLUMN NumeroDichiarazione Long")

      Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIOggetti ALTER COLUMN AnnoDichiarazione Long")
      Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIOggetti ALTER COLUMN NumeroDichiarazione Long")
      Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIOggetti ALTER COLUMN CodiceOggetto Long")

    End If

  End Sub

  ''' <summary>
  ''' Makes sure ENT_ICI_Aliquote exists and then replaces its contents with thirteen fixed rows,
  ''' one for each Anno from 2003 to 2015. The refill sits after the Try, so it runs on every call,
  ''' whether the table was just created or was already there.
  ''' </summary>
  Public Shared Sub ApplicaRelease20150806()

    Try

      ' The probe selects Anno from every row, with no WHERE 1=0. Only a missing table or column
      ' makes it fail.
      Dichiarazioni.DB.ExecQry("Select Anno FROM ENT_ICI_Aliquote")

    Catch ex As Exception

      ' Enterprise gets int and float, the other dialect Long and Double. The column names and
      ' order are the same in both, so the INSERTs below can use one column list for either.
      If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

        Dichiarazioni.DB.ExecQry(" CREATE TABLE ENT_ICI_Aliquote (
                                            Anno int,
                                            AbitazionePrincipale float, 
                                            Fabbricati float, 
                                            Terreni float, 
                                            AreeFabbricabili float, 
                                            Pertinenze float, 
                                            CategoriaD float, 
                                            DetrazioneAbitazionePrincipale float 
                                          )")

      Else
        Dichiarazioni.DB.ExecQry(" CREATE TABLE ENT_ICI_Aliquote (
                                            Anno Long,
                                            AbitazionePrincipale Double, 
                                            Fabbricati Double, 
                                            Terreni double, 
                                            AreeFabbricabili Double, 
                                            Pertinenze double, 
                                            CategoriaD Double, 
                                            DetrazioneAbitazionePrincipale double 
                                          )")
      End If

    End Try

    ' Every row is removed before the inserts, so a repeated run leaves exactly the thirteen rows
    ' below and never duplicates a year.
    Dichiarazioni.DB.ExecQry("DELETE FROM ENT_ICI_Aliquote")

    ' Each INSERT lists all eight columns in table order. For 2003 the values are 4.5 for
    ' AbitazionePrincipale and Pertinenze, 6 for Fabbricati, Terreni, AreeFabbricabili and
    ' CategoriaD, and 103.29 for DetrazioneAbitazionePrincipale.
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2003,   4.5    ,6    ,6    ,6     ,4.5    ,6    ,103.29) ")
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2004,   4.5    ,6    ,6    ,6     ,4.5    ,6    ,103.29) ")
    ' In 2005 CategoriaD is 5.5 while Fabbricati, Terreni and AreeFabbricabili are 6.5; in 2006
    ' all four are 6.5.
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2005,   4.5    ,6.5    ,6.5    ,6.5     ,4.5    ,5.5    ,103.29) ")
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2006,   4.5    ,6.5    ,6.5    ,6.5     ,4.5    ,6.5    ,103.29) ")
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2007,   4.25    ,7    ,7    ,7     ,4.25    ,7    ,103.29) ")
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2008,   4.25    ,7    ,7    ,7     ,4.25    ,7    ,103.29) ")
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2009,   4.25    ,7    ,7    ,7     ,4.25    ,7    ,103.29) ")
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2010,   4.25    ,7    ,7    ,7     ,4.25    ,7    ,103.29) ")
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2011,   4.25    ,7    ,7    ,7     ,4.25    ,7    ,103.29) ")
    ' 2012 is the last year with every column filled: 4 for AbitazionePrincipale and Pertinenze,
    ' 10.6 for the other four rates, and 200 for DetrazioneAbitazionePrincipale.
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2012,  4    ,10.6    ,10.6    ,10.6     ,4    ,10.6    ,200) ")
    ' From 2013 on, NULL is written where a column has no value, so a reader gets DBNull for, say,
    ' Terreni in 2013 rather than a number.
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2013,  4    ,6    , NULL    ,NULL     ,NULL    ,NULL   ,NULL) ")
    ' 2014 and 2015 carry identical values: NULL everywhere except Fabbricati and CategoriaD, both
    ' at 10.6.
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2014,  NULL    ,10.6    ,NULL    ,NULL     ,NULL    ,10.6    ,NULL) ")
    Dichiarazioni.DB.ExecQry("INSERT INTO ENT_ICI_Aliquote(Anno,AbitazionePrincipale,Fabbricati,Terreni,AreeFabbricabili,Pertinenze,CategoriaD,DetrazioneAbitazionePrincipale) VALUES (2015,  NULL    ,10.6    ,NULL    ,NULL     ,NULL    ,10.6    ,NULL) ")

  End Sub

  ''' <summary>
  ''' Probes IncrociaTarsu alone. If it is absent, the step adds it with IncrociaLocazioni and
  ''' IncrociaVersamentiICI to Incrocio, and AnnoVersamentiICI to Sincronizzazione. The probe goes
  ''' through MappaTabella, but the ALTERs name CAT_Incrocio or Incrocio and CAT_Sincronizzazione or
  ''' Sincronizzazione directly, chosen by the license.
  ''' </summary>
  Public Shared Sub ApplicaRelease20150805()

    Try

      ' Without WHERE 1=0, a successful probe reads every row of the table and discards them.
      Dichiarazioni.DB.ExecQry("SELECT IncrociaTarsu FROM " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto))

    Catch ex As Exception

      If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Incrocio ADD  IncrociaTarsu varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Incrocio ADD  IncrociaLocazioni varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Incrocio ADD  IncrociaVersamentiICI varchar(1)")
        ' Only the first column is probed, so the step treats all four columns as added together.
        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD AnnoVersamentiICI int")

      Else

        Dichiarazioni.DB.ExecQry("ALTER TABLE Incrocio ADD COLUMN IncrociaTarsu varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE Incrocio ADD COLUMN IncrociaLocazioni varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE Incrocio ADD COLUMN IncrociaVersamentiICI varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN AnnoVersamentiICI int")

      End If

    End Try

  End Sub

  ''' <summary>
  ''' Runs when ENT_ICIAnagraficheContribuenti lacks fIDImport. It adds fIDImport to four ICI
  ''' tables, plus IDContribuente, IDDichiarazione and IDImmobile to the first three. Enterprise
  ''' types the new columns bigint, the other dialect long.
  ''' </summary>
  Public Shared Sub ApplicaRelease20150804()

    Try

      Dichiarazioni.DB.ExecQry("SELECT fIDImport FROM ENT_ICIAnagraficheContribuenti")

    Catch ex As Exception

      If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAnagraficheContribuenti ADD  fIDImport bigint")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAnagraficheContribuenti ADD  IDContribuente bigint")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDichiarazioni ADD  fIDImport bigint")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDichiarazioni ADD  IDDichiarazione bigint")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIOggetti ADD fIDImport bigint")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIOggetti ADD IDImmobile bigint")
        ' ENT_ICIDovuto receives fIDImport here. On a non-Enterprise database, 20150731 created
        ' that table without it, and 20150803 runs before this step in Applica to add CFPIVA.
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDovuto ADD fIDImport bigint")

      Else

        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAnagraficheContribuenti ADD COLUMN  fIDImport long")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIAnagraficheContribuenti ADD COLUMN IDContribuente long")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDichiarazioni ADD COLUMN fIDImport long")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDichiarazioni ADD COLUMN IDDichiarazione long")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIOggetti ADD COLUMN fIDImport long")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIOggetti ADD COLUMN IDImmobile long")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDovuto ADD COLUMN fIDImport long")

      End If

    End Try

  End Sub

  ''' <summary>
  ''' Adds CFPIVA varchar(16) to ENT_ICIVersamenti and ENT_ICIDovuto when ENT_ICIVersamenti lacks
  ''' it. The single probe on ENT_ICIVersamenti decides for both tables.
  ''' </summary>
  Public Shared Sub ApplicaRelease20150803()

    Try

      Dichiarazioni.DB.ExecQry("SELECT CFPIVA FROM ENT_ICIVersamenti")

    Catch ex As Exception

      If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIVersamenti ADD  CFPIVA varchar(16)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDovuto ADD  CFPIVA varchar(16)")

      Else
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIVersamenti ADD COLUMN CFPIVA varchar(16)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE ENT_ICIDovuto ADD COLUMN CFPIVA varchar(16)")
      End If

    End Try

  End Sub

  ''' <summary>
  ''' Creates ENT_ICIVersamenti and ENT_ICIDovuto with long, int, double and datetime columns when
  ''' ENT_ICIVersamenti cannot be read. The one probe decides for both tables, so an existing
  ''' ENT_ICIVersamenti beside a missing ENT_ICIDovuto leaves the latter uncreated.
  ''' </summary>
  Public Shared Sub ApplicaRelease20150731()

    Try

      Dichiarazioni.DB.ExecQry("SELECT CodiceContribuenteICI FROM ENT_ICIVersamenti")

    Catch ex As Exception

      ' On Enterprise the Catch does nothing, so the failed probe leaves no trace and the step
      ' returns normally.
      If Not LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

        Dim s As String

        s = " CREATE TABLE ENT_ICIVersamenti ("
        s &= " CodiceContribuenteICI long, "
        s &= " AnnoImposta int, "
        s &= " Acconto double, "
        s &= " Saldo double, "
        s &= " DataVersamento datetime, "
        s &= " NumFabbr int, "
        s &= " ImportoTerreni double, "
        s &= " ImportoAree double, "
        s &= " ImportoAbitPrincip double, "
        s &= " ImportoAltri double, "
        s &= " ImportoDetraz double, "
        s &= " ImportoVersam double, "
        ' ENT_ICIVersamenti gets fIDImport at creation, typed int. ENT_ICIDovuto below gets it
        ' only through 20150804, typed long.
        s &= " fIDImport int "
        s &= " )"
        Dichiarazioni.DB.ExecQry(s)

        ' ENT_ICIDovuto starts with six columns and receives CFPIVA and fIDImport from the next
        ' two steps that Applica calls.
        s = " CREATE TABLE ENT_ICIDovuto ("
        s &= " CodiceContribuenteICI long, "
        s &= " AnnoImposta int, "
        s &= " CodiceOggetto long, "
        s &= " Acconto double, "
        s &= " Saldo double, "
        s &= " EsclusioneAbitazionePrincipale varchar(1) "
        s &= " )"
        Dichiarazioni.DB.ExecQry(s)

      End If


    End Try

  End Sub

  ''' <summary>
  ''' Changes Identificativo in CAT_Planimetrie, which ApplicaPlanimetrie creates as bigint or long,
  ''' to VARCHAR(255). The same statement goes to both dialects, with no probe, for a stored version
  ''' of 23 or less.
  ''' </summary>
  Public Shared Sub ApplicaRelease20150519()

    Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Planimetrie ALTER COLUMN Identificativo VARCHAR(255)")

  End Sub

  ''' <summary>
  ''' Probes fIDFlussoCatasto and, when it is absent, adds it with AnnoAnagrafe,
  ''' AnnoUtenzeElettriche and AnnoUtenzeGas, all int, to Sincronizzazione, for a stored version of
  ''' 21 or less.
  ''' </summary>
  Public Shared Sub ApplicaRelease20150407()
    Try

      ' Only fIDFlussoCatasto is tested; the other three columns are treated as present or absent
      ' together with it.
      Dichiarazioni.DB.ExecQry("SELECT fIDFlussoCatasto FROM " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto))

    Catch ex As Exception

      If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD  fIDFlussoCatasto int")
        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD  AnnoAnagrafe int")
        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD  AnnoUtenzeElettriche int")
        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD  AnnoUtenzeGas int")
      Else

        Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN fIDFlussoCatasto int")
        Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN AnnoAnagrafe int")
        Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN AnnoUtenzeElettriche int")
        Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN AnnoUtenzeGas int")

      End If


    End Try
  End Sub

  ''' <summary>
  ''' Adds four varchar(1) Incrocio columns when IncrociaAnagrafe is absent: IncrociaPlanimetrie,
  ''' IncrociaAnagrafe, IncrociaUtenzeElettriche and IncrociaUtenzeGas. One tested column stands for
  ''' all four.
  ''' </summary>
  Public Shared Sub ApplicaRelease20150403()
    Try

      Dichiarazioni.DB.ExecQry("SELECT IncrociaAnagrafe FROM " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto))

    Catch ex As Exception

      If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Incrocio ADD  IncrociaPlanimetrie varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Incrocio ADD  IncrociaAnagrafe varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Incrocio ADD  IncrociaUtenzeElettriche varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Incrocio ADD  IncrociaUtenzeGas varchar(1)")

      Else

        Dichiarazioni.DB.ExecQry("ALTER TABLE Incrocio ADD COLUMN IncrociaPlanimetrie varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE Incrocio ADD COLUMN IncrociaAnagrafe varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE Incrocio ADD COLUMN IncrociaUtenzeElettriche varchar(1)")
        Dichiarazioni.DB.ExecQry("ALTER TABLE Incrocio ADD COLUMN IncrociaUtenzeGas varchar(1)")

      End If


    End Try
  End Sub


  ''' <summary>
  ''' Turns CAT_Moltiplicatori into a table by year. When Anno is absent it adds the column, deletes
  ''' every row and writes 216 rows: the 36 categories A01 to A11, B01 to B08, C01 to C07 and D01 to
  ''' D10, for each year from 2009 to 2014. Once Anno exists the probe succeeds and nothing is
  ''' written again, unlike 20150806, which refills its table on every call.
  ''' </summary>
  Public Shared Sub ApplicaRelease20141112()
    Try

      ' For a stored version up to 7, 20141007 runs just before this step and makes sure
      ' CAT_Moltiplicatori exists; a stored 8 to 12 reaches this probe with whatever table is
      ' there.
      Dichiarazioni.DB.ExecQry("SELECT Anno FROM CAT_Moltiplicatori", New DataTable)

    Catch ex As Exception

      ' The same ALTER text is sent for every license. The 35 rows seeded by 20141007 carry no
      ' Anno, and the DELETE that follows removes them before the dated rows go in.
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Moltiplicatori ADD Anno int")
      Dichiarazioni.DB.ExecQry("DELETE FROM CAT_Moltiplicatori")
      ' PercentualeRivalutazione is 5 in all 216 rows. Rows for 2009 to 2011 repeat the 20141007
      ' seed, with D10 added at 50; for example, the Moltiplicatore is 100 for A01, 140 for B01
      ' and 34 for C01.
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A01',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A02',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A03',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A04',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A05',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A06',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A07',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A08',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A09',	5	,100)")
      ' A10 is the only A category with a different Moltiplicatore: 50 for 2009 to 2011 and 80
      ' from 2012, half of the 100 and 160 given to the other A rows.
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A10',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A11',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B01',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B02',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B03',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B04',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B05',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B06',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B07',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B08',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C01',	5	,34)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C02',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C03',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C04',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C05',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C06',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C07',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D01',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D02',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D03',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D04',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D05',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D06',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D07',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D08',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D09',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D10',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A01',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A02',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A03',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A04',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A05',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A06',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A07',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A08',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A09',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A10',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A11',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B01',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B02',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B03',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B04',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B05',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B06',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B07',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B08',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C01',	5	,34)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C02',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C03',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C04',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C05',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C06',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C07',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D01',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D02',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D03',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D04',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D05',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D06',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D07',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D08',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D09',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D10',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A01',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A02',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A03',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A04',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A05',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A06',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A07',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A08',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A09',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A10',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A11',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B01',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B02',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B03',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B04',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B05',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B06',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B07',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B08',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C01',	5	,34)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C02',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C03',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C04',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C05',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C06',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C07',	5	,100)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D01',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D02',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D03',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D04',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D05',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D06',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D07',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D08',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D09',	5	,50)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D10',	5	,50)")
      ' From 2012 the values change. A rows other than A10 go from 100 to 160, C01 from 34 to 55,
      ' C02, C06 and C07 to 160, and C03 to C05 to 140. The D rows go to 60, except D05 at 80, and
      ' the B rows stay at 140.
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A01',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A02',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A03',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A04',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A05',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A06',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A07',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A08',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A09',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A10',	5	,80)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A11',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B01',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B02',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B03',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B04',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B05',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B06',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B07',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B08',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C01',	5	,55)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C02',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C03',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C04',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C05',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C06',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C07',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D01',	5	,60)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D02',	5	,60)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D03',	5	,60)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D04',	5	,60)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D05',	5	,80)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D06',	5	,60)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D07',	5	,60)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D08',	5	,60)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D09',	5	,60)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D10',	5	,60)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A01',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A02',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A03',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A04',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A05',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A06',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A07',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A08',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A09',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A10',	5	,80)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A11',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B01',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B02',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B03',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B04',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B05',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B06',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B07',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B08',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C01',	5	,55)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C02',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C03',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C04',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C05',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C06',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C07',	5	,160)")
      ' 2013 differs from 2012 only in the D rows other than D05, which rise from 60 to 65; 2014
      ' repeats 2013 row for row.
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D01',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D02',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D03',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D04',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D05',	5	,80)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D06',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D07',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D08',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D09',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D10',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A01',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A02',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A03',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A04',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A05',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A06',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A07',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A08',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A09',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A10',	5	,80)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A11',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B01',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B02',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B03',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B04',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B05',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B06',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B07',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B08',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C01',	5	,55)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C02',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C03',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C04',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C05',	5	,140)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C06',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C07',	5	,160)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D01',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D02',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D03',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D04',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D05',	5	,80)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D06',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D07',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D08',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D09',	5	,65)")
      Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D10',	5	,65)")

    End Try
  End Sub

  ''' <summary>
  ''' Adds AnniDataRegistrazione varchar(100) to the literally named Incrocio table of each dialect,
  ''' with no probe, for a stored version of 11 or less.
  ''' </summary>
  Public Shared Sub ApplicaRelease20141013()

    If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Incrocio ADD  AnniDataRegistrazione varchar(100)")

    Else

      Dichiarazioni.DB.ExecQry("ALTER TABLE Incrocio ADD COLUMN AnniDataRegistrazione varchar(100)")

    End If

  End Sub

  ''' <summary>
  ''' Adds DocfaPesaturaDati to Sincronizzazione, typed bigint on Enterprise and INTEGER otherwise,
  ''' with no probe, for a stored version of 10 or less.
  ''' </summary>
  Public Shared Sub ApplicaRelease20141010()

    If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD  DocfaPesaturaDati bigint")

    Else

      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN DocfaPesaturaDati INTEGER")

    End If

  End Sub

  ''' <summary>
  ''' Adds CatastoDocfaSincronizzati to Sincronizzazione and an IncrociaDocfa column to Incrocio,
  ''' CAT_FabbricatiIdentificativi and CAT_TerrenoDati, for a stored version of 9 or less. Only
  ''' Sincronizzazione and Incrocio change name between dialects; the other two keep the CAT_ prefix
  ''' in both.
  ''' </summary>
  Public Shared Sub ApplicaRelease20141009()

    If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Sincronizzazione ADD  CatastoDocfaSincronizzati varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_Incrocio ADD  IncrociaDocfa varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_FabbricatiIdentificativi ADD  IncrociaDocfa varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_TerrenoDati ADD  IncrociaDocfa varchar(1)")

    Else

      Dichiarazioni.DB.ExecQry("ALTER TABLE Sincronizzazione ADD COLUMN CatastoDocfaSincronizzati varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE Incrocio ADD COLUMN IncrociaDocfa varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_FabbricatiIdentificativi ADD COLUMN IncrociaDocfa varchar(1)")
      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_TerrenoDati ADD COLUMN IncrociaDocfa varchar(1)")


    End If

  End Sub

  ''' <summary>
  ''' Changes ValoreImmobile, which ApplicaTracciatoCNC creates as long, to float on Enterprise and
  ''' to DOUBLE otherwise, for a stored version of 8 or less.
  ''' </summary>
  Public Shared Sub ApplicaRelease20141008()

    If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_TracciatoCNC_Immobili ALTER COLUMN ValoreImmobile float")

    Else

      Dichiarazioni.DB.ExecQry("ALTER TABLE CAT_TracciatoCNC_Immobili ALTER COLUMN ValoreImmobile DOUBLE")

    End If

  End Sub

  ''' <summary>
  ''' Creates CAT_Moltiplicatori and seeds one row per category when the table cannot be read. The
  ''' 35 rows, A01 to A11, B01 to B08, C01 to C07 and D01 to D09, have no year, and 20141112
  ''' replaces them with dated rows once it adds Anno. For a new database both steps run in the same
  ''' Applica call, so these rows exist only between the two.
  ''' </summary>
  Public Shared Sub ApplicaRelease20141007()

    Dim dt As New DataTable

    Try

      ' SELECT * loads every row into dt only to learn whether the table can be read.
      Dichiarazioni.DB.ExecQry("SELECT * FROM CAT_Moltiplicatori", dt)

    Catch ex As Exception

      Dim s As String

      ' The two branches differ only in the integer type, int against long; the 35 INSERTs are the
      ' same text in both.
      If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
        s = " CREATE TABLE CAT_Moltiplicatori ("
        s &= " Categoria varchar(3), "
        s &= " PercentualeRivalutazione int, "
        s &= " Moltiplicatore int "
        s &= " )"
        Dichiarazioni.DB.ExecQry(s)

        ' Values by group: A rows 100 except A10 at 50, B rows 140, C01 34 and the other C rows
        ' 100, D rows 50. PercentualeRivalutazione is 5 throughout.
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A01',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A02',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A03',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A04',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A05',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A06',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A07',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A08',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A09',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A10',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A11',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B01',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B02',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B03',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B04',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B05',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B06',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B07',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B08',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C01',5,34)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C02',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C03',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C04',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C05',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C06',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C07',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D01',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D02',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D03',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D04',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D05',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D06',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D07',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D08',5,50)")
        ' The seed stops at D09; D10 first appears with the dated rows of 20141112.
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D09',5,50)")

      Else

        s = " CREATE TABLE CAT_Moltiplicatori ("
        s &= " Categoria varchar(3), "
        s &= " PercentualeRivalutazione long, "
        s &= " Moltiplicatore long "
        s &= " )"
        Dichiarazioni.DB.ExecQry(s)

        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A01',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A02',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A03',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A04',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A05',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A06',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A07',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A08',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A09',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A10',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('A11',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B01',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B02',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B03',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B04',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B05',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B06',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B07',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('B08',5,140)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C01',5,34)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C02',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C03',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C04',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C05',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C06',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('C07',5,100)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D01',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D02',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D03',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D04',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D05',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D06',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D07',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D08',5,50)")
        Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Moltiplicatori (Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES ('D09',5,50)")
      End If

    End Try

  End Sub

  ''' <summary>
  ''' Groups the five setup sub-steps that Applica runs only for a stored version of 1 or less, such
  ''' as a database whose DatabaseInfo has just been given its (1,1) row. ApplicaAltreInfoIncrocio
  ''' must stay after ApplicaTracciatoCNC, since it adds Rendita to CAT_TracciatoCNC_Immobili, which
  ''' ApplicaTracciatoCNC creates.
  ''' </summary>
  Public Shared Sub ApplicaRelease20141006()
    ' Each sub-step has its own probe or folder check and no handler around its Catch work, so a
    ' failure in any of them passes through here to Applica.
    ApplicaImmobiliFantasma()
    ApplicaTracciatoCNC()
    ApplicaVariazioneCartellaImmobiliFantasma()
    ApplicaPlanimetrie()
    ApplicaAltreInfoIncrocio()
  End Sub

  ''' <summary>
  ''' Adds four varchar(1) columns to the mapped Incrocio table in one ALTER, and a Rendita float to
  ''' CAT_TracciatoCNC_Immobili, when the four Incrocio columns cannot all be selected.
  ''' </summary>
  Public Shared Sub ApplicaAltreInfoIncrocio()

    Dim dt As New DataTable
    Dim sSQL As String
    Try

      ' The probe names all four columns, so a single absent column is enough to enter the Catch,
      ' where one ALTER adds all four.
      sSQL = " SELECT IndirizzoDifferente,CFPIVADifferente,PercPossessoDifferente,DenominazioneDifferente FROM " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto)
      Dichiarazioni.DB.ExecQry(sSQL, dt)

    Catch ex As Exception

      ' Both dialects use the mapped Incrocio name; they differ only in ADD against ADD COLUMN,
      ' and the Rendita ALTER uses float in both.
      If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

        sSQL = " ALTER TABLE " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & " ADD  IndirizzoDifferente VarChar(1),"
        sSQL &= "   CFPIVADifferente VarChar(1),"
        sSQL &= "   PercPossessoDifferente VarChar(1),"
        sSQL &= "   DenominazioneDifferente VarChar(1) "
        Dichiarazioni.DB.ExecQry(sSQL)

        ' Rendita is added to CAT_TracciatoCNC_Immobili only in this Catch, so whether it is sent
        ' depends on the Incrocio probe, not on a check of that table.
        sSQL = " ALTER TABLE CAT_TracciatoCNC_Immobili ADD Rendita float"
        Dichiarazioni.DB.ExecQry(sSQL)

      Else

        sSQL = " ALTER TABLE " & Enterprise.MappaTabella("Incrocio", Enterprise.BancaDati.Catasto) & " ADD COLUMN IndirizzoDifferente VarChar(1),"
        sSQL &= "   CFPIVADifferente VarChar(1),"
        sSQL &= "   PercPossessoDifferente VarChar(1),"
        sSQL &= "   DenominazioneDifferente VarChar(1) "
        Dichiarazioni.DB.ExecQry(sSQL)

        sSQL = " ALTER TABLE CAT_TracciatoCNC_Immobili ADD COLUMN Rendita float"
        Dichiarazioni.DB.ExecQry(sSQL)

      End If

    End Try

  End Sub

  ''' <summary>
  ''' Creates CAT_PlanimetrieImport and CAT_Planimetrie when CAT_Planimetrie cannot be read. It then
  ''' adds CatastoPlanimetrieSincronizzati to Sincronizzazione and IncrociaPlanimetria to
  ''' CAT_FabbricatiIdentificativi and CAT_TerrenoDati.
  ''' </summary>
  Public Shared Sub ApplicaPlanimetrie()

    Dim dt As New DataTable
    Dim sSQL As String
    Try

      ' Only CAT_Planimetrie is probed, although CAT_PlanimetrieImport is created first in the
      ' Catch. An existing CAT_PlanimetrieImport beside a missing CAT_Planimetrie makes that first
      ' CREATE raise, which ends the whole Applica call.
      sSQL = " SELECT *  FROM  CAT_Planimetrie"
      Dichiarazioni.DB.ExecQry(sSQL, dt)

    Catch ex As Exception

      If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

        ' The Enterprise tables get no primary key. The other dialect declares
        ' PK_PlanimetrieImport on IDImport and PK_Planimetrie on IDPlanimetria.
        sSQL = " CREATE TABLE CAT_PlanimetrieImport ("
        sSQL &= " IDImport bigint, "
        sSQL &= " DataImportazione datetime, "
        sSQL &= " NumeroRighe bigint "
        sSQL &= " )"
        Dichiarazioni.DB.ExecQry(sSQL)

        sSQL = " CREATE TABLE CAT_Planimetrie ("
        sSQL &= " IDPlanimetria bigint, "
        sSQL &= " fIDImport bigint, "
        sSQL &= " Comune VarChar(4), "
        sSQL &= " Campo1 VarChar(20), "
        ' Identificativo starts as bigint here and as long in the other dialect; 20150519 later
        ' changes it to VARCHAR(255) in both.
        sSQL &= " Identificativo bigint, "
        sSQL &= " Sezione VarChar(3), "
        sSQL &= " Foglio VarChar(4), "
        sSQL &= " Numero VarChar(5), "
        sSQL &= " Denominatore VarChar(5), "
        sSQL &= " Subalterno VarChar(5), "
        sSQL &= " NomeFile VarChar(255) "
        sSQL &= " )"
        Dichiarazioni.DB.ExecQry(sSQL)

        ' Only the Enterprise branch maps the Sincronizzazione name; the other writes
        ' Sincronizzazione literally.
        sSQL = " ALTER TABLE " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto) & " ADD  CatastoPlanimetrieSincronizzati VarChar(1) "
        Dichiarazioni.DB.ExecQry(sSQL)

        sSQL = " ALTER TABLE CAT_FabbricatiIdentificativi ADD IncrociaPlanimetria VarChar(1) "
        Dichiarazioni.DB.ExecQry(sSQL)

        sSQL = " ALTER TABLE CAT_TerrenoDati ADD IncrociaPlanimetria VarChar(1) "
        Dichiarazioni.DB.ExecQry(sSQL)

      Else

        sSQL = " CREATE TABLE `CAT_PlanimetrieImport` ("
        sSQL &= " `IDImport` long, "
        sSQL &= " `DataImportazione` datetime, "
        sSQL &= " `NumeroRighe` long, "
        sSQL &= " CONSTRAINT `PK_PlanimetrieImport` PRIMARY KEY (`IDImport`)"
        sSQL &= " )"
        Dichiarazioni.DB.ExecQry(sSQL)

        sSQL = " CREATE TABLE `CAT_Planimetrie` ("
        sSQL &= " `IDPlanimetria` long, "
        sSQL &= " `fIDImport` long, "
        sSQL &= " `Comune` VarChar(4), "
        sSQL &= " `Campo1` VarChar(20), "
        sSQL &= " `Identificativo` long, "
        sSQL &= " `Sezione` VarChar(3), "
        sSQL &= " `Foglio` VarChar(4), "
        sSQL &= " `Numero` VarChar(5), "
        sSQL &= " `Denominatore` VarChar(5), "
        sSQL &= " `Subalterno` VarChar(5), "
        sSQL &= " `NomeFile` VarChar(255), "
        sSQL &= " CONSTRAINT `PK_Planimetrie` PRIMARY KEY (`IDPlanimetria`)"
        sSQL &= " )"
        Dichiarazioni.DB.ExecQry(sSQL)

        sSQL = " ALTER TABLE Sincronizzazione ADD COLUMN CatastoPlanimetrieSincronizzati VarChar(1) "
        Dichiarazioni.DB.ExecQry(sSQL)

        sSQL = " ALTER TABLE CAT_FabbricatiIdentificativi ADD COLUMN IncrociaPlanimetria VarChar(1) "
        Dichiarazioni.DB.ExecQry(sSQL)

        sSQL = " ALTER TABLE CAT_TerrenoDati ADD COLUMN IncrociaPlanimetria VarChar(1) "
        Dichiarazioni.DB.ExecQry(sSQL)

      End If

    End Try

  End Sub

  ''' <summary>
  ''' Runs no SQL. It hands two folders under PathFile, Archivio and ArchivioImmobiliFantasma, to
  ''' Fn.DirectoryCopia, and only when the first exists and the second does not. Once the second
  ''' folder exists, every later call does nothing, so the folder check acts as the step's own
  ''' guard.
  ''' </summary>
  Public Shared Sub ApplicaVariazioneCartellaImmobiliFantasma()
    Dim cartellaVecchia As String = LicenseManager.ProductConfiguration.Current.PathFile & "\Archivio\"
    Dim cartellaNuova As String = LicenseManager.ProductConfiguration.Current.PathFile & "\ArchivioImmobiliFantasma\"
    ' With no Archivio folder nothing happens, and an ArchivioImmobiliFantasma folder that already
    ' exists is never passed on from here.
    If System.IO.Directory.Exists(cartellaVecchia) And Not System.IO.Directory.Exists(cartellaNuova) Then
      ' Both paths are passed as built, each ending in a backslash.
      Call Fn.DirectoryCopia(cartellaVecchia, cartellaNuova)
    End If
  End Sub

  ''' <summary>
  ''' Creates seven CAT_TracciatoCNC tables, from TestataSupporto to CodaSupporto, and adds
  ''' TipoSincronizzazione to Sincronizzazione when that column cannot be selected. The CREATEs use
  ''' backtick names, long, double and datetime columns and one primary key per table, with no
  ''' license branch.
  ''' </summary>
  Public Shared Sub ApplicaTracciatoCNC()

    Dim dt As New DataTable
    Dim sSQL As String
    Try

      ' The probe tests the column that the final ALTER adds after all seven CREATEs, so the
      ' column being present means every CREATE here has already run.
      sSQL = " SELECT TipoSincronizzazione  FROM  " & Enterprise.MappaTabella("Sincronizzazione", Enterprise.BancaDati.Catasto)
      Dichiarazioni.DB.ExecQry(sSQL, dt)

    Catch ex As Exception

      ' Every table carries fIDImport and TipoRecord right after its own ID column, and that ID
      ' column is its primary key.
      sSQL = " CREATE TABLE `CAT_TracciatoCNC_TestataSupporto` ("
      sSQL &= " `IDTestaSupporto` long, "
      sSQL &= " `fIDImport` long, "
      sSQL &= " `TipoRecord` long, "
      sSQL &= " `CentroConsortile` long, "
      sSQL &= " `CodiceFornitura` VarChar(255), "
      sSQL &= " `AnnoDichiarazione` VarChar(4), "
      sSQL &= " `EnteFornitore` VarChar(255), "
      sSQL &= " `ProgressivoInvio` long, "
      sSQL &= " `DataInvio` datetime, "
      sSQL &= " CONSTRAINT `PK_TracciatoCNC_TestataSupporto` PRIMARY KEY (`IDTestaSupporto`)"
      sSQL &= " )"
      Dichiarazioni.DB.ExecQry(sSQL)

      sSQL = " CREATE TABLE `CAT_TracciatoCNC_TestataComune` ("
      sSQL &= " `IDTestaComune` long, "
      sSQL &= " `fIDImport` long, "
      sSQL &= " `TipoRecord` long, "
      sSQL &= " `DenominazioneComune` VarChar(255), "
      sSQL &= " `SiglaProvincia` VarChar(4), "
      sSQL &= " CONSTRAINT `PK_TracciatoCNC_TestataComune` PRIMARY KEY (`IDTestaComune`)"
      sSQL &= " )"
      Dichiarazioni.DB.ExecQry(sSQL)

      sSQL = " CREATE TABLE `CAT_TracciatoCNC_Frontespizio` ("
      sSQL &= " `IDFrontespizio` long, "
      sSQL &= " `fIDImport` long, "
      sSQL &= " `TipoRecord` long, "
      sSQL &= " `CentroConsortile` long, "
      sSQL &= " `CodiceISTATComune` long, "
      sSQL &= " `ProtocolloDichiarazione` VarChar(255), "
      sSQL &= " `NumeroPacco` long, "
      sSQL &= " `ProgressivoRecord` long, "
      sSQL &= " `DataAttoIniziale` datetime, "
      sSQL &= " `ContribuenteCF` VarChar(255), "
      sSQL &= " `ContribuentePrefTel` VarChar(255), "
      sSQL &= " `ContribuenteNumTel` VarChar(255), "
      sSQL &= " `ContribuenteDenominazione` VarChar(255), "
      sSQL &= " `ContribuenteNome` VarChar(255), "
      sSQL &= " `ContribuenteDataNascita` datetime, "
      sSQL &= " `ContribuenteSesso` VarChar(255), "
      sSQL &= " `ContribuenteComuneNascita` VarChar(255), "
      sSQL &= " `ContribuenteProvinciaNascita` VarChar(255), "
      sSQL &= " `ContribuenteIndirizzo` VarChar(255), "
      sSQL &= " `ContribuenteCAPResidenza` VarChar(255), "
      sSQL &= " `ContribuenteComuneResidenza` VarChar(255), "
      sSQL &= " `ContribuenteProvinciaResidenza` VarChar(255), "
      sSQL &= " `DenuncianteCF` VarChar(255), "
      sSQL &= " `DenuncianteNatura` VarChar(255), "
      sSQL &= " `DenuncianteDenominazione` VarChar(255), "
      sSQL &= " `DenuncianteIndirizzo` VarChar(255), "
      sSQL &= " `DenuncianteCAPResidenza` VarChar(255), "
      sSQL &= " `DenuncianteComuneResidenza` VarChar(255), "
      sSQL &= " `DenuncianteProvinciaResidenza` VarChar(255), "
      sSQL &= " CONSTRAINT `PK_TracciatoCNC_Frontespizio` PRIMARY KEY (`IDFrontespizio`)"
      sSQL &= " )"
      Dichiarazioni.DB.ExecQry(sSQL)

      sSQL = " CREATE TABLE `CAT_TracciatoCNC_Contitolari` ("
      sSQL &= " `IDContitolare` long, "
      sSQL &= " `fIDImport` long, "
      sSQL &= " `TipoRecord` long, "
      sSQL &= " `CentroConsortile` long, "
      sSQL &= " `CodiceISTATComune`  long, "
      sSQL &= " `ProtocolloDichiarazione` VarChar(255), "
      sSQL &= " `NumeroPacco` long, "
      sSQL &= " `ProgressivoRecord` long, "
      sSQL &= " `NumeroOrdine` VarChar(255), "
      sSQL &= " `ContitolareCF` VarChar(255), "
      sSQL &= " `ContitolareIndirizzo` VarChar(255), "
      sSQL &= " `ContitolareComune` VarChar(255), "
      sSQL &= " `ContitolareProvincia` VarChar(255), "
      sSQL &= " `Possesso` double, "
      sSQL &= " `MesiPossesso` long, "
      sSQL &= " `ImportoDetrazione` long, "
      sSQL &= " `FlagPosseduto` long, "
      sSQL &= " `FlagEscluso` long, "
      sSQL &= " `FlagRiduzione` long, "
      sSQL &= " `FlagAbitazionePrincipale` long, "
      sSQL &= " `FlagFirma` long, "
      sSQL &= " CONSTRAINT `PK_TracciatoCNC_Contitolari` PRIMARY KEY (`IDContitolare`)"
      sSQL &= " )"
      Dichiarazioni.DB.ExecQry(sSQL)

      ' CAT_TracciatoCNC_Immobili later has ValoreImmobile changed by 20141008 and gets a Rendita
      ' column from ApplicaAltreInfoIncrocio; both of those run after this step in Applica.
      sSQL = " CREATE TABLE `CAT_TracciatoCNC_Immobili` ("
      sSQL &= " `IDImmobile` long, "
      sSQL &= " `fIDImport` long, "
      sSQL &= " `TipoRecord` long, "
      sSQL &= " `CentroConsortile` long, "
      sSQL &= " `CodiceISTATComune`  long, "
      sSQL &= " `ProtocolloDichiarazione` VarChar(255), "
      sSQL &= " `NumeroPacco` long, "
      sSQL &= " `ProgressivoRecord` long, "
      sSQL &= " `NumeroOrdine` VarChar(255), "
      sSQL &= " `CaratteristicaImmobile` VarChar(255), "
      sSQL &= " `Indirizzo` VarChar(255), "
      sSQL &= " `PartitaCatastale` VarChar(255), "
      sSQL &= " `Sezione` VarChar(255), "
      sSQL &= " `Foglio` VarChar(255), "
      sSQL &= " `Numero` VarChar(255), "
      sSQL &= " `Subalterno` VarChar(255), "
      sSQL &= " `Protocollo` VarChar(255), "
      sSQL &= " `AnnoDenuncia` long, "
      sSQL &= " `Categoria` VarChar(255), "
      sSQL &= " `Classe` VarChar(255), "
      sSQL &= " `FlagImmobileStorico` long, "
      sSQL &= " `ValoreImmobile` long, "
      sSQL &= " `FlagValoreProvvisorio`long, "
      sSQL &= " `PercentualePossesso` long, "
      sSQL &= " `MesiPossesso` long, "
      sSQL &= " `MesiEsclusione` long, "
      sSQL &= " `MesiRiduzione` long, "
      sSQL &= " `ImportoDetrazione` long, "
      sSQL &= " `FlagPosseduto` long, "
      sSQL &= " `FlagEscluso` long, "
      sSQL &= " `FlagRiduzione` long, "
      sSQL &= " `FlagAbitazionePrincipale` long, "
      sSQL &= " `FlagAcquisto` long, "
      sSQL &= " `FlagCessione` long, "
      sSQL &= " `DescrizioneUfficioDelRegistro` VarChar(255), "
      sSQL &= " CONSTRAINT `PK_TracciatoCNC_Immobili` PRIMARY KEY (`IDImmobile`)"
      sSQL &= " )"
      Dichiarazioni.DB.ExecQry(sSQL)

      sSQL = " CREATE TABLE `CAT_TracciatoCNC_CodaComune` ("
      sSQL &= " `IDCodaComune` long, "
      sSQL &= " `fIDImport` long, "
      sSQL &= " `TipoRecord` long, "
      sSQL &= " `DenominazioneComune` VarChar(255), "
      sSQL &= " `SiglaProvincia` VarChar(255), "
      sSQL &= " `ProgressivoRecord` long, "
      ' TotaleRecord2 to TotaleRecord4 appear in both CodaComune and CodaSupporto, and
      ' CodaSupporto adds TotaleRecord1.
      sSQL &= " `TotaleRecord2` long, "
      sSQL &= " `TotaleRecord3` long,"
      sSQL &= " `TotaleRecord4` long,"
      sSQL &= " CONSTRAINT `PK_TracciatoCNC_CodaComune` PRIMARY KEY (`IDCodaComune`)"
      sSQL &= " )"
      Dichiarazioni.DB.ExecQry(sSQL)

      sSQL = " CREATE TABLE `CAT_TracciatoCNC_CodaSupporto` ("
      sSQL &= " `IDCodaSupporto` long, "
      sSQL &= " `fIDImport` long, "
      sSQL &= " `TipoRecord` long, "
      sSQL &= " `CodiceFornitura` long, "
      sSQL &= " `AnnoDichiarazione` long, "
      sSQL &= " `EnteFornitore` VarChar(255), "
      sSQL &= " `CentroConsortile` long, "
      sSQL &= " `TotaleRecord2` long, "
      sSQL &= " `TotaleRecord3` long, "
      sSQL &= " `TotaleRecord4` long, "
      sSQL &= " `TotaleRecord1` long, "
      sSQL &= " CONSTRAINT `PK_TracciatoCNC_CodaSupporto` PRIMARY KEY (`IDCodaSupporto`)"
      sSQL &= " )"
      Dichiarazioni.DB.ExecQry(sSQL)

      ' The ALTER names Sincronizzazione literally, with ADD COLUMN, while the probe went through
      ' MappaTabella.
      sSQL = " ALTER TABLE Sincronizzazione ADD COLUMN TipoSincronizzazione long "
      Dichiarazioni.DB.ExecQry(sSQL)

    End Try

  End Sub

  ''' <summary>
  ''' Creates IF_Dati and IF_Import when IF_Import cannot be read. Both use backtick names, long,
  ''' VarChar and datetime columns and a primary key on their ID, the same for every license.
  ''' </summary>
  Public Shared Sub ApplicaImmobiliFantasma()

    Dim dt As New DataTable
    Dim sSQL As String
    Try

      ' IF_Dati is created before IF_Import, the probed table, so a raise from the first CREATE
      ' leaves IF_Import absent and the probe failing again on the next call.
      sSQL = " SELECT *  FROM IF_Import"
      Dichiarazioni.DB.ExecQry(sSQL, dt)

    Catch ex As Exception

      ' IF_Dati.fIDImport has the long type of IF_Import.IDImport, and Comune is limited to four
      ' characters, as in CAT_Planimetrie.
      sSQL = " CREATE TABLE `IF_Dati` ("
      sSQL &= " `IDDati` long, "
      sSQL &= " `fIDImport` long, "
      sSQL &= " `Comune` VarChar(4), "
      sSQL &= " `Sezione` VarChar(255), "
      sSQL &= " `Foglio` VarChar(255), "
      sSQL &= " `Numero` VarChar(255), "
      sSQL &= " `Subalterno` VarChar(255), "
      sSQL &= " `Denominazione` VarChar(255), "
      sSQL &= " `ComuneNascitaSede` VarChar(255), "
      sSQL &= " `DataNascita` datetime, "
      sSQL &= " `ProtocolloAvviso` VarChar(255),"
      sSQL &= " CONSTRAINT `PK_IF_Dati` PRIMARY KEY (`IDDati`)"
      sSQL &= " )"
      Dichiarazioni.DB.ExecQry(sSQL)

      sSQL = "CREATE TABLE `IF_Import` ("
      sSQL &= " `IDImport` long, "
      sSQL &= " `NomeFile` VarChar(255), "
      sSQL &= " `DataImport` datetime,"
      sSQL &= " CONSTRAINT `PK_IF_Import` PRIMARY KEY (`IDImport`)"
      sSQL &= " )"
      Dichiarazioni.DB.ExecQry(sSQL)

    End Try

  End Sub

End Class
