' Checks the requirement registered under key "15", which passes only when rdc.Dc.DatiCatasto has
' no rows and rdc.Dc.NumeroImmobiliDichAnalitiche is zero. Verifica hands off to EsitoOk or
' EsitoErr, which write the label into Esito and return the matching boolean, so the returned
' value and Esito always agree. AltriDatiInitialize does nothing, so AltriDati stays as other code
' sets it.
Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("15")> _
Public Class RequisitoImmobiliProprieta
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
    ''' <summary>
    ''' Restores the blank state: Altro empty and Esito "-", a value that neither EsitoOk nor
    ''' EsitoErr writes; Verifica does not call this, so Altro keeps whatever it held before.
    ''' </summary>
    Public Sub SvuotaDati() Implements IRequisito.SvuotaDati
        Altro = ""
        Esito = "-"
    End Sub

    Public Function Verifica(rdi As RequisitoDatiInput, rpc As RequisitoParametriControllo, rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica

        ' Both counts are evaluated, since this uses And rather than AndAlso; one catasto row with
        ' zero analytic properties, or the reverse, gives Non conforme.
        If rdc.Dc.DatiCatasto.Rows.Count = 0 And rdc.Dc.NumeroImmobiliDichAnalitiche = 0 Then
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
