Imports System.IO
Imports Xunit

''' <summary>
''' Import of an L290 roll supply (RuoloImport) into the database created from the template, behind
''' the licence check.
''' </summary>
Public Class ImportTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(Cartella, "Database", "Template.sql"))
        LicenseManager.Percorsi.CartellaProgramma = Cartella
        LicenseManager.License.ImpostaLicenzaPerTest("RUOLO-TEST", "Comune di Prova", Nothing)
        LeggiRuolo.My.MyApplication.Avvia()
    End Sub

    ''' <summary>A 290-character record of the given type with each value written at its 0-based position.</summary>
    Private Shared Function Record(tipo As String, ParamArray campi As (Inizio As Integer, Valore As String)()) As String
        Dim r = (tipo & New String(" "c, 288)).ToCharArray()
        For Each c In campi
            c.Valore.CopyTo(0, r, c.Inizio, c.Valore.Length)
        Next
        Return New String(r)
    End Function

    Private Function FileL290() As String
        Dim nome = Path.Combine(Cartella, "ruolo.290")
        File.WriteAllLines(nome, {
            Record("N0", (2, "12345"), (7, "20240315")),
            Record("N1", (2, "001234"), (8, "01"), (10, "1"), (11, "0007"), (15, "04")),
            Record("N2", (2, "001234"), (8, "01"), (10, "P0001"), (24, "RSSMRA60C15H501X"), (56, "VIA ROMA"), (86, "00012"), (93, "000125"),
                   (99, "00100"), (208, "1"), (209, "ROSSI"), (233, "MARIO"), (253, "M"), (254, "15031960")),
            Record("N4", (2, "001234"), (8, "01"), (10, "P0001"), (24, "2023"), (28, "3944"), (45, "0000000012345"), (160, "311399"), (166, "AB123CD")),
            Record("N5", (2, "001234"), (8, "01"), (10, "0000006")),
            Record("N9", (2, "12345"), (7, "0000006"))})
        Return nome
    End Function

    <Fact>
    Public Sub ImportL290ScriveIlRuoloERiconosceIlFlussoGiaImportato()
        Dim file = FileL290()
        Dim import As New LeggiRuolo.RuoloImport
        Dim idImport As String = ""
        Assert.Equal(LeggiRuolo.RuoloImport.StatoControllo.Ok, import.ControllaFile(idImport, file))

        import.EseguiImport(file)

        Dim dt As DataTable = Nothing
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT CFIntestatarioRuolo, Cognome, NumeroCivico, Km, DenominazioneSocieta, DataNascita FROM Intestatario", dt)
        Assert.Equal("RSSMRA60C15H501X", dt.Rows(0)("CFIntestatarioRuolo"))
        Assert.Equal("ROSSI", dt.Rows(0)("Cognome"))
        Assert.Equal(12, CInt(dt.Rows(0)("NumeroCivico")))
        Assert.Equal(12.5, CDbl(dt.Rows(0)("Km")))
        ' Company fields are read only for NaturaGiuridica 2.
        Assert.True(IsDBNull(dt.Rows(0)("DenominazioneSocieta")))
        Assert.Equal(New Date(1960, 3, 15), CDate(dt.Rows(0)("DataNascita")))
        ' An ordinance date that is no date (31/13/99) drops it and the fields after it.
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT Imposta, DataOrdinanza, TargaAutomobilistica FROM DatiContabili", dt)
        Assert.Equal(123.45, CDbl(dt.Rows(0)("Imposta")))
        Assert.True(IsDBNull(dt.Rows(0)("DataOrdinanza")))
        Assert.True(IsDBNull(dt.Rows(0)("TargaAutomobilistica")))

        Assert.Equal(LeggiRuolo.RuoloImport.StatoControllo.Importato, import.ControllaFile(idImport, file))
        Assert.Equal("1", idImport)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
