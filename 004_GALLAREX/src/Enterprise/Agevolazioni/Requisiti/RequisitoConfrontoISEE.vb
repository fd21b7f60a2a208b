' Compares the declared ISEE (rdc.Dc.ISEE) with the computed one (rdc.Dc.CsISEE) and fails when
' the computed value is higher. Verifica resets state through SvuotaDati and stores both raw
' values and their difference in AltriDati. It then writes the formatted difference into Altro and
' sets Esito through EsitoOk or EsitoErr. Neither Parametri nor the rdi and rpc arguments are
' read, so the outcome depends only on the two ISEE values in rdc.Dc.
Imports GALLAREX.Enterprise.Agevolazioni.Requisiti

Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("8")> _
Public Class RequisitoConfrontoISEE
    Implements IRequisito

    ''' <summary>
    ''' Keys in AltriDati for the numeric difference and for the two ISEE values as they came from
    ''' the source data.
    ''' </summary>
    Public Const AD_DIFFERENZA_ISEE As String = "DifferenzaISEE"
    Public Const AD_ISEE_DICHIARATO As String = "ISEE Dichiarato"
    Public Const AD_ISEE_CALCOLATO As String = "ISEE Calcolato"

    Private _Abilitato As String
    Public Property Abilitato() As String Implements IRequisito.Abilitato
        Get
            Return _Abilitato
        End Get
        Set(value As String)
            _Abilitato = value
        End Set
    End Property

    Private _AltriDati As Generic.Dictionary(Of String, Object)
    Public Property AltriDati() As Generic.Dictionary(Of String, Object) Implements IRequisito.AltriDati
        Get
            Return _AltriDati
        End Get
        Set(value As Generic.Dictionary(Of String, Object))
            _AltriDati = value
        End Set
    End Property

    Private _Altro As String
    Public Property Altro() As String Implements IRequisito.Altro
        Get
            Return _Altro
        End Get
        Set(value As String)
            _Altro = value
        End Set
    End Property

    Private _Esito As String
    Public Property Esito() As String Implements IRequisito.Esito
        Get
            Return _Esito
        End Get
        Set(value As String)
            _Esito = value
        End Set
    End Property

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

    Private _NomeRequisito As String
    Public Property NomeRequisito() As String Implements IRequisito.NomeRequisito
        Get
            Return _NomeRequisito
        End Get
        Set(value As String)
            _NomeRequisito = value
        End Set
    End Property

    Private _NomeRequisitoBreve As String
    Public Property NomeRequisitoBreve() As String Implements IRequisito.NomeRequisitoBreve
        Get
            Return _NomeRequisitoBreve
        End Get
        Set(value As String)
            _NomeRequisitoBreve = value
        End Set
    End Property

    Private _Ordinamento As String
    Public Property Ordinamento() As String Implements IRequisito.Ordinamento
        Get
            Return _Ordinamento
        End Get
        Set(value As String)
            _Ordinamento = value
        End Set
    End Property

    Private _Parametri As String
    Public Property Parametri() As String Implements IRequisito.Parametri
        Get
            Return _Parametri
        End Get
        Set(value As String)
            _Parametri = value
        End Set
    End Property

    Private _RequisitoAltroDescrizioneAbilitato As Boolean
    Public Property RequisitoAltroDescrizioneAbilitato() As Boolean Implements IRequisito.RequisitoAltroDescrizioneAbilitato
        Get
            Return _RequisitoAltroDescrizioneAbilitato
        End Get
        Set(value As Boolean)
            _RequisitoAltroDescrizioneAbilitato = value
        End Set
    End Property

    Public Sub New()
        Me.SvuotaDati()
    End Sub

    Public Sub SvuotaDati() Implements IRequisito.SvuotaDati
        Me.Altro = ""
        Me.Esito = "-"
        Me.AltriDatiInitialize()
    End Sub
    Public Sub AltriDatiInitialize() Implements IRequisito.AltriDatiInitialize
        Me.AltriDati = New Generic.Dictionary(Of String, Object)
        ' Defaults keep all three keys present after a reset: difference 0 and empty strings for
        ' both ISEE values.
        Me.AltriDati(AD_DIFFERENZA_ISEE) = 0
        Me.AltriDati(AD_ISEE_DICHIARATO) = ""
        Me.AltriDati(AD_ISEE_CALCOLATO) = ""
    End Sub
    Public Function Verifica(ByVal rdi As RequisitoDatiInput, ByVal rpc As RequisitoParametriControllo, ByVal rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica
        Me.SvuotaDati()

        ' Raw values are stored before any conversion, so AltriDati shows exactly what the source
        ' held, even if it is not numeric.
        Me.AltriDati(AD_ISEE_DICHIARATO) = rdc.Dc.ISEE
        Me.AltriDati(AD_ISEE_CALCOLATO) = rdc.Dc.CsISEE

        ' Computed minus declared, both converted by Fn.cnDouble. Declared 12000 and computed
        ' 12500 give +500, which fails; computed 11800 gives -200, which passes.
        Dim differenza As Double = Fn.cnDouble(rdc.Dc.CsISEE) - Fn.cnDouble(rdc.Dc.ISEE)
        Me.AltriDati(AD_DIFFERENZA_ISEE) = differenza
        ' Altro is set before the outcome is decided, so it carries the difference on both a pass
        ' and a failure.
        Me.Altro = "Differenza ISEE: " & Fn.FormattaImportiVisualizza(differenza)
        ' Strictly greater, so equal values (difference 0) pass.
        If differenza > 0 Then
            Return Me.EsitoErr()
        End If

        Return Me.EsitoOk()
    End Function

    Public Function EsitoOk() As Boolean
        Me.Esito = Me.EsitoStringaOk
        Return True
    End Function

    Public Function EsitoErr() As Boolean
        Me.Esito = Me.EsitoStringaErr
        Return False
    End Function

End Class
End Namespace
