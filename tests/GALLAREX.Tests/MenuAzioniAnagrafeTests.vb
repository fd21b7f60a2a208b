' Drives the resident registry commands of the main window's Azioni menu in the Enterprise edition
' and checks what each import leaves in the ENT_AnagrafeResidenti table. Each test writes its
' input files into its own temporary folder and opens a form through P.Apri. It then fills the
' form's text boxes, clicks its start button and waits with Programma.Attendi until the expected
' number of messages has arrived and the form's background worker has stopped. Messages shown by
' the program are gathered in P.Messaggi, and confirmations get the answer set in P.Risposta, so
' each test checks the refusals and the outcome as a list of texts. The database is shared by the
' class, so each test reads back only its own year and tax code.
Imports System.IO
Imports Xunit

''' <summary>
''' Azioni > Anagrafe residenti of the Enterprise edition, from the main window (one start for the class): the
''' registry imported from small files of its layouts written here, a year built from the current registry,
''' the years listed.
''' </summary>
Public Class MenuAzioniAnagrafeTests
    Implements IClassFixture(Of ProgrammaEnterprise), IDisposable

    Private ReadOnly P As ProgrammaEnterprise
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets a fresh random folder, which
    ''' Dispose removes with all its content.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        ' The fixture outlives each test, so its messages are emptied here and each test counts
        ' only its own.
        P.Messaggi.Clear()
        ' The import forms ask "Avviare l'import dei file?" before starting; answering Yes lets
        ' them go on to the background import.
        P.Risposta = "Yes"
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Cartella, True)
    End Sub

    ''' <summary>A record of the registry's text layout (969 characters): the year, the person, the family and the date the person joined it.</summary>
    Private Shared Function Residente(anno As String, codiceFiscale As String, cognome As String, nome As String) As String
        ' Each value is written at the position given before it. The family field "0000000077" is
        ' read back as family number 77 by AnagrafeFilesAnnuali_Import, and the yearly import
        ' stores the row under the year passed in here.
        Return Tracciati.Record(969, 0, anno, 4, codiceFiscale, 20, "0000000077", 30, "01/01/2000", 50, cognome, 97, nome, 133, "01/01/1980", 143, "M", 144, "01", 146, "01",
                                224, "000000", 270, "000", 283, "000000", 329, "VIA ROMA 1", 529, "000002", 815, "000000", 821, "00", 873, "00", 935, "00001", 954, "21013")
    End Function

    ''' <summary>The registry of the LAC layout imported for a year (refused first without the file).</summary>
    <Fact>
    Public Sub AnagrafeLAC_Import()
        Dim file = Path.Combine(Cartella, "lac.xls")
        ImportTests.ScriviXls(file, {New String() {"Codfiscale", "Tipores", "Codicefam", "Cognome", "Nome", "Datanas", "Sesso", "Relpar", "Denominazione", "Civico", "Cap", "Ncomp"},
                                     New String() {"RSSMRA80A01H501U", "1", "500", "ROSSI", "MARIO", "01/01/1980", "1", "1", "VIA ROMA", "1", "21013", "1"}})
        P.Apri(Of GALLAREX.frmAnagrafeResidentiImportaFileLAC)(P.Principale.AnagrafeLACToolStripMenuItem,
            Sub(f)
                f.txtAnnoImportazione.Text = "2015"
                f.txtFileLog.Text = Path.Combine(Cartella, "lac.log")
                ' Clicked before the file path is set, so the form refuses with the first expected
                ' message and starts nothing.
                f.btnAvviaImport.PerformClick()
                f.txtPathAnagrafeResidenti.Text = file
                ' With the path set, the form asks for confirmation and then imports in the
                ' background. The wait needs three messages (refusal, question, outcome) and the
                ' worker stopped before the form is left.
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 3 AndAlso Not f.bckImport.IsBusy)
            End Sub)
        Assert.Equal({"Attenzione: Selezionare il file LAC da importare", "Attenzione: Avviare l'import dei file?", "Attenzione: Importazione completata con successo"}, P.Messaggi)
        ' Single fails if the import wrote the person twice for the year, so this also checks that
        ' there is no duplicate row.
        Assert.Equal("ROSSI", Programma.Leggi("SELECT ANA_COGNOME FROM ENT_AnagrafeResidenti WHERE ANA_ANNO_ANAGRAFICA=2015 AND ANA_COD_FIS='RSSMRA80A01H501U'").Single()(0))
    End Sub

    ''' <summary>A LAC registry row with a blank family code is listed by the cross search, twice in the same window.</summary>
    <Fact>
    Public Sub AnagrafeLAC_SenzaFamigliaNellaRicercaIncrociata()
        Dim file = Path.Combine(Cartella, "lac.xls")
        ' The family code column is empty in the data row, which is the case under test.
        ImportTests.ScriviXls(file, {New String() {"Codfiscale", "Tipores", "Codicefam", "Cognome", "Nome", "Datanas", "Sesso", "Relpar", "Denominazione", "Civico", "Cap", "Ncomp"},
                                     New String() {"GLLLCU85M41F205K", "1", "", "GALLI", "LUCIA", "01/08/1985", "2", "1", "VIA MILANO", "5", "21013", "1"}})
        P.Apri(Of GALLAREX.frmAnagrafeResidentiImportaFileLAC)(P.Principale.AnagrafeLACToolStripMenuItem,
            Sub(f)
                f.txtAnnoImportazione.Text = "2013"
                f.txtFileLog.Text = Path.Combine(Cartella, "lac.log")
                f.txtPathAnagrafeResidenti.Text = file
                f.btnAvviaImport.PerformClick()
                ' Only two messages are expected: the path is set before the first click, so no
                ' refusal comes first.
                Programma.Attendi(Function() P.Messaggi.Count = 2 AndAlso Not f.bckImport.IsBusy)
            End Sub)
        Dim contatori As New List(Of String)
        P.Apri(Of GALLAREX.frmRicercaIncrociata)(P.Principale.mnuAzioniRicercaCodiceFiscale,
            Sub(f)
                f.txtRCFFiltroCodiceFiscalePIVA.Text = "GLLLCU85M41F205K"
                ' The search runs twice in the same window and both counts must read "1", so a
                ' second search must replace the results of the first rather than add to them.
                For i = 1 To 2
                    f.btnCerca.PerformClick()
                    Programma.Attendi(Function() Not f.bckRicercaCodiceFiscale.IsBusy)
                    ' Lets pending window messages run, so the label shows what the finished
                    ' worker produced before it is read.
                    Application.DoEvents()
                    contatori.Add(f.lblAnagrafeContatore.Text)
                Next
            End Sub)
        Assert.Equal({"Attenzione: Avviare l'import dei file?", "Attenzione: Importazione completata con successo"}, P.Messaggi)
        Assert.Equal({"1", "1"}, contatori)
    End Sub

    ''' <summary>The registry of the yearly text files imported (refused first without the file).</summary>
    <Fact>
    Public Sub AnagrafeFilesAnnuali_Import()
        ' Scrivi returns the path it wrote, used below as the file to import. No year is typed in
        ' this form; the row lands in 2016, the year carried in the record.
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "anagrafe2016.txt"), Residente("2016", "VRDLGU70B02F205X", "VERDI", "LUIGI"))
        P.Apri(Of GALLAREX.frmAnagrafeResidentiImporta)(P.Principale.AnagrafePiùFilesAnnoToolStripMenuItem,
            Sub(f)
                f.txtFileLog.Text = Path.Combine(Cartella, "annuali.log")
                ' The first click with no path gives the refusal for the missing TABELLA ANAGRAFE
                ' RESIDENTI file.
                f.btnAvviaImport.PerformClick()
                f.txtPathAnagrafeResidenti.Text = file
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 3 AndAlso Not f.bckImport.IsBusy)
            End Sub)
        Assert.Equal({"Attenzione: Selezionare il file TABELLA ANAGRAFE RESIDENTI da importare", "Attenzione: Avviare l'import dei file?", "Attenzione: Importazione completata con successo"}, P.Messaggi)
        Dim persona = Programma.Leggi("SELECT ANA_COGNOME, ANA_NUM_FAM FROM ENT_AnagrafeResidenti WHERE ANA_ANNO_ANAGRAFICA=2016 AND ANA_COD_FIS='VRDLGU70B02F205X'").Single()
        Assert.Equal("VERDI", persona(0))
        ' The family field was written as "0000000077"; read as a number it is 77.
        Assert.Equal(77, CInt(persona(1)))
    End Sub

    ''' <summary>After an import, a second file chosen with the browse button is imported in the same window.</summary>
    <Fact>
    Public Sub AnagrafeFilesAnnuali_SecondoFileNellaStessaFinestra()
        Dim primo = Tracciati.Scrivi(Path.Combine(Cartella, "anagrafe2018.txt"), Residente("2018", "BNCLRA82C41F205P", "BIANCHI", "LAURA"))
        Dim secondo = Tracciati.Scrivi(Path.Combine(Cartella, "anagrafe2019.txt"), Residente("2019", "GRGPLA77D12F205Q", "GRIGI", "PAOLO"))
        P.Apri(Of GALLAREX.frmAnagrafeResidentiImporta)(P.Principale.AnagrafePiùFilesAnnoToolStripMenuItem,
            Sub(f)
                f.txtFileLog.Text = Path.Combine(Cartella, "annuali.log")
                f.txtPathAnagrafeResidenti.Text = primo
                f.btnAvviaImport.PerformClick()
                ' Each import adds two messages, the question and the outcome, so the first import
                ' ends at two and the second at four.
                Programma.Attendi(Function() P.Messaggi.Count = 2 AndAlso Not f.bckImport.IsBusy)
                ' The browse button takes its path from this queue, so the second file replaces
                ' the first in the path box.
                P.FileDaScegliere.Enqueue(secondo)
                f.btnSfogliaAnagrafeResidenti.PerformClick()
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 4 AndAlso Not f.bckImport.IsBusy)
            End Sub)
        ' The fixture is shared by later tests, and a path left in the queue would be handed to
        ' the next file choice, so the queue is emptied here.
        P.FileDaScegliere.Clear()
        Assert.Equal("GRIGI", Programma.Leggi("SELECT ANA_COGNOME FROM ENT_AnagrafeResidenti WHERE ANA_ANNO_ANAGRAFICA=2019 AND ANA_COD_FIS='GRGPLA77D12F205Q'").Single()(0))
    End Sub

    ''' <summary>The registry of the single Excel layout imported for a year (refused first without the log file).</summary>
    <Fact>
    Public Sub AnagrafeExcelUnico_Import()
        Dim file = Path.Combine(Cartella, "anagrafe.xls")
        ImportTests.ScriviXls(file, {New String() {"CodiceFiscale", "Cognome", "Nome", "CodiceFamiglia", "Sesso", "DataNascita", "IndirizzoResidenza"},
                                     New String() {"BNCGNN60C03L219Y", "BIANCHI", "GIOVANNI", "88", "M", "03/03/1960", "VIA VERDI 3"}})
        P.Apri(Of GALLAREX.frmAnagrafeResidentiImportaFileUnicoExcel)(P.Principale.AnagrafeUnExcelToolStripMenuItem,
            Sub(f)
                f.txtPathAnagrafeResidenti.Text = file
                f.txtAnnoImportazione.Text = "2017"
                ' Here the path and year are set first and only the log path is missing, so the
                ' refusal is the one about the LOG file.
                f.btnAvviaImport.PerformClick()
                f.txtFileLog.Text = Path.Combine(Cartella, "excel.log")
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 3 AndAlso Not f.bckImport.IsBusy)
            End Sub)
        Assert.Equal({"Attenzione: Selezionare un percorso per il file LOG", "Attenzione: Avviare l'import dei file?", "Attenzione: Importazione completata con successo"}, P.Messaggi)
        Assert.Equal("BIANCHI", Programma.Leggi("SELECT ANA_COGNOME FROM ENT_AnagrafeResidenti WHERE ANA_ANNO_ANAGRAFICA=2017 AND ANA_COD_FIS='BNCGNN60C03L219Y'").Single()(0))
    End Sub

    ''' <summary>
    ''' The current registry imported (the start with no file refused), a year built from it (refused
    ''' first without the year), then the years listed with the current registry's count and the year deleted.
    ''' </summary>
    <Fact>
    Public Sub AnagrafeAttuale_ImportGeneraAnnualitaERiepilogo()
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "attuale.txt"), Residente("2021", "NREMRC75D04F205Z", "NERI", "MARCO"))
        ' Queued for the add button below, which puts this file into the import list.
        P.FileDaScegliere.Enqueue(file)
        P.Apri(Of UIElement.Forms.frmImport)(P.Principale.ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem,
            Sub(f)
                ' The buttons are found by name through Programma.Controllo; the import button is
                ' clicked both before and after the add.
                Dim importa = Programma.Controllo(Of Button)(f, "btnImporta")
                ' With the list still empty, this click gives "Nessun file da importare".
                importa.PerformClick()
                Programma.Controllo(Of Button)(f, "btnAggiungi").PerformClick()
                importa.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 2)
            End Sub)
        Assert.Equal({"Attenzione: Nessun file da importare", "Importazione: Importazione terminata: 1 file importati, 0 non importati, 0 errori di riga."}, P.Messaggi)
        ' Emptied so that the generation form's messages are counted from zero.
        P.Messaggi.Clear()
        P.Apri(Of GALLAREX.frmAnagrafeResidentiAttualeGeneraStorico)(P.Principale.GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem,
            Sub(f)
                ' No year has been entered yet, so this click is refused with "Inserire un anno di
                ' generazione valido".
                f.btnAvviaGenerazione.PerformClick()
                f.txtAnnoGenerazione.Text = "2020"
                f.btnAvviaGenerazione.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 2 AndAlso Not f.bckSync.IsBusy)
            End Sub)
        Assert.Equal({"Attenzione: Inserire un anno di generazione valido", "Attenzione: Operazione completata con successo"}, P.Messaggi)
        ' The record was imported under 2021, yet the generated year 2020 holds the same person,
        ' so the 2020 rows come from the current registry and not from any import for 2020.
        Assert.Equal("NERI", Programma.Leggi("SELECT ANA_COGNOME FROM ENT_AnagrafeResidenti WHERE ANA_ANNO_ANAGRAFICA=2020 AND ANA_COD_FIS='NREMRC75D04F205Z'").Single()(0))
        Dim attuale = "", anni As New List(Of String)
        P.Apri(Of GALLAREX.frmAnagrafeResidentiRiepilogoFlussi)(P.Principale.AnagrafeResidentiRiepilogoFlussiToolStripMenuItem,
            Sub(f)
                attuale = f.lblFlussoAnagrafeAttualeNumRecord.Text
                ' Single also proves that only one row for 2020 is listed.
                Dim riga = f.grdRiepilogoFlussi.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Anno").Value.ToString() = "2020")
                ' Leaves only the 2020 row selected, so the delete can act on no other year.
                f.grdRiepilogoFlussi.ClearSelection()
                riga.Selected = True
                f.btnEliminaFlusso.PerformClick()
                anni.AddRange(f.grdRiepilogoFlussi.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Anno").Value.ToString()))
            End Sub)
        ' The current registry's count is the one record imported above.
        Assert.Equal("1", attuale)
        Assert.DoesNotContain("2020", anni)
        ' The deletion removes the year's rows from the table as well, not only from the grid.
        Assert.Empty(Programma.Leggi("SELECT ANA_COD_FIS FROM ENT_AnagrafeResidenti WHERE ANA_ANNO_ANAGRAFICA=2020"))
    End Sub

End Class
