''' <summary>
''' The person who files the declaration. It adds Natura and has no birth details, unlike
''' Contribuente.
''' </summary>
Public Class Dichiarante

    ''' <summary>
    ''' All of these backing fields are Strings, so the constructor can give every one of them a
    ''' starting value. Compared with Contribuente, mNatura is added, and the birth fields and the
    ''' flag are absent.
    ''' </summary>
    Private mCodiceFiscale As String
    ''' <summary>
    ''' Natura is free text, and this class enforces no set of allowed values for it.
    ''' </summary>
    Private mNatura As String
    Private mPrefisso As String
    Private mNumero As String
    Private mMail As String
    Private mDenominazione As String
    Private mNome As String
    Private mIndirizzo As String
    Private mCapResidenza As String
    Private mComuneResidenza As String
    Private mProvinciaResidenza As String

    ''' <summary>
    ''' Every string property starts as "", so reading a field that was never set gives an empty
    ''' string instead of Nothing.
    ''' </summary>
    Public Sub New()
        ' All eleven string properties are set through their setters. A new instance therefore
        ' returns "" from every property until the caller assigns a value.
        CapResidenza = ""
        CodiceFiscale = ""
        ComuneResidenza = ""
        Denominazione = ""
        Indirizzo = ""
        Mail = ""
        Natura = ""
        Nome = ""
        Numero = ""
        Prefisso = ""
        ProvinciaResidenza = ""
    End Sub

    ''' <summary>
    ''' As in Contribuente, each property stores the value it is given unchanged. If Nothing is
    ''' assigned after construction, the getter returns Nothing.
    ''' </summary>
    Public Property CodiceFiscale() As String
        Get
            Return mCodiceFiscale
        End Get
        Set(ByVal value As String)
            mCodiceFiscale = value
        End Set
    End Property

    Public Property Natura() As String
        Get
            Return mNatura
        End Get
        Set(ByVal value As String)
            mNatura = value
        End Set
    End Property

    ''' <summary>
    ''' Prefisso and Numero stay separate, and nothing here combines or checks them.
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

    Public Property Indirizzo() As String
        Get
            Return mIndirizzo
        End Get
        Set(ByVal value As String)
            mIndirizzo = value
        End Set
    End Property

    ''' <summary>
    ''' Because CapResidenza is a String, any leading zeros in the value are preserved.
    ''' </summary>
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
End Class
