' Manages relief requests stored in ENT_AgevolazioniRichieste: lookup lists, a filtered search,
' insert, update and delete driven by string properties, a PDF summary, and an Excel import. The
' shared lookups and Ricerca build SQL text with the DB formatting helpers. They append
' PreparaFiltroMotivazioneProfilo so that a non-administrator sees only the motivations linked to
' their role. Inserisci and Modifica write every property, so an instance must be fully filled
' before it is saved. StampaRiepilogo chains Ricerca, OttieniRequisitiDatiInput, the calculated
' data and OttieniRequisiti into one report. EseguiImport walks the first worksheet inside one
' transaction, using the field list that InizializzaTracciati builds in the constructor and the
' rules in lstValidation.
Imports Orm
Imports Orm.Data
Imports SmartETL
Imports System.Linq
Imports DataExporter
Imports GALLAREX.Enterprise.Calcoli

Namespace Enterprise.Agevolazioni

    ''' <summary>
    ''' One instance holds one request as string properties, the import field list and validation
    ''' rules, and the values EseguiImport carries from one row to the next. The Shared functions
    ''' need no instance and work only through the DB helpers.
    ''' </summary>
    Public Class Richieste

        ''' <summary>
        ''' These hold the applicant's fiscal code and the first component's fiscal code read from
        ''' the current import row. They are declared Object, so the comparisons in EseguiImport are
        ''' late-bound. Each keeps the previous row's value until a new one is read.
        ''' </summary>
        Dim CodiceFiscaleRichiedente As Object = String.Empty
        Dim CodiceFiscaleComponente As Object = String.Empty

        ''' <summary>
        ''' Backing fields for the properties below. Every value is kept as text, including amounts,
        ''' years, counts and dates. Text is turned into SQL literals only when Inserisci or
        ''' Modifica passes it through DB.fNum, DB.fDbl, DB.fDate or DB.fStr.
        ''' </summary>
        Private _AnnoRiferimento As String
        Private _NumProtocollo As String
        Private _DataProtocollo As String
        Private _CodiceFiscale As String
        Private _Cognome As String
        Private _Nome As String
        Private _Indirizzo As String
        Private _Motivazione As String
        Private _Note As String
        Private _EsitoNote As String
        Private _EsitoStato As String
        Private _EsitoNotificato As String
        Private _Reddito As String
        Private _RendimentoPatrimonioMobiliare As String
        Private _Detrazione As String
        Private _PatrimonioMobiliare As String
        Private _DetrazionePatrimonioMobiliare As String
        Private _PatrimonioImmobiliare As String
        Private _DetrazionePatrimonioImmobiliare As String
        Private _ScalaEquivalenza As String
        Private _AnnoISEE As String
        Private _DataISEE As String
        Private _CompilaISEE As String
        Private _DomandaPersonalizzata As String
        Private _NumeroDomanda As String
        Private _DataDomanda As String
        Private _Direzione As String
        Private _Provenienza As String
        Private _Servizio As String
        Private _DataNascita As String
        Private _Sesso As String
        Private _StatoCivile As String
        Private _Stato As String
        Private _NumeroComponentiNucleo As String
        Private _NumeroDiversamenteAbili As String
        Private _Erogato As String
        Private _CSRedditi As String
        Private _CSRendimentoPatrimonioMobiliare As String
        Private _CSDetrazioni As String
        Private _CSPatrimonioMobiliare As String
        Private _CSDetrazionePatrimonioMobiliare As String
        Private _CSPatrimonioImmobiliare As String
        Private _CSDetrazionePatrimonioImmobiliare As String
        Private _CSScalaEquiv As String
        Private _AnnoCatasto As String
        Private _EsitoCalcolatoAutomatico As String
        Private _CodiceFiscaleGenitore As String
        Private _RecapitoTelefonico As String
        Private _flCalcolaISEE As String
        Private _flMaggiorazioneEntrambiGenitori As String
        Private _CanoneLocazione As String
        Private _MutuoResiduo As String
        Private _ValoreISEEDichiarazione As String
        Private _DomandaPresentata As String
        Private _IdentificativoImmobile As String
        Private _CodiceUI As String
        Private _ConiugeAssociato As String

        ''' <summary>
        ''' Import field list filled by InizializzaTracciati. Each entry's name is compared with the
        ''' headers in the spreadsheet's first row and also becomes the bracketed column name of the
        ''' INSERT. The list order therefore sets the column order of every imported row.
        ''' </summary>
        Private Tracciato_DomandeAgevolazione As New List(Of InfoFieldV2)

        ''' <summary>
        ''' Builds the import field list here, so EseguiImport works on a freshly created instance
        ''' without further setup.
        ''' </summary>
        Public Sub New()
            InizializzaTracciati()
        End Sub

