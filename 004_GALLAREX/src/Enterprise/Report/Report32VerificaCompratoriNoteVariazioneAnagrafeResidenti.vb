' Builds a CSV report that pairs each building in a given year's ICI variation notes with each of
' its favourable-title holders and that holder's resident address. AvviaVerifica loads the
' building rows and asks ICI for the holders of each building. It looks up each holder's fiscal
' code in the annual resident files and passes every building/holder pair to
' RenderIncrocioVariazioneIntestatarioAnagrafe, which fills a VariazioniAnagrafeIncrocio record
' and writes it through the export provider. Progress counters are public properties, and
' AvanzamentoElaborazione fires once per building so a caller can read them or call Annulla. A
' failing building is counted and logged, and the run continues.
Imports System.Data.Common
Imports Microsoft.VisualBasic

Namespace Enterprise.Report
''' <summary>
''' Report "verifica Note Variazione - Anagrafe Residenti e Compratori"
''' </summary>
Public Class Report32VerificaCompratoriNoteVariazioneAnagrafeResidenti

    ''' <summary>
    ''' AvviaVerifica assigns a new connection here at the start of each run and closes it on both
    ''' the cancel path and the normal-completion path. The lookups in this class do not receive it.
    ''' </summary>
    Public Property ConnessionUtilizzare As DbConnection

    ''' <summary>
    ''' Cleared at the start of AvviaVerifica and set only by Annulla. The loop reads it once per
    ''' building, right after raising the progress event.
    ''' </summary>
    Private mElaborazioneAnnullata As Boolean
    Public ReadOnly Property ElaborazioneAnnullata() As Boolean
        Get
            Return Me.mElaborazioneAnnullata
        End Get
    End Property
    Public Property NumeroErrori As Integer

    ''' <summary>
    ''' Only sets the flag. If it is called from an AvanzamentoElaborazione handler, the run stops
    ''' before the current building's holders are processed. Rows already written stay in the output
    ''' file.
    ''' </summary>
    Public Sub Annulla()
        Me.mElaborazioneAnnullata = True
    End Sub

    ''' <summary>
    ''' ProgressoCorrente counts buildings started and NumeroRecordElaborare holds their total.
    ''' ProgressivoVerifica counts records written and is shared with
    ''' RenderIncrocioVariazioneIntestatarioAnagrafe.
    ''' </summary>
    Public Property ProgressoCorrente As Integer
    Public Property NumeroRecordElaborare As Integer
    Public Property ProgressivoVerifica As Integer

    ''' <summary>
    ''' Carries no arguments, so handlers read the progress properties directly.
    ''' </summary>
    Public Delegate Sub AvanzamentoElaborazioneDelegato()
    Public Event AvanzamentoElaborazione As AvanzamentoElaborazioneDelegato


    ''' <summary>
    ''' annoNoteVariazioneICI is the only non-empty filter passed to FabbricatoRicerca. fileOutput
    ''' is both the CSV target and the base name of the log.
    ''' </summary>
    Public Sub AvviaVerifica(ByVal annoNoteVariazioneICI As String, ByVal fileOutput As String)

        mElaborazioneAnnullata = False

        'Ricerca i cf duplicati del fornitore di riferimento
        AnagrafeResidentiFilesAnnuali.RicercaCodiceFiscale("", "")

        Me.ConnessionUtilizzare = Dichiarazioni.DB.GetNewConnection

        'carica la tabella dei movimenti note ici per l'anno in oggetto
        Dim dataViewRawNoteIci As DataTable = New ICI().FabbricatoRicerca("", "", "", "", "", "", annoNoteVariazioneICI, "")

        ' The engine is opened before the log, so a failure creating the log closes the engine
        ' before rethrowing. For example, fileOutput "C:\out\verifica.csv" gives the log path
        ' "LOG\verifica.log", which is relative.
        Dim engine As New DataExporter.Engine.CsvExportProvider(fileOutput)
        Dim sw As IO.StreamWriter = Nothing
        Try
            sw = Fn.CreateStreamWriter("LOG\" & IO.Path.GetFileNameWithoutExtension(fileOutput) & ".log")
        Catch
            engine.Close()
            Throw
        End Try

        ' Counters are reset for each run, so a second run on the same instance restarts numbering
        ' at 1.
        ProgressoCorrente = 0
        NumeroErrori = 0
        NumeroRecordElaborare = dataViewRawNoteIci.Rows.Count
        ProgressivoVerifica = 0

        For i As Integer = 0 To dataViewRawNoteIci.Rows.Count - 1

            Try
                ' Incremented before the event, so with 50 rows a handler sees 1 of 50 on the
                ' first building and 50 of 50 on the last.
                ProgressoCorrente += 1
                RaiseEvent AvanzamentoElaborazione()
                ' Cancel exits without writing anything more. The log, the output and the
                ' connection are closed here because the normal closing steps after the loop are
                ' skipped.
                If Me.ElaborazioneAnnullata Then
                    sw.Close()
                    engine.Close()
                    Me.ConnessionUtilizzare.Close()
                    Exit Sub
                End If

                'applico la ricerca titolarità compratore

                Dim titolaritàImmobileCompratoriTable As DataTable = New ICI().FabbricatoOttieniIntestatari(dataViewRawNoteIci.Rows(i)("IDImport").ToString(), dataViewRawNoteIci.Rows(i)("immobili_id").ToString(), dataViewRawNoteIci.Rows(i)("ref_immobile").ToString(), ICI.FiltroTitolaritaValori.Favore)

                ' One output line per holder, so a building with no holders produces no line.
                For Each riga In titolaritàImmobileCompratoriTable.Rows
                    Dim indirizzoResidenteAgenzia As String = ""

                    'Cerco indirizzo anagrafe del cf
                    Dim dataTableResidenti As DataTable = AnagrafeResidentiFilesAnnuali.RicercaCodiceFiscale(riga("CF").ToString(), riga("Anno").ToString())

                    ' Only the first matching resident is used. With no match, the address stays
                    ' empty and the record is still written.
                    If dataTableResidenti.Rows.Count > 0 Then
                        indirizzoResidenteAgenzia = dataTableResidenti.Rows(0)("ANA_INDIRIZZO").ToString() + " " + dataTableResidenti.Rows(0)("ANA_NUM_CIVICO").ToString()
                    End If

                    'Qui creo la riga nuova del risultato del file in output
                    RenderIncrocioVariazioneIntestatarioAnagrafe(engine, dataViewRawNoteIci.Rows(i), riga, indirizzoResidenteAgenzia)

                Next


            Catch ex As Exception
                ' An exception from any holder abandons that building's remaining holders. Records
                ' already written for its earlier holders remain in the output, and the loop moves
                ' on to the next building.
                NumeroErrori += 1
                sw.WriteLine("Errore durante l'elaborazione della riga " & i.ToString() & ", Sez.: " & dataViewRawNoteIci.Rows(i)("sezioneUrbana").ToString() & ", Foglio: " & dataViewRawNoteIci.Rows(i)("Foglio").ToString() & ", Numero: " & dataViewRawNoteIci.Rows(i)("Numero").ToString() & ", Sub: " & dataViewRawNoteIci.Rows(i)("Subalterno").ToString() & ", Indirizzo: " & dataViewRawNoteIci.Rows(i)("Indirizzo").ToString() & ", Err:" & ex.Message)
            End Try

        Next

        ' Normal completion closes the log, the output and the connection.
        sw.Close()
        engine.Close()
        Me.ConnessionUtilizzare.Close()

    End Sub

    ''' <summary>
    ''' The parameter named sw is the export provider, not the log writer.
    ''' </summary>
    Public Sub RenderIncrocioVariazioneIntestatarioAnagrafe(ByVal sw As DataExporter.Engine.ExportProvider, ByVal rigaImmobile As DataRow, ByVal rigaCompratore As DataRow, ByVal indirizzoAnagrafeResidennti As String)
        Dim renderRecord As New VariazioniAnagrafeIncrocio
        Try
            ' Incremented before the fields are read, so numbering starts at 1. A number is used
            ' up even if a later line throws. For example, a first building with three holders
            ' yields 1, 2, 3.
            ProgressivoVerifica += 1
            ' Every record written by this class has type "I".
            renderRecord.TipoRecord = "I"
            renderRecord.ProgressivoVerifica = CStr(ProgressivoVerifica)
            ' The registration date and the ownership share come from the holder row, while
            ' cadastral data and the building address come from the building row.
            renderRecord.DataRegVariaz = rigaCompratore("DataAtto").ToString
            renderRecord.Sezione = rigaImmobile("sezioneUrbana").ToString()
            renderRecord.Foglio = rigaImmobile("Foglio").ToString()
            renderRecord.Numero = rigaImmobile("Numero").ToString()
            renderRecord.Subalterno = rigaImmobile("Subalterno").ToString()
            renderRecord.Categoria = rigaImmobile("Categoria").ToString()
            renderRecord.IndirizzoImmobile = rigaImmobile("Indirizzo").ToString()
            ' May be an empty string when the resident lookup found nothing.
            renderRecord.IndirizzoResidenza = indirizzoAnagrafeResidennti
            renderRecord.CodFiscale = rigaCompratore("CF").ToString()
            renderRecord.Compratore = rigaCompratore("Denominazione").ToString()
            renderRecord.PercPoss = rigaCompratore("Possesso").ToString()
            renderRecord.NrNota = rigaCompratore("Nota").ToString()

            ' One call writes one output record from the populated object.
            sw.WriteRecord(renderRecord)
        Catch ex As Exception
            ' Rethrowing hands the error to AvviaVerifica's per-building Catch, which counts and
            ' logs it.
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Classe di base per il modello dati
    ''' </summary>
    Public Class VariazioniAnagrafeRecordBase
        Inherits ReportRecord
    End Class
    ''' <summary>
    ''' Definizione della classe per modelli dati "incrocio anagrafe "  note variazione e compratore
    ''' </summary>
    Public Class VariazioniAnagrafeIncrocio
        Inherits VariazioniAnagrafeRecordBase

        Private _DataRegVariaz As String
        ''' <summary>
        ''' The first attribute argument steps by 10 from 110 to 220 in the same order the
        ''' properties are declared, and the second is the column caption text.
        ''' </summary>
        <DataExporter.Engine.ExportDefinition(110, "Data reg.Variaz.", False, False)> _
        Public Property DataRegVariaz() As String
            Get
                Return _DataRegVariaz
            End Get
            Set(ByVal value As String)
                _DataRegVariaz = value
            End Set
        End Property

        Private _Sezione As String
        <DataExporter.Engine.ExportDefinition(120, "Sezione", False, False)> _
        Public Property Sezione() As String
            Get
                Return _Sezione
            End Get
            Set(ByVal value As String)
                _Sezione = value
            End Set
        End Property

        Private _Foglio As String
        <DataExporter.Engine.ExportDefinition(130, "Foglio", False, False)> _
        Public Property Foglio() As String
            Get
                Return _Foglio
            End Get
            Set(ByVal value As String)
                _Foglio = value
            End Set
        End Property

        Private _Numero As String
        <DataExporter.Engine.ExportDefinition(140, "Numero", False, False)> _
        Public Property Numero() As String
            Get
                Return _Numero
            End Get
            Set(ByVal value As String)
                _Numero = value
            End Set
        End Property

        Private _Subalterno As String
        <DataExporter.Engine.ExportDefinition(150, "Subalterno", False, False)> _
        Public Property Subalterno() As String
            Get
                Return _Subalterno
            End Get
            Set(ByVal value As String)
                _Subalterno = value
            End Set
        End Property

        Private _Categoria As String
        <DataExporter.Engine.ExportDefinition(160, "Categoria", False, False)> _
        Public Property Categoria() As String
            Get
                Return _Categoria
            End Get
            Set(ByVal value As String)
                _Categoria = value
            End Set
        End Property

        Private _IndirizzoImmobile As String
        <DataExporter.Engine.ExportDefinition(170, "Indirizzo Immobile", False, False)> _
        Public Property IndirizzoImmobile() As String
            Get
                Return _IndirizzoImmobile
            End Get
            Set(ByVal value As String)
                _IndirizzoImmobile = value
            End Set
        End Property


        ''' <summary>
        ''' Filled from the resident lookup rather than from either data row.
        ''' </summary>
        Private _IndirizzoResidenza As String
        <DataExporter.Engine.ExportDefinition(180, "Indirizzo Residenza", False, False)> _
        Public Property IndirizzoResidenza() As String
            Get
                Return _IndirizzoResidenza
            End Get
            Set(ByVal value As String)
                _IndirizzoResidenza = value
            End Set
        End Property

        Private _CodFiscale As String
        <DataExporter.Engine.ExportDefinition(190, "CF.PIVA", False, False)> _
        Public Property CodFiscale() As String
            Get
                Return _CodFiscale
            End Get
            Set(ByVal value As String)
                _CodFiscale = value
            End Set
        End Property

        Private _Compratore As String
        <DataExporter.Engine.ExportDefinition(200, "COMPRATORE", False, False)> _
        Public Property Compratore() As String
            Get
                Return _Compratore
            End Get
            Set(ByVal value As String)
                _Compratore = value
            End Set
        End Property

        Private _PercPoss As String
        ''' <summary>
        ''' Copied as text exactly as the holder row provides it, with no numeric formatting.
        ''' </summary>
        <DataExporter.Engine.ExportDefinition(210, "% POSS.", False, False)> _
        Public Property PercPoss() As String
            Get
                Return _PercPoss
            End Get
            Set(ByVal value As String)
                _PercPoss = value
            End Set
        End Property

        Private _NrNota As String
        <DataExporter.Engine.ExportDefinition(220, "Nr.Nota", False, False)> _
        Public Property NrNota() As String
            Get
                Return _NrNota
            End Get
            Set(ByVal value As String)
                _NrNota = value
            End Set
        End Property
    End Class
End Class
End Namespace
