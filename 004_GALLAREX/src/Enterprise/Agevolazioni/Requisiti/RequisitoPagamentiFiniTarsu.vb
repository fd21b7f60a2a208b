' Checks one eligibility requirement: it is met only when the MorositaTarsu table in the
' calculated data rdc has no rows. Verifica clears the previous result with SvuotaDati and then
' reports through EsitoOk or EsitoErr. Those two set Esito to the Conforme or Non conforme text
' and return True or False. The other IRequisito properties just store values that callers set and
' read.
Namespace Enterprise.Agevolazioni.Requisiti
''' <summary>
''' Requirement code "4"; the underscore continues the attribute onto the class line.
''' </summary>
<Requisito("4")> _
Public Class RequisitoPagamentiFiniTarsu
    Implements IRequisito

    Private _Abilitato As String
    Public Property Abilitato() As String Implements IRequisito.Abilitato
        Get
            Return _Abilitato
        End Get
        Set(ByVal value As String)
            _Abilitato = value
        End Set
    End Property

    Private _Altro As String
    ''' <summary>
    ''' This check never fills Altro, so it stays empty after each Verifica.
    ''' </summary>
    Public Property Altro() As String Implements IRequisito.Altro
        Get
            Return _Altro
        End Get
        Set(ByVal value As String)
            _Altro = value
        End Set
    End Property

    Private _Esito As String
    Public Property Esito() As String Implements IRequisito.Esito
        Get
            Return _Esito
        End Get
        Set(ByVal value As String)
            _Esito = value
        End Set
    End Property

    Private _NomeRequisito As String
    Public Property NomeRequisito() As String Implements IRequisito.NomeRequisito
        Get
            Return _NomeRequisito
        End Get
        Set(ByVal value As String)
            _NomeRequisito = value
        End Set
    End Property

    Private _NomeRequisitoBreve As String
    Public Property NomeRequisitoBreve() As String Implements IRequisito.NomeRequisitoBreve
        Get
            Return _NomeRequisitoBreve
        End Get
        Set(ByVal value As String)
            _NomeRequisitoBreve = value
        End Set
    End Property

    Private _Ordinamento As String
    Public Property Ordinamento() As String Implements IRequisito.Ordinamento
        Get
            Return _Ordinamento
        End Get
        Set(ByVal value As String)
            _Ordinamento = value
        End Set
    End Property

    Private _Parametri As String
    Public Property Parametri() As String Implements IRequisito.Parametri
        Get
            Return _Parametri
        End Get
        Set(ByVal value As String)
            _Parametri = value
        End Set
    End Property

    Private _RequisitoAltroDescrizioneAbilitato As Boolean
    Public Property RequisitoAltroDescrizioneAbilitato() As Boolean Implements IRequisito.RequisitoAltroDescrizioneAbilitato
        Get
            Return _RequisitoAltroDescrizioneAbilitato
        End Get
        Set(ByVal value As Boolean)
            _RequisitoAltroDescrizioneAbilitato = value
        End Set
    End Property

    Private _AltriDati As Dictionary(Of String, Object)
    Public Property AltriDati() As Dictionary(Of String, Object) Implements IRequisito.AltriDati
        Get
            Return _AltriDati
        End Get
        Set(ByVal value As Dictionary(Of String, Object))
            _AltriDati = value
        End Set
    End Property

    Public Sub AltriDatiInitialize() Implements IRequisito.AltriDatiInitialize
        ' A new empty dictionary on each reset; this requirement adds no entries to it.
        AltriDati = New Dictionary(Of String, Object)()
    End Sub

    Public Sub New()

        ' The constructor runs the same reset as Verifica, so Esito reads "-" before the first
        ' check.
        SvuotaDati()

    End Sub

    Public Function Verifica(ByVal rdi As RequisitoDatiInput, ByVal rpc As RequisitoParametriControllo, ByVal rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica

        ' Resetting before the test stops an Esito from an earlier call from surviving; if the
        ' table access throws, Esito stays "-".
        SvuotaDati()

        ' The test is inverted compared with a row-presence check: zero rows gives Conforme and
        ' True, while 1 or more rows gives Non conforme and False.
        If rdc.Dc.MorositaTarsu.Rows.Count = 0 Then
            Return EsitoOk()
        Else
            Return EsitoErr()
        End If

    End Function

    'Valori di ritorno
    Public Sub SvuotaDati() Implements IRequisito.SvuotaDati

        Me.Altro = ""
        ' The dash is the value seen before any outcome is recorded.
        Me.Esito = "-"
        AltriDatiInitialize()

    End Sub

    Public Function EsitoOk() As Boolean

        Me.Esito = EsitoStringaOk
        Return True

    End Function

    Public Function EsitoErr() As Boolean

        ' Sets Esito and returns False in one step, so Verifica can return the result directly.
        Me.Esito = EsitoStringaErr
        Return False

    End Function

    Public ReadOnly Property EsitoStringaErr() As String Implements IRequisito.EsitoStringaErr
        Get
            Return "Non conforme"
        End Get
    End Property

    Public ReadOnly Property EsitoStringaOk() As String Implements IRequisito.EsitoStringaOk
        Get
            Return "Conforme"
        End Get
    End Property

End Class
End Namespace
