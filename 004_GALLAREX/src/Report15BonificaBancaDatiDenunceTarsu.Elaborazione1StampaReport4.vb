' Writes one verification block of a CSV report that sets a property's waste-tax declaration
' against its cadastral metric data, its holders, its DOCFA filings and its ICI objects.
' Elaborazione1StampaReport4 first computes the comparison values through the Elaborazione1 helper
' methods. It then writes a header line ("T") and data lines ("D") for each section, in a fixed
' order: DTIMMSOG, DTSOGG, DMSOGG, DOC, ICI. Every line starts with
' Elaborazione1NumeroVerificheReport4, so all lines of one verification share the same leading
' key. The caller owns the StreamWriter and supplies the already loaded tables.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data
Imports GenericFunctions
Imports GenericFunctions.Fn

Partial Public Class Report15BonificaBancaDatiDenunceTarsu

    ''' <summary>
    ''' tipoConfrontoIndirizzo and includiConfrontoCivico are passed only to the address comparison.
    ''' The DTIMMSOG data line reads Rows(0) of tblImmobiliDenunceTarsu and
    ''' tblImmobiliDatiMetriciSister without checking the row count, so each must hold at least one
    ''' row. Only that first row is reported.
    ''' </summary>
    Public Sub Elaborazione1StampaReport4(ByVal sw As StreamWriter, ByVal tblImmobiliDenunceTarsu As DataTable, ByVal tblIntestatariDenunceTarsu As DataTable, ByVal tblImmobiliDatiMetriciSister As DataTable,
                                          ByVal tblIntestatariDatiMetriciSister As DataTable, ByVal tblDocfa As DataTable, ByVal tblOggettiICI As DataTable, ByVal tipoConfrontoIndirizzo As Integer, ByVal includiConfrontoCivico As Boolean)
        ' A single buffer is reused for every output line. Each line is built in full and then
        ' written with WriteLine.
        Dim riga As String
        'Confronti...
        Dim confrontoCat As String = Elaborazione1ImmobiliCategoriaDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister)
        ' Only this comparison uses the caller's address options. The result is written as-is in
        ' the "Indirizzo differente" column.
        Dim confrontoIndirizzo As String = Elaborazione1ImmobiliIndirizzoDifferente(tblImmobiliDenunceTarsu, tblImmobiliDatiMetriciSister, tipoConfrontoIndirizzo, includiConfrontoCivico)
        Dim confrontoIntestatario As String = Elaborazione1ImmobiliIntestatarioDifferente(tblIntestatariDenunceTarsu, tblIntestatariDatiMetriciSister)
        ' This value must be computed before the two difference calls below, because both take it
        ' as input rather than reading the metric table themselves.
        Dim sup15Cat As String = Elaborazione1ImmobiliSupArt15D1201(tblImmobiliDatiMetriciSister)
        ' The difference is computed as a percentage. It fills the "Differenza in % sull'80%"
        ' column, which comes after the column in square metres.
        Dim differenzaQuadrata As String = Elaborazione1ImmobiliDifferenzaSupPerc(tblImmobiliDenunceTarsu, sup15Cat)
        Dim differenzaMq As String = Elaborazione1ImmobiliDifferenzaSupMq(tblImmobiliDenunceTarsu, sup15Cat)

        ' This is computed from tblOggettiICI before the ICI section checks that table for Nothing
        ' or emptiness.
        Dim abitPrinc As String = Elaborazione1ICIAbitazionePrincipale(tblOggettiICI)

        Dim tipoSoggetto As String
        ' These start as empty strings, so the subject-type test below still works when the
        ' declaration has no holders.
        Dim codFisc As String = String.Empty
        Dim partitaIva As String = String.Empty
        ' Only the first declared holder decides the codes shown on the property line and the
        ' subject type.
        If tblIntestatariDenunceTarsu.Rows.Count > 0 Then
            codFisc = tblIntestatariDenunceTarsu.Rows(0).Item("CodiceFiscale").ToString
            partitaIva = tblIntestatariDenunceTarsu.Rows(0).Item("PartitaIVA").ToString
        End If
        ' An 11-character fiscal code or VAT number marks a legal person. For example, a
        ' 16-character fiscal code with an empty VAT number gives "Persona Fisica". A blank fiscal
        ' code with an 11-digit VAT number gives "Persona Giuridica". IIf returns Object, and the
        ' result is converted to String on assignment.
        tipoSoggetto = IIf((codFisc.Trim.Length = 11 Or partitaIva.Trim.Length = 11), "Persona Giuridica", "Persona Fisica")
        ' The DTIMMSOG header names each column of the data line below in the same order. Adding,
        ' removing or moving a column means editing both lines together. The padded labels and the
        ' trailing ";" are part of the header text.
        riga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) + ";T;DTIMMSOG;" + "Cod.Fiscale                         " + ";" + "P.IVA                                 " + ";" +
        "Sezione DM                                                                             " + ";" +
            "Sezione                                                                                     " + ";" +
            "Foglio                                                                                     " + ";" +
            "Numero                                                                                            " + ";" +
            "Subalterno                                                                                     " + ";" +
            "DT Superfice dich.                                                                              " + ";" +
            "DM Superfice                                                                               " + ";" +
            "DM Superfice TARES                                                                               " + ";" +
            "SupArt14Dl201/11" + ChrW(160) + " 80%                             " + ";" +
            "Differenza in mq sull' 80%                        " + ";" +
            "Differenza in % sull'80%                            " + ";" +
            "DT Cat.                                                                                             " + ";" +
            "DM Cat.                                                                                   " + ";" +
            "Cat.Diversa                                          " + ";" +
            "DT Indirizzo                                                                                                                                                 " + ";" +
            "DM Indirizzo                                                                                        " + ";" +
            "Intestatario differente                                 " + ";" +
            "Indirizzo differente                                 " + ";" +
            "Abitazione principale                                    " + ";" +
            "Docfa                                                                             " + ";" +
            "Tipo soggetto                             " + ";" +
            "Descrizione Attivita" + ";"
        sw.WriteLine(riga)
        ' Values come from two sources. Section, sheet, parcel, subunit, declared area and
        ' category come from the declaration row. Urban section, areas, category and building
        ' address come from the metric row. The declaration address is built as DescrizioneVia + "
        ' " + NumeroCivico, so "VIA ROMA" and "12" become "VIA ROMA 12". The DOCFA flag is written
        ' as a bare "S" or "N" without FormattaValoreCsv, based on whether tblDocfa exists and has
        ' rows.
        riga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) + ";D;DTIMMSOG;" + FormattaValoreCsv(codFisc) + ";" + FormattaValoreCsv(partitaIva) + ";" +
        FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("SezUrb").ToString) + ";" +
            FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SezioneCatastale").ToString) + ";" +
            FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("FoglioCatastale").ToString) + ";" +
            FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("NumeroMappaleCatastale").ToString) + ";" +
            FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SubalternoCatastale").ToString) + ";" +
            FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("SuperficieDichiarata").ToString) + ";" +
            FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("Superficie").ToString) + ";" +
            FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("SuperficieTotale").ToString) + ";" +
            FormattaValoreCsv(sup15Cat) + ";" +
            FormattaValoreCsv(differenzaMq) + ";" +
            FormattaValoreCsv(differenzaQuadrata) + ";" +
            FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("CodiceCategoriaCatastale").ToString) + ";" +
        FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("Categoria").ToString) + ";" +
            FormattaValoreCsv(confrontoCat) + ";" +
            FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneVia").ToString + " " + tblImmobiliDenunceTarsu.Rows(0).Item("NumeroCivico").ToString) + ";" +
            FormattaValoreCsv(tblImmobiliDatiMetriciSister.Rows(0).Item("IndirizzoFabbricato").ToString) + ";" +
            FormattaValoreCsv(confrontoIntestatario) + ";" +
            FormattaValoreCsv(confrontoIndirizzo) + ";" +
            FormattaValoreCsv(abitPrinc) + ";" &
        IIf(((Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0)), "S", "N") & ";" &
        FormattaValoreCsv(tipoSoggetto) & ";" &
            FormattaValoreCsv(tblImmobiliDenunceTarsu.Rows(0).Item("DescrizioneAttivita").ToString) & ";"
        sw.WriteLine(riga)
        ' Unlike the other sections, the DTSOGG header is always written. If there are no declared
        ' holders, the section has a header and no data lines.
        riga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) + ";T;DTSOGG;Cod.Contribuente;PartitaIVA;CodiceFiscale;Cognome;Nome;RagioneSociale;Via;Civico"
        sw.WriteLine(riga)
        ' Every declared holder gets its own line, not only the first one used above. The fields
        ' follow the order of the header just written.
        For i = 0 To tblIntestatariDenunceTarsu.Rows.Count - 1
            riga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) + ";D;DTSOGG;" +
            FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceContribuente").ToString) + ";" +
            FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("PartitaIVA").ToString) + ";" +
            FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("CodiceFiscale").ToString) + ";" +
            FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Cognome").ToString) + ";" +
            FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("Nome").ToString) + ";" +
            FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("RagioneSociale").ToString) + ";" +
            FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("DescrizioneVia").ToString) + ";" +
            FormattaValoreCsv(tblIntestatariDenunceTarsu.Rows(i).Item("NumeroCivico").ToString)
            sw.WriteLine(riga)
        Next
        ' The metric holders section, including its header, is written only when the table exists
        ' and has rows.
        If Not tblIntestatariDatiMetriciSister Is Nothing AndAlso tblIntestatariDatiMetriciSister.Rows.Count > 0 Then
            ' The two empty fields after the section tag shift Cod.Fiscale/P.IVA into the sixth
            ' field. That is the same column where DTSOGG puts CodiceFiscale, so the two holder
            ' lists line up.
            riga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) + ";T;DMSOGG;;;" + "Cod.Fiscale/P.IVA                                                                     " + ";" +
                "Cognome/Denominazione                                                                            " + ";" +
                "Nome                                                                                    " + ";" +
                "Sesso                                                                                    " + ";" +
                "DataNascita                                                                                    " + ";" +
                "Comune                                                                                    " + ";" +
                "Provincia                                                                                    " + ";"
            sw.WriteLine(riga)
            For i = 0 To tblIntestatariDatiMetriciSister.Rows.Count - 1
                ' This uses the same ";;;" gap as the header, so each value stays under its label.
                ' The "comune" and "provincia" column names are lowercase here.
                riga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) + ";D;DMSOGG;;;" +
                FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("CF").ToString) + ";" +
                FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("Denominazione").ToString) + ";" +
                FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("Nome").ToString) + ";" +
                FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("Sesso").ToString) + ";" +
                FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("DataNascita").ToString) + ";" +
                FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("comune").ToString) + ";" +
                FormattaValoreCsv(tblIntestatariDatiMetriciSister.Rows(i).Item("provincia").ToString) + ";"
                sw.WriteLine(riga)
            Next
        End If
        ' The DOCFA section is skipped entirely when there are no filings. This is the same
        ' condition that set the "N" flag on the property line.
        If Not tblDocfa Is Nothing AndAlso tblDocfa.Rows.Count > 0 Then
            ' The header tag is padded ("DOC    ") while the data lines use "DOC". The labels
            ' follow the order of the fields written in the loop.
            riga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) + ";T;DOC    ;" + "Periodo Riferimento                                                            " + ";" +
            "Prot.DOCFA                                                                   " + ";" +
            "Cod.Fiscale/P.IVA                                                 " + ";" +
            "Denominazione                                                             " + ";" +
            "Indirizzo                                                                     " + ";" +
            "Tipo Variazione                                                       " + ";" +
            "Categoria                                                                      " + ";" +
            "Superfice"

            sw.WriteLine(riga)
            For i = 0 To tblDocfa.Rows.Count - 1
                ' Each filing gives one line: period, protocol, fiscal code or VAT number, name,
                ' address, variation type, category and cadastral area.
                riga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) + ";D;DOC;" +
                FormattaValoreCsv(tblDocfa.Rows(i).Item("PeriodoRiferimento").ToString) + ";" +
                FormattaValoreCsv(tblDocfa.Rows(i).Item("ProtocolloDOCFA").ToString) + ";" +
                FormattaValoreCsv(tblDocfa.Rows(i).Item("CFPIVA").ToString) + ";" +
                FormattaValoreCsv(tblDocfa.Rows(i).Item("Denominazione").ToString) + ";" +
                FormattaValoreCsv(tblDocfa.Rows(i).Item("IndirizzoIncrocio").ToString) + ";" +
                FormattaValoreCsv(tblDocfa.Rows(i).Item("DescrizioneVariazione").ToString) + ";" +
                FormattaValoreCsv(tblDocfa.Rows(i).Item("Categoria").ToString) + ";" +
                FormattaValoreCsv(tblDocfa.Rows(i).Item("SuperficieCatastale").ToString) + ";"

                sw.WriteLine(riga)
            Next
        End If

        ' The ICI section is written only when the table exists and has rows. Its labels carry
        ' their own ";" separators inside each padded string.
        If Not tblOggettiICI Is Nothing AndAlso tblOggettiICI.Rows.Count > 0 Then
            riga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) + ";T;ICI     ;" + "AnnoDich.                                                                      ;" +
            "Num.Dich.                                                                         ;" +
            "CodiceFiscale                                                               ;" +
            "PartitaIVA                                                               ;" +
            "Cognome                                                              ;" +
            "Nome                                                                ;" +
            "RagioneSociale                                                               ;" +
            "CodiceOggetto                                                               ;" +
            "Abit.Princ.                                                                        ;" +
            "Sezione                                                                        ;" +
            "Foglio                                                                        ;" +
            "Numero                                                                ;" +
            "Subalterno                                                               ;" +
            "Indirizzo                                                                      ;" +
            "Civico;"
            sw.WriteLine(riga)
            ' Each ICI object needs one extra lookup. tblOggettiICI provides only the keys, and
            ' the printed values come from the detail table.
            For i = 0 To tblOggettiICI.Rows.Count - 1
                ' The detail is fetched by the year, number and object code of the declaration.
                ' The line below reads Rows(0) of the result without a count check, so each key
                ' must return at least one row.
                Dim tblOggettiICIDett As DataTable = Elaborazione1OggettiICIDettaglio(tblOggettiICI.Rows(i).Item("AnnoDichiarazione").ToString, tblOggettiICI.Rows(i).Item("NumeroDichiarazione").ToString, tblOggettiICI.Rows(i).Item("CodiceOggetto").ToString)
                ' All printed fields come from the first detail row. The Mappale column fills the
                ' "Numero" label, and DenominazioneVia fills "Indirizzo", matching the header
                ' order.
                riga = FormattaValoreCsv(Elaborazione1NumeroVerificheReport4) + ";D;ICI;" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("AnnoDichiarazione").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("NumeroDichiarazione").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("CodiceFiscale").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("PartitaIVA").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("Cognome").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("Nome").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("RagioneSociale").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("CodiceOggetto").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("AbitazionePrincipale").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("SezioneCatastale").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("FoglioCatastale").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("Mappale").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("Subalterno").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("DenominazioneVia").ToString) + ";" +
                FormattaValoreCsv(tblOggettiICIDett.Rows(0).Item("NumeroCivico").ToString) + ";"

                ' Lines are written one at a time with no flush here. Flushing and closing are
                ' left to the caller that owns the writer.
                sw.WriteLine(riga)
            Next
        End If

    End Sub
End Class
