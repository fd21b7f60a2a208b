''' <summary>
''' Assembles a taxpayer's property declaration for one year and saves user-edited copies of it.
''' CaricaDichiarazione reads the taxpayer's deed notes through the Esplora manager and turns each
''' note's holders and properties into Contitolare and Immobile objects, with months of possession
''' and lot numbers. It also flags whether matching rows exist in Dichiarazioni and Scarti.
''' InserisciDichiarazioneUtente, CaricaDichiarazioneUtente and EliminaDichiarazioneUtente write,
''' read and delete the same data in a header table and two child tables linked by
''' fIDDichiarazioneUtente. Both load paths replace the Contitolari and Immobili lists and end by
''' filling each property's Report31 fields.
''' </summary>
Public Class Dichiarazione
    ''' <summary>
    ''' Lives as long as the object because it holds state between calls: the subject keys passed to
    ''' IntestatarioInizializzaChiavi are not passed again to the later SoggettoInizializzato calls
    ''' or to elencoSoggetto.
    ''' </summary>
    Dim mgrEsplora As New Esplora
    Dim mContitolari As List(Of Contitolare)
    Dim mImmobili As List(Of Immobile)
    ''' <summary>
    ''' The year is kept as text and concatenated into the 31/12 and 01/01 reference dates used by
    ''' the month counts.
    ''' </summary>
    Dim mAnnoDichiarazione As String
    Dim mDataAttoIniziale As String
    Dim mDichiaranteInfo As Dichiarante
    Dim mContribuenteInfo As Contribuente
    Dim mConvalidata As Boolean
    Dim mScartata As Boolean

    ''' <summary>
    ''' Starts with empty objects and lists. CaricaDichiarazioneUtente writes into DichiaranteInfo
    ''' and ContribuenteInfo field by field, and InserisciDichiarazioneUtente reads them, so neither
    ''' meets Nothing on a fresh instance.
    ''' </summary>
    Public Sub New()
        Me.DichiaranteInfo = New Dichiarante
        Me.ContribuenteInfo = New Contribuente
        Me.Contitolari = New List(Of Contitolare)
        Me.Immobili = New List(Of Immobile)
    End Sub

    ''' <summary>
    ''' Builds the declaration from deed notes. For each distinct note it fetches holders and
    ''' properties, takes the taxpayer's own holder rows out and copies their titles onto the
    ''' properties, and renumbers lots so they stay unique across notes. The surviving rows then
    ''' become Contitolare and Immobile objects.
    ''' </summary>
    Public Sub CaricaDichiarazione(tipopersona As String, codicefiscale As String, cognome As String, nome As String, sesso As String, datanascita As String, comune As String, anno As String, filtroSoggettoAttivo As Boolean)
        Dim tblconvalida = New DataTable
        Dim tblSoggetti = New DataTable
        Dim tblImmobili = New DataTable
        Dim tblNote As DataTable
        Dim tblTerreni As DataTable
        Dim tblFabbricati As DataTable

        Dim qry As String

        ' Each load starts from empty lists and an empty first-deed date, so a second call on the
        ' same instance does not mix results. DichiaranteInfo is left untouched.
        Me.Contitolari = New List(Of Contitolare)
        Me.Immobili = New List(Of Immobile)
        Me.AnnoDichiarazione = anno
        Me.DataAttoIniziale = ""

        ' Natural persons ("0") are also matched on Nome, birth date and comune. Any other value
        ' matches codice fiscale, Cognome, comune and year and requires Nome to be NULL, so a
        ' natural-person row is never found by a non-person search.
        Select Case tipopersona
            Case "0" 'Persona fisica
                qry = " SELECT * FROM Dichiarazioni " & _
                                    " WHERE Dichiarazioni.CodiceFiscale= " & DB.fStr(codicefiscale) & _
                                        " AND Dichiarazioni.Cognome= " & DB.fStr(cognome) & _
                                        " AND Dichiarazioni.Nome= " & DB.fStr(nome) & _
                                        " AND Dichiarazioni.DataNascita= " & DB.FormatDateDDMMYYYY(datanascita) & _
                                        " AND Dichiarazioni.Comune= " & DB.fStr(comune) & _
                                        " AND Dichiarazioni.AnnoDichiarazione=" & DB.fStr(AnnoDichiarazione)
            Case Else ' Persona non fisica
                qry = " SELECT * FROM Dichiarazioni " & _
                                    " WHERE Dichiarazioni.CodiceFiscale= " & DB.fStr(codicefiscale) & _
                                        " AND Dichiarazioni.Cognome= " & DB.fStr(cognome) & _
                                        " AND Dichiarazioni.Comune= " & DB.fStr(comune) & _
                                        " AND Dichiarazioni.AnnoDichiarazione=" & DB.fStr(AnnoDichiarazione) & _
                                        " AND Dichiarazioni.Nome IS NULL"
        End Select

        ' Convalidata only records whether at least one Dichiarazioni row matches these keys; the
        ' row contents are not used.
        DB.ExecQry(qry, tblconvalida)
        Me.Convalidata = tblconvalida.Rows.Count > 0

        'Leggo gli scartati
        Select Case tipopersona
            Case "0" 'Persona fisica
                qry = " SELECT * FROM Scarti " & _
                    " WHERE Scarti.CodiceFiscale= " & DB.fStr(codicefiscale) & _
                    " AND Scarti.Cognome= " & DB.fStr(cognome) & _
                    " AND Scarti.Nome= " & DB.fStr(nome) & _
                    " AND Scarti.DataNascita= " & DB.FormatDateDDMMYYYY(datanascita) & _
                    " AND Scarti.Comune= " & DB.fStr(comune) & _
                    " AND Scarti.AnnoDichiarazione=" & DB.fStr(AnnoDichiarazione)
            Case Else ' Persona non fisica
                qry = " SELECT * FROM Scarti " & _
                    " WHERE Scarti.CodiceFiscale= " & DB.fStr(codicefiscale) & _
                    " AND Scarti.Cognome= " & DB.fStr(cognome) & _
                    " AND Scarti.Comune= " & DB.fStr(comune) & _
                    " AND Scarti.AnnoDichiarazione=" & DB.fStr(AnnoDichiarazione) & _
                    " AND Scarti.Nome IS NULL"
        End Select

        ' The same test runs against Scarti with the same keys to set Scartata; the table object
        ' from the previous query is passed again.
        DB.ExecQry(qry, tblconvalida)
        Me.Scartata = tblconvalida.Rows.Count > 0

        ' Must run before CaricaContribuente and SoggettoInizializzatoOttieniNote, which receive
        ' no subject keys and read the taxpayer from what is set here.
        mgrEsplora.IntestatarioInizializzaChiavi(tipopersona, codicefiscale, cognome, nome, sesso, datanascita, comune, "")
        CaricaContribuente(tipopersona)

        tblNote = mgrEsplora.SoggettoInizializzatoOttieniNote(anno)
        ' The multiplier tables for the year are loaded once and handed to every
        ' Immobile.CaricaImmobile call below.
        tblTerreni = OttieniMoltiplicatoriTerreni(anno)
        tblFabbricati = OttieniMoltiplicatoriFabbricati(anno)

        ' Repeated notes are dropped before the loop, so one deed is not processed twice and its
        ' lots are not offset twice.
        RimuoviNoteDoppioni(tblNote)

        For Each drNota As DataRow In tblNote.Rows()
            ' Filled from the first note in tblNote order, and only while it is empty. It is
            ' cleared at the start of this method, so each load takes its own first date.
            If DataAttoIniziale = "" Then
                DataAttoIniziale = drNota.Item("DataAtto").ToString
            End If
            Dim tblIntestatari = New DataTable
            Dim tblImm = New DataTable
            ' Both possession counts come from the deed date, and each row's Titolarita later
            ' picks one of them. Either count is "" when a date cannot be parsed.
            Dim mesiPossessoFavore = OttieniMesiPossessoFavore(drNota.Item("DataAtto").ToString)
            Dim mesiPossessoContro = OttieniMesiPossessoContro(drNota.Item("DataAtto").ToString)

            ' Fills tblIntestatari with the note's holder rows. lstTit is passed on to
            ' DichiarazioneNotaOttieniImmobili for the same IDImport and NumeroNota.
            Dim lstTit = mgrEsplora.DichiarazioneNotaOttieniIntestatari(drNota.Item("IDImport").ToString, drNota.Item("NumeroNota").ToString, tblIntestatari, filtroSoggettoAttivo)
            ' Removes the taxpayer's own rows from tblIntestatari. When the taxpayer is on only
            ' one side of a lot, it also removes the other subjects on the opposite side. It
            ' returns the taxpayer's titles for MoltiplicaImmobiliTitolarita. It runs before the
            ' lot offset below, so the returned Lotto values are still local to the note.
            Dim titRimosse = RimuovoSoggettiNonContitolari(tblIntestatari, mgrEsplora.elencoSoggetto)

            ' Lots are numbered from 1 inside each note. Adding the highest lot already collected
            ' keeps them unique across notes: if earlier notes produced lots 1 and 2, this note's
            ' lots 1 and 2 become 3 and 4.
            Dim lngMaxLotto As Integer = 0

            ' The holder table supplies the current maximum when it has rows; the property table
            ' is used only when there are no holder rows yet. An empty result from
            ' DatatableMaxColonna leaves the offset at 0.
            If tblSoggetti.Rows.Count <> 0 Then
                Dim lottoMaxTemp As String = Fn.DatatableMaxColonna(tblSoggetti, "Lotto")
                If lottoMaxTemp <> "" Then
                    lngMaxLotto = Integer.Parse(lottoMaxTemp)
                End If
            ElseIf tblImmobili.Rows.Count <> 0 Then
                Dim lottoMaxTemp As String = Fn.DatatableMaxColonna(tblImmobili, "Lotto")
                If lottoMaxTemp <> "" Then
                    lngMaxLotto = Integer.Parse(lottoMaxTemp)
                End If
            End If

            'Carico i soggetti nelle note attive
            If tblSoggetti.Columns.Count = 0 Then
                For Each col As DataColumn In tblIntestatari.Columns
                    tblSoggetti.Columns.Add(col.ColumnName, col.DataType)
                Next
                tblSoggetti.Columns.Add("MesiPossesso")
            End If

            For Each dr As DataRow In tblIntestatari.Rows
                ' A blank Lotto stays blank and is not renumbered.
                If dr.Item("Lotto").ToString.Trim <> "" Then
                    dr.Item("Lotto") = lngMaxLotto + Integer.Parse(dr.Item("Lotto"))
                End If

                Dim drNewSoggetto = tblSoggetti.NewRow
                For Each c As DataColumn In tblSoggetti.Columns
                    If c.ColumnName <> "MesiPossesso" Then
                        ' Values are copied as strings, whatever type the column declares.
                        drNewSoggetto.Item(c.ColumnName) = dr.Item(c.ColumnName).ToString
                    End If
                Next

                ' A Favore row gets the months from the deed to year end. Every other Titolarita
                ' gets the months from 1 January to the deed.
                drNewSoggetto.Item("MesiPossesso") = If(drNewSoggetto.Item("Titolarita").ToString = "Favore", mesiPossessoFavore, mesiPossessoContro)
                tblSoggetti.Rows.Add(drNewSoggetto)
            Next

            tblImm = mgrEsplora.DichiarazioneNotaOttieniImmobili(drNota.Item("IDImport").ToString, drNota.Item("NumeroNota").ToString, lstTit)
            ' Copies the taxpayer's title, share and right onto each property of a matching lot,
            ' and clones the row when the taxpayer holds several titles in one lot. It must come
            ' before the offset in the loop below, because titRimosse holds lots local to the
            ' note.
            MoltiplicaImmobiliTitolarita(tblImm, titRimosse)

            'Carico gli immobili nella tabella di appeggio
            If tblImmobili.Columns.Count = 0 Then
                For Each col As DataColumn In tblImm.Columns
                    tblImmobili.Columns.Add(col.ColumnName, col.DataType)
                Next
                tblImmobili.Columns.Add("MesiPossesso")
                tblImmobili.Columns.Add("DataAtto")
            End If

            For Each dr As DataRow In tblImm.Rows
                ' Every property row of a note gets the same title reference, built from the
                ' note's repertory number, deed date and CognomeNome.
                dr.Item("EstremiTitolo") = "N.Repertorio " & drNota.Item("NumeroRepertorio") & " del " & drNota.Item("DataAtto") & " redatto da " & drNota.Item("CognomeNome")
                ' Uses the same offset as the holders, so a holder and a property of the same lot
                ' keep matching numbers. A blank lot stays blank, and that row is discarded when
                ' the Immobile objects are built.
                If dr.Item("Lotto").ToString <> "" Then
                    dr.Item("Lotto") = lngMaxLotto + Integer.Parse(dr.Item("Lotto"))
                End If
                Dim drNewImm = tblImmobili.NewRow
                For Each c As DataColumn In tblImmobili.Columns
                    If c.ColumnName <> "MesiPossesso" And c.ColumnName <> "DataAtto" Then
                        drNewImm.Item(c.ColumnName) = dr.Item(c.ColumnName).ToString
                    End If
                Next
                ' Uses the same Favore-or-other choice as for the holders.
                drNewImm.Item("MesiPossesso") = If(drNewImm.Item("Titolarita") = "Favore", mesiPossessoFavore, mesiPossessoContro)
                ' Each row keeps the date of its own deed, while DataAttoIniziale keeps only the
                ' first note's date.
                drNewImm.Item("DataAtto") = drNota.Item("DataAtto").ToString
                tblImmobili.Rows.Add(drNewImm)
            Next
        Next

        ' Runs after all notes are merged. Lots shared by several property rows are split into
        ' "n/1" for Favore rows and "n/2" for Contro rows in both tables, before the objects read
        ' Lotto.
        Call SettaBarraImmobiliSoggetti(tblImmobili, tblSoggetti)

        ' Rows are collected here and removed after the loop, because a DataRowCollection cannot
        ' change while For Each is walking it.
        Dim righeDaRimuovere As New List(Of DataRow)

        'Creo gli oggetti Contitolare
        For Each dr As DataRow In tblSoggetti.Rows
            Dim contitol = New Contitolare
            ' When CaricaContitolare returns False, the holder row produces no Contitolare and is
            ' dropped from tblSoggetti.
            If contitol.CaricaContitolare(dr.Item("IDImport").ToString, dr.Item("soggetto_id").ToString, Me.AnnoDichiarazione, dr.Item("Lotto").ToString) Then
                ' The share arrives with a percent sign, so "50%" becomes "50".
                contitol.Possesso = dr.Item("Possesso").ToString.Replace("%", "")
                contitol.Lotto = dr.Item("Lotto").ToString
                ' FlagPosseduto and TitolaritaFavore are both True only for Favore rows.
                contitol.FlagPosseduto = dr.Item("Titolarita").ToString = "Favore"
                contitol.MesiPossesso = dr.Item("MesiPossesso").ToString
                contitol.TitolaritaFavore = dr.Item("Titolarita").ToString = "Favore"

                Me.Contitolari.Add(contitol)
            Else
                righeDaRimuovere.Add(dr)
            End If
        Next

        For i As Integer = righeDaRimuovere.Count - 1 To 0 Step -1
            tblSoggetti.Rows.Remove(righeDaRimuovere(i))
        Next

        righeDaRimuovere = New List(Of DataRow)

        'Creo gli oggetti Immobile
        For Each dr As DataRow In tblImmobili.Rows
            Dim imm As New Immobile
            ' A row is dropped when CaricaImmobile fails or when it has no lot. Or evaluates both
            ' sides, so CaricaImmobile is still called for rows with an empty Lotto.
            If Not imm.CaricaImmobile(dr.Item("IDImport").ToString, dr.Item("ref_immobile").ToString, dr.Item("Immobile").ToString = "Fabbricato", dr.Item("Lotto").ToString, tblFabbricati, tblTerreni) Or dr.Item("Lotto").ToString = "" Then
                righeDaRimuovere.Add(dr)
            Else
                imm.Lotto = dr.Item("Lotto").ToString
                imm.Possesso = dr.Item("Possesso").ToString.Replace("%", "")
                ' Favore rows become acquired and possessed, and Contro rows become ceded. A row
                ' with any other Titolarita gets none of these flags.
                imm.FlagAcquisto = dr.Item("Titolarita").ToString = "Favore"
                imm.FlagPosseduto = imm.FlagAcquisto
                imm.FlagCessione = dr.Item("Titolarita").ToString = "Contro"
                imm.MesiPossesso = dr.Item("MesiPossesso").ToString
                imm.EstremiTitolo = dr.Item("EstremiTitolo").ToString
                imm.TitolaritaFavore = dr.Item("Titolarita").ToString = "Favore"
                imm.Diritto = dr.Item("Diritto").ToString
                imm.DataAtto = dr.Item("DataAtto").ToString
                Me.Immobili.Add(imm)
            End If
        Next

        For i As Integer = righeDaRimuovere.Count - 1 To 0 Step -1
            tblImmobili.Rows.Remove(righeDaRimuovere(i))
        Next

        ' Fills the Report31 data for the properties just built; CaricaDichiarazioneUtente ends
        ' with the same call.
        Call ImmobiliSettaReport31Stato(Me.Immobili)
    End Sub

    ''' <summary>
    ''' Looks up each property by Sezione, Foglio, Particella (column Numero), Subalterno and
    ''' FlagImmobile, and copies the type code and description of the first match. A property with
    ''' no match keeps whatever Report31 values it had. The objects are changed in place inside the
    ''' list passed in.
    ''' </summary>
    Public Sub ImmobiliSettaReport31Stato(ByRef lstImm As List(Of Immobile))
        ' Does nothing unless Gallarex.Enterprise is True.
        If Not Gallarex.Enterprise Then Return
        'Per ogni immobile cerco un invio per sezione, foglio, particella e subalterno

        Using mDbConnection = DB.GetNewConnection

            ' Every lookup shares the single connection opened by Using, which is disposed after
            ' the last property.
            For Each imm In lstImm
                Dim tblinvii As DataTable = Nothing
                ' The LEFT JOIN keeps a match even when its type has no row in
                ' Report31TipoDichiarazioni; the description is then empty while the code is still
                ' set.
                DB.ExecQry("SELECT Report31Dichiarazioni.fIDTipoDichiarazione,Report31TipoDichiarazioni.DescrizioneTipoDichiarazione FROM Report31Dichiarazioni LEFT JOIN Report31TipoDichiarazioni ON Report31Dichiarazioni.fIDTipoDichiarazione=Report31TipoDichiarazioni.IDTipoDichiarazione WHERE Sezione=" & DB.fStr(imm.Sezione) & " AND Foglio=" & DB.fStr(imm.Foglio) & " AND Numero=" & DB.fStr(imm.Particella) & " AND Subalterno=" & DB.fStr(imm.Subalterno) & " AND FlagImmobile=" & DB.fStr(imm.FlagImmobile), tblinvii, mDbConnection)
                ' Only the first row is used. The query has no ORDER BY, so when there are several
                ' matches the database decides which one comes first.
                If tblinvii.Rows.Count > 0 Then
                    imm.Report31CasisticaDescrizione = tblinvii.Rows(0).Item("DescrizioneTipoDichiarazione").ToString
                    imm.Report31CasisticaCodice = tblinvii.Rows(0).Item("fIDTipoDichiarazione").ToString
                End If
            Next
        End Using

    End Sub

    ''' <summary>
    ''' Replaces ContribuenteInfo with a new object and fills it from the subject set by
    ''' IntestatarioInizializzaChiavi. If no registry row comes back, ContribuenteInfo stays a blank
    ''' Contribuente.
    ''' </summary>
    Public Sub CaricaContribuente(tipopersona As String)
        Dim drContribuente As DataRow
        Dim tblGeneric As New DataTable

        Me.ContribuenteInfo = New Contribuente
        ' The argument is True for natural persons, and the branch below reads the columns that
        ' match each case.
        drContribuente = mgrEsplora.SoggettoInizializzatoOttieniAnagrafica(tipopersona = "0")
        If Not drContribuente Is Nothing Then
            ' Natural persons fill name, birth and sex fields. Other subjects fill only codice
            ' fiscale and Denominazione. Both then take their address from the contact rows.
            If tipopersona = "0" Then
                Me.ContribuenteInfo.PersonaFisica = True
                Me.ContribuenteInfo.CodiceFiscale = drContribuente.Item("CodiceFiscale").ToString
                Me.ContribuenteInfo.Denominazione = drContribuente.Item("Cognome").ToString
                Me.ContribuenteInfo.Nome = drContribuente.Item("Nome").ToString
                Me.ContribuenteInfo.DataNascita = drContribuente.Item("DataNascita").ToString
                Me.ContribuenteInfo.Sesso = drContribuente.Item("Sesso").ToString
                Me.ContribuenteInfo.ComuneNascita = drContribuente.Item("comune").ToString
                Me.ContribuenteInfo.ProvinciaNascita = drContribuente.Item("provincia").ToString

                ' Only the first contact row is used for address, comune, provincia and CAP; when
                ' there is none, these fields are not set.
                tblGeneric = mgrEsplora.PersonaOttieniRecapiti(drContribuente.Item("IDImport").ToString, drContribuente.Item("soggetto_id").ToString)
                If tblGeneric.Rows.Count > 0 Then
                    Me.ContribuenteInfo.Indirizzo = tblGeneric.Rows(0).Item("Indirizzo").ToString
                    Me.ContribuenteInfo.ComuneResidenza = tblGeneric.Rows(0).Item("Comune").ToString
                    Me.ContribuenteInfo.ProvinciaResidenza = tblGeneric.Rows(0).Item("Provincia").ToString
                    Me.ContribuenteInfo.CapResidenza = tblGeneric.Rows(0).Item("Cap").ToString
                End If
            Else
                Me.ContribuenteInfo.PersonaFisica = False
                Me.ContribuenteInfo.CodiceFiscale = drContribuente.Item("CodiceFiscale").ToString
                Me.ContribuenteInfo.Denominazione = drContribuente.Item("Denominazione").ToString
                tblGeneric = mgrEsplora.PersonaOttieniRecapiti(drContribuente.Item("IDImport").ToString, drContribuente.Item("soggetto_id").ToString)
                If tblGeneric.Rows.Count > 0 Then
                    Me.ContribuenteInfo.Indirizzo = tblGeneric.Rows(0).Item("Indirizzo").ToString
                    Me.ContribuenteInfo.ComuneResidenza = tblGeneric.Rows(0).Item("Comune").ToString
                    Me.ContribuenteInfo.ProvinciaResidenza = tblGeneric.Rows(0).Item("Provincia").ToString
                    Me.ContribuenteInfo.CapResidenza = tblGeneric.Rows(0).Item("Cap").ToString

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Months of possession for an acquisition: the month boundaries from the deed to 31 December
    ''' of AnnoDichiarazione, plus one when at least 15 days of the deed month remain. For year
    ''' 2012, a deed on 10/03/2012 gives DateDiff 9 with 21 days left, so the result is 10. A deed
    ''' on 20/03/2012 leaves 11 days, so the result is 9.
    ''' </summary>
    Public Function OttieniMesiPossessoFavore(dataAtto As String) As String
        Try
            ' Date.Parse follows the current culture. This string puts the day first, so it parses
            ' only under a day-first culture, and a failure falls into the Catch.
            Dim dataRif = Date.Parse("31/12/" & AnnoDichiarazione)

            Dim mesiFavore = CInt(DateDiff(DateInterval.Month, Date.Parse(dataAtto), dataRif).ToString)

            'Se restano almeno 15 giorni nel mese dell'atto aumento il mese
            Dim ggEff As Integer = DateTime.DaysInMonth(Date.Parse(dataAtto).Year, Date.Parse(dataAtto).Month) - Date.Parse(dataAtto).Day
            If ggEff >= 15 Then
                mesiFavore = mesiFavore + 1
            End If

            ' A deed after the reference year gives a negative count. For year 2012, a deed on
            ' 10/03/2013 gives -3+1 = -2, which is clamped to 0.
            If mesiFavore < 0 Then mesiFavore = 0
            Return mesiFavore.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Months of possession for a disposal: the month boundaries from 1 January of
    ''' AnnoDichiarazione to the deed, plus one when the deed falls on day 15 or later. For year
    ''' 2012, a deed on 20/05/2012 gives DateDiff 4 plus one, so 5; a deed on 10/05/2012 gives 4. A
    ''' deed before the year clamps to 0, and a parse failure gives "".
    ''' </summary>
    Public Function OttieniMesiPossessoContro(dataAtto As String) As String
        Try
            Dim dataRif = Date.Parse("01/01/" & AnnoDichiarazione)
            Dim mesiContro = CInt(DateDiff(DateInterval.Month, dataRif, Date.Parse(dataAtto)).ToString)
            If Date.Parse(dataAtto).Day >= 15 Then
                mesiContro = mesiContro + 1
            End If
            If mesiContro < 0 Then mesiContro = 0
            Return mesiContro.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' For each property row, finds the taxpayer titles with the same Lotto. The first match
    ''' overwrites Titolarita, Possesso and Diritto on the row itself, and each further match adds a
    ''' copy of the row carrying that title. Rows whose lot has no title are left unchanged. Copies
    ''' are inserted only after the scan, so the loop indices keep pointing at the original rows.
    ''' </summary>
    Public Sub MoltiplicaImmobiliTitolarita(ByRef tblImm As DataTable, elencoTitolarita As List(Of TitolaritaDichiarante))
        Dim inserito As Boolean
        Dim lstNewDr As New List(Of DataRow)
        Dim lstRowIndex As New List(Of Integer)
        For rw As Integer = 0 To tblImm.Rows.Count - 1
            inserito = True
            For Each titR As TitolaritaDichiarante In elencoTitolarita
                If titR.Lotto = tblImm.Rows(rw).Item("Lotto").ToString Then
                    If inserito Then
                        inserito = False
                        tblImm.Rows(rw).Item("Titolarita") = titR.Titolarita
                        tblImm.Rows(rw).Item("Possesso") = titR.Quota
                        tblImm.Rows(rw).Item("Diritto") = titR.Diritto
                    Else
                        Dim newDR As DataRow = tblImm.NewRow()
                        For Each c As DataColumn In tblImm.Columns
                            ' The copy takes every column as a string before its own title fields
                            ' are set.
                            newDR.Item(c.ColumnName) = tblImm.Rows(rw).Item(c.ColumnName).ToString
                        Next

                        newDR.Item("Titolarita") = titR.Titolarita
                        newDR.Item("Possesso") = titR.Quota
                        newDR.Item("Diritto") = titR.Diritto

                        lstNewDr.Add(newDR)
                        lstRowIndex.Add(rw)
                    End If
                End If
            Next
        Next
        ' Insert positions never decrease along the list, so inserting from the last one backwards
        ' keeps the earlier positions valid. Each copy lands at its source row's index, ahead of
        ' that row: copies c1 and c2 of row 4 end up as c1, c2, original.
        For i As Integer = lstRowIndex.Count - 1 To 0 Step -1
            Dim drIns As DataRow = lstNewDr(i)
            Dim rwIns As Integer = lstRowIndex(i)
            tblImm.Rows.InsertAt(drIns, rwIns)
        Next
    End Sub

    ''' <summary>
    ''' Finds lots that appear on more than one property row, such as a lot both bought and sold. In
    ''' those lots, Favore rows get "/1" and Contro rows get "/2" in both tables. Lot "3" with one
    ''' Favore and one Contro property becomes "3/1" and "3/2", and the holders of lot 3 follow
    ''' their side. Lots that appear once keep their plain number.
    ''' </summary>
    Public Sub SettaBarraImmobiliSoggetti(ByRef tblImmobili As DataTable, ByRef tblSoggetti As DataTable)
        Dim lottiToSet As New List(Of String)
        For rw As Integer = 0 To tblImmobili.Rows.Count - 2
            For rwInner As Integer = rw + 1 To tblImmobili.Rows.Count - 1
                ' Every pair of rows is compared once, and lottiToSet keeps each repeated lot only
                ' once.
                If tblImmobili.Rows(rw).Item("Lotto") = tblImmobili.Rows(rwInner).Item("Lotto") And lottiToSet.IndexOf(tblImmobili.Rows(rw).Item("Lotto")) = -1 Then
                    lottiToSet.Add(tblImmobili.Rows(rw).Item("Lotto"))
                End If
            Next
        Next

        For Each lotto As String In lottiToSet
            For Each dr As DataRow In tblImmobili.Rows
                If dr.Item("Lotto") = lotto And dr.Item("Titolarita") = "Favore" Then
                    dr.Item("Lotto") = dr.Item("Lotto") & "/1"
                End If
                ' This test sees the value that may have just changed above. A row already given
                ' "/1" no longer equals lotto, so it cannot also get "/2". Rows with any other
                ' Titolarita keep the plain lot.
                If dr.Item("Lotto") = lotto And dr.Item("Titolarita") = "Contro" Then
                    dr.Item("Lotto") = dr.Item("Lotto") & "/2"
                End If
            Next

            ' Holder rows are split only by lots found repeated among the properties; a lot
            ' repeated only among holders is not split.
            For Each dr As DataRow In tblSoggetti.Rows
                If dr.Item("Lotto") = lotto And dr.Item("Titolarita") = "Favore" Then
                    dr.Item("Lotto") = dr.Item("Lotto") & "/1"
                End If
                If dr.Item("Lotto") = lotto And dr.Item("Titolarita") = "Contro" Then
                    dr.Item("Lotto") = dr.Item("Lotto") & "/2"
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Removes later notes that repeat the NumeroNota and DataAtto of an earlier note, keeping the
    ''' first of each group. If rows 0, 2 and 3 are equal, i=0 marks 2 and 3, then i=2 finds 3
    ''' already marked, so the list is [2, 3].
    ''' </summary>
    Public Sub RimuoviNoteDoppioni(ByRef tblNote As DataTable)
        Dim lstRowsToDelete As New List(Of Integer)
        For i As Integer = 0 To tblNote.Rows.Count - 2
            For j As Integer = i + 1 To tblNote.Rows.Count - 1
                If tblNote.Rows(i).Item("NumeroNota").ToString = tblNote.Rows(j).Item("NumeroNota").ToString And _
                            tblNote.Rows(i).Item("DataAtto").ToString = tblNote.Rows(j).Item("DataAtto").ToString And _
                            Not lstRowsToDelete.Contains(j) Then
                    lstRowsToDelete.Add(j)
                End If
            Next
        Next

        ' Indexes are removed from the highest down, so each RemoveAt leaves the lower indexes
        ' pointing at the right rows: with [2, 3], row 3 goes first.
        lstRowsToDelete.Sort()
        For rw = lstRowsToDelete.Count - 1 To 0 Step -1
            tblNote.Rows.RemoveAt(lstRowsToDelete(rw))
        Next
    End Sub

    ''' <summary>
    ''' Works through one note's holders lot by lot. elencoSoggetto identifies the taxpayer's
    ''' subjects by IDImport-soggetto_id keys. Each taxpayer row in a lot is recorded as a
    ''' TitolaritaDichiarante. If the taxpayer is only on the Favore side, the other subjects'
    ''' Contro rows in that lot are deleted, and the reverse for Contro. All recorded taxpayer rows
    ''' are then removed and returned.
    ''' </summary>
    Private Function RimuovoSoggettiNonContitolari(ByRef tbl As DataTable, elencoSoggetto As String) As List(Of TitolaritaDichiarante)
        'Recupero il numero massimo di lotto
        Dim MaxLotto = Fn.DatatableMaxColonna(tbl, "Lotto")
        ' An empty maximum means there are no lots, and the loop below does not run.
        Dim maxL As Integer = Integer.Parse(IIf(MaxLotto = "", "0", MaxLotto))
        Dim IsContitolare As Integer = 0
        Dim TitRem As New List(Of TitolaritaDichiarante)

        ' Lots are compared with the text of 1 to maxL, so only lots whose string equals an
        ' integer in that range are examined.
        For i = 1 To maxL
            ' IsContitolare records which sides the taxpayer was seen on in this lot: 0 none, 1
            ' Favore only, 2 Contro only, 3 both.
            IsContitolare = 0
            For Each dr As DataRow In tbl.Rows
                Dim lott As String = dr.Item("Lotto").ToString
                ' Membership is a substring search in elencoSoggetto for the text
                ' IDImport-soggetto_id.
                If lott = i.ToString And elencoSoggetto.Contains(dr.Item("IDImport").ToString & "-" & dr.Item("soggetto_id").ToString) Then
                    Select Case dr.Item("Titolarita").ToString
                        Case "Favore"
                            Dim tr = New TitolaritaDichiarante
                            tr.Lotto = dr.Item("Lotto")
                            tr.Quota = dr.Item("Possesso")
                            tr.Titolarita = "Favore"
                            tr.Diritto = dr.Item("Diritto")
                            tr.RigaAssociata = dr
                            TitRem.Add(tr)
                            ' Reaching 3 exits the row scan, so any further taxpayer rows in that
                            ' lot are not recorded.
                            If IsContitolare = 2 Then
                                IsContitolare = 3
                                Exit For
                            Else
                                IsContitolare = 1
                            End If
                        Case "Contro"
                            Dim tr = New TitolaritaDichiarante
                            tr.Lotto = dr.Item("Lotto")
                            tr.Quota = dr.Item("Possesso")
                            tr.Titolarita = "Contro"
                            tr.Diritto = dr.Item("Diritto")
                            tr.RigaAssociata = dr
                            TitRem.Add(tr)
                            If IsContitolare = 1 Then
                                IsContitolare = 3
                                Exit For
                            Else
                                IsContitolare = 2
                            End If
                    End Select
                End If
            Next

            Dim drDaEliminare As New List(Of DataRow)

            ' Example: lot 1 holds the taxpayer (Favore), a seller (Contro) and a co-buyer
            ' (Favore). State 1 deletes the seller and keeps the co-buyer, and the taxpayer row is
            ' removed at the end, leaving the co-buyer as co-holder. With state 0 or 3, nothing is
            ' deleted here.
            If IsContitolare = 1 Or IsContitolare = 2 Then
                For Each dr As DataRow In tbl.Rows
                    Dim lott As String = dr.Item("Lotto").ToString
                    If lott = i.ToString And Not elencoSoggetto.Contains(dr.Item("IDImport").ToString & "-" & dr.Item("soggetto_id").ToString) Then
                        If IsContitolare = 1 And dr.Item("Titolarita").ToString = "Contro" Then
                            drDaEliminare.Add(dr)
                        ElseIf IsContitolare = 2 And dr.Item("Titolarita").ToString = "Favore" Then
                            drDaEliminare.Add(dr)
                        End If
                    End If
                Next
            End If

            For Each dr As DataRow In drDaEliminare
                tbl.Rows.Remove(dr)
            Next
        Next

        'Scorro i soggetti da rimuovere e rimuovo le righe dalla tabella
        For Each tr As TitolaritaDichiarante In TitRem
            tbl.Rows.Remove(tr.RigaAssociata)
        Next

        Return TitRem
    End Function

#Region "Proprietà"

    Public Property Contitolari As List(Of Contitolare)
        Get
            Return mContitolari
        End Get
        Set(value As List(Of Contitolare))
            mContitolari = value
        End Set
    End Property

    Public Property Immobili As List(Of Immobile)
        Get
            Return mImmobili
        End Get
        Set(value As List(Of Immobile))
            mImmobili = value
        End Set
    End Property

    Public Property AnnoDichiarazione As String
        Get
            Return mAnnoDichiarazione
        End Get
        Set(value As String)
            mAnnoDichiarazione = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the first note's deed date after CaricaDichiarazione, or 01/01 of the stored year
    ''' after CaricaDichiarazioneUtente.
    ''' </summary>
    Public Property DataAttoIniziale As String
        Get
            Return mDataAttoIniziale
        End Get
        Set(value As String)
            mDataAttoIniziale = value
        End Set
    End Property

    Public Property DichiaranteInfo As Dichiarante
        Get
            Return mDichiaranteInfo
        End Get
        Set(value As Dichiarante)
            mDichiaranteInfo = value
        End Set
    End Property

    Public Property ContribuenteInfo As Contribuente
        Get
            Return mContribuenteInfo
        End Get
        Set(value As Contribuente)
            mContribuenteInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Set by the Dichiarazioni lookup in CaricaDichiarazione or from the stored flag in
    ''' CaricaDichiarazioneUtente, and written by InserisciDichiarazioneUtente.
    ''' </summary>
    Public Property Convalidata As Boolean
        Get
            Return mConvalidata
        End Get
        Set(value As Boolean)
            mConvalidata = value
        End Set
    End Property

    Public Property Scartata As Boolean
        Get
            Return mScartata
        End Get
        Set(value As Boolean)
            mScartata = value
        End Set
    End Property

#End Region

#Region "Creazione dichiarazione utente"
    ''' <summary>
    ''' Ritorna la tabella delle Moltiplicatori
    ''' </summary>
    ''' <returns>Datatable [Fabbricati]</returns>
    Public Function OttieniMoltiplicatoriFabbricati(anno As String) As DataTable
        Dim tblGeneric As DataTable = Nothing

        ' Returns the rows for the given year, with the year formatted by DB.fNum.
        ' CaricaDichiarazione passes this table to CaricaImmobile as the building multipliers.
        DB.ExecQry("SELECT * FROM Moltiplicatori WHERE Anno=" & DB.fNum(anno), tblGeneric)

        Return tblGeneric
    End Function

    ''' <summary>
    ''' Ritorna la tabella dei Moltiplicatori dei terreni
    ''' </summary>
    ''' <returns>Datatable [Terreni]</returns>
    Public Function OttieniMoltiplicatoriTerreni(anno As String) As DataTable
        Dim tblGeneric As DataTable = Nothing

        ' Same lookup on MoltiplicatoriTerreni; CaricaDichiarazione passes this one to
        ' CaricaImmobile as the land table.
        DB.ExecQry("SELECT * FROM MoltiplicatoriTerreni WHERE Anno=" & DB.fNum(anno), tblGeneric)

        Return tblGeneric
    End Function
    ''' <summary>
    ''' Salva la dichiarazione sulle tabelle dichiarazioni utente
    ''' </summary>
    Public Sub InserisciDichiarazioneUtente()
        Dim qry As String
        Dim IDDichiarazioneUtente As String

        ' The header takes the next ID from DB.ProssimoID. That same value is written as
        ' fIDDichiarazioneUtente in every child row, which is how the load and delete methods find
        ' the children again.
        IDDichiarazioneUtente = DB.ProssimoID("IDDichiarazioneUtente", "DichiarazioniUtente")
        ' The column list and the VALUES list below are matched by position, so a new field must
        ' be added to both at the same place.
        qry = " INSERT INTO DichiarazioniUtente ("
        qry &= "                        IDDichiarazioneUtente,"
        qry &= "                        ContribuenteCF,"
        qry &= "                        ContribuenteTelefonoPrefisso,"
        qry &= "                        ContribuenteTelefonoNumero,"
        qry &= "                        ContribuenteMail,"
        qry &= "                        ContribuenteDenominazione,"
        qry &= "                        ContribuenteNome,"
        qry &= "                        ContribuenteDataNascita,"
        qry &= "                        ContribuenteSesso,"
        qry &= "                        ContribuenteNascitaComune,"
        qry &= "                        ContribuenteNascitaProvincia,"
        qry &= "                        ContribuenteDomicilio,"
        qry &= "                        ContribuenteCAP,"
        qry &= "                        ContribuenteDomicilioComune,"
        qry &= "                        ContribuenteDomicilioProvincia,"
        qry &= "                        DenuncianteCF,"
        qry &= "                        DenuncianteNatura,"
        qry &= "                        DenunciantePrefisso,"
        qry &= "                        DenuncianteTelefono,"
        qry &= "                        DenuncianteMail,"
        qry &= "                        DenuncianteDenominazione,"
        qry &= "                        DenuncianteNome,"
        qry &= "                        DenuncianteDomicilio,"
        qry &= "                        DenuncianteCAP,"
        qry &= "                        DenuncianteDomicilioComune,"
        qry &= "                        DenuncianteDomicilioProvincia,"
        qry &= "                        Convalidata,"
        qry &= "                        Scartata,"
        qry &= "                        AnnoDichiarazione"
        qry &= "           )  VALUES ("
        qry &= DB.fNum(IDDichiarazioneUtente) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.CodiceFiscale) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.Prefisso) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.Numero) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.Mail) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.Denominazione) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.Nome) & ","
        ' The birth date goes through DB.fDate and the other fields are written as strings.
        ' Residence values are stored in the Domicilio columns.
        qry &= DB.fDate(Me.ContribuenteInfo.DataNascita) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.Sesso) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.ComuneNascita) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.ProvinciaNascita) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.Indirizzo) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.CapResidenza) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.ComuneResidenza) & ","
        qry &= DB.fStr(Me.ContribuenteInfo.ProvinciaResidenza) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.CodiceFiscale) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.Natura) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.Prefisso) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.Numero) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.Mail) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.Denominazione) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.Nome) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.Indirizzo) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.CapResidenza) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.ComuneResidenza) & ","
        qry &= DB.fStr(Me.DichiaranteInfo.ProvinciaResidenza) & ","
        ' Flags are written with DB.fBool and read back with DB.Bool; the year is written with
        ' DB.fNum.
        qry &= DB.fBool(Me.Convalidata) & ","
        qry &= DB.fBool(Me.Scartata) & ","
        qry &= DB.fNum(Me.AnnoDichiarazione)
        qry &= " ) "
        DB.ExecQry(qry)

        Dim IDDichiarazioniContitolare As String
        For Each contit In Me.Contitolari
            ' Each co-holder gets its own ID from DB.ProssimoID just before its insert.
            IDDichiarazioniContitolare = DB.ProssimoID("IDDichiarazioniContitolare", "DichiarazioniUtenteContitolare")
            qry = " INSERT INTO DichiarazioniUtenteContitolare ("
            qry &= " IDDichiarazioniContitolare,"
            qry &= " fIDDichiarazioneUtente,"
            qry &= " Lotto,"
            qry &= " CodiceFiscale,"
            qry &= " Cognome,"
            qry &= " Nome,"
            qry &= " NascitaComune,"
            qry &= " NascitaProvincia,"
            qry &= " NascitaData,"
            qry &= " SessoTipoPersona,"
            qry &= " DomicilioFiscale,"
            qry &= " DomicilioFiscaleCAP,"
            qry &= " DomicilioFiscaleComune,"
            qry &= " DomicilioFiscaleProvincia,"
            qry &= " PossessoPercentuale,"
            qry &= " PossessoMesi,"
            qry &= " DetrazioneAbitazionePrincipale,"
            qry &= " FlagPosseduto,"
            qry &= " FlagEsclusoEsente,"
            qry &= " FlagRiduzione,"
            qry &= " FlagAbitazionePrincipale"
            qry &= " ) VALUES ( "
            qry &= DB.fNum(IDDichiarazioniContitolare) & ","
            qry &= DB.fNum(IDDichiarazioneUtente) & ","
            qry &= DB.fStr(contit.Lotto) & ","
            qry &= DB.fStr(contit.CodiceFiscale) & ","
            qry &= DB.fStr(contit.Cognome) & ","
            qry &= DB.fStr(contit.Nome) & ","
            qry &= DB.fStr(contit.ComuneNascita) & ","
            qry &= DB.fStr(contit.ProvinciaNascita) & ","
            qry &= DB.fDate(contit.DataNascita) & ","
            qry &= DB.fStr(contit.Sesso) & ","
            qry &= DB.fStr(contit.DomicilioFiscale) & ","
            qry &= DB.fStr(contit.CAP) & ","
            qry &= DB.fStr(contit.Comune) & ","
            qry &= DB.fStr(contit.Provincia) & ","
            ' The share and the deduction are written as doubles and the months as a number, all
            ' from string properties.
            qry &= DB.fDbl(contit.Possesso) & ","
            qry &= DB.fNum(contit.MesiPossesso) & ","
            qry &= DB.fDbl(contit.ImportoDetrazione) & ","
            qry &= DB.fBool(contit.FlagPosseduto) & ","
            qry &= DB.fBool(contit.FlagEscluso) & ","
            qry &= DB.fBool(contit.FlagRiduzione) & ","
            qry &= DB.fBool(contit.FlagAbitazionePrincipale)
            qry &= " ) "

            DB.ExecQry(qry)
        Next

        Dim IDDichiarazioniImmobile As String
        For Each Imm In Immobili
            IDDichiarazioniImmobile = DB.ProssimoID("IDDichiarazioniImmobile", "DichiarazioniUtenteImmobili")
            qry = " INSERT INTO DichiarazioniUtenteImmobili ("
            qry &= " IDDichiarazioniImmobile,"
            qry &= " fIDDichiarazioneUtente,"
            qry &= " Lotto,"
            qry &= " TipoImmobile,"
            qry &= " Indirizzo,"
            qry &= " Sezione,"
            qry &= " Foglio,"
            qry &= " Particella,"
            qry &= " Subalterno,"
            ' The column is spelled Catagoria in the table, and CaricaDichiarazioneUtente reads it
            ' with the same spelling, as it does PosessoMesiDetrazioneImporto.
            qry &= " Catagoria,"
            qry &= " Classe,"
            qry &= " Protocollo,"
            qry &= " Anno,"
            qry &= " FlagImmobileStorico,"
            qry &= " Valore,"
            qry &= " PossessoPercentuale,"
            qry &= " PossessoMesi,"
            qry &= " PossessoMesiEsclusione,"
            qry &= " PossessoMesiRiduzione,"
            qry &= " PossessoMesiDetrazione,"
            qry &= " PosessoMesiDetrazioneImporto,"
            qry &= " FlagAcquisto,"
            qry &= " FlagCessione,"
            qry &= " FlagPosseduto,"
            qry &= " FlagEsclusoEsente,"
            qry &= " FlagRiduzione,"
            qry &= " FlagAbitazionePrincipale,"
            qry &= " Annotazioni, "
            qry &= " Diritto"
            qry &= " ) VALUES ( "
            qry &= DB.fNum(IDDichiarazioniImmobile) & ","
            qry &= DB.fNum(IDDichiarazioneUtente) & ","
            qry &= DB.fStr(Imm.Lotto) & ","
            ' TipoImmobile stores FlagImmobile, the value ImmobiliSettaReport31Stato filters on.
            qry &= DB.fStr(Imm.FlagImmobile) & ","
            qry &= DB.fStr(Imm.Indirizzo) & ","
            qry &= DB.fStr(Imm.Sezione) & ","
            qry &= DB.fStr(Imm.Foglio) & ","
            qry &= DB.fStr(Imm.Particella) & ","
            qry &= DB.fStr(Imm.Subalterno) & ","
            qry &= DB.fStr(Imm.CategoriaQualita) & ","
            qry &= DB.fStr(Imm.Classe) & ","
            qry &= DB.fStr(Imm.Protocollo) & ","
            qry &= DB.fNum(Imm.Anno) & ","
            qry &= DB.fBool(Imm.FlagImmobiliareStorico) & ","
            qry &= DB.fDbl(Imm.Valore) & ","
            qry &= DB.fDbl(Imm.Possesso) & ","
            qry &= DB.fNum(Imm.MesiPossesso) & ","
            qry &= DB.fNum(Imm.MesiEsclusione) & ","
            qry &= DB.fNum(Imm.MesiRiduzione) & ","
            qry &= DB.fNum(Imm.MesiDetrazione) & ","
            qry &= DB.fDbl(Imm.ImportoDetrazione) & ","
            qry &= DB.fBool(Imm.FlagAcquisto) & ","
            qry &= DB.fBool(Imm.FlagCessione) & ","
            qry &= DB.fBool(Imm.FlagPosseduto) & ","
            qry &= DB.fBool(Imm.FlagEscluso) & ","
            qry &= DB.fBool(Imm.FlagRiduzione) & ","
            qry &= DB.fBool(Imm.FlagAbitazionePrincipale) & ","
            qry &= DB.fStr(Imm.Annotazioni) & ","
            ' EstremiTitolo, DataAtto, TitolaritaFavore and the Report31 fields are not saved.
            ' After CaricaDichiarazioneUtente they are rebuilt from FlagAcquisto or the Report31
            ' lookup, or stay empty.
            qry &= DB.fStr(Imm.Diritto)
            qry &= " ) "

            DB.ExecQry(qry)
        Next

    End Sub
    ''' <summary>
    ''' Carica una dichiarazione utente
    ''' </summary>
    ''' <param name="IDDichiarazioneUtente">ID della dichiarazione da caricare</param>
    Public Sub CaricaDichiarazioneUtente(IDDichiarazioneUtente As String)
        ' The ID must exist, because the header is read from Rows(0) without checking for a
        ' row. ContribuenteInfo and DichiaranteInfo are updated in place, so any of their
        ' fields not set here keep earlier values. Flags are read with DB.Bool, as DB.fBool writes them.
        Dim qry As String
        Dim tblGeneric As DataTable = Nothing
        ' The lists are replaced before reading, so items from a previous load do not carry over.
        Me.Contitolari = New List(Of Contitolare)
        Me.Immobili = New List(Of Immobile)
        qry = "SELECT * FROM DichiarazioniUtente WHERE IDDichiarazioneUtente=" & DB.fNum(IDDichiarazioneUtente)
        DB.ExecQry(qry, tblGeneric)

        Me.ContribuenteInfo.CodiceFiscale = tblGeneric.Rows(0).Item("ContribuenteCF").ToString
        Me.ContribuenteInfo.Prefisso = tblGeneric.Rows(0).Item("ContribuenteTelefonoPrefisso").ToString
        Me.ContribuenteInfo.Numero = tblGeneric.Rows(0).Item("ContribuenteTelefonoNumero").ToString
        Me.ContribuenteInfo.Mail = tblGeneric.Rows(0).Item("ContribuenteMail").ToString
        Me.ContribuenteInfo.Denominazione = tblGeneric.Rows(0).Item("ContribuenteDenominazione").ToString
        Me.ContribuenteInfo.Nome = tblGeneric.Rows(0).Item("ContribuenteNome").ToString
        Me.ContribuenteInfo.DataNascita = tblGeneric.Rows(0).Item("ContribuenteDataNascita").ToString
        Me.ContribuenteInfo.Sesso = tblGeneric.Rows(0).Item("ContribuenteSesso").ToString
        Me.ContribuenteInfo.ComuneNascita = tblGeneric.Rows(0).Item("ContribuenteNascitaComune").ToString
        Me.ContribuenteInfo.ProvinciaNascita = tblGeneric.Rows(0).Item("ContribuenteNascitaProvincia").ToString
        Me.ContribuenteInfo.Indirizzo = tblGeneric.Rows(0).Item("ContribuenteDomicilio").ToString
        Me.ContribuenteInfo.CapResidenza = tblGeneric.Rows(0).Item("ContribuenteCAP").ToString
        Me.ContribuenteInfo.ComuneResidenza = tblGeneric.Rows(0).Item("ContribuenteDomicilioComune").ToString
        Me.ContribuenteInfo.ProvinciaResidenza = tblGeneric.Rows(0).Item("ContribuenteDomicilioProvincia").ToString

        Me.DichiaranteInfo.CodiceFiscale = tblGeneric.Rows(0).Item("DenuncianteCF").ToString
        Me.DichiaranteInfo.Natura = tblGeneric.Rows(0).Item("DenuncianteNatura").ToString
        Me.DichiaranteInfo.Prefisso = tblGeneric.Rows(0).Item("DenunciantePrefisso").ToString
        Me.DichiaranteInfo.Numero = tblGeneric.Rows(0).Item("DenuncianteTelefono").ToString
        Me.DichiaranteInfo.Mail = tblGeneric.Rows(0).Item("DenuncianteMail").ToString
        Me.DichiaranteInfo.Denominazione = tblGeneric.Rows(0).Item("DenuncianteDenominazione").ToString
        Me.DichiaranteInfo.Nome = tblGeneric.Rows(0).Item("DenuncianteNome").ToString
        Me.DichiaranteInfo.Indirizzo = tblGeneric.Rows(0).Item("DenuncianteDomicilio").ToString
        Me.DichiaranteInfo.CapResidenza = tblGeneric.Rows(0).Item("DenuncianteCAP").ToString
        Me.DichiaranteInfo.ComuneResidenza = tblGeneric.Rows(0).Item("DenuncianteDomicilioComune").ToString
        Me.DichiaranteInfo.ProvinciaResidenza = tblGeneric.Rows(0).Item("DenuncianteDomicilioProvincia").ToString

        Me.Convalidata = DB.Bool(tblGeneric.Rows(0).Item("Convalidata").ToString)
        Me.Scartata = DB.Bool(tblGeneric.Rows(0).Item("Scartata").ToString)
        Me.AnnoDichiarazione = tblGeneric.Rows(0).Item("AnnoDichiarazione").ToString
        ' The saved header has no deed date, so the first deed date is set to 1 January of the
        ' stored year.
        Me.DataAttoIniziale = "01/01/" & tblGeneric.Rows(0).Item("AnnoDichiarazione").ToString

        ' Child rows are found by fIDDichiarazioneUtente, the header ID written by
        ' InserisciDichiarazioneUtente.
        qry = "SELECT * FROM DichiarazioniUtenteContitolare WHERE fIDDichiarazioneUtente=" & DB.fNum(IDDichiarazioneUtente)
        DB.ExecQry(qry, tblGeneric)
        Dim contit As Contitolare

        For Each dr As DataRow In tblGeneric.Rows
            contit = New Contitolare
            contit.CAP = dr.Item("DomicilioFiscaleCAP").ToString
            contit.CodiceFiscale = dr.Item("CodiceFiscale").ToString
            contit.Cognome = dr.Item("Cognome").ToString
            contit.Comune = dr.Item("DomicilioFiscaleComune").ToString
            contit.ComuneNascita = dr.Item("NascitaComune").ToString
            contit.DataNascita = dr.Item("NascitaData").ToString
            contit.DomicilioFiscale = dr.Item("DomicilioFiscale").ToString
            contit.FlagAbitazionePrincipale = DB.Bool(dr.Item("FlagAbitazionePrincipale").ToString)
            contit.FlagEscluso = DB.Bool(dr.Item("FlagEsclusoEsente").ToString)
            contit.FlagPosseduto = DB.Bool(dr.Item("FlagPosseduto").ToString)
            contit.FlagRiduzione = DB.Bool(dr.Item("FlagRiduzione").ToString)
            contit.ImportoDetrazione = dr.Item("DetrazioneAbitazionePrincipale").ToString
            contit.Lotto = dr.Item("Lotto").ToString
            contit.MesiPossesso = dr.Item("PossessoMesi").ToString
            contit.Nome = dr.Item("Nome").ToString
            contit.Possesso = dr.Item("PossessoPercentuale").ToString
            contit.Provincia = dr.Item("DomicilioFiscaleProvincia").ToString
            contit.ProvinciaNascita = dr.Item("NascitaProvincia").ToString
            contit.Sesso = dr.Item("SessoTipoPersona").ToString
            Me.Contitolari.Add(contit)
        Next
        qry = "SELECT * FROM DichiarazioniUtenteImmobili WHERE fIDDichiarazioneUtente=" & DB.fNum(IDDichiarazioneUtente)
        DB.ExecQry(qry, tblGeneric)
        Dim imm As Immobile
        For Each dr As DataRow In tblGeneric.Rows
            imm = New Immobile
            imm.Anno = dr.Item("Anno").ToString
            imm.Annotazioni = dr.Item("Annotazioni").ToString
            ' The code and the display value both come from the single Catagoria column, since
            ' only one value was saved.
            imm.CategoriaQualitaCodice = dr.Item("Catagoria").ToString
            imm.CategoriaQualita = dr.Item("Catagoria").ToString
            imm.Classe = dr.Item("Classe").ToString
            imm.FlagAbitazionePrincipale = DB.Bool(dr.Item("FlagAbitazionePrincipale").ToString)
            imm.FlagAcquisto = DB.Bool(dr.Item("FlagAcquisto").ToString)
            imm.FlagCessione = DB.Bool(dr.Item("FlagCessione").ToString)
            ' TitolaritaFavore is not stored. It is rebuilt from FlagAcquisto, which
            ' CaricaDichiarazione sets from the same Favore test.
            imm.TitolaritaFavore = DB.Bool(dr.Item("FlagAcquisto").ToString)
            imm.FlagEscluso = DB.Bool(dr.Item("FlagEsclusoEsente").ToString)
            imm.FlagImmobile = dr.Item("TipoImmobile").ToString
            imm.FlagImmobiliareStorico = DB.Bool(dr.Item("FlagImmobileStorico").ToString)
            imm.FlagPosseduto = DB.Bool(dr.Item("FlagPosseduto").ToString)
            imm.FlagRiduzione = DB.Bool(dr.Item("FlagRiduzione").ToString)
            imm.Foglio = dr.Item("Foglio").ToString
            imm.ImportoDetrazione = dr.Item("PosessoMesiDetrazioneImporto").ToString
            imm.Indirizzo = dr.Item("Indirizzo").ToString
            imm.Lotto = dr.Item("Lotto").ToString
            imm.MesiDetrazione = dr.Item("PossessoMesiDetrazione").ToString
            imm.MesiEsclusione = dr.Item("PossessoMesiEsclusione").ToString
            imm.MesiPossesso = dr.Item("PossessoMesi").ToString
            imm.MesiRiduzione = dr.Item("PossessoMesiRiduzione").ToString
            imm.Particella = dr.Item("Particella").ToString
            imm.Possesso = dr.Item("PossessoPercentuale").ToString
            imm.Protocollo = dr.Item("Protocollo").ToString
            imm.Sezione = dr.Item("Sezione").ToString
            imm.Subalterno = dr.Item("Subalterno").ToString
            imm.Valore = dr.Item("Valore").ToString
            imm.Diritto = dr.Item("Diritto").ToString
            Me.Immobili.Add(imm)
        Next
        ' Report31 values are not stored, so they are looked up again here.
        Call ImmobiliSettaReport31Stato(Me.Immobili)
    End Sub

    ''' <summary>
    ''' Modifica una dichiarazione utente
    ''' </summary>
    ''' <param name="IDDichiarazioneUtente">ID della dichiarazione da modificare</param>
    Public Sub ModificaDichiarazioneUtente(IDDichiarazioneUtente As String)
        ' Deletes the old rows, then inserts the current object's data.
        ' InserisciDichiarazioneUtente takes a new ID from DB.ProssimoID instead of using this
        ' argument, so the saved declaration may end up under a different ID.
        Call EliminaDichiarazioneUtente(IDDichiarazioneUtente)
        Call InserisciDichiarazioneUtente()
    End Sub
    ''' <summary>
    ''' Elimina una dichiarazione utente
    ''' </summary>
    ''' <param name="IDDichiarazioneUtente">ID della dichiarazione da eliminare</param>
    Public Sub EliminaDichiarazioneUtente(IDDichiarazioneUtente As String)
        ' Removes the header, then both child tables by fIDDichiarazioneUtente, as three separate
        ' statements.
        DB.ExecQry("DELETE FROM DichiarazioniUtente WHERE IDDichiarazioneUtente=" & DB.fNum(IDDichiarazioneUtente))
        DB.ExecQry("DELETE FROM DichiarazioniUtenteContitolare WHERE fIDDichiarazioneUtente=" & DB.fNum(IDDichiarazioneUtente))
        DB.ExecQry("DELETE FROM DichiarazioniUtenteImmobili WHERE fIDDichiarazioneUtente=" & DB.fNum(IDDichiarazioneUtente))
    End Sub
#End Region

End Class
