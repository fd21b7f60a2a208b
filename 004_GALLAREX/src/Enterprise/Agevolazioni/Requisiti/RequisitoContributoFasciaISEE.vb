' Finds the income band of rdc.Dc.MotivazioneImportiAnno that contains the declared ISEE and the
' band that contains the computed ISEE, derives the contribution each band grants, and passes only
' when the two contributions match. Verifica resets state through SvuotaDati, looks up both bands
' and records whether the computed band is the same, higher or lower. It then stores both band
' ranges and both contributions in AltriDati for display and sums up the comparison in Altro. If
' either ISEE value falls in no band, Verifica throws instead of returning False.
Imports GALLAREX.Enterprise.Agevolazioni.Requisiti

Namespace Enterprise.Agevolazioni.Requisiti
<Requisito("11")> _
Public Class RequisitoContributoFasciaISEE
    Implements IRequisito

    ''' <summary>
    ''' Display keys in AltriDati: the two contributions, the two band ranges as text, and the
    ''' direction of the band change.
    ''' </summary>
    Public Const AD_CONTR_ISEE_DICHI As String = "ContributoISEEDichiarato"
    Public Const AD_CONTR_ISEE_CALC As String = "ContributoISEECalcolato"
    Public Const AD_CONTR_FASCIA_DICHI As String = "Fascia rich."
    Public Const AD_CONTR_FASCIA_CALC As String = "Fascia calc."
    Public Const AD_CONTR_ESITO_CONTR As String = "Esito Contrib."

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
        ' Every key starts as an empty string, so all of them exist after a reset, even if the
        ' lookup below throws.
        Me.AltriDati(AD_CONTR_ISEE_DICHI) = ""
        Me.AltriDati(AD_CONTR_ISEE_CALC) = ""
        Me.AltriDati(AD_CONTR_FASCIA_DICHI) = ""
        Me.AltriDati(AD_CONTR_FASCIA_CALC) = ""
        Me.AltriDati(AD_CONTR_ESITO_CONTR) = ""
    End Sub

    Public Function Verifica(ByVal rdi As RequisitoDatiInput, ByVal rpc As RequisitoParametriControllo, ByVal rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica
        Me.SvuotaDati()
        Dim richieste As New Richieste()

        ' A band matches when ImportoMin <= ISEE <= Importo, with both bounds inclusive.
        ' FirstOrDefault takes the first matching row in table order, so a value shared by two
        ' adjacent bands goes to whichever row comes first. Field(Of Double) requires both columns
        ' to hold Double values.
        Dim fasciaoriginale As DataRow = (From z In rdc.Dc.MotivazioneImportiAnno Where _
                                      CDbl(z.Field(Of Double)("ImportoMin").ToString()) <= Fn.cnDouble(rdc.Dc.ISEE) _
                                   And Fn.cnDouble(rdc.Dc.ISEE) <= CDbl(z.Field(Of Double)("Importo").ToString())).FirstOrDefault
        ' Same inclusive lookup, applied to the computed ISEE.
        Dim fascianuova As DataRow = (From z In rdc.Dc.MotivazioneImportiAnno Where _
                              CDbl(z.Field(Of Double)("ImportoMin").ToString()) <= Fn.cnDouble(rdc.Dc.CsISEE) _
                           And Fn.cnDouble(rdc.Dc.CsISEE) <= CDbl(z.Field(Of Double)("Importo").ToString())).FirstOrDefault

        ' An ISEE outside every band, or an empty band table, raises an exception rather than a
        ' "Non conforme" result, so callers of Verifica must be ready to handle it.
        If fascianuova Is Nothing Or fasciaoriginale Is Nothing Then
            Throw New Exception("Impossibile trovare le fasce per i valori di ISEE correnti")
        Else
            ' Bands are compared by lower bound only. An equal ImportoMin means the same band, and
            ' a higher ImportoMin on the computed side gives "Fascia maggiore". For example,
            ' declared in 0-10000 and computed in 10001-20000 is "Fascia maggiore".
            If (Fn.cnDouble(fasciaoriginale.Item("ImportoMin").ToString()) = Fn.cnDouble(fascianuova.Item("ImportoMin").ToString())) Then
                Me.AltriDati(AD_CONTR_ESITO_CONTR) = "Fascia coerente"
            ElseIf (Fn.cnDouble(fasciaoriginale.Item("ImportoMin").ToString()) < Fn.cnDouble(fascianuova.Item("ImportoMin").ToString())) Then
                Me.AltriDati(AD_CONTR_ESITO_CONTR) = "Fascia maggiore"
            Else
                Me.AltriDati(AD_CONTR_ESITO_CONTR) = "Fascia minore"
            End If
            '''''''''''''''''''' contributo'''''''''''''
            Dim contributooriginale As String = String.Empty
            Dim contributonuovo As String = String.Empty
            ' A fixed Contributo takes precedence. Only when it is blank is ContributoPercentuale
            ' applied to the ISEE itself: ISEE 15000 at 2 gives 15000 / 100 * 2 = 300. If neither
            ' rule applies, the contribution stays empty.
            If fasciaoriginale.Item("Contributo").ToString.Trim() <> String.Empty Then
                contributooriginale = fasciaoriginale.Item("Contributo").ToString()
            ElseIf fasciaoriginale.Item("ContributoPercentuale").ToString.Trim() <> String.Empty AndAlso Fn.isDouble(fasciaoriginale.Item("ContributoPercentuale").ToString.Trim()) And Fn.isDouble(rdc.Dc.ISEE) Then
                contributooriginale = (Fn.cnDouble(rdc.Dc.ISEE) / 100 * Fn.cnDouble(fasciaoriginale.Item("ContributoPercentuale").ToString.Trim())).ToString
            End If

            ' Same rule for the computed band, with the percentage applied to CsISEE.
            If fascianuova.Item("Contributo").ToString.Trim() <> String.Empty Then
                contributonuovo = fascianuova.Item("Contributo").ToString()
            ElseIf fascianuova.Item("ContributoPercentuale").ToString.Trim() <> String.Empty AndAlso Fn.isDouble(fascianuova.Item("ContributoPercentuale").ToString.Trim()) And Fn.isDouble(rdc.Dc.CsISEE) Then
                contributonuovo = (Fn.cnDouble(rdc.Dc.CsISEE) / 100 * Fn.cnDouble(fascianuova.Item("ContributoPercentuale").ToString.Trim())).ToString
            End If
            ''''''''''''''''''''''''''''''''''''''''''''''
            Me.AltriDati(AD_CONTR_ISEE_DICHI) = If(contributooriginale = String.Empty, "Nessun contributo previsto", contributooriginale)
            ' An empty contribution is shown as "Nessun contributo previsto", while the comparison
            ' below still uses the raw strings.
            Me.AltriDati(AD_CONTR_ISEE_CALC) = If(contributonuovo = String.Empty, "Nessun contributo previsto", contributonuovo)
            ' Band ranges are shown as "min-max" text built from the row values.
            Me.AltriDati(AD_CONTR_FASCIA_DICHI) = (fasciaoriginale.Item("ImportoMin").ToString & "-" & fasciaoriginale.Item("Importo").ToString)
            Me.AltriDati(AD_CONTR_FASCIA_CALC) = (fascianuova.Item("ImportoMin").ToString & "-" & fascianuova.Item("Importo").ToString)

            ' Contributions match if their text is identical, which includes both being empty, or
            ' if both parse to the same number, so differently formatted amounts still match. The
            ' band direction has no effect here: two different bands with the same contribution
            ' pass.
            If contributooriginale = contributonuovo Or (Fn.isDouble(contributooriginale) AndAlso Fn.isDouble(contributonuovo) AndAlso Fn.cnDouble(contributooriginale) = Fn.cnDouble(contributonuovo)) Then
                ' Only the declared-side amount is shown, since the two contributions are equal on
                ' this path.
                Me.Altro = "Contributo: " & Fn.FormattaImportiVisualizza(contributooriginale)
                Return Me.EsitoOk()
            Else
                ' On a mismatch both amounts are shown, declared first and computed second.
                Me.Altro = "Contr.diff., ISEE Dich:" & Fn.FormattaImportiVisualizza(contributooriginale) & ", ISEE Calc:" & Fn.FormattaImportiVisualizza(contributonuovo)
                Return Me.EsitoErr()
            End If
        End If


    End Function

    ''' <summary>
    ''' EsitoOk and EsitoErr set the text in Esito to match the boolean returned.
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
