' Writes the cross-search summary as an HTML page at Temp\riepricinc.htm under the executable's
' folder and returns that path for display. Riepilogo emits one section per result grid, in the
' numeric order of the section constants, listing the visible columns of each row. Every TARSU row
' gets a nested table of rooms from TarsuDettaglioAmbienti, and every LOCAZIONI row gets a nested
' table of other parties from LocazioniDettaglio. Both helpers query the data through Tarsu and
' Locazioni and write into the same open StreamWriter.
Imports System.IO
Public Class RicercaIncrociata
    ''' <summary>
    ''' Section numbers fix the output order, because Riepilogo writes sections 1 through BONIFICI
    ''' in sequence: Utenze, Locazioni, Successioni, Catasto, ICI, Docfa, Tarsu, Ruolo, Anagrafe,
    ''' Redditi, Bonifici. BONIFICI must stay the highest number.
    ''' </summary>
    Private Const UTENZE = 1
    Private Const SEZ_LOCAZIONI = 2
    Private Const SUCCESSIONI = 3
    Private Const CATASTO = 4
    Private Const ICI = 5
    Private Const SEZ_DOCFA = 6
    Private Const SEZ_TARSU = 7
    Private Const RUOLO = 8
    Private Const ANAGRAFE = 9
    Private Const REDDITI = 10
    Private Const BONIFICI = 11
    ''' <summary>
    ''' Empty 40px cell placed first in every row of the nested detail tables to indent them under
    ''' their parent row.
    ''' </summary>
    Private Const COLONNA_RIENTRANZA As String = "<td style=""width:40px;""></td>"

    ''' <summary>
    ''' Each grid argument feeds one section. A Nothing grid or a missing detail column does not
    ''' stop the report; that section shows "Sezione incompleta" with the error message.
    ''' </summary>
    Public Shared Function Riepilogo(ByVal desc As String, ByVal grdUtenze As DataGridView, ByVal grdLocaz As DataGridView, ByVal grdSucce As DataGridView, ByVal grdReddi As DataGridView, ByVal grdLeICI As DataGridView, ByVal grdTarsu As DataGridView, ByVal grdDocfa As DataGridView, ByVal grdCatas As DataGridView, ByVal grdBonif As DataGridView, ByVal grdAnagr As DataGridView, ByVal grdRuolo As DataGridView) As String

        If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\") Then
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\")
        End If

        ' CreateText replaces any previous report, since every call writes the same file name.
        Dim str As IO.StreamWriter = IO.File.CreateText(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepricinc.htm")

        str.WriteLine("<html>")

        str.WriteLine("<head>")
        str.WriteLine("<style>")
        str.WriteLine("body{")
        str.WriteLine("   margin: 0; ")
        str.WriteLine("   padding: 0;")
        str.WriteLine("}")
        str.WriteLine(".dettaglio{")
        str.WriteLine("   font-size:12px;")
        str.WriteLine("   width:842px;")
        str.WriteLine("}")
        str.WriteLine(".testata{")
        str.WriteLine("   font-size:14px;")
        str.WriteLine("   font-weight:bold;")
        str.WriteLine("   width:842px;")
        str.WriteLine("}")

        str.WriteLine("</style>")
        str.WriteLine("</head>")

        str.WriteLine("<body>")
        str.WriteLine("<table><tr><td style='font-size:20px;width:842px;font-weight:bold;text-align:center;'>")
        str.WriteLine(desc)
        str.WriteLine("</td></tr></table>")

        Dim g As Integer = 1
        ' g runs from 1 to 11, and the Select below maps each number to its title and grid.
        Do While g <= BONIFICI

            ' Per-section Try: an exception ends only the current section, and the loop goes on to
            ' the next one.
            Try
                Dim grigliaSorgente As DataGridView = Nothing
                str.WriteLine("<table class='testata' align='center'>")
                str.WriteLine("<tr><td><hr style=""witdh:100%;"" size=""1""></td></tr>")
                str.WriteLine("<tr><td> - ")
                Select Case g
                    Case UTENZE
                        str.WriteLine("UTENZE")
                        grigliaSorgente = grdUtenze
                    Case SEZ_LOCAZIONI
                        str.WriteLine("LOCAZIONI")
                        grigliaSorgente = grdLocaz
                    Case SUCCESSIONI
                        str.WriteLine("SUCCESSIONI")
                        grigliaSorgente = grdSucce
                    Case REDDITI
                        str.WriteLine("DICHIARAZIONI REDDITI")
                        grigliaSorgente = grdReddi
                    Case ICI
                        str.WriteLine("DICHIARAZIONI ICI")
                        grigliaSorgente = grdLeICI
                    Case SEZ_TARSU
                        str.WriteLine("TARSU")
                        grigliaSorgente = grdTarsu
                    Case SEZ_DOCFA
                        str.WriteLine("DOCFA")
                        grigliaSorgente = grdDocfa
                    Case RUOLO
                        str.WriteLine("RUOLO")
                        grigliaSorgente = grdRuolo
                    Case CATASTO
                        str.WriteLine("CATASTO")
                        grigliaSorgente = grdCatas
                    Case ANAGRAFE
                        str.WriteLine("ANAGRAFE")
                        grigliaSorgente = grdAnagr
                    Case BONIFICI
                        str.WriteLine("BONIFICI")
                        grigliaSorgente = grdBonif
                    Case Else

                End Select
                str.WriteLine("</td></tr></table>")
                str.WriteLine("<table class='dettaglio' align='center'>")

                Dim numColonne As Integer = 0
                Dim nomiColonne As String = "<tr>"
                ' A Nothing grid throws here. An empty grid gets a placeholder row, numColonne
                ' stays 0, and the row loop below writes nothing.
                If grigliaSorgente.RowCount = 0 Then
                    nomiColonne &= "<td>&nbsp;&nbsp;Nessun dato trovato</td>"
                Else
                    For Each colonna As DataGridViewColumn In grigliaSorgente.Columns
                        ' Hidden columns are left out here and in the data rows; numColonne counts
                        ' only visible ones, for the colspan of the detail rows.
                        If colonna.Visible Then
                            nomiColonne &= "<td><b>" & colonna.HeaderText & "</b></td>"
                            numColonne += 1
                        End If
                    Next
                End If
                nomiColonne &= "</tr>"
                str.WriteLine(nomiColonne)

                Dim j As Integer = 0
                For Each riga As DataGridViewRow In grigliaSorgente.Rows
                    str.WriteLine("<tr>")
                    For Each col As DataGridViewColumn In grigliaSorgente.Columns
                        If col.Visible Then
                            ' Cells are read by column name. Convert.ToString turns Nothing and
                            ' DBNull into "", so empty cells print blank.
                            str.WriteLine("<td>" & Convert.ToString(riga.Cells.Item(col.Name).Value) & "</td>")
                        End If
                    Next
                    str.WriteLine("</tr>")
                    ' TARSU rows need a Uiu_Id cell, even in a hidden column. The header row is
                    ' repeated between records so each detail block reads under its own headings.
                    If g = SEZ_TARSU Then
                        str.WriteLine("<tr><td colspan=""" & numColonne.ToString & """>")
                        TarsuDettaglioAmbienti(riga.Cells.Item("Uiu_Id").Value.ToString(), str)
                        str.WriteLine("</td></tr>")
                        ' Example: with 3 rows, the header is repeated after rows 0 and 1 but not
                        ' after row 2.
                        If j < grigliaSorgente.RowCount - 1 Then
                            str.WriteLine(nomiColonne)
                        End If
                    ElseIf g = SEZ_LOCAZIONI Then
                        str.WriteLine("<tr><td colspan=""" & numColonne.ToString & """>")
                        ' IDDati and CodiceFiscale must be non-empty cells; ToString on a Nothing
                        ' value throws and marks the section incomplete.
                        LocazioniDettaglio(riga.Cells.Item("IDDati").Value.ToString(), riga.Cells.Item("CodiceFiscale").Value.ToString(), str)
                        str.WriteLine("</td></tr>")
                        If j < grigliaSorgente.RowCount - 1 Then
                            str.WriteLine(nomiColonne)
                        End If
                    End If
                    j = j + 1
                Next
                str.WriteLine("</table>")

            Catch ex As Exception
                ' Closes the detail table opened before the failure, then reports the message
                ' HTML-encoded in its own table.
                str.WriteLine("</table>")
                str.WriteLine("<table class='dettaglio' align='center'><tr><td><b>Sezione incompleta: " & System.Net.WebUtility.HtmlEncode(ex.Message) & "</b></td></tr></table>")
            End Try



            g += 1
        Loop

        str.WriteLine("</body>")
        str.WriteLine("</html>")

        ' Closing flushes the writer; the returned path is the same one built for CreateText.
        str.Close()
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepricinc.htm"

    End Function

    ''' <summary>
    ''' Writes the rooms of one TARSU unit as a nested table inside the row cell opened by
    ''' Riepilogo.
    ''' </summary>
    Public Shared Sub TarsuDettaglioAmbienti(ByVal uiuId As String, ByVal str As IO.StreamWriter)


        Dim objTarsu As Tarsu = New GALLAREX.Tarsu()
        Dim dt As DataTable = objTarsu.FabbricatiDatiMetriciRicerca(uiuId)
        ' With no rooms, only a line of text goes into the cell and no table is opened.
        If dt.Rows.Count = 0 Then
            str.WriteLine("Nessun ambiente trovato")
            Exit Sub
        End If


        str.WriteLine("<table class='dettaglio' >")
        str.WriteLine("<tr>")
        str.WriteLine(COLONNA_RIENTRANZA)
        str.WriteLine("<td colspan=""4""><b>-DATI METRICI FABBRICATO:</b></td>")
        str.WriteLine("</tr>")

        str.WriteLine("<tr>")
        str.WriteLine(COLONNA_RIENTRANZA)
        str.WriteLine("<td>")
        str.WriteLine("<b>Ambiente</b>")
        str.WriteLine("</td>")
        str.WriteLine("<td>")
        str.WriteLine("<b>Descrizione ambiente</b>")
        str.WriteLine("</td>")
        str.WriteLine("<td>")
        str.WriteLine("<b>Superficie ambiente</b>")
        str.WriteLine("</td>")
        str.WriteLine("<td>")
        str.WriteLine("<b>Altezza</b>")
        str.WriteLine("</td>")
        str.WriteLine("<td>")
        str.WriteLine("<b>Altezza massima</b>")
        str.WriteLine("</td>")
        str.WriteLine("</tr>")

        ' One row per room, each starting with the indent cell, with the five metric fields in
        ' header order.
        For Each verRow As DataRow In dt.Rows
            str.WriteLine("<tr>")
            str.WriteLine(COLONNA_RIENTRANZA)
            str.WriteLine("<td>")
            str.WriteLine(verRow("Ambiente").ToString())
            str.WriteLine("</td>")
            str.WriteLine("<td>")
            str.WriteLine(verRow("DescrizioneAmbiente").ToString())
            str.WriteLine("</td>")
            str.WriteLine("<td>")
            str.WriteLine(verRow("SuperficieA").ToString())
            str.WriteLine("</td>")
            str.WriteLine("<td>")
            str.WriteLine(verRow("Altezza").ToString())
            str.WriteLine("</td>")
            str.WriteLine("<td>")
            str.WriteLine(verRow("AltezzaMax").ToString())
            str.WriteLine("</td>")
            str.WriteLine("</tr>")
        Next

        str.WriteLine("</table>")

    End Sub

    ''' <summary>
    ''' Writes the other parties of one lease record as a nested table inside the row cell opened by
    ''' Riepilogo.
    ''' </summary>
    Public Shared Sub LocazioniDettaglio(ByVal IDDati As String, ByVal codFiscale As String, ByVal str As IO.StreamWriter)

        Dim obj As DataTable = New DataTable()
        ' Looked up by the row's codice fiscale and IDDati through
        ' Locazioni.RicercaIncrociataDettaglio.
        obj = Locazioni.RicercaIncrociataDettaglio(codFiscale, IDDati)
        ' With no other parties, only a text line is written and no table is opened.
        If obj.Rows.Count = 0 Then
            str.WriteLine("Nessun altro soggetto trovato")
            Exit Sub
        End If

        str.WriteLine("<table class='dettaglio' >")
        str.WriteLine("<tr>")
        str.WriteLine(COLONNA_RIENTRANZA)
        str.WriteLine("<td colspan=""4""><b>-ALTRI SOGGETTI:</b></td>")
        str.WriteLine("</tr>")

        str.WriteLine("<tr>")
        str.WriteLine(COLONNA_RIENTRANZA)
        str.WriteLine("<td>")
        str.WriteLine("<b>Tipo soggetto</b>")
        str.WriteLine("</td>")
        str.WriteLine("<td>")
        str.WriteLine("<b>Cod.Fiscale</b>")
        str.WriteLine("</td>")
        str.WriteLine("<td>")
        str.WriteLine("<b>Sesso</b>")
        str.WriteLine("</td>")
        str.WriteLine("<td>")
        str.WriteLine("<b>Citta' Nasc.</b>")
        str.WriteLine("</td>")
        str.WriteLine("<td>")
        str.WriteLine("<b>Prov Nasc.</b>")
        str.WriteLine("</td>")
        str.WriteLine("<td>")
        str.WriteLine("<b>Data Nasc.</b>")
        str.WriteLine("</td>")
        str.WriteLine("</tr>")

        ' One row per party, indented, with six fields in the same order as the headings above.
        For Each verRow As DataRow In obj.Rows
            str.WriteLine("<tr>")
            str.WriteLine(COLONNA_RIENTRANZA)
            str.WriteLine("<td>")
            str.WriteLine(verRow("DescrizioneTipoSoggetto").ToString())
            str.WriteLine("</td>")
            str.WriteLine("<td>")
            str.WriteLine(verRow("CodiceFiscale").ToString())
            str.WriteLine("</td>")
            str.WriteLine("<td>")
            str.WriteLine(verRow("Sesso").ToString())
            str.WriteLine("</td>")
            str.WriteLine("<td>")
            str.WriteLine(verRow("CittaNascita").ToString())
            str.WriteLine("</td>")
            str.WriteLine("<td>")
            str.WriteLine(verRow("ProvinciaNascita").ToString())
            str.WriteLine("</td>")
            str.WriteLine("<td>")
            str.WriteLine(verRow("FDataNascita").ToString())
            str.WriteLine("</td>")
            str.WriteLine("</tr>")
        Next

        str.WriteLine("</table>")

    End Sub
End Class
