' Builds and runs the SQL behind the search, detail and print screens over imported cadastral
' flows. Every row carries the IDImport of the flow it came from, and joins match on both the row
' id and IDImport. Person-centred searches share state: IntestatarioInizializzaChiavi walks from
' the chosen person to subject groups, variations, transcriptions, properties and import ids. It
' stores each step as a key list in fields that later methods place after IN, so it must run
' before them. Note printing chains NotaOttieni, NotaOttieniIntestatari and NotaOttieniImmobili,
' and the lot list produced by the second is passed into the third. Declaration searches merge
' original persons with user declarations, then flag and filter the rows in memory against the
' validation, discard and Report31 tables.
Imports System.IO
Imports Dichiarazioni

Public Class Esplora
    ''' <summary>
    ''' Right-of-ownership codes, already quoted, inserted verbatim inside NOT IN (...) by
    ''' OttieniSoggettiAttivi, so a titolarita carrying one of these CodiceDiritto values never
    ''' makes a subject active there. DichiarazioneNotaOttieniIntestatari writes the same five codes
    ''' as literals instead of using this constant, so the two lists stay equal only by hand.
    ''' </summary>
    Private Const CODICI_SOGGETTI_PASSIVI_DICHIARAZIONE As String = "'2','2s','4','9','10'"

    ''' <summary>
    ''' Key list of the initialised person's subject rows, each key being IDImport &amp; '-' &amp;
    ''' soggetto_id. It is set by IntestatarioInizializzaChiavi and placed after IN by the
    ''' titolarita lookup, the SoggettoInizializzato queries and the next step of the chain. It is
    ''' the only public list here, so callers can also read or overwrite it directly.
    ''' </summary>
    Public elencoSoggetto As String
    ''' <summary>
    ''' Keys IDImport-soggetti_id of the subject groups that contain the person; used only to derive
    ''' elencoVariazione.
    ''' </summary>
    Private elencoSoggetti As String
    ''' <summary>
    ''' Keys IDImport-variazione_id of the variations those groups belong to; both
    ''' elencoTrascrizione and elencoImmobili are derived from this list.
    ''' </summary>
    Private elencoVariazione As String
    ''' <summary>
    ''' Keys IDImport-trascrizione_id that IntestatarioNoteRicerca places after IN to find the
    ''' person's notes.
    ''' </summary>
    Private elencoTrascrizione As String
    ''' <summary>
    ''' Keys IDImport-Immobili_id that IntestatarioTerreniRicerca and IntestatarioFabbricatiRicerca
    ''' place after IN.
    ''' </summary>
    Private elencoImmobili As String
    ''' <summary>
    ''' Bare IDImport values, not composite keys, of the flows where the person has titolarita data.
    ''' SoggettoInizializzatoOttieniNote compares six different tables' IDImport with this list.
    ''' </summary>
    Private elencoIDImport As String

    'Restituisce l'elenco di ID numerici separati da virgola, scartando i valori non numerici
    Private Shared Function ListaIDSicura(ByVal lista As String) As String
        ' Each comma-separated part is trimmed and kept only if Long.TryParse accepts it, and it
        ' is re-emitted from the parsed number, so ' 12, abc ,007' becomes '12,7'. When nothing
        ' survives, which includes an empty or blank input because Split then yields one empty
        ' part, '-1' is returned so the IN (...) built by callers is never empty.
        Dim valori As New List(Of String)
        For Each parte As String In lista.Split(","c)
            Dim numero As Long
            If Long.TryParse(parte.Trim, numero) Then valori.Add(numero.ToString)
        Next
        If valori.Count = 0 Then Return "-1"
        Return String.Join(",", valori)
    End Function

    ''' <summary>
    ''' Fixes the person for the later Intestatario, SoggettoInizializzato and StampaDettaglioNote
    ''' calls by filling the key-list fields in a chain. Each query selects composite keys and its
    ''' result is placed after IN in the next one, so the steps must keep this order. Only
    ''' tipopersona '0' (PersonaFisica) and '1' (PersonaGiuridica) assign elencoSoggetto; any other
    ''' value leaves it as it was before the call. The physical-person match is exact on all six
    ''' identity fields, unlike the LIKE filters of IntestatarioRicerca.
    ''' </summary>
    Public Sub IntestatarioInizializzaChiavi(ByVal tipopersona As String, ByVal codicefiscale As String, ByVal cognome As String, ByVal nome As String, ByVal sesso As String, ByVal datanascita As String, ByVal comune As String, ByVal annoflusso As String)
        Dim query As String
        Select Case tipopersona
            Case "0"
                query = " WHERE 1=1 AND PersonaFisica.CodiceFiscale=" & DB.fStr(codicefiscale) & " AND PersonaFisica.Cognome=" & DB.fStr(cognome) & " AND PersonaFisica.Nome=" & DB.fStr(nome) & " AND PersonaFisica.Sesso=" & DB.fStr(sesso) & " And PersonaFisica.DataNascita=" & DB.fStr(datanascita) & " And PersonaFisica.LuogoNascita=" & DB.fStr(comune)
                ' Mid(DataIniziale,5,4) takes the four characters starting at position 5 of
                ' DataIniziale and compares them as text with annoflusso. An empty annoflusso adds
                ' no test, and every later step repeats the same optional year test.
                If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
                ' Keys join IDImport and soggetto_id with '-', so IDImport 3 and soggetto_id 15
                ' give '3-15'. The same soggetto_id in another import therefore yields a different
                ' key and is never confused with this one.
                elencoSoggetto = DB.JoinCode("PersonaFisica LEFT JOIN DatiGenerali ON PersonaFisica.IDImport=DatiGenerali.IDImport", "PersonaFisica.IDImport & '-' & soggetto_id AS Chiave", query, True)
            Case "1"
                ' Legal persons are matched on CodiceFiscale, on Denominazione (received in the
                ' cognome parameter) and on Sede (received in comune); nome, sesso and datanascita
                ' play no part in this branch.
                query = " WHERE 1=1 AND PersonaGiuridica.CodiceFiscale=" & DB.fStr(codicefiscale) & " AND PersonaGiuridica.Denominazione=" & DB.fStr(cognome) & " And PersonaGiuridica.Sede=" & DB.fStr(comune)
                If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
                elencoSoggetto = DB.JoinCode("PersonaGiuridica LEFT JOIN DatiGenerali ON PersonaGiuridica.IDImport=DatiGenerali.IDImport", "PersonaGiuridica.IDImport & '-' & soggetto_id AS Chiave", query, True)
        End Select

        ' Soggetto rows whose own IDImport-soggetto_id key is in elencoSoggetto give the
        ' IDImport-soggetti_id keys of the groups they belong to.
        query = " WHERE Soggetto.IDImport & '-' & soggetto_id IN " & elencoSoggetto
        If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        elencoSoggetti = DB.JoinCode("Soggetto LEFT JOIN DatiGenerali ON Soggetto.IDImport=DatiGenerali.IDImport", "Soggetto.IDImport & '-' & soggetti_id  AS Chiave", query, True)

        ' Subject groups lead to variations; transcriptions and immobili both hang off variations,
        ' so the next two lists are each derived from elencoVariazione rather than from one
        ' another.
        query = " WHERE Soggetti.IDImport & '-' & soggetti_id IN " & elencoSoggetti
        If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        elencoVariazione = DB.JoinCode("Soggetti LEFT JOIN DatiGenerali ON Soggetti.IDImport=DatiGenerali.IDImport", "Soggetti.IDImport & '-' & variazione_id  AS Chiave", query, True)

        query = " WHERE trascrizione.IDImport & '-' & variazione_id IN " & elencoVariazione
        If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        elencoTrascrizione = DB.JoinCode("trascrizione LEFT JOIN DatiGenerali ON trascrizione.IDImport=DatiGenerali.IDImport", "trascrizione.IDImport & '-' & trascrizione_id  AS Chiave", query, True)

        query = " WHERE Immobili.IDImport & '-' & variazione_id IN " & elencoVariazione
        If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        elencoImmobili = DB.JoinCode("Immobili LEFT JOIN DatiGenerali ON Immobili.IDImport=DatiGenerali.IDImport", "Immobili.IDImport & '-' & Immobili_id  AS Chiave", query, True)

        ' Import ids come from the person's datiTitolarita rows and are selected as a bare
        ' IDImport, with False as the last JoinCode argument where every composite-key list above
        ' passes True. The result is later compared with plain IDImport columns.
        query = " WHERE datiTitolarita.IDImport & '-' & datiTitolarita.soggetto_id IN " & elencoSoggetto
        If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        elencoIDImport = DB.JoinCode("datiTitolarita LEFT JOIN DatiGenerali ON datiTitolarita.IDImport=DatiGenerali.IDImport", "datiTitolarita.IDImport", query, False)
    End Sub

    '---Restituisce un report con i soggetti che rispettano i parametri passati. Un soggetto viene restituito se possiede (nell'ultima 
    '   variazione) almeno un immobile titolato
    Public Function IntestatarioRicerca(ByVal CodiceFiscale As String, ByVal denominazionecognome As String, ByVal nome As String, ByVal datanascita As String, ByVal comunenascita As String, ByVal annoflusso As String, ByVal filtroCodiceFlusso As String) As DataTable
        ' Two SELECTs are joined by UNION: physical persons first, then legal persons with empty
        ' or '-' fillers so that both halves have twelve columns in the same order. Result column
        ' names come from the first half, so the legal Denominazione appears under Cognome. Each
        ' filter is added only when its argument is non-empty, and text filters wrap the value in
        ' % for a contains match.
        Dim tbl As New DataTable
        Dim query As String

        ' Sesso code '1' is shown as M and '2' as F; any other stored value passes through
        ' unchanged.
        query = " SELECT DISTINCT 0 AS TipoPersona,PersonaFisica.sesso,PersonaFisica.datanascita,PersonaFisica.luogonascita,'Persona Fisica' AS Tipo,PersonaFisica.CodiceFiscale, PersonaFisica.Cognome, PersonaFisica.Nome, IIf(PersonaFisica.Sesso='1','M',IIf(PersonaFisica.Sesso='2','F',PersonaFisica.Sesso)) AS Sesso," & DB.FormatDateDDMMYYYY("PersonaFisica.DataNascita") & " AS DataNascita, Comuni.comune, Comuni.provincia " & _
                " FROM (PersonaFisica LEFT JOIN  Comuni ON PersonaFisica.LuogoNascita = Comuni.codice_catastale) LEFT JOIN DatiGenerali ON PersonaFisica.IDImport=DatiGenerali.IDImport " & _
                " WHERE 1=1 "
        If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        If CodiceFiscale <> "" Then query &= " AND CodiceFiscale LIKE " & DB.fStr("%" & CodiceFiscale & "%")
        If denominazionecognome <> "" Then query &= " AND Cognome LIKE " & DB.fStr("%" & denominazionecognome & "%")
        If nome <> "" Then query &= " AND Nome LIKE " & DB.fStr("%" & nome & "%")
        ' The birth date is the only exact-match filter in this half; the argument goes through
        ' Fn.DataSenzaSlash before it is compared with the stored DataNascita.
        If datanascita <> "" Then query &= " AND DataNascita = " & DB.fStr(Fn.DataSenzaSlash(datanascita))
        If comunenascita <> "" Then query &= " AND comune LIKE " & DB.fStr("%" & comunenascita & "%")
        ' The filter is tested after Trim, so a blank string adds no condition. A string holding
        ' only non-numeric parts still adds a condition, which ListaIDSicura turns into IN (-1).
        If filtroCodiceFlusso.Trim <> "" Then
            query &= " AND PersonaFisica.IDImport IN (" & ListaIDSicura(filtroCodiceFlusso) & ")"
        End If

        query &= " UNION "

        query &= " SELECT DISTINCT 1 AS TipoPersona,'','',PersonaGiuridica.Sede,'Persona Giuridica' AS Tipo,PersonaGiuridica.CodiceFiscale, PersonaGiuridica.Denominazione AS Cognome,'-' AS Nome,'-' AS Sesso,'' AS [Data Nascita], Comuni.comune, Comuni.provincia " & _
                " FROM (PersonaGiuridica LEFT JOIN  Comuni ON PersonaGiuridica.Sede = Comuni.codice_catastale) LEFT JOIN DatiGenerali ON PersonaGiuridica.IDImport=DatiGenerali.IDImport " & _
                " WHERE 1=1 "
        If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        If CodiceFiscale <> "" Then query &= " AND CodiceFiscale LIKE " & DB.fStr("%" & CodiceFiscale & "%")
        If denominazionecognome <> "" Then query &= " AND Denominazione LIKE " & DB.fStr("%" & denominazionecognome & "%")
        If filtroCodiceFlusso.Trim <> "" Then
            query &= " AND PersonaGiuridica.IDImport IN (" & ListaIDSicura(filtroCodiceFlusso) & ")"
        End If
        ' Legal persons have no first name or birth date, so setting either filter removes the
        ' whole legal-person half by appending 1=0, rather than just skipping the condition.
        If nome <> "" Then query &= " AND 1=0"
        If datanascita <> "" Then query &= " AND 1=0"
        If comunenascita <> "" Then query &= " AND comune LIKE " & DB.fStr("%" & comunenascita & "%")

        ' Column 7 is Cognome (Denominazione for legal persons), so the merged list is sorted by
        ' surname or company name. UNION also removes rows that are identical across the two
        ' halves.
        query &= " ORDER BY 7"
        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    Public Function IntestatarioNoteRicerca(ByVal annoNota As String, ByVal filtroCodiceFlusso As String) As DataTable
        Dim tbl As New DataTable
        Dim query As String
        ' Notes are those whose IDImport-trascrizione_id key is in elencoTrascrizione, so
        ' IntestatarioInizializzaChiavi must have run first. annoNota filters on the flow year
        ' taken from DatiGenerali.DataIniziale, not on Nota.Anno, and it is tested after Trim.
        query = " SELECT Nota.IDImport," & DB.FormatDateMMYYYY("DatiGenerali.DataIniziale") & " AS Periodo,Nota.TipoNota, Nota.NumeroNota, Nota.ProgressivoNota, YEAR(Nota.Anno) AS Anno, " & DB.FormatDateDDMMYYYY("Nota.DataValiditaAtto") & " AS DataAtto,TipEsitoNota.Descrizione " & _
                " FROM (Nota " & _
                "              LEFT JOIN TipEsitoNota ON Nota.EsitoNota=TipEsitoNota.ID) " & _
                "              LEFT JOIN DatiGenerali ON Nota.IDImport=DatiGenerali.IDImport " & _
                " WHERE Nota.IDImport & '-' & Nota.trascrizione_id IN" & elencoTrascrizione
        If annoNota.Trim <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoNota)
        If filtroCodiceFlusso.Trim <> "" Then
            query &= " AND Nota.IDImport IN (" & ListaIDSicura(filtroCodiceFlusso) & ")"
        End If
        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    Public Function IntestatarioTerreniRicerca() As DataTable
        Dim tbl As New DataTable
        Dim query As String
        ' Rows are the terreni of the person's immobili in elencoImmobili. Because WHERE compares
        ' the IDImport of Terreno and Identificativo, only terreni that have an Identificativo in
        ' the same import are returned. Titolarita starts as an empty column so
        ' IntestatarioSettaTitolaritaImmobile has a slot to write into, and Terreno.* supplies the
        ' ref_immobile and IDImport columns that the method reads.
        query = " SELECT DISTINCT Terreno.IDImport & '-' & Terreno.ref_immobile AS IDref_immobile ,Terreno.*, Identificativo.sezioneCensuaria, Identificativo.Foglio, Identificativo.Numero, Identificativo.subalterno,'' AS Titolarita  " & _
                " FROM  Identificativo  RIGHT JOIN Terreno ON Identificativo.terreno_id = Terreno.terreno_id " & _
                " WHERE [Terreno].[IDImport]=[Identificativo].[IDImport] AND Terreno.IDImport & '-'& Terreno.Immobili_id IN " & elencoImmobili
        DB.ExecQry(query, tbl)

        IntestatarioSettaTitolaritaImmobile(tbl, "Titolarita")
        Return tbl
    End Function

    Public Function IntestatarioFabbricatiRicerca() As DataTable
        Dim tbl As New DataTable
        Dim query As String

        ' Same pattern for fabbricati: only rows with Classamento, identificativi and
        ' IdentificativoDefinitivo rows in the same import survive the WHERE, and Fabbricato.*
        ' supplies ref_immobile and IDImport for the titolarita step. The filler here is a single
        ' space rather than an empty string, so a fabbricato with no titolarita found keeps ' '.
        query = " SELECT DISTINCT Fabbricato.IDImport & '-' & Fabbricato.ref_immobile AS IDref_immobile,Fabbricato.*,Classamento.Categoria, IdentificativoDefinitivo.sezioneUrbana, IdentificativoDefinitivo.Foglio, IdentificativoDefinitivo.Numero, IdentificativoDefinitivo.Subalterno, ' ' AS Titolarita" & _
                " FROM IdentificativoDefinitivo  RIGHT JOIN ((Classamento  RIGHT JOIN Fabbricato ON Classamento.fabbricato_id = Fabbricato.fabbricato_Id)  LEFT JOIN identificativi ON Fabbricato.fabbricato_Id = identificativi.fabbricato_id)  ON IdentificativoDefinitivo.identificativi_id = identificativi.identificativi_id " & _
                " WHERE Fabbricato.IDImport=[Classamento].[IDImport] " & _
                " AND Fabbricato.IDImport=[identificativi].[IDImport] " & _
                " AND identificativi.IDImport=[identificativoDefinitivo].[IDImport] " & _
                " AND [Fabbricato].[IDImport] & '-' & [Fabbricato].[Immobili_Id] IN " & elencoImmobili
        DB.ExecQry(query, tbl)
        IntestatarioSettaTitolaritaImmobile(tbl, "Titolarita")
        Return tbl
    End Function

    ''' <summary>
    ''' Fills campoTitolarita on each row in place with 'Favore' or 'Contro', using up to three
    ''' queries per row. The first finds the person's titolarita on that immobile, the second counts
    ''' Acquisizione rows, and the third counts Cessione rows only when there is no acquisition.
    ''' Rows where the person has no titolarita, or where neither record exists, keep the value the
    ''' caller set. The method needs elencoSoggetto and needs ref_immobile and IDImport columns in
    ''' tblImm.
    ''' </summary>
    Private Sub IntestatarioSettaTitolaritaImmobile(ByVal tblImm As DataTable, ByVal campoTitolarita As String)
        Dim query As String
        Dim refImm, IDImport As String
        For Each riga As DataRow In tblImm.Rows
            'prima controlliamo se il soggetto ha la titolarita favore....
            refImm = riga("ref_immobile").ToString
            IDImport = riga("IDImport").ToString
            Dim tblTitolarita As New DataTable
            ' The join on both datiTitolarita_ID and IDImport keeps ids of different imports
            ' apart, and the IN on elencoSoggetto limits the match to the initialised person.
            query = " SELECT titolarita.*,datiTitolarita.datiTitolarita_ID AS [datiTitolarita_ID1],datiTitolarita.soggetto_id " & _
                        " FROM titolarita,datiTitolarita " & _
                        " WHERE  datiTitolarita.datiTitolarita_ID =  titolarita.datiTitolarita_ID " & _
                        " AND datiTitolarita.IDImport =  titolarita.IDImport " & _
                        " AND titolarita.ref_immobile=" & DB.fStr(refImm) & _
                        " AND titolarita.IDImport=" & DB.fNum(IDImport) & _
                          " AND datiTitolarita.IDImport & '-' & datiTitolarita.soggetto_ID IN " & elencoSoggetto
            DB.ExecQry(query, tblTitolarita)
            If tblTitolarita.Rows.Count > 0 Then
                Dim tblAcq As New DataTable
                Dim tblCess As New DataTable

                ' Only the first titolarita row is examined, so further titolarita of the person
                ' on the same immobile do not affect the label. A COUNT(*) without GROUP BY always
                ' returns exactly one row, which makes Rows(0) present.
                query = "SELECT COUNT(*) FROM Acquisizione" & _
                        " WHERE  titolarita_id=" & DB.fNum(tblTitolarita.Rows(0).Item("titolarita_id").ToString) & _
                        " AND IDImport=" & DB.fNum(tblTitolarita.Rows(0).Item("IDImport").ToString)
                DB.ExecQry(query, tblAcq)

                'se c'è una acquisizione, allora
                If CInt(tblAcq.Rows(0).Item(0).ToString) > 0 Then
                    riga(campoTitolarita) = "Favore"
                Else
                    'se non c'è verifichiamo la titolarita' contro
                    query = "SELECT COUNT(*) FROM Cessione" & _
                       " WHERE  titolarita_id=" & DB.fNum(tblTitolarita.Rows(0).Item("titolarita_id").ToString) & _
                       " AND IDImport=" & DB.fNum(tblTitolarita.Rows(0).Item("IDImport").ToString)
                    DB.ExecQry(query, tblCess)
                    If CInt(tblCess.Rows(0).Item(0).ToString) > 0 Then
                        riga(campoTitolarita) = "Contro"
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' colonneElenco and colonneOrdinamento are inserted as SQL text, so callers pass column
    ''' expressions that are valid against the joined tables. A blank colonneOrdinamento leaves the
    ''' order unset. The remaining filters are exact matches, added only when non-empty, and
    ''' codiceFlusso goes through ListaIDSicura.
    ''' </summary>
    Public Function TerrenoRicerca(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal sezione As String, ByVal foglio As String, ByVal numero As String, ByVal subalterno As String, ByVal tipologia As String, ByVal qualita As String, ByVal annoflusso As String, ByVal codiceFlusso As String, ByVal terrenoNoteMultiple As Boolean, ByVal refImmobile As String) As DataTable
        Dim tbl As New DataTable
        Dim query As String
        ' Classamento and Identificativo are RIGHT JOINed but then required by the IDImport
        ' equalities in WHERE, so a terreno lacking either of them in its own import is not
        ' listed. The lookup tables TipQualitaTerreni, TipTipologieTerreni and DatiGenerali stay
        ' optional.
        query = " SELECT  " & colonneElenco & " FROM (((Classamento  RIGHT JOIN (Identificativo  RIGHT JOIN Terreno ON Identificativo.terreno_id = Terreno.terreno_id)  ON Classamento.terreno_id = Terreno.terreno_id)  LEFT JOIN TipQualitaTerreni ON Classamento.Qualita = TipQualitaTerreni.Qualita)  LEFT JOIN TipTipologieTerreni ON Terreno.TipologiaImmobile = TipTipologieTerreni.Tipologia)  LEFT JOIN DatiGenerali ON Terreno.IDImport=DatiGenerali.IDImport " & _
                " WHERE [Terreno].[IDImport]=[Classamento].[IDImport] And [Terreno].[IDImport]=[Identificativo].[IDImport]"
        If sezione <> "" Then query &= " AND Identificativo.sezioneCensuaria=" & DB.fStr(sezione)
        If foglio <> "" Then query &= " AND Identificativo.Foglio=" & DB.fStr(foglio)
        If numero <> "" Then query &= " AND Identificativo.Numero=" & DB.fStr(numero)
        If subalterno <> "" Then query &= " AND Identificativo.subalterno=" & DB.fStr(subalterno)
        If tipologia <> "" Then query &= " AND Terreno.TipologiaImmobile=" & DB.fStr(tipologia)
        If qualita <> "" Then query &= " AND Classamento.Qualita=" & DB.fStr(qualita)
        If codiceFlusso.Trim <> "" Then query &= " AND Terreno.IDImport IN (" & ListaIDSicura(codiceFlusso) & ")"
        If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        If refImmobile <> "" Then query &= " AND Terreno.ref_immobile=" & DB.fStr(refImmobile)
        ' The correlated subquery counts Identificativo rows, across all imports, with the same
        ' sezione, foglio, numero and subalterno. With terrenoNoteMultiple set, only parcels
        ' counted more than once are kept: a parcel present in two imports gives 2 and passes,
        ' while one present once gives 1 and is dropped. A NULL in any of the four parts never
        ' equals itself, so such rows never pass.
        If terrenoNoteMultiple Then
            query &= " AND  "
            query &= " ( "
            query &= "  SELECT COUNT(*) "
            query &= "  FROM  Identificativo iden "
            query &= "  WHERE iden.sezioneCensuaria = Identificativo.sezioneCensuaria AND iden.Foglio=Identificativo.Foglio AND iden.Numero=Identificativo.Numero AND iden.Subalterno=Identificativo.Subalterno "
            query &= " )>1"
        End If
        If colonneOrdinamento.Trim <> "" Then query &= " ORDER BY " & colonneOrdinamento
        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    Public Function ImmobileNoteRicerca(ByVal idimport As String, ByVal immobiliId As String, ByVal filtroCodiceFlusso As String) As DataTable
        Dim tbl As New DataTable
        Dim query As String
        ' Walks from Nota to trascrizione, variazione and immobili, requiring equal IDImport along
        ' the chain, and returns the distinct notes touching the immobile identified by idimport
        ' and immobiliId. filtroCodiceFlusso only narrows immobili.IDImport further, so a list
        ' that does not contain idimport empties the result.
        query = " SELECT DISTINCT Nota.TipoNota, Nota.NumeroNota, Nota.ProgressivoNota, YEAR(Nota.Anno) AS Anno, " & DB.FormatDateDDMMYYYY("Nota.DataValiditaAtto") & " AS DataAtto, Nota.EsitoNota, TipEsitoNota.Descrizione,Nota.IDImport " & _
               " FROM ((variazione  RIGHT JOIN (trascrizione  RIGHT JOIN Nota ON trascrizione.trascrizione_ID = Nota.trascrizione_id)  ON variazione.variazione_id = trascrizione.variazione_ID)  LEFT JOIN immobili ON variazione.variazione_id = immobili.variazione_id)  LEFT JOIN TipEsitoNota ON Nota.EsitoNota = TipEsitoNota.ID " & _
               " WHERE [Nota].[IDImport]=[trascrizione].[IDImport] " & _
               " And [trascrizione].[IDImport]=[variazione].[IDImport] " & _
               " And [variazione].[IDImport]=[Immobili].[IDImport]"

        query &= " AND immobili.IDImport=" & DB.fNum(idimport)
        query &= " AND immobili.immobili_id=" & DB.fNum(immobiliId)

        If filtroCodiceFlusso.Trim <> "" Then
            query &= " AND immobili.IDImport IN (" & ListaIDSicura(filtroCodiceFlusso) & ")"
        End If
        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Lists the subjects of every group tied to the immobile's variation: a PersonaFisica half and
    ''' a PersonaGiuridica half joined by UNION. The IDImport equalities in each WHERE require a
    ''' matching row in that half's person table. The legal half fills Nome, Sesso and DataNascita
    ''' with empty strings and places Denominazione under the Cognome column.
    ''' </summary>
    Public Function ImmobileIntestatariRicerca(ByVal IDImport As String, ByVal immobiliID As String, ByVal refImm As String) As DataTable
        Dim tbl As New DataTable
        Dim query As String

        query = " SELECT Soggetto.IDImport,Soggetto.soggetto_id,'Persona fisica' AS Tipo,PersonaFisica.Cognome, PersonaFisica.Nome, IIf(PersonaFisica.Sesso='1','M',IIf(PersonaFisica.Sesso='2','F',PersonaFisica.Sesso)) AS Sesso," & DB.FormatDateDDMMYYYY("PersonaFisica.DataNascita") & " AS DataNascita, Comuni.comune, Comuni.provincia, PersonaFisica.CodiceFiscale  " & _
                " FROM (immobili  LEFT JOIN ((Soggetti  LEFT JOIN Soggetto ON Soggetti.soggetti_id = Soggetto.soggetti_id)  LEFT JOIN PersonaFisica ON Soggetto.soggetto_id = PersonaFisica.soggetto_id)  ON immobili.variazione_id = Soggetti.variazione_id)  LEFT JOIN Comuni ON PersonaFisica.LuogoNascita = Comuni.codice_catastale " & _
                " WHERE [immobili].[IDImport]=[Soggetti].[IDImport] " & _
                " AND [Soggetti].[IDImport]=[Soggetto].[IDImport] " & _
                " AND [Soggetto].[IDImport]=[PersonaFisica].[IDImport] " & _
                " AND immobili.IDImport=" & DB.fNum(IDImport) & _
                 " AND immobili.immobili_id=" & DB.fNum(immobiliID)
        query &= " UNION "
        query &= " SELECT Soggetto.IDImport,Soggetto.soggetto_id,'Persona giuridica' AS Tipo,PersonaGiuridica.Denominazione, '', '','', Comuni.comune, Comuni.provincia, PersonaGiuridica.CodiceFiscale  " & _
                " FROM (immobili  LEFT JOIN ((Soggetti  LEFT JOIN Soggetto ON Soggetti.soggetti_id = Soggetto.soggetti_id)  LEFT JOIN PersonaGiuridica ON Soggetto.soggetto_id = PersonaGiuridica.soggetto_id)  ON immobili.variazione_id = Soggetti.variazione_id)  LEFT JOIN Comuni ON PersonaGiuridica.Sede = Comuni.codice_catastale " & _
                " WHERE [immobili].[IDImport]=[Soggetti].[IDImport] " & _
                " AND [Soggetti].[IDImport]=[Soggetto].[IDImport] " & _
                " AND [Soggetto].[IDImport]=[PersonaGiuridica].[IDImport] " & _
                " AND immobili.IDImport=" & DB.fNum(IDImport) & _
                " AND immobili.immobili_id=" & DB.fNum(immobiliID)

        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    Public Function FabbricatoRicerca(ByVal sezione As String, ByVal foglio As String, ByVal numero As String, ByVal subalterno As String, ByVal categoria As String, ByVal indirizzo As String, ByVal annoflusso As String, ByVal filtroCodiceFlusso As String, ByVal fabbricatiNoteMultiple As Boolean) As DataTable
        Dim tbl As New DataTable
        Dim query As String
        ' RenditaEuro is divided by 100 in SQL, so a stored 12345 is listed as 123.45. Indirizzo
        ' is the toponym description, a space, then the address text. The indirizzo filter runs
        ' LIKE over that same joined string, so a search term can span both parts. The last WHERE
        ' equality requires an UbicazioneNota row, so a fabbricato without one is not listed.
        query = " SELECT DISTINCT Fabbricato.IDImport, Fabbricato.ref_immobile,Fabbricato.IDImport & '-' & Fabbricato.ref_immobile AS IDref_immobile," & DB.FormatDateMMYYYY("DatiGenerali.DataIniziale") & " AS Periodo, Classamento.Categoria, TipCategorieFabbricati.Descrizione, IdentificativoDefinitivo.sezioneUrbana, IdentificativoDefinitivo.Foglio, IdentificativoDefinitivo.Numero, IdentificativoDefinitivo.Subalterno, TipToponimiFabbricati.Descrizione & ' ' & UbicazioneNota.Indirizzo AS Indirizzo,Fabbricato.immobili_id,Classamento.RenditaEuro/100 AS RenditaEuro " & _
                " FROM (TipToponimiFabbricati  RIGHT JOIN (((Classamento  RIGHT JOIN (IdentificativoDefinitivo  RIGHT JOIN (Fabbricato  LEFT JOIN identificativi ON Fabbricato.fabbricato_Id = identificativi.fabbricato_id)  ON IdentificativoDefinitivo.identificativi_id = identificativi.identificativi_id)  ON Classamento.fabbricato_id = Fabbricato.fabbricato_Id)  LEFT JOIN TipCategorieFabbricati  ON Classamento.Categoria = TipCategorieFabbricati.ID)  LEFT JOIN UbicazioneNota ON Fabbricato.fabbricato_Id = UbicazioneNota.fabbricato_id)  ON TipToponimiFabbricati.ID = UbicazioneNota.toponimo) LEFT JOIN DatiGenerali ON Fabbricato.IDImport=DatiGenerali.IDImport " & _
                "WHERE Fabbricato.IDImport=[Classamento].[IDImport] " & _
                " AND Fabbricato.IDImport=[identificativi].[IDImport] " & _
                " AND identificativi.IDImport=[IdentificativoDefinitivo].[IDImport] " & _
                " AND [Fabbricato].[IDImport]=[UbicazioneNota].[IDImport]"
        If sezione <> "" Then query &= " AND IdentificativoDefinitivo.sezioneUrbana=" & DB.fStr(sezione)
        If foglio <> "" Then query &= " AND IdentificativoDefinitivo.Foglio=" & DB.fStr(foglio)
        If numero <> "" Then query &= " AND IdentificativoDefinitivo.Numero=" & DB.fStr(numero)
        If subalterno <> "" Then query &= " AND IdentificativoDefinitivo.Subalterno=" & DB.fStr(subalterno)
        ' Categoria is a contains match, unlike sezione, foglio, numero and subalterno above,
        ' which must be equal.
        If categoria <> "" Then query &= " AND Classamento.Categoria LIKE " & DB.fStr("%" & categoria & "%")
        If indirizzo <> "" Then query &= " AND TipToponimiFabbricati.Descrizione & ' ' & UbicazioneNota.Indirizzo LIKE " & DB.fStr("%" & indirizzo & "%")
        If filtroCodiceFlusso.Trim <> "" Then
            query &= " AND Fabbricato.IDImport IN (" & ListaIDSicura(filtroCodiceFlusso) & ")"
        End If
        If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        ' Same repeated-identifier test as in TerrenoRicerca, applied here to
        ' IdentificativoDefinitivo and keyed on sezioneUrbana.
        If fabbricatiNoteMultiple Then
            query &= " AND  "
            query &= " ( "
            query &= "  SELECT COUNT(*) "
            query &= "  FROM  IdentificativoDefinitivo iden "
            query &= "  WHERE iden.sezioneUrbana = IdentificativoDefinitivo.sezioneUrbana AND iden.Foglio=IdentificativoDefinitivo.Foglio AND iden.Numero=IdentificativoDefinitivo.Numero AND iden.Subalterno=IdentificativoDefinitivo.Subalterno "
            query &= " )>1"
        End If
        query &= " ORDER BY IdentificativoDefinitivo.sezioneUrbana, IdentificativoDefinitivo.Foglio, IdentificativoDefinitivo.Numero,IdentificativoDefinitivo.Subalterno "

        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    Public Function NotaioRicerca(ByVal Denominazione As String, ByVal codfisc As String, ByVal comune As String, ByVal annoflusso As String, ByVal filtroCodiceFLusso As String) As DataTable
        Dim tbl As New DataTable
        Dim query As String
        ' The INNER JOIN on Comuni drops any Rogante whose Sede has no codice_catastale match.
        ' DatiGenerali is joined only for the year filter. Denominazione, codice fiscale and
        ' comune are contains matches.
        query = " SELECT DISTINCT Rogante.CodiceFiscale,Rogante.CognomeNome,Rogante.Sede,Comuni.comune, Comuni.provincia, Comuni.cap " & _
                " FROM (Rogante INNER JOIN Comuni ON Rogante.Sede = Comuni.codice_catastale) " & _
                " LEFT JOIN DatiGenerali ON Rogante.IDImport=DatiGenerali.IDImport " & _
                " WHERE 1=1 "
        If Denominazione <> "" Then query &= " AND CognomeNome LIKE " & DB.fStr("%" & Denominazione & "%")
        If codfisc <> "" Then query &= " AND CodiceFiscale LIKE " & DB.fStr("%" & codfisc & "%")
        If comune <> "" Then query &= " AND comune LIKE " & DB.fStr("%" & comune & "%")
        If annoflusso <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        If filtroCodiceFLusso.Trim <> "" Then
            query &= " AND Rogante.IDImport IN (" & ListaIDSicura(filtroCodiceFLusso) & ")"
        End If
        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Unlike NotaioRicerca, the three rogante fields are compared for equality and are always
    ''' added, even when empty, so callers pass the exact CognomeNome, CodiceFiscale and Sede of a
    ''' row returned by NotaioRicerca. No return type is declared, so the DataTable comes back typed
    ''' as Object.
    ''' </summary>
    Public Function NotaioRicercaNote(ByVal denominazione As String, ByVal codfisc As String, ByVal sede As String, ByVal annoflusso As String, ByVal filtroCodiceFlusso As String)
        Dim tbl As New DataTable
        Dim queryIntestatari As String
        queryIntestatari = " SELECT DISTINCT " & DB.FormatDateMMYYYY("DatiGenerali.DataIniziale") & " AS Periodo,Nota.TipoNota, Nota.NumeroNota, Nota.ProgressivoNota, Year(Anno) AS AnnoNota, " & DB.FormatDateDDMMYYYY("Nota.DataValiditaAtto") & " AS DataValiditaAtto, Nota.EsitoNota, TipEsitoNota.Descrizione,Nota.IDImport" &
       " FROM (((trascrizione  LEFT JOIN Nota ON trascrizione.trascrizione_ID = Nota.trascrizione_id)  RIGHT JOIN Rogante ON trascrizione.trascrizione_ID = Rogante.trascrizione_Id)  LEFT JOIN TipEsitoNota ON Nota.EsitoNota = TipEsitoNota.ID)  LEFT JOIN DatiGenerali ON Nota.IDImport=DatiGenerali.IDImport " & _
                " WHERE (((Nota.IDImport)=[trascrizione].[IDimport]) AND ((trascrizione.IDImport)=[Rogante].[IDImport]))"
        queryIntestatari &= " AND Rogante.CognomeNome=" & DB.fStr(denominazione)
        queryIntestatari &= " AND Rogante.CodiceFiscale=" & DB.fStr(codfisc)
        queryIntestatari &= " AND Rogante.Sede=" & DB.fStr(sede)
        If annoflusso <> "" Then queryIntestatari &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoflusso)
        If filtroCodiceFlusso.Trim <> "" Then
            queryIntestatari &= " AND Nota.IDImport IN (" & ListaIDSicura(filtroCodiceFlusso) & ")"
        End If
        DB.ExecQry(queryIntestatari, tbl)
        Return tbl
    End Function

    'ottiene le informazioni di una persona
    Public Function PersonaOttieni(ByVal IDImport As String, ByVal soggettoID As String, ByVal flagGiuridica As Boolean) As DataRow
        ' flagGiuridica chooses PersonaGiuridica, resolved by Sede, or PersonaFisica, resolved by
        ' birthplace. Both branches return soggetto_id and IDImport alongside the personal data.
        ' Nothing is returned when no person matches.
        Dim tbl As New DataTable
        Dim query As String
        If flagGiuridica Then
            query = " SELECT PersonaGiuridica.CodiceFiscale, PersonaGiuridica.Denominazione, Comuni.comune, Comuni.provincia, PersonaGiuridica.soggetto_id, PersonaGiuridica.IDImport " & _
                    " FROM PersonaGiuridica " & _
                    " LEFT JOIN Comuni ON PersonaGiuridica.Sede = Comuni.codice_catastale" & _
                    " WHERE PersonaGiuridica.IDImport=" & DB.fNum(IDImport) & _
                    " AND PersonaGiuridica.soggetto_id=" & DB.fNum(soggettoID)
        Else
            query = " SELECT PersonaFisica.CodiceFiscale, PersonaFisica.Cognome, PersonaFisica.Nome, PersonaFisica.Sesso, " & DB.FormatDateDDMMYYYY("PersonaFisica.DataNascita") & " AS DataNascita , Comuni.comune, Comuni.provincia, PersonaFisica.soggetto_id, PersonaFisica.IDImport " & _
                   " FROM PersonaFisica " & _
                   " LEFT JOIN Comuni ON PersonaFisica.LuogoNascita = Comuni.codice_catastale" & _
                   " WHERE PersonaFisica.IDImport=" & DB.fNum(IDImport) & _
                   " AND PersonaFisica.soggetto_id=" & DB.fNum(soggettoID)
        End If
        DB.ExecQry(query, tbl)
        'l'implementazione prevede che il datatable risultante dall'esecuzione conterrà sempre e solo una riga
        If tbl.Rows.Count > 0 Then Return tbl.Rows(0) Else Return Nothing
    End Function

    'Ottiene i recapiti associati ad una persona
    Public Function PersonaOttieniRecapiti(ByVal IDImport As String, ByVal soggettoID As String) As DataTable
        ' The INNER JOIN on TipIndirizzoTipo leaves out any contact row whose TipoIndirizzo has no
        ' description entry.
        Dim query As String = " SELECT TipIndirizzoTipo.Descrizione, Recapito.CAP, Recapito.Comune, Recapito.Provincia, Recapito.Indirizzo " & _
                              " FROM Recapito INNER JOIN TipIndirizzoTipo ON Recapito.TipoIndirizzo = TipIndirizzoTipo.ID " & _
                              " WHERE Recapito.IDImport=" & DB.fNum(IDImport) & _
                              " AND Recapito.soggetto_id=" & DB.fNum(soggettoID)
        Dim tbl As New DataTable
        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    'Ottiene le informazioni di un terreno
    Public Function TerrenoOttieni(ByVal IDImport As String, ByVal refImmobile As String) As DataRow
        ' refImmobile is compared with IDImport & '-' & ref_immobile, so callers pass the
        ' composite key, such as '3-77' from an IDref_immobile column, not the bare ref_immobile.
        ' IDImport is also tested on its own. Descrizione is empty when CodiceEsito is empty, and
        ' otherwise holds the code, ' - ' and the voltura description. DominicaleEuro and
        ' AgrarioEuro are divided by 100, like the rendita.
        Dim query As String = " SELECT Identificativo.sezioneCensuaria, Identificativo.Foglio, Identificativo.Numero, Identificativo.denominatore, Identificativo.subalterno, Identificativo.edificialita, IIf(Terreno.CodiceEsito='','', Terreno.CodiceEsito & ' - ' & TipEsitiVoltura.Descrizione) AS Descrizione, Classamento.Natura,  TipQualitaTerreni.Descrizione AS Qualita, Classamento.Classe, Classamento.Ettari, Classamento.Are, Classamento.Centiare, TipRedditoTipo.Descrizione AS Reddito, Classamento.DominicaleEuro/100 AS DominicaleEuro, Classamento.AgrarioEuro/100 AS AgrarioEuro,Classamento.Qualita AS QualitaTerreno " & _
                              " FROM TipRedditoTipo  RIGHT JOIN ((TipEsitiVoltura  RIGHT JOIN (Classamento  RIGHT JOIN (Identificativo  RIGHT JOIN Terreno ON Identificativo.terreno_id = Terreno.terreno_id)  ON Classamento.terreno_id = Terreno.terreno_id)  ON TipEsitiVoltura.ID = Terreno.CodiceEsito)  LEFT JOIN TipQualitaTerreni ON Classamento.Qualita = TipQualitaTerreni.Qualita)  ON TipRedditoTipo.ID = Classamento.FlagReddito " & _
                              " WHERE Identificativo.IDImport=[Terreno].[IDImport] " & _
                              " AND [Identificativo].[IDImport]=[Terreno].[IDImport]" & _
                              " AND [Terreno].[IDImport]=[Classamento].[IDImport]" & _
                              " AND Terreno.IDImport=" & DB.fNum(IDImport) & _
                              " AND Terreno.IDImport & '-' & Terreno.ref_immobile=" & DB.fStr(refImmobile)
        Dim tbl As New DataTable
        DB.ExecQry(query, tbl)
        'l'implementazione prevede che il datatable risultante dall'esecuzione conterrà sempre e solo una riga
        If tbl.Rows.Count > 0 Then Return tbl.Rows(0) Else Return Nothing
    End Function

    'Ottiene le informazioni di un fabbricato
    Public Function FabbricatoOttieniNota(ByVal IDImport As String, ByVal refImmobile As String) As DataRow
        Dim tbl As New DataTable
        Dim query As String

        ' Unlike the other fabbricato queries, every LEFT JOIN below carries the IDImport match in
        ' its ON clause. Missing classamento, identificativi or address rows therefore leave NULL
        ' columns instead of dropping the fabbricato. refImmobile is the composite
        ' IDImport-ref_immobile key, and Esito is always an empty string here.
        query = "  SELECT IdentificativoDefinitivo.sezioneUrbana, IdentificativoDefinitivo.Foglio, IdentificativoDefinitivo.Numero, " & _
            " IdentificativoDefinitivo.denominatore, IdentificativoDefinitivo.Subalterno, IdentificativoDefinitivo.edificialita, " & _
            " '' AS Esito, TipEsitiVoltura.Descrizione, Classamento.Natura, Classamento.Zona, Classamento.Categoria, " & _
            " Classamento.Classe, Classamento.Vani, Classamento.mc, Classamento.mq, Classamento.Superficie, Classamento.RenditaEuro/100 AS RenditaEuro, " & _
            " Fabbricato.flagGraffato, UbicazioneNota.lotto, UbicazioneNota.edificio, UbicazioneNota.scala, UbicazioneNota.interno1, " & _
            " UbicazioneNota.interno2,UbicazioneNota.Piano1, UbicazioneNota.Piano2, UbicazioneNota.piano3, UbicazioneNota.piano4, UbicazioneNota.toponimo, " & _
            " UbicazioneNota.indirizzo, UbicazioneNota.civico1, UbicazioneNota.civico2, UbicazioneNota.civico3 "

        query &= " FROM (((((Fabbricato "
        query &= "        LEFT JOIN TipEsitiVoltura ON (TipEsitiVoltura.ID = Fabbricato.CodiceEsito))"
        query &= "        LEFT JOIN Classamento ON (Classamento.fabbricato_id = Fabbricato.fabbricato_Id AND Classamento.IDImport = Fabbricato.IDImport))"
        query &= "        LEFT JOIN identificativi ON (Fabbricato.fabbricato_Id = identificativi.fabbricato_id AND Fabbricato.IDImport = identificativi.IDImport))"
        query &= "        LEFT JOIN IdentificativoDefinitivo ON (IdentificativoDefinitivo.identificativi_id = identificativi.identificativi_id AND IdentificativoDefinitivo.IDImport = identificativi.IDImport))"
        query &= "        LEFT JOIN UbicazioneNota ON (Fabbricato.fabbricato_Id = UbicazioneNota.fabbricato_id AND Fabbricato.IDImport = UbicazioneNota.IDImport))"
        query &= " WHERE Fabbricato.IDImport = " & DB.fNum(IDImport)
        query &= "       AND Fabbricato.IDImport & '-' & Fabbricato.ref_immobile=" & DB.fStr(refImmobile)
        DB.ExecQry(query, tbl)

        If tbl.Rows.Count > 0 Then Return tbl.Rows(0) Else Return Nothing
    End Function

    'Ottiene le informazioni di un fabbricato
    Public Function FabbricatoOttieniCatasto(ByVal IDImport As String, ByVal refImmobile As String) As DataRow
        ' Here both UbicazioneNota and UbicazioneCatasto are required by the WHERE equalities, so
        ' a fabbricato lacking either address yields Nothing. Columns carry a Catasto prefix,
        ' distinct from the unprefixed UbicazioneNota names returned by FabbricatoOttieniNota.
        Dim query As String = " SELECT  UbicazioneCatasto.lotto AS CatastoLotto, UbicazioneCatasto.edificio AS CatastoEdificio, UbicazioneCatasto.scala AS CatastoScala, UbicazioneCatasto.interno1 AS CatastoInterno1, " & _
                                       " UbicazioneCatasto.interno2 AS Catastointerno2, UbicazioneCatasto.Piano1 AS CatastoPiano1, UbicazioneCatasto.Piano2 AS CatastoPiano2, UbicazioneCatasto.piano3 AS CatastoPiano3, " & _
                                       " UbicazioneCatasto.piano4 AS CatastoPiano4, UbicazioneCatasto.toponimo AS CatastoToponimo, UbicazioneCatasto.indirizzo AS CatastoIndirizzo, UbicazioneCatasto.civico1 AS CatastoCivico1, " & _
                                       " UbicazioneCatasto.civico2 AS CatastoCivico2, UbicazioneCatasto.civico3 AS CatastoCivico3, UbicazioneCatasto.annotazioni" & _
                                " FROM ((Classamento  RIGHT JOIN (TipEsitiVoltura  RIGHT JOIN (IdentificativoDefinitivo  RIGHT JOIN (Fabbricato  LEFT JOIN identificativi ON Fabbricato.fabbricato_Id = identificativi.fabbricato_id)  ON IdentificativoDefinitivo.identificativi_id = identificativi.identificativi_id)  ON TipEsitiVoltura.ID = Fabbricato.CodiceEsito)  ON Classamento.fabbricato_id = Fabbricato.fabbricato_Id)  LEFT JOIN UbicazioneCatasto ON Fabbricato.fabbricato_Id = UbicazioneCatasto.fabbricato_id)  LEFT JOIN UbicazioneNota ON Fabbricato.fabbricato_Id = UbicazioneNota.fabbricato_id" & _
                                " WHERE Fabbricato.IDImport=Classamento.IDImport " & _
                                " AND Fabbricato.IDImport=IDentificativi.IDImport " & _
                                " AND Fabbricato.IDImport=UbicazioneNota.IDImport " & _
                                " AND Fabbricato.IDImport=UbicazioneCatasto.IDImport " & _
                                " AND identificativi.IDImport=IdentificativoDefinitivo.IDImport " & _
                                " AND Fabbricato.IDImport= " & DB.fNum(IDImport) & _
                                " AND Fabbricato.IDImport & '-' & Fabbricato.ref_immobile=" & DB.fStr(refImmobile)
        Dim tbl As New DataTable
        DB.ExecQry(query, tbl)
        'l'implementazione prevede che il datatable risultante dall'esecuzione conterrà sempre e solo una riga
        If tbl.Rows.Count > 0 Then Return tbl.Rows(0) Else Return Nothing
    End Function

    'Restituisce le note rispondenti ai parametri passati
    Public Function NotaRicerca(ByVal anno As String, ByVal dataatto As String, ByVal esito As String, ByVal numero As String, ByVal rogante As String, ByVal filtoCodiceFlusso As String) As DataTable
        ' A note is listed only when it has a trascrizione and a rogante in its own import,
        ' because of the WHERE equalities. anno filters YEAR(Nota.Anno) as a number. dataatto has
        ' every '/' removed before an exact text comparison, so aa/bb/cccc is compared as
        ' aabbcccc. esito and numero must be equal, and rogante is a contains match.
        Dim query As String = " SELECT Nota.IDImport," & DB.FormatDateMMYYYY("DatiGenerali.DataIniziale") & " AS PeriodoFlusso, Nota.TipoNota, Nota.NumeroNota, Nota.ProgressivoNota,YEAR(Nota.Anno) AS Anno," & DB.FormatDateDDMMYYYY("Nota.DataValiditaAtto") & " AS DataValiditaAtto,TipEsitoNota.Descrizione AS DescrizioneEsitoNota , Rogante.CognomeNome, Nota.EsitoNota " &
                                " FROM ((((trascrizione  RIGHT JOIN Nota ON trascrizione.trascrizione_ID = Nota.trascrizione_id)  LEFT JOIN Rogante ON trascrizione.trascrizione_ID = Rogante.trascrizione_Id)  LEFT JOIN Comuni ON Rogante.Sede = Comuni.codice_catastale)  LEFT JOIN TipEsitoNota ON Nota.EsitoNota=TipEsitoNota.ID) LEFT JOIN DatiGenerali ON Nota.IDImport=DatiGenerali.IDImport" & _
                                " WHERE  Nota.IDImport=trascrizione.IDImport " & _
                                " AND trascrizione.IDimport=rogante.IDimport"
        If anno <> "" Then query &= " AND YEAR(Nota.Anno)=" & DB.fNum(anno)
        If dataatto <> "" Then query &= " AND DataValiditaAtto=" & DB.fStr(dataatto.Replace("/", ""))
        If esito <> "" Then query &= " AND EsitoNota=" & DB.fStr(esito)
        If numero <> "" Then query &= " AND NumeroNota=" & DB.fStr(numero)
        If rogante <> "" Then query &= " AND CognomeNome LIKE " & DB.fStr("%" & rogante & "%")
        If filtoCodiceFlusso.Trim <> "" Then
            query &= " AND Nota.IDImport IN (" & ListaIDSicura(filtoCodiceFlusso) & ")"
        End If
        Dim tbl As New DataTable
        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    'Ottiene le informazioni di una nota
    Public Function NotaOttieni(ByVal IDImport As String, ByVal Numero As String) As DataRow
        ' Uses the same joins and import tests as NotaRicerca, keyed by IDImport and NumeroNota.
        ' Nothing is returned when the note has no trascrizione or rogante in that import.
        Dim query As String = " SELECT Nota.IDImport, Nota.NumeroNota, Nota.TipoNota, Nota.ProgressivoNota,YEAR(Nota.Anno) AS Anno," & DB.FormatDateDDMMYYYY("Nota.DataValiditaAtto") & " AS DataValiditaAtto, " & DB.FormatDateDDMMYYYY("Nota.DataPresentazioneAtto") & " AS DataPresentazioneAtto, Nota.EsitoNota, " & DB.FormatDateDDMMYYYY("Nota.DataRegistrazioneInAtti") & " AS DataRegistrazioneInAtti, Nota.NumeroRepertorio, trascrizione.registrazionedifferita, trascrizione.dataIndifferita, Rogante.CognomeNome, Rogante.CodiceFiscale, Comuni.comune, Comuni.provincia,TipEsitoNota.Descrizione AS DescrizioneEsitoNota " &
                              " FROM (((trascrizione  RIGHT JOIN Nota ON trascrizione.trascrizione_ID = Nota.trascrizione_id)  LEFT JOIN Rogante ON trascrizione.trascrizione_ID = Rogante.trascrizione_Id)  LEFT JOIN Comuni ON Rogante.Sede = Comuni.codice_catastale)  LEFT JOIN TipEsitoNota ON Nota.EsitoNota=TipEsitoNota.ID" &
                              " WHERE Nota.IDImport=" & DB.fNum(IDImport) & _
                              " AND Nota.NumeroNota=" & DB.fStr(Numero) & _
                              " AND Nota.IDImport=trascrizione.IDImport " & _
                              " AND trascrizione.IDimport=rogante.IDimport"
        Dim tbl As New DataTable
        DB.ExecQry(query, tbl)
        'l'implementazione prevede che il datatable risultante dall'esecuzione conterrà sempre e solo una riga
        If tbl.Rows.Count > 0 Then Return tbl.Rows(0) Else Return Nothing
    End Function


    'Ottiene gli immobili titolati associati ad una nota
    Public Function NotaOttieniImmobili(ByVal IDImport As String, ByVal Numero As String, ByVal listaImmobili As List(Of ImmobiliSoggettiTitolari)) As DataTable
        Dim tbl As New DataTable
        Dim query As String

        ' Resolves the note to its variations in two steps: the trascrizione_id values of the
        ' note, then the variazione_id of those transcriptions, each list placed after IN. These
        ' ids are not combined with IDImport, so the main query also fixes Terreno.IDImport and
        ' Fabbricato.IDImport to the note's import.
        Dim listaTitolarita As String = DB.JoinCode("Nota", "trascrizione_id", " WHERE IDImport=" & DB.fNum(IDImport) & " AND NumeroNota=" & DB.fStr(Numero), False)
        listaTitolarita = DB.JoinCode("trascrizione", "variazione_id", " WHERE trascrizione_id IN " & listaTitolarita, False)

        ' Terreni and fabbricati share one column layout. sezioneUrbana is aliased as
        ' sezioneCensuaria, ref_immobile holds the composite IDImport-ref_immobile key, and Lotto
        ' starts empty. Esito reads 'Voltura eseguita' when CodiceEsito is empty, and RenditaEuro
        ' is divided by 100.
        query = " SELECT Terreno.IDImport,Terreno.IDImport & '-' & Terreno.ref_immobile AS ref_immobile,'' AS Lotto,'Terreno' AS Immobile, Classamento.Categoria, Identificativo.sezioneCensuaria, Identificativo.Foglio, Identificativo.Numero, Identificativo.subalterno, Terreno.CodiceEsito, IIF(Terreno.CodiceEsito ='','Voltura eseguita', '') AS Esito,IIF(Terreno.CodiceEsito ='','', Terreno.CodiceEsito & ' - ' & TipEsitiVoltura.Descrizione) AS Descrizione,Classamento.RenditaEuro/100 AS RenditaEuro " & _
                " FROM (TipEsitiVoltura  RIGHT JOIN (Classamento  RIGHT JOIN (Identificativo  RIGHT JOIN (Terreno  LEFT JOIN immobili ON Terreno.immobili_id = immobili.immobili_id)  ON Identificativo.terreno_id = Terreno.terreno_id)  ON Classamento.terreno_id = Terreno.terreno_id) ON TipEsitiVoltura.ID = Terreno.CodiceEsito) " & _
                " WHERE immobili.IDImport = terreno.IDImport " & _
                " AND Terreno.IDImport = Classamento.IDImport " & _
                " AND Terreno.IDImport = Identificativo.IDImport" & _
                " AND immobili.variazione_id IN " & listaTitolarita & _
                " AND Terreno.IDImport=" & DB.fNum(IDImport) & " UNION SELECT Fabbricato.IDImport,Fabbricato.IDImport & '-' & Fabbricato.ref_immobile AS ref_immobile,'' AS Lotto,'Fabbricato' AS Immobile, Classamento.Categoria, IdentificativoDefinitivo.sezioneUrbana AS sezioneCensuaria, IdentificativoDefinitivo.Foglio, IdentificativoDefinitivo.Numero, IdentificativoDefinitivo.subalterno, Fabbricato.CodiceEsito, IIF(Fabbricato.CodiceEsito ='','Voltura eseguita', '') AS Esito,IIF(Fabbricato.CodiceEsito ='','', Fabbricato.CodiceEsito & ' - ' & TipEsitiVoltura.Descrizione) AS Descrizione,Classamento.RenditaEuro/100 AS RenditaEuro " & _
                " FROM IdentificativoDefinitivo  RIGHT JOIN ((TipEsitiVoltura  RIGHT JOIN (Classamento  RIGHT JOIN (Fabbricato  LEFT JOIN immobili ON Fabbricato.immobili_id = immobili.immobili_id)  ON Classamento.fabbricato_id = Fabbricato.fabbricato_id)  ON TipEsitiVoltura.ID = Fabbricato.CodiceEsito)  LEFT JOIN identificativi ON Fabbricato.fabbricato_Id = identificativi.fabbricato_id)  ON IdentificativoDefinitivo.identificativi_id = identificativi.identificativi_id " & _
                " WHERE Fabbricato.IDImport=identificativi.IDImport " & _
                " AND identificativi.IDImport=IdentificativoDefinitivo.IDImport " & _
                " AND immobili.IDImport=Fabbricato.IDImport " & _
                " AND Fabbricato.IDImport=Classamento.IDImport " & _
                " AND immobili.variazione_id IN " & listaTitolarita & _
                " AND Fabbricato.IDImport=" & DB.fNum(IDImport)

        DB.ExecQry(query, tbl)

        ' For each entry, the ref_immobile column with the entry's RefImmobile, and the Lotto
        ' column with the entry's Lotto, are handed to Fn.DatatableAggiornaColonne; RefImmobile
        ' and ref_immobile share the IDImport-ref_immobile form. The entries come from SettaLotto
        ' through NotaOttieniIntestatari, and For Each over Nothing throws, so that method has to
        ' run first.
        For Each immobile As ImmobiliSoggettiTitolari In listaImmobili
            Fn.DatatableAggiornaColonne(tbl, "ref_immobile", immobile.RefImmobile, "Lotto", immobile.Lotto)
        Next

        Return tbl
    End Function

    'Ottiene gli intestatari di una nota
    Public Function NotaOttieniIntestatari(ByVal IDImport As String, ByVal Numero As String, ByRef lstTitolarita As List(Of ImmobiliSoggettiTitolari)) As DataTable
        Dim tbl As DataTable = Nothing
        Dim query As String

        'Nota: per ottenere i soggetti confrontati con gli immobili su cui hanno titolarita, va obbligatoriamente 
        'filtrato sui fabbricati o terreni, altrimenti può capitare che vengano visualizzati intestatari senza immobili associati, o viceversa
        query = " SELECT Fabbricato.IDImport & '-' & Fabbricato.ref_immobile AS RefImm" & _
                " FROM (trascrizione INNER JOIN Nota ON trascrizione.trascrizione_ID = Nota.trascrizione_id) " & _
                " INNER JOIN (immobili " & _
                " INNER JOIN Fabbricato ON immobili.immobili_id = Fabbricato.Immobili_Id)" & _
                " ON trascrizione.variazione_ID = immobili.variazione_id" & _
                " WHERE Nota.IDImport = trascrizione.IDImport " & _
                " AND trascrizione.IDImport = immobili.IDImport " & _
                " AND immobili.IDImport = Fabbricato.IDImport " & _
                " AND nota.IDImport = " & DB.fNum(IDImport) & _
                " AND trascrizione.IDImport = " & DB.fNum(IDImport) & _
                " AND immobili.IDImport = " & DB.fNum(IDImport) & _
                " AND Fabbricato.IDImport = " & DB.fNum(IDImport) & _
                " AND Nota.NumeroNota= " & DB.fStr(Numero) & _
                " UNION " & _
                " SELECT Terreno.IDImport & '-' & Terreno.ref_immobile AS RefImm" & _
                " FROM (trascrizione  " & _
                " INNER JOIN Nota ON trascrizione.trascrizione_ID = Nota.trascrizione_id)  " & _
                " INNER JOIN (immobili  " & _
                " INNER JOIN Terreno ON immobili.immobili_id = Terreno.Immobili_Id)  " & _
                " ON trascrizione.variazione_ID = immobili.variazione_id" & _
                " WHERE Nota.IDImport=trascrizione.IDImport " & _
                " AND trascrizione.IDImport=immobili.IDImport " & _
                " AND immobili.IDImport=Terreno.IDImport " & _
                " AND nota.IDImport = " & DB.fNum(IDImport) & _
                " AND trascrizione.IDImport = " & DB.fNum(IDImport) & _
                " AND immobili.IDImport = " & DB.fNum(IDImport) & _
                " AND Terreno.IDImport = " & DB.fNum(IDImport) & _
                " AND Nota.NumeroNota= " & DB.fStr(Numero)
        DB.ExecQry(query, tbl)

        Dim lstImm As String = DB.JoinResults(tbl, True)


        ' Four halves are joined by UNION: physical and legal persons, each once through
        ' Acquisizione labelled Favore and once through Cessione labelled Contro. Possesso is the
        ' numerator divided by the denominator times 1000, shown with Format 'Percent': numerator
        ' 500 and denominator 1 give 0.5, shown as 50.00%. Lotto starts as the
        ' IDImport-ref_immobile key, and ORDER BY 1,5 sorts by that key, then by codice fiscale.
        query = "SELECT Titolarita.IDImport & '-' & Titolarita.ref_immobile AS Lotto,PersonaFisica.IDImport, PersonaFisica.soggetto_id,'Persona fisica' AS Tipo,PersonaFisica.CodiceFiscale , PersonaFisica.Cognome & ' ' & PersonaFisica.Nome AS Denominazione,'Favore' AS Titolarita,TipCodiciDiritto.Descrizione AS Diritto,Format(" & DB.ValueIfNull("Acquisizione.QuotaNumeratore", "0", True) & "/(" & DB.ValueIfNull("Acquisizione.QuotaDenominatore", "1", True) & "*1000),'Percent') AS Possesso, TipRegime.Descrizione AS Regime " & _
            " FROM (((datiTitolarita  " & _
            " INNER JOIN (Titolarita  " & _
            " INNER JOIN Acquisizione ON Titolarita.titolarita_id = Acquisizione.titolarita_id)  " & _
            " ON datiTitolarita.datiTitolarita_id = Titolarita.datiTitolarita_id)  " & _
            " INNER JOIN PersonaFisica ON datiTitolarita.soggetto_id = PersonaFisica.soggetto_id) " & _
            " LEFT JOIN TipCodiciDiritto ON Acquisizione.CodiceDiritto=TipCodiciDiritto.ID)" & _
            " LEFT JOIN TipRegime ON Acquisizione.regime=TipRegime.ID" & _
            " WHERE Acquisizione.IDImport=Titolarita.IDImport " & _
            " AND Titolarita.IDImport=DAtiTitolarita.IDImport  " & _
            " AND DatiTitolarita.IDImport=PersonaFisica.IDImport " & _
            " AND Titolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND DAtiTitolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND PersonaFisica.IDImport=" & DB.fNum(IDImport) & _
            " AND Acquisizione.IDImport=" & DB.fNum(IDImport) & _
            " AND Titolarita.IDImport & '-' & Titolarita.ref_immobile IN " & lstImm & _
            " UNION  " & _
            " SELECT Titolarita.IDImport & '-' & Titolarita.ref_immobile AS Lotto,PersonaFisica.IDImport, PersonaFisica.soggetto_id,'Persona fisica' AS Tipo,PersonaFisica.CodiceFiscale , PersonaFisica.Cognome & ' ' & PersonaFisica.Nome AS Denominazione,'Contro' AS Titolarita,TipCodiciDiritto.Descrizione AS Diritto,Format(" & DB.ValueIfNull("Cessione.QuotaNumeratore", "0", True) & "/(" & DB.ValueIfNull("Cessione.QuotaDenominatore", "1", True) & "*1000),'Percent') AS Possesso, TipRegime.Descrizione AS Regime " & _
            " FROM (((datiTitolarita  " & _
            " INNER JOIN (Titolarita INNER JOIN Cessione ON Titolarita.titolarita_id = Cessione.titolarita_id)  " & _
            " ON datiTitolarita.datiTitolarita_id = Titolarita.datiTitolarita_id)  " & _
            " INNER JOIN PersonaFisica ON datiTitolarita.soggetto_id = PersonaFisica.soggetto_id) " & _
            " LEFT JOIN TipCodiciDiritto ON Cessione.CodiceDiritto=TipCodiciDiritto.ID)" & _
            " LEFT JOIN TipRegime ON Cessione.regime=TipRegime.ID" & _
            " WHERE Cessione.IDImport=Titolarita.IDImport " & _
            " AND Titolarita.IDImport=DAtiTitolarita.IDImport  " & _
            " AND DatiTitolarita.IDImport=PersonaFisica.IDImport " & _
             " AND Titolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND DAtiTitolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND PersonaFisica.IDImport=" & DB.fNum(IDImport) & _
            " AND Cessione.IDImport=" & DB.fNum(IDImport) & _
            " AND Titolarita.IDImport & '-' & Titolarita.ref_immobile IN " & lstImm & _
            " UNION " & _
            " SELECT Titolarita.IDImport & '-' & Titolarita.ref_immobile AS Lotto,PersonaGiuridica.IDImport, PersonaGiuridica.soggetto_id,'Persona giuridica' AS Tipo,PersonaGiuridica.CodiceFiscale,PersonaGiuridica.Denominazione , 'Favore' AS Titolarita,TipCodiciDiritto.Descrizione AS Diritto,Format(" & DB.ValueIfNull("Acquisizione.QuotaNumeratore", "0", True) & "/(" & DB.ValueIfNull("Acquisizione.QuotaDenominatore", "1", True) & "*1000),'Percent') AS Possesso, TipRegime.Descrizione AS Regime" & _
            " FROM (((datiTitolarita  " & _
            " INNER JOIN (Titolarita  " & _
            " INNER JOIN Acquisizione ON Titolarita.titolarita_id = Acquisizione.titolarita_id)  " & _
            " ON datiTitolarita.datiTitolarita_id = Titolarita.datiTitolarita_id)  " & _
            " INNER JOIN PersonaGiuridica ON datiTitolarita.soggetto_id = PersonaGiuridica.soggetto_id)" & _
            " LEFT JOIN TipCodiciDiritto ON Acquisizione.CodiceDiritto=TipCodiciDiritto.ID)" & _
            " LEFT JOIN TipRegime ON Acquisizione.regime=TipRegime.ID" & _
            " WHERE Acquisizione.IDImport=Titolarita.IDImport " & _
            " AND Titolarita.IDImport=DAtiTitolarita.IDImport  " & _
            " AND DatiTitolarita.IDImport=PersonaGiuridica.IDImport " & _
             " AND Titolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND DAtiTitolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND PersonaGiuridica.IDImport=" & DB.fNum(IDImport) & _
            " AND Acquisizione.IDImport=" & DB.fNum(IDImport) & _
            " AND Titolarita.IDImport & '-' & Titolarita.ref_immobile IN " & lstImm & _
            " UNION " & _
            " SELECT Titolarita.IDImport & '-' & Titolarita.ref_immobile AS Lotto,PersonaGiuridica.IDImport, PersonaGiuridica.soggetto_id,'Persona giuridica' AS Tipo,PersonaGiuridica.CodiceFiscale,PersonaGiuridica.Denominazione, 'Contro' AS Titolarita,TipCodiciDiritto.Descrizione AS Diritto,Format(" & DB.ValueIfNull("Cessione.QuotaNumeratore", "0", True) & "/(" & DB.ValueIfNull("Cessione.QuotaDenominatore", "1", True) & "*1000),'Percent') AS Possesso, TipRegime.Descrizione AS Regime " & _
            " FROM (((datiTitolarita  " & _
            " INNER JOIN (Titolarita  " & _
            " INNER JOIN Cessione ON Titolarita.titolarita_id = Cessione.titolarita_id)  " & _
            " ON datiTitolarita.datiTitolarita_id = Titolarita.datiTitolarita_id)  " & _
            " INNER JOIN PersonaGiuridica ON datiTitolarita.soggetto_id = PersonaGiuridica.soggetto_id)" & _
            " LEFT JOIN TipCodiciDiritto ON Cessione.CodiceDiritto=TipCodiciDiritto.ID)" & _
            " LEFT JOIN TipRegime ON Cessione.regime=TipRegime.ID" & _
            " WHERE  Cessione.IDImport=Titolarita.IDImport " & _
            " AND Titolarita.IDImport=DAtiTitolarita.IDImport  " & _
            " AND DatiTitolarita.IDImport=PersonaGiuridica.IDImport " & _
              " AND Titolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND DAtiTitolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND PersonaGiuridica.IDImport=" & DB.fNum(IDImport) & _
            " AND Cessione.IDImport=" & DB.fNum(IDImport) & _
            " AND Titolarita.IDImport & '-' & Titolarita.ref_immobile IN " & lstImm & _
            " ORDER BY 1,5"
        DB.ExecQry(query, tbl)

        ' tbl is handed to SettaLotto, and the group list it returns reaches the caller through
        ' the ByRef lstTitolarita, which NotaOttieniImmobili later reads.
        lstTitolarita = SettaLotto(tbl)

        Return tbl
    End Function

    ''' <summary>
    ''' The first pass groups rows by their Lotto value, still the IDImport-ref_immobile key, into
    ''' ImmobiliSoggettiTitolari entries. Each entry holds one TitolaritaSoggetto per row, carrying
    ''' soggetto_id, Titolarita and Possesso. The second pass gives each group its lot, in list
    ''' order.
    ''' </summary>
    Public Function SettaLotto(ByRef tbl As DataTable) As List(Of ImmobiliSoggettiTitolari)
        Dim coll As New List(Of ImmobiliSoggettiTitolari)
        For Each row As DataRow In tbl.Rows
            Dim tit As New TitolaritaSoggetto
            tit.SoggettoID = row("soggetto_id").ToString
            tit.Titolarita = row("Titolarita").ToString
            tit.Quota = row("Possesso").ToString

            ' A result of -1 from CercaImmobile starts a new group; any other value is used as the
            ' index of the existing group for this key.
            Dim indiceImmobile As Integer = ImmobiliSoggettiTitolari.CercaImmobile(coll, row("Lotto").ToString)

            If indiceImmobile = -1 Then
                Dim immSogg As New ImmobiliSoggettiTitolari
                immSogg.ElencoTitolarita.Add(tit)
                immSogg.RefImmobile = row("Lotto").ToString
                coll.Add(immSogg)
            Else
                coll(indiceImmobile).ElencoTitolarita.Add(tit)
            End If
        Next

        Dim numeroLotto As Integer = 0
        ' Groups are visited in the order they were first seen, which follows the row order of
        ' tbl. Each group's Lotto is set inside this loop, so when index i is examined the groups
        ' before it already have theirs. For example, if the call returns '' for groups 0 and 2
        ' and '1' for group 1, group 0 gets 1. Group 1 then takes '1' and its rows go to
        ' Fn.DatatableEliminaRighe, and group 2 gets 2.
        For i As Integer = 0 To coll.Count - 1
            Dim strLotto As String = ImmobiliSoggettiTitolari.OttieniLottoImmobileStessaTitolarita(coll, i)
            If strLotto = "" Then
                numeroLotto += 1
                strLotto = numeroLotto.ToString
                Fn.DatatableAggiornaColonne(tbl, "Lotto", coll(i).RefImmobile, "Lotto", strLotto)
            Else
                Fn.DatatableEliminaRighe(tbl, "Lotto", coll(i).RefImmobile)
            End If
            coll(i).Lotto = strLotto
        Next

        Return coll
    End Function

    'PERIODO FLUSSI
    Public Shared Function OttieniPeriodiFlussi()
        ' Shared, so it reads none of the instance key lists. No return type is declared, so
        ' callers receive the DataTable as Object, with one row per run of equal Periodo values
        ' and IDImport holding the comma-joined flow ids of that run.
        Dim tbl As New DataTable
        Dim query As String
        Dim tblPeriodi As New DataTable
        Dim periodo As String

        periodo = ""
        'OTTIENE PER OGNI PROVINCIA, L'ULTIMO PERIODO lavorato 
        query = "SELECT DatiGenerali.IDImport, " & DB.FormatDateMMYYYY("DatiGenerali.DataIniziale") & " AS Periodo FROM DatiGenerali " & _
             "ORDER BY " & DB.FormatDateYYYYMMDD("DatiGenerali.DataIniziale") & " DESC"
        DB.ExecQry(query, tblPeriodi)

        tbl.Columns.Add("IDImport", GetType(String))
        tbl.Columns.Add("Periodo", GetType(String))
        ' Rows arrive sorted by DataIniziale descending, and a Periodo equal to the previous row's
        ' is appended to the last output row, so equal periods merge only when adjacent. For
        ' example, rows (7,P1), (4,P1), (2,P2) give '7,4' for P1 and '2' for P2. That comma form
        ' is the one ListaIDSicura accepts.
        For Each immRow As DataRow In tblPeriodi.Rows
            If immRow("Periodo").ToString <> periodo Then
                periodo = immRow("Periodo").ToString
                tbl.Rows.Add(immRow("IDImport").ToString, immRow("Periodo").ToString)
            Else
                Dim row As DataRow = tbl.Rows(tbl.Rows.Count - 1)
                row("IDImport") &= "," & immRow("IDImport").ToString
            End If
        Next

        Return tbl
    End Function

    Public Function OttieniRiepilogoFlussi() As DataTable
        ' Produces one row per DatiGenerali entry, because Comuni is RIGHT JOINed and the counters
        ' are LEFT JOINed; DatiRichiesta is joined but contributes no columns.
        Dim query As String = " SELECT DatiGenerali.IDImport, DatiGenerali.CodiceAmministrativo, " & DB.FormatDateDDMMYYYY("DatiGenerali.DataIniziale") & " AS DataIniziale," & DB.FormatDateDDMMYYYY("DatiGenerali.DataFinale") & " AS DataFinale, " & DB.FormatDateDDMMYYYY("DatiGenerali.DataEstrazioneConservatoria") & " AS DataEstrazioneConservatoria," & DB.FormatDateDDMMYYYY("DatiGenerali.DataEstrazioneCatasto") & " AS DataEstrazioneCatasto, Comuni.comune, Comuni.provincia, Comuni.cap, Contatori.N_Note, Contatori.N_NoteRegistrate, Contatori.N_NoteScaricate, Contatori.N_ImmobiliTrattati, Contatori.N_Particelle, Contatori.N_Fabbricati " & _
                               " FROM Comuni  RIGHT JOIN ((DatiGenerali  LEFT JOIN Contatori ON DatiGenerali.IDImport = Contatori.IDImport)  LEFT JOIN DatiRichiesta ON Contatori.IDImport = DatiRichiesta.IDImport)  ON Comuni.codice_catastale = DatiGenerali.CodiceAmministrativo "
        Dim tbl As New DataTable
        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Removes the rows of the given import from each import-scoped table, with one DELETE per
    ''' table, each a separate DB.ExecQry call run one after another. A table carrying IDImport that
    ''' has no DELETE here keeps its rows after the flow is removed.
    ''' </summary>
    Public Sub EliminaFlusso(ByVal IDImport As String)
        Dim strSQL As String
        strSQL = "DELETE FROM Acquisizione WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Cessione WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Classamento WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Contatori WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        ' DatiGenerali rows go too, so the import disappears from OttieniPeriodiFlussi,
        ' OttieniRiepilogoFlussi and every year filter that joins DatiGenerali.
        strSQL = "DELETE FROM DatiGenerali WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM DatiOut WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM DatiPresenti WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM DatiRichiesta WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM datiTitolarita WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Fabbricato WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Identificativi WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Identificativo WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM IdentificativoDefinitivo WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM IdentificativoProvvisorio WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM immobili WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM nota WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM notaRettificata WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM PersonaFisica WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM PersonaGiuridica WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM PostRegistrazione WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM PreRegistrazione WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Recapito WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Rogante WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Soggetti WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Soggetto WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Terreno WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Titolarita WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM Trascrizione WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM UbicazioneCatasto WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM UbicazioneNota WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM variazione WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)

        strSQL = "DELETE FROM variazioni WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(strSQL)
    End Sub

    'Restituisce le informazioni anagrafiche dell'intestatario inizializzato
    Public Function SoggettoInizializzatoOttieniAnagrafica(ByVal personaFisica As Boolean) As DataRow
        ' Reads elencoSoggetto, which IntestatarioInizializzaChiavi sets. TOP 1 has no ORDER BY,
        ' so when the person appears in several imports, which matching row comes back is not
        ' fixed by the query. The legal-person branch returns every PersonaGiuridica column
        ' without the Comuni lookup.
        Dim query As String
        If personaFisica Then
            query = " SELECT TOP 1 PersonaFisica.IDImport,PersonaFisica.soggetto_id,PersonaFisica.Cognome,PersonaFisica.Nome,PersonaFisica.Sesso," & DB.FormatDateDDMMYYYY("PersonaFisica.DataNascita") & " AS DataNascita,PersonaFisica.CodiceFiscale,Comuni.comune,Comuni.provincia,Comuni.cap " & _
                    " FROM PersonaFisica LEFT JOIN Comuni ON PersonaFisica.LuogoNascita=Comuni.codice_catastale" & _
                    " WHERE PersonaFisica.IDImport & '-' & PersonaFisica.soggetto_id IN " & elencoSoggetto
        Else
            query = " SELECT TOP 1 PersonaGiuridica.*  " & _
                     " FROM PersonaGiuridica  " & _
                     " WHERE PersonaGiuridica.IDImport & '-' & PersonaGiuridica.soggetto_id IN " & elencoSoggetto
        End If
        Dim tbl As New DataTable
        DB.ExecQry(query, tbl)
        If tbl.Rows.Count > 0 Then
            Return tbl.Rows(0)
        Else
            Return Nothing
        End If
    End Function

    Public Function SoggettoInizializzatoOttieniNote(ByVal anno As String) As DataTable
        Dim tbl As New DataTable
        Dim query As String
        ' Selects notes whose variation has a subject group containing the initialised person.
        ' Each table is restricted to elencoIDImport and linked by IDImport equality, and Soggetto
        ' is matched against elencoSoggetto. The INNER JOIN on Rogante leaves out notes without a
        ' rogante. anno filters YEAR(Nota.Anno), and an empty string, as
        ' StampaDettaglioNoteIntestatarioInizializzato passes, returns every year.
        query = " SELECT DISTINCT Nota.IDImport, Nota.NumeroNota," & DB.FormatDateDDMMYYYY("Nota.DataValiditaAtto") & " AS DataAtto,Nota.NumeroRepertorio,Rogante.CognomeNome " & _
                " FROM ((variazione  INNER JOIN (Soggetti  INNER JOIN Soggetto ON Soggetti.soggetti_id = Soggetto.soggetti_id)  ON variazione.variazione_id = Soggetti.variazione_id)  INNER JOIN (trascrizione  INNER JOIN Nota ON trascrizione.trascrizione_ID = Nota.trascrizione_id)  ON variazione.variazione_id = trascrizione.variazione_ID)  INNER JOIN Rogante ON trascrizione.trascrizione_Id = Rogante.trascrizione_Id " & _
                " WHERE Nota.IDImport=trascrizione.IDImport " & _
                " AND Trascrizione.IDImport=Variazione.IDImport " & _
                " AND Variazione.IDImport=Soggetti.IDImport " & _
                " AND Soggetti.IDImport=Soggetto.IDImport " & _
                " AND Rogante.IDImport=trascrizione.IDImport " & _
                " AND Trascrizione.IDImport IN " & elencoIDImport & _
                " AND Variazione.IDImport IN " & elencoIDImport & _
                " AND Nota.IDImport IN " & elencoIDImport & _
                " AND Soggetti.IDImport IN " & elencoIDImport & _
                " AND Soggetto.IDImport IN " & elencoIDImport & _
                " AND Rogante.IDImport IN " & elencoIDImport & _
                " AND Soggetto.IDImport & '-' & Soggetto.soggetto_id IN " & elencoSoggetto
        If anno <> "" Then query &= " AND Year(Nota.Anno)=" & DB.fNum(anno)
        DB.ExecQry(query, tbl)
        Return tbl
    End Function

    'Restituisce i terreni e i fabbricati associati ad una nota
    Public Function DichiarazioneNotaOttieniImmobili(ByVal IDImport As String, ByVal Numero As String, ByVal listaImmobiliSoggetti As List(Of ImmobiliSoggettiTitolari)) As DataTable
        Dim tbl As DataTable
        Dim query As String

        ' Uses the same two-step note-to-variation resolution and UNION layout as
        ' NotaOttieniImmobili, but without rendita or esito columns and with empty Titolarita,
        ' Possesso, Diritto and EstremiTitolo columns. ORDER BY 2 sorts by the composite
        ' ref_immobile key.
        Dim listaTitolarita As String = DB.JoinCode("Nota", "trascrizione_id", " WHERE IDImport=" & DB.fNum(IDImport) & " AND NumeroNota=" & DB.fStr(Numero), False)
        listaTitolarita = DB.JoinCode("trascrizione", "variazione_id", " WHERE trascrizione_id IN " & listaTitolarita, False)

        query = " SELECT Terreno.IDImport,Terreno.IDImport & '-' & Terreno.ref_immobile AS ref_immobile,'' AS Lotto,'Terreno' AS Immobile, Classamento.Categoria, Identificativo.sezioneCensuaria, Identificativo.Foglio, Identificativo.Numero, Identificativo.subalterno,'' AS Titolarita,'' AS Possesso,'' AS Diritto,'' AS EstremiTitolo " & _
                " FROM (TipEsitiVoltura  RIGHT JOIN (Classamento  RIGHT JOIN (Identificativo  RIGHT JOIN (Terreno  LEFT JOIN immobili ON Terreno.immobili_id = immobili.immobili_id)  ON Identificativo.terreno_id = Terreno.terreno_id)  ON Classamento.terreno_id = Terreno.terreno_id) ON TipEsitiVoltura.ID = Terreno.CodiceEsito) " & _
                " WHERE immobili.IDImport = terreno.IDImport " & _
                " AND Terreno.IDImport = Classamento.IDImport " & _
                " AND Terreno.IDImport = Identificativo.IDImport" & _
                " AND immobili.variazione_id IN " & listaTitolarita & _
                " AND Terreno.IDImport=" & DB.fNum(IDImport) & " UNION SELECT Fabbricato.IDImport,Fabbricato.IDImport & '-' & Fabbricato.ref_immobile AS ref_immobile,'' AS Lotto,'Fabbricato' AS Immobile, Classamento.Categoria, IdentificativoDefinitivo.sezioneUrbana AS sezioneCensuaria, IdentificativoDefinitivo.Foglio, IdentificativoDefinitivo.Numero, IdentificativoDefinitivo.subalterno,'' AS Titolarita,'' AS Possesso,'' AS Diritto,'' AS EstremiTitolo " & _
                " FROM IdentificativoDefinitivo  RIGHT JOIN ((TipEsitiVoltura  RIGHT JOIN (Classamento  RIGHT JOIN (Fabbricato  LEFT JOIN immobili ON Fabbricato.immobili_id = immobili.immobili_id)  ON Classamento.fabbricato_id = Fabbricato.fabbricato_id)  ON TipEsitiVoltura.ID = Fabbricato.CodiceEsito)  LEFT JOIN identificativi ON Fabbricato.fabbricato_Id = identificativi.fabbricato_id)  ON IdentificativoDefinitivo.identificativi_id = identificativi.identificativi_id " & _
                " WHERE Fabbricato.IDImport=identificativi.IDImport " & _
                " AND identificativi.IDImport=IdentificativoDefinitivo.IDImport " & _
                " AND immobili.IDImport=Fabbricato.IDImport " & _
                " AND Fabbricato.IDImport=Classamento.IDImport " & _
                " AND immobili.variazione_id IN " & listaTitolarita & _
                " AND Fabbricato.IDImport=" & DB.fNum(IDImport) & _
                " ORDER BY 2"
        tbl = New DataTable
        DB.ExecQry(query, tbl)

        'la query finale restituisce solo le coppie fabbricato-terreno per le quali vi è titolarità.
        'il filtro aggiunge quelle non titolarizzate
        For Each immobileSoggetto As ImmobiliSoggettiTitolari In listaImmobiliSoggetti
            Fn.DatatableAggiornaColonne(tbl, "ref_immobile", immobileSoggetto.RefImmobile, "Lotto", immobileSoggetto.Lotto)
        Next

        Return tbl
    End Function

    ''' <summary>
    ''' tbl is ByRef and is replaced twice: first with the note's immobile keys, then with the
    ''' titolarita rows. The caller finally receives the titolarita rows, with Lotto renumbered by
    ''' DichiarazioneSettaOrdine, whose list is returned.
    ''' </summary>
    Public Function DichiarazioneNotaOttieniIntestatari(ByVal IDImport As String, ByVal Numero As String, ByRef tbl As DataTable, ByVal filtroSoloSoggettiAttivi As Boolean) As List(Of ImmobiliSoggettiTitolari)
        Dim query As String
        query = " SELECT Fabbricato.IDImport & '-' & Fabbricato.ref_immobile AS RefImm " & _
                " FROM (trascrizione INNER JOIN Nota ON trascrizione.trascrizione_ID = Nota.trascrizione_id) " & _
                " INNER JOIN (immobili " & _
                " INNER JOIN Fabbricato ON immobili.immobili_id = Fabbricato.Immobili_Id)" & _
                " ON trascrizione.variazione_ID = immobili.variazione_id" & _
                " WHERE Nota.IDImport = trascrizione.IDImport " & _
                " AND trascrizione.IDImport = immobili.IDImport  " & _
                " AND immobili.IDImport = Fabbricato.IDImport " & _
                " AND nota.IDImport = " & DB.fNum(IDImport) & _
                " AND trascrizione.IDImport = " & DB.fNum(IDImport) & _
                " AND immobili.IDImport = " & DB.fNum(IDImport) & _
                " AND Fabbricato.IDImport = " & DB.fNum(IDImport) & _
                " AND Nota.NumeroNota= " & DB.fStr(Numero) & _
                " UNION " & _
                " SELECT Terreno.IDImport & '-' & Terreno.ref_immobile AS RefImm" & _
                " FROM (trascrizione  " & _
                " INNER JOIN Nota ON trascrizione.trascrizione_ID = Nota.trascrizione_id)  " & _
                " INNER JOIN (immobili  " & _
                " INNER JOIN Terreno ON immobili.immobili_id = Terreno.Immobili_Id)  " & _
                " ON trascrizione.variazione_ID = immobili.variazione_id" & _
                " WHERE Nota.IDImport=trascrizione.IDImport " & _
                " AND trascrizione.IDImport=immobili.IDImport " & _
                " AND immobili.IDImport=Terreno.IDImport " & _
                " AND nota.IDImport = " & DB.fNum(IDImport) & _
                " AND trascrizione.IDImport = " & DB.fNum(IDImport) & _
                " AND immobili.IDImport = " & DB.fNum(IDImport) & _
                " AND Terreno.IDImport = " & DB.fNum(IDImport) & _
                " AND Nota.NumeroNota= " & DB.fStr(Numero)
        tbl = New DataTable

        DB.ExecQry(query, tbl)
        Dim ListaImmobili As String = DB.JoinResults(tbl, True)

        ' The column order differs from NotaOttieniIntestatari. Cognome and Nome are separate
        ' columns ([Ragione sociale] and Nome), Titolarita is column 8, and there is no Regime
        ' column; the legal halves join TipRegime without selecting from it.
        query = "SELECT Titolarita.IDImport & '-' & Titolarita.ref_immobile AS Lotto,PersonaFisica.IDImport, PersonaFisica.soggetto_id,'Persona fisica' AS Tipo,PersonaFisica.CodiceFiscale , PersonaFisica.Cognome AS [Ragione sociale],PersonaFisica.Nome,'Favore' AS Titolarita,Format(" & DB.ValueIfNull("Acquisizione.QuotaNumeratore", "0", True) & "/(" & DB.ValueIfNull("Acquisizione.QuotaDenominatore", "1", True) & "*1000),'Percent') AS Possesso,TipCodiciDiritto.Descrizione AS Diritto " & _
            " FROM ((datiTitolarita  " & _
            " INNER JOIN (Titolarita  " & _
            " INNER JOIN Acquisizione ON Titolarita.titolarita_id = Acquisizione.titolarita_id)  " & _
            " ON datiTitolarita.datiTitolarita_id = Titolarita.datiTitolarita_id)  " & _
            " INNER JOIN PersonaFisica ON datiTitolarita.soggetto_id = PersonaFisica.soggetto_id) " & _
            " LEFT JOIN TipCodiciDiritto ON Acquisizione.CodiceDiritto=TipCodiciDiritto.ID " & _
            " WHERE Acquisizione.IDImport=Titolarita.IDImport " & _
            " AND Titolarita.IDImport=DAtiTitolarita.IDImport  " & _
            " AND DatiTitolarita.IDImport=PersonaFisica.IDImport " & _
            " AND Titolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND DAtiTitolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND PersonaFisica.IDImport=" & DB.fNum(IDImport) & _
            " AND Acquisizione.IDImport=" & DB.fNum(IDImport) & _
            " AND Titolarita.IDImport & '-' & Titolarita.ref_immobile IN " & ListaImmobili

        ' With filtroSoloSoggettiAttivi set, each of the four halves excludes its own Acquisizione
        ' or Cessione codes, the same five listed in CODICI_SOGGETTI_PASSIVI_DICHIARAZIONE.
        If filtroSoloSoggettiAttivi Then
            query &= " AND Acquisizione.CodiceDiritto NOT IN ('2','2s','4','9','10')"
        End If

        query &= " UNION  " & _
            " SELECT Titolarita.IDImport & '-' & Titolarita.ref_immobile AS Lotto,PersonaFisica.IDImport, PersonaFisica.soggetto_id,'Persona fisica' AS Tipo,PersonaFisica.CodiceFiscale ,PersonaFisica.Cognome AS [Ragione sociale],PersonaFisica.Nome,'Contro' AS Titolarita,Format(" & DB.ValueIfNull("Cessione.QuotaNumeratore", "0", True) & "/(" & DB.ValueIfNull("Cessione.QuotaDenominatore", "1", True) & "*1000),'Percent') AS Possesso,TipCodiciDiritto.Descrizione AS Diritto " & _
            " FROM ((datiTitolarita  " & _
            " INNER JOIN (Titolarita INNER JOIN Cessione ON Titolarita.titolarita_id = Cessione.titolarita_id)  " & _
            " ON datiTitolarita.datiTitolarita_id = Titolarita.datiTitolarita_id)  " & _
            " INNER JOIN PersonaFisica ON datiTitolarita.soggetto_id = PersonaFisica.soggetto_id)" & _
            " LEFT JOIN TipCodiciDiritto ON Cessione.CodiceDiritto=TipCodiciDiritto.ID " & _
            " WHERE Cessione.IDImport=Titolarita.IDImport " & _
            " AND Titolarita.IDImport=DAtiTitolarita.IDImport  " & _
            " AND DatiTitolarita.IDImport=PersonaFisica.IDImport " & _
            " AND Titolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND DAtiTitolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND PersonaFisica.IDImport=" & DB.fNum(IDImport) & _
            " AND Cessione.IDImport=" & DB.fNum(IDImport) & _
            " AND Titolarita.IDImport & '-' & Titolarita.ref_immobile IN " & ListaImmobili
        If filtroSoloSoggettiAttivi Then
            query &= " AND Cessione.CodiceDiritto NOT IN ('2','2s','4','9','10')"
        End If

        query &= " UNION " & _
            " SELECT Titolarita.IDImport & '-' & Titolarita.ref_immobile AS Lotto,PersonaGiuridica.IDImport, PersonaGiuridica.soggetto_id,'Persona giuridica' AS Tipo,PersonaGiuridica.CodiceFiscale,PersonaGiuridica.Denominazione AS [Ragione sociale],'' AS Nome , 'Favore' AS Titolarita,Format(" & DB.ValueIfNull("Acquisizione.QuotaNumeratore", "0", True) & "/(" & DB.ValueIfNull("Acquisizione.QuotaDenominatore", "1", True) & "*1000),'Percent') AS Possesso,TipCodiciDiritto.Descrizione AS Diritto " & _
            " FROM (((datiTitolarita  " & _
            " INNER JOIN (Titolarita  " & _
            " INNER JOIN Acquisizione ON Titolarita.titolarita_id = Acquisizione.titolarita_id)  " & _
            " ON datiTitolarita.datiTitolarita_id = Titolarita.datiTitolarita_id)  " & _
            " INNER JOIN PersonaGiuridica ON datiTitolarita.soggetto_id = PersonaGiuridica.soggetto_id)" & _
            " LEFT JOIN TipCodiciDiritto ON Acquisizione.CodiceDiritto=TipCodiciDiritto.ID)" & _
            " LEFT JOIN TipRegime ON Acquisizione.regime=TipRegime.ID" & _
            " WHERE Acquisizione.IDImport=Titolarita.IDImport " & _
            " AND Titolarita.IDImport=DAtiTitolarita.IDImport  " & _
            " AND DatiTitolarita.IDImport=PersonaGiuridica.IDImport " & _
            " AND Titolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND DAtiTitolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND PersonaGiuridica.IDImport=" & DB.fNum(IDImport) & _
            " AND Acquisizione.IDImport=" & DB.fNum(IDImport) & _
            " AND Titolarita.IDImport & '-' & Titolarita.ref_immobile IN " & ListaImmobili
        If filtroSoloSoggettiAttivi Then
            query &= " AND Acquisizione.CodiceDiritto NOT IN ('2','2s','4','9','10')"
        End If

        query &= " UNION  " & _
            " SELECT Titolarita.IDImport & '-' & Titolarita.ref_immobile AS Lotto,PersonaGiuridica.IDImport, PersonaGiuridica.soggetto_id,'Persona giuridica' AS Tipo,PersonaGiuridica.CodiceFiscale,PersonaGiuridica.Denominazione AS [Ragione sociale],'' AS Nome, 'Contro' AS Titolarita,Format(" & DB.ValueIfNull("Cessione.QuotaNumeratore", "0", True) & "/(" & DB.ValueIfNull("Cessione.QuotaDenominatore", "1", True) & "*1000),'Percent') AS Possesso,TipCodiciDiritto.Descrizione AS Diritto " & _
            " FROM (((datiTitolarita  " & _
            " INNER JOIN (Titolarita  " & _
            " INNER JOIN Cessione ON Titolarita.titolarita_id = Cessione.titolarita_id)  " & _
            " ON datiTitolarita.datiTitolarita_id = Titolarita.datiTitolarita_id)  " & _
            " INNER JOIN PersonaGiuridica ON datiTitolarita.soggetto_id = PersonaGiuridica.soggetto_id)" & _
            " LEFT JOIN TipCodiciDiritto ON Cessione.CodiceDiritto=TipCodiciDiritto.ID)" & _
            " LEFT JOIN TipRegime ON Cessione.regime=TipRegime.ID" & _
            " WHERE  Cessione.IDImport=Titolarita.IDImport " & _
            " AND Titolarita.IDImport=DAtiTitolarita.IDImport  " & _
            " AND DatiTitolarita.IDImport=PersonaGiuridica.IDImport " & _
            " AND Titolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND DAtiTitolarita.IDImport=" & DB.fNum(IDImport) & _
            " AND PersonaGiuridica.IDImport=" & DB.fNum(IDImport) & _
            " AND Cessione.IDImport=" & DB.fNum(IDImport) & _
            " AND Titolarita.IDImport & '-' & Titolarita.ref_immobile IN " & ListaImmobili
        If filtroSoloSoggettiAttivi Then
            query &= " AND Cessione.CodiceDiritto NOT IN ('2','2s','4','9','10')"
        End If
        ' ORDER BY 1,8 keeps the rows of one immobile key together, with Contro sorting before
        ' Favore. DichiarazioneSettaOrdine relies on this order, because it numbers lots by runs
        ' of equal keys.
        query &= " ORDER BY 1,8 "

        tbl = New DataTable

        DB.ExecQry(query, tbl)
        Return DichiarazioneSettaOrdine(tbl)
    End Function

    ''' <summary>
    ''' filtroIDImportIN follows IN directly, so it must be a bracketed list such as '(3,5)', the
    ''' form DichiarazioniFlussiAnnoDichiarazione builds. Returns the distinct import, subject and
    ''' right-code rows from acquisitions and cessions whose code is outside
    ''' CODICI_SOGGETTI_PASSIVI_DICHIARAZIONE; a subject holding only excluded codes is absent.
    ''' </summary>
    Public Function OttieniSoggettiAttivi(ByVal filtroIDImportIN As String) As DataTable
        Dim tbl As New DataTable
        Dim query As String

        query = "  SELECT  datiTitolarita.IDImport, datiTitolarita.soggetto_id, Acquisizione.CodiceDiritto  "
        query &= " FROM (datiTitolarita  "
        query &= "            INNER JOIN Titolarita ON datiTitolarita.IDImport = Titolarita.IDImport  "
        query &= "                                 AND datiTitolarita.datiTitolarita_id = Titolarita.datiTitolarita_id)  "
        query &= "            INNER JOIN Acquisizione ON Titolarita.IDImport = Acquisizione.IDImport  "
        query &= "                                   AND Titolarita.titolarita_id = Acquisizione.titolarita_id "
        query &= " WHERE Acquisizione.CodiceDiritto NOT IN (" & CODICI_SOGGETTI_PASSIVI_DICHIARAZIONE & ")"
        query &= "     AND datiTitolarita.IDImport IN " & filtroIDImportIN

        query &= " UNION "

        query &= " SELECT datiTitolarita.IDImport, datiTitolarita.soggetto_id,Cessione.CodiceDiritto "
        query &= " FROM (datiTitolarita  "
        query &= "            INNER JOIN Titolarita ON datiTitolarita.IDImport = Titolarita.IDImport  "
        query &= "                                 AND datiTitolarita.datiTitolarita_id = Titolarita.datiTitolarita_id)  "
        query &= "            INNER JOIN Cessione ON Titolarita.IDImport = Cessione.IDImport  "
        query &= "                                   AND Titolarita.titolarita_id = Cessione.titolarita_id "
        query &= " WHERE Cessione.CodiceDiritto NOT IN (" & CODICI_SOGGETTI_PASSIVI_DICHIARAZIONE & ")"
        query &= "     AND datiTitolarita.IDImport IN " & filtroIDImportIN


        DB.ExecQry(query, tbl)

        Return tbl
    End Function

    ''' <summary>
    ''' Deletes rows whose IDImport and soggetto_id pair is not found in tblSoggettiAttivi,
    ''' comparing both values as strings in a linear scan per row.
    ''' </summary>
    Public Sub DichiarazioniRimuoviSoggettiNonAttivi(ByRef tblDichiarazioni As DataTable, ByVal tblSoggettiAttivi As DataTable)
        Dim i, j As Integer
        Dim idImportDich, idImportAttivi, soggettoDich, soggettoAttivi As String
        Dim attivo As Boolean

        ' Walking from the last index down lets RemoveAt(i) run without shifting the rows not yet
        ' visited.
        For i = tblDichiarazioni.Rows.Count - 1 To 0 Step -1

            attivo = False
            idImportDich = tblDichiarazioni.Rows(i).Item("IDImport").ToString
            soggettoDich = tblDichiarazioni.Rows(i).Item("soggetto_id").ToString

            ' IDImport -1 marks user declarations, as set in DichiarazioneIntestatarioRicerca;
            ' they have no titolarita and are always kept.
            If idImportDich <> "-1" Then
                For j = 0 To tblSoggettiAttivi.Rows.Count - 1
                    idImportAttivi = tblSoggettiAttivi.Rows(j).Item("IDImport").ToString
                    soggettoAttivi = tblSoggettiAttivi.Rows(j).Item("soggetto_id").ToString

                    If idImportAttivi = idImportDich And soggettoAttivi = soggettoDich Then
                        attivo = True
                        Exit For
                    End If
                Next

                If Not attivo Then
                    tblDichiarazioni.Rows.RemoveAt(i)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only original rows are flagged. User declarations carry an IDDichiarazioneUtente and keep
    ''' the values computed in SQL, while originals hold NULL there, which ToString turns into ''. A
    ''' row matches a row of another table when CodiceFiscale and Cognome are equal after Trim and
    ''' ToLower.
    ''' </summary>
    Public Sub DichiarazioniSettaConvalidatoScartatoCasisticaReport31(ByRef tblDichiarazioni As DataTable, ByVal tblConvalidato As DataTable, ByVal tblScartato As DataTable, ByVal tblCasisticaReport31 As DataTable)
        Dim i, j As Integer

        For i = 0 To tblDichiarazioni.Rows.Count - 1
            If tblDichiarazioni.Rows(i).Item("IDDichiarazioneUtente").ToString = "" Then
                tblDichiarazioni.Rows(i).Item("DichValidata") = "No"
                ' The first matching validation row sets 'Si' and stops the scan; rows with no
                ' match keep the 'No' set just above.
                For j = 0 To tblConvalidato.Rows.Count - 1
                    If tblDichiarazioni.Rows(i).Item("CodiceFiscale").ToString.Trim.ToLower = tblConvalidato.Rows(j).Item("CodiceFiscale").ToString.Trim.ToLower And tblDichiarazioni.Rows(i).Item("Cognome").ToString.Trim.ToLower = tblConvalidato.Rows(j).Item("Cognome").ToString.Trim.ToLower Then
                        tblDichiarazioni.Rows(i).Item("DichValidata") = "Si"
                        Exit For
                    End If
                Next
                ' The discard check mirrors validation, with the first matching Scarti row setting
                ' 'Si'.
                tblDichiarazioni.Rows(i).Item("DichScartata") = "No"
                For j = 0 To tblScartato.Rows.Count - 1
                    If tblDichiarazioni.Rows(i).Item("CodiceFiscale").ToString.Trim.ToLower = tblScartato.Rows(j).Item("CodiceFiscale").ToString.Trim.ToLower And tblDichiarazioni.Rows(i).Item("Cognome").ToString.Trim.ToLower = tblScartato.Rows(j).Item("Cognome").ToString.Trim.ToLower Then
                        tblDichiarazioni.Rows(i).Item("DichScartata") = "Si"
                        Exit For
                    End If
                Next
                tblDichiarazioni.Rows(i).Item("CasisticaReport31") = ""
                ' Every matching Report31 row appends its lower-cased fIDTipoDichiarazione and a
                ' comma, so matches of types 3 and 7 give '3,7,'; no match leaves ''.
                For j = 0 To tblCasisticaReport31.Rows.Count - 1
                    If tblDichiarazioni.Rows(i).Item("CodiceFiscale").ToString.Trim.ToLower = tblCasisticaReport31.Rows(j).Item("CodiceFiscale").ToString.Trim.ToLower And tblDichiarazioni.Rows(i).Item("Cognome").ToString.Trim.ToLower = tblCasisticaReport31.Rows(j).Item("Cognome").ToString.Trim.ToLower Then
                        tblDichiarazioni.Rows(i).Item("CasisticaReport31") &= tblCasisticaReport31.Rows(j).Item("fIDTipoDichiarazione").ToString.Trim.ToLower & ","
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' convalidato and scartato use 1 to keep only 'Si' rows and 2 to keep only non-'Si' rows; any
    ''' other value keeps all rows. A non-blank filtroReport31Casistica removes rows whose
    ''' CasisticaReport31 has no comma part, trimmed, equal to it. For example, '3,7,' splits into
    ''' '3', '7' and '', so it is kept for '7' and removed for '5'. User rows hold '-' and are
    ''' removed whenever this filter is set.
    ''' </summary>
    Public Sub DichiarazioniFiltraConvalidatoScartatoCasisticaReport31(ByRef tblDichiarazioni As DataTable, ByVal convalidato As Integer, ByVal scartato As Integer, ByVal filtroReport31Casistica As String)
        Dim i As Integer

        For i = tblDichiarazioni.Rows.Count - 1 To 0 Step -1
            If (tblDichiarazioni.Rows(i).Item("DichValidata").ToString = "Si" And convalidato = 2) Or (tblDichiarazioni.Rows(i).Item("DichValidata").ToString <> "Si" And convalidato = 1) Or (tblDichiarazioni.Rows(i).Item("DichScartata").ToString = "Si" And scartato = 2) Or (tblDichiarazioni.Rows(i).Item("DichScartata").ToString <> "Si" And scartato = 1) Or (filtroReport31Casistica.Trim <> "" And tblDichiarazioni.Rows(i).Item("CasisticaReport31").ToString.Split(",").All(Function(x) x.Trim <> filtroReport31Casistica)) Then
                tblDichiarazioni.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the bracketed id list of the flows whose DataIniziale holds annoDichiarazione at
    ''' positions 5 to 8, or of every flow when the year is empty: ids 3 and 8 give '(3,8)'. With no
    ''' flow it returns '(-1)', so the IN clauses built from it stay complete. The function name
    ''' serves as the result variable.
    ''' </summary>
    Public Function DichiarazioniFlussiAnnoDichiarazione(ByVal annoDichiarazione As String) As String
        Dim tbl As DataTable = Nothing
        Dim query As String

        query = "  SELECT IDImport "
        query &= " FROM DatiGenerali "
        query &= " WHERE 1=1 "
        If annoDichiarazione <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoDichiarazione)
        DB.ExecQry(query, tbl)

        If tbl.Rows.Count > 0 Then
            DichiarazioniFlussiAnnoDichiarazione = "("
            For i As Integer = 0 To tbl.Rows.Count - 1
                DichiarazioniFlussiAnnoDichiarazione &= tbl.Rows(i).Item("IDImport").ToString & IIf(i < tbl.Rows.Count - 1, ",", "")
            Next
            DichiarazioniFlussiAnnoDichiarazione &= ")"
        Else
            DichiarazioniFlussiAnnoDichiarazione = "(-1)"
        End If
    End Function

    ''' <summary>
    ''' tblDichReport31 is ByRef, so the caller gets the filled table, and a non-blank tipoDich
    ''' narrows the rows to that fIDTipoDichiarazione. DichiarazioneIntestatarioRicerca passes its
    ''' casistica filter here, so CasisticaReport31 then lists at most that one type.
    ''' </summary>
    Public Sub DichiarazioniOttieniReport31(ByRef tblDichReport31 As DataTable, ByVal annoDichiarazione As String, ByVal tipoDich As String)
        Dim query As String

        query = " SELECT * FROM Report31Dichiarazioni WHERE AnnoDichiarazione=" & DB.fStr(annoDichiarazione)
        If tipoDich.Trim <> "" Then
            query &= " AND fIDTipoDichiarazione=" & DB.fNum(tipoDich)
        End If

        DB.ExecQry(query, tblDichReport31)
    End Sub

    ''' <summary>
    ''' Both tables are read whole for the year and later matched in memory on CodiceFiscale and
    ''' Cognome.
    ''' </summary>
    Public Sub DichiarazioniOttieniScartiConvalide(ByRef tblConvalide As DataTable, ByRef tblScarti As DataTable, ByVal annoDichiarazione As String)
        DB.ExecQry("SELECT * FROM Dichiarazioni WHERE AnnoDichiarazione=" & DB.fStr(annoDichiarazione), tblConvalide)
        DB.ExecQry("SELECT * FROM Scarti WHERE AnnoDichiarazione=" & DB.fStr(annoDichiarazione), tblScarti)
    End Sub

    ''' <summary>
    ''' Builds the declaration list in a fixed order. It first gets the flow ids for the year and
    ''' the validation, discard and Report31 tables, then runs a three-part UNION of original
    ''' physical persons, original legal persons and user declarations. It then optionally drops
    ''' inactive subjects, collapses duplicates with DataView.ToTable, sets the Si/No and casistica
    ''' columns on originals, and filters. The active-subject step must come before ToTable, because
    ''' the projection drops the IDImport and soggetto_id it compares.
    ''' </summary>
    Public Function DichiarazioneIntestatarioRicerca(ByVal CodiceFiscale As String, ByVal denominazionecognome As String, ByVal nome As String, ByVal datanascita As String, ByVal comunenascita As String, ByVal annoDichiarazione As String, ByVal flagconvalida As Integer, ByVal filtroTipoDichiarazione As Integer, ByVal filtroSoloAttivi As Boolean, ByVal flagScartato As Integer, ByVal filtroReport31Casistica As String) As DataTable
        Dim tbl As New DataTable
        Dim query As String
        Dim tblSoggettiAttivi As DataTable
        Dim tblScarti As DataTable = Nothing
        Dim tblConvalide As DataTable = Nothing
        Dim tblDichReport31 As DataTable = Nothing
        Dim filtroIDImportIN As String = DichiarazioniFlussiAnnoDichiarazione(annoDichiarazione)

        DichiarazioniOttieniScartiConvalide(tblConvalide, tblScarti, annoDichiarazione)
        DichiarazioniOttieniReport31(tblDichReport31, annoDichiarazione, filtroReport31Casistica)

        ' All three SELECTs list the same nineteen columns in the same order, and the names come
        ' from this first one. DichValidata, DichScartata and CasisticaReport31 start empty for
        ' originals and are filled in memory. IDDichiarazioneUtente is NULL here, which is what
        ' marks a row as an original.
        query = " " & _
           " SELECT  0 AS TipoPersona,PersonaFisica.sesso,PersonaFisica.datanascita,PersonaFisica.luogonascita AS luogonascitasede,'Originale' AS TipoDichiarazione,'Persona Fisica' AS TipoPersonaDescrizione,PersonaFisica.CodiceFiscale, PersonaFisica.Cognome, PersonaFisica.Nome, IIf(PersonaFisica.Sesso='1','M',IIf(PersonaFisica.Sesso='2','F',PersonaFisica.Sesso)) AS SessoDescrizione," & DB.FormatDateDDMMYYYY("PersonaFisica.DataNascita") & " AS DataPersona, Comuni.comune, Comuni.provincia,'' AS DichValidata,'' AS DichScartata,'' AS CasisticaReport31,NULL AS IDDichiarazioneUtente,PersonaFisica.IDImport,PersonaFisica.soggetto_id " & _
           " FROM ((PersonaFisica " & _
           "        LEFT JOIN Comuni ON (PersonaFisica.LuogoNascita = Comuni.codice_catastale)) " & _
           "        LEFT JOIN DatiGenerali ON (PersonaFisica.IDImport=DatiGenerali.IDImport)) " & _
           " WHERE PersonaFisica.IDImport IN " & filtroIDImportIN & " AND DatiGenerali.IDImport IN " & filtroIDImportIN
        ' Both the person's IDImport and DatiGenerali are limited to the year's flow list, and the
        ' year test on DataIniziale is added on top.
        If annoDichiarazione <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoDichiarazione)
        If CodiceFiscale <> "" Then query &= " AND PersonaFisica.CodiceFiscale LIKE " & DB.fStr("%" & CodiceFiscale & "%")
        If denominazionecognome <> "" Then query &= " AND PersonaFisica.Cognome LIKE " & DB.fStr("%" & denominazionecognome & "%")
        If nome <> "" Then query &= " AND PersonaFisica.Nome LIKE " & DB.fStr("%" & nome & "%")
        If datanascita <> "" Then query &= " AND PersonaFisica.DataNascita = " & DB.fStr(Fn.DataSenzaSlash(datanascita))
        If comunenascita <> "" Then query &= " AND Comuni.comune LIKE " & DB.fStr("%" & comunenascita & "%")

        ' filtroTipoDichiarazione 1 keeps originals and removes user declarations, 2 does the
        ' opposite, and any other value keeps both. 1=1 and 1=0 switch each half on or off without
        ' changing the column layout.
        Select Case filtroTipoDichiarazione
            Case 1
                query &= " AND 1=1"
            Case 2
                query &= " AND 1=0"
        End Select

        query &= " UNION "

        query &= " SELECT  1 AS TipoPersona,'' as sesso,'' as datanascita,PersonaGiuridica.Sede as luogonascitasede,'Originale' AS TipoDichiarazione,'Persona Giuridica' AS TipoPersonaDescrizione,PersonaGiuridica.CodiceFiscale, PersonaGiuridica.Denominazione AS Cognome,'-' AS Nome,'-' AS SessoDescrizione,'' AS DataPersona, Comuni.comune, Comuni.provincia,'' AS DichValidata,'' AS DichScartata,'' AS CasisticaReport31,NULL AS IDDichiarazioneUtente,PersonaGiuridica.IDImport,PersonaGiuridica.soggetto_id  " & _
          " FROM  ((PersonaGiuridica " & _
          "     LEFT JOIN Comuni ON (PersonaGiuridica.Sede = Comuni.codice_catastale)) " & _
          "     LEFT JOIN DatiGenerali ON (PersonaGiuridica.IDImport=DatiGenerali.IDImport)) " & _
          " WHERE PersonaGiuridica.IDImport IN " & filtroIDImportIN & " AND DatiGenerali.IDImport IN " & filtroIDImportIN
        If annoDichiarazione <> "" Then query &= " AND Mid(DatiGenerali.DataIniziale,5,4)=" & DB.fStr(annoDichiarazione)
        If CodiceFiscale <> "" Then query &= " AND PersonaGiuridica.CodiceFiscale LIKE " & DB.fStr("%" & CodiceFiscale & "%")
        If denominazionecognome <> "" Then query &= " AND PersonaGiuridica.Denominazione LIKE " & DB.fStr("%" & denominazionecognome & "%")
        ' As in IntestatarioRicerca, a first-name or birth-date filter excludes every legal
        ' person, since they have neither field.
        If nome <> "" Then query &= " AND 1=0"
        If datanascita <> "" Then query &= " AND 1=0"
        If comunenascita <> "" Then query &= " AND Comuni.comune LIKE " & DB.fStr("%" & comunenascita & "%")

        Select Case filtroTipoDichiarazione
            Case 1
                query &= " AND 1=1"
            Case 2
                query &= " AND 1=0"
        End Select

        query &= " UNION "

        ' User declarations set IDImport and soggetto_id to -1 so later steps can tell them apart.
        ' They compute DichValidata and DichScartata in SQL: only '1' or 'S' gives 'Si', and
        ' anything else, NULL included, gives 'No'.
        query &= " SELECT 0 AS TipoPersona,'' as sesso,'' as datanascita,'' as luogonascitasede,'Dich.Utente' AS TipoDichiarazione,'' AS TipoPersonaDescrizione,DichiarazioniUtente.ContribuenteCF, DichiarazioniUtente.ContribuenteDenominazione AS Cognome,DichiarazioniUtente.ContribuenteNome AS Nome,IIf(DichiarazioniUtente.ContribuenteSesso='1','M',IIf(DichiarazioniUtente.ContribuenteSesso='2','F',DichiarazioniUtente.ContribuenteSesso)) AS SessoDescrizione,DichiarazioniUtente.ContribuenteDataNascita AS DataPersona, DichiarazioniUtente.ContribuenteNascitaComune, DichiarazioniUtente.ContribuenteNascitaProvincia,IIf(DichiarazioniUtente.Convalidata NOT IN ('1','S')  OR DichiarazioniUtente.Convalidata IS NULL,'No','Si') AS DichValidata,IIf(DichiarazioniUtente.Scartata NOT IN ('1','S') OR DichiarazioniUtente.Scartata IS NULL ,'No','Si') AS DichScartata,'-' AS CasisticaReport31,IDDichiarazioneUtente,-1 AS IDImport,-1 AS soggetto_id  "
        query &= " FROM DichiarazioniUtente "
        query &= " WHERE 1=1 "
        ' For user rows, flag 1 requires 'S' or '1' and flag 2 requires 'N', '0' or NULL; any
        ' other flag value adds no condition. The same flags filter the originals later, in
        ' memory.
        Select Case flagconvalida
            Case 1
                query &= " AND (Convalidata='S' OR Convalidata='1')"
            Case 2
                query &= " AND (Convalidata='N' OR Convalidata='0' OR Convalidata IS NULL)"
        End Select

        Select Case flagScartato
            Case 1
                query &= " AND (Scartata='S' OR Scartata='1')"
            Case 2
                query &= " AND (Scartata='N' OR Scartata='0' OR Scartata IS NULL)"
        End Select
        ' Here the year is matched on AnnoDichiarazione as a number, not on a flow date.
        If annoDichiarazione <> "" Then query &= " AND AnnoDichiarazione=" & DB.fNum(annoDichiarazione)
        If CodiceFiscale <> "" Then query &= " AND ContribuenteCF LIKE " & DB.fStr("%" & CodiceFiscale & "%")
        If denominazionecognome <> "" Then query &= " AND ContribuenteDenominazione LIKE " & DB.fStr("%" & denominazionecognome & "%")
        If nome <> "" Then query &= " AND ContribuenteNome LIKE " & DB.fStr("%" & nome & "%")
        If datanascita <> "" Then query &= " AND ContribuenteDataNascita = " & DB.fDate(datanascita)
        If comunenascita <> "" Then query &= " AND ContribuenteNascitaComune LIKE " & DB.fStr("%" & comunenascita & "%")
        Select Case filtroTipoDichiarazione
            Case 1
                query &= " AND 1=0"
            Case 2
                query &= " AND 1=1"
        End Select

        ' Column 7 is CodiceFiscale (ContribuenteCF for user rows) and column 5 is
        ' TipoDichiarazione, sorted descending, so for one code the 'Originale' rows come before
        ' 'Dich.Utente'.
        query &= " ORDER BY 7,5 DESC"

        DB.ExecQry(query, tbl)

        ' OttieniSoggettiAttivi receives the same flow list that limited the query, so active
        ' subjects are sought only in the year's flows.
        If filtroSoloAttivi Then
            tblSoggettiAttivi = OttieniSoggettiAttivi(filtroIDImportIN)
            DichiarazioniRimuoviSoggettiNonAttivi(tbl, tblSoggettiAttivi)
        End If


        Dim dv As New DataView(tbl)
        ' A distinct projection over these seventeen columns merges rows that differ only in
        ' IDImport or soggetto_id, such as the same person present in two flows of the year.
        tbl = dv.ToTable(True, "TipoPersona", "sesso", "datanascita", "luogonascitasede", "TipoDichiarazione", "TipoPersonaDescrizione", "CodiceFiscale", "Cognome", "Nome", "SessoDescrizione", "DataPersona", "comune", "provincia", "DichValidata", "DichScartata", "IDDichiarazioneUtente", "CasisticaReport31")

        ' Flags are set before filtering because the filter reads DichValidata, DichScartata and
        ' CasisticaReport31 on every row.
        DichiarazioniSettaConvalidatoScartatoCasisticaReport31(tbl, tblConvalide, tblScarti, tblDichReport31)
        DichiarazioniFiltraConvalidatoScartatoCasisticaReport31(tbl, flagconvalida, flagScartato, filtroReport31Casistica)

        Return tbl
    End Function

    ''' <summary>
    ''' Replaces each Lotto key with a consecutive number, starting a new number whenever the key
    ''' differs from the previous row's: keys '3-10', '3-10', '3-12' become 1, 1, 2. tbl must be
    ''' sorted by Lotto, as ORDER BY 1 does in DichiarazioneNotaOttieniIntestatari, or one immobile
    ''' would receive several numbers. One ImmobiliSoggettiTitolari per number is returned, with the
    ''' original key in RefImmobile.
    ''' </summary>
    Public Function DichiarazioneSettaOrdine(ByRef tbl As DataTable) As List(Of ImmobiliSoggettiTitolari)
        Dim collImm As New List(Of ImmobiliSoggettiTitolari)
        Dim lottoImm As String = ""
        Dim ordine As Integer = 0
        For Each rowImm As DataRow In tbl.Rows
            If rowImm("Lotto").ToString <> lottoImm Then
                ordine += 1
                lottoImm = rowImm("Lotto").ToString
                Dim immSogg As New ImmobiliSoggettiTitolari
                immSogg.Lotto = ordine
                immSogg.RefImmobile = rowImm("Lotto").ToString
                collImm.Add(immSogg)
            End If
            rowImm("Lotto") = ordine
        Next
        Return collImm
    End Function

    Public Function StampaDettaglioNoteIntestatarioInizializzato(ByVal tipo As String, ByVal codiceFiscale As String, ByVal denominazione As String) As String
        ' Writes an HTML report to Temp\sogg.html beside the entry assembly, creating the folder
        ' when it is missing, and returns that path. StampaNota writes the same path, so each call
        ' overwrites the previous report. Notes come from SoggettoInizializzatoOttieniNote with no
        ' year filter, so IntestatarioInizializzaChiavi must have run first.
        If Not Directory.Exists(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") Then
            Directory.CreateDirectory(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
        End If
        Dim writer As StreamWriter = File.CreateText(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\sogg.html")
        Dim tbl As New DataTable
        tbl = SoggettoInizializzatoOttieniNote("")

        writer.WriteLine("<html>")
        writer.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
        writer.WriteLine("<style>")
        writer.WriteLine(".testo{font-size:13px;width:720px;}")
        writer.WriteLine("</style>")
        writer.WriteLine("</head>")
        writer.WriteLine("<body>")
        writer.WriteLine("<table align='center'  cellspacing='0' style='width:720;font-weight:bold;'>")
        writer.WriteLine("<tr><td style='width:110px;'>")
        writer.WriteLine("Tipo persona:</td><td>" & tipo & "</td></tr>")
        writer.WriteLine("<tr><td>")
        writer.WriteLine("Codice fiscale:</td><td>" & codiceFiscale & "</td></tr>")
        writer.WriteLine("<tr><td>")
        writer.WriteLine("Denominazione:</td><td>" & denominazione & "</td></tr>")
        writer.WriteLine("</table>")

        For Each rowNota As DataRow In tbl.Rows
            Dim tblImm As New DataTable
            Dim notaRow As DataRow
            Dim listatitolari As List(Of ImmobiliSoggettiTitolari) = Nothing
            Dim tblSoggetti, tblImmobili As DataTable

            ' Each listed note is read again through NotaOttieni to get its header fields: number,
            ' act date, rogante and outcome description.
            notaRow = Me.NotaOttieni(rowNota("IDImport").ToString, rowNota("NumeroNota").ToString)

            writer.WriteLine("<table align='center' class='testo' cellspacing='0' style='border:1px solid #000000;'>")
            writer.WriteLine("<tr style='border-bottom:1px solid #000000;'>")
            writer.WriteLine("<td colspan='2' style='text-align:center;'>")
            writer.WriteLine("<b>DETTAGLIO NOTA</b>")
            writer.WriteLine("</td>")
            writer.WriteLine("</tr>")
            writer.WriteLine("<tr>")
            writer.WriteLine("<td>")
            writer.WriteLine("<b>Numero nota:</b>" & notaRow("NumeroNota"))
            writer.WriteLine("</td>")
            writer.WriteLine("<td>")
            writer.WriteLine("<b>Data atto:</b>" & notaRow("DataValiditaAtto"))
            writer.WriteLine("</td>")
            writer.WriteLine("</tr>")
            writer.WriteLine("<tr>")
            writer.WriteLine("<td>")
            writer.WriteLine("<b>Rogante:</b>" & notaRow("CognomeNome"))
            writer.WriteLine("</td>")
            writer.WriteLine("<td>")
            writer.WriteLine("<b>Esito:</b>" & notaRow("DescrizioneEsitoNota"))
            writer.WriteLine("</td>")
            writer.WriteLine("</tr>")
            writer.WriteLine("<tr>")
            writer.WriteLine("<td colspan='2'>")
            writer.WriteLine("<hr align='center' height='1'>")

            tblSoggetti = New DataTable
            ' NotaOttieniIntestatari fills listatitolari through ByRef and NotaOttieniImmobili
            ' below reads it, so the soggetti section has to be produced before the immobili
            ' section.
            tblSoggetti = Me.NotaOttieniIntestatari(notaRow("IDImport"), notaRow("NumeroNota"), listatitolari)
            writer.WriteLine("<b>-SOGGETTI NOTA</b>")
            writer.WriteLine("<table class='testo'>")
            writer.WriteLine("<tr style='font-weight:bold;'><td>Lotto</td><td>Tipo</td><td>Codice fiscale</td><td>Denominazione</td><td>Titolarita</td><td>Diritto</td><td>Possesso</td></tr>")
            For Each rowSogg As DataRow In tblSoggetti.Rows
                ' Lotto now holds the lot number assigned by SettaLotto rather than the
                ' IDImport-ref_immobile key, so subjects and immobili of the same lot share the
                ' value shown in both tables.
                writer.WriteLine("<tr><td>" & rowSogg("Lotto") & "</td><td>" & rowSogg("Tipo") & "</td><td>" & rowSogg("CodiceFiscale") & "</td><td>" & rowSogg("Denominazione") & "</td><td>" & rowSogg("Titolarita") & "</td><td>" & rowSogg("Diritto") & "</td><td>" & rowSogg("Possesso") & "</td></tr>")
            Next
            writer.WriteLine("</table>")

            tblImmobili = New DataTable
            tblImmobili = Me.NotaOttieniImmobili(notaRow("IDImport"), notaRow("NumeroNota"), listatitolari)
            writer.WriteLine("<b>-IMMOBILI NOTA</b>")
            writer.WriteLine("<table class='testo'>")
            writer.WriteLine("<tr style='font-weight:bold;'><td>Lotto</td><td>Immobile</td><td>Categoria</td><td>Sezione</td><td>Foglio</td><td>Numero</td><td>Subalterno</td><td>Rendita</td></tr>")
            For Each rowImm As DataRow In tblImmobili.Rows
                ' For fabbricati, sezioneCensuaria holds the sezioneUrbana value through the alias
                ' in NotaOttieniImmobili, and RenditaEuro has already been divided by 100 in SQL.
                writer.WriteLine("<tr><td>" & rowImm("Lotto") & "</td><td>" & rowImm("Immobile") & "</td><td>" & rowImm("Categoria") & "</td><td>" & rowImm("sezioneCensuaria") & "</td><td>" & rowImm("Foglio") & "</td><td>" & rowImm("Numero") & "</td><td>" & rowImm("Subalterno") & "</td><td>" & rowImm("RenditaEuro") & "</td></tr>")
            Next
            writer.WriteLine("</table>")
            writer.WriteLine("</td>")
            writer.WriteLine("</tr>")
            writer.WriteLine("</table>")
        Next
        writer.WriteLine("</body>")
        writer.WriteLine("</html>")
        ' The writer is closed here so that the file is complete on disk before its path is
        ' returned.
        writer.Close()
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\sogg.html"
    End Function

    ''' <summary>
    ''' Single-note version of the detail report. It uses the same file, the same header block and
    ''' the same call order, with intestatari before immobili. No person header is written, and the
    ''' immobili table has no Rendita column.
    ''' </summary>
    Public Function StampaNota(ByVal IDImport As String, ByVal NumeroNota As String) As String
        If Not Directory.Exists(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") Then
            Directory.CreateDirectory(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
        End If
        Dim writer As StreamWriter = File.CreateText(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\sogg.html")

        writer.WriteLine("<html>")
        writer.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
        writer.WriteLine("<style>")
        writer.WriteLine(".testo{font-size:13px;width:720px;}")
        writer.WriteLine("</style>")
        writer.WriteLine("</head>")
        writer.WriteLine("<body>")

        Dim notaRow As DataRow = Me.NotaOttieni(IDImport, NumeroNota)
        Dim listatitolari As List(Of ImmobiliSoggettiTitolari) = Nothing
        Dim tblSoggetti, tblImmobili As DataTable


        writer.WriteLine("<table align='center' class='testo' cellspacing='0' style='border:1px solid #000000;'>")
        writer.WriteLine("<tr style='border-bottom:1px solid #000000;'>")
        writer.WriteLine("<td colspan='2' style='text-align:center;'>")
        writer.WriteLine("<b>DETTAGLIO NOTA</b>")
        writer.WriteLine("</td>")
        writer.WriteLine("</tr>")
        writer.WriteLine("<tr>")
        writer.WriteLine("<td>")
        writer.WriteLine("<b>Numero nota:</b>" & notaRow("NumeroNota"))
        writer.WriteLine("</td>")
        writer.WriteLine("<td>")
        writer.WriteLine("<b>Data atto:</b>" & notaRow("DataValiditaAtto"))
        writer.WriteLine("</td>")
        writer.WriteLine("</tr>")
        writer.WriteLine("<tr>")
        writer.WriteLine("<td>")
        writer.WriteLine("<b>Rogante:</b>" & notaRow("CognomeNome"))
        writer.WriteLine("</td>")
        writer.WriteLine("<td>")
        writer.WriteLine("<b>Esito:</b>" & notaRow("DescrizioneEsitoNota"))
        writer.WriteLine("</td>")
        writer.WriteLine("</tr>")
        writer.WriteLine("<tr>")
        writer.WriteLine("<td colspan='2'>")
        writer.WriteLine("<hr align='center' height='1'>")

        tblSoggetti = New DataTable
        ' listatitolari starts as Nothing and is set by this call, and NotaOttieniImmobili needs
        ' it filled.
        tblSoggetti = Me.NotaOttieniIntestatari(notaRow("IDImport"), notaRow("NumeroNota"), listatitolari)

        writer.WriteLine("<b>-SOGGETTI NOTA</b>")
        writer.WriteLine("<table class='testo'>")
        writer.WriteLine("<tr style='font-weight:bold;'><td>Lotto</td><td>Tipo</td><td>Codice fiscale</td><td>Denominazione</td><td>Titolarita</td><td>Diritto</td><td>Possesso</td></tr>")
        For Each rowSogg As DataRow In tblSoggetti.Rows
            writer.WriteLine("<tr><td>" & rowSogg("Lotto") & "</td><td>" & rowSogg("Tipo") & "</td><td>" & rowSogg("CodiceFiscale") & "</td><td>" & rowSogg("Denominazione") & "</td><td>" & rowSogg("Titolarita") & "</td><td>" & rowSogg("Diritto") & "</td><td>" & rowSogg("Possesso") & "</td></tr>")
        Next
        writer.WriteLine("</table>")

        tblImmobili = New DataTable
        tblImmobili = Me.NotaOttieniImmobili(notaRow("IDImport"), notaRow("NumeroNota"), listatitolari)
        writer.WriteLine("<b>-IMMOBILI NOTA</b>")
        writer.WriteLine("<table class='testo'>")
        writer.WriteLine("<tr style='font-weight:bold;'><td>Lotto</td><td>Immobile</td><td>Categoria</td><td>Sezione</td><td>Foglio</td><td>Numero</td><td>Subalterno</td></tr>")
        For Each rowImm As DataRow In tblImmobili.Rows
            writer.WriteLine("<tr><td>" & rowImm("Lotto") & "</td><td>" & rowImm("Immobile") & "</td><td>" & rowImm("Categoria") & "</td><td>" & rowImm("sezioneCensuaria") & "</td><td>" & rowImm("Foglio") & "</td><td>" & rowImm("Numero") & "</td><td>" & rowImm("Subalterno") & "</td></tr>")
        Next
        writer.WriteLine("</table>")
        writer.WriteLine("</td>")
        writer.WriteLine("</tr>")
        writer.WriteLine("</table>")

        writer.WriteLine("</body>")
        writer.WriteLine("</html>")
        writer.Close()
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\sogg.html"
    End Function
End Class
