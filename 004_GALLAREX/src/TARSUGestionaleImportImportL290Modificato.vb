' Imports a fixed-width record file into the tables ENT_TARSUAnagraficheContribuenti,
' ENT_TARSUDenunce and ENT_TARSUOggetti, emptying all three first and doing everything inside one
' transaction. The constructor builds one field layout per record type. EseguiImport then reads
' each line, and SettaTracciato picks the layout from the first two characters. The layout's
' InfoFieldV2 entries extract values into Hashtables, and InserisciRecord writes them out. N2
' lines become contributors and N4 lines become one denuncia plus one oggetto each. Order in the
' file matters: the N0 header supplies the year, and every N4 is linked to the contributor ID
' generated for the most recent N2 before it.
Imports System.IO

''' <summary>
''' Holds the layouts as instance state; they are rebuilt in the constructor and shared by every
''' line of an import, so one instance can run EseguiImport repeatedly.
''' </summary>
Public Class TARSUGestionaleImportImportL290Modificato

    ''' <summary>
    ''' Result type of ControllaFile; in this class only Ok and FileNonImportabile are ever
    ''' returned, and Importato is not produced.
    ''' </summary>
    Public Enum StatoControllo
        Ok = 0
        Importato = 1
        FileNonImportabile = 2
    End Enum

    ''' <summary>
    ''' Signature of the progress event: a message text plus the path of the file being imported,
    ''' raised once at the start and once per line read.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)

    Public Const INDICE_CARETTERE_ID_TRACCIATO As Integer = 0

    ''' <summary>
    ''' Names that SettaTracciato hands back for each record id. EseguiImport and InserisciRecord
    ''' only act on the N0, N2 and N4 names; the N6 name is the one paired with id "N9".
    ''' </summary>
    Public Const RECORD_N0_NOME As String = "Testata"
    Public Const RECORD_N1_NOME As String = "InizioRuolo"
    Public Const RECORD_N2_NOME As String = "Intestatario"
    Public Const RECORD_N3_NOME As String = "Cointestatario"
    Public Const RECORD_N4_NOME As String = "DatiContabili"
    Public Const RECORD_N5_NOME As String = "FineRuolo"
    Public Const RECORD_N6_NOME As String = "FineFile"

    ''' <summary>
    ''' Field of the N0 header whose year becomes AnnoDenuncia and AnnoDichiarazione for every N4
    ''' record that follows.
    ''' </summary>
    Public Const RECORD_N0_DATA_INVIO_FORNITURA As String = "DataInvioFornitura"

    Public Const RECORD_N2_TIPO_PERSONA_TABELLA As String = "Intestatario"
    ''' <summary>
    ''' The one-character value of this N2 field is copied raw into tipoPersona. Because it sits in
    ''' the layout before Cognome, Nome and DenominazioneSocieta, it is already set when CampoAttivo
    ''' is asked about those later fields.
    ''' </summary>
    Public Const RECORD_N2_TIPO_PERSONA_CAMPO As String = "NaturaGiuridica"

    Public Const RECORD_N4_DATI_CONTABILI_TABELLA As String = "DatiContabili"
    ''' <summary>
    ''' N4 field checked as a date: a non-blank value that Fn.IsDate rejects in GGMMAA19 format
    ''' stops field collection for that record.
    ''' </summary>
    Public Const RECORD_N4_DATA_ORDINANZA_CAMPO As String = "DataOrdinanza"

    ''' <summary>
    ''' Every line is right-padded to this length before parsing, so Substring(0, 2) and the field
    ''' offsets up to 290 stay in range on short or empty lines; longer lines are not truncated.
    ''' </summary>
    Public Const LUNGHEZZA_L290 As Int32 = 290

    ''' <summary>
    ''' Raised from EseguiImport; handlers run synchronously on the import thread between line
    ''' reads.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato


    ''' <summary>
    ''' Layout lists filled by the InizializzaTracciato_* methods; SettaTracciato returns these same
    ''' list instances, not copies, so changes to them affect every later line.
    ''' </summary>
    Private Tracciato_RECORD_N0_TESTATA As New List(Of InfoFieldV2)

    Private Tracciato_RECORD_N9_FINE_FILE As New List(Of InfoFieldV2)

    Private Tracciato_RECORD_N1_INIZIO_RUOLO As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_N5_FINE_RUOLO As New List(Of InfoFieldV2)

    Private Tracciato_RECORD_N2_INTESTATARIO As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_N3_CONINTESTATARIO As New List(Of InfoFieldV2)

    Private Tracciato_RECORD_N4_DATI_CONTABILI As New List(Of InfoFieldV2)

    ' tracciati POSTEL
    Private Tracciato_Postel_Dati As New List(Of InfoFieldV2)
    Private Tracciato_Postel_Dettagli As New List(Of InfoFieldV2)
    Private Tracciato_Postel_Rate As New List(Of InfoFieldV2)
    Private Tracciato_Postel_RataTotale As New List(Of InfoFieldV2)

    ''' <summary>
    ''' Layouts must exist before EseguiImport runs, because SettaTracciato only hands out these
    ''' prebuilt lists.
    ''' </summary>
    Public Sub New()
        InizializzaTracciati()
    End Sub

    ''' <summary>
    ''' Returns StatoControllo.Ok for every call; neither IDImport nor fileName is read or assigned,
    ''' so the file content is not inspected here.
    ''' </summary>
    Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo
        Try
            Return StatoControllo.Ok
        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try
    End Function


    ''' <summary>
    ''' esegue l'import del file tarsu NON POSTEL da riga comando
    ''' gli import postel hanno chiamate diverse
    ''' </summary>
    ''' <param name="pathFile"></param>
    ''' <remarks></remarks>
    Public Sub EseguiImport(ByVal pathFile As String)

        ' Apre la connessione

        Dim conn As Common.DbConnection = Dichiarazioni.DB.GetNewConnection
        Dim trans As Common.DbTransaction = conn.BeginTransaction

        ' Both are set by SettaTracciato only when a line's id is recognised; lines with an
        ' unknown id skip all processing, so these keep the previous line's values meanwhile.
        Dim tracciatoUtilizzare As String = String.Empty
        Dim MieiInfoField As List(Of InfoFieldV2) = Nothing

        ' Total line count, used only for the "riga X di Y" progress text.
        Dim numeroRecord As Integer
        ' One-based number of the line being processed; it is put into the error message when
        ' anything fails.
        Dim rigaCorrente As Integer = 0

        ' Reset to empty for every line and filled only while an N2 line is parsed, so CampoAttivo
        ' sees the person type of the current N2 line only.
        Dim tipoPersona As String
        Dim sr As StreamReader = Nothing

        ' These tables persist across lines. recordIntestatario is replaced at each N2 and
        ' recordDatiContabili at each N4, so InserisciRecord always gets the values of the latest
        ' record of each kind.
        Dim recordIntestatario As Hashtable = New Hashtable
        Dim recordDatiContabili As Hashtable = New Hashtable

        ' Cleared at each N2 line and then filled by InserisciRecord (ByRef) with the new
        ' contributor ID; every following N4 line uses it as its owner until the next N2. An N4
        ' before any N2 gets it empty.
        Dim codiceContribuenteTarsu As String = String.Empty
        ' contiene l'anno che e' presente dentro la testata
        Dim annoDi_DataInvioFornitura As String = String.Empty


        Try

            ' pulizia storico
            Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUDenunce", conn, trans)
            ' Emptied inside the transaction, so the import replaces the tables' content rather
            ' than adding to it, and a rollback brings the old rows back.
            Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUOggetti", conn, trans)
            Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUAnagraficheContribuenti", conn, trans)

            ' The file is read twice: once fully here just to count lines, and once line by line
            ' through the StreamReader below.
            numeroRecord = IO.File.ReadAllLines(pathFile).Length
            ' ASCII decoding maps each byte to one character, keeping fixed offsets aligned; bytes
            ' above 127, such as accented letters, come out as "?".
            sr = New StreamReader(pathFile, System.Text.Encoding.ASCII)

            RaiseEvent MessaggioImport("Inizio importazione file", pathFile)

            Do Until sr.EndOfStream
                ' ReadLine strips the line terminator; padding then guarantees at least 290
                ' characters for field extraction.
                Dim riga As String = sr.ReadLine.PadRight(LUNGHEZZA_L290)

                '********************************************
                rigaCorrente = rigaCorrente + 1

                ' Person type is reset here, before SettaTracciato, so a previous N2 value never
                ' reaches another record.
                tipoPersona = ""

                ' Progress is reported before parsing, so the last message seen before an
                ' exception names the failing line.
                RaiseEvent MessaggioImport("Importazione riga " & rigaCorrente.ToString & " di " & numeroRecord.ToString, pathFile)
                ' The first two characters select the layout. An unknown id makes SettaTracciato
                ' return False, and the line is skipped with no insert and no error.
                If SettaTracciato(riga.Substring(0, 2), MieiInfoField, tracciatoUtilizzare) = True Then

                    ' definisce il tipo di record

                    ' se e' il record dell'intestatario ...
                    If tracciatoUtilizzare = RECORD_N2_NOME Then
                        ' A fresh table per N2 record is needed because Hashtable.Add throws on a
                        ' duplicate key; reusing the table would fail on the second contributor.
                        recordIntestatario = New Hashtable

                        ' Emptied so the contributor ID is set only by the InserisciRecord call
                        ' for this N2 line.
                        codiceContribuenteTarsu = ""
                        ' se e' il record dei contabili
                    ElseIf tracciatoUtilizzare = RECORD_N4_NOME Then
                        ' Fresh table per N4 record, for the same duplicate-key reason as the
                        ' intestatario table.
                        recordDatiContabili = New Hashtable

                    End If


                    ' Fields are visited in layout list order, which matters twice.
                    ' NaturaGiuridica must come before the person-type-dependent fields.
                    ' DataOrdinanza must come after the N4 fields that InserisciRecord uses,
                    ' because its check can end the loop early.
                    For Each Info As InfoFieldV2 In MieiInfoField
                        ' Only fields CampoAttivo accepts for the current tipoPersona are read.
                        ' Inside, an N4 DataOrdinanza that is non-blank and not a valid GGMMAA19
                        ' date ends the loop. DataOrdinanza itself, TargaAutomobilistica and
                        ' DatiMatricola are then not collected, but the record is still written by
                        ' InserisciRecord with the fields gathered so far.
                        If Info.CampoAttivo(tipoPersona) Then

                            ' controlla che il record non sia un contabile con data ordinanza = a 000000 o comunque non una data
                            If tracciatoUtilizzare = RECORD_N4_NOME _
                            And Info.Nome = RECORD_N4_DATA_ORDINANZA_CAMPO _
                            AndAlso (Fn.IsDate(Info.OttieniValore(riga, 0), Fn.FormatoData.GGMMAA19) = False _
                            And Info.OttieniValore(riga, 0).Trim <> "") Then
                                ' allora smette di leggere i campi di questo record
                                Exit For
                            End If


                            ' Only N0, N2 and N4 keep values. N1, N3, N5 and N9 lines are parsed
                            ' field by field but nothing from them is stored or written.
                            If tracciatoUtilizzare = RECORD_N0_NOME Then

                                If Info.Nome = RECORD_N0_DATA_INVIO_FORNITURA Then
                                    ' The header date is formatted, converted by Fn.cnDate and
                                    ' reduced to its year as a string. If no N0 line precedes the
                                    ' N4 lines, the year stays empty for them.
                                    annoDi_DataInvioFornitura = Fn.cnDate(Info.OttieniValoreFormattato(riga, 0)).Year.ToString
                                End If

                            ElseIf tracciatoUtilizzare = RECORD_N2_NOME Then
                                ' Hashtable.Add throws ArgumentException if the layout ever holds
                                ' two active fields with the same name; the catch then reports it
                                ' as a failure of this line.
                                recordIntestatario.Add(Info.Nome, Info.OttieniValoreFormattato(riga, 0))
                            ElseIf tracciatoUtilizzare = RECORD_N4_NOME Then

                                ' Same duplicate-name rule as the N2 table; every N4 field name in
                                ' the layout is currently distinct.
                                recordDatiContabili.Add(Info.Nome, Info.OttieniValoreFormattato(riga, 0))

                            End If

                            ' estrapola il tipo di persona
                            If tracciatoUtilizzare = RECORD_N2_NOME _
                            And Info.Nome = RECORD_N2_TIPO_PERSONA_CAMPO Then
                                ' Stored raw, not formatted, because CampoAttivo compares it as
                                ' given by the file.
                                tipoPersona = Info.OttieniValore(riga, 0)
                            End If


                        End If
                    Next

                    ' scrive su db!
                    InserisciRecord(recordIntestatario, recordDatiContabili, annoDi_DataInvioFornitura, codiceContribuenteTarsu, tracciatoUtilizzare, conn, trans)
                End If
            Loop

            ' The reader is closed before the commit, so the file is released even if the commit
            ' itself throws and control goes to the catch.
            sr.Close()

            ' Commits the deletes and every insert together; nothing is visible to other
            ' connections before this point.
            trans.Commit()

        Catch ex As System.Exception
            ' On any failure the reader is closed and the whole transaction rolled back, so the
            ' tables keep their previous rows.
            If sr IsNot Nothing Then sr.Close()
            trans.Rollback()
            ' The rethrown exception keeps only the original message, prefixed with the one-based
            ' line number; the original exception type and stack trace are not carried along.
            Throw New Exception("Riga " & rigaCorrente & ": " & ex.Message)
        Finally
            ' Runs on both success and failure, releasing transaction and connection after commit
            ' or rollback.
            trans.Dispose()
            conn.Close()
            conn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Hashtable's indexer returns Nothing for a missing key, so fields that were skipped or never
    ''' present come back as "" rather than raising an error.
    ''' </summary>
    Public Function OttieniValore(ByVal val As Object) As String
        If val Is Nothing Then
            Return ""
        End If

        Return val.ToString
    End Function

    ''' <summary>
    ''' Maps a cadastral municipality code to its ISTAT code through GDT_comuni, taking the first
    ''' row. It returns "" when no row matches. It is called with no connection or transaction,
    ''' unlike the import's writes.
    ''' </summary>
    Public Function OttieniIstat(ByVal codiceBelfiore As String) As String
        Dim dt As DataTable = Nothing
        Dim qry As String = "SELECT codice_istat FROM GDT_comuni WHERE codice_catastale=" & Dichiarazioni.DB.fStr(codiceBelfiore)
        Dichiarazioni.DB.ExecQry(qry, dt, Nothing, Nothing)
        If dt.Rows.Count > 0 Then
            Return dt.Rows(0).Item(0).ToString
        End If
        Return ""
    End Function


    ''' <summary>
    ''' scrive i record dell' intestatario e il dettaglio contabile
    ''' </summary>
    ''' <param name="recordInt">elenco dei valori dell'intestatario</param>
    ''' <param name="recordDC">elenco dei valori dei dati contabili</param>
    ''' <remarks></remarks>
    Public Sub InserisciRecord(ByVal recordInt As Hashtable, ByVal recordDC As Hashtable, ByVal annoRiferimento As String,
                               ByRef codiceContribuenteTarsu As String,
                               ByVal nometabella As String, ByVal conn As Common.DbConnection,
                               ByVal trans As Common.DbTransaction)

        ' Receives every recognised record but writes only for N2 (one contributor row) and N4
        ' (one denuncia row plus one oggetto row); any other nometabella makes it return without
        ' touching the database.
        Dim qry As String
        If nometabella = RECORD_N2_NOME Then
            ' The new ID is taken on the import's own connection and transaction, so it accounts
            ' for rows already inserted earlier in this import.
            Dim codiceContribuente As String = Dichiarazioni.DB.ProssimoID("CodiceContribuente", "ENT_TARSUAnagraficheContribuenti", conn, trans)
            ' Written back through ByRef so EseguiImport keeps it and passes it to the N4 records
            ' that follow this contributor.
            codiceContribuenteTarsu = codiceContribuente


            ' Keys are the InfoFieldV2 names from the N2 layout; a renamed layout field silently
            ' becomes "" here.
            Dim cognome As String = OttieniValore(recordInt("Cognome"))
            Dim nome As String = OttieniValore(recordInt("Nome"))
            Dim ragioneSociale As String = OttieniValore(recordInt("DenominazioneSocieta"))
            ' When the surname is blank, the company name goes into Cognome as well as into
            ' RagioneSociale.
            If cognome.Trim = "" Then
                ' se il cognome e' vuoto vuol dire che e' una ragione sociale!
                cognome = ragioneSociale
            End If


            Dim codiceFiscale As String = OttieniValore(recordInt("CFIntestatarioRuolo"))
            ' Zero-pads from the left to 11 characters when the trimmed code is 1 to 10 characters
            ' long, for example "1234567" becomes "00001234567". PadLeft works on the untrimmed
            ' string, so padding only happens if the stored value itself is shorter than 11.
            If codiceFiscale.Trim.Length > 0 And codiceFiscale.Trim.Length < 11 Then
                codiceFiscale = codiceFiscale.PadLeft(11, "0"c)
            End If
            Dim partitaIva As String = OttieniValore(recordInt(""))
            If partitaIva.Trim.Length > 0 And partitaIva.Trim.Length < 11 Then
                partitaIva = partitaIva.PadLeft(11, "0"c)
            End If


            ' Sesso, DataNascita and the birth code exist only if CampoAttivo accepted those
            ' fields for this person type; otherwise they arrive as "".
            Dim sesso As String = OttieniValore(recordInt("Sesso"))
            Dim dataNascita As String = OttieniValore(recordInt("DataNascita"))
            ' Each contributor costs two GDT_comuni lookups, one for the birth place and one for
            ' the residence.
            Dim comuneIstatNascita As String = OttieniIstat(OttieniValore(recordInt("CodiceBelfioreComuneNascita")))

            Dim codiceIndirizzo As String = OttieniValore(recordInt("CodiceIndirizzo"))
            Dim indirizzoVia As String = OttieniValore(recordInt("Indirizzo"))
            Dim numeroCivico As String = OttieniValore(recordInt("NumeroCivico"))
            Dim letteraCivico As String = OttieniValore(recordInt("LetteraCivico"))

            Dim comuneIstatResidenza As String = OttieniIstat(OttieniValore(recordInt("CodiceBelfiore")))
            Dim cap As String = OttieniValore(recordInt("CAP"))


            Dim provincia As String = ""

            ' scrive il contribuente
            qry = "  INSERT INTO ENT_TARSUAnagraficheContribuenti(" _
                  & "CodiceContribuente " _
                    & ",Cognome " _
                    & ",Nome " _
                    & ",RagioneSociale " _
                    & ",Sesso " _
                    & ",CodiceFiscale " _
                    & ",PartitaIVA " _
                    & ",DataNascita  " _
                    & ",ComuneISTATNascita " _
                    & ",DescrizioneVia " _
                    & ",NumeroCivico " _
                    & ",Esponente " _
                    & ",ComuneIstat " _
                    & ",CAP " _
                    & ",Provincia) "
            ' Values are positional: each helper call matches the column at the same position in
            ' the list above (15 each), so adding a column means adding a value in the same place.
            ' LetteraCivico is written into Esponente.
            qry = qry & " VALUES " _
                  & "                                     (" & Dichiarazioni.DB.fNum(codiceContribuente) _
                         & "," _
                         & Dichiarazioni.DB.fStr(cognome) _
                         & "," _
                         & Dichiarazioni.DB.fStr(nome) _
                         & "," _
                         & Dichiarazioni.DB.fStr(ragioneSociale) _
                         & "," _
                         & Dichiarazioni.DB.fStr(sesso) _
                         & "," _
                         & Dichiarazioni.DB.fStr(codiceFiscale) _
                         & "," _
                         & Dichiarazioni.DB.fStr(partitaIva) _
                         & "," _
                         & Dichiarazioni.DB.fDate(dataNascita) _
                         & "," _
                         & Dichiarazioni.DB.fNum(comuneIstatNascita) _
                         & "," _
                         & Dichiarazioni.DB.fStr(indirizzoVia) _
                         & "," _
                         & Dichiarazioni.DB.fNum(numeroCivico) _
                         & "," _
                         & Dichiarazioni.DB.fStr(letteraCivico) _
                         & "," _
                         & Dichiarazioni.DB.fNum(comuneIstatResidenza) _
                         & "," _
                         & Dichiarazioni.DB.fStr(cap) _
                         & "," _
                         & Dichiarazioni.DB.fStr(provincia) _
                            & ")"

            ' Runs on the import transaction, so the row disappears on rollback.
            Dichiarazioni.DB.ExecQry(qry, conn, trans)


            ' Ends here so an N2 record can never reach the N4 branch below.
            Exit Sub
        End If


        ' Each N4 record produces exactly one denuncia and one oggetto, joined by the
        ' CodiceOggetto generated below.
        If nometabella = RECORD_N4_NOME Then
            ' The year comes from the last N0 header read, not from the N4 record's own
            ' AnnoRiferimento field.
            Dim annoDenuncia As String = annoRiferimento
            ' Both IDs are taken before either insert, so the denuncia can already point at the
            ' oggetto it is about to create.
            Dim numeroDenuncia As String = Dichiarazioni.DB.ProssimoID("NumeroDenuncia", "ENT_TARSUDenunce", conn, trans)
            ' Owner is the contributor created by the most recent N2 line, handed over through the
            ' ByRef parameter.
            Dim codiceContribuenteTarsuDenuncia As String = codiceContribuenteTarsu
            Dim dataInizioDenuncia As String = ""
            Dim dataVariazDenuncia As String = ""
            Dim dataFineDenuncia As String = ""
            Dim descrizioneVariazCessaz As String = ""
            Dim codiceOggetto As String = Dichiarazioni.DB.ProssimoID("CodiceOggetto", "ENT_TARSUOggetti", conn, trans)
            Dim superficieDichiarata As String = ""
            ' Superficie is read as text and divided by 100 only when Fn.isDouble accepts it; a
            ' parsed value of 12345 gives 123.45. Otherwise the surface stays "". CStr formats
            ' with the current culture.
            If Fn.isDouble(OttieniValore(recordDC("Superficie"))) Then
                superficieDichiarata = CStr(Fn.cnDouble(OttieniValore(recordDC("Superficie"))) / 100)
            End If
            Dim superficieAccertata As String = ""


            Dim tariffa As String = ""
            ' CodiceTributo ends up in DescrizioneAttivita, while AttivitaEconomica receives the
            ' empty tariffa.
            Dim descrizioneTariffa As String = OttieniValore(recordDC("CodiceTributo"))
            Dim numeroOccupanti As String = ""
            Dim tipoEsenzRid As String = ""
            Dim descrizioneEsenzRid As String = ""


            '' scrive la denuncia
            qry = "  INSERT INTO ENT_TARSUDenunce(AnnoDenuncia " _
                                    & ",NumeroDenuncia " _
                                    & ",CodiceContribuenteTARSU " _
                                    & ",DataDenuncia " _
                                    & ",DataVariazioneDenuncia " _
                                    & ",DataFineDenuncia " _
                                    & ",DescrizioneVecchiaVariazioneCessazione " _
                                    & ",CodiceOggetto " _
                                    & ",SuperficieDichiarata " _
                                    & ",SuperficieAccertata " _
                                    & ",AttivitaEconomica " _
                                    & ",DescrizioneAttivita " _
                                    & ",NumeroOccupanti " _
                                    & ",TipoEsenzioneRiduzione " _
                                    & ",DescrizioneEsenzioneRiduzione) "
            ' Positional values for the 15 columns listed above; the dates and text fields left
            ' empty are passed through fDate and fStr unchanged.
            qry = qry & "  VALUES " _
                           & "                     (" & Dichiarazioni.DB.fNum(annoDenuncia) _
                           & "," _
                           & Dichiarazioni.DB.fNum(numeroDenuncia) _
                           & "," _
                           & Dichiarazioni.DB.fNum(codiceContribuenteTarsuDenuncia) _
                           & "," _
                           & Dichiarazioni.DB.fDate(dataInizioDenuncia) _
                           & "," _
                           & Dichiarazioni.DB.fDate(dataVariazDenuncia) _
                           & "," _
                           & Dichiarazioni.DB.fDate(dataFineDenuncia) _
                           & "," _
                           & Dichiarazioni.DB.fStr(descrizioneVariazCessaz) _
                           & "," _
                           & Dichiarazioni.DB.fNum(codiceOggetto) _
                           & "," _
                           & Dichiarazioni.DB.fNum(superficieDichiarata) _
                           & "," _
                           & Dichiarazioni.DB.fNum(superficieAccertata) _
                           & "," _
                           & Dichiarazioni.DB.fStr(tariffa) _
                           & "," _
                           & Dichiarazioni.DB.fStr(descrizioneTariffa) _
                           & "," _
                           & Dichiarazioni.DB.fNum(numeroOccupanti) _
                           & "," _
                           & Dichiarazioni.DB.fStr(tipoEsenzRid) _
                           & "," _
                           & Dichiarazioni.DB.fStr(descrizioneEsenzRid) _
                           & ")"

            ' Runs before the oggetto insert on the same transaction.
            Dichiarazioni.DB.ExecQry(qry, conn, trans)

            ' scrive nuovo oggetto
            Dim annoDichiarazione As String = annoRiferimento
            ' The oggetto reuses the denuncia's year, number, date and contributor, which ties the
            ' two rows together.
            Dim numeroDichiarazione As String = numeroDenuncia
            Dim dataDichiarazione As String = dataInizioDenuncia
            Dim codiceContribuente As String = codiceContribuenteTarsu
            Dim codiceOggettoT As String = codiceOggetto

            ' indirizzo
            Dim codiceStrada As String = OttieniValore(recordDC("CodiceStrada"))
            ' Street text is Specifica and Denominazione joined by one space, for example "VIA"
            ' and "ROMA" give "VIA ROMA"; when both are missing the result is a single space.
            Dim descrizioneVia As String = OttieniValore(recordDC("Specifica")) & " " & OttieniValore(recordDC("Denominazione"))
            ' Civico is read as text in the layout but written as a number through fNum.
            Dim civico As String = OttieniValore(recordDC("Civico"))
            Dim esponente As String = ""

            ' Categoria catastale
            Dim partitaCatastale As String = ""
            ' Cadastral parts come straight from the N4 layout fields at offsets 164 to 187;
            ' class, income and protocol data are not present in the record and stay empty.
            Dim sezioneCatastale As String = OttieniValore(recordDC("Sezione"))
            Dim foglioCatastale As String = OttieniValore(recordDC("Foglio"))
            Dim numeroMappaleCatastale As String = OttieniValore(recordDC("Numero"))
            Dim subalternoCatastale As String = OttieniValore(recordDC("Subalterno"))
            Dim codiceCategoriaCatastale As String = OttieniValore(recordDC("Categoria"))
            Dim classeCatastale As String = ""
            Dim numProtocolloADT As String = ""
            Dim annoProtocolloADT As String = ""
            Dim renditaCatastale As String = ""
            Dim superficeCatastale As String = ""


            ' scrive l'oggetto
            qry = "   INSERT INTO ENT_TARSUOggetti(" _
                                    & "AnnoDichiarazione " _
                                    & ",NumeroDichiarazione " _
                                    & ",DataDichiarazione  " _
                                    & ",CodiceContribuente " _
                                    & ",CodiceOggetto " _
                                    & ",DescrizioneVia " _
                                    & ",NumeroCivico " _
                                    & ",Esponente " _
                                    & ",PartitaCatastale " _
                                    & ",SezioneCatastale " _
                                    & ",FoglioCatastale " _
                                    & ",NumeroMappaleCatastale " _
                                    & ",SubalternoCatastale " _
                                    & ",CodiceCategoriaCatastale " _
                                    & ",ClasseCatastale " _
                                    & ",NumProtocolloADT " _
                                    & ",AnnoProtocolloADT " _
                                    & ",RenditaCatastale " _
                                    & ",SuperficeCatastale " _
                                    & ",CodiceStradario)  "
            ' Positional values for the 20 columns listed above; CodiceStrada is written as text
            ' into CodiceStradario.
            qry = qry & "  VALUES " _
                              & "                      (" & Dichiarazioni.DB.fNum(annoDichiarazione) _
                              & "," _
                              & Dichiarazioni.DB.fNum(numeroDichiarazione) _
                              & "," _
                              & Dichiarazioni.DB.fDate(dataDichiarazione) _
                              & "," _
                              & Dichiarazioni.DB.fNum(codiceContribuente) _
                              & "," _
                              & Dichiarazioni.DB.fNum(codiceOggettoT) _
                              & "," _
                              & Dichiarazioni.DB.fStr(descrizioneVia) _
                              & "," _
                              & Dichiarazioni.DB.fNum(civico) _
                              & "," _
                              & Dichiarazioni.DB.fStr(esponente) _
                              & "," _
                              & Dichiarazioni.DB.fStr(partitaCatastale) _
                              & "," _
                              & Dichiarazioni.DB.fStr(sezioneCatastale) _
                              & "," _
                              & Dichiarazioni.DB.fStr(foglioCatastale) _
                              & "," _
                              & Dichiarazioni.DB.fStr(numeroMappaleCatastale) _
                              & "," _
                              & Dichiarazioni.DB.fStr(subalternoCatastale) _
                              & "," _
                              & Dichiarazioni.DB.fStr(codiceCategoriaCatastale) _
                              & "," _
                              & Dichiarazioni.DB.fStr(classeCatastale) _
                              & "," _
                              & Dichiarazioni.DB.fStr(numProtocolloADT) _
                              & "," _
                              & Dichiarazioni.DB.fNum(annoProtocolloADT) _
                              & "," _
                              & Dichiarazioni.DB.fNum(renditaCatastale) _
                              & "," _
                              & Dichiarazioni.DB.fNum(superficeCatastale) _
                              & "," _
                              & Dichiarazioni.DB.fStr(codiceStrada) _
                           & ")"

            ' Last write for the N4 record; any exception here propagates to EseguiImport and
            ' rolls back the whole import.
            Dichiarazioni.DB.ExecQry(qry, conn, trans)
        End If

    End Sub


    ''' <summary>
    ''' Maps a two-character record id to its layout and name through ByRef outputs. It returns
    ''' False and leaves both outputs untouched for any other id, including padding spaces on a
    ''' blank line. "N9" is paired with the FineFile name.
    ''' </summary>
    Public Function SettaTracciato(ByVal carIDTracciato As String, ByRef tracciatoUtilizzare As List(Of InfoFieldV2), ByRef nomeTabellaUtilizzare As String) As Boolean
        Select Case carIDTracciato
            Case "N0"
                nomeTabellaUtilizzare = RECORD_N0_NOME
                tracciatoUtilizzare = Tracciato_RECORD_N0_TESTATA
            Case "N1"
                nomeTabellaUtilizzare = RECORD_N1_NOME
                tracciatoUtilizzare = Tracciato_RECORD_N1_INIZIO_RUOLO
            Case "N2"
                nomeTabellaUtilizzare = RECORD_N2_NOME
                tracciatoUtilizzare = Tracciato_RECORD_N2_INTESTATARIO
            Case "N3"
                nomeTabellaUtilizzare = RECORD_N3_NOME
                tracciatoUtilizzare = Tracciato_RECORD_N3_CONINTESTATARIO
            Case "N4"
                nomeTabellaUtilizzare = RECORD_N4_NOME
                tracciatoUtilizzare = Tracciato_RECORD_N4_DATI_CONTABILI
            Case "N5"
                nomeTabellaUtilizzare = RECORD_N5_NOME
                tracciatoUtilizzare = Tracciato_RECORD_N5_FINE_RUOLO
            Case "N9"
                nomeTabellaUtilizzare = RECORD_N6_NOME
                tracciatoUtilizzare = Tracciato_RECORD_N9_FINE_FILE
            Case Else
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Each initializer clears its list before adding, so calling this again rebuilds the layouts
    ''' without duplicates; the lists are independent, so call order does not matter.
    ''' </summary>
    Public Sub InizializzaTracciati()
        InizializzaTracciato_N0()
        InizializzaTracciato_N9()

        InizializzaTracciato_N1()
        InizializzaTracciato_N5()

        InizializzaTracciato_N2()
        InizializzaTracciato_N3()
        InizializzaTracciato_N4()

    End Sub

    ''' <summary>
    ''' Positions look zero-based, starting after the two-character id, with each field starting
    ''' where the previous one ends: 2 + 5 = 7 for the delivery date.
    ''' </summary>
    Public Sub InizializzaTracciato_N0()
        Tracciato_RECORD_N0_TESTATA.Clear()
        Tracciato_RECORD_N0_TESTATA.Add(New InfoFieldV2("CodiceEnteImpositore", InfoFieldV2.Tipo.Numerico, 2, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N0_TESTATA.Add(New InfoFieldV2(RECORD_N0_DATA_INVIO_FORNITURA, InfoFieldV2.Tipo.DataAAAAMMGG, 7, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
    End Sub

    ''' <summary>
    ''' Positions run contiguously from 2 to 22; characters 23 to 40 are not read. Nothing from N1
    ''' is stored by EseguiImport.
    ''' </summary>
    Public Sub InizializzaTracciato_N1()
        Tracciato_RECORD_N1_INIZIO_RUOLO.Clear()
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("CodiceComune", InfoFieldV2.Tipo.Numerico, 2, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("ProgressivoMinuta", InfoFieldV2.Tipo.Numerico, 8, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("TipoRuolo", InfoFieldV2.Tipo.Numerico, 10, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("NumeroRuolo", InfoFieldV2.Tipo.Numerico, 11, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("NumeroRate", InfoFieldV2.Tipo.Numerico, 15, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("TipoNormaleCoattivo", InfoFieldV2.Tipo.Numerico, 17, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("CodiceSede", InfoFieldV2.Tipo.Numerico, 18, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("TipoCompenso", InfoFieldV2.Tipo.Numerico, 22, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("RuoloICIAP", InfoFieldV2.Tipo.Alfanumerico, 41, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("NumeroConvenzione", InfoFieldV2.Tipo.Numerico, 42, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N1_INIZIO_RUOLO.Add(New InfoFieldV2("FlagArticolo896465", InfoFieldV2.Tipo.Numerico, 44, 1, True, Nothing, "", Nothing, "", True, "", Nothing))


    End Sub

    ''' <summary>
    ''' The group fields DomicilioFiscale (from 50) and AltroRecapito (from 129) cover the same
    ''' characters as the address subfields after them, and every one of them is extracted. From
    ''' 209, Cognome to CodiceBelfioreComuneNascita overlap DenominazioneSocieta (209, length 76);
    ''' the two sets differ only in the eleventh constructor argument, "1" or "2".
    ''' </summary>
    Public Sub InizializzaTracciato_N2()
        Tracciato_RECORD_N2_INTESTATARIO.Clear()

        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("CodiceComune", InfoFieldV2.Tipo.Numerico, 2, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("ProgressivoMinuta", InfoFieldV2.Tipo.Numerico, 8, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 10, 14, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("CFIntestatarioRuolo", InfoFieldV2.Tipo.Alfanumerico, 24, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("NumeroContribuente", InfoFieldV2.Tipo.Numerico, 40, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("CodiceControlloNumeroContribuente", InfoFieldV2.Tipo.Numerico, 48, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("DomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 50, 78, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("CodiceIndirizzo", InfoFieldV2.Tipo.Numerico, 50, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("Indirizzo", InfoFieldV2.Tipo.Alfanumerico, 56, 30, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("NumeroCivico", InfoFieldV2.Tipo.Numerico, 86, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("LetteraCivico", InfoFieldV2.Tipo.Alfanumerico, 91, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("Km", InfoFieldV2.Tipo.NumericoIIIIIIID, 93, 6, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("CAP", InfoFieldV2.Tipo.Numerico, 99, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("CodiceBelfiore", InfoFieldV2.Tipo.Alfanumerico, 104, 4, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("Localita", InfoFieldV2.Tipo.Alfanumerico, 108, 21, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("AltroRecapito", InfoFieldV2.Tipo.Alfanumerico, 129, 78, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("AltroRecapitoCodiceIndirizzo", InfoFieldV2.Tipo.Numerico, 129, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("AltroRecapitoIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 135, 30, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("AltroRecapitoNumeroCivico", InfoFieldV2.Tipo.Numerico, 165, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("AltroRecapitoLetteraCivico", InfoFieldV2.Tipo.Alfanumerico, 170, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("AltroRecapitoKm", InfoFieldV2.Tipo.NumericoIIIIIIID, 172, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("AltroRecapitoCAP", InfoFieldV2.Tipo.Numerico, 178, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("AltroRecapitoCodiceBelfiore", InfoFieldV2.Tipo.Alfanumerico, 183, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("AltroRecapitoLocalita", InfoFieldV2.Tipo.Alfanumerico, 187, 21, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2(RECORD_N2_TIPO_PERSONA_CAMPO, InfoFieldV2.Tipo.Numerico, 208, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 209, 24, True, Nothing, "", Nothing, "", True, "1", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 233, 20, True, Nothing, "", Nothing, "", True, "1", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 253, 1, True, Nothing, "", Nothing, "", True, "1", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataGGMMAAAA, 254, 8, True, Nothing, "", Nothing, "", True, "1", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("CodiceBelfioreComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 262, 4, True, Nothing, "", Nothing, "", True, "1", Nothing))

        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("DenominazioneSocieta", InfoFieldV2.Tipo.Alfanumerico, 209, 76, True, Nothing, "", Nothing, "", True, "2", Nothing))
        Tracciato_RECORD_N2_INTESTATARIO.Add(New InfoFieldV2("IndicatorePartitaCointestata", InfoFieldV2.Tipo.Alfanumerico, 285, 1, True, Nothing, "", Nothing, "", True, "2", Nothing))


    End Sub

    ''' <summary>
    ''' Same structure as N2 shifted ten characters earlier, because N3 has no NumeroContribuente
    ''' and check code; for example CodiceIndirizzo sits at 40 instead of 50. No field here carries
    ''' a person-type argument, and nothing from N3 is written.
    ''' </summary>
    Public Sub InizializzaTracciato_N3()
        Tracciato_RECORD_N3_CONINTESTATARIO.Clear()

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("CodiceComune", InfoFieldV2.Tipo.Numerico, 2, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("ProgressivoMinuta", InfoFieldV2.Tipo.Numerico, 8, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 10, 14, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("CodiceFiscaleDebitore", InfoFieldV2.Tipo.Alfanumerico, 24, 16, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("DomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 40, 78, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("CodiceIndirizzo", InfoFieldV2.Tipo.Numerico, 40, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("Indirizzo", InfoFieldV2.Tipo.Alfanumerico, 46, 30, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("NumeroCivico", InfoFieldV2.Tipo.Numerico, 76, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("LetteraCivico", InfoFieldV2.Tipo.Alfanumerico, 81, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("Km", InfoFieldV2.Tipo.NumericoIIIDDD, 83, 6, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("CAP", InfoFieldV2.Tipo.Numerico, 89, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("CodiceBelfiore", InfoFieldV2.Tipo.Alfanumerico, 94, 4, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("Localita", InfoFieldV2.Tipo.Alfanumerico, 98, 21, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("AltroRecapito", InfoFieldV2.Tipo.Alfanumerico, 119, 78, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("AltroRecapitoCodiceIndirizzo", InfoFieldV2.Tipo.Numerico, 119, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("AltroRecapitoIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 125, 30, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("AltroRecapitoNumeroCivico", InfoFieldV2.Tipo.Numerico, 155, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("AltroRecapitoLetteraCivico", InfoFieldV2.Tipo.Alfanumerico, 160, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("AltroRecapitoKm", InfoFieldV2.Tipo.NumericoIIIDDD, 162, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("AltroRecapitoCAP", InfoFieldV2.Tipo.Numerico, 168, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("AltroRecapitoCodiceBelfiore", InfoFieldV2.Tipo.Alfanumerico, 173, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("AltroRecapitoLocalita", InfoFieldV2.Tipo.Alfanumerico, 177, 21, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2(RECORD_N2_TIPO_PERSONA_CAMPO, InfoFieldV2.Tipo.Numerico, 198, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 199, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 223, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 243, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataGGMMAAAA, 244, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("CodiceBelfioreComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 252, 4, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N3_CONINTESTATARIO.Add(New InfoFieldV2("DenominazioneSocieta", InfoFieldV2.Tipo.Alfanumerico, 199, 76, True, Nothing, "", Nothing, "", True, "", Nothing))


    End Sub

    ''' <summary>
    ''' Several fields from 145 onward overlap, such as InformazioniRuolo, NumeroAvviso,
    ''' TipoIscrizione and Superficie, and all of them are extracted. From 158 the fields used for
    ''' writing follow one another: 158 + 6 = 164 Sezione, 167 Foglio, 171 Numero, 180 Subalterno,
    ''' 184 Categoria. Keep DataOrdinanza listed after them, because a bad ordinanza date stops
    ''' collection.
    ''' </summary>
    Public Sub InizializzaTracciato_N4()
        Tracciato_RECORD_N4_DATI_CONTABILI.Clear()

        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("CodiceComune", InfoFieldV2.Tipo.Numerico, 2, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("ProgressivoMinuta", InfoFieldV2.Tipo.Numerico, 8, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("CodicePartita", InfoFieldV2.Tipo.Alfanumerico, 10, 14, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("AnnoRiferimento", InfoFieldV2.Tipo.Numerico, 24, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("CodiceTributo", InfoFieldV2.Tipo.Alfanumerico, 28, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Imponibile", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 32, 13, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Imposta", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 45, 13, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("NumeroSemestriCalcoloInteressi", InfoFieldV2.Tipo.Numerico, 58, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("DataDecorrenzaInteressi", InfoFieldV2.Tipo.DataGGMMAAAA, 60, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("CodiceReparto", InfoFieldV2.Tipo.Alfanumerico, 68, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("InformazioniCartella", InfoFieldV2.Tipo.Alfanumerico, 70, 75, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("InformazioniRuolo", InfoFieldV2.Tipo.Alfanumerico, 145, 33, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("DatiIscrizioneRuolo", InfoFieldV2.Tipo.Alfanumerico, 145, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("NumeroAvviso", InfoFieldV2.Tipo.Alfanumerico, 146, 11, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("DescrizioneTitolo", InfoFieldV2.Tipo.Alfanumerico, 157, 15, True, Nothing, "", Nothing, "", True, "", Nothing))


        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("TipoIscrizione", InfoFieldV2.Tipo.Alfanumerico, 146, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("NumeroOrdinanza", InfoFieldV2.Tipo.Alfanumerico, 148, 12, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Superficie", InfoFieldV2.Tipo.Alfanumerico, 158, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Sezione", InfoFieldV2.Tipo.Alfanumerico, 164, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Foglio", InfoFieldV2.Tipo.Alfanumerico, 167, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Numero", InfoFieldV2.Tipo.Alfanumerico, 171, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Subalterno", InfoFieldV2.Tipo.Alfanumerico, 180, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Categoria", InfoFieldV2.Tipo.Alfanumerico, 184, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Tariffa", InfoFieldV2.Tipo.Alfanumerico, 188, 10, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Specifica", InfoFieldV2.Tipo.Alfanumerico, 198, 10, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 208, 30, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("CodiceStrada", InfoFieldV2.Tipo.Alfanumerico, 238, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("Civico", InfoFieldV2.Tipo.Alfanumerico, 243, 4, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2(RECORD_N4_DATA_ORDINANZA_CAMPO, InfoFieldV2.Tipo.DataGGMMAA, 160, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("TargaAutomobilistica", InfoFieldV2.Tipo.Alfanumerico, 166, 12, True, Nothing, "", Nothing, "", True, "", Nothing))

        Tracciato_RECORD_N4_DATI_CONTABILI.Add(New InfoFieldV2("DatiMatricola", InfoFieldV2.Tipo.Alfanumerico, 145, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

    End Sub

    ''' <summary>
    ''' Role trailer with record counts and a total; the values are parsed but not stored or checked
    ''' against the lines actually read.
    ''' </summary>
    Public Sub InizializzaTracciato_N5()
        Tracciato_RECORD_N5_FINE_RUOLO.Clear()

        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoFieldV2("CodiceComune", InfoFieldV2.Tipo.Numerico, 2, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoFieldV2("ProgressivoMinuta", InfoFieldV2.Tipo.Numerico, 8, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoFieldV2("TotaleRecords", InfoFieldV2.Tipo.Numerico, 10, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoFieldV2("TotaleRecordsN2", InfoFieldV2.Tipo.Numerico, 17, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoFieldV2("TotaleRecordsN3", InfoFieldV2.Tipo.Numerico, 24, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoFieldV2("TotaleRecordsN4", InfoFieldV2.Tipo.Numerico, 31, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N5_FINE_RUOLO.Add(New InfoFieldV2("TotaleImposta", InfoFieldV2.Tipo.Numerico, 38, 15, True, Nothing, "", Nothing, "", True, "", Nothing))

    End Sub

    ''' <summary>
    ''' File trailer with per-type record counts, reached through id "N9"; like N5, its values are
    ''' parsed but not compared with the file's content.
    ''' </summary>
    Public Sub InizializzaTracciato_N9()
        Tracciato_RECORD_N9_FINE_FILE.Clear()

        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoFieldV2("CodiceEnteImpositore", InfoFieldV2.Tipo.Numerico, 2, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoFieldV2("TotaleRecords", InfoFieldV2.Tipo.Numerico, 7, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoFieldV2("TotaleRecordsN1", InfoFieldV2.Tipo.Numerico, 14, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoFieldV2("TotaleRecordsN2", InfoFieldV2.Tipo.Numerico, 21, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoFieldV2("TotaleRecordsN3", InfoFieldV2.Tipo.Numerico, 28, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoFieldV2("TotaleRecordsN4", InfoFieldV2.Tipo.Numerico, 35, 7, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_N9_FINE_FILE.Add(New InfoFieldV2("TotaleRecordsN5", InfoFieldV2.Tipo.Numerico, 42, 7, True, Nothing, "", Nothing, "", True, "", Nothing))


    End Sub

End Class
