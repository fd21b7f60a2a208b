' Checks the requirement registered under key "14" by comparing the equivalence scale in
' rdi.ScalaEquivalenza with rdc.Dc.ScalaEquivalenza, and records three rdc.Dc flags next to the
' result. Each Verifica call first runs SvuotaDati, which rebuilds AltriDati with all three keys
' set to "NO", so no values from an earlier call survive. The flags are then written as "SI" or
' "NO" under the AD_ keys and summarised in Altro, and EsitoOk or EsitoErr sets Esito and the
' returned boolean.
Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("14")> _
Public Class RequisitoScalaEquivalenza
    Implements IRequisito
    ''' <summary>
    ''' Keys into AltriDati; AltriDatiInitialize always creates all three, so readers can index them
    ''' without checking that they exist.
    ''' </summary>
    Public Const AD_1GenitoreFiglioMinorenneValida As String = "1GenitoreFiglioMinorenneValida"
    Public Const AD_1Figlio2GenitoriRedditoValida As String = "1Figlio2GenitoriRedditoValida"
    Public Const AD_1Figlio2GenitoriRedditoConcordante As String = "1Figlio2GenitoriRedditoConcordante"

    ''' <summary>
    ''' Running SvuotaDati here means a new instance already has a filled AltriDati and Esito "-"
    ''' before any Verifica.
    ''' </summary>
    Public Sub New()
        SvuotaDati()
    End Sub

    Public Property Abilitato As String Implements IRequisito.Abilitato
    Public Property AltriDati As Dictionary(Of String, Object) Implements IRequisito.AltriDati
    Public Sub AltriDatiInitialize() Implements IRequisito.AltriDatiInitialize
        AltriDati = New Dictionary(Of String, Object)
        AltriDati(AD_1GenitoreFiglioMinorenneValida) = "NO"
        AltriDati(AD_1Figlio2GenitoriRedditoValida) = "NO"
        AltriDati(AD_1Figlio2GenitoriRedditoConcordante) = "NO"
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
        AltriDatiInitialize()
    End Sub
    Public Function Verifica(rdi As RequisitoDatiInput, rpc As RequisitoParametriControllo, rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica
        SvuotaDati()
        ' When rdi.ScalaEquivalenza fails Fn.isDouble the method throws instead of returning
        ' False, leaving Esito "-" and every AltriDati value "NO", as SvuotaDati just set them.
        If Not Fn.isDouble(rdi.ScalaEquivalenza) Then Throw New Exception("Scala equivalenza dei dati presentati al CAF non valida")
        AltriDati(AD_1GenitoreFiglioMinorenneValida) = If(rdc.Dc.ScEqMaggiorazione1GenitoreFiglioMinorenneValida, "SI", "NO")
        AltriDati(AD_1Figlio2GenitoriRedditoValida) = If(rdc.Dc.ScEqMaggiorazione1Figlio2GenitoriRedditoValida, "SI", "NO")
        AltriDati(AD_1Figlio2GenitoriRedditoConcordante) = If(rdc.Dc.ScEqMaggiorazione1Figlio2GenitoriRedditoConcordante, "SI", "NO")
        ' Example: flags True, False, False give "1gen. 1fig.<18:SI, 2gen.lav.
        ' 1fig.<18:NO(DISCORDANTE)"; the third flag's marker is appended with no separator.
        Altro = "1gen. 1fig.<18:" & If(rdc.Dc.ScEqMaggiorazione1GenitoreFiglioMinorenneValida, "SI", "NO") & ", 2gen.lav. 1fig.<18:" & If(rdc.Dc.ScEqMaggiorazione1Figlio2GenitoriRedditoValida, "SI", "NO") & If(rdc.Dc.ScEqMaggiorazione1Figlio2GenitoriRedditoConcordante, "(OK)", "(DISCORDANTE)")
        ' The flags recorded above do not affect the outcome; only this equality decides it.
        If Fn.cnDouble(rdi.ScalaEquivalenza) = rdc.Dc.ScalaEquivalenza Then Return EsitoOk() Else Return EsitoErr()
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
