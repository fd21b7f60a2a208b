''' <summary>
''' Holds one row of the utenti table as string and boolean properties and moves it to and from the
''' database through the shared DB helper. Carica fills every property from a row, Salva inserts the
''' properties under a new id from DB.ProssimoID, and Modifica writes them back over the row whose
''' id is in IDUtente, so an instance must carry the right IDUtente before Modifica, usually set by
''' Carica. The search methods return DataTables that join utenti with profili, Comuni and
''' profilifunzioni and are filtered by their arguments. SincronizzaCredenzialiProdotti copies each
''' username and password from the core database into the Utenti table of each product whose
''' connection is valid.
''' </summary>
Public Class Utente

    ''' <summary>
    ''' Amministratore compares Ruolo, which Carica fills from fidprofilo, with this value;
    ''' EAmministratore repeats the same test with its own literal, while Elimina checks the same
    ''' literal against the user id rather than the profile.
    ''' </summary>
    Public Const IDAmministratore = "0" 'utente standard individuato dal database
    ''' <summary>
    ''' Chooses the profile-function filter that Ricerca applies: Tutti adds none, Responsabili
    ''' keeps users whose profile has the responsabile-procedimento function, and
    ''' ResponsabiliReferenti also admits the referente function.
    ''' </summary>
    Public Enum TipoUtentiVisualizzati
        Tutti = 0
        Responsabili = 1
        ResponsabiliReferenti = 2
    End Enum

    Private _CodiceFiscale As String
    Private _Cognome As String
    ''' <summary>
    ''' Holds the ISTAT code from fcodice_istat, not a town name; Ricerca and RicercaSingolo join it
    ''' to comuni.codice_istat to get the name, province and postcode.
    ''' </summary>
    Private _Comune As String
    Private _Denominazione As String
    ''' <summary>
    ''' Kept as text; every query that uses it, as a filter or as a value, passes it through
    ''' DB.fNum.
    ''' </summary>
    Private _IDUtente As String
    Private _Indirizzo As String
    Private _Nome As String
    Private _PartitaIVA As String
    ''' <summary>
    ''' Stored in the password column, which Modifica and Salva write in brackets;
    ''' SincronizzaCredenzialiProdotti copies the same column to the product databases.
    ''' </summary>
    Private _Password As String
    Private _PosizioneResponsabile As String
    ''' <summary>
    ''' Holds the profile id from fidprofilo and is written back with DB.fNum, so it must hold text
    ''' that helper can format as a number.
    ''' </summary>
    Private _Ruolo As String
    Private _UfficioAppartenenza As String
    Private _Username As String
    Private _SettoreDefault As String
    ''' <summary>
    ''' Both flags are parsed by DB.Bool from the column text on load and written with DB.fBool.
    ''' </summary>
    Private _Bloccato As Boolean
    ''' <summary>
    ''' Several rows may carry this flag; Modifica only touches this row and never clears it on
    ''' other users, and OttieniIDPredefinitoAccertamenti returns just the first flagged row.
    ''' </summary>
    Private _PredefinitoAccertamento As Boolean

    Public Property CodiceFiscale() As String
        Get
            Return _CodiceFiscale
        End Get
        Set(ByVal Value As String)
            _CodiceFiscale = Value
        End Set
    End Property

    Public Property Cognome() As String
        Get
            Return _Cognome
        End Get
        Set(ByVal Value As String)
            _Cognome = Value
        End Set
    End Property
    Public Property Comune() As String
        Get
            Return _Comune
        End Get
        Set(ByVal Value As String)
            _Comune = Value
        End Set
    End Property
    Public Property Denominazione() As String
        Get
            Return _Denominazione
        End Get
        Set(ByVal Value As String)
            _Denominazione = Value
        End Set
    End Property
    Public Property IDUtente() As String
        Get
            Return _IDUtente
        End Get
        Set(ByVal Value As String)
            _IDUtente = Value
        End Set
    End Property
    Public Property Indirizzo() As String
        Get
            Return _Indirizzo
        End Get
        Set(ByVal Value As String)
            _Indirizzo = Value
        End Set
    End Property
    Public Property Nome() As String
        Get
            Return _Nome
        End Get
        Set(ByVal Value As String)
            _Nome = Value
        End Set
    End Property
    Public Property PartitaIVA() As String
        Get
            Return _PartitaIVA
        End Get
        Set(ByVal Value As String)
            _PartitaIVA = Value
        End Set
    End Property
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal Value As String)
            _Password = Value
        End Set
    End Property
    Public Property PosizioneResponsabile() As String
        Get
            Return _PosizioneResponsabile
        End Get
        Set(ByVal Value As String)
            _PosizioneResponsabile = Value
        End Set
    End Property
    Public Property Ruolo() As String
        Get
            Return _Ruolo
        End Get
        Set(ByVal Value As String)
            _Ruolo = Value
        End Set
    End Property
    Public Property UfficioAppartenenza() As String
        Get
            Return _UfficioAppartenenza
        End Get
        Set(ByVal Value As String)
            _UfficioAppartenenza = Value
        End Set
    End Property
    Public Property Username() As String
        Get
            Return _Username
        End Get
        Set(ByVal Value As String)
            _Username = Value
        End Set
    End Property

    Public Property SettoreDefault As String
        Get
            Return _SettoreDefault
        End Get
        Set(ByVal value As String)
            _SettoreDefault = value
        End Set
    End Property

    Public Property Bloccato As Boolean
        Get
            Return _Bloccato
        End Get
        Set(ByVal value As Boolean)
            _Bloccato = value
        End Set
    End Property

    Public Property PredefinitoAccertamento As Boolean
        Get
            Return _PredefinitoAccertamento
        End Get
        Set(ByVal value As Boolean)
            _PredefinitoAccertamento = value
        End Set
    End Property

    ''' <summary>
    ''' Ottiene un valore che indica se l'utente corrente è amministratore
    ''' </summary>
    Public ReadOnly Property Amministratore As Boolean
        Get
            ' True only when Ruolo is exactly the text "0"; before Carica, Ruolo is Nothing, which
            ' VB compares as an empty string, so the result is False, and so is it for "00" or "
            ' 0".
            Return Ruolo = IDAmministratore
        End Get
    End Property

    ''' <summary>
    ''' Loads the user with the given id into this instance, overwriting every property. Row 0 is
    ''' read without a count check, so an id with no row raises an exception at the first
    ''' dt.Rows(0), before any property has been changed.
    ''' </summary>
    Public Sub Carica(ByVal IDUtente As String)
        Dim dt As New DataTable

        DB.ExecQry("SELECT * FROM utenti WHERE idutente=" & DB.fNum(IDUtente), dt)

        ' ToString turns a DBNull column into an empty string, so missing values load as "" rather
        ' than Nothing.
        Me.IDUtente = dt.Rows(0).Item("idutente").ToString
        Me.Denominazione = dt.Rows(0).Item("denominazione").ToString
        Me.Indirizzo = dt.Rows(0).Item("indirizzo").ToString
        ' The comune is loaded as its ISTAT code; only the search methods resolve it to a readable
        ' name.
        Me.Comune = dt.Rows(0).Item("fcodice_istat").ToString
        Me.CodiceFiscale = dt.Rows(0).Item("codicefiscale").ToString
        Me.Cognome = dt.Rows(0).Item("cognome").ToString
        Me.Nome = dt.Rows(0).Item("nome").ToString
        Me.PartitaIVA = dt.Rows(0).Item("partitaiva").ToString
        Me.Password = dt.Rows(0).Item("password").ToString
        Me.PosizioneResponsabile = dt.Rows(0).Item("posizioneresponsabile").ToString
        Me.Ruolo = dt.Rows(0).Item("fidprofilo").ToString
        Me.UfficioAppartenenza = dt.Rows(0).Item("ufficioappartenenza").ToString
        Me.Username = dt.Rows(0).Item("username").ToString
        ' The column value is turned to text before DB.Bool, so that helper always receives the
        ' string form of the stored value.
        Me.Bloccato = DB.Bool(dt.Rows(0).Item("bloccato").ToString)
        Me.PredefinitoAccertamento = DB.Bool(dt.Rows(0).Item("predefinitoAccertamenti").ToString)
        Me.SettoreDefault = dt.Rows(0).Item("fidsettore").ToString

    End Sub

    ''' <summary>
    ''' Deletes the user with id IDuten and neither reads nor resets this instance's properties. It
    ''' either throws or returns True, never False.
    ''' </summary>
    Public Function Elimina(ByVal IDuten As String) As Boolean
        ' The id "0" is refused outright, whatever profile that row has.
        If IDuten = "0" Then
            Throw New Exception("Impossibile eliminare l'utente amministratore principale")
        End If

        'Controllo integrità referenziale (se ci sono o meno attività)
        If DB.IntegrityByField("fidutente", "attivita", IDuten) Then
            ' Reached when DB.IntegrityByField returns True for fidutente in attivita; the DELETE
            ' below then never runs.
            Throw New Exception("Impossibile eliminare l'utente poichè associato ad un'attivita")
        End If

        'Effetua l'eliminazione
        DB.ExecQry("DELETE FROM utenti WHERE idutente=" & DB.fNum(IDuten))

        ' The DELETE's affected row count is not checked, so an id that matches no row still
        ' returns True.
        Return True
    End Function

    ''' <summary>
    ''' Overwrites every column but idutente of the row whose id is IDUtente, so properties never
    ''' set are written as whatever DB.fStr and DB.fNum produce for Nothing instead of being
    ''' skipped. Load with Carica first and change only what should differ; the number of rows the
    ''' UPDATE touched is not checked.
    ''' </summary>
    Public Sub Modifica()
        ' Text goes through DB.fStr and ids through DB.fNum, the same pairing Salva uses, and the
        ' password column stays bracketed in both.
        DB.ExecQry("UPDATE utenti " & _
                    "SET " & _
                    " denominazione=" & DB.fStr(Me.Denominazione) & _
                    ", codicefiscale=" & DB.fStr(Me.CodiceFiscale) & _
                    ", partitaiva=" & DB.fStr(Me.PartitaIVA) & _
                    ", cognome=" & DB.fStr(Me.Cognome) & _
                    ", nome=" & DB.fStr(Me.Nome) & _
                    ", indirizzo=" & DB.fStr(Me.Indirizzo) & _
                    ", fcodice_istat=" & DB.fStr(Me.Comune) & _
                    ", posizioneresponsabile=" & DB.fStr(Me.PosizioneResponsabile) & _
                    ", ufficioappartenenza=" & DB.fStr(Me.UfficioAppartenenza) & _
                    ", fidprofilo=" & DB.fNum(Me.Ruolo) & _
                    ", username=" & DB.fStr(Me.Username) & _
                    ", [password]=" & DB.fStr(Me.Password) & _
                    ", bloccato=" & DB.fBool(Me.Bloccato) & _
                    ", predefinitoAccertamenti=" & DB.fBool(Me.PredefinitoAccertamento) & _
                    ", fidsettore=" & DB.fNum(Me.SettoreDefault) & _
                    " WHERE idutente=" & DB.fNum(Me.IDUtente))
    End Sub

    ''' <summary>
    ''' Inserts this instance as a new row under the id from DB.ProssimoID, ignoring any IDUtente
    ''' already set. The new id is not stored back into IDUtente, so a later Modifica on the same
    ''' instance targets the old IDUtente, not the new row.
    ''' </summary>
    Public Sub Salva()
        Dim NewID = DB.ProssimoID("idutente", "utenti")
        ' The column list must match the VALUES order below one for one: fidsettore,
        ' predefinitoAccertamenti and bloccato come last, in that order, unlike the order in
        ' Modifica.
        DB.ExecQry(" INSERT INTO utenti " & _
                    "(idutente,  denominazione,  codicefiscale,  partitaiva,  cognome,  nome,  indirizzo,  fcodice_istat,  " & _
                    "posizioneresponsabile,  ufficioappartenenza,  fidprofilo,  username,  [password],  fidsettore,  " & _
                    "predefinitoAccertamenti,  bloccato) " & _
                    "VALUES " & _
                    "(" & DB.fNum(NewID) & "," & DB.fStr(Me.Denominazione) & "," & DB.fStr(Me.CodiceFiscale) & "," & DB.fStr(Me.PartitaIVA) & _
                        "," & DB.fStr(Me.Cognome) & "," & DB.fStr(Me.Nome) & "," & DB.fStr(Me.Indirizzo) & "," & DB.fStr(Me.Comune) & _
                        "," & DB.fStr(Me.PosizioneResponsabile) & "," & DB.fStr(Me.UfficioAppartenenza) & "," & DB.fNum(Me.Ruolo) & "," & DB.fStr(Me.Username) & "," & DB.fStr(Me.Password) & _
                        "," & DB.fNum(Me.SettoreDefault) & _
                        "," & DB.fBool(Me.PredefinitoAccertamento) & _
                        "," & DB.fBool(Me.Bloccato) & " )")
    End Sub

