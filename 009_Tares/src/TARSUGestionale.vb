''' <summary>
''' Imports three semicolon-separated text files (declarations, property objects, taxpayer records)
''' into the ENT_TARSU tables, and provides shared queries over those tables. The constructor builds
''' one field layout per file. ImportaDati opens one connection and one error log, then passes each
''' file to ImportaTracciato in a fixed order. ImportaTracciato empties the target table, turns each
''' line into an INSERT, reports progress through MessaggioImport, logs and counts failed lines, and
''' stops at the next line once AnnullaImport has raised the flag. The shared functions build
''' filtered search SQL, count rows, empty the tables, and store or compare row counts from the
''' other product databases in Sincronizzazione.
''' </summary>
Public Class TARSUGestionale

    ''' <summary>
    ''' Field layout for the objects file. The order and Nome of each element become the column list
    ''' of every INSERT built by ImportaTracciato, so each Nome must be an existing column of
    ''' ENT_TARSUOggetti.
    ''' </summary>
    Dim Tracciato_TARSU_OGGETTI As List(Of TARSUInfoField)
    ''' <summary>
    ''' This table name is also written literally in the join queries further down, so a rename must
    ''' be repeated there.
    ''' </summary>
    Const Tracciato_TARSU_OGGETTI_NOME_TABELLA As String = "ENT_TARSUOggetti"

    ''' <summary>
    ''' Field layout for the declarations file, used the same way as the objects layout. Each Nome
    ''' must be a column of ENT_TARSUDenunce.
    ''' </summary>
    Dim Tracciato_TARSU_DENUNCE As List(Of TARSUInfoField)
    Const Tracciato_TARSU_DENUNCE_NOME_TABELLA As String = "ENT_TARSUDenunce"

    ''' <summary>
    ''' Field layout for the taxpayer file. Each Nome must be a column of
    ''' ENT_TARSUAnagraficheContribuenti, which IntestarioRicerca and ImmobiliRicercaContribuente
    ''' query.
    ''' </summary>
    Dim Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI As List(Of TARSUInfoField)
    Const Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI_NOME_TABELLA As String = "ENT_TARSUAnagraficheContribuenti"

    ''' <summary>
    ''' Shared by every instance. ImportaTracciato reads it again for every field of every line, so
    ''' changing it during an import affects the lines that are still to come.
    ''' </summary>
    Public Shared TracciatoSeparatore As String = ";"

    ''' <summary>
    ''' Each of the three lists is created anew before it is filled, so calling this again replaces
    ''' the layouts instead of adding duplicate columns. In every list the third constructor
    ''' argument counts up from 0 in the same order as the Add calls.
    ''' </summary>
    Sub InizializzaTracciato()

        Tracciato_TARSU_OGGETTI = New List(Of TARSUInfoField)
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("AnnoDichiarazione", TARSUInfoField.Tipo.Numerico, 0, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("NumeroDichiarazione", TARSUInfoField.Tipo.Numerico, 1, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("DataDichiarazione", TARSUInfoField.Tipo.Data, 2, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("CodiceContribuente", TARSUInfoField.Tipo.Numerico, 3, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("CodiceOggetto", TARSUInfoField.Tipo.Numerico, 4, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("DescrizioneVia", TARSUInfoField.Tipo.Alfanumerico, 5, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("NumeroCivico", TARSUInfoField.Tipo.Numerico, 6, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("Esponente", TARSUInfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("PartitaCatastale", TARSUInfoField.Tipo.Alfanumerico, 8, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("SezioneCatastale", TARSUInfoField.Tipo.Alfanumerico, 9, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("FoglioCatastale", TARSUInfoField.Tipo.Alfanumerico, 10, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("NumeroMappaleCatastale", TARSUInfoField.Tipo.Alfanumerico, 11, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("SubalternoCatastale", TARSUInfoField.Tipo.Alfanumerico, 12, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("CodiceCategoriaCatastale", TARSUInfoField.Tipo.Alfanumerico, 13, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("ClasseCatastale", TARSUInfoField.Tipo.Alfanumerico, 14, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("NumProtocolloADT", TARSUInfoField.Tipo.Alfanumerico, 15, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("AnnoProtocolloADT", TARSUInfoField.Tipo.Numerico, 16, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("RenditaCatastale", TARSUInfoField.Tipo.Numerico, 17, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_OGGETTI.Add(New TARSUInfoField("SuperficeCatastale", TARSUInfoField.Tipo.Numerico, 18, 0, True, Nothing, "", Nothing, "", True))

        Tracciato_TARSU_DENUNCE = New List(Of TARSUInfoField)
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("AnnoDenuncia", TARSUInfoField.Tipo.Numerico, 0, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("NumeroDenuncia", TARSUInfoField.Tipo.Numerico, 1, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("CodiceContribuenteTARSU", TARSUInfoField.Tipo.Numerico, 2, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("DataDenuncia", TARSUInfoField.Tipo.Data, 3, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("DataVariazioneDenuncia", TARSUInfoField.Tipo.Data, 4, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("DataFineDenuncia", TARSUInfoField.Tipo.Data, 5, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("DescrizioneVecchiaVariazioneCessazione", TARSUInfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("CodiceOggetto", TARSUInfoField.Tipo.Numerico, 7, 0, True, Nothing, "", Nothing, "", True))
        ' The two surface fields are the only entries in any layout that use NumericoIIIIIIIDD
        ' instead of Numerico.
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("SuperficieDichiarata", TARSUInfoField.Tipo.NumericoIIIIIIIDD, 8, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("SuperficieAccertata", TARSUInfoField.Tipo.NumericoIIIIIIIDD, 9, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("AttivitaEconomica", TARSUInfoField.Tipo.Alfanumerico, 10, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("DescrizioneAttivita", TARSUInfoField.Tipo.Alfanumerico, 11, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("NumeroOccupanti", TARSUInfoField.Tipo.Numerico, 12, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("TipoEsenzioneRiduzione", TARSUInfoField.Tipo.Alfanumerico, 13, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_DENUNCE.Add(New TARSUInfoField("DescrizioneEsenzioneRiduzione", TARSUInfoField.Tipo.Alfanumerico, 14, 0, True, Nothing, "", Nothing, "", True))

        ' CodiceFiscale and PartitaIVA are the only entries in all three layouts that pass False
        ' as the fifth argument. Every other entry passes True.
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI = New List(Of TARSUInfoField)
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("CodiceContribuente", TARSUInfoField.Tipo.Numerico, 0, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("Cognome", TARSUInfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("Nome", TARSUInfoField.Tipo.Alfanumerico, 2, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("RagioneSociale", TARSUInfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("Sesso", TARSUInfoField.Tipo.Alfanumerico, 4, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("CodiceFiscale", TARSUInfoField.Tipo.Alfanumerico, 5, 0, False, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("PartitaIVA", TARSUInfoField.Tipo.Alfanumerico, 6, 0, False, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("DataNascita", TARSUInfoField.Tipo.Data, 7, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("ComuneISTATNascita", TARSUInfoField.Tipo.Numerico, 8, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("DescrizioneVia", TARSUInfoField.Tipo.Alfanumerico, 9, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("NumeroCivico", TARSUInfoField.Tipo.Numerico, 10, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("Esponente", TARSUInfoField.Tipo.Alfanumerico, 11, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("ComuneIstat", TARSUInfoField.Tipo.Numerico, 12, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("CAP", TARSUInfoField.Tipo.Alfanumerico, 13, 0, True, Nothing, "", Nothing, "", True))
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI.Add(New TARSUInfoField("Provincia", TARSUInfoField.Tipo.Alfanumerico, 14, 0, True, Nothing, "", Nothing, "", True))

    End Sub


    ''' <summary>
    ''' The lists created here are replaced at once by InizializzaTracciato. Either way, a new
    ''' instance has all three layouts filled and is ready for ImportaDati.
    ''' </summary>
    Public Sub New()
        Tracciato_TARSU_OGGETTI = New List(Of TARSUInfoField)
        Tracciato_TARSU_DENUNCE = New List(Of TARSUInfoField)
        Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI = New List(Of TARSUInfoField)
        InizializzaTracciato()
    End Sub

    '''<summary>
    '''Delegato utilizzato per inviare gli eventi di comunicazione dello stato di elaborazione
    '''esterna (form)
    '''</summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer)


    ''' <summary>
    ''' Declared as Object, so it is Nothing until the first import or cancellation. The Boolean
    ''' property converts Nothing to False, which means ImportAnnullato reads False on a fresh
    ''' instance.
    ''' </summary>
    Private mImportAnnullato As Object
    ''' <summary>
    ''' ImportaTracciato checks this after each line. ImportaDati resets it to False at the start of
    ''' a run.
    ''' </summary>
    ReadOnly Property ImportAnnullato() As Boolean
        Get
            Return mImportAnnullato
        End Get
    End Property

    ''' <summary>
    ''' Counts failed lines across all three files of one ImportaDati run. It is reset only at the
    ''' start of ImportaDati, and it is passed to every MessaggioImport event.
    ''' </summary>
    Private mImportNumeroErrori As Integer
    Property ImportNumeroErrori() As Integer
        Get
            ImportNumeroErrori = mImportNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mImportNumeroErrori = value
        End Set
    End Property


    ''' <summary>
    ''' Richiesta di annullamento dell'import
    ''' </summary>
    ''' <remarks></remarks>
    Sub AnnullaImport()
        mImportAnnullato = True
    End Sub

    ''' <summary>
    ''' Effettua una procedura d'importazione dei dati TARSU a partire dai files di tracciato standard:<br/>
    ''' - Denunce<br/>
    ''' - Oggetti<br/>
    ''' - Contribuenti<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ImportaDati(ByVal fileLog As String, ByVal pathTabDenunce As String, ByVal pathTabOggetti As String, _
                           ByVal pathTabellaContribuenti As String)

        ' Both values are reset before anything can fail, so a cancellation or error count from an
        ' earlier run never carries over.
        mImportAnnullato = False
        mImportNumeroErrori = 0

        Dim conn As Common.DbConnection
        ' One connection is shared by the three ImportaTracciato calls and is closed on every exit
        ' path below.
        conn = DB.GetNewConnection
        Dim errorStream As IO.StreamWriter
        ' If the log file cannot be created, the connection is closed and the original exception
        ' is rethrown before any table is touched.
        Try
            errorStream = New IO.StreamWriter(fileLog)
        Catch ex As Exception
            conn.Close()
            Throw
        End Try

        ' The files are imported in this order: declarations, objects, taxpayers. If one call
        ' throws, for example on cancellation, the later files are not read and their tables are
        ' not emptied. Tables already imported keep their new content.
        Try

            'DENUNCE
            ImportaTracciato(pathTabDenunce, Tracciato_TARSU_DENUNCE, Tracciato_TARSU_DENUNCE_NOME_TABELLA, conn, _
                             errorStream)

            'OGGETTI
            ImportaTracciato(pathTabOggetti, Tracciato_TARSU_OGGETTI, Tracciato_TARSU_OGGETTI_NOME_TABELLA, conn, _
                             errorStream)

            'CONTRIBUENTI
            ImportaTracciato(pathTabellaContribuenti, Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI, Tracciato_TARSU_ANAGRAFICHE_CONTRIBUENTI_NOME_TABELLA, conn, _
                             errorStream)

            ' On success both resources are closed here. The Catch below closes them on failure,
            ' so no path leaves the connection or the log open.
            conn.Close()
            errorStream.Close()

        Catch ex As Exception
            conn.Close()
            errorStream.Close()
            ' Exceptions from ImportaTracciato already carry the "Errore nell'import del file:"
            ' prefix by the time they reach here.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Procedura d'importazione utilizzata per inserire un tracciato nella tabella indicata a partire dagli
    ''' informazionifile di tracciato
    ''' </summary>        
    ''' <remarks></remarks>
    Sub ImportaTracciato(ByVal path As String, ByVal tracciato As List(Of TARSUInfoField), ByVal nomeTabella As String, ByVal conn As Common.DbConnection, _
                         ByVal logErrore As IO.StreamWriter)
        Dim sFields As String, sValues As String
        Dim sr As IO.StreamReader
        Dim sTmp As String
        Dim strIns As String
        Dim m As Integer
        Dim nLineM As Integer

        ' Sent before the line count is known, so it uses a fixed 0 of 100 as placeholder
        ' progress.
        RaiseEvent MessaggioImport("Inizializzazione import in corso", 0, 100, ImportNumeroErrori)

        strIns = String.Empty

        ' The file is scanned once here only to get the total used as the progress maximum. It is
        ' then read again below.
        nLineM = Fn.FileOttieniNumeroRighe(path)

        ' The table is emptied before the reader is opened. If opening the file fails, that
        ' exception leaves this method with the table already empty.
        DB.ExecQry("DELETE FROM " & nomeTabella, conn)

        sr = New IO.StreamReader(path)
        Try

            ' m is the 1-based number of the line being processed. It appears in both the progress
            ' message and the error log.
            m = 0
            Do While sr.EndOfStream = False
                m = m + 1

                ' Per-line handler: any failure while extracting values or inserting affects only
                ' this line.
                Try
                    sTmp = sr.ReadLine
                    sFields = "" : sValues = ""
                    ' Each field extracts its own value from the raw line using
                    ' TracciatoSeparatore. The returned text is placed verbatim inside the VALUES
                    ' list, so it must already be valid SQL literal text.
                    For Each tracciatoElem As TARSUInfoField In tracciato
                        sFields &= "," & tracciatoElem.Nome
                        sValues &= "," & tracciatoElem.OttieniValorePosizionaleDB(sTmp, False, TracciatoSeparatore)
                    Next

                    ' Each piece was appended with a leading comma, which is removed here. For
                    ' example, fields A and B with values 1 and 'x' give ",A,B" and ",1,'x'",
                    ' which become INSERT INTO T (A,B) VALUES (1,'x'). With an empty layout,
                    ' Substring(1) on an empty string throws, and the line is logged as an error.
                    sFields = sFields.Substring(1)
                    sValues = sValues.Substring(1)
                    strIns = "INSERT INTO " & nomeTabella & " (" & sFields & ") VALUES (" & sValues & ")"
                    DB.ExecQry(strIns, conn)

                    ' Progress is reported only after a successful insert, so failed lines send no
                    ' event but still advance m.
                    RaiseEvent MessaggioImport("Import in corso riga " & m.ToString & " di " & nLineM, m, nLineM, ImportNumeroErrori)

                Catch ex As Exception
                    ' The log line has the form path|line number|message|SQL, with newlines
                    ' flattened so each entry stays on one line. If the failure happens before the
                    ' new statement is built, strIns still holds the previous line's INSERT, or is
                    ' empty on the first line.
                    logErrore.WriteLine(path & "|" & m & "|" & ex.Message.Replace(vbNewLine, " ") & "|" & strIns.Replace(vbNewLine, " "))
                    mImportNumeroErrori += 1
                End Try
                ' The check runs after every line, including failed ones. The exception it throws
                ' goes to the outer Catch, not the per-line one.
                If ImportAnnullato Then
                    Throw New Exception("Procedura d'import annullata")
                End If
            Loop

            sr.Close()
        Catch ex As Exception
            sr.Close()
            Throw New Exception("Errore nell'import del file:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Raised only from ImportaTracciato: once with the placeholder 0/100, then once per inserted
    ''' line with the current line, the total lines and the running error count.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Returns a DataTable even though no return type is declared. A declaration appears only if an
    ''' object row matches it on all four join keys, because the join is INNER. The code is passed
    ''' through DB.fNum before being concatenated.
    ''' </summary>
    Public Shared Function IntestatarioRicercaDenunceImmobili(ByVal codContribuente As String)
        Dim sqlSelect As String
        Dim dt As New DataTable
        sqlSelect = "  SELECT ENT_TARSUDenunce.AnnoDenuncia, ENT_TARSUDenunce.NumeroDenuncia, ENT_TARSUDenunce.DataDenuncia, ENT_TARSUDenunce.DataFineDenuncia, ENT_TARSUDenunce.SuperficieDichiarata, ENT_TARSUOggetti.DescrizioneVia, ENT_TARSUOggetti.NumeroCivico, ENT_TARSUOggetti.Esponente, ENT_TARSUOggetti.SezioneCatastale, ENT_TARSUOggetti.FoglioCatastale, ENT_TARSUOggetti.NumeroMappaleCatastale, ENT_TARSUOggetti.SubalternoCatastale, ENT_TARSUOggetti.SuperficeCatastale "
        sqlSelect &= " FROM              ENT_TARSUDenunce "
        sqlSelect &= "        INNER JOIN ENT_TARSUOggetti ON (ENT_TARSUDenunce.CodiceOggetto = ENT_TARSUOggetti.CodiceOggetto) "
        sqlSelect &= "                                   AND (ENT_TARSUDenunce.CodiceContribuenteTARSU = ENT_TARSUOggetti.CodiceContribuente) "
        sqlSelect &= "                                   AND (ENT_TARSUDenunce.NumeroDenuncia = ENT_TARSUOggetti.NumeroDichiarazione) "
        sqlSelect &= "                                   AND (ENT_TARSUDenunce.AnnoDenuncia = ENT_TARSUOggetti.AnnoDichiarazione) "
        sqlSelect &= " WHERE ENT_TARSUDenunce.CodiceContribuenteTARSU=" & DB.fNum(codContribuente)

        DB.ExecQry(sqlSelect, dt)

        Return dt
    End Function

    ''' <summary>
    ''' Builds one SELECT on the taxpayer table. Every filter that is not blank adds its own AND
    ''' clause after WHERE 1=1, so with all filters blank every taxpayer is returned.
    ''' </summary>
    Public Shared Function IntestarioRicerca(ByVal filtroCodFiscale As String, ByVal filtroPIVA As String, ByVal filtroDenominazione As String, ByVal filtroNome As String, _
                                     ByVal filtroTipoPersona As Integer, ByVal filtroDataNascita As String, _
                                     ByVal filtroComuneNascitaSede As String, ByVal filtroIndirizzoResidenza As String, _
                                     ByVal filtroComuneResidenza As String, _
                                     ByVal filtroIncrociaCatasto As String, ByVal filtroIncrociaDocfa As String, _
                                     ByVal filtroIncrociaDatiMetrici As String)

        Dim sqlSelect As String, dt As New DataTable
        ' The displayed name is RagioneSociale when it is neither empty nor NULL, otherwise
        ' Cognome. The birth and residence ISTAT codes are padded with DB.fPad before being
        ' compared with comuni.codice_istat. The birth join (cnasc) serves only the birthplace
        ' filter.
        sqlSelect = "  SELECT CodiceContribuente,CodiceFiscale,PartitaIVA," & DB.IIf("RagioneSociale<>'' AND RagioneSociale IS NOT NULL", "RagioneSociale", "Cognome") & " AS RagioneSocialeCognome,Nome," & DB.fDateR("DataNascita") & " AS FDataNascita,DescrizioneVia,NumeroCivico,Esponente,cresid.comune AS ComuneResidenza,ENT_TARSUAnagraficheContribuenti.Provincia AS ProvinciaResidenza "
        sqlSelect &= " FROM (ENT_TARSUAnagraficheContribuenti "
        sqlSelect &= "    LEFT JOIN comuni cnasc ON " & DB.fPad("ENT_TARSUAnagraficheContribuenti.ComuneISTATNascita", "0", True, 6) & "=cnasc.codice_istat)"
        sqlSelect &= "    LEFT JOIN comuni cresid ON " & DB.fPad("ENT_TARSUAnagraficheContribuenti.ComuneIstat", "0", True, 6) & "=cresid.codice_istat"

        sqlSelect &= " WHERE 1=1 "

        If filtroCodFiscale.Trim <> "" Then
            sqlSelect &= " AND CodiceFiscale=" & DB.fStr(filtroCodFiscale)
        End If

        If filtroPIVA.Trim <> "" Then
            sqlSelect &= " AND PartitaIVA=" & DB.fStr(filtroPIVA)
        End If

        If filtroDenominazione.Trim <> "" Then
            ' Substring match on either RagioneSociale or Cognome, so one text box finds both
            ' companies and people.
            sqlSelect &= " AND (RagioneSociale LIKE " & DB.fStr("%" & filtroDenominazione & "%") & " OR Cognome LIKE " & DB.fStr("%" & filtroDenominazione & "%") & ")"
        End If

        If filtroNome.Trim <> "" Then
            sqlSelect &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
        End If

        ' filtroTipoPersona 1 keeps rows whose CodiceFiscale has 16 characters. 2 keeps rows where
        ' CodiceFiscale or PartitaIVA has 11 characters. Any other value adds no condition.
        If filtroTipoPersona = 1 Then
            sqlSelect &= " AND LEN(CodiceFiscale)=16 "
        End If

        If filtroTipoPersona = 2 Then
            sqlSelect &= " AND (LEN(CodiceFiscale)=11 OR LEN(PartitaIVA)=11) "
        End If

        If filtroDataNascita.Trim <> "" Then
            sqlSelect &= " AND DataNascita=" & DB.fDateCmp(filtroDataNascita)
        End If

        If filtroComuneNascitaSede.Trim <> "" Then
            sqlSelect &= " AND cnasc.comune LIKE " & DB.fStr("%" & filtroComuneNascitaSede & "%")
        End If

        If filtroComuneResidenza.Trim <> "" Then
            sqlSelect &= " AND  cresid.comune LIKE " & DB.fStr("%" & filtroComuneResidenza & "%")
        End If

        If filtroIndirizzoResidenza.Trim <> "" Then
            sqlSelect &= " AND DescrizioneVia LIKE " & DB.fStr("%" & filtroIndirizzoResidenza & "%")
        End If


        ' The three cross-check filters react only to the exact strings "SI" and "NO"; anything
        ' else adds no condition. "NO" also matches NULL, because IncrociaCatasto<>'S' is not true
        ' for NULL.
        If filtroIncrociaCatasto = "SI" Then
            sqlSelect &= " AND IncrociaCatasto='S' "
        ElseIf filtroIncrociaCatasto = "NO" Then
            sqlSelect &= " AND (IncrociaCatasto<>'S' OR IncrociaCatasto IS NULL)"
        End If


        If filtroIncrociaDocfa = "SI" Then
            sqlSelect &= " AND IncrociaDocfa='S' "
        ElseIf filtroIncrociaDocfa = "NO" Then
            sqlSelect &= " AND (IncrociaDocfa<>'S'  OR IncrociaDocfa IS NULL)"
        End If


        If filtroIncrociaDatiMetrici = "SI" Then
            sqlSelect &= " AND IncrociaDatiMetrici='S' "
        ElseIf filtroIncrociaDatiMetrici = "NO" Then
            sqlSelect &= " AND (IncrociaDatiMetrici<>'S'  OR IncrociaDatiMetrici IS NULL)"
        End If

        DB.ExecQry(sqlSelect, dt)

        Return dt
    End Function

    ''' <summary>
    ''' Searches declarations joined to their objects on the same four keys as
    ''' IntestatarioRicercaDenunceImmobili, adding one AND clause for each filter that is not blank.
    ''' This SELECT also returns CodiceContribuenteTARSU, which the caller can pass to
    ''' ImmobiliRicercaContribuente.
    ''' </summary>
    Public Shared Function ImmobiliRicerca(ByVal filtroAnnoDichiarazione As String, ByVal filtroNumeroDichiarazione As String, ByVal filtroDataDenuncia As String, ByVal filtroDataFine As String, ByVal filtroIndirizzo As String, _
                            ByVal filtroCivico As String, ByVal filtroSez As String, ByVal filtroFog As String, _
                            ByVal filtroNum As String, ByVal filtroSUb As String, ByVal filtroSupDa As String, _
                            ByVal filtroSupA As String, _
                            ByVal filtroIncrociaCatasto As String, ByVal filtroIncrociaDocfa As String, ByVal filtroIncrociaDatiMetrici As String)

        Dim sqlSelect As String, dt As New DataTable
        sqlSelect = "  SELECT ENT_TARSUDenunce.AnnoDenuncia, ENT_TARSUDenunce.NumeroDenuncia,ENT_TARSUDenunce.CodiceContribuenteTARSU, ENT_TARSUDenunce.DataDenuncia, ENT_TARSUDenunce.DataFineDenuncia, ENT_TARSUDenunce.SuperficieDichiarata, ENT_TARSUOggetti.DescrizioneVia, ENT_TARSUOggetti.NumeroCivico, ENT_TARSUOggetti.Esponente, ENT_TARSUOggetti.SezioneCatastale, ENT_TARSUOggetti.FoglioCatastale, ENT_TARSUOggetti.NumeroMappaleCatastale, ENT_TARSUOggetti.SubalternoCatastale, ENT_TARSUOggetti.SuperficeCatastale "
        sqlSelect &= " FROM              ENT_TARSUDenunce "
        sqlSelect &= "        INNER JOIN ENT_TARSUOggetti ON (ENT_TARSUDenunce.CodiceOggetto = ENT_TARSUOggetti.CodiceOggetto) "
        sqlSelect &= "                                   AND (ENT_TARSUDenunce.CodiceContribuenteTARSU = ENT_TARSUOggetti.CodiceContribuente) "
        sqlSelect &= "                                   AND (ENT_TARSUDenunce.NumeroDenuncia = ENT_TARSUOggetti.NumeroDichiarazione) "
        sqlSelect &= "                                   AND (ENT_TARSUDenunce.AnnoDenuncia = ENT_TARSUOggetti.AnnoDichiarazione) "

        sqlSelect &= " WHERE 1=1 "

        If filtroAnnoDichiarazione.Trim <> "" Then
            sqlSelect &= " AND ENT_TARSUDenunce.AnnoDenuncia=" & DB.fNum(filtroAnnoDichiarazione)
        End If

        If filtroNumeroDichiarazione.Trim <> "" Then
            sqlSelect &= " AND ENT_TARSUDenunce.NumeroDenuncia=" & DB.fNum(filtroNumeroDichiarazione)
        End If

        ' The two date filters are exact matches on the value produced by DB.fDateCmp, not ranges.
        If filtroDataDenuncia.Trim <> "" Then
            sqlSelect &= " AND ENT_TARSUDenunce.DataDenuncia=" & DB.fDateCmp(filtroDataDenuncia)
        End If

        If filtroDataFine.Trim <> "" Then
            sqlSelect &= " AND ENT_TARSUDenunce.DataFineDenuncia=" & DB.fDateCmp(filtroDataFine)
        End If

        If filtroIndirizzo.Trim <> "" Then
            sqlSelect &= " AND DescrizioneVia LIKE " & DB.fStr("%" & filtroIndirizzo & "%")
        End If

        If filtroCivico.Trim <> "" Then
            sqlSelect &= " AND NumeroCivico=" & DB.fNum(filtroCivico)
        End If


        ' The cadastral filters compare whole strings with no LIKE, so for example FoglioCatastale
        ' "5" does not match "05".
        If filtroSez.Trim <> "" Then
            sqlSelect &= " AND ENT_TARSUOggetti.SezioneCatastale=" & DB.fStr(filtroSez)
        End If

        If filtroFog.Trim <> "" Then
            sqlSelect &= " AND ENT_TARSUOggetti.FoglioCatastale=" & DB.fStr(filtroFog)
        End If

        If filtroNum.Trim <> "" Then
            sqlSelect &= " AND NumeroMappaleCatastale=" & DB.fStr(filtroNum)
        End If

        If filtroSUb.Trim <> "" Then
            sqlSelect &= " AND SubalternoCatastale=" & DB.fStr(filtroSUb)
        End If

        ' Both bounds are inclusive and independent. SupDa 50 with SupA 120 keeps surfaces from 50
        ' to 120, and SupDa alone keeps everything from 50 up.
        If filtroSupDa.Trim <> "" Then
            sqlSelect &= " AND SuperficeCatastale>=" & DB.fNum(filtroSupDa)
        End If

        If filtroSupA.Trim <> "" Then
            sqlSelect &= " AND SuperficeCatastale<=" & DB.fNum(filtroSupA)
        End If


        ' Same SI/NO handling as in IntestarioRicerca: any other string leaves the cross-check
        ' columns unfiltered.
        If filtroIncrociaCatasto = "SI" Then
            sqlSelect &= " AND IncrociaCatasto='S' "
        ElseIf filtroIncrociaCatasto = "NO" Then
            sqlSelect &= " AND (IncrociaCatasto<>'S' OR IncrociaCatasto IS NULL)"
        End If


        If filtroIncrociaDocfa = "SI" Then
            sqlSelect &= " AND IncrociaDocfa='S' "
        ElseIf filtroIncrociaDocfa = "NO" Then
            sqlSelect &= " AND (IncrociaDocfa<>'S'  OR IncrociaDocfa IS NULL)"
        End If


        If filtroIncrociaDatiMetrici = "SI" Then
            sqlSelect &= " AND IncrociaDatiMetrici='S' "
        ElseIf filtroIncrociaDatiMetrici = "NO" Then
            sqlSelect &= " AND (IncrociaDatiMetrici<>'S'  OR IncrociaDatiMetrici IS NULL)"
        End If

        DB.ExecQry(sqlSelect, dt)

        Return dt
    End Function

    ''' <summary>
    ''' Returns the taxpayer record for one CodiceContribuente, with the same columns and comuni
    ''' joins as IntestarioRicerca. The result is a DataTable even though no return type is
    ''' declared.
    ''' </summary>
    Public Shared Function ImmobiliRicercaContribuente(ByVal filtroCodContribuente As String)

        Dim sqlSelect As String, dt As New DataTable
        sqlSelect = "  SELECT CodiceContribuente,CodiceFiscale,PartitaIVA," & DB.IIf("RagioneSociale<>'' AND RagioneSociale IS NOT NULL", "RagioneSociale", "Cognome") & " AS RagioneSocialeCognome,Nome," & DB.fDateR("DataNascita") & " AS FDataNascita,DescrizioneVia,NumeroCivico,Esponente,cresid.comune AS ComuneResidenza,ENT_TARSUAnagraficheContribuenti.Provincia AS ProvinciaResidenza "
        sqlSelect &= " FROM (ENT_TARSUAnagraficheContribuenti "
        sqlSelect &= "    LEFT JOIN comuni cnasc ON " & DB.fPad("ENT_TARSUAnagraficheContribuenti.ComuneISTATNascita", "0", True, 6) & "=cnasc.codice_istat)"
        sqlSelect &= "    LEFT JOIN comuni cresid ON " & DB.fPad("ENT_TARSUAnagraficheContribuenti.ComuneIstat", "0", True, 6) & "=cresid.codice_istat"
        sqlSelect &= " WHERE  ENT_TARSUAnagraficheContribuenti.CodiceContribuente=" & DB.fNum(filtroCodContribuente)

        DB.ExecQry(sqlSelect, dt)

        Return dt
    End Function

    ''' <summary>
    ''' The three counts are scalar subqueries. FROM comuni with TOP 1 exists only to produce
    ''' exactly one row, so the result has no rows if comuni is empty.
    ''' </summary>
    Public Shared Function OttieniRiepilogoDati() As DataTable

        Dim sqlSelect As String, dt As DataTable = Nothing
        sqlSelect = "  SELECT TOP 1 (SELECT COUNT(*) FROM ENT_TARSUAnagraficheContribuenti) AS NContribuenti,(SELECT COUNT(*) FROM ENT_TARSUDenunce) AS NDenunce,(SELECT COUNT(*) FROM ENT_TARSUOggetti) AS NOggetti "
        sqlSelect &= " FROM comuni"

        DB.ExecQry(sqlSelect, dt)

        Return dt
    End Function


    ''' <summary>
    ''' Empties the three import tables plus ENT_TARSUTipiEsenzione, using DB.ExecQry without an
    ''' explicit connection.
    ''' </summary>
    Public Shared Sub EliminaDati()

        Dim sql As String

        sql = ("DELETE FROM ENT_TARSUAnagraficheContribuenti")
        DB.ExecQry(sql)

        sql = ("DELETE FROM ENT_TARSUDenunce")
        DB.ExecQry(sql)

        sql = ("DELETE FROM ENT_TARSUOggetti")
        DB.ExecQry(sql)

        sql = ("DELETE FROM ENT_TARSUTipiEsenzione")
        DB.ExecQry(sql)

    End Sub

    ''' <summary>
    ''' For each product whose connection is valid, counts the rows of one table in that product's
    ''' database and stores the count in its column of Sincronizzazione. The UPDATE has no WHERE, so
    ''' every row of Sincronizzazione receives the value. The same dt is reused for each count.
    ''' </summary>
    Public Shared Sub AggiornaSincronizzazione()

        Dim dt As DataTable = Nothing
        Dim sql As String

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Tarsu) Then
            sql = " SELECT COUNT(*) FROM Uiu"
            DBTarsu.ExecQry(sql, dt)
            sql = "UPDATE Sincronizzazione SET TarsuNumeroRecord=" & DB.fNum(dt.Rows(0)(0).ToString)
            DB.ExecQry(sql)
        End If
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Docfa) Then
            sql = " SELECT COUNT(*) FROM DatiGenerali"
            DBDocfa.ExecQry(sql, dt)
            sql = "UPDATE Sincronizzazione SET DocfaNumeroRecord=" & DB.fNum(dt.Rows(0)(0).ToString)
            DB.ExecQry(sql)
        End If
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Catasto) Then
            sql = " SELECT COUNT(*) FROM CAT_Titolarita"
            DBCatasto.ExecQry(sql, dt)
            sql = "UPDATE Sincronizzazione SET CatastoNumeroRecord=" & DB.fNum(dt.Rows(0)(0).ToString)
            DB.ExecQry(sql)
        End If

    End Sub

    ''' <summary>
    ''' Compares the counts stored by AggiornaSincronizzazione with fresh counts and returns False
    ''' at the first mismatch. Products without a valid connection are skipped, so with none valid
    ''' the result is True. Rows(0) requires Sincronizzazione to have at least one row.
    ''' </summary>
    Public Shared Function DatiSincronizzati() As Boolean

        Dim dt As New DataTable
        Dim dt2 As DataTable = Nothing
        Dim sql As String

        sql = "SELECT TarsuNumeroRecord,DocfaNumeroRecord,CatastoNumeroRecord FROM Sincronizzazione"
        DB.ExecQry(sql, dt)

        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Tarsu) Then
            sql = " SELECT COUNT(*) FROM Uiu"
            DBTarsu.ExecQry(sql, dt2)

            ' Both sides go through Fn.cnInt, so the stored column and the live COUNT(*) are
            ' compared as integers rather than as text.
            If Fn.cnInt(dt.Rows(0)("TarsuNumeroRecord").ToString) <> Fn.cnInt(dt2.Rows(0)(0).ToString) Then
                Return False
            End If
        End If
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Docfa) Then
            sql = " SELECT COUNT(*) FROM DatiGenerali"
            DBDocfa.ExecQry(sql, dt2)

            If Fn.cnInt(dt.Rows(0)("DocfaNumeroRecord").ToString) <> Fn.cnInt(dt2.Rows(0)(0).ToString) Then
                Return False
            End If
        End If
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.Catasto) Then
            sql = " SELECT COUNT(*) FROM CAT_Titolarita"
            DBCatasto.ExecQry(sql, dt2)

            If Fn.cnInt(dt.Rows(0)("CatastoNumeroRecord").ToString) <> Fn.cnInt(dt2.Rows(0)(0).ToString) Then
                Return False
            End If
        End If

        Return True
    End Function

End Class
