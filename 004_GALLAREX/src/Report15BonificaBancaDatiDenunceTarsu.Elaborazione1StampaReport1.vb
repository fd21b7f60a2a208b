' Writes, for one property under verification, a block of semicolon-separated lines that set the
' TARSU declaration data beside the cadastral metric data, the DOCFA records and the ICI objects.
' It also holds the comparison and surface helpers whose results fill the flag and surface
' columns. Elaborazione1StampaReport1 first runs the comparisons on the same tables it then
' prints, so the flags in the property row describe row 0 of the immobili tables and all rows of
' the owner tables. Each section is a header line marked T followed by data lines marked D, with a
' section tag in the third column. Every line starts with the value of
' Elaborazione1NumeroVerificheReport1, so the lines of one verification share their first column.
' The helpers return text, and give an empty string instead of a value when their inputs are
' missing or fail the numeric checks.
Imports GALLAREX.DBWrapper
Imports System.IO

Partial Public Class Report15BonificaBancaDatiDenunceTarsu

#Region "Proprietà"

    ''' <summary>
    ''' Share of the metric surface treated as taxable by Elaborazione1ImmobiliSupArt15D1201: a
    ''' Superficie of 150 gives 150 / 100 * 80 = 120.
    ''' </summary>
    Private Const PERCENTUALE_SUPERFICIE_TASSARE As Double = 80.0#

