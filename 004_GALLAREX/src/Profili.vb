' Records audit entries and manages user profiles together with the functions each profile grants.
' Log.Registra writes one auditlog row tagged with the current user id, the database time and a
' host address, and Log.OttieniLog reads those rows back through optional filters. Profilo holds
' one profile's fields and its Funzione list. Carica fills them from the database, and Inserisci,
' Modfica and Elimina write them back. Each of the three write methods ends with a Log.Registra
' call.
Imports System.Net


Public Class Log

    Public Shared Sub Registra(operazione As String, Optional datiold As String = "", Optional datinew As String = "")

        Dim indirizzoIP As String
        Try
            ' The address is that of the machine running this code, taken from its own host name.
            ' Any lookup failure, including an empty AddressList, falls back to the fixed text.
            indirizzoIP = Dns.GetHostEntry(Dns.GetHostName()).AddressList(0).ToString
        Catch ex As Exception
            indirizzoIP = "Non disponibile"
        End Try

        Dim nuovoid As String = DB.ProssimoID("idlog", "auditlog")
        Dim sInsertSQL As String
        ' The user id is read from Sicurezza.UtenteInformazioni at call time. The timestamp comes
        ' from the SQL Now() function, not from this machine's clock.
        sInsertSQL = " INSERT INTO auditlog(idlog,operazione,datiold,datinew,fidutente,data,ip) VALUES (" & DB.fNum(nuovoid) & "," & DB.fStr(operazione) & "," & DB.fStr(datiold) & "," & DB.fStr(datinew) & "," & DB.fNum(Sicurezza.UtenteInformazioni.IDUtente) & ",Now()," & DB.fStr(indirizzoIP) & ")"
        DB.ExecQry(sInsertSQL)

    End Sub

    Public Shared Function OttieniLog(Utente As String, operazione As String, dal As String, al As String) As DataTable

        OttieniLog = New DataTable
        Dim sSQL As String

        ' WHERE 1=1 lets every optional filter below be appended with the same leading AND. An
        ' empty argument skips its filter.
        sSQL = " SELECT auditlog.idlog,auditlog.data,auditlog.operazione,utenti.username,utenti.denominazione,utenti.nome,utenti.cognome " & _
                " FROM auditlog LEFT outer JOIN utenti ON auditlog.fidutente=utenti.idutente " & _
                " WHERE 1=1 "

        If operazione <> "" Then
            sSQL = sSQL & " AND auditlog.operazione LIKE " & DB.fStr("%" & operazione & "%")
        End If

        If Utente <> "" Then
            ' For example, Utente "ross" matches any row whose denominazione, cognome and nome,
            ' joined with spaces, contain "ross" anywhere.
            sSQL = sSQL & " AND utenti.denominazione + ' ' + utenti.cognome + ' ' + utenti.nome LIKE " & DB.fStr("%" & Utente & "%")
        End If

        If dal <> "" Then
            ' Both date bounds are inclusive, and either one may be given alone.
            sSQL &= " AND data>=" & DB.fDateCmp(dal)
        End If

        If al <> "" Then
            sSQL &= " AND data<=" & DB.fDateCmp(al)
        End If

        sSQL = sSQL & " ORDER BY data DESC"

        DB.ExecQry(sSQL, OttieniLog)

    End Function
End Class