#Region "Ricerca"
    ''' <summary>
    ''' Returns zero or one row for idutente, with the comune name, province, postcode and profile
    ''' description resolved; the LEFT OUTER JOINs keep the user when fidprofilo or fcodice_istat
    ''' matches nothing, leaving those columns null.
    ''' </summary>
    Public Function RicercaSingolo(ByVal idutente As String) As DataTable
        Dim dt As New DataTable
        Dim strSql As String

            strSql = "SELECT utenti.idutente, utenti.codicefiscale, utenti.denominazione, utenti.cognome, utenti.nome, utenti.indirizzo, comuni.comune, comuni.provincia, comuni.cap, " & _
        " profili.descrizione " & _
        " FROM (utenti utenti " & _
        " LEFT OUTER JOIN " & _
        " profili " & _
        " ON (utenti.fidprofilo = profili.idprofilo)) " & _
        " LEFT OUTER JOIN " & _
        " Comuni " & _
        " ON (utenti.fcodice_istat = comuni.codice_istat) " & _
                     " WHERE utenti.idutente=" & DB.fNum(idutente)

        DB.ExecQry(strSql, dt)

        Return dt
    End Function

    ''' <summary>
    ''' colonneElenco and colonneOrdinamento are placed into the SQL as given, so callers must pass
    ''' valid column lists, qualified where a name exists in more than one joined table. The
    ''' profilifunzioni join gives one row per function of the user's profile and no DISTINCT is
    ''' added, so a user can appear several times.
    ''' </summary>
    Public Function Cerca(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroIDUtente As String) As DataTable
        Dim dt As DataTable = Nothing
        Dim strSql As String

        strSql = " SELECT " & colonneElenco
        strSql += " FROM ((utenti utenti " & _
        " LEFT OUTER JOIN " & _
        " profili" & _
        " ON utenti.fidprofilo = profili.idprofilo) " & _
        " LEFT OUTER JOIN " & _
        " Comuni" & _
            " ON utenti.fcodice_istat = comuni.codice_istat) " & _
        " LEFT OUTER JOIN " & _
        " profilifunzioni" & _
        " ON profili.idprofilo = profilifunzioni.fidprofilo " & _
        " WHERE 1=1 "

        ' Trim is called on filtroIDUtente, so it must not be Nothing; a blank value adds no
        ' condition, and WHERE 1=1 lets each optional condition start with AND.
        If filtroIDUtente.Trim <> "" Then strSql += " AND  idutente=" & DB.fNum(filtroIDUtente)

        ' With no ordering columns the rows come back in whatever order the database returns them.
        If colonneOrdinamento.Trim <> "" Then strSql += " ORDER BY " & colonneOrdinamento

        DB.ExecQry(strSql, dt)

        Return dt
    End Function

    ''' <summary>
    ''' Reads only from utenti through the connection passed in rather than the shared DB, which
    ''' lets SincronizzaCredenzialiProdotti query the core database directly. colonneOrdinamento
    ''' must not be Nothing, since Trim is called on it.
    ''' </summary>
    Public Function Ricerca(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal db As Orm.Data.OrmDb) As DataTable
        Dim dt As New DataTable
        Dim strSql As String

        ' For example ("username,password", "username") gives SELECT username,password FROM utenti
        ' ORDER BY username; the space after utenti keeps ORDER BY apart from the table name.
        strSql = "SELECT " & colonneElenco & " FROM utenti " & _
                 If(colonneOrdinamento.Trim <> "", "ORDER BY " & colonneOrdinamento, "")

        ' VB names are case-insensitive, so inside this method db and DB both mean the parameter,
        ' not the shared helper.
        db.ExecQry(strSql, dt)

        Return dt
    End Function
    ''' <summary>
    ''' Each non-empty text argument adds an AND LIKE '%value%' condition, so ("", "", "Ros", "",
    ''' Tutti) matches any surname containing Ros; Nothing counts as empty here, and all four empty
    ''' with Tutti returns every user. DISTINCT collapses the duplicate rows that the
    ''' profilifunzioni join produces.
    ''' </summary>
    Public Function Ricerca(ByVal Denominazione As String, ByVal CodiceFiscale As String, ByVal Cognome As String, ByVal Nome As String, ByVal visualizasolo As TipoUtentiVisualizzati) As DataTable
        Dim dt As New DataTable
        Dim strSql As String

        strSql = "SELECT DISTINCT utenti.idutente, utenti.codicefiscale, utenti.denominazione, utenti.cognome, utenti.nome, utenti.indirizzo, comuni.comune, comuni.provincia, comuni.cap, " & _
        " profili.descrizione " & _
        " FROM ((utenti utenti " & _
        " LEFT OUTER JOIN " & _
        " profili" & _
        " ON utenti.fidprofilo = profili.idprofilo) " & _
        " LEFT OUTER JOIN " & _
        " Comuni" & _
            " ON utenti.fcodice_istat = comuni.codice_istat) " & _
        " LEFT OUTER JOIN " & _
        " profilifunzioni" & _
        " ON profili.idprofilo = profilifunzioni.fidprofilo " & _
        " WHERE 1=1 "

        ' DB.fStr quotes the whole pattern, wildcards included, so any % or _ inside the argument
        ' also acts as a LIKE wildcard.
        If Denominazione <> "" Then strSql += " AND denominazione LIKE " & DB.fStr("%" & Denominazione & "%")
        If CodiceFiscale <> "" Then strSql += " AND codicefiscale LIKE " & DB.fStr("%" & CodiceFiscale & "%")
        If Cognome <> "" Then strSql += " AND cognome LIKE " & DB.fStr("%" & Cognome & "%")
        If Nome <> "" Then strSql += " AND nome LIKE " & DB.fStr("%" & Nome & "%")

        ' Tutti matches no Case and adds no condition; the function ids come from Funzione.Elenco
        ' through Fn.cnInt.
        Select Case visualizasolo
            Case TipoUtentiVisualizzati.Responsabili
                strSql += " AND profilifunzioni.fidfunzione=" & DB.fNum(Fn.cnInt(Funzione.Elenco.AttivitaResponsabileProcedimento))
            Case TipoUtentiVisualizzati.ResponsabiliReferenti
                ' The OR pair is put in brackets so it binds as a single condition after the
                ' preceding ANDs; without them a referente match would bypass the name filters.
                strSql += " AND (profilifunzioni.fidfunzione=" & DB.fNum(Fn.cnInt(Funzione.Elenco.AttivitaResponsabileProcedimento))
                strSql += " OR profilifunzioni.fidfunzione=" & DB.fNum(Fn.cnInt(Funzione.Elenco.AttivitaReferente)) & ")"
        End Select

        strSql += " ORDER BY utenti.cognome"
        DB.ExecQry(strSql, dt)

        Return dt
    End Function
#End Region

    ''' <summary>
    ''' Returns idutente with a descrizione made of denominazione, cognome and nome joined by
    ''' spaces, sorted by that descrizione, since ORDER BY 2 means the second selected column.
    ''' </summary>
    Public Function OttieniLista() As DataTable
        Dim dt As New DataTable
        DB.ExecQry("SELECT idutente,denominazione + ' ' + cognome + ' '+ nome AS descrizione FROM utenti ORDER BY 2", dt)
        Return dt
    End Function

    ''' <summary>
    ''' Shared, so it needs no instance; it builds the same text as OttieniLista for one user and
    ''' raises an exception at Rows(0) when the id has no row.
    ''' </summary>
    Public Shared Function OttieniIntestazioneUtente(ByVal idutente As String) As String
        Dim dt As New DataTable
        DB.ExecQry("SELECT denominazione + ' ' + cognome + ' ' + nome FROM utenti WHERE idutente=" & DB.fNum(idutente), dt)
        Return dt.Rows(0).Item(0).ToString
    End Function

    ''' <summary>
    ''' True when at least one row has this username, with the comparison done by the database. The
    ''' current user is not excluded, so checking a loaded user's own unchanged username also gives
    ''' True.
    ''' </summary>
    Public Function ControllaUsernameEsiste(ByVal username As String) As Boolean
        Dim dt As New DataTable
        DB.ExecQry("SELECT * FROM utenti WHERE username=" & DB.fStr(username), dt)
        Return dt.Rows.Count > 0
    End Function

    ''' <summary>
    ''' Reads fidprofilo from the database for the given id instead of using Ruolo, so it follows
    ''' the stored row even when this instance holds older data. An unknown id raises at Rows(0),
    ''' and a null fidprofilo gives "" and so False.
    ''' </summary>
    Public Function EAmministratore(ByVal idutent As String) As Boolean
        Dim dt As New DataTable
        Dim strSql As String
        Dim prof As String

        strSql = "SELECT fidprofilo FROM utenti WHERE idutente=" & DB.fNum(idutent)
        DB.ExecQry(strSql, dt)

        prof = dt.Rows(0).Item(0).ToString

        If prof = "0" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Ottiene l'utente predefinito per gli accertamenti che viene popolato all'atto della creazione di un'azione
    ''' </summary>
    Public Function OttieniIDPredefinitoAccertamenti() As String
        'Esegue la ricerca dell'utente che risulta preimpostato come predefinito per gli accertamenti
        Dim strSql As String
        Dim dt As DataTable = Nothing

        ' Stays String.Empty when no row has the flag set, so callers must treat "" as no default
        ' user.
        Dim idRicercaPredefinito As String = String.Empty

        strSql = " SELECT idutente FROM utenti WHERE predefinitoAccertamenti=1"
        DB.ExecQry(strSql, dt)

        If dt.Rows.Count > 0 Then
            ' With more than one flagged user, which one comes first depends on the database's row
            ' order, since the query has no ORDER BY.
            idRicercaPredefinito = dt.Rows(0).Item("idutente").ToString
        End If

        Return idRicercaPredefinito
    End Function

    ''' <summary>
    ''' Replaces the Utenti table of each licensed product database with the username and password
    ''' pairs of the core users. The connections are set up for the products first and set back to
    ''' the program's at the end; if a statement throws in between, that reset is not reached.
    ''' </summary>
    Public Shared Sub SincronizzaCredenzialiProdotti()
        ' A connection of its own: Nothing would re-point the shared DB at the product database.
        Dim connCore As New Orm.Data.OrmDb
        ' Each product connection starts as Nothing; the later ExecQry calls rely on
        ' InizializzaConnessioneDatabaseProdotti having assigned the ones whose product is valid.
        Dim connIci As Orm.Data.OrmDb = Nothing
        Dim connTarsu As Orm.Data.OrmDb = Nothing
        Dim connRedditiPF As Orm.Data.OrmDb = Nothing
        Dim connDocFa As Orm.Data.OrmDb = Nothing
        Dim connRuolo As Orm.Data.OrmDb = Nothing
        Dim connCatasto As Orm.Data.OrmDb = Nothing
        Dim connFacility As Orm.Data.OrmDb = Nothing
        Dim connLeggiDatiTares As Orm.Data.OrmDb = Nothing
        Dim connEnc As Orm.Data.OrmDb = Nothing
        Dim dtUtenti As DataTable

        'Ottiene un datbase di tipo core per ottenere gli utenti
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, connCore)
        ' Both setups use Prodotto and must run before the Ricerca call and the inserts, which
        ' read and write through these connections.
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Prodotto, connIci, connTarsu, connRedditiPF, connDocFa, connRuolo, connCatasto, connFacility, connLeggiDatiTares, connEnc)
        'Ottiene gli utenti dal database core
        dtUtenti = (New Utente).Ricerca("username,password", "", connCore)

        ' Every product block follows the same pattern: skip unless the product's license
        ' connection is valid, empty its Utenti table, then insert one row per core user. A
        ' product that fails the check keeps its old rows.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Catasto)) Then
            'Ricanella la tabella
            connCatasto.ExecQry("DELETE FROM Utenti")

            ' ut comes out as Object, so ut("username") is resolved at run time against the
            ' DataRow.
            For Each ut In dtUtenti.Rows
                ' Each product quotes values with its own fStr helper, here DBCatasto, matching
                ' that product's database.
                connCatasto.ExecQry("INSERT INTO Utenti(Username,Password) VALUES (" & _
                                DBCatasto.fStr(ut("username").ToString) & "," & _
                                DBCatasto.fStr(ut("password").ToString) & ")")
            Next
        End If

        ' Same pattern for DocFa, quoting with DBDocfa.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.DocFa)) Then
            'Ricanella la tabella
            connDocFa.ExecQry("DELETE FROM Utenti")

            For Each ut In dtUtenti.Rows
                connDocFa.ExecQry("INSERT INTO Utenti(Username,Password) VALUES (" & _
                                DBDocfa.fStr(ut("username").ToString) & "," & _
                                DBDocfa.fStr(ut("password").ToString) & ")")
            Next
        End If

        ' Same pattern for ICI, through connIci and DBIci.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.ICI)) Then
            'Ricanella la tabella
            connIci.ExecQry("DELETE FROM Utenti")

            For Each ut In dtUtenti.Rows
                connIci.ExecQry("INSERT INTO Utenti(Username,Password) VALUES (" & _
                                DBIci.fStr(ut("username").ToString) & "," & _
                                DBIci.fStr(ut("password").ToString) & ")")
            Next
        End If

        ' Same pattern for RedditiPF, through connRedditiPF and DBRedditi.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.RedditiPF)) Then
            'Ricanella la tabella
            connRedditiPF.ExecQry("DELETE FROM Utenti")

            For Each ut In dtUtenti.Rows
                connRedditiPF.ExecQry("INSERT INTO Utenti(Username,Password) VALUES (" & _
                                DBRedditi.fStr(ut("username").ToString) & "," & _
                                DBRedditi.fStr(ut("password").ToString) & ")")
            Next
        End If

        ' Same pattern for Ruolo, through connRuolo and DBRuolo.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Ruolo)) Then
            'Ricanella la tabella
            connRuolo.ExecQry("DELETE FROM Utenti")

            For Each ut In dtUtenti.Rows
                connRuolo.ExecQry("INSERT INTO Utenti(Username,Password) VALUES (" & _
                                DBRuolo.fStr(ut("username").ToString) & "," & _
                                DBRuolo.fStr(ut("password").ToString) & ")")
            Next
        End If

        ' The TIA license gates the connection named connTarsu, whose values are quoted with
        ' DBTarsu.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.TIA)) Then
            'Ricanella la tabella
            connTarsu.ExecQry("DELETE FROM Utenti")

            For Each ut In dtUtenti.Rows
                connTarsu.ExecQry("INSERT INTO Utenti(Username,Password) VALUES (" & _
                                DBTarsu.fStr(ut("username").ToString) & "," & _
                                DBTarsu.fStr(ut("password").ToString) & ")")
            Next
        End If

        ' Same pattern for FacilityTares, through connFacility and DBFacilityTares.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.FacilityTares)) Then
            'Ricanella la tabella
            connFacility.ExecQry("DELETE FROM Utenti")

            For Each ut In dtUtenti.Rows
                connFacility.ExecQry("INSERT INTO Utenti(Username,Password) VALUES (" & _
                                DBFacilityTares.fStr(ut("username").ToString) & "," & _
                                DBFacilityTares.fStr(ut("password").ToString) & ")")
            Next
        End If

        ' Same pattern for LeggiDatiTares, through connLeggiDatiTares and DBLeggiDatiTares.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LeggiDatiTares)) Then
            'Ricanella la tabella
            connLeggiDatiTares.ExecQry("DELETE FROM Utenti")

            For Each ut In dtUtenti.Rows
                connLeggiDatiTares.ExecQry("INSERT INTO Utenti(Username,Password) VALUES (" & _
                                DBLeggiDatiTares.fStr(ut("username").ToString) & "," & _
                                DBLeggiDatiTares.fStr(ut("password").ToString) & ")")
            Next
        End If

        ' Same pattern for Enc, through connEnc and DBEnc.
        If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Enc)) Then
            'Ricanella la tabella
            connEnc.ExecQry("DELETE FROM Utenti")

            For Each ut In dtUtenti.Rows
                connEnc.ExecQry("INSERT INTO Utenti(Username,Password) VALUES (" & _
                                DBEnc.fStr(ut("username").ToString) & "," & _
                                DBEnc.fStr(ut("password").ToString) & ")")
            Next
        End If

        ' The product connections and the connection kind are shared: back to those of the program.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, connCore)
        ' Called with no arguments, after the core connection has been set back to Automatica; it
        ' runs only when every block above completed without an exception.
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
    End Sub

End Class
