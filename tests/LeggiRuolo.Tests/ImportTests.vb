Imports System.IO
Imports Xunit

''' <summary>
''' The imports of the Import flussi window (L290 roll, Postel sheet, TARSU management sheet), opened
''' from the main window's toolbar after the login.
''' </summary>
Public Class ImportTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Ambiente.Prepara(Cartella)
        Ambiente.Accedi()
    End Sub

    ''' <summary>Opens Import flussi, picks the kind of file, names it and imports it; returns the closing message.</summary>
    Private Shared Function Importa(tipo As Func(Of LeggiRuolo.frmImport, RadioButton), file_ As String, Optional prefisso As String = "", Optional suffisso As String = "") As String
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnImportFlussi.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiRuolo.frmImport)
                            tipo(frm).Checked = True
                            frm.txtFile.Text = file_
                            frm.txtPrefisso.Text = prefisso
                            frm.txtSuffisso.Text = suffisso
                            Ambiente.Esegui(Sub()
                                                frm.btnImporta.PerformClick()
                                                Ambiente.Attendi(Function() frm.btnImporta.Enabled)
                                            End Sub)
                        End Sub)
        Return Ambiente.Messaggi.Single()
    End Function

    Private Shared Function Righe(sql As String) As IEnumerable(Of String)
        Dim dt As DataTable = Nothing
        LeggiRuolo.Dichiarazioni.DB.ExecQry(sql, dt)
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))))
    End Function

    <Fact>
    Public Sub ImportL290ScriveIlRuoloERiconosceIlFlussoGiaImportato()
        Dim file_ = Ambiente.RuoloL290(Cartella)
        LeggiRuolo.Dichiarazioni.DB.ExecQry("UPDATE Sincronizzazione SET NumeroRecordSoggettiTarsu=2,NumeroRecordFabbricatiTarsu=3")
        Assert.Equal("Importazione completata.", Importa(Function(f) f.rdoL290, file_))
        ' The new taxpayers are not crossed with TARSU yet: the next search crosses the roll again.
        Assert.Equal({"0|0"}, Righe("SELECT NumeroRecordSoggettiTarsu, NumeroRecordFabbricatiTarsu FROM Sincronizzazione"))

        ' Surname, name and birth data are read for a natural person, the company name for a company.
        Assert.Equal({"RSSMRA60C15H501X|ROSSI|MARIO|12|12.5|", "01234567890|||||BIANCHI SRL"},
                     Righe("SELECT CFIntestatarioRuolo, Cognome, Nome, NumeroCivico, Km, DenominazioneSocieta FROM Intestatario ORDER BY IDIntestatario"))
        Dim dt As DataTable = Nothing
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT DataNascita FROM Intestatario WHERE Cognome='ROSSI'", dt)
        Assert.Equal(New Date(1980, 1, 1), CDate(dt.Rows(0)(0)))
        ' An ordinance date that is no date (31/13/99) drops it and the fields after it.
        Assert.Equal({"123.45||", "980||"}, Righe("SELECT Imposta, DataOrdinanza, TargaAutomobilistica FROM DatiContabili ORDER BY IDDatiContabili"))
        Assert.Equal({"RSSLRA62M55H501Z|LAURA"}, Righe("SELECT CodiceFiscaleDebitore, Nome FROM Cointestatario"))

        Assert.Equal("Il file risulta già importato (flusso 1).", Importa(Function(f) f.rdoL290, file_))
    End Sub

    <Fact>
    Public Sub ImportPostelTogliePrefissoESuffissoDalCodiceEScriveDettagliERate()
        Assert.Equal("Importazione completata.", Importa(Function(f) f.rdoPostel, Ambiente.FoglioPostel(Cartella), "*", "/"))
        Assert.Equal({"1|BNCLCU70A01H501Y|250.5", "2|NRIPLA70A01H501Q|100"}, Righe("SELECT IDRigaPoste, CODFISC, TOTALE FROM PosteDati ORDER BY IDRigaPoste"))
        Assert.Equal({"1|1|2023|A02|250.5", "2|1|2023|C06|100"}, Righe("SELECT fIDRigaPoste, NumeroOrdine, Anno, CAT, Importo FROM PosteDettagli ORDER BY fIDRigaPoste"))
        Assert.Equal({"0|S|250.5", "1|N|125.25"}, Righe("SELECT NumeroOrdine, FlagRataTotale, XRATA FROM PosteRate WHERE fIDRigaPoste=1 ORDER BY NumeroOrdine"))
    End Sub

    <Fact>
    Public Sub ImportGestionaleTarsuScriveLeRigheValideERegistraLeAltre()
        Dim file_ = Ambiente.Foglio(Path.Combine(Cartella, "gestionale.xlsx"),
            {"CodiceAnagrafica", "Cognome", "Nome", "CodFiscale", "PartitaIVA", "DataInizioPratica", "NumeroPratica", "Foglio", "Numero", "Mq", "CodiceTributo", "DescrizioneTributo", "Imposta"},
            {"1", "VERDI", "GIULIA", "VRDGLI75C50H501K", "", "15/03/2022", "101", "12", "345", "75", "3944", "TARI", "310.50"},
            {"2", "", "", "", "09876543210", "", "102", "", "", "", "3944", "TARI", "1000"},
            {"3", "", "", "", "01234567890", "01/06/2022", "103", "", "", "", "3944", "TARI", "50"})

        Assert.StartsWith("Importazione completata." & vbCrLf & "Le righe non importate sono elencate nel file ", Importa(Function(f) f.rdoGestionale, file_))

        ' A tax code makes a natural person, a VAT number a company; the taxpayer of the failing row,
        ' written before the failure, is deleted again with it.
        Assert.Equal({"VRDGLI75C50H501K|1", "01234567890|2"}, Righe("SELECT CFIntestatarioRuolo, NaturaGiuridica FROM Intestatario ORDER BY IDIntestatario"))
        Assert.Equal({"2022|Sez:-, Fog:12, Num:345, Sub:-, Cat:-, MQ:75|310.5", "2022|Sez:-, Fog:-, Num:-, Sub:-, Cat:-, MQ: - |50"},
                     Righe("SELECT AnnoRiferimento, InformazioniCartella, Imposta FROM DatiContabili ORDER BY IDDatiContabili"))
        Assert.Equal({"TARI"}, Righe("SELECT DescrizioneTributo FROM TipoTributi WHERE CodiceTributo='3944'"))
        ' The row without the required start date is not imported but written to the log.
        Dim log = File.ReadAllText(Path.Combine(Cartella, "gestionale_errori.log"))
        Assert.Contains("Errore riga 2:", log)
        Assert.Contains("DataInizioPratica", log)
    End Sub

    <Fact>
    Public Sub SenzaFileNonSiImporta()
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnImportFlussi.PerformClick, Sub(f) Ambiente.Esegui(AddressOf CType(f, LeggiRuolo.frmImport).btnImporta.PerformClick))
        Assert.Equal("Selezionare il file da importare", Ambiente.Messaggi.Single())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ambiente.Termina()
    End Sub

End Class
