' Builds a small cadastre database in a temporary file and points Declarations.DbCatasto at it. It
' then asks Catasto.PrintVisuraCatastale for the PDF of one building and reads the raw text of its
' pages. Every test sets DbCatasto before it prints. The first test checks that the building's
' data, address, owners and shares appear, and that the other building's data do not. The second
' test checks that a building missing from every table raises ArgumentException.
Imports System.IO
Imports System.Text
Imports AccertaTu.Data
Imports Xunit

Public Class VisuraTests

    ''' <summary>A small cadastre: one building of import 1 with its address and two owners, and another building.</summary>
    Private Shared Function CreaCatasto() As Orm.Data.OrmDb
        ' A random file name under the temp folder gives each call a fresh database, so the tests
        ' do not see each other's rows.
        Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access,
                                           .DatabaseName = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".db")}
        Using cn = db.GetNewConnection(), cmd = cn.CreateCommand()
            ' Building 100 of import 1 has data, an address whose toponym code 1 resolves to
            ' 'VIA', and two titles of 1/2 each: subject 5 is a person and subject 6 is a company.
            ' Building 101 has only its identifiers and a title of subject 5, so its number '999'
            ' works as a marker that must not appear in the visura of 100.
            cmd.CommandText = "
CREATE TABLE CAT_ImportParametri (IDImport INTEGER, ComuneRichiesta TEXT, DataRichiesta TEXT);
CREATE TABLE GDT_Comuni (codice_catastale TEXT, comune TEXT, provincia TEXT);
CREATE TABLE CAT_FabbricatiIdentificativi (fIDImport INTEGER, IdentificativoImmobile INTEGER, SezioneUrbana TEXT, Foglio TEXT, Numero TEXT, Subalterno TEXT);
CREATE TABLE CAT_FabbricatiDati (fIDImport INTEGER, IdentificativoImmobile INTEGER, Zona TEXT, Categoria TEXT, Classe TEXT, Consistenza REAL, Superficie REAL, RenditaEuro REAL, RenditaLire REAL, Partita TEXT, Annotazione TEXT, DataRegistrazioneAtti1 TEXT);
CREATE TABLE CAT_FabbricatiIndirizzi (fIDImport INTEGER, IdentificativoImmobile INTEGER, Toponimo INTEGER, Indirizzo TEXT, Civico1 TEXT);
CREATE TABLE CAT_Toponimi (CodToponimo INTEGER, DescrizioneToponimo TEXT);
CREATE TABLE CAT_Titolarita (fIDImport INTEGER, IdentificativoImmobile INTEGER, IdentificativoSoggetto INTEGER, CodiceDiritto TEXT, QuotaNumeratore INTEGER, QuotaDenominatore INTEGER);
CREATE TABLE CAT_DirittiTipi (CodDiritto TEXT, DescrizioneDirittto TEXT);
CREATE TABLE CAT_SoggettiPF (fIDImport INTEGER, IdentificativoSoggetto INTEGER, Cognome TEXT, Nome TEXT, CodiceFiscale TEXT, DataNascita TEXT, LuogoNascita TEXT);
CREATE TABLE CAT_SoggettiPG (fIDImport INTEGER, IdentificativoSoggetto INTEGER, Denominazione TEXT, CodiceFiscale TEXT, Sede TEXT);
INSERT INTO CAT_ImportParametri VALUES (1, 'F205', '15/03/2024');
INSERT INTO GDT_Comuni VALUES ('F205', 'MILANO', 'MI');
INSERT INTO CAT_FabbricatiIdentificativi VALUES (1, 100, '', '12', '345', '7'), (1, 101, '', '99', '999', '1');
INSERT INTO CAT_FabbricatiDati VALUES (1, 100, '2', 'A02', '3', 5.5, 98, 823.33, 1594200, '4711', 'VARIAZIONE TOPONOMASTICA', '10/01/2020');
INSERT INTO CAT_FabbricatiIndirizzi VALUES (1, 100, 1, 'GARIBALDI', '21');
INSERT INTO CAT_Toponimi VALUES (1, 'VIA');
INSERT INTO CAT_Titolarita VALUES (1, 100, 5, '1', 1, 2), (1, 100, 6, '1', 1, 2), (1, 101, 5, '1', 1, 1);
INSERT INTO CAT_DirittiTipi VALUES ('1', 'Proprieta');
INSERT INTO CAT_SoggettiPF VALUES (1, 5, 'ROSSI', 'MARIO', 'RSSMRA60A01F205X', '01/01/1960', 'F205');
INSERT INTO CAT_SoggettiPG VALUES (1, 6, 'EDILIZIA SRL', '01234567890', 'F205');"
            cmd.ExecuteNonQuery()
        End Using
        Return db
    End Function

    ''' <summary>
    ''' Returns the decoded content stream of every page, in which PDF text is written as literal
    ''' strings between parentheses. That is why the tests look for "(12)" rather than "12".
    ''' </summary>
    Private Shared Function TestoPdf(file_ As String) As String
        Dim reader As New iTextSharp.text.pdf.PdfReader(file_)
        Dim sb As New StringBuilder
        For p = 1 To reader.NumberOfPages
            ' Code page 1252 maps each byte to exactly one character, so the content bytes become
            ' text without any decoding errors.
            sb.Append(Encoding.GetEncoding(1252).GetString(reader.GetPageContent(p)))
        Next
        reader.Close()
        Return sb.ToString()
    End Function

    <Fact>
    Public Sub VisuraNominaIDatiDelFabbricato()
        Declarations.DbCatasto = CreaCatasto()
        ' The key is a String import id and a boxed Long building id, which match the first row of
        ' CAT_FabbricatiIdentificativi.
        Dim pdf = New Catasto.PrintVisuraCatastale().GetPdfTempFile("1", CObj(100L))

        Assert.StartsWith(Path.GetTempPath(), pdf)
        ' Every PDF file begins with the four-byte "%PDF" header.
        Assert.Equal("%PDF", Encoding.ASCII.GetString(File.ReadAllBytes(pdf), 0, 4))
        Dim testo = TestoPdf(pdf)
        ' The address is the toponym description, the street and the civic number joined by
        ' spaces. The owners come from both subject tables, the person and the company.
        For Each atteso In {"MILANO", "(12)", "(345)", "(7)", "(A02)", "823", "VIA GARIBALDI 21", "ROSSI MARIO", "RSSMRA60A01F205X", "EDILIZIA SRL", "(1/2)", "VARIAZIONE TOPONOMASTICA"}
            Assert.Contains(atteso, testo)
        Next
        ' "(999)" belongs only to building 101, so its absence shows that only the requested
        ' building was printed.
        Assert.DoesNotContain("(999)", testo)
        File.Delete(pdf)
    End Sub

    <Fact>
    Public Sub FabbricatoAssenteNonScriveLaVisura()
        Declarations.DbCatasto = CreaCatasto()
        ' Building 555 appears in no table, so the call must throw instead of returning a file.
        ' Here both arguments are Integers.
        Assert.Throws(Of ArgumentException)(Function() New Catasto.PrintVisuraCatastale().GetPdfTempFile(1, 555))
    End Sub
End Class
