' Builds a PDF cadastral extract for one building of one import. GetPdfTempFile converts both
' identifiers to Long and runs five queries on one connection through Leggi, which binds them with
' Parametro. Only after the connection is closed does it hand the five DataTables to Scrivi.
' Scrivi writes the title, the request data and then each section, using Titoletto for the
' headings and Tabella for the grids. Righe and Valore turn the database values into trimmed
' display strings.
Imports System.Data.Common
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Namespace AccertaTu.Data.Catasto
    ''' <summary>
    ''' Cadastral extract (visura) of a building of the Catasto Fabbricati, read from the cadastre
    ''' tables of Declarations.DbCatasto for one import (fIDImport) and written to a PDF file.
    ''' </summary>
    Public Class PrintVisuraCatastale

        Private Shared ReadOnly Titolo As Font = FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 14)
        Private Shared ReadOnly Sezione As Font = FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 10)
        Private Shared ReadOnly Testo As Font = FontFactory.GetFont(FontFactory.HELVETICA, 9)
        Private Shared ReadOnly Intestazione As Font = FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 8)
        Private Shared ReadOnly Cella As Font = FontFactory.GetFont(FontFactory.HELVETICA, 8)

        ''' <summary>
        ''' Writes the visura of the building to a new file in the temporary folder and returns
        ''' its path. Throws when the import holds no building with that identifier.
        ''' </summary>
        Public Function GetPdfTempFile(ByVal IDImport As Object, ByVal IdentificativoImmobile As Object) As String
            ' Convert.ToInt64 turns a null into 0 and throws on a non-numeric string, so bad input
            ' fails before any connection is opened.
            Dim idImp = Convert.ToInt64(IDImport)
            Dim idImm = Convert.ToInt64(IdentificativoImmobile)
            Dim richiesta, identificativi, dati, indirizzi, intestati As DataTable
            Using cn = Declarations.DbCatasto.GetNewConnection()
                ' The connection is opened only when GetNewConnection did not return it already
                ' open; the Using closes it before any file is written.
                If cn.State <> ConnectionState.Open Then cn.Open()
                identificativi = Leggi(cn, "SELECT SezioneUrbana, Foglio, Numero, Subalterno FROM CAT_FabbricatiIdentificativi WHERE fIDImport=@IDImport AND IdentificativoImmobile=@IdentificativoImmobile", idImp, idImm)
                ' Identifiers are read first so an unknown building stops the call before the
                ' other four queries; with import 7 and building 12 the message names both.
                If identificativi.Rows.Count = 0 Then Throw New ArgumentException(String.Format("Nessun fabbricato con identificativo {0} nella fornitura {1}", idImm, idImp))
                ' This query names no @IdentificativoImmobile, so Leggi binds only @IDImport. The
                ' LEFT JOIN keeps the row when the code has no match in GDT_Comuni, leaving comune
                ' and provincia null.
                richiesta = Leggi(cn, "SELECT GDT_Comuni.comune, GDT_Comuni.provincia, CAT_ImportParametri.ComuneRichiesta, CAT_ImportParametri.DataRichiesta FROM CAT_ImportParametri LEFT JOIN GDT_Comuni ON CAT_ImportParametri.ComuneRichiesta=GDT_Comuni.codice_catastale WHERE CAT_ImportParametri.IDImport=@IDImport", idImp, idImm)
                dati = Leggi(cn, "SELECT Zona, Categoria, Classe, Consistenza, Superficie, RenditaEuro, RenditaLire, Partita, Annotazione, DataRegistrazioneAtti1 FROM CAT_FabbricatiDati WHERE fIDImport=@IDImport AND IdentificativoImmobile=@IdentificativoImmobile", idImp, idImm)
                indirizzi = Leggi(cn, "SELECT CAT_Toponimi.DescrizioneToponimo, CAT_FabbricatiIndirizzi.Indirizzo, CAT_FabbricatiIndirizzi.Civico1 FROM CAT_FabbricatiIndirizzi LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo WHERE CAT_FabbricatiIndirizzi.fIDImport=@IDImport AND CAT_FabbricatiIndirizzi.IdentificativoImmobile=@IdentificativoImmobile", idImp, idImm)
                ' Natural persons and legal entities are merged into one derived table S with the
                ' same columns: a surname becomes Denominazione, and for a legal entity Nome and
                ' DataNascita are NULL while its seat fills LuogoNascitaSede. Matching on both
                ' subject and fIDImport keeps subjects of other imports out.
                intestati = Leggi(cn, "SELECT S.Denominazione, S.Nome, S.CodiceFiscale, S.DataNascita, S.LuogoNascitaSede, CAT_DirittiTipi.DescrizioneDirittto, CAT_Titolarita.QuotaNumeratore, CAT_Titolarita.QuotaDenominatore" &
                                      " FROM (CAT_Titolarita LEFT JOIN CAT_DirittiTipi ON CAT_Titolarita.CodiceDiritto=CAT_DirittiTipi.CodDiritto)" &
                                      " LEFT JOIN (SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.Cognome AS Denominazione, CAT_SoggettiPF.Nome, CAT_SoggettiPF.CodiceFiscale, CAT_SoggettiPF.DataNascita, GDT_Comuni.comune AS LuogoNascitaSede FROM CAT_SoggettiPF LEFT JOIN GDT_Comuni ON CAT_SoggettiPF.LuogoNascita=GDT_Comuni.codice_catastale" &
                                      "            UNION ALL SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.Denominazione, NULL, CAT_SoggettiPG.CodiceFiscale, NULL, GDT_Comuni.comune FROM CAT_SoggettiPG LEFT JOIN GDT_Comuni ON CAT_SoggettiPG.Sede=GDT_Comuni.codice_catastale) S" &
                                      " ON CAT_Titolarita.IdentificativoSoggetto=S.IdentificativoSoggetto AND CAT_Titolarita.fIDImport=S.fIDImport" &
                                      " WHERE CAT_Titolarita.fIDImport=@IDImport AND CAT_Titolarita.IdentificativoImmobile=@IdentificativoImmobile ORDER BY S.Denominazione", idImp, idImm)
            End Using

            ' Eight hex digits of a new Guid make each name distinct, so two extracts of the same
            ' building do not overwrite each other; the file is not deleted here.
            Dim file_ = Path.Combine(Path.GetTempPath(), String.Format("VisuraCatastale_{0}_{1}_{2}.pdf", idImp, idImm, Guid.NewGuid().ToString("N").Substring(0, 8)))
            Scrivi(file_, richiesta, identificativi, dati, indirizzi, intestati)
            Return file_
        End Function

        Private Shared Function Leggi(cn As DbConnection, sql As String, idImport As Long, idImmobile As Long) As DataTable
            Using cmd = cn.CreateCommand()
                cmd.CommandText = sql
                Parametro(cmd, "@IDImport", idImport)
                If sql.Contains("@IdentificativoImmobile") Then Parametro(cmd, "@IdentificativoImmobile", idImmobile)
                Dim dt As New DataTable
                Using r = cmd.ExecuteReader()
                    dt.Load(r)
                End Using
                Return dt
            End Using
        End Function

        ''' <summary>
        ''' Provider-neutral CreateParameter lets Leggi bind values on whatever DbConnection OrmDb
        ''' hands out, without putting them into the SQL text.
        ''' </summary>
        Private Shared Sub Parametro(cmd As DbCommand, nome As String, valore As Object)
            Dim p = cmd.CreateParameter()
            p.ParameterName = nome
            p.Value = valore
            cmd.Parameters.Add(p)
        End Sub

        Private Shared Sub Scrivi(file_ As String, richiesta As DataTable, identificativi As DataTable, dati As DataTable, indirizzi As DataTable, intestati As DataTable)
            Dim doc As New Document(PageSize.A4, 36, 36, 36, 36)
            ' FileMode.Create overwrites an existing file; doc.Close must run before the Using
            ' closes the stream, or the PDF is left unfinished.
            Using fs As New FileStream(file_, FileMode.Create, FileAccess.Write)
                PdfWriter.GetInstance(doc, fs)
                doc.Open()
                doc.Add(New Paragraph("Visura catastale per immobile - Catasto Fabbricati", Titolo))
                ' Only the first request row is used; with none, the comune and request-date lines
                ' are left out instead of failing.
                If richiesta.Rows.Count > 0 Then
                    Dim r = richiesta.Rows(0)
                    doc.Add(New Paragraph(String.Format("Comune di {0} ({1}) - Codice {2}", Valore(r("comune")), Valore(r("provincia")), Valore(r("ComuneRichiesta"))), Testo))
                    doc.Add(New Paragraph("Dati della richiesta del " & Valore(r("DataRichiesta")), Testo))
                End If
                doc.Add(New Paragraph("Data di stampa: " & Date.Now.ToString("dd/MM/yyyy HH:mm"), Testo))

                Titoletto(doc, "Identificativi catastali")
                Tabella(doc, {"Sezione urbana", "Foglio", "Numero", "Subalterno"}, Righe(identificativi, "SezioneUrbana", "Foglio", "Numero", "Subalterno"))

                Titoletto(doc, "Classamento")
                Tabella(doc, {"Zona", "Categoria", "Classe", "Consistenza", "Superficie", "Rendita euro", "Rendita lire", "Partita"},
                        Righe(dati, "Zona", "Categoria", "Classe", "Consistenza", "Superficie", "RenditaEuro", "RenditaLire", "Partita"))
                ' Each classamento row may add its registration date and annotation below the
                ' table; an empty or null value adds nothing.
                For Each r As DataRow In dati.Rows
                    If Valore(r("DataRegistrazioneAtti1")) <> "" Then doc.Add(New Paragraph("Dati derivanti da atto registrato il " & Valore(r("DataRegistrazioneAtti1")), Testo))
                    If Valore(r("Annotazione")) <> "" Then doc.Add(New Paragraph("Annotazione: " & Valore(r("Annotazione")), Testo))
                Next

                Titoletto(doc, "Indirizzo")
                For Each r As DataRow In indirizzi.Rows
                    ' Empty parts are dropped before joining, so a missing civic number gives "VIA
                    ' ROMA" with no trailing space.
                    doc.Add(New Paragraph(String.Join(" ", {Valore(r("DescrizioneToponimo")), Valore(r("Indirizzo")), Valore(r("Civico1"))}.Where(Function(s) s <> "")), Testo))
                Next

                Titoletto(doc, "Intestati")
                ' A holder row gives six cells. A legal entity has only Denominazione in its name
                ' cell. A share of 1 and 2 shows "1/2", and the share cell is empty when either
                ' part is missing.
                Tabella(doc, {"Nominativo o denominazione", "Codice fiscale", "Data di nascita", "Luogo di nascita o sede", "Diritto", "Quota"},
                        intestati.Rows.Cast(Of DataRow).Select(Function(r) New String() {
                            String.Join(" ", {Valore(r("Denominazione")), Valore(r("Nome"))}.Where(Function(s) s <> "")),
                            Valore(r("CodiceFiscale")), Valore(r("DataNascita")), Valore(r("LuogoNascitaSede")), Valore(r("DescrizioneDirittto")),
                            If(Valore(r("QuotaNumeratore")) <> "" AndAlso Valore(r("QuotaDenominatore")) <> "", Valore(r("QuotaNumeratore")) & "/" & Valore(r("QuotaDenominatore")), "")}))
                doc.Close()
            End Using
        End Sub

        Private Shared Sub Titoletto(doc As Document, testo_ As String)
            doc.Add(New Paragraph(testo_, Sezione) With {.SpacingBefore = 10, .SpacingAfter = 4})
        End Sub

        Private Shared Function Righe(dt As DataTable, ParamArray colonne As String()) As IEnumerable(Of String())
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) colonne.Select(Function(c) Valore(r(c))).ToArray())
        End Function

        Private Shared Sub Tabella(doc As Document, intestazioni As String(), righe As IEnumerable(Of String()))
            ' PdfPTable wraps to a new row every intestazioni.Length cells, so each row array must
            ' hold exactly that many values to stay aligned.
            Dim t As New PdfPTable(intestazioni.Length) With {.WidthPercentage = 100}
            For Each h In intestazioni
                t.AddCell(New PdfPCell(New Phrase(h, Intestazione)) With {.BackgroundColor = New BaseColor(230, 230, 230)})
            Next
            For Each riga In righe
                For Each v In riga
                    t.AddCell(New Phrase(v, Cella))
                Next
            Next
            doc.Add(t)
        End Sub

        ''' <summary>
        ''' A null or DBNull value becomes "", a Date becomes dd/MM/yyyy with no time, and anything
        ''' else becomes its trimmed ToString, so " 3 " gives "3".
        ''' </summary>
        Private Shared Function Valore(v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If TypeOf v Is Date Then Return CDate(v).ToString("dd/MM/yyyy")
            Return v.ToString().Trim()
        End Function
    End Class
End Namespace
