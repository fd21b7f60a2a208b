' Checks that the value of the household's real estate does not exceed the limit given in the
' input data rdi. Verifica resets the result, validates the limit and the tax code, and requires
' rows in the MoltiplicatoriRendite table. It then builds a descriptive Altro text from the
' calculated property value and compares that value with the limit. A calculation flagged as
' missing information always fails, even when the value is under the limit. Validation failures
' throw and leave Esito at "-".
Namespace Enterprise.Agevolazioni.Requisiti
''' <summary>
''' Requirement code "5".
''' </summary>
<Requisito("5")> _
Public Class RequisitoPatrimonioImmobiliare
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
        ' A new dictionary on every reset; this requirement adds no entries to it.
        AltriDati = New Dictionary(Of String, Object)()
    End Sub

    Public Sub New()

        SvuotaDati()

    End Sub

    Public Function Verifica(ByVal rdi As RequisitoDatiInput, ByVal rpc As RequisitoParametriControllo, ByVal rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica

        SvuotaDati()

        ' A blank limit becomes zero before the numeric check, so an empty field lets only a
        ' property value of zero or less pass.
        If rdi.PatrimonioImmobiliare.Trim = "" Then
            rdi.PatrimonioImmobiliare = 0
        End If
        If Not Fn.isDouble(rdi.PatrimonioImmobiliare) Then
            Throw New Exception("L'importo del patrimonio immobiliare da verificare non è valido")
        End If

        ' VB gives And priority over Or, so this throws when the trimmed code is empty or when its
        ' length is neither 16 nor 11; Or and And evaluate every operand.
        If rdi.CodiceFiscale.Trim = "" Or rdi.CodiceFiscale.Trim.Length <> 16 And rdi.CodiceFiscale.Trim.Length <> 11 Then
            Throw New Exception("Codice fiscale vuoto o non valido")
        End If

        ' se non ho i moltiplicatori case non vado avanti
        If rdc.Dc.MoltiplicatoriRendite.Rows.Count = 0 Then
            ' Throwing here leaves Esito at "-" because SvuotaDati has already run.
            Throw New Exception("Impossibile trovare i moltiplicatori rendite per l'anno di riferimento")
        End If

        If rdc.Dc.DatiCatasto.Rows.Count = 0 Then
            ' Altro only describes the calculation; it does not affect the outcome.
            Altro = "Non esistono immobili per il nucleo"
        Else
            Altro = "Val.patr.immob.: " & Fn.FormattaImportiVisualizza(rdc.Dc.ValorePatrimonioImmobiliare)
            If rdc.Dc.ValorePatrimonioImmobiliareInformazioniMancanti Then
                ' The note goes after the formatted value, giving e.g. "Val.patr.immob.: <value> -
                ' Calcolo parziale: inf.mancanti".
                Altro &= " - Calcolo parziale: inf.mancanti"
            End If
        End If

        ' Both conditions are needed. A value of 50000 against a limit of 60000 passes, and an
        ' equal value passes too. The same 50000 with the missing-information flag set falls
        ' through to EsitoErr.
        If rdc.Dc.ValorePatrimonioImmobiliare <= rdi.PatrimonioImmobiliare And Not rdc.Dc.ValorePatrimonioImmobiliareInformazioniMancanti Then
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
