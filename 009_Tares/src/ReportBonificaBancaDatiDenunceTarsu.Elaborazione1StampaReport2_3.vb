' Writes one verification block for a single property to a semicolon-separated text stream, in two
' variants that differ only in the counter placed in the first field of every row. Each variant
' first computes the comparison values between the tax declaration and the cadastral metric data.
' It then emits sections in a fixed order: DTIMMSOG (property comparison), DTSOGG (declaration
' holders), and optionally DMSOGG (cadastral holders), DOC (DOCFA records) and ICI (ICI objects).
' Each section is a T header row followed by D data rows. The caller owns the StreamWriter; these
' methods only append lines and never flush or close it.
Imports System.IO

Partial Public Class ReportBonificaBancaDatiDenunceTarsu

    ''' <summary>
    ''' Builds the Report2 block for one property, with Elaborazione1NumeroVerificheReport2 as the
    ''' first field of every row so all sections of this check share one key.
    ''' tblImmobiliDenunceTarsu and tblImmobiliDatiMetriciSister must each hold at least one row,
    ''' because their Rows(0) is read without a count check. tblIntestatariDenunceTarsu must not be
    ''' Nothing, because its Rows.Count is read directly. tblIntestatariDatiMetriciSister, tblDocfa
    ''' and tblOggettiICI may be Nothing or empty; their sections are then skipped.
    ''' </summary>
    Public Sub Elaborazione1StampaReport2(ByVal sw As StreamWriter, ByVal tblImmobiliDenunceTarsu As DataTable, ByVal tblIntestatariDenunceTarsu As DataTable, ByVal tblImmobiliDatiMetriciSister As DataTable, ByVal tblIntestatariDatiMetriciSister As DataTable, ByVal tblDocfa As DataTable, ByVal tblOggettiICI As DataTable,
                                           ByVal tipoConfrontoIndirizzo As Integer, ByVal includiConfrontoCivico As Boolean)

        ' One string buffer is reused for every line. Each assignment fully replaces the previous
        ' line before it is written.
        Dim riga As String

        ' All comparison results are computed before any output, so the single DTIMMSOG data row
        ' can print them side by side. The address comparison alone also takes the caller's
        ' address-comparison mode and civic-number flag.
        Dim categoriaDifferente As String = Elaborazione1ImmobiliCategoriaDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister)
        Dim indirizzoDifferente As String = Elaborazione1ImmobiliIndirizzoDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister, tipoConfrontoIndirizzo, includiConfrontoCivico)
        Dim intestatarioDifferente As String = Elaborazione1ImmobiliIntestatarioDifferente(tblIntestatariDenunceTarsu, tblIntestatariDatiMetriciSister)
        ' The surface value is computed first because the two difference calls below take it as
        ' input. Reordering these three lines would pass an unassigned value.
        Dim superficieArt15D1201 As String = Elaborazione1ImmobiliSupArt15D1201(tblImmobiliDatiMetriciSister)
        ' The percentage difference is computed before the square-metre one, but the data row
        ' prints mq first and % second, matching the header order.
        Dim differenzaSuperficiePerc As String = Elaborazione1ImmobiliDifferenzaSupPerc(tblImmobiliDenunceTarsu, superficieArt15D1201)
        Dim differenzaSuperficieMq As String = Elaborazione1ImmobiliDifferenzaSupMq(tblImmobiliDenunceTarsu, superficieArt15D1201)
        ' The main-residence value is derived from the ICI objects table as a whole, before and
        ' independently of the later check that decides whether the ICI section is written.
        Dim abitazionePrincipale As String = Elaborazione1ICIAbitazionePrincipale(tblOggettiICI)
        ' Both start empty, so if the declaration has no holder rows, the CF and P.IVA fields of
        ' the DTIMMSOG row come out empty rather than failing.
        Dim codFiscale As String = String.Empty
        Dim partitaIva As String = String.Empty

        ' Only the first declaration holder supplies the CF and P.IVA of the property row. The
        ' remaining holders appear only in the DTSOGG section below.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            ' For a database null, DBNull.ToString yields an empty string, so codFiscale and
            ' partitaIva are never Nothing and the Trim calls below cannot fail on them.
            codFiscale = tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString()
            partitaIva = tblIntestatariDenunceTarsu.Rows(0)("PartitaIVA").ToString()
        End If

        ' True when either trimmed code is exactly 11 characters. Example: codFiscale
        ' "01234567890" gives True. A 16-character codFiscale with an empty partitaIva gives
        ' False. VB Or evaluates both sides, which is harmless here since both strings are
        ' non-null.
        Dim soggettoGiuridico As Boolean = codFiscale.Trim().Length = 11 Or partitaIva.Trim().Length = 11

        ' The header labels are padded with trailing spaces. This variant's surface label also
        ' contains a non-breaking space, ChrW(160), which the Report3 header does not. The only
        ' placeholder is {0}, filled with the formatted counter.
        riga = String.Format("{0};T;DTIMMSOG;Cod.Fiscale                         ;P.IVA                                 ;Sezione DM                                                                             ;" &
                             "Sezione                                                                                     ;Foglio                                                                                     ;" &
                             "Numero                                                                                            ;Subalterno                                                                                     ;" &
                             "DT Superfice dich.                                                                              ;DM Superfice                                                                               ;" &
                             "SupArt14Dl201/11 80%" & ChrW(160) & "                             ;Differenza in mq sull' 80%                        ;Differenza in % sull'80%                            ;" &
                             "DT Cat.                                                                                             ;" &
                             "DM Cat.                                                                                   ;Cat.Diversa                                          ;" &
                             "DT Indirizzo                                                                                                                                                 ;DM Indirizzo                                                                                        ;Intestatario differente                                 ;Indirizzo differente                                 ;" &
                             "Abitazione principale                                    ;Docfa;", Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2))
        ' The header row always precedes the data row, so every block begins with a T row for
        ' DTIMMSOG.
        sw.WriteLine(riga)
        ' Builds the single data row by concatenation rather than String.Format. Its 21 value
        ' fields after the DTIMMSOG tag map one-to-one onto the 21 header labels, from CF and
        ' P.IVA through to the Docfa flag. Changing the order here without changing the header
        ' misaligns every column.
        riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2) & _
                             ";D;DTIMMSOG;" & _
                             Fn.FormattaValoreCsv(codFiscale) & ";" & _
                             Fn.FormattaValoreCsv(partitaIva) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("SezUrb").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SezioneCatastale").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("FoglioCatastale").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("NumeroMappaleCatastale").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SubalternoCatastale").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(superficieArt15D1201) & ";" & _
                             Fn.FormattaValoreCsv(differenzaSuperficieMq) & ";" & _
                             Fn.FormattaValoreCsv(differenzaSuperficiePerc) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("CodiceCategoriaCatastale").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("Categoria").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(categoriaDifferente) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("DescrizioneVia").ToString() & " " & tblImmobiliDenunceTarsu.Rows(0)("NumeroCivico").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("IndirizzoFabbricato").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(intestatarioDifferente) & ";" & _
                             Fn.FormattaValoreCsv(indirizzoDifferente) & ";" & _
                             Fn.FormattaValoreCsv(abitazionePrincipale) & ";" &
                             IIf(tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";"
        ' The property data row is written once per call, regardless of how many holders, DOCFA or
        ' ICI rows follow.
        sw.WriteLine(riga)

        ' The DTSOGG header is written unconditionally, even when tblIntestatariDenunceTarsu has
        ' no rows. In that case the section consists of its header only.
        riga = String.Format("{0};T;DTSOGG;Cod.Contribuente;PartitaIVA;CodiceFiscale;Cognome;Nome;RagioneSociale;Via;Civico",
                             Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2))
        sw.WriteLine(riga)

        ' One D row is written per declaration holder, in table order. With zero rows the range 0
        ' To -1 is empty and the loop body never runs.
        For i = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            ' Eight value fields follow the tag. Because Cod.Contribuente and PartitaIVA come
            ' first, CodiceFiscale lands in the sixth field of the row, counting key, D and tag.
            riga = String.Format("{0};D;DTSOGG;{1};{2};{3};{4};{5};{6};{7};{8}",
                                 Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("CodiceContribuente").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("PartitaIVA").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("CodiceFiscale").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("Cognome").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("Nome").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("RagioneSociale").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("DescrizioneVia").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("NumeroCivico").ToString()))
            sw.WriteLine(riga)
        Next

        ' Unlike the declaration holders, the cadastral holders table is checked for Nothing. Both
        ' the header and the rows are omitted when it is missing or empty.
        If tblIntestatariDatiMetriciSister IsNot Nothing AndAlso _
           tblIntestatariDatiMetriciSister.Rows.Count > 0 Then
            ' The two empty fields after DMSOGG shift the labels one column further right than in
            ' DTSOGG. Cod.Fiscale/P.IVA, Cognome/Denominazione and Nome therefore fall in fields
            ' 6, 7 and 8, the same positions as CodiceFiscale, Cognome and Nome in DTSOGG rows.
            riga = String.Format("{0};T;DMSOGG;;;Cod.Fiscale/P.IVA                                                                     ;Cognome/Denominazione                                                                            ;Nome                                                                                    ;Sesso                                                                                    ;DataNascita                                                                                    ;Comune                                                                                    ;Provincia                                                                                   ;",
                                 Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2))
            sw.WriteLine(riga)
            For i = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1
                ' The data row repeats the two empty fields so each value sits under its label.
                ' The row ends with a semicolon, giving a trailing empty field. The lowercase
                ' column names comune and provincia are read exactly as they stand in the source
                ' table.
                riga = String.Format("{0};D;DMSOGG;;;{1};{2};{3};{4};{5};{6};{7};",
                                     Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("CF").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Denominazione").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Nome").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Sesso").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("DataNascita").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("comune").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("provincia").ToString()))
                sw.WriteLine(riga)
            Next
        End If

        ' This is the same condition as the S/N Docfa flag in the property row. An S in that
        ' column therefore always means a DOC section follows in this block, and an N means it
        ' does not.
        If tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0 Then

            ' The header tag is written as DOC followed by spaces, while the data rows below use
            ' the bare DOC tag. The last label, Superfice, is not followed by a semicolon.
            riga = String.Format("{0};T;DOC    ;Periodo Riferimento                                                            ;Prot.DOCFA                                                                   ;" & _
                                 "Cod.Fiscale/P.IVA                                                 ;Denominazione                                                             ;Indirizzo                                                                     ;Tipo Variazione                                                       ;Categoria                                                                      ;Superfice",
                                 Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2))
            sw.WriteLine(riga)
            ' One D row is written per DOCFA record, in table order.
            For i = 0 To tblDocfa.Rows.Count - 1
                ' Eight value fields follow the tag, plus a trailing semicolon. IndirizzoIncrocio
                ' fills the Indirizzo column and SuperficieCatastale fills Superfice.
                riga = String.Format("{0};D;DOC;{1};{2};{3};{4};{5};{6};{7};{8};",
                                     Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("PeriodoRiferimento").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("ProtocolloDOCFA").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("CFPIVA").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("Denominazione").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("IndirizzoIncrocio").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("DescrizioneVariazione").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("Categoria").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("SuperficieCatastale").ToString()))
                sw.WriteLine(riga)
            Next
        End If


        ' The ICI section is written only when at least one ICI object was passed in. Each listed
        ' object is then expanded through a separate detail lookup.
        If tblOggettiICI IsNot Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then


            ' As with DOC, the header tag carries trailing spaces while the data rows use the bare
            ' ICI tag. Its fifteen labels correspond to placeholders 1 to 15 of the data row.
            riga = String.Format("{0};T;ICI     ;AnnoDich.                                                                      ;Num.Dich.                                                                         ;" & _
                                 "CodiceFiscale                                                               ;PartitaIVA                                                               ;Cognome                                                              ;Nome                                                                ;" &
                                 "RagioneSociale                                                               ;" &
                                 "CodiceOggetto                                                               ;Abit.Princ.                                                                        ;" &
                                 "Sezione                                                                        ;Foglio                                                                        ;Numero                                                                ;" &
                                 "Subalterno                                                               ;Indirizzo                                                                      ;Civico;",
                                 Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2))
            sw.WriteLine(riga)

            ' A single variable is reassigned on each iteration. Each lookup result is used only
            ' for the row built in that pass.
            Dim tblOggettoIciDettaglio As DataTable

            For i = 0 To tblOggettiICI.Rows.Count - 1
                ' The object is identified by declaration year, declaration number and object
                ' code, all passed as strings taken from the current summary row. This means one
                ' detail lookup is made per ICI object.
                tblOggettoIciDettaglio = Elaborazione1OggettiICIDettaglio(tblOggettiICI.Rows(i)("AnnoDichiarazione").ToString(), tblOggettiICI.Rows(i)("NumeroDichiarazione").ToString(), tblOggettiICI.Rows(i)("CodiceOggetto").ToString())
                ' Only the first row of the detail table is printed, so the lookup must return at
                ' least one row for each object. Any extra rows it returns are not written.
                riga = String.Format("{0};D;ICI;{1};{2};{3};{4};" &
                                     "{5};{6};{7};{8};" &
                                     "{9};{10};{11};{12};{13};" &
                                     "{14};{15};",
                                     Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport2),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("AnnoDichiarazione").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("NumeroDichiarazione").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("CodiceFiscale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("PartitaIVA").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("Cognome").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("Nome").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("RagioneSociale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("CodiceOggetto").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("AbitazionePrincipale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("SezioneCatastale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("FoglioCatastale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("Mappale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("Subalterno").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("DenominazioneVia").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("NumeroCivico").ToString()))
                ' One D row per ICI object is written, in the order of tblOggettiICI.
                sw.WriteLine(riga)
            Next
        End If
    End Sub 'Elaborazione1StampaReport2

    ''' <summary>
    ''' Same block as Report2, but keyed on Elaborazione1NumeroVerificheReport3 in every row. The
    ''' same preconditions apply: the two property tables need a first row, the declaration holders
    ''' table must not be Nothing, and the remaining three tables may be absent.
    ''' </summary>
    Public Sub Elaborazione1StampaReport3(ByVal sw As StreamWriter, ByVal tblImmobiliDenunceTarsu As DataTable, ByVal tblIntestatariDenunceTarsu As DataTable, ByVal tblImmobiliDatiMetriciSister As DataTable, ByVal tblIntestatariDatiMetriciSister As DataTable, ByVal tblDocfa As DataTable, ByVal tblOggettiICI As DataTable,
                                          ByVal tipoConfrontoIndirizzo As Integer, ByVal includiConfrontoCivico As Boolean)

        Dim riga As String

        ' All comparison values are computed afresh for this call from the tables passed in.
        ' Nothing computed by Report2 is reused.
        Dim categoriaDifferente As String = Elaborazione1ImmobiliCategoriaDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister)
        Dim indirizzoDifferente As String = Elaborazione1ImmobiliIndirizzoDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister, tipoConfrontoIndirizzo, includiConfrontoCivico)
        Dim intestatarioDifferente As String = Elaborazione1ImmobiliIntestatarioDifferente(tblIntestatariDenunceTarsu, tblIntestatariDatiMetriciSister)
        ' Must run before the two difference calls, which receive this surface value as their
        ' second argument.
        Dim superficieArt15D1201 As String = Elaborazione1ImmobiliSupArt15D1201(tblImmobiliDatiMetriciSister)
        Dim differenzaSuperficiePerc As String = Elaborazione1ImmobiliDifferenzaSupPerc(tblImmobiliDenunceTarsu, superficieArt15D1201)
        Dim differenzaSuperficieMq As String = Elaborazione1ImmobiliDifferenzaSupMq(tblImmobiliDenunceTarsu, superficieArt15D1201)
        ' As in Report2, this is derived from tblOggettiICI before the section check on that
        ' table.
        Dim abitazionePrincipale As String = Elaborazione1ICIAbitazionePrincipale(tblOggettiICI)
        Dim codFiscale As String = String.Empty
        Dim partitaIva As String = String.Empty

        ' The first declaration holder alone provides the CF and P.IVA printed on the property
        ' row. The variables stay empty when there are no holders.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            codFiscale = tblIntestatariDenunceTarsu.Rows(0)("CodiceFiscale").ToString()
            partitaIva = tblIntestatariDenunceTarsu.Rows(0)("PartitaIVA").ToString()
        End If

        ' Holds only when a trimmed code has exactly 11 characters. For example, a partitaIva of
        ' "12345678901" makes it True whatever codFiscale contains.
        Dim soggettoGiuridico As Boolean = codFiscale.Trim().Length = 11 Or partitaIva.Trim().Length = 11

        ' The same 21-column header as Report2, except that the surface label here is padded only
        ' with ordinary spaces.
        riga = String.Format("{0};T;DTIMMSOG;Cod.Fiscale                         ;P.IVA                                 ;Sezione DM                                                                             ;" &
                             "Sezione                                                                                     ;Foglio                                                                                     ;" &
                             "Numero                                                                                            ;Subalterno                                                                                     ;" &
                             "DT Superfice dich.                                                                              ;DM Superfice                                                                               ;" &
                             "SupArt14Dl201/11 80%                              ;Differenza in mq sull' 80%                        ;Differenza in % sull'80%                            ;" &
                             "DT Cat.                                                                                             ;" &
                             "DM Cat.                                                                                   ;Cat.Diversa                                          ;" &
                             "DT Indirizzo                                                                                                                                                 ;DM Indirizzo                                                                                        ;Intestatario differente                                 ;Indirizzo differente                                 ;" &
                             "Abitazione principale                                    ;Docfa;", Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3))
        sw.WriteLine(riga)
        ' Each of the 21 values is positioned under the matching header label. The address field
        ' joins DescrizioneVia, a space and NumeroCivico before formatting, so "Via Roma" and "12"
        ' become one field, "Via Roma 12". An empty civic number leaves a trailing space.
        riga = Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3) & _
                             ";D;DTIMMSOG;" & _
                             Fn.FormattaValoreCsv(codFiscale) & ";" & _
                             Fn.FormattaValoreCsv(partitaIva) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("SezUrb").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SezioneCatastale").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("FoglioCatastale").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("NumeroMappaleCatastale").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SubalternoCatastale").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("SuperficieDichiarata").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("Superficie").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(superficieArt15D1201) & ";" & _
                             Fn.FormattaValoreCsv(differenzaSuperficieMq) & ";" & _
                             Fn.FormattaValoreCsv(differenzaSuperficiePerc) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("CodiceCategoriaCatastale").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("Categoria").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(categoriaDifferente) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0)("DescrizioneVia").ToString() & " " & tblImmobiliDenunceTarsu.Rows(0)("NumeroCivico").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0)("IndirizzoFabbricato").ToString()) & ";" & _
                             Fn.FormattaValoreCsv(intestatarioDifferente) & ";" & _
                             Fn.FormattaValoreCsv(indirizzoDifferente) & ";" & _
                             Fn.FormattaValoreCsv(abitazionePrincipale) & ";" &
                             IIf(tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0, "S", "N") & ";"
        sw.WriteLine(riga)

        ' Like every other line, this header starts with the Report3 counter. That counter is read
        ' repeatedly but never changed inside this method, so all rows of the block carry the same
        ' key.
        riga = String.Format("{0};T;DTSOGG;Cod.Contribuente;PartitaIVA;CodiceFiscale;Cognome;Nome;RagioneSociale;Via;Civico",
                             Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3))
        sw.WriteLine(riga)

        ' The holder rows keep the source table's order. No deduplication is done, so repeated
        ' holders are printed repeatedly.
        For i = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            riga = String.Format("{0};D;DTSOGG;{1};{2};{3};{4};{5};{6};{7};{8}",
                                 Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("CodiceContribuente").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("PartitaIVA").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("CodiceFiscale").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("Cognome").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("Nome").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("RagioneSociale").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("DescrizioneVia").ToString()),
                                 Fn.FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i)("NumeroCivico").ToString()))
            sw.WriteLine(riga)
        Next

        ' The cadastral holders section is optional. A Nothing table and an empty table both skip
        ' it entirely, header included.
        If tblIntestatariDatiMetriciSister IsNot Nothing AndAlso _
           tblIntestatariDatiMetriciSister.Rows.Count > 0 Then
            riga = String.Format("{0};T;DMSOGG;;;Cod.Fiscale/P.IVA                                                                     ;Cognome/Denominazione                                                                            ;Nome                                                                                    ;Sesso                                                                                    ;DataNascita                                                                                    ;Comune                                                                                    ;Provincia                                                                                    ;",
                                 Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3))
            sw.WriteLine(riga)
            For i = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1
                ' Seven values follow the two empty spacer fields. The CF column of the cadastral
                ' data is named CF here, not CodiceFiscale as in the declaration tables.
                riga = String.Format("{0};D;DMSOGG;;;{1};{2};{3};{4};{5};{6};{7};",
                                     Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("CF").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Denominazione").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Nome").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("Sesso").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("DataNascita").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("comune").ToString()),
                                     Fn.FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i)("provincia").ToString()))
                sw.WriteLine(riga)
            Next
        End If

        ' This matches the S/N condition already written in the Docfa column above, keeping the
        ' flag and the presence of DOC rows consistent.
        If tblDocfa IsNot Nothing AndAlso tblDocfa.Rows.Count > 0 Then

            riga = String.Format("{0};T;DOC    ;Periodo Riferimento                                                            ;Prot.DOCFA                                                                   ;" & _
                                 "Cod.Fiscale/P.IVA                                                 ;Denominazione                                                             ;Indirizzo                                                                     ;Tipo Variazione                                                       ;Categoria                                                                      ;Superfice",
                                 Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3))
            sw.WriteLine(riga)
            For i = 0 To tblDocfa.Rows.Count - 1
                ' Each DOCFA record becomes one row. Its fields are taken verbatim via ToString,
                ' so database nulls come out as empty fields.
                riga = String.Format("{0};D;DOC;{1};{2};{3};{4};{5};{6};{7};{8};",
                                     Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("PeriodoRiferimento").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("ProtocolloDOCFA").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("CFPIVA").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("Denominazione").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("IndirizzoIncrocio").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("DescrizioneVariazione").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("Categoria").ToString()),
                                     Fn.FormattaValoreCsv(tblDocfa.Rows(i)("SuperficieCatastale").ToString()))
                sw.WriteLine(riga)
            Next
        End If


        ' The ICI objects are listed only when present. Each one still triggers its own detail
        ' lookup inside the loop.
        If tblOggettiICI IsNot Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then


            riga = String.Format("{0};T;ICI     ;AnnoDich.                                                                      ;Num.Dich.                                                                         ;" & _
                                 "CodiceFiscale                                                               ;PartitaIVA                                                               ;Cognome                                                              ;Nome                                                                ;" &
                                 "RagioneSociale                                                               ;" &
                                 "CodiceOggetto                                                               ;Abit.Princ.                                                                        ;" &
                                 "Sezione                                                                        ;Foglio                                                                        ;Numero                                                                ;" &
                                 "Subalterno                                                               ;Indirizzo                                                                      ;Civico;",
                                 Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3))
            sw.WriteLine(riga)

            Dim tblOggettoIciDettaglio As DataTable

            For i = 0 To tblOggettiICI.Rows.Count - 1
                ' The lookup key is year, number and object code, each converted to a string from
                ' the current row of tblOggettiICI.
                tblOggettoIciDettaglio = Elaborazione1OggettiICIDettaglio(tblOggettiICI.Rows(i)("AnnoDichiarazione").ToString(), tblOggettiICI.Rows(i)("NumeroDichiarazione").ToString(), tblOggettiICI.Rows(i)("CodiceOggetto").ToString())
                ' The row is filled from the first detail row only, so an object whose lookup
                ' returns no rows stops the block at this point. The fields follow the header:
                ' declaration data, holder names, object code, main-residence flag, cadastral
                ' references, street and civic number.
                riga = String.Format("{0};D;ICI;{1};{2};{3};{4};" &
                                     "{5};{6};{7};{8};" &
                                     "{9};{10};{11};{12};{13};" &
                                     "{14};{15};",
                                     Fn.FormattaValoreCsv(Elaborazione1NumeroVerificheReport3),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("AnnoDichiarazione").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("NumeroDichiarazione").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("CodiceFiscale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("PartitaIVA").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("Cognome").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("Nome").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("RagioneSociale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("CodiceOggetto").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("AbitazionePrincipale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("SezioneCatastale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("FoglioCatastale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("Mappale").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("Subalterno").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("DenominazioneVia").ToString()),
                                     Fn.FormattaValoreCsv(tblOggettoIciDettaglio.Rows(0)("NumeroCivico").ToString()))
                ' Writes the ICI detail row. This is the final line a call can add to the stream.
                sw.WriteLine(riga)
            Next
        End If
    End Sub 'Elaborazione1StampaReport3

End Class
