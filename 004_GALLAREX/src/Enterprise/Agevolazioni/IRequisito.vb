' Declares the contract for one requirement check: Verifica returns a Boolean from input data,
' control parameters and computed data, while the properties carry naming, ordering, enablement,
' outcome strings and a keyed bag of extra values.
Namespace Enterprise.Agevolazioni
Public Interface IRequisito

    ''' <summary>
    ''' Verifica MDB per vedere se rispetta il requisito
    ''' </summary>
    Function Verifica(rdi As RequisitoDatiInput, rpc As RequisitoParametriControllo, rdc As RequisitoDatiCalcolati) As Boolean
    Property NomeRequisito() As String
    Property NomeRequisitoBreve As String
    Property Abilitato() As String
    Property RequisitoAltroDescrizioneAbilitato As Boolean
    Property Ordinamento() As String
    Property Altro() As String
    Property AltriDati() As Dictionary(Of String, Object)
    Property Esito() As String
    Sub SvuotaDati()
    ReadOnly Property EsitoStringaOk() As String
    ReadOnly Property EsitoStringaErr() As String
    Property Parametri() As String
    Sub AltriDatiInitialize()
End Interface
End Namespace
