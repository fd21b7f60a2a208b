' Checks that the household in the civil registry matches the household in the analytic
' declarations. Verifica first resets its state through SvuotaDati and stores both member counts
' in AltriDati. It then sets Esito through EsitoOk or EsitoErr, and on failure explains the
' mismatch in Altro. The constructor also runs SvuotaDati, so AltriDati holds both keys before the
' first check.
Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("12")> _
Public Class RequisitoConfrontoNucleoAnagDichAna
    Implements IRequisito

    Public Const AD_NUM_COM_ANAGRAFE As String = "NumeroComponentiAnagrafe"
    Public Const AD_NUM_COM_DICH_ANA As String = "NumeroComponentiDichiarazioniAnalitiche"

    Property Abilitato As String Implements IRequisito.Abilitato
    Property AltriDati As System.Collections.Generic.Dictionary(Of String, Object) Implements IRequisito.AltriDati
    Property Altro As String Implements IRequisito.Altro
    Property Esito As String Implements IRequisito.Esito


    Sub New()
        SvuotaDati()
    End Sub

    ''' <summary>
    ''' Creates a new dictionary each time, with both keys present but empty.
    ''' </summary>
    Sub AltriDatiInitialize() Implements IRequisito.AltriDatiInitialize
        AltriDati = New Dictionary(Of String, Object)
        AltriDati(AD_NUM_COM_ANAGRAFE) = ""
        AltriDati(AD_NUM_COM_DICH_ANA) = ""
    End Sub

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

    Property NomeRequisito As String Implements IRequisito.NomeRequisito
    Property NomeRequisitoBreve As String Implements IRequisito.NomeRequisitoBreve
    Property Ordinamento As String Implements IRequisito.Ordinamento
    Property Parametri As String Implements IRequisito.Parametri
    Property RequisitoAltroDescrizioneAbilitato As Boolean Implements IRequisito.RequisitoAltroDescrizioneAbilitato

    Sub SvuotaDati() Implements IRequisito.SvuotaDati
        Altro = ""
        Esito = "-"
        AltriDatiInitialize()
    End Sub

    Function Verifica(rdi As RequisitoDatiInput, rpc As RequisitoParametriControllo, rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica

        SvuotaDati()

        ' The counts are recorded before the outcome is decided, so they are available whether the
        ' check passes or fails.
        AltriDati(AD_NUM_COM_ANAGRAFE) = rdc.Dc.NumeroComponentiNucleoFamiliareAnagrafe
        AltriDati(AD_NUM_COM_DICH_ANA) = rdc.Dc.NumeroComponentiNucleoFamiliareDichAnalitiche

        ' Equal counts are not enough. The fiscal codes on both sides are sorted and compared
        ' element by element, so order does not matter, but each code must appear the same number
        ' of times on both sides.
        If rdc.Dc.NumeroComponentiNucleoFamiliareAnagrafe = rdc.Dc.NumeroComponentiNucleoFamiliareDichAnalitiche Then
            If (From x In rdc.Dc.DichAnalNucleoFamiliareCodiciFiscali Order By x).SequenceEqual(From x In rdc.Dc.AnagrafeNucleoFamiliareCodiciFiscali Order By x) Then
                Return EsitoOk()
            Else
                Altro = "Stesso numero ma componenti diversi"
                Return EsitoErr()
            End If
        Else
            ' The first matching reason wins, and missing declarations are reported before a
            ' missing registry entry. For example, 3 members in the registry and 2 in the
            ' declarations give Altro 'Comp Anag.Res:3, Comp.Dich.Ana:2'.
            If rdc.Dc.NumeroComponentiNucleoFamiliareDichAnalitiche = 0 Then
                Altro = "Nucleo familiare non trovato in dichiarazioni"
            ElseIf rdc.Dc.AnagrafeNucleoFamiliare.Rows.Count = 0 Then
                Altro = "Nucleo familiare non trovato in anagrafe"
            Else
                Altro = "Comp Anag.Res:" & rdc.Dc.NumeroComponentiNucleoFamiliareAnagrafe & ", Comp.Dich.Ana:" & rdc.Dc.NumeroComponentiNucleoFamiliareDichAnalitiche
            End If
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
