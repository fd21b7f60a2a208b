' Holds one property record, either land or a building, with its cadastral, ownership and tax
' attributes kept as strings and its flags as Booleans. CaricaImmobile fills the cadastral fields
' from a row that Esplora returns. It then sets Valore through CalcolaValoreFabbricato or
' CalcolaValoreTerreno, which raise the income figure by a percentage and apply a multiplier taken
' from a DataTable the caller supplies. The read-only description properties turn FlagImmobile,
' FlagAcquisto and TitolaritaFavore into display labels. OttieniCopia builds a separate instance
' with the same values.
Option Strict Off
Public Class Immobile
    ''' <summary>
    ''' String backing fields start as "" rather than Nothing, so a freshly built record returns
    ''' empty strings from every string property until something assigns them.
    ''' </summary>
    Private mLotto As String = ""
    Public Property Lotto() As String
        Get
            Return Me.mLotto
        End Get
        Set(ByVal value As String)
            Me.mLotto = value
        End Set
    End Property

    Private mDataAtto As String = ""
    Public Property DataAtto() As String
        Get
            Return Me.mDataAtto
        End Get
        Set(ByVal value As String)
            Me.mDataAtto = value
        End Set
    End Property

    Private mEstremiTitolo As String = ""
    Public Property EstremiTitolo() As String
        Get
            Return Me.mEstremiTitolo
        End Get
        Set(ByVal value As String)
            Me.mEstremiTitolo = value
        End Set
    End Property

    Private mIndirizzo As String = ""
    Public Property Indirizzo() As String
        Get
            Return Me.mIndirizzo
        End Get
        Set(ByVal value As String)
            Me.mIndirizzo = value
        End Set
    End Property

    Private mSezione As String = ""
    Public Property Sezione() As String
        Get
            Return Me.mSezione
        End Get
        Set(ByVal value As String)
            Me.mSezione = value
        End Set
    End Property

    Private mFoglio As String = ""
    Public Property Foglio() As String
        Get
            Return Me.mFoglio
        End Get
        Set(ByVal value As String)
            Me.mFoglio = value
        End Set
    End Property

    Private mParticella As String = ""
    Public Property Particella() As String
        Get
            Return Me.mParticella
        End Get
        Set(ByVal value As String)
            Me.mParticella = value
        End Set
    End Property

    Private mSubalterno As String = ""
    Public Property Subalterno() As String
        Get
            Return Me.mSubalterno
        End Get
        Set(ByVal value As String)
            Me.mSubalterno = value
        End Set
    End Property

    Private mVani As String = ""
    Public Property Vani() As String
        Get
            Return Me.mVani
        End Get
        Set(ByVal value As String)
            Me.mVani = value
        End Set
    End Property

    Private mMetriQuadri As String = ""
    Public Property MetriQuadri() As String
        Get
            Return Me.mMetriQuadri
        End Get
        Set(ByVal value As String)
            Me.mMetriQuadri = value
        End Set
    End Property

    Private mCategoriaQualita As String = ""
    Public Property CategoriaQualita() As String
        Get
            Return Me.mCategoriaQualita
        End Get
        Set(ByVal value As String)
            Me.mCategoriaQualita = value
        End Set
    End Property

    Private mCategoriaQualitaCodice As String = ""
    Public Property CategoriaQualitaCodice() As String
        Get
            Return Me.mCategoriaQualitaCodice
        End Get
        Set(ByVal value As String)
            Me.mCategoriaQualitaCodice = value
        End Set
    End Property

    Private mClasse As String = ""
    Public Property Classe() As String
        Get
            Return Me.mClasse
        End Get
        Set(ByVal value As String)
            Me.mClasse = value
        End Set
    End Property

    Private mProtocollo As String = ""
    Public Property Protocollo() As String
        Get
            Return Me.mProtocollo
        End Get
        Set(ByVal value As String)
            Me.mProtocollo = value
        End Set
    End Property

    Private mAnno As String = ""
    Public Property Anno() As String
        Get
            Return Me.mAnno
        End Get
        Set(ByVal value As String)
            Me.mAnno = value
        End Set
    End Property

    ''' <summary>
    ''' Boolean backing fields have no initializer and so start as False.
    ''' </summary>
    Private mFlagImmobiliareStorico As Boolean
    Public Property FlagImmobiliareStorico() As Boolean
        Get
            Return Me.mFlagImmobiliareStorico
        End Get
        Set(ByVal value As Boolean)
            Me.mFlagImmobiliareStorico = value
        End Set
    End Property

    ''' <summary>
    ''' CaricaImmobile fills this with the rounded number produced by the valuation functions, or ""
    ''' when there is no income figure or no multiplier row.
    ''' </summary>
    Private mValore As String = ""
    Public Property Valore() As String
        Get
            Return Me.mValore
        End Get
        Set(ByVal value As String)
            Me.mValore = value
        End Set
    End Property

    Private mPossesso As String = ""
    Public Property Possesso() As String
        Get
            Return Me.mPossesso
        End Get
        Set(ByVal value As String)
            Me.mPossesso = value
        End Set
    End Property

    Private mMesiPossesso As String = ""
    Public Property MesiPossesso() As String
        Get
            Return Me.mMesiPossesso
        End Get
        Set(ByVal value As String)
            Me.mMesiPossesso = value
        End Set
    End Property

    Private mMesiEsclusione As String = ""
    Public Property MesiEsclusione() As String
        Get
            Return Me.mMesiEsclusione
        End Get
        Set(ByVal value As String)
            Me.mMesiEsclusione = value
        End Set
    End Property

    Private mMesiRiduzione As String = ""
    Public Property MesiRiduzione() As String
        Get
            Return Me.mMesiRiduzione
        End Get
        Set(ByVal value As String)
            Me.mMesiRiduzione = value
        End Set
    End Property

    Private mMesiDetrazione As String = ""
    Public Property MesiDetrazione() As String
        Get
            Return Me.mMesiDetrazione
        End Get
        Set(ByVal value As String)
            Me.mMesiDetrazione = value
        End Set
    End Property

    Private mImportoDetrazione As String = ""
    Public Property ImportoDetrazione() As String
        Get
            Return Me.mImportoDetrazione
        End Get
        Set(ByVal value As String)
            Me.mImportoDetrazione = value
        End Set
    End Property

    Private mFlagPosseduto As Boolean
    Public Property FlagPosseduto() As Boolean
        Get
            Return Me.mFlagPosseduto
        End Get
        Set(ByVal value As Boolean)
            Me.mFlagPosseduto = value
        End Set
    End Property

    Private mFlagEscluso As Boolean
    Public Property FlagEscluso() As Boolean
        Get
            Return Me.mFlagEscluso
        End Get
        Set(ByVal value As Boolean)
            Me.mFlagEscluso = value
        End Set
    End Property

    Private mFlagRiduzione As Boolean
    Public Property FlagRiduzione() As Boolean
        Get
            Return Me.mFlagRiduzione
        End Get
        Set(ByVal value As Boolean)
            Me.mFlagRiduzione = value
        End Set
    End Property

    Private mFlagAbitazionePrincipale As Boolean
    Public Property FlagAbitazionePrincipale() As Boolean
        Get
            Return Me.mFlagAbitazionePrincipale
        End Get
        Set(ByVal value As Boolean)
            Me.mFlagAbitazionePrincipale = value
        End Set
    End Property

    Private mFlagAcquisto As Boolean
    Public Property FlagAcquisto() As Boolean
        Get
            Return Me.mFlagAcquisto
        End Get
        Set(ByVal value As Boolean)
            Me.mFlagAcquisto = value
        End Set
    End Property

    ''' <summary>
    ''' Declared as Object but always returns a String: False gives "Contro" and True gives
    ''' "Favore".
    ''' </summary>
    Public ReadOnly Property FlagAcquistoDescrizione() As Object
        Get
            If Me.FlagAcquisto = False Then
                Return "Contro"
            Else
                Return "Favore"
            End If
        End Get
    End Property

    Private mFlagCessione As Boolean
    Public Property FlagCessione() As Boolean
        Get
            Return Me.mFlagCessione
        End Get
        Set(ByVal value As Boolean)
            Me.mFlagCessione = value
        End Set
    End Property

    ''' <summary>
    ''' These codes are the only values the description properties recognise; FlagImmobile starts as
    ''' "" and maps to an empty label until CaricaImmobile or a caller sets one of them.
    ''' </summary>
    Public Const FLAG_IMMOBILE_TERRENO As String = "1"
    Public Const FLAG_IMMOBILE_AREA_FABBRICABILE As String = "2"
    Public Const FLAG_IMMOBILE_FABBRICATO As String = "3"
    Private mFlagImmobile As String = ""
    Public Property FlagImmobile() As String
        Get
            Return Me.mFlagImmobile
        End Get
        Set(ByVal value As String)
            Me.mFlagImmobile = value
        End Set
    End Property

    Private mAnnotazioni As String = ""
    Public Property Annotazioni() As String
        Get
            Return Me.mAnnotazioni
        End Get
        Set(ByVal value As String)
            Me.mAnnotazioni = value
        End Set
    End Property

    Private mRendita As String = ""
    Public Property Rendita() As String
        Get
            Return Me.mRendita
        End Get
        Set(ByVal value As String)
            Me.mRendita = value
        End Set
    End Property

    Private mTitolaritaFavore As Boolean
    Public Property TitolaritaFavore() As Boolean
        Get
            Return Me.mTitolaritaFavore
        End Get
        Set(ByVal value As Boolean)
            Me.mTitolaritaFavore = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same False/True to "Contro"/"Favore" mapping as FlagAcquistoDescrizione, but reads
    ''' TitolaritaFavore instead.
    ''' </summary>
    Public ReadOnly Property TitolaritaFavoreDescrizione() As Object
        Get
            If Me.TitolaritaFavore = False Then
                Return "Contro"
            Else
                Return "Favore"
            End If
        End Get
    End Property

    Private mDiritto As String = ""
    Public Property Diritto() As String
        Get
            Return Me.mDiritto
        End Get
        Set(ByVal value As String)
            Me.mDiritto = value
        End Set
    End Property

    ''' <summary>
    ''' Any code other than the three constants, including the initial "", falls through to an empty
    ''' label.
    ''' </summary>
    Public ReadOnly Property FlagImmobileDescrizione() As Object
        Get
            Select Case Me.FlagImmobile
                Case ICI.Immobile.FLAG_IMMOBILE_TERRENO
                    Return "Terreno agricolo"
                Case ICI.Immobile.FLAG_IMMOBILE_AREA_FABBRICABILE
                    Return "Area fabbricabile"
                Case ICI.Immobile.FLAG_IMMOBILE_FABBRICATO
                    Return "Fabbricato"
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Gives the same code-to-label mapping as FlagImmobileDescrizione, in abbreviated form; the
    ''' Case order differs but each code still gets its own label.
    ''' </summary>
    Public ReadOnly Property FlagImmobileDescrizioneBreve() As Object
        Get
            Select Case Me.FlagImmobile
                Case ICI.Immobile.FLAG_IMMOBILE_TERRENO
                    Return "Terr."
                Case ICI.Immobile.FLAG_IMMOBILE_FABBRICATO
                    Return "Fabbr."
                Case ICI.Immobile.FLAG_IMMOBILE_AREA_FABBRICABILE
                    Return "Area Fabb."
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' All defaults come from the field initializers above, so the constructor does nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies every public read/write property one by one into a new instance. All of them are
    ''' Strings or Booleans, so changing the copy leaves this object unchanged. A property added to
    ''' the class also needs a line here, or the copy will silently keep that property's default
    ''' value.
    ''' </summary>
    Public Function OttieniCopia() As Immobile
        Dim imm As New Immobile
        imm.Anno = Me.Anno
        imm.Annotazioni = Me.Annotazioni
        imm.CategoriaQualita = Me.CategoriaQualita
        imm.CategoriaQualitaCodice = Me.CategoriaQualitaCodice
        imm.Classe = Me.Classe
        imm.DataAtto = Me.DataAtto
        imm.EstremiTitolo = Me.EstremiTitolo
        imm.FlagAbitazionePrincipale = Me.FlagAbitazionePrincipale
        imm.FlagAcquisto = Me.FlagAcquisto
        imm.FlagCessione = Me.FlagCessione
        imm.FlagEscluso = Me.FlagEscluso
        imm.FlagImmobile = Me.FlagImmobile
        imm.FlagImmobiliareStorico = Me.FlagImmobiliareStorico
        imm.FlagPosseduto = Me.FlagPosseduto
        imm.FlagRiduzione = Me.FlagRiduzione
        imm.Foglio = Me.Foglio
        imm.ImportoDetrazione = Me.ImportoDetrazione
        imm.Indirizzo = Me.Indirizzo
        imm.Lotto = Me.Lotto
        imm.MesiDetrazione = Me.MesiDetrazione
        imm.MesiEsclusione = Me.MesiEsclusione
        imm.MesiPossesso = Me.MesiPossesso
        imm.MesiRiduzione = Me.MesiRiduzione
        imm.MetriQuadri = Me.MetriQuadri
        imm.Particella = Me.Particella
        imm.Possesso = Me.Possesso
        imm.Protocollo = Me.Protocollo
        imm.Rendita = Me.Rendita
        imm.Sezione = Me.Sezione
        imm.Subalterno = Me.Subalterno
        imm.TitolaritaFavore = Me.TitolaritaFavore
        imm.Valore = Me.Valore
        imm.Vani = Me.Vani
        imm.Diritto = Me.Diritto
        imm.Report31CasisticaCodice = Me.Report31CasisticaCodice
        imm.Report31CasisticaDescrizione = Me.Report31CasisticaDescrizione

        Return imm
    End Function

    ''' <summary>
    ''' Fills this record from either a building row or a land row, depending on flagFabbricato, and
    ''' returns True on success. Any exception, such as a missing row or column or a number that
    ''' fails to parse during valuation, is caught and turned into False. In that case the fields
    ''' assigned before the failure keep their new values, including Lotto, which is set before the
    ''' branch.
    ''' </summary>
    Public Function CaricaImmobile(ByVal IDImport As String, ByVal ref_immobile As String, ByVal flagFabbricato As Boolean, ByVal lotto As String, ByVal tblMoltFabb As DataTable, ByVal tblMoltTerr As DataTable) As Boolean
        Try
            ' A new Esplora is created on each call; it supplies the single row read in whichever
            ' branch runs.
            Dim ds As New Esplora
            Me.Lotto = lotto
            If flagFabbricato = True Then
                'FABBRICATO
                Me.FlagImmobile = Immobile.FLAG_IMMOBILE_FABBRICATO
                ' The building row is found from the import ID together with the property
                ' reference.
                Dim rigaFabb As DataRow = ds.FabbricatoOttieniNota(IDImport, ref_immobile)
                Me.Sezione = rigaFabb("sezioneUrbana").ToString
                Me.Foglio = rigaFabb("Foglio").ToString
                Me.Particella = rigaFabb("Numero").ToString
                Me.Subalterno = rigaFabb("Subalterno").ToString
                Me.CategoriaQualita = rigaFabb("Categoria").ToString
                ' Buildings take both the description and the code from the same "Categoria"
                ' column, whereas land reads them from two separate columns.
                Me.CategoriaQualitaCodice = rigaFabb("Categoria").ToString
                Me.Classe = rigaFabb("Classe").ToString
                ' The address and the house number are always joined by a space, so an empty
                ' number leaves a trailing space, e.g. "Via Roma" & " " & "" gives "Via Roma ".
                Me.Indirizzo = rigaFabb("Indirizzo") & " " & rigaFabb("civico1").ToString
                Me.Rendita = rigaFabb("RenditaEuro").ToString
                Me.Vani = rigaFabb("Vani").ToString
                Me.MetriQuadri = rigaFabb("mq").ToString
                ' The raw rendita string and category are passed on unchanged; matching the
                ' category against the multiplier table happens inside CalcolaValoreFabbricato.
                Me.Valore = CalcolaValoreFabbricato(rigaFabb("RenditaEuro").ToString, rigaFabb("Categoria").ToString, tblMoltFabb)

            Else
                'TERRENO
                Me.FlagImmobile = Immobile.FLAG_IMMOBILE_TERRENO
                ' The land branch sets no Indirizzo, Rendita, Vani or MetriQuadri, so those keep
                ' whatever values they had before the call.
                Dim rigaTerr As DataRow = ds.TerrenoOttieni(IDImport, ref_immobile)
                Me.Sezione = rigaTerr("sezioneCensuaria").ToString
                Me.Foglio = rigaTerr("Foglio").ToString
                Me.Particella = rigaTerr("Numero").ToString
                Me.Subalterno = rigaTerr("Subalterno").ToString
                Me.CategoriaQualita = rigaTerr("Qualita").ToString
                Me.CategoriaQualitaCodice = rigaTerr("QualitaTerreno").ToString
                Me.Classe = rigaTerr("Classe").ToString
                ' Land is valued from the DominicaleEuro column and does not depend on its quality
                ' or class.
                Me.Valore = CalcolaValoreTerreno(rigaTerr("DominicaleEuro").ToString, tblMoltTerr)
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns "" when renditaEuro is empty or when no multiplier row matches the category.
    ''' Otherwise it returns (r + r*p/100)*m rounded to 2 decimals, with midpoints rounded away from
    ''' zero. For example, r=500, p=5 and m=160 give (500+25)*160 = 84000, returned as "84000". Both
    ''' Double.Parse and ToString use the current culture, so the decimal separator in the stored
    ''' values must match it; a value that cannot be parsed throws.
    ''' </summary>
    Public Function CalcolaValoreFabbricato(ByVal renditaEuro As String, ByVal categoria As String, ByVal tblMoltFabbricato As DataTable) As String
        If renditaEuro = String.Empty Then
            Return String.Empty
        End If
        ' Category matching ignores surrounding spaces and letter case, and the first matching row
        ' wins if the table holds more than one.
        Dim dr As DataRow = (From x In tblMoltFabbricato Where x.Field(Of String)("Categoria").Trim.ToUpper = categoria.Trim.ToUpper).FirstOrDefault
        If dr Is Nothing Then
            Return String.Empty
        End If


        Return Math.Round((Double.Parse(renditaEuro) + Double.Parse(renditaEuro) * Double.Parse(dr("PercentualeRivalutazione").ToString) / 100) * Double.Parse(dr("Moltiplicatore").ToString), 2, MidpointRounding.AwayFromZero).ToString

    End Function

    ''' <summary>
    ''' Applies the same formula as CalcolaValoreFabbricato to the dominicale income. For example,
    ''' d=100, p=25 and m=135 give (100+25)*135 = 16875. It returns "" for an empty income or an
    ''' empty table.
    ''' </summary>
    Public Function CalcolaValoreTerreno(ByVal dominicaleEuro As String, ByVal tblMoltTerreno As DataTable) As String
        If dominicaleEuro = "" Then
            Return String.Empty
        End If
        ' No filter is applied: the first row of the table supplies the percentage and the
        ' multiplier for every piece of land.
        Dim dr As DataRow = (From x In tblMoltTerreno).FirstOrDefault
        If dr Is Nothing Then
            Return String.Empty
        End If
        Return Math.Round((Double.Parse(dominicaleEuro) + Double.Parse(dominicaleEuro) * Double.Parse(dr("PercentualeRivalutazione").ToString) / 100) * Double.Parse(dr("Moltiplicatore").ToString), 2, MidpointRounding.AwayFromZero).ToString
    End Function

    ''' <summary>
    ''' The two Report31 fields are not set by CaricaImmobile; they are only carried across by
    ''' OttieniCopia and assigned by callers.
    ''' </summary>
    Private mReport31CasisticaCodice As String = ""
    Public Property Report31CasisticaCodice() As String
        Get
            Return Me.mReport31CasisticaCodice
        End Get
        Set(ByVal value As String)
            Me.mReport31CasisticaCodice = value
        End Set
    End Property

    Private mReport31CasisticaDescrizione As String = ""
    Public Property Report31CasisticaDescrizione() As String
        Get
            Return Me.mReport31CasisticaDescrizione
        End Get
        Set(ByVal value As String)
            Me.mReport31CasisticaDescrizione = value
        End Set
    End Property



End Class
