' Checks that the ISEE value in the calculated data lies inside the range set for the reference
' year and the motivation of the request. Verifica resets state, turns an empty ISEE into zero and
' validates it. It then looks up the yearly amounts through MotivazioneImportoAnnuo.Ricerca with
' rpc.AnnoRiferimento and rdi.IDMotivazione, and compares the ISEE with the ImportoMin and Importo
' columns. Altro and AltriDati stay empty on every path.
Namespace Enterprise.Agevolazioni.Requisiti
''' <summary>
''' Requirement code "3".
''' </summary>
<Requisito("3")>
Public Class RequisitoTettoISEE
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
        ' No entries are ever added, so AltriDati is always an empty dictionary for this
        ' requirement.
        AltriDati = New Dictionary(Of String, Object)()

    End Sub

    Public Sub New()

        SvuotaDati()

    End Sub

    Public Function Verifica(ByVal rdi As RequisitoDatiInput, ByVal rpc As RequisitoParametriControllo, ByVal rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica

        SvuotaDati()

        ' This writes zero back into rdc.Dc.ISEE, so the shared calculated data changes for any
        ' later reader, not just for this check.
        If rdc.Dc.ISEE = "" Then
            rdc.Dc.ISEE = 0
        End If
        ' An empty ISEE thus passes validation as zero and is then judged against the range like
        ' any other value; with ImportoMin 0 it passes.
        If Not Fn.isDouble(rdc.Dc.ISEE) Then
            Throw New Exception("Valore ISEE dichiarazione non valido")
        End If

        Dim DTMotiv As DataTable
        Dim Col As New MotivazioneImportoAnnuo
        ' A new MotivazioneImportoAnnuo is created on each call only to run the search.
        DTMotiv = Col.Ricerca(rpc.AnnoRiferimento, rdi.IDMotivazione)

        If DTMotiv.Rows.Count = 0 Then
            ' A missing row for the year and motivation pair is an error, not a failed check, so
            ' Esito stays "-".
            Throw New Exception("Impossibile trovare il tetto d'esenzione per l'anno/motivazione selezionata")
        End If

        Dim ISEEMin As Double
        Dim ISEEMax As Double

        ' When the search returns several rows, only the last one supplies the bounds.
        ISEEMin = Fn.cnDouble(DTMotiv.Rows(DTMotiv.Rows.Count - 1).Item("ImportoMin").ToString)
        ISEEMax = Fn.cnDouble(DTMotiv.Rows(DTMotiv.Rows.Count - 1).Item("Importo").ToString)

        ' Both bounds are inclusive: with ImportoMin 0 and Importo 10000, an ISEE of 0, 8000 or
        ' 10000 passes and 10000.01 fails.
        If Fn.cnDouble(rdc.Dc.ISEE) >= ISEEMin And Fn.cnDouble(rdc.Dc.ISEE) <= ISEEMax Then
            Return EsitoOk()
        End If

        Return EsitoErr()

    End Function

    'Valori di ritorno
    Public Sub SvuotaDati() Implements IRequisito.SvuotaDati

        Me.Altro = ""
        Me.Esito = "-"

        AltriDatiInitialize()

    End Sub

    Public Function EsitoOk() As Boolean

        ' These are the same pair of outcome texts the other requirement classes use.
        Me.Esito = EsitoStringaOk
        Return True

    End Function

    Public Function EsitoErr() As Boolean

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