Public Class Profilo

    Public Const IDAmministratore As String = "0"

    Private _IDProfilo As String

    Public Property IDProfilo() As String
        Get
            Return _IDProfilo
        End Get
        Set(ByVal value As String)
            _IDProfilo = value
        End Set
    End Property

    Private _Descrizione As String

    Public Property Descrizione() As String
        Get
            Return _Descrizione
        End Get
        Set(ByVal value As String)
            _Descrizione = value
        End Set
    End Property

    Private _fIDMascheraAvvio As String

    Public Property fIDMascheraAvvio() As String
        Get
            Return _fIDMascheraAvvio
        End Get
        Set(ByVal value As String)
            _fIDMascheraAvvio = value
        End Set
    End Property

    Private _FunzioniAssociate As New List(Of Funzione)

    Public Property FunzioniAssociate() As List(Of Funzione)
        Get
            Return _FunzioniAssociate
        End Get
        Set(ByVal value As List(Of Funzione))
            _FunzioniAssociate = value
        End Set
    End Property

    ''' <summary>
    ''' Matching compares strings, using the enum's numeric value. An Elenco member worth 5 matches
    ''' a Funzione whose IDFunzione is "5". An empty list always yields False.
    ''' </summary>
    Public Function FunzioneAbilitata(idfunz As Funzione.Elenco) As Boolean
        For Each func As Funzione In FunzioniAssociate
            If func.IDFunzione = CInt(idfunz).ToString Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub Carica(IdProf As String)

        Dim dt As New DataTable

        DB.ExecQry("SELECT * FROM profili WHERE idprofilo=" & DB.fNum(IdProf), dt)

        ' Rows(0) assumes the id exists; an unknown id raises an exception here.
        Me.IDProfilo = dt.Rows(0).Item("idprofilo").ToString
        Me.Descrizione = dt.Rows(0).Item("descrizione").ToString
        Me.fIDMascheraAvvio = dt.Rows(0).Item("fIDMascheraAvvio").ToString

        ' The function list is replaced as a whole by the one stored for this profile.
        Me.FunzioniAssociate = Funzione.OttieniFunzioniProfilo(IdProf)

    End Sub

    Public Sub Elimina(IdProf As String)

        ' Profile "0" can never be deleted. Deletion also stops with an exception when
        ' IntegrityByField reports the id in utenti.fidprofilo.
        If IdProf = IDAmministratore Then
            Throw New Exception("Impossibile eliminare il profilo di amministratore")
        End If

        If DB.IntegrityByField("fidprofilo", "utenti", IdProf) Then
            Throw New Exception("Impossibile eliminare il profilo, poichè in uso")
        End If

        ' The profile row and its links in profilifunzioni and AgevolazioniProfiliMotivazioni are
        ' removed by three separate statements.
        DB.ExecQry("DELETE FROM profili WHERE idprofilo=" & DB.fNum(IdProf))
        DB.ExecQry("DELETE FROM profilifunzioni WHERE fidprofilo=" & DB.fNum(IdProf))

        DB.ExecQry("DELETE FROM AgevolazioniProfiliMotivazioni WHERE fIDProfilo=" & DB.fNum(IdProf))

        Log.Registra("Eliminato profilo con ID=" & IdProf, "", "")

    End Sub

    Public Sub Inserisci()

        Dim nuovoid As String = DB.ProssimoID("idprofilo", "profili")
        ' The id from ProssimoID is used for the profile row and for every link row. Me.IDProfilo
        ' is left unchanged.
        DB.ExecQry("INSERT INTO profili(idprofilo,descrizione,fIDMascheraAvvio) VALUES (" & DB.fNum(nuovoid) & "," & DB.fStr(Me.Descrizione) & "," & DB.fNum(Me.fIDMascheraAvvio) & ")")

        For Each f As Funzione In Me.FunzioniAssociate
            DB.ExecQry("INSERT INTO profilifunzioni(fidprofilo,fidfunzione) VALUES (" & DB.fNum(nuovoid) & "," & DB.fNum(f.IDFunzione) & ")")
        Next

        Log.Registra("Creato nuovo profilo con ID=" & nuovoid, "", "")

    End Sub

    Public Sub Modfica()

        DB.ExecQry("UPDATE profili SET descrizione=" & DB.fStr(Me.Descrizione) & ",fIDMascheraAvvio=" & DB.fNum(Me.fIDMascheraAvvio) & " WHERE idprofilo=" & DB.fNum(Me.IDProfilo))

        ' Links are rewritten by deleting them all and reinserting the current list.
        ' FunzioniAssociate must therefore hold the full set wanted, and IDProfilo must already be
        ' set, for example by Carica.
        DB.ExecQry("DELETE FROM profilifunzioni WHERE fidprofilo=" & DB.fNum(Me.IDProfilo))
        For Each f As Funzione In Me.FunzioniAssociate
            DB.ExecQry("INSERT INTO profilifunzioni(fidprofilo,fidfunzione) VALUES (" & DB.fNum(Me.IDProfilo) & "," & DB.fNum(f.IDFunzione) & ")")
        Next

        Log.Registra("Modificato profilo con ID=" & Me.IDProfilo, "", "")

    End Sub

    Public Function Ricerca(desc As String) As DataTable
        Ricerca = New DataTable
        ' Results are sorted by description. With an empty desc only the wildcards remain in the
        ' pattern.
        DB.ExecQry("SELECT * FROM profili WHERE descrizione LIKE " & DB.fStr("%" & desc & "%") & " ORDER BY descrizione", Ricerca)
    End Function
End Class
