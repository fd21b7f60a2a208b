' Searches imported cadastral data and prints an ownership summary for buildings. It finds owners,
' both natural persons and legal entities, then the land parcels and buildings they hold, then the
' ownership records of one property, and it also builds lookup lists and distinct registration
' years. Each query is assembled as SQL text through the DB helpers (fStr, fNum, Concat, fDateR,
' ValueIfNull and others), so syntax that depends on the database stays in DB, and each query is
' run by DB.ExecQry, which fills a DataTable. The keys flow in a chain: an owner row gives
' IdentificativoSoggetto for the two property lookups, a property row gives IdentificativoImmobile
' for ImmobileRicercaTitolarita, and FabbricatoRiepilogoTitolaritaStampa repeats that last step
' for each building row while writing an HTML file. All methods are Shared and keep their state in
' locals.
Imports Microsoft.VisualBasic
#If Not SILVERLIGHT Then
Imports System
Imports System.Text.RegularExpressions
Imports System.Data
Imports System.Data.Common
Imports System.Linq
Imports Dichiarazioni.DB
Imports Dichiarazioni
Imports System.Windows.Forms


#End If

Partial Public Class Catasto


#Region "NuovoSchema"

    ''' <summary>
    ''' Runs one SELECT on CAT_SoggettiPF and one on CAT_SoggettiPG and joins them with UNION. Both
    ''' select the same eight columns in the same order: IdentificativoSoggetto, Tipo,
    ''' CodiceFiscale, Denominazione, DataNas, ComuneNascitaSede, provincia and
    ''' IndicazioniSupplementari. A filter that has no meaning for one branch appends AND 1=0 to
    ''' that branch, which empties it. filtroTipoPersona 1 keeps only natural persons, 2 keeps only
    ''' legal entities, and any other value keeps both.
    ''' </summary>
    Public Shared Function IntestarioRicerca(ByVal filtroIDImportTerreni As String, ByVal filtroIDImportFabbricati As String, ByVal filtroCfPiva As String, ByVal filtroDenominazione As String, ByVal filtroNome As String, ByVal filtroTipoPersona As Integer, ByVal filtroDataNascita As String, _
                                      ByVal filtroComuneNascitaSede As String, filtroIndicazioniSupplementari As String, filtroIdentificativoSoggetto As String)

        Dim sSQL As String
        Dim DTRicercaIntest As DataTable = Nothing

        ' Keeps only digits, commas, hyphens and whitespace, because both lists are pasted as they
        ' are into an IN (...) clause. For example "12, 15;x" becomes "12, 15".
        filtroIDImportTerreni = Regex.Replace(filtroIDImportTerreni, "[^0-9,\-\s]", "")
        filtroIDImportFabbricati = Regex.Replace(filtroIDImportFabbricati, "[^0-9,\-\s]", "")

        ' The Tipo label is a string literal, so every row says which table it came from. For
        ' persons, Denominazione is Cognome, a space and Nome joined by DB.Concat.
        sSQL = "  SELECT  " & _
               "CAT_SoggettiPF.IdentificativoSoggetto," & _
               "'" & "Persona Fisica" & "' AS Tipo, " & _
               "CAT_SoggettiPF.CodiceFiscale, " & _
                DB.Concat("CAT_SoggettiPF.Cognome", "' '", "CAT_SoggettiPF.Nome") & " AS Denominazione, " & _
               "        " & DB.fDateR("CAT_SoggettiPF.DataNascita") & " AS DataNas," & _
               "GDT_Comuni.comune AS ComuneNascitaSede" & _
               ",GDT_Comuni.provincia" & _
               ",IndicazioniSupplementari "

        sSQL = sSQL & _
               " FROM CAT_SoggettiPF " & _
               "        LEFT JOIN GDT_Comuni ON CAT_SoggettiPF.LuogoNascita=GDT_Comuni.codice_catastale " & _
               " WHERE 1=1 "

        ' Putting % on both sides makes this a substring match. DB.fStr turns the pattern into a
        ' quoted SQL literal.
        If filtroCfPiva.Trim <> "" Then
            sSQL = sSQL + " AND CAT_SoggettiPF.CodiceFiscale LIKE " & DB.fStr("%" & filtroCfPiva & "%")
        End If

        ' Both import lists go into one IN clause, joined by a comma only when both are present.
        ' For example, Fabbricati "3" and Terreni "5,6" give IN (3,5,6).
        If filtroIDImportFabbricati.Trim <> "" Or filtroIDImportTerreni.Trim <> "" Then
            sSQL = sSQL + " AND CAT_SoggettiPF.fIDImport IN ("
            If filtroIDImportFabbricati.Trim <> "" Then
                sSQL = sSQL & filtroIDImportFabbricati
            End If
            If filtroIDImportTerreni.Trim <> "" Then
                sSQL = sSQL & IIf(filtroIDImportFabbricati.Trim <> "", ",", "") & filtroIDImportTerreni
            End If
            sSQL = sSQL + ")"
        End If


        ' In the person branch the denomination filter is checked against Cognome alone, not
        ' against the joined full name.
        If filtroDenominazione.Trim <> "" Then
            sSQL = sSQL + " AND CAT_SoggettiPF.Cognome LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        End If

        If filtroNome.Trim <> "" Then
            sSQL = sSQL + " AND CAT_SoggettiPF.Nome LIKE " & DB.fStr("%" & filtroNome & "%")
        End If

        If filtroComuneNascitaSede.Trim <> "" Then
            sSQL = sSQL + " AND GDT_Comuni.comune LIKE " & DB.fStr("%" & filtroComuneNascitaSede & "%")
        End If

        ' This is an exact date match. DB.fDateCmp formats the input for comparison, so partial
        ' dates do not work as a pattern here.
        If filtroDataNascita.Trim <> "" Then
            sSQL = sSQL & " AND CAT_SoggettiPF.DataNascita=" & DB.fDateCmp(filtroDataNascita)
        End If


        ' Asking for legal entities only removes every natural-person row.
        If filtroTipoPersona = 2 Then
            sSQL = sSQL & " AND 1=0 "
        End If

        If filtroIndicazioniSupplementari.Trim <> "" Then
            sSQL = sSQL + " AND IndicazioniSupplementari LIKE " & DB.fStr("%" & filtroIndicazioniSupplementari & "%")
        End If

        ' The subject id is matched exactly, as a number formatted by DB.fNum.
        If filtroIdentificativoSoggetto.Trim <> "" Then
            sSQL = sSQL + " AND IdentificativoSoggetto=" & DB.fNum(filtroIdentificativoSoggetto)
        End If


        ' UNION, unlike UNION ALL, drops rows that are identical across the two branches.
        sSQL = sSQL + "  UNION "
        ' The legal-entity branch puts empty strings where the person branch has DataNas and
        ' IndicazioniSupplementari, so the column count and order match for the UNION. The
        ' location comes from the registered office (Sede) instead of the birthplace.
        sSQL = sSQL + " SELECT  " & _
             "CAT_SoggettiPG.IdentificativoSoggetto," & _
             "'" & "Persona Giuridica" & "' AS Tipo, " & _
             "CAT_SoggettiPG.CodiceFiscale, " & _
             "CAT_SoggettiPG.Denominazione,  " & _
             "         '' AS DataNas,GDT_Comuni.comune AS ComuneNascitaSede" & _
               ",GDT_Comuni.provincia" & _
               ",'' AS IndicazioniSupplementari "

        sSQL = sSQL + _
               " FROM CAT_SoggettiPG " & _
               "        LEFT JOIN GDT_Comuni ON CAT_SoggettiPG.Sede=GDT_Comuni.codice_catastale " & _
               " WHERE 1=1 "

        If filtroCfPiva.Trim <> "" Then
            sSQL = sSQL + " AND CAT_SoggettiPG.CodiceFiscale LIKE " & DB.fStr("%" & filtroCfPiva & "%")
        End If

        If filtroIDImportFabbricati.Trim <> "" Or filtroIDImportTerreni.Trim <> "" Then
            sSQL = sSQL + " AND CAT_SoggettiPG.fIDImport IN ("
            If filtroIDImportFabbricati.Trim <> "" Then
                sSQL = sSQL & filtroIDImportFabbricati
            End If
            If filtroIDImportTerreni.Trim <> "" Then
                sSQL = sSQL & IIf(filtroIDImportFabbricati.Trim <> "", ",", "") & filtroIDImportTerreni
            End If
            sSQL = sSQL + ")"
        End If

        If filtroDenominazione.Trim <> "" Then
            sSQL = sSQL + " AND CAT_SoggettiPG.Denominazione LIKE " & DB.fStr("%" & filtroDenominazione & "%")
        End If

        ' First name, birth date and supplementary notes have no column for legal entities, so
        ' giving any of them empties this branch.
        If filtroNome.Trim <> "" Then
            sSQL = sSQL & " AND 1=0 "
        End If

        If filtroComuneNascitaSede.Trim <> "" Then
            sSQL = sSQL + " AND GDT_Comuni.comune LIKE " & DB.fStr("%" & filtroComuneNascitaSede & "%")
        End If

        If filtroDataNascita.Trim <> "" Then
            sSQL = sSQL & " AND 1=0 "
        End If

        ' Asking for natural persons only removes every legal-entity row.
        If filtroTipoPersona = 1 Then
            sSQL = sSQL & " AND 1=0 "
        End If

        If filtroIndicazioniSupplementari.Trim <> "" Then
            sSQL = sSQL & " AND 1=0 "
        End If

        If filtroIdentificativoSoggetto.Trim <> "" Then
            sSQL = sSQL + " AND IdentificativoSoggetto=" & DB.fNum(filtroIdentificativoSoggetto)
        End If

        ' The positions refer to the UNION result: 5 is DataNas and 4 is Denominazione. Legal
        ' entities, whose DataNas is '', therefore sort as one group.
        sSQL = sSQL + " ORDER BY 5,4 "

        DB.ExecQry(sSQL, DTRicercaIntest)

        Return DTRicercaIntest

    End Function

    ''' <summary>
    ''' Returns the land parcels that one subject holds within one import. The WHERE clause filters
    ''' on a CAT_Titolarita column, so parcels without a matching ownership row for that subject are
    ''' dropped, as an inner join would drop them. A parcel appears once for each matching ownership
    ''' row.
    ''' </summary>
    Public Shared Function IntestatarioRicercaImmobiliTerreni(ByVal filtroIDImportTerreni As String, ByVal filtroIdentificativoSoggetto As String)

        Dim sSQL As String
        Dim DTImmobili As DataTable = Nothing

        sSQL = "  SELECT " & _
               "CAT_TerrenoDati.fIDImport," & _
               "CAT_TerrenoDati.IdentificativoImmobile," & _
                "CAT_TerrenoDati.Foglio," & _
                "CAT_TerrenoDati.Numero," & _
                "CAT_TerrenoDati.Subalterno," & _
                "CAT_TerrenoDati.IncrociaDocfa," & _
                "CAT_TerrenoDati.IncrociaPlanimetria," & _
                "CAT_TerrenoDati.IncrociaTares," & _
                "Qualita,CAT_QualitaTerreni.DescrizioneQualita,Classe,Ettari,Are,Centiare," & _
                "RedditoDominicaleLire,RedditoAgrarioLire,RedditoDominicaleEuro,RedditoAgrarioEuro "

        ' The parentheses nest the first join inside the second, so the qualities lookup is
        ' resolved before the ownership join.
        sSQL = sSQL & _
                " FROM  (CAT_TerrenoDati " & _
                "       LEFT JOIN CAT_QualitaTerreni ON CAT_TerrenoDati.Qualita=CAT_QualitaTerreni.CodQualita) " & _
                "       LEFT JOIN  CAT_Titolarita ON CAT_TerrenoDati.IdentificativoImmobile =  CAT_Titolarita.IdentificativoImmobile AND CAT_TerrenoDati.fIDImport =  CAT_Titolarita.fIDImport "

        ' An empty import id is replaced with -1, so the comparison stays well formed. Only a
        ' single id is accepted here, not a list.
        sSQL = sSQL + " WHERE  CAT_TerrenoDati.fIDImport=" & DB.fNum(IIf(filtroIDImportTerreni = "", "-1", filtroIDImportTerreni))

        sSQL = sSQL + "         AND CAT_Titolarita.IdentificativoSoggetto=" & DB.fNum(filtroIdentificativoSoggetto)

        DB.ExecQry(sSQL, DTImmobili)

        Return DTImmobili

    End Function

    ''' <summary>
    ''' Returns the buildings that one subject holds within one import, using the same inner-join
    ''' effect as the land query. IndirizImmobile is built as toponimo, indirizzo and civico1 joined
    ''' by spaces. OttieniAnniDataRegistrazione rebuilds that exact expression to find a building by
    ''' its address, so any change to it must be made in both places.
    ''' </summary>
    Public Shared Function IntestatarioRicercaImmobiliFabbricati(ByVal filtroIDImportFabbricati As String, ByVal filtroIdentificativoSoggetto As String)

        Dim sSQL As String
        Dim DTImmobili As DataTable = Nothing

        sSQL = "  SELECT " & _
               "CAT_FabbricatiIdentificativi.fIDImport," & _
               "CAT_FabbricatiIdentificativi.IdentificativoImmobile," & _
                "CAT_FabbricatiIdentificativi.SezioneUrbana," & _
                "CAT_FabbricatiIdentificativi.Foglio," & _
                "CAT_FabbricatiIdentificativi.Numero," & _
                "CAT_FabbricatiIdentificativi.Subalterno," & _
                "CAT_FabbricatiIdentificativi.IncrociaDocfa," & _
                "CAT_FabbricatiIdentificativi.IncrociaPlanimetria," & _
                "CAT_FabbricatiIdentificativi.IncrociaTares," & _
                DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1") & " AS IndirizImmobile," & _
                "Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro,Annotazione "

        sSQL = sSQL & _
                " FROM  (((CAT_FabbricatiIdentificativi " & _
                "        LEFT JOIN  CAT_FabbricatiDati " & _
                " ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiDati.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiDati.fIDImport) " & _
                "        LEFT JOIN  CAT_FabbricatiIndirizzi " & _
                " ON CAT_FabbricatiIdentificativi.IdentificativoImmobile=CAT_FabbricatiIndirizzi.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport=CAT_FabbricatiIndirizzi.fIDImport) " & _
                "        LEFT JOIN  CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo=CAT_Toponimi.CodToponimo) " & _
                "        LEFT JOIN  CAT_Titolarita ON CAT_FabbricatiIdentificativi.IdentificativoImmobile =  CAT_Titolarita.IdentificativoImmobile AND CAT_FabbricatiIdentificativi.fIDImport =  CAT_Titolarita.fIDImport "

        sSQL = sSQL + " WHERE  CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(IIf(filtroIDImportFabbricati = "", "-1", filtroIDImportFabbricati))

        sSQL = sSQL & "         AND CAT_Titolarita.IdentificativoSoggetto=" & DB.fNum(filtroIdentificativoSoggetto)

        DB.ExecQry(sSQL, DTImmobili)

        Return DTImmobili

    End Function

    ''' <summary>
    ''' Returns the ownership records of one property in one import, with holder details taken from
    ''' the joined source that VistaCatastoPersone() returns. The joins and the selected columns
    ''' refer to it by the alias Soggetti, so that text must define the alias and supply DatNas,
    ''' ComuneNascitaSede, CodiceFiscale, Denominazione, IdentificativoSoggetto and fIDImport.
    ''' </summary>
    Public Shared Function ImmobileRicercaTitolarita(ByVal fIDImport As String, ByVal identificativoImmobile As String) As DataTable

        Dim sSQL As String
        Dim DTTitolarita As DataTable = Nothing

        sSQL = "  SELECT  " & _
                DB.fDateR("CAT_Titolarita.DataRegistrazioneAtti1") & " AS DataReg" & _
                ",CAT_Titolarita.NumeroNota1 AS NumNota" & _
                ",Soggetti.CodiceFiscale, Soggetti.Denominazione, "

        ' Quota is NULL when either part of the share is missing. Otherwise it is numerator /
        ' denominator * 100, with both parts first converted by DB.fCnDbl and the result formatted
        ' by DB.fDblR. For example, 1 and 4 give 25.
        sSQL = sSQL & "        Soggetti.DatNas," & _
        "Soggetti.ComuneNascitaSede, " & DB.IIf("QuotaNumeratore IS NULL OR QuotaDenominatore IS NULL", "NULL", DB.fDblR(DB.fCnDbl("QuotaNumeratore") & "/" & DB.fCnDbl("QuotaDenominatore") & " * 100")) & " AS Quota," & _
        "CAT_DirittiTipi.DescrizioneDirittto " & _
                " FROM (CAT_Titolarita  " & _
                "            LEFT JOIN CAT_DirittiTipi ON CAT_Titolarita.CodiceDiritto=CAT_DirittiTipi.CodDiritto)" & _
                "            LEFT JOIN " & VistaCatastoPersone() & " ON (CAT_Titolarita.IdentificativoSoggetto = Soggetti.IdentificativoSoggetto) AND (CAT_Titolarita.fIDImport = Soggetti.fIDImport) " & _
                " WHERE 1=1 "

        sSQL = sSQL & _
                "            AND CAT_Titolarita.fIDImport=" & DB.fNum(fIDImport) & _
                "            AND CAT_Titolarita.IdentificativoImmobile=" & DB.fNum(identificativoImmobile)


        ' Sorts by the first column, DataReg, descending, and then by the note number.
        sSQL = sSQL + " ORDER BY 1 DESC,2 "

        DB.ExecQry(sSQL, DTTitolarita)

        Return DTTitolarita

    End Function

    ''' <summary>
    ''' Builds a list of land qualities for choosing one. The code is converted to text with
    ''' DB.fCnStr before concatenation, giving a display value such as "code - description", sorted
    ''' by description.
    ''' </summary>
    Public Shared Function OttieniTerreniQualità()

        Dim sSQL As String
        Dim DTTerreniQualita As DataTable = Nothing

        sSQL = "  SELECT CodQualita," & _
                DB.Concat(DB.fCnStr("CodQualita"), "' - '", "DescrizioneQualita") & " AS DescQualita"

        sSQL = sSQL + " FROM CAT_QualitaTerreni"
        sSQL = sSQL + " ORDER BY DescrizioneQualita"

        DB.ExecQry(sSQL, DTTerreniQualita)

        Return DTTerreniQualita

    End Function

    ''' <summary>
    ''' Builds the same kind of list for building categories, as "ID - Descrizione", sorted by ID.
    ''' </summary>
    Public Shared Function OttieniFabbricatiCategorie()

        Dim sSQL As String
        Dim DTFabbricatiCategorie As DataTable = Nothing

        sSQL = "  SELECT ID, " & _
              DB.Concat("ID", "' - '", "Descrizione") & " AS DescCategoria"

        sSQL = sSQL + " FROM CAT_FabbricatiCategorie"
        sSQL = sSQL + " ORDER BY ID"

        DB.ExecQry(sSQL, DTFabbricatiCategorie)

        Return DTFabbricatiCategorie

    End Function

    ''' <summary>
    ''' Finds a building by section, sheet, number, sub-unit and address text, and returns its
    ''' distinct registration years in ascending order as a comma-separated string. For example,
    ''' rows for 1998 and 2005 give "1998,2005". No rows give "".
    ''' </summary>
    Public Shared Function OttieniAnniDataRegistrazione(ByVal fIDImport As String, ByVal sez As String, ByVal foglio As String, ByVal num As String, ByVal subalt As String, ByVal indirizzo As String, ByVal conn As DbConnection) As String

        Dim sSQL As String
        Dim DTTitolarita As DataTable = Nothing
        Dim sAnni As String = ""

        sSQL = "  SELECT  DISTINCT " & _
                DB.Year("CAT_Titolarita.DataRegistrazioneAtti1") & " AS AnnoDataReg "

        ' CAT_Toponimi is joined only so the address can be rebuilt in the same form as
        ' IndirizImmobile and compared with the indirizzo parameter.
        sSQL = sSQL & " FROM (((CAT_FabbricatiIdentificativi"
        sSQL = sSQL & "            LEFT JOIN CAT_FabbricatiIndirizzi ON (CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_FabbricatiIndirizzi.IdentificativoImmobile) AND (CAT_FabbricatiIdentificativi.fIDImport = CAT_FabbricatiIndirizzi.fIDImport)) "
        sSQL = sSQL & "            LEFT JOIN CAT_Toponimi ON CAT_FabbricatiIndirizzi.Toponimo = CAT_Toponimi.CodToponimo) "
        sSQL = sSQL & "            LEFT JOIN CAT_Titolarita ON (CAT_FabbricatiIdentificativi.IdentificativoImmobile = CAT_Titolarita.IdentificativoImmobile) AND (CAT_FabbricatiIdentificativi.fIDImport = CAT_Titolarita.fIDImport)) "

        sSQL = sSQL & _
                " WHERE 1=1 "

        ' Each identifier column is turned from NULL into '' and then trimmed before the
        ' comparison. So passing "" for sez matches buildings whose SezioneUrbana is NULL, and
        ' padded values still match.
        sSQL = sSQL & _
                "            AND CAT_FabbricatiIdentificativi.fIDImport=" & DB.fNum(fIDImport) & _
                "            AND " & DB.Trim(DB.ValueIfNull("CAT_FabbricatiIdentificativi.SezioneUrbana", "''", True)) & "=" & DB.fStr(sez) & _
                "            AND " & DB.Trim(DB.ValueIfNull("CAT_FabbricatiIdentificativi.Foglio", "''", True)) & "=" & DB.fStr(foglio) & _
                "            AND " & DB.Trim(DB.ValueIfNull("CAT_FabbricatiIdentificativi.Numero", "''", True)) & "=" & DB.fStr(num) & _
                "            AND " & DB.Trim(DB.ValueIfNull("CAT_FabbricatiIdentificativi.Subalterno", "''", True)) & "=" & DB.fStr(subalt) & _
                "            AND " & DB.Trim(DB.Concat("CAT_Toponimi.DescrizioneToponimo", "' '", "CAT_FabbricatiIndirizzi.Indirizzo", "' '", "CAT_FabbricatiIndirizzi.Civico1")) & "=" & DB.fStr(indirizzo)


        sSQL = sSQL + " ORDER BY 1 "

        DB.ExecQry(sSQL, DTTitolarita)

        ' A DISTINCT year that is NULL becomes an empty entry, because DBNull.ToString returns "".
        For Each val As DataRow In DTTitolarita.Rows
            sAnni = sAnni & val("AnnoDataReg").ToString & ","
        Next

        ' The trailing comma is removed only when something was appended, so an empty result stays
        ' "".
        If sAnni.Length > 0 Then
            sAnni = sAnni.Substring(0, sAnni.Length - 1)
        End If

        Return sAnni

    End Function

    ''' <summary>
    ''' Does the same for a property already known by IdentificativoImmobile. It reads
    ''' CAT_Titolarita directly, with no joins, and returns the same format of comma-separated
    ''' distinct years.
    ''' </summary>
    Public Shared Function OttieniAnniDataRegistrazione(ByVal fIDImport As String, ByVal IdentificativoImmobile As String, ByVal conn As DbConnection) As String

        Dim sSQL As String
        Dim DTTitolarita As DataTable = Nothing
        Dim sAnni As String = ""

        sSQL = "  SELECT  DISTINCT " & _
                DB.Year("CAT_Titolarita.DataRegistrazioneAtti1") & " AS AnnoDataReg "

        sSQL = sSQL & " FROM CAT_Titolarita  "

        sSQL = sSQL & _
                " WHERE 1=1 "

        sSQL = sSQL & _
                "   AND CAT_Titolarita.fIDImport=" & DB.fNum(fIDImport) & _
                "   AND CAT_Titolarita.IdentificativoImmobile = " & DB.fNum(IdentificativoImmobile)


        sSQL = sSQL + " ORDER BY 1 "

        DB.ExecQry(sSQL, DTTitolarita)

        For Each val As DataRow In DTTitolarita.Rows
            sAnni = sAnni & val("AnnoDataReg").ToString & ","
        Next

        If sAnni.Length > 0 Then
            sAnni = sAnni.Substring(0, sAnni.Length - 1)
        End If

        Return sAnni

    End Function

    ''' <summary>
    ''' Writes Temp\riepfabbricato.html next to the entry assembly and returns its path. The file is
    ''' overwritten on each call, since the writer does not append. tblFabbricato must have the
    ''' columns returned by IntestatarioRicercaImmobiliFabbricati. For each building the method runs
    ''' one ImmobileRicercaTitolarita query with the same import id and nests its rows in an inner
    ''' table under that building.
    ''' </summary>
    Public Shared Function FabbricatoRiepilogoTitolaritaStampa(ByVal fIDImportFabbricati As String, ByVal tblFabbricato As DataTable) As String

        ' The folder is created first because StreamWriter does not create missing directories.
        If IO.Directory.Exists(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") = False Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
        End If

        Dim Path As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\riepfabbricato.html"

        ' Encoding.Default is the system code page. The charset meta tag below takes its name from
        ' sw.Encoding.WebName, so a browser decodes the file, including the € in the header, with
        ' the same encoding it was written in.
        Dim sw As New IO.StreamWriter(Path, False, System.Text.Encoding.Default)

        sw.WriteLine("<html>")
        sw.WriteLine("<head>")

        sw.WriteLine("<style>")
        sw.WriteLine("body")
        sw.WriteLine("{")
        sw.WriteLine("margin: 0; ")
        sw.WriteLine("padding: 0;")
        sw.WriteLine("}")

        sw.WriteLine(".testo{font-size:13px;width:800px;}")

        sw.WriteLine("</style>")

        sw.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=" & sw.Encoding.WebName & """ />")
        sw.WriteLine("<meta http-equiv=""Content-Language"" content=""it""" & " />")
        sw.WriteLine("</head>")

        sw.WriteLine("<body>")

        sw.WriteLine("<div style=""font-size:16px;"" align=""center""><b>RIEPILOGO TITOLARITA' FABBRICATI</b></div>")

        sw.WriteLine("<table class=""testo"" align=""center"" style=""border: solid 1px black;"">")

        Dim DtrTitolarita As DataTable

        For i As Integer = 0 To tblFabbricato.Rows.Count - 1

            ' Loads the holders of this building before any of its rows are written.
            DtrTitolarita = ImmobileRicercaTitolarita(fIDImportFabbricati, tblFabbricato.Rows(i)("IdentificativoImmobile").ToString)

            sw.WriteLine("<tr>" & _
                          "<td><b>Sez.</b></td>" & _
                          "<td><b>Fog.</b></td>" & _
                          "<td><b>Num</b></td>" & _
                          "<td><b>Sub</b></td>" & _
                          "<td><b>Indirizzo</b></td>" & _
                          "<td><b>Cat.</b></td>" & _
                          "<td><b>Classe</b></td>" & _
                          "<td><b>Consist.</b></td>" & _
                          "<td><b>Sup</b></td>" & _
                          "<td><b>Rendita(L)</b></td>" & _
                          "<td><b>Rendita(€)</b></td>" & _
                          "</tr>")

            ' Prints the building's values as ToString gives them, so NULL fields appear as empty
            ' cells.
            sw.WriteLine("<tr>" & _
                          "<td>" & tblFabbricato.Rows(i)("SezioneUrbana").ToString & "</td>" & _
                          "<td>" & tblFabbricato.Rows(i)("Foglio").ToString & "</td>" & _
                          "<td>" & tblFabbricato.Rows(i)("Numero").ToString & "</td>" & _
                          "<td>" & tblFabbricato.Rows(i)("Subalterno").ToString & "</td>" & _
                          "<td>" & tblFabbricato.Rows(i)("IndirizImmobile").ToString & "</td>" & _
                          "<td>" & tblFabbricato.Rows(i)("Categoria").ToString & "</td>" & _
                          "<td>" & tblFabbricato.Rows(i)("Classe").ToString & "</td>" & _
                          "<td>" & tblFabbricato.Rows(i)("Consistenza").ToString & "</td>" & _
                          "<td>" & tblFabbricato.Rows(i)("Superficie").ToString & "</td>" & _
                          "<td>" & tblFabbricato.Rows(i)("RenditaLire").ToString & "</td>" & _
                          "<td>" & tblFabbricato.Rows(i)("RenditaEuro").ToString & "</td>" & _
                          "</tr>")

            sw.WriteLine("<tr><td colspan=""11"">" & "<hr width=""100%"" size=""1"" color=""black"" align=""center"">" & "</td>")


            ' The holders table sits inside a single cell that spans all eleven building columns.
            sw.WriteLine("<tr><td colspan=""11"">")

            sw.WriteLine("<table class=""testo"">")

            sw.WriteLine("<tr>" & _
                                    "<td></td>" & _
                                    "<td><b>DataReg.</b></td>" & _
                                    "<td><b>Num.Nota</b></td>" & _
                                    "<td><b>C.Fiscale/P.IVA</b></td>" & _
                                    "<td><b>Denominazione</b></td>" & _
                                    "<td><b>DataNas.</b></td>" & _
                                    "<td><b>Quota%</b></td>" & _
                                    "<td><b>Descrizione Diritto</b></td>" & _
                                    "</tr>")

            ' Writes one row per ownership record, ordered as ImmobileRicercaTitolarita returns
            ' them: newest registration first.
            For j As Integer = 0 To DtrTitolarita.Rows.Count - 1

                sw.WriteLine("<tr>" & _
                    "<td>" & "-" & "</td>" & _
                    "<td>" & DtrTitolarita.Rows(j)("DataReg").ToString & "</td>" & _
                    "<td>" & DtrTitolarita.Rows(j)("NumNota").ToString & "</td>" & _
                    "<td>" & DtrTitolarita.Rows(j)("CodiceFiscale").ToString & "</td>" & _
                    "<td>" & DtrTitolarita.Rows(j)("Denominazione").ToString & "</td>" & _
                    "<td>" & DtrTitolarita.Rows(j)("DatNas").ToString & "</td>" & _
                    "<td>" & DtrTitolarita.Rows(j)("Quota").ToString & "</td>" & _
                    "<td>" & DtrTitolarita.Rows(j)("DescrizioneDirittto").ToString & "</td>" & _
                    "</tr>")

            Next

            sw.WriteLine("</table>")

            sw.WriteLine("</td></tr>")


            ' The thicker rule separates one building from the next.
            sw.WriteLine("<tr><td colspan=""11"">" & "<hr width=""100%"" size=""2"" color=""black"" align=""center"">" & "</td>")

        Next

        sw.WriteLine("</table>")

        sw.WriteLine("</body>")

        sw.WriteLine("</html>")

        ' Closing the writer flushes the buffered text to disk before the path is handed to the
        ' caller.
        sw.Close()

        Return Path

    End Function

#End Region

End Class
