' Checks that the number of household members declared in the input equals the number held in the
' computed household data, and reports the outcome through the IRequisito members. Verifica resets
' state through SvuotaDati and requires a valid declared count. It then stores both counts in
' AltriDati under the two public key constants and sets Esito through EsitoOk or EsitoErr,
' returning the same Boolean. Both counts are kept whatever the outcome, so a caller can show them
' next to a Non conforme result.
Imports GALLAREX.Enterprise.Agevolazioni

Namespace Enterprise.Agevolazioni.Requisiti
    <Requisito("7")> _
    Public Class RequisitoVerificaNumeroComponentiNucleo
        Implements IRequisito

        ''' <summary>
        ''' The constructor runs the same reset as Verifica, so a new instance already exposes Esito
        ''' "-" and both AltriDati keys.
        ''' </summary>
        Public Sub New()
            SvuotaDati()
        End Sub

        Private _Abilitato As String
        Public Property Abilitato As String Implements IRequisito.Abilitato
            Get
                Return _Abilitato
            End Get
            Set(ByVal value As String)
                _Abilitato = value
            End Set
        End Property

        Private _Altro As String
        Public Property Altro As String Implements IRequisito.Altro
            Get
                Return _Altro
            End Get
            Set(ByVal value As String)
                _Altro = value
            End Set
        End Property
        Private _Esito As String
        Public Property Esito As String Implements IRequisito.Esito
            Get
                Return _Esito
            End Get
            Set(ByVal value As String)
                _Esito = value
            End Set
        End Property

        ''' <summary>
        ''' Each helper sets Esito to the matching text and returns the Boolean that Verifica passes
        ''' back, so the two stay in step.
        ''' </summary>
        Public Function EsitoOk() As Boolean
            Esito = EsitoStringaOk
            Return True
        End Function

        Public Function EsitoErr() As Boolean
            Esito = EsitoStringaErr
            Return False
        End Function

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

        Private _NomeRequisito As String
        Public Property NomeRequisito As String Implements IRequisito.NomeRequisito
            Get
                Return _NomeRequisito
            End Get
            Set(ByVal value As String)
                _NomeRequisito = value
            End Set
        End Property

        Private _NomeRequisitoBreve As String
        Public Property NomeRequisitoBreve As String Implements IRequisito.NomeRequisitoBreve
            Get
                Return _NomeRequisitoBreve
            End Get
            Set(ByVal value As String)
                _NomeRequisitoBreve = value
            End Set
        End Property

        Private _Ordinamento As String
        Public Property Ordinamento As String Implements IRequisito.Ordinamento
            Get
                Return _Ordinamento
            End Get
            Set(ByVal value As String)
                _Ordinamento = value
            End Set
        End Property

        Private _Parametri As String
        Public Property Parametri As String Implements IRequisito.Parametri
            Get
                Return _Parametri
            End Get
            Set(ByVal value As String)
                _Parametri = value
            End Set
        End Property

        Private _RequisitoAltroDescrizioneAbilitato As Boolean
        Public Property RequisitoAltroDescrizioneAbilitato As Boolean Implements IRequisito.RequisitoAltroDescrizioneAbilitato
            Get
                Return _RequisitoAltroDescrizioneAbilitato
            End Get
            Set(ByVal value As Boolean)
                _RequisitoAltroDescrizioneAbilitato = value
            End Set
        End Property


        ''' <summary>
        ''' Public keys into AltriDati, so callers can read the accertati and dichiarati counts
        ''' without repeating the string literals.
        ''' </summary>
        Public Const AD_COMP_NUCLEO_ACCERTATI As String = "ComponentiNucleoAccertati"
        Public Const AD_COMP_NUCLEO_DICHIARATI As String = "ComponentiNucleoDichiarati"
        Private _AltriDati As Generic.Dictionary(Of String, Object)
        ''' <summary>
        ''' Seeds both keys with empty strings on every reset, so a read after a reset finds both
        ''' keys even before Verifica has run or when it throws.
        ''' </summary>
        Public Sub AltriDatiInitialize() Implements IRequisito.AltriDatiInitialize
            AltriDati = New Generic.Dictionary(Of String, Object)
            AltriDati(AD_COMP_NUCLEO_ACCERTATI) = ""
            AltriDati(AD_COMP_NUCLEO_DICHIARATI) = ""
        End Sub
        Public Property AltriDati As Generic.Dictionary(Of String, Object) Implements IRequisito.AltriDati
            Get
                Return _AltriDati
            End Get
            Set(ByVal value As Generic.Dictionary(Of String, Object))
                _AltriDati = value
            End Set
        End Property

        ''' <summary>
        ''' Esito "-" marks a not-yet-checked state, separate from Conforme and Non conforme.
        ''' </summary>
        Public Sub SvuotaDati() Implements IRequisito.SvuotaDati
            Altro = ""
            Esito = "-"
            AltriDatiInitialize()
        End Sub

        Public Function Verifica(rdi As RequisitoDatiInput, rpc As RequisitoParametriControllo, rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica
            SvuotaDati()

            ' A declared count that Fn.isLong rejects throws instead of yielding Non conforme;
            ' because this happens after the reset, AltriDati then holds only the empty seeded
            ' values.
            If Not Fn.isLong(rdi.NumeroComponentiNucleo, False) Then
                Throw New Exception("Numero componenti nucleo non impostato")
            End If

            ' Both counts are recorded before the comparison, so they are available for either
            ' outcome.
            AltriDati(AD_COMP_NUCLEO_ACCERTATI) = rdc.Dc.NumeroComponentiNucleoFamiliare
            AltriDati(AD_COMP_NUCLEO_DICHIARATI) = rdi.NumeroComponentiNucleo

            ' Compares the household count with the declared value converted by Fn.cnInt; for
            ' example, 4 members in rdc.Dc and a declared 4 give Conforme, while a declared 3
            ' gives Non conforme.
            If rdc.Dc.NumeroComponentiNucleoFamiliare = Fn.cnInt(rdi.NumeroComponentiNucleo) Then
                Return EsitoOk()
            Else
                Return EsitoErr()
            End If
        End Function
    End Class
End Namespace
