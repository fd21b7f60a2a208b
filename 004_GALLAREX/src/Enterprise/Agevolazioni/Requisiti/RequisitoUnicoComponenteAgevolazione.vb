' Checks that no other member of the applicant's household has already filed a request for the
' same benefit motivation, and reports the outcome through the IRequisito members. Verifica resets
' state through SvuotaDati and validates the input. It then queries ENT_AgevolazioniRichieste for
' rows with the same motivation whose fiscal code is in the household list but differs from the
' applicant's. The outcome is stored in Esito by EsitoOk or EsitoErr and also returned, and on
' failure Altro lists the other fiscal codes found.
Imports GALLAREX.Enterprise.Agevolazioni

Namespace Enterprise.Agevolazioni.Requisiti
    ''' <summary>
    ''' Verifica che ci sia un solo componente nel nucleo familiare che ha compilato la richiesta di agevolazione
    ''' </summary>
    <Requisito("10")> _
    Public Class RequisitoUnicoComponenteAgevolazione
        Implements IRequisito


        ''' <summary>
        ''' Starts in the neutral state: Esito "-", empty Altro and an empty AltriDati dictionary.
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


        ''' <summary>
        ''' This check puts nothing into AltriDati, so after a reset it stays an empty dictionary.
        ''' </summary>
        Private _AltriDati As Generic.Dictionary(Of String, Object)
        Public Sub AltriDatiInitialize() Implements IRequisito.AltriDatiInitialize
            AltriDati = New Generic.Dictionary(Of String, Object)
        End Sub
        Public Property AltriDati As Generic.Dictionary(Of String, Object) Implements IRequisito.AltriDati
            Get
                Return _AltriDati
            End Get
            Set(ByVal value As Generic.Dictionary(Of String, Object))
                _AltriDati = value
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
        ''' Resets the outcome so that "-" means not yet checked, as opposed to the Conforme and Non
        ''' conforme texts; Verifica calls it first, so a reused instance does not carry over a
        ''' previous outcome.
        ''' </summary>
        Public Sub SvuotaDati() Implements IRequisito.SvuotaDati
            Altro = ""
            Esito = "-"
            AltriDatiInitialize()
        End Sub

        Public Function Verifica(rdi As RequisitoDatiInput, rpc As RequisitoParametriControllo, rdc As RequisitoDatiCalcolati) As Boolean Implements IRequisito.Verifica
            SvuotaDati()
            ' The trimmed fiscal code must be 16 or 11 characters long; an empty code or one of
            ' any other length throws instead of producing a Non conforme result.
            If rdi.CodiceFiscale.Trim = "" Or ((rdi.CodiceFiscale.Trim.Length <> 16) And (rdi.CodiceFiscale.Trim.Length <> 11)) Then
                Throw New Exception("Codice fiscale vuoto o non valido")
            End If
            ' Redditi is not used further by this check, but a value that Fn.isDouble rejects
            ' still aborts the check with an exception.
            If Not Fn.isDouble(rdi.Redditi) Then
                Throw New Exception("Valore reddito dichiarazione non valido")
            End If

            Dim cmdTxt As String
            Dim dt As DataTable = Nothing
            ' The query keeps rows with the same motivation, excludes the applicant's own fiscal
            ' code, and limits the rest to the household's fiscal codes from rdc.Dc, combined
            ' through Dichiarazioni.DB.OrFilter.
            cmdTxt = " SELECT CodiceFiscale,Cognome,Nome FROM ENT_AgevolazioniRichieste WHERE " & _
                    "fIDAgevolazioneMotivazione=" & Dichiarazioni.DB.fNum(rdi.IDMotivazione) & _
                    " AND CodiceFiscale<>" & Dichiarazioni.DB.fStr(rdi.CodiceFiscale) & " AND " & Dichiarazioni.DB.OrFilter(rdc.Dc.AnagrafeNucleoFamiliareCodiciFiscali, "CodiceFiscale")
            Dichiarazioni.DB.ExecQry(cmdTxt, dt, Nothing, Nothing)

            ' Any matching row means another household member already has a request for this
            ' motivation, so the check fails.
            If dt.Rows.Count > 0 Then
                Altro = ""
                For Each dr As Object In dt.Rows
                    ' Rows carrying the applicant's own code are left out of the list, and the
                    ' "Altri componenti:" prefix is added only before the first listed code.
                    If dr("CodiceFiscale").ToString <> rdi.CodiceFiscale Then
                        If Altro = "" Then
                            Altro = "Altri componenti:"
                        End If
                        Altro = Altro & dr("CodiceFiscale").ToString & ", "
                    End If
                Next
                ' Drops the trailing ", " left after the last code; for example, rows A and B give
                ' "Altri componenti:A, B, ", which becomes "Altri componenti:A, B".
                Altro = Altro.Substring(0, Altro.Length - 2)
                Return EsitoErr()
            Else
                Return EsitoOk()
            End If
        End Function


        ''' <summary>
        ''' Sets Esito to the Conforme text and returns True, so callers can read either the return
        ''' value or Esito; EsitoErr does the same with Non conforme and False.
        ''' </summary>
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
