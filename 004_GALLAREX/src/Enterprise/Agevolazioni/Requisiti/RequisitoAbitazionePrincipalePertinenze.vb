' Decides whether the cadastral parcels form one main dwelling plus permitted appurtenances.
' Verifica reads the parcel table and counters from rdc.Dc and applies its tests in order,
' stopping at the first failure. EsitoOk and EsitoErr set Esito to the conforming or
' non-conforming string and return the matching Boolean. Verifica does not use rdi or rpc and does
' not clear Altro, and AltriDatiInitialize leaves AltriDati as it is.
Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("16")> _
Public Class RequisitoAbitazionePrincipalePertinenze
    Implements IRequisito

    Property Abilitato As String Implements IRequisito.Abilitato
    Property AltriDati As System.Collections.Generic.Dictionary(Of String, Object) Implements IRequisito.AltriDati
    Property Altro As String Implements IRequisito.Altro
    Property Esito As String Implements IRequisito.Esito

    Sub AltriDatiInitialize() Implements IRequisito.AltriDatiInitialize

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

    ''' <summary>
    ''' Returns to the unchecked state: Esito becomes '-' rather than either outcome string.
    ''' </summary>
    Sub SvuotaDati() Implements IRequisito.SvuotaDati
        Altro = ""
        Esito = "-"
    End Sub

    Function Verifica(rdi As RequisitoDatiInput, rpc As RequisitoParametriControllo, rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica

        ' Having no parcels at all counts as conforming, before any other test runs.
        If rdc.Dc.DatiCatasto.Rows.Count = 0 Then Return EsitoOk()

        If rdc.Dc.NumeroAbitazioniPrincipaliDichAnalitiche = 0 Then
            ' Non è proprietario di nessun'altra abitazione oltre a quella derivante dalla dichiarazione analitica ( 0 Indica nessuna fra DA,AC,DP,AP,AD,EC,ED )
            Return EsitoErr()
        End If

        ' The table is made distinct over six identifying columns, so a parcel that appears on
        ' several rows is counted once.
        Dim tbl As Data.DataTable

        ' il requisito controlla solo le dichiarazioni ICI
        tbl = rdc.Dc.DatiCatasto.DefaultView.ToTable(True, {"SezioneUrbana", "Foglio", "Numero", "Denominatore", "Subalterno", "Categoria"})

        ' controlla se si può individuare dalle dichiarazioni un'abitazione principale con l'estremo foglio/numero/denominatore
        Dim rP = (From x In tbl Where x.Field(Of String)("Categoria").StartsWith("A"))
        ' Exactly one parcel whose category starts with 'A' is required; none, or two or more,
        ' fail. A null Categoria would throw at StartsWith.
        If rP.Count = 0 Or rP.Count > 1 Then
            Return EsitoErr()

        Else


            ' controlla che tutti gli immobili abbiano lo stesso foglio e numero dell'abitazione principale
            If (From x In tbl
                Where (x.Field(Of String)("Foglio") <> rP.First()("Foglio") Or x.Field(Of String)("Numero") <> rP.First()("Numero"))).Count > 0 Then
                Return EsitoErr()
            End If

            ' Every parcel has just been shown to share the dwelling's Foglio and Numero, so this
            ' selects every non-'A' parcel.
            Dim rPP = From x In tbl
                Where x.Field(Of String)("Foglio") = rP.First()("Foglio") And x.Field(Of String)("Numero") = rP.First()("Numero") And Not x.Field(Of String)("Categoria").StartsWith("A")

            Dim numCatPert As Integer = 0
            Dim numCatPertFuoriStandard As Integer = 0
            ' controlla che gli immobili non appartenenti alla categoria di abitazione principale siano solo di 3 tipi
            For Each x In rPP
                ' Only C02, C06 and C07 count as appurtenances; any other category is tallied as
                ' out of standard.
                If x("Categoria").ToString = "C02" Or x("Categoria").ToString = "C06" Or x("Categoria").ToString = "C07" Then
                    numCatPert += 1
                Else
                    numCatPertFuoriStandard += 1
                End If
            Next

            ' For example, A02 with C06 and C02 on the same Foglio and Numero passes. Adding a
            ' second C06 on another Subalterno makes numCatPert 3 and fails, and so does any
            ' single C01.
            If numCatPertFuoriStandard <> 0 Then
                Return EsitoErr()

            ElseIf numCatPert > 2 Then
                ' controlla che non ci siano più di due pertinenze
                Return EsitoErr()
            End If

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
