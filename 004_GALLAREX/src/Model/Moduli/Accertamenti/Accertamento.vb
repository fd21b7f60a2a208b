' Maps one row of the accertamenti table onto typed properties and turns a row into a letter.
' Cerca assembles a filtered query over accertamenti and its motivation and state tables.
' EsportaPDF and AnteprimaPDF load one record with formatted date aliases and pick the letter
' template by the record's motivation and reference year. They copy that template folder to a new
' temporary folder and pass the record to SostituisciSegnaposto, which fills the HTML's
' placeholders from the row and from the entity configuration. The filled HTML is converted to
' PDF, which is then moved to an export folder or opened for preview. Within this code, Anni is
' written only by FormattaAnni, so that must run before a record is stored if the Periodi
' placeholder is to match AnnoDa and AnnoA.
Imports Orm.Data
Imports SmartETL.Attributes

Namespace Model.Moduli.Accertamenti
    ''' <summary>
    ''' Every property below carries OrmColumnDefinition; fIDImport is the only non-nullable
    ''' value-type column, so a new instance holds 0 there instead of Nothing.
    ''' </summary>
    <OrmTableDefinition("accertamenti")>
    Public Class Accertamento
        Inherits OrmTable

        ''' <summary>
        ''' Passes Nothing for the database, connection and transaction alike, giving an instance
        ''' not bound to any OrmDb.
        ''' </summary>
        Public Sub New()
            MyBase.New(Nothing, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' The connection and transaction default to Nothing and are forwarded unchanged with db.
        ''' </summary>
        Public Sub New(db As OrmDb, Optional dbConn As Data.Common.DbConnection = Nothing, Optional dbTrans As Data.Common.DbTransaction = Nothing)
            MyBase.New(db, dbConn, dbTrans)
        End Sub

        ''' <summary>
        ''' Nullable so an instance not yet read or stored can hold Nothing as its key; its column
        ''' attribute is the only one with arguments besides PrimaryKey.
        ''' </summary>
        <OrmColumnDefinition("", PrimaryKey:=True)>
        Public Property IDAccertamento As Integer?

        ''' <summary>
        ''' With AnnoRiferimento it selects the template row in accertamenti_motivazioni_modelli, so
        ''' a record whose pair has no template cannot be exported or previewed.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(4, False, ValidateAttribute.ValidationType.Integer)>
        Public Property fIDMotivazione As Integer?

        ''' <summary>
        ''' Carries neither NameField nor ValidateAttribute; Cerca joins it to accertamenti_stati
        ''' and can filter on it.
        ''' </summary>
        <OrmColumnDefinition()>
        Public Property fIDStato As Integer?

        ''' <summary>
        ''' The only ValidateAttribute here that passes True as its second argument; Cerca's CFPIVA
        ''' filter matches this column by substring.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(16, True, ValidateAttribute.ValidationType.Alphanumeric)>
        Public Property CodiceFiscale As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(150)>
        Public Property Cognome As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(150)>
        Public Property Nome As String

        ''' <summary>
        ''' The letter never shows this raw value; the export queries select it again through fDateR
        ''' as FDataNascita, and that alias feeds the placeholder.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10, False, ValidateAttribute.ValidationType.Date)>
        Public Property DataNascita As Date?

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(100)>
        Public Property LuogoNascita As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(200)>
        Public Property Denominazione As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(150)>
        Public Property Indirizzo As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(150)>
        Public Property IndirizzoStorico As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(5)>
        Public Property CAP As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(100)>
        Public Property Comune As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(2)>
        Public Property Provincia As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(1000)>
        Public Property NoteAggiuntive As String

        ''' <summary>
        ''' Shares the 4-character Integer validation with fIDMotivazione, AnnoDa and AnnoA, and is
        ''' matched exactly, not by LIKE, in Cerca.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(4, False, ValidateAttribute.ValidationType.Integer)>
        Public Property AnnoRiferimento As Integer?

        ''' <summary>
        ''' First of four property blocks of nine fields each (Sezione to CivicoImmobile); blocks 2
        ''' to 4 repeat the names with a suffix. Adding a block means a column, a property, the
        ''' select lists of both export queries and its placeholder calls.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Sezione As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Foglio As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Numero As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Denominatore As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Subalterno As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(3)>
        Public Property Categoria As String

        ''' <summary>
        ''' Validated as a 15-character decimal; in the letter it appears through the default
        ''' ToString of the row value, so its decimal separator follows the current culture.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(15, False, ValidateAttribute.ValidationType.Decimal)>
        Public Property Rendita As Double?

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(150)>
        Public Property IndirizzoImmobile As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(5)>
        Public Property CivicoImmobile As String

        ''' <summary>
        ''' Second block: same lengths and validation as the first, each field mapped to its own
        ''' suffixed placeholder.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Sezione2 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Foglio2 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Numero2 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Denominatore2 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Subalterno2 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(3)>
        Public Property Categoria2 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(15, False, ValidateAttribute.ValidationType.Decimal)>
        Public Property Rendita2 As Double?

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(150)>
        Public Property IndirizzoImmobile2 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(5)>
        Public Property CivicoImmobile2 As String

        ''' <summary>
        ''' Third block, identical in shape to the first two.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Sezione3 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Foglio3 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Numero3 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Denominatore3 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Subalterno3 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(3)>
        Public Property Categoria3 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(15, False, ValidateAttribute.ValidationType.Decimal)>
        Public Property Rendita3 As Double?

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(150)>
        Public Property IndirizzoImmobile3 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(5)>
        Public Property CivicoImmobile3 As String

        ''' <summary>
        ''' Fourth and last block; no fifth set exists in the table mapping, queries or
        ''' placeholders.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Sezione4 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Foglio4 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Numero4 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Denominatore4 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10)>
        Public Property Subalterno4 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(3)>
        Public Property Categoria4 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(15, False, ValidateAttribute.ValidationType.Decimal)>
        Public Property Rendita4 As Double?

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(150)>
        Public Property IndirizzoImmobile4 As String

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(5)>
        Public Property CivicoImmobile4 As String

        ''' <summary>
        ''' Feeds the DataLettera placeholder only through the FDataLettera alias built with fDateR
        ''' in the export queries.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(10, False, ValidateAttribute.ValidationType.Date)>
        Public Property DataLettera As Date?

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(20)>
        Public Property Protocollo As String

        ''' <summary>
        ''' No NameField or validation, and none of the methods here read it.
        ''' </summary>
        <OrmColumnDefinition()>
        Public Property fIDUtente As Integer?

        ''' <summary>
        ''' Lower bound of the range expanded by FormattaAnni; the raw value also fills the
        ''' PeriodoDa placeholder.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(4, False, ValidateAttribute.ValidationType.Integer)>
        Public Property AnnoDa As Integer?

        <OrmColumnDefinition()>
        <NameField()>
        <ValidateAttribute(4, False, ValidateAttribute.ValidationType.Integer)>
        Public Property AnnoA As Integer?

        ''' <summary>
        ''' Has no ValidateAttribute; its length grows with the range, five characters per year less
        ''' one, so 2015 to 2020 gives 29 characters.
        ''' </summary>
        <OrmColumnDefinition()>
        <NameField()>
        Public Property Anni As String

        ''' <summary>
        ''' Supplies the Responsabile placeholder in the letter.
        ''' </summary>
        <OrmColumnDefinition()>
        Public Property DenominazioneResponsabile As String

        ''' <summary>
        ''' Plain Integer, so it reads as 0 until assigned.
        ''' </summary>
        <OrmColumnDefinition()>
        Public Property fIDImport As Integer

        ''' <summary>
        ''' Rebuilds Anni as the comma-separated years from AnnoDa to AnnoA inclusive: 2018 to 2020
        ''' gives "2018,2019,2020", equal bounds give a single year with no comma. If either bound
        ''' is missing, or AnnoDa is greater than AnnoA, the loop does not run and Anni ends as an
        ''' empty string rather than Nothing.
        ''' </summary>
        Sub FormattaAnni()
            Anni = String.Empty
            If AnnoDa.HasValue And AnnoA.HasValue Then
                For a = AnnoDa.Value To AnnoA.Value
                    ' The comma is skipped only on the final year, so the text never ends with a
                    ' separator; the integer is turned into text by the & operator.
                    Anni &= a & If(a <> AnnoA, ",", String.Empty)
                Next
            End If
        End Sub


        ''' <summary>
        ''' Column list and ordering text are inserted into the SQL exactly as passed, so they must
        ''' name columns of the three joined tables. Each filter that is empty or Nothing adds no
        ''' condition; the rest are combined with AND. The DataTable returned lacks the FDataNascita
        ''' and FDataLettera aliases, so it cannot be passed to SostituisciSegnaposto as is.
        ''' </summary>
        Function Cerca(colonneElenco As String,
                       colonneOrdinamento As String,
                       filtroIDAccertamento As String,
                       filtroIDStato As String,
                       filtroIDMotivazione As String,
                       filtroNote As String,
                       filtroAnno As String,
                       filtroCFPIVA As String,
                       filtroCognome As String,
                       filtroNome As String,
                       filtroDenominazione As String) As DataTable

            Dim tbl As DataTable = Nothing
            Dim strSQL As String
            strSQL = "  SELECT " & colonneElenco
            strSQL &= " FROM (accertamenti "
            ' The first join is wrapped in parentheses so the second LEFT JOIN applies to its
            ' result; records without a motivation or state still appear, with those columns
            ' empty.
            strSQL &= "        LEFT JOIN accertamenti_motivazioni ON accertamenti.fIDMotivazione=accertamenti_motivazioni.IDMotivazione) "
            strSQL &= "        LEFT JOIN accertamenti_stati ON accertamenti.fIDStato=accertamenti_stati.IDStato "
            ' The always-true condition lets every filter below begin with AND whichever of them
            ' are present.
            strSQL &= " WHERE 1=1 "

            ' In Visual Basic a Nothing string compares equal to "", so callers can pass either to
            ' skip a filter.
            If filtroIDAccertamento <> "" Then strSQL &= " AND IDAccertamento=" & DB.fNum(filtroIDAccertamento)
            If filtroIDMotivazione <> "" Then strSQL &= " AND fIDMotivazione=" & DB.fNum(filtroIDMotivazione)
            If filtroIDStato <> "" Then strSQL &= " AND fIDStato=" & DB.fNum(filtroIDStato)
            ' Text filters are wrapped in % on both sides to match anywhere: a note filter of
            ' "sopr" becomes LIKE applied to "%sopr%".
            If filtroNote <> "" Then strSQL &= " AND NoteAggiuntive LIKE " & DB.fStr("%" & filtroNote & "%")
            If filtroAnno <> "" Then strSQL &= " AND AnnoRiferimento = " & DB.fNum(filtroAnno)
            If filtroCFPIVA <> "" Then strSQL &= " AND CodiceFiscale LIKE " & DB.fStr("%" & filtroCFPIVA & "%")
            If filtroCognome <> "" Then strSQL &= " AND Cognome LIKE " & DB.fStr("%" & filtroCognome & "%")
            If filtroNome <> "" Then strSQL &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
            If filtroDenominazione <> "" Then strSQL &= " AND Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
            ' Appended after all filters because ORDER BY must follow the WHERE clause.
            If colonneOrdinamento <> "" Then strSQL &= " ORDER BY " & colonneOrdinamento

            ' tbl starts as Nothing and is returned as ExecQry leaves it.
            DB.ExecQry(strSQL, tbl, Nothing, Nothing)
            Return tbl

        End Function

        ''' <summary>
        ''' Reads only the first row of tbl, so an empty table throws, as does one missing any named
        ''' column; the export queries below select exactly the columns used here. DBNull values
        ''' become empty text through ToString, so an unfilled field blanks its placeholder. str is
        ''' ByRef, so each replacement builds on the previous ones and the caller receives the
        ''' finished text.
        ''' </summary>
        Public Shared Sub SostituisciSegnaposto(tbl As DataTable, ByRef str As String)

            ' Built on the shared Dichiarazioni.DB connection rather than the caller's.
            Dim ente As New DatiEnte(Dichiarazioni.DB, Nothing, Nothing)

            ' Takes the ID from the first configuration row DatiEnte.Cerca returns, then calls
            ' GetFromDatabase with a bare DatiEnte carrying only that ID; this must precede the
            ' CONF_ placeholders, which read ente's properties. No configuration row makes Rows(0)
            ' throw.
            ente.GetFromDatabase(New DatiEnte(Nothing, Nothing, Nothing) With {.IDConfigurazioneDatiEnte = CInt(ente.Cerca("IDConfigurazioneDatiEnte", "", "").Rows(0).Item("IDConfigurazioneDatiEnte").ToString)}, False)

            ' One Segnaposto instance serves every call below, each passing the same string with
            ' one placeholder kind and its value.
            Dim sp As New Segnaposto

            sp.Replace(str, Segnaposto.Tipo.IDAccertamento, tbl.Rows(0).Item("IDAccertamento").ToString)
            sp.Replace(str, Segnaposto.Tipo.DescrizioneMotivazione, tbl.Rows(0).Item("DescrizioneMotivazione").ToString)
            sp.Replace(str, Segnaposto.Tipo.CodiceFiscale, tbl.Rows(0).Item("CodiceFiscale").ToString)
            sp.Replace(str, Segnaposto.Tipo.Cognome, tbl.Rows(0).Item("Cognome").ToString)
            sp.Replace(str, Segnaposto.Tipo.Nome, tbl.Rows(0).Item("Nome").ToString)
            ' Uses the FDataNascita alias, not DataNascita, so tbl must come from a query that
            ' defines it.
            sp.Replace(str, Segnaposto.Tipo.DataNascita, tbl.Rows(0).Item("FDataNascita").ToString)
            sp.Replace(str, Segnaposto.Tipo.LuogoNascita, tbl.Rows(0).Item("LuogoNascita").ToString)
            sp.Replace(str, Segnaposto.Tipo.Denominazione, tbl.Rows(0).Item("Denominazione").ToString)
            sp.Replace(str, Segnaposto.Tipo.Indirizzo, tbl.Rows(0).Item("Indirizzo").ToString)
            sp.Replace(str, Segnaposto.Tipo.IndirizzoStorico, tbl.Rows(0).Item("IndirizzoStorico").ToString)
            sp.Replace(str, Segnaposto.Tipo.CAP, tbl.Rows(0).Item("CAP").ToString)
            sp.Replace(str, Segnaposto.Tipo.Comune, tbl.Rows(0).Item("Comune").ToString)
            sp.Replace(str, Segnaposto.Tipo.Provincia, tbl.Rows(0).Item("Provincia").ToString)
            sp.Replace(str, Segnaposto.Tipo.NoteAggiuntive, tbl.Rows(0).Item("NoteAggiuntive").ToString)
            sp.Replace(str, Segnaposto.Tipo.AnnoRiferimento, tbl.Rows(0).Item("AnnoRiferimento").ToString)
            sp.Replace(str, Segnaposto.Tipo.Sezione, tbl.Rows(0).Item("Sezione").ToString)
            sp.Replace(str, Segnaposto.Tipo.Foglio, tbl.Rows(0).Item("Foglio").ToString)
            sp.Replace(str, Segnaposto.Tipo.Numero, tbl.Rows(0).Item("Numero").ToString)
            sp.Replace(str, Segnaposto.Tipo.Denominatore, tbl.Rows(0).Item("Denominatore").ToString)
            sp.Replace(str, Segnaposto.Tipo.Subalterno, tbl.Rows(0).Item("Subalterno").ToString)
            sp.Replace(str, Segnaposto.Tipo.Categoria, tbl.Rows(0).Item("Categoria").ToString)
            sp.Replace(str, Segnaposto.Tipo.Rendita, tbl.Rows(0).Item("Rendita").ToString)
            sp.Replace(str, Segnaposto.Tipo.IndirizzoImmobile, tbl.Rows(0).Item("IndirizzoImmobile").ToString)
            sp.Replace(str, Segnaposto.Tipo.CivicoImmobile, tbl.Rows(0).Item("CivicoImmobile").ToString)

            ' Blocks 2 to 4 map field by field to their suffixed placeholders; a record that
            ' leaves a block empty fills those placeholders with empty text.
            sp.Replace(str, Segnaposto.Tipo.Sezione2, tbl.Rows(0).Item("Sezione2").ToString)
            sp.Replace(str, Segnaposto.Tipo.Foglio2, tbl.Rows(0).Item("Foglio2").ToString)
            sp.Replace(str, Segnaposto.Tipo.Numero2, tbl.Rows(0).Item("Numero2").ToString)
            sp.Replace(str, Segnaposto.Tipo.Denominatore2, tbl.Rows(0).Item("Denominatore2").ToString)
            sp.Replace(str, Segnaposto.Tipo.Subalterno2, tbl.Rows(0).Item("Subalterno2").ToString)
            sp.Replace(str, Segnaposto.Tipo.Categoria2, tbl.Rows(0).Item("Categoria2").ToString)
            sp.Replace(str, Segnaposto.Tipo.Rendita2, tbl.Rows(0).Item("Rendita2").ToString)
            sp.Replace(str, Segnaposto.Tipo.IndirizzoImmobile2, tbl.Rows(0).Item("IndirizzoImmobile2").ToString)
            sp.Replace(str, Segnaposto.Tipo.CivicoImmobile2, tbl.Rows(0).Item("CivicoImmobile2").ToString)

            sp.Replace(str, Segnaposto.Tipo.Sezione3, tbl.Rows(0).Item("Sezione3").ToString)
            sp.Replace(str, Segnaposto.Tipo.Foglio3, tbl.Rows(0).Item("Foglio3").ToString)
            sp.Replace(str, Segnaposto.Tipo.Numero3, tbl.Rows(0).Item("Numero3").ToString)
            sp.Replace(str, Segnaposto.Tipo.Denominatore3, tbl.Rows(0).Item("Denominatore3").ToString)
            sp.Replace(str, Segnaposto.Tipo.Subalterno3, tbl.Rows(0).Item("Subalterno3").ToString)
            sp.Replace(str, Segnaposto.Tipo.Categoria3, tbl.Rows(0).Item("Categoria3").ToString)
            sp.Replace(str, Segnaposto.Tipo.Rendita3, tbl.Rows(0).Item("Rendita3").ToString)
            sp.Replace(str, Segnaposto.Tipo.IndirizzoImmobile3, tbl.Rows(0).Item("IndirizzoImmobile3").ToString)
            sp.Replace(str, Segnaposto.Tipo.CivicoImmobile3, tbl.Rows(0).Item("CivicoImmobile3").ToString)

            sp.Replace(str, Segnaposto.Tipo.Sezione4, tbl.Rows(0).Item("Sezione4").ToString)
            sp.Replace(str, Segnaposto.Tipo.Foglio4, tbl.Rows(0).Item("Foglio4").ToString)
            sp.Replace(str, Segnaposto.Tipo.Numero4, tbl.Rows(0).Item("Numero4").ToString)
            sp.Replace(str, Segnaposto.Tipo.Denominatore4, tbl.Rows(0).Item("Denominatore4").ToString)
            sp.Replace(str, Segnaposto.Tipo.Subalterno4, tbl.Rows(0).Item("Subalterno4").ToString)
            sp.Replace(str, Segnaposto.Tipo.Categoria4, tbl.Rows(0).Item("Categoria4").ToString)
            sp.Replace(str, Segnaposto.Tipo.Rendita4, tbl.Rows(0).Item("Rendita4").ToString)
            sp.Replace(str, Segnaposto.Tipo.IndirizzoImmobile4, tbl.Rows(0).Item("IndirizzoImmobile4").ToString)
            sp.Replace(str, Segnaposto.Tipo.CivicoImmobile4, tbl.Rows(0).Item("CivicoImmobile4").ToString)

            sp.Replace(str, Segnaposto.Tipo.Protocollo, tbl.Rows(0).Item("Protocollo").ToString)
            sp.Replace(str, Segnaposto.Tipo.DataLettera, tbl.Rows(0).Item("FDataLettera").ToString)
            sp.Replace(str, Segnaposto.Tipo.Responsabile, tbl.Rows(0).Item("DenominazioneResponsabile").ToString)
            ' The CONF_ values come from the entity configuration, not the record, so they are the
            ' same in every letter.
            sp.Replace(str, Segnaposto.Tipo.CONF_NOME_COMUNE, ente.NomeComune)
            sp.Replace(str, Segnaposto.Tipo.CONF_PROVINCIA_COMUNE, ente.Provincia)
            sp.Replace(str, Segnaposto.Tipo.CONF_RIPARTIZIONE, ente.Ripartizione)
            sp.Replace(str, Segnaposto.Tipo.CONF_INDIRIZZO, ente.Indirizzo)
            sp.Replace(str, Segnaposto.Tipo.CONF_RECAPITI, ente.Recapiti)
            sp.Replace(str, Segnaposto.Tipo.CONF_PERIODI_RICEVIMENTO, ente.PeriodiRicevimento)
            ' PeriodoDa and PeriodoA take the raw bounds while Periodi takes the stored Anni text,
            ' which matches them only if FormattaAnni ran before the row was written.
            sp.Replace(str, Segnaposto.Tipo.PeriodoDa, tbl.Rows(0).Item("AnnoDa").ToString)
            sp.Replace(str, Segnaposto.Tipo.PeriodoA, tbl.Rows(0).Item("AnnoA").ToString)
            sp.Replace(str, Segnaposto.Tipo.Periodi, tbl.Rows(0).Item("Anni").ToString)

        End Sub


        ''' <summary>
        ''' Produces one letter for one record: fetch the record, find its template, fill a
        ''' temporary copy, convert it, then move the PDF into pathOut. progImmobileCorrente is used
        ''' only in the output file name. A missing record or template stops the method with an
        ''' exception before anything is copied.
        ''' </summary>
        Shared Sub EsportaPDF(idaccertamento As String, progImmobileCorrente As String, pathOut As String)
            Dim strSQL As String
            Dim tblAcc As DataTable = Nothing
            Dim tblMot As DataTable = Nothing
            Dim idMazzoModelli As String

            ' Selects exactly the columns SostituisciSegnaposto reads, joining motivations for
            ' DescrizioneMotivazione; the same list appears in AnteprimaPDF and both must change
            ' together.
            strSQL = "  SELECT IDAccertamento,fIDMotivazione,DescrizioneMotivazione,accertamenti.CodiceFiscale,accertamenti.Cognome,accertamenti.Nome,accertamenti.Denominazione,"
            strSQL &= Dichiarazioni.DB.fDateR("accertamenti.DataNascita") & " AS FDataNascita,accertamenti.LuogoNascita,accertamenti.Indirizzo,accertamenti.IndirizzoStorico,accertamenti.CAP,accertamenti.Comune,accertamenti.Provincia,NoteAggiuntive,AnnoRiferimento,Sezione,Foglio,Numero,Denominatore,Subalterno,Categoria,Rendita,IndirizzoImmobile,CivicoImmobile,Sezione2,Foglio2,Numero2,Denominatore2,Subalterno2,Categoria2,Rendita2,IndirizzoImmobile2,CivicoImmobile2,Sezione3,Foglio3,Numero3,Denominatore3,Subalterno3,Categoria3,Rendita3,IndirizzoImmobile3,CivicoImmobile3,Sezione4,Foglio4,Numero4,Denominatore4,Subalterno4,Categoria4,Rendita4,IndirizzoImmobile4,CivicoImmobile4,"
            strSQL &= Dichiarazioni.DB.fDateR("DataLettera") & " AS FDataLettera,Protocollo,DenominazioneResponsabile,AnnoDa,AnnoA,Anni  "
            strSQL &= " FROM (accertamenti "
            strSQL &= "     LEFT JOIN accertamenti_motivazioni ON accertamenti.fIDMotivazione=accertamenti_motivazioni.IDMotivazione) "
            ' If no record has this ID, tblAcc has no rows and the Rows(0) read on the next query
            ' throws.
            strSQL &= " WHERE IDAccertamento=" & Dichiarazioni.DB.fNum(idaccertamento)
            Dichiarazioni.DB.ExecQry(strSQL, tblAcc, Nothing, Nothing)

            ' Both keys are taken from the loaded record through ToString, so a null motivation or
            ' year passes an empty string to fNum.
            strSQL = " SELECT * FROM accertamenti_motivazioni_modelli WHERE fIDMotivazione=" & Dichiarazioni.DB.fNum(tblAcc.Rows(0).Item("fIDMotivazione").ToString) & " AND AnnoRiferimento=" & Dichiarazioni.DB.fNum(tblAcc.Rows(0).Item("AnnoRiferimento").ToString)
            Dichiarazioni.DB.ExecQry(strSQL, tblMot, Nothing, Nothing)

            ' When several template rows match, the first row returned is used; the query does not
            ' order them.
            If (tblMot.Rows.Count = 0) Then Throw New Exception("Impossibile trovare un modello per l'anno e la motivazione corrente ")
            ' This ID names the template folder under PathModelli.
            idMazzoModelli = tblMot.Rows(0).Item("IDMotivazioneModello").ToString


            ' COPIO IL MODELLO ALL'INTERNO DI UNA TEMP ED LE CAMBIO ESTENSIONE IN PDF
            Dim pMod As String = IO.Path.Combine(ModelloLettera.PathModelli, idMazzoModelli)
            ' The temporary folder is named from the current time and a unique suffix, so every
            ' export gets its own copy of the template and the stored template folder is never
            ' written to.
            Dim pTmp As String = IO.Path.Combine(ModelloLettera.PathTemp, Date.Now.ToString("ddMMyyyyHHmmss") & "_" & Guid.NewGuid().ToString("N"))
            Fn.DirectoryCopy(pMod, pTmp, True)
            ' The pattern covers both .htm and .html; only the first file GetFiles returns is
            ' filled, and a folder with none makes index 0 throw.
            Dim f As String = IO.Directory.GetFiles(pTmp, "*.htm*")(0)
            ' Reading and writing with the same encoding leaves the text outside the placeholders
            ' byte-for-byte as it was.
            Dim content As String = IO.File.ReadAllText(f, System.Text.Encoding.Default)
            SostituisciSegnaposto(tblAcc, content)
            IO.File.WriteAllText(f, content, System.Text.Encoding.Default)
            ' The PDF gets the HTML file's name and folder with a .pdf extension, so it is written
            ' inside the temporary copy.
            Dim fPdf = IO.Path.ChangeExtension(f, "pdf")
            Utils.HtmlToPDF.Convert(f, fPdf)

            'COPIO IL PDF NELLA CARTELLA DI ESPORTAZIONE  
            Dim c As String = tblAcc.Rows(0).Item("fIDMotivazione").ToString
            ' Name parts are trimmed and joined with underscores even when empty: motivation 3,
            ' empty Nome and Cognome, Denominazione "Beta", progImmobileCorrente "2" and ID 15
            ' give "3___Beta_Imm2_15".
            c &= "_" & tblAcc.Rows(0).Item("Nome").ToString.Trim
            c &= "_" & tblAcc.Rows(0).Item("Cognome").ToString.Trim
            c &= "_" & tblAcc.Rows(0).Item("Denominazione").ToString.Trim
            c &= "_Imm" & progImmobileCorrente
            c &= "_" & tblAcc.Rows(0).Item("IDAccertamento").ToString
            ' Every character invalid in a file name, such as a slash inside a Denominazione,
            ' becomes an underscore so the Move below does not fail on the name.
            For Each ch As Char In IO.Path.GetInvalidFileNameChars()
                c = c.Replace(ch, "_"c)
            Next
            ' The two-argument File.Move throws when the target exists, so exporting the same
            ' record and property number twice into one folder fails on the second run.
            IO.File.Move(fPdf, IO.Path.Combine(pathOut, c & ".pdf"))

        End Sub

        ''' <summary>
        ''' Repeats EsportaPDF's steps up to the conversion, then opens the PDF from the temporary
        ''' folder instead of moving it, so nothing is written to an export folder.
        ''' </summary>
        Shared Sub AnteprimaPDF(idAccertamento As String)
            Dim strSQL As String
            Dim tblAcc As DataTable = Nothing
            Dim tblMot As DataTable = Nothing
            Dim idMazzoModelli As String

            strSQL = "  SELECT IDAccertamento,fIDMotivazione,DescrizioneMotivazione,accertamenti.CodiceFiscale,accertamenti.Cognome,accertamenti.Nome,accertamenti.Denominazione,"
            strSQL &= Dichiarazioni.DB.fDateR("accertamenti.DataNascita") & " AS FDataNascita,accertamenti.LuogoNascita,accertamenti.Indirizzo,accertamenti.IndirizzoStorico,accertamenti.CAP,accertamenti.Comune,accertamenti.Provincia,NoteAggiuntive,AnnoRiferimento,Sezione,Foglio,Numero,Denominatore,Subalterno,Categoria,Rendita,IndirizzoImmobile,CivicoImmobile,Sezione2,Foglio2,Numero2,Denominatore2,Subalterno2,Categoria2,Rendita2,IndirizzoImmobile2,CivicoImmobile2,Sezione3,Foglio3,Numero3,Denominatore3,Subalterno3,Categoria3,Rendita3,IndirizzoImmobile3,CivicoImmobile3,Sezione4,Foglio4,Numero4,Denominatore4,Subalterno4,Categoria4,Rendita4,IndirizzoImmobile4,CivicoImmobile4,"
            strSQL &= Dichiarazioni.DB.fDateR("DataLettera") & " AS FDataLettera,Protocollo,DenominazioneResponsabile,AnnoDa,AnnoA,Anni  "
            strSQL &= " FROM (accertamenti "
            strSQL &= "     LEFT JOIN accertamenti_motivazioni ON accertamenti.fIDMotivazione=accertamenti_motivazioni.IDMotivazione) "
            strSQL &= " WHERE IDAccertamento=" & Dichiarazioni.DB.fNum(idAccertamento)
            Dichiarazioni.DB.ExecQry(strSQL, tblAcc, Nothing, Nothing)

            strSQL = " SELECT * FROM accertamenti_motivazioni_modelli WHERE fIDMotivazione=" & Dichiarazioni.DB.fNum(tblAcc.Rows(0).Item("fIDMotivazione").ToString) & " AND AnnoRiferimento=" & Dichiarazioni.DB.fNum(tblAcc.Rows(0).Item("AnnoRiferimento").ToString)
            Dichiarazioni.DB.ExecQry(strSQL, tblMot, Nothing, Nothing)

            If (tblMot.Rows.Count = 0) Then Throw New Exception("Impossibile trovare un modello per l'anno e la motivazione corrente ")
            idMazzoModelli = tblMot.Rows(0).Item("IDMotivazioneModello").ToString


            ' COPIO IL MODELLO ALL'INTERNO DI UNA TEMP ED LE CAMBIO ESTENSIONE IN PDF
            Dim pMod As String = IO.Path.Combine(ModelloLettera.PathModelli, idMazzoModelli)
            ' Named like the export's working folder, so a preview never shares a working copy
            ' with another preview or an export.
            Dim pTmp As String = IO.Path.Combine(ModelloLettera.PathTemp, Date.Now.ToString("ddMMyyyyHHmmss") & "_" & Guid.NewGuid().ToString("N"))

            Fn.DirectoryCopy(pMod, pTmp, True)
            Dim f As String = IO.Directory.GetFiles(pTmp, "*.htm*")(0)

            Dim content As String = IO.File.ReadAllText(f, System.Text.Encoding.Default)
            ' content is passed ByRef and comes back with every placeholder replaced before it is
            ' written over the copied HTML.
            SostituisciSegnaposto(tblAcc, content)
            IO.File.WriteAllText(f, content, System.Text.Encoding.Default)

            Dim fPdf = IO.Path.ChangeExtension(f, "pdf")
            Utils.HtmlToPDF.Convert(f, fPdf)

            ' Process.Start returns without waiting for the viewer, and the PDF stays in the
            ' temporary folder while it is open.
            Process.Start(fPdf)
        End Sub


    End Class

End Namespace
