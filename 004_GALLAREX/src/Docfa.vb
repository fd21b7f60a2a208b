''' <summary>
''' Gives access to the Docfa data bank. Its query methods build SQL text over tables whose names
''' come from Sincronizzazione.MappaTabella, or over the fixed Schede and DatiCensuari names, run it
''' through DBDocfa.ExecQry and return the DataTable. File paths come from two roots. The first is
''' the folder of DBDocfa.DatabaseName, where Archivio\&lt;import id&gt; holds the imported .DAT
''' files and a Planimetrie subfolder of .tif images. The second is the entry assembly folder, whose
''' Temp subfolder receives working copies. MostraPlanimetria opens a .tif in the Windows image
''' viewer. MostraPDFDocfa copies a .DAT into Temp and converts it on a background thread, which
''' then opens the resulting PDF.
''' </summary>
Public Class Docfa


    Public Const PasswordDB As String = "<DOCFA_DB_PASSWORD>"
    Public Const ID_PRODOTTO As String = "6"
    ''' <summary>
    ''' Folder name appended to the drive root by PathConverterPdf, where DocfaPDF.exe is looked up.
    ''' </summary>
    Private Const PATH_CONVERTER_PDF As String = "PDFConverter"

    ''' <summary>
    ''' Archive layout under PathFile: Archivio\&lt;IDImport&gt;\ holds the .DAT files, and its
    ''' Planimetrie subfolder holds the .tif floor-plan images.
    ''' </summary>
    Public Const NOME_CARTELLA_ARCHIVIO As String = "Archivio"
    Public Const NOME_CARTELLA_IMMAGINI_PLANIMETRIE As String = "Planimetrie"
    Public Const ESTENSIONE_IMMAGINI_PLANIMETRICHE As String = ".tif"

    ''' <summary>
    ''' Declared without As, so the property is Object; callers wrap it in CStr before using it as a
    ''' path.
    ''' </summary>
    Public Shared ReadOnly Property PathConverterPdf
        Get
            ' GetDirectoryRoot returns the root with its trailing separator. An executable in
            ' C:\App\bin therefore gives "C:\" & "PDFConverter" = "C:\PDFConverter", so the
            ' converter sits at the drive root, not beside the program.
            Return System.IO.Directory.GetDirectoryRoot((System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location))) & PATH_CONVERTER_PDF
        End Get
    End Property

    ''' =========================================================================
    ''' <summary>
    ''' esegue query tabella
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' =========================================================================    
    Public Shared Function RicercaCodiceFiscale(ByVal colonneElenco As String, _
                                                ByVal colonneOrdinamento As String, _
                                                ByVal FiltroIntestatarioCodiceFiscale As String, _
                                                ByVal filtroPeriodoRiferimento As String) As DataTable

        ' Stays Nothing unless ExecQry assigns it; whatever it holds afterwards is returned.
        Dim elencoDichiarazioniDocfa As DataTable = Nothing
        Dim StrSQL As String

        '' tabella DocfaIndicizzazione
        Dim DocfaInd As String = Sincronizzazione.MappaTabella("DocfaIndicizzazione", Sincronizzazione.BancaDati.Docfa)
        '' tabella TipoVariazione
        Dim Variazione As String = Sincronizzazione.MappaTabella("TipoVariazione", Sincronizzazione.BancaDati.Docfa)
        '' tabella intestati
        Dim Intestati As String = Sincronizzazione.MappaTabella("Intestati", Sincronizzazione.BancaDati.Docfa)

        ' colonneElenco is inserted verbatim. It must be a valid select list, qualified with the
        ' mapped table names where columns are ambiguous.
        StrSQL = "  SELECT " & colonneElenco

        '' from e join
        StrSQL &= " FROM ( " & DocfaInd
        ' The first join is wrapped in parentheses so the second LEFT JOIN attaches to its result.
        ' LEFT joins keep declarations with no matching variation type or owner, with NULL in
        ' those columns. Each owner in Intestati adds a row, so a declaration with two owners
        ' appears twice.
        StrSQL &= "        LEFT JOIN " & Variazione & "  ON " & DocfaInd & ".TipoOperazione = " & Variazione & ".CodiceVariazione) "
        StrSQL &= "        LEFT JOIN " & Intestati & "       ON " & DocfaInd & ".fIDImportIDDocfa = " & Intestati & ".fIDImportIDDocfa "

        '' condizione where
        StrSQL &= " WHERE 1=1 "

        ' The preceding WHERE 1=1 lets every optional filter start with AND. A blank filter adds
        ' nothing, but a Nothing argument would throw on Trim, so callers pass "".
        If FiltroIntestatarioCodiceFiscale.Trim <> "" Then
            ' Substring match: "RSS" matches any codice fiscale containing RSS anywhere.
            StrSQL &= " AND " & Intestati & ".CodiceFiscale LIKE " & DBDocfa.fStr("%" & FiltroIntestatarioCodiceFiscale & "%")
        End If

        If filtroPeriodoRiferimento.Trim <> "" Then
            ' Only a leading wildcard, so this is an ends-with match: "2010" matches a
            ' PeriodoRiferimento ending in 2010 but not "2010/1".
            StrSQL &= " AND " & DocfaInd & ".PeriodoRiferimento LIKE " & DBDocfa.fStr("%" & filtroPeriodoRiferimento)
        End If

        '' colonne di ordinamento
        If colonneOrdinamento.Trim <> "" Then
            ' Inserted verbatim like the select list; blank means the database's own order.
            StrSQL &= " ORDER BY " & colonneOrdinamento
        End If

        '' esecuzione query
        Call DBDocfa.ExecQry(StrSQL, elencoDichiarazioniDocfa)

        Return elencoDichiarazioniDocfa

    End Function

    ''' <summary>
    ''' Returns a fixed column layout, one row per distinct unit and owner pair. The cadastral and
    ''' name filters narrow it, and each blank filter is ignored.
    ''' </summary>
    Public Function RicercaIncrociata(ByVal CFPiva As String, ByVal CognDenom As String, _
                                             ByVal indirizzo As String, ByVal sez As String, _
                                             ByVal fog As String, ByVal num As String, _
                                             ByVal denomin As String, _
                                             ByVal subAlt As String) As DataTable

        Dim objDT As DataTable = Nothing
        Dim StrSQL As String
        Dim DocfaInd As String 'nome tabella docfa
        Dim Variazione As String 'nome tabella docfa
        Dim Intestati As String 'nome tabella docfa

        DocfaInd = Sincronizzazione.MappaTabella("DocfaIndicizzazione", Sincronizzazione.BancaDati.Docfa)
        Variazione = Sincronizzazione.MappaTabella("TipoVariazione", Sincronizzazione.BancaDati.Docfa)
        Intestati = Sincronizzazione.MappaTabella("Intestati", Sincronizzazione.BancaDati.Docfa)


        ' DISTINCT removes the duplicates the joins can produce. A NULL Denominatore or Civico
        ' becomes an empty string, and IndirizzoIncrocio is Indirizzo, a space, then Civico. The
        ' constant counters mark each row as one Docfa hit: NumeroDocfa is 1 and every other
        ' source count is 0.
        StrSQL = "  SELECT DISTINCT " & DocfaInd & ".Sezione, " & DocfaInd & ".Foglio, " & DocfaInd & ".Numero," & DBDocfa.ValueIfNull(DocfaInd & ".Denominatore", "''") & ", " & DocfaInd & ".Subalterno, " & DBDocfa.Concat(DocfaInd & ".Indirizzo", "' '", DBDocfa.ValueIfNull(DocfaInd & ".Civico", "''", True)) & " AS IndirizzoIncrocio ," & Intestati & ".CodiceFiscale AS CFPIVA," & Intestati & ".Denominazione,0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,1 AS NumeroDocfa,0 AS NumeroRuolo,0 AS NumeroAnagrafe,0 AS NumeroCatasto "
        StrSQL &= " FROM ( " & DocfaInd
        StrSQL &= "        LEFT JOIN " & Variazione & "  ON " & DocfaInd & ".TipoOperazione = " & Variazione & ".CodiceVariazione) "
        StrSQL &= "        LEFT JOIN " & Intestati & "       ON " & DocfaInd & ".fIDImportIDDocfa = " & Intestati & ".fIDImportIDDocfa "

        StrSQL &= " WHERE 1=1 "

        ' Codice fiscale and denomination are substring matches; sezione, foglio, numero and
        ' subalterno below are exact string matches.
        If CFPiva.Trim <> "" Then
            StrSQL &= " AND " & Intestati & ".CodiceFiscale LIKE " & DBDocfa.fStr("%" & CFPiva & "%")
        End If

        If CognDenom.Trim <> "" Then
            StrSQL &= " AND " & Intestati & ".Denominazione LIKE  " & DBDocfa.fStr("%" & CognDenom & "%")
        End If

        If sez.Trim <> "" Then
            StrSQL &= " AND " & DocfaInd & ".Sezione = " & DBDocfa.fStr(sez)
        End If

        If fog.Trim <> "" Then
            StrSQL &= " AND " & DocfaInd & ".Foglio = " & DBDocfa.fStr(fog)
        End If

        If num.Trim <> "" Then
            StrSQL &= " AND " & DocfaInd & ".Numero = " & DBDocfa.fStr(num)
        End If

        If denomin.Trim <> "" Then
            ' Denominatore is compared as a number through fNum, unlike the quoted fields, so
            ' denomin must be numeric text.
            StrSQL &= " AND " & DocfaInd & ".Denominatore = " & DBDocfa.fNum(denomin)
        End If

        If subAlt.Trim <> "" Then
            StrSQL &= " AND " & DocfaInd & ".Subalterno = " & DBDocfa.fStr(subAlt)
        End If

        If indirizzo.Trim <> "" Then
            ' Filters on the same concatenation shown as IndirizzoIncrocio. With Indirizzo "VIA
            ' ROMA" and Civico 12, the text is "VIA ROMA 12", so a search for "ROMA 1" matches.
            StrSQL &= " AND " & DBDocfa.Concat(DocfaInd & ".Indirizzo", "' '", DBDocfa.ValueIfNull(DocfaInd & ".Civico", "''", True)) & " LIKE  " & DBDocfa.fStr("%" & indirizzo & "%")
        End If

        '' esecuzione query
        DBDocfa.ExecQry(StrSQL, objDT)

        Return objDT

    End Function

    ''' <summary>
    ''' Ricerca gli immobili caricati da un dato idimport
    ''' </summary>
    ''' <returns></returns>
    Public Function RicercaPlanimetrie(ByVal colonneElenco As String, _
                                       ByVal colonneOrdinamento As String, _
                                       ByVal filtroIDImportIDDocfa As String) As DataTable

        ' Schede and DatiCensuari are used by their literal names, without MappaTabella.
        Dim risultati As DataTable = Nothing
        Dim StrSQL As String

        StrSQL = "  SELECT " & colonneElenco

        '' from e join
        StrSQL &= " FROM Schede "
        ' Joined on both the unit identifier and the import id, so census data is matched only
        ' within the same import; schede without census rows are kept.
        StrSQL &= "            LEFT JOIN DatiCensuari ON (Schede.IdentificativoImmobile = DatiCensuari.IdentificativoImmobile) "
        StrSQL &= "                                        AND (Schede.fIDImportIDDocfa = DatiCensuari.fIDImportIDDocfa) "

        '' condizione where
        StrSQL &= " WHERE 1=1 "

        '' filtro per id import
        If filtroIDImportIDDocfa.Trim <> "" Then
            ' With a blank filter, schede from every import are returned.
            StrSQL &= " AND Schede.fIDImportIDDocfa=" & DB.fStr(filtroIDImportIDDocfa)
        End If

        '' colonne di ordinamento
        If colonneOrdinamento.Trim <> "" Then
            StrSQL &= " ORDER BY " & colonneOrdinamento
        End If

        '' esecuzione query
        Call DBDocfa.ExecQry(StrSQL, risultati)

        Return risultati

    End Function

    ''' <summary>
    ''' restituisce il path di apertura della app Docfa (path del database)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property PathFile() As String
        Get
            ' Example: a DatabaseName of C:\Dati\docfa.mdb gives C:\Dati, the root of the Archivio
            ' folder.
            Return System.IO.Path.GetDirectoryName(DBDocfa.DatabaseName)
        End Get
    End Property

    ''' <summary>
    ''' Opens one floor-plan image full screen and returns without waiting for the viewer to close.
    ''' </summary>
    Public Sub MostraPlanimetria(ByVal IDImport As String, ByVal nomeFilePlanimetrico As String, ByVal numScheda As String)

        '' composizione del nome file
        '' path / archivio / id acquisizione / planimetrie / file radice estensione
        Dim FileApri As String

        ' Example: PathFile C:\Dati, IDImport 15, file ABC and scheda 7 give
        ' C:\Dati\Archivio\15\Planimetrie\ABC.007.tif. PadLeft only pads, so a scheda of 1234
        ' stays four digits.
        FileApri = PathFile & "\" & NOME_CARTELLA_ARCHIVIO & "\" & IDImport & "\" & NOME_CARTELLA_IMMAGINI_PLANIMETRIE & "\" & nomeFilePlanimetrico & "." & numScheda.PadLeft(3, "0"c) & ESTENSIONE_IMMAGINI_PLANIMETRICHE

        '' controllo esistenza file
        If Not System.IO.File.Exists(FileApri) Then
            ' Fails before any process starts, so the caller sees the missing path in the message.
            Throw New System.Exception("File planimetrico " & FileApri & " non trovato")
        End If

        '' esecuzione 
        Dim win As New System.Diagnostics.Process()

        win.StartInfo = New System.Diagnostics.ProcessStartInfo()
        ' rundll32 calls the ImageView_Fullscreen entry of shimgvw.dll from the system directory,
        ' passing the image path after a space.
        win.StartInfo.FileName = "rundll32.exe"
        win.StartInfo.Arguments = System.IO.Path.Combine(Environment.SystemDirectory, "shimgvw.dll")
        win.StartInfo.Arguments += ",ImageView_Fullscreen"
        win.StartInfo.Arguments += " " & FileApri

        win.StartInfo.UseShellExecute = False
        win.StartInfo.Verb = "open"
        win.Start()
        ' Dispose only releases this Process object's resources; the viewer keeps running.
        win.Dispose()

    End Sub

    ''' <summary>
    ''' Copies a declaration's .DAT into Temp and starts its PDF conversion. The method returns as
    ''' soon as the worker thread starts; the PDF opens later.
    ''' </summary>
    Public Sub MostraPDFDocfa(ByVal IDImport As String, ByVal ProtocolloDocfa As String)

        '' composizione del nome file sorgente
        '' path / archivio / id acquisizione / docfa.dat
        Dim FileSource As String
        ' Example: IDImport 15 and protocol P123 give PathFile\Archivio\15\P123.DAT.
        FileSource = PathFile & "\" & NOME_CARTELLA_ARCHIVIO & "\" & IDImport & "\" & ProtocolloDocfa & ".DAT"


        ''composizione dei nomi temp 
        Dim FileTemp As String
        Dim FileDatTemp As String
        ' FileTemp is the working copy of the .DAT. FileDatTemp, despite its name, is the PDF path
        ' this code expects the conversion to produce next to it.
        FileTemp = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\" & ProtocolloDocfa & ".DAT"
        FileDatTemp = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\" & ProtocolloDocfa & ".PDF"

        '' controllo esistenza file
        If Not System.IO.File.Exists(FileSource) Then
            Throw New System.Exception("Impossibile trovare il file " & FileSource & " per cui generare il DOCFA")
        End If

        ' Temp is created on demand; File.Copy below overwrites an earlier copy with the same
        ' protocol.
        If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location) & "\Temp") Then
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location) & "\Temp")
        End If

        '' copio il dat in Temp
        System.IO.File.Copy(FileSource, FileTemp, True)

        Dim converter As New System.Diagnostics.ProcessStartInfo()
        converter.FileName = System.IO.Path.Combine(CStr(PathConverterPdf), "DocfaPDF.exe")
        ' Quoted so a path containing spaces reaches the converter as one argument.
        converter.Arguments = """" & FileTemp & """"
        converter.WorkingDirectory = CStr(PathConverterPdf)
        converter.UseShellExecute = False
        converter.CreateNoWindow = True
        converter.WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden

        Try
            ' Deleting the old PDF first means the file opened later can only come from this run.
            ' If conversion produces nothing, the open fails and the user is told. A file that
            ' cannot be deleted, for example one still open in a viewer, aborts with "File PDF in
            ' uso".
            If System.IO.File.Exists(FileDatTemp) Then
                System.IO.File.Delete(FileDatTemp)
            End If
        Catch ex As Exception
            Throw New System.Exception("File PDF in uso")
        End Try

        ' Local copy captured by the lambda running on the new thread.
        Dim filePdf As String = FileDatTemp
        Dim esecuzione As New System.Threading.Thread(Sub() ConvertiEApriPdf(converter, filePdf))
        ' The thread waits on the converter instead of the caller, and as a background thread it
        ' does not keep the application alive on exit.
        esecuzione.IsBackground = True
        esecuzione.Start()

    End Sub

    ''' <summary>
    ''' Runs the converter to completion, then opens the PDF path with the system's default handler.
    ''' </summary>
    Private Shared Sub ConvertiEApriPdf(ByVal converter As System.Diagnostics.ProcessStartInfo, ByVal filePdf As String)
        Try
            Using conv As System.Diagnostics.Process = System.Diagnostics.Process.Start(converter)
                ' Waiting for exit ensures the PDF is fully written before it is opened.
                conv.WaitForExit()
            End Using
            System.Diagnostics.Process.Start(filePdf)
        Catch ex As Exception
            ' Catching here keeps the exception from escaping the worker thread, which would end
            ' the process; the failure is reported with MsgBox instead.
            MsgBox("Impossibile generare o aprire il PDF " & filePdf & ": " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub


End Class
