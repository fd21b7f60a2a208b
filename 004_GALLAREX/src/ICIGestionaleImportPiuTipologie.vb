' Loads semicolon-separated text files of local property-tax data into six database tables. The
' data goes in one row per line, and each file's columns are described by a Tracciato list of
' InfoFieldV2 entries. ImportaDati and ImportaDatiDovutoVersato each open one connection and one
' transaction, open a log writer, and pass them to ImportaTracciato once per file, so all files of
' one call commit or roll back together. Lines that fail are logged and counted without stopping
' the import. AnnullaImport and the MessaggioImport event let a caller cancel the import and
' follow its progress. The shared functions at the end read back row counts and search the
' imported tables.
Imports System.IO


Public Class ICIGestionaleImportPiuTipologie

#Region "Tracciati"

    '''''''''''''''''''''''''''''''
    '**** Tracciato OGGETTI *****'
    '''''''''''''''''''''''''''''''

    Dim Tracciato_ICI_OGGETTI As New List(Of InfoFieldV2)
    ''' <summary>
    ''' Target table for the OGGETTI tracciato; its count also appears in the OttieniRiepilogoFlussi
    ''' summaries.
    ''' </summary>
    Const Tracciato_ICI_OGGETTI_NOME_TABELLA As String = "ENT_ICIOggetti"
    ''' <summary>
    ''' Column that ImportaTracciato fills on every inserted row with a fresh DB.ProssimoID value.
    ''' Tracciati without a CHIAVE constant pass String.Empty and get no such column.
    ''' </summary>
    Const Tracciato_ICI_OGGETTI_CHIAVE As String = "IDImmobile"

    '''''''''''''''''''''''''''''''''''''''
    '**** Tracciato ANAGRAFICA FILE *****'
    '''''''''''''''''''''''''''''''''''''''

    Dim Tracciato_ICI_DICHIARAZIONI As New List(Of InfoFieldV2)
    Const Tracciato_ICI_DICHIARAZIONI_NOME_TABELLA As String = "ENT_ICIDichiarazioni"
    Const Tracciato_ICI_DICHIARAZIONI_CHIAVE As String = "IDDichiarazione"

    '''''''''''''''''''''''''''''''''
    '**** Tracciato ANAGRAFICA ******'
    '''''''''''''''''''''''''''''''''

    Dim Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI As New List(Of InfoFieldV2)
    Const Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI_NOME_TABELLA As String = "ENT_ICIAnagraficheContribuenti"
    Const Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI_CHIAVE As String = "IDContribuente"

    '''''''''''''''''''''''''''''''''
    '**** Tracciato AGEVOLAZIONI ****'
    '''''''''''''''''''''''''''''''''

    Dim Tracciato_ICI_AGEVOLAZIONI As New List(Of InfoFieldV2)
    ''' <summary>
    ''' Agevolazioni has no CHIAVE constant, so its rows carry only fIDImport and the file fields.
    ''' </summary>
    Const Tracciato_ICI_AGEVOLAZIONI_NOME_TABELLA As String = "ENT_ICIAgevolazioni"

    '''''''''''''''''''''''''''''''''''''''''
    '**** Tracciato Dovuto Versato **********'
    ''''''''''''''''''''''''''''''''''''''''

    Dim Tracciato_ICI_DOVUTO As New List(Of InfoFieldV2)
    Const Tracciato_ICI_DOVUTO_NOME_TABELLA As String = "ENT_ICIDovuto"

    ''' <summary>
    ''' Versamenti and Dovuto are loaded only by ImportaDatiDovutoVersato, never by ImportaDati.
    ''' </summary>
    Dim Tracciato_ICI_VERSAMENTI As New List(Of InfoFieldV2)
    Const Tracciato_ICI_VERSAMENTI_NOME_TABELLA As String = "ENT_ICIVersamenti"

