' Backs the screens that browse imported cadastral supplies. The search and lookup functions build
' a SQL string from caller-supplied column lists, ordering text and filter values, pass it to
' DB.ExecQry together with a DataTable variable, and return that variable. The searches over DOCFA
' declarations, never-declared buildings (FMD) and per-declaration detail tables share one
' pattern: a fixed FROM clause, then WHERE 1=1, then one AND clause for each non-blank filter. The
' Archivio folder under ProductConfiguration.Current.PathFile, with one subfolder per import id,
' is shared state: EliminaFlusso deletes a subfolder, and the Mostra methods read PDF, .DAT and
' TIFF files from it and start external programs to show them.
Imports System.IO
Imports System.Reflection
Imports LicenseManager

Public Class DocfaEsplora

    ''' <summary>
    ''' Folder name that PathConverterPdf appends to the drive root of the running executable.
    ''' </summary>
    Const PATH_CONVERTER_PDF = "PDFConverter"

    '14/12/2011
    Public Shared ReadOnly Property PathConverterPdf
        Get
            ' GetDirectoryRoot already ends with a separator. For an executable in C:\Prog\App the
            ' value is "C:\" & "PDFConverter" = "C:\PDFConverter", whatever folder depth the
            ' executable sits at.
            Return IO.Directory.GetDirectoryRoot(IO.Path.GetDirectoryName( _
                     [Assembly].GetEntryAssembly().Location)) & _
                   PATH_CONVERTER_PDF
        End Get
    End Property


    Public Function OttieniRiepilogoFlussi() As DataTable
        Dim SQL As String
        Dim Tabella As DataTable = Nothing

        ' The INNER JOIN keeps only imports whose fIDTipoImport matches a TipoImport row; the type
        ' description is returned alongside the counters, and the list is ordered by extraction
        ' date.
        SQL = "  SELECT IDImport,PeriodoRiferimento,CodiceCatastale,DataEstrazione,NumeroUiuEstratte,NumeroUiuDatiMetrici,NumeroUiuSchedePlanimetriche,NumeroRecordFileDM,NumeroRecordFileSC,NumeroFileArchivioPL,DescrizioneTipoImport "
        SQL = SQL & " FROM ImportDocfa "
        SQL = SQL & "     INNER JOIN TipoImport ON ImportDocfa.fIDTipoImport=TipoImport.IDTipoImport "
        SQL = SQL & " ORDER BY DataEstrazione"
        DB.ExecQry(SQL, Tabella)
        Return Tabella
    End Function

    ''' <summary>
    ''' Removes one import together with its child rows and its archive folder. Which tables are
    ''' cleared depends on the import type stored on the ImportDocfa row; a type matching none of
    ''' the three branches leaves everything untouched.
    ''' </summary>
    Public Sub EliminaFlusso(ByVal idflusso As String)
        Dim Tabella As DataTable = Nothing

        ' The type is read before any delete, because the ImportDocfa row that holds it is removed
        ' inside each branch. Only the first row is used, so the id must exist in ImportDocfa or
        ' Rows(0) fails.
        DB.ExecQry("SELECT fIDTipoImport FROM ImportDocfa WHERE IDImport=" & DB.fnum(idflusso), Tabella)
        ' The stored type is turned into text and then into a Double so it can be compared with
        ' the DocfaImport.TipoImport values.
        If CDbl(Tabella.Rows(0)("fIDTipoImport").ToString) = DocfaImport.TipoImport.File Then ' DOCFA
            DB.ExecQry("DELETE FROM Annotazioni WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM BeniComuniNonCensibili WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM DatiCensuari WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM DatiDichiarante WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM DatiGenerali WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM DatiMetrici WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM DocfaMessaggi WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM ImportDocfa WHERE IDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM Intestati WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordB WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordC WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordH WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordI WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordL WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordM WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordN WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordO WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordP WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordQ WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM RecordR WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM Schede WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM UlterioriIndirizzi WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM UnitaImmobiliari WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM UnitaImmobiliariIdentificativiCatastali WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM UtilitaComuni WHERE fIDImport=" & DB.fnum(idflusso))
            ' Resets Stato on every row of Sincronizzazione, the table that DatiSincronizzati
            ' reads. Any deletion therefore changes the synchronisation state reported afterwards.
            DB.ExecQry("UPDATE Sincronizzazione SET Stato=0")
            ' The recursive delete removes the extracted files kept under Archivio\<idflusso>. The
            ' Exists check lets imports that never produced a folder be deleted without error.
            If Directory.Exists(ProductConfiguration.Current.PathFile & "\Archivio\" & idflusso) Then
                Directory.Delete(ProductConfiguration.Current.PathFile & "\Archivio\" & idflusso, True)
            End If

        ElseIf CDbl(Tabella.Rows(0)("fIDTipoImport").ToString) = DocfaImport.TipoImport.FabbricatiMaiDichiarati Then ' FMD
            ' FMD imports keep their data in the FMD-prefixed tables. DocfaMessaggi and the
            ' ImportDocfa header are cleared here just as in the DOCFA branch.
            DB.ExecQry("DELETE FROM FMDDatiCensuari WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM FMDDatiMetrici WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM FMDImmobili WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM FMDSchede WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM DocfaMessaggi WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM ImportDocfa WHERE IDImport=" & DB.fnum(idflusso))
            DB.ExecQry("UPDATE Sincronizzazione SET Stato=0")
            If Directory.Exists(ProductConfiguration.Current.PathFile & "\Archivio\" & idflusso) Then
                Directory.Delete(ProductConfiguration.Current.PathFile & "\Archivio\" & idflusso, True)
            End If
        ElseIf CDbl(Tabella.Rows(0)("fIDTipoImport").ToString) = DocfaImport.TipoImport.Cartella Then ' IMMOBILI E PLANIMETRIE
            ' Folder-type imports only have the three ImportCartelle tables plus the header.
            ' Sincronizzazione and the archive folder are handled in the same way as in the other
            ' branches.
            DB.ExecQry("DELETE FROM ImportCartelleIdentificativi WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM ImportCartelleImmobili WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM ImportCartellePlanimetrie WHERE fIDImport=" & DB.fnum(idflusso))
            DB.ExecQry("DELETE FROM ImportDocfa WHERE IDImport=" & DB.fnum(idflusso))
            DB.ExecQry("UPDATE Sincronizzazione SET Stato=0")
            If Directory.Exists(ProductConfiguration.Current.PathFile & "\Archivio\" & idflusso) Then
                Directory.Delete(ProductConfiguration.Current.PathFile & "\Archivio\" & idflusso, True)
            End If
        End If

    End Sub

    '14/12/2011
    Public Function OttieniTipiVariazione() As DataTable
        Dim SQL As String
        Dim Tabella As DataTable = Nothing

        ' Lookup lists for filter combos. Each of the next three functions returns a whole table
        ' sorted by its description column.
        SQL = "SELECT * FROM TipoVariazione ORDER BY DescrizioneVariazione"
        DB.ExecQry(SQL, Tabella)
        Return Tabella
    End Function

    '14/12/2011
    Public Function OttieniCausaliPresentazione() As DataTable
        Dim SQL As String
        Dim Tabella As DataTable = Nothing

        SQL = "SELECT * FROM CausaliPresentazione ORDER BY DescrizioneCausalePresentazione"
        DB.ExecQry(SQL, Tabella)
        Return Tabella
    End Function

    '14/12/2011
    Public Function OttieniCausaliTipoDichiarazione() As DataTable
        Dim SQL As String
        Dim Tabella As DataTable = Nothing

        SQL = "SELECT * FROM TipoDichiarazione ORDER BY Descrizione"
        DB.ExecQry(SQL, Tabella)
        Return Tabella
    End Function

    '14/12/2011
    Public Function OttieniPeriodiRiferimento(ByVal filtroTipoImport As String) As DataTable
        Dim SQL As String
        Dim Tabella As DataTable = Nothing

        ' Lists the reference periods, limited to one import type when filtroTipoImport is not
        ' blank.
        SQL = "  SELECT  PeriodoRiferimento FROM ImportDocfa "
        SQL &= " WHERE 1=1 "
        If filtroTipoImport <> "" Then
            SQL &= " AND fIDTipoImport=" & DB.fnum(filtroTipoImport)
        End If
        ' Sorts periods by year as text, then by month as a number. A '/' at position 3 means a
        ' two-digit month: "03/2011" gives year Mid(4,4)="2011" and month 3. Otherwise the month
        ' has one digit: "3/2011" gives year Mid(3,4)="2011" and month 3.
        SQL &= " ORDER BY  IIF(MId(PeriodoRiferimento,3,1)='/',mid(PeriodoRiferimento,4,4),mid(PeriodoRiferimento,3,4))  ,  Cint(IIF(MId(PeriodoRiferimento,3,1)='/',mid(PeriodoRiferimento,1,2),mid(PeriodoRiferimento,1,1))) "
        DB.ExecQry(SQL, Tabella)
        Return Tabella
    End Function

    '14/12/2011
    Public Function OttieniCategorie() As DataTable
        Dim SQL As String
        Dim Tabella As DataTable = Nothing

        ' First half of the list: one row per full category code, labelled "code - description".
        SQL = "  SELECT DISTINCT IDCategoria AS CodCat, IDCategoria  & ' - ' & DescrizioneCategoria AS DescrizioneFiltroCat "
        SQL &= " FROM CategorieCatastali "
        SQL &= " UNION "
        ' Second half: one row per first character of the codes. For a code AB this yields CodCat
        ' "A" labelled "A -  Categoria A", so users can filter on a whole group. UNION drops the
        ' duplicates that many codes sharing a first character would produce.
        SQL &= " SELECT DISTINCT Mid(IDCategoria,1,1)  AS CodCat ,Mid(IDCategoria,1,1)  & ' -  Categoria ' &  Mid(IDCategoria,1,1)   AS DescrizioneFiltroCat "
        SQL &= " FROM CategorieCatastali "
        ' Sorting on CodCat puts each group row just before its members, because "A" sorts ahead
        ' of any longer code that starts with A.
        SQL &= " ORDER BY 1"
        DB.ExecQry(SQL, Tabella)
        Return Tabella
    End Function

    '14/12/2011
    Public Function FMDRicerca(ByVal colonneElenco As String,
                               ByVal colonneOrdinamento As String,
                               ByVal filtroFMDPeriodo As String,
                               ByVal filtroSezione As String,
                               ByVal filtroFoglio As String,
                               ByVal filtroNumero As String,
                               ByVal filtroDenominatore As String,
                               ByVal filtroSubalterno As String,
                               ByVal filtroFMDSez As String,
                               ByVal filtroFMDFoglio As String,
                               ByVal filtroFMDNumero As String,
                               ByVal filtroFMDInclusione As Integer,
                               ByVal filtroProtocolloDocfa As String,
                               ByVal filtroIndirizzo As String,
                               ByVal filtroCategoria As String,
                               ByVal escludiIncrocianoDocfa As Boolean,
                               ByVal filtroProvenienza As Integer,
                               ByVal filtroIDFMDImmobile As String)
        Dim DT As DataTable = Nothing
        Dim SQL As String = ""


        ' colonneElenco and colonneOrdinamento are inserted verbatim, so the caller supplies valid
        ' column expressions for these joined tables.
        SQL = "  SELECT " & colonneElenco
        SQL &= " FROM ((FMDImmobili "
        ' Each FMD building is matched to census data on its F-coordinates (section, sheet,
        ' parcel, sub). The LEFT JOINs keep buildings that have no census data, scheda or import
        ' row; those rows return NULL columns.
        SQL &= "        LEFT JOIN FMDDatiCensuari ON (FMDImmobili.FSez = FMDDatiCensuari.SezioneUrbana) "
        SQL &= "                                 AND (FMDImmobili.FFoglio = FMDDatiCensuari.Foglio) "
        SQL &= "                                 AND (FMDImmobili.FPart = FMDDatiCensuari.Numero) "
        SQL &= "                                 AND (FMDImmobili.FSub = FMDDatiCensuari.Subalterno))"
        SQL &= "        LEFT JOIN FMDSchede       ON (FMDDatiCensuari.fIDImportIDDocfa = FMDSchede.fIDImportIDDocfa) "
        SQL &= "                                 AND (FMDDatiCensuari.IdentificativoImmobile = FMDSchede.IdentificativoImmobile)) "
        SQL &= "        LEFT JOIN ImportDocfa ON FMDImmobili.fIDImport=ImportDocfa.IDImport "
        SQL &= " WHERE 1=1 "


        ' Matching on ImportDocfa.PeriodoRiferimento is why ImportDocfa is joined at all.
        If filtroFMDPeriodo.Trim <> "" Then
            SQL &= " AND ImportDocfa.PeriodoRiferimento=" & DB.fStr(filtroFMDPeriodo)
        End If

        ' Keeps only buildings whose IncrociaDocfa is empty or NULL.
        If escludiIncrocianoDocfa Then SQL &= " AND (FMDImmobili.IncrociaDocfa='' OR FMDImmobili.IncrociaDocfa IS NULL)  "
        ' The address is compared as "Toponimo Indirizzo", with the space added only when a
        ' toponym exists. Toponimo "VIA" with Indirizzo "ROMA" gives "VIA ROMA", which the filter
        ' "A RO" matches anywhere inside.
        If filtroIndirizzo.Trim <> "" Then SQL &= " AND IIF(FMDDatiCensuari.Toponimo IS NULL OR FMDDatiCensuari.Toponimo='','',FMDDatiCensuari.Toponimo & ' ') & FMDDatiCensuari.Indirizzo LIKE " & DB.fStr("%" & filtroIndirizzo & "%")
        ' Category filters are prefix matches, so a one-character group code from OttieniCategorie
        ' selects the whole group.
        If filtroCategoria.Trim <> "" Then SQL &= " AND FMDDatiCensuari.Categoria LIKE " & DB.fStr(filtroCategoria & "%")
        ' The plain cadastral filters test the F-prefixed columns of FMDImmobili, while the
        ' filtroFMD* filters below test the T-prefixed ones.
        If filtroSezione.Trim <> "" Then SQL &= " AND FMDImmobili.FSez = " & DB.fStr(filtroSezione)
        If filtroFoglio.Trim <> "" Then SQL &= " AND FMDImmobili.FFoglio = " & DB.fStr(filtroFoglio)
        If filtroNumero.Trim <> "" Then SQL &= " AND FMDImmobili.FPart = " & DB.fStr(filtroNumero)
        ' Any non-blank denominator adds a condition that is never true, so this search then
        ' returns no rows.
        If filtroDenominatore.Trim <> "" Then SQL &= " AND 1=0 "
        If filtroSubalterno.Trim <> "" Then SQL &= " AND FMDImmobili.FSub = " & DB.fStr(filtroSubalterno)

        If filtroFMDSez.Trim <> "" Then SQL &= " AND FMDImmobili.TSez = " & DB.fStr(filtroFMDSez)
        If filtroFMDFoglio.Trim <> "" Then SQL &= " AND FMDImmobili.TFoglio = " & DB.fStr(filtroFMDFoglio)
        If filtroFMDNumero.Trim <> "" Then SQL &= " AND FMDImmobili.TPart = " & DB.fStr(filtroFMDNumero)
        If filtroProtocolloDocfa.Trim <> "" Then SQL &= " AND FMDDatiCensuari.fIDDocfa=" & DB.fStr(filtroProtocolloDocfa)

        ' Value 1 adds nothing and value 2 empties the result. Any other value, such as 0, leaves
        ' the query unchanged.
        Select Case filtroFMDInclusione
            Case 1 ' INCLUSI
                SQL &= " AND 1=1 "
            Case 2 ' ESCLUSI
                SQL &= " AND 1=0 "
        End Select

        ' The inverse of the same switch in Ricerca: 1 empties this FMD search and leaves Ricerca
        ' unfiltered, 2 does the opposite. A caller running both therefore gets rows from only one
        ' source for a given provenance.
        Select Case filtroProvenienza
            Case 1
                SQL &= " AND 1=0 "
            Case 2
                SQL &= " AND 1=1 "
        End Select

        ' The column is written without a table prefix; the value goes through DB.fnum like the
        ' other numeric ids.
        If filtroIDFMDImmobile.Trim <> "" Then SQL &= " AND IDFMDImmobile=" & DB.fnum(filtroIDFMDImmobile)

        ' With blank ordering text the row order is left to the database.
        If colonneOrdinamento.Trim <> "" Then SQL &= " ORDER BY " & colonneOrdinamento
        DB.ExecQry(SQL, DT)
        Return DT
    End Function

    ''' <summary>
    ''' Searches the DocfaIndicizzazione table with a LEFT JOIN to TipoVariazione for the operation
    ''' description, using the same WHERE 1=1 / AND-per-filter pattern as FMDRicerca. Blank filters
    ''' are ignored, so an all-blank call returns every indexed row.
    ''' </summary>
    Public Function Ricerca(ByVal colonneElenco As String,
                               ByVal colonneOrdinamento As String,
                               ByVal FiltroIntestatarioCodiceFiscale As String,
                               ByVal FiltroIntestatarioDenominazione As String,
                               ByVal FiltroDichiaranteDenominazione As String,
                               ByVal FiltroNote As String,
                               ByVal FiltroTipoVariazione As String,
                               ByVal FiltroCausaleDocfa As String,
                               ByVal FiltroSezione As String,
                               ByVal FiltroFoglio As String,
                               ByVal FiltroNumero As String,
                               ByVal FiltroDenominatore As String,
                               ByVal FiltroSubalterno As String,
                               ByVal FiltroIndirizzoFabbricato As String,
                               ByVal filtroProtocolloDOcfa As String,
                               ByVal filtroDestinazione As String,
                               ByVal filtroCategoriaImmobile As String,
                               ByVal filtroPeriodoRiferimento As String,
                               ByVal filtroTipoDichiarazione As String,
                               ByVal filtroNumeroMappale As String,
                               ByVal filtroFMDPeriodo As String,
                               ByVal filtroFMDSez As String,
                               ByVal filtroFMDFoglio As String,
                               ByVal filtroFMDNumero As String,
                               ByVal filtroFMDInclusione As Integer,
                               ByVal filtroProvenienza As Integer) As DataTable
        Dim DT As DataTable = Nothing
        Dim SQL As String = ""


        SQL = "  SELECT " & colonneElenco
        SQL &= " FROM DocfaIndicizzazione "
        SQL &= "        LEFT JOIN TipoVariazione  ON DocfaIndicizzazione.TipoOperazione = TipoVariazione.CodiceVariazione "
        SQL &= " WHERE 1=1 "

        If FiltroIntestatarioCodiceFiscale.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.IntestatariCF LIKE " & DB.fStr("%" & FiltroIntestatarioCodiceFiscale & "%")
        If FiltroIntestatarioDenominazione.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.IntestatariDenominazione LIKE " & DB.fStr("%" & FiltroIntestatarioDenominazione & "%")
        ' The declarant is matched on "Cognome Nome" joined with one space, so a search text
        ' spanning both parts can still match.
        If FiltroDichiaranteDenominazione.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.DichiaranteCognome & ' ' & DocfaIndicizzazione.DichiaranteNome LIKE " & DB.fStr("%" & FiltroDichiaranteDenominazione & "%")
        ' Besides the contains match, annotations containing the sequence 00000 are excluded
        ' whenever a note filter is given.
        If FiltroNote.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.Annotazioni LIKE " & DB.fStr("%" & FiltroNote & "%") : SQL &= " AND DocfaIndicizzazione.Annotazioni NOT LIKE '%00000%'"
        If FiltroTipoVariazione.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.TipoOperazione = " & DB.fStr(FiltroTipoVariazione)
        If FiltroCausaleDocfa.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.CausalePresentazione = " & DB.fStr(FiltroCausaleDocfa)
        If FiltroIndirizzoFabbricato.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.Indirizzo LIKE " & DB.fStr("%" & FiltroIndirizzoFabbricato & "%")

        If FiltroSezione.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.Sezione = " & DB.fStr(FiltroSezione)
        If FiltroFoglio.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.Foglio = " & DB.fStr(FiltroFoglio)
        If FiltroNumero.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.Numero = " & DB.fStr(FiltroNumero)
        If FiltroDenominatore.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.Denominatore = " & DB.fnum(FiltroDenominatore)
        If FiltroSubalterno.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.Subalterno = " & DB.fStr(FiltroSubalterno)
        If filtroProtocolloDOcfa.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.fIDDocfa=" & DB.fStr(filtroProtocolloDOcfa)
        If filtroDestinazione.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.DestinazioneUso LIKE  " & DB.fStr("%" & filtroDestinazione & "%")
        If filtroCategoriaImmobile.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.Categoria LIKE " & DB.fStr(filtroCategoriaImmobile & "%")
        If filtroPeriodoRiferimento.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.PeriodoRiferimento=" & DB.fStr(filtroPeriodoRiferimento)
        ' The text is appended right after the column name with no quoting, so the caller must
        ' pass the whole comparison, for example "= 1" or "IS NULL".
        If filtroTipoDichiarazione.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.FlagFinanziaria2005 " & filtroTipoDichiarazione
        If filtroNumeroMappale.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.NumeroMappale=" & DB.fnum(filtroNumeroMappale)

        If filtroFMDPeriodo.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.FMDPeriodoRiferimento=" & DB.fStr(filtroFMDPeriodo)


        ' Mirror of the provenance switch in FMDRicerca: 1 leaves this search unfiltered and 2
        ' makes it return nothing.
        Select Case filtroProvenienza
            Case 1
                SQL &= " AND 1=1 "
            Case 2
                SQL &= " AND 1=0 "
        End Select

        If filtroFMDSez.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.FMDOrigSez=" & DB.fStr(filtroFMDSez)
        If filtroFMDFoglio.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.FMDOrigFog=" & DB.fStr(filtroFMDFoglio)
        If filtroFMDNumero.Trim <> "" Then SQL &= " AND DocfaIndicizzazione.FMDOrigNum=" & DB.fStr(filtroFMDNumero)


        ' Unlike FMDRicerca, the inclusion switch filters on the FMD column here: 1 keeps rows
        ' marked 'FMD', 2 keeps rows where it is NULL or empty.
        Select Case filtroFMDInclusione
            Case 1 ' INCLUSI
                SQL &= " AND DocfaIndicizzazione.FMD='FMD'"
            Case 2 ' ESCLUSI
                SQL &= " AND (DocfaIndicizzazione.FMD IS NULL OR  DocfaIndicizzazione.FMD ='') "
        End Select

        If colonneOrdinamento.Trim <> "" Then SQL &= " ORDER BY " & colonneOrdinamento
        DB.ExecQry(SQL, DT)
        Return DT
    End Function

    ''' <summary>
    ''' Opens the DOCFA PDF linked to one FMD building. If the PDF is not in the archive, the method
    ''' raises an exception that carries the import messages recorded for that declaration.
    ''' </summary>
    Public Sub MostraPDFDocfaFMD(ByVal IDFMDImmobile As String)
        Dim SQL As String = ""
        Dim DT As DataTable = Nothing

        ' Recupero il protocollo
        SQL = "SELECT DISTINCT fIDImport,fIDDocfa FROM FMDImmobili WHERE IDFMDImmobile=" & DB.fnum(IDFMDImmobile)
        DB.ExecQry(SQL, DT)

        ' Only the first row is read, so the building id must exist. The file is looked up as
        ' Archivio\<fIDImport>\<fIDDocfa>.PDF.
        Dim nomefilepdf As String = ProductConfiguration.Current.PathFile & "\Archivio\" & DT.Rows(0)("fIDImport").ToString & "\" & DT.Rows(0)("fIDDocfa").ToString & ".PDF"
        ' Starting a Process with a document path opens it in the program registered for that file
        ' type.
        If IO.File.Exists(nomefilepdf) Then
            Dim myproc As New Process
            myproc.StartInfo.FileName = nomefilepdf
            myproc.Start()
        Else
            Dim Messaggi As String = ""
            ' The query text is built from the first lookup before DT is reused for the messages,
            ' so the protocol values are read while they are still available.
            SQL = " SELECT * FROM DocfaMessaggi WHERE fIDImport=" & DB.fnum(DT.Rows(0)("fIDImport").ToString) & " AND fIDDocfa=" & DB.fStr(DT.Rows(0)("fIDDocfa").ToString)
            DB.ExecQry(SQL, DT)
            For Each DR As DataRow In DT.Rows
                Messaggi &= vbNewLine & "- " & DR("Messaggio").ToString
            Next
            ' Each message is on its own line prefixed by "- ". With no messages, only the base
            ' text remains.
            Throw New Exception("File DOCFA non presente nella fornitura" & Messaggi)

        End If

    End Sub

    '14/12//2011
    Public Sub MostraPDFDocfa(ByVal IDImport As String, ByVal ProtocolloDocfa As String)
        ' Converts the archived .DAT of one declaration to PDF by writing and running a batch file
        ' from a Temp folder next to the executable. The method returns as soon as the batch
        ' starts and does not wait for the conversion.
        Dim DatPath As String = ProductConfiguration.Current.PathFile & "\Archivio\" & IDImport & "\" & ProtocolloDocfa & ".DAT"
        Dim TempPath As String = Path.GetDirectoryName([Assembly].GetEntryAssembly().Location) & "\Temp\" & ProtocolloDocfa & ".DAT"
        Dim PDFPath As String = Path.GetDirectoryName([Assembly].GetEntryAssembly().Location) & "\Temp\" & ProtocolloDocfa & ".PDF"
        ' The batch name comes from the current time to the second, for example
        ' 14122011093005.bat, so each call writes a new file.
        Dim BatPath As String = Path.GetDirectoryName([Assembly].GetEntryAssembly().Location) & "\Temp\" & String.Format("{0:ddMMyyyyhhmmss}", Date.Now) & ".bat"

        If Not File.Exists(DatPath) Then
            Throw New Exception("Impossibile trovare il file " & DatPath & " per cui generare il DOCFA")
        End If

        ' File.Copy and StreamWriter do not create missing folders, so Temp must exist before
        ' either runs.
        If Not Directory.Exists(Path.GetDirectoryName([Assembly].GetEntryAssembly().Location) & "\Temp") Then
            Directory.CreateDirectory(Path.GetDirectoryName([Assembly].GetEntryAssembly().Location) & "\Temp")
        End If


        ' The .DAT is copied so the converter works on a Temp copy and the archive file is never
        ' opened by it; an older copy is overwritten.
        IO.File.Copy(DatPath, TempPath, True)

        Dim SW As New StreamWriter(BatPath)
        ' The batch changes into the converter folder before running DocfaPDF.exe on the quoted
        ' Temp copy.
        SW.WriteLine("CD " & PathConverterPdf)
        SW.WriteLine("DocfaPDF.exe " & Chr(34) & TempPath & Chr(34))
        ' A line that holds only the quoted PDF path makes the command shell open that file with
        ' its associated program once the converter has returned.
        SW.WriteLine(Chr(34) & PDFPath & Chr(34))
        SW.Close()

        Try
            ' Removing an older PDF first means the viewer can only find a file produced by this
            ' run. A deletion that fails, for example because the file is still open, is reported
            ' as "File PDF in uso".
            If File.Exists(PDFPath) Then File.Delete(PDFPath)
        Catch ex As Exception
            Throw New Exception("File PDF in uso")
        End Try

        ' The batch runs with a hidden window.
        Dim myProcess As New Process
        myProcess.StartInfo.FileName = BatPath
        myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        myProcess.Start()
    End Sub

    '14/12/2011
    Public Sub MostraPlanimetria(ByVal IDImport As String, ByVal nomeFilePlanimetrico As String, ByVal numScheda As String)

        ' The scheda number is zero-padded to three digits: file "ABC" with scheda "7" becomes
        ' Archivio\<IDImport>\Planimetrie\ABC.007.tif.
        Dim nomefile As String = ProductConfiguration.Current.PathFile & "\Archivio\" & IDImport & "\Planimetrie\" & nomeFilePlanimetrico & "." & numScheda.PadLeft(3, "0") & ".tif"
        If Not IO.File.Exists(nomefile) Then
            Throw New Exception("File planimetrico " & nomefile & " non trovato")
        End If

        Dim ver As OperatingSystem = Environment.OSVersion
        ' If the operating system isn't at minimum Windows XP then just open the image in
        ' the registered application
        If ver.Version.Major < 5 Or (ver.Version.Major = 5 And ver.Version.Minor = 0) Then
            Process.Start(nomefile)
        Else
            ' On newer systems the TIFF opens full screen through the ImageView_Fullscreen entry
            ' of shimgvw.dll, which rundll32 runs with the image path appended after a space.
            Dim p As New Process
            p.StartInfo.FileName = "rundll32.exe"
            p.StartInfo.Arguments = Path.Combine(Environment.SystemDirectory, "shimgvw.dll")

            p.StartInfo.Arguments &= ",ImageView_Fullscreen"
            p.StartInfo.Arguments &= " " & nomefile

            p.StartInfo.UseShellExecute = False
            p.StartInfo.Verb = "open"
            p.Start()
            ' Dispose only releases this object's handle; the viewer started above keeps running.
            p.Dispose()

        End If

    End Sub

    '14/12/2011
    Public Function RicercaUnitaImmobiliari(ByVal colonneElenco As String,
                                            ByVal colonneOrdinamento As String,
                                            ByVal filtroIDImportIDDocfa As String) As DataTable

        ' Lists the building units of one declaration with their census data, variation
        ' description and matching RecordH columns.
        Dim SQL As String = ""
        Dim DT As DataTable = Nothing

        For I As Integer = 1 To 1

            SQL &= " SELECT " & colonneElenco
            SQL &= " FROM ((UnitaImmobiliari"
            SQL &= "        LEFT JOIN DatiCensuari ON (UnitaImmobiliari.Subalterno = DatiCensuari.Subalterno) "
            SQL &= "                                    AND (UnitaImmobiliari.Numero = DatiCensuari.Numero) "
            SQL &= "                                    AND (UnitaImmobiliari.Foglio = DatiCensuari.Foglio) "
            SQL &= "                                    AND (UnitaImmobiliari.Sezione = DatiCensuari.SezioneUrbana) "
            SQL &= "                                    AND (UnitaImmobiliari.fIDImportIDDocfa = DatiCensuari.fIDImportIDDocfa))"
            SQL &= "        LEFT JOIN TipoVariazione ON TipoVariazione.CodiceVariazione = UnitaImmobiliari.TipoOperazione) "
            ' RecordH is matched on the four cadastral coordinates plus fIDImportIDDocfa, so rows
            ' from other declarations with the same coordinates are not joined.
            SQL &= "        LEFT JOIN RecordH ON (UnitaImmobiliari.Subalterno = RecordH.UIUSubalterno" & I.ToString & ") "
            SQL &= "                                    AND (UnitaImmobiliari.Numero = RecordH.UIUNumero" & I.ToString & ") "
            SQL &= "                                    AND (UnitaImmobiliari.Foglio = RecordH.UIUFoglio" & I.ToString & ") "
            SQL &= "                                    AND (UnitaImmobiliari.Sezione = RecordH.UIUSezione" & I.ToString & ")"
            SQL &= "                                    AND (UnitaImmobiliari.fIDImportIDDocfa = RecordH.fIDImportIDDocfa)"
            SQL &= " WHERE 1=1 "

            If filtroIDImportIDDocfa.Trim <> "" Then SQL &= " AND UnitaImmobiliari.fIDImportIDDocfa=" & DB.fStr(filtroIDImportIDDocfa)


            If I <> 1 Then
                SQL &= " UNION  "
            End If
        Next

        If colonneOrdinamento.Trim <> "" Then SQL &= " ORDER BY " & colonneOrdinamento
        DB.ExecQry(SQL, DT)
        Return DT
    End Function

    '14/12/2011
    Public Function RicercaAmbienti(ByVal colonneElenco As String,
                                     ByVal colonneOrdinamento As String,
                                     ByVal filtroIDImportIDDocfa As String) As DataTable

        Dim SQL As String
        Dim DT As DataTable = Nothing

        ' Every DatiMetrici row of the declaration is returned. The environment description and
        ' census data come through LEFT JOINs, so they are NULL when no match exists.
        SQL = "  SELECT " & colonneElenco
        SQL &= " FROM (DatiMetrici "
        ' Ambienti is matched by comparing PoligonoAmbiente with ValoriAmbienti.
        SQL &= "        LEFT JOIN Ambienti ON DatiMetrici.PoligonoAmbiente = Ambienti.ValoriAmbienti) "
        SQL &= "        LEFT JOIN DatiCensuari ON DatiMetrici.IdentificativoImmobile = DatiCensuari.IdentificativoImmobile AND  DatiMetrici.fIDImportIDDocfa = DatiCensuari.fIDImportIDDocfa"
        SQL &= " WHERE 1=1 "

        If filtroIDImportIDDocfa.Trim <> "" Then SQL &= " AND DatiMetrici.fIDImportIDDocfa=" & DB.fStr(filtroIDImportIDDocfa)

        If colonneOrdinamento.Trim <> "" Then SQL &= " ORDER BY " & colonneOrdinamento
        DB.ExecQry(SQL, DT)
        Return DT
    End Function

    '14/12/2011
    Public Function RicercaAnnotazioni(ByVal colonneElenco As String,
                                       ByVal colonneOrdinamento As String,
                                       ByVal filtroIDImportIDDocfa As String) As DataTable

        Dim SQL As String
        Dim DT As DataTable = Nothing

        ' Returns only annotations whose trimmed text is non-empty. A NULL annotation also fails
        ' the <> test and is left out.
        SQL = "  SELECT " & colonneElenco
        SQL &= " FROM Annotazioni "
        SQL &= " WHERE Trim(Annotazioni)<>'' "

        If filtroIDImportIDDocfa.Trim <> "" Then SQL &= " AND fIDImportIDDocfa=" & DB.fStr(filtroIDImportIDDocfa)

        If colonneOrdinamento.Trim <> "" Then SQL &= " ORDER BY " & colonneOrdinamento
        DB.ExecQry(SQL, DT)
        Return DT
    End Function

    '14/12/2011
    Public Function RicercaPlanimetrie(ByVal colonneElenco As String,
                                      ByVal colonneOrdinamento As String,
                                      ByVal filtroIDImportIDDocfa As String) As DataTable

        Dim SQL As String
        Dim DT As DataTable = Nothing

        ' One row per scheda, with census data attached through the unit identifier and the
        ' declaration key when present.
        SQL = "  SELECT " & colonneElenco
        SQL &= " FROM Schede "
        SQL &= "            LEFT JOIN DatiCensuari ON (Schede.IdentificativoImmobile = DatiCensuari.IdentificativoImmobile) "
        SQL &= "                                        AND (Schede.fIDImportIDDocfa = DatiCensuari.fIDImportIDDocfa) "
        SQL &= " WHERE 1=1 "

        If filtroIDImportIDDocfa.Trim <> "" Then SQL &= " AND Schede.fIDImportIDDocfa=" & DB.fStr(filtroIDImportIDDocfa)

        If colonneOrdinamento.Trim <> "" Then SQL &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(SQL, DT)
        Return DT

    End Function
    ''' <summary>
    ''' Lists the schede of the declaration an FMD building belongs to. The INNER JOIN is on
    ''' fIDImportIDDocfa only, so a building whose declaration has no schede yields no rows, and all
    ''' schede of that declaration are returned.
    ''' </summary>
    Public Function FMDRicercaPlanimetrie(ByVal colonneElenco As String,
                                      ByVal colonneOrdinamento As String,
                                      ByVal filtroIDFMDImmobile As String) As DataTable

        Dim SQL As String
        Dim DT As DataTable = Nothing

        SQL = "  SELECT " & colonneElenco
        SQL &= " FROM  (FMDImmobili"
        SQL &= "            INNER JOIN FMDSchede ON FMDImmobili.fIDImportIDDocfa=FMDSchede.fIDImportIDDocfa )"
        SQL &= "            LEFT JOIN FMDDatiCensuari ON (FMDSchede.IdentificativoImmobile = FMDDatiCensuari.IdentificativoImmobile) "
        SQL &= "                                        AND (FMDSchede.fIDImportIDDocfa = FMDDatiCensuari.fIDImportIDDocfa) "
        SQL &= " WHERE 1=1 "

        If filtroIDFMDImmobile.Trim <> "" Then SQL &= " AND FMDImmobili.IDFMDImmobile=" & DB.fnum(filtroIDFMDImmobile)

        If colonneOrdinamento.Trim <> "" Then SQL &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(SQL, DT)
        Return DT

    End Function

    '14/12/2011
    Public Function RicercaDatiGenerali(ByVal colonneElenco As String,
                                        ByVal filtroIDImportIDDocfa As String) As DataTable

        Dim SQL As String
        Dim DT As DataTable = Nothing

        ' General data of a declaration with the declarant and the description of the submission
        ' reason. There is no ordering parameter; with a blank filter every declaration is
        ' returned.
        SQL = "  SELECT " & colonneElenco
        SQL &= " FROM (DatiGenerali "
        SQL &= "      LEFT JOIN DatiDichiarante ON DatiGenerali.fIDImportIDDocfa=DatiDichiarante.fIDImportIDDocfa) "
        SQL &= "      LEFT JOIN CausaliPresentazione ON DatiGenerali.CausalePresentazione=CausaliPresentazione.CodiceCausalePresentazione "
        SQL &= " WHERE 1=1 "

        If filtroIDImportIDDocfa.Trim <> "" Then SQL &= " AND DatiGenerali.fIDImportIDDocfa=" & DB.fStr(filtroIDImportIDDocfa)


        DB.ExecQry(SQL, DT)
        Return DT
    End Function

#Region "Funzioni per il controllo dei dati importati"

    ''' <summary>
    ''' Reports whether the imported data are marked as synchronised. EliminaFlusso sets Stato to 0
    ''' in this same table whenever an import is removed.
    ''' </summary>
    Public Shared Function DatiSincronizzati() As Boolean
        Dim tabella As New DataTable
        Dim sql As String = "SELECT * FROM sincronizzazione"
        DB.ExecQry(sql, tabella)

        ' Only the first column of the first row is checked, and only the text "1" counts as
        ' synchronised. An empty Sincronizzazione table makes Rows(0) fail.
        If tabella.Rows(0).Item(0).ToString = "1" Then
            Return True
        Else
            Return False
        End If

    End Function

#End Region

End Class
