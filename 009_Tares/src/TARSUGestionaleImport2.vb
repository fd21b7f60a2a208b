''' <summary>
''' Imports a spreadsheet of waste-tax data into the ENT_TARSU tables, using the first sheet and
''' reading every field by its header name in row 0. EseguiImport first empties the four target
''' tables. It then walks the data rows: for each non-blank row it inserts the taxpayer if that code
''' is not already stored, then one declaration and one object, all inside a per-row transaction.
''' Finally it rebuilds the exemption-type table from the codes collected in the declarations.
''' Progress is reported through the MessaggioImport event, and row failures are written to a log
''' file.
''' </summary>
Public Class TARSUGestionaleImport2
    Public Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum

    ''' <summary>
    ''' Signature of the MessaggioImport event: the progress text plus the path of the workbook
    ''' being imported, so a handler can tell which file a message belongs to.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)

    ''' <summary>
    ''' Looks up the municipality by exact name, adding the province filter only when one is given,
    ''' and returns codice_istat from the first row the query yields, or "" when nothing matches.
    ''' provincia must not be Nothing, since Trim is called on it.
    ''' </summary>
    Public Function OttieniCodiceISTAT(ByVal comune As String, ByVal provincia As String) As String
        Dim sql As String
        Dim dtDati As DataTable = Nothing
        sql = "  SELECT codice_istat " & _
              " FROM comuni " & _
              " WHERE comune=" & Dichiarazioni.DB.fStr(comune)

        ' With a blank province only the name is matched, so a name shared by several provinces
        ' returns whichever row the database yields first.
        If provincia.Trim <> "" Then
            sql &= " AND provincia=" & Dichiarazioni.DB.fStr(provincia)
        End If

        Dichiarazioni.DB.ExecQry(sql, dtDati)
        If dtDati.Rows.Count > 0 Then
            OttieniCodiceISTAT = dtDati.Rows(0)("codice_istat").ToString()
        Else
            OttieniCodiceISTAT = ""
        End If
    End Function

    ''' <summary>
    ''' Maps the outcome onto StatoControllo: Ok when the Try block completes, FileNonImportabile
    ''' when it raises an exception.
    ''' </summary>
    Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo
        Try
            ControllaFile = StatoControllo.Ok
        Catch ex As Exception
            ControllaFile = StatoControllo.FileNonImportabile
        End Try
    End Function

    ''' <summary>
    ''' Runs the whole import over one connection. Each data row gets its own transaction, so a bad
    ''' row is skipped without undoing earlier rows. Failures outside the row loop (opening the log
    ''' or workbook, the deletes, the final exemption insert) close the log and are rethrown to the
    ''' caller. The workbook and connection are closed on every path.
    ''' </summary>
    Public Sub EseguiImport(ByVal pathFile As String, ByVal fileLogErrori As String)
        Dim cn As Common.DbConnection = Dichiarazioni.DB.GetNewConnection
        Dim errw As System.IO.StreamWriter = Nothing

        Dim sql As String
        Dim dt As DataTable = Nothing
        Dim tr As System.Data.Common.DbTransaction = Nothing
        Dim TARES As NExcel.Workbook = Nothing
        Try
            ' The False argument truncates any existing log. Encoding.Default writes in the
            ' system's ANSI code page.
            errw = New System.IO.StreamWriter(fileLogErrori, False, System.Text.Encoding.Default)
            TARES = NExcel.Workbook.getWorkbook(pathFile)
            ' The deletes run on the connection outside any transaction and before any row is
            ' read, so a failure later in the import leaves these tables empty or partly filled.
            ' ENT_TARSUTipiEsenzione is cleared here because it is refilled after the loop.
            Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUAnagraficheContribuenti", cn)
            Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUDenunce", cn)
            Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUOggetti", cn)
            Dichiarazioni.DB.ExecQry("DELETE FROM ENT_TARSUTipiEsenzione", cn)
            ' ii and NumeroRiga are incremented once per sheet row, blank rows included, so both
            ' always equal i. NumeroRiga becomes the object code, so blank rows leave gaps: with
            ' row 3 blank, objects get codes 1, 2 and 4.
            Dim ii As Integer = 0
            Dim Errori As Integer = 0
            Dim NumeroRiga As Integer = 0
            ' Row 0 holds the column headers read by AggiungiCampoNomeColonna, so data starts at
            ' 1. With Rows = 5, rows 1 to 4 are processed.
            For i As Integer = 1 To TARES.Sheets(0).Rows - 1
                ii += 1
                NumeroRiga += 1

                ' The total shown is Rows, which counts the header row, so the last message for 4
                ' data rows reads "riga 4 di 5".
                RaiseEvent MessaggioImport("Importazione riga " & ii.ToString & " di " & TARES.Sheets(0).Rows.ToString & " con " & Errori.ToString & " errori", pathFile)
                If Not RigaVuota(TARES.Sheets(0), i) Then
                    ' A failing row is counted and logged, and its inserts are rolled back, so it
                    ' leaves no taxpayer or declaration without its object. The loop goes on.
                    Try
                        ' The transaction lives on the shared connection and is passed to every
                        ' query of this row, so the existence check and the three inserts see each
                        ' other's work.
                        tr = cn.BeginTransaction
                        ' CodiceAnagrafica identifies the taxpayer. Several rows may share it: the
                        ' taxpayer is inserted once, while each row still adds its own declaration
                        ' and object.
                        Dim CodContribuente As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "CodiceAnagrafica")
                        'ENT_TARSUAnagraficheContribuenti 

                        Dichiarazioni.DB.ExecQry("SELECT * FROM ENT_TARSUAnagraficheContribuenti WHERE CodiceContribuente=" & Dichiarazioni.DB.fNum(CodContribuente), dt, cn, tr)
                        ' A taxpayer committed by an earlier row is found here, so the personal
                        ' fields of later rows with the same code are not read.
                        If dt.Rows.Count <= 0 Then
                            'Anagrafiche contribuenti
                            Dim Cognome As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "Cognome")
                            Dim Nome As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "Nome")
                            Dim RagioneSociale As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "RagioneSociale")

                            Dim CodFiscale As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "CodFiscale")
                            ' Codes of 1 to 10 characters are left-padded with zeros to 11, e.g.
                            ' "1234567" becomes "00001234567". Values of 11 characters or more are
                            ' kept as they are. The value arrives already trimmed from
                            ' AggiungiCampoNomeColonna.
                            If CodFiscale.Trim.Length > 0 And CodFiscale.Trim.Length < 11 Then
                                CodFiscale = CodFiscale.PadLeft(11, "0"c)
                            End If
                            Dim PartitaIVA As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "PartitaIVA")
                            If PartitaIVA.Trim.Length > 0 And PartitaIVA.Trim.Length < 11 Then
                                PartitaIVA = PartitaIVA.PadLeft(11, "0"c)
                            End If
                            Dim Sesso As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "Sesso")

                            Dim DataNascita As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "NascitaData")
                            ' The birthplace is looked up by name only, because an empty province
                            ' disables the province filter in OttieniCodiceISTAT.
                            Dim ComuneISTATNascita As String = OttieniCodiceISTAT(AggiungiCampoNomeColonna(TARES.Sheets(0), i, "NascitaLuogo"), "")

                            Dim ComuneISTATResidenza As String
                            Dim CodiceStradaResidenza As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ResidenzaCodStrada")
                            Dim DescrizioneViaResidenza As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ResidenzaIndirizzo")
                            Dim NumeroCivicoResidenza As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ResidenzaCivico")
                            Dim EsponenteResidenza As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ResidenzaExtCivico")
                            Dim ScalaResidenza As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ResidenzaScala")
                            Dim PianoResidenza As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ResidenzaPiano")
                            Dim InternoResidenza As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ResidenzaInterno")
                            Dim ProvinciaResidenza As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ResidenzaProv").Trim

                            ' The residence municipality is matched on both name and the trimmed
                            ' province, which narrows the match when names repeat.
                            ComuneISTATResidenza = OttieniCodiceISTAT(AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ResidenzaLuogo"), ProvinciaResidenza)
                            Dim CAPResidenza As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ResidenzaCap").Trim

                            ' Column names here pair by position with the VALUES list below, so
                            ' any added or removed column must change both lists in the same
                            ' place.
                            sql = "  INSERT INTO ENT_TARSUAnagraficheContribuenti(" & _
                                  "CodiceContribuente " & _
                                  "                                  ,Cognome " & _
                                  "                                  ,Nome " & _
                                  "                                  ,RagioneSociale " & _
                                  "                                  ,Sesso " & _
                                  "                                  ,CodiceFiscale " & _
                                  "                                  ,PartitaIVA " & _
                                  "                                  ,DataNascita  " & _
                                  "                                  ,ComuneISTATNascita " & _
                                  "                                  ,DescrizioneVia " & _
                                  "                                  ,NumeroCivico " & _
                                  "                                  ,Esponente " & _
                                  "                                  ,ComuneIstat " & _
                                  "                                  ,CAP " & _
                                  "                                  ,Provincia) "

                            ' Codes and numbers go through fNum, text through fStr and dates
                            ' through fDate. This includes the ISTAT codes, which are stored as
                            ' numbers even though OttieniCodiceISTAT returns them as text.
                            sql &= " VALUES" & _
                                   "                                     (" & _
                                   Dichiarazioni.DB.fNum(CodContribuente) & "," & _
                                   Dichiarazioni.DB.fStr(Cognome) & "," & _
                                   Dichiarazioni.DB.fStr(Nome) & "," & _
                                   Dichiarazioni.DB.fStr(RagioneSociale) & "," & _
                                   Dichiarazioni.DB.fStr(Sesso) & "," & _
                                   Dichiarazioni.DB.fStr(CodFiscale) & "," & _
                                   Dichiarazioni.DB.fStr(PartitaIVA) & "," & _
                                   Dichiarazioni.DB.fDate(DataNascita) & "," & _
                                   Dichiarazioni.DB.fNum(ComuneISTATNascita) & "," & _
                                   Dichiarazioni.DB.fStr(DescrizioneViaResidenza) & "," & _
                                   Dichiarazioni.DB.fNum(NumeroCivicoResidenza) & "," & _
                                   Dichiarazioni.DB.fStr(EsponenteResidenza) & "," & _
                                   Dichiarazioni.DB.fNum(ComuneISTATResidenza) & "," & _
                                   Dichiarazioni.DB.fStr(CAPResidenza) & "," & _
                                   Dichiarazioni.DB.fStr(ProvinciaResidenza) & ")"

                            Dichiarazioni.DB.ExecQry(sql, cn, tr)
                        End If

                        'ENT_TARSUDenunce
                        Dim AnnoDenuncia As String = Fn.cnDate(AggiungiCampoNomeColonna(TARES.Sheets(0), i, "DataInizioPratica")).Year.ToString
                        Dim NumeroDenuncia As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "NumeroPratica")
                        Dim CodiceContribuenteTARSU As String = CodContribuente

                        Dim DataDenuncia As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "DataInizioPratica")
                        Dim DataVariazioneDenuncia As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "DataUltimaVariazione")
                        Dim DataFineDenuncia As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "DataFinePratica")
                        Dim DescrizioneVecchiaVariazioneCessazione As String = ""
                        ' The row number serves as object code and is written both here and as
                        ' CodiceOggetto of the object, which ties the declaration to the object
                        ' inserted by the same row.
                        Dim NumeroOggetto As String = CStr(NumeroRiga)

                        Dim SuperficieDichiarata As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "Mq")
                        Dim SuperficieAccertata As String = ""
                        Dim AttivitaEconomica As String = ""
                        Dim DescrizioneAttivita As String = ""
                        Dim NumeroOccupanti As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "ComponentiNucleo")
                        Dim TipoEsenzioneRiduzione As String
                        Dim DescrizioneEsenzioneRiduzione As String

                        ' The reduction code and description are stored on each declaration. The
                        ' exemption-type table is later built from these values.
                        TipoEsenzioneRiduzione = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "RiduzioneCodice")
                        DescrizioneEsenzioneRiduzione = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "RiduzioneDescrizione")

                        ' As with the taxpayer insert, this column list and its VALUES list must
                        ' stay aligned one to one.
                        sql = "  INSERT INTO ENT_TARSUDenunce(AnnoDenuncia " & _
                              "                                 ,NumeroDenuncia " & _
                              "                               ,CodiceContribuenteTARSU " & _
                              "                                   ,DataDenuncia " & _
                              "                                 ,DataVariazioneDenuncia " & _
                              "                                   ,DataFineDenuncia " & _
                              "                                  ,DescrizioneVecchiaVariazioneCessazione " & _
                              "                                 ,CodiceOggetto " & _
                              "                                 ,SuperficieDichiarata " & _
                              "                                 ,SuperficieAccertata " & _
                              "                                 ,AttivitaEconomica " & _
                              "                                 ,DescrizioneAttivita " & _
                              "                                 ,NumeroOccupanti " & _
                              "                                 ,TipoEsenzioneRiduzione " & _
                              "                                 ,DescrizioneEsenzioneRiduzione) "

                        sql &= "  VALUES " & _
                               "                    (" & _
                               Dichiarazioni.DB.fNum(AnnoDenuncia) & "," & _
                               Dichiarazioni.DB.fNum(NumeroDenuncia) & "," & _
                               Dichiarazioni.DB.fNum(CodiceContribuenteTARSU) & "," & _
                               Dichiarazioni.DB.fDate(DataDenuncia) & "," & _
                               Dichiarazioni.DB.fDate(DataVariazioneDenuncia) & "," & _
                               Dichiarazioni.DB.fDate(DataFineDenuncia) & "," & _
                               Dichiarazioni.DB.fStr(DescrizioneVecchiaVariazioneCessazione) & "," & _
                               Dichiarazioni.DB.fNum(NumeroOggetto) & "," & _
                               Dichiarazioni.DB.fNum(SuperficieDichiarata) & "," & _
                               Dichiarazioni.DB.fNum(SuperficieAccertata) & "," & _
                               Dichiarazioni.DB.fStr(AttivitaEconomica) & "," & _
                               Dichiarazioni.DB.fStr(DescrizioneAttivita) & "," & _
                               Dichiarazioni.DB.fNum(NumeroOccupanti) & "," & _
                               Dichiarazioni.DB.fStr(TipoEsenzioneRiduzione) & "," & _
                               Dichiarazioni.DB.fStr(DescrizioneEsenzioneRiduzione) & ")"
                        Dichiarazioni.DB.ExecQry(sql, cn, tr)

                        'ENT_TARSUOggetti

                        Dim AnnoDichiarazione As String = AnnoDenuncia
                        Dim NumeroDichiarazione As String = NumeroDenuncia
                        Dim DataDichiarazione As String = DataDenuncia
                        Dim CodiceContribuente As String = CodiceContribuenteTARSU
                        Dim CodiceOggetto As String = CStr(NumeroRiga)
                        Dim CodiceStradaUbicazione As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "UbicazioneCodStrada")
                        Dim DescrizioneViaUbicazione As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "UbicazioneIndirizzo")
                        Dim NumeroCivicoUbicazione As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "UbicazioneCivico")
                        Dim EsponenteUbicazione As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "UbicazioneExtCivico")
                        Dim Scala As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "UbicazioneScala")
                        Dim Piano As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "UbicazionePiano")
                        Dim Interno As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "UbicazioneInterno")
                        ' Fields with no source column are sent as empty strings through the same
                        ' formatters as the filled ones.
                        Dim PartitaCatastale As String = ""

                        Dim SezioneCatastale As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "Sezione")
                        Dim FoglioCatastale As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "Foglio")
                        Dim NumeroMappaleCatastale As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "Numero")
                        Dim SubalternoCatastale As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "Subalterno")
                        Dim CodiceCategoriaCatastale As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "Categoria")
                        Dim ClasseCatastale As String = ""

                        Dim NumProtocolloADT As String = ""

                        Dim AnnoProtocolloADT As String = ""
                        Dim RenditaCatastale As String = ""
                        Dim SuperficeCatastale As String = AggiungiCampoNomeColonna(TARES.Sheets(0), i, "SupCatastale")
                        Dim CodiceStradario As String = ""

                        ' The column order must match the VALUES below. CodiceStradario, the last
                        ' column, receives the street code read from UbicazioneCodStrada.
                        sql = "   INSERT INTO ENT_TARSUOggetti(" & _
                              "AnnoDichiarazione " & _
                              "                                 ,NumeroDichiarazione " & _
                              "                                 ,DataDichiarazione  " & _
                              "                                 ,CodiceContribuente " & _
                              "                                 ,CodiceOggetto " & _
                              "                                 ,DescrizioneVia " & _
                              "                                 ,NumeroCivico " & _
                              "                                 ,Esponente " & _
                              "                                 ,PartitaCatastale " & _
                              "                                 ,SezioneCatastale " & _
                              "                                 ,FoglioCatastale " & _
                              "                                 ,NumeroMappaleCatastale " & _
                              "                                 ,SubalternoCatastale " & _
                              "                                 ,CodiceCategoriaCatastale " & _
                              "                                 ,ClasseCatastale " & _
                              "                                 ,NumProtocolloADT " & _
                              "                                 ,AnnoProtocolloADT " & _
                              "                                 ,RenditaCatastale " & _
                              "                                 ,SuperficeCatastale " & _
                              "                                 ,CodiceStradario)  "

                        sql &= "  VALUES  " & _
                               "                    (" & _
                               Dichiarazioni.DB.fNum(AnnoDichiarazione) & "," & _
                               Dichiarazioni.DB.fNum(NumeroDichiarazione) & "," & _
                               Dichiarazioni.DB.fDate(DataDichiarazione) & "," & _
                               Dichiarazioni.DB.fNum(CodiceContribuente) & "," & _
                               Dichiarazioni.DB.fNum(CodiceOggetto) & "," & _
                               Dichiarazioni.DB.fStr(DescrizioneViaUbicazione) & "," & _
                               Dichiarazioni.DB.fNum(NumeroCivicoUbicazione) & "," & _
                               Dichiarazioni.DB.fStr(EsponenteUbicazione) & "," & _
                               Dichiarazioni.DB.fStr(PartitaCatastale) & "," & _
                               Dichiarazioni.DB.fStr(SezioneCatastale) & "," & _
                               Dichiarazioni.DB.fStr(FoglioCatastale) & "," & _
                               Dichiarazioni.DB.fStr(NumeroMappaleCatastale) & "," & _
                               Dichiarazioni.DB.fStr(SubalternoCatastale) & "," & _
                               Dichiarazioni.DB.fStr(CodiceCategoriaCatastale) & "," & _
                               Dichiarazioni.DB.fStr(ClasseCatastale) & "," & _
                               Dichiarazioni.DB.fStr(NumProtocolloADT) & "," & _
                               Dichiarazioni.DB.fNum(AnnoProtocolloADT) & "," & _
                               Dichiarazioni.DB.fNum(RenditaCatastale) & "," & _
                               Dichiarazioni.DB.fNum(SuperficeCatastale) & "," & _
                               Dichiarazioni.DB.fStr(CodiceStradaUbicazione) & ")"
                        Dichiarazioni.DB.ExecQry(sql, cn, tr)
                        ' Commit happens only after all inserts of the row succeed, so a row is
                        ' stored completely or not at all.
                        tr.Commit()
                    Catch ex As Exception
                        tr.Rollback()
                        ' Errori feeds the count shown in the progress message, so later messages
                        ' reveal how many rows have failed so far.
                        Errori += 1
                        ' The logged number is the sheet row index, so it points straight at the
                        ' spreadsheet row, counting the header as row 0.
                        errw.WriteLine("Errore riga " & ii.ToString & ":" & ex.Message)
                    End Try
                End If

            Next

            'Aggiorna le condizioni di esenzioni
            sql = "  INSERT INTO ENT_TARSUTipiEsenzione (TipoEsenzioneRiduzione,DescrizioneEsenzioneRiduzione) "
            ' Collects one row per distinct non-blank reduction code from the declarations just
            ' imported. When one code appears with different descriptions, MAX keeps the greatest:
            ' code R1 seen with "A" and "B" is stored with "B". The table was emptied at the
            ' start, so codes are not duplicated across runs.
            sql &= "                                     SELECT TipoEsenzioneRiduzione,MAX(DescrizioneEsenzioneRiduzione) FROM ENT_TARSUDenunce GROUP BY TipoEsenzioneRiduzione " & _
                   " HAVING TipoEsenzioneRiduzione<>'' AND TipoEsenzioneRiduzione IS NOT NULL "
            Dichiarazioni.DB.ExecQry(sql, cn)
            ' Closing here flushes the log on the success path. The Catch branch closes it on
            ' failure.
            errw.Close()
        Catch ex As Exception
            If errw IsNot Nothing Then errw.Close()
            Throw ex
        Finally
            ' The Finally runs on both success and rethrow, releasing the workbook and the
            ' connection. The per-row transactions have already been committed or rolled back by
            ' then.
            If TARES IsNot Nothing Then TARES.close()
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Raised once per sheet row, blank rows included, before that row is processed.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' Treats a row as blank when every cell's Contents trims to "". The first non-blank cell stops
    ''' the scan. getCell takes the column first and the row second.
    ''' </summary>
    Public Function RigaVuota(ByVal foglio As NExcel.Sheet, ByVal rigaIndex As Integer) As Boolean
        For i As Integer = 0 To foglio.Columns - 1
            If foglio.getCell(i, rigaIndex).Contents.Trim <> "" Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Finds a field by header name: it scans row 0 for the first column whose trimmed header
    ''' equals nomeColonna ignoring case, then returns that column's cell in rigacorrente as trimmed
    ''' text. It returns "" when no header matches or when the cell's Contents is Nothing. The
    ''' search repeats for every field of every row, so its cost grows with the number of columns.
    ''' </summary>
    Public Function AggiungiCampoNomeColonna(ByVal sheet As NExcel.Sheet, ByVal rigacorrente As Integer, ByVal nomeColonna As String) As String
        For i As Integer = 0 To sheet.Columns - 1
            ' The Contents checks guard the Trim and the Value read. Only the header is trimmed,
            ' so a nomeColonna with surrounding spaces never matches.
            If sheet.getCell(i, 0).Contents IsNot Nothing AndAlso sheet.getCell(i, 0).Contents.Trim.ToUpper = nomeColonna.ToUpper AndAlso sheet.getCell(i, rigacorrente).Contents IsNot Nothing Then
                Return sheet.getCell(i, rigacorrente).Value.ToString.Trim
            End If
        Next
        Return ""
    End Function

End Class
