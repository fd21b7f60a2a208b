' Writes one block of a semicolon-separated report for a single property under check. The block
' compares the Tarsu declaration data with the cadastral metric data and attaches the related
' owners, Docfa filings and ICI objects. Every line starts with the current check number, then a
' "T" (column titles) or "D" (data) marker, then a section tag, which ties each line of the block
' to the same check. The comparison results come first from the Elaborazione1 helper functions.
' The property line, declared owners, cadastral owners, Docfa rows and ICI rows are then written
' in that fixed order, and the last three sections are skipped when their table is Nothing or
' empty.
Imports System.IO
Imports Tares.Database
Imports Tares.WinFO

Partial Public Class ReportBonificaBancaDatiDenunceTarsu

#Region "Iterazione Errori Banca Dati"
    ''' <summary>
    ''' Funzione che entra nel dettaglio sulla natura della differenza tra incrocio immobili
    ''' </summary>
    ''' <param name="sw"></param>
    ''' <param name="tblImmobiliDenunceTarsu"></param>
    ''' <param name="tblIntestatariDenunceTarsu"></param>
    ''' <param name="tblImmobiliDatiMetriciSister"></param>
    ''' <param name="tblIntestatariDatiMetriciSister"></param>
    ''' <param name="tipoConfrontoIndirizzo">Se 0 ricerca in tottale, se 1 parziale</param>
    ''' <param name="includiConfrontoCivico"></param>
    ''' <remarks></remarks>
    Public Sub Elaborazione1StampaReport4(ByVal sw As StreamWriter _
                                          , ByVal tblImmobiliDenunceTarsu As DataTable _
                                          , ByVal tblIntestatariDenunceTarsu As DataTable _
                                          , ByVal tblImmobiliDatiMetriciSister As DataTable _
                                          , ByVal tblIntestatariDatiMetriciSister As DataTable _
                                          , ByVal tblDocfa As DataTable _
                                          , ByVal tblOggettiICI As DataTable _
                                          , ByVal tipoConfrontoIndirizzo As Integer _
                                          , ByVal includiConfrontoCivico As Boolean)


        'Stato: bloccante
        'Caso 1) I dati catastali sono differenti tra loro.
        'Cosa controllare: Catasto <> Denunce, indirizzo e intestatario.
        'È necessario verificare se si tratta di una denuncia o di una variazione, visto che in quest'ultimo caso non si può cambiare indirizzo e intestatario, mentre nella denuncia è possibile.
        Dim campi As String
        ' The comparison results and the derived surfaces are all computed before anything is
        ' written, so the property data line can place them in fixed columns.
        ' tipoConfrontoIndirizzo and includiConfrontoCivico are passed only to the address
        ' comparison.
        Dim differenzaCategoria As String = Elaborazione1ImmobiliCategoriaDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister)
        Dim differenzaIndirizzo As String = Elaborazione1ImmobiliIndirizzoDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister, tipoConfrontoIndirizzo, includiConfrontoCivico)
        Dim differenzaIntestatario As String = Elaborazione1ImmobiliIntestatarioDifferente(tblIntestatariDenunceTarsu, tblIntestatariDatiMetriciSister)
        ' supArt15D1201 is derived from the cadastral property table alone and is then passed to
        ' both the percentage and the square-metre difference, so it must be computed before them.
        ' The same string is also printed in the 80% column of the property line.
        Dim supArt15D1201 As String = Elaborazione1ImmobiliSupArt15D1201(tblImmobiliDatiMetriciSister)
        Dim diffPerc As String = Elaborazione1ImmobiliDifferenzaSupPerc(tblImmobiliDenunceTarsu, supArt15D1201)
        Dim diffMQ As String = Elaborazione1ImmobiliDifferenzaSupMq(tblImmobiliDenunceTarsu, supArt15D1201)
        Dim abitazprincipale As String = Elaborazione1ICIAbitazionePrincipale(tblOggettiICI)

        ' Codice fiscale and partita IVA default to empty so the property line still gets blank
        ' columns when the declaration has no owners. When there are several owners, only the
        ' first row's values are shown here, while every owner appears in the DTSOGG section
        ' below. tblIntestatariDenunceTarsu itself must not be Nothing, since its Rows are read
        ' without a check.
        Dim CF As String = String.Empty
        Dim PIva As String = String.Empty
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            CF = tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString()
            PIva = tblIntestatariDenunceTarsu.Rows(0)("PartitaIVA").ToString()
        End If

        Dim persona As Boolean = CF.Trim().Length = 11 Or PIva.Trim().Length = 11

        ' Column title line for the property section. The titles are padded with spaces, and one
        ' contains a non-breaking space (ChrW(160)). The order of the titles must match the field
        ' order of the data line written next, so adding or moving a column means changing both
        ' lines.
        campi = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) & ";" &
                "T;" &
                "DTIMMSOG;" &
                "Cod.Fiscale                         ;" &
                "P.IVA                                 ;" &
                "Sezione DM                                                                             ;" &
                "Sezione                                                                                     ;" &
                "Foglio                                                                                     ;" &
                "Numero                                                                                            ;" &
                "Subalterno                                                                                     ;" &
                "DT Superfice dich.                                                                              ;" &
                "DM Superfice                                                                               ;" &
                "SupArt14Dl201/11 80%" & ChrW(160) & "                             ;" &
                "Differenza in mq sull' 80%                        ;" &
                "Differenza in % sull'80%                            ;" &
                "DT Cat.                                                                                             ;" &
                "DM Cat.                                                                                   ;" &
                "Cat.Diversa                                          ;" &
                "DT Indirizzo                                                                                                                                                 ;" &
                "DM Indirizzo                                                                                        ;" &
                "Intestatario differente                                 ;" &
                "Indirizzo differente                                 ;" &
                "Abitazione principale                                    ;" &
                "Docfa;"
        sw.WriteLine(campi)

        ' Data line for the property. It reads Rows(0) of both the declaration and cadastral
        ' property tables without checking their count, so the caller must pass at least one row
        ' in each or an IndexOutOfRangeException is raised. The DT address is DescrizioneVia and
        ' NumeroCivico joined with a space. The last column is "S" only when tblDocfa is not
        ' Nothing and has rows: for example, 2 Docfa rows give "S", and an empty or missing table
        ' gives "N".
        campi = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) & ";" &
                "D;" &
                "DTIMMSOG;" &
                FormattaValoreCsv(CF) & ";" &
                FormattaValoreCsv(PIva) & ";" &
                FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("SezUrb").ToString()) & ";" &
                FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SezioneCatastale").ToString()) & ";" &
                FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("FoglioCatastale").ToString()) & ";" &
                FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("NumeroMappaleCatastale").ToString()) & ";" &
                FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SubalternoCatastale").ToString()) & ";" &
                FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString()) & ";" &
                FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString()) & ";" &
                FormattaValoreCsv(supArt15D1201) & ";" &
                FormattaValoreCsv(diffMQ) & ";" &
                FormattaValoreCsv(diffPerc) & ";" &
                FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("CodiceCategoriaCatastale").ToString()) & ";" &
                FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("Categoria").ToString()) & ";" &
                FormattaValoreCsv(differenzaCategoria) & ";" &
                FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("DescrizioneVia").ToString() & " " & tblImmobiliDenunceTarsu.Rows(0)("NumeroCivico").ToString()) & ";" &
                FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("IndirizzoFabbricato").ToString()) & ";" &
                FormattaValoreCsv(differenzaIntestatario) & ";" &
                FormattaValoreCsv(differenzaIndirizzo) & ";" &
                FormattaValoreCsv(abitazprincipale) & ";" &
                IIf(Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";"
        ' The property data line is written immediately after its title line and before any owner
        ' list, so the two always sit together at the top of the block.
        sw.WriteLine(campi)

        ' The declared-owner (DTSOGG) title line is written even when there are no declared
        ' owners, unlike the later sections, so that section can have a title and no data lines.
        ' Its last title has no trailing semicolon, matching the data lines below.
        campi = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) & ";" &
                "T;" &
                "DTSOGG;" &
                "Cod.Contribuente;" &
                "PartitaIVA;" &
                "CodiceFiscale;" &
                "Cognome;" &
                "Nome;" &
                "RagioneSociale;" &
                "Via;" &
                "Civico"
        sw.WriteLine(campi)
        ' One D line per declared owner, in table order. With three owners, the section is one
        ' title line followed by three data lines.
        For i As Integer = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            campi = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) & ";" &
                    "D;" &
                    "DTSOGG;" &
                    FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("CodiceContribuente").ToString()) & ";" &
                    FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("PartitaIVA").ToString()) & ";" &
                    FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("CodiceFiscale").ToString()) & ";" &
                    FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("Cognome").ToString()) & ";" &
                    FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("Nome").ToString()) & ";" &
                    FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("RagioneSociale").ToString()) & ";" &
                    FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("DescrizioneVia").ToString()) & ";" &
                    FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("NumeroCivico").ToString())
            sw.WriteLine(campi)
        Next

        'STAMPO ELENCO INTESTATARI
        If Not tblIntestatariDatiMetriciSister Is Nothing AndAlso tblIntestatariDatiMetriciSister.Rows.Count > 0 Then
            ' Cadastral-owner (DMSOGG) title line. The two empty fields after the tag leave
            ' columns 4 and 5 blank, so the tax code or VAT number lands in column 6. It is
            ' written only when the cadastral owner table exists and has rows.
            campi = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) & ";" &
                    "T;" &
                    "DMSOGG;" &
                    ";" &
                    ";" &
                    "Cod.Fiscale/P.IVA                                                                     ;" &
                    "Cognome/Denominazione                                                                            ;" &
                    "Nome                                                                                    ;" &
                    "Sesso                                                                                    ;" &
                    "DataNascita                                                                                    ;" &
                    "Comune                                                                                    ;" &
                    "Provincia                                                                                    ;"
            sw.WriteLine(campi)
            ' The data lines keep the same two blank fields as the title, so each value stays
            ' under its title. The cadastral owner table must provide the columns CF,
            ' Denominazione, Nome, Sesso, DataNascita, comune and provincia.
            For i As Integer = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1
                campi = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) & ";" &
                        "D;" &
                        "DMSOGG;" &
                        ";" &
                        ";" &
                        FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("CF").ToString()) & ";" &
                        FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Denominazione").ToString()) & ";" &
                        FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Nome").ToString()) & ";" &
                        FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Sesso").ToString()) & ";" &
                        FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("DataNascita").ToString()) & ";" &
                        FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("comune").ToString()) & ";" &
                        FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("provincia").ToString()) & ";"
                sw.WriteLine(campi)
            Next
        End If

        ' The Docfa section uses the same condition that produced "S" in the property line's last
        ' column, so an "S" there and a DOC section always appear together in the block.
        If Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0 Then
            ' The DOC tag in the title carries trailing spaces, while the data lines below use
            ' "DOC" without them.
            campi = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) & ";" &
                        "T;" &
                        "DOC    ;" &
                        "Periodo Riferimento                                                            ;" &
                        "Prot.DOCFA                                                                   ;" &
                        "Cod.Fiscale/P.IVA                                                 ;" &
                        "Denominazione                                                             ;" &
                        "Indirizzo                                                                     ;" &
                        "Tipo Variazione                                                       ;" &
                        "Categoria                                                                      ;" &
                        "Superfice"
            sw.WriteLine(campi)

            ' One D line per Docfa row, in table order, with its reference period, protocol, tax
            ' code or VAT number, name, matching address, variation description, category and
            ' cadastral surface.
            For i As Integer = 0 To tblDocfa.Rows.Count - 1
                campi = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) & ";" &
                        "D;" &
                        "DOC;" &
                        FormattaValoreCsv(tblDocfa.Rows(i)("PeriodoRiferimento").ToString()) & ";" &
                        FormattaValoreCsv(tblDocfa.Rows(i)("ProtocolloDOCFA").ToString()) & ";" &
                        FormattaValoreCsv(tblDocfa.Rows(i)("CFPIVA").ToString()) & ";" &
                        FormattaValoreCsv(tblDocfa.Rows(i)("Denominazione").ToString()) & ";" &
                        FormattaValoreCsv(tblDocfa.Rows(i)("IndirizzoIncrocio").ToString()) & ";" &
                        FormattaValoreCsv(tblDocfa.Rows(i)("DescrizioneVariazione").ToString()) & ";" &
                        FormattaValoreCsv(tblDocfa.Rows(i)("Categoria").ToString()) & ";" &
                        FormattaValoreCsv(tblDocfa.Rows(i)("SuperficieCatastale").ToString()) & ";"
                sw.WriteLine(campi)
            Next
        End If

        ' The ICI section is written only when tblOggettiICI exists and holds rows; otherwise the
        ' block ends after the Docfa section or the owner lists.
        If Not tblOggettiICI Is Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then
            campi = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) & ";" &
                        "T;" &
                        "ICI     ;" &
                        "AnnoDich.                                                                      ;" &
                        "Num.Dich.                                                                         ;" &
                        "CodiceFiscale                                                               ;" &
                        "PartitaIVA                                                               ;" &
                        "Cognome                                                              ;" &
                        "Nome                                                                ;" &
                        "RagioneSociale                                                               ;" &
                        "CodiceOggetto                                                               ;" &
                        "Abit.Princ.                                                                        ;" &
                        "Sezione                                                                        ;" &
                        "Foglio                                                                        ;" &
                        "Numero                                                                ;" &
                        "Subalterno                                                               ;" &
                        "Indirizzo                                                                      ;" &
                        "Civico;"
            sw.WriteLine(campi)

            For i As Integer = 0 To tblOggettiICI.Rows.Count - 1
                ' Each ICI row supplies only the key: declaration year, declaration number and
                ' object code. The printed values come from a separate detail lookup made once per
                ' row, so a table with N rows causes N lookups.
                Dim tbl1 As DataTable = Elaborazione1OggettiICIDettaglio(tblOggettiICI.Rows(i)("AnnoDichiarazione").ToString(), tblOggettiICI.Rows(i)("NumeroDichiarazione").ToString(), tblOggettiICI.Rows(i)("CodiceOggetto").ToString())

                ' Only the first row of the detail table is used. The lookup must therefore return
                ' at least one row for every key, or Rows(0) raises IndexOutOfRangeException, and
                ' any further rows it returns are not printed.
                campi = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) & ";" &
                        "D;" &
                        "ICI;" &
                        FormattaValoreCsv(tbl1.Rows(0)("AnnoDichiarazione").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("NumeroDichiarazione").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("CodiceFiscale").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("PartitaIVA").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("Cognome").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("Nome").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("RagioneSociale").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("CodiceOggetto").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("AbitazionePrincipale").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("SezioneCatastale").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("FoglioCatastale").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("Mappale").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("Subalterno").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("DenominazioneVia").ToString()) & ";" &
                        FormattaValoreCsv(tbl1.Rows(0)("NumeroCivico").ToString()) & ";"

                ' Lines go to sw as soon as they are built. The stream is neither flushed nor
                ' closed in this method, so the caller keeps ownership of it.
                sw.WriteLine(campi)
            Next
        End If
    End Sub
#End Region

End Class
