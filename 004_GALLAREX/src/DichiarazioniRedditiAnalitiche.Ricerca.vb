' Builds and runs SQL queries that look up imported tax declarations and their detail rows, and
' prepares the U record layout for a given tax year. OttieniDichiarazioni lists three kinds of
' declaration for a set of fiscal codes and tags each row with a TipoDichiarazione value.
' OttieniDettagliContabili takes that tag, with the row's import id, telematic identifier and
' progressive number, and sends the call to the matching detail query. The Cerca search methods
' share one pattern: the caller supplies the column list and the ordering, the header table is
' LEFT JOINed to RDA_R0_Testa on fIDImport, and filters are optional. Every query runs through
' DB.ExecQry, and the resulting DataTable goes back to the caller as is.
Partial Public Class DichiarazioniRedditiAnalitiche
    Inherits Dichiarazioni


    ''' <summary>
    ''' Fills the U record layout (self-employment certification data) for the given tax year by
    ''' delegating to a year-specific builder.
    ''' </summary>
    Public Sub InizializzaTracciato_U_DatiCertificazioneLavoroAutonomo(ByVal annoImposta As String)
        ' The collection is emptied before the year is checked. An unsupported year therefore
        ' still leaves it empty when the exception is thrown.
        Tracciato_RECORD_U_DatiCertificazioneLavoroAutonomo.Clear()

        ' The year is matched as an exact string, so "2013" and " 2013" are different. For
        ' example, "2013" uses the 2012 layout, while "2010" falls through to the exception.
        Select Case annoImposta
            Case "2008"
                InizializzaTracciato_U_DatiCertificazioneLavoroAutonomo2008()
                ' Exit Sub is needed after each builder, otherwise control would reach the Throw
                ' below even for a handled year.
                Exit Sub
            Case "2012", "2013", "2014"
                InizializzaTracciato_U_DatiCertificazioneLavoroAutonomo2012()
                Exit Sub
        End Select

        ' Reached only when no Case matched. Any year other than 2008 or 2012 to 2014 fails here.
        Throw New Exception("Anno imposta " & annoImposta & " non gestito")
    End Sub

    ''' <summary>
    ''' Ottiene l'elenco delle dichiarazioni al netto degli altri filtri
    ''' </summary>
    Public Function OttieniDichiarazioni(ByVal lstCf As List(Of String), ByVal annoRedditi As String) As DataTable
        ' DT starts as Nothing and is returned as ExecQry leaves it.
        Dim DT As DataTable = Nothing
        Dim QRY As String
        '******************************'
        ' Estrazione frontespizio UPF '
        QRY = "  SELECT RDA_RA_FrontespizioUnicoPF.IDFrontespizioUnicoPF AS IDDichiarazione,RDA_R0_Testa.AnnoImposta,'UPF' AS TipoDichiarazione,RDA_R0_Testa.fIDImport,CodiceFiscaleDichiarante,IdentificativoTelematicoDichiarazione,NULL AS ProgressivoComunicazione,'' AS CodiceFiscaleSostituto,RDA_RA_FrontespizioUnicoPF.Cognome AS CognomeDich,RDA_RA_FrontespizioUnicoPF.Nome AS NomeDich "
        ' INNER JOIN drops header rows that have no matching RDA_R0_Testa import record, unlike
        ' the LEFT JOIN used by the Cerca methods.
        QRY &= " FROM RDA_RA_FrontespizioUnicoPF INNER JOIN RDA_R0_Testa ON RDA_RA_FrontespizioUnicoPF.fIDImport=RDA_R0_Testa.fIDImport"
        ' The fiscal code filter is built by DB.InFilter from lstCf and is repeated in each
        ' branch, because a WHERE applies only to its own SELECT.
        QRY &= " WHERE " & DB.InFilter(lstCf, "CodiceFiscaleDichiarante", False, False)
        ' An empty or blank year means no year restriction. Otherwise only rows with that
        ' AnnoImposta are kept in this branch.
        If annoRedditi.Trim <> "" Then QRY &= " AND RDA_R0_Testa.AnnoImposta=" & DB.fNum(annoRedditi)

        '********************************'
        ' Estrazione frontespizio 730 '
        QRY &= "        UNION "
        QRY &= " SELECT RDA_RE_Frontespizio730.IDFrontespizio730 AS IDDichiarazione,RDA_R0_Testa.AnnoImposta,'730' AS TipoDichiarazione,RDA_R0_Testa.fIDImport,CodiceFiscaleDichiarante,IdentificativoTelematicoDichiarazione,NULL AS ProgressivoComunicazione,'' AS CodiceFiscaleSostituto,RDA_RE_Frontespizio730.CognomeDichiarante AS CognomeDich,RDA_RE_Frontespizio730.NomeDichiarante AS NomeDich "
        QRY &= " FROM RDA_RE_Frontespizio730 INNER JOIN RDA_R0_Testa ON RDA_RE_Frontespizio730.fIDImport=RDA_R0_Testa.fIDImport"
        QRY &= " WHERE " & DB.InFilter(lstCf, "CodiceFiscaleDichiarante", False, False)
        ' Same optional year filter as the UPF branch. It must be repeated here, or 730 rows of
        ' every year would be returned.
        If annoRedditi.Trim <> "" Then QRY &= " AND RDA_R0_Testa.AnnoImposta=" & DB.fNum(annoRedditi)

        '*******************************'
        ' Estrazione frontespizio 770 '
        QRY &= "        UNION "
        ' Only the 770 branch carries a real ProgressivoComunicazione and takes
        ' CodiceFiscaleSostituto from CodiceFiscaleDichiarante2. CercaDettagli770 needs that
        ' progressive number to identify the detail set.
        QRY &= " SELECT RDA_RO_Frontespisizio770.IDFrontespisizio770 AS IDDichiarazione,RDA_R0_Testa.AnnoImposta,'770' AS TipoDichiarazione,RDA_R0_Testa.fIDImport,CodiceFiscaleDichiarante,IdentificativoTelematicoDichiarazione,ProgressivoComunicazione,RDA_RO_Frontespisizio770.CodiceFiscaleDichiarante2 AS CodiceFiscaleSostituto,RDA_RO_Frontespisizio770.Cognome AS CognomeDich,RDA_RO_Frontespisizio770.Nome AS NomeDich "
        QRY &= " FROM RDA_RO_Frontespisizio770 INNER JOIN RDA_R0_Testa ON RDA_RO_Frontespisizio770.fIDImport=RDA_R0_Testa.fIDImport"
        QRY &= " WHERE " & DB.InFilter(lstCf, "CodiceFiscaleDichiarante", False, False)
        ' Same optional year filter, applied to the 770 branch.
        If annoRedditi.Trim <> "" Then QRY &= " AND RDA_R0_Testa.AnnoImposta=" & DB.fNum(annoRedditi)

        ' The three branches and their filters are sent as a single statement.
        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Searches UPF headers. colonneElenco and colonneOrdinamento are inserted into the SQL text
    ''' exactly as given, so they must be valid column expressions for this join.
    ''' </summary>
    Public Function CercaUPF(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroCodFiscalePiva As String, _
                            ByVal filtroCognome As String, ByVal filtroNome As String, ByVal filtroDenominazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT " & colonneElenco
        ' With a LEFT JOIN, headers without a matching RDA_R0_Testa row are still returned, with
        ' the Testa columns null.
        QRY &= " FROM RDA_RA_FrontespizioUnicoPF LEFT JOIN RDA_R0_Testa ON RDA_RA_FrontespizioUnicoPF.fIDImport=RDA_R0_Testa.fIDImport "
        ' "WHERE 1=1" lets every optional filter below begin with AND, whichever ones are present.
        QRY &= " WHERE 1=1 "
        ' Each non-blank filter becomes a contains match: the value is wrapped in % on both sides
        ' before DB.fStr formats it. For example, "ROSS" becomes LIKE '%ROSS%'. Blank filters add
        ' nothing.
        If filtroCodFiscalePiva.Trim <> "" Then QRY &= " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & filtroCodFiscalePiva & "%")
        If filtroCognome.Trim <> "" Then QRY &= " AND Cognome LIKE " & DB.fStr("%" & filtroCognome & "%")
        If filtroNome.Trim <> "" Then QRY &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
        If filtroDenominazione.Trim <> "" Then QRY &= " AND Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        ' ORDER BY is added only when an ordering is given. Otherwise the row order is left to the
        ' database.
        If colonneOrdinamento.Trim <> "" Then QRY &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Same search pattern as CercaUPF, run against RDA_RB_FrontespizioUnicoSP.
    ''' </summary>
    Public Function Cerca750(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroCodFiscalePiva As String, _
                            ByVal filtroCognome As String, ByVal filtroNome As String, ByVal filtroDenominazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT " & colonneElenco
        ' LEFT JOIN keeps header rows that have no Testa record.
        QRY &= " FROM RDA_RB_FrontespizioUnicoSP LEFT JOIN RDA_R0_Testa ON RDA_RB_FrontespizioUnicoSP.fIDImport=RDA_R0_Testa.fIDImport "
        QRY &= " WHERE 1=1 "
        ' Filters are combined with AND. A blank filter is skipped, so if all are blank every row
        ' of the table is returned.
        If filtroCodFiscalePiva.Trim <> "" Then QRY &= " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & filtroCodFiscalePiva & "%")
        If filtroCognome.Trim <> "" Then QRY &= " AND Cognome LIKE " & DB.fStr("%" & filtroCognome & "%")
        If filtroNome.Trim <> "" Then QRY &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
        If filtroDenominazione.Trim <> "" Then QRY &= " AND Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        If colonneOrdinamento.Trim <> "" Then QRY &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Same search pattern, run against RDA_RC_FrontespizioUnicoSC.
    ''' </summary>
    Public Function Cerca760(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroCodFiscalePiva As String, _
                            ByVal filtroCognome As String, ByVal filtroNome As String, ByVal filtroDenominazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT " & colonneElenco
        ' LEFT JOIN keeps headers without an import header row.
        QRY &= " FROM RDA_RC_FrontespizioUnicoSC  LEFT JOIN RDA_R0_Testa ON RDA_RC_FrontespizioUnicoSC.fIDImport=RDA_R0_Testa.fIDImport "
        QRY &= " WHERE 1=1 "
        ' Each filter value is matched as a substring of its column.
        If filtroCodFiscalePiva.Trim <> "" Then QRY &= " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & filtroCodFiscalePiva & "%")
        If filtroCognome.Trim <> "" Then QRY &= " AND Cognome LIKE " & DB.fStr("%" & filtroCognome & "%")
        If filtroNome.Trim <> "" Then QRY &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
        If filtroDenominazione.Trim <> "" Then QRY &= " AND Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        If colonneOrdinamento.Trim <> "" Then QRY &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Same search pattern, run against the 730 header. There the name columns are
    ''' CognomeDichiarante and NomeDichiarante rather than Cognome and Nome.
    ''' </summary>
    Public Function Cerca730(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroCodFiscalePiva As String, _
                            ByVal filtroCognome As String, ByVal filtroNome As String, ByVal filtroDenominazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT " & colonneElenco
        QRY &= " FROM RDA_RE_Frontespizio730  LEFT JOIN RDA_R0_Testa ON RDA_RE_Frontespizio730.fIDImport=RDA_R0_Testa.fIDImport "
        QRY &= " WHERE 1=1 "
        If filtroCodFiscalePiva.Trim <> "" Then QRY &= " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & filtroCodFiscalePiva & "%")
        ' The surname and first-name filters target the 730-specific column names.
        If filtroCognome.Trim <> "" Then QRY &= " AND CognomeDichiarante LIKE " & DB.fStr("%" & filtroCognome & "%")
        If filtroNome.Trim <> "" Then QRY &= " AND NomeDichiarante LIKE " & DB.fStr("%" & filtroNome & "%")
        ' This table is not searched by denomination. Any non-blank denomination filter adds a
        ' condition that is always false, so the result is empty rather than unfiltered.
        If filtroDenominazione.Trim <> "" Then QRY &= " AND 1=0"
        If colonneOrdinamento.Trim <> "" Then QRY &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Same search pattern, run against the IVA header table.
    ''' </summary>
    Public Function CercaIVA(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroCodFiscalePiva As String, _
                             ByVal filtroCognome As String, ByVal filtroNome As String, ByVal filtroDenominazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT " & colonneElenco
        ' LEFT JOIN keeps IVA headers even when the import header row is missing.
        QRY &= " FROM RDA_RF_FrontespizioIVA   LEFT JOIN RDA_R0_Testa ON RDA_RF_FrontespizioIVA.fIDImport=RDA_R0_Testa.fIDImport "
        QRY &= " WHERE 1=1 "
        ' Filters are optional and combined with AND, each as a substring match.
        If filtroCodFiscalePiva.Trim <> "" Then QRY &= " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & filtroCodFiscalePiva & "%")
        If filtroCognome.Trim <> "" Then QRY &= " AND Cognome LIKE " & DB.fStr("%" & filtroCognome & "%")
        If filtroNome.Trim <> "" Then QRY &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
        If filtroDenominazione.Trim <> "" Then QRY &= " AND Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        If colonneOrdinamento.Trim <> "" Then QRY &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Same search pattern, run against RDA_RD_Frontespizio760Bis.
    ''' </summary>
    Public Function Cerca760B(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroCodFiscalePiva As String, _
                             ByVal filtroCognome As String, ByVal filtroNome As String, ByVal filtroDenominazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT " & colonneElenco
        ' LEFT JOIN to the import header on fIDImport.
        QRY &= " FROM RDA_RD_Frontespizio760Bis   LEFT JOIN RDA_R0_Testa ON RDA_RD_Frontespizio760Bis.fIDImport=RDA_R0_Testa.fIDImport "
        QRY &= " WHERE 1=1 "
        ' Blank filters are skipped. Non-blank ones are matched as substrings.
        If filtroCodFiscalePiva.Trim <> "" Then QRY &= " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & filtroCodFiscalePiva & "%")
        If filtroCognome.Trim <> "" Then QRY &= " AND Cognome LIKE " & DB.fStr("%" & filtroCognome & "%")
        If filtroNome.Trim <> "" Then QRY &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
        If filtroDenominazione.Trim <> "" Then QRY &= " AND Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        If colonneOrdinamento.Trim <> "" Then QRY &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Same search pattern, run against the 770 header table that OttieniDichiarazioni also reads.
    ''' </summary>
    Public Function Cerca770S(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroCodFiscalePiva As String, _
                         ByVal filtroCognome As String, ByVal filtroNome As String, ByVal filtroDenominazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT " & colonneElenco
        ' LEFT JOIN keeps 770 headers without an import header.
        QRY &= " FROM RDA_RO_Frontespisizio770  LEFT JOIN RDA_R0_Testa ON RDA_RO_Frontespisizio770.fIDImport=RDA_R0_Testa.fIDImport "
        QRY &= " WHERE 1=1 "
        ' Filters are optional and combined with AND.
        If filtroCodFiscalePiva.Trim <> "" Then QRY &= " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & filtroCodFiscalePiva & "%")
        If filtroCognome.Trim <> "" Then QRY &= " AND Cognome LIKE " & DB.fStr("%" & filtroCognome & "%")
        If filtroNome.Trim <> "" Then QRY &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
        If filtroDenominazione.Trim <> "" Then QRY &= " AND Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        If colonneOrdinamento.Trim <> "" Then QRY &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Same search pattern, run against RDA_RI_FrontespizioCNM.
    ''' </summary>
    Public Function CercaCNM(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroCodFiscalePiva As String, _
                             ByVal filtroCognome As String, ByVal filtroNome As String, ByVal filtroDenominazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT " & colonneElenco
        ' LEFT JOIN to the import header on fIDImport.
        QRY &= " FROM RDA_RI_FrontespizioCNM  LEFT JOIN RDA_R0_Testa ON RDA_RI_FrontespizioCNM.fIDImport=RDA_R0_Testa.fIDImport "
        QRY &= " WHERE 1=1 "
        ' Substring filters are added only when non-blank.
        If filtroCodFiscalePiva.Trim <> "" Then QRY &= " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & filtroCodFiscalePiva & "%")
        If filtroCognome.Trim <> "" Then QRY &= " AND Cognome LIKE " & DB.fStr("%" & filtroCognome & "%")
        If filtroNome.Trim <> "" Then QRY &= " AND Nome LIKE " & DB.fStr("%" & filtroNome & "%")
        If filtroDenominazione.Trim <> "" Then QRY &= " AND Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        If colonneOrdinamento.Trim <> "" Then QRY &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Searches the IRAP detail header. Only the fiscal code filter is applied as a real match.
    ''' </summary>
    Public Function CercaIRAP(ByVal colonneElenco As String, ByVal colonneOrdinamento As String, ByVal filtroCodFiscalePiva As String, _
                            ByVal filtroCognome As String, ByVal filtroNome As String, ByVal filtroDenominazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT " & colonneElenco
        QRY &= " FROM RDA_RQ_DettagliContabiliIRAP LEFT JOIN RDA_R0_Testa ON RDA_RQ_DettagliContabiliIRAP.fIDImport=RDA_R0_Testa.fIDImport "
        QRY &= " WHERE 1=1 "
        If filtroCodFiscalePiva.Trim <> "" Then QRY &= " AND CodiceFiscaleDichiarante LIKE " & DB.fStr("%" & filtroCodFiscalePiva & "%")
        ' A non-blank surname, first-name or denomination filter each adds an always-false
        ' condition, so any of them yields an empty table.
        If filtroCognome.Trim <> "" Then QRY &= " AND 1=0 "
        If filtroNome.Trim <> "" Then QRY &= " AND 1=0  "
        If filtroDenominazione.Trim <> "" Then QRY &= " AND 1=0 "
        If colonneOrdinamento.Trim <> "" Then QRY &= " ORDER BY " & colonneOrdinamento

        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function


    ''' <summary>
    ''' Returns the detail rows of the income-return sections for one declaration in one import.
    ''' Used for both the UPF and 730 types.
    ''' </summary>
    Public Function CercaDettagliContabiliRedditi(ByVal codiceImport As String, ByVal identificativoTelematico As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT RDA_RR_DettagliContabiliRedditiQuadri.* "
        QRY &= " FROM RDA_RR_DettagliContabiliRedditiQuadri "
        ' The join matches both fIDImport and the parent id. This keeps only section rows that
        ' belong to that parent record within the same import.
        QRY &= "   INNER JOIN RDA_RR_DettagliContabiliRedditi ON RDA_RR_DettagliContabiliRedditiQuadri.fIDImport = RDA_RR_DettagliContabiliRedditi.fIDImport AND RDA_RR_DettagliContabiliRedditiQuadri.fIDDettagliContabiliRedditi = RDA_RR_DettagliContabiliRedditi.IDDettagliContabiliRedditi "
        QRY &= " WHERE RDA_RR_DettagliContabiliRedditi.fIDImport=" & DB.fNum(codiceImport)
        QRY &= "   AND RDA_RR_DettagliContabiliRedditi.IdentificativoTelematicoDichiarazione=" & DB.fStr(identificativoTelematico)
        ' Rows are sorted by Quadro and Modulo, then by the expressions DB.fOrdinamentoNumerico
        ' builds for Riga and Colonna.
        QRY &= " ORDER BY Quadro,Modulo," & DB.fOrdinamentoNumerico("Riga", False) & "," & DB.fOrdinamentoNumerico("Colonna", False)
        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Same detail lookup as CercaDettagliContabiliRedditi, run against the IVA detail tables.
    ''' </summary>
    Public Function CercaDettagliContabiliIVA(ByVal codiceImport As String, ByVal identificativoTelematico As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT RDA_RV_DettagliContabiliIVAQuadri.* "
        QRY &= " FROM RDA_RV_DettagliContabiliIVAQuadri "
        ' Both keys are joined so that section rows stay within their own parent and import.
        QRY &= "   INNER JOIN RDA_RV_DettagliContabiliIVA ON RDA_RV_DettagliContabiliIVAQuadri.fIDImport = RDA_RV_DettagliContabiliIVA.fIDImport AND RDA_RV_DettagliContabiliIVAQuadri.fIDDettagliContabiliIVA = RDA_RV_DettagliContabiliIVA.IDDettagliContabiliIVA "
        QRY &= " WHERE RDA_RV_DettagliContabiliIVA.fIDImport=" & DB.fNum(codiceImport)
        QRY &= "   AND RDA_RV_DettagliContabiliIVA.IdentificativoTelematicoDichiarazione=" & DB.fStr(identificativoTelematico)
        ' Same ordering as the income detail: Quadro, Modulo, Riga, Colonna.
        QRY &= " ORDER BY Quadro,Modulo," & DB.fOrdinamentoNumerico("Riga", False) & "," & DB.fOrdinamentoNumerico("Colonna", False)
        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function


    ''' <summary>
    ''' Returns the 770 section rows. Unlike the other detail lookups, it also needs
    ''' ProgressivoComunicazione, because one import and telematic identifier can carry several
    ''' communications.
    ''' </summary>
    Public Function CercaDettagli770(ByVal codiceImport As String, ByVal identificativoTelematico As String, ByVal progressivoComunicazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT RDA_RP_Dati770Quadri.* "
        QRY &= " FROM RDA_RP_Dati770Quadri "
        QRY &= "   INNER JOIN RDA_RP_Dati770 ON RDA_RP_Dati770Quadri.fIDImport = RDA_RP_Dati770.fIDImport AND RDA_RP_Dati770Quadri.fIDDati770 = RDA_RP_Dati770.IDDati770 "
        QRY &= " WHERE RDA_RP_Dati770.fIDImport=" & DB.fNum(codiceImport)
        QRY &= "   AND RDA_RP_Dati770.IdentificativoTelematicoDichiarazione=" & DB.fStr(identificativoTelematico)
        ' The progressive number goes through DB.fNum. It is the value OttieniDichiarazioni
        ' returns in its 770 rows.
        QRY &= "   AND RDA_RP_Dati770.ProgressivoComunicazione=" & DB.fNum(progressivoComunicazione)
        QRY &= " ORDER BY Quadro,Modulo," & DB.fOrdinamentoNumerico("Riga", False) & "," & DB.fOrdinamentoNumerico("Colonna", False)
        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Detail lookup against the IRAP tables, by import and telematic identifier.
    ''' </summary>
    Public Function CercaDettagliIRAP(ByVal codiceImport As String, ByVal identificativoTelematico As String) As DataTable
        Dim DT As DataTable = Nothing
        Dim QRY As String
        QRY = "  SELECT RDA_RQ_DettagliContabiliIRAPQuadri.* "
        QRY &= " FROM RDA_RQ_DettagliContabiliIRAPQuadri "
        QRY &= "   INNER JOIN RDA_RQ_DettagliContabiliIRAP ON RDA_RQ_DettagliContabiliIRAPQuadri.fIDImport = RDA_RQ_DettagliContabiliIRAP.fIDImport AND RDA_RQ_DettagliContabiliIRAPQuadri.fIDDettagliContabiliIRAP = RDA_RQ_DettagliContabiliIRAP.IDDettagliContabiliIRAP "
        QRY &= " WHERE RDA_RQ_DettagliContabiliIRAP.fIDImport=" & DB.fNum(codiceImport)
        QRY &= "   AND RDA_RQ_DettagliContabiliIRAP.IdentificativoTelematicoDichiarazione=" & DB.fStr(identificativoTelematico)
        ' This ordering has no Modulo, unlike the other detail queries: Quadro, then Riga and
        ' Colonna.
        QRY &= " ORDER BY Quadro," & DB.fOrdinamentoNumerico("Riga", False) & "," & DB.fOrdinamentoNumerico("Colonna", False)
        DB.ExecQry(QRY, DT, Nothing, Nothing)
        Return DT
    End Function

    ''' <summary>
    ''' Takes the TipoDichiarazione produced by OttieniDichiarazioni and picks the matching detail
    ''' query. progressivoComunicazione is used only for "770".
    ''' </summary>
    Public Function OttieniDettagliContabili(ByVal idImport As String, ByVal filtroTipoDichiarazione As String, ByVal identificativoTelematico As String, ByVal progressivoComunicazione As String) As DataTable
        Dim DT As DataTable = Nothing
        Select Case filtroTipoDichiarazione
            ' UPF and 730 declarations share the same income-return detail tables.
            Case "UPF", "730"
                DT = CercaDettagliContabiliRedditi(idImport, identificativoTelematico)
            Case "770"
                DT = CercaDettagli770(idImport, identificativoTelematico, progressivoComunicazione)
            ' Any other type throws, including "IVA" and "IRAP" and any value whose case differs,
            ' such as "upf".
            Case Else
                Throw New Exception("Impossibile ottenere i dettagli per il tipo dichiarazione " & filtroTipoDichiarazione)
        End Select
        Return DT
    End Function


    ''' <summary>
    ''' Formats a raw value by data type code. Values that isDouble rejects, and type codes other
    ''' than "A" and "B", come back as they were given.
    ''' </summary>
    Private Function FormatValue(ByVal val As String, ByVal tipoDato As String) As String
        Select Case tipoDato
            Case "A"
                ' Type "A" is parsed with cnDouble and turned back into text with ToString, so the
                ' output follows that number formatting.
                If isDouble(val) Then Return cnDouble(val).ToString Else Return val
            Case "B"
                ' Type "B" carries five implied decimals. For example, "1234500" becomes 1234500 /
                ' 100000 = 12.345, shown with the current number formatting.
                If isDouble(val) Then Return (cnDouble(val) / 10 ^ 5).ToString Else Return val
        End Select
        Return val
    End Function

End Class
