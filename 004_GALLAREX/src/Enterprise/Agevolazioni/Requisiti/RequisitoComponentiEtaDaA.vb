' Counts the household members whose age falls inside an inclusive range taken from Parametri,
' optionally limited to one kinship code, and passes when at least one member qualifies. Verifica
' first resets state through SvuotaDati, then parses the parameters and walks the rows of
' rdc.Dc.AnagrafeNucleoFamiliare. It publishes the count in AltriDati under AD_COMPONENTI and sets
' Esito through EsitoOk or EsitoErr. Esito, Altro and AltriDati live on the instance and are
' overwritten by each call, so callers read them after Verifica and before the next call.
Imports GALLAREX.Enterprise.Agevolazioni.Requisiti

Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("9")> _
Public Class RequisitoComponentiEtaDaA
    Implements IRequisito

    ''' <summary>
    ''' Key in AltriDati under which the number of qualifying members is published.
    ''' </summary>
    Public Const AD_COMPONENTI As String = "Componenti"

    Private _Abilitato As String
    Public Property Abilitato() As String Implements IRequisito.Abilitato
        Get
            Return _Abilitato
        End Get
        Set(value As String)
            _Abilitato = value
        End Set
    End Property

    Private _AltriDati As Generic.Dictionary(Of String, Object)
    Public Property AltriDati() As Generic.Dictionary(Of String, Object) Implements IRequisito.AltriDati
        Get
            Return _AltriDati
        End Get
        Set(value As Generic.Dictionary(Of String, Object))
            _AltriDati = value
        End Set
    End Property

    Private _Altro As String
    Public Property Altro() As String Implements IRequisito.Altro
        Get
            Return _Altro
        End Get
        Set(value As String)
            _Altro = value
        End Set
    End Property

    Private _Esito As String
    Public Property Esito() As String Implements IRequisito.Esito
        Get
            Return _Esito
        End Get
        Set(value As String)
            _Esito = value
        End Set
    End Property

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

    Private _NomeRequisito As String
    Public Property NomeRequisito() As String Implements IRequisito.NomeRequisito
        Get
            Return _NomeRequisito
        End Get
        Set(value As String)
            _NomeRequisito = value
        End Set
    End Property

    Private _NomeRequisitoBreve As String
    Public Property NomeRequisitoBreve() As String Implements IRequisito.NomeRequisitoBreve
        Get
            Return _NomeRequisitoBreve
        End Get
        Set(value As String)
            _NomeRequisitoBreve = value
        End Set
    End Property

    Private _Ordinamento As String
    Public Property Ordinamento() As String Implements IRequisito.Ordinamento
        Get
            Return _Ordinamento
        End Get
        Set(value As String)
            _Ordinamento = value
        End Set
    End Property

    Private _Parametri As String
    Public Property Parametri() As String Implements IRequisito.Parametri
        Get
            Return _Parametri
        End Get
        Set(value As String)
            _Parametri = value
        End Set
    End Property

    Private _RequisitoAltroDescrizioneAbilitato As Boolean
    Public Property RequisitoAltroDescrizioneAbilitato() As Boolean Implements IRequisito.RequisitoAltroDescrizioneAbilitato
        Get
            Return _RequisitoAltroDescrizioneAbilitato
        End Get
        Set(value As Boolean)
            _RequisitoAltroDescrizioneAbilitato = value
        End Set
    End Property

    Public Sub New()
        Me.SvuotaDati()
    End Sub

    Public Sub SvuotaDati() Implements IRequisito.SvuotaDati
        Me.Altro = ""
        Me.Esito = "-"
        Me.AltriDatiInitialize()
    End Sub

    Public Sub AltriDatiInitialize() Implements IRequisito.AltriDatiInitialize
        Me.AltriDati = New Generic.Dictionary(Of String, Object)
        ' Seeds the count with 0, so the key exists right after construction or a reset, before
        ' any Verifica.
        Me.AltriDati(AD_COMPONENTI) = 0
    End Sub


    ''' <summary>
    ''' Parametri:
    '''   ETA_DA, ETA_A
    ''' </summary>
    ''' <returns>false/true</returns>
    Public Function Verifica(ByVal rdi As RequisitoDatiInput, ByVal rpc As RequisitoParametriControllo, ByVal rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica
        Me.SvuotaDati()

        ' With an empty Parametri the bounds stay 0 and 99999, so every member with a valid birth
        ' date is counted.
        Dim etaDa As Integer = 0
        Dim etaA As Integer = 99999
        Dim relazParentela As String = ""
        ' Parametri is a comma-separated list "ETA_DA,ETA_A[,relation code]". For example "18,65"
        ' counts members aged 18 to 65 inclusive, and "0,17,X" also requires ANA_COD_RELAZ_PAR to
        ' equal X. Items after the third are ignored, and a non-numeric bound makes CType throw.
        If Parametri <> "" Then
            Dim pp As String() = Parametri.Split(","c)
            etaDa = CType(pp(0), Integer)
            etaA = CType(pp(1), Integer)
            If pp.Length > 2 Then
                relazParentela = pp(2)
            End If
        End If

        Dim totale As Integer = 0
        ' Rows are read through an untyped enumerator, so the With block reaches .Item by late
        ' binding.
        Dim lne As System.Collections.IEnumerator = rdc.Dc.AnagrafeNucleoFamiliare.Rows().GetEnumerator
        While lne.MoveNext
            With lne.Current
                ' Controllo che abbia una data di nascita valida
                If Fn.IsDate(.Item("FANA_DATA_NAS").ToString, Fn.FormatoData.Completo) Then
                    ' Age is measured up to Date.Now, so the same data can give a different count
                    ' on a different day. A member whose birth date fails the Fn.IsDate check is
                    ' skipped: it is neither counted nor rejected.
                    Dim cteta = Fn.DifferenzaAnni(Fn.cnDate(.Item("FANA_DATA_NAS").ToString), Date.Now)

                    ' La data cade nel range
                    ' Controllo relazione di parentela, se impostata
                    If cteta >= etaDa And cteta <= etaA And (relazParentela = "" Or relazParentela = .Item("ANA_COD_RELAZ_PAR").ToString) Then
                        ' Conto
                        totale += 1
                    End If
                End If
            End With
        End While

        ' Stored even when it is zero, so callers can read the count after a failed check too.
        Me.AltriDati(AD_COMPONENTI) = totale

        ' For example, three qualifying members give Altro "3 componenti" and Esito "Conforme".
        ' None gives an empty Altro and "Non conforme".
        If totale > 0 Then
            Me.Altro = totale & " componenti"
            Return Me.EsitoOk()
        End If
        Me.Altro = ""
        Return Me.EsitoErr()
    End Function

    ''' <summary>
    ''' EsitoOk and EsitoErr keep the text in Esito consistent with the boolean that Verifica
    ''' returns.
    ''' </summary>
    Public Function EsitoOk() As Boolean
        Me.Esito = Me.EsitoStringaOk
        Return True
    End Function

    Public Function EsitoErr() As Boolean
        Me.Esito = Me.EsitoStringaErr
        Return False
    End Function

End Class
End Namespace
