''' <summary>
''' Builds a fixed-width text file of property-tax declaration changes, in which every record is 498
''' characters: an opening type 0 record, a type 1 header, then for each selected declaration one
''' type 2 record, type 3 records holding up to three co-owners each, and type 4 records holding up
''' to three properties each, closed by type 5 and type 6 summary records. The caller sets the
''' supplier, municipality, pack, send and protocol properties before calling EsportaTracciato. It
''' may call AnnullaEsportazione while EsportaTracciato runs, which is checked once per declaration.
''' After each declaration it raises ProgressoEsportazione, and handlers can read
''' DichiarazioneCorrente against TotaliDichiarazioni. Errors inside the writing loop end up in
''' VerificatoErrore and MessaggioErrore rather than being thrown.
''' </summary>
Public Class TracciatoCNC

    Private mVerificatoErrore As Boolean = False
    Private mMessaggioErrore As String = ""
    Private mAnnullaEsportazione As Boolean = False
    Private mTotaliDichiarazioni As Integer
    Private mDichiarazioneCorrente As Integer
    Private mNumeroPacco As String = ""
    Private mEnteFornitore As String
    Private mProgressivoInvio As String
    Private mDataInvio As String
    Private mDenominazioneComune As String
    Private mCodiceISTATComune As String
    Private mSiglaProvincia As String
    Private mNumProtocolloPartenza As Integer

    Public Sub New()
        DichiarazioneCorrente = 0
    End Sub
    ''' <summary>
    ''' Makes a numeric field of exactly lunghezza characters: it keeps the leftmost characters if
    ''' the value is too long, turns a blank value into "0", then pads with zeros on the left. For
    ''' example, "42" at 6 gives "000042", "" at 3 gives "000" and "1234567" at 6 gives "123456".
    ''' </summary>
    Function fN(ByVal val As String, ByVal lunghezza As String) As String
        If val.Length > lunghezza Then
            val = val.Substring(0, lunghezza)

        End If
        If val.Trim = "" Then
            val = "0"
        End If
        Return val.PadLeft(lunghezza, "0")
    End Function

    ''' <summary>
    ''' Makes a text field of exactly lunghezza characters: it cuts to the leftmost characters or
    ''' pads with spaces on the right, so "AB" at 5 gives "AB   ". Together with fN, this keeps
    ''' every record at its fixed total width.
    ''' </summary>
    Function fS(ByVal val As String, ByVal lunghezza As String) As String
        If val.Length > lunghezza Then
            val = val.Substring(0, lunghezza)
        End If

        Return val.PadRight(lunghezza)
    End Function

    ''' <summary>
    ''' Writes the whole file in one pass. The query and the file creation run before the Try, so a
    ''' failure there reaches the caller, while a failure later is caught and stored. Because every
    ''' field goes through fS or fN, each record adds up to exactly 498 characters. Local
    ''' progressivoInvio numbers the declarations from 1, and numProtocollo starts at
    ''' NumProtocolloPartenza; both rise by one per declaration.
    ''' </summary>
    Public Sub EsportaTracciato(ByVal nomeFile As String, ByVal annoDichiarazione As String, ByVal flagconvalida As Integer, ByVal filtroScartato As Integer, ByVal filtroTipoDichiarazione As Integer, ByVal filtroSoloAttivi As Boolean, ByVal filtroEscludiContitolari As Boolean)
        Dim Dich As Dichiarazione
        Dim Dt As DataTable
        Dim Esp As New Esplora
        Dim progressivoInvio As Integer = 1
        Dim numProtocollo As Integer = NumProtocolloPartenza
        Dim numDichiarazioniIntestatariEsportate As Integer = 0
        Dim numDichiarazioniContitolariEsportate As Integer = 0

        Dim numDichiarazioniVariazioneEsportate As Integer = 0
        Dim numDichiarazioniVariazioneImmobileEsportate As Integer = 0


        'Carica tutte le dichiarazioni selezionate 
        Dt = Esp.DichiarazioneIntestatarioRicerca("", "", "", "", "", annoDichiarazione, flagconvalida, filtroTipoDichiarazione, filtroSoloAttivi, filtroScartato, "")
        ' Reset before looping so that progress events count from zero for this run.
        DichiarazioneCorrente = 0
        TotaliDichiarazioni = Dt.Rows.Count
        ' File.Create overwrites any existing file with the same name.
        Dim swExport As New System.IO.StreamWriter(System.IO.File.Create(nomeFile))
        Try

            'Scrive il record iniziale
            Dim rec As String = ""
            rec &= fS("0", 1) 'tipo record
            rec &= fN("0", 3) 'progressivo record nella pagina
            rec &= fS("", 26) 'filler
            rec &= fS("VARIAZIONI DICHIARAZIONI ICI", 28) 'titolo supporto
            ' A four-digit year keeps only its last two digits here.
            rec &= fN(annoDichiarazione.Substring(2), 2) 'annualità 
            rec &= fS(EnteFornitore, 25) 'ente fornitore
            ' Me is needed because the local progressivoInvio has the same name as this property,
            ' and Visual Basic names are case-insensitive. The property value is the send number,
            ' padded to 3 digits.
            rec &= fN(Me.ProgressivoInvio, 3) 'progressivo invio
            ' A DataInvio that is not a valid date becomes "" and therefore "000000".
            rec &= fN(FormattaDataGGMMAA(DataInvio), 6) 'data invio
            rec &= fS("", 404) 'filler
            swExport.WriteLine(rec)

            'Scrive il record di intestazione
            rec = ""
            rec &= fS("1", 1) 'tipo record
            rec &= fS("", 26) 'filler
            rec &= fS(DenominazioneComune, 25) 'denominazione comune fornitore
            rec &= fS(SiglaProvincia, 2) 'sigla provincia
            rec &= fS("", 444) 'filler
            ' This counter is incremented only here, once per file, so it feeds the value 1 into
            ' the last field of the type 6 record.
            numDichiarazioniVariazioneEsportate += 1
            swExport.WriteLine(rec)

            For Each dr As DataRow In Dt.Rows

                'Se l'utente ha annullato l'esportazione esce
                If EsportazioneAnnullata Then
                    swExport.Close()
                    Exit Sub
                End If
                Dich = New Dichiarazione

                'Carica la specifica dichiaraione 
                If dr("IDDichiarazioneUtente").ToString <> "" Then
                    Dich.CaricaDichiarazioneUtente(dr("IDDichiarazioneUtente").ToString)
                Else
                    Dich.CaricaDichiarazione(dr("TipoPersona").ToString, dr("CodiceFiscale").ToString, dr("Cognome").ToString, dr("Nome").ToString, dr("Sesso").ToString, dr("DataNascita").ToString, dr("luogonascitasede").ToString, annoDichiarazione, filtroSoloAttivi)

                End If

                'registro di variazione di un intestatario specifico
                rec = ""
                rec &= fS("2", 1) 'tipo record
                rec &= fN("0", 3) 'numero record nella pagina
                rec &= fN(CodiceISTATComune, 6) 'codice istat comune
                ' The protocol number is an Integer passed to the text formatter, so it is
                ' left-aligned and space-padded rather than zero-padded.
                rec &= fS(numProtocollo, 8) 'protocollo decrizione uso secondario
                rec &= fN(NumeroPacco, 6) 'numero pacco
                rec &= fN(progressivoInvio.ToString, 7) 'numero dichiarazione

                rec &= fN(FormattaDataGGMMAA(Dich.DataAttoIniziale), 6) 'data redazione quadro
                rec &= fS(Dich.ContribuenteInfo.CodiceFiscale, 16) 'cf contribuente uso secondario
                rec &= fN(Dich.ContribuenteInfo.Prefisso, 4) 'numero partita
                rec &= fN(Dich.ContribuenteInfo.Numero, 8) 'numero di iscrizione partita
                rec &= fS(Dich.ContribuenteInfo.Denominazione, 60) 'cognome contribuente
                rec &= fS(Dich.ContribuenteInfo.Nome, 20) 'nome contribuente

                rec &= fN(FormattaDataGGMMAA(Dich.ContribuenteInfo.DataNascita), 6) 'datta nascita contribuente
                rec &= fS(Dich.ContribuenteInfo.Sesso, 1) 'sesso contribuente
                rec &= fS(Dich.ContribuenteInfo.ComuneNascita, 25) 'comune di nascita

                rec &= fS(Dich.ContribuenteInfo.ProvinciaNascita, 2) 'provincia di nascita
                rec &= fS(Dich.ContribuenteInfo.Indirizzo, 35) 'indirizzo di residenza
                rec &= fN(Dich.ContribuenteInfo.CapResidenza, 5) 'cap
                rec &= fS(Dich.ContribuenteInfo.ComuneResidenza, 25) 'comune
                rec &= fS(Dich.ContribuenteInfo.ProvinciaResidenza, 2) 'provincia

                rec &= fS(Dich.DichiaranteInfo.CodiceFiscale, 16) 'codice fiscale del dichiarante
                rec &= fS(Dich.DichiaranteInfo.Natura, 25) 'natura del dichiarante
                ' Surname and first name share one 60-character field separated by a space, and
                ' anything beyond 60 characters is cut.
                rec &= fS(Dich.DichiaranteInfo.Denominazione & " " & Dich.DichiaranteInfo.Nome, 60) 'cognome e nome del redattore
                rec &= fS(Dich.DichiaranteInfo.Indirizzo, 35) 'indirizzo di residenza
                rec &= fN(Dich.DichiaranteInfo.CapResidenza, 5) 'cap
                rec &= fS(Dich.DichiaranteInfo.ComuneResidenza, 25) 'comune
                rec &= fS(Dich.DichiaranteInfo.ProvinciaResidenza, 2) 'provincia

                rec &= fS("", 84) 'filler
                numDichiarazioniIntestatariEsportate += 1

                swExport.WriteLine(rec)

                'registro di variazione degli eventuali 99 contitolari
                If Not filtroEscludiContitolari Then
                    ' Each pass of this loop writes one type 3 record covering co-owners i, i+1
                    ' and i+2. With no co-owners the loop does not run, and no type 3 record is
                    ' written.
                    For i As Integer = 0 To Dich.Contitolari.Count - 1 Step 3
                        rec = ""
                        rec &= fS("3", 1) 'tipo record
                        rec &= fN("0", 3) 'numero record nella pagina
                        rec &= fN(CodiceISTATComune, 6) 'codice istat comune
                        rec &= fS(numProtocollo, 8) 'protocollo decrizione uso secondario
                        rec &= fN(NumeroPacco, 6) 'numero pacco
                        rec &= fN(progressivoInvio, 7) 'numero dichiarazione
                        For j As Integer = 0 To 2 'max 3 contitolari
                            ' Stops filling slots when the list runs out in the last group; the
                            ' empty slots are padded further down.
                            If i + j >= Dich.Contitolari.Count Then Exit For

                            rec &= fS(Dich.Contitolari(i + j).Lotto, 5) 'lotto quadro
                            rec &= fS(Dich.Contitolari(i + j).CodiceFiscale, 16) 'codice fiscale
                            rec &= fS(Dich.Contitolari(i + j).DomicilioFiscale, 35) 'indirizzo
                            rec &= fS(Dich.Contitolari(i + j).Comune, 25) 'comune
                            rec &= fS(Dich.Contitolari(i + j).Provincia, 2) 'provincia
                            rec &= fN(FormattaPossesso(Dich.Contitolari(i + j).Possesso), 5) 'percentuale di possesso
                            rec &= fN(Dich.Contitolari(i + j).MesiPossesso, 2) 'mesi di possesso
                            rec &= fN(Dich.Contitolari(i + j).ImportoDetrazione, 6) 'detrazione
                            rec &= fS("", 2) 'filler
                            ' For these four flags, a True value is written as 0 and a False value
                            ' as 1.
                            rec &= fN(IIf(Dich.Contitolari(i + j).FlagPosseduto, "0", "1"), 1) 'posseduto
                            rec &= fN(IIf(Dich.Contitolari(i + j).FlagEscluso, "0", "1"), 1) 'esclusione
                            rec &= fN(IIf(Dich.Contitolari(i + j).FlagRiduzione, "0", "1"), 1) 'riduzione
                            rec &= fN(IIf(Dich.Contitolari(i + j).FlagAbitazionePrincipale, "0", "1"), 1) 'abitazione principale

                            rec &= fS("", 1) 'cessazione
                            rec &= fN("1", 1) 'dettaglio agevolazioni
                        Next

                        ' Counts the empty slots left in the final group of three, using 3 -
                        ' (Count Mod 3). For 4 co-owners this gives 2, for 5 it gives 1, and for 6
                        ' it gives 3, which is then turned into 0.
                        Dim numContitolariInLotti As Integer = 3 - Dich.Contitolari.Count Mod 3
                        If numContitolariInLotti = 3 Then numContitolariInLotti = 0
                        ' The padding goes only into the last record, where fewer than three
                        ' co-owners remain. With 4 co-owners, the pass at i=0 has 4 left and adds
                        ' none, and the pass at i=3 has 1 left and adds two blank slots of 104
                        ' characters each.
                        If numContitolariInLotti > 0 And (Dich.Contitolari.Count - i) < 3 Then
                            For k As Integer = 1 To numContitolariInLotti
                                rec &= fS("", 5) 'lotto quadro
                                rec &= fS("", 16) 'codice fiscale
                                rec &= fS("", 35) 'domicilio fiscale
                                rec &= fS("", 25) 'comune
                                rec &= fS("", 2) 'provincia
                                rec &= fN("", 5) 'percentuale di possesso
                                rec &= fN("", 2) 'mesi di possesso
                                rec &= fN("", 6) 'detrazione
                                rec &= fS("", 2) 'filler 
                                rec &= fN("", 1) 'posseduto
                                rec &= fN("", 1) 'esclusione
                                rec &= fN("", 1) 'riduzione
                                rec &= fN("", 1) 'abitazione principale
                                rec &= fS("", 1) 'cessazione
                                rec &= fN("", 1) 'dettaglio agevolazioni

                            Next

                        End If

                        ' Numeric fields built from "" come out as all zeros, so both counts are
                        ' written as "00".
                        rec &= fN("", 2) 'numero di agevolazioni
                        rec &= fN("", 2) 'numero di aree
                        rec &= fS("", 151) 'filler

                        numDichiarazioniContitolariEsportate += 1
                        swExport.WriteLine(rec)
                    Next
                End If
                'registro icict - immobile posseduto o cessato

                For i As Integer = 0 To Dich.Immobili.Count - 1 Step 3

                    rec = ""
                    rec &= fS("4", 1) 'tipo record
                    rec &= fN("0", 3) 'numero record nella pagina
                    rec &= fN(CodiceISTATComune, 6) 'codice istat comune
                    rec &= fS(numProtocollo, 8) 'protocollo decrizione uso secondario
                    rec &= fN(NumeroPacco, 6) 'numero pacco
                    rec &= fN(progressivoInvio, 7) 'numero dichiarazione

                    For j As Integer = 0 To 2 'max 3 immobili
                        If i + j >= Dich.Immobili.Count Then Exit For
                        rec &= fS(Dich.Immobili(i + j).Lotto, 5) 'lotto quadro
                        Dim indicatoreBene As String

                        ' FlagImmobile values "1" and "3" are passed through unchanged; any other
                        ' value, including an empty one, becomes "2".
                        Select Case Dich.Immobili(i + j).FlagImmobile
                            Case "1"
                                indicatoreBene = "1"
                            Case "3"
                                indicatoreBene = "3"
                            Case Else
                                indicatoreBene = "2"
                        End Select

                        rec &= fS(indicatoreBene, 1) 'indicatore bene dichiarato
                        rec &= fS(Dich.Immobili(i + j).Indirizzo, 35) 'indirizzo

                        ' The house number is always written blank, because the address goes into
                        ' the 35-character field before it.
                        rec &= fS("", 8) 'numero civico
                        rec &= fS(Dich.Immobili(i + j).Sezione, 3) 'sezione
                        rec &= fS(Dich.Immobili(i + j).Foglio, 5) 'foglio
                        rec &= fS(Dich.Immobili(i + j).Particella, 5) 'particella
                        rec &= fN(Dich.Immobili(i + j).Subalterno, 4) 'subalterno
                        rec &= fS("", 6) 'filler

                        rec &= fN(annoDichiarazione.Substring(2), 2) 'annualità
                        rec &= fS(Dich.Immobili(i + j).CategoriaQualitaCodice, 3) 'categoria catastoale
                        rec &= fS(Dich.Immobili(i + j).Classe, 2) 'classe 

                        ' This flag uses the opposite convention to the flags further on: True is
                        ' written as "1".
                        rec &= fS(IIf(Dich.Immobili(i + j).FlagImmobiliareStorico, "1", "0"), 1) 'flag immobiliare
                        ' FormattaImporto already gives 13 digits for an integer part of up to 11
                        ' digits. A longer integer part is cut by fN to its leftmost 13
                        ' characters.
                        rec &= fN(FormattaImporto(Dich.Immobili(i + j).Valore), 13) 'valore

                        rec &= fS("0", 1) 'filler
                        rec &= fN(FormattaPossesso(Dich.Immobili(i + j).Possesso), 5) 'possesso
                        rec &= fN(Dich.Immobili(i + j).MesiPossesso, 2) 'mesi possesso
                        rec &= fN(Dich.Immobili(i + j).MesiEsclusione, 2) 'mesi esclusione
                        rec &= fN(Dich.Immobili(i + j).MesiRiduzione, 2) 'mesi riduzione
                        rec &= fN(Dich.Immobili(i + j).ImportoDetrazione, 6) 'detrazione di abitazione principale e relative pertinenze
                        rec &= fS("", 2) 'filler

                        ' As with the co-owner flags, True is written as 0 and False as 1, through
                        ' to the cessione flag.
                        rec &= fN(IIf(Dich.Immobili(i + j).FlagPosseduto, "0", "1"), 1) 'posseduto
                        rec &= fN(IIf(Dich.Immobili(i + j).FlagEscluso, "0", "1"), 1) 'esclusione
                        rec &= fN(IIf(Dich.Immobili(i + j).FlagRiduzione, "0", "1"), 1) 'riduzione
                        rec &= fN(IIf(Dich.Immobili(i + j).FlagAbitazionePrincipale, "0", "1"), 1) 'abitazione principale
                        rec &= fS("", 1) 'cessazione
                        rec &= fN(IIf(Dich.Immobili(i + j).FlagAcquisto, "0", "1"), 1) 'acquisto

                        rec &= fN(IIf(Dich.Immobili(i + j).FlagCessione, "0", "1"), 1) 'cessione a giovane coppia
                        rec &= fS("", 25) 'filler

                    Next
                    ' Same slot arithmetic as for co-owners: 3 - (Count Mod 3), with 3 turned into
                    ' 0, and applied only in the last record, so each padded slot is 145 blank
                    ' characters.
                    Dim numImmobiliInLotti As Integer = 3 - Dich.Immobili.Count Mod 3
                    If numImmobiliInLotti = 3 Then numImmobiliInLotti = 0
                    If numImmobiliInLotti > 0 And (Dich.Immobili.Count - i) < 3 Then
                        For j As Integer = 1 To numImmobiliInLotti
                            rec &= fS("", 5) 'lotto quadro
                            rec &= fS("", 1) 'indicatore bene dichiarato
                            rec &= fS("", 35) 'indirizzo
                            rec &= fS("", 8) 'numero civico
                            rec &= fS("", 3) 'sezione
                            rec &= fS("", 5) 'foglio
                            rec &= fS("", 5) 'particella
                            rec &= fN("", 4) 'subalterno
                            rec &= fS("", 6) 'filler

                            rec &= fN("", 2) 'annualità
                            rec &= fS("", 3) 'categoria catastoale
                            rec &= fS("", 2) 'classe 
                            rec &= fS("", 1) 'flag immobiliare
                            rec &= fN("", 13) 'valore

                            rec &= fS("", 1) 'filler
                            rec &= fN("", 5) 'possesso
                            rec &= fN("", 2) 'mesi possesso
                            rec &= fN("", 2) 'mesi esclusione
                            rec &= fN("", 2) 'mesi riduzione
                            rec &= fN("", 6) 'detrazione di abitazione principale e relative pertinenze
                            rec &= fS("", 2) 'filler

                            rec &= fN("", 1) 'posseduto
                            rec &= fN("", 1) 'esclusione
                            rec &= fN("", 1) 'riduzione
                            rec &= fN("", 1) 'abitazione principale
                            rec &= fS("", 1) 'cessazione
                            rec &= fN("", 1) 'acquisto

                            rec &= fN("", 1) 'cessione a giovane coppia
                            rec &= fS("", 25) 'filler
                        Next
                    End If

                    ' Count fields are written as blank or zero here rather than filled with real
                    ' totals.
                    rec &= fS("", 2) 'numero totale di intestatari
                    rec &= fN("", 2) 'numero totale di immobili
                    rec &= fN("", 1) 'comma flag caratteristica fabbricato rurale DL95
                    rec &= fS("", 27) 'filler
                    numDichiarazioniVariazioneImmobileEsportate += 1
                    swExport.WriteLine(rec)

                Next

                ' These counters advance once per declaration, even when it has no co-owner or
                ' property records, so declaration numbers stay consecutive.
                DichiarazioneCorrente += 1
                progressivoInvio += 1
                numProtocollo += 1
                RaiseEvent ProgressoEsportazione()

            Next

            ' Closing record of the municipality block. Record 6 follows, and its counts repeat
            ' the running totals for type 2, 3 and 4 records.
            rec = ""
            rec &= fS("5", 1) 'tipo record
            rec &= fS("", 26) 'filler
            rec &= fS(DenominazioneComune, 25) 'denominazione comune fornitore
            rec &= fS(SiglaProvincia, 2) 'sigla provincia
            ' At this point progressivoInvio is the number of declarations plus one, because it
            ' started at 1; three declarations would give 4.
            rec &= fN(progressivoInvio.ToString, 13) 'ultimo progressivo di riga
            rec &= fN(numDichiarazioniIntestatariEsportate.ToString, 13) 'numero record di tipo 2
            rec &= fN(numDichiarazioniContitolariEsportate.ToString, 13) 'numero record di tipo 3
            rec &= fN(numDichiarazioniVariazioneImmobileEsportate.ToString, 13) 'numero record di tipo 4
            rec &= fS("", 392) 'filler
            progressivoInvio += 1
            swExport.WriteLine(rec)

            rec = ""
            rec &= fS("6", 1) 'tipo record
            rec &= fS("", 26) 'filler
            rec &= fS("VARIAZIONI DICHIARAZIONI ICI", 28) 'titolo supporto
            rec &= fN(annoDichiarazione.Substring(2), 2) 'annualità 
            rec &= fS(EnteFornitore, 25) 'ente fornitore
            rec &= fN(Me.ProgressivoInvio, 3) 'progressivo invio
            rec &= fN(numDichiarazioniIntestatariEsportate.ToString, 13) 'numero record di tipo 2
            rec &= fN(numDichiarazioniContitolariEsportate.ToString, 13) 'numero record di tipo 3
            rec &= fN(numDichiarazioniVariazioneImmobileEsportate.ToString, 13) 'numero totale di immobili
            rec &= fN(numDichiarazioniVariazioneEsportate.ToString, 13) 'numero totale delle dichiarazioni
            rec &= fS("", 361) 'filler
            swExport.WriteLine(rec)
            swExport.Close()

        Catch ex As Exception
            ' The exception is swallowed. The caller must check VerificatoErrore and
            ' MessaggioErrore after the call, because the partly written file remains on disk.
            swExport.Close()
            VerificatoErrore = True
            MessaggioErrore = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Turns a percentage such as "50%" into 3 integer digits followed by 2 decimal digits. "50%"
    ''' gives "050"+"00" = "05000", and "33,5" gives "033"+"50" = "03350". Decimals longer than two
    ''' digits are kept, and fN then cuts the result to 5 characters.
    ''' </summary>
    Function FormattaPossesso(ByVal poss As String) As String
        'max 3 cifre prima della virgola e 2 decimali
        poss = poss.Replace("%", "").Trim.Replace(",", ".")
        ' Split always returns at least one element, so the integer part is always present. An
        ' input with more than one separator uses only the first two pieces.
        Dim splitted() As String = poss.Split(".")
        If splitted.Length >= 1 Then
            poss = splitted(0).PadLeft(3, "0")
        End If

        If splitted.Length >= 2 Then
            poss &= splitted(1).PadRight(2, "0")
        Else
            poss &= "00"

        End If

        Return poss

    End Function

    ''' <summary>
    ''' Same scheme for amounts, with 11 integer digits and 2 decimal digits, so "1234,5" becomes
    ''' "00000001234"+"50".
    ''' </summary>
    Function FormattaImporto(ByVal impo As String)
        'max 11 cifre prime la virgola e 2 decimali
        impo = impo.Trim.Replace(",", ".")
        Dim splitted() As String = impo.Split(".")
        If splitted.Length >= 1 Then
            impo = splitted(0).PadLeft(11, "0")
        End If

        If splitted.Length >= 2 Then
            impo &= splitted(1).PadRight(2, "0")
        Else
            impo &= "00"
        End If

        Return impo

    End Function

    ''' <summary>
    ''' Returns "" for anything IsDate rejects; the callers then get zeros from fN. Otherwise it
    ''' takes characters 0–1, 3–4 and 8–9, which expects a day/month/four-digit-year layout with
    ''' separators, and gives day, month and the two-digit year.
    ''' </summary>
    Function FormattaDataGGMMAA(ByVal data As String)
        If Not IsDate(data) Then Return ""
        Return data.Substring(0, 2) & data.Substring(3, 2) & data.Substring(8, 2)

    End Function

    Public Property VerificatoErrore() As Boolean
        Get
            Return mVerificatoErrore
        End Get
        Set(ByVal value As Boolean)
            mVerificatoErrore = value
        End Set
    End Property
    Public Property MessaggioErrore() As String
        Get
            Return mMessaggioErrore
        End Get
        Set(ByVal value As String)
            mMessaggioErrore = value
        End Set
    End Property
    ''' <summary>
    ''' This is the flag EsportaTracciato checks before each declaration. It is not reset at the
    ''' start of a run, so once it is set, later runs stop at the first row until it is cleared.
    ''' </summary>
    Public Property EsportazioneAnnullata() As Boolean
        Get
            Return mAnnullaEsportazione
        End Get
        Set(ByVal value As Boolean)
            mAnnullaEsportazione = value
        End Set
    End Property
    ''' <summary>
    ''' Requests cancellation; the export stops at the next declaration rather than in the middle of
    ''' one.
    ''' </summary>
    Public Sub AnnullaEsportazione()
        mAnnullaEsportazione = True
    End Sub
    ''' <summary>
    ''' Set by EsportaTracciato to the number of rows returned by the query, so progress can be
    ''' shown against it.
    ''' </summary>
    Public Property TotaliDichiarazioni() As Integer
        Get
            Return mTotaliDichiarazioni
        End Get
        Set(ByVal value As Integer)
            mTotaliDichiarazioni = value
        End Set
    End Property

    Public Property DichiarazioneCorrente() As Integer
        Get
            Return mDichiarazioneCorrente
        End Get
        Set(ByVal value As Integer)
            mDichiarazioneCorrente = value
        End Set
    End Property

    ''' <summary>
    ''' Written as a 6-digit zero-padded field in every type 2, 3 and 4 record.
    ''' </summary>
    Public Property NumeroPacco() As String
        Get
            Return mNumeroPacco
        End Get
        Set(ByVal value As String)
            mNumeroPacco = value
        End Set
    End Property

    Public Property EnteFornitore() As String
        Get
            Return mEnteFornitore
        End Get
        Set(ByVal value As String)
            mEnteFornitore = value
        End Set
    End Property

    ''' <summary>
    ''' Send number written in the type 0 and type 6 records; it is kept as text and zero-padded to
    ''' 3 digits.
    ''' </summary>
    Public Property ProgressivoInvio() As String
        Get
            Return mProgressivoInvio
        End Get
        Set(ByVal value As String)
            mProgressivoInvio = value
        End Set
    End Property

    Public Property DataInvio() As String
        Get
            Return mDataInvio
        End Get
        Set(ByVal value As String)
            mDataInvio = value
        End Set
    End Property
    Public Property DenominazioneComune() As String
        Get
            Return mDenominazioneComune
        End Get
        Set(ByVal value As String)
            mDenominazioneComune = value
        End Set
    End Property

    ''' <summary>
    ''' Written in the type 2, 3 and 4 records as 6 digits, zero-padded on the left and cut if
    ''' longer.
    ''' </summary>
    Public Property CodiceISTATComune() As String
        Get
            Return mCodiceISTATComune
        End Get
        Set(ByVal value As String)
            mCodiceISTATComune = value
        End Set
    End Property


    Public Property SiglaProvincia() As String
        Get
            Return mSiglaProvincia
        End Get
        Set(ByVal value As String)
            mSiglaProvincia = value
        End Set
    End Property
    ''' <summary>
    ''' Protocol number of the first declaration; each further declaration gets the next integer.
    ''' </summary>
    Public Property NumProtocolloPartenza() As Integer
        Get
            Return mNumProtocolloPartenza
        End Get
        Set(ByVal value As Integer)
            mNumProtocolloPartenza = value
        End Set
    End Property
    ''' <summary>
    ''' Raised after each declaration has been fully written, including its co-owner and property
    ''' records.
    ''' </summary>
    Public Event ProgressoEsportazione()


End Class
