' Builds and runs SQL lookups over imported cadastral batches and returns each result as a
' DataTable. Each method assembles one query string, using the DB helper functions for
' dialect-specific pieces such as string conversion, concatenation, date rendering and quoting. It
' then hands the text to DB.ExecQry or DBCatasto.ExecQry, which fills a fresh DataTable. The
' subject searches query CAT_SoggettiPF and CAT_SoggettiPG in two SELECT branches joined by UNION.
' Both branches follow the same chain: CAT_Titolarita, CAT_FabbricatiDati, address and identifier
' tables, then CAT_Toponimi. Every join after the first subject table matches on both the import
' id and the record identifier.
Imports GenUtil
Imports Microsoft.VisualBasic.FileIO.FileSystem


''' <summary>
''' Holds only constants and independent query methods, so no call order is needed between them and
''' no state is shared.
''' </summary>
Public Class Catasto

    Public Const PasswordDB = "DB_PASSWORD_PLACEHOLDER" 'Password per il database
    Public Const ID_PRODOTTO = "8" 'Identificativo prodotto

    ''' <summary>
    ''' colonneElenco and colonneOrdinamento are pasted into the SQL as given, so the caller must
    ''' pass valid column lists. An empty or blank ordering string leaves the result unsorted.
    ''' </summary>
    Public Shared Function RicercaRiepilogoFlussi(colonneElenco As String, colonneOrdinamento As String, filtroTipologiaEstrazione As String) As DataTable
        Dim dt As New DataTable
        Dim query As String
        '
        query = "  SELECT " & colonneElenco
        query &= " FROM CAT_ImportParametri "
        ' The always-true condition lets each optional filter below start with AND, whether or not
        ' a filter came before it.
        query &= " WHERE 1=1 "
        If filtroTipologiaEstrazione.Trim <> "" Then
            ' The filter matches anywhere in TipologiaEstrazione because it is wrapped in % on
            ' both sides before DB.fStr quotes it.
            query &= " AND TipologiaEstrazione LIKE " & DB.fStr("%" & filtroTipologiaEstrazione & "%")
        End If
        If colonneOrdinamento.Trim <> "" Then
            query &= " ORDER BY " & colonneOrdinamento
        End If
        DB.ExecQry(query, dt)
        '
        Return dt
    End Function

    ''' <summary>
    ''' Declared without a return type, so callers receive the DataTable typed as Object. Rows come
    ''' from both subject tables, filtered by partial fiscal code and optionally by year.
    ''' </summary>
    Public Overloads Shared Function RicercaCodiceFiscale(filtroCodiceFiscale As String, filtroAnno As String)
        Dim query As String
        Dim dt As New DataTable
        '


        query = "  SELECT '' AS T, CAT_SoggettiPF.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile," & DB.IIf("DataSelezione IS NULL", DB.fCnStr(DB.fDateR("DataElaborazione")), DB.fCnStr(DB.fDateR("DataSelezione"))) & " AS Data, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " AS Denominazione, CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, CAT_FabbricatiDati.Categoria AS CAT, CAT_FabbricatiIdentificativi.IncrocioTaresSupCalpestabile AS SupCalpestabile,CAT_FabbricatiIdentificativi.IncrocioTaresTotAmbienti AS TotAmb,CAT_FabbricatiDati.RenditaEuro AS REND, " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " AS Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.DataNascita, " & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " AS DataReg,CAT_Titolarita.NumeroNota1 AS NumNota," & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota  "
        ' Each join is wrapped in its own parenthesis level, so the five opening parentheses must
        ' match the five closing ones on the join lines that follow. LEFT JOINs keep a subject
        ' that has no ownership or building rows, with those columns returned as NULL.
        query &= " FROM (((((CAT_SoggettiPF "
        query &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto)  "
        query &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo) "
        query &= "      LEFT JOIN CAT_ImportParametri ON CAT_SoggettiPF.fIDImport = CAT_ImportParametri.IDImport "
        ' The fiscal-code filter is always applied. An empty filtroCodiceFiscale becomes '%%',
        ' which matches every non-null code.
        query &= " WHERE CAT_SoggettiPF.CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")

        If filtroAnno.Trim <> String.Empty Then
            ' The year is tested on the same DataSelezione-or-DataElaborazione expression shown in
            ' the Data column, so the filter agrees with the displayed date.
            query &= "    AND YEAR(" & DB.IIf("DataSelezione IS NULL", DB.fCnStr(DB.fDateR("DataElaborazione")), DB.fCnStr(DB.fDateR("DataSelezione"))) & ") = " & DB.fNum(filtroAnno)
        End If

        ' UNION drops rows that are identical across or within the two branches. Both SELECT lists
        ' must keep the same column count and order.
        query &= "  UNION "
        ' Legal-person branch: Denominazione comes straight from the table instead of surname plus
        ' name, and DataNascita is an empty string so the columns line up with the first branch.
        query &= "  SELECT '' AS T,CAT_SoggettiPG.fIDImport,CAT_FabbricatiIdentificativi.IdentificativoImmobile," & DB.IIf("DataSelezione IS NULL", DB.fCnStr(DB.fDateR("DataElaborazione")), DB.fCnStr(DB.fDateR("DataSelezione"))) & " AS Data, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione, CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, CAT_FabbricatiDati.Categoria AS CAT, CAT_FabbricatiIdentificativi.IncrocioTaresSupCalpestabile AS SupCalpestabile,CAT_FabbricatiIdentificativi.IncrocioTaresTotAmbienti AS TotAmb,CAT_FabbricatiDati.RenditaEuro AS REND, " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " AS Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_SoggettiPG.IdentificativoSoggetto, '' AS DataNascita, " & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " AS DataReg,CAT_Titolarita.NumeroNota1 AS NumNota," & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota  "
        query &= " FROM (((((CAT_SoggettiPG "
        query &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto)  "
        query &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo) "
        query &= "      LEFT JOIN CAT_ImportParametri ON CAT_SoggettiPG.fIDImport = CAT_ImportParametri.IDImport "
        query &= " WHERE CAT_SoggettiPG.CodiceFiscale LIKE " & DB.fStr("%" & filtroCodiceFiscale & "%")

        If filtroAnno.Trim <> String.Empty Then
            query &= "    AND YEAR(" & DB.IIf("DataSelezione IS NULL", DB.fCnStr(DB.fDateR("DataElaborazione")), DB.fCnStr(DB.fDateR("DataSelezione"))) & ") = " & DB.fNum(filtroAnno)
        End If

        ' This ORDER BY applies to the whole UNION result, sorting by the building identifiers
        ' from section through subalterno.
        query &= " ORDER BY "
        query &= "      CAT_FabbricatiIdentificativi.SezioneUrbana,CAT_FabbricatiIdentificativi.Foglio,CAT_FabbricatiIdentificativi.Numero,CAT_FabbricatiIdentificativi.Denominatore,CAT_FabbricatiIdentificativi.Subalterno "

        ' Runs on DBCatasto rather than DB, unlike the catalogue and summary lookups in this
        ' class.
        DBCatasto.ExecQry(query, dt)
        Return dt
    End Function
    ''' <summary>
    ''' An instance method, unlike the others, so it needs a Catasto object. Each text argument adds
    ''' a filter only when it is not blank. Rows are grouped per property identifier, subject and
    ''' full address.
    ''' </summary>
    Function RicercaIncrociata(CFPiva As String, CognDenom As String, indirizzo As String, sez As String, fog As String, num As String, denomin As String, subAlt As String) As DataTable
        Dim query As String
        Dim dt As New DataTable
        '
        query = "  SELECT CAT_FabbricatiIdentificativi.SezioneUrbana  AS Sezione, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, " & DB.fCnStr("CAT_FabbricatiIdentificativi.Denominatore") & " AS Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        query &= "         CAT_SoggettiPF.CodiceFiscale AS CFPIVA, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " AS Denominazione, "
        query &= DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizzoIncrocio,"
        ' The other sources are fixed zero columns. Only NumeroCatasto is counted: it holds the
        ' number of joined rows in each group. A subject with no matching ownership row still
        ' produces one row with NULL property fields, so its count is 1.
        query &= "   0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo,0 AS NumeroAnagrafe,COUNT(*)  AS NumeroCatasto  "
        query &= " FROM (((((CAT_SoggettiPF "
        query &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto)  "
        query &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo) "
        query &= "      LEFT JOIN CAT_ImportParametri ON CAT_SoggettiPF.fIDImport = CAT_ImportParametri.IDImport "

        ' The WHERE clause is built the same way in both branches, so a filter change must be made
        ' in both places.
        query &= " WHERE 1=1 "
        If CFPiva.Trim <> "" Then
            query &= " AND CAT_SoggettiPF.CodiceFiscale LIKE " & DB.fStr("%" & CFPiva & "%")
        End If

        If Not CognDenom.Trim = "" Then
            ' The name filter searches surname and name joined by a space. For example, "ROSSI M"
            ' can match a surname ROSSI followed by a name starting with M.
            query &= " AND " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " LIKE " & DB.fStr("%" & CognDenom & "%")
        End If
        If Not indirizzo.Trim = "" Then
            ' The address filter compares toponym plus street, without Civico1, although the
            ' output column IndirizzoIncrocio includes the house number.
            query &= " AND " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " LIKE " & DB.fStr("%" & indirizzo & "%")
        End If
        If Not sez.Trim = "" Then
            ' Filters on section, sheet, number, denominator and subalterno test columns from
            ' left-joined tables. Using any of them drops subjects that have no matching building
            ' row. They are exact matches, not LIKE.
            query &= " AND SezioneUrbana=" & DB.fStr(sez)
        End If
        If Not fog.Trim = "" Then
            query &= " AND Foglio=" & DB.fStr(fog)
        End If
        If Not num.Trim = "" Then
            query &= " AND Numero=" & DB.fStr(num)
        End If
        If Not denomin.Trim = "" Then
            query &= " AND Denominatore=" & DB.fStr(denomin)
        End If
        If Not subAlt.Trim = "" Then
            query &= " AND Subalterno=" & DB.fStr(subAlt)
        End If
        ' The grouped address expression must stay identical to the IndirizzoIncrocio expression
        ' in the SELECT. The concatenation is grouped as a whole rather than by its separate
        ' columns.
        query &= " GROUP BY CAT_FabbricatiIdentificativi.SezioneUrbana , CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno,CAT_SoggettiPF.CodiceFiscale,CAT_SoggettiPF.Cognome,CAT_SoggettiPF.Nome, " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1")
        query &= "  UNION "

        query &= "  SELECT CAT_FabbricatiIdentificativi.SezioneUrbana  AS Sezione, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero," & DB.fCnStr("CAT_FabbricatiIdentificativi.Denominatore") & " AS Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        ' Legal-person branch: the CognDenom filter below matches Denominazione directly instead
        ' of a surname-plus-name concatenation.
        query &= "  CAT_SoggettiPG.CodiceFiscale AS CFPIVA, CAT_SoggettiPG.Denominazione,  "
        query &= DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizzoIncrocio,"
        query &= "   0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,0 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo,0 AS NumeroAnagrafe,COUNT(*)  AS NumeroCatasto  "
        query &= " FROM (((((CAT_SoggettiPG "
        query &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto)  "
        query &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile) "
        query &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo) "
        query &= "      LEFT JOIN CAT_ImportParametri ON CAT_SoggettiPG.fIDImport = CAT_ImportParametri.IDImport "

        query &= " WHERE 1=1 "
        If CFPiva.Trim <> "" Then
            query &= "  AND CAT_SoggettiPG.CodiceFiscale LIKE " & DB.fStr("%" & CFPiva & "%")
        End If
        If Not CognDenom.Trim = "" Then
            query &= " AND CAT_SoggettiPG.Denominazione LIKE " & DB.fStr("%" & CognDenom & "%")
        End If
        If Not indirizzo.Trim = "" Then
            query &= " AND " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " LIKE " & DB.fStr("%" & indirizzo & "%")
        End If
        If Not sez.Trim = "" Then
            query &= " AND SezioneUrbana=" & DB.fStr(sez)
        End If
        If Not fog.Trim = "" Then
            query &= " AND Foglio=" & DB.fStr(fog)
        End If
        If Not num.Trim = "" Then
            query &= " AND Numero=" & DB.fStr(num)
        End If
        If Not denomin.Trim = "" Then
            query &= " AND Denominatore=" & DB.fStr(denomin)
        End If
        If Not subAlt.Trim = "" Then
            query &= " AND Subalterno=" & DB.fStr(subAlt)
        End If

        ' Mirrors the first GROUP BY, with Denominazione in place of surname and name.
        query &= " GROUP BY CAT_FabbricatiIdentificativi.SezioneUrbana , CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno,CAT_SoggettiPG.CodiceFiscale ,CAT_SoggettiPG.Denominazione, " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1")
        '
        DBCatasto.ExecQry(query, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Returns catalogue rows with ID and an "ID - Descrizione" label. The return type is
    ''' undeclared, so the DataTable comes back as Object.
    ''' </summary>
    Public Overloads Shared Function OttieniFabbricatiCategorie(filtroCategoria As String, Optional escludiCategorieGenerali As Boolean = False)
        Dim query As String
        Dim dt As New DataTable

        query = "  SELECT ID, " & DB.Concat("ID", "' - '", "Descrizione") & " AS DescCategoria"
        query &= " FROM CAT_FabbricatiCategorie"
        query &= " WHERE 1=1 "
        If filtroCategoria.Trim <> "" Then
            ' The category filter is a substring match, so "A0" matches any ID that contains those
            ' two characters.
            query &= " AND ID LIKE " & DB.fStr("%" & filtroCategoria & "%")
        End If

        If escludiCategorieGenerali Then
            ' Keeps only IDs that are exactly three characters long. For example, a
            ' three-character ID passes and a one-character ID is excluded.
            query &= " AND LEN(ID)=3 "
        End If

        query &= " ORDER BY ID"

        DB.ExecQry(query, dt)

        Return dt
    End Function




    ''' <summary>
    ''' Fetches cadastral records for a list of fiscal codes. Records can be restricted by the year
    ''' of selection or, failing that, by an explicit comma-separated list of import ids. Unlike the
    ''' searches above, the joins here are not parenthesised, and the query runs on DB.
    ''' </summary>
    Public Overloads Shared Function OttieniDatiCatasto(lisCF As List(Of String), filtroIDImportCatasto As String, flIncrociaPerAnnoCatasto As Boolean, annoCatasto As String) As DataTable
        Dim query As String
        Dim dt As New DataTable
        query = "  SELECT CAT_SoggettiPF.fIDImport, CAT_SoggettiPF.IdentificativoSoggetto, CAT_SoggettiPF.CodiceFiscale, " & DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " Denominazione, "
        query &= "        " & DB.fDateR("CAT_SoggettiPF.DataNascita") & " AS FDataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        ' Quota uses the same percentage rule as above: numerator over denominator times 100, or
        ' NULL when either part is missing.
        query &= "        " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie,CAT_FabbricatiDati.Categoria,CAT_FabbricatiDati.RenditaEuro," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota," & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota,CAT_Titolarita.CodiceDiritto "
        query &= " FROM CAT_SoggettiPF "
        query &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPF.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPF.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        query &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        query &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        query &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        query &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        ' The code condition is produced by DB.OrFilter from lisCF for the given column, and it is
        ' repeated for the second branch.
        query &= " WHERE " & DB.OrFilter(lisCF, "CAT_SoggettiPF.CodiceFiscale ")

        ' The year option takes precedence: when it is set, filtroIDImportCatasto is ignored. The
        ' year is read from DataSelezione only, with no fallback to DataElaborazione. Imports
        ' whose DataSelezione is NULL therefore never match.
        If flIncrociaPerAnnoCatasto Then
            'Imposto il filtro associato all'anno di selezione dell'estrazione
            query &= " AND CAT_SoggettiPF.fIDImport IN (SELECT IDImport FROM CAT_ImportParametri WHERE YEAR(DataSelezione)=" & DB.fNum(annoCatasto) & ")"
        ElseIf filtroIDImportCatasto.Trim <> "" Then
            ' A blank ID filter applies no import restriction. Otherwise ElencoIDImport turns the
            ' text into a numeric list for IN.
            query &= " AND CAT_SoggettiPF.fIDImport IN (" & ElencoIDImport(filtroIDImportCatasto) & ")"
        End If

        ' Both branches must keep the same columns in the same order. The second branch fills
        ' FDataNascita with an empty string.
        query &= "  UNION "
        query &= "  SELECT CAT_SoggettiPG.fIDImport, CAT_SoggettiPG.IdentificativoSoggetto, CAT_SoggettiPG.CodiceFiscale, CAT_SoggettiPG.Denominazione,  "
        query &= "         '' AS FDataNascita,  CAT_FabbricatiIdentificativi.SezioneUrbana, CAT_FabbricatiIdentificativi.Foglio, CAT_FabbricatiIdentificativi.Numero, CAT_FabbricatiIdentificativi.Denominatore, CAT_FabbricatiIdentificativi.Subalterno, "
        query &= "         " & DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo") & " Indirizzo, CAT_FabbricatiIndirizzi.Civico1,CAT_FabbricatiDati.Superficie,CAT_FabbricatiDati.Categoria,CAT_FabbricatiDati.RenditaEuro," & DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " DataReg,CAT_Titolarita.NumeroNota1 NumNota," & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota,CAT_Titolarita.CodiceDiritto  "
        query &= " FROM CAT_SoggettiPG "
        query &= "      LEFT JOIN CAT_Titolarita ON CAT_SoggettiPG.fIDImport = CAT_Titolarita.fIDImport AND CAT_SoggettiPG.IdentificativoSoggetto = CAT_Titolarita.IdentificativoSoggetto  "
        query &= "      LEFT JOIN CAT_FabbricatiDati ON CAT_Titolarita.fIDImport = CAT_FabbricatiDati.fIDImport AND CAT_Titolarita.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile "
        query &= "      LEFT JOIN CAT_FabbricatiIndirizzi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIndirizzi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile "
        query &= "      LEFT JOIN CAT_FabbricatiIdentificativi ON CAT_FabbricatiDati.fIDImport = CAT_FabbricatiIdentificativi.fIDImport AND CAT_FabbricatiDati.IdentificativoImmobile=CAT_FabbricatiIdentificativi.IdentificativoImmobile "
        query &= "      LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo "
        query &= " WHERE " & DB.OrFilter(lisCF, "CAT_SoggettiPG.CodiceFiscale ")

        If flIncrociaPerAnnoCatasto Then
            'Imposto il filtro associato all'anno di selezione dell'estrazione
            query &= " AND CAT_SoggettiPG.fIDImport IN (SELECT IDImport FROM CAT_ImportParametri WHERE YEAR(DataSelezione)=" & DB.fNum(annoCatasto) & ")"
        ElseIf filtroIDImportCatasto.Trim <> "" Then
            query &= " AND CAT_SoggettiPG.fIDImport IN (" & ElencoIDImport(filtroIDImportCatasto) & ")"
        End If

        ' Sorts by the third output column, which is the fiscal code, across both UNION branches.
        query &= " ORDER BY 3"
        DB.ExecQry(query, dt)

        Return dt

    End Function

    ''' <summary>
    ''' Turns a comma-separated text into a comma-separated list of values formatted by DB.fNum. For
    ''' example, "3, ,7," splits into "3", " ", "7" and "". The blank pieces are skipped, leaving
    ''' the two values 3 and 7 joined by a comma.
    ''' </summary>
    Private Shared Function ElencoIDImport(filtro As String) As String
        Dim valori As New List(Of String)
        For Each valore As String In filtro.Split(","c)
            If valore.Trim <> "" Then
                ' Each piece is trimmed before formatting, so spaces around commas do not reach
                ' DB.fNum.
                valori.Add(DB.fNum(valore.Trim))
            End If
        Next
        Return String.Join(",", valori)
    End Function


End Class
