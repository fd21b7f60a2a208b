Imports System.IO
Imports Xunit

''' <summary>
''' Funzionalità Plus of the Enterprise edition, from the main window (one start for the class): the
''' synchronisation of the banks, the analytical income returns, the ICI management imports and the
''' TARSU rolls of the modified L290 layout, each on a small file of its layout written here.
''' </summary>
Public Class Plus2BancheDatiTests
    Implements IClassFixture(Of ProgrammaEnterprise)

    Private ReadOnly P As ProgrammaEnterprise
    ''' <summary>
    ''' The files of the tests, in the program's folder: it stays after the tests, as the file dialogs
    ''' remember the last folder chosen and open there next time.
    ''' </summary>
    Private ReadOnly Cartella As String

    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        P.Messaggi.Clear()
        Cartella = Directory.CreateDirectory(Path.Combine(P.Cartella, "Flussi")).FullName
    End Sub

    ''' <summary>A file of the test folder holding the lines given.</summary>
    Private Function Scrivi(nome As String, ParamArray righe As String()) As String
        Dim file_ = Path.Combine(Cartella, nome)
        File.WriteAllLines(file_, righe)
        Return file_
    End Function

    ''' <summary>A fixed-width record of the given width: each pair is a start (from 0) and the text written there.</summary>
    Private Shared Function Record(larghezza As Integer, ParamArray campi As Object()) As String
        Dim riga = New String(" "c, larghezza).ToCharArray()
        For c = 0 To campi.Length - 1 Step 2
            CStr(campi(c + 1)).CopyTo(0, riga, CInt(campi(c)), CStr(campi(c + 1)).Length)
        Next
        Return New String(riga)
    End Function

    ''' <summary>
    ''' A utility of GALLAREX's own bank and a return of the Redditi product (its database made from
    ''' its template) copied into the Enterprise database; refused first without the log file. The
    ''' windows opened afterwards read the Enterprise database again.
    ''' </summary>
    <Fact>
    Public Sub SincronizzaBancheDati_UtenzeEDichiarazioniRedditi()
        Dim redditi = Programma.CreaDaModello(Path.Combine(P.Cartella, "Database", "Redditi.db"), "Redditi.sql")
        redditi.ExecQry("INSERT INTO Dichiarazioni (IDDichiarazione, fIDFlusso, TipoModello, CodiceFiscaleDichiarante, Cognome) VALUES (1, 1, '730', 'RSSMRA70A01F205X', 'ROSSI')")
        Dim gallarex As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access, .DatabaseName = Path.Combine(P.Cartella, "Database", "GALLAREX.db")}
        gallarex.ExecQry("INSERT INTO utenzeelettriche (IDUtenzaElettrica, AnnoRiferimento, Denominazione) VALUES (1, 2015, 'BIANCHI ANNA')")
        File.WriteAllText(Path.Combine(P.Cartella, "Prodotti.ini"), "Redditi.Database=" & redditi.DatabaseName)
        LicenseManager.ProductSettings.Ricarica()
        P.FileDaScegliere.Enqueue(Path.Combine(Cartella, "sincronizzazione.log"))
        P.Apri(Of GALLAREX.frmEnterpriseSincronizzazione)(P.Principale.mnuGallarexPlusSincronizzaBancheDati,
            Sub(f)
                ' The state of the banks is read in the background first.
                Programma.Attendi(Function() Not f.pnlCaricamentoInCorso.Visible)
                Assert.True(f.lblRedditiNonSincronizzato.Visible AndAlso f.lblUENonSincronizzato.Visible)
                f.btnAvviaSincronizzazione.PerformClick()
                f.btnLogSalvaNome.PerformClick()
                f.btnAvviaSincronizzazione.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 3 AndAlso f.lblRedditiSincronizzato.Visible AndAlso Not f.pnlCaricamentoInCorso.Visible)
            End Sub)
        File.Delete(Path.Combine(P.Cartella, "Prodotti.ini"))
        LicenseManager.ProductSettings.Ricarica()
        Assert.Equal({"Attenzione: Selezionare il nome del file di LOG da produrre", "Attenzione: Avviare la sincronizzazione delle banche dati?",
                      "Attenzione: Sincronizzazione completata con successo."}, P.Messaggi)
        Assert.Equal("BIANCHI ANNA", Programma.Leggi("SELECT Denominazione FROM GDT_utenzeelettriche").Single()(0))
        Assert.Equal("ROSSI", Programma.Leggi("SELECT Cognome FROM RDT_Dichiarazioni").Single()(0))
    End Sub

    ''' <summary>
    ''' A supply of analytical returns of tax year 2014 (head, a 730 front page, its
    ''' accounting details, tail) imported beside one of a year no layout serves, listed among the
    ''' imported flows, then the 730 found by surname and its details shown.
    ''' </summary>
    <Fact>
    Public Sub DichiarazioniRedditiAnalitiche_ImportRiepilogoEVisualizza()
        Const ID As String = "7301400000000000000000001"
        Dim righe = {Record(1900, 0, "DRA00001", 8, "001", 11, "001", 14, "03", 21, "0", 31, "01062015", 39, "2014"),
                     Record(1900, 0, "DRA00001", 11, "1", 12, "000000001", 21, "E", 30, ID, 55, "RSSMRA70A01F205X", 140, "ROSSI", 164, "MARIO"),
                     Record(1900, 0, "DRA00001", 11, "1", 12, "000000001", 21, "R", 30, ID, 55, "RSSMRA70A01F205X", 82, "B1001001000010000000000000020000"),
                     Record(1900, 0, "DRA00001", 8, "001", 11, "001", 14, "03", 21, "9", 31, "01062015", 39, "2014", 65, "000000004")}
        P.FileDaScegliere.Enqueue(Scrivi("dra2011.txt", righe.Select(Function(r) r.Replace("2014", "2011")).ToArray()))
        P.FileDaScegliere.Enqueue(Scrivi("dra2014.txt", righe))
        Dim esiti As String() = Nothing
        P.Apri(Of GALLAREX.frmEnterpriseDichiarazioniRedditiAnaliticheImport)(P.Principale.ImportaDatiDichiarazioniRedditiAnalitiche,
            Sub(f)
                f.btnAggiungi.PerformClick()
                f.btnAggiungi.PerformClick()
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() f.btnChiudi.Enabled AndAlso P.Messaggi.Count = 2)
                esiti = f.lstFileImport.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).ToArray()
            End Sub)
        Assert.Equal({"File non importabile", "Import completato con successo"}, esiti)
        Dim anno As String = Nothing
        P.Apri(Of GALLAREX.frmEnterpriseDichiarazioniRedditiAnaliticheRiepilogoFussi)(P.Principale.RiepilogoFlussoDichiarazioniAnaliticheRedditi,
            Sub(f) anno = f.grdRiepilogoFlussi.Rows.Cast(Of DataGridViewRow).Single().Cells("AnnoImposta").Value.ToString())
        Assert.Equal("2014", anno)
        Dim scheda As String = Nothing, dettaglio As String = Nothing
        P.Apri(Of GALLAREX.frmEnterpriseDichiarazioniRedditiAnaliticheRicerca)(P.Principale.btnDichiarazioniRedditiAnaliticheVisualizza,
            Sub(f)
                f.txtFiltroCognome.Text = "ROSSI"
                f.btnRicerca.PerformClick()
                scheda = f.tab3.Text
                ' The double-click on the return shows its accounting details.
                f.grd730.Rows(0).Selected = True
                GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.grd730, {New DataGridViewCellEventArgs(0, 0)})
                dettaglio = f.grd730DettagliContabiliRedditi.Rows(0).Cells("Quadro").Value & " " & f.grd730DettagliContabiliRedditi.Rows(0).Cells("ValoreContabile").Value
            End Sub)
        Assert.Equal("Modello 730(1)", scheda)
        Assert.Equal("B1 20000", dettaglio)
    End Sub

    ''' <summary>A 2014 front page of a partnership (record B) keeps its effective sections 44 to 46 and their states, each section's two characters followed by its state.</summary>
    <Fact>
    Public Sub DichiarazioniRedditiAnalitiche_FrontespizioSPQuadriEffettivi()
        Dim righe = {Record(1900, 0, "DRA00001", 8, "002", 11, "001", 14, "03", 21, "0", 31, "02062015", 39, "2014"),
                     Record(1900, 0, "DRA00001", 11, "1", 12, "000000001", 21, "B", 30, "7301400000000000000000002", 55, "01234567890", 801, "AB3CD1EF2"),
                     Record(1900, 0, "DRA00001", 8, "002", 11, "001", 14, "03", 21, "9", 31, "02062015", 39, "2014", 65, "000000003")}
        P.FileDaScegliere.Enqueue(Scrivi("drasp2014.txt", righe))
        Dim esiti As String() = Nothing
        P.Apri(Of GALLAREX.frmEnterpriseDichiarazioniRedditiAnaliticheImport)(P.Principale.ImportaDatiDichiarazioniRedditiAnalitiche,
            Sub(f)
                f.btnAggiungi.PerformClick()
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() f.btnChiudi.Enabled AndAlso P.Messaggi.Count = 2)
                esiti = f.lstFileImport.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).ToArray()
            End Sub)
        Assert.Equal({"Import completato con successo"}, esiti)
        Dim riga = Programma.Leggi("SELECT QuadroEffettivo44, QuadroEffettivoCodiceStato44, QuadroEffettivo45, QuadroEffettivoCodiceStato45, QuadroEffettivo46, QuadroEffettivoCodiceStato46 FROM RDA_RB_FrontespizioUnicoSP").Single()
        Assert.Equal({"AB", "3", "CD", "1", "EF", "2"}, riga.ItemArray.Select(Function(v) v.ToString()).ToArray())
    End Sub

    ''' <summary>The ICI management data of the four ';' files, refused first without the declarations file.</summary>
    <Fact>
    Public Sub GestionaleIciPiuTipologie_Import()
        For Each riga In {"2010;1;15/03/2010;7;7",
                          "2010;1;100;F;U;VIA ROMA;1;;;;12;345;6;A02;3;;;F;55;;50000;;;0;10000;12;0;0;S;S;N;N;S",
                          "100;AP;7;ABITAZIONE PRINCIPALE;01/01/2010;31/12/2010;",
                          "2010;1;7;BIANCHI;ANNA;;T;F;BNCNNA62A41H501U;;01/01/1962;58091;VIA ROMA;1;;12058;00100;RM"}
            P.FileDaScegliere.Enqueue(Scrivi(P.FileDaScegliere.Count & ".txt", riga))
        Next
        P.FileDaScegliere.Enqueue(Path.Combine(Cartella, "ici.log"))
        P.Apri(Of GALLAREX.frmEnterpriseICIImporta)(P.Principale.btnGestionaleICIImportaDati,
            Sub(f)
                f.btnAvviaImport.PerformClick()
                f.btnSfogliaDichiarazioni.PerformClick()
                f.btnSfogliaOggetti.PerformClick()
                f.btnSfogliaAgevolazioni.PerformClick()
                f.btnSfogliaContribuenti.PerformClick()
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() f.btnChiudi.Enabled AndAlso P.Messaggi.Count = 3)
            End Sub)
        Assert.Equal("Attenzione: Selezionare il file delle dichiarazioni", P.Messaggi(0))
        Assert.StartsWith("Import terminato: Procedura di import terminata con 0 righe scartate", P.Messaggi(2))
        Dim oggetto = Programma.Leggi("SELECT Mappale, RenditaCatastale, ConsistenzaCatastale FROM ENT_ICIOggetti").Single()
        Assert.Equal({"345", "500", "5,5"}, oggetto.ItemArray.Select(Function(v) Convert.ToString(v)))
        Assert.Equal("BIANCHI", Programma.Leggi("SELECT Cognome FROM ENT_ICIAnagraficheContribuenti WHERE CodiceContribuenteICI=7").Single()(0))
        Assert.Single(Programma.Leggi("SELECT * FROM ENT_ICIAgevolazioni WHERE CodiceOggetto=100"))
    End Sub

    ''' <summary>The ICI amounts due and paid, refused first with no file.</summary>
    <Fact>
    Public Sub IciDovutoVersato_Import()
        P.FileDaScegliere.Enqueue(Scrivi("dovuto.txt", "7;2010;100;50;50;N;BNCNNA62A41H501U"))
        P.FileDaScegliere.Enqueue(Scrivi("versato.txt", "7;2010;50;50;16/06/2010;1;0;0;100;0;0;100;BNCNNA62A41H501U"))
        P.FileDaScegliere.Enqueue(Path.Combine(Cartella, "dovuto.log"))
        P.Apri(Of GALLAREX.frmEnterpriseICIImportaDovuto)(P.Principale.ImportaICIDovutoVersatoToolStripMenuItem,
            Sub(f)
                f.btnAvviaImport.PerformClick()
                f.btnSfogliaDovuto.PerformClick()
                f.btnSfogliaVersato.PerformClick()
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() f.btnChiudi.Enabled AndAlso P.Messaggi.Count = 3)
            End Sub)
        Assert.Equal("Attenzione: Selezionare almeno un file da importare", P.Messaggi(0))
        Assert.StartsWith("Import terminato: Procedura di import terminata con 0 righe scartate", P.Messaggi(2))
        Assert.Equal(100, CInt(Programma.Leggi("SELECT Acconto + Saldo FROM ENT_ICIDovuto WHERE CodiceOggetto=100").Single()(0)))
        Assert.Equal(100, CInt(Programma.Leggi("SELECT ImportoVersam FROM ENT_ICIVersamenti WHERE CodiceContribuenteICI=7").Single()(0)))
    End Sub

    ''' <summary>
    ''' The ICI management data of the single Excel layout (columns by name): the row without a
    ''' surname goes to the log, and so does the row whose rendita is no number, leaving no taxpayer
    ''' or declaration of its own; refused first when the rendita is to be computed with no year.
    ''' </summary>
    <Fact>
    Public Sub GestionaleIciExcel_Import()
        Dim file_ = Path.Combine(Cartella, "ici.xls")
        Using wb As New ClosedXML.Excel.XLWorkbook(), s As New FileStream(file_, FileMode.Create)
            Dim righe = {"IDAnagrafica;AnagraficaCognome;CodiceFiscale;DataDenuncia;NumeroDichiarazione;ToponimiUbicazioneDescrizione;Foglio;Numero;CategoriaLettera;CategoriaNumero;RenditaEuro;FlagAbitazPr;ComuniResidenzaNomeComune;ComuniResidenzaProvincia",
                         "9;VERDI;VRDLCU70A01H501U;15/05/2011;3;VIA MILANO;12;346;A;2;612,50;VERO;GALLARATE;VA",
                         "10;;;15/05/2011;4;VIA PO;1;1;A;2;1;FALSO",
                         "11;GIALLI;GLLPLA80A41D869K;15/05/2011;5;VIA PO;1;2;A;2;n.d.;FALSO"}
            Dim foglio = wb.Worksheets.Add("Foglio1")
            For r = 0 To righe.Length - 1
                Dim valori = righe(r).Split(";"c)
                For c = 0 To valori.Length - 1
                    foglio.Cell(r + 1, c + 1).SetValue(valori(c))
                Next
            Next
            ' The workbook is written as .xlsx under the .xls name the import takes (the reader tells the formats apart).
            wb.SaveAs(s)
        End Using
        P.FileDaScegliere.Enqueue(file_)
        P.FileDaScegliere.Enqueue(Path.Combine(Cartella, "excel.log"))
        Dim esito As String = Nothing
        P.Apri(Of GALLAREX.frmEnterpriseICIImporta2)(P.Principale.ImportaDatiTracciatoUnicoExcelToolStripMenuItem,
            Sub(f)
                f.btnAggiungi.PerformClick()
                f.chkCalcolaRenditaDaValoreImmobile.Checked = True
                f.btnAvviaImport.PerformClick()
                f.chkCalcolaRenditaDaValoreImmobile.Checked = False
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() f.btnChiudi.Enabled AndAlso P.Messaggi.Count = 3)
                esito = f.lstFileImport.Items(0).SubItems(2).Text
            End Sub)
        Assert.StartsWith("Attenzione: Se si è scelto di calcolare la rendita", P.Messaggi(0))
        Assert.Equal("Import completato con successo", esito)
        Assert.Equal(612.5, CDbl(Programma.Leggi("SELECT RenditaDichiarata FROM ENT_ICIOggetti WHERE DenominazioneVia='VIA MILANO' AND AbitazionePrincipale='S'").Single()(0)))
        ' The municipality of residence as the file carries it gives its ISTAT code.
        Assert.Equal(12070, CDbl(Programma.Leggi("SELECT ComuneISTATResidenza FROM ENT_ICIAnagraficheContribuenti WHERE Cognome='VERDI'").Single()(0)))
        Assert.Contains("AnagraficaCognome", File.ReadAllText(Path.Combine(Cartella, "excel.log")))
        Assert.Contains("RenditaEuro", File.ReadAllText(Path.Combine(Cartella, "excel.log")))
        Assert.Empty(Programma.Leggi("SELECT Cognome FROM ENT_ICIAnagraficheContribuenti WHERE Cognome='GIALLI'"))
        Assert.Empty(Programma.Leggi("SELECT NumeroDichiarazione FROM ENT_ICIDichiarazioni WHERE CodiceContribuenteICI=11"))
    End Sub

    ''' <summary>
    ''' The ICI declarations of the ANCI/CNC layout (head, front page, a block of properties), the
    ''' rendita computed from the declared value with the multipliers of the year; refused first with
    ''' an empty list.
    ''' </summary>
    <Fact>
    Public Sub GestionaleIciAnciCnc_Import()
        P.FileDaScegliere.Enqueue(Scrivi("cnc.txt",
            Record(500, 0, "0", 1, "001", 30, "FORNITURA-CNC", 58, "10", 85, "001", 88, "150610"),
            Record(500, 0, "2", 1, "001", 4, "058091", 37, "RSSMRA70A01F205X", 65, "ROSSI", 125, "MARIO", 145, "010170", 151, "M"),
            Record(500, 0, "4", 1, "001", 4, "058091", 31, "00001", 37, "VIA ROMA 1", 83, "00012", 88, "00345", 105, "A02", 111, "0000000050000", 125, "10000", 130, "12", 147, "0")))
        Dim esito As String = Nothing
        P.Apri(Of GALLAREX.frmEnterpriseICIImportCNC)(P.Principale.ImportaDatiTracciatoANCICNCToolStripMenuItem,
            Sub(f)
                f.btnAvviaImport.PerformClick()
                f.btnAggiungi.PerformClick()
                f.txtAnnoCalcoloRendita.Text = "2010"
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() f.btnChiudi.Enabled AndAlso P.Messaggi.Count = 3)
                esito = f.lstFileImport.Items(0).SubItems(2).Text
            End Sub)
        Assert.Equal("Attenzione: Aggiungere alla lista almeno un file di cui eseguire l'import", P.Messaggi(0))
        Assert.Equal("Import completato con successo", esito)
        ' A value of 500 (50000 cents) over the A02 multiplier of 2010 (100), revalued by 5%.
        Dim oggetto = Programma.Leggi("SELECT RenditaDichiarata, AbitazionePrincipale FROM ENT_ICIOggetti WHERE DenominazioneVia='VIA ROMA 1'").Single()
        Assert.Equal(4.76, Math.Round(CDbl(oggetto(0)), 2))
        Assert.Equal("S", oggetto(1))
        Assert.Equal("ROSSI", Programma.Leggi("SELECT Cognome FROM ENT_ICIAnagraficheContribuenti WHERE CodiceFiscale='RSSMRA70A01F205X'").Single()(0))
    End Sub

    ''' <summary>A TARSU roll of the modified L290 layout (head, holder, accounting line, tail) replaces the TARSU management data.</summary>
    <Fact>
    Public Sub TarsuL290Modificato_Import()
        P.FileDaScegliere.Enqueue(Scrivi("l290.txt",
            Record(290, 0, "N0", 2, "00001", 7, "20150301"),
            Record(290, 0, "N2", 24, "RSSMRA70A01F205X", 56, "VIA ROMA", 208, "1", 209, "ROSSI", 233, "MARIO", 254, "01011970"),
            Record(290, 0, "N4", 24, "2015", 28, "0434", 158, "012000", 167, "0012", 171, "000000345", 184, "A02", 198, "VIA", 208, "ROMA"),
            Record(290, 0, "N9", 2, "00001")))
        Dim esito As String = Nothing
        P.Apri(Of GALLAREX.frmEnterpriseTarsuImporta3)(P.Principale.ImportaDatiTracciatoL290ModificatoToolStripMenuItem,
            Sub(f)
                f.btnAvviaImport.PerformClick()
                f.btnAggiungi.PerformClick()
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() f.btnChiudi.Enabled AndAlso P.Messaggi.Count = 3)
                esito = f.lstFileImport.Items(0).SubItems(2).Text
            End Sub)
        Assert.Equal("Attenzione: Aggiungere alla lista almeno un file importabile", P.Messaggi(0))
        Assert.Equal("Import completato con successo", esito)
        Assert.Equal("ROSSI", Programma.Leggi("SELECT Cognome FROM ENT_TARSUAnagraficheContribuenti").Single()(0))
        Dim denuncia = Programma.Leggi("SELECT d.AnnoDenuncia, d.SuperficieDichiarata, o.DescrizioneVia, o.NumeroMappaleCatastale FROM ENT_TARSUDenunce d INNER JOIN ENT_TARSUOggetti o ON o.NumeroDichiarazione=d.NumeroDenuncia").Single()
        Assert.Equal({"2015", "120", "VIA ROMA", "345"}, denuncia.ItemArray.Select(Function(v) Convert.ToString(v)))
    End Sub

End Class
