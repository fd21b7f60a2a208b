' Builds printable HTML reports of cadastral ownership in a Temp folder beside the running
' executable and returns each file's full path to the caller. Both report functions follow the
' same pattern. Each one creates the folder if needed, overwrites a fixed-named file and writes
' the same style header. Then, for every property row, it calls ImmobileRicercaTitolarita and
' prints a header row, a value row and a nested owners table. The subject report first loads the
' subject and their buildings and land through other Catasto searches, then prints each section.
' Because the file names are fixed, each call replaces the previous report of the same kind.
Imports System.Data.SqlClient
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports Selbevio.Data
Imports Selbevio.Shared.Localization
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.GZip

Partial Public Class Catasto

    ''' <summary>
    ''' Takes land rows already loaded by the caller, plus the import ID they came from, and makes
    ''' one ownership lookup per row. An empty table still yields a valid page with the title and an
    ''' empty bordered table.
    ''' </summary>
    Public Shared Function TerrenoRiepilogoTitolaritaStampa(ByVal fIDImportTerreno As String, ByVal tblTerreno As DataTable) As String
        ' Directory.CreateDirectory also creates any missing parent folders. The check only skips
        ' the call when the folder is already there.
        If Not Directory.Exists(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") Then
            Directory.CreateDirectory(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
        End If
        Dim PercorsoOutput As String
        ' Fixed file name, so a second call overwrites the first report. The subject report uses a
        ' different name, so the two kinds never clobber each other.
        PercorsoOutput = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\" & "riepterreno.html"
        ' False means overwrite rather than append. Encoding.Default is the machine's code page,
        ' and the header below declares the writer's own encoding, so accented headers such as
        ' Qualità print right.
        Dim swFile As StreamWriter = New StreamWriter(PercorsoOutput, False, System.Text.Encoding.Default)
        ' The Try starts only after the writer is open, so Finally always has a writer to close.
        ' If a lookup or a column access throws, the exception passes over Return and the caller
        ' gets no path, only a partly written file.
        Try
        swFile.WriteLine("<html>")
        swFile.WriteLine("<head>")
        swFile.WriteLine("<style>")
        swFile.WriteLine("body")
        swFile.WriteLine("{")
        swFile.WriteLine("margin: 0; ")
        swFile.WriteLine("padding: 0;")
        swFile.WriteLine("}")
        swFile.WriteLine(".testo{font-size:13px;width:800px;}")
        swFile.WriteLine("</style>")
        swFile.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=" & swFile.Encoding.WebName & """ />")
        swFile.WriteLine("<meta http-equiv=""Content-Language"" content=""it"" />")
        swFile.WriteLine("</head>")
        swFile.WriteLine("<body>")
        swFile.WriteLine("<div style=""font-size:16px;"" align=""center""><b>RIEPILOGO TITOLARITA' TERRENO</b></div>")
        swFile.WriteLine("<table class=""testo"" align=""center"" style=""border: solid 1px black;"">")
        Dim tblTitolaritaTerreno As DataTable
        ' One ImmobileRicercaTitolarita call per parcel, so 20 rows mean 20 lookups. All of them
        ' use the same fIDImportTerreno.
        For i As Int32 = 0 To tblTerreno.Rows.Count - 1
            ' The key is IdentificativoImmobile passed through ToString, so a DBNull key becomes
            ' an empty string and is still looked up.
            tblTitolaritaTerreno = ImmobileRicercaTitolarita(fIDImportTerreno, tblTerreno.Rows(i).Item("IdentificativoImmobile").ToString)
            ' The 13-column header is repeated for every parcel rather than written once. The
            ' colspan of 13 in the spanning rows below must match this count, or the nested table
            ' will be misaligned.
            swFile.WriteLine("<tr><td><b>Fog.</b></td><td><b>Num.</b></td><td><b>Sub</b></td><td><b>Qualità</b></td><td><b>Desc.Qualità</b></td><td><b>Classe</b></td><td><b>Ettari</b></td><td><b>Are</b></td><td><b>Centiare</b></td><td><b>RedditoDom.(L)</b></td><td><b>RedditoDom.(€)</b></td><td><b>RedditoAgrar.(L)</b></td><td><b>RedditoAgrar.(€)</b></td></tr>")
            ' Every value goes through ToString, so DBNull prints as an empty cell. Numbers and
            ' dates follow the current culture's formatting.
            swFile.WriteLine("<tr><td>" & tblTerreno.Rows(i).Item("Foglio").ToString & "</td><td>" & tblTerreno.Rows(i).Item("Numero").ToString & "</td><td>" & tblTerreno.Rows(i).Item("Subalterno").ToString & "</td><td>" & tblTerreno.Rows(i).Item("Qualita").ToString & "</td><td>" & tblTerreno.Rows(i).Item("DescrizioneQualita").ToString & "</td><td>" & tblTerreno.Rows(i).Item("Classe").ToString & "</td><td>" & tblTerreno.Rows(i).Item("Ettari").ToString & "</td><td>" & tblTerreno.Rows(i).Item("Are").ToString & "</td><td>" & tblTerreno.Rows(i).Item("Centiare").ToString & "</td><td>" & tblTerreno.Rows(i).Item("RedditoDominicaleLire").ToString & "</td><td>" & tblTerreno.Rows(i).Item("RedditoDominicaleEuro").ToString & "</td><td>" & tblTerreno.Rows(i).Item("RedditoAgrarioLire").ToString & "</td><td>" & tblTerreno.Rows(i).Item("RedditoAgrarioEuro").ToString & "</td></tr>")
            swFile.WriteLine("<tr><td colspan=""13""><hr width=""100%"" size=""1"" color=""black"" align=""center""></td>")
            ' A single cell spanning all 13 columns holds the owners table, so the owners sit
            ' under their parcel inside the outer bordered table.
            swFile.WriteLine("<tr><td colspan=""13"">")
            swFile.WriteLine("<table class=""testo"">")
            ' The leading empty header cell lines up with the "-" marker that starts each owner
            ' row.
            swFile.WriteLine("<tr><td></td><td><b>DataReg.</b></td><td><b>Num.Nota</b></td><td><b>C.Fiscale/P.IVA</b></td><td><b>Denominazione</b></td><td><b>DataNas.</b></td><td><b>Quota%</b></td><td><b>Descrizione Diritto</b></td></tr>")
            ' A parcel with no ownership rows shows only the owners header line.
            For b As Int32 = 0 To tblTitolaritaTerreno.Rows.Count - 1
                swFile.WriteLine("<tr><td>-</td><td>" & tblTitolaritaTerreno.Rows(b).Item("DataReg").ToString & "</td><td>" & tblTitolaritaTerreno.Rows(b).Item("NumNota").ToString & "</td><td>" & tblTitolaritaTerreno.Rows(b).Item("CodiceFiscale").ToString & "</td><td>" & tblTitolaritaTerreno.Rows(b).Item("Denominazione").ToString & "</td><td>" & tblTitolaritaTerreno.Rows(b).Item("DatNas").ToString & "</td><td>" & tblTitolaritaTerreno.Rows(b).Item("Quota").ToString & "</td><td>" & tblTitolaritaTerreno.Rows(b).Item("DescrizioneDirittto").ToString & "</td></tr>")
            Next
            swFile.WriteLine("</table>")
            swFile.WriteLine("</td></tr>")
            ' The size 2 rule closes a parcel, while the size 1 rule above separates a parcel's
            ' data from its owners.
            swFile.WriteLine("<tr><td colspan=""13""><hr width=""100%"" size=""2"" color=""black"" align=""center""></td>")
        Next
        swFile.WriteLine("</table>")
        swFile.WriteLine("</body>")
        swFile.WriteLine("</html>")
        Finally
            ' Close flushes the buffered text to disk, so the returned file is complete when the
            ' caller opens it.
            swFile.Close()
        End Try
        Return PercorsoOutput
    End Function

    ''' <summary>
    ''' Buildings and land are identified by separate import IDs, and each list and each ownership
    ''' lookup uses the ID that matches its own kind of property. The subject's ownership rows also
    ''' list any co-owners, because the lookups are made per property, not per subject.
    ''' </summary>
    Public Shared Function IntestatarioRiepilogoImmobiliTitolaritaStampa(ByVal fIDImportFabbricati As String, ByVal fIDImportTerreni As String, ByVal identificativoSoggetto As String) As String
        If Not Directory.Exists(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") Then
            Directory.CreateDirectory(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
        End If
        Dim PercorsoOutput As String
        PercorsoOutput = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\" & "riepintestatario.html"
        Dim swFile As StreamWriter = New StreamWriter(PercorsoOutput, False, System.Text.Encoding.Default)
        Try
        ' One table variable is reassigned for every property in both the buildings loop and the
        ' land loop. It never carries rows from one property into the next.
        Dim tblTitolaritaSoggetto As DataTable
        swFile.WriteLine("<html>")
        swFile.WriteLine("<head>")
        swFile.WriteLine("<style>")
        swFile.WriteLine("body")
        swFile.WriteLine("{")
        swFile.WriteLine("margin: 0; ")
        swFile.WriteLine("padding: 0;")
        swFile.WriteLine("}")
        swFile.WriteLine(".testo{font-size:13px;width:800px;}")
        swFile.WriteLine("</style>")
        swFile.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=" & swFile.Encoding.WebName & """ />")
        swFile.WriteLine("<meta http-equiv=""Content-Language"" content=""it"" />")
        swFile.WriteLine("</head>")
        swFile.WriteLine("<body>")

        Dim tblDettaglioIntestatario As DataTable
        Dim tblDettaglioIntestatarioImmobiliFabbricati As DataTable
        Dim tblDettaglioIntestatarioImmobiliTerreni As DataTable
        ' IntestarioRicerca takes the land import ID before the buildings one, the reverse of this
        ' method's own parameters, so keep that order when editing. Every other argument is an
        ' empty string or 0, which leaves identificativoSoggetto as the only non-empty value.
        tblDettaglioIntestatario = IntestarioRicerca(fIDImportTerreni, fIDImportFabbricati, "", "", "", 0, "", "", "", identificativoSoggetto)
        tblDettaglioIntestatarioImmobiliFabbricati = IntestatarioRicercaImmobiliFabbricati(fIDImportFabbricati, identificativoSoggetto)
        tblDettaglioIntestatarioImmobiliTerreni = IntestatarioRicercaImmobiliTerreni(fIDImportTerreni, identificativoSoggetto)
        swFile.WriteLine("<div style=""font-size:16px;"" align=""center""><b>RIEPILOGO IMMOBILI/TITOLARITA SOGGETTO</b></div>")
        swFile.WriteLine("<div align=""center""><b>-DATI SOGGETTO:</b></div>")
        swFile.WriteLine("<table class=""testo"" align=""center"" style=""border: solid 1px black;"">")
        swFile.WriteLine("<tr><td><b>Cod.Fiscale/P.IVA</b></td><td><b>Denominazione</b></td><td><b>Data nascita</b></td><td><b>Comune Nascita/Sede</b></td><td><b>Prov.</b></td><td><b>Indicazioni Supp.</b></td></tr>")
        ' Rows(0) assumes the search returned at least one row. With no rows, the indexer throws,
        ' and the Finally closes a file that holds only the page header. Only the first row is
        ' printed, even if more were returned.
        swFile.WriteLine("<tr><td>" & tblDettaglioIntestatario.Rows(0).Item("CodiceFiscale").ToString & "</td><td>" & tblDettaglioIntestatario.Rows(0).Item("Denominazione").ToString & "</td><td>" & tblDettaglioIntestatario.Rows(0).Item("DataNas").ToString & "</td><td>" & tblDettaglioIntestatario.Rows(0).Item("ComuneNascitaSede").ToString & "</td><td>" & tblDettaglioIntestatario.Rows(0).Item("provincia").ToString & "</td><td>" & tblDettaglioIntestatario.Rows(0).Item("IndicazioniSupplementari").ToString & "</td></tr>")
        swFile.WriteLine("</table>")
        swFile.WriteLine("<div align=""center""><b>-DATI FABBRICATI:</b></div>")
        ' When there are no buildings, a plain text line replaces the bordered table, so no empty
        ' table appears.
        If tblDettaglioIntestatarioImmobiliFabbricati.Rows.Count = 0 Then
            swFile.WriteLine("<div align=""center"">Informazioni non presenti</div>")
        Else
            swFile.WriteLine("<table class=""testo"" align=""center"" style=""border: solid 1px black;"">")
            For i As Int32 = 0 To tblDettaglioIntestatarioImmobiliFabbricati.Rows.Count - 1
                ' Building identifiers are looked up against fIDImportFabbricati. Passing the land
                ' ID here would search the wrong import.
                tblTitolaritaSoggetto = ImmobileRicercaTitolarita(fIDImportFabbricati, tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("IdentificativoImmobile").ToString)
                ' Buildings use 11 columns, so the spanning rows in this loop use colspan 11, not
                ' the 13 used for land.
                swFile.WriteLine("<tr><td><b>Sez.</b></td><td><b>Fog.</b></td><td><b>Num</b></td><td><b>Sub</b></td><td><b>Indirizzo</b></td><td><b>Cat.</b></td><td><b>Classe</b></td><td><b>Consist.</b></td><td><b>Sup</b></td><td><b>Rendita(L)</b></td><td><b>Rendita(€)</b></td></tr>")
                swFile.WriteLine("<tr><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("SezioneUrbana").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("Foglio").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("Numero").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("Subalterno").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("IndirizImmobile").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("Categoria").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("Classe").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("Consistenza").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("Superficie").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("RenditaLire").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliFabbricati.Rows(i).Item("RenditaEuro").ToString & "</td></tr>")
                swFile.WriteLine("<tr><td colspan=""11""><hr width=""100%"" size=""1"" color=""black"" align=""center""></td>")
                swFile.WriteLine("<tr><td colspan=""11"">")
                swFile.WriteLine("<table class=""testo"">")
                swFile.WriteLine("<tr><td></td><td><b>DataReg.</b></td><td><b>Num.Nota</b></td><td><b>C.Fiscale/P.IVA</b></td><td><b>Denominazione</b></td><td><b>DataNas.</b></td><td><b>Quota%</b></td><td><b>Descrizione Diritto</b></td></tr>")
                ' A building with no ownership rows shows only the owners header line.
                For B As Int32 = 0 To tblTitolaritaSoggetto.Rows.Count - 1
                    swFile.WriteLine("<tr><td>-</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("DataReg").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("NumNota").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("CodiceFiscale").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("Denominazione").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("DatNas").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("Quota").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("DescrizioneDirittto").ToString & "</td></tr>")
                Next
                swFile.WriteLine("</table>")
                swFile.WriteLine("</td></tr>")
                swFile.WriteLine("<tr><td colspan=""11""><hr width=""100%"" size=""2"" color=""black"" align=""center""></td>")
            Next
            swFile.WriteLine("</table>")
        End If

        ' The land section repeats the layout of TerrenoRiepilogoTitolaritaStampa, with 13
        ' columns. Changes to one should be mirrored in the other.
        swFile.WriteLine("<div align=""center""><b>-DATI TERRENI:</b></div>")
        If tblDettaglioIntestatarioImmobiliTerreni.Rows.Count = 0 Then
            swFile.WriteLine("<div align=""center"">Informazioni non presenti</div>")
        Else
            swFile.WriteLine("<table class=""testo"" align=""center"" style=""border: solid 1px black;"">")
            For i As Int32 = 0 To tblDettaglioIntestatarioImmobiliTerreni.Rows.Count - 1
                ' Land identifiers are looked up with fIDImportTerreni, matching the import that
                ' IntestatarioRicercaImmobiliTerreni read them from.
                tblTitolaritaSoggetto = ImmobileRicercaTitolarita(fIDImportTerreni, tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("IdentificativoImmobile").ToString)
                swFile.WriteLine("<tr><td><b>Fog.</b></td><td><b>Num.</b></td><td><b>Sub</b></td><td><b>Qualità</b></td><td><b>Desc.Qualità</b></td><td><b>Classe</b></td><td><b>Ettari</b></td><td><b>Are</b></td><td><b>Centiare</b></td><td><b>RedditoDom.(L)</b></td><td><b>RedditoDom.(€)</b></td><td><b>RedditoAgrar.(L)</b></td><td><b>RedditoAgrar.(€)</b></td></tr>")
                swFile.WriteLine("<tr><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("Foglio").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("Numero").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("Subalterno").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("Qualita").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("DescrizioneQualita").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("Classe").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("Ettari").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("Are").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("Centiare").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("RedditoDominicaleLire").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("RedditoDominicaleEuro").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("RedditoAgrarioLire").ToString & "</td><td>" & tblDettaglioIntestatarioImmobiliTerreni.Rows(i).Item("RedditoAgrarioEuro").ToString & "</td></tr>")
                swFile.WriteLine("<tr><td colspan=""13""><hr width=""100%"" size=""1"" color=""black"" align=""center""></td>")
                swFile.WriteLine("<tr><td colspan=""13"">")
                swFile.WriteLine("<table class=""testo"">")
                swFile.WriteLine("<tr><td></td><td><b>DataReg.</b></td><td><b>Num.Nota</b></td><td><b>C.Fiscale/P.IVA</b></td><td><b>Denominazione</b></td><td><b>DataNas.</b></td><td><b>Quota%</b></td><td><b>Descrizione Diritto</b></td></tr>")
                For B As Int32 = 0 To tblTitolaritaSoggetto.Rows.Count - 1
                    swFile.WriteLine("<tr><td>-</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("DataReg").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("NumNota").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("CodiceFiscale").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("Denominazione").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("DatNas").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("Quota").ToString & "</td><td>" & tblTitolaritaSoggetto.Rows(B).Item("DescrizioneDirittto").ToString & "</td></tr>")
                Next
                swFile.WriteLine("</table>")
                swFile.WriteLine("</td></tr>")
                swFile.WriteLine("<tr><td colspan=""13""><hr width=""100%"" size=""2"" color=""black"" align=""center""></td>")
            Next
            swFile.WriteLine("</table>")
        End If

        ' The page closes after both sections, whichever of them printed the placeholder text.
        swFile.WriteLine("</body>")
        swFile.WriteLine("</html>")
        Finally
            ' Closing in Finally releases the file even on failure, so a later call can open the
            ' same path again.
            swFile.Close()
        End Try
        Return PercorsoOutput
    End Function

#Region "Delegati e Eventi"
    ''' <summary>
    ''' Callback signature that carries a message text together with a file-name prefix and a path.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal fileNameParteIniziale As String, ByVal path As String)
#End Region

#Region "Test"
    ''' <summary>
    ''' Each member has an explicit value, so the numeric codes stay the same if members are
    ''' reordered. Any code that stores or compares these as integers depends on those values.
    ''' </summary>
    Public Enum StatoControllo
        Ok = 0
        Importato = 1
        FileNonImportabile = 2
        FileMancanti = 3
    End Enum

    ''' <summary>
    ''' Two members. AnciCNC is 0, so an unassigned variable of this type defaults to it.
    ''' </summary>
    Public Enum TipoFlussoGestionaleICI
        AnciCNC = 0
        PiuTipologieFile = 1
    End Enum

    ''' <summary>
    ''' Terreno is 0, so an unassigned TipoImmobile defaults to Terreno, not Fabbricato.
    ''' </summary>
    Public Enum TipoImmobile
        Terreno = 0
        Fabbricato = 1
    End Enum

    ''' <summary>
    ''' The values start at 1, so an unassigned variable of this type holds 0, which matches no
    ''' member. Only explicit assignment gives one of the five record types.
    ''' </summary>
    Public Enum FabbricatiTipoRecord
        Dati = 1
        Identificativi = 2
        Indirizzi = 3
        UtilitaComuni = 4
        RecordRiserve = 5
    End Enum
    ''' <summary>
    ''' The values also start at 1, so the default 0 matches no member. Deduzioni, Riserve and
    ''' Porzioni each have a different number from the buildings record types with the same
    ''' position.
    ''' </summary>
    Public Enum TerreniTipoRecord
        Dati = 1
        Deduzioni = 2
        Riserve = 3
        Porzioni = 4
    End Enum

#End Region

End Class
