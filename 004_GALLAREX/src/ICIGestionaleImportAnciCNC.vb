' Imports a fixed-width text file of ICI declarations into the ENT_ICI tables. It reads the file
' line by line and picks a field layout from the first character of each line. EseguiImport owns
' one connection and one transaction, fills a Hashtable per layout block for each recognised line,
' and hands all buffers to InserisciRecord. InserisciRecord writes contributor and declaration
' rows for type 2 lines and property rows for type 4 lines. The type 0 buffer supplies the year
' for the next type 2 line, and the year and number set by that type 2 line are reused by the type
' 4 lines after it, so the file must list them in that order. After the loop, UPDATEs filtered by
' the import id rescale values, compute rendita and correct years and percentages, and the whole
' import then commits or rolls back as one unit.
Imports System.IO
Imports System.Text
Imports AccertaTu.Data

Public Class ICIGestionaleImportAnciCNC

    ''' <summary>
    ''' Signature of the progress notification; the message text comes first and the path of the
    ''' file being imported second.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
    ''' <summary>
    ''' Raised once at the start of EseguiImport, once per line read and once per object during the
    ''' rendita calculation, so a handler sees at least as many calls as the file has lines.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Results returned by ControllaFile.
    ''' </summary>
    Public Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum


    ''' <summary>
    ''' Zero-based position of the character whose value SettaTracciato maps to a layout;
    ''' EseguiImport reads exactly one character from here.
    ''' </summary>
    Public Const INDICE_CARETTERE_ID_TRACCIATO As Integer = 0
    ''' <summary>
    ''' The four layouts are filled by InizializzaTracciati and handed out by SettaTracciato as the
    ''' same list instances, so EseguiImport and InserisciRecord identify the current layout with
    ''' Equals, which for List is reference identity.
    ''' </summary>
    Private Tracciato_RECORD_TESTATA_SUPPORTO As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_FRONTESPIZIO As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_CONTITOLARI As New List(Of InfoFieldV2)
    Private Tracciato_RECORD_IMMOBILI As New List(Of InfoFieldV2)


    ''' <summary>
    ''' Layouts must be populated before SettaTracciato is used, otherwise every recognised line
    ''' would be scanned against an empty field list.
    ''' </summary>
    Public Sub New()

        InizializzaTracciati()

    End Sub

    ''' <summary>
    ''' Controlla se il file è già stato importato
    ''' </summary>
    ''' <param name="IDImport"></param>
    ''' <param name="fileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ControllaFile(ByRef IDImport As String, _
                                  ByVal fileName As String _
                                  ) As StatoControllo

        ' False from ControllaFileNonImportato becomes Importato and True becomes Ok. Any
        ' exception is swallowed and reported as FileNonImportabile instead of propagating, and
        ' IDImport is passed through ByRef so the callee can set it for the caller.
        Try
            Dim fileImp As Boolean
            fileImp = ControllaFileNonImportato(fileName, IDImport)
            If fileImp = False Then
                Return StatoControllo.Importato
            End If
            Return StatoControllo.Ok
        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try

    End Function

    ''' <summary>
    ''' Controlla se il fileName è già stato importato
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ControllaFileNonImportato(ByVal fileName As String, _
                                              ByRef IDImport As String _
                                              ) As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Empties the four tables completely, with no fIDImport filter and outside any transaction, so
    ''' rows from every previous import are lost; ENT_ICIAgevolazioni is cleared too although
    ''' EseguiImport never writes it.
    ''' </summary>
    Public Sub EliminaDati()
        DB.ExecQry("DELETE FROM ENT_ICIAgevolazioni")
        DB.ExecQry("DELETE FROM ENT_ICIAnagraficheContribuenti")
        DB.ExecQry("DELETE FROM ENT_ICIDichiarazioni")
        DB.ExecQry("DELETE FROM ENT_ICIOggetti")

    End Sub

    ''' <summary>
    ''' Esegue l'import dei dati nel database gestionale. I dati vengono accumulati in una tabella specifica
    ''' </summary>
    ''' <param name="pathFile">file da cui prelevare i dati</param>
    ''' <remarks></remarks>
    Public Sub EseguiImport(ByVal pathFile As String, _
                            ByVal utilizzaValoreImmobileComeRendita As Boolean, _
                            ByVal moltiplicaPercentualePossessoPer100 As Boolean, _
                            ByVal consideraSoloPrimoImmobileRecord4 As Boolean, _
                            ByVal calcolaRenditaValoreImmobile As Boolean, _
                            ByVal annoMoltiplicatoriCalcoloRendita As String _
                            )
        ' Every insert and post-processing UPDATE runs on this single connection and transaction,
        ' which InserisciRecord also receives, so a failure anywhere in the file leaves none of
        ' its rows behind.
        Dim connInsert As System.Data.Common.DbConnection = DB.GetNewConnection
        Dim transInsert As System.Data.Common.DbTransaction = connInsert.BeginTransaction

        Dim tracciatoCorrente As List(Of InfoFieldV2) = Nothing

        ' numRecordTotali is used only for progress messages, while numRecordCorrente also labels
        ' the exception text if anything fails.
        Dim numRecordTotali As Integer
        Dim numRecordCorrente As Integer = 0

        ' Number of blocks to parse from one line, and the width in characters that separates one
        ' block's start from the next.
        Dim numRecordTratDaIndice As Integer = 1
        Dim lunghezzaRecord As Integer = 0

        Dim oStreamReader As StreamReader = Nothing

        ' Buffers live across loop iterations. recTestSupp in particular keeps the values of the
        ' last type 0 line, which InserisciRecord reads when the next type 2 line arrives.
        Dim recTestSupp As New Hashtable
        Dim recordFront As New Hashtable
        Dim recordImmob As New Hashtable
        Dim recordCont As New Hashtable

        ' Filled ByRef by InserisciRecord on each type 2 line and read back for every type 4 line
        ' that follows; they stay empty strings until the first type 2 line.
        Dim annoDichiarazione As String = ""
        Dim numeroDichiarazione As String = ""


        ' Obtained before the transaction starts; every inserted row carries it in fIDImport,
        ' which lets the later UPDATEs touch only rows from this import.
        Dim IDImport As String = DB.ProssimoID("fIDImport", "ENT_ICIDichiarazioni")
        Try
            '''''''''''''''''''''''''''''''
            'Init
            '''''''''''''''''''''''''''''''
            numRecordTotali = File.ReadAllLines(pathFile).Length
            ' The file is read twice: once above just to count lines, then here as a stream with
            ' ASCII decoding.
            oStreamReader = New StreamReader(pathFile, Encoding.ASCII)

            RaiseEvent MessaggioImport("Inizio importazione file", pathFile)

            '''''''''''''''''''''''''''''''''''''''
            'ciclo di inserimento dei record letti
            '''''''''''''''''''''''''''''''''''''''
            Do Until oStreamReader.EndOfStream

                Dim campiRecordGrezzo As String = oStreamReader.ReadLine
                numRecordCorrente += 1

                ' Lines that are empty or whose first character is not 0, 2, 3 or 4 are only
                ' counted and reported; the If below skips them without error.
                RaiseEvent MessaggioImport("Importazione riga " & numRecordCorrente.ToString & " di " & numRecordTotali.ToString, pathFile)

                '--- se riconosce il tracciato ne disegna il contenuto su
                If campiRecordGrezzo.Length > 0 AndAlso SettaTracciato(campiRecordGrezzo.Substring(INDICE_CARETTERE_ID_TRACCIATO, 1), _
                                    tracciatoCorrente _
                                  ) Then
                    ' Type 3 lines carry up to 3 blocks 104 characters apart. Type 4 lines carry 3
                    ' blocks 145 characters apart, or just the first when
                    ' consideraSoloPrimoImmobileRecord4 is set. Types 0 and 2 have a single block
                    ' at offset 0.
                    If tracciatoCorrente.Equals(Tracciato_RECORD_CONTITOLARI) Then
                        numRecordTratDaIndice = 3
                        lunghezzaRecord = 104
                    ElseIf tracciatoCorrente.Equals(Tracciato_RECORD_IMMOBILI) Then
                        If consideraSoloPrimoImmobileRecord4 Then
                            numRecordTratDaIndice = 1
                        Else
                            numRecordTratDaIndice = 3
                        End If
                        lunghezzaRecord = 145
                    Else
                        numRecordTratDaIndice = 1
                        lunghezzaRecord = 0
                    End If

                    ' Block start is (indiceRecord - 1) * lunghezzaRecord, passed to OttieniValore
                    ' with the whole line; for a type 4 line the three blocks start at 0, 145 and
                    ' 290.
                    For indiceRecord As Integer = 1 To numRecordTratDaIndice

                        '--- inizializzazione variabili di buffer
                        If tracciatoCorrente.Equals(Tracciato_RECORD_CONTITOLARI) Then
                            ' A fresh Hashtable per block is required because Hashtable.Add throws
                            ' ArgumentException on a repeated key, so reusing the table would fail
                            ' on the second block of the same line.
                            recordCont = New Hashtable
                        ElseIf tracciatoCorrente.Equals(Tracciato_RECORD_IMMOBILI) Then
                            recordImmob = New Hashtable
                        ElseIf tracciatoCorrente.Equals(Tracciato_RECORD_FRONTESPIZIO) Then
                            recordFront = New Hashtable
                        ElseIf tracciatoCorrente.Equals(Tracciato_RECORD_TESTATA_SUPPORTO) Then
                            recTestSupp = New Hashtable
                        End If

                        '--- scansione dell'intero tracciato definito
                        For Each InfoFieldTracciatoCorrente As InfoFieldV2 In tracciatoCorrente

                            If tracciatoCorrente.Equals(Tracciato_RECORD_CONTITOLARI) Then
                                ' Keys are the field names of the layout, which are unique within
                                ' each list, and these names are what InserisciRecord looks up.
                                recordCont.Add(InfoFieldTracciatoCorrente.Nome, InfoFieldTracciatoCorrente.OttieniValore(campiRecordGrezzo, _
                                                                                                                         (indiceRecord - 1) * lunghezzaRecord _
                                                                                                            ))
                            ElseIf tracciatoCorrente.Equals(Tracciato_RECORD_IMMOBILI) Then
                                recordImmob.Add(InfoFieldTracciatoCorrente.Nome, InfoFieldTracciatoCorrente.OttieniValore(campiRecordGrezzo, _
                                                                                                                         (indiceRecord - 1) * lunghezzaRecord _
                                                                                                            ))
                            ElseIf tracciatoCorrente.Equals(Tracciato_RECORD_FRONTESPIZIO) Then
                                recordFront.Add(InfoFieldTracciatoCorrente.Nome, InfoFieldTracciatoCorrente.OttieniValore(campiRecordGrezzo, _
                                                                                                                         (indiceRecord - 1) * lunghezzaRecord _
                                                                                                            ))
                            ElseIf tracciatoCorrente.Equals(Tracciato_RECORD_TESTATA_SUPPORTO) Then
                                recTestSupp.Add(InfoFieldTracciatoCorrente.Nome, InfoFieldTracciatoCorrente.OttieniValore(campiRecordGrezzo, _
                                                                                                                         (indiceRecord - 1) * lunghezzaRecord _
                                                                                                            ))
                            End If


                        Next

                        ' Called once per block with all four buffers, not just the current one,
                        ' because a type 2 insert needs the year from the last type 0 buffer.
                        InserisciRecord(tracciatoCorrente, recTestSupp, recordFront, recordImmob, recordCont, connInsert, transInsert, annoDichiarazione, numeroDichiarazione, utilizzaValoreImmobileComeRendita, IDImport)

                    Next


                End If

            Loop

            ' Moves the parsed value into RenditaDichiarata, clears ValoreDichiarato and divides
            ' the rendita by 100, so a parsed value of 12345 ends as rendita 123.45 with no value.
            If utilizzaValoreImmobileComeRendita Then
                DB.ExecQry("UPDATE ENT_ICIOggetti SET RenditaDichiarata=ValoreDichiarato WHERE fIDImport=" & DB.fNum(IDImport), connInsert, transInsert)
                DB.ExecQry("UPDATE ENT_ICIOggetti SET ValoreDichiarato=NULL WHERE fIDImport=" & DB.fNum(IDImport), connInsert, transInsert)
                DB.ExecQry("UPDATE ENT_ICIOggetti SET RenditaDichiarata=RenditaDichiarata/100 WHERE fIDImport=" & DB.fNum(IDImport), connInsert, transInsert)

            End If

            ' Rewrites category codes whose trimmed length is exactly 2 through DB.Stuff with
            ' position 2, length 0 and text '0'. It runs before the rendita calculation, so the
            ' multiplier lookup compares against the rewritten code.
            DB.ExecQry("UPDATE ENT_ICIOggetti " & _
                              "SET CodiceCategoriaCatastale=" & DB.Stuff(DB.Trim("CodiceCategoriaCatastale"), "2", "0", "'0'") & "  " & _
                              "WHERE " & DB.Trim(DB.Len("CodiceCategoriaCatastale")) & "=2 AND fIDImport=" & DB.fNum(IDImport) _
                              , connInsert, transInsert)


            ' Derives RenditaDichiarata from ValoreDichiarato using the multipliers stored for
            ' annoMoltiplicatoriCalcoloRendita.
            If calcolaRenditaValoreImmobile Then

                Dim oDtMoltip As DataTable = Nothing
                Dim oDtOggetti As DataTable = Nothing

                ' The two scalings split on the still uncorrected year, so years such as 2098
                ' built from a two-digit field fall in the first range. The year correction
                ' further down must therefore run after these lines, or those rows would get the
                ' other divisor.
                DB.ExecQry("UPDATE ENT_ICIOggetti SET ValoreDichiarato=ValoreDichiarato/1936.27 WHERE (AnnoDichiarazione<=2001 OR AnnoDichiarazione>2050) AND fIDImport=" & DB.fNum(IDImport), connInsert, transInsert)
                DB.ExecQry("UPDATE ENT_ICIOggetti SET ValoreDichiarato=ValoreDichiarato/100 WHERE AnnoDichiarazione>2001 AND AnnoDichiarazione<=2050 AND fIDImport=" & DB.fNum(IDImport), connInsert, transInsert)

                '--- prepara il calcolo della rendita
                DB.ExecQry("SELECT * FROM CAT_Moltiplicatori", oDtMoltip, connInsert, transInsert)
                ' Reads the objects inside the same transaction, so it sees the rows just inserted
                ' and the scaling just applied.
                DB.ExecQry("SELECT * FROM ENT_ICIOggetti WHERE fIDImport=" & DB.fNum(IDImport), oDtOggetti, connInsert, transInsert)
                For i As Integer = 0 To oDtOggetti.Rows.Count - 1

                    RaiseEvent MessaggioImport("Calcolo rendita " & (i + 1).ToString & " di " & oDtOggetti.Rows.Count.ToString, pathFile)

                    ' Rows with an empty category or a ValoreDichiarato that Fn.isDouble rejects
                    ' are left with whatever rendita they already have.
                    If oDtOggetti.Rows(i)("CodiceCategoriaCatastale").ToString.Trim <> "" _
                        And Fn.isDouble(oDtOggetti.Rows(i)("ValoreDichiarato").ToString) Then

                        ' Matches Categoria exactly against the untrimmed object code and Anno
                        ' against the requested year; FirstOrDefault yields Nothing when no
                        ' multiplier row exists, and that object is then skipped.
                        Dim rigaMoltiplicatore As DataRow = (From ogg In oDtMoltip _
                                        Where ogg.Field(Of String)("Categoria") = oDtOggetti.Rows(i)("CodiceCategoriaCatastale").ToString _
                                        And ogg.Field(Of Integer)("Anno") = Fn.cnInt(annoMoltiplicatoriCalcoloRendita) _
                                        ).FirstOrDefault

                        '--- prepara il calcolo della rendita
                        If Not rigaMoltiplicatore Is Nothing Then

                            ' rendita = (valore / moltiplicatore) / (1 + rivalutazione / 100); for
                            ' example valore 10500, moltiplicatore 100 and rivalutazione 5 give
                            ' 105 / 1.05 = 100.
                            Dim rendita As Double = (Fn.cnDouble(oDtOggetti.Rows(i)("ValoreDichiarato").ToString) / Fn.cnDouble(rigaMoltiplicatore("Moltiplicatore").ToString)) _
                                                     / (1 + (Fn.cnDouble(rigaMoltiplicatore("PercentualeRivalutazione").ToString) / 100))

                            ' Updated by IDImmobile one row at a time, so the number of statements
                            ' grows with the number of objects in the import.
                            DB.ExecQry("UPDATE ENT_ICIOggetti SET RenditaDichiarata=" & DB.fDbl(rendita.ToString) & _
                                                        " WHERE IDImmobile=" & DB.fNum(oDtOggetti.Rows(i)("IDImmobile").ToString), _
                                                        connInsert, transInsert)


                        End If
                    End If
                Next

            End If


            ' Years above 2050, produced by prefixing "20" to a two-digit year, are moved back a
            ' century in all three tables, so 2098 becomes 1998.
            DB.ExecQry("UPDATE ENT_ICIDichiarazioni SET AnnoDichiarazione=AnnoDichiarazione-100 WHERE AnnoDichiarazione>2050 AND fIDImport=" & DB.fNum(IDImport), connInsert, transInsert)
            DB.ExecQry("UPDATE ENT_ICIOggetti SET AnnoDichiarazione=AnnoDichiarazione-100 WHERE AnnoDichiarazione>2050 AND fIDImport=" & DB.fNum(IDImport), connInsert, transInsert)
            DB.ExecQry("UPDATE ENT_ICIAnagraficheContribuenti SET AnnoDichiarazione=AnnoDichiarazione-100 WHERE AnnoDichiarazione>2050 AND fIDImport=" & DB.fNum(IDImport), connInsert, transInsert)

            ' Undoes the division by 100 that InserisciRecord applies to PercentualeDiPossesso, so
            ' a parsed 50 stored as 0.5 returns to 50.
            If moltiplicaPercentualePossessoPer100 Then
                DB.ExecQry("UPDATE ENT_ICIOggetti SET PercentualeDiPossesso=PercentualeDiPossesso*100 WHERE fIDImport=" & DB.fNum(IDImport), connInsert, transInsert)
            End If

            ' Unlike the other UPDATEs this one has no fIDImport filter and marks every row of
            ' CAT_Sincronizzazione.
            DB.ExecQry("UPDATE CAT_Sincronizzazione  SET CatastoGestionaleICISincronizzati=" & DB.fStr("N"), connInsert, transInsert)

            oStreamReader.Close()

            ' Commit happens only after all post-processing, so inserted rows and their
            ' corrections become visible together.
            transInsert.Commit()

        Catch ex As Exception

            ' The reader may still be open if the failure came from a line, so it is closed before
            ' rolling back.
            If oStreamReader IsNot Nothing Then oStreamReader.Close()

            transInsert.Rollback()

            ' Only the message of the original exception is kept, prefixed with the number of the
            ' last line read. Failures in the post-processing UPDATEs therefore report the file's
            ' last line.
            Throw New Exception("Riga " & numRecordCorrente & ": " & ex.Message)

        Finally

            ' Runs on success and failure alike; the connection is closed here rather than by the
            ' caller.
            transInsert.Dispose()
            connInsert.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Inserisce un record nel database scegliendolo in base al tracciato
    ''' </summary>
    ''' <param name="tracciatoCorrente">list<InfoFieldV2> da utilizzare per l'inserimento del record</param>
    ''' <remarks></remarks>
    Public Sub InserisciRecord(ByVal tracciatoCorrente As List(Of InfoFieldV2), _
                               ByVal recTestSupp As Hashtable, _
                               ByVal recordFront As Hashtable, _
                               ByVal recordImmob As Hashtable, _
                               ByVal recordCont As Hashtable, _
                               ByVal conn As System.Data.Common.DbConnection, _
                               ByVal trans As System.Data.Common.DbTransaction, _
                               ByRef refAnnoDichiarazione As String, _
                               ByRef refNumeroDichiarazione As String, _
                               ByVal utilizzaValoreImmobileComeRendita As Boolean, _
                               ByVal IDImport As String _
                                )
        ' Writes rows only for the type 2 and type 4 layouts. Type 0 values are used solely
        ' through recTestSupp, and type 3 buffers are received but no branch here reads them.
        ' RenditaDichiarata is inserted empty and filled later by EseguiImport.
        Dim sqlInsert As String
        '--- nel caso in cui il tracciato si riferisca al record di TIPO 2
        If tracciatoCorrente.Equals(Tracciato_RECORD_FRONTESPIZIO) Then

            ' The two-digit year from the last type 0 line gets "20" in front, so "98" gives 2098,
            ' which EseguiImport later shifts to 1998. With no type 0 line read yet, the lookup
            ' returns Nothing and ToString throws, which rolls the import back.
            Dim anno As String = "20" & recTestSupp("AnnoDichiarazione").ToString
            ' A new declaration number for each type 2 line, written ByRef so the type 4 lines
            ' that follow attach their objects to this declaration.
            Dim numDich As String = DB.ProssimoID("NumeroDichiarazione", "ENT_ICIDichiarazioni", conn, trans)
            refAnnoDichiarazione = anno
            refNumeroDichiarazione = numDich

            ' Each type 2 line creates a new contributor code; a contributor with several
            ' declarations gets a different code each time.
            Dim codContribuente As String = DB.ProssimoID("CodiceContribuenteICI", "ENT_ICIAnagraficheContribuenti", conn, trans)

            Dim denominazione As String = recordFront("ContribuenteDenominazione").ToString
            Dim nome As String = recordFront("ContribuenteNome").ToString
            ' A birth date that Fn.IsDate does not accept as a full date is replaced by an empty
            ' string before being passed to DB.fDate.
            Dim dataNascita As String = Fn.FormattaData(recordFront("ContribuenteDataNascita").ToString, Fn.FormatoData.GGMMAA19)
            If Not Fn.IsDate(dataNascita, Fn.FormatoData.Completo) Then dataNascita = ""
            Dim cf As String = recordFront("ContribuenteCF").ToString
            ' The fiscal code is copied as PartitaIVA only when its trimmed length is 11, so a
            ' 16-character code leaves PartitaIVA empty.
            Dim Piva As String = IIf(recordFront("ContribuenteCF").ToString.Trim.Length = 11, recordFront("ContribuenteCF").ToString, "")

            ' The ISTAT lookup runs without conn and trans, outside the import transaction; an
            ' unmatched town gives an empty code.
            Dim comune As String = OttieniCodiceISTAT(recordFront("ContribuenteComuneResidenza").ToString, recordFront("ContribuenteProvinciaResidenza").ToString)
            Dim cap As String = recordFront("ContribuenteCAPResidenza").ToString
            Dim provResid As String = recordFront("ContribuenteProvinciaResidenza").ToString
            Dim sesso As String = recordFront("ContribuenteSesso").ToString
            Dim denSede As String = recordFront("ContribuenteIndirizzo").ToString
            ' Civic number and exponent are not split out of the address, which goes whole into
            ' DescrizioneViaResidenza.
            Dim numeroCivico As String = ""
            Dim esponente As String = ""

            '--- scrive il record di tipo 02 nella tabella degli anagrafici
            sqlInsert = "  INSERT INTO ENT_ICIAnagraficheContribuenti(" & _
                                     "IDContribuente" & _
                                    ",AnnoDichiarazione " & _
                                    ",NumeroDichiarazione " & _
                                    ",CodiceContribuenteICI " & _
                                    ", Cognome " & _
                                    ", Nome " & _
                                    ",  DataDiNascita" & _
                                    ",  CodiceFiscale" & _
                                    ", PartitaIVA " & _
                                    ",  ComuneISTATResidenza" & _
                                    ",  CAPResidenza" & _
                                    ",  ProvinciaResidenza" & _
                                    ", Sesso " & _
                                    ",  DescrizioneViaResidenza" & _
                                    ",  NumeroCivicoResidenza" & _
                                    ",  EsponenteResidenza" & _
                                    ",fIDImport) "

            ' Every ProssimoID here receives conn and trans, keeping the id generation on the
            ' import connection and transaction.
            sqlInsert &= " VALUES " & _
                                   "(" & DB.fNum(DB.ProssimoID("IDContribuente", "ENT_ICIAnagraficheContribuenti", conn, trans)) & _
                                    "," & DB.fNum(anno) & _
                                    "," & DB.fNum(numDich) & _
                                    "," & DB.fNum(codContribuente) & _
                                    "," & DB.fStr(denominazione) & _
                                    "," & DB.fStr(nome) & _
                                    "," & DB.fDate(dataNascita) & _
                                    "," & DB.fStr(cf) & _
                                    "," & DB.fStr(Piva) & _
                                    "," & DB.fNum(comune) & _
                                    "," & DB.fStr(cap) & _
                                    "," & DB.fStr(provResid) & _
                                    "," & DB.fStr(sesso) & _
                                    "," & DB.fStr(denSede) & _
                                    "," & DB.fNum(numeroCivico) & _
                                    "," & DB.fStr(esponente) & _
                                    "," & DB.fNum(IDImport) & _
                                          ")"

            DB.ExecQry(sqlInsert, conn, trans)

            '--- scrive il record di tipo 02 nella tabella delle dichiarazioni

            Dim annoDic As String = anno
            Dim numDic As String = numDich
            ' The declaration date is fixed at 1 January of the corrected year: for anno 2098 it
            ' becomes 01/01/1998, while AnnoDichiarazione is stored as 2098 until EseguiImport's
            ' correction.
            Dim dataDic As String = "01/01/" & If(Fn.cnInt(anno) > 2050, (Fn.cnInt(anno) - 100).ToString, anno)
            Dim codCont As String = codContribuente


            sqlInsert = "  INSERT INTO ENT_ICIDichiarazioni(" & _
                                             "IDDichiarazione " & _
                                            ",AnnoDichiarazione " & _
                                            ",  NumeroDichiarazione" & _
                                            ",  DataDichiarazione" & _
                                            ",  CodiceContribuenteICI " & _
                                            ",fIDImport) "

            sqlInsert &= "  VALUES " & _
                                   "(" & DB.fNum(DB.ProssimoID("IDDichiarazione", "ENT_ICIDichiarazioni", conn, trans)) & _
                                    "," & DB.fNum(annoDic) & _
                                    "," & DB.fNum(numDic) & _
                                    "," & DB.fDate(dataDic) & _
                                    "," & DB.fNum(codCont) & _
                                    "," & DB.fNum(IDImport) & _
                                          ")"

            DB.ExecQry(sqlInsert, conn, trans)

        End If

        '--- nel caso in cui il tracciato si riferisca al record di TIPO 4
        If tracciatoCorrente.Equals(Tracciato_RECORD_IMMOBILI) Then

            ' A block is written only if it has an address or a cadastral identifier that is not
            ' empty after Fn.RimuoviZeroIniziale. Otherwise the block writes no row, which matters
            ' when three blocks are read from one line.
            If recordImmob("Indirizzo").ToString <> "" _
                Or Fn.RimuoviZeroIniziale(recordImmob("Sezione").ToString) <> "" _
                Or Fn.RimuoviZeroIniziale(recordImmob("Foglio").ToString) <> "" _
                Or Fn.RimuoviZeroIniziale(recordImmob("Numero").ToString) <> "" _
                Or Fn.RimuoviZeroIniziale(recordImmob("Subalterno").ToString) <> "" _
                Then

                'campi chiave
                Dim annoDich As String = refAnnoDichiarazione
                ' Year and number come from the most recent type 2 line; a type 4 line before any
                ' type 2 line is written with both empty.
                Dim numDich As String = refNumeroDichiarazione
                ' A new object code for every block written, even when several blocks belong to
                ' the same declaration.
                Dim codOgg As String = DB.ProssimoID("CodiceOggetto", "ENT_ICIOggetti", conn, trans)

                ' CaratteristicaImmobile "1" or "2" maps to "T"; any other value, including blank,
                ' maps to "F".
                Dim tipImmob As String = IIf(recordImmob("CaratteristicaImmobile").ToString = "1" _
                                                Or recordImmob("CaratteristicaImmobile").ToString = "2", "T", "F")
                Dim denVia As String = recordImmob("Indirizzo").ToString
                Dim numCiv As String = ""
                Dim ese As String = ""
                ' The cadastral parts are stored after Fn.RimuoviZeroIniziale, the same form the
                ' filter above tested.
                Dim sez As String = Fn.RimuoviZeroIniziale(recordImmob("Sezione").ToString)
                Dim fog As String = Fn.RimuoviZeroIniziale(recordImmob("Foglio").ToString)
                Dim num As String = Fn.RimuoviZeroIniziale(recordImmob("Numero").ToString)
                Dim sub_ As String = Fn.RimuoviZeroIniziale(recordImmob("Subalterno").ToString)
                Dim catCat As String = recordImmob("Categoria").ToString
                Dim clas As String = recordImmob("Classe").ToString
                Dim renditaDich As String = ""
                ' Stored raw here and rescaled later by EseguiImport, either into rendita or by
                ' the year-dependent divisor.
                Dim valDich As String = recordImmob("ValoreImmobile").ToString
                Dim mesPos As String = recordImmob("MesiPossesso").ToString
                Dim mesEsc As String = recordImmob("MesiEsclusione").ToString
                Dim mesRid As String = recordImmob("MesiRiduzione").ToString
                ' The four flags compare against the character "0" only; any other value,
                ' including blank, gives the opposite outcome. ImmobileStorico uses "1" or empty,
                ' the others "S" or "N".
                Dim immStor As String = IIf(recordImmob("FlagImmobileStorico").ToString = "0", "1", "")  'NB!!! CAMPO NEGATO.. Nel file viene rappresentato il posseduto, nel database identifica lo storico
                Dim poss As String = IIf(recordImmob("FlagPosseduto").ToString = "0", "S", "N") 'NB!!! CAMPO NEGATO.. Nel file viene rappresentato il non posseduto, nel db rappresenta il posseduto
                Dim esen As String = ""
                Dim rid As String = IIf(recordImmob("FlagRiduzione").ToString = "0", "S", "N") 'NB!!! CAMPO NEGATO.. Nel file viene rappresentata la non riduzione, nel db rappresenta la riduzione
                Dim abitPrin As String = IIf(recordImmob("FlagAbitazionePrincipale").ToString = "0", "S", "N") 'NB!!! CAMPO NEGATO.. Nel file viene rappresentata la non abitazione principale, nel db rappresenta l'abitazione principale
                ' Divided by 100 here; EseguiImport multiplies back only when
                ' moltiplicaPercentualePossessoPer100 is set. The Double is held in a String
                ' through implicit conversion.
                Dim percPos As String = Fn.cnDouble(recordImmob("PercentualePossesso").ToString) / 100


                '--- scrive il record di tipo 04 nella tabella degli oggetti
                sqlInsert = "   INSERT INTO ENT_ICIOggetti(" & _
                                         "IDImmobile " & _
                                        ", AnnoDichiarazione " & _
                                        ",  NumeroDichiarazione" & _
                                        ",  CodiceOggetto" & _
                                        ",TipoImmobile " & _
                                        ", DenominazioneVia " & _
                                        ",  NumeroCivico" & _
                                        ",  Esponente" & _
                                        ",  SezioneCatastale" & _
                                        ",  FoglioCatastale" & _
                                        ",  Mappale" & _
                                        ",  Subalterno" & _
                                        ",  CodiceCategoriaCatastale" & _
                                        ",  ClasseCatastale" & _
                                        ", RenditaDichiarata " & _
                                        ",  ValoreDichiarato" & _
                                        ",  MesiDiPossesso" & _
                                        ", MesiDiEsclusione " & _
                                        ",  MesiDiRiduzione " & _
                                        ",  ImmobileStorico " & _
                                        ",  Posseduto " & _
                                        ",  Esenzione " & _
                                        ",  Riduzione " & _
                                        ", AbitazionePrincipale " & _
                                        ",  PercentualeDiPossesso " & _
                                        ",fIDImport)  "

                ' Values follow the column order of the INSERT above one for one; adding a column
                ' means adding it at the same position in both lists.
                sqlInsert &= "  VALUES " & _
                                       "(" & DB.fNum(DB.ProssimoID("IDImmobile", "ENT_ICIOggetti", conn, trans)) & _
                                        "," & DB.fNum(annoDich) & _
                                        "," & DB.fNum(numDich) & _
                                        "," & DB.fNum(codOgg) & _
                                        "," & DB.fStr(tipImmob) & _
                                        "," & DB.fStr(denVia) & _
                                        "," & DB.fNum(numCiv) & _
                                        "," & DB.fStr(ese) & _
                                        "," & DB.fStr(sez) & _
                                        "," & DB.fStr(fog) & _
                                        "," & DB.fStr(num) & _
                                        "," & DB.fStr(sub_) & _
                                        "," & DB.fStr(catCat) & _
                                        "," & DB.fStr(clas) & _
                                        "," & DB.fNum(renditaDich) & _
                                        "," & DB.fNum(valDich) & _
                                        "," & DB.fNum(mesPos) & _
                                        "," & DB.fNum(mesEsc) & _
                                        "," & DB.fNum(mesRid) & _
                                        " ," & DB.fStr(immStor) & _
                                        "," & DB.fStr(poss) & _
                                        "," & DB.fStr(esen) & _
                                        "," & DB.fStr(rid) & _
                                        "," & DB.fStr(abitPrin) & _
                                        "," & DB.fNum(percPos) & _
                                        "," & DB.fNum(IDImport) & _
                                                          ")"

                DB.ExecQry(sqlInsert, conn, trans)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Looks up the ISTAT code by town name, plus province when the province is not blank, and
    ''' returns the first row's code or an empty string when nothing matches. It uses its own DB
    ''' call, not the import transaction.
    ''' </summary>
    Public Function OttieniCodiceISTAT(ByVal comune As String, _
                                       ByVal provincia As String _
                                       ) As String
        Dim codice As String
        Dim dt As DataTable = Nothing

        Dim sqlText As String = "  SELECT codice_istat "
        sqlText &= " FROM GDT_comuni "
        sqlText &= " WHERE comune=" & DB.fStr(comune)
        ' A blank province widens the search to every town with that name, and with several
        ' matches the first returned row wins.
        If provincia.Trim <> "" Then sqlText &= " AND provincia=" & DB.fStr(provincia)

        DB.ExecQry(sqlText, dt)

        If dt.Rows.Count > 0 Then
            codice = dt.Rows(0).Item("codice_istat").ToString
        Else
            codice = ""
        End If

        Return codice
    End Function

    ''' <summary>
    ''' Determina il tracciato da usare in base all'ID assunto
    ''' </summary>
    ''' <param name="carIDTracciato"></param>
    ''' <param name="tracciatoUtilizzare"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SettaTracciato(ByVal carIDTracciato As String,
                                   ByRef tracciatoUtilizzare As List(Of InfoFieldV2)
                                   ) As Boolean

        ' Assigns one of the shared layout lists by reference, so callers can compare the result
        ' with the fields by identity.
        Select Case carIDTracciato
            Case "0"
                tracciatoUtilizzare = Tracciato_RECORD_TESTATA_SUPPORTO
            Case "2"
                tracciatoUtilizzare = Tracciato_RECORD_FRONTESPIZIO
            Case "3"
                tracciatoUtilizzare = Tracciato_RECORD_CONTITOLARI
            Case "4"
                tracciatoUtilizzare = Tracciato_RECORD_IMMOBILI
            ' Any other identifier, including "1", leaves tracciatoUtilizzare untouched and
            ' returns False, and EseguiImport skips the line.
            Case Else
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Shared helper that lists import summaries from the head table with its optional tail row
    ''' joined on fIDImport. colonneElenco and colonneOrdinamento are inserted verbatim into the
    ''' SQL, so they must be valid column expressions.
    ''' </summary>
    Public Shared Function RicercaRiepilogoFlussi(ByVal colonneElenco As String, _
                                                  ByVal colonneOrdinamento As String _
                                                  ) As DataTable
        Dim dt As New DataTable

        Dim sqlText As String = "  SELECT " & colonneElenco
        sqlText &= " FROM CAT_TracciatoCNC_TestataSupporto "
        sqlText &= "        LEFT JOIN CAT_TracciatoCNC_CodaSupporto ON CAT_TracciatoCNC_TestataSupporto.fIDImport=CAT_TracciatoCNC_CodaSupporto.fIDImport  "
        ' The always-true condition only keeps the WHERE clause syntactically present.
        sqlText &= " WHERE 1=1 "
        ' A blank ordering string leaves the result order to the database.
        If colonneOrdinamento.Trim <> "" Then
            sqlText &= " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(sqlText, dt)

        Return dt

    End Function

#Region "Inizializzazione tracciati"

    ''' <summary>
    ''' Inizializza tutti i tracciati
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InizializzaTracciati()
        ' Each call rebuilds its own list independently, so calling this again resets all four
        ' layouts without duplicating fields.
        InizializzaTracciato_TestataSupporto()
        InizializzaTracciato_Frontespizio()
        InizializzaTracciato_Contitolari()
        InizializzaTracciato_Immobili()
    End Sub

    Public Sub InizializzaTracciato_TestataSupporto()
        ' Clearing first matters because a repeated field name would make Hashtable.Add in
        ' EseguiImport throw on the first parsed line.
        Tracciato_RECORD_TESTATA_SUPPORTO.Clear()
        ' Positions are start and length, with TipoRecord at 0 for 1 character matching
        ' INDICE_CARETTERE_ID_TRACCIATO and the one-character read in EseguiImport.
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Numerico, 0, 1))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoFieldV2("CentroConsortile", InfoFieldV2.Tipo.Numerico, 1, 3))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 30, 28))
        ' Two characters only; InserisciRecord prefixes "20" to them to build the declaration
        ' year.
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoFieldV2("AnnoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 58, 2))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoFieldV2("EnteFornitore", InfoFieldV2.Tipo.Alfanumerico, 60, 25))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoFieldV2("ProgressivoInvio", InfoFieldV2.Tipo.Numerico, 85, 3))
        Tracciato_RECORD_TESTATA_SUPPORTO.Add(New InfoFieldV2("DataInvio", InfoFieldV2.Tipo.DataGGMMAA, 88, 6))
    End Sub
    ''' <summary>
    ''' Type 2 layout; the keys ContribuenteCF, ContribuenteDenominazione, ContribuenteNome and the
    ''' residence fields are the ones InserisciRecord reads, the rest are parsed but not written.
    ''' </summary>
    Public Sub InizializzaTracciato_Frontespizio()
        'ANCI ICI 100432.9
        Tracciato_RECORD_FRONTESPIZIO.Clear()
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Numerico, 0, 1))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("CentroConsortile", InfoFieldV2.Tipo.Numerico, 1, 3))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("CodiceISTATComune", InfoFieldV2.Tipo.Numerico, 4, 6))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ProtocolloDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 10, 8))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("NumeroPacco", InfoFieldV2.Tipo.Numerico, 18, 6))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 24, 7))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("DataAttoIniziale", InfoFieldV2.Tipo.DataGGMMAA, 31, 6))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteCF", InfoFieldV2.Tipo.Alfanumerico, 37, 16, False))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuentePrefTel", InfoFieldV2.Tipo.Alfanumerico, 53, 4))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteNumTel", InfoFieldV2.Tipo.Alfanumerico, 57, 8))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteDenominazione", InfoFieldV2.Tipo.Alfanumerico, 65, 60))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteNome", InfoFieldV2.Tipo.Alfanumerico, 125, 20))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteDataNascita", InfoFieldV2.Tipo.DataGGMMAA, 145, 6))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteSesso", InfoFieldV2.Tipo.Alfanumerico, 151, 1))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 152, 25))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 177, 2))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 179, 35))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteCAPResidenza", InfoFieldV2.Tipo.Alfanumerico, 214, 5))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 219, 25))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("ContribuenteProvinciaResidenza", InfoFieldV2.Tipo.Alfanumerico, 244, 2))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("DenuncianteCF", InfoFieldV2.Tipo.Alfanumerico, 246, 16, False))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("DenuncianteNatura", InfoFieldV2.Tipo.Alfanumerico, 262, 25))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("DenuncianteDenominazione", InfoFieldV2.Tipo.Alfanumerico, 287, 60))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("DenuncianteIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 347, 35))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("DenuncianteCAPResidenza", InfoFieldV2.Tipo.Alfanumerico, 382, 5))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("DenuncianteComuneResidenza", InfoFieldV2.Tipo.Alfanumerico, 387, 25))
        Tracciato_RECORD_FRONTESPIZIO.Add(New InfoFieldV2("DenuncianteProvinciaResidenza", InfoFieldV2.Tipo.Alfanumerico, 412, 2))
    End Sub

    ''' <summary>
    ''' Type 4 layout. EseguiImport places blocks 145 characters apart, and every key read in
    ''' InserisciRecord's type 4 branch must appear here, or the lookup returns Nothing and ToString
    ''' throws.
    ''' </summary>
    Public Sub InizializzaTracciato_Immobili()
        'ANCI ICI 100432.9
        Tracciato_RECORD_IMMOBILI.Clear()
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Numerico, 0, 1))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("CentroConsortile", InfoFieldV2.Tipo.Numerico, 1, 3))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("CodiceISTATComune", InfoFieldV2.Tipo.Numerico, 4, 6))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("ProtocolloDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 10, 8))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("NumeroPacco", InfoFieldV2.Tipo.Numerico, 18, 6))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 24, 7))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("NumeroOrdine", InfoFieldV2.Tipo.Alfanumerico, 31, 5, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("CaratteristicaImmobile", InfoFieldV2.Tipo.Alfanumerico, 36, 1, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("Indirizzo", InfoFieldV2.Tipo.Alfanumerico, 37, 35, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("PartitaCatastale", InfoFieldV2.Tipo.Alfanumerico, 72, 8, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("Sezione", InfoFieldV2.Tipo.Alfanumerico, 80, 3, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("Foglio", InfoFieldV2.Tipo.Alfanumerico, 83, 5, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("Numero", InfoFieldV2.Tipo.Alfanumerico, 88, 5, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("Subalterno", InfoFieldV2.Tipo.Alfanumerico, 93, 4, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("Protocollo", InfoFieldV2.Tipo.Alfanumerico, 97, 6, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("AnnoDenuncia", InfoFieldV2.Tipo.Numerico, 103, 2, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("Categoria", InfoFieldV2.Tipo.Alfanumerico, 105, 3, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("Classe", InfoFieldV2.Tipo.Alfanumerico, 108, 2, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("FlagImmobileStorico", InfoFieldV2.Tipo.Numerico, 110, 1, True, Nothing, "", Nothing, "", False))
        ' Thirteen-character value that becomes ValoreDichiarato and feeds the rendita scaling and
        ' calculation.
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("ValoreImmobile", InfoFieldV2.Tipo.Numerico, 111, 13, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("FlagValoreProvvisorio", InfoFieldV2.Tipo.Numerico, 124, 1, True, Nothing, "", Nothing, "", False))
        ' Source of PercentualeDiPossesso, divided by 100 in InserisciRecord.
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("PercentualePossesso", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 125, 5, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("MesiPossesso", InfoFieldV2.Tipo.Numerico, 130, 2, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("MesiEsclusione", InfoFieldV2.Tipo.Numerico, 132, 2, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("MesiRiduzione", InfoFieldV2.Tipo.Numerico, 134, 2, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("ImportoDetrazione", InfoFieldV2.Tipo.Numerico, 136, 6, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("FlagPosseduto", InfoFieldV2.Tipo.Numerico, 144, 1, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("FlagEscluso", InfoFieldV2.Tipo.Numerico, 145, 1, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("FlagRiduzione", InfoFieldV2.Tipo.Numerico, 146, 1, True, Nothing, "", Nothing, "", True, CStr(False)))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("FlagAbitazionePrincipale", InfoFieldV2.Tipo.Numerico, 147, 1, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("FlagAcquisto", InfoFieldV2.Tipo.Numerico, 149, 1, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("FlagCessione", InfoFieldV2.Tipo.Numerico, 150, 1, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_IMMOBILI.Add(New InfoFieldV2("DescrizioneUfficioDelRegistro", InfoFieldV2.Tipo.Alfanumerico, 151, 25, True, Nothing, "", Nothing, "", False))

    End Sub

    ''' <summary>
    ''' Type 3 layout, parsed up to three times per line at 104-character steps into recordCont.
    ''' </summary>
    Public Sub InizializzaTracciato_Contitolari()
        'ANCI ICI 100432.9
        Tracciato_RECORD_CONTITOLARI.Clear()
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Numerico, 0, 1))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("CentroConsortile", InfoFieldV2.Tipo.Numerico, 1, 3))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("CodiceISTATComune", InfoFieldV2.Tipo.Numerico, 4, 6))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("ProtocolloDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 10, 8))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("NumeroPacco", InfoFieldV2.Tipo.Numerico, 18, 6))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("ProgressivoRecord", InfoFieldV2.Tipo.Numerico, 24, 7))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("NumeroOrdine", InfoFieldV2.Tipo.Alfanumerico, 31, 5, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("ContitolareCF", InfoFieldV2.Tipo.Alfanumerico, 36, 16, False, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("ContitolareIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 52, 35, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("ContitolareComune", InfoFieldV2.Tipo.Alfanumerico, 87, 25, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("ContitolareProvincia", InfoFieldV2.Tipo.Alfanumerico, 112, 2, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("Possesso", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 114, 5, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("MesiPossesso", InfoFieldV2.Tipo.Numerico, 119, 2, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("ImportoDetrazione", InfoFieldV2.Tipo.Numerico, 121, 6, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("FlagPosseduto", InfoFieldV2.Tipo.Numerico, 129, 1, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("FlagEscluso", InfoFieldV2.Tipo.Numerico, 130, 1, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("FlagRiduzione", InfoFieldV2.Tipo.Numerico, 131, 1, True, Nothing, "", Nothing, "", True, CStr(False)))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("FlagAbitazionePrincipale", InfoFieldV2.Tipo.Numerico, 132, 1, True, Nothing, "", Nothing, "", False))
        Tracciato_RECORD_CONTITOLARI.Add(New InfoFieldV2("FlagFirma", InfoFieldV2.Tipo.Numerico, 135, 1, True, Nothing, "", Nothing, "", False))

    End Sub


#End Region

End Class
