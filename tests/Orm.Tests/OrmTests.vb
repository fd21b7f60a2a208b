' Exercises OrmDb on more than one engine. OrmContract holds Fact methods that run once for each
' subclass: SqliteOrmTests uses the Jet dialect over a temporary file, and MariaDbOrmTests uses
' the MYSQL dialect on a fresh database. Each subclass sets the protected DB field in its
' constructor and removes its store in Dispose. The queries are written in Jet or T-SQL form and
' must run as written, with literals built by the fNum, fStr, fDate and fBool formatters.
' ProvaImport and ProvaRiga are mapped classes that one contract test saves, loads with children
' and deletes. OrmEngineSettingTests checks which connection a dialect gets from configuration.
Imports System.IO
Imports MySqlConnector

' The shape of the parts' mapped classes (004 AccertamentiImport/Accertamento, UtenzaAcqua).
<OrmTableDefinition("prova_import")>
Public Class ProvaImport
    Inherits OrmTable
    ''' <summary>
    ''' All three arguments pass through to OrmTable; the tests pass only DB and let OrmTable handle
    ''' connections.
    ''' </summary>
    Public Sub New(Optional db As OrmDb = Nothing, Optional dbConn As DbConnection = Nothing, Optional dbTrans As DbTransaction = Nothing)
        MyBase.New(db, dbConn, dbTrans)
    End Sub
    ''' <summary>
    ''' True as the third argument marks IDImport as the key; the test shows that SaveChanges
    ''' assigns it (1 on an empty table) and writes it back to the property.
    ''' </summary>
    <OrmColumnDefinition("IDImport", GetType(Integer), True)>
    Public Property IDImport As Integer?
    <OrmColumnDefinition("NomeFile", GetType(String))>
    Public Property NomeFile As String
    ''' <summary>
    ''' With no arguments, the column takes the property's name and type.
    ''' </summary>
    <OrmColumnDefinition()>
    Public Property DataImport As Date?
    ''' <summary>
    ''' Ties the parent's IDImport to fIDImport in ProvaRiga: GetFromDatabase with True fills Righe
    ''' through it, and Delete(True) removes those rows too.
    ''' </summary>
    <OrmForeignKey("IDImport", "fIDImport")>
    Public Property Righe As List(Of ProvaRiga) = New List(Of ProvaRiga)
End Class

''' <summary>
''' The name is empty, yet the test creates and reads table ProvaRiga, so a blank name falls back to
''' the class name.
''' </summary>
<OrmTableDefinition("")>
Public Class ProvaRiga
    Inherits OrmTable
    Public Sub New(Optional db As OrmDb = Nothing, Optional dbConn As DbConnection = Nothing, Optional dbTrans As DbTransaction = Nothing)
        MyBase.New(db, dbConn, dbTrans)
    End Sub
    <OrmColumnDefinition(PrimaryKey:=True)>
    Public Property IDRiga As Long?
    <OrmColumnDefinition()>
    Public Property fIDImport As Integer?
    <OrmColumnDefinition()>
    Public Property Cognome As String
    <OrmColumnDefinition()>
    Public Property Nome As String
    ''' <summary>
    ''' A read-only computed property is still mapped: saving writes Cognome, a space and Nome into
    ''' the Denominazione column, which a plain SELECT reads back.
    ''' </summary>
    <OrmColumnDefinition()>
    Public ReadOnly Property Denominazione As String
        Get
            Return Cognome & " " & Nome
        End Get
    End Property
    <OrmColumnDefinition()>
    Public Property Importo As Double?
    ''' <summary>
    ''' Without an attribute the property is not mapped, and the test table has no column for it.
    ''' </summary>
    Public Property NonMappata As String
End Class

