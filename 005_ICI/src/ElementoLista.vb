''' <summary>
''' Classe utile per inserire oggetti all'interno di un ListBox o di un ComboBox
''' </summary>
Public Class ElementoLista

    ''' <summary>
    ''' Oggetto che verrà inserito all'interno dell'ElementoLista
    ''' </summary>
    Private mTesto As String

    ''' <summary>
    ''' Proprietà che controlla il testo di un ElementoLista
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>El.Testo</returns>
    Public Property Testo As String
        Set(value As String)
            mTesto = value
        End Set
        Get
            Return mTesto
        End Get
    End Property

    ''' <summary>
    ''' Oggetto che verrà inserito all'interno dell'ElementoLista
    ''' </summary>
    Private mValore As String

    ''' <summary>
    ''' Proprietà che controlla il valore di un ElementoLista
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>El.Valore</returns>
    Public Property Valore As String
        Set(value As String)
            mValore = value
        End Set
        Get
            Return mValore
        End Get
    End Property

    ''' <summary>
    ''' Oggetto che verrà inserito all'interno dell'ElementoLista
    ''' </summary>
    Private mValore2 As String

    ''' <summary>
    ''' Proprietà che controlla il secondo valore di un ElementoLista
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>El.Valore2</returns>
    Public Property Valore2 As String
        Set(value As String)
            mValore2 = value
        End Set
        Get
            Return mValore2
        End Get
    End Property

    ''' <summary>
    ''' Costruttore della classe
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Costruttore della Classe
    ''' </summary>
    ''' <param name="testo">Testo che va a popolare l'oggetto ElementoLista</param>
    ''' <param name="valore">Valore che va a popolare l'oggetto ElementoLista</param>
    ''' <remarks>New ElementoLista("Testo ElementoLista", "Valore ElementoLista")</remarks>
    Public Sub New(ByVal testo As String, ByVal valore As String)
        ' Visual Basic ignores case, so the parameter hides the property here. Without Me the line
        ' would assign the parameter to itself and Testo would stay Nothing.
        Me.Testo = testo
        ' Valore2 is not set by either constructor. It stays Nothing until assigned through its
        ' property.
        Me.Valore = valore
    End Sub

    ''' <summary>
    ''' In presenza di un costruttore che accetta i parametri questo Override è 
    ''' necessario affinchè non sia visualizzato il tipo di oggetto ma il valore della proprietà Testo
    ''' che verrà visualizzata nella lista
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks>Override di ToString</remarks>
    Public Overrides Function ToString() As String
        ' ListBox and ComboBox show each item through ToString when no DisplayMember is set, so
        ' this line decides the visible text. Valore and Valore2 never appear in the box.
        Return Me.Testo
    End Function

End Class
