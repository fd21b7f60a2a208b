' Reads the first sheet of an Excel workbook, whose first row holds column names, and writes each
' non-empty data row as a taxpayer, a declaration and a property object in the ENT_ICI tables.
' EseguiImport drives the run on one connection and one transaction. It reads every field through
' AggiungiCampoNomeColonna, which finds the column by its header and passes the value to
' ValidationRules.Validate with lstValidation, and it resolves the residence town through
' OttieniCodiceISTAT. Rows that fail are logged to a text file and skipped, while a failure
' outside a row rolls back the whole import. Progress is reported through the MessaggioImport
' event.
Imports System.Data.OleDb
Imports NExcel


Public Class ICIGestionaleImportFileUnicoExcel

    ''METODI PUBBLICI - INIZIO ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
    End Enum

    Public Function ControllaFile(ByRef IDImport As String, ByVal fileName As String) As StatoControllo
        Try

            Return StatoControllo.Ok

        Catch ex As Exception
            Return StatoControllo.FileNonImportabile
        End Try

    End Function


    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal pathFile As String)
    ''' <summary>
    ''' Raised by EseguiImport once per sheet row and once per object during the rendita
    ''' calculation, with a progress text and the path of the file being imported; RaiseEvent calls
    ''' handlers synchronously, so they run while the transaction is still open.
    ''' </summary>
    Public Event MessaggioImport As MessaggioImportDelegato

    ''' <summary>
    ''' One rule per header name read by AggiungiCampoNomeColonna, giving a length and a value type;
    ''' only IDAnagrafica, AnagraficaCognome and DataDenuncia pass the extra True argument. Each
    ''' value read is handed to ValidationRules.Validate together with its column name and this
    ''' list.
    ''' </summary>
    Public lstValidation As New List(Of ValidationRules)() From
     {
       (New ValidationRules("IDAnagrafica", 10, ValidationRules.ValidationType.IntegerType, True)),
       (New ValidationRules("AnagraficaCognome", 500, ValidationRules.ValidationType.StringType, True)),
       (New ValidationRules("AnagraficaNome", 50, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("DataNascita", 10, ValidationRules.ValidationType.DateType)),
       (New ValidationRules("CodiceFiscale", 16, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("PartitaIva", 11, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("ComuniResidenzaNomeComune", 255, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("ComuniResidenzaCap", 5, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("ComuniResidenzaProvincia", 2, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Sesso", 1, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("ToponimiResidenzaDescrizione", 255, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("IndirizzoResidenza", 89, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("NCivicoResidenza", 7, ValidationRules.ValidationType.IntegerType)),
       (New ValidationRules("SubResidenza", 3, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("ScalaResidenza", 2, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("InternoResidenza", 3, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("PianoResidenza", 2, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("ToponimiUbicazioneDescrizione", 100, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("NCivico", 7, ValidationRules.ValidationType.IntegerType)),
       (New ValidationRules("Sub", 3, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Scala", 2, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Piano", 3, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Interno", 2, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Partita", 14, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Sezione", 3, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Foglio", 5, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Numero", 5, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Subalterno", 4, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("CategoriaLettera", 1, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("CategoriaNumero", 2, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Classe", 3, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("RenditaEuro", 15, ValidationRules.ValidationType.FloatType)),
       (New ValidationRules("ValoreEuro", 15, ValidationRules.ValidationType.FloatType)),
       (New ValidationRules("DetrazioneEuro", 1, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("MesiPossesso", 2, ValidationRules.ValidationType.IntegerType)),
       (New ValidationRules("MesiEsclEs", 2, ValidationRules.ValidationType.IntegerType)),
       (New ValidationRules("MesiRiduzione", 2, ValidationRules.ValidationType.IntegerType)),
       (New ValidationRules("ImmobileStorico", 5, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("FlagPossesso", 5, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("FlagEsclEs", 5, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("FlagRiduzione", 5, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("FlagAbitazPr", 5, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("FlagAliqRid", 5, ValidationRules.ValidationType.StringType)),
       (New ValidationRules("Possesso", 7, ValidationRules.ValidationType.FloatType)),
       (New ValidationRules("DataDenuncia", 10, ValidationRules.ValidationType.DateType, True)),
       (New ValidationRules("NumeroDichiarazione", 10, ValidationRules.ValidationType.IntegerType))
       }

    ''' <summary>
    ''' Returns True only when every column of the row trims to an empty string. EseguiImport uses
    ''' it to skip blank rows without logging them as errors, but those rows still advance its row
    ''' counters. getCell takes the column index first and the row index second.
    ''' </summary>
    Public Function RigaVuota(ByVal foglio As Sheet, ByVal rigaIndex As Integer) As Boolean
        For i As Integer = 0 To foglio.Columns - 1
            If foglio.getCell(i, rigaIndex).Contents.Trim <> "" Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Runs the whole import in one transaction. With eliminaDatiEsistenti the four ENT_ICI tables
    ''' are emptied first. With calcolaRenditaValoreImmobile the rendita of each imported object is
    ''' recomputed from its declared value, using the CAT_Moltiplicatori rows for
    ''' annoMoltiplicatoriCalcoloRendita. Per-row errors go to fileLogErrori, which is overwritten;
    ''' any other exception rolls everything back, the deletions included, and is rethrown to the
    ''' caller.
    ''' </summary>
    Public Sub EseguiImport(ByVal pathFile As String, ByVal eliminaDatiEsistenti As Boolean, ByVal calcolaRenditaValoreImmobile As Boolean, ByVal annoMoltiplicatoriCalcoloRendita As String, ByVal fileLogErrori As String)
        ' Every query of the import except the ISTAT lookup runs on this connection with tr, and
        ' the connection is disposed in Finally on every path.
        Dim cn As System.Data.Common.DbConnection = Dichiarazioni.DB.GetNewConnection
        Dim tr As System.Data.Common.DbTransaction = Nothing
        Dim sw As System.IO.StreamWriter = Nothing


        Dim quadro As String = vbNullString
        Dim Wb As Workbook = Nothing

        Try
            tr = cn.BeginTransaction
            ' The log is opened before the workbook, so an unreadable workbook still leaves an
            ' empty log file after the rollback.
            sw = New System.IO.StreamWriter(fileLogErrori, False, System.Text.Encoding.Default)
            Wb = Workbook.getWorkbook(pathFile)


            ' These deletes share the transaction, so they take effect only if the whole import
            ' commits.
            If eliminaDatiEsistenti Then

                Dichiarazioni.DB.ExecQry("DELETE FROM ENT_ICIAgevolazioni", cn, tr)
                Dichiarazioni.DB.ExecQry("DELETE FROM ENT_ICIAnagraficheContribuenti", cn, tr)
                Dichiarazioni.DB.ExecQry("DELETE FROM ENT_ICIDichiarazioni", cn, tr)
                Dichiarazioni.DB.ExecQry("DELETE FROM ENT_ICIOggetti", cn, tr)

            End If

            ' A single import number is taken for the whole run and stamped on every inserted row
            ' as fIDImport; the later UPDATE and SELECT statements use it to touch only this run's
            ' objects.
            Dim fIDImportCorrente As String = Dichiarazioni.DB.ProssimoID("fIDImport", "ENT_ICIDichiarazioni", cn, tr)

            Dim contatoreRigheLette As Integer = 0
            Dim contatoreRigheScartate As Integer = 0
            Dim contatoreRigheFileExcel As Integer = 0
            ' Row 0 is the header row that AggiungiCampoNomeColonna searches, so data starts at 1.
            ' Rows counts the header, so a sheet with 100 data rows reports progress as "of 101".
            For riga As Integer = 1 To Wb.Sheets(0).Rows - 1
                contatoreRigheLette += 1
                ' Both counters rise on every row, blank ones included, so they always equal riga;
                ' contatoreRigheFileExcel becomes CodiceOggetto and contatoreRigheLette is the row
                ' number written to the log.
                contatoreRigheFileExcel += 1


                RaiseEvent MessaggioImport("Importazione riga " & contatoreRigheLette.ToString & " di " & Wb.Sheets(0).Rows & " con " & contatoreRigheScartate.ToString & " errori", pathFile)

                If Not RigaVuota(Wb.Sheets(0), riga) Then

                    ' A row is rejected at the first exception from a field or an insert. The
                    ' taxpayer and declaration already inserted for that row are deleted again, so
                    ' no partial record stays, and the next row is still processed.
                    Dim IDContribuenteRiga As String = ""
                    Dim IDDichiarazioneRiga As String = ""
                    Try


                        'Anag = settore 1
                        Dim dataDenuncia As DateTime = Fn.cnDate(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "DataDenuncia", lstValidation))
                        Dim annoDichiarazione As String = dataDenuncia.Year.ToString
                        Dim numeroDichiarazione As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "NumeroDichiarazione", lstValidation)
                        Dim IDAnagrafica As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "IDAnagrafica", lstValidation)
                        Dim AnagraficaCognome As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "AnagraficaCognome", lstValidation)
                        Dim AnagraficaNome As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "AnagraficaNome", lstValidation)
                        Dim DataNascita As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "DataNascita", lstValidation)
                        Dim CodiceFiscale As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "CodiceFiscale", lstValidation)
                        Dim PartitaIva As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "PartitaIva", lstValidation)
                        ' The town name and the province are looked up in GDT_comuni. With no
                        ' match the code is "", and ComuneISTATResidenza gets whatever fNum
                        ' produces from an empty string.
                        Dim CodiceISTATComuneResidena As String = OttieniCodiceISTAT(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "ComuniResidenzaNomeComune", lstValidation), AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "ComuniResidenzaProvincia", lstValidation))
                        Dim CAPResidenza As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "ComuniResidenzaCap", lstValidation)

                        Dim SiglaProvinciaResidenza As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "ComuniResidenzaProvincia", lstValidation)

                        Dim Sesso As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Sesso", lstValidation)
                        ' The toponym and the street are joined with one space, so "VIA" and
                        ' "ROMA" give "VIA ROMA"; when both are blank the result is a single
                        ' space.
                        Dim DescrizioneViaResidenza As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "ToponimiResidenzaDescrizione", lstValidation) & " " & AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "IndirizzoResidenza", lstValidation)
                        Dim NumeroCivicoResidenza As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "NCivicoResidenza", lstValidation)
                        ' Each non-blank part adds a marked piece with a leading space: Sub "A",
                        ' Scala "B", Piano "" and Interno "3" give " \A Sc.B Int.3". Each part is
                        ' read twice, so the header search and the validation run twice for it.
                        Dim EsponenteResidenza As String = If(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "SubResidenza", lstValidation).Trim <> "", " \" & AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "SubResidenza", lstValidation), "") & _
                                                             IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "ScalaResidenza", lstValidation).Trim <> "", " Sc." & AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "ScalaResidenza", lstValidation), "") & _
                                                             IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "PianoResidenza", lstValidation).Trim <> "", " P." & AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "PianoResidenza", lstValidation), "") & _
                                                             IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "InternoResidenza", lstValidation).Trim <> "", " Int." & AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "InternoResidenza", lstValidation), "")



                        ' IDContribuenteRiga is assigned before the insert so the catch can delete
                        ' this taxpayer if a later step of the row fails.
                        IDContribuenteRiga = Dichiarazioni.DB.ProssimoID("IDContribuente", "ENT_ICIAnagraficheContribuenti", cn, tr)
                        ' Values are spliced into the SQL text through fNum, fStr and fDate.
                        ' CodiceContribuenteICI takes IDAnagrafica from the sheet, while
                        ' IDContribuente is the generated key.
                        quadro = "  INSERT INTO ENT_ICIAnagraficheContribuenti(" & _
                "IDContribuente" & _
                ",AnnoDichiarazione" & _
                ",NumeroDichiarazione" & _
                ",CodiceContribuenteICI" & _
                ", Cognome" & _
                ", Nome" & _
                ",  DataDiNascita" & _
                ",  CodiceFiscale" & _
                ", PartitaIVA" & _
                ",  ComuneISTATResidenza" & _
                ",  CAPResidenza" & _
                ",  ProvinciaResidenza" & _
                ", Sesso" & _
                ",  DescrizioneViaResidenza" & _
                ",  NumeroCivicoResidenza" & _
                ",  EsponenteResidenza" & _
                ",fIDImport  )" & _
                " VALUES " & _
           "                                    (" & _
                Dichiarazioni.DB.fNum(IDContribuenteRiga) & _
           "," & Dichiarazioni.DB.fNum(annoDichiarazione) & _
           "," & Dichiarazioni.DB.fNum(numeroDichiarazione) & _
           "," & Dichiarazioni.DB.fNum(IDAnagrafica) & _
           "," & Dichiarazioni.DB.fStr(AnagraficaCognome) & _
           "," & Dichiarazioni.DB.fStr(AnagraficaNome) & _
           "," & Dichiarazioni.DB.fDate(DataNascita) & _
           "," & Dichiarazioni.DB.fStr(CodiceFiscale) & _
           "," & Dichiarazioni.DB.fStr(PartitaIva) & _
           "," & Dichiarazioni.DB.fNum(CodiceISTATComuneResidena) & _
           "," & Dichiarazioni.DB.fStr(CAPResidenza) & _
           "," & Dichiarazioni.DB.fStr(SiglaProvinciaResidenza) & _
           "," & Dichiarazioni.DB.fStr(Sesso) & _
           "," & Dichiarazioni.DB.fStr(DescrizioneViaResidenza) & _
           "," & Dichiarazioni.DB.fNum(NumeroCivicoResidenza) & _
           "," & Dichiarazioni.DB.fStr(EsponenteResidenza) & _
           "," & Dichiarazioni.DB.fNum(fIDImportCorrente) & _
                ")"

                        Dichiarazioni.DB.ExecQry(quadro, cn, tr)

                        ''''dichiarazione = settore 2

                        Dim AnnoDichiarazione2 As String = annoDichiarazione
                        Dim NumeroDichiarazione2 As String = numeroDichiarazione
                        ' DataDenuncia is read again as text, so fDate formats DataDichiarazione
                        ' from the sheet string rather than from the parsed dataDenuncia.
                        Dim DataDichiarazione As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "DataDenuncia", lstValidation)
                        ' The declaration is tied to the taxpayer through the sheet's IDAnagrafica
                        ' and the shared year and number, not through IDContribuente.
                        Dim CodiceContribuenteICI As String = IDAnagrafica

                        IDDichiarazioneRiga = Dichiarazioni.DB.ProssimoID("IDDichiarazione", "ENT_ICIDichiarazioni", cn, tr)
                        quadro = "  INSERT INTO ENT_ICIDichiarazioni(" & _
                   "IDDichiarazione" & _
                   ",AnnoDichiarazione" & _
                   ",  NumeroDichiarazione" & _
                   ",  DataDichiarazione" & _
                   ",  CodiceContribuenteICI" & _
                   ",fIDImport)" & _
                   "  VALUES " & _
                   "                         (" & _
                        Dichiarazioni.DB.fNum(IDDichiarazioneRiga) & _
                   "," & Dichiarazioni.DB.fNum(AnnoDichiarazione2) & _
                   "," & Dichiarazioni.DB.fNum(NumeroDichiarazione2) & _
                   "," & Dichiarazioni.DB.fDate(DataDichiarazione) & _
                   "," & Dichiarazioni.DB.fNum(CodiceContribuenteICI) & _
                   "," & Dichiarazioni.DB.fNum(fIDImportCorrente) & _
                   ")"

                        Dichiarazioni.DB.ExecQry(quadro, cn, tr)


                        'oggetto --> quadro = 3

                        Dim AnnoDichiarazione3 As String = annoDichiarazione
                        Dim NumeroDichiarazione3 As String = numeroDichiarazione
                        ' This equals the sheet row index, so the object code points back to the
                        ' Excel row the object came from.
                        Dim CodiceOggetto As String = contatoreRigheFileExcel
                        Dim DenominazioneVia As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "ToponimiUbicazioneDescrizione", lstValidation)
                        Dim NumeroCivico As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "NCivico", lstValidation)
                        Dim Esponente As String = If(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Sub", lstValidation).Trim <> "", " \" & AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Sub", lstValidation), "") & _
                                                  IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Scala", lstValidation).Trim <> "", " Sc." & AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Scala", lstValidation), "") & _
                                                  IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Piano", lstValidation).Trim <> "", " P." & AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Piano", lstValidation), "") & _
                                                  IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Interno", lstValidation).Trim <> "", " Int." & AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Interno", lstValidation), "")
                        Dim SezioneCatastale As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Sezione", lstValidation)
                        Dim FoglioCatastale As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Foglio", lstValidation)
                        Dim Mappale As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Numero", lstValidation)
                        Dim Subalterno As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Subalterno", lstValidation)
                        ' The number is left-padded to two digits, so "A" and "2" give "A02"; an
                        ' empty number gives "00" after the letter.
                        Dim CodiceCategoriaCatastale As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "CategoriaLettera", lstValidation) & AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "CategoriaNumero", lstValidation).PadLeft(2, "0")
                        Dim ClasseCatastale As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Classe", lstValidation)
                        Dim RenditaDichiarata As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "RenditaEuro", lstValidation)
                        Dim ValoreDichiarato As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "ValoreEuro", lstValidation)
                        Dim MesiDiPossesso As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "MesiPossesso", lstValidation)
                        Dim MesiDiEsclusione As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "MesiEsclEs", lstValidation)
                        Dim MesiDiRiduzione As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "MesiRiduzione", lstValidation)
                        ' A flag counts as true only for the text VERO, compared after trimming
                        ' and uppercasing. Anything else, blank included, gives "N" for the S/N
                        ' flags and "" for ImmobileStorico.
                        Dim ImmobileStorico As String = IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "ImmobileStorico", lstValidation).Trim.ToUpper = "VERO", "1", "")
                        Dim Posseduto As String = IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "FlagPossesso", lstValidation).Trim.ToUpper = "VERO", "S", "N")
                        Dim Esenzione As String = IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "FlagEsclEs", lstValidation).Trim.ToUpper = "VERO", "S", "N")
                        Dim Riduzione As String = IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "FlagRiduzione", lstValidation).Trim.ToUpper = "VERO", "S", "N")
                        Dim AbitazionePrincipale As String = IIf(AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "FlagAbitazPr", lstValidation).Trim.ToUpper = "VERO", "S", "N")
                        Dim PercentualeDiPossesso As String = AggiungiCampoNomeColonna(Wb.Sheets(0), riga, "Possesso", lstValidation)

                        ' This insert is the last step of the row, so a row that reaches its end
                        ' is complete. Its IDImmobile comes inline from ProssimoID and is not kept
                        ' for cleanup.
                        quadro = "   INSERT INTO ENT_ICIOggetti(" & _
                   "IDImmobile" & _
                   ", AnnoDichiarazione" & _
                   ",  NumeroDichiarazione" & _
                   ",  CodiceOggetto" & _
                   ", DenominazioneVia" & _
                   ",  NumeroCivico" & _
                   ",  Esponente" & _
                   ",  SezioneCatastale" & _
                   ",  FoglioCatastale" & _
                   ",  Mappale" & _
                   ",  Subalterno" & _
                   ",  CodiceCategoriaCatastale" & _
                   ",  ClasseCatastale" & _
                   ", RenditaDichiarata" & _
                   ",  ValoreDichiarato" & _
                   ",  MesiDiPossesso" & _
                   ", MesiDiEsclusione" & _
                   ",  MesiDiRiduzione" & _
                   ",  ImmobileStorico" & _
                   ",  Posseduto" & _
                   ",  Esenzione" & _
                   ",  Riduzione" & _
                   ", AbitazionePrincipale" & _
                   ",  PercentualeDiPossesso             ,fIDImport) " & _
                   "  VALUES" & _
               "                    (" & _
                        Dichiarazioni.DB.fNum(Dichiarazioni.DB.ProssimoID("IDImmobile", "ENT_ICIOggetti", cn, tr)) & _
                        "," & Dichiarazioni.DB.fNum(AnnoDichiarazione3) & _
                        "," & Dichiarazioni.DB.fNum(NumeroDichiarazione3) & _
                        "," & Dichiarazioni.DB.fNum(CodiceOggetto) & _
                        "," & Dichiarazioni.DB.fStr(DenominazioneVia) & _
                        "," & Dichiarazioni.DB.fNum(NumeroCivico) & _
                        "," & Dichiarazioni.DB.fStr(Esponente) & _
                        "," & Dichiarazioni.DB.fStr(SezioneCatastale) & _
                        "," & Dichiarazioni.DB.fStr(FoglioCatastale) & _
                        "," & Dichiarazioni.DB.fStr(Mappale) & _
                        "," & Dichiarazioni.DB.fStr(Subalterno) & _
                        "," & Dichiarazioni.DB.fStr(CodiceCategoriaCatastale) & _
                        "," & Dichiarazioni.DB.fStr(ClasseCatastale) & _
                        "," & Dichiarazioni.DB.fNum(RenditaDichiarata) & _
                        "," & Dichiarazioni.DB.fNum(ValoreDichiarato) & _
                        "," & Dichiarazioni.DB.fNum(MesiDiPossesso) & _
                        "," & Dichiarazioni.DB.fNum(MesiDiEsclusione) & _
                        "," & Dichiarazioni.DB.fNum(MesiDiRiduzione) & _
                        " ," & Dichiarazioni.DB.fStr(ImmobileStorico) & _
                        "," & Dichiarazioni.DB.fStr(Posseduto) & _
                        "," & Dichiarazioni.DB.fStr(Esenzione) & _
                        "," & Dichiarazioni.DB.fStr(Riduzione) & _
                        "," & Dichiarazioni.DB.fStr(AbitazionePrincipale) & _
                        "," & Dichiarazioni.DB.fNum(PercentualeDiPossesso) & _
                           "," & Dichiarazioni.DB.fNum(fIDImportCorrente) & _
                        ")"

                        Dichiarazioni.DB.ExecQry(quadro, cn, tr)

                    Catch ex As Exception
                        ' An ID still "" gives "=NULL", which deletes nothing.
                        Dichiarazioni.DB.ExecQry("DELETE FROM ENT_ICIAnagraficheContribuenti WHERE IDContribuente=" & Dichiarazioni.DB.fNum(IDContribuenteRiga), cn, tr)
                        Dichiarazioni.DB.ExecQry("DELETE FROM ENT_ICIDichiarazioni WHERE IDDichiarazione=" & Dichiarazioni.DB.fNum(IDDichiarazioneRiga), cn, tr)
                        ' The logged number equals the sheet row index, counting the header as row
                        ' 0, so it points straight at the Excel row.
                        sw.WriteLine("Errore riga " & contatoreRigheLette.ToString & ":" & ex.Message)
                        contatoreRigheScartate += 1
                    End Try


                End If
            Next

            ' The DB helpers build an update limited to this import's objects whose trimmed
            ' category code is two characters long. Stuff is given position 2, length 0 and '0'.
            Dichiarazioni.DB.ExecQry("UPDATE ENT_ICIOggetti SET CodiceCategoriaCatastale=" & Dichiarazioni.DB.Stuff(Dichiarazioni.DB.Trim("CodiceCategoriaCatastale"), "2", "0", "'0'") & "  WHERE " & Dichiarazioni.DB.Trim(Dichiarazioni.DB.Len("CodiceCategoriaCatastale")) & "=2 AND fIDImport=" & Dichiarazioni.DB.fNum(fIDImportCorrente), cn, tr)

            If calcolaRenditaValoreImmobile Then

                Dim dtMolt As System.Data.DataTable = Nothing
                Dim dtImportCorrente As System.Data.DataTable = Nothing
                Dichiarazioni.DB.ExecQry("SELECT * FROM CAT_Moltiplicatori", dtMolt, cn, tr)

                Dichiarazioni.DB.ExecQry("SELECT * FROM ENT_ICIOggetti WHERE fIDImport=" & Dichiarazioni.DB.fNum(fIDImportCorrente), dtImportCorrente, cn, tr)

                For i As Integer = 0 To dtImportCorrente.Rows.Count - 1

                    RaiseEvent MessaggioImport("Calcolo rendita " & (i + 1).ToString & " di " & dtImportCorrente.Rows.Count.ToString, pathFile)

                    ' Objects with a blank category, or with a ValoreDichiarato that is not
                    ' numeric, keep the rendita read from the sheet.
                    If dtImportCorrente.Rows(i)("CodiceCategoriaCatastale").ToString.Trim <> "" And Fn.isDouble(dtImportCorrente.Rows(i)("ValoreDichiarato").ToString) Then
                        ' Takes the first multiplier row whose Categoria equals the object's code
                        ' and whose Anno equals the requested year; when no row matches, the
                        ' object is left unchanged.
                        Dim rdr As System.Data.DataRow = (From x In dtMolt Where x.Field(Of String)("Categoria") = dtImportCorrente.Rows(i)("CodiceCategoriaCatastale").ToString And x.Field(Of Integer)("Anno") = Fn.cnInt(annoMoltiplicatoriCalcoloRendita)).FirstOrDefault

                        If Not rdr Is Nothing Then
                            ' The value is divided by the multiplier and then by one plus the
                            ' revaluation percentage: 168000 with multiplier 160 and 5 percent
                            ' gives 168000 / 160 / 1.05 = 1000.
                            Dim rendita As Double = Fn.cnDouble(dtImportCorrente.Rows(i)("ValoreDichiarato").ToString) / Fn.cnDouble(rdr("Moltiplicatore").ToString) / (1 + (Fn.cnDouble(rdr("PercentualeRivalutazione").ToString) / 100))
                            Dichiarazioni.DB.ExecQry("UPDATE ENT_ICIOggetti SET RenditaDichiarata=" & Dichiarazioni.DB.fDbl(rendita.ToString) & " WHERE IDImmobile=" & Dichiarazioni.DB.fNum(dtImportCorrente.Rows(i)("IDImmobile").ToString), cn, tr)
                        End If

                    End If

                Next

            End If


            ' A cadastral field that is just "0" after trimming is blanked, only for objects of
            ' this import.
            Dichiarazioni.DB.ExecQry("UPDATE ENT_ICIOggetti SET SezioneCatastale='' WHERE LTRIM(RTRIM(SezioneCatastale))='0' AND fIDImport=" & Dichiarazioni.DB.fNum(fIDImportCorrente), cn, tr)
            Dichiarazioni.DB.ExecQry("UPDATE ENT_ICIOggetti SET FoglioCatastale='' WHERE LTRIM(RTRIM(FoglioCatastale))='0' AND fIDImport=" & Dichiarazioni.DB.fNum(fIDImportCorrente), cn, tr)
            Dichiarazioni.DB.ExecQry("UPDATE ENT_ICIOggetti SET Mappale='' WHERE LTRIM(RTRIM(Mappale))='0' AND fIDImport=" & Dichiarazioni.DB.fNum(fIDImportCorrente), cn, tr)
            Dichiarazioni.DB.ExecQry("UPDATE ENT_ICIOggetti SET Subalterno='' WHERE LTRIM(RTRIM(Subalterno))='0' AND fIDImport=" & Dichiarazioni.DB.fNum(fIDImportCorrente), cn, tr)

            ' Every row of CAT_Sincronizzazione gets 'N' inside the same transaction, so the flag
            ' changes only when the import commits.
            Dichiarazioni.DB.ExecQry("UPDATE CAT_Sincronizzazione  SET CatastoGestionaleICISincronizzati=" & Dichiarazioni.DB.fStr("N"), cn, tr)
            sw.Close()
            tr.Commit()

        Catch ex As Exception

            If sw IsNot Nothing Then sw.Close()

            ' tr is Nothing only when BeginTransaction itself failed, and in that case nothing has
            ' been written.
            If tr IsNot Nothing Then tr.Rollback()
            Throw ex
        Finally
            ' This runs on success and on failure alike, releasing the workbook and the connection
            ' opened at the start.
            If Wb IsNot Nothing Then Wb.close()
            cn.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Returns codice_istat from the first GDT_comuni row whose comune matches exactly, narrowed by
    ''' provincia when that is not blank, or "" when no row matches. It passes Nothing as connection
    ''' and transaction, so the lookup does not run on the import's transaction.
    ''' </summary>
    Public Function OttieniCodiceISTAT(ByVal comune As String, ByVal provincia As String) As String

        Dim dt As System.Data.DataTable = Nothing

        Dim Qry As String = "  SELECT codice_istat "
        Qry &= " FROM GDT_comuni "
        Qry &= " WHERE comune=" & Dichiarazioni.DB.fStr(comune)
        If provincia.Trim <> "" Then
            Qry &= " AND provincia=" & Dichiarazioni.DB.fStr(provincia)
        End If
        Dichiarazioni.DB.ExecQry(Qry, dt, Nothing, Nothing)
        If dt.Rows.Count > 0 Then
            Return dt.Rows(0)("codice_istat").ToString
        Else
            Return ""
        End If


    End Function
    ''' <summary>
    ''' Scans header row 0 for the first column whose trimmed, uppercased header equals nomeColonna
    ''' in upper case, so "  datadenuncia " matches "DataDenuncia". A cell holding a Date is
    ''' returned through ToShortDateString in the current culture, and any other non-null cell as
    ''' its trimmed Contents. Every result, "" included, goes through ValidationRules.Validate
    ''' before it is returned.
    ''' </summary>
    Public Function AggiungiCampoNomeColonna(ByVal sheet As Sheet, ByVal rigacorrente As Integer, ByVal nomeColonna As String, ByVal lstValidation As List(Of ValidationRules)) As String

        Dim valore As String

        For c As Integer = 0 To sheet.Columns - 1

            ' Columns whose header cell has no contents are skipped.
            If Not sheet.getCell(c, 0).Contents Is Nothing Then

                If sheet.getCell(c, 0).Contents.Trim.ToUpper = nomeColonna.ToUpper Then

                    ' Value is checked before Contents, so date cells are rendered by
                    ' ToShortDateString instead of being taken from Contents.
                    If Not sheet.getCell(c, rigacorrente).Value Is Nothing AndAlso sheet.getCell(c, rigacorrente).Value.GetType Is GetType(Date) Then
                        valore = CType(sheet.getCell(c, rigacorrente).Value, Date).ToShortDateString
                        ValidationRules.Validate(lstValidation, nomeColonna, valore)
                        Return valore

                    ElseIf Not sheet.getCell(c, rigacorrente).Contents Is Nothing Then
                        valore = sheet.getCell(c, rigacorrente).Contents.Trim
                        ValidationRules.Validate(lstValidation, nomeColonna, valore)
                        Return valore

                    End If

                End If

            End If
        Next

        ' Reached when no column supplied a value. Validation still runs on "", so whatever
        ' Validate does with an empty value also applies to missing columns.
        valore = ""
        ValidationRules.Validate(lstValidation, nomeColonna, valore)
        Return valore

    End Function

    ''METODI PUBBLICI - FINE ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

End Class
