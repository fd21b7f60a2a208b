' Checks the requirement registered under key "17" by splitting household members into those at or
' over an age limit taken from Parametri and those under it, with ages measured at 31 December of
' rpc.AnnoNucleoFamiliare. Rows whose FANA_DATA_NAS fails the date check are skipped and counted
' in neither group. Verifica passes only when at least one member reaches the limit and at most
' one member is younger, and that younger member must have ANA_COD_RELAZ_PAR 2 or 102.
Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("17")> _
Public Class RequisitoUltraottantenni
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
        If Not Fn.isLong(Parametri, False) Then Throw New Exception("Impostare dalle tipologiche nei parametri per il requisito: Il limite di età")
        ' Example: Parametri "80" sets the limit to 80, so any row whose Fn.DifferenzaAnni result
        ' is 80 or more counts as over the limit.
        Dim EtaLimite As Integer = Fn.cnInt(Me.Parametri)
        Dim NumeroUltraEtaLimite As Integer = 0
        Dim NumeroNonUltraEtaLimite As Integer = 0
        Dim DichPresenteConSpecificazioneRelazioneColuc As Boolean = False
        For Each r As Object In rdc.Dc.AnagrafeNucleoFamiliare.Rows
            If Fn.IsDate(r("FANA_DATA_NAS").ToString, Fn.FormatoData.Completo) Then
                ' The reference date is built as the text "31/12/" followed by the year and passed
                ' through Fn.cnDate, so every member is measured at the same year end.
                If Fn.DifferenzaAnni(Fn.cnDate(r("FANA_DATA_NAS").ToString), Fn.cnDate("31/12/" & rpc.AnnoNucleoFamiliare)) >= EtaLimite Then
                    NumeroUltraEtaLimite += 1
                Else
                    NumeroNonUltraEtaLimite += 1
                    If r("ANA_COD_RELAZ_PAR").ToString = "2" Or r("ANA_COD_RELAZ_PAR").ToString = "102" Then
                        DichPresenteConSpecificazioneRelazioneColuc = True
                    End If
                End If
            End If
        Next
        ' Example: members aged 85 and 82 pass; 85 plus one younger member coded 2 passes; 85 plus
        ' a younger member coded 1, or plus two younger members, or no member at the limit (an
        ' empty household included), fails.
        If (NumeroNonUltraEtaLimite = 1 And Not DichPresenteConSpecificazioneRelazioneColuc) Or NumeroNonUltraEtaLimite > 1 Or NumeroUltraEtaLimite = 0 Then
            Return EsitoErr()
        Else
            Return EsitoOk()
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