#Region "Tipologiche"
        ''' <summary>
        ''' Maps a stored EsitoCalcolatoAutomatico code to a label. Blank or all-space input returns
        ''' an empty string, and Nothing makes Trim throw. Otherwise the code goes through Fn.cnInt
        ''' and the enum: "1" gives "Accettato" and "2" gives "Rifiutato". "3", "0" (Tutti) and any
        ''' other number all give "Non calcolato", because the Case Else repeats the NonCalcolato
        ''' label.
        ''' </summary>
        Public Shared Function OttieniDescrizioneEsitoCalcolato(cod As String) As Object
            Dim descrizione As Object
            If cod.Trim() = String.Empty Then
                descrizione = String.Empty
            Else
                ' The Select tests the enum value, so the label depends only on the integer that
                ' Fn.cnInt returns, not on the exact text passed in.
                Select Case CType(Fn.cnInt(cod), EsitoCalcolatoAutomaticoValori)
                    Case EsitoCalcolatoAutomaticoValori.Accettato
                        descrizione = "Accettato"
                    Case EsitoCalcolatoAutomaticoValori.Rifiutato
                        descrizione = "Rifiutato"
                    Case EsitoCalcolatoAutomaticoValori.NonCalcolato
                        descrizione = "Non calcolato"
                    Case Else
                        descrizione = "Non calcolato"
                End Select
            End If
            Return descrizione
        End Function

        ''' <summary>
        ''' Returns the whole rights lookup table ordered by description, as a DataTable typed
        ''' Object, so callers cast it before binding.
        ''' </summary>
        Public Shared Function OttieniTipologicaDiritti() As Object
            Dim SQL As String
            Dim tbl As New DataTable
            SQL = " SELECT * FROM ENT_AgevolazioniDiritto ORDER BY DescrizioneAgevolazioneDiritto"
            DB.ExecQry(SQL, tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' Returns the motivations lookup, limited by PreparaFiltroMotivazioneProfilo for
        ''' non-administrators. The WHERE 1=1 lets that fragment be appended unchanged, because it
        ''' either starts with " AND " or is empty.
        ''' </summary>
        Public Shared Function OttieniTipologicaMotivazioni(Optional filtroProdiloCorrente As Boolean = False) As Object
            Dim SQL As String
            Dim tbl As New DataTable
            SQL = "  SELECT * FROM ENT_AgevolazioniMotivazioni WHERE 1=1 " & PreparaFiltroMotivazioneProfilo() & " ORDER BY DescrizioneAgevolazioneMotivazione"
            DB.ExecQry(SQL, tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' Builds an SQL fragment that limits IDAgevolazioneMotivazione to the motivations linked
        ''' to the current user's role. An administrator gets an empty string and so sees every
        ''' motivation. A non-empty result starts with " AND ", which is why each caller places it
        ''' after WHERE 1=1.
        ''' </summary>
        Public Shared Function PreparaFiltroMotivazioneProfilo() As String
            Dim filtro As String
            If Not Sicurezza.UtenteInformazioni.Amministratore Then
                Dim lstMotivazioni As List(Of String)
                ' The automatic database connection is initialised both before and after
                ' MotivazioniProfili runs its query. The caller therefore continues on a freshly
                ' initialised automatic connection once this fragment is built.
                Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
                Dim motivazioniProfilo As New MotivazioniProfili(Nothing)
                Dim tblMotivazioni As DataTable = motivazioniProfilo.OttieniMotivazioni(Sicurezza.UtenteInformazioni.Ruolo)
                Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
                ' Each fIDMotivazione is read with Field(Of Integer) and turned into text for
                ' DB.InFilter. A NULL in that column would make Field(Of Integer) throw rather
                ' than be skipped.
                lstMotivazioni = tblMotivazioni.AsEnumerable().Select(Function(x) x.Field(Of Integer)("fIDMotivazione").ToString()).ToList()
                ' DB.InFilter turns the role's motivation IDs into a condition on
                ' IDAgevolazioneMotivazione, which is prefixed with AND for use after WHERE 1=1.
                filtro = " AND " & DB.InFilter(lstMotivazioni, "IDAgevolazioneMotivazione", False, True)
            Else
                filtro = ""
            End If
            Return filtro
        End Function

        ''' <summary>
        ''' Returns every outcome type ordered by description. Ricerca joins the same table through
        ''' fIDAgevolazioneEsito to expose DescrizioneAgevolazioneEsito for lists and the PDF.
        ''' </summary>
        Public Shared Function OttieniTipologicaEsiti() As Object
            Dim SQL As String
            Dim tbl As New DataTable
            SQL = " SELECT * FROM ENT_AgevolazioniEsiti ORDER BY DescrizioneAgevolazioneEsito"
            DB.ExecQry(SQL, tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' This and the origin, service, civil status, status and spouse lookups read no dedicated
        ''' table. They return the DISTINCT values already stored in the requests table. A value
        ''' therefore appears only after some request uses it, and a stored NULL comes back as a row
        ''' of its own.
        ''' </summary>
        Public Shared Function OttieniTipologicaDirezione() As Object
            Dim SQL As String
            Dim tbl As New DataTable
            SQL = " SELECT DISTINCT Direzione FROM ENT_AgevolazioniRichieste ORDER BY Direzione"
            DB.ExecQry(SQL, tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' Same pattern for Provenienza. A new origin appears here only after Inserisci, Modifica
        ''' or an import has written it to a request.
        ''' </summary>
        Public Shared Function OttieniTipologicaProvenienza() As Object
            Dim SQL As String
            Dim tbl As New DataTable
            SQL = " SELECT DISTINCT Provenienza FROM ENT_AgevolazioniRichieste ORDER BY Provenienza"
            DB.ExecQry(SQL, tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' Distinct Servizio values, which Ricerca's service filter then matches exactly.
        ''' </summary>
        Public Shared Function OttieniTipologicaServizio() As Object
            Dim SQL As String
            Dim tbl As New DataTable
            SQL = " SELECT DISTINCT Servizio FROM ENT_AgevolazioniRichieste ORDER BY Servizio"
            DB.ExecQry(SQL, tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' Distinct StatoCivile values as stored. The import writes the spreadsheet text unchanged
        ''' into this column.
        ''' </summary>
        Public Shared Function OttieniTipologicaStatoCivile() As Object
            Dim SQL As String
            Dim tbl As New DataTable
            SQL = " SELECT DISTINCT StatoCivile FROM ENT_AgevolazioniRichieste ORDER BY StatoCivile"
            DB.ExecQry(SQL, tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' Distinct Stato values. The import validation allows up to 500 characters for this field.
        ''' </summary>
        Public Shared Function OttieniTipologicaStato() As Object
            Dim SQL As String
            Dim tbl As New DataTable
            SQL = " SELECT DISTINCT Stato FROM ENT_AgevolazioniRichieste ORDER BY Stato"
            DB.ExecQry(SQL, tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' Returns the rent multipliers for one reference year. The year goes through DB.fNum, so
        ''' it is compared as a number, and a year with no rows yields an empty result.
        ''' </summary>
        Public Shared Function OttieniMoltiplicatoriRendite(annoRiferimento As String) As DataTable
            Dim SQL As String
            Dim tbl As DataTable = Nothing
            SQL = " SELECT * "
            SQL &= " FROM ENT_AgevolazioniMoltiplicatoriRendite "
            SQL &= " WHERE AnnoRiferimento= " & DB.fNum(annoRiferimento)
            DB.ExecQry(SQL, tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' Distinct ConiugeAssociato values. StampaRiepilogo treats only the exact value "SI" as
        ''' confirmed.
        ''' </summary>
        Public Shared Function OttieniTipologicaConiugeAssociato() As Object
            Dim SQL As String
            Dim tbl As New DataTable
            SQL = " SELECT DISTINCT ConiugeAssociato FROM ENT_AgevolazioniRichieste ORDER BY ConiugeAssociato"
            DB.ExecQry(SQL, tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' Returns the base equivalence scale for a household size in a given year. A row matches
        ''' when Da &lt;= numeroComponenti &lt;= A, so both bounds are inclusive. Example: with
        ''' ranges 1–1, 2–2 and 3–99 and numeroComponenti "5", only the 3–99 row matches and its
        ''' Scala is returned. Overlapping ranges return the first row the query yields, since there
        ''' is no ORDER BY.
        ''' </summary>
        Public Shared Function OttieniScalaEquivalenzaBase(annoRif As String, numeroComponenti As String) As Double
            Dim tbl As DataTable = Nothing
            DB.ExecQry(" SELECT Scala FROM ENT_AgevolazioniScaleEquivalenza WHERE AnnoRiferimento=" & DB.fNum(annoRif) & " AND " & DB.fNum(numeroComponenti) & ">=Da AND " & DB.fNum(numeroComponenti) & "<=A", tbl)
            ' Scala is read as text and converted with Fn.cnDouble, so the stored value's format
            ' must suit that helper.
            If tbl.Rows.Count <> 0 Then
                Return Fn.cnDouble(tbl.Rows(0)("Scala").ToString())
            End If
            ' The default of 1 covers both a household size outside every range and a year with no
            ' rows at all. Dividing by it leaves a value unchanged.
            Return 1
        End Function
#End Region

#Region " Properties "


        ''' <summary>
        ''' Reference year, saved through DB.fNum. StampaRiepilogo uses it with the motivation to
        ''' load both the control parameters and the list of requirements.
        ''' </summary>
        Public Property AnnoRiferimento() As String
            Get
                Return _AnnoRiferimento
            End Get
            Set(ByVal Value As String)
                _AnnoRiferimento = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved to column NumeroProtocollo. Ricerca's protocol filter matches it exactly, not as a
        ''' substring.
        ''' </summary>
        Public Property NumProtocollo() As String
            Get
                Return _NumProtocollo
            End Get
            Set(ByVal Value As String)
                _NumProtocollo = Value
            End Set
        End Property

        ''' <summary>
        ''' Protocol date as text. DB.fDate converts it when saving, and Ricerca's protocol date
        ''' filter uses the same helper.
        ''' </summary>
        Public Property DataProtocollo() As String
            Get
                Return _DataProtocollo
            End Get
            Set(ByVal Value As String)
                _DataProtocollo = Value
            End Set
        End Property

        ''' <summary>
        ''' Applicant's fiscal code. Ricerca matches it exactly, and the import requires it: a row
        ''' without it is rejected.
        ''' </summary>
        Public Property CodiceFiscale() As String
            Get
                Return _CodiceFiscale
            End Get
            Set(ByVal Value As String)
                _CodiceFiscale = Value
            End Set
        End Property

        ''' <summary>
        ''' Ricerca matches surnames as a substring using LIKE with % on both sides.
        ''' </summary>
        Public Property Cognome() As String
            Get
                Return _Cognome
            End Get
            Set(ByVal Value As String)
                _Cognome = Value
            End Set
        End Property

        ''' <summary>
        ''' Name, also matched as a substring by Ricerca.
        ''' </summary>
        Public Property Nome() As String
            Get
                Return _Nome
            End Get
            Set(ByVal Value As String)
                _Nome = Value
            End Set
        End Property

        ''' <summary>
        ''' Address, matched as a substring by Ricerca. The import validation allows up to 300
        ''' characters.
        ''' </summary>
        Public Property Indirizzo() As String
            Get
                Return _Indirizzo
            End Get
            Set(ByVal Value As String)
                _Indirizzo = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds the motivation ID, not its description. It is saved through DB.fNum to
        ''' fIDAgevolazioneMotivazione, and the description comes from the join in Ricerca.
        ''' </summary>
        Public Property Motivazione() As String
            Get
                Return _Motivazione
            End Get
            Set(ByVal Value As String)
                _Motivazione = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved to column NotaAllegata. The PDF prints "Nessuna" when it is blank.
        ''' </summary>
        Public Property Note() As String
            Get
                Return _Note
            End Get
            Set(ByVal Value As String)
                _Note = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved to column NotaEsito and printed in the PDF next to the final outcome.
        ''' </summary>
        Public Property EsitoNote() As String
            Get
                Return _EsitoNote
            End Get
            Set(ByVal Value As String)
                _EsitoNote = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds the outcome ID saved to fIDAgevolazioneEsito. Ricerca joins that ID to
        ''' ENT_AgevolazioniEsiti to get the outcome description.
        ''' </summary>
        Public Property EsitoStato() As String
            Get
                Return _EsitoStato
            End Get
            Set(ByVal Value As String)
                _EsitoStato = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved as text to column flNotificata.
        ''' </summary>
        Public Property EsitoNotificato() As String
            Get
                Return _EsitoNotificato
            End Get
            Set(ByVal Value As String)
                _EsitoNotificato = Value
            End Set
        End Property

        ''' <summary>
        ''' Declared income saved to column Redditi through DB.fDbl. Ricerca's CAF-data filter
        ''' checks this column for NULL.
        ''' </summary>
        Public Property Reddito() As String
            Get
                Return _Reddito
            End Get
            Set(ByVal Value As String)
                _Reddito = Value
            End Set
        End Property

        ''' <summary>
        ''' Declared yield on movable assets. CalcolaDichiarazioneISEE adds it to income when
        ''' computing ISR.
        ''' </summary>
        Public Property RendimentoPatrimonioMobiliare() As String
            Get
                Return _RendimentoPatrimonioMobiliare
            End Get
            Set(ByVal Value As String)
                _RendimentoPatrimonioMobiliare = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved to column Detrazioni. CalcolaDichiarazioneISEE subtracts it from income when
        ''' computing ISR.
        ''' </summary>
        Public Property Detrazione() As String
            Get
                Return _Detrazione
            End Get
            Set(ByVal Value As String)
                _Detrazione = Value
            End Set
        End Property

        ''' <summary>
        ''' Declared movable assets, the first term of ISP in CalcolaDichiarazioneISEE.
        ''' </summary>
        Public Property PatrimonioMobiliare() As String
            Get
                Return _PatrimonioMobiliare
            End Get
            Set(ByVal Value As String)
                _PatrimonioMobiliare = Value
            End Set
        End Property

        ''' <summary>
        ''' Subtracted from movable assets when computing ISP.
        ''' </summary>
        Public Property DetrazionePatrimonioMobiliare() As String
            Get
                Return _DetrazionePatrimonioMobiliare
            End Get
            Set(ByVal Value As String)
                _DetrazionePatrimonioMobiliare = Value
            End Set
        End Property

        ''' <summary>
        ''' Declared real-estate assets. Ricerca's CAF-data filter checks this column for NULL
        ''' together with Redditi.
        ''' </summary>
        Public Property PatrimonioImmobiliare() As String
            Get
                Return _PatrimonioImmobiliare
            End Get
            Set(ByVal Value As String)
                _PatrimonioImmobiliare = Value
            End Set
        End Property

        ''' <summary>
        ''' Subtracted from real-estate assets when computing ISP.
        ''' </summary>
        Public Property DetrazionePatrimonioImmobiliare() As String
            Get
                Return _DetrazionePatrimonioImmobiliare
            End Get
            Set(ByVal Value As String)
                _DetrazionePatrimonioImmobiliare = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved to column ScalaEquiv. The import and OttieniRequisitiDatiInput use the same column
        ''' name.
        ''' </summary>
        Public Property ScalaEquivalenza() As String
            Get
                Return _ScalaEquivalenza
            End Get
            Set(ByVal Value As String)
                _ScalaEquivalenza = Value
            End Set
        End Property

        ''' <summary>
        ''' ISEE year, saved through DB.fNum and printed as stored in the PDF.
        ''' </summary>
        Public Property AnnoISEE() As String
            Get
                Return _AnnoISEE
            End Get
            Set(ByVal Value As String)
                _AnnoISEE = Value
            End Set
        End Property

        ''' <summary>
        ''' ISEE date, saved through DB.fDate. The PDF prints the raw column, not a formatted alias.
        ''' </summary>
        Public Property DataISEE() As String
            Get
                Return _DataISEE
            End Get
            Set(ByVal Value As String)
                _DataISEE = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved to column flCompilaISEE. The import validation limits it to one character.
        ''' </summary>
        Public Property CompilaISEE() As String
            Get
                Return _CompilaISEE
            End Get
            Set(ByVal Value As String)
                _CompilaISEE = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved to column flDomandaPersonalizzata. Ricerca treats only "S" as personalised and
        ''' NULL or any other value as not personalised.
        ''' </summary>
        Public Property DomandaPersonalizzata() As String
            Get
                Return _DomandaPersonalizzata
            End Get
            Set(ByVal Value As String)
                _DomandaPersonalizzata = Value
            End Set
        End Property

        ''' <summary>
        ''' Application number, matched exactly by Ricerca. During import, consecutive rows with the
        ''' same value are treated as one application.
        ''' </summary>
        Public Property NumeroDomanda() As String
            Get
                Return _NumeroDomanda
            End Get
            Set(ByVal Value As String)
                _NumeroDomanda = Value
            End Set
        End Property

        ''' <summary>
        ''' Application date, saved through DB.fDate and printed under the alias FDataDomanda.
        ''' </summary>
        Public Property DataDomanda() As String
            Get
                Return _DataDomanda
            End Get
            Set(ByVal Value As String)
                _DataDomanda = Value
            End Set
        End Property

        ''' <summary>
        ''' Free text. OttieniTipologicaDirezione lists the values already stored here, and Ricerca
        ''' matches them exactly.
        ''' </summary>
        Public Property Direzione() As String
            Get
                Return _Direzione
            End Get
            Set(ByVal Value As String)
                _Direzione = Value
            End Set
        End Property

        ''' <summary>
        ''' Free text origin, matched exactly by Ricerca's origin filter.
        ''' </summary>
        Public Property Provenienza() As String
            Get
                Return _Provenienza
            End Get
            Set(ByVal Value As String)
                _Provenienza = Value
            End Set
        End Property

        ''' <summary>
        ''' Free text service, matched exactly by Ricerca's service filter.
        ''' </summary>
        Public Property Servizio() As String
            Get
                Return _Servizio
            End Get
            Set(ByVal Value As String)
                _Servizio = Value
            End Set
        End Property

        ''' <summary>
        ''' Birth date, saved through DB.fDate and printed under the alias FDataNascita.
        ''' </summary>
        Public Property DataNascita() As String
            Get
                Return _DataNascita
            End Get
            Set(ByVal Value As String)
                _DataNascita = Value
            End Set
        End Property

        ''' <summary>
        ''' The import validation limits this to one character.
        ''' </summary>
        Public Property Sesso() As String
            Get
                Return _Sesso
            End Get
            Set(ByVal Value As String)
                _Sesso = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as free text, not as the codes produced by StatoCivileCodice.
        ''' </summary>
        Public Property StatoCivile() As String
            Get
                Return _StatoCivile
            End Get
            Set(ByVal Value As String)
                _StatoCivile = Value
            End Set
        End Property

        ''' <summary>
        ''' Request status text, distinct from the outcome ID held in EsitoStato.
        ''' </summary>
        Public Property Stato() As String
            Get
                Return _Stato
            End Get
            Set(ByVal Value As String)
                _Stato = Value
            End Set
        End Property

        ''' <summary>
        ''' Household size, saved through DB.fNum.
        ''' </summary>
        Public Property NumeroComponentiNucleo() As String
            Get
                Return _NumeroComponentiNucleo
            End Get
            Set(ByVal Value As String)
                _NumeroComponentiNucleo = Value
            End Set
        End Property

        ''' <summary>
        ''' Ricerca's disability filter selects requests where this value is above zero.
        ''' </summary>
        Public Property NumeroDiversamenteAbili() As String
            Get
                Return _NumeroDiversamenteAbili
            End Get
            Set(ByVal Value As String)
                _NumeroDiversamenteAbili = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved through DB.fNum in both Inserisci and Modifica.
        ''' </summary>
        Public Property Erogato() As String
            Get
                Return _Erogato
            End Get
            Set(ByVal Value As String)
                _Erogato = Value
            End Set
        End Property

        ''' <summary>
        ''' The CS-prefixed properties hold the counterparts of the declared amounts that
        ''' StampaRiepilogo prints under "CALCOLO DA SISTEMA", next to the declared values.
        ''' </summary>
        Public Property CSRedditi() As String
            Get
                Return _CSRedditi
            End Get
            Set(ByVal Value As String)
                _CSRedditi = Value
            End Set
        End Property

        ''' <summary>
        ''' Printed in the system calculation section beside the declared movable-asset yield.
        ''' </summary>
        Public Property CSRendimentoPatrimonioMobiliare() As String
            Get
                Return _CSRendimentoPatrimonioMobiliare
            End Get
            Set(ByVal Value As String)
                _CSRendimentoPatrimonioMobiliare = Value
            End Set
        End Property

        ''' <summary>
        ''' Printed in the system calculation section beside the declared deductions.
        ''' </summary>
        Public Property CSDetrazioni() As String
            Get
                Return _CSDetrazioni
            End Get
            Set(ByVal Value As String)
                _CSDetrazioni = Value
            End Set
        End Property

        ''' <summary>
        ''' Counterpart of PatrimonioMobiliare, printed in the system calculation section.
        ''' </summary>
        Public Property CSPatrimonioMobiliare() As String
            Get
                Return _CSPatrimonioMobiliare
            End Get
            Set(ByVal Value As String)
                _CSPatrimonioMobiliare = Value
            End Set
        End Property

        ''' <summary>
        ''' Counterpart of DetrazionePatrimonioMobiliare, printed in the system calculation section.
        ''' </summary>
        Public Property CSDetrazionePatrimonioMobiliare() As String
            Get
                Return _CSDetrazionePatrimonioMobiliare
            End Get
            Set(ByVal Value As String)
                _CSDetrazionePatrimonioMobiliare = Value
            End Set
        End Property

        ''' <summary>
        ''' Counterpart of PatrimonioImmobiliare, printed in the system calculation section.
        ''' </summary>
        Public Property CSPatrimonioImmobiliare() As String
            Get
                Return _CSPatrimonioImmobiliare
            End Get
            Set(ByVal Value As String)
                _CSPatrimonioImmobiliare = Value
            End Set
        End Property

        ''' <summary>
        ''' Counterpart of DetrazionePatrimonioImmobiliare, printed in the system calculation
        ''' section.
        ''' </summary>
        Public Property CSDetrazionePatrimonioImmobiliare() As String
            Get
                Return _CSDetrazionePatrimonioImmobiliare
            End Get
            Set(ByVal Value As String)
                _CSDetrazionePatrimonioImmobiliare = Value
            End Set
        End Property

        ''' <summary>
        ''' Inserisci writes it through DB.fNum and Modifica through DB.fDbl.
        ''' </summary>
        Public Property CSScalaEquiv() As String
            Get
                Return _CSScalaEquiv
            End Get
            Set(ByVal Value As String)
                _CSScalaEquiv = Value
            End Set
        End Property

        ''' <summary>
        ''' Cadastre year, saved through DB.fNum and passed on as AnnoCatasto in
        ''' OttieniRequisitiDatiInput.
        ''' </summary>
        Public Property AnnoCatasto() As String
            Get
                Return _AnnoCatasto
            End Get
            Set(ByVal Value As String)
                _AnnoCatasto = Value
            End Set
        End Property

        ''' <summary>
        ''' Numeric code from EsitoCalcolatoAutomaticoValori. Ricerca's NonCalcolato filter matches
        ''' both 3 and NULL.
        ''' </summary>
        Public Property EsitoCalcolatoAutomatico() As String
            Get
                Return _EsitoCalcolatoAutomatico
            End Get
            Set(ByVal Value As String)
                _EsitoCalcolatoAutomatico = Value
            End Set
        End Property

        ''' <summary>
        ''' Printed in the PDF under the label "Cod.Fiscale associato".
        ''' </summary>
        Public Property CodiceFiscaleGenitore() As String
            Get
                Return _CodiceFiscaleGenitore
            End Get
            Set(ByVal Value As String)
                _CodiceFiscaleGenitore = Value
            End Set
        End Property

        ''' <summary>
        ''' Contact phone number. The import validation allows up to 50 characters.
        ''' </summary>
        Public Property RecapitoTelefonico() As String
            Get
                Return _RecapitoTelefonico
            End Get
            Set(ByVal Value As String)
                _RecapitoTelefonico = Value
            End Set
        End Property


        ''' <summary>
        ''' Saved to column flCalcolaISEECaf. OttieniRequisitiDatiInput reads that column back as
        ''' True only for exactly "S".
        ''' </summary>
        Public Property flCalcolaISEE() As String
            Get
                Return _flCalcolaISEE
            End Get
            Set(ByVal Value As String)
                _flCalcolaISEE = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved to column MaggiorazioneEntrambiGenitori. It is likewise read back as True only for
        ''' exactly "S".
        ''' </summary>
        Public Property flMaggiorazioneEntrambiGenitori() As String
            Get
                Return _flMaggiorazioneEntrambiGenitori
            End Get
            Set(ByVal Value As String)
                _flMaggiorazioneEntrambiGenitori = Value
            End Set
        End Property

        ''' <summary>
        ''' Rent amount, saved through DB.fDbl and printed with Fn.FormattaImporti.
        ''' </summary>
        Public Property CanoneLocazione() As String
            Get
                Return _CanoneLocazione
            End Get
            Set(ByVal Value As String)
                _CanoneLocazione = Value
            End Set
        End Property

        ''' <summary>
        ''' Remaining mortgage, saved through DB.fDbl and passed to the requirement checks as
        ''' MutuoResiduo.
        ''' </summary>
        Public Property MutuoResiduo() As String
            Get
                Return _MutuoResiduo
            End Get
            Set(ByVal Value As String)
                _MutuoResiduo = Value
            End Set
        End Property

        ''' <summary>
        ''' ISEE value from the declaration, saved through DB.fDbl and passed to the requirement
        ''' checks as text.
        ''' </summary>
        Public Property ValoreISEEDichiarazione() As String
            Get
                Return _ValoreISEEDichiarazione
            End Get
            Set(ByVal Value As String)
                _ValoreISEEDichiarazione = Value
            End Set
        End Property

        ''' <summary>
        ''' Ricerca's filter counts both "S" and "SI" as presented, and the import validation allows
        ''' two characters.
        ''' </summary>
        Public Property DomandaPresentata() As String
            Get
                Return _DomandaPresentata
            End Get
            Set(ByVal Value As String)
                _DomandaPresentata = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved to column IdentifImm. Ricerca's property-identifier filter matches it exactly.
        ''' </summary>
        Public Property IdentificativoImmobile() As String
            Get
                Return _IdentificativoImmobile
            End Get
            Set(ByVal Value As String)
                _IdentificativoImmobile = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved to column CodUI. Ricerca's filter matches it exactly.
        ''' </summary>
        Public Property CodiceUI() As String
            Get
                Return _CodiceUI
            End Get
            Set(ByVal Value As String)
                _CodiceUI = Value
            End Set
        End Property

        ''' <summary>
        ''' Only the exact text "SI" sets the confirmed flag that StampaRiepilogo passes to
        ''' RequisitoDatiCalcolati.Calcola.
        ''' </summary>
        Public Property ConiugeAssociato() As String
            Get
                Return _ConiugeAssociato
            End Get
            Set(ByVal Value As String)
                _ConiugeAssociato = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Codes stored in EsitoCalcolatoAutomatico. Tutti (0) acts only as a filter choice:
        ''' Ricerca adds no condition for it, and OttieniDescrizioneEsitoCalcolato labels it "Non
        ''' calcolato".
        ''' </summary>
        Enum EsitoCalcolatoAutomaticoValori
            Accettato = 1
            Rifiutato = 2
            NonCalcolato = 3
            Tutti = 0
        End Enum



        ''' <summary>
        ''' Copies one request row into the input object used by the requirement checks. The row
        ''' must contain every column read here, or the DataRow indexer throws, and the column list
        ''' in StampaRiepilogo includes each of them. Values are copied as text, so NULL columns
        ''' become empty strings rather than Nothing.
        ''' </summary>
        Public Function OttieniRequisitiDatiInput(riga As DataRow) As RequisitoDatiInput

            ' Some names differ between row and object: fIDAgevolazioneMotivazione feeds
            ' IDMotivazione, and ScalaEquiv feeds ScalaEquivalenza. The singular Detrazione…
            ' columns feed the plural Detrazioni… members.
            Dim datiInput As New RequisitoDatiInput With {.AnnoISEE = riga("AnnoISEE").ToString(),
                        .AnnoRiferimento = riga("AnnoRiferimento").ToString(),
                        .CodiceFiscale = riga("CodiceFiscale").ToString(),
                        .DataISEE = riga("DataISEE").ToString(),
                        .IDMotivazione = riga("fIDAgevolazioneMotivazione").ToString(),
                        .PatrimonioImmobiliare = riga("PatrimonioImmobiliare").ToString(),
                        .Redditi = riga("Redditi").ToString(),
                        .NumeroComponentiNucleo = riga("NumeroComponentiNucleo").ToString(),
                        .AnnoCatasto = riga("AnnoCatasto").ToString(),
                        .RendimentoPatrimonioMobiliare = riga("RendimentoPatrimonioMobiliare").ToString(),
                        .Detrazioni = riga("Detrazioni").ToString(),
                        .PatrimonioMobiliare = riga("PatrimonioMobiliare").ToString(),
                        .DetrazioniPatrimonioMobiliare = riga("DetrazionePatrimonioMobiliare").ToString(),
                        .DetrazioniPatrimonioImmobiliare = riga("DetrazionePatrimonioImmobiliare").ToString(),
                        .ScalaEquivalenza = riga("ScalaEquiv").ToString(),
                        .NumeroDiversamenteAbili = riga("NumeroDiversamenteAbili").ToString(),
                        .CSRendimentoPatrimonioMobiliare = riga("CSRendimentoPatrimonioMobiliare").ToString(),
                        .CSDetrazioni = riga("CSDetrazioni").ToString(),
                        .CSPatrimonioMobiliare = riga("CSPatrimonioMobiliare").ToString(),
                        .CSDetrazioniPatrimonioMobiliare = riga("CSDetrazionePatrimonioMobiliare").ToString(),
                        .CSDetrazioniPatrimonioImmobiliare = riga("CSDetrazionePatrimonioImmobiliare").ToString(),
                        .MutuoResiduo = riga("MutuoResiduo").ToString()}

            ' These flags become True only for an exact uppercase "S". The values "s", "SI", empty
            ' or NULL all give False.
            datiInput.FlagMaggiorazioneEntrambiGenitori = (riga("MaggiorazioneEntrambiGenitori").ToString() = "S")
            datiInput.flCalcolaISEE = (riga("flCalcolaISEECaf").ToString() = "S")
            datiInput.ValoreISEEDichiarazione = riga("ValoreISEEDichiarazione").ToString()

            Return datiInput

        End Function

        ''' <summary>
        ''' Computes ISR, ISP, ISE and ISEE from declared amounts and returns them through the ByRef
        ''' strings, each formatted by Fn.FormattaImporti. Any input that Fn.isDouble rejects counts
        ''' as zero, except the scale, which counts as one. Full example: income 20000, yield 500,
        ''' deductions 1000, movable 10000 less 2000, real estate 50000 less 8000, scale 2. This
        ''' gives ISR 19500, ISP 50000, ISE 29500 and ISEE 14750.
        ''' </summary>
        Public Sub CalcolaDichiarazioneISEE(ByVal redditi As String,
                                    ByVal rendpatrmob As String,
                                    ByVal detr As String,
                                    ByVal patrmob As String,
                                    ByVal detrpatrmob As String,
                                    ByVal patrimmob As String,
                                    ByVal detrpatrimmob As String,
                                    ByVal scEq As String,
                                    ByRef ISR As String,
                                    ByRef ISP As String,
                                    ByRef ISE As String,
                                    ByRef ISEE As String)

            'pulisco le stringhe
            If Not Fn.isDouble(redditi) Then redditi = 0
            ' Non-numeric or empty inputs are replaced by 0 before the sum, so a blank field
            ' simply drops out of the formula.
            If Not Fn.isDouble(rendpatrmob) Then rendpatrmob = 0
            If Not Fn.isDouble(detr) Then detr = 0

            ' ISR is income plus the movable-asset yield minus deductions. For 20000, 500 and 1000
            ' it is 19500 before formatting.
            ISR = Fn.FormattaImporti(Fn.cnDouble(redditi) + Fn.cnDouble(rendpatrmob) - Fn.cnDouble(detr))

            ' A negative ISR is raised to zero. For example, 1000 + 0 − 3000 gives 0, so
            ' deductions larger than income never lower ISE below the asset share.
            If Fn.cnDouble(ISR) < 0 Then
                ISR = 0
            End If

            ' Asset inputs get the same zero default as the income inputs.
            If Not Fn.isDouble(patrmob) Then patrmob = 0
            If Not Fn.isDouble(detrpatrmob) Then detrpatrmob = 0
            If Not Fn.isDouble(patrimmob) Then patrimmob = 0
            If Not Fn.isDouble(detrpatrimmob) Then detrpatrimmob = 0

            ' ISP is movable assets minus their deduction plus real estate minus its deduction,
            ' with no floor. 10000 − 2000 + 50000 − 8000 gives 50000, and larger deductions can
            ' make ISP negative.
            ISP = Fn.FormattaImporti(Fn.cnDouble(patrmob) - Fn.cnDouble(detrpatrmob) + Fn.cnDouble(patrimmob) - Fn.cnDouble(detrpatrimmob))

            ' ISE adds 20 percent of ISP to ISR. With ISR 19500 and ISP 50000 that is 19500 +
            ' 10000 = 29500. Both operands are read back from the formatted strings through
            ' Fn.cnDouble.
            ISE = Fn.FormattaImporti(Fn.cnDouble(ISR) + ((Fn.cnDouble(ISP) / 100) * 20))

            ' A missing or non-numeric scale becomes 1, so ISEE then equals ISE.
            If Not Fn.isDouble(scEq) Then scEq = 1

            ' ISE and scEq are both strings, so this division relies on Visual Basic converting
            ' them to numbers. With ISE 29500 and scale 2 the result is 14750.
            ISEE = Fn.FormattaImporti(ISE / scEq)

        End Sub

        ''' <summary>
        ''' Loads the requirement checks configured for one motivation and year, ordered by
        ''' Ordinamento. It returns one IRequisito object for each row whose ID matches a class in
        ''' this assembly. Each optional flag, when True, adds an 'S' test: enabled requirements,
        ''' those enabled for the automatic outcome, or those marked for the report.
        ''' </summary>
        Public Function OttieniRequisiti(idmotivazione As String, anno As String, Optional soloAbilitati As Boolean = True,
            Optional soloAbilitatoCalcoloEsitoDomandaAutomatico As Boolean = False,
            Optional soloStampaReport As Boolean = False) As List(Of IRequisito)

            Dim SQL As String
            Dim tblRequisiti As DataTable = Nothing
            Dim listRequisiti As New List(Of IRequisito)

            SQL = " SELECT ENT_AgevolazioniRequisitiControllare.IDRequisitoAbilitato, ENT_AgevolazioniRequisitiControllare.NomeRequisito, ENT_AgevolazioniRequisitiControllare.Abilitato, ENT_AgevolazioniRequisitiControllareMotivazioni.Ordinamento, " &
                "        ENT_AgevolazioniRequisitiControllare.NomeRequisitoBreve, ENT_AgevolazioniRequisitiControllare.RequisitoAltroDescrizioneAbilitato, ENT_AgevolazioniRequisitiControllareMotivazioni.Parametri, " &
                "        ENT_AgevolazioniRequisitiControllareMotivazioni.AbilitatoCalcoloEsitoDomandaAutomatico " &
                " FROM ENT_AgevolazioniRequisitiControllare " &
                "     INNER JOIN  " &
                " ENT_AgevolazioniRequisitiControllareMotivazioni ON ENT_AgevolazioniRequisitiControllare.IDRequisitoAbilitato = ENT_AgevolazioniRequisitiControllareMotivazioni.fIDRequisitoAbilitato "

            ' Motivation and year are both formatted with DB.fNum, so they are compared as numbers
            ' against the link table.
            SQL &= " WHERE ENT_AgevolazioniRequisitiControllareMotivazioni.fIDAgevolazioneMotivazione=" & DB.fNum(idmotivazione) &
                " AND ENT_AgevolazioniRequisitiControllareMotivazioni.Anno=" & DB.fNum(anno)

            If soloAbilitati Then
                SQL += " AND ENT_AgevolazioniRequisitiControllare.Abilitato='S' "
            End If
            If soloAbilitatoCalcoloEsitoDomandaAutomatico Then
                SQL += " AND ENT_AgevolazioniRequisitiControllareMotivazioni.AbilitatoCalcoloEsitoDomandaAutomatico='S' "
            End If
            If soloStampaReport Then
                SQL += " AND ENT_AgevolazioniRequisitiControllareMotivazioni.StampaReport='S' "
            End If


            SQL += " ORDER BY ENT_AgevolazioniRequisitiControllareMotivazioni.Ordinamento"

            DB.ExecQry(SQL, tblRequisiti)

            ' For each row, the executing assembly is scanned for a type assignable to IRequisito
            ' that carries a RequisitoAttribute whose IdRequisito equals IDRequisitoAbilitato as
            ' text. For example, a class tagged with ID "7" handles rows whose ID is 7. The scan
            ' is repeated for every row, and the first matching type found wins.
            For Each row In tblRequisiti.Rows

                Dim req As IRequisito = Nothing
                Dim trovatoInterface As Boolean = False

                For Each tinterface In System.Reflection.Assembly.GetExecutingAssembly.GetTypes().Where(Function(x) GetType(IRequisito).IsAssignableFrom(x))
                    For Each a As Object In tinterface.GetCustomAttributes(GetType(RequisitoAttribute), False)
                        If DirectCast(a, RequisitoAttribute).IdRequisito = row("IDRequisitoAbilitato").ToString() Then
                            ' Activator.CreateInstance needs a public parameterless constructor.
                            ' Each row gets a new instance, so the settings copied below stay
                            ' separate per requirement.
                            req = Activator.CreateInstance(tinterface)
                            trovatoInterface = True
                            Exit For
                        End If
                    Next
                    If trovatoInterface Then Exit For
                Next

                ' Rows with no matching class are dropped without any error. The returned list can
                ' therefore be shorter than the query result.
                If trovatoInterface Then
                    ' Abilitato and Ordinamento are assigned as text, and Parametri is passed
                    ' through unparsed. RequisitoAltroDescrizioneAbilitato becomes True only for
                    ' exactly "S".
                    req.NomeRequisito = row("NomeRequisito").ToString()
                    req.NomeRequisitoBreve = row("NomeRequisitoBreve").ToString()
                    req.Abilitato = row("Abilitato").ToString()
                    req.Ordinamento = row("Ordinamento").ToString()
                    req.RequisitoAltroDescrizioneAbilitato = (row("RequisitoAltroDescrizioneAbilitato").ToString() = "S")
                    req.Parametri = row("Parametri").ToString()

                    listRequisiti.Add(req)
                End If

            Next

            Return listRequisiti
        End Function

        ''' <summary>
        ''' Cross-checks a list of fiscal codes against five sources: leases, successions,
        ''' electricity supplies, property changes through ICI, and gas supplies. For each source, a
        ''' flag tells whether any code had rows, and the matching table gathers the rows of all
        ''' codes. Blank codes are first removed from the caller's own list, since lstCF is changed
        ''' in place. If the list ends up empty, every flag stays False and every table stays as
        ''' passed in.
        ''' </summary>
        Public Sub ControllaAltreBancheDati(lstCF As List(Of String), ByRef flLocazioni As Boolean, ByRef flSuccessioni As Boolean, ByRef flUtenzeElettriche As Boolean,
                                             ByRef variazioniImmobiliari As Boolean, ByRef flUtenzeGas As Boolean,
                                             ByRef tblLocazioni As DataTable, ByRef tblSuccessioni As DataTable, ByRef tblUtenzeElettriche As DataTable,
                                             ByRef tblVariazioniImmobiliari As DataTable, ByRef tblUtenzeGas As DataTable)
            Dim tbl As DataTable = Nothing


            ' Entries that are empty after Trim are removed before the loops, so the index 0 used
            ' below is always a real code.
            lstCF.RemoveAll(Function(x) (x.Trim() = ""))

            ' Flags are reset here so that a True can only come from this call's queries.
            flLocazioni = False
            flSuccessioni = False
            flUtenzeElettriche = False
            variazioniImmobiliari = False
            flUtenzeGas = False


            '###################################################################################################################################
            ' Locazioni
            '###################################################################################################################################
            Dim TBLLocazioniContrattiTelematiciDati As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
            ' Physical table names come from Sincronizzazione.MappaTabella for the lease database.
            ' The SELECT lists below use whatever names that mapping returns, not fixed table
            ' names.
            Dim TBLLocazioniTipiSoggetti As String = Sincronizzazione.MappaTabella("locazionitipisoggetti", Sincronizzazione.BancaDati.Locazioni)
            Dim TBLLocazioniContrattiTelematiciSoggetti As String = Sincronizzazione.MappaTabella("locazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
            Dim TBLComuni As String = Sincronizzazione.MappaTabella("comuni", Sincronizzazione.BancaDati.Locazioni)
            Dim TBLLocazioniTipiCanoni As String = Sincronizzazione.MappaTabella("locazionitipicanoni", Sincronizzazione.BancaDati.Locazioni)
            Dim TBLLocazioniOggetti As String = Sincronizzazione.MappaTabella("locazionioggetti", Sincronizzazione.BancaDati.Locazioni)

            ' The variation tables appear only in the Variazione column of the telematic contracts
            ' list.
            Dim TBLLocazioniVariazioniContrattiTelematiciDati As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicidati", Sincronizzazione.BancaDati.Locazioni)
            Dim TBLLocazioniVariazioniContrattiTelematiciSoggetti As String = Sincronizzazione.MappaTabella("locazionivariazionicontrattitelematicisoggetti", Sincronizzazione.BancaDati.Locazioni)
            Dim TBLLocazioniImport As String = Sincronizzazione.MappaTabella("locazioniimport", Sincronizzazione.BancaDati.Locazioni)

            Dim TBLLocazioniContrattiTelematiciIMMOBILI = Sincronizzazione.MappaTabella("locazionicontrattitelematiciimmobili", Sincronizzazione.BancaDati.Locazioni)
            Dim TBLLocazioniContrattiTelematiciNegozi = Sincronizzazione.MappaTabella("locazionicontrattitelematicinegozi", Sincronizzazione.BancaDati.Locazioni)

            Dim TBLLocazioniAttiManualiDati As String = Sincronizzazione.MappaTabella("locazioniattimanualidati", Sincronizzazione.BancaDati.Locazioni)
            Dim TBLLocazioniAttiManualiSoggetti As String = Sincronizzazione.MappaTabella("locazioniattimanualisoggetti", Sincronizzazione.BancaDati.Locazioni)
            Dim TBLLocazioniAttiManualiNegozi = Sincronizzazione.MappaTabella("locazioniattimanualinegozi", Sincronizzazione.BancaDati.Locazioni)

            '----------------------------------------C O N T R A T T I  T E L E M A T I C I---------------------------------------------------------------------------------------------------------------------------------------------------------------
            Dim SelectLocazioniContratti As String

            ' The three column lists (telematic contracts, contracts with cadastral identifiers,
            ' manual deeds) have 23 columns each in the same positions. Fields a source lacks are
            ' filled with '', so all three row sets share one shape, and changing one list means
            ' changing the other two at the same position. TipoFlusso carries the
            ' Locazioni.TipoImport value as text. Importocanone is divided by 100.00, a decimal
            ' literal, so the database does not use integer division. Variazione becomes 'Con
            ' variazione' unless both variation keys are NULL.
            SelectLocazioniContratti = " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematici).ToString() & "' AS TipoFlusso, " & "'LT' AS DescFlusso," & TBLLocazioniContrattiTelematiciDati & ".IDDati," & TBLLocazioniContrattiTelematiciDati & ".Anno," &
                TBLLocazioniContrattiTelematiciSoggetti & ".CodiceFiscale, " &
                "'' as Denominazione,'' AS SezioneUrbana,'' AS Foglio,'' AS Particella,'' AS Den,'' AS Subalterno, " &
                TBLLocazioniContrattiTelematiciDati & ".Indirizzo, " & TBLComuni & ".comune, " & TBLComuni & ".provincia, " &
                DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & TBLLocazioniTipiCanoni & ".Descrizione, " &
                DB.fDateR(TBLLocazioniContrattiTelematiciDati & ".DataInizio") & " AS FDataInizio, " & DB.fDateR(TBLLocazioniContrattiTelematiciDati & ".DataFine") & " AS FDataFine," &
                TBLLocazioniOggetti & ".DescrizioneOggetto, " & TBLLocazioniContrattiTelematiciDati & ".Numero,  " & TBLLocazioniTipiSoggetti & ".DescrizioneTipoSoggetto,'' AS Negozio," & DB.IIf(TBLLocazioniVariazioniContrattiTelematiciDati & ".IDDati IS NULL AND " & TBLLocazioniVariazioniContrattiTelematiciSoggetti & ".IDSoggetto IS NULL", "''", "'Con variazione'") & " AS Variazione "

            '-----------------C O N T R A T T I   T E L E M A T I C I   -   C O N   I D E N T I F I C A T I V I------------------------------------------

            Dim SelectLocazioniContrattiIdentificativi As String

            ' Same shape, but the cadastral columns come from the contracts' property table and
            ' DescrizioneNegozio fills the shop slot. Variazione is always '' here.
            SelectLocazioniContrattiIdentificativi = " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.ContrattiTelematiciConIdentificativi).ToString() & "' AS TipoFlusso," &
                "'LTI' AS DescFlusso," & TBLLocazioniContrattiTelematiciDati & ".IDDati," & TBLLocazioniContrattiTelematiciDati & ".Anno, " &
                TBLLocazioniContrattiTelematiciSoggetti & ".CodiceFiscale, '' as Denominazione," & TBLLocazioniContrattiTelematiciIMMOBILI & ".SezioneUrbana," & TBLLocazioniContrattiTelematiciIMMOBILI & ".Foglio," &
                TBLLocazioniContrattiTelematiciIMMOBILI & ".Particella,'' AS Den," & TBLLocazioniContrattiTelematiciIMMOBILI & ".Subalterno, " &
                TBLLocazioniContrattiTelematiciDati & ".Indirizzo, " & TBLComuni & ".comune, " & TBLComuni & ".provincia, " &
                DB.fImpR("Importocanone/100.00") & " AS ImpCanone, " & TBLLocazioniTipiCanoni & ".Descrizione, " &
                DB.fDateR(TBLLocazioniContrattiTelematiciDati & ".DataInizio") & " AS FDataInizio, " &
                DB.fDateR(TBLLocazioniContrattiTelematiciDati & ".DataFine") & " AS FDataFine," & TBLLocazioniOggetti & ".DescrizioneOggetto, " &
                TBLLocazioniContrattiTelematiciDati & ".Numero, " & TBLLocazioniTipiSoggetti & ".DescrizioneTipoSoggetto," & TBLLocazioniContrattiTelematiciNegozi & ".DescrizioneNegozio,'' AS Variazione "

            ''------------------------ A T T I   M A N U A L I   D I   L O C A Z I O N E--------------------------------
            Dim SelectLocazioniAttiManuali As String

            ' Manual deeds have no address, town, province, canone type or object, so those slots
            ' are ''. Amount, dates, number, subject type and shop come from the manual-deed
            ' tables.
            SelectLocazioniAttiManuali = " DISTINCT '" & Fn.cnInt(Locazioni.TipoImport.AttiLocazioneManuali).ToString() & "' AS TipoFlusso," & "'AL' AS DescFlusso," & TBLLocazioniAttiManualiDati & ".IDDati, " & TBLLocazioniAttiManualiDati & ".Anno, " &
                TBLLocazioniAttiManualiSoggetti & ".CodiceFiscale, '' as Denominazione,'' AS SezioneUrbana,'' AS Foglio,'' AS Particella,'' AS Den,'' AS Subalterno, '' AS Indirizzo, '' AS Comune, '' AS Provincia, " &
                DB.fImpR("Importocanone/100.00") & " AS ImpCanone, '' AS TipoCanone, " & DB.fDateR(TBLLocazioniAttiManualiDati & ".DataInizio") & " AS FDataInizio, " &
                DB.fDateR(TBLLocazioniAttiManualiDati & ".DataFine") & " AS FDataFine,'' AS DescrizioneOggetto, " & TBLLocazioniAttiManualiDati & ".Numero, " & TBLLocazioniTipiSoggetti & ".DescrizioneTipoSoggetto, " & TBLLocazioniAttiManualiNegozi & ".DescrizioneNegozio, " & "'' AS Variazione"

            ''--------------------------------------------------------------------------------------------------------------------------------------------------------------


            ''----------------------------------------C A L C O L O------------------------------------------------------------------------------------------------------------------------------
            For i As Integer = 0 To lstCF.Count - 1
                ' One search per fiscal code. The first code's table becomes the output, and later
                ' codes' rows are merged in with DataTable.Merge. For example, codes A with 2 rows
                ' and B with 1 row give 3 rows when no primary key matches them.
                tbl = Locazioni.RicercaCodiceFiscale(SelectLocazioniContratti, SelectLocazioniContrattiIdentificativi, SelectLocazioniAttiManuali, lstCF(i), "")
                ' The flag turns True as soon as any single code has rows and never goes back to
                ' False.
                If tbl.Rows.Count > 0 Then
                    flLocazioni = True
                End If
                If i = 0 Then
                    tblLocazioni = tbl
                Else
                    tblLocazioni.Merge(tbl)
                End If
            Next

            ' Successions, electricity, property changes and gas repeat the same per-code
            ' query-and-merge pattern, each with its own search class.
            For i As Integer = 0 To lstCF.Count - 1
                tbl = Successioni.RicercaCodiceFiscale(lstCF(i), "")
                If tbl.Rows.Count > 0 Then
                    flSuccessioni = True
                End If
                If i = 0 Then
                    tblSuccessioni = tbl
                Else
                    tblSuccessioni.Merge(tbl)
                End If
            Next

            For i As Integer = 0 To lstCF.Count - 1
                tbl = UtenzeElettriche.RicercaCodiceFiscale(lstCF(i), "")
                If tbl.Rows.Count > 0 Then
                    flUtenzeElettriche = True
                End If
                If i = 0 Then
                    tblUtenzeElettriche = tbl
                Else
                    tblUtenzeElettriche.Merge(tbl)
                End If
            Next

            For i As Integer = 0 To lstCF.Count - 1
                ' ICI is searched through a new instance for each code, while the other sources
                ' are called on their type.
                tbl = New ICI().RicercaCodiceFiscale(lstCF(i), "")
                If tbl.Rows.Count > 0 Then
                    variazioniImmobiliari = True
                End If
                If i = 0 Then
                    tblVariazioniImmobiliari = tbl
                Else
                    tblVariazioniImmobiliari.Merge(tbl)
                End If
            Next

            For i As Integer = 0 To lstCF.Count - 1
                tbl = UtenzeGas.RicercaCodiceFiscale(lstCF(i), "")
                If tbl.Rows.Count > 0 Then
                    flUtenzeGas = True
                End If
                If i = 0 Then
                    tblUtenzeGas = tbl
                Else
                    tblUtenzeGas.Merge(tbl)
                End If
            Next

        End Sub
#Region "Seleziona"
        ''' <summary>
        ''' Builds and runs the request search. elencoColonne and elencoOrdinamento go into the SQL
        ''' exactly as written, so callers pass column lists, expressions with aliases and ORDER BY
        ''' text. Motivations and outcomes are left-joined, so their descriptions can be selected
        ''' and requests lacking them still appear. Each string filter applies only when it is
        ''' non-blank after Trim, and a Nothing filter string makes Trim throw.
        ''' </summary>
        Public Function Ricerca(elencoColonne As String, elencoOrdinamento As String,
                                filtroIDAgevolazione As String, filtroAnnoRiferimento As String,
                                filtroCodiceFiscale As String, filtroCognome As String,
                                filtroNome As String,
                                filtroIndirizzo As String,
                                filtroNumProtocollo As String, filtroDataProtocollo As String,
                                filtroMotivazione As String, filtroEsito As String,
                                filtroDomandaPersonalizzata As String,
                                filtroDirezione As String, filtroServizio As String,
                                filtroNumeroDomanda As String, filtroDataDomanda As String,
                                filtroNumeroComponentiNucleo As String, esitoCalcolatoAutomatico As Integer,
                                filtroDatiCAF As Integer, filtroProvenienza As String,
                                filtroDiversamenteAbili As Boolean,
                                Optional filtroDomandaPresentata As Boolean = False,
                                Optional filtroIdentificativoImmobile As String = "",
                                Optional filtroCodUI As String = "",
                                Optional filtroConiugeAss As String = "") As DataTable

            Dim SQL As String
            Dim Tabella As DataTable = Nothing

            SQL = "  SELECT " & elencoColonne
            SQL &= " FROM ENT_AgevolazioniRichieste "
            SQL &= "            LEFT JOIN ENT_AgevolazioniMotivazioni ON ENT_AgevolazioniRichieste.fIDAgevolazioneMotivazione=ENT_AgevolazioniMotivazioni.IDAgevolazioneMotivazione "
            SQL &= "            LEFT JOIN ENT_AgevolazioniEsiti ON ENT_AgevolazioniRichieste.fIDAgevolazioneEsito=ENT_AgevolazioniEsiti.IDAgevolazioneEsito "
            ' The profile filter always applies, so a non-administrator cannot reach requests for
            ' motivations outside their role, even by ID.
            SQL &= " WHERE 1=1" & PreparaFiltroMotivazioneProfilo()

            If filtroIDAgevolazione.Trim <> "" Then
                SQL &= " AND IDRichiestaAgevolazione=" & DB.fNum(filtroIDAgevolazione)
            End If
            If filtroAnnoRiferimento.Trim <> "" Then
                SQL &= " AND AnnoRiferimento=" & DB.fNum(filtroAnnoRiferimento)
            End If
            If filtroCodiceFiscale.Trim <> "" Then
                ' Fiscal code, protocol number, direction, service, application number and
                ' household size are exact matches.
                SQL &= " AND CodiceFiscale=" & DB.fStr(filtroCodiceFiscale)
            End If
            If filtroCognome.Trim <> "" Then
                ' Surname, name and address use LIKE with % on both sides. For example, "ross"
                ' matches both "Rossi" and "Grossi".
                SQL &= " AND Cognome LIKE " & DB.fStr("%" & filtroCognome & "%")
            End If
            If filtroNome.Trim <> "" Then
                SQL &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
            End If
            If filtroIndirizzo.Trim <> "" Then
                SQL &= " AND Indirizzo LIKE " & DB.fStr("%" & filtroIndirizzo & "%")
            End If
            If filtroNumProtocollo.Trim <> "" Then
                SQL &= " AND NumeroProtocollo=" & DB.fStr(filtroNumProtocollo)
            End If
            If filtroDataProtocollo.Trim <> "" Then
                SQL &= " AND DataProtocollo=" & DB.fDate(filtroDataProtocollo)
            End If
            If filtroMotivazione.Trim <> "" Then
                SQL &= " AND fIDAgevolazioneMotivazione=" & DB.fNum(filtroMotivazione)
            End If
            If filtroEsito.Trim <> "" Then
                SQL &= " AND fIDAgevolazioneEsito=" & DB.fNum(filtroEsito)
            End If
            ' "S" keeps only personalised applications, and "N" keeps those where the flag is NULL
            ' or anything other than S. Any other value, including empty, adds no condition.
            If filtroDomandaPersonalizzata = "S" Then
                SQL &= " AND flDomandaPersonalizzata=" & DB.fStr("S")
            ElseIf filtroDomandaPersonalizzata = "N" Then
                SQL &= " AND (flDomandaPersonalizzata IS NULL OR flDomandaPersonalizzata<>" & DB.fStr("S") & ")"
            End If
            If filtroDirezione.Trim <> "" Then
                SQL &= " AND Direzione=" & DB.fStr(filtroDirezione)
            End If
            If filtroServizio.Trim <> "" Then
                SQL &= " AND Servizio=" & DB.fStr(filtroServizio)
            End If
            If filtroNumeroDomanda.Trim <> "" Then
                SQL &= " AND NumeroDomanda=" & DB.fStr(filtroNumeroDomanda)
            End If
            If filtroNumeroComponentiNucleo.Trim <> "" Then
                SQL &= " AND NumeroComponentiNucleo=" & DB.fStr(filtroNumeroComponentiNucleo)
            End If
            ' False adds no condition; it does not select requests without disabled members.
            If filtroDiversamenteAbili Then
                SQL &= " AND NumeroDiversamenteAbili>0 "
            End If

            ' Accettato and Rifiutato match their codes, and NonCalcolato also matches NULL. Tutti
            ' or any other number adds nothing.
            Select Case esitoCalcolatoAutomatico
                Case EsitoCalcolatoAutomaticoValori.Accettato
                    SQL &= " AND EsitoCalcolatoAutomatico=" & DB.fNum(Fn.cnInt(EsitoCalcolatoAutomaticoValori.Accettato).ToString)
                Case EsitoCalcolatoAutomaticoValori.Rifiutato
                    SQL &= " AND EsitoCalcolatoAutomatico=" & DB.fNum(Fn.cnInt(EsitoCalcolatoAutomaticoValori.Rifiutato).ToString)
                Case EsitoCalcolatoAutomaticoValori.NonCalcolato
                    SQL &= " AND (EsitoCalcolatoAutomatico IS NULL OR EsitoCalcolatoAutomatico=" & DB.fNum(Fn.cnInt(EsitoCalcolatoAutomaticoValori.NonCalcolato).ToString) & ")"
            End Select

            ' CAF-data filter: 1 means neither Redditi nor PatrimonioImmobiliare is filled, 2
            ' means only Redditi, and 3 means only PatrimonioImmobiliare. Any other value, such as
            ' 0, leaves both columns unchecked.
            Select Case filtroDatiCAF
                Case 1
                    SQL &= " AND (Redditi IS NULL) AND (PatrimonioImmobiliare IS NULL)"
                Case 2
                    SQL &= " AND (Redditi IS NOT NULL) AND (PatrimonioImmobiliare IS NULL)"
                Case 3
                    SQL &= " AND (Redditi IS NULL) AND (PatrimonioImmobiliare IS NOT NULL)"
            End Select


            If filtroProvenienza.Trim <> "" Then
                SQL &= " AND Provenienza=" & DB.fStr(filtroProvenienza)
            End If

            ' Counts a request as presented when DomandaPresentata is "S" or "SI". False adds no
            ' condition rather than selecting unpresented requests.
            If filtroDomandaPresentata Then
                SQL &= " AND (DomandaPresentata = " & DB.fStr("S") & " OR DomandaPresentata = " & DB.fStr("SI") & ")"
            End If
            If filtroIdentificativoImmobile.Trim <> "" Then
                SQL &= " AND IdentifImm =" & DB.fStr(filtroIdentificativoImmobile)
            End If
            If filtroCodUI.Trim <> "" Then
                SQL &= " AND CodUI =" & DB.fStr(filtroCodUI)
            End If
            ' Trim runs before the whitespace test, so Nothing throws here while blank strings are
            ' skipped.
            If Not String.IsNullOrWhiteSpace(filtroConiugeAss.Trim) Then
                SQL &= " AND ConiugeAssociato = " & DB.fStr(filtroConiugeAss)
            End If

            ' Without an ordering the rows come back in whatever order the database chooses.
            If elencoOrdinamento.Trim() <> "" Then
                SQL &= " ORDER BY " & elencoOrdinamento
            End If

            DB.ExecQry(SQL, Tabella)

            Return Tabella
        End Function

#End Region


#Region "Inserisci"
        ''' <summary>
        ''' Inserts the current property values as a new request and returns its ID. The ID is taken
        ''' from DB.ProssimoID in a step before the INSERT, outside any transaction in this method.
        ''' Values line up with columns by position only, so a new column must be added at the same
        ''' place in both lists.
        ''' </summary>
        Public Function Inserisci() As String


            Dim SQL As String = ""
            Dim NuovoID As String

            NuovoID = DB.ProssimoID("IDRichiestaAgevolazione", "ENT_AgevolazioniRichieste")

            ' Each value is wrapped by DB.fNum, DB.fDbl, DB.fDate or DB.fStr, which turn the
            ' string properties into SQL literals of the right kind. The property-to-column names
            ' differ in places, for example Motivazione goes to fIDAgevolazioneMotivazione and
            ' Note goes to NotaAllegata.
            SQL = "  INSERT INTO ENT_AgevolazioniRichieste(IDRichiestaAgevolazione," &
                "AnnoRiferimento                               ,NumeroProtocollo                            ,DataProtocollo                                ,CodiceFiscale                               ,Cognome                               ,Nome                               ,Indirizzo                               ,fIDAgevolazioneMotivazione                ,NotaAllegata                       ,fIDAgevolazioneEsito                     ,flNotificata                                  ,NotaEsito                               ,Redditi                               ,RendimentoPatrimoniomobiliare                               ,Detrazioni                               ,PatrimonioMobiliare                               ,DetrazionePatrimonioMobiliare                               ,PatrimonioImmobiliare                               ,DetrazionePatrimonioImmobiliare                               ,ScalaEquiv                                     ,flCompilaISEE                             ,flDomandaPersonalizzata                             ,NumeroDomanda                               ,DataDomanda                                ,Direzione                               ,Servizio                               ,DataNascita                                ,Sesso                               ,StatoCivile                                ,NumeroComponentiNucleo                               ,NumeroDiversamenteAbili                               ,CSRedditi                               ,CSRendimentoPatrimonioMobiliare                                ,CSDetrazioni                                ,CSPatrimonioMobiliare                            ,CSDetrazionePatrimonioMobiliare                                ,CSPatrimonioImmobiliare                               ,CSDetrazionePatrimonioImmobiliare                               ,CSScalaEquiv                               ,Erogato                               ,Stato                               ,AnnoISEE                               ,AnnoCatasto                               ,EsitoCalcolatoAutomatico                               ,DataISEE                                ,CodiceFiscaleGenitore                               ,RecapitoTelefonico                               ,Provenienza                               ,MutuoResiduo                               ,ValoreISEEDichiarazione                               ,MaggiorazioneEntrambiGenitori                                 ,CanoneLocazione                               ,flCalcolaISEECaf,                                          DomandaPresentata,                                           IdentifImm,                                              CodUI     ,    ConiugeAssociato    ) " &
                " VALUES (" & DB.fNum(NuovoID) &
                                                    "                    ," & DB.fNum(AnnoRiferimento) &
                                                    "," & DB.fStr(NumProtocollo) &
                                                    "," & DB.fDate(DataProtocollo) &
                                                    "," & DB.fStr(CodiceFiscale) &
                                                    "," & DB.fStr(Cognome) &
                                                    "," & DB.fStr(Nome) &
                                                    "," & DB.fStr(Indirizzo) &
                                                    "," & DB.fNum(Me.Motivazione) &
                                                    "," & DB.fStr(Note) &
                                                    "," & DB.fNum(EsitoStato) &
                                                    "," & DB.fStr(EsitoNotificato) &
                                                    "," & DB.fStr(EsitoNote) &
                                                    "," & DB.fDbl(Reddito) &
                                                    "," & DB.fDbl(RendimentoPatrimonioMobiliare) &
                                                    "," & DB.fDbl(Detrazione) &
                                                    "," & DB.fDbl(PatrimonioMobiliare) &
                                                    "," & DB.fDbl(DetrazionePatrimonioMobiliare) &
                                                    "," & DB.fDbl(PatrimonioImmobiliare) &
                                                    "," & DB.fDbl(DetrazionePatrimonioImmobiliare) &
                                                    "," & DB.fDbl(ScalaEquivalenza) &
                                                    "," & DB.fStr(CompilaISEE) &
                                                    "," & DB.fStr(DomandaPersonalizzata) &
                                                    "," & DB.fStr(NumeroDomanda) &
                                                    "," & DB.fDate(DataDomanda) &
                                                    "," & DB.fStr(Direzione) &
                                                    "," & DB.fStr(Servizio) &
                                                    "," & DB.fDate(DataNascita) &
                                                    "," & DB.fStr(Sesso) &
                                                    "," & DB.fStr(StatoCivile) &
                                                    "," & DB.fNum(NumeroComponentiNucleo) &
                                                    "," & DB.fNum(NumeroDiversamenteAbili) &
                                                    "," & DB.fDbl(CSRedditi) &
                                                    "," & DB.fDbl(CSRendimentoPatrimonioMobiliare) &
                                                    "," & DB.fDbl(CSDetrazioni) &
                                                    "," & DB.fDbl(CSPatrimonioMobiliare) &
                                                    "," & DB.fDbl(CSDetrazionePatrimonioMobiliare) &
                                                    "," & DB.fDbl(CSPatrimonioImmobiliare) &
                                                    "," & DB.fDbl(CSDetrazionePatrimonioImmobiliare) &
                                                    "," & DB.fNum(CSScalaEquiv) &
                                                    "," & DB.fNum(Erogato) &
                                                    "," & DB.fStr(Stato) &
                                                    "," & DB.fNum(AnnoISEE) &
                                                    "," & DB.fNum(AnnoCatasto) &
                                                    "," & DB.fNum(EsitoCalcolatoAutomatico) &
                                                    "," & DB.fDate(DataISEE) &
                                                    "," & DB.fStr(CodiceFiscaleGenitore) &
                                                    "," & DB.fStr(RecapitoTelefonico) &
                                                    "," & DB.fStr(Provenienza) &
                                                    "," & DB.fDbl(MutuoResiduo) &
                                                    "," & DB.fDbl(ValoreISEEDichiarazione) &
                                                    "," & DB.fStr(flMaggiorazioneEntrambiGenitori) &
                                                    "," & DB.fDbl(CanoneLocazione) &
                                                    "," & DB.fStr(flCalcolaISEE) &
                                                    "," & DB.fStr(DomandaPresentata) &
                                                    "," & DB.fStr(IdentificativoImmobile) &
                                                    "," & DB.fStr(CodiceUI) &
                                                    "," & DB.fStr(ConiugeAssociato) &
                                                    ")"


            DB.ExecQry(SQL)


            ' This ID is the key that Modifica, Elimina and StampaRiepilogo later expect.
            Return NuovoID
        End Function
#End Region

#Region "Modifica"
        ''' <summary>
        ''' Overwrites every stored column of one request with the current property values, so load
        ''' all fields before changing one. A property left Nothing replaces the stored value with
        ''' whatever its helper produces for Nothing. fIDImport is not touched, so an imported
        ''' request keeps its link and EliminaFlusso still removes it.
        ''' </summary>
        Public Sub Modifica(ByVal idAgevolazione As String)

            Dim SQL As String = " UPDATE ENT_AgevolazioniRichieste SET "
            SQL &= " AnnoRiferimento = " & DB.fNum(AnnoRiferimento)
            SQL &= " ,NumeroProtocollo =" & DB.fStr(NumProtocollo)
            SQL &= " ,DataProtocollo = " & DB.fDate(DataProtocollo)
            SQL &= " ,CodiceFiscale = " & DB.fStr(CodiceFiscale)
            SQL &= " ,Cognome = " & DB.fStr(Cognome)
            SQL &= " ,Nome = " & DB.fStr(Nome)
            SQL &= " ,Indirizzo = " & DB.fStr(Indirizzo)
            SQL &= " ,fIDAgevolazioneMotivazione = " & DB.fNum(Me.Motivazione)
            SQL &= " ,NotaAllegata = " & DB.fStr(Note)
            SQL &= " ,fIDAgevolazioneEsito = " & DB.fNum(EsitoStato)
            SQL &= " ,flNotificata = " & DB.fStr(EsitoNotificato)
            SQL &= " ,NotaEsito = " & DB.fStr(EsitoNote)
            SQL &= " ,Redditi = " & DB.fDbl(Reddito)
            SQL &= " ,RendimentoPatrimonioMobiliare = " & DB.fDbl(RendimentoPatrimonioMobiliare)
            SQL &= " ,Detrazioni = " & DB.fDbl(Detrazione)
            SQL &= " ,PatrimonioMobiliare = " & DB.fDbl(PatrimonioMobiliare)
            SQL &= " ,DetrazionePatrimonioMobiliare = " & DB.fDbl(DetrazionePatrimonioMobiliare)
            SQL &= " ,PatrimonioImmobiliare = " & DB.fDbl(PatrimonioImmobiliare)
            SQL &= " ,DetrazionePatrimonioImmobiliare = " & DB.fDbl(DetrazionePatrimonioImmobiliare)
            SQL &= " ,ScalaEquiv = " & DB.fDbl(ScalaEquivalenza)
            SQL &= " ,AnnoISEE=" & DB.fNum(AnnoISEE)
            SQL &= " ,DataISEE=" & DB.fDate(DataISEE)
            SQL &= " ,flCompilaISEE = " & DB.fStr(CompilaISEE)
            SQL &= " ,flDomandaPersonalizzata = " & DB.fStr(DomandaPersonalizzata)
            SQL &= " ,NumeroDomanda = " & DB.fStr(NumeroDomanda)
            SQL &= " ,DataDomanda = " & DB.fDate(DataDomanda)
            SQL &= " ,Direzione = " & DB.fStr(Direzione)
            SQL &= " ,Provenienza = " & DB.fStr(Provenienza)
            SQL &= " ,Servizio = " & DB.fStr(Servizio)
            SQL &= " ,DataNascita = " & DB.fDate(DataNascita)
            SQL &= " ,Sesso = " & DB.fStr(Sesso)
            SQL &= " ,StatoCivile = " & DB.fStr(StatoCivile)
            SQL &= " ,Stato = " & DB.fStr(Stato)
            SQL &= " ,NumeroComponentiNucleo = " & DB.fNum(NumeroComponentiNucleo)
            SQL &= " ,NumeroDiversamenteAbili = " & DB.fNum(NumeroDiversamenteAbili)
            SQL &= " ,Erogato = " & DB.fNum(Erogato)
            SQL &= " ,CSRedditi = " & DB.fDbl(CSRedditi)
            SQL &= " ,CSRendimentoPatrimonioMobiliare = " & DB.fDbl(CSRendimentoPatrimonioMobiliare)
            SQL &= " ,CSDetrazioni = " & DB.fDbl(CSDetrazioni)
            SQL &= " ,CSPatrimonioMobiliare = " & DB.fDbl(CSPatrimonioMobiliare)
            SQL &= " ,CSDetrazionePatrimonioMobiliare = " & DB.fDbl(CSDetrazionePatrimonioMobiliare)
            SQL &= " ,CSPatrimonioImmobiliare = " & DB.fDbl(CSPatrimonioImmobiliare)
            SQL &= " ,CSDetrazionePatrimonioImmobiliare = " & DB.fDbl(CSDetrazionePatrimonioImmobiliare)
            SQL &= " ,CSScalaEquiv = " & DB.fDbl(CSScalaEquiv)
            SQL &= " ,AnnoCatasto = " & DB.fNum(AnnoCatasto)
            SQL &= " ,EsitoCalcolatoAutomatico = " & DB.fNum(EsitoCalcolatoAutomatico)
            SQL &= " ,CodiceFiscaleGenitore = " & DB.fStr(CodiceFiscaleGenitore)
            SQL &= " ,RecapitoTelefonico = " & DB.fStr(RecapitoTelefonico)
            SQL &= " ,MutuoResiduo = " & DB.fDbl(MutuoResiduo)
            SQL &= " ,ValoreISEEDichiarazione = " & DB.fDbl(ValoreISEEDichiarazione)
            SQL &= " ,MaggiorazioneEntrambiGenitori = " & DB.fStr(flMaggiorazioneEntrambiGenitori)
            SQL &= " ,CanoneLocazione = " & DB.fDbl(CanoneLocazione)
            SQL &= " ,flCalcolaISEECaf = " & DB.fStr(flCalcolaISEE)
            SQL &= " ,DomandaPresentata = " & DB.fStr(DomandaPresentata)
            SQL &= " ,IdentifImm = " & DB.fStr(IdentificativoImmobile)
            SQL &= " ,CodUI = " & DB.fStr(CodiceUI)
            SQL &= " ,ConiugeAssociato = " & DB.fStr(ConiugeAssociato)
            ' The method does not check how many rows changed, so an unknown ID passes without
            ' notice.
            SQL &= " WHERE IDRichiestaAgevolazione=" & DB.fNum(idAgevolazione)
            DB.ExecQry(SQL)

        End Sub
#End Region

#Region "Elimina"
        ''' <summary>
        ''' Deletes one request by ID. Its import record, if any, stays in place with its original
        ''' NumeroRecord.
        ''' </summary>
        Public Sub Elimina(ByVal idAgevolazione As String)
            DB.ExecQry(" DELETE FROM ENT_AgevolazioniRichieste WHERE IDRichiestaAgevolazione=" & DB.fNum(idAgevolazione))
        End Sub
#End Region

#Region "StampaRiepilogo"
        ''' <summary>
        ''' Builds a PDF summary of one request and opens it. The request is reloaded through
        ''' Ricerca, so the profile filter applies. Its row feeds
        ''' RequisitoParametriControllo.Carica, OttieniRequisitiDatiInput and
        ''' RequisitoDatiCalcolati.Calcola, whose Dc results fill most sections. The sections run in
        ''' a fixed order from request details to leases. Any exception abandons the document and
        ''' shows a message box instead of reaching the caller.
        ''' </summary>
        Public Sub StampaRiepilogo(ByVal IDRichiesta As String)

            Dim fsPDF As IO.FileStream = Nothing
            Try

                ' Uses a fresh temporary path with a .pdf extension. FileMode.CreateNew fails if
                ' that file already exists rather than overwriting it.
                Dim filePDF As String = Fn.GetTempFilePathWithExtension(".pdf")

                Dim doc As New iTextSharp.text.Document()
                fsPDF = New IO.FileStream(filePDF, IO.FileMode.CreateNew)
                ' The writer binds the document to the stream, so everything added after Open is
                ' written to this file.
                iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fsPDF)
                doc.SetMargins(10, 10, 12, 12)
                doc.Open()


                'Carico la rivhiesta
                Dim rch As New Richieste
                ' Only the ID filter is set; the blanks, zeros and False add no conditions. Dates
                ' are selected with DB.fDateR under F-prefixed aliases for printing, and the two
                ' descriptions come from Ricerca's joins.
                Dim tblRichiesta As DataTable = rch.Ricerca("IDRichiestaAgevolazione,AnnoRiferimento,NumeroProtocollo," & Dichiarazioni.DB.fDateR("DataProtocollo") & " FDataProtocollo,CodiceFiscale,Cognome,Nome,Indirizzo,fIDAgevolazioneMotivazione,NotaAllegata,fIDAgevolazioneEsito,flNotificata,NotaEsito,Redditi,Detrazioni,RendimentoPatrimonioMobiliare,PatrimonioMobiliare,DetrazionePatrimonioMobiliare,PatrimonioImmobiliare,DetrazionePatrimonioImmobiliare,ScalaEquiv,flCompilaISEE,flDomandaPersonalizzata,NumeroDomanda," & Dichiarazioni.DB.fDateR("DataDomanda") & " FDataDomanda,Direzione,Servizio," & Dichiarazioni.DB.fDateR("DataNascita") & " FDataNascita,Sesso,StatoCivile,NumeroComponentiNucleo,CSRedditi,CSRendimentoPatrimonioMobiliare,CSDetrazioni,CSPatrimonioMobiliare,CSDetrazionePatrimonioMobiliare,CSPatrimonioImmobiliare,CSDetrazionePatrimonioImmobiliare,CSScalaEquiv,NumeroDiversamenteAbili,Erogato,Stato,AnnoISEE,AnnoCatasto,EsitoCalcolatoAutomatico,DataISEE,CodiceFiscaleGenitore,RecapitoTelefonico,Provenienza,MutuoResiduo,ValoreISEEDichiarazione,MaggiorazioneEntrambiGenitori,CanoneLocazione,flCalcolaISEECaf,DescrizioneAgevolazioneMotivazione,DescrizioneAgevolazioneEsito,ConiugeAssociato",
                                                            "", IDRichiesta, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", 0, 0, "", False, False, "", "", "")

                Dim ParamCtrlamm As New RequisitoParametriControllo
                ' Parameters are loaded for the request's year and motivation. The same pair
                ' selects the requirements listed further down.
                ParamCtrlamm.Carica(tblRichiesta.Rows(0)("AnnoRiferimento").ToString(), tblRichiesta.Rows(0)("fIDAgevolazioneMotivazione").ToString())

                Dim datiInput As RequisitoDatiInput = rch.OttieniRequisitiDatiInput(tblRichiesta.Rows(0))

                Dim confermato As Boolean = False
                ' confermato is True only when ConiugeAssociato is exactly "SI". Empty, "S" or any
                ' other text leaves it False.
                If tblRichiesta.Rows.Count > 0 AndAlso Not String.IsNullOrEmpty(tblRichiesta.Rows(0)("ConiugeAssociato").ToString()) AndAlso tblRichiesta.Rows(0)("ConiugeAssociato").ToString() = "SI" Then
                    confermato = True
                End If

                Dim rch_dc As New RequisitoDatiCalcolati
                ' Calcola fills rch_dc.Dc, which every later section reads for indicators,
                ' cross-check flags and detail tables. It must therefore run before any of them.
                rch_dc.Calcola(datiInput, ParamCtrlamm, confermato)

                '--------------------------------  REQUISITI RELATIVI ALLA MOTIVAZIONE  ----------------------------------------------------------------------
                Dim listreq As List(Of IRequisito) = rch.OttieniRequisiti(tblRichiesta.Rows(0)("fIDAgevolazioneMotivazione").ToString(), tblRichiesta.Rows(0)("AnnoRiferimento").ToString(), True, False, False)

                Dim p As New iTextSharp.text.Paragraph("RIEPILOGO DOMANDA AGEVOLAZIONE/ESENZIONE CON ESITI", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 8, iTextSharp.text.Font.BOLD))
                p.Alignment = iTextSharp.text.Element.ALIGN_CENTER
                doc.Add(p)

                p = New iTextSharp.text.Paragraph("DETTAGLIO RICHIESTA AGEVOLAZIONE/ESENZIONE", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)

                ' PdfPTable fills cells left to right and starts a new row after every six cells.
                ' Each group of six labels is followed by its six values, so adding or removing
                ' one cell shifts every cell after it.
                Dim tbl As New iTextSharp.text.pdf.PdfPTable(6)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {13, 13, 18, 18, 13, 13})
                    .AddCell(itextSharpUtils.NewPdfCell("Anno", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("N°Protocollo", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Data protocollo", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("N°Domanda", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Data domanda", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Direzione", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("AnnoRiferimento").ToString(), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("NumeroProtocollo").ToString(), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("FDataProtocollo").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("NumeroDomanda").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("FDataDomanda").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("Direzione").ToString(), 7, 1, 0))

                    .AddCell(itextSharpUtils.NewPdfCell("Codice fiscale", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Cognome", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Nome", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Servizio", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Data nascita", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Sesso", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("CodiceFiscale").ToString(), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("Cognome").ToString(), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("Nome").ToString(), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("Servizio").ToString(), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("FDataNascita").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("Sesso").ToString(), 7, 1, 0))

                    .AddCell(itextSharpUtils.NewPdfCell("Stato civile", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Indirizzo", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Motivazione", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Cod.Fiscale associato", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Recapito telefonico", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Provenienza", 5, 1, 1))

                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("StatoCivile").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("Indirizzo").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("DescrizioneAgevolazioneMotivazione").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("CodiceFiscaleGenitore").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("RecapitoTelefonico").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("Provenienza").ToString, 7, 1, 0))

                    .AddCell(itextSharpUtils.NewPdfCell("N°componenti nucleo", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("N°divers.abili", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Magg.Entrambi genitori", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Canone locazione", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Mutuo Residuo", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Erogato", 5, 1, 1))


                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("NumeroComponentiNucleo").ToString(), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("NumeroDiversamenteAbili").ToString(), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("MaggiorazioneEntrambiGenitori").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("CanoneLocazione").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("MutuoResiduo").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("Erogato").ToString, 7, 1, 0))

                    ' These cells pass 2 as their last argument, and the two note cells below pass
                    ' 6, the table's column count. As a result the outcome block and the notes
                    ' each make up complete rows.
                    .AddCell(itextSharpUtils.NewPdfCell("Esito finale", 5, 1, 1, 0, Nothing, 2))
                    .AddCell(itextSharpUtils.NewPdfCell("Note esito finale", 5, 1, 1, 0, Nothing, 2))
                    .AddCell(itextSharpUtils.NewPdfCell("Con.Ass", 5, 1, 1, 0, Nothing, 2))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("DescrizioneAgevolazioneEsito").ToString, 7, 1, 0, 0, Nothing, 2))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("NotaEsito").ToString, 7, 1, 0, 0, Nothing, 2))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("ConiugeAssociato").ToString, 7, 1, 0, 0, Nothing, 2))

                    .AddCell(itextSharpUtils.NewPdfCell("Note relative alla richiesta", 5, 1, 1, 0, Nothing, 6))
                    ' A blank attached note prints as "Nessuna" instead of an empty cell.
                    .AddCell(itextSharpUtils.NewPdfCell(If(tblRichiesta.Rows(0)("NotaAllegata").ToString().Trim() = "", "Nessuna", tblRichiesta.Rows(0)("NotaAllegata").ToString) _
                                                        , 7, 1, 0, 0, Nothing, 6))

                End With
                doc.Add(tbl)

                p = New iTextSharp.text.Paragraph("DATI PRESENTATI AL CAF", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)

                ' Declared amounts are printed from the stored row, while ISR, ISP, ISE and ISEE
                ' come from rch_dc.Dc. Empty cells pad each line to the five columns.
                tbl = New iTextSharp.text.pdf.PdfPTable(5)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {13, 13, 18, 13, 13})
                    .AddCell(itextSharpUtils.NewPdfCell("Redditi", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Rend.Patr.mob", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Detrazioni", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("ISR", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("Redditi").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("RendimentoPatrimoniomobiliare").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("Detrazioni").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(rch_dc.Dc.ISR, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell("", 7, 1, 0))

                    .AddCell(itextSharpUtils.NewPdfCell("Patr.Mob", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Detr.Patr.Mob.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Patr.Immob", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Detr.Patr.Immob", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("ISP", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("PatrimonioMobiliare").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("DetrazionePatrimonioMobiliare").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("PatrimonioImmobiliare").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("DetrazionePatrimonioImmobiliare").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(rch_dc.Dc.ISP, 7, 1, 0))

                    .AddCell(itextSharpUtils.NewPdfCell("ISE", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Sc.Equiv", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("ISEE", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Anno ISEE", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Data ISEE", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell(rch_dc.Dc.ISE, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("ScalaEquiv").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(rch_dc.Dc.ISEE, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("AnnoISEE").ToString, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(tblRichiesta.Rows(0)("DataISEE").ToString, 7, 1, 0))
                End With
                doc.Add(tbl)

                p = New iTextSharp.text.Paragraph("CALCOLO DA SISTEMA", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)
                ' Same layout, filled with the CS-prefixed stored values and the Cs indicators
                ' from rch_dc.Dc.
                tbl = New iTextSharp.text.pdf.PdfPTable(5)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {13, 13, 18, 13, 13})
                    .AddCell(itextSharpUtils.NewPdfCell("Redditi", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Rend.Patr.mob", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Detrazioni", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("ISR", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("CSRedditi").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("CSRendimentoPatrimonioMobiliare").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("CSDetrazioni").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(rch_dc.Dc.CsISR, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell("", 7, 1, 0))

                    .AddCell(itextSharpUtils.NewPdfCell("Patr.Mob", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Detr.Patr.Mob.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Patr.Immob", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Detr.Patr.Immob", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("ISP", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("CSPatrimonioMobiliare").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("CSDetrazionePatrimonioMobiliare").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("CSPatrimonioImmobiliare").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("CSDetrazionePatrimonioImmobiliare").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(rch_dc.Dc.CsISP, 7, 1, 0))

                    .AddCell(itextSharpUtils.NewPdfCell("ISE", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Sc.Equiv", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("ISEE", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell(rch_dc.Dc.CsISE, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(Fn.FormattaImporti(tblRichiesta.Rows(0)("CSScalaEquiv").ToString), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(rch_dc.Dc.CsISEE, 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell("", 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell("", 7, 1, 0))
                End With
                doc.Add(tbl)

                'DETRAZZIONI E RENDIMENTI
                p = New iTextSharp.text.Paragraph("RIEPILOGO MASSIMALI ANNUI", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)
                tbl = New iTextSharp.text.pdf.PdfPTable(4)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {25, 25, 25, 25})
                    .AddCell(itextSharpUtils.NewPdfCell("Detraz patr immob", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Detraz max locaz", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Rend Patr mob %", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Detraz patr mobiliare", 5, 1, 1))
                    ' Each annual limit prints only when Fn.isDouble accepts it, otherwise "-".
                    ' The percentage uses Fn.FormattaVirgola instead of the amount formatter.
                    .AddCell(itextSharpUtils.NewPdfCell(If(Fn.isDouble(ParamCtrlamm.DetrazioneMinimaPatrimonioImmobiliare), Fn.FormattaImportiVisualizza(ParamCtrlamm.DetrazioneMinimaPatrimonioImmobiliare), "-"), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(If(Fn.isDouble(ParamCtrlamm.DetrazioneMassimaLocazioni), Fn.FormattaImportiVisualizza(ParamCtrlamm.DetrazioneMassimaLocazioni), "-"), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(If(Fn.isDouble(ParamCtrlamm.RenditaPatrimonioMobiliarePercentuale), Fn.FormattaVirgola(ParamCtrlamm.RenditaPatrimonioMobiliarePercentuale), "-"), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(If(Fn.isDouble(ParamCtrlamm.DetrazioneMassimaPatrimonioMobiliare), Fn.FormattaImportiVisualizza(ParamCtrlamm.DetrazioneMassimaPatrimonioMobiliare), "-"), 7, 1, 0))
                End With
                doc.Add(tbl)

                'ABD
                p = New iTextSharp.text.Paragraph("INCROCIO BANCHE DATI", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)
                tbl = New iTextSharp.text.pdf.PdfPTable(5)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {20, 20, 20, 20, 20})
                    .AddCell(itextSharpUtils.NewPdfCell("Locazioni", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Successioni", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Utenze elettriche", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Variazioni immobiliari", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Utenze Gas", 5, 1, 1))

                    ' Each cross-check flag from rch_dc.Dc prints as SI or NO.
                    .AddCell(itextSharpUtils.NewPdfCell(If(rch_dc.Dc.ABDLocazioni, "SI", "NO"), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(If(rch_dc.Dc.ABDSuccessioni, "SI", "NO"), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(If(rch_dc.Dc.ABDUtenzeElettriche, "SI", "NO"), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(If(rch_dc.Dc.ABDVariazioniImmobiliari, "SI", "NO"), 7, 1, 0))
                    .AddCell(itextSharpUtils.NewPdfCell(If(rch_dc.Dc.ABDUtenzeGas, "SI", "NO"), 7, 1, 0))
                End With
                doc.Add(tbl)

                '------------------------------------------ REQUISITI CONTROLLATI-----------------------------------------------------------------------------------
                p = New iTextSharp.text.Paragraph("RIEPILOGO REQUISITI", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)
                tbl = New iTextSharp.text.pdf.PdfPTable(3)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {30, 20, 50})
                    .AddCell(itextSharpUtils.NewPdfCell("Nome requisito", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Esito", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Altre informazioni", 5, 1, 1))
                    Dim str_esito As String = String.Empty
                    Dim str_info As String = String.Empty
                    ' Each requirement is verified on its own. An exception from Verifica or Altro
                    ' is caught and printed as "Impossibile verificare" with its message, and the
                    ' loop moves on, so one failing check does not stop the report.
                    For Each a As IRequisito In listreq
                        Try
                            str_esito = If(a.Verifica(datiInput, ParamCtrlamm, rch_dc), a.EsitoStringaOk, a.EsitoStringaErr)
                            ' Extra information appears only for requirements configured with
                            ' RequisitoAltroDescrizioneAbilitato. The others get an empty cell.
                            str_info = If(a.RequisitoAltroDescrizioneAbilitato, a.Altro, String.Empty)
                        Catch ex As Exception
                            str_esito = "Impossibile verificare"
                            str_info = ex.Message
                        End Try
                        .AddCell(itextSharpUtils.NewPdfCell(a.NomeRequisito, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(str_esito, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(str_info, 7, 1, 0))
                    Next
                End With
                doc.Add(tbl)
                '--------------------------------------------------------------------------------------------------------------------------------------------------
                p = New iTextSharp.text.Paragraph("NUCLEO FAMILIARE", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)
                tbl = New iTextSharp.text.pdf.PdfPTable(9)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {9, 9, 9, 9, 9, 9, 9, 9, 9})
                    .AddCell(itextSharpUtils.NewPdfCell("Cod.Fiscale", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Cognome", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Nome", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Com.Nas.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Data.Nas", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Data Mor", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Indirizzo", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Relaz.Parent.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Stato civile", 5, 1, 1))
                    ' Each household member adds nine cells, read by the column names of
                    ' AnagrafeNucleoFamiliare. A missing column throws and aborts the whole PDF
                    ' through the outer Catch.
                    For Each r In rch_dc.Dc.AnagrafeNucleoFamiliare.Rows
                        .AddCell(itextSharpUtils.NewPdfCell(r("ANA_COD_FIS").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("ANA_COGNOME").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("ANA_NOME").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("ANA_DES_COM_NAS").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("FANA_DATA_NAS").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("FANA_DATA_MOR").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("ANA_INDIRIZZO").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("RelParent").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("ANA_DES_STATO_CIV").ToString(), 7, 1, 0))
                    Next
                    ' The last argument, 9, matches the table's nine columns, so an empty
                    ' household shows one message line.
                    If rch_dc.Dc.AnagrafeNucleoFamiliare.Rows.Count = 0 Then
                        .AddCell(itextSharpUtils.NewPdfCell("Nessuna informazione trovata", 7, 1, 0, 0, Nothing, 9))
                    End If
                End With
                doc.Add(tbl)
                '--------------------------------------------------------------------------------------------------------------------------------------------------
                p = New iTextSharp.text.Paragraph("ISCRIZIONE RUOLO", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)
                tbl = New iTextSharp.text.pdf.PdfPTable(12)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {3, 8, 9, 4, 6, 4, 4, 5, 9, 9, 5, 2})

                    .AddCell(itextSharpUtils.NewPdfCell("Anno", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Cod.Fiscale", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Denominazione", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Cod.Trib", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Desc.Tributo", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Imponibile", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Imposta", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Cod.Reparto", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Informazioni Cartella/Causale", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Ubic.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Cat.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Mq.", 5, 1, 1))
                    ' Each tax-roll row adds twelve cells, one per header above, read by name from
                    ' DatiRuolo.
                    For Each r In rch_dc.Dc.DatiRuolo.Rows
                        .AddCell(itextSharpUtils.NewPdfCell(r("AnnoRiferimento").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("CodiceFiscale").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Denominazione").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("CodiceTributo").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("DescrizioneTributo").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Imponibile").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Imposta").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("CodiceReparto").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Descrizione").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("UBIC").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("CAT").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("MQ").ToString(), 7, 1, 0))
                    Next
                    ' The last argument, 12, matches the twelve roll columns.
                    If rch_dc.Dc.DatiRuolo.Rows.Count = 0 Then
                        .AddCell(itextSharpUtils.NewPdfCell("Nessuna informazione trovata", 7, 1, 0, 0, Nothing, 12))
                    End If
                End With
                doc.Add(tbl)
                '--------------------------------------------------------------------------------------------------------------------------------------------------
                p = New iTextSharp.text.Paragraph("MOROSITA", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)
                tbl = New iTextSharp.text.pdf.PdfPTable(9)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {3, 9, 10, 4, 5, 5, 5, 9, 9})
                    .AddCell(itextSharpUtils.NewPdfCell("Anno", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Cod.Fiscale", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Denominazione", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("DataNas", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Da-Pagare", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Pagato", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Differenza", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Indirizzo-Resid.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Citta-resid", 5, 1, 1))
                    ' Column names here contain dots and spaces, such as "C.Fiscale", "Da Pagare"
                    ' and "Ind. Res", and must match the MorositaTarsu columns exactly.
                    For Each r In rch_dc.Dc.MorositaTarsu.Rows
                        .AddCell(itextSharpUtils.NewPdfCell(r("Anno").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("C.Fiscale").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Denominazione").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Dt.Nas").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Da Pagare").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Pagato").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Differenza").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Ind. Res").ToString(), 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Residenza").ToString(), 7, 1, 0))
                    Next
                    If rch_dc.Dc.MorositaTarsu.Rows.Count = 0 Then
                        .AddCell(itextSharpUtils.NewPdfCell("Nessuna informazione trovata", 7, 1, 0, 0, Nothing, 9))
                    End If
                End With
                doc.Add(tbl)
                '--------------------------------------------------------------------------------------------------------------------------------------------------
                p = New iTextSharp.text.Paragraph("REDDITI IMPONIBILI", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)
                ' The income section depends on ParamCtrlamm.TipoDichiarazioneRedditi. Synthetic
                ' returns list ValoreQuadro with DescrizioneModello, and analytic ones list
                ' Importo with TipoDichiarazione, both in the same four-column layout.
                If ParamCtrlamm.TipoDichiarazioneRedditi = RequisitoParametriControllo.ElencoTipoDichiarazioniRedditi.Sintetiche Then
                    tbl = New iTextSharp.text.pdf.PdfPTable(4)
                    With tbl
                        .WidthPercentage = 100
                        .SetWidths(New Integer() {9, 9, 9, 9})
                        .AddCell(itextSharpUtils.NewPdfCell("Anno", 5, 1, 1))
                        .AddCell(itextSharpUtils.NewPdfCell("Cod.Fiscale", 5, 1, 1))
                        .AddCell(itextSharpUtils.NewPdfCell("Descrizione modello", 5, 1, 1))
                        .AddCell(itextSharpUtils.NewPdfCell("Valore quadro", 5, 1, 1))
                        For Each r In rch_dc.Dc.DichSintRedditoImponibileElenco.Rows
                            .AddCell(itextSharpUtils.NewPdfCell(r("AnnoImposta").ToString(), 7, 1, 0))
                            .AddCell(itextSharpUtils.NewPdfCell(r("CodiceFiscale").ToString(), 7, 1, 0))
                            .AddCell(itextSharpUtils.NewPdfCell(r("DescrizioneModello").ToString(), 7, 1, 0))
                            .AddCell(itextSharpUtils.NewPdfCell(r("ValoreQuadro").ToString(), 7, 1, 0))
                        Next
                        If rch_dc.Dc.DichSintRedditoImponibileElenco.Rows.Count = 0 Then
                            .AddCell(itextSharpUtils.NewPdfCell("Nessuna informazione trovata", 7, 1, 0, 0, Nothing, 4))
                        End If
                    End With
                ElseIf ParamCtrlamm.TipoDichiarazioneRedditi = RequisitoParametriControllo.ElencoTipoDichiarazioniRedditi.Analitiche Then
                    tbl = New iTextSharp.text.pdf.PdfPTable(4)
                    With tbl
                        .WidthPercentage = 100
                        .SetWidths(New Integer() {9, 9, 9, 9})
                        .AddCell(itextSharpUtils.NewPdfCell("Anno", 5, 1, 1))
                        .AddCell(itextSharpUtils.NewPdfCell("Cod.Fiscale", 5, 1, 1))
                        .AddCell(itextSharpUtils.NewPdfCell("Descrizione modello", 5, 1, 1))
                        .AddCell(itextSharpUtils.NewPdfCell("Valore quadro", 5, 1, 1))
                        For Each r In rch_dc.Dc.DichAnalRedditoImponibileElenco.Rows
                            .AddCell(itextSharpUtils.NewPdfCell(r("AnnoImposta").ToString(), 7, 1, 0))
                            .AddCell(itextSharpUtils.NewPdfCell(r("CodiceFiscale").ToString(), 7, 1, 0))
                            .AddCell(itextSharpUtils.NewPdfCell(r("TipoDichiarazione").ToString(), 7, 1, 0))
                            .AddCell(itextSharpUtils.NewPdfCell(r("Importo").ToString(), 7, 1, 0))
                        Next
                        If rch_dc.Dc.DichAnalRedditoImponibileElenco.Rows.Count = 0 Then
                            .AddCell(itextSharpUtils.NewPdfCell("Nessuna informazione trovata", 7, 1, 0, 0, Nothing, 4))
                        End If
                    End With
                End If
                doc.Add(tbl)
                '--------------------------------------------------------------------------------------------------------------------------------------------------
                p = New iTextSharp.text.Paragraph("IMMOBILI IN CATASTO", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)
                tbl = New iTextSharp.text.pdf.PdfPTable(16)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {9, 9, 5, 3, 3, 3, 3, 3, 9, 3, 3, 3, 4, 5, 3, 4})
                    .AddCell(itextSharpUtils.NewPdfCell("Cod.Fiscale", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Denominazione", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Data nascita", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Sezione", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Foglio", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Numero", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Denom.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Sub.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Indirizzo", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Civico", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Sup.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Cat.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Rendita(€)", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("DataReg.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("N.Nota", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Possesso", 5, 1, 1))
                    ' Each cadastre row adds sixteen cells. The Quota column prints under the
                    ' header "Possesso".
                    For Each r In rch_dc.Dc.DatiCatasto.Rows
                        .AddCell(itextSharpUtils.NewPdfCell(r("CodiceFiscale").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Denominazione").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("FDataNascita").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("SezioneUrbana").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Foglio").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Numero").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Denominatore").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Subalterno").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Indirizzo").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Civico1").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Superficie").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Categoria").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("RenditaEuro").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("DataReg").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("NumNota").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Quota").ToString, 7, 1, 0))
                    Next
                    ' The last argument, 16, matches the cadastre table's sixteen columns.
                    If rch_dc.Dc.DatiCatasto.Rows.Count = 0 Then
                        .AddCell(itextSharpUtils.NewPdfCell("Nessuna informazione trovata", 7, 1, 0, 0, Nothing, 16))
                    End If
                End With
                doc.Add(tbl)
                '--------------------------------------------------------------------------------------------------------------------------------------------------
                p = New iTextSharp.text.Paragraph("LOCAZIONI", New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.HELVETICA, 7, iTextSharp.text.Font.BOLD))
                p.SpacingBefore = 12
                p.SpacingAfter = 8
                doc.Add(p)
                tbl = New iTextSharp.text.pdf.PdfPTable(17)
                With tbl
                    .WidthPercentage = 100
                    .SetWidths(New Integer() {2, 3, 9, 10, 4, 4, 4, 4, 4, 10, 8, 4, 4, 7, 5, 5, 7})
                    .AddCell(itextSharpUtils.NewPdfCell("T", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Anno", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Cod.Fiscale", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Denominazione", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Sez.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Foglio", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Num.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Den.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Sub", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Indirizzo", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Comune", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Prov.", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Importo", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Tipo Canone", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Data inizio", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Data fine", 5, 1, 1))
                    .AddCell(itextSharpUtils.NewPdfCell("Descrizione", 5, 1, 1))
                    ' The lease cells use the same names as the aliases in
                    ' ControllaAltreBancheDati's contract list. TipoFlusso prints in the narrow
                    ' "T" column.
                    For Each r In rch_dc.Dc.DatiLocazioni.Rows
                        .AddCell(itextSharpUtils.NewPdfCell(r("TipoFlusso").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Anno").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("CodiceFiscale").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Denominazione").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("SezioneUrbana").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Foglio").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Particella").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Den").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Subalterno").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Indirizzo").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("comune").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("provincia").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("ImpCanone").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("Descrizione").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("FDataInizio").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("FDataFine").ToString, 7, 1, 0))
                        .AddCell(itextSharpUtils.NewPdfCell(r("DescrizioneOggetto").ToString, 7, 1, 0))
                    Next
                    If rch_dc.Dc.DatiLocazioni.Rows.Count = 0 Then
                        .AddCell(itextSharpUtils.NewPdfCell("Nessuna informazione trovata", 7, 1, 0, 0, Nothing, 17))
                    End If
                End With
                doc.Add(tbl)

                ' Close finishes the PDF before it is opened. Process.Start then hands the file to
                ' the program registered for .pdf.
                doc.Close()

                System.Diagnostics.Process.Start(filePDF)
            Catch ex As Exception
                ' On failure only the stream is released; the temporary file is not deleted.
                If fsPDF IsNot Nothing Then fsPDF.Dispose()
                MessageBox.Show("Impossibile effettuare la stampa. " & ex.Message)
            End Try
        End Sub
#End Region

#Region "Controllo Flusso"
        ''' <summary>
        ''' Result codes returned by ControllaFile.
        ''' </summary>
        Enum StatoControllo
            Ok
            Importato
            FileNonImportabile
        End Enum

        Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo
            Try


                Return StatoControllo.Ok
            Catch ex As Exception
                Return StatoControllo.FileNonImportabile
            End Try
        End Function

#End Region

#Region "Import"
        ''' <summary>
        ''' Progress callback that EseguiImport raises once per spreadsheet row, passing a message
        ''' with the row, the total and the error count, plus the file path.
        ''' </summary>
        Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
        Public Event MessaggioImport As MessaggioImportDelegato

        ''' <summary>
        ''' Returns True when every cell of the row has blank trimmed contents. A sheet with no
        ''' columns counts every row as blank.
        ''' </summary>
        Public Function RigaVuota(foglio As NExcel.Sheet, rigaIndex As Integer) As Boolean
            For c As Integer = 0 To foglio.Columns - 1

                If foglio.getCell(c, rigaIndex).Contents.Trim() <> "" Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Last NumeroDomanda seen by EseguiImport. It is an instance field and is not reset when
        ''' an import starts, so on a reused instance the first row is compared with the previous
        ''' file's last value.
        ''' </summary>
        Dim NumeroDomandaUTENTE As Object = String.Empty
        ''' <summary>
        ''' Imports the first worksheet of an Excel file in one transaction. It first records an
        ''' import row, then reads each data row. Blank rows are skipped, rows without CodiceFiscale
        ''' are logged as errors, and only one row per application is kept. Fields of
        ''' Tracciato_DomandeAgevolazione found among the headers become the INSERT columns, linked
        ''' to the import by fIDImport. Errors in a single row are logged and counted, while any
        ''' other error rolls back everything and is rethrown.
        ''' </summary>
        Public Sub EseguiImport(pathFile As String, pathLog As String)
            ' The log is opened in append mode with the system default encoding, so successive
            ' imports accumulate in one file.
            Dim sw As New IO.StreamWriter(pathLog, True, System.Text.Encoding.Default)
            sw.WriteLine("*************************IMPORT FILE '" & System.IO.Path.GetFileName(pathFile) & "'")

            Dim Conn As System.Data.Common.DbConnection = DB.GetNewConnection
            Dim Trans As System.Data.Common.DbTransaction = Conn.BeginTransaction()

            ' All IDs and inserts use Conn and Trans, so Rollback undoes the import record and
            ' every inserted request together.
            Dim IDImport As String = DB.ProssimoID("IDImport", "ENT_AgevolazioniRichiesteImport", Conn, Trans)




            Try
                Dim wb As NExcel.Workbook = NExcel.Workbook.getWorkbook(pathFile)
                Dim SQLImport As String
                SQLImport = "  INSERT INTO ENT_AgevolazioniRichiesteImport(IDImport,NomeFile,DataImport,NumeroRecord) "
                ' NumeroRecord stores the sheet's row count, which includes the header row. A file
                ' with headers on the first row and 10 data rows records 11.
                SQLImport &= " VALUES (" & DB.fNum(IDImport) & "," & DB.fStr(System.IO.Path.GetFileName(pathFile)) & "," & DB.fDate(DateTime.Now.ToShortDateString) & "," & DB.fNum(wb.Sheets(0).Rows) & ")"
                DB.ExecQry(SQLImport, Conn, Trans)


                Dim iRiga As Integer = 0
                Dim ValoreNumeroDomanda As String = String.Empty
                Dim iRigaRelativa As Integer = 0
                Dim iNumRigheScartate As Integer = 0

                ' Row 0 holds the headers, so data starts at index 1. iRiga rises by one per index
                ' and is the row number printed in log messages.
                For i As Integer = 1 To wb.Sheets(0).Rows - 1
                    Try

                        iRiga += 1

                        RaiseEvent MessaggioImport("Importazione riga " & iRiga.ToString() & " di " & wb.Sheets(0).Rows & " con " & iNumRigheScartate.ToString() & " errori", pathFile)

                        ' Blank rows are skipped without counting as errors.
                        If RigaVuota(wb.Sheets(0), i) Then
                            Continue For
                        End If

                        ' Consecutive rows of the same application are numbered by NumeroDomanda:
                        ' the values A, A, B give iRigaRelativa 1, 2, 1. This runs only when the
                        ' column exists and the cells on this row and the previous one exist.
                        ' Otherwise iRigaRelativa keeps its last value.
                        If wb.Sheets(0).findCell("NumeroDomanda") IsNot Nothing AndAlso wb.Sheets(0).getCell(wb.Sheets(0).findCell("NumeroDomanda").Column, i) IsNot Nothing AndAlso wb.Sheets(0).getCell(wb.Sheets(0).findCell("NumeroDomanda").Column, i - 1) IsNot Nothing Then
                            ValoreNumeroDomanda = wb.Sheets(0).getCell(wb.Sheets(0).findCell("NumeroDomanda").Column, i).Value.Trim().ToString()
                            If NumeroDomandaUTENTE = ValoreNumeroDomanda Then
                                iRigaRelativa += 1
                            Else
                                NumeroDomandaUTENTE = ValoreNumeroDomanda
                                iRigaRelativa = 1
                            End If
                        End If


                        'Controllo se nella riga corrente esiste anche la colonna del codice FISCALE RICHIEDENTE
                        If wb.Sheets(0).findCell("CodiceFiscale") Is Nothing OrElse wb.Sheets(0).getCell(wb.Sheets(0).findCell("CodiceFiscale").Column, i).Value Is Nothing Then
                            ' Non trova il campo in questione
                            sw.WriteLine("Errore riga " & iRiga.ToString() & ":" & "Il campo 'CodiceFiscale' è vuoto")
                            ' A missing CodiceFiscale column or cell value rejects the row before
                            ' any field is read, and the row is counted in the error total.
                            iNumRigheScartate += 1
                            Continue For
                        Else
                            ' When COMP_1_CODICE_FISCALE has a value, a row is kept only if it
                            ' equals the applicant's code or the applicant's code is blank. An
                            ' application for X with component rows X, Y and Z keeps only the X
                            ' row. Without that value, only the first row of each application is
                            ' kept. If NumeroDomanda is also absent, iRigaRelativa stays 0 and
                            ' every row is kept.
                            CodiceFiscaleRichiedente = wb.Sheets(0).getCell(wb.Sheets(0).findCell("CodiceFiscale").Column, i).Value.Trim().ToString()
                            If wb.Sheets(0).findCell("COMP_1_CODICE_FISCALE") IsNot Nothing AndAlso wb.Sheets(0).getCell(wb.Sheets(0).findCell("COMP_1_CODICE_FISCALE").Column, i).Value IsNot Nothing Then
                                CodiceFiscaleComponente = wb.Sheets(0).getCell(wb.Sheets(0).findCell("COMP_1_CODICE_FISCALE").Column, i).Value.Trim().ToString()
                                If Not String.IsNullOrWhiteSpace(CodiceFiscaleRichiedente) AndAlso CodiceFiscaleRichiedente <> CodiceFiscaleComponente Then
                                    Continue For
                                End If
                            ElseIf iRigaRelativa > 1 Then
                                Continue For
                            End If
                        End If

                        ' Both fragments get a leading comma per field, which matches the two
                        ' fixed columns already in the INSERT.
                        Dim sqlcampi As String = ""
                        Dim sqlvalori As String = ""
                        Dim flImporta As Boolean = False

                        ' The loop uses Or, not OrElse, so every field is still processed after
                        ' the first match. The list includes COMP_1_CODICE_FISCALE, which
                        ' AggiungiCampoSeEsiste accepts at the first header cell whose Contents is
                        ' not Nothing. flImporta is therefore True whenever the header row has
                        ' such a cell.
                        For Each fi In Tracciato_DomandeAgevolazione
                            flImporta = flImporta Or AggiungiCampoSeEsiste(wb.Sheets(0), i, fi, sqlcampi, sqlvalori, lstValidation)
                        Next


                        If flImporta Then


                            Dim AnnoRichiesta As String = String.Empty
                            If wb.Sheets(0).findCell("AnnoRiferimento") IsNot Nothing AndAlso wb.Sheets(0).getCell(wb.Sheets(0).findCell("AnnoRiferimento").Column, i) IsNot Nothing Then
                                AnnoRichiesta = wb.Sheets(0).getCell(wb.Sheets(0).findCell("AnnoRiferimento").Column, i).Value
                            End If

                            Dim NuovoID As String
                            ' Each request gets its ID inside the transaction and fIDImport =
                            ' IDImport, which is the key EliminaFlusso deletes by.
                            NuovoID = DB.ProssimoID("IDRichiestaAgevolazione", "ENT_AgevolazioniRichieste", Conn, Trans)

                            SQLImport = "  INSERT INTO ENT_AgevolazioniRichieste(IDRichiestaAgevolazione     ,fIDImport                         " & sqlcampi & ") "
                            SQLImport &= " VALUES                      (" & DB.fNum(NuovoID) & "," & DB.fNum(IDImport) & sqlvalori & ")"
                            DB.ExecQry(SQLImport, Conn, Trans)

                        End If
                    Catch ex As Exception
                        ' Any exception raised while handling one row is logged with its row
                        ' number and counted. The loop then continues with the transaction still
                        ' open.
                        sw.WriteLine("Errore riga " & iRiga.ToString() & ":" & ex.Message)
                        iNumRigheScartate += 1
                    End Try

                Next
                ' SU EXCEL LA RIGA 1 è quella delle intestazioni

                Trans.Commit()

                ' Commit happens only after every row has been handled. The log is closed on both
                ' the success and failure paths.
                sw.Close()
            Catch ex As Exception
                ' An exception outside the per-row handler, such as an unreadable workbook or a
                ' failed commit, undoes the import record and all inserted rows before it is
                ' rethrown to the caller.
                Trans.Rollback()
                sw.Close()
                Throw ex
            Finally
                ' The connection is disposed whether the import commits or rolls back.
                Conn.Dispose()
            End Try

        End Sub


        ''' <summary>
        ''' Turns a civil-status description into a code, from "1" for Celibe/nubile to "6" for
        ''' Ignoto. The text is trimmed first, and any text not listed gives an empty string.
        ''' </summary>
        Private Function StatoCivileCodice(ByVal Descrizione As String) As Object
            Select Case Descrizione.Trim
                Case "Celibe/nubile"
                    Return "1"
                Case "Coniugato/a"
                    Return "2"
                Case "Divorziato/a"
                    Return "3"
                Case "Vedovo/a"
                    Return "4"
                Case "Altro"
                    Return "5"
                Case "Ignoto"
                    Return "6"
            End Select
            Return ""
        End Function

        ''' <summary>
        ''' Removes an import: first every request carrying its fIDImport, then the import record,
        ''' so no request is left pointing to a deleted import. The two statements run separately,
        ''' with no transaction here.
        ''' </summary>
        Public Shared Sub EliminaFlusso(ByVal IDImport As String)
            DB.ExecQry("DELETE FROM ENT_AgevolazioniRichieste WHERE fIDImport=" & DB.fNum(IDImport))
            DB.ExecQry("DELETE FROM ENT_AgevolazioniRichiesteImport WHERE IDImport=" & DB.fNum(IDImport))
        End Sub

        ''' <summary>
        ''' Lists every import record with the file name, date and row count written by
        ''' EseguiImport.
        ''' </summary>
        Public Shared Function OttieniRiepilogoFlussi() As DataTable
            Dim tbl As New DataTable
            DB.ExecQry("SELECT * FROM ENT_AgevolazioniRichiesteImport", tbl)
            Return tbl
        End Function

        ''' <summary>
        ''' Finds the row-0 header whose trimmed, uppercased text equals the field name, so header "
        ''' redditi " matches field Redditi. The current row's cell is validated against
        ''' lstValidation and appended as ",[Name]" with its formatted value. Returns False when no
        ''' header matches, which leaves that column out of the INSERT.
        ''' </summary>
        Public Function AggiungiCampoSeEsiste(sheet As NExcel.Sheet, rigacorrente As Integer, campoTracciato As InfoFieldV2, ByRef sqlCampi As String, ByRef sqlValori As String, lstValidation As List(Of ValidationRules)) As Boolean
            For ccolonna As Integer = 0 To sheet.Columns - 1
                ' Header cells with no contents are skipped rather than compared.
                If sheet.getCell(ccolonna, 0).Contents Is Nothing Then
                    Continue For
                End If
                ' COMP_1_CODICE_FISCALE only decides which rows are imported, so it is reported as
                ' handled without adding a column. The check sits inside the loop, so it returns
                ' True only after reaching a header cell whose Contents is not Nothing.
                If campoTracciato.Nome = "COMP_1_CODICE_FISCALE" Then
                    Return True
                End If
                If sheet.getCell(ccolonna, 0).Contents.Trim().ToUpper() = campoTracciato.Nome.Trim().ToUpper() Then

                    Dim Contenuto As String = ""
                    ' Date cells are turned into text with ToShortDateString, following the
                    ' current culture, before FormattaValoreDB formats them. Other cells use their
                    ' Contents, and a cell with neither stays "".
                    If sheet.getCell(ccolonna, rigacorrente).Value IsNot Nothing AndAlso sheet.getCell(ccolonna, rigacorrente).Value.GetType Is GetType(Date) Then
                        Contenuto = DirectCast(sheet.getCell(ccolonna, rigacorrente).Value, Date).ToShortDateString
                    ElseIf sheet.getCell(ccolonna, rigacorrente).Contents IsNot Nothing Then
                        Contenuto = sheet.getCell(ccolonna, rigacorrente).Contents
                    End If
                    ValidationRules.Validate(lstValidation, campoTracciato.Nome, Contenuto)
                    sqlCampi &= ",[" & campoTracciato.Nome & "]"
                    ' The column name is bracketed, so a name such as Con.Ass reaches the database
                    ' as a single identifier.
                    sqlValori &= "," & campoTracciato.FormattaValoreDB(Contenuto, False, "", "")
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Per-field rules that AggiungiCampoSeEsiste passes to ValidationRules.Validate with the
        ''' field name and cell text. Each rule gives the name, a maximum length and, where present,
        ''' a value type and a further flag. The names follow the same order as
        ''' InizializzaTracciati. Each instance builds its own copy of the list.
        ''' </summary>
        Public lstValidation As New List(Of ValidationRules) From {
    New ValidationRules("AnnoRiferimento", 4, ValidationRules.ValidationType.IntegerType, True),
    New ValidationRules("NumeroProtocollo", 50, ValidationRules.ValidationType.StringType, True),
    New ValidationRules("DataProtocollo", 10, ValidationRules.ValidationType.DateType, True),
    New ValidationRules("CodiceFiscale", 16, ValidationRules.ValidationType.StringType, True),
    New ValidationRules("Cognome", 70),
    New ValidationRules("Nome", 50),
    New ValidationRules("Indirizzo", 300),
    New ValidationRules("fIDAgevolazioneMotivazione", 5, ValidationRules.ValidationType.IntegerType, True),
    New ValidationRules("NotaAllegata", 5000),
    New ValidationRules("Redditi", 15, ValidationRules.ValidationType.FloatType),
    New ValidationRules("RendimentoPatrimonioMobiliare", 15, ValidationRules.ValidationType.FloatType),
    New ValidationRules("Detrazioni", 15, ValidationRules.ValidationType.FloatType),
    New ValidationRules("PatrimonioMobiliare", 15, ValidationRules.ValidationType.FloatType),
    New ValidationRules("DetrazionePatrimonioMobiliare", 15, ValidationRules.ValidationType.FloatType),
    New ValidationRules("PatrimonioImmobiliare", 15, ValidationRules.ValidationType.FloatType),
    New ValidationRules("DetrazionePatrimonioImmobiliare", 15, ValidationRules.ValidationType.FloatType),
    New ValidationRules("ScalaEquiv", 15, ValidationRules.ValidationType.FloatType),
    New ValidationRules("flCompilaISEE", 1, ValidationRules.ValidationType.StringType, True),
    New ValidationRules("NumeroDomanda", 50),
    New ValidationRules("DataDomanda", 10, ValidationRules.ValidationType.DateType),
    New ValidationRules("Direzione", 250),
    New ValidationRules("Provenienza", 250),
    New ValidationRules("Servizio", 250),
    New ValidationRules("DataNascita", 10, ValidationRules.ValidationType.DateType),
    New ValidationRules("Sesso", 1),
    New ValidationRules("StatoCivile", 50),
    New ValidationRules("NumeroComponentiNucleo", 5, ValidationRules.ValidationType.IntegerType),
    New ValidationRules("NumeroDiversamenteAbili", 5, ValidationRules.ValidationType.IntegerType),
    New ValidationRules("Erogato", 15, ValidationRules.ValidationType.FloatType),
    New ValidationRules("Stato", 500),
    New ValidationRules("AnnoISEE", 4, ValidationRules.ValidationType.IntegerType),
    New ValidationRules("AnnoCatasto", 4, ValidationRules.ValidationType.IntegerType),
    New ValidationRules("DataISEE", 10, ValidationRules.ValidationType.DateType),
    New ValidationRules("CodiceFiscaleGenitore", 16),
    New ValidationRules("RecapitoTelefonico", 50),
    New ValidationRules("RC_PE_MATRIC", 6, ValidationRules.ValidationType.IntegerType),
    New ValidationRules("RC_UT_PROGR", 3, ValidationRules.ValidationType.IntegerType),
    New ValidationRules("RC_UT_INIZIO_DT", 10, ValidationRules.ValidationType.DateType),
    New ValidationRules("RC_UT_VARIAZ_DT", 10, ValidationRules.ValidationType.DateType),
    New ValidationRules("RC_RID_SUP", 2),
    New ValidationRules("RC_UT_DEC_RID_DT", 10, ValidationRules.ValidationType.DateType),
    New ValidationRules("RC_DEL_DENOM", 100),
    New ValidationRules("RC_DEL_CODFIS", 16),
    New ValidationRules("RC_MIN_GEN_FG", 1),
    New ValidationRules("RC_MIN_GEN_IMP_FG", 1),
    New ValidationRules("RC_RC", 12, ValidationRules.ValidationType.FloatType),
    New ValidationRules("RC_PAG", 12, ValidationRules.ValidationType.FloatType),
    New ValidationRules("RC_SCAD_DT", 10, ValidationRules.ValidationType.DateType),
    New ValidationRules("RC_INDIC_ISE1", 12, ValidationRules.ValidationType.FloatType),
    New ValidationRules("RC_INDIC_ISEE2", 12, ValidationRules.ValidationType.FloatType),
    New ValidationRules("RC_CHK_PV", 1),
    New ValidationRules("RC_CHK_DI_ALL", 1),
    New ValidationRules("RC_CHK_DI_DEL", 1),
    New ValidationRules("RC_ID_WS_USER", 50),
    New ValidationRules("RC_ID_WS_PEC_MAIL", 100),
    New ValidationRules("RC_OPER_USER", 20),
    New ValidationRules("RC_OPER_DATE", 10, ValidationRules.ValidationType.DateType),
    New ValidationRules("RC_OPER_TIPO", 4),
    New ValidationRules("RC_UT_TIPOL", 2),
    New ValidationRules("RC_ANNULL_DT", 10, ValidationRules.ValidationType.DateType),
    New ValidationRules("MutuoResiduo", 12, ValidationRules.ValidationType.FloatType),
    New ValidationRules("ValoreISEEDichiarazione", 12, ValidationRules.ValidationType.FloatType),
    New ValidationRules("MaggiorazioneEntrambiGenitori", 50),
    New ValidationRules("Nazionalita", 100),
    New ValidationRules("Fruitore", 50),
    New ValidationRules("Parentela", 100),
    New ValidationRules("CanoneLocazione", 12, ValidationRules.ValidationType.FloatType),
    New ValidationRules("flCalcolaISEECaf", 1, ValidationRules.ValidationType.StringType, True),
    New ValidationRules("DomandaPresentata", 2, ValidationRules.ValidationType.StringType, True),
    New ValidationRules("IdentifImm", 6),
    New ValidationRules("CodUI", 4),
    New ValidationRules("COMP_1_CODICE_FISCALE", 16),
    New ValidationRules("Con.Ass", 3)
}

        ''' <summary>
        ''' Fills the import field list, clearing it first so repeated calls do not duplicate
        ''' entries. Each name must match a spreadsheet header and, except COMP_1_CODICE_FISCALE, a
        ''' column of ENT_AgevolazioniRichieste. The type given here decides how FormattaValoreDB
        ''' renders the cell, and the order of the Add calls sets the column order of each imported
        ''' INSERT.
        ''' </summary>
        Public Sub InizializzaTracciati()
            Tracciato_DomandeAgevolazione.Clear()
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("NumeroProtocollo", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("DataProtocollo", InfoFieldV2.Tipo.Data))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("CodiceFiscale", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Indirizzo", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("fIDAgevolazioneMotivazione", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("NotaAllegata", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Redditi", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RendimentoPatrimonioMobiliare", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Detrazioni", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("PatrimonioMobiliare", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("DetrazionePatrimonioMobiliare", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("PatrimonioImmobiliare", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("DetrazionePatrimonioImmobiliare", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("ScalaEquiv", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("flCompilaISEE", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("NumeroDomanda", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("DataDomanda", InfoFieldV2.Tipo.Data))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Direzione", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Provenienza", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Servizio", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.Data))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("StatoCivile", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("NumeroComponentiNucleo", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("NumeroDiversamenteAbili", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Erogato", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Stato", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("AnnoISEE", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("AnnoCatasto", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("DataISEE", InfoFieldV2.Tipo.Data))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("CodiceFiscaleGenitore", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RecapitoTelefonico", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_PE_MATRIC", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_UT_PROGR", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_UT_INIZIO_DT", InfoFieldV2.Tipo.Data))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_UT_VARIAZ_DT", InfoFieldV2.Tipo.Data))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_RID_SUP", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_UT_DEC_RID_DT", InfoFieldV2.Tipo.Data))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_DEL_DENOM", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_DEL_CODFIS", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_MIN_GEN_FG", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_MIN_GEN_IMP_FG", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_RC", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_PAG", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_SCAD_DT", InfoFieldV2.Tipo.Data))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_INDIC_ISE1", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_INDIC_ISEE2", InfoFieldV2.Tipo.Numerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_CHK_PV", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_CHK_DI_ALL", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_CHK_DI_DEL", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_ID_WS_USER", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_ID_WS_PEC_MAIL", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_OPER_USER", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_OPER_DATE", InfoFieldV2.Tipo.Data))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_OPER_TIPO", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_UT_TIPOL", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("RC_ANNULL_DT", InfoFieldV2.Tipo.Data))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("MutuoResiduo", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("ValoreISEEDichiarazione", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("MaggiorazioneEntrambiGenitori", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Nazionalita", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Fruitore", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Parentela", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("CanoneLocazione", InfoFieldV2.Tipo.Decimale))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("flCalcolaISEECaf", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("DomandaPresentata", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("IdentifImm", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("CodUI", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("COMP_1_CODICE_FISCALE", InfoFieldV2.Tipo.Alfanumerico))
            Tracciato_DomandeAgevolazione.Add(New InfoFieldV2("Con.Ass", InfoFieldV2.Tipo.Alfanumerico))
        End Sub
#End Region
    End Class



End Namespace
