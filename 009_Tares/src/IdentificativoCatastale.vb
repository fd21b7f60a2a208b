''' <summary>
''' Groups the parts of a cadastral identifier (Sezione, Foglio, Numero, Denominatore and
''' Subalterno) as strings set through the constructor. Subalterno is stored exactly as given and
''' passed through Fn.RimuoviZeroIniziale each time it is read.
''' </summary>
Public Class IdentificativoCatastale
    Private _Sezione As String
    Public Property Sezione() As String
        Get
            Return _Sezione
        End Get
        Set(ByVal value As String)
            _Sezione = value
        End Set
    End Property
    Private _Foglio As String
    Public Property Foglio() As String
        Get
            Return _Foglio
        End Get
        Set(ByVal value As String)
            _Foglio = value
        End Set
    End Property
    Private _Numero As String
    Public Property Numero() As String
        Get
            Return _Numero
        End Get
        Set(ByVal value As String)
            _Numero = value
        End Set
    End Property
    Private _Denominatore As String
    Public Property Denominatore() As String
        Get
            Return _Denominatore
        End Get
        Set(ByVal value As String)
            _Denominatore = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the raw text as passed in; nothing changes it when it is stored.
    ''' </summary>
    Private mSubalterno As Object
    Public Property Subalterno() As String
        Get
            ' The conversion runs on every read, so the stored value stays as it was given.
            Return Fn.RimuoviZeroIniziale(CStr(mSubalterno))
        End Get
        Set(ByVal value As String)
            mSubalterno = value
        End Set
    End Property

    Public Sub New(ByVal sez As String, ByVal fog As String, ByVal num As String, ByVal den As String, ByVal suba As String)
        Sezione = sez
        Foglio = fog
        Numero = num
        Denominatore = den
        Subalterno = suba
    End Sub
End Class
