''' <summary>
''' Holds one co-owner's identity, birth place, fiscal address, possession data and Boolean flags,
''' with read-only properties that turn Sesso and two flags into display text. CaricaContitolare
''' fills the object from the database in two steps. First, a union query over natural and legal
''' persons supplies identity and birth data. Then Esplora.PersonaOttieniRecapiti supplies the
''' address. Sesso also carries the person type, with "P" marking a legal person, so
''' TipoPersonaDescrizione and PersonaFisica give meaningful answers only after Sesso is loaded. The
''' other properties store whatever they are given, with no checks.
''' </summary>
Public Class Contitolare
    Private mLotto As String = ""
    ''' <summary>
    ''' Unlike the other string fields this one has no initializer, so CAPNascita returns Nothing
    ''' until it is set.
    ''' </summary>
    Private mCAPNascita As String
    Private mComuneNascita As String = ""
    Private mProvinciaNascita As String = ""
    Private mDataNascita As String = ""
    Private mSesso As String = ""
    Private mCodiceFiscale As String = ""
    Private mCognome As String = ""
    Private mNome As String = ""
    Private mDomicilioFiscale As String = ""
    Private mCAP As String = ""
    Private mComune As String = ""
    Private mProvincia As String = ""
    Private mPossesso As String = ""
    Private mMesiPossesso As String = ""
    Private mImportoDetrazione As String = ""
    Private mFlagPosseduto As Boolean
    Private mFlagEscluso As Boolean
    Private mFlagRiduzione As Boolean
    Private mFlagAbitazionePrincipale As Boolean
    Private mTitolaritaFavore As Boolean

    Public Property Lotto() As String
        Get
            Return mLotto
        End Get
        Set(ByVal value As String)
            mLotto = value
        End Set
    End Property

    Public Property CAPNascita() As String
        Get
            Return mCAPNascita
        End Get
        Set(ByVal value As String)
            mCAPNascita = value
        End Set
    End Property

    Public Property ComuneNascita() As String
        Get
            Return mComuneNascita
        End Get
        Set(ByVal value As String)
            mComuneNascita = value
        End Set
    End Property

    Public Property ProvinciaNascita() As String
        Get
            Return mProvinciaNascita
        End Get
        Set(ByVal value As String)
            mProvinciaNascita = value
        End Set
    End Property

    Public Property DataNascita() As String
        Get
            Return mDataNascita
        End Get
        Set(ByVal value As String)
            mDataNascita = value
        End Set
    End Property

    Public Property Sesso() As String
        Get
            Return mSesso
        End Get
        Set(ByVal value As String)
            mSesso = value
        End Set
    End Property

    ''' <summary>
    ''' Declared without As, so it returns Object. Any Sesso other than "P" counts as a natural
    ''' person: "M", "F" and the blank value the query gives for unknown sex codes all yield
    ''' "Persona fisica".
    ''' </summary>
    Public ReadOnly Property TipoPersonaDescrizione()
        Get
            If Sesso <> "P" Then
                Return "Persona fisica"
            Else
                Return "Persona giuridica"
            End If
        End Get
    End Property

    Public Property CodiceFiscale() As String
        Get
            Return mCodiceFiscale
        End Get
        Set(ByVal value As String)
            mCodiceFiscale = value
        End Set
    End Property

    Public Property Cognome() As String
        Get
            Return mCognome
        End Get
        Set(ByVal value As String)
            mCognome = value
        End Set
    End Property

    Public Property Nome() As String
        Get
            Return mNome
        End Get
        Set(ByVal value As String)
            mNome = value
        End Set
    End Property

    Public Property DomicilioFiscale() As String
        Get
            Return mDomicilioFiscale
        End Get
        Set(ByVal value As String)
            mDomicilioFiscale = value
        End Set
    End Property

    Public Property CAP() As String
        Get
            Return mCAP
        End Get
        Set(ByVal value As String)
            mCAP = value
        End Set
    End Property

    Public Property Comune() As String
        Get
            Return mComune
        End Get
        Set(ByVal value As String)
            mComune = value
        End Set
    End Property

    Public Property Provincia() As String
        Get
            Return mProvincia
        End Get
        Set(ByVal value As String)
            mProvincia = value
        End Set
    End Property

    Public Property Possesso() As String
        Get
            Return mPossesso
        End Get
        Set(ByVal value As String)
            mPossesso = value
        End Set
    End Property

    Public Property MesiPossesso() As String
        Get
            Return mMesiPossesso
        End Get
        Set(ByVal value As String)
            mMesiPossesso = value
        End Set
    End Property

    Public Property ImportoDetrazione() As String
        Get
            Return mImportoDetrazione
        End Get
        Set(ByVal value As String)
            mImportoDetrazione = value
        End Set
    End Property

    Public Property FlagPosseduto() As Boolean
        Get
            Return mFlagPosseduto
        End Get
        Set(ByVal value As Boolean)
            mFlagPosseduto = value
        End Set
    End Property

    ''' <summary>
    ''' False maps to "Contro" and True to "Favore"; like the other description properties it is
    ''' declared without As and returns Object.
    ''' </summary>
    Public ReadOnly Property FlagPossedutoDescrizione()
        Get
            If FlagPosseduto = False Then
                Return "Contro"
            Else
                Return "Favore"
            End If
        End Get
    End Property

    Public Property FlagEscluso() As Boolean
        Get
            Return mFlagEscluso
        End Get
        Set(ByVal value As Boolean)
            mFlagEscluso = value
        End Set
    End Property

    Public Property FlagRiduzione() As Boolean
        Get
            Return mFlagRiduzione
        End Get
        Set(ByVal value As Boolean)
            mFlagRiduzione = value
        End Set
    End Property

    Public Property FlagAbitazionePrincipale() As Boolean
        Get
            Return mFlagAbitazionePrincipale
        End Get
        Set(ByVal value As Boolean)
            mFlagAbitazionePrincipale = value
        End Set
    End Property

    Public Property TitolaritaFavore() As Boolean
        Get
            Return mTitolaritaFavore
        End Get
        Set(ByVal value As Boolean)
            mTitolaritaFavore = value
        End Set
    End Property

    ''' <summary>
    ''' Same mapping as FlagPossedutoDescrizione, applied to TitolaritaFavore.
    ''' </summary>
    Public ReadOnly Property TitolaritaFavoreDescrizione()
        Get
            If TitolaritaFavore = False Then
                Return "Contro"
            Else
                Return "Favore"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses the same test as TipoPersonaDescrizione, so the two always agree: True unless Sesso is
    ''' exactly "P".
    ''' </summary>
    Public ReadOnly Property PersonaFisica() As Boolean
        Get
            Return (Sesso <> "P")
        End Get
    End Property
    ''' <summary>
    ''' Loads the subject identified by soggetto_id within import IDImport. It returns True whenever
    ''' no exception occurs, even if no row matches; in that case every property keeps its previous
    ''' value. It returns False on any exception, and values assigned before the failure stay in
    ''' place. valoreLotto is stored in Lotto only when a subject row is found.
    ''' </summary>
    Public Function CaricaContitolare(ByVal IDImport As String, ByVal soggetto_id As String, ByVal annoDic As String, ByVal valoreLotto As String) As Boolean
        Try
            Dim dtPosizioniSoggetto As New DataTable
            Dim strSQLSoggetto As String

            Dim e As New Esplora
            ' The natural-person branch joins the birth town through its cadastral code to get
            ' CAP, town and province. It formats the birth date through DB.FormatDateDDMMYYYY
            ' under the alias NascitaData. It maps the stored sex code '1' to "M", '2' to "F" and
            ' anything else to blank. Titolarita and Possesso are constant empty columns here.
            strSQLSoggetto = " SELECT PersonaFisica.soggetto_id,PersonaFisica.IDImport,PersonaFisica.Cognome,PersonaFisica.Nome,PersonaFisica.CodiceFiscale,'' AS Titolarita,'' AS Possesso,Comuni.CAP AS CAPNascita,Comuni.comune AS ComuneNascita,Comuni.provincia AS ProvinciaNascita," & Dichiarazioni.DB.FormatDateDDMMYYYY("DataNascita") & " AS NascitaData,IIf(PersonaFisica.Sesso='1','M',IIf(PersonaFisica.Sesso='2','F','')) AS Sesso " & _
                             " FROM PersonaFisica LEFT JOIN Comuni ON PersonaFisica.LuogoNascita=Comuni.codice_catastale " & _
                             " WHERE PersonaFisica.soggetto_id=" & Dichiarazioni.DB.fNum(soggetto_id) & " AND PersonaFisica.IDImport=" & Dichiarazioni.DB.fNum(IDImport)

            ' UNION needs both SELECTs to return the same number of columns in the same order. The
            ' result's column names come from the first SELECT, so the two lists must stay aligned
            ' position by position.
            strSQLSoggetto &= " UNION "

            ' The legal-person branch puts Denominazione in the Cognome column and blanks every
            ' birth field. It fixes Sesso to 'P', which is how the rest of the class tells the two
            ' kinds apart.
            strSQLSoggetto &= " SELECT PersonaGiuridica.soggetto_id,PersonaGiuridica.IDImport,PersonaGiuridica.Denominazione AS Cognome,'' AS Nome,PersonaGiuridica.CodiceFiscale,'' AS Titolarita,'' AS Possesso,'' AS CAPNascita,'' AS ComuneNascita,'' AS ProvinciaNascita,'' AS NascitaData,'P' AS Sesso " & _
                             " FROM PersonaGiuridica " & _
                             " WHERE PersonaGiuridica.soggetto_id=" & Dichiarazioni.DB.fNum(soggetto_id) & " AND PersonaGiuridica.IDImport=" & Dichiarazioni.DB.fNum(IDImport)

            Dichiarazioni.DB.ExecQry(strSQLSoggetto, dtPosizioniSoggetto)
            ' Only the first row is read. The union has no ORDER BY, so if both tables match the
            ' same ids, the query does not decide which row comes first.
            If dtPosizioniSoggetto.Rows.Count > 0 Then
                Lotto = valoreLotto
                CodiceFiscale = dtPosizioniSoggetto.Rows(0)("CodiceFiscale").ToString
                Nome = dtPosizioniSoggetto.Rows(0)("Nome").ToString
                Cognome = dtPosizioniSoggetto.Rows(0)("Cognome").ToString
                ' Any % sign is stripped, so a share such as "50%" would be stored as "50".
                Possesso = dtPosizioniSoggetto.Rows(0)("Possesso").ToString.Replace("%", "")
                CAPNascita = dtPosizioniSoggetto.Rows(0)("CAPNascita").ToString
                ComuneNascita = dtPosizioniSoggetto.Rows(0)("ComuneNascita").ToString
                ProvinciaNascita = dtPosizioniSoggetto.Rows(0)("ProvinciaNascita").ToString
                DataNascita = dtPosizioniSoggetto.Rows(0)("NascitaData").ToString
                Sesso = dtPosizioniSoggetto.Rows(0)("Sesso").ToString
                ' The address comes from a second lookup whose result reuses the same DataTable
                ' variable. The four address properties are set only when that lookup returns at
                ' least one row; otherwise they keep their prior values.
                dtPosizioniSoggetto = e.PersonaOttieniRecapiti(IDImport, soggetto_id)
                If dtPosizioniSoggetto.Rows.Count > 0 Then
                    CAP = dtPosizioniSoggetto.Rows(0)("CAP").ToString
                    Comune = dtPosizioniSoggetto.Rows(0)("Comune").ToString
                    Provincia = dtPosizioniSoggetto.Rows(0)("Provincia").ToString
                    DomicilioFiscale = dtPosizioniSoggetto.Rows(0)("Indirizzo").ToString
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
