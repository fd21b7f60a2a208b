' Holds one activity record in memory, moves it to and from the attivita table, and builds
' searches, per-month hour summaries and semicolon-separated CSV exports over the same data.
' Carica fills the public properties from one row, and Inserisci and Modifica write them back
' together with the computed OrePrevisteMediaMensile. Modifica targets the row named by
' IDAttivita, so that property has to be set first. The report functions and their Csv...Salva
' counterparts share the MesiCampi name table and one rule for whose hours count: the referent's
' when fidutentereferente is set, otherwise the responsible user's. Every query is built by
' concatenating values passed through the DB formatting helpers and is run through DB.ExecQry.
Imports System.Text
Imports System.IO
Public Class Attivita

    ''' <summary>
    ''' Per-month running totals for the sector and general reports. Arrays of it are declared with
    ''' upper bound 12 and used from index 1 to 12, so index 0 stays unused. OrePreviste and
    ''' OrePrevisteMediaMensile are summed across rows. AttivitaMensile is "" when nothing has been
    ''' found yet, otherwise "No" or "Si"; once it is "Si" it stays "Si" until the reset that
    ''' follows each group.
    ''' </summary>
    Public Structure InfoMese
        Dim OrePreviste As Double
        Dim AttivitaMensile As String
        Dim OrePrevisteMediaMensile As Double
    End Structure

    ''' <summary>
    ''' One activity type for CsvVerificaAttivitaSalva. ElencoResponsabili receives exactly one
    ''' entry per user returned by the user query, in the same order for every type. This makes the
    ''' i-th entry of every type line up with the i-th column group of the CSV.
    ''' </summary>
    Public Class InfoAttivita
        Public IDTipoAttivita As String = ""
        Public NomeAttivita As String = ""
        Public SiglaAttivita As String = ""
        Public ElencoResponsabili As New List(Of InfoResponsabile)
    End Class

    ''' <summary>
    ''' Hours of one user for one activity type. The "-" defaults are what appears in the CSV when
    ''' the user has no activities of that type, because an untouched instance is then added as a
    ''' placeholder. In that case idUtente stays "", which is how the writer knows not to take a
    ''' column name from it.
    ''' </summary>
    Public Class InfoResponsabile
        Public idUtente As String = ""
        Public Ore As String = "-"
        Public FlagAttivitaMensile As String = "-"
        Public MediaOreMensili As String = "-"
        Public Nome As String = "-"
        Public Cognome As String = "-"
    End Class

    Public Property IDAttivita As String
    Public Property ProtocolloGenerale As String
    ''' <summary>
    ''' Holds the id stored in fidutentereferente. When that column is NULL, the reports attribute
    ''' the activity's hours to ResponsabileProcedimento (fidutente) instead.
    ''' </summary>
    Public Property Referente As String

    Public Property DataPresaCarico() As String
        Get
            Return mDataPresaCarico
        End Get
        Set(ByVal value As String)
            mDataPresaCarico = value
        End Set
    End Property
    ''' <summary>
    ''' Declared without As, so the field is an Object and the String property converts it on read.
    ''' The same applies to the other m-prefixed backing fields below.
    ''' </summary>
    Private mDataPresaCarico

    Public Property ProtocolloUfficioTributi() As String
        Get
            Return mProtocolloUfficioTributi
        End Get
        Set(ByVal value As String)
            mProtocolloUfficioTributi = value
        End Set
    End Property
    Private mProtocolloUfficioTributi

    ''' <summary>
    ''' Kept as text, yet OrePrevisteMediaMensile divides it numerically through a late-bound
    ''' conversion. It must therefore hold a number readable in the current culture whenever
    ''' FlagAttivitaMensile is True.
    ''' </summary>
    Public Property OrePreviste() As String
        Get
            Return mOrePreviste
        End Get
        Set(ByVal value As String)
            mOrePreviste = value
        End Set
    End Property
    Private mOrePreviste


    Public Property AttivitaTipo As String
    Public Property AnnoRiferimento As String
    Public Property ResponsabileProcedimento As String
    ''' <summary>
    ''' These dates are kept as text. Carica fills them with ToString, and the write methods pass
    ''' them to DB.fDate. DataAssegnazione and DataScadenza are also parsed by
    ''' OrePrevisteMediaMensile.
    ''' </summary>
    Public Property DataAssegnazione As String
    Public Property DataScadenza As String
    Public Property QuantitaOperazioni As String
    Public Property DescrizioneOperazioni As String
    Public Property Note As String
    Public Property Tributo As String
    Public Property Atto As String
    Public Property DataInizio As String
    Public Property DataChiusura As String
    Public Property Stato As String
    Public Property NotePratica As String

    Public Property AttivitaAssociata() As String
        Get
            Return mAttivitaAssociata
        End Get
        Set(ByVal value As String)
            mAttivitaAssociata = value
        End Set
    End Property
    Private mAttivitaAssociata

    Public Property SoggettoDestinatarioDenominazione() As String
        Get
            Return mSoggettoDestinatarioDenominazione
        End Get
        Set(ByVal value As String)
            mSoggettoDestinatarioDenominazione = value
        End Set
    End Property
    Private mSoggettoDestinatarioDenominazione

    Public Property SoggettoDestinatarioCodiceFiscale As String

    Public Property SoggettoDestinatarioPartitaIva As String

    Public Property SoggettoDestinatarioIndirizzo As String

    Public Property RicorrenteSostitutivoDenominazione As String

    Public Property RicorrenteSostitutivoCodiceFiscale As String

    Public Property RicorrenteSostitutivoPartitaIva As String

    Public Property RicorrenteSostitutivoIndirizzo As String

    Public Property DifensoreTecnicoDenominazione As String

    Public Property DifensoreTecnicoCodicefiscale As String

    Public Property DifensoreTecnicoPartitaIva As String

    Public Property DifensoreTecnicoIndirizzo As String

    Public Property RappresentanteLegaleDenominazione As String

    Public Property RappresentanteLegaleCodiceFiscale As String

    Public Property RappresentanteLegalePartitaIva As String

    Public Property RappresentanteLegaleIndirizzo As String

    ''' <summary>
    ''' Set only by Inserisci, to the key of the row it has just created; IDAttivita is left as it
    ''' was.
    ''' </summary>
    Public Property IDInserimento As String
    ''' <summary>
    ''' Decides whether OrePrevisteMediaMensile is computed. Carica reads it through DB.Bool, and
    ''' both Inserisci and Modifica store it with DB.fBool.
    ''' </summary>
    Public Property FlagAttivitaMensile As Boolean

    ''' <summary>
    ''' Computed on every read and never kept in a field. With the flag set, OrePreviste is divided
    ''' by the number of calendar-month boundaries between DataAssegnazione and the day after
    ''' DataScadenza, with a minimum of 1; without the flag the result is "". Example: assigned 15
    ''' January, due 31 March, 90 hours. The day after the due date is 1 April, DateDiff by month
    ''' counts January to April as 3, and 90 / 3 gives "30". Assignment and due date in the same
    ''' month give 0, which is raised to 1, so the full hours come back.
    ''' </summary>
    Public ReadOnly Property OrePrevisteMediaMensile As String
        Get
            If FlagAttivitaMensile Then
                ' Both dates go through Date.Parse with the current culture, so they must be set
                ' and parseable whenever the flag is on. The AddDays(1) moves a month-end due date
                ' into the next month. For example, assigned 1 January and due 28 February counts
                ' as January to 1 March, which is 2 months instead of 1.
                OrePrevisteMediaMensile = OrePreviste / Math.Max(1, DateDiff(DateInterval.Month, Date.Parse(Me.DataAssegnazione), Date.Parse(DataScadenza).AddDays(1)))
            Else
                OrePrevisteMediaMensile = ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Column-name table for the typed report tables. The first index is the month minus 1 (0 = Gen
    ''' to 11 = Dic). The second is 0 for the row's own values and 1 for the group totals. The third
    ''' is 0 for summed hours, 1 for the Si/No monthly flag and 2 for the monthly hours. Example:
    ''' MesiCampi(2, 1, 2) is "MarOreMTotale". Every name must exist as a column in each table the
    ''' report methods index with it.
    ''' </summary>
    Private MesiCampi(,,) As String = _
    {{{"GenOre", "GenM", "GenOreM"}, {"GenOreTotale", "GenMTotale", "GenOreMTotale"}}, _
    {{"FebOre", "FebM", "FebOreM"}, {"FebOreTotale", "FebMTotale", "FebOreMTotale"}}, _
    {{"MarOre", "MarM", "MarOreM"}, {"MarOreTotale", "MarMTotale", "MarOreMTotale"}}, _
    {{"AprOre", "AprM", "AprOreM"}, {"AprOreTotale", "AprMTotale", "AprOreMTotale"}}, _
    {{"MagOre", "MagM", "MagOreM"}, {"MagOreTotale", "MagMTotale", "MagOreMTotale"}}, _
    {{"GiuOre", "GiuM", "GiuOreM"}, {"GiuOreTotale", "GiuMTotale", "GiuOreMTotale"}}, _
    {{"LugOre", "LugM", "LugOreM"}, {"LugOreTotale", "LugMTotale", "LugOreMTotale"}}, _
    {{"AgoOre", "AgoM", "AgoOreM"}, {"AgoOreTotale", "AgoMTotale", "AgoOreMTotale"}}, _
    {{"SetOre", "SetM", "SetOreM"}, {"SetOreTotale", "SetMTotale", "SetOreMTotale"}}, _
    {{"OttOre", "OttM", "OttOreM"}, {"OttOreTotale", "OttMTotale", "OttOreMTotale"}}, _
    {{"NovOre", "NovM", "NovOreM"}, {"NovOreTotale", "NovMTotale", "NovOreMTotale"}}, _
    {{"DicOre", "DicM", "DicOreM"}, {"DicOreTotale", "DicMTotale", "DicOreMTotale"}}}

    ''' <summary>
    ''' Adds a new attivita row from the current property values. The column list and the VALUES
    ''' list are matched by position, so they must stay in the same order with one entry each.
    ''' OrePrevisteMediaMensile is evaluated during this call, so its date rules apply at insert
    ''' time.
    ''' </summary>
    Public Sub Inserisci()
        Dim newId As String
        ' The key is obtained first so that the same value can go into the INSERT, the log entry
        ' and IDInserimento.
        newId = DB.ProssimoID("idattivita", "attivita", Nothing, Nothing)
        DB.ExecQry("INSERT INTO attivita " & _
                            "(idattivita, " & _
                            " protocollogenerale, " & _
                            " datapresacarico, " & _
                            " protocolloufficiotributi, " & _
                            " fidattivitatipo, " & _
                            " annoriferimento, " & _
                            " fidutente, " & _
                            " fidutentereferente, " & _
                            " dataassegnazione, " & _
                            " datascadenza, " & _
                            " flagattivitamensile, " & _
                            " orepreviste, " & _
                            " oreprevistemediamensile, " & _
                            " quantitaoperazioni, " & _
                            " descrizioneoperazioni, " & _
                            " [note], " & _
                            " fidtributo, " & _
                            " fidatto, " & _
                            " datainizioattivita," & _
                            " datachiusuraattivita, " & _
                            " fidattivitastato, " & _
                            " notepratica, " & _
                            " attivitaassociata, " & _
                            " soggettodestinatariodenominazione, " & _
                            " soggettodestinatariocodicefiscale, " & _
                            " soggettodestinatariopartitaiva, " & _
                            " soggettodestinatarioindirizzo, " & _
                            " ricorrentesostitutivodenominazione, " & _
                            " ricorrentesostitutivocodicefiscale, " & _
                            " ricorrentesostitutivopartitaiva, " & _
                            " ricorrentesostitutivoindirizzo, " & _
                            " difensoretecnicodenominazione, " & _
                            " difensoretecnicocodicefiscale, " & _
                            " difensoretecnicopartitaiva, " & _
                            " difensoretecnicoindirizzo, " & _
                            " rappresentantelegaledenominazione, " & _
                            " rappresentantelegalecodicefiscale, " & _
                            " rappresentantelegalepartitaiva, " & _
                            " rappresentantelegaleindirizzo) " & _
                    " VALUES (" & DB.fNum(newId) & ", " & _
                    DB.fStr(ProtocolloGenerale) & ", " & _
                    DB.fDate(DataPresaCarico) & ", " & _
                    DB.fStr(ProtocolloUfficioTributi) & ", " & _
                    DB.fNum(AttivitaTipo) & ", " & _
                    DB.fNum(AnnoRiferimento) & ", " & _
                    DB.fNum(ResponsabileProcedimento) & ", " & _
                    DB.fNum(Referente) & ", " & _
                    DB.fDate(DataAssegnazione) & ", " & _
                    DB.fDate(DataScadenza) & ", " & _
                    DB.fBool(FlagAttivitaMensile) & ", " & _
                    DB.fNum(OrePreviste) & ", " & _
                    DB.fDbl(OrePrevisteMediaMensile) & ", " & _
                    DB.fNum(QuantitaOperazioni) & ", " & _
                    DB.fStr(DescrizioneOperazioni) & ", " & _
                    DB.fStr(Note) & ", " & _
                    DB.fNum(Tributo) & ", " & _
                    DB.fNum(Atto) & ", " & _
                    DB.fDate(DataInizio) & ", " & _
                    DB.fDate(DataChiusura) & ", " & _
                    DB.fNum(Stato) & ", " & _
                    DB.fStr(NotePratica) & ", " & _
                    DB.fStr(AttivitaAssociata) & ", " & _
                    DB.fStr(SoggettoDestinatarioDenominazione) & ", " & _
                    DB.fStr(SoggettoDestinatarioCodiceFiscale) & ", " & _
                    DB.fStr(SoggettoDestinatarioPartitaIva) & ", " & _
                    DB.fStr(SoggettoDestinatarioIndirizzo) & ", " & _
                    DB.fStr(RicorrenteSostitutivoDenominazione) & ", " & _
                    DB.fStr(RicorrenteSostitutivoCodiceFiscale) & ", " & _
                    DB.fStr(RicorrenteSostitutivoPartitaIva) & ", " & _
                    DB.fStr(RicorrenteSostitutivoIndirizzo) & ", " & _
                    DB.fStr(DifensoreTecnicoDenominazione) & ", " & _
                    DB.fStr(DifensoreTecnicoCodicefiscale) & ", " & _
                    DB.fStr(DifensoreTecnicoPartitaIva) & ", " & _
                    DB.fStr(DifensoreTecnicoIndirizzo) & ", " & _
                    DB.fStr(RappresentanteLegaleDenominazione) & ", " & _
                    DB.fStr(RappresentanteLegaleCodiceFiscale) & ", " & _
                    DB.fStr(RappresentanteLegalePartitaIva) & ", " & _
                    DB.fStr(RappresentanteLegaleIndirizzo) & ")")
        ' These lines run only after ExecQry returns, so an exception from the INSERT leaves no
        ' log entry and leaves IDInserimento unchanged.
        Log.Registra("Creata attività con ID=" & newId, "", "")
        IDInserimento = newId
    End Sub

    ''' <summary>
    ''' Returns the responsible-user history of one activity, oldest change first. Each row joins an
    ''' attivitacambiresponsabile entry to utenti to build a display name from denominazione,
    ''' cognome and nome. The INNER JOIN drops any entry whose fidutente has no matching user.
    ''' </summary>
    Function RicercaCronologiaCambi(ByVal idattivita As String) As DataTable
        Dim qry As String
        Dim dt As New DataTable
        qry = " SELECT utenti.denominazione + ' ' + utenti.cognome + ' '+ utenti.nome AS ResponsabileProcedimento" & _
        ",attivitacambiresponsabile.datacambio " & _
         " FROM attivitacambiresponsabile INNER JOIN utenti ON attivitacambiresponsabile.fidutente=utenti.idutente " & _
         " WHERE attivitacambiresponsabile.fidattivita=" & DB.fNum(idattivita) & _
         " ORDER BY attivitacambiresponsabile.datacambio"
        DB.ExecQry(qry, dt, Nothing, Nothing)
        Return dt
    End Function


    ''' <summary>
    ''' Appends one history row for an activity. The timestamp comes from Now() inside the SQL, so
    ''' it is taken by the database engine rather than by this process. Nothing here changes
    ''' attivita.fidutente; updating the activity itself is a separate step through Modifica.
    ''' </summary>
    Sub InserisciCambioResponsabile(ByVal idAttivit As String, ByVal idutent As String)
        Dim qry As String
        qry = " INSERT INTO attivitacambiresponsabile(fidattivita,fidutente,datacambio) " & _
                    "VALUES (" & DB.fNum(idAttivit) & "," & DB.fNum(idutent) & ",Now())"
        DB.ExecQry(qry)
    End Sub

    ''' <summary>
    ''' Fills every stored property from the attivita row with the given id and sets IDAttivita to
    ''' the argument. The row must exist. IDAttivita is assigned before the first dt.Rows(0), so
    ''' with an empty result the exception leaves the object with only IDAttivita changed. Each
    ''' column is read with ToString, so NULL becomes "" and dates become text in the current
    ''' culture, the same text later parsed by OrePrevisteMediaMensile and passed to DB.fDate. The
    ''' oreprevistemediamensile column is not read, because the property recomputes it.
    ''' </summary>
    Public Sub Carica(ByVal idatt As String)
        Dim dt As New DataTable
        DB.ExecQry("SELECT * FROM attivita WHERE idattivita=" & DB.fNum(idatt), dt, Nothing, Nothing)
        Me.IDAttivita = idatt
        Me.ProtocolloGenerale = dt.Rows(0).Item("protocollogenerale").ToString
        Me.DataPresaCarico = dt.Rows(0).Item("datapresacarico").ToString
        Me.ProtocolloUfficioTributi = dt.Rows(0).Item("protocolloufficiotributi").ToString
        Me.AttivitaTipo = dt.Rows(0).Item("fidattivitatipo").ToString
        Me.AnnoRiferimento = dt.Rows(0).Item("annoriferimento").ToString
        Me.Referente = dt.Rows(0).Item("fidutentereferente").ToString
        Me.ResponsabileProcedimento = dt.Rows(0).Item("fidutente").ToString
        Me.DataAssegnazione = dt.Rows(0).Item("dataassegnazione").ToString
        Me.DataScadenza = dt.Rows(0).Item("datascadenza").ToString
        Me.OrePreviste = dt.Rows(0).Item("orepreviste").ToString
        Me.QuantitaOperazioni = dt.Rows(0).Item("quantitaoperazioni").ToString
        Me.DescrizioneOperazioni = dt.Rows(0).Item("descrizioneoperazioni").ToString
        Me.Note = dt.Rows(0).Item("note").ToString
        Me.Tributo = dt.Rows(0).Item("fidtributo").ToString
        Me.Atto = dt.Rows(0).Item("fidatto").ToString
        Me.DataInizio = dt.Rows(0).Item("datainizioattivita").ToString
        Me.DataChiusura = dt.Rows(0).Item("datachiusuraattivita").ToString
        Me.Stato = dt.Rows(0).Item("fidattivitastato").ToString
        Me.NotePratica = dt.Rows(0).Item("notepratica").ToString
        Me.AttivitaAssociata = dt.Rows(0).Item("attivitaassociata").ToString
        Me.SoggettoDestinatarioDenominazione = dt.Rows(0).Item("soggettodestinatariodenominazione").ToString
        Me.SoggettoDestinatarioCodiceFiscale = dt.Rows(0).Item("soggettodestinatariocodicefiscale").ToString
        Me.SoggettoDestinatarioPartitaIva = dt.Rows(0).Item("soggettodestinatariopartitaiva").ToString
        Me.SoggettoDestinatarioIndirizzo = dt.Rows(0).Item("soggettodestinatarioindirizzo").ToString
        Me.RicorrenteSostitutivoDenominazione = dt.Rows(0).Item("ricorrentesostitutivodenominazione").ToString
        Me.RicorrenteSostitutivoCodiceFiscale = dt.Rows(0).Item("ricorrentesostitutivocodicefiscale").ToString
        Me.RicorrenteSostitutivoPartitaIva = dt.Rows(0).Item("ricorrentesostitutivopartitaiva").ToString
        Me.RicorrenteSostitutivoIndirizzo = dt.Rows(0).Item("ricorrentesostitutivoindirizzo").ToString
        Me.DifensoreTecnicoDenominazione = dt.Rows(0).Item("difensoretecnicodenominazione").ToString
        Me.DifensoreTecnicoCodicefiscale = dt.Rows(0).Item("difensoretecnicocodicefiscale").ToString
        Me.DifensoreTecnicoPartitaIva = dt.Rows(0).Item("difensoretecnicopartitaiva").ToString
        Me.DifensoreTecnicoIndirizzo = dt.Rows(0).Item("difensoretecnicoindirizzo").ToString
        Me.RappresentanteLegaleDenominazione = dt.Rows(0).Item("rappresentantelegaledenominazione").ToString
        Me.RappresentanteLegaleCodiceFiscale = dt.Rows(0).Item("rappresentantelegalecodicefiscale").ToString
        Me.RappresentanteLegalePartitaIva = dt.Rows(0).Item("rappresentantelegalepartitaiva").ToString
        Me.RappresentanteLegaleIndirizzo = dt.Rows(0).Item("rappresentantelegaleindirizzo").ToString
        Me.FlagAttivitaMensile = DB.Bool(dt.Rows(0).Item("flagattivitamensile").ToString)
    End Sub

    ''' <summary>
    ''' Deletes only the attivita row with the given id. The parameter shadows the IDAttivita
    ''' property, which is neither used nor cleared. Rows in attivitacambiresponsabile for that id
    ''' are not touched here, and unlike Inserisci and Modifica this method writes no log entry.
    ''' </summary>
    Sub Elimina(ByVal IDAttivita As String)
        DB.ExecQry("DELETE FROM attivita WHERE idattivita=" & DB.fNum(IDAttivita))
    End Sub

    ''' <summary>
    ''' Overwrites every stored column of the row identified by IDAttivita with the current property
    ''' values, not only the changed ones. The object must therefore hold the full record, as Carica
    ''' leaves it, before the call. oreprevistemediamensile is recomputed from the current hours and
    ''' dates at the moment of the call.
    ''' </summary>
    Sub Modifica()
        DB.ExecQry(" UPDATE attivita " & _
                     " SET protocollogenerale = " & DB.fStr(ProtocolloGenerale) & ", " & _
                     "datapresacarico = " & DB.fDate(DataPresaCarico) & ", " & _
                     "protocolloufficiotributi = " & DB.fStr(ProtocolloUfficioTributi) & ", " & _
                     "fidattivitatipo = " & DB.fNum(AttivitaTipo) & ", " & _
                     "annoriferimento = " & DB.fNum(AnnoRiferimento) & ", " & _
                     "fidutente = " & DB.fNum(ResponsabileProcedimento) & ", " & _
                     "fidutentereferente = " & DB.fNum(Referente) & ", " & _
                     "dataassegnazione = " & DB.fDate(DataAssegnazione) & ", " & _
                     "datascadenza = " & DB.fDate(DataScadenza) & ", " & _
                     "flagattivitamensile = " & DB.fBool(FlagAttivitaMensile) & ", " & _
                     "orepreviste = " & DB.fNum(Me.OrePreviste) & ", " & _
                     "oreprevistemediamensile = " & DB.fDbl(Me.OrePrevisteMediaMensile) & ", " & _
                     "quantitaoperazioni = " & DB.fNum(QuantitaOperazioni) & ", " & _
                     "descrizioneoperazioni = " & DB.fStr(DescrizioneOperazioni) & ", " & _
                     "[note] = " & DB.fStr(Note) & ", " & _
                     "fidtributo = " & DB.fNum(Tributo) & ", " & _
                     "fidatto = " & DB.fNum(Atto) & ", " & _
                     "datainizioattivita = " & DB.fDate(DataInizio) & ", " & _
                     "datachiusuraattivita = " & DB.fDate(DataChiusura) & ", " & _
                     "fidattivitastato = " & DB.fNum(Stato) & ", " & _
                     "notepratica = " & DB.fStr(NotePratica) & ", " & _
                     "attivitaassociata = " & DB.fStr(AttivitaAssociata) & ", " & _
                     "soggettodestinatariodenominazione = " & DB.fStr(SoggettoDestinatarioDenominazione) & ", " & _
                     "soggettodestinatariocodicefiscale = " & DB.fStr(SoggettoDestinatarioCodiceFiscale) & ", " & _
                     "soggettodestinatariopartitaiva = " & DB.fStr(SoggettoDestinatarioPartitaIva) & ", " & _
                     "soggettodestinatarioindirizzo = " & DB.fStr(SoggettoDestinatarioIndirizzo) & ", " & _
                     "ricorrentesostitutivodenominazione = " & DB.fStr(RicorrenteSostitutivoDenominazione) & ", " & _
                     "ricorrentesostitutivocodicefiscale = " & DB.fStr(RicorrenteSostitutivoCodiceFiscale) & ", " & _
                     "ricorrentesostitutivopartitaiva = " & DB.fStr(RicorrenteSostitutivoPartitaIva) & ", " & _
                     "ricorrentesostitutivoindirizzo = " & DB.fStr(RicorrenteSostitutivoIndirizzo) & ", " & _
                     "difensoretecnicodenominazione = " & DB.fStr(DifensoreTecnicoDenominazione) & ", " & _
                     "difensoretecnicocodicefiscale = " & DB.fStr(DifensoreTecnicoCodicefiscale) & ", " & _
                     "difensoretecnicopartitaiva = " & DB.fStr(DifensoreTecnicoPartitaIva) & ", " & _
                     "difensoretecnicoindirizzo = " & DB.fStr(DifensoreTecnicoIndirizzo) & ", " & _
                     "rappresentantelegaledenominazione = " & DB.fStr(RappresentanteLegaleDenominazione) & ", " & _
                     "rappresentantelegalecodicefiscale = " & DB.fStr(RappresentanteLegaleCodiceFiscale) & ", " & _
                     "rappresentantelegalepartitaiva = " & DB.fStr(RappresentanteLegalePartitaIva) & ", " & _
                     "rappresentantelegaleindirizzo = " & DB.fStr(RappresentanteLegaleIndirizzo) & _
                     " WHERE idattivita=" & DB.fNum(Me.IDAttivita))
        ' The log message uses the same IDAttivita as the WHERE clause, so it names the targeted
        ' id even if no row matched.
        Log.Registra("Modificata attività con ID=" & Me.IDAttivita, "", "")
    End Sub

    ''' <summary>
    ''' Searches activities with optional filters. Each non-empty text argument and each True flag
    ''' appends one AND condition to a base query ending in WHERE 1=1, so any combination, including
    ''' none, gives valid SQL. The LEFT OUTER JOINs keep activities whose user, state, type,
    ''' tributo, referent or sector is missing, with NULL in the joined columns. The shape of the
    ''' result depends on settore: the settore column is selected only when no sector filter is
    ''' given.
    ''' </summary>
    Function Ricerca(ByVal ProtocolloGenerale As String, ByVal ProtocolloUfficioTributi As String, ByVal annoRif As String, ByVal Responsabile As String, ByVal stato As String, ByVal Scadute As Boolean, ByVal dafare As Boolean, ByVal datascadenza As String, ByVal tipoattivita As String, ByVal tributo As String, ByVal denominazioneSoggetto As String, ByVal cfsoggetto As String, ByVal dataAssegnazioneDal As String, ByVal dataAssegnazioneAL As String, ByVal settore As String) As DataTable
        Dim qry As String
        Dim dt As New DataTable


        ' funzionario comes from the responsible user (fidutente), and referente comes from a
        ' second alias, utenti2, on fidutentereferente. The alias lets the same table be joined
        ' twice in one query.
        qry = " SELECT attivita.idattivita,utenti.denominazione + ' ' + utenti.cognome + ' ' + utenti.nome AS funzionario," & _
        "utenti2.denominazione + ' ' + utenti2.cognome + ' ' + utenti2.nome AS referente," & _
        "attivitastati.descrizione as Stato," & _
        "attivitatipi.descrizione AS tipoattivita," & _
        IIf(settore = "", "settori.descrizione as settore,", "") & _
        "attivita.dataassegnazione,attivita.datascadenza,attivita.quantitaoperazioni,attivita.orepreviste,soggettodestinatariodenominazione AS soggetto," & _
        "tributi.nome AS Tributo,attivita.annoriferimento,attivita.protocollogenerale,attivita.protocolloufficiotributi,attivita.datachiusuraattivita " & _
         " FROM ((((((attivita " & _
         "      LEFT OUTER JOIN utenti ON attivita.fidutente = utenti.idutente) " & _
         "      LEFT OUTER JOIN attivitastati ON attivita.fidattivitastato = attivitastati.idattivitastato) " & _
         "      LEFT OUTER JOIN attivitatipi ON attivita.fidattivitatipo = attivitatipi.idtipoattivita) " & _
         "      LEFT OUTER JOIN tributi ON attivita.fidtributo=tributi.idtributo) " & _
         "      LEFT OUTER JOIN utenti utenti2 ON attivita.fidutentereferente = utenti2.idutente) " & _
         "      LEFT OUTER JOIN settori ON attivitatipi.fidsettore = settori.idsettore) " & _
         " WHERE 1=1 "
        ' Protocol numbers are matched as substrings because the value is wrapped in % before
        ' formatting. For example, "12" matches both "2012/12" and "120".
        If ProtocolloGenerale <> "" Then
            qry = qry & " AND protocollogenerale LIKE " & DB.fStr("%" & ProtocolloGenerale & "%")
        End If

        If ProtocolloUfficioTributi <> "" Then
            qry = qry & " AND protocolloufficiotributi LIKE " & DB.fStr("%" & ProtocolloUfficioTributi & "%")
        End If

        ' Numeric filters use exact equality through DB.fNum. Arguments are not trimmed, so a
        ' value made only of spaces still counts as given.
        If annoRif <> "" Then
            qry = qry & " AND annoriferimento=" & DB.fNum(annoRif)
        End If

        If Responsabile <> "" Then
            qry = qry & " AND fidutente=" & DB.fNum(Responsabile)
        End If

        If stato <> "" Then
            qry = qry & " AND fidattivitastato=" & DB.fNum(stato)
        End If

        ' Overdue means a state id other than 400 or 500 and a due date earlier than the
        ' database's current time. Both ids are fixed in the query text.
        If Scadute Then
            qry = qry & " AND fidattivitastato NOT IN (400,500) AND datascadenza< Now()"
        End If

        ' Open activities are those without a closing date. This filter can be combined with
        ' Scadute to return activities that are both open and overdue.
        If dafare Then
            qry = qry & " AND datachiusuraattivita IS NULL"
        End If

        ' The due-date filter is an inclusive upper bound only. Like the assignment range below,
        ' it is formatted with DB.fDateCmp.
        If datascadenza <> "" Then
            qry = qry & " AND datascadenza<=" & DB.fDateCmp(datascadenza)
        End If

        If tipoattivita <> "" Then
            qry = qry & " AND fidattivitatipo=" & DB.fNum(tipoattivita)
        End If

        If tributo <> "" Then
            qry = qry & " AND fidtributo=" & DB.fNum(tributo)
        End If

        If denominazioneSoggetto <> "" Then
            qry = qry & " AND soggettodestinatariodenominazione LIKE " & DB.fStr("%" & denominazioneSoggetto & "%")
        End If

        If cfsoggetto <> "" Then
            qry = qry & " AND soggettodestinatariocodicefiscale = " & DB.fStr(cfsoggetto)
        End If

        ' dataAssegnazioneDal and dataAssegnazioneAL form an inclusive range, and either bound can
        ' be given on its own.
        If dataAssegnazioneDal <> "" Then
            qry = qry & " AND dataassegnazione>=" & DB.fDateCmp(dataAssegnazioneDal)
        End If

        If dataAssegnazioneAL <> "" Then
            qry = qry & " AND dataassegnazione<=" & DB.fDateCmp(dataAssegnazioneAL)
        End If

        ' Matches the sector of the activity type. In this case the result has no settore column,
        ' as chosen in the select list above.
        If settore <> "" Then
            qry = qry & " AND attivitatipi.fidsettore=" & DB.fNum(settore)
        End If

        DB.ExecQry(qry, dt, Nothing, Nothing)

        Return dt
    End Function

    ''' <summary>
    ''' Returns the fidutente of one activity as text, or "" when it is NULL. The activity must
    ''' exist, otherwise Rows(0) raises an exception.
    ''' </summary>
    Function OttieniIdResponsabileProcedimento(ByVal idAttivita As String) As String
        Dim dt As New DataTable
        DB.ExecQry("SELECT fidutente FROM attivita WHERE idattivita=" & DB.fNum(idAttivita), dt, Nothing, Nothing)
        Return dt.Rows(0).Item(0).ToString
    End Function

    ''' <summary>
    ''' Returns fidutentereferente in the same way. A result of "" means the activity has no
    ''' referent, which is the case where the reports count its hours for the responsible user.
    ''' </summary>
    Function OttieniIdUtenteReferente(ByVal idAttivita As String) As String
        Dim dt As New DataTable
        DB.ExecQry("SELECT fidutentereferente FROM attivita WHERE idattivita=" & DB.fNum(idAttivita), dt, Nothing, Nothing)
        Return dt.Rows(0).Item(0).ToString
    End Function

    ''' <summary>
    ''' Counts all activities. The count is read as text and converted to Integer by the implicit
    ''' conversion on return.
    ''' </summary>
    Function OttieniNumero() As Integer
        Dim dt As New DataTable
        DB.ExecQry("SELECT COUNT(*) FROM attivita", dt, Nothing, Nothing)
        Return (dt.Rows(0).Item(0).ToString)
    End Function

    ''' <summary>
    ''' Writes a CSV with one line per activity type and three columns per user: summed hours,
    ''' whether any of those activities is monthly, and summed monthly hours. It loads the types
    ''' first, then the users, then runs one grouped query per user. For every type it appends one
    ''' InfoResponsabile for that user, or an empty placeholder when the user has no activities of
    ''' that type, so column group i belongs to the same user on every line. The file is written
    ''' only when at least one type exists, and it is overwritten in UTF-8.
    ''' </summary>
    Sub CsvVerificaAttivitaSalva(ByVal nomeFile As String, ByVal dataAssegnazioneDal As String, ByVal dataAssegnazioneAl As String, ByVal idsettore As String)
        Dim dt As New DataTable, qry As String
        ' Without a sector, the description is prefixed with the sector name using the & operator
        ' inside the SQL. ORDER BY 2 sorts on that description column, so in that case rows are
        ' grouped by sector name.
        qry = " SELECT attivitatipi.idtipoattivita," & IIf(idsettore = "", "settori.descrizione & ' - ' & attivitatipi.descrizione", "attivitatipi.descrizione") & " AS descrizione,attivitatipi.mnemonico " & _
        " FROM attivitatipi " & _
        "       LEFT JOIN settori ON attivitatipi.fidsettore=settori.idsettore " & _
        " WHERE 1=1 "
        If idsettore <> "" Then
            qry = qry & " AND attivitatipi.fidsettore=" & DB.fNum(idsettore)
        End If
        qry = qry & " ORDER BY 2"
        DB.ExecQry(qry, dt, Nothing, Nothing)

        Dim ElencoAttivita As New List(Of InfoAttivita)
        Dim infoatt As InfoAttivita
        For Each rw As DataRow In dt.Rows
            infoatt = New InfoAttivita
            infoatt.IDTipoAttivita = rw.Item("idtipoattivita").ToString
            infoatt.NomeAttivita = rw.Item("descrizione").ToString
            infoatt.SiglaAttivita = rw.Item("mnemonico").ToString
            ElencoAttivita.Add(infoatt)
        Next

        dt = New DataTable
        ' Selects the users to report on. AND binds tighter than OR, so the condition reads as
        ' (responsible user AND no referent) OR referent. A user therefore appears if at least one
        ' activity is attributed to them under the referent-first rule. DISTINCT removes the
        ' duplicates the plain join produces, and the ORDER BY sets the order of the user column
        ' groups in the CSV.
        DB.ExecQry(" SELECT DISTINCT utenti.idutente, utenti.denominazione, utenti.codicefiscale, utenti.cognome, utenti.nome " & _
                            " FROM attivita,utenti " & _
                            " WHERE attivita.fidutente = utenti.idutente " & _
                            "AND attivita.fidutentereferente IS NULL " & _
                            "       OR attivita.fidutentereferente =  utenti.idutente " & _
                            " ORDER BY cognome,nome", dt, Nothing, Nothing)

        Dim dtUtente As New DataTable
        For Each rw As DataRow In dt.Rows
            dtUtente = New DataTable
            ' For one user, returns one row per activity type with summed hours, summed stored
            ' monthly hours and the maximum flag. The parentheses make the user condition the same
            ' referent-first rule as in the user query.
            qry = " SELECT DISTINCT attivita.fidattivitatipo,Sum(attivita.orepreviste) AS SommaDiorepreviste," & _
                  "SUM(oreprevistemediamensile) AS SommaDioreprevistemediamensile" & _
                  ",MAX(flagattivitamensile) AS MassimoDiflagattivitamensile " & _
                  " FROM attivita " & _
                  " WHERE (attivita.fidutente=" & DB.fNum(rw.Item("idutente").ToString) & " AND attivita.fidUtenteReferente IS NULL " & _
                  " OR attivita.fidUtenteReferente=" & DB.fNum(rw.Item("idutente").ToString) & ") "
            ' With a start date, an activity qualifies if it was assigned on or after that date or
            ' is due on or after it. Activities assigned earlier but still running at the start
            ' are therefore kept. The end date bounds only the assignment date.
            If dataAssegnazioneDal <> "" Then
                qry = qry & " AND (dataassegnazione>=" & DB.fDateCmp(dataAssegnazioneDal)
                qry = qry & " OR attivita.datascadenza >=" & DB.fDateCmp(dataAssegnazioneDal) & ")"
            End If
            If dataAssegnazioneAl <> "" Then
                qry = qry & " AND dataassegnazione<=" & DB.fDateCmp(dataAssegnazioneAl)
            End If
            qry = qry & " GROUP BY  attivita.fidattivitatipo"
            DB.ExecQry(qry, dtUtente, Nothing, Nothing)

            Dim flagUtenteTrovato As Boolean
            ' Matching is done in memory against the type list. The query is grouped by type, so
            ' at most one row matches each type, and each type gains exactly one entry per user,
            ' either filled in or the placeholder.
            For Each errow As InfoAttivita In ElencoAttivita
                flagUtenteTrovato = False
                For Each rwUtente As DataRow In dtUtente.Rows
                    If errow.IDTipoAttivita = rwUtente.Item("fidattivitatipo").ToString Then
                        flagUtenteTrovato = True
                        Dim IRP As New InfoResponsabile
                        IRP.idUtente = rw.Item("idutente").ToString
                        IRP.Cognome = rw.Item("cognome").ToString
                        IRP.Nome = rw.Item("nome").ToString
                        IRP.Ore = rwUtente.Item("SommaDiorepreviste").ToString
                        ' The cell becomes "Si" only when the maximum flag reads as "1"; any other
                        ' text, including "", gives "No".
                        IRP.FlagAttivitaMensile = IIf(rwUtente.Item("MassimoDiflagattivitamensile").ToString = "1", "Si", "No")
                        IRP.MediaOreMensili = rwUtente.Item("SommaDioreprevistemediamensile").ToString
                        errow.ElencoResponsabili.Add(IRP)
                    End If
                Next
                If flagUtenteTrovato = False Then
                    errow.ElencoResponsabili.Add(New InfoResponsabile)
                End If
            Next
        Next

        'Scrittura File CSV 
        If ElencoAttivita.Count > 0 Then
            Dim collSep As String = ";"
            ' Sized from the first type's list, which holds one entry per user under the
            ' one-entry-per-user rule. VB array bounds are inclusive, so there is one spare slot.
            ' A slot stays Nothing when the user has data for no type, which can happen when the
            ' date filters exclude all of their activities.
            Dim collElenco(ElencoAttivita(0).ElencoResponsabili.Count) As String
            Dim strIntestazione1 As String = "ATTIVITA;"
            Dim strcorpo As String = ""
            Dim Writer As StreamWriter = New StreamWriter(nomeFile, False, System.Text.Encoding.UTF8)
            ' The first header cell is built from the back. collSep starts as ";", then the end
            ' date and then the start date are put in front of it. With both dates D1 and D2, ";"
            ' becomes " al D2;" and then "Periodo dal D1 al D2;". With only D2 it becomes "Periodo
            ' al D2;", and with only D1 it becomes "Periodo dal D1;". User names are appended to
            ' it below, and it becomes the first line of the file.
            If dataAssegnazioneAl <> "" Then
                If dataAssegnazioneDal <> "" Then
                    collSep = " al " & dataAssegnazioneAl & collSep
                Else
                    collSep = "Periodo al " & dataAssegnazioneAl & collSep
                End If

            End If
            If dataAssegnazioneDal <> "" Then
                collSep = "Periodo dal " & dataAssegnazioneDal & collSep
            End If

            ' Each body line is the type name followed by three cells per user. The name for
            ' column group i is taken from any type where that user has data; later types
            ' overwrite earlier ones with the same name.
            For Each att As InfoAttivita In ElencoAttivita
                strcorpo = strcorpo & Fn.FormattaValoreCsv(att.NomeAttivita)

                For i = 0 To att.ElencoResponsabili.Count - 1
                    strcorpo = strcorpo & ";" & Fn.FormattaValoreCsv(att.ElencoResponsabili.Item(i).Ore) & ";" & Fn.FormattaValoreCsv(att.ElencoResponsabili.Item(i).FlagAttivitaMensile.ToString) & ";" & Fn.FormattaValoreCsv(att.ElencoResponsabili.Item(i).MediaOreMensili)
                    If att.ElencoResponsabili.Item(i).idUtente <> "" Then
                        collElenco(i) = att.ElencoResponsabili.Item(i).Cognome.ToUpper & " " & att.ElencoResponsabili.Item(i).Nome.ToUpper
                    End If
                Next
                strcorpo = strcorpo & vbNewLine

            Next 'Attività
            ' Writing one name cell plus two empty cells per user places each name above its
            ' tot;M;ore group in the label line. The file order is: the period-and-names line, the
            ' column labels, then the body.
            For i = 0 To ElencoAttivita(0).ElencoResponsabili.Count - 1
                collSep = collSep & Fn.FormattaValoreCsv(collElenco(i)) & ";;;"
                strIntestazione1 = strIntestazione1 & "tot;M;ore;"
            Next
            Writer.Write(collSep & vbNewLine & strIntestazione1 & vbNewLine & strcorpo)
            Writer.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds one row per activity type for a single user. Each row has three cells per month
    ''' (summed hours, Si/No for any monthly activity, monthly hours) for months whose number lies
    ''' between dal.Month and al.Month, and "-" in the other months. Types come either from the
    ''' user's activities in the period (soloAttivitaLavorate) or from all types, optionally limited
    ''' to one sector. sommaOreMedieMensili is added to rather than reset, at indexes 1 to 12, so
    ''' the caller must pass an array with an upper bound of at least 12.
    ''' </summary>
    Function ReportAttivitaAnnualeUtenti(ByRef sommaOreMedieMensili() As Double, ByVal idute As String, ByVal dal As Date, ByVal al As Date, ByVal soloAttivitaLavorate As Boolean, ByVal idsettore As String) As DataTable
        Dim dt As New dsRiepilogoAttivitaAnnualiUtente.AttivitaAnnualiDataTable
        Dim dtAttivita As New DataTable
        Dim dt1 As New DataTable
        Dim qry As String

        ' The type list uses the same referent-first rule and period test as the month queries, so
        ' every listed type has at least one activity of the user overlapping the period. A given
        ' month can still show "-" when none of those activities falls in it.
        If soloAttivitaLavorate Then
            qry = " SELECT DISTINCT attivitatipi.idtipoattivita, " & IIf(idsettore = "", " settori.descrizione & ' - ' & attivitatipi.descrizione", "attivitatipi.descrizione") & " AS descrizione,attivitatipi.mnemonico " & _
          " FROM (attivitatipi " & _
                "     INNER JOIN attivita ON attivitatipi.idtipoattivita=attivita.fidattivitatipo) " & _
                "     LEFT JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
          " WHERE (attivita.fidutente=" & DB.fNum(idute) & " AND attivita.fidUtenteReferente IS NULL " & _
          " OR attivita.fidUtenteReferente=" & DB.fNum(idute) & ") " & _
          " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
          " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
          " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString)

            If idsettore <> "" Then
                qry = qry & " AND attivitatipi.fidsettore=" & DB.fNum(idsettore)
            End If
            qry = qry & " ORDER BY 2"
            DB.ExecQry(qry, dtAttivita, Nothing, Nothing)
        Else
            qry = " SELECT DISTINCT attivitatipi.idtipoattivita, " & IIf(idsettore = "", " settori.descrizione & ' - ' & attivitatipi.descrizione", "attivitatipi.descrizione") & " AS descrizione,attivitatipi.mnemonico " & _
            " FROM attivitatipi " & _
                "     LEFT JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
        " WHERE 1=1 "
            If idsettore <> "" Then
                qry = qry & " AND attivitatipi.fidsettore=" & DB.fNum(idsettore)
            End If
            qry = qry & " ORDER BY 2"
            DB.ExecQry(qry, dtAttivita, Nothing, Nothing)
        End If

        For Each rwAttivita As DataRow In dtAttivita.Rows

            ' A new row is added for each type and is then always addressed as the last row of dt.
            dt.Rows.Add(dt.NewRow)
            dt.Rows(dt.Rows.Count - 1).Item("DescrizioneAttivita") = rwAttivita.Item("descrizione").ToString

            ' Only the month numbers of dal and al are compared, not the years. For example, dal
            ' in March and al in June fill months 3 to 6.
            For i = 1 To 12
                If i >= dal.Month And i <= al.Month Then
                    ' An activity counts in month i when its assignment month is at most i and its
                    ' due month is at least i, again by month number only. An activity assigned in
                    ' February and due in April therefore counts in February, March and April. The
                    ' third sum takes the stored monthly hours for monthly activities and the full
                    ' hours for all others, so a non-monthly activity adds all of its hours to
                    ' every month it spans.
                    DB.ExecQry(" SELECT SUM(attivita.orepreviste) AS SommaDiorepreviste" & _
                                                ",SUM(IIF(attivita.flagattivitamensile=1,attivita.oreprevistemediamensile,attivita.orepreviste)) AS SommaDioreprevistemediamensile" & _
                                                ",MAX(attivita.flagattivitamensile) AS MassimoDiflagattivitamensile " & _
                                                " FROM attivita " & _
                                                " WHERE (attivita.fidutente=" & DB.fNum(idute) & " AND attivita.fidUtenteReferente IS NULL " & _
                                                " OR attivita.fidUtenteReferente=" & DB.fNum(idute) & ") " & _
                                                " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                                                " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                                                " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString) & _
                                                " AND attivita.fidattivitatipo=" & DB.fNum(rwAttivita.Item("idtipoattivita").ToString) & _
                                                " AND Month(dataassegnazione)<=" & DB.fNum(i) & _
                                                " AND Month(datascadenza)>=" & DB.fNum(i), dt1, Nothing, Nothing)

                    ' SUM over no rows yields one row holding NULL, which ToString turns into "".
                    ' An empty hours value therefore means no matching activity, and all three
                    ' cells of the month get "-".
                    If dt1.Rows(0).Item("SommaDiorepreviste").ToString = "" Then
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = "-"
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = "-"
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = "-"
                    Else
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = dt1.Rows(0).Item("SommaDiorepreviste").ToString
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = IIf(dt1.Rows(0).Item("MassimoDiflagattivitamensile").ToString = "1", "Si", "No")
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString
                        ' Only the monthly-hours value feeds the caller's per-month totals.
                        sommaOreMedieMensili(i) += Fn.cnDouble(dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString)
                    End If

                Else
                    dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = "-"
                    dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = "-"
                    dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = "-"
                End If
            Next


        Next
        Return dt
    End Function


    ''' <summary>
    ''' Builds the sector report. For each activity type of sector idsett, it adds one row per user
    ''' to whom activities of that type in the period are attributed, with month cells as in the
    ''' user report. After a type's users are done, the per-month totals over those users are copied
    ''' into the total columns of every row of that type. The monthly-hours totals are then added to
    ''' sommaOreMedieMensili. startRow marks where the current type's rows begin in dt.
    ''' </summary>
    Function ReportAttivitaAnnualeSettori(ByRef sommaOreMedieMensili() As Double, ByVal idsett As String, ByVal dal As Date, ByVal al As Date, ByVal soloAttivitaLavorate As Boolean) As DataTable
        Dim dt As New dsRiepilogoAttivitaAnnualiSettore.AttivitaAnnualiDataTable
        Dim d1 As New DataTable
        Dim dt1 As New DataTable
        Dim dtUtenti As New DataTable, qry As String, startRow As Integer = 0
        ' Upper bound 12, used from index 1. The entries are reset to zero and "" after each type,
        ' so they only ever hold one type's totals.
        Dim infoMesi(12) As InfoMese

        If soloAttivitaLavorate Then
            qry = " SELECT DISTINCT attivitatipi.idtipoattivita, attivitatipi.descrizione AS descrizione,attivitatipi.mnemonico " & _
                " FROM (attivitatipi " & _
                "     INNER JOIN attivita ON attivitatipi.idtipoattivita=attivita.fidattivitatipo) " & _
                "     LEFT JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
                " WHERE  attivitatipi.fidsettore=" & DB.fNum(idsett) & " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString)
        Else
            qry = " SELECT DISTINCT attivitatipi.idtipoattivita, attivitatipi.descrizione AS descrizione,attivitatipi.mnemonico " & _
                " FROM attivitatipi " & _
                "     LEFT JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
                " WHERE attivitatipi.fidsettore=" & DB.fNum(idsett)
        End If
        qry = qry & " ORDER BY 2"
        DB.ExecQry(qry, d1, Nothing, Nothing)



        For Each rw As DataRow In d1.Rows
            startRow = dt.Rows.Count

            ' Finds the users of this type in the period: responsible users of activities without
            ' a referent, united with the referents. UNION drops duplicates, so a user who is both
            ' appears once.
            DB.ExecQry(" SELECT utenti.idutente,utenti.denominazione,utenti.cognome,utenti.nome " & _
                " FROM attivita " & _
                "      INNER JOIN utenti ON attivita.fidutente = utenti.idutente " & _
                " WHERE attivita.fidutentereferente IS NULL " & _
                "     AND attivita.fidattivitatipo= " & DB.fNum(rw.Item("idtipoattivita").ToString) & _
                " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString) & _
                " UNION " & _
                " SELECT utenti.idutente,utenti.denominazione,utenti.cognome,utenti.nome " & _
                " FROM attivita " & _
                "      INNER JOIN utenti ON attivita.fidutentereferente = utenti.idutente " & _
                " WHERE attivita.fidattivitatipo= " & DB.fNum(rw.Item("idtipoattivita").ToString) & _
                "     AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                "     AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString), dtUtenti, Nothing, Nothing)

            ' A type without users still gets one row holding only its id and description. Its
            ' month cells are left unset, and the totals loop below writes zeros and "-" into it.
            If dtUtenti.Rows.Count = 0 Then
                dt.Rows.Add(dt.NewRow)

                dt.Rows(dt.Rows.Count - 1).Item("idAttivita") = rw.Item("idtipoattivita").ToString

                dt.Rows(dt.Rows.Count - 1).Item("DescrizioneAttivita") = rw.Item("descrizione").ToString
            End If

            For Each rwUtenti As DataRow In dtUtenti.Rows
                dt.Rows.Add(dt.NewRow)
                dt.Rows(dt.Rows.Count - 1).Item("idAttivita") = rw.Item("idtipoattivita").ToString
                dt.Rows(dt.Rows.Count - 1).Item("DescrizioneAttivita") = rw.Item("descrizione").ToString
                dt.Rows(dt.Rows.Count - 1).Item("idutente") = rwUtenti.Item("idutente").ToString
                dt.Rows(dt.Rows.Count - 1).Item("descrizioneutente") = rwUtenti.Item("denominazione").ToString & " " & rwUtenti.Item("cognome").ToString & " " & rwUtenti.Item("nome").ToString

                For i = 1 To 12

                    If i >= dal.Month And i <= al.Month Then

                        DB.ExecQry(" SELECT SUM(attivita.orepreviste) AS SommaDiorepreviste" & _
                                                    ",SUM(IIF(attivita.flagattivitamensile=1,attivita.oreprevistemediamensile,attivita.orepreviste)) AS SommaDioreprevistemediamensile" & _
                                                    ",MAX(attivita.flagattivitamensile) AS MassimoDiflagattivitamensile " & _
                                                    " FROM attivita " & _
                                                    " WHERE (attivita.fidutente=" & DB.fNum(rwUtenti.Item("idutente").ToString) & " AND attivita.fidUtenteReferente IS NULL " & _
                                                    " OR attivita.fidUtenteReferente=" & DB.fNum(rwUtenti.Item("idutente").ToString) & ") " & _
                                                    " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                                                    " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                                                    " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString) & _
                                                    " AND attivita.fidattivitatipo=" & DB.fNum(rw.Item("idtipoattivita").ToString) & _
                                                    " AND Month(dataassegnazione)<=" & DB.fNum(i) & _
                                                    " AND Month(datascadenza)>=" & DB.fNum(i), dt1, Nothing, Nothing)

                        If dt1.Rows(0).Item("SommaDiorepreviste").ToString = "" Then
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = "-"
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = "-"
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = "-"
                        Else
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = dt1.Rows(0).Item("SommaDiorepreviste").ToString
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = IIf(dt1.Rows(0).Item("MassimoDiflagattivitamensile").ToString = "1", "Si", "No")
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString
                            infoMesi(i).OrePreviste += Fn.cnDouble(dt1.Rows(0).Item("SommaDiorepreviste").ToString)
                            ' The group flag becomes "Si" as soon as one user's maximum flag is
                            ' "1", and then stays "Si". Otherwise it changes from "" to "No" on
                            ' the first data found and then keeps its current value.
                            infoMesi(i).AttivitaMensile = IIf(dt1.Rows(0).Item("MassimoDiflagattivitamensile").ToString = "1", "Si", IIf(infoMesi(i).AttivitaMensile = "", "No", infoMesi(i).AttivitaMensile))
                            infoMesi(i).OrePrevisteMediaMensile += Fn.cnDouble(dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString)
                        End If
                    Else
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = "-"
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = "-"
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = "-"
                    End If
                Next
            Next

            'Scrivo i totali nella prima riga delle attività
            For i = 1 To 12
                ' Walks the type's rows from the last back to startRow and writes the same totals
                ' into each, so the total columns repeat on every row of the group. Example: two
                ' users with 10 and 5 hours in March both get MarOreTotale = 15.
                For j = dt.Rows.Count - 1 To startRow Step -1
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 0)) = infoMesi(i).OrePreviste
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 1)) = IIf(infoMesi(i).AttivitaMensile = "", "-", infoMesi(i).AttivitaMensile)
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 2)) = infoMesi(i).OrePrevisteMediaMensile
                Next
                ' Added once per type and month after that type's rows are written; the month
                ' accumulators are then cleared for the next type.
                sommaOreMedieMensili(i) += infoMesi(i).OrePrevisteMediaMensile
                infoMesi(i).OrePreviste = 0
                infoMesi(i).AttivitaMensile = ""
                infoMesi(i).OrePrevisteMediaMensile = 0
            Next

        Next
        Return dt
    End Function


    ''' <summary>
    ''' Builds the general report: sectors, then their activity types. There is one row per type,
    ''' with month cells summed over all users, and per-sector totals repeated on that sector's
    ''' rows. It follows ReportAttivitaAnnualeSettori, with sectors in place of types and types in
    ''' place of users.
    ''' </summary>
    Function ReportAttivitaAnnualeGenerale(ByRef sommaOreMedieMensili() As Double, ByVal dal As Date, ByVal al As Date, ByVal soloAttivitaLavorate As Boolean) As DataTable
        Dim dt As New dsRiepilogoAttivitaAnnualiGenerali.AttivitaAnnualiDataTable
        Dim d1 As New DataTable
        Dim dt1 As New DataTable
        Dim dtUtenti As New DataTable, qry As String, startRow As Integer = 0
        Dim infoMesi(12) As InfoMese

        ' With soloAttivitaLavorate, the INNER JOINs list only sectors that have at least one
        ' activity overlapping the period. Otherwise every row of settori is listed.
        If soloAttivitaLavorate Then
            qry = " SELECT DISTINCT settori.idsettore, settori.descrizione AS descrizione " & _
                  "  FROM (attivitatipi " & _
                "     INNER JOIN attivita ON attivitatipi.idtipoattivita=attivita.fidattivitatipo) " & _
                "     INNER JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
                " WHERE  (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString)
        Else
            qry = " SELECT DISTINCT settori.idsettore, settori.descrizione AS descrizione " & _
                  " FROM SETTORI "
        End If

        qry = qry & " ORDER BY 2"
        DB.ExecQry(qry, d1, Nothing, Nothing)

        For Each rw As DataRow In d1.Rows
            startRow = dt.Rows.Count
            ' Selects the types of the sector. With soloAttivitaLavorate, an INNER JOIN plus the
            ' period test keeps only types with activities in the period. Otherwise a LEFT JOIN
            ' without a date test is used, and DISTINCT collapses the one-row-per-activity join
            ' back to one row per type.
            DB.ExecQry(" SELECT DISTINCT attivitatipi.idtipoattivita,attivitatipi.descrizione " & _
                " FROM attivitatipi " & IIf(soloAttivitaLavorate, " INNER JOIN ", " LEFT JOIN ") & " attivita ON attivita.fidattivitatipo = attivitatipi.idtipoattivita " & _
                " WHERE attivitatipi.fidsettore= " & DB.fNum(rw.Item("idsettore").ToString) & IIf(soloAttivitaLavorate, " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString), "") & " ORDER BY 2", dtUtenti, Nothing, Nothing)

            ' A sector without types gets one row holding only its id and description; the totals
            ' loop still fills its total columns.
            If dtUtenti.Rows.Count = 0 Then
                dt.Rows.Add(dt.NewRow)

                dt.Rows(dt.Rows.Count - 1).Item("idsettore") = rw.Item("idsettore").ToString

                dt.Rows(dt.Rows.Count - 1).Item("descrizionesettore") = rw.Item("descrizione").ToString
            End If

            For Each rwUtenti As DataRow In dtUtenti.Rows
                dt.Rows.Add(dt.NewRow)
                dt.Rows(dt.Rows.Count - 1).Item("idsettore") = rw.Item("idsettore").ToString
                dt.Rows(dt.Rows.Count - 1).Item("descrizionesettore") = rw.Item("descrizione").ToString
                dt.Rows(dt.Rows.Count - 1).Item("idattivita") = rwUtenti.Item("idtipoattivita").ToString
                dt.Rows(dt.Rows.Count - 1).Item("descrizioneattivita") = rwUtenti.Item("descrizione").ToString


                For i = 1 To 12
                    If i >= dal.Month And i <= al.Month Then
                        ' Uses the same month test and sums as the other reports, but covers every
                        ' activity of the type, with no user condition.
                        DB.ExecQry(" SELECT SUM(attivita.orepreviste) AS SommaDiorepreviste" & _
                                                  ",SUM(IIF(attivita.flagattivitamensile=1,attivita.oreprevistemediamensile,attivita.orepreviste)) AS SommaDioreprevistemediamensile" & _
                                                  ",MAX(attivita.flagattivitamensile) AS MassimoDiflagattivitamensile " & _
                                                  " FROM attivita " & _
                                                  " WHERE (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                                                  " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                                                  " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString) & _
                                                  " AND attivita.fidattivitatipo=" & DB.fNum(rwUtenti.Item("idtipoattivita").ToString) & _
                                                  " AND Month(dataassegnazione)<=" & DB.fNum(i) & _
                                                  " AND Month(datascadenza)>=" & DB.fNum(i), dt1, Nothing, Nothing)

                        If dt1.Rows(0).Item("SommaDiorepreviste").ToString = "" Then
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = "-"
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = "-"
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = "-"
                        Else
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = dt1.Rows(0).Item("SommaDiorepreviste").ToString
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = IIf(dt1.Rows(0).Item("MassimoDiflagattivitamensile").ToString = "1", "Si", "No")
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString
                            infoMesi(i).OrePreviste += Fn.cnDouble(dt1.Rows(0).Item("SommaDiorepreviste").ToString)
                            infoMesi(i).AttivitaMensile = IIf(dt1.Rows(0).Item("MassimoDiflagattivitamensile").ToString = "1", "Si", IIf(infoMesi(i).AttivitaMensile = "", "No", infoMesi(i).AttivitaMensile))
                            infoMesi(i).OrePrevisteMediaMensile += Fn.cnDouble(dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString)
                        End If
                    Else
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = "-"
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = "-"
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = "-"
                    End If
                Next
            Next

            'Scrivo i totali nella prima riga delle attività
            For i = 1 To 12
                For j = dt.Rows.Count - 1 To startRow Step -1
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 0)) = infoMesi(i).OrePreviste
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 1)) = IIf(infoMesi(i).AttivitaMensile = "", "-", infoMesi(i).AttivitaMensile)
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 2)) = infoMesi(i).OrePrevisteMediaMensile
                Next
                sommaOreMedieMensili(i) += infoMesi(i).OrePrevisteMediaMensile
                infoMesi(i).OrePreviste = 0
                infoMesi(i).AttivitaMensile = ""
                infoMesi(i).OrePrevisteMediaMensile = 0
            Next

        Next
        Return dt
    End Function

    ''' <summary>
    ''' Recomputes the general report with the same queries and accumulation as
    ''' ReportAttivitaAnnualeGenerale, using its own zeroed totals array, and then writes it to
    ''' nomeFile as UTF-8, overwriting the file. The layout is: a period line, a month-label line
    ''' and a column-label line; then, for each sector, one line with its totals followed by one
    ''' "*"-prefixed line per type; and finally a TOTALE line. The file is opened only after all
    ''' queries have run.
    ''' </summary>
    Sub CsvReportAttivitaAnnualeGeneraleSalva(ByVal nomeFile As String, ByVal dal As Date, ByVal al As Date, ByVal soloAttivitaLavorate As Boolean)
        Dim dt As New dsRiepilogoAttivitaAnnualiGenerali.AttivitaAnnualiDataTable
        Dim d1 As New DataTable
        Dim dt1 As New DataTable
        Dim dtUtenti As New DataTable, qry As String, startRow As Integer = 0
        Dim infoMesi(12) As InfoMese
        Dim sommaOreMedieMensili(12) As Double

        If soloAttivitaLavorate Then
            qry = " SELECT DISTINCT settori.idsettore, settori.descrizione AS descrizione " & _
                  "  FROM (attivitatipi " & _
                "     INNER JOIN attivita ON attivitatipi.idtipoattivita=attivita.fidattivitatipo) " & _
                "     INNER JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
                " WHERE  (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString)
        Else
            qry = " SELECT DISTINCT settori.idsettore, settori.descrizione AS descrizione " & _
            " FROM SETTORI "
        End If

        qry = qry & " ORDER BY 2"
        DB.ExecQry(qry, d1, Nothing, Nothing)

        For Each rw As DataRow In d1.Rows
            startRow = dt.Rows.Count
            DB.ExecQry(" SELECT DISTINCT attivitatipi.idtipoattivita,attivitatipi.descrizione " & _
                " FROM attivitatipi " & IIf(soloAttivitaLavorate, " INNER JOIN ", " LEFT JOIN ") & " attivita ON attivita.fidattivitatipo = attivitatipi.idtipoattivita " & _
                " WHERE attivitatipi.fidsettore= " & DB.fNum(rw.Item("idsettore").ToString) & IIf(soloAttivitaLavorate, " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString) & "", "") & " ORDER BY 2", dtUtenti, Nothing, Nothing)

            If dtUtenti.Rows.Count = 0 Then
                dt.Rows.Add(dt.NewRow)

                dt.Rows(dt.Rows.Count - 1).Item("idsettore") = rw.Item("idsettore").ToString

                dt.Rows(dt.Rows.Count - 1).Item("descrizionesettore") = rw.Item("descrizione").ToString
            End If

            For Each rwUtenti As DataRow In dtUtenti.Rows
                dt.Rows.Add(dt.NewRow)
                dt.Rows(dt.Rows.Count - 1).Item("idsettore") = rw.Item("idsettore").ToString
                dt.Rows(dt.Rows.Count - 1).Item("descrizionesettore") = rw.Item("descrizione").ToString
                dt.Rows(dt.Rows.Count - 1).Item("idattivita") = rwUtenti.Item("idtipoattivita").ToString
                dt.Rows(dt.Rows.Count - 1).Item("descrizioneattivita") = rwUtenti.Item("descrizione").ToString


                For i = 1 To 12
                    If i >= dal.Month And i <= al.Month Then
                        DB.ExecQry(" SELECT SUM(attivita.orepreviste) AS SommaDiorepreviste" & _
                                                  ",SUM(IIF(attivita.flagattivitamensile=1,attivita.oreprevistemediamensile,attivita.orepreviste)) AS SommaDioreprevistemediamensile" & _
                                                  ",MAX(attivita.flagattivitamensile) AS MassimoDiflagattivitamensile " & _
                                                  " FROM attivita " & _
                                                  " WHERE (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                                                  " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                                                  " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString) & _
                                                  " AND attivita.fidattivitatipo=" & DB.fNum(rwUtenti.Item("idtipoattivita").ToString) & _
                                                  " AND Month(dataassegnazione)<=" & DB.fNum(i) & _
                                                  " AND Month(datascadenza)>=" & DB.fNum(i), dt1, Nothing, Nothing)

                        If dt1.Rows(0).Item("SommaDiorepreviste").ToString = "" Then
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = "-"
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = "-"
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = "-"
                        Else
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = dt1.Rows(0).Item("SommaDiorepreviste").ToString
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = IIf(dt1.Rows(0).Item("MassimoDiflagattivitamensile").ToString = "1", "Si", "No")
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString
                            infoMesi(i).OrePreviste += Fn.cnDouble(dt1.Rows(0).Item("SommaDiorepreviste").ToString)
                            infoMesi(i).AttivitaMensile = IIf(dt1.Rows(0).Item("MassimoDiflagattivitamensile").ToString = "1", "Si", IIf(infoMesi(i).AttivitaMensile = "", "No", infoMesi(i).AttivitaMensile))
                            infoMesi(i).OrePrevisteMediaMensile += Fn.cnDouble(dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString)
                        End If
                    Else
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = "-"
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = "-"
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = "-"
                    End If
                Next
            Next

            'Scrivo i totali nella prima riga delle attività
            For i = 1 To 12
                For j = dt.Rows.Count - 1 To startRow Step -1
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 0)) = infoMesi(i).OrePreviste
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 1)) = IIf(infoMesi(i).AttivitaMensile = "", "-", infoMesi(i).AttivitaMensile)
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 2)) = infoMesi(i).OrePrevisteMediaMensile
                Next
                sommaOreMedieMensili(i) += infoMesi(i).OrePrevisteMediaMensile
                infoMesi(i).OrePreviste = 0
                infoMesi(i).AttivitaMensile = ""
                infoMesi(i).OrePrevisteMediaMensile = 0
            Next

        Next

        'salvataggio CSV:
        Dim Writer As StreamWriter = New StreamWriter(nomeFile, False, System.Text.Encoding.UTF8)

        ' The run of semicolons pads the title line with empty cells to the width of the table.
        Writer.WriteLine(Fn.FormattaValoreCsv("DAL " & dal.ToShortDateString & " AL " & al.ToShortDateString) & _
                        ";;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;")

        ' Each month label spans three cells (tot, M, ore). The final TOT column holds the row's
        ' sum of its ore cells.
        Writer.WriteLine("Mesi;Gen;;;Feb;;;Mar;;;Apr;;;Mag;;;Giu;;;Lug;;;Ago;;;Set;;;Ott;;;Nov;;;Dic;;;")
        Writer.WriteLine(";tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;TOT;")

        ' settori remembers the sector last written. A sector's rows are contiguous and each
        ' carries the sector totals, so the first row of each sector is used to write the sector
        ' line once.
        Dim settori As String = ""
        Dim tot As Double = 0
        For Each rw As DataRow In dt.Rows
            If rw.Item("idsettore").ToString <> settori Then
                tot = 0
                Writer.Write(Fn.FormattaValoreCsv(rw.Item("descrizionesettore").ToString) & ";")
                For irip = 1 To 12
                    Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(irip - 1, 1, 0)).ToString) & ";")
                    Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(irip - 1, 1, 1)).ToString) & ";")
                    Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(irip - 1, 1, 2)).ToString) & ";")
                    ' The sector line's TOT adds up its twelve total-ore cells. These always hold
                    ' numbers, because the totals loop writes a Double into every row of each
                    ' sector.
                    tot = tot + Fn.cnDouble(rw.Item(MesiCampi(irip - 1, 1, 2)).ToString)
                Next
                Writer.Write(Fn.FormattaValoreCsv(tot.ToString) & ";" & vbNewLine)
                settori = rw.Item("idsettore").ToString
            End If
            ' Type lines are prefixed with "*". The Fn.isDouble check skips "-" cells in the sum,
            ' so a type with 10 in March's ore cell, 5 in April's and "-" elsewhere gets a TOT of
            ' 15.
            Writer.Write(Fn.FormattaValoreCsv("*" & rw.Item("descrizioneattivita").ToString) & ";")
            tot = 0
            For i = 1 To 12
                Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(i - 1, 0, 0)).ToString) & ";")
                Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(i - 1, 0, 1)).ToString) & ";")
                Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(i - 1, 0, 2)).ToString) & ";")
                tot = tot + Fn.cnDouble(IIf(Fn.isDouble(rw.Item(MesiCampi(i - 1, 0, 2)).ToString), rw.Item(MesiCampi(i - 1, 0, 2)).ToString, 0))
            Next
            Writer.Write(Fn.FormattaValoreCsv(tot.ToString) & ";" & vbNewLine)
        Next
        ' The TOTALE line puts two empty cells before each monthly total so the total lands in
        ' that month's ore column, and it ends with the yearly sum.
        Writer.Write("TOTALE;")
        tot = 0
        For i = 1 To 12
            tot = tot + sommaOreMedieMensili(i)
            Writer.Write(";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(i).ToString) & ";")
        Next
        Writer.Write(Fn.FormattaValoreCsv(tot) & ";")
        Writer.Close()

    End Sub

    ''' <summary>
    ''' Recomputes the sector report for idsett in the same way as ReportAttivitaAnnualeSettori,
    ''' then writes it to nomeFile. After the period line comes a line naming descsettore. Then, for
    ''' each type, one line with the type totals is followed by one "*"-prefixed line per user, and
    ''' a TOTALE line closes the file.
    ''' </summary>
    Sub CsvReportAttivitaAnnualeSettoriSalva(ByVal nomeFile As String, ByVal idsett As String, ByVal dal As Date, ByVal al As Date, ByVal soloAttivitaLavorate As Boolean, ByVal descsettore As String)
        Dim dt As New dsRiepilogoAttivitaAnnualiSettore.AttivitaAnnualiDataTable
        Dim d1 As New DataTable
        Dim dt1 As New DataTable
        Dim dtUtenti As New DataTable, qry As String, startRow As Integer = 0
        Dim infoMesi(12) As InfoMese
        Dim sommaOreMedieMensili(12) As Double

        If soloAttivitaLavorate Then
            qry = " SELECT DISTINCT attivitatipi.idtipoattivita, attivitatipi.descrizione AS descrizione,attivitatipi.mnemonico " & _
                " FROM (attivitatipi " & _
                "     INNER JOIN attivita ON attivitatipi.idtipoattivita=attivita.fidattivitatipo) " & _
                "     LEFT JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
                " WHERE  attivitatipi.fidsettore=" & DB.fNum(idsett) & " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString)
        Else
            qry = " SELECT DISTINCT attivitatipi.idtipoattivita, attivitatipi.descrizione AS descrizione,attivitatipi.mnemonico " & _
                " FROM attivitatipi " & _
                "     LEFT JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
                " WHERE attivitatipi.fidsettore=" & DB.fNum(idsett)
        End If
        qry = qry & " ORDER BY 2"
        DB.ExecQry(qry, d1, Nothing, Nothing)

        For Each rw As DataRow In d1.Rows
            startRow = dt.Rows.Count

            ' Uses the same user selection as in ReportAttivitaAnnualeSettori: responsible users
            ' without a referent, united with referents, for this type and period.
            DB.ExecQry(" SELECT utenti.idutente,utenti.denominazione,utenti.cognome,utenti.nome " & _
                " FROM attivita " & _
                "      INNER JOIN utenti ON attivita.fidutente = utenti.idutente " & _
                " WHERE attivita.fidutentereferente IS NULL " & _
                "     AND attivita.fidattivitatipo= " & DB.fNum(rw.Item("idtipoattivita").ToString) & _
                " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString) & _
                " UNION " & _
                " SELECT utenti.idutente,utenti.denominazione,utenti.cognome,utenti.nome " & _
                " FROM attivita " & _
                "      INNER JOIN utenti ON attivita.fidutentereferente = utenti.idutente " & _
                " WHERE attivita.fidattivitatipo= " & DB.fNum(rw.Item("idtipoattivita").ToString) & _
                "     AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                "     AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString), dtUtenti, Nothing, Nothing)

            If dtUtenti.Rows.Count = 0 Then
                dt.Rows.Add(dt.NewRow)

                dt.Rows(dt.Rows.Count - 1).Item("idAttivita") = rw.Item("idtipoattivita").ToString

                dt.Rows(dt.Rows.Count - 1).Item("DescrizioneAttivita") = rw.Item("descrizione").ToString
            End If

            For Each rwUtenti As DataRow In dtUtenti.Rows
                dt.Rows.Add(dt.NewRow)
                dt.Rows(dt.Rows.Count - 1).Item("idAttivita") = rw.Item("idtipoattivita").ToString
                dt.Rows(dt.Rows.Count - 1).Item("DescrizioneAttivita") = rw.Item("descrizione").ToString
                dt.Rows(dt.Rows.Count - 1).Item("idutente") = rwUtenti.Item("idutente").ToString
                dt.Rows(dt.Rows.Count - 1).Item("descrizioneutente") = rwUtenti.Item("denominazione").ToString & " " & rwUtenti.Item("cognome").ToString & " " & rwUtenti.Item("nome").ToString

                For i = 1 To 12
                    If i >= dal.Month And i <= al.Month Then
                        DB.ExecQry(" SELECT SUM(attivita.orepreviste) AS SommaDiorepreviste" & _
                                                    ",SUM(IIF(attivita.flagattivitamensile=1,attivita.oreprevistemediamensile,attivita.orepreviste)) AS SommaDioreprevistemediamensile" & _
                                                    ",MAX(attivita.flagattivitamensile) AS MassimoDiflagattivitamensile " & _
                                                    " FROM attivita " & _
                                                    " WHERE (attivita.fidutente=" & DB.fNum(rwUtenti.Item("idutente").ToString) & " AND attivita.fidUtenteReferente IS NULL " & _
                                                    " OR attivita.fidUtenteReferente=" & DB.fNum(rwUtenti.Item("idutente").ToString) & ") " & _
                                                    " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                                                    " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                                                    " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString) & _
                                                    " AND attivita.fidattivitatipo=" & DB.fNum(rw.Item("idtipoattivita").ToString) & _
                                                    " AND Month(dataassegnazione)<=" & DB.fNum(i) & _
                                                    " AND Month(datascadenza)>=" & DB.fNum(i), dt1, Nothing, Nothing)

                        If dt1.Rows(0).Item("SommaDiorepreviste").ToString = "" Then
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = "-"
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = "-"
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = "-"
                        Else
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = dt1.Rows(0).Item("SommaDiorepreviste").ToString
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = IIf(dt1.Rows(0).Item("MassimoDiflagattivitamensile").ToString = "1", "Si", "No")
                            dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString
                            infoMesi(i).OrePreviste += Fn.cnDouble(dt1.Rows(0).Item("SommaDiorepreviste").ToString)
                            infoMesi(i).AttivitaMensile = IIf(dt1.Rows(0).Item("MassimoDiflagattivitamensile").ToString = "1", "Si", IIf(infoMesi(i).AttivitaMensile = "", "No", infoMesi(i).AttivitaMensile))
                            infoMesi(i).OrePrevisteMediaMensile += Fn.cnDouble(dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString)
                        End If
                    Else
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 0)) = "-"
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 1)) = "-"
                        dt.Rows(dt.Rows.Count - 1).Item(MesiCampi(i - 1, 0, 2)) = "-"
                    End If
                Next
            Next

            'Scrivo i totali nella prima riga delle attività
            For i = 1 To 12
                ' The type's totals are copied into every row of that type, which lets the writer
                ' below read them from whichever row comes first.
                For j = dt.Rows.Count - 1 To startRow Step -1
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 0)) = infoMesi(i).OrePreviste
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 1)) = IIf(infoMesi(i).AttivitaMensile = "", "-", infoMesi(i).AttivitaMensile)
                    dt.Rows(j).Item(MesiCampi(i - 1, 1, 2)) = infoMesi(i).OrePrevisteMediaMensile
                Next
                sommaOreMedieMensili(i) += infoMesi(i).OrePrevisteMediaMensile
                infoMesi(i).OrePreviste = 0
                infoMesi(i).AttivitaMensile = ""
                infoMesi(i).OrePrevisteMediaMensile = 0
            Next

        Next

        'salvataggio CSV:
        Dim Writer As StreamWriter = New StreamWriter(nomeFile, False, System.Text.Encoding.UTF8)

        Writer.WriteLine(Fn.FormattaValoreCsv("DAL " & dal.ToShortDateString & " AL " & al.ToShortDateString) & _
                        ";;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;")

        Writer.WriteLine(Fn.FormattaValoreCsv("SETTORE: " & descsettore) & _
                        ";;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;")

        Writer.WriteLine("Mesi;Gen;;;Feb;;;Mar;;;Apr;;;Mag;;;Giu;;;Lug;;;Ago;;;Set;;;Ott;;;Nov;;;Dic;;;")
        Writer.WriteLine(";tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;TOT;")

        ' attivita tracks the type last written, so each type's total line is written once, from
        ' the first of its contiguous rows. A type without users produces its total line and then
        ' a user line made of "*" and empty cells, taken from its placeholder row.
        Dim attivita As String = ""
        Dim tot As Double = 0
        For Each rw As DataRow In dt.Rows
            If rw.Item("idattivita").ToString <> attivita Then
                tot = 0
                Writer.Write(Fn.FormattaValoreCsv(rw.Item("descrizioneattivita").ToString) & ";")
                For irip = 1 To 12
                    Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(irip - 1, 1, 0)).ToString) & ";")
                    Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(irip - 1, 1, 1)).ToString) & ";")
                    Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(irip - 1, 1, 2)).ToString) & ";")
                    tot = tot + Fn.cnDouble(rw.Item(MesiCampi(irip - 1, 1, 2)).ToString)
                Next
                Writer.Write(Fn.FormattaValoreCsv(tot.ToString) & ";" & vbNewLine)
                attivita = rw.Item("idattivita").ToString
            End If
            Writer.Write(Fn.FormattaValoreCsv("*" & rw.Item("descrizioneutente").ToString) & ";")
            tot = 0
            For i = 1 To 12
                Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(i - 1, 0, 0)).ToString) & ";")
                Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(i - 1, 0, 1)).ToString) & ";")
                Writer.Write(Fn.FormattaValoreCsv(rw.Item(MesiCampi(i - 1, 0, 2)).ToString) & ";")
                tot = tot + Fn.cnDouble(IIf(Fn.isDouble(rw.Item(MesiCampi(i - 1, 0, 2)).ToString), rw.Item(MesiCampi(i - 1, 0, 2)).ToString, 0))
            Next
            Writer.Write(Fn.FormattaValoreCsv(tot.ToString) & ";" & vbNewLine)
        Next
        Writer.Write("TOTALE;")
        tot = 0
        For i = 1 To 12
            tot = tot + sommaOreMedieMensili(i)
            Writer.Write(";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(i).ToString) & ";")
        Next
        Writer.Write(Fn.FormattaValoreCsv(tot) & ";")
        Writer.Close()

    End Sub

    ''' <summary>
    ''' Writes the single-user report directly to CSV, without a typed table. It uses the same type
    ''' list and month queries as ReportAttivitaAnnualeUtenti. The text is built up in writerTmp and
    ''' written to nomeFile in one go at the end, in UTF-8, overwriting the file. An optional
    ''' intestazioneCsv line comes first when it is not blank, followed by the period line, the
    ''' month labels and the column labels.
    ''' </summary>
    Sub CsvReportAttivitaAnnualeUtentiSalva(ByVal nomeFile As String, ByVal idute As String, ByVal dal As Date, ByVal al As Date, ByVal soloAttivitaLavorate As Boolean, ByVal intestazioneCsv As String, ByVal idsettore As String)
        Dim dt As New DataTable
        Dim dt1 As New DataTable
        Dim writerTmp As String = ""
        Dim qry As String
        Dim sommaOreMedieMensili(12) As Double
        Dim sommaOreMedieAnnuali As Double = 0


        ' Selects types the same way as ReportAttivitaAnnualeUtenti, including the sector prefix
        ' on the description when idsettore is empty.
        If soloAttivitaLavorate Then
            qry = " SELECT DISTINCT attivitatipi.idtipoattivita, " & IIf(idsettore = "", " settori.descrizione & ' - ' & attivitatipi.descrizione", "attivitatipi.descrizione") & " AS descrizione,attivitatipi.mnemonico " & _
                  " FROM (attivitatipi " & _
                  "        INNER JOIN attivita ON attivitatipi.idtipoattivita=attivita.fidattivitatipo) " & _
                  "        LEFT JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
                  " WHERE (attivita.fidutente=" & DB.fNum(idute) & " AND attivita.fidUtenteReferente IS NULL " & _
                  " OR attivita.fidUtenteReferente=" & DB.fNum(idute) & ") " & _
                  " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                  " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                  " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString)
            If idsettore <> "" Then
                qry = qry & " AND attivitatipi.fidsettore=" & DB.fNum(idsettore)
            End If
            qry = qry & " ORDER BY 2"
            DB.ExecQry(qry, dt, Nothing, Nothing)
        Else
            qry = " SELECT DISTINCT attivitatipi.idtipoattivita, " & IIf(idsettore = "", " settori.descrizione & ' - ' & attivitatipi.descrizione", "attivitatipi.descrizione") & " AS descrizione,attivitatipi.mnemonico " & _
                  " FROM attivitatipi " & _
                  "     LEFT JOIN settori ON attivitatipi.fidsettore=settori.idsettore" & _
                  " WHERE 1=1 "
            If idsettore <> "" Then
                qry = qry & " AND attivitatipi.fidsettore=" & DB.fNum(idsettore)
            End If
            qry = qry & " ORDER BY 2"
            DB.ExecQry(qry, dt, Nothing, Nothing)
        End If

        ' Blank means empty after Trim. A non-blank heading gets its own padded line ahead of the
        ' period line.
        If intestazioneCsv.Trim <> "" Then
            writerTmp = writerTmp & Fn.FormattaValoreCsv(intestazioneCsv) & ";" & _
                                    ";;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;" & vbNewLine
        End If

        writerTmp = writerTmp & Fn.FormattaValoreCsv("DAL " & dal.ToShortDateString & " AL " & al.ToShortDateString) & _
                        ";;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;;" & vbNewLine

        writerTmp = writerTmp & "MESI;Gen;;;Feb;;;Mar;;;Apr;;;Mag;;;Giu;;;Lug;;;Ago;;;Set;;;Ott;;;Nov;;;Dic;;;;" & vbNewLine
        writerTmp = writerTmp & "ATTIVITA;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;tot;M;ore;TOT;" & vbNewLine

        For Each rw As DataRow In dt.Rows

            ' sommaOreMedieAnnuali is reused. Here it is the row's yearly sum of monthly hours,
            ' reset for each type; after the loop it becomes the grand total.
            writerTmp = writerTmp & Fn.FormattaValoreCsv(rw.Item("descrizione").ToString) & ";"
            sommaOreMedieAnnuali = 0
            For i = 1 To 12
                If i >= dal.Month And i <= al.Month Then
                    DB.ExecQry(" SELECT SUM(attivita.orepreviste) AS SommaDiorepreviste" & _
                                                ",SUM(IIF(attivita.flagattivitamensile=1,attivita.oreprevistemediamensile,attivita.orepreviste)) AS SommaDioreprevistemediamensile" & _
                                                ",MAX(attivita.flagattivitamensile) AS MassimoDiflagattivitamensile " & _
                                                " FROM attivita " & _
                                                " WHERE (attivita.fidutente=" & DB.fNum(idute) & " AND attivita.fidUtenteReferente IS NULL " & _
                                                " OR attivita.fidUtenteReferente=" & DB.fNum(idute) & ") " & _
                                                " AND (attivita.dataassegnazione>=" & DB.fDateCmp(dal.ToShortDateString) & _
                                                " OR attivita.datascadenza >=" & DB.fDateCmp(dal.ToShortDateString) & ")" & _
                                                " AND attivita.dataassegnazione<=" & DB.fDateCmp(al.ToShortDateString) & _
                                                " AND attivita.fidattivitatipo=" & DB.fNum(rw.Item("idtipoattivita").ToString) & _
                                                " AND Month(dataassegnazione)<=" & DB.fNum(i) & _
                                                " AND Month(datascadenza)>=" & DB.fNum(i), dt1, Nothing, Nothing)

                    If dt1.Rows(0).Item("SommaDiorepreviste").ToString = "" Then
                        writerTmp = writerTmp & "-;-;-;"
                    Else
                        writerTmp = writerTmp & Fn.FormattaValoreCsv(dt1.Rows(0).Item("SommaDiorepreviste").ToString) & ";"
                        ' The flag cell is "No" for "0" and "Si" for "1".
                        Select Case dt1.Rows(0).Item("MassimoDiflagattivitamensile").ToString
                            Case ""
                            Case "0"
                                writerTmp = writerTmp & "No;"
                            Case "1"
                                writerTmp = writerTmp & "Si;"
                        End Select
                        writerTmp = writerTmp & Fn.FormattaValoreCsv(dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString) & ";"
                        ' Each monthly value goes both into its month's column total and into the
                        ' row total.
                        sommaOreMedieMensili(i) += Fn.cnDouble(dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString)
                        sommaOreMedieAnnuali += Fn.cnDouble(dt1.Rows(0).Item("SommaDioreprevistemediamensile").ToString)
                    End If
                Else
                    writerTmp = writerTmp & "-;-;-;"
                End If
            Next
            ' The row ends with its yearly sum of monthly hours in the TOT column.
            writerTmp = writerTmp & sommaOreMedieAnnuali.ToString & ";" & vbNewLine
        Next

        'Scrittura riga Totali
        sommaOreMedieAnnuali = 0
        ' The grand total is the sum of the twelve column totals. This equals the sum of all row
        ' totals, since both add up the same monthly values.
        For i = 1 To 12
            sommaOreMedieAnnuali += sommaOreMedieMensili(i)
        Next
        writerTmp = writerTmp & "TOTALI;" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(1)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(2)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(3)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(4)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(5)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(6)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(7)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(8)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(9)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(10)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(11)) & ";" & _
                ";;" & Fn.FormattaValoreCsv(sommaOreMedieMensili(12)) & ";" & _
                Fn.FormattaValoreCsv(sommaOreMedieAnnuali.ToString) & ";" & vbNewLine

        'salvataggio CSV:
        Dim Writer As StreamWriter = New StreamWriter(nomeFile, False, System.Text.Encoding.UTF8)
        ' Nothing reaches the file until every query has run, so a failing query leaves any
        ' existing file unchanged.
        Writer.Write(writerTmp)
        Writer.Close()
    End Sub

End Class