#End Region


    ''' <summary>
    ''' Rebuilds every Tracciato list from scratch, so calling it again replaces the lists rather
    ''' than appending duplicate fields. The order of Add calls sets the column order of the
    ''' generated INSERT. The third argument is the position passed to each InfoFieldV2; the
    ''' trailing comments repeat that number.
    ''' </summary>
    Public Sub InizializzaTracciato()
        '*OGGETTI*
        Tracciato_ICI_OGGETTI = New List(Of InfoFieldV2)
        ' Positions here run 0 to 32 in step with the list order. A field inserted in the middle
        ' must renumber the ones after it, or values will be read from the wrong place in the
        ' line.
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("AnnoDichiarazione", InfoFieldV2.Tipo.Numerico, 0)) '0
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("NumeroDichiarazione", InfoFieldV2.Tipo.Numerico, 1)) '1
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("CodiceOggetto", InfoFieldV2.Tipo.Numerico, 2)) '2
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("TipoImmobile", InfoFieldV2.Tipo.Alfanumerico, 3)) '3
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("TipoCatasto", InfoFieldV2.Tipo.Alfanumerico, 4)) '4
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("DenominazioneVia", InfoFieldV2.Tipo.Alfanumerico, 5)) '5
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("NumeroCivico", InfoFieldV2.Tipo.Numerico, 6)) '6
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("Esponente", InfoFieldV2.Tipo.Alfanumerico, 7)) '7
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("PartitaCatastale", InfoFieldV2.Tipo.Alfanumerico, 8)) '8
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("SezioneCatastale", InfoFieldV2.Tipo.Alfanumerico, 9)) '9
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("FoglioCatastale", InfoFieldV2.Tipo.Alfanumerico, 10)) '10
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("Mappale", InfoFieldV2.Tipo.Alfanumerico, 11)) '11
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("Subalterno", InfoFieldV2.Tipo.Alfanumerico, 12)) '12
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("CodiceCategoriaCatastale", InfoFieldV2.Tipo.Alfanumerico, 13)) '13
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("ClasseCatastale", InfoFieldV2.Tipo.Alfanumerico, 14)) '14
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("NumProtocolloADT", InfoFieldV2.Tipo.Alfanumerico, 15)) '15
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("AnnoProtocolloADT", InfoFieldV2.Tipo.Numerico, 16)) '16
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("TipoOggetto", InfoFieldV2.Tipo.Alfanumerico, 17)) '17
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("ConsistenzaCatastale", InfoFieldV2.Tipo.NumericoIIIIIIID, 18)) '18
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("ValoreCatastale", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 19)) '19
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("RenditaCatastale", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 20)) '20
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("ValoreDichiarato", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 21)) '21
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("RenditaDichiarata", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 22)) '22
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("ImmobileStorico", InfoFieldV2.Tipo.Numerico, 23)) '23
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("PercentualeDiPossesso", InfoFieldV2.Tipo.NumericoIIIIIIIDD, 24)) '24
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("MesiDiPossesso", InfoFieldV2.Tipo.Numerico, 25)) '25
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("MesiDiEsclusione", InfoFieldV2.Tipo.Numerico, 26)) '26
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("MesiDiRiduzione", InfoFieldV2.Tipo.Numerico, 27)) '27
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("Detrazione", InfoFieldV2.Tipo.Alfanumerico, 28)) '28
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("Posseduto", InfoFieldV2.Tipo.Alfanumerico, 29)) '29
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("Esenzione", InfoFieldV2.Tipo.Alfanumerico, 30)) '30
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("Riduzione", InfoFieldV2.Tipo.Alfanumerico, 31)) '31
        Tracciato_ICI_OGGETTI.Add(New InfoFieldV2("AbitazionePrincipale", InfoFieldV2.Tipo.Alfanumerico, 32)) '32

        '*AGEVOLAZIONI*
        Tracciato_ICI_AGEVOLAZIONI = New List(Of InfoFieldV2)
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoFieldV2("CodiceOggetto", InfoFieldV2.Tipo.Numerico, 0)) '0
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoFieldV2("CodiceAgevolazione", InfoFieldV2.Tipo.Alfanumerico, 1)) '1
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoFieldV2("CodiceContribuenteICI", InfoFieldV2.Tipo.Numerico, 2)) '2
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoFieldV2("DescrizioneAgevolazione", InfoFieldV2.Tipo.Alfanumerico, 3)) '3
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoFieldV2("DataInizio", InfoFieldV2.Tipo.Data, 4)) '4
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoFieldV2("DataFine", InfoFieldV2.Tipo.Data, 5)) '5
        Tracciato_ICI_AGEVOLAZIONI.Add(New InfoFieldV2("CodiceFiscaleComodatario", InfoFieldV2.Tipo.Alfanumerico, 6)) '6

        '*DICHIARAZIONI*
        Tracciato_ICI_DICHIARAZIONI = New List(Of InfoFieldV2)
        Tracciato_ICI_DICHIARAZIONI.Add(New InfoFieldV2("AnnoDichiarazione", InfoFieldV2.Tipo.Numerico, 0)) '0
        Tracciato_ICI_DICHIARAZIONI.Add(New InfoFieldV2("NumeroDichiarazione", InfoFieldV2.Tipo.Numerico, 1)) '1
        Tracciato_ICI_DICHIARAZIONI.Add(New InfoFieldV2("DataDichiarazione", InfoFieldV2.Tipo.Data, 2)) '2
        Tracciato_ICI_DICHIARAZIONI.Add(New InfoFieldV2("CodiceContribuenteICI", InfoFieldV2.Tipo.Numerico, 3)) '3
        Tracciato_ICI_DICHIARAZIONI.Add(New InfoFieldV2("CodiceDichiaranteICI", InfoFieldV2.Tipo.Numerico, 4)) '4

        '*ANAGRAFICHE_CONTRIBUENTI*
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI = New List(Of InfoFieldV2)
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("AnnoDichiarazione", InfoFieldV2.Tipo.Numerico, 0)) '0
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("NumeroDichiarazione", InfoFieldV2.Tipo.Numerico, 1)) '1
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("CodiceContribuenteICI", InfoFieldV2.Tipo.Numerico, 2)) '2
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 3)) '3
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 4)) '4
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("RagioneSociale", InfoFieldV2.Tipo.Alfanumerico, 5)) '5
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("TitolareContitolare", InfoFieldV2.Tipo.Alfanumerico, 6)) '6
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 7)) '7
        ' CodiceFiscale, PartitaIVA and the CFPIVA fields of Dovuto and Versamenti use the
        ' five-argument constructor with 0 and False, unlike the other fields.
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("CodiceFiscale", InfoFieldV2.Tipo.Alfanumerico, 8, 0, False)) '8
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 9, 0, False)) '9
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("DataDiNascita", InfoFieldV2.Tipo.Data, 10)) '10
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("ComuneISTATDiNascita", InfoFieldV2.Tipo.Numerico, 11)) '11
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("DescrizioneViaResidenza", InfoFieldV2.Tipo.Alfanumerico, 12)) '12
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("NumeroCivicoResidenza", InfoFieldV2.Tipo.Numerico, 13)) '13
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("EsponenteResidenza", InfoFieldV2.Tipo.Alfanumerico, 14)) '14
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("ComuneISTATResidenza", InfoFieldV2.Tipo.Numerico, 15)) '15
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("CAPResidenza", InfoFieldV2.Tipo.Alfanumerico, 16)) '16
        Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI.Add(New InfoFieldV2("ProvinciaResidenza", InfoFieldV2.Tipo.Alfanumerico, 17)) '17

        '*Dovuto*

        'CODICE CONTRIBUENTE ICI
        'ANNO IMPOSTA
        'CODICE OGGETTO
        'ACCONTO
        'SALDO
        'ESCLUSIONE ABITAZIONE PRINCIPALE
        'CF/P.IVA

        Tracciato_ICI_DOVUTO = New List(Of InfoFieldV2)
        ' Seven fields, positions 0 to 6, matching the column list in the comment above.
        Tracciato_ICI_DOVUTO.Add(New InfoFieldV2("CodiceContribuenteICI", InfoFieldV2.Tipo.Numerico, 0)) '0
        Tracciato_ICI_DOVUTO.Add(New InfoFieldV2("AnnoImposta", InfoFieldV2.Tipo.Numerico, 1)) '1
        Tracciato_ICI_DOVUTO.Add(New InfoFieldV2("CodiceOggetto", InfoFieldV2.Tipo.Numerico, 2)) '2
        Tracciato_ICI_DOVUTO.Add(New InfoFieldV2("Acconto", InfoFieldV2.Tipo.Numerico, 3)) '3
        Tracciato_ICI_DOVUTO.Add(New InfoFieldV2("Saldo", InfoFieldV2.Tipo.Numerico, 4)) '4
        Tracciato_ICI_DOVUTO.Add(New InfoFieldV2("EsclusioneAbitazionePrincipale", InfoFieldV2.Tipo.Alfanumerico, 5)) '5
        Tracciato_ICI_DOVUTO.Add(New InfoFieldV2("CFPIVA", InfoFieldV2.Tipo.Alfanumerico, 6, 0, False)) '6

        '*Versamenti*

        'CODICE CONTRIBUENTE ICI
        'ANNO IMPOSTA
        'ACCONTO
        'SALDO
        'DATA VERSAMENTO
        'NUM.FABBR.
        'IMPORTO TERRENI
        'IMPORTO AREE
        'IMPORTO ABIT.PRINCIP.
        'IMPORTO ALTRI
        'IMPORTO DETRAZ.
        'IMPORTO VERSAM.
        'CF/P.IVA

        Tracciato_ICI_VERSAMENTI = New List(Of InfoFieldV2)
        ' Thirteen fields, positions 0 to 12, in the same order as the column list above.
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("CodiceContribuenteICI", InfoFieldV2.Tipo.Numerico, 0)) '0
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("AnnoImposta", InfoFieldV2.Tipo.Numerico, 1)) '1
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("Acconto", InfoFieldV2.Tipo.Numerico, 2)) '2
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("Saldo", InfoFieldV2.Tipo.Numerico, 3)) '3
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("DataVersamento", InfoFieldV2.Tipo.Data, 4)) '4
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("NumFabbr", InfoFieldV2.Tipo.Numerico, 5)) '5
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("ImportoTerreni", InfoFieldV2.Tipo.Numerico, 6)) '6
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("ImportoAree", InfoFieldV2.Tipo.Numerico, 7)) '7
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("ImportoAbitPrincip", InfoFieldV2.Tipo.Numerico, 8)) '8
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("ImportoAltri", InfoFieldV2.Tipo.Numerico, 9)) '9
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("ImportoDetraz", InfoFieldV2.Tipo.Numerico, 10)) '10
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("ImportoVersam", InfoFieldV2.Tipo.Numerico, 11)) '11
        Tracciato_ICI_VERSAMENTI.Add(New InfoFieldV2("CFPIVA", InfoFieldV2.Tipo.Alfanumerico, 12, 0, False)) '12


    End Sub

    ''' <summary>
    ''' The lists must be filled before any import, because ImportaTracciato iterates them to build
    ''' each INSERT.
    ''' </summary>
    Public Sub New()
        InizializzaTracciato()
    End Sub


    ''' <summary>
    ''' Cancel flag. Both import entry points reset it to False, and ImportaTracciato checks it
    ''' after each line, so a call to AnnullaImport made before an import starts has no effect.
    ''' </summary>
    Private mImportAnnullato As Boolean
    Public ReadOnly Property ImportAnnullato() As Boolean
        Get
            Return mImportAnnullato
        End Get
    End Property
    ''' <summary>
    ''' Count of failed lines, reset to 0 by each entry point and accumulated across every file of
    ''' one call. Its value is also sent with each MessaggioImport event.
    ''' </summary>
    Private mImportNumeroErrori As Integer
    Public Property ImportNumeroErrori() As Integer
        Get
            Return mImportNumeroErrori
        End Get
        Set(ByVal value As Integer)
            mImportNumeroErrori = value
        End Set
    End Property

    ''' <summary>
    ''' Only sets the flag. The import stops when the loop in ImportaTracciato next checks it, at
    ''' the end of the current line.
    ''' </summary>
    Public Sub AnnullaImport()
        mImportAnnullato = True
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only path skips that file. Each EliminaDati flag decides whether the
    ''' matching table is emptied before loading, so one table can be replaced while the other is
    ''' appended to.
    ''' </summary>
    Public Sub ImportaDatiDovutoVersato(ByVal fileLog As String, ByVal pathTabDovuto As String, ByVal dovutoEliminaDati As Boolean, ByVal pathTabVersato As String, ByVal versatoEliminaDati As Boolean)
        mImportAnnullato = False
        mImportNumeroErrori = 0
        Dim conn As Data.Common.DbConnection = Dichiarazioni.DB.GetNewConnection
        ' One transaction spans both files, so a failure or cancel in Versamenti also undoes the
        ' Dovuto rows and any DELETE already run.
        Dim trans As Data.Common.DbTransaction = conn.BeginTransaction
        Dim logErrore As System.IO.StreamWriter = Nothing

        Try
            ' The StreamWriter(String) constructor overwrites an existing log file. If it cannot
            ' be opened, logErrore stays Nothing and the catch skips closing it.
            logErrore = New StreamWriter(fileLog)
            If pathTabDovuto.Trim <> "" Then
                ImportaTracciato(pathTabDovuto, Tracciato_ICI_DOVUTO, Tracciato_ICI_DOVUTO_NOME_TABELLA, String.Empty, dovutoEliminaDati, conn, trans, logErrore)
            End If
            If pathTabVersato.Trim <> "" Then
                ImportaTracciato(pathTabVersato, Tracciato_ICI_VERSAMENTI, Tracciato_ICI_VERSAMENTI_NOME_TABELLA, String.Empty, versatoEliminaDati, conn, trans, logErrore)
            End If

            ' Reached even if both paths were blank, in which case nothing is written and only the
            ' empty log is left.
            trans.Commit()
            conn.Close()
            logErrore.Close()

        Catch ex As Exception
            ' Rolls back every insert and delete of this call before the exception goes back to
            ' the caller.
            trans.Rollback()
            conn.Close()
            If logErrore IsNot Nothing Then logErrore.Close()

            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Loads all four declaration files, always emptying each target table first. Declarations load
    ''' before objects, agevolazioni and contributors, in one transaction.
    ''' </summary>
    Public Sub ImportaDati(ByVal fileLog As String, ByVal pathTabDichiarazioni As String, ByVal pathTabOggetti As String, ByVal pathTabellaAgevolazioni As String, ByVal pathTabellaContribuenti As String)
        mImportAnnullato = False
        mImportNumeroErrori = 0
        Dim conn As Data.Common.DbConnection = Dichiarazioni.DB.GetNewConnection
        Dim trans As Data.Common.DbTransaction = conn.BeginTransaction
        Dim logErrore As System.IO.StreamWriter = Nothing

        Try
            logErrore = New StreamWriter(fileLog)
            ' The first three tracciati with a CHIAVE constant pass it as the key column.
            ' Agevolazioni passes String.Empty.
            ImportaTracciato(pathTabDichiarazioni, Tracciato_ICI_DICHIARAZIONI, Tracciato_ICI_DICHIARAZIONI_NOME_TABELLA, Tracciato_ICI_DICHIARAZIONI_CHIAVE, True, conn, trans, logErrore)
            ImportaTracciato(pathTabOggetti, Tracciato_ICI_OGGETTI, Tracciato_ICI_OGGETTI_NOME_TABELLA, Tracciato_ICI_OGGETTI_CHIAVE, True, conn, trans, logErrore)
            ImportaTracciato(pathTabellaAgevolazioni, Tracciato_ICI_AGEVOLAZIONI, Tracciato_ICI_AGEVOLAZIONI_NOME_TABELLA, String.Empty, True, conn, trans, logErrore)
            ImportaTracciato(pathTabellaContribuenti, Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI, Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI_NOME_TABELLA, Tracciato_ICI_ANAGRAFICHE_CONTRIBUENTI_CHIAVE, True, conn, trans, logErrore)
            ' Inside the same transaction, it resets the CatastoGestionaleICISincronizzati flag to
            ' "N" for every row of CAT_Sincronizzazione. The reset is committed only if all four
            ' files loaded without an exception.
            Dichiarazioni.DB.ExecQry("UPDATE CAT_Sincronizzazione  SET " & _
                                     "CatastoGestionaleICISincronizzati=" & DB.fStr("N"), conn, trans)
            trans.Commit()
            conn.Close()
            logErrore.Close()

        Catch ex As Exception
            trans.Rollback()
            conn.Close()
            If logErrore IsNot Nothing Then logErrore.Close()

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Inserts one row per line of path into nomeTabella, using the caller's connection and
    ''' transaction. A line that fails is written to logErrore as path|line number|message|query and
    ''' counted, and the loop goes on. Cancellation and errors outside the line loop are rethrown
    ''' prefixed with "Errore nell'import del file:".
    ''' </summary>
    Public Sub ImportaTracciato(ByVal path As String, ByVal tracciato As List(Of InfoFieldV2), ByVal nomeTabella As String, ByVal campoChiave As String, ByVal eliminadati As Boolean, ByVal conn As Data.Common.DbConnection, ByVal trans As Data.Common.DbTransaction, ByVal logErrore As System.IO.StreamWriter)
        Dim tipoCon As Integer = TipoConnessioneDatabase.Automatica
        Dim dbMySql As Orm.Data.OrmDb = Nothing
        Dim campi, vals, qry As String

        Dichiarazioni.InizializzaConnessioneDatabase(tipoCon, dbMySql)

        ' First progress event, with 0 of 100 before the line total is known.
        RaiseEvent MessaggioImport("Inizializzazione import in corso", 0, 100, ImportNumeroErrori)
        qry = String.Empty
        ' Gives the max value for the later progress events.
        Dim numRigheTot As Integer = FileOttieniNumeroRighe(path)
        Dim str As System.IO.StreamReader
        Dim linea As String
        Dim numeroRiga As Integer

        ' The DELETE runs in the caller's transaction, so a later failure in any file of the same
        ' call restores the old rows.
        If eliminadati Then
            DB.ExecQry("DELETE FROM " & nomeTabella, conn, trans)

        End If
        ' Taken once per file, after any DELETE, so every row inserted from this file shares the
        ' same fIDImport value.
        Dim chiaveValue As String = DB.ProssimoID("fIDImport", nomeTabella, conn, trans)
        ' Opened outside the Try. If the file cannot be opened, the exception reaches the caller
        ' unwrapped, and the caller then rolls back.
        str = New StreamReader(path)
        Try
            numeroRiga = 0
            Do While Not str.EndOfStream
                numeroRiga += 1
                Try
                    ' Cleared first, so a line that fails before the INSERT text is built logs an
                    ' empty query instead of the previous line's.
                    qry = String.Empty
                    linea = str.ReadLine

                    ' Each column and value is added with a leading comma, and the first comma is
                    ' stripped below. For Dichiarazioni this builds 7 columns: fIDImport,
                    ' IDDichiarazione and the five file fields. Agevolazioni, with no key, builds
                    ' fIDImport plus its seven fields.
                    campi = ",fIDImport"
                    vals = "," & DB.fNum(chiaveValue)
                    ' The key is requested again for each line, inside the transaction, so each
                    ' row gets its own value from DB.ProssimoID.
                    If Not String.IsNullOrWhiteSpace(campoChiave) Then
                        campi = campi & "," & campoChiave
                        vals = vals & "," & DB.fNum(DB.ProssimoID(campoChiave, nomeTabella, conn, trans))
                    End If

                    ' Each value is extracted from the raw line by the field's own
                    ' OttieniValorePosizionaleDB, with ";" as the separator.
                    For Each infoField In tracciato
                        campi = campi & "," & infoField.Nome
                        vals = vals & "," & infoField.OttieniValorePosizionaleDB(linea, False, ";")
                    Next

                    ' Removes the leading comma: ",fIDImport,CodiceOggetto" becomes
                    ' "fIDImport,CodiceOggetto".
                    campi = campi.Substring(1)
                    vals = vals.Substring(1)

                    qry = "INSERT INTO " & nomeTabella & " (" & campi & ") VALUES (" & vals & ")"
                    DB.ExecQry(qry, conn, trans)

                Catch ex As Exception
                    ' Newlines are replaced so that each error takes exactly one log line with
                    ' four pipe-separated parts.
                    logErrore.WriteLine(path & "|" & numeroRiga & "|" & _
                                                        ex.Message.Replace(vbCrLf, " ") & "|" & _
                                                        qry.Replace(vbCrLf, " ") _
                                                        )
                    mImportNumeroErrori += 1
                End Try

                ' Raised after every line, failed or not. For a 250-line file the messages run
                ' from "riga 1 di 250" to "riga 250 di 250".
                RaiseEvent MessaggioImport("Import in corso riga " & numeroRiga.ToString & " di " & numRigheTot, numeroRiga, numRigheTot, ImportNumeroErrori)
                ' The thrown exception is caught below and rewrapped. The caller's catch then
                ' rolls back the whole transaction, including earlier files.
                If ImportAnnullato = True Then Throw New Exception("Procedura d'import annullata")
            Loop
            str.Close()
        Catch ex As Exception
            ' Closes the reader on cancel or outer failure. Per-line errors never reach this
            ' point, because they are caught inside the loop.
            str.Close()
            Throw New Exception("Errore nell'import del file:" & ex.Message)
        End Try

    End Sub
#Region "Messaggi"
    ''' <summary>
    ''' Arguments: message text, current step, maximum step and the running error count.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer)
    Public Event MessaggioImport As MessaggioImportDelegato

#End Region

#Region "Liste Ricerca"
    ''' <summary>
    ''' Returns one row per imported table with its row count, ordered by the first column, the
    ''' table label. The result is a DataTable filled by DB.ExecQry.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussi()
        Dim dt As DataTable = Nothing
        Dim qry As String


        ' Each branch yields a distinct label, so UNION removes no rows here.
        qry = "  SELECT 'Agevolazioni' AS Tabella ,COUNT(*) AS Numero FROM ENT_ICIAgevolazioni"
        qry &= " UNION "
        qry &= " SELECT 'Contribuenti' AS Tabella ,COUNT(*) AS Numero FROM ENT_ICIAnagraficheContribuenti "
        qry &= " UNION "
        qry &= " SELECT 'Dichiarazioni' AS Tabella,COUNT(*) AS Numero FROM ENT_ICIDichiarazioni "
        qry &= " UNION "
        qry &= " SELECT 'Oggetti' AS Tabella,COUNT(*) AS Numero FROM ENT_ICIOggetti "
        qry &= " UNION "
        qry &= " SELECT 'Versamenti' AS Tabella,COUNT(*) AS Numero FROM ENT_ICIVersamenti "
        qry &= " UNION "
        qry &= " SELECT 'Dovuto' AS Tabella,COUNT(*) AS Numero FROM ENT_ICIDovuto "


        qry &= " ORDER BY 1 "

        DB.ExecQry(qry, dt)

        Return dt

    End Function

    ''' <summary>
    ''' Same counts, split per year: declaration-side tables group by AnnoDichiarazione, and
    ''' Versamenti and Dovuto group by AnnoImposta.
    ''' </summary>
    Public Shared Function OttieniRiepilogoFlussiAnno()
        Dim dt As DataTable = Nothing
        Dim qry As String


        ' Agevolazioni has no year column, so it contributes a single total row with a NULL year.
        qry = "  SELECT NULL AS Anno,'Agevolazioni' AS Tabella ,COUNT(*) AS Numero FROM ENT_ICIAgevolazioni"
        qry &= " UNION "
        qry &= " SELECT AnnoDichiarazione AS Anno,'Contribuenti' AS Tabella ,COUNT(*) AS Numero FROM ENT_ICIAnagraficheContribuenti GROUP BY AnnoDichiarazione  "
        qry &= " UNION "
        qry &= " SELECT AnnoDichiarazione AS Anno,'Dichiarazioni' AS Tabella,COUNT(*) AS Numero FROM ENT_ICIDichiarazioni GROUP BY AnnoDichiarazione "
        qry &= " UNION "
        qry &= " SELECT AnnoDichiarazione AS Anno,'Oggetti' AS Tabella,COUNT(*) AS Numero FROM ENT_ICIOggetti GROUP BY AnnoDichiarazione "
        qry &= " UNION "
        qry &= " SELECT AnnoImposta AS Anno,'Versamenti' AS Tabella,COUNT(*) AS Numero FROM ENT_ICIVersamenti GROUP BY AnnoImposta "
        qry &= " UNION "
        qry &= " SELECT AnnoImposta AS Anno,'Dovuto' AS Tabella,COUNT(*) AS Numero FROM ENT_ICIDovuto GROUP BY AnnoImposta "

        ' Sorts by year, the first column, so rows of different tables for the same year sit
        ' together.
        qry &= " ORDER BY 1 "

        DB.ExecQry(qry, dt)

        Return dt

    End Function

    ''' <summary>
    ''' Lists declarations joined to their contributor records, optionally filtered by a tax-code
    ''' fragment and by year. A blank filter adds no condition.
    ''' </summary>
    Public Shared Function RicercaCodiceFiscale(ByVal filtroCodiceFiscale As String, ByVal filtroAnno As String)
        Dim dt As DataTable = Nothing
        Dim qry As String


        qry = "  SELECT ENT_ICIDichiarazioni.CodiceContribuenteICI,ENT_ICIDichiarazioni.AnnoDichiarazione,ENT_ICIAnagraficheContribuenti.CodiceFiscale,ENT_ICIAnagraficheContribuenti.Cognome,ENT_ICIAnagraficheContribuenti.Nome,DescrizioneViaResidenza,NumeroCivicoResidenza,ENT_ICIAnagraficheContribuenti.NumeroDichiarazione," & DB.fDateR("DataDichiarazione") & " FDataDichiarazione"
        qry &= " FROM ENT_ICIDichiarazioni "
        ' The join needs year, number and contributor code to match, so a contributor row is
        ' paired only with its own declaration.
        qry &= "        INNER JOIN ENT_ICIAnagraficheContribuenti ON ENT_ICIDichiarazioni.AnnoDichiarazione=ENT_ICIAnagraficheContribuenti.AnnoDichiarazione     "
        qry &= "                                                 AND ENT_ICIDichiarazioni.NumeroDichiarazione=ENT_ICIAnagraficheContribuenti.NumeroDichiarazione     "
        qry &= "                                                 AND ENT_ICIDichiarazioni.CodiceContribuenteICI=ENT_ICIAnagraficheContribuenti.CodiceContribuenteICI     "
        qry &= " WHERE 1=1 "

        ' A substring match on either CodiceFiscale or PartitaIVA. A filter of "123" becomes LIKE
        ' '%123%' on both columns, joined by OR and wrapped in parentheses so that it combines
        ' correctly with the year condition.
        If filtroCodiceFiscale.Trim <> "" Then
            qry &= " AND (ENT_ICIAnagraficheContribuenti.CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")
            qry &= "     OR "
            qry &= "      ENT_ICIAnagraficheContribuenti.PartitaIVA LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%") & ")"
        End If
        ' Exact match on the declaration year, formatted through DBDocfa.fNum.
        If filtroAnno.Trim <> "" Then
            qry = qry & " AND ENT_ICIDichiarazioni.AnnoDichiarazione = " & DBDocfa.fNum(filtroAnno)
        End If
        qry &= " ORDER BY ENT_ICIDichiarazioni.AnnoDichiarazione,ENT_ICIAnagraficheContribuenti.CodiceFiscale "

        DB.ExecQry(qry, dt)

        Return dt

    End Function

    ''' <summary>
    ''' Lists the objects of one declaration, identified by year and number, with any agevolazioni
    ''' that the given contributor has on each object.
    ''' </summary>
    Public Shared Function RicercaOggettiAgevolazioni(ByVal anno As String, ByVal numeroDenuncia As String, ByVal codContribuente As String)
        Dim dt As DataTable = Nothing
        Dim qry As String

        ' RenditaDichiarata is returned rounded to two decimals as FRenditaDichiarata. The
        ' agevolazione dates are formatted by fDateR as FDataInizio and FDataFine.
        qry = "  SELECT  AnnoDichiarazione,NumeroDichiarazione,ENT_ICIOggetti.CodiceOggetto,DenominazioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,PercentualeDiPossesso,ROUND(RenditaDichiarata,2) AS FRenditaDichiarata,ENT_ICIOggetti.AbitazionePrincipale,ENT_ICIAgevolazioni.CodiceAgevolazione,ENT_ICIAgevolazioni.DescrizioneAgevolazione," & Dichiarazioni.DB.fDateR("ENT_ICIAgevolazioni.DataInizio") & " FDataInizio," & Dichiarazioni.DB.fDateR("ENT_ICIAgevolazioni.DataFine") & " FDataFine,ENT_ICIAgevolazioni.CodiceFiscaleComodatario "
        qry &= " FROM ENT_ICIOggetti "
        ' The contributor filter sits in the LEFT JOIN condition, not in WHERE. Objects with no
        ' matching agevolazione still appear with NULL agevolazione columns, and an object with
        ' several agevolazioni appears once for each.
        qry &= "        LEFT JOIN ENT_ICIAgevolazioni ON ENT_ICIOggetti.CodiceOggetto=ENT_ICIAgevolazioni.CodiceOggetto AND ENT_ICIAgevolazioni.CodiceContribuenteICI=" & DB.fNum(codContribuente)
        ' Both year and declaration number are required. Blank values are not skipped as they are
        ' in RicercaCodiceFiscale.
        qry &= " WHERE ENT_ICIOggetti.AnnoDichiarazione = " & DBDocfa.fNum(anno)
        qry &= "   AND ENT_ICIOggetti.NumeroDichiarazione = " & DBDocfa.fNum(numeroDenuncia)
        qry &= " ORDER BY ENT_ICIOggetti.SezioneCatastale,ENT_ICIOggetti.FoglioCatastale,ENT_ICIOggetti.Mappale,ENT_ICIOggetti.Subalterno "

        DB.ExecQry(qry, dt)

        Return dt

    End Function
#End Region
End Class
