Imports GALLAREX.Enterprise.Agevolazioni.Requisiti

Namespace Enterprise.Agevolazioni.Requisiti
''' <summary>
''' Only reference year "2013" applies any property rule; every other year passes without reading
''' the cadastral data.
''' </summary>
<Requisito("1")> _
Public Class RequisitoCategoriaImmobile
    Implements IRequisito

    Private _Abilitato As String
    Public Property Abilitato() As String Implements IRequisito.Abilitato
        Get
            Return _Abilitato
        End Get
        Set(value As String)
            _Abilitato = value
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

    Private _RequisitoAltroDescrizioneAbilitato As Boolean
    Public Property RequisitoAltroDescrizioneAbilitato() As Boolean Implements IRequisito.RequisitoAltroDescrizioneAbilitato
        Get
            Return _RequisitoAltroDescrizioneAbilitato
        End Get
        Set(value As Boolean)
            _RequisitoAltroDescrizioneAbilitato = value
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

    Private _Parametri As String
    Public Property Parametri() As String Implements IRequisito.Parametri
        Get
            Return _Parametri
        End Get
        Set(value As String)
            _Parametri = value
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
        ' This check records no extra values, and Altro always stays "".
        Me.AltriDati = New Generic.Dictionary(Of String, Object)
    End Sub

    ''' <summary>
    ''' 2013: non possono compilare domanda per bando i titolari che, nell’anno di riferimento del bando,
    ''' risultino titolari anche in minima parte di altro diritto di proprietà, usufrutto, uso, abitazione,
    ''' nell’ambito del territorio provinciale, su immobili: 
    '''  - iscritti nella categoria catastale A/1, A/7 e A/8; 
    '''  - iscritti, anche come pertinenze terrazzo, balcone, posto auto, cantina, soffitta, garage, legnaia o deposito, nelle categorie catastali A/4, A/9 e C/6; 
    '''  - più di uno degli immobili nelle categorie catastali A/2, A/3, A/5, A/6 o altre categorie catastali del gruppo C; 
    '''  - più di tre immobili iscritti nelle categorie catastali A/10 o del gruppo B (ufficio o studio privato, laboratorio, hangar, depositi espositivi, locali per lo spettacolo); 
    ''' - più di un immobile nella categoria C/2 (di superficie superiore ai 34 mq), C/6, o C/7 (di superficie superiore ai 5 mq e non concesso unitamente all’abitazione principale).
    '''         Per gli immobili iscritti in Catasto come unità immobiliari urbane senza attribuzione di categoria (categoria F) e per quelli privi di accatastamento si darà luogo ad un’istruttoria per valutarne le caratteristiche.
    ''' </summary>
    ''' <returns>false/true</returns>
    Public Function Verifica(ByVal rdi As RequisitoDatiInput, ByVal rpc As RequisitoParametriControllo, ByVal rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica
        Me.SvuotaDati()


        Select Case rpc.AnnoRiferimento
            Case "2013"

                Dim totA As Integer = 0
                Dim totC As Integer = 0

                Dim totC02 As Integer = 0
                Dim totC06 As Integer = 0
                Dim totC07 As Integer = 0


                ' The distinct projection over the unit identifiers plus Categoria counts a unit
                ' once even when DatiCatasto holds it on several rows.
                Dim lne As System.Collections.IEnumerator = rdc.Dc.DatiCatasto.DefaultView.ToTable(True, "SezioneUrbana", "Foglio", "Numero", "Denominatore", "Subalterno", "Categoria").Rows.GetEnumerator
                While lne.MoveNext
                    With lne.Current
                        ' Counting is by substring, so one category can raise several counters.
                        ' "C02" adds to totC and totC02; any category containing "A" adds to totA.
                        If .Item("Categoria").ToString.Contains("A") Then
                            totA += 1
                        End If
                        If .Item("Categoria").ToString.Contains("C") Then
                            totC += 1
                        End If
                        If .Item("Categoria").ToString.Contains("C02") Then
                            totC02 += 1
                        End If
                        If .Item("Categoria").ToString.Contains("C06") Then
                            totC06 += 1
                        End If
                        If .Item("Categoria").ToString.Contains("C07") Then
                            totC07 += 1
                        End If

                        ' An exact match after Trim fails at once, whatever the counters hold.
                        If .Item("Categoria").ToString.Trim = "A01" Or
                            .Item("Categoria").ToString.Trim = "A07" Or
                            .Item("Categoria").ToString.Trim = "A08" Then
                            Return Me.EsitoErr()
                        End If
                        ' Limits: more than one A, more than one each of C02, C06 and C07, or more
                        ' than three C. Counters only grow, so testing after each row gives the
                        ' same result as testing at the end; the first row that crosses a limit
                        ' stops the loop.
                        If totA > 1 Then
                            Return Me.EsitoErr()
                        End If
                        If totC02 > 1 Then
                            Return Me.EsitoErr()
                        End If
                        If totC06 > 1 Then
                            Return Me.EsitoErr()
                        End If
                        If totC07 > 1 Then
                            Return Me.EsitoErr()
                        End If
                        If totC > 3 Then
                            Return Me.EsitoErr()
                        End If

                    End With
                End While

                ' An empty cadastral table passes.
                Return Me.EsitoOk()
            Case Else
                Return Me.EsitoOk()
        End Select


    End Function

    Public Function EsitoOk() As Boolean
        Me.Esito = Me.EsitoStringaOk
        Return True
    End Function

    Public Function EsitoErr() As Boolean
        Me.Esito = Me.EsitoStringaErr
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
