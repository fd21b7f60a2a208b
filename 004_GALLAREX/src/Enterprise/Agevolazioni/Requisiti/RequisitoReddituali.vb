' Checks that the taxable income total in the calculated data does not exceed the income value
' supplied in rdi. Verifica resets state and validates the tax code and the input value. It picks
' the analytic or summary declarations table according to rpc.TipoDichiarazioneRedditi, records in
' AltriDati whether declarations were found and the totals involved, and writes a readable
' comparison into Altro. The chosen table only drives the found flag and the text; the comparison
' itself always uses rdc.Dc.RedditoImponibileTotale.
Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("6")>
Public Class RequisitoReddituali
    Implements IRequisito

    ''' <summary>
    ''' Keys of the AltriDati entries this requirement fills; as public constants, other code can
    ''' use them to look up the same entries.
    ''' </summary>
    Public Const AD_DICH_TROVATE As String = "DichiarazioniTrovate"
    Public Const AD_SOMMA_REDDITI As String = "SommaRedditi"
    Public Const AD_REDDITI_DICHIARAZIONE As String = "Redditi Dichiarazoni"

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
        AltriDati = New Dictionary(Of String, Object)()
        ' Defaults are written on every reset, "NO" and two zeros, so the three keys exist even
        ' when Verifica throws or finds no declarations.
        AltriDati(AD_DICH_TROVATE) = "NO"
        AltriDati(AD_SOMMA_REDDITI) = 0
        AltriDati(AD_REDDITI_DICHIARAZIONE) = 0
    End Sub

    Public Sub New()

        SvuotaDati()

    End Sub

    Public Function Verifica(ByVal rdi As RequisitoDatiInput, ByVal rpc As RequisitoParametriControllo, ByVal rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica

        SvuotaDati()

        ' Only an exactly empty string is replaced by zero here; Fn.isDouble checks the value only
        ' after the tax code has passed.
        If rdi.Redditi = "" Then
            rdi.Redditi = 0
        End If
        ' And binds tighter than Or, so this throws when the trimmed code is empty or its length
        ' is neither 16 nor 11.
        If rdi.CodiceFiscale.Trim = "" Or rdi.CodiceFiscale.Trim.Length <> 16 And rdi.CodiceFiscale.Trim.Length <> 11 Then
            Throw New Exception("Codice fiscale vuoto o non valido")
        End If

        If Not Fn.isDouble(rdi.Redditi) Then
            Throw New Exception("Valore reddito dichiarazione non valido")
        End If

        Dim DTRedditi As DataTable
        ' Any setting other than Analitiche selects the summary table.
        If rpc.TipoDichiarazioneRedditi = RequisitoParametriControllo.ElencoTipoDichiarazioniRedditi.Analitiche Then
            DTRedditi = rdc.Dc.DichAnalRedditoImponibileElenco
        Else
            DTRedditi = rdc.Dc.DichSintRedditoImponibileElenco
        End If
        ' With no rows the defaults stay: "NO" and a sum of 0. The input value below is stored in
        ' either case.
        If DTRedditi.Rows.Count > 0 Then
            AltriDati(AD_DICH_TROVATE) = "SI"
            AltriDati(AD_SOMMA_REDDITI) = rdc.Dc.RedditoImponibileTotale
        End If
        AltriDati(AD_REDDITI_DICHIARAZIONE) = rdi.Redditi

        Dim TestoSomma As String
        If DTRedditi.Rows.Count = 0 Then
            TestoSomma = "Non esistono redditi"
        Else
            TestoSomma = "Somma redditi " & Fn.FormattaImportiVisualizza(rdc.Dc.RedditoImponibileTotale)
        End If

        ' Example: an input of 20000 and a total of 15000 give "Val.reddito <20000 formatted> -
        ' Somma redditi <15000 formatted>".
        Altro = "Val.reddito " & Fn.FormattaImportiVisualizza(rdi.Redditi) & " - " & TestoSomma

        ' The comparison is inclusive: a total of 15000 against an input value of 20000, or of
        ' exactly 15000, returns Conforme, while a total of 20001 against 20000 returns Non
        ' conforme. It runs even when the chosen table is empty.
        If rdc.Dc.RedditoImponibileTotale <= rdi.Redditi Then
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
