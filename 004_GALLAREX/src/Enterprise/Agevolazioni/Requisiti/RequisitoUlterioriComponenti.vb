' Checks the requirement registered under key "18": Verifica passes when
' rdc.Dc.AnagrafeNucleoFamiliare has at least as many rows as the minimum stored in Parametri.
' Parametri must be configured before Verifica is called, or it throws. EsitoOk or EsitoErr writes
' the outcome to Esito and also returns it; AltriDatiInitialize is empty and Altro is never set
' here.
Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("18")> _
Public Class RequisitoUlterioriComponenti
    Implements IRequisito

    Public Property Abilitato As String Implements IRequisito.Abilitato
    Public Property AltriDati As Dictionary(Of String, Object) Implements IRequisito.AltriDati
    Public Sub AltriDatiInitialize() Implements IRequisito.AltriDatiInitialize
    End Sub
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
    End Sub

    Public Function Verifica(rdi As RequisitoDatiInput, rpc As RequisitoParametriControllo, rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica
        ' When Parametri fails Fn.isLong the call throws, and Esito keeps its previous value
        ' because this Verifica never calls SvuotaDati.
        If Not Fn.isLong(Parametri, False) Then Throw New Exception("Impostare dalle tipologiche nei parametri per il requisito: il numero di componenti minimo per cui deve essere conforme")

        ' Example: with Parametri "3", three household rows give Conforme and two give Non
        ' conforme; reaching the minimum exactly is enough.
        If rdc.Dc.AnagrafeNucleoFamiliare.Rows.Count >= Fn.cnInt(Parametri) Then
            Return EsitoOk()
        Else
            Return EsitoErr()
        End If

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
