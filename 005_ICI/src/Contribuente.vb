''' <summary>
''' The taxpayer the declaration belongs to. Unlike Contitolare, PersonaFisica is stored as a flag
''' here and is not worked out from Sesso.
''' </summary>
Public Class Contribuente

    ''' <summary>
    ''' Backing fields for the properties below. The constructor fills every string one through its
    ''' property, so none of them starts as Nothing.
    ''' </summary>
    Private mCodiceFiscale As String
    Private mPrefisso As String
    Private mNumero As String
    Private mMail As String
    Private mDenominazione As String
    Private mNome As String
    ''' <summary>
    ''' DataNascita is plain text that is never parsed. Its format is whatever the caller assigns,
    ''' and an empty string means no date was given.
    ''' </summary>
    Private mDataNascita As String
    Private mSesso As String
    Private mComuneNascita As String
    Private mProvinciaNascita As String
    Private mIndirizzo As String
    ''' <summary>
    ''' Because CapResidenza is a String, any leading zeros are kept, which a numeric type would
    ''' drop.
    ''' </summary>
    Private mCapResidenza As String
    Private mComuneResidenza As String
    Private mProvinciaResidenza As String
    ''' <summary>
    ''' mFlagPersonaFisica is the only field the constructor leaves untouched. As a Boolean it
    ''' defaults to False.
    ''' </summary>
    Private mFlagPersonaFisica As Boolean

    ''' <summary>
    ''' Every string property starts as "", so callers never read Nothing unless they assign it.
    ''' PersonaFisica is not set here, so it starts False.
    ''' </summary>
    Public Sub New()
        ' Each assignment goes through a property setter instead of the field. The setters only
        ' store the value, so the result is the same, but anything placed in a setter would also
        ' run during construction.
        CapResidenza = ""
        CodiceFiscale = ""
        ComuneNascita = ""
        ComuneResidenza = ""
        DataNascita = ""
        Denominazione = ""
        Indirizzo = ""
        Mail = ""
        Nome = ""
        Numero = ""
        Prefisso = ""
        ProvinciaNascita = ""
        ProvinciaResidenza = ""
        Sesso = ""
    End Sub

    ''' <summary>
    ''' Each property below is a plain pass-through. The getter returns its backing field, and the
    ''' setter stores the value exactly as given, with no trimming, case change or check.
    ''' </summary>
    Public Property CodiceFiscale() As String
        Get
            Return mCodiceFiscale
        End Get
        Set(ByVal value As String)
            mCodiceFiscale = value
        End Set
    End Property

    ''' <summary>
    ''' Prefisso and Numero are kept as two separate strings, and nothing here joins them. A caller
    ''' that needs a single value must combine them itself.
    ''' </summary>
    Public Property Prefisso() As String
        Get
            Return mPrefisso
        End Get
        Set(ByVal value As String)
            mPrefisso = value
        End Set
    End Property

    Public Property Numero() As String
        Get
            Return mNumero
        End Get
        Set(ByVal value As String)
            mNumero = value
        End Set
    End Property

    Public Property Mail() As String
        Get
            Return mMail
        End Get
        Set(ByVal value As String)
            mMail = value
        End Set
    End Property

    Public Property Denominazione() As String
        Get
            Return mDenominazione
        End Get
        Set(ByVal value As String)
            mDenominazione = value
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

    Public Property DataNascita() As String
        Get
            Return mDataNascita
        End Get
        Set(ByVal value As String)
            mDataNascita = value
        End Set
    End Property

    ''' <summary>
    ''' Sesso is free text. Nothing here limits it to particular values or derives anything from it.
    ''' </summary>
    Public Property Sesso() As String
        Get
            Return mSesso
        End Get
        Set(ByVal value As String)
            mSesso = value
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

    Public Property Indirizzo() As String
        Get
            Return mIndirizzo
        End Get
        Set(ByVal value As String)
            mIndirizzo = value
        End Set
    End Property

    Public Property CapResidenza() As String
        Get
            Return mCapResidenza
        End Get
        Set(ByVal value As String)
            mCapResidenza = value
        End Set
    End Property

    Public Property ComuneResidenza() As String
        Get
            Return mComuneResidenza
        End Get
        Set(ByVal value As String)
            mComuneResidenza = value
        End Set
    End Property

    Public Property ProvinciaResidenza() As String
        Get
            Return mProvinciaResidenza
        End Get
        Set(ByVal value As String)
            mProvinciaResidenza = value
        End Set
    End Property

    ''' <summary>
    ''' Set this flag yourself, because nothing in this class keeps it in step with Sesso or with
    ''' Denominazione and Nome.
    ''' </summary>
    Public Property PersonaFisica() As Boolean
        Get
            ' Returns the last value assigned, or False if the flag was never set.
            Return mFlagPersonaFisica
        End Get
        Set(ByVal value As Boolean)
            mFlagPersonaFisica = value
        End Set
    End Property
End Class