#End Region

    ''' <summary>
    ''' Expects sw to be open for writing and both immobili tables to hold at least one row, because
    ''' row 0 of each is read without a check. tblIntestatariDenunceTarsu may be empty but is used
    ''' without a Nothing check. tblIntestatariDatiMetriciSister, tblDocfa and tblOggettiICI may be
    ''' Nothing or empty, and their sections are then left out. tipoConfrontoIndirizzo and
    ''' includiConfrontoCivico only reach Elaborazione1ImmobiliIndirizzoDifferente.
    ''' </summary>
    Public Sub Elaborazione1StampaReport1(ByVal sw As StreamWriter,
                                         ByVal tblImmobiliDenunceTarsu As DataTable,
                                         ByVal tblIntestatariDenunceTarsu As DataTable,
                                         ByVal tblImmobiliDatiMetriciSister As DataTable,
                                         ByVal tblIntestatariDatiMetriciSister As DataTable,
                                         ByVal tblDocfa As DataTable,
                                         ByVal tblOggettiICI As DataTable,
                                         ByVal tipoConfrontoIndirizzo As Integer,
                                         ByVal includiConfrontoCivico As Boolean)
        Dim write As String = ""

        ' All four flags are computed before any line is written. The category, address and owner
        ' flags are "S", "N" or an empty string when there is nothing to compare, and they fill
        ' the Cat.Diversa, Indirizzo differente and Intestatario differente cells of the property
        ' row.
        Dim immobiliCategoriaDifferente As String = Elaborazione1ImmobiliCategoriaDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister)
        Dim immobiliIndirizzoDifferente As String = Elaborazione1ImmobiliIndirizzoDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister, tipoConfrontoIndirizzo, includiConfrontoCivico)
        Dim immobiliIntestatarioDifferente As String = Elaborazione1ImmobiliIntestatarioDifferente(tblIntestatariDenunceTarsu, tblIntestatariDatiMetriciSister)
        Dim immobiliICIAbitazionePrincipale As String = Elaborazione1ICIAbitazionePrincipale(tblOggettiICI)

        Dim tipoSoggetto As String = ""
        Dim CF As String = ""
        Dim PIVA As String = ""
        ' Only the first TARSU owner decides the subject type; with no owners CF and PIVA stay
        ' empty.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then CF = tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString() : PIVA = tblIntestatariDenunceTarsu.Rows(0)("PartitaIVA").ToString()
        ' An 11-character value in either field marks a legal entity. A 16-character fiscal code
        ' with an empty VAT number gives Persona Fisica, an 11-digit VAT number gives Persona
        ' Giuridica, and an empty owners table also ends in Persona Fisica.
        tipoSoggetto = IIf(CF.Trim().Length = 11 Or PIVA.Trim().Length = 11, "Persona Giuridica", "Persona Fisica")

        ' Header of the property section. The spaces inside each label are written as they stand
        ' and widen the header cells, while the D row below writes its values without padding, so
        ' both rows must keep the same column order. That D row reads row 0 of both immobili
        ' tables. The DT address is DescrizioneVia and NumeroCivico joined by a space, and the
        ' Docfa cell is a bare S when tblDocfa has rows and N otherwise.
        write = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";" & "T" & ";" & _
                "DTIMMSOG" & ";" & _
                "Cod.Fiscale" & "                         ;" & _
                "P.IVA" & "                                 ;" & _
                "Sezione DM" & "                                                                             ;" & _
                "Sezione" & "                                                                                     ;" & _
                "Foglio" & "                                                                                     ;" & _
                "Numero" & "                                                                                            ;" & _
                "Subalterno" & "                                                                                     ;" & _
                "DT Superfice dich." & "                                                                              ;" & _
                "DM Superfice" & "                                                                               ;" & _
                "DM Superfice TARES" & "                                                                               ;" & _
                "DT Cat." & "                                                                                             ;" & _
                "DM Cat." & "                                                                                   ;" & _
                "Cat.Diversa" & "                                          ;" & _
                "DT Indirizzo" & "                                                                                                                                                 ;" & _
                "DM Indirizzo" & "                                                                                        ;" & _
                "Intestatario differente" & "                                 ;" & _
                "Indirizzo differente" & "                                 ;" & _
                "Abitazione principale" & "                                    ;" & _
                "Docfa" & "                                                                             ;" & _
                "Tipo soggetto" & "                             ;" & _
                "Descrizione Attivita" & ";"

        'non viene piu' usata la formattazione standard perche' comprende anche gli "a capo"
        sw.WriteLine(write)

        'immobile con i dati
        write = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";" & "D" & ";" & _
            "DTIMMSOG" & ";" & _
            Fn.FormattaValoreCsv(CF) & ";" & _
            Fn.FormattaValoreCsv(PIVA) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("SezUrb").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SezioneCatastale").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("FoglioCatastale").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("NumeroMappaleCatastale").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SubalternoCatastale").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("SuperficieTotale").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("CodiceCategoriaCatastale").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("Categoria").ToString()) & ";" & _
            Fn.FormattaValoreCsv(immobiliCategoriaDifferente) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("DescrizioneVia").ToString() & " " & tblImmobiliDenunceTarsu.Rows(0)("NumeroCivico").ToString()) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("IndirizzoFabbricato").ToString()) & ";" & _
            Fn.FormattaValoreCsv(immobiliIntestatarioDifferente) & ";" & _
            Fn.FormattaValoreCsv(immobiliIndirizzoDifferente) & ";" & _
            Fn.FormattaValoreCsv(immobiliICIAbitazionePrincipale) & ";" & _
            IIf(tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";" & _
            Fn.FormattaValoreCsv(tipoSoggetto) & ";" & _
            Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("DescrizioneAttivita").ToString()) & ";"


        'non viene piu' usata la formattazione standard perche' comprende anche gli "a capo"
        sw.WriteLine(write)

        'intestatari dei dati denunce tarsu
        write = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";" & _
            "T" & ";" & _
            "DTSOGG" & ";" & _
            "Cod.Contribuente" & ";" & _
            "PartitaIVA" & ";" & _
            "CodiceFiscale" & ";" & _
            "Cognome" & ";" & _
            "Nome" & ";" & _
            "RagioneSociale" & ";" & _
            "Via" & ";" & _
            "Civico"
        ' This header is written even when tblIntestatariDenunceTarsu has no rows, so the DTSOGG
        ' section always appears, possibly with no D lines under it.
        sw.WriteLine(write)

        ' One D line per TARSU owner, in table order, with the same eleven cells as the header
        ' above.
        For iRow As Integer = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1

            write = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";" & _
                    "D" & ";" & _
                    "DTSOGG" & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow)("CodiceContribuente").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow)("PartitaIVA").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow)("CodiceFiscale").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow)("Cognome").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow)("Nome").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow)("RagioneSociale").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow)("DescrizioneVia").ToString()) & ";" & _
                    Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(iRow)("NumeroCivico").ToString())
            sw.WriteLine(write)
        Next

        ' Unlike the TARSU owners, the whole metric-owner section, header included, is skipped
        ' when the table is Nothing or empty.
        If (tblIntestatariDatiMetriciSister IsNot Nothing) AndAlso (tblIntestatariDatiMetriciSister.Rows.Count > 0) Then
            ' The two empty cells after DMSOGG move the fiscal code into the same column as
            ' CodiceFiscale in the DTSOGG lines. Cognome/Denominazione and Nome then fall under
            ' Cognome and Nome, so owners from the two sources line up column by column.
            write = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";" & _
                    "T     " & ";" & _
                    "DMSOGG" & ";" & _
                    ";" & _
                    ";" & _
                    "Cod.Fiscale/P.IVA" & "                                                                    ;" & _
                    "Cognome/Denominazione" & "                                                                            ;" & _
                    "Nome" & "                                                                                    ;" & _
                    "Sesso" & "                                                                                    ;" & _
                    "DataNascita" & "                                                                                    ;" & _
                    "Comune" & "                                                                                     ;" & _
                    "Provincia" & "                                                                                   ;"
            sw.WriteLine(write)

            ' One D line per metric owner, carrying the same two empty cells as the header so the
            ' alignment holds.
            For iRow As Integer = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1

                write = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";" & _
                        "D" & ";" & _
                        "DMSOGG" & ";" & _
                        ";" & _
                        ";" & _
                        Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(iRow)("CF").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(iRow)("Denominazione").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(iRow)("Nome").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(iRow)("Sesso").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(iRow)("DataNascita").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(iRow)("comune").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(iRow)("provincia").ToString()) & ";"
                sw.WriteLine(write)
            Next
        End If

        'docfa
        If (tblDocfa IsNot Nothing) AndAlso (tblDocfa.Rows.Count > 0) Then

            ' The DOCFA section is written only when tblDocfa has rows, the same test that put S
            ' in the Docfa cell of the property row.
            write = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";" & _
                    "T" & ";" & _
                    "DOC" & "    ;" & _
                    "Periodo Riferimento" & "                                                            ;" & _
                    "Prot.DOCFA" & "                                                                   ;" & _
                    "Cod.Fiscale/P.IVA" & "                                                 ;" & _
                    "Denominazione" & "                                                             ;" & _
                    "Indirizzo" & "                                                                     ;" & _
                    "Tipo Variazione" & "                                                       ;" & _
                    "Categoria" & "                                                                      ;" & _
                    "Superfice"
            sw.WriteLine(write)

            For iRow As Integer = 0 To tblDocfa.Rows.Count - 1
                ' Each DOCFA row prints its period, protocol, fiscal code or VAT number, name,
                ' address, variation description, category and cadastral surface in header order.
                write = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";" & _
                        "D" & ";" & _
                        "DOC" & ";" & _
                        Fn.FormattaValoreCsv(tblDocfa.Rows(iRow)("PeriodoRiferimento").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblDocfa.Rows(iRow)("ProtocolloDOCFA").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblDocfa.Rows(iRow)("CFPIVA").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblDocfa.Rows(iRow)("Denominazione").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblDocfa.Rows(iRow)("IndirizzoIncrocio").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblDocfa.Rows(iRow)("DescrizioneVariazione").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblDocfa.Rows(iRow)("Categoria").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tblDocfa.Rows(iRow)("SuperficieCatastale").ToString()) & ";"
                sw.WriteLine(write)

            Next

        End If

        'ici
        If (tblOggettiICI IsNot Nothing) AndAlso (tblOggettiICI.Rows.Count > 0) Then

            ' ICI header, written only when tblOggettiICI has rows; its eighteen cells match the D
            ' lines built in the loop below.
            write = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";" & _
                    "T" & ";" & _
                    "ICI" & "     ;" & _
                    "AnnoDich." & "                                                                      ;" & _
                    "Num.Dich." & "                                                                         ;" & _
                    "CodiceFiscale" & "                                                               ;" & _
                    "PartitaIVA" & "                                                               ;" & _
                    "Cognome" & "                                                              ;" & _
                    "Nome" & "                                                                ;" & _
                    "RagioneSociale" & "                                                               ;" & _
                    "CodiceOggetto" & "                                                               ;" & _
                    "Abit.Princ." & "                                                                        ;" & _
                    "Sezione" & "                                                                        ;" & _
                    "Foglio" & "                                                                        ;" & _
                    "Numero" & "                                                                ;" & _
                    "Subalterno" & "                                                               ;" & _
                    "Indirizzo" & "                                                                      ;" & _
                    "Civico" & ";"
            sw.WriteLine(write)

            For iRow As Integer = 0 To tblOggettiICI.Rows.Count - 1

                ' The ICI object rows only supply the key. The printed fields come from row 0 of
                ' the table that Elaborazione1OggettiICIDettaglio returns for year, declaration
                ' number and object code, so that call must return at least one row for each
                ' object.
                Dim tbl As DataTable = Elaborazione1OggettiICIDettaglio(tblOggettiICI.Rows(iRow)("AnnoDichiarazione").ToString(), tblOggettiICI.Rows(iRow)("NumeroDichiarazione").ToString(), tblOggettiICI.Rows(iRow)("CodiceOggetto").ToString())

                ' Mappale fills the Numero column and DenominazioneVia fills the Indirizzo column
                ' of the header.
                write = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport1) & ";" & _
                        "D" & ";" & _
                        "ICI" & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("AnnoDichiarazione").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("NumeroDichiarazione").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("CodiceFiscale").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("PartitaIVA").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("Cognome").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("Nome").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("RagioneSociale").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("CodiceOggetto").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("AbitazionePrincipale").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("SezioneCatastale").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("FoglioCatastale").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("Mappale").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("Subalterno").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("DenominazioneVia").ToString()) & ";" & _
                        Fn.FormattaValoreCsv(tbl.Rows(0)("NumeroCivico").ToString()) & ";"
                sw.WriteLine(write)

            Next

        End If

    End Sub

#Region "Funzioni private"

    ''' <summary>
    ''' Returns "S" when the TARSU category code and the metric Categoria of row 0 differ after
    ''' trimming and upper-casing, and "N" when they match; "a/2" against "A/2 " gives "N". Returns
    ''' "" when either table is Nothing or empty.
    ''' </summary>
    Public Function Elaborazione1ImmobiliCategoriaDifferente(ByVal tblImmDT As DataTable,
                                                        ByVal tblImmDM As DataTable) As String
        If tblImmDT Is Nothing OrElse tblImmDM Is Nothing OrElse tblImmDT.Rows.Count = 0 OrElse tblImmDM.Rows.Count = 0 Then Return ""

        Return IIf(UCase(tblImmDT.Rows(0)("CodiceCategoriaCatastale").ToString.Trim) <> UCase(tblImmDM.Rows(0)("Categoria").ToString.Trim), "S", "N")
    End Function

    ''' <summary>
    ''' Percentage by which the declared surface exceeds calcSupArt14Dl201_11, computed as declared
    ''' / computed * 100 - 100 and passed to Fn.FormattaVirgola. For example, 120 declared against
    ''' 100 computed gives 20, and 80 against 100 gives -20.
    ''' </summary>
    Public Function Elaborazione1ImmobiliDifferenzaSupPerc(ByVal tblImmDT As DataTable,
                                                          ByVal calcSupArt14Dl201_11 As String) As String
        ' Returns "" when the table is Nothing or empty, when either surface fails Fn.isDouble, or
        ' when the computed surface is zero, so the division never runs with a zero divisor.
        If tblImmDT Is Nothing OrElse tblImmDT.Rows.Count = 0 Then Return ""
        If Not Fn.isDouble(tblImmDT.Rows(0)("SuperficieDichiarata").ToString.Trim) Then Return ""

        If Not Fn.isDouble(calcSupArt14Dl201_11) Then Return ""
        If Fn.cnDouble(calcSupArt14Dl201_11) = 0 Then Return ""

        Return Fn.FormattaVirgola(Fn.cnDouble(tblImmDT.Rows(0)("SuperficieDichiarata").ToString) / Fn.cnDouble(calcSupArt14Dl201_11) * 100 - 100)
    End Function

    ''' <summary>
    ''' Compares the TARSU address of row 0 with the metric address in one of two modes chosen by
    ''' tipoConfrontoIndirizzo. It returns "S" on a difference, "N" on a match and "" when either
    ''' table is Nothing or empty.
    ''' </summary>
    Public Function Elaborazione1ImmobiliIndirizzoDifferente(ByVal tblImmDT As DataTable,
                                                             ByVal tblImmDM As DataTable,
                                                             ByVal tipoConfrontoIndirizzo As Integer,
                                                             ByVal includiConfrontoCivico As Boolean) As String
        If tblImmDT Is Nothing OrElse tblImmDM Is Nothing OrElse tblImmDT.Rows.Count = 0 OrElse tblImmDM.Rows.Count = 0 Then Return ""

        Dim retValue As String = ""

        ' Any tipoConfrontoIndirizzo other than 0 or 1 leaves retValue empty.
        Select Case tipoConfrontoIndirizzo

            Case 0

                If Not includiConfrontoCivico Then
                    ' Mode 0 compares the TARSU street description with Toponimo and Denom joined
                    ' by a space, ignoring case and outer spaces. "Via Roma" against Toponimo
                    ' "VIA" and Denom "ROMA" gives "N".
                    If UCase(tblImmDT.Rows(0)("DescrizioneVia").ToString.Trim) <> UCase(tblImmDM.Rows(0)("Toponimo").ToString.Trim & " " & tblImmDM.Rows(0)("Denom").ToString.Trim) Then
                        retValue = "S"
                    Else
                        retValue = "N"
                    End If
                Else
                    ' With the house number included, a mismatch in either the street or the
                    ' number gives "S". The metric FCivico is passed through
                    ' Fn.RimuoviZeroIniziale before it is compared with the upper-cased TARSU
                    ' NumeroCivico.
                    If UCase(tblImmDT.Rows(0)("DescrizioneVia").ToString.Trim) <> UCase(tblImmDM.Rows(0)("Toponimo").ToString.Trim & " " & tblImmDM.Rows(0)("Denom").ToString.Trim) Or
                       UCase(tblImmDT.Rows(0)("NumeroCivico").ToString.Trim) <> Fn.RimuoviZeroIniziale(UCase(tblImmDM.Rows(0)("FCivico").ToString.Trim)) Then
                        retValue = "S"
                    Else
                        retValue = "N"
                    End If
                End If

            Case 1

                ' Mode 1 needs the metric street identifier. When fIDStrada is blank, retValue
                ' stays "" even if the two addresses differ.
                If tblImmDM.Rows(0)("fIDStrada").ToString.Trim <> "" Then

                    Dim toponimo As String = ""
                    Dim denomSelect As String = ""
                    Dim nominativo As String = ""

                    ' The toponimo value left by this call is what mode 1 compares.
                    StradarioDatiMetriciOttieniInformazioni(tblImmDM.Rows(0)("fIDStrada").ToString.Trim(), toponimo, denomSelect, nominativo)

                    If Not includiConfrontoCivico Then
                        ' Mode 1 compares the upper-cased, trimmed TARSU CodiceStradario with
                        ' toponimo as returned, not the street text used in mode 0.
                        If UCase(tblImmDT.Rows(0)("CodiceStradario").ToString.Trim) <> toponimo Then
                            retValue = "S"
                        Else
                            retValue = "N"
                        End If
                    Else
                        ' The house-number rule is the same as in mode 0: either the street code
                        ' or the number differing gives "S".
                        If UCase(tblImmDT.Rows(0)("CodiceStradario").ToString.Trim) <> toponimo Or
                           UCase(tblImmDT.Rows(0)("NumeroCivico").ToString.Trim) <> Fn.RimuoviZeroIniziale(UCase(tblImmDM.Rows(0)("FCivico").ToString.Trim)) Then
                            retValue = "S"
                        Else
                            retValue = "N"
                        End If
                    End If
                End If

        End Select

        Return retValue

    End Function

    ''' <summary>
    ''' Checks that every TARSU owner appears among the metric owners. Both owner tables must be
    ''' non-empty, otherwise the result is "".
    ''' </summary>
    Public Function Elaborazione1ImmobiliIntestatarioDifferente(ByVal tblIntDT As DataTable,
                                                          ByVal tblIntDM As DataTable) As String
        If tblIntDT Is Nothing OrElse tblIntDM Is Nothing OrElse tblIntDT.Rows.Count = 0 OrElse tblIntDM.Rows.Count = 0 Then Return ""

        For iRowDT As Integer = 0 To tblIntDT.Rows.Count - 1
            Dim ok As Boolean = False
            For iRowDM As Integer = 0 To tblIntDM.Rows.Count - 1

                ' VB gives And priority over Or, so a pair matches when the TARSU PartitaIva
                ' equals the metric CF and both are non-blank, or when the TARSU CodiceFiscale
                ' equals the metric CF and both are non-blank. Two blank codes never count as a
                ' match, and case and outer spaces are ignored.
                If UCase(tblIntDT.Rows(iRowDT)("PartitaIva").ToString.Trim) = UCase(tblIntDM.Rows(iRowDM)("CF").ToString.Trim) And UCase(tblIntDT.Rows(iRowDT)("PartitaIva").ToString.Trim) <> "" And UCase(tblIntDM.Rows(iRowDM)("CF").ToString.Trim) <> "" Or
                    UCase(tblIntDT.Rows(iRowDT)("CodiceFiscale").ToString.Trim) = UCase(tblIntDM.Rows(iRowDM)("CF").ToString.Trim) And UCase(tblIntDT.Rows(iRowDT)("CodiceFiscale").ToString.Trim) <> "" And UCase(tblIntDM.Rows(iRowDM)("CF").ToString.Trim) <> "" Then
                    ok = True
                End If

            Next


            ' The first TARSU owner with no match ends the search with "S". With TARSU owners X
            ' and Y and metric owner X only, Y has no match and the result is "S". Metric owners
            ' that are absent from the TARSU list do not change the result.
            If ok = False Then Return "S"

        Next
        ' Reached only when every TARSU owner found a metric owner with the same code.
        Return "N"


    End Function

    ''' <summary>
    ''' Taxable share of the metric Superficie, computed as Superficie / 100 *
    ''' PERCENTUALE_SUPERFICIE_TASSARE and passed to Fn.FormattaVirgola: 95 gives 76. Returns ""
    ''' when the table is Nothing or empty, or when Superficie is blank.
    ''' </summary>
    Public Function Elaborazione1ImmobiliSupArt15D1201(ByVal tblImmobiliDatiMetriciSister As DataTable) As String

        If tblImmobiliDatiMetriciSister Is Nothing OrElse tblImmobiliDatiMetriciSister.Rows.Count = 0 OrElse tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString.ToString.Trim = "" Then Return ""

        Return Fn.FormattaVirgola(Fn.cnDouble(tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString()) / 100 * PERCENTUALE_SUPERFICIE_TASSARE)
    End Function

    ''' <summary>
    ''' Difference in square metres, computed as the declared surface minus calcSupArt14Dl201_11,
    ''' with both values converted through Fn.cnInt. The result is returned as plain text rather
    ''' than through Fn.FormattaVirgola: 120 declared against 80 computed gives "40".
    ''' </summary>
    Public Function Elaborazione1ImmobiliDifferenzaSupMq(ByVal tblImmobiliDenunceTarsu As DataTable,
                                                         ByVal calcSupArt14Dl201_11 As String) As String

        If tblImmobiliDenunceTarsu Is Nothing OrElse tblImmobiliDenunceTarsu.Rows.Count = 0 Then Return ""

        ' Returns "" when either value fails Fn.isDouble. Unlike the percentage version, a zero
        ' computed surface is accepted here, because nothing is divided by it.
        If Not Fn.isDouble(calcSupArt14Dl201_11) Then Return ""

        If Not Fn.isDouble(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString()) Then Return ""

        Return (Fn.cnInt(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString()) - Fn.cnInt(calcSupArt14Dl201_11)).ToString
    End Function

#End Region

End Class