''' <summary>The same rules run on each engine (see the two classes below).</summary>
Public MustInherit Class OrmContract
    Implements IDisposable

    ''' <summary>
    ''' Set in each subclass constructor; xUnit builds a new instance for each test, so each test
    ''' gets its own OrmDb and store.
    ''' </summary>
    Protected DB As OrmDb

    Public MustOverride Sub Dispose() Implements IDisposable.Dispose

    ''' <summary>
    ''' ExecQry returns the rows through its ByRef DataTable argument.
    ''' </summary>
    Private Function Query(sql As String) As DataTable
        Dim dt As DataTable = Nothing
        DB.ExecQry(sql, dt)
        Return dt
    End Function

    <Fact>
    Public Sub JetDdlAndLiteralsRoundTrip()
        ' 001 AggiornamentiVersione: backtick DDL with Jet types; values through the formatters.
        DB.ExecQry("CREATE TABLE `DocfaPratiche`( `IDPratica` INTEGER, `Protocollo` VARCHAR(255) , `IntestatariCF` MEMO , `Rendita` DOUBLE, `DataRealizzazione` DATETIME, `Annullata` YESNO )")
        ' fStr doubles the apostrophe in the name, and fDbl reads the comma as the decimal
        ' separator, so "1234,56" is stored as 1234.56.
        DB.ExecQry("INSERT INTO DocfaPratiche(IDPratica,Protocollo,IntestatariCF,Rendita,DataRealizzazione,Annullata) VALUES (" &
                   DB.fNum(1) & "," & DB.fStr("D'Angelo") & "," & DB.fStr("") & "," & DB.fDbl("1234,56") & "," & DB.fDate("15/04/2023") & "," & DB.fBool(True) & ")")
        ' Empty text given to fNum and fDate, and DBNull given to fStr, become NULL, while
        ' fStr("") in the first row stores an empty string; fBool("N") is false.
        DB.ExecQry("INSERT INTO DocfaPratiche(IDPratica,Protocollo,IntestatariCF,Rendita,DataRealizzazione,Annullata) VALUES (" &
                   DB.fNum("2") & "," & DB.fStr("x") & "," & DB.fStr(DBNull.Value) & "," & DB.fNum("") & "," & DB.fDate("") & "," & DB.fBool("N") & ")")
        ' The filter is written in lower case yet matches the stored text, which has capitals.
        Dim dt = Query("SELECT * FROM DocfaPratiche WHERE Protocollo='d''angelo'")
        Assert.Equal(1, dt.Rows.Count) ' text compares without case, as in Jet
        ' The same dt is passed again; the two-row count shows the earlier contents are not kept.
        DB.ExecQry("SELECT * FROM DocfaPratiche ORDER BY IDPratica", dt)
        Assert.Equal(2, dt.Rows.Count) ' the table is replaced, not appended to
        Dim r = dt.Rows(0)
        Assert.Equal(1, r.Field(Of Integer)("IDPratica"))
        Assert.Equal("D'Angelo", r("Protocollo"))
        Assert.Equal("", r("IntestatariCF"))
        Assert.Equal(1234.56, r.Field(Of Double)("Rendita"))
        Assert.Equal(New Date(2023, 4, 15), r.Field(Of Date)("DataRealizzazione"))
        Assert.True(DB.Bool(r("Annullata")))
        r = dt.Rows(1)
        Assert.True(IsDBNull(r("IntestatariCF")) AndAlso IsDBNull(r("Rendita")) AndAlso IsDBNull(r("DataRealizzazione")))
        Assert.False(DB.Bool(r("Annullata")))
        ' fDateCmp builds a literal that compares equal to a value stored through fDate.
        Assert.Equal(1, Query("SELECT IDPratica FROM DocfaPratiche WHERE DataRealizzazione=" & DB.fDateCmp("15/04/2023")).Rows.Count)
        ' The integer column divided by 2 must give 0.5, so the division is not truncated to an
        ' integer.
        Assert.Equal(0.5, Convert.ToDouble(Query("SELECT IDPratica/2 AS Quota FROM DocfaPratiche WHERE IDPratica=1").Rows(0)(0))) ' Jet divides as floating point
    End Sub

    <Fact>
    Public Sub AlterTableAddsSeveralColumnsAndChangesATypeKeepingTheData()
        DB.ExecQry("CREATE TABLE `UnitaImmobiliari`( `IDUnita` INTEGER, `RenditaCatastaleTonda` VARCHAR(20), `Numero` VARCHAR(5) NOT NULL)")
        DB.ExecQry("CREATE INDEX IX_Unita ON UnitaImmobiliari (IDUnita)")
        DB.ExecQry("INSERT INTO UnitaImmobiliari (IDUnita,RenditaCatastaleTonda,Numero) VALUES (1,'12.5','7')")
        ' Three columns added in a single ALTER statement, separated by commas.
        DB.ExecQry("ALTER TABLE `UnitaImmobiliari` ADD COLUMN `FMD` Varchar(1),`FMDOrigSez` VARCHAR(255),`fIDFMDImmobile` INTEGER")
        ' Changing the text column to DOUBLE converts the stored '12.5' into 12.5 instead of
        ' dropping it.
        DB.ExecQry("ALTER TABLE UnitaImmobiliari ALTER COLUMN RenditaCatastaleTonda DOUBLE")
        ' Numero becomes nullable, which the next INSERT needs because it leaves Numero out.
        DB.ExecQry("ALTER TABLE UnitaImmobiliari ALTER COLUMN Numero varchar(12) NULL")
        ' The index created earlier must not block the column changes.
        DB.ExecQry("INSERT INTO UnitaImmobiliari (IDUnita,RenditaCatastaleTonda,FMD,fIDFMDImmobile) VALUES (2,3,'S',9)")
        Dim dt = Query("SELECT * FROM UnitaImmobiliari ORDER BY IDUnita")
        Assert.Equal(12.5, dt.Rows(0).Field(Of Double)("RenditaCatastaleTonda"))
        Assert.Equal("7", dt.Rows(0)("Numero"))
        Assert.Equal(9, dt.Rows(1).Field(Of Integer)("fIDFMDImmobile"))
        ' Altering a column that does not exist must raise an error.
        Assert.ThrowsAny(Of Exception)(Sub() DB.ExecQry("ALTER TABLE UnitaImmobiliari ALTER COLUMN NonEsiste DOUBLE"))
    End Sub

    <Fact>
    Public Sub JetStringFunctionsRunAsWritten()
        DB.ExecQry("CREATE TABLE PosteDati (fIDImport INTEGER, IDRigaPoste INTEGER, CODFISC VARCHAR(16), NOME1 VARCHAR(50), Indirizzo VARCHAR(80), CAP VARCHAR(5), DEST VARCHAR(5), PROV VARCHAR(2))")
        DB.ExecQry("INSERT INTO PosteDati (fIDImport,IDRigaPoste,Indirizzo) VALUES (1,1,'VIA ROMA, 12')")
        DB.ExecQry("INSERT INTO PosteDati (fIDImport,IDRigaPoste,Indirizzo) VALUES (1,2,'PIAZZA DUOMO')")
        ' 007 RuoloEsplora: the address split at the first comma.
        Dim dt = Query("  SELECT fIDImport,IDRigaPoste,CODFISC,NOME1,LEFT(Indirizzo,IIF(INSTR(indirizzo,',')=0,LEN(indirizzo),IIF(INSTR(indirizzo,',')-1>0,INSTR(indirizzo,','),1)-1)) AS IndirizzoDenominazione,RIGHT(Indirizzo,IIF(INSTR(indirizzo,',')=0,0, IIF(LEN(Indirizzo)-INSTR(indirizzo,',') -1>0,LEN(Indirizzo)-INSTR(indirizzo,','),1) -1)) AS IndirizzoCivico,CAP,DEST,PROV " &
                       " FROM PosteDati  WHERE 1=1  ORDER BY IDRigaPoste")
        ' For 'VIA ROMA, 12', INSTR is 9 and LEN is 12: LEFT takes 9-1=8 characters, "VIA ROMA",
        ' and RIGHT takes 12-9-1=2, "12". With no comma, LEFT takes the whole text and RIGHT takes
        ' 0 characters.
        Assert.Equal("VIA ROMA", dt.Rows(0)("IndirizzoDenominazione"))
        Assert.Equal("12", dt.Rows(0)("IndirizzoCivico"))
        Assert.Equal("PIAZZA DUOMO", dt.Rows(1)("IndirizzoDenominazione"))
        Assert.Equal("", dt.Rows(1)("IndirizzoCivico"))
        ' 009 Stradario: "123-45" gives "1123045".
        DB.ExecQry("CREATE TABLE Indirizzo (Uiu_Id VARCHAR(20), Toponimo VARCHAR(10), Denom VARCHAR(50))")
        DB.ExecQry("INSERT INTO Indirizzo VALUES ('123-45','VIA','ROMA')")
        DB.ExecQry("CREATE TABLE STRD_StradarioDatiMetrici (IDStrada VARCHAR(20), Specifica VARCHAR(10), Denominazione VARCHAR(50), fIDStradaUnione VARCHAR(20))")
        ' For '123-45', Instr is 4, MID takes "123", RIGHT takes 6-4=2 characters, "45", and the
        ' concatenation '1'+"123"+'0'+"45" gives 1123045; MAX lets the grouped query select it.
        DB.ExecQry("  INSERT INTO STRD_StradarioDatiMetrici(IDStrada,Specifica,Denominazione,fIDStradaUnione)     SELECT MAX('1' & MID(Uiu_Id,1,Instr(Uiu_Id,'-')-1) & '0' &  RIGHT(Uiu_Id,LEN(Uiu_id)- Instr(Uiu_Id,'-'))), Toponimo,Denom,MAX('1' & MID(Uiu_Id,1,Instr(Uiu_Id,'-')-1) & '0' &  RIGHT(Uiu_Id,LEN(Uiu_id)- Instr(Uiu_Id,'-')))     FROM Indirizzo     GROUP BY Toponimo,Denom")
        Assert.Equal("1123045", Query("SELECT IDStrada FROM STRD_StradarioDatiMetrici").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub JetConcatenationTopDeleteStarAndJoinChains()
        DB.ExecQry("CREATE TABLE Intestatario (ID INTEGER, Cognome VARCHAR(50), Nome VARCHAR(50), NumeroCivico INTEGER, LetteraCivico VARCHAR(5), IDComune INTEGER)")
        DB.ExecQry("CREATE TABLE Comuni (IDComune INTEGER, comune VARCHAR(50), provincia VARCHAR(2))")
        DB.ExecQry("CREATE TABLE Note (ID INTEGER, Testo MEMO)")
        DB.ExecQry("INSERT INTO Intestatario VALUES (1,'ROSSI',NULL,12,'A',1)")
        DB.ExecQry("INSERT INTO Intestatario VALUES (2,'BIANCHI','ANNA',NULL,NULL,2)")
        DB.ExecQry("INSERT INTO Comuni VALUES (1,'ROMA','RM')")
        DB.ExecQry("INSERT INTO Note VALUES (1,'x')")
        ' 007 RuoloEsplora: & treats Null as empty text; parenthesised join chain (003 EncExplorer).
        Dim dt = Query("SELECT Intestatario.Cognome & ' ' & Intestatario.Nome AS Denominazione," &
            "IIF(Intestatario.NumeroCivico IS NULL,'',CStr(Intestatario.NumeroCivico)) & IIf(Intestatario.LetteraCivico IS NULL OR Intestatario.LetteraCivico='','','\' & Intestatario.LetteraCivico) AS Civico, " &
            "Comuni.comune & IIF(Comuni.provincia IS NOT NULL,' (','') & Comuni.provincia & IIF(Comuni.provincia IS NOT NULL,')','') AS RecapitoComune " &
            "FROM (Intestatario LEFT JOIN Comuni ON Intestatario.IDComune=Comuni.IDComune) LEFT JOIN Note ON Note.ID=Intestatario.ID ORDER BY [Intestatario].[ID]")
        ' & treats the NULL Nome as empty text, so the space stays at the end.
        Assert.Equal("ROSSI ", dt.Rows(0)("Denominazione"))
        ' CStr turns 12 into text, and the letter follows a backslash, giving "12\A".
        Assert.Equal("12\A", dt.Rows(0)("Civico"))
        Assert.Equal("ROMA (RM)", dt.Rows(0)("RecapitoComune"))
        ' The second row has neither a number nor a letter, so both IIF branches give empty text.
        Assert.Equal("", dt.Rows(1)("Civico"))
        ' The inner TOP 1 sorted by Cognome picks BIANCHI; the outer query keeps only that row.
        Assert.Equal("BIANCHI", Query("SELECT TOP 1 Cognome FROM Intestatario WHERE Cognome IN (SELECT TOP 1 Cognome FROM Intestatario ORDER BY Cognome) ORDER BY ID DESC").Rows(0)(0))
        ' 009 Tarsu.OttieniRiepilogoFlussi: RIGHT JOIN of a parenthesised join; columns keep their names.
        dt = Query("SELECT Intestatario.ID, Comuni.comune FROM Comuni RIGHT JOIN (Intestatario INNER JOIN Note ON Note.ID = Intestatario.ID) ON Comuni.IDComune = Intestatario.IDComune")
        ' Only ID 1 has a note, so the RIGHT JOIN over the inner join keeps one row, and the
        ' column is reachable as "ID", unqualified.
        Assert.Equal(1, dt.Rows(0).Field(Of Integer)("ID"))
        ' The Jet form DELETE * must run and empty the table.
        DB.ExecQry("DELETE * FROM Note")
        Assert.Equal(0, Query("SELECT * FROM Note").Rows.Count)
    End Sub

    <Fact>
    Public Sub JetDateFunctionsAndDateLiterals()
        DB.ExecQry("CREATE TABLE attivita (idattivita INTEGER, dataassegnazione DATETIME, datascadenza DATETIME)")
        DB.ExecQry("INSERT INTO attivita VALUES (1," & DB.fDate("15/01/2020") & "," & DB.fDate("31/03/2020") & ")")
        DB.ExecQry("INSERT INTO attivita VALUES (2,#12/24/2099#," & DB.fDate(New Date(2099, 12, 31)) & ")")
        ' 004 StatisticheRicerca / Attivita.vb shapes.
        Dim dt = Query("SELECT DateDiff('m',dataassegnazione,DateAdd('d',1,datascadenza)) AS mesi, Month(dataassegnazione) AS mese, Format(datascadenza,'dd/mm/yyyy') AS scad FROM attivita WHERE datascadenza< Now() AND dataassegnazione>=" & DB.fDateCmp("01/01/2020"))
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(3, Convert.ToInt32(dt.Rows(0)("mesi")))
        Assert.Equal(1, Convert.ToInt32(dt.Rows(0)("mese")))
        Assert.Equal("31/03/2020", dt.Rows(0)("scad"))
        Assert.Equal("24/12/2099", Query("SELECT " & DB.fDateR("dataassegnazione") & " AS FData FROM attivita WHERE idattivita=2").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub NumericTextComparesByValue()
        ' 006 Sincronizzazione: "0012" compares as "12", NULL and '0' as ''.
        DB.ExecQry("CREATE TABLE CAT_Dati (ID INTEGER, Denominatore VARCHAR(10))")
        For Each v In {"'0012'", "'A'", "NULL", "'0'"}
            ' ProssimoID reads the table before each insert, giving IDs 1 to 4 in the order of the
            ' values.
            DB.ExecQry("INSERT INTO CAT_Dati VALUES (" & DB.ProssimoID("ID", "CAT_Dati") & "," & v & ")")
        Next
        Dim d = "CAT_Dati.Denominatore"
        ' '0012' is numeric, so CLng gives 12 and the text "12"; 'A' is not numeric and stays;
        ' NULL becomes ''; '0' becomes "0", which ValueIfValue turns into ''.
        Dim expr = DB.ValueIfValue(DB.ValueIfNull(DB.IIf(DB.IsNumeric(d), DB.fCnStr(DB.fCnLng(d)), d), "''", True), "'0'", "''")
        Dim dt = Query("SELECT " & DB.Concat("'<'", expr, "'>'") & " AS v FROM CAT_Dati ORDER BY ID")
        Assert.Equal({"<12>", "<A>", "<>", "<>"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("v").ToString()).ToArray())
    End Sub

    <Fact>
    Public Sub ANumberComparedWithATextComparesByValue()
        DB.ExecQry("CREATE TABLE Identificativo (Foglio VARCHAR(5), Numero VARCHAR(5), Anno DATETIME, Categoria VARCHAR(5))")
        ' The query checks that Year against the text '2020' matches, that Foglio '0012' converted
        ' by CLng matches '12', and that the non-numeric Numero 'A' is compared as text.
        DB.ExecQry("INSERT INTO Identificativo VALUES ('0012','A'," & DB.fDate("01/01/2020") & ",'A2')")
        ' 005 Esplora.SoggettoInizializzatoOttieniNote, 009 Tarsu (search by foglio/numero), 006 ICIGestionaleAnciCNC (A2 becomes A02).
        Assert.Equal(1, Query("SELECT * FROM Identificativo WHERE 1=1 AND Year(Anno)=" & DB.fStr("2020") &
                              " AND IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio)=" & DB.fStr("12") &
                              " AND IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero)=" & DB.fStr("A")).Rows.Count)
        ' Only where the trimmed Categoria is 2 characters long, Stuff puts '0' at position 2:
        ' "A2" becomes "A02".
        DB.ExecQry("UPDATE Identificativo SET Categoria=" & DB.Stuff(DB.Trim("Categoria"), "2", "0", "'0'") & "  WHERE " & DB.Trim(DB.Len("Categoria")) & "=2")
        Assert.Equal("A02", Query("SELECT Categoria FROM Identificativo").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub AWholeDoubleConcatenatesWithoutDecimals()
        ' DOUBLE columns holding whole values: Concat has to print 2019 and 3 with no decimal
        ' part, or the keys would not match.
        DB.ExecQry("CREATE TABLE `ENT_ICIOggetti` (`AnnoDichiarazione` DOUBLE, `NumeroDichiarazione` DOUBLE, `CodiceOggetto` DOUBLE)")
        DB.ExecQry("CREATE TABLE `ENT_ICIDovuto` (`CodiceContribuenteICI` INTEGER, `AnnoImposta` INTEGER, `CodiceOggetto` INTEGER)")
        DB.ExecQry("INSERT INTO ENT_ICIOggetti VALUES (2019, 3, 10)")
        DB.ExecQry("INSERT INTO ENT_ICIDovuto VALUES (1, 2020, 10)")
        ' 004 Report17 (objects with an amount due, latest declaration): keys such as 1-10.
        Dim dt = Query("SELECT " & DB.Concat("eio.AnnoDichiarazione", "'-'", "eio.NumeroDichiarazione") & " AS k FROM ENT_ICIOggetti eio WHERE " & DB.Concat("1", "'-'", "eio.CodiceOggetto") &
                       " IN (SELECT " & DB.Concat("CodiceContribuenteICI", "'-'", "CodiceOggetto") & " FROM ENT_ICIDovuto WHERE AnnoImposta=" & DB.fNum(2020) & ")")
        Assert.Equal("2019-3", dt.Rows.Cast(Of DataRow).Single()(0))
    End Sub

    <Fact>
    Public Sub FilterListsSpliceAfterIn()
        DB.ExecQry("CREATE TABLE Soggetto (IDImport INTEGER, soggetto_id INTEGER, CodiceFiscale VARCHAR(16))")
        DB.ExecQry("INSERT INTO Soggetto VALUES (1,7,'RSSMRA')")
        DB.ExecQry("INSERT INTO Soggetto VALUES (2,8,'BNCNNA')")
        ' 005 Esplora: JoinCode keys spliced after IN.
        Dim lista = DB.JoinCode("Soggetto", "Soggetto.IDImport & '-' & soggetto_id AS Chiave", " WHERE CodiceFiscale=" & DB.fStr("RSSMRA"), True)
        ' JoinCode lists the keys of the row with that code, here IDImport 1 and soggetto_id 7,
        ' which match one row after IN.
        Assert.Equal(1, Query("SELECT * FROM Soggetto WHERE Soggetto.IDImport & '-' & soggetto_id IN " & lista).Rows.Count)
        ' A select that finds nothing must still give a list that IN accepts and that matches no
        ' row.
        Assert.Equal(0, Query("SELECT * FROM Soggetto WHERE soggetto_id IN " & DB.JoinCode("Soggetto", "soggetto_id", " WHERE 1=0", False)).Rows.Count)
        Assert.Equal(2, Query("SELECT * FROM Soggetto WHERE " & DB.InFilter(New List(Of String) From {"RSSMRA", "BNCNNA"}, "CodiceFiscale", False, False)).Rows.Count)
        ' An empty list gives a filter that matches no rows instead of broken SQL.
        Assert.Equal(0, Query("SELECT * FROM Soggetto WHERE " & DB.InFilter(New List(Of String), "CodiceFiscale", False, False)).Rows.Count)
        Assert.Equal(1, Query("SELECT * FROM Soggetto WHERE " & DB.OrFilter(New List(Of String) From {"BNCNNA"}, "CodiceFiscale")).Rows.Count)
    End Sub

    <Fact>
    Public Sub SelectIntoCopiesTheTableWithItsTypes()
        ' 004 AggiornamentiVersione.Release201506_201510: the rows wait in a copy while the table is rebuilt.
        DB.ExecQry("CREATE TABLE ENT_AnagrafeResidenti(ANA_COD_FIS varchar(16) NULL, ANA_DATA_NAS date NULL)")
        DB.ExecQry("INSERT INTO ENT_AnagrafeResidenti VALUES ('RSSMRA', " & DB.fDate("15/03/1960") & ")")
        ' The copy and the drop share one connection and transaction, committed before the Using
        ' block closes both.
        Using conn = DB.GetNewConnection(), trans = conn.BeginTransaction()
            DB.ExecQry("SELECT * INTO ENT_AnagrafeResidentiTemp FROM ENT_AnagrafeResidenti", conn, trans)
            DB.ExecQry("DROP TABLE ENT_AnagrafeResidenti", conn, trans)
            trans.Commit()
        End Using
        ' The copy keeps the date type, so Field(Of Date) reads it.
        Assert.Equal(New Date(1960, 3, 15), Query("SELECT * FROM ENT_AnagrafeResidentiTemp").Rows(0).Field(Of Date)("ANA_DATA_NAS"))
    End Sub

    <Fact>
    Public Sub EnterpriseTSqlDdlRuns()
        ' 004 AggiornamentiVersione.Release201510_201709/.Release201506_201510/.Release201303_201410 (GALLAREX Enterprise): SQL Server DDL.
        DB.ExecQry("IF OBJECT_ID('GDT_utenzeacquabonifica', 'U') IS NOT NULL
                                  DROP TABLE GDT_utenzeacquabonifica; ")
        ' T-SQL CREATE with brackets, a clustered primary key and WITH/ON [PRIMARY] options that
        ' each engine has to accept.
        DB.ExecQry("CREATE TABLE [GDT_utenzeacquabonifica](	[FIDUtenzaAcqua] [bigint] NOT NULL,	[codfiscBonificato] [varchar](15) NULL," &
                   " CONSTRAINT [PK_GDT_utenzeelettrichebonifica] PRIMARY KEY CLUSTERED (	[FIDUtenzaAcqua] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]")
        ' 5000000000 is larger than Int32, so the bigint column has to hold 64-bit values.
        DB.ExecQry("INSERT INTO GDT_utenzeacquabonifica VALUES (5000000000,'RSSMRA')")
        ' The second insert repeats the key and must fail on the primary key.
        Assert.ThrowsAny(Of Exception)(Sub() DB.ExecQry("INSERT INTO GDT_utenzeacquabonifica VALUES (5000000000,'X')"))
        Dim dt As DataTable = Nothing
        ' ExecQrySchema reads INFORMATION_SCHEMA, and varchar(15) reports a maximum length of 15.
        DB.ExecQrySchema("SELECT  TABLE_NAME, COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH  From INFORMATION_SCHEMA.Columns  WHERE TABLE_NAME = 'GDT_utenzeacquabonifica'  And COLUMN_NAME = 'codfiscBonificato' ", dt)
        Assert.Equal(15, Convert.ToInt32(dt.Rows(0).Item("CHARACTER_MAXIMUM_LENGTH")))
        ' sp_rename keeps the rows; the last assertion reads them from the new name.
        DB.ExecQry("sp_rename GDT_utenzeacquabonifica, GDT_utenzeacquabonificaTemp")
        DB.ExecQry("CREATE TABLE ENT_Motivazioni (IDMotivazione bigint NOT NULL, Descrizione nvarchar(50))")
        DB.ExecQry("ALTER TABLE ENT_Motivazioni ADD CONSTRAINT  PK_ENT_Motivazioni PRIMARY KEY CLUSTERED  (  IDMotivazione ) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]")
        DB.ExecQry("INSERT INTO ENT_Motivazioni VALUES (1,'a')")
        ' The key added through ALTER TABLE is enforced just like one created inline.
        Assert.ThrowsAny(Of Exception)(Sub() DB.ExecQry("INSERT INTO ENT_Motivazioni VALUES (1,'b')"))
        Assert.Equal(5000000000L, Query("SELECT FIDUtenzaAcqua FROM GDT_utenzeacquabonificaTemp").Rows(0).Field(Of Long)(0))
    End Sub

    <Fact>
    Public Sub EnterpriseTSqlQueriesRun()
        DB.ExecQry("CREATE TABLE ENT_AnagrafeResidenti (ANA_NUM_FAM bigint, ANA_COD_FIS varchar(16), ANA_COGNOME varchar(50), ANA_NOME varchar(40), ANA_DATA_NAS date, bonificaRimandata int)")
        DB.ExecQry("INSERT INTO ENT_AnagrafeResidenti VALUES (7,'RSSMRA','ROSSI','MARIO'," & DB.fDate("15/03/1960") & ",1)")
        DB.ExecQry("INSERT INTO ENT_AnagrafeResidenti VALUES (8,'BNCNNA','BIANCHI',NULL,NULL,0)")
        ' AnagrafeResidentiFilesAnnuali, UtenzeAcquaBonifica, Report17, RiscossioneStato shapes.
        Dim dt = Query("SELECT ANA_COGNOME + ' ' + ANA_NOME AS Nome, CASE WHEN bonificaRimandata = 1 THEN 'S' ELSE 'N' END [Rimandato], ISNULL(ANA_NOME,'') AS N, SUBSTRING([ANA_COD_FIS],1,3) AS Cf " &
                       "FROM ENT_AnagrafeResidenti WHERE (cast(ENT_AnagrafeResidenti.ANA_NUM_FAM as varchar) + ENT_AnagrafeResidenti.ANA_COD_FIS) IN (SELECT '7RSSMRA') AND ANA_DATA_NAS < GETDATE() AND " &
                       DB.fTutteLeParoleInLike("mario rossi", "ANA_COGNOME + ' ' + ANA_NOME"))
        ' Only the first row survives the concatenated key '7RSSMRA', the GETDATE date test and
        ' the word filter; the second row has a NULL birth date and name.
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("ROSSI MARIO", dt.Rows(0)("Nome"))
        Assert.Equal("S", dt.Rows(0)("Rimandato"))
        Assert.Equal("RSS", dt.Rows(0)("Cf"))
        ' ISNULL turns the NULL name into empty text.
        Assert.Equal("", Query("SELECT ISNULL(ANA_NOME,'') FROM ENT_AnagrafeResidenti WHERE ANA_NUM_FAM=8").Rows(0)(0))
        ' 004 Profili.OttieniLog: the user filter over qualified columns joined by + ' ' +.
        Assert.Equal(1, Query("SELECT * FROM ENT_AnagrafeResidenti WHERE 1=1  AND ENT_AnagrafeResidenti.ANA_COGNOME + ' ' + ENT_AnagrafeResidenti.ANA_NOME LIKE " & DB.fStr("%rossi mario%")).Rows.Count)
    End Sub

    <Fact>
    Public Sub TSqlDboOwnerBeforeATableNameIsDropped()
        DB.ExecQry("CREATE TABLE ENT_TARSUOggetti (IDOggetto int)")
        DB.ExecQry("CREATE TABLE ENT_TARSUAnagraficheContribuenti (IDContribuente int)")
        DB.ExecQry("CREATE TABLE ENT_TARSUDenunce (IDDenuncia int)")
        DB.ExecQry("INSERT INTO ENT_TARSUDenunce VALUES (1)")
        ' 004 TARSUGestionaleImportPiuTipologie.OttieniRiepilogoFlussi (SQL Server).
        Dim dt = Query("  SELECT 'Oggetti' AS Tabella,COUNT(*) AS Numero FROM dbo.ENT_TARSUOggetti UNION " &
                       " SELECT 'Contribuenti' AS Tabella,COUNT(*) AS Numero FROM dbo.ENT_TARSUAnagraficheContribuenti   UNION " &
                       " SELECT 'Denunce' AS Tabella,COUNT(*) AS Numero FROM dbo.ENT_TARSUDenunce   ORDER BY 1 ")
        ' The dbo. prefix is accepted, and ORDER BY 1 sorts by Tabella, so Denunce comes second
        ' with its single row.
        Assert.Equal({"Contribuenti", "Denunce", "Oggetti"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("Tabella").ToString()).ToArray())
        Assert.Equal(1, Convert.ToInt32(dt.Rows(1)("Numero")))
    End Sub

    <Fact>
    Public Sub ATextOfNothingIsStoredEmpty()
        DB.ExecQry("CREATE TABLE GDT_utenzeacquabonifica (FIDUtenzaAcqua bigint, codfiscBonificato varchar(15), codfiscpivaErrato varchar(1), codfiscNonPresenteAnagrafe varchar(1), bonificaRimandata varchar(1))")
        ' 004 UtenzeAcquaBonifica: the analysis inserts the account with no corrected code (Nothing); the search lists the uncorrected ones.
        Dim codfiscBonificato As String = Nothing
        ' fStr on Nothing stores an empty string, not NULL, so the search filter codfiscBonificato
        ' = '' finds the row; fBool values compare with 1 and 0.
        DB.ExecQry("INSERT INTO GDT_utenzeacquabonifica (FIDUtenzaAcqua, codfiscpivaErrato, codfiscNonPresenteAnagrafe, codfiscBonificato, bonificaRimandata) VALUES(" &
                   DB.fNum("7") & "," & DB.fBool(True) & "," & DB.fBool(False) & "," & DB.fStr(codfiscBonificato) & "," & DB.fBool(False) & ")")
        Assert.Equal(1, Query("SELECT FIDUtenzaAcqua FROM GDT_utenzeacquabonifica WHERE 1=1 AND (codfiscpivaErrato = 1 OR codfiscNonPresenteAnagrafe = 1) AND bonificaRimandata = 0 AND codfiscBonificato = ''").Rows.Count)
    End Sub

    <Fact>
    Public Sub ParenthesisedUnionMembersRun()
        DB.ExecQry("CREATE TABLE ENT_AnagrafeResidenti (ANA_ANNO_ANAGRAFICA int, ANA_COD_FIS varchar(16), ANA_COD_FIS_CONIUGE varchar(16))")
        DB.ExecQry("INSERT INTO ENT_AnagrafeResidenti VALUES (2020,'RSSMRA','BNCNNA')")
        DB.ExecQry("INSERT INTO ENT_AnagrafeResidenti VALUES (2020,'BNCNNA','RSSMRA')")
        ' 004 Report12.RicercaCoppieDaAnalizzareAccertare ")UNION(" and Locazioni.Ricerca "(...) UNION (...)".
        Dim dt = Query("   (SELECT DISTINCT  ANA_COD_FIS,ANA_COD_FIS_CONIUGE   FROM ENT_AnagrafeResidenti   WHERE ANA_ANNO_ANAGRAFICA = " & DB.fNum(2020) &
                       " AND ANA_COD_FIS='RSSMRA' )UNION(   SELECT DISTINCT  ANA_COD_FIS,ANA_COD_FIS_CONIUGE    FROM ENT_AnagrafeResidenti " &
                       " WHERE ANA_COD_FIS_CONIUGE='RSSMRA') UNION  (SELECT ANA_COD_FIS,ANA_COD_FIS_CONIUGE FROM ENT_AnagrafeResidenti)")
        ' The three parenthesised members, joined by UNION with and without spaces, reduce to the
        ' two distinct rows.
        Assert.Equal({"BNCNNA", "RSSMRA"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("ANA_COD_FIS").ToString()).OrderBy(Function(c) c).ToArray())
    End Sub

    <Fact>
    Public Sub OrderByTakesTheColumnOfTheSelectList()
        DB.ExecQry("CREATE TABLE `ENT_ICIAnagraficheContribuenti` (`AnnoDichiarazione` DOUBLE, `NumeroDichiarazione` DOUBLE, `CodiceFiscale` VARCHAR(255))")
        DB.ExecQry("CREATE TABLE `ENT_ICIOggetti` (`AnnoDichiarazione` DOUBLE, `NumeroDichiarazione` DOUBLE)")
        For Each anno In {2007, 2008}
            DB.ExecQry("INSERT INTO ENT_ICIAnagraficheContribuenti VALUES (" & anno & ",5,'RSSMRA')")
            DB.ExecQry("INSERT INTO ENT_ICIOggetti VALUES (" & anno & ",5)")
        Next
        ' 004 Report12.OttieniICIDichiarazioni (SQL Server): ORDER BY names columns both joined tables have.
        Dim dt = Query("  SELECT DISTINCT ENT_ICIAnagraficheContribuenti.AnnoDichiarazione,ENT_ICIAnagraficheContribuenti.NumeroDichiarazione  FROM ENT_ICIAnagraficheContribuenti " &
                       " INNER JOIN ENT_ICIOggetti ON ENT_ICIAnagraficheContribuenti.AnnoDichiarazione = ENT_ICIOggetti.AnnoDichiarazione AND ENT_ICIAnagraficheContribuenti.NumeroDichiarazione = ENT_ICIOggetti.NumeroDichiarazione" &
                       " WHERE ENT_ICIAnagraficheContribuenti.CodiceFiscale='RSSMRA' ORDER BY AnnoDichiarazione DESC,NumeroDichiarazione DESC")
        ' The unqualified AnnoDichiarazione in ORDER BY refers to the select list even though both
        ' tables have it; DESC puts 2008 first.
        Assert.Equal(2008, Convert.ToInt32(dt.Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub InsertFromAParenthesisedSelectRuns()
        DB.ExecQry("CREATE TABLE ENT_TARSUDenunce (TipoEsenzioneRiduzione varchar(10), DescrizioneEsenzioneRiduzione varchar(50))")
        DB.ExecQry("CREATE TABLE ENT_TARSUTipiEsenzione (TipoEsenzioneRiduzione varchar(10), DescrizioneEsenzioneRiduzione varchar(50))")
        For Each v In {"'R1','Rid. A'", "'R1','Rid. B'", "'',''", "NULL,'x'"}
            DB.ExecQry("INSERT INTO ENT_TARSUDenunce VALUES (" & v & ")")
        Next
        ' 004 TARSUGestionaleImportFileUnicoExcel: SQL Server's INSERT INTO t (cols) (SELECT ...).
        DB.ExecQry("  INSERT INTO ENT_TARSUTipiEsenzione (TipoEsenzioneRiduzione,DescrizioneEsenzioneRiduzione) " &
                   "                                     (SELECT TipoEsenzioneRiduzione,MAX(DescrizioneEsenzioneRiduzione) FROM ENT_TARSUDenunce GROUP BY TipoEsenzioneRiduzione  HAVING TipoEsenzioneRiduzione<>'' AND TipoEsenzioneRiduzione IS NOT NULL) ")
        ' The 'R1' group gives MAX 'Rid. B', and HAVING drops the empty and the NULL groups, so
        ' one row is inserted.
        Assert.Equal("Rid. B", Query("SELECT DescrizioneEsenzioneRiduzione FROM ENT_TARSUTipiEsenzione").Rows.Cast(Of DataRow).Single()(0))
    End Sub

    <Fact>
    Public Sub AProbeOnAMissingTableThrows()
        ' 001 AggiornamentiVersione creates the table in the Catch of this probe.
        Assert.ThrowsAny(Of Exception)(Sub() DB.ExecQry("SELECT COUNT(*) FROM DocfaIndicizzazione "))
    End Sub

    <Fact>
    Public Sub ProssimoIDReadsInsideTheTransactionAndRollbackUndoes()
        DB.ExecQry("CREATE TABLE DatiCensuari (IDDatiCensuari INTEGER, Foglio VARCHAR(5))")
        Using conn = DB.GetNewConnection()
            Dim trans = conn.BeginTransaction()
            ' ProssimoID on the open transaction gives "1" on the empty table and "2" after the
            ' uncommitted insert, so it sees the transaction's own rows.
            Dim id = DB.ProssimoID("IDDatiCensuari", "DatiCensuari", conn, trans)
            Assert.Equal("1", id)
            DB.ExecQry("INSERT INTO DatiCensuari (IDDatiCensuari,Foglio) VALUES (" & DB.fNum(id) & "," & DB.fStr("12") & ")", conn, trans)
            Assert.Equal("2", DB.ProssimoID("IDDatiCensuari", "DatiCensuari", conn, trans))
            trans.Rollback()
        End Using
        ' After the rollback the table is empty again and the next ID is back to "1".
        Assert.Equal("1", DB.ProssimoID("IDDatiCensuari", "DatiCensuari"))
    End Sub

    <Fact>
    Public Sub OrmTableSavesLoadsWithChildrenAndDeletes()
        DB.ExecQry("CREATE TABLE prova_import (IDImport INTEGER NOT NULL, NomeFile VARCHAR(255), DataImport DATETIME)")
        DB.ExecQry("CREATE TABLE ProvaRiga (IDRiga LONG, fIDImport INTEGER, Cognome VARCHAR(50), Nome VARCHAR(50), Denominazione VARCHAR(101), Importo DOUBLE)")
        Dim imp As New ProvaImport(DB) With {.NomeFile = "ruolo.txt", .DataImport = New Date(2024, 2, 1)}
        ' An insert, so the key is chosen and written back into imp.IDImport.
        imp.SaveChanges(False)
        Assert.Equal(1, imp.IDImport) ' the key is assigned and written back
        For Each c In {"ROSSI", "BIANCHI"}
            ' Call on a New expression saves each row without a variable; the rows get IDRiga 1
            ' and 2 in loop order.
            Call New ProvaRiga(DB) With {.fIDImport = imp.IDImport, .Cognome = c, .Nome = "ANNA", .Importo = 1.5}.SaveChanges()
        Next

        Dim letto As New ProvaImport(DB, Nothing, Nothing)
        ' A ProvaImport holding only the key serves as the lookup; True also loads Righe through
        ' the foreign key.
        letto.GetFromDatabase(New ProvaImport() With {.IDImport = imp.IDImport}, True)
        Assert.Equal("ruolo.txt", letto.NomeFile)
        Assert.Equal(New Date(2024, 2, 1), letto.DataImport.Value)
        ' Sorted by IDRiga so the check does not rely on the order the children load in.
        Assert.Equal({"ROSSI ANNA", "BIANCHI ANNA"}, letto.Righe.OrderBy(Function(r) r.IDRiga).Select(Function(r) r.Denominazione).ToArray())
        Assert.Equal("BIANCHI ANNA", Query("SELECT Denominazione FROM ProvaRiga WHERE IDRiga=2").Rows(0)(0))

        letto.NomeFile = "ruolo2.txt"
        ' Saving a loaded object updates its row: there is still a single row, with the new name.
        letto.SaveChanges()
        Assert.Equal("ruolo2.txt", Query("SELECT NomeFile FROM prova_import").Rows.Cast(Of DataRow).Single()(0))

        ' True deletes the children as well, as the empty ProvaRiga shows.
        letto.Delete(True)
        letto.SaveChanges(False) ' a deleted object is not written again
        Assert.Equal(0, Query("SELECT * FROM prova_import").Rows.Count)
        Assert.Equal(0, Query("SELECT * FROM ProvaRiga").Rows.Count)
    End Sub

End Class

Public Class SqliteOrmTests
    Inherits OrmContract

    ''' <summary>
    ''' A new file name for each instance, so each test has its own database.
    ''' </summary>
    Private ReadOnly _file As String = Path.Combine(Path.GetTempPath(), "orm-tests-" & Guid.NewGuid().ToString("N") & ".mdb")

    Public Sub New()
        ' The Jet dialect, so the shared tests' Jet SQL runs against this file.
        DB = New OrmDb With {.SelctedSQLDialect = OrmDb.SqlDialect.Jet, .DatabaseName = _file}
    End Sub

    <Fact>
    Public Sub DateTextStoredInADateColumnReadsAsJetTakesIt()
        ' SQLite keeps a text written into a date column as it is (Jet converts it on writing).
        DB.ExecQry("CREATE TABLE Testata (IDTestata INTEGER, DataImport DATETIME)")
        ' A date written as text reads back as a Date, and the empty text reads back as DBNull.
        DB.ExecQry("INSERT INTO Testata VALUES (1,'15/04/2023')")
        DB.ExecQry("INSERT INTO Testata VALUES (2,'')")
        Dim dt As DataTable = Nothing
        DB.ExecQry("SELECT DataImport FROM Testata ORDER BY IDTestata", dt)
        Assert.Equal(New Date(2023, 4, 15), dt.Rows(0).Field(Of Date)(0))
        Assert.True(IsDBNull(dt.Rows(1)(0)))
    End Sub

    <Fact>
    Public Sub ADateStoredInATextColumnIsItsShortDateText()
        ' 005 Dichiarazione.Salva: the birth date goes into VARCHAR columns and reads back as dd/MM/yyyy (Jet on Italian settings).
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' Short date text depends on the current culture; it is set to it-IT here and restored in
        ' Finally so later tests are unaffected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            DB.ExecQry("CREATE TABLE `DichiarazioniUtente`( `IDDichiarazioneUtente` INTEGER , `ContribuenteDataNascita` VARCHAR(255) , `Convalidata` DATETIME)")
            DB.ExecQry(" INSERT INTO DichiarazioniUtente (                        IDDichiarazioneUtente,                        ContribuenteDataNascita, Convalidata )  VALUES (" &
                       DB.fNum(1) & "," & DB.fDate("15/03/1960") & "," & DB.fDate("15/03/1960") & ")")
            ' A date with a time of day is stored with the time appended to its short date text; a
            ' date at midnight gives the date alone.
            DB.ExecQry("INSERT INTO DichiarazioniUtente VALUES (2," & DB.fDate(New Date(1960, 3, 15, 8, 30, 0)) & ",NULL)")
            ' fDate through UPDATE follows the same rules as through INSERT for both column types.
            DB.ExecQry("UPDATE DichiarazioniUtente SET Convalidata=" & DB.fDate("16/03/1960") & ", ContribuenteDataNascita=" & DB.fDate("16/03/1960") & " WHERE IDDichiarazioneUtente=1")
            Dim dt As DataTable = Nothing
            DB.ExecQry("SELECT * FROM DichiarazioniUtente ORDER BY IDDichiarazioneUtente", dt)
            Assert.Equal({"16/03/1960", "15/03/1960 08:30:00"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("ContribuenteDataNascita").ToString()).ToArray())
            Assert.Equal(New Date(1960, 3, 16), dt.Rows(0).Field(Of Date)("Convalidata"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub TheCountColumnsOfEveryBankHaveOneType()
        DB.ExecQry("CREATE TABLE Pnf (CF VARCHAR(16))")
        DB.ExecQry("CREATE TABLE CAT_SoggettiPF (CodiceFiscale VARCHAR(16))")
        DB.ExecQry("INSERT INTO Pnf VALUES ('RSSMRA')")
        ' 004 RicercaIncrociataRiepilogo merges the counts of the banks (Tarsu, Catasto): one bank found something, one nothing.
        Dim dt As New DataTable
        ' The first query returns a count and a literal 0; the second returns no rows.
        ' DataTable.Merge needs NumeroCatasto to have the same type in both, Long.
        For Each q In {" SELECT Pnf.CF AS CFPIVA,  COUNT(*) AS NumeroTarsu,0 AS NumeroCatasto  FROM Pnf WHERE 1=1  GROUP BY Pnf.CF",
                       "  SELECT CAT_SoggettiPF.CodiceFiscale AS CFPIVA,   0 AS NumeroTarsu,COUNT(*)  AS NumeroCatasto   FROM CAT_SoggettiPF WHERE 1=1  GROUP BY CAT_SoggettiPF.CodiceFiscale"}
            Dim banca As DataTable = Nothing
            DB.ExecQry(q, banca)
            dt.Merge(banca)
        Next
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(GetType(Long), dt.Columns("NumeroCatasto").DataType)
    End Sub

    <Fact>
    Public Sub ARoundColumnOfAnEmptyResultIsDouble()
        DB.ExecQry("CREATE TABLE Contratti (CF VARCHAR(16), Canone INTEGER, Num INTEGER, Den INTEGER)")
        DB.ExecQry("INSERT INTO Contratti VALUES ('RSSMRA',480000,1,2)")
        ' 004 household cross search: the taxpayer's rent and share merged with a member's empty result.
        Dim dt As New DataTable
        For Each cf In {"RSSMRA", "BNCGNN"}
            Dim t As DataTable = Nothing
            ' fImpR of 480000/100.00 gives 4800 and the share is 1/2*100 = 50. The second code
            ' finds no row, but its columns must still be typed Double for Merge to accept them.
            DB.ExecQry("SELECT " & DB.fImpR("Canone/100.00") & " AS ImpCanone," & DB.IIf("Num IS NULL", "NULL", DB.fDblR(DB.fCnDbl("Num") & "/" & DB.fCnDbl("Den") & " * 100")) & " AS Quota FROM Contratti WHERE CF=" & DB.fStr(cf), t)
            dt.Merge(t)
        Next
        Assert.Equal(New Object() {4800.0, 50.0}, dt.Rows.Cast(Of DataRow).Single().ItemArray)
    End Sub

    Public Overrides Sub Dispose()
        ' Removes the database file and its -wal and -shm files; File.Delete does not throw when a
        ' file is missing.
        For Each f In {_file, _file & "-wal", _file & "-shm"}
            File.Delete(f)
        Next
    End Sub

End Class

Public Class MariaDbOrmTests
    Inherits OrmContract

    Public Sub New()
        ' Connects to a local server; the database name ends in 12 hex characters of a new Guid,
        ' so each test gets its own database.
        DB = New OrmDb With {.SelctedSQLDialect = OrmDb.SqlDialect.MYSQL, .IP = "127.0.0.1", .Username = "tax", .Password = "tax",
                             .DatabaseName = "orm_tests_" & Guid.NewGuid().ToString("N").Substring(0, 12)}
    End Sub

    Public Overrides Sub Dispose()
        ' Drops the test's database so nothing carries over to the next test.
        DB.ExecQry("DROP DATABASE `" & DB.DatabaseName & "`")
    End Sub

End Class

Public Class OrmEngineSettingTests

    <Fact>
    Public Sub TheEngineOfADialectIsAnAppConfigSetting()
        ' App.config of the tests serves Builder with MariaDB; a bare name for SQLServer (SQLite by default) is a file in Orm.SqliteFolder.
        Dim builder As New OrmDb With {.SelctedSQLDialect = OrmDb.SqlDialect.Builder, .Username = "tax", .Password = "tax", .DatabaseName = "orm_tests_builder"}
        ' Builder gets a MySqlConnection, set by the tests' App.config rather than by code.
        Using conn = builder.GetNewConnection()
            Assert.IsType(Of MySqlConnection)(conn)
        End Using
        builder.ExecQry("DROP DATABASE orm_tests_builder")

        ' A bare name with the SQLServer dialect becomes a file OrmTestsGallarex.db in
        ' OrmTestsDatabase under the base directory, which is deleted afterwards.
        Dim sqlServer As New OrmDb With {.SelctedSQLDialect = OrmDb.SqlDialect.SQLServer, .DatabaseName = "OrmTestsGallarex"}
        sqlServer.ExecQry("CREATE TABLE t (a INTEGER)")
        Dim file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OrmTestsDatabase", "OrmTestsGallarex.db")
        Assert.True(IO.File.Exists(file))
        IO.Directory.Delete(Path.GetDirectoryName(file), True)
    End Sub

End Class
