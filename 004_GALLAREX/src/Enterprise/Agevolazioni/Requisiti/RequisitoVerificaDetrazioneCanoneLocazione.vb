' Checks the requirement registered under key "13" by comparing the deduction declared in
' rdi.Detrazioni with rdc.Dc.DetrazioneCanoneLocazione. The constructor and every Verifica call
' run SvuotaDati, which resets Altro and Esito and replaces AltriDati with a new empty dictionary.
' EsitoOk and EsitoErr store the outcome in Esito and return it.
Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("13")> _
Public Class RequisitoVerificaDetrazioneCanoneLocazione
    Implements IRequisito
    Public Sub New()
        SvuotaDati()
    End Sub
    Public Sub AltriDatiInitialize() Implements IRequisito.AltriDatiInitialize
        AltriDati = New Dictionary(Of String, Object)
    End Sub
    Public Property Abilitato As String Implements IRequisito.Abilitato
    Public Property AltriDati As Dictionary(Of String, Object) Implements IRequisito.AltriDati
    Public Property Altro As String Implements IRequisito.Altro
    Public Property Esito As String Implements IRequisito.Esito
    Public ReadOnly Property EsitoStringaErr As String Implements IRequisito.EsitoStringaErr
        Get
            Return "Non conforme"
        End Get
    End Property
    Public ReadOnly Property EsitoStringaOk As String Implements IRequisito.EsitoStringaOk
        Get
            Return "Conforme"
        End Get
    End Property
    Public Property NomeRequisito As String Implements IRequisito.NomeRequisito
    Public Property NomeRequisitoBreve As String Implements IRequisito.NomeRequisitoBreve
    Public Property Ordinamento As String Implements IRequisito.Ordinamento
    Public Property Parametri As String Implements IRequisito.Parametri
    Public Property RequisitoAltroDescrizioneAbilitato As Boolean Implements IRequisito.RequisitoAltroDescrizioneAbilitato
    Public Sub SvuotaDati() Implements IRequisito.SvuotaDati
        Altro = ""
        Esito = "-"
        AltriDatiInitialize()
    End Sub

    Public Function Verifica(rdi As RequisitoDatiInput, rpc As RequisitoParametriControllo, rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica
        SvuotaDati()
        ' A blank declared value, or one that fails Fn.isDouble, is handled as no deduction
        ' declared rather than as an error.
        If Not String.IsNullOrWhiteSpace(rdi.Detrazioni) AndAlso Fn.isDouble(rdi.Detrazioni) Then
            ' Exact equality: a declared 150 against a computed 150 is Conforme, and any other
            ' pair is Non conforme.
            If Fn.cnDouble(rdi.Detrazioni) = rdc.Dc.DetrazioneCanoneLocazione Then
                Return EsitoOk()
            Else
                Return EsitoErr()
            End If
        Else
            ' Example: with no declared value, a computed deduction of 0 falls through to
            ' Conforme, while a computed 150 gives Non conforme.
            If rdc.Dc.DetrazioneCanoneLocazione > 0 Then Return EsitoErr()
        End If
        Return EsitoOk()
    End Function

    Public Function EsitoOk() As Boolean
        Esito = EsitoStringaOk
        Return True
    End Function
    Public Function EsitoErr() As Boolean
        Esito = EsitoStringaErr
        Return False
    End Function

End Class
End Namespace
