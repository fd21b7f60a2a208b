''' <summary>
''' Reads property-transfer data from the VariazioniNotaiIci data bank: deeds (Nota), their parties,
''' land parcels and buildings. It builds SQL text around table names from
''' Sincronizzazione.MappaTabella and runs it through Dichiarazioni.DBIci or Dichiarazioni.DB. A
''' fiscal-code search first runs IntestatarioInizializzaChiavi to fill the elenco* key lists and
''' then reads the matching deeds. For each deed it fetches the details, the owners grouped into
''' lots by SettaLotto, and the properties that take those lots. Property searches return parcels or
''' buildings, and FabbricatoOttieniIntestatari lists the owners across a property's deeds; shared
''' members label, insert and clear Report31Dichiarazioni rows.
''' </summary>
Public Class ICI

    ''' <summary>
    ''' Used by FabbricatoOttieniIntestatari to choose which owner rows to keep. Tutti keeps every
    ''' row. Favore and Contro keep only rows whose Titolarita, lower-cased, equals "favore" or
    ''' "contro", the literal labels the owner query in NotaOttieniIntestatari writes.
    ''' </summary>
    Public Enum FiltroTitolaritaValori
        Tutti = 0
        Favore
        Contro
    End Enum

    ''' <summary>
    ''' RegistraDichiarazioneReport31 stores these values as numbers and
    ''' Report31CasisticaDescrizione turns them into labels. The numbers are set explicitly and 2 is
    ''' not assigned, so the stored codes depend on these declarations and not on member order;
    ''' reordering the members changes nothing, but editing a value changes what existing rows mean.
    ''' </summary>
    Public Enum Report31TipoDichiarazione
        IdCompletoIntestatariCorrispondenti = 0
        IdParzialeIntestatariCorrispondenti = 1
        IdCompletoIntestatariNonCorrispondenti = 3
        IdParzialeIntestatariNonCorrispondenti = 4
        IdNonRiscontrato = 5
    End Enum

    Public Const ID_PRODOTTO As String = "3"

    ''' <summary>
    ''' The searches emit these codes as literals in their FlagImmobile column: TerrenoRicerca
    ''' writes '1' (terreno) and FabbricatoRicerca writes '3' (fabbricato). Callers can compare a
    ''' row's FlagImmobile with these constants and pass it on to RegistraDichiarazioneReport31.
    ''' </summary>
    Public Const FLAG_IMMOBILE_TERRENO As String = "1"
    Public Const FLAG_IMMOBILE_AREA_FABBRICABILE As String = "2"
    Public Const FLAG_IMMOBILE_FABBRICATO As String = "3"

    ''' <summary>
    ''' These key lists are shared between IntestatarioInizializzaChiavi, which overwrites all six,
    ''' and SoggettoInizializzatoOttieniNote, which reads elencoIDImport and elencoSoggetto. They
    ''' hold the state of the last fiscal-code search on this instance, so a new search replaces the
    ''' subject that later note queries report on.
    ''' </summary>
    Private elencoSoggetto As String
    Private elencoSoggetti As String
    Private elencoVariazione As String
    Private elencoTrascrizione As String
    Private elencoImmobili As String
    Private elencoIDImport As String


    ''' <summary>
    ''' Maps each Report31TipoDichiarazione value to its Italian label. Any value outside the five
    ''' declared members, including the unassigned 2, falls into Case Else and returns an empty
    ''' string instead of throwing.
    ''' </summary>
    Public Shared Function Report31CasisticaDescrizione(ByVal cas As Report31TipoDichiarazione) As String
        Select Case cas
            Case Report31TipoDichiarazione.IdCompletoIntestatariCorrispondenti
                Return "Identificativo completo riscontrato ed intestatari corrispondenti"
            Case Report31TipoDichiarazione.IdParzialeIntestatariCorrispondenti
                Return "Identificativo parziale riscontrato ed intestatari corrispondenti"
            Case Report31TipoDichiarazione.IdCompletoIntestatariNonCorrispondenti
                Return "Identificativo completo riscontrato ma intestatari non corrispondenti"
            Case Report31TipoDichiarazione.IdParzialeIntestatariNonCorrispondenti
                Return "Identificativo parziale riscontrato ma intestatari non corrispondenti"
            Case Report31TipoDichiarazione.IdNonRiscontrato
                Return "Identificatico immobile non riscontrato"
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Returns one DataTable built from a single four-part UNION: natural persons on land parcels,
    ''' natural persons on buildings, legal persons on land parcels and legal persons on buildings.
    ''' Each text parameter is a filter that applies only when it is non-blank after Trim, so
    ''' all-blank arguments return every linked row. Because every argument is trimmed, a Nothing
    ''' argument raises NullReferenceException. The fiscal code and name filters are substring LIKE
    ''' tests; the cadastral fields use equality.
    ''' </summary>
    Public Function RicercaIncrociata(CFPiva As String, CognDenom As String, indirizzo As String, sez As String, fog As String, num As String, denomin As String, subAlt As String) As DataTable

        ' Every table name comes from Sincronizzazione.MappaTabella for the VariazioniNotaiIci
        ' data bank. The SQL below only concatenates these strings, so each mapped name must be
        ' usable as written inside the query text.
        Dim TblIdentificativo As String = Sincronizzazione.MappaTabella("Identificativo", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblIdentificativi As String = Sincronizzazione.MappaTabella("Identificativi", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblIdentificativoDefinitivo As String = Sincronizzazione.MappaTabella("IdentificativoDefinitivo", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblDatiGenerali As String = Sincronizzazione.MappaTabella("DatiGenerali", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblPersonaFisica As String = Sincronizzazione.MappaTabella("PersonaFisica", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblPersonaGiuridica As String = Sincronizzazione.MappaTabella("PersonaGiuridica", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblSoggetto As String = Sincronizzazione.MappaTabella("Soggetto", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblSoggetti As String = Sincronizzazione.MappaTabella("Soggetti", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblImmobili As String = Sincronizzazione.MappaTabella("Immobili", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTerreno As String = Sincronizzazione.MappaTabella("Terreno", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblFabbricato As String = Sincronizzazione.MappaTabella("Fabbricato", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblVariazione As String = Sincronizzazione.MappaTabella("variazione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTipToponimiFabbricati As String = Sincronizzazione.MappaTabella("TipToponimiFabbricati", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblUbicazioneCatasto As String = Sincronizzazione.MappaTabella("UbicazioneCatasto", Sincronizzazione.BancaDati.VariazioniNotaiIci)

        Dim tblOut As New DataTable
        ' Each SELECT of the UNION must keep the same column count and order: the cadastral key,
        ' IndirizzoIncrocio, fiscal code, Denominazione, then the Numero* counters. NumeroICI is 1
        ' and all other counters are 0, so every row counts as one hit from this source. UNION
        ' takes its column names from the first SELECT, so later branches that read sezioneUrbana
        ' or an unaliased CodiceFiscale still appear as Sezione and CFPIVA.
        Dim cf As String

        'Persone FISICHE
        'Terreni non incrociati
        'TERRENI NON INCROCIATI
        cf = "  SELECT " & TblIdentificativo & ".sezioneCensuaria AS Sezione, " & TblIdentificativo & ".Foglio, " & TblIdentificativo & ".Numero," & TblIdentificativo & ".Denominatore, " & TblIdentificativo & ".subalterno AS Subalterno,'' AS IndirizzoIncrocio , " & TblPersonaFisica & ".CodiceFiscale AS CFPIVA, " & Dichiarazioni.DBIci.Concat(TblPersonaFisica & ".Cognome", "' '", TblPersonaFisica & ".Nome") & " AS Denominazione,0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,1 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo,0 AS NumeroAnagrafe,0 AS NumeroCatasto "
        cf &= " FROM " & TblIdentificativo
        cf &= "        INNER JOIN ((" & TblVariazione & " "
        cf &= "        INNER JOIN (" & TblSoggetti & " "
        cf &= "        INNER JOIN (" & TblSoggetto & " "
        cf &= "        INNER JOIN " & TblPersonaFisica & " ON " & TblSoggetto & ".soggetto_id = " & TblPersonaFisica & ".soggetto_id) "
        cf &= "                                 ON " & TblSoggetti & ".soggetti_id = " & TblSoggetto & ".soggetti_id) "
        cf &= "                                 ON " & TblVariazione & ".variazione_id = " & TblSoggetti & ".variazione_id) "
        cf &= "        INNER JOIN (" & TblTerreno
        cf &= "        INNER JOIN " & TblImmobili & " ON " & TblTerreno & ".immobili_id       = " & TblImmobili & ".immobili_id) "
        cf &= "                                      ON " & TblVariazione & ".variazione_id  = " & TblImmobili & ".variazione_id) "
        cf &= "                                      ON " & TblIdentificativo & ".terreno_id = " & TblTerreno & ".terreno_id "
        ' Besides the id joins, every table in the chain must share one IDImport. Throughout this
        ' class ids such as soggetto_id or variazione_id are paired with IDImport, so dropping a
        ' single equality here would let a person from one import match a parcel from another.
        cf &= " WHERE((" & TblPersonaFisica & ".[IDImport] = " & TblSoggetto & ".[IDIMport] "
        cf &= "        And " & TblSoggetto & ".[IDIMport] = " & TblSoggetti & ".[IDImport] "
        cf &= "        And " & TblSoggetti & ".[IDIMport] = " & TblVariazione & ".[IDIMport] "
        cf &= "        And " & TblVariazione & ".[IDIMport] = " & TblImmobili & ".[IDIMport] "
        cf &= "        And " & TblImmobili & ".[IDIMport] = " & TblTerreno & ".[IDImport] "
        cf &= "        And " & TblTerreno & ".[IDIMport] = " & TblIdentificativo & ".[IDIMport])) "

        ' Each optional filter is added only when its argument is non-blank. The fiscal code and
        ' name use LIKE '%value%', so 'ROSSI' also matches 'ROSSINI'. The name is tested against
        ' Cognome, a space and Nome, the same expression returned as Denominazione. The cadastral
        ' fields use exact equality on the fStr-quoted value.
        If CFPiva.Trim <> "" Then
            cf &= " AND " & TblPersonaFisica & ".CodiceFiscale LIKE " & Dichiarazioni.DB.fStr("%" & CFPiva & "%")
        End If
        If CognDenom.Trim <> "" Then
            cf &= " AND " & Dichiarazioni.DBIci.Concat(TblPersonaFisica & ".Cognome", "' '", TblPersonaFisica & ".Nome") & "  LIKE " & Dichiarazioni.DB.fStr("%" & CognDenom & "%")
        End If
        If sez.Trim <> "" Then
            cf &= " AND " & TblIdentificativo & ".sezioneCensuaria = " & Dichiarazioni.DBIci.fStr(sez)
        End If
        If fog.Trim <> "" Then
            cf &= " AND " & TblIdentificativo & ".Foglio = " & Dichiarazioni.DBIci.fStr(fog)
        End If
        If num.Trim <> "" Then
            cf &= " AND " & TblIdentificativo & ".Numero = " & Dichiarazioni.DBIci.fStr(num)
        End If
        If denomin.Trim <> "" Then
            cf &= " AND " & TblIdentificativo & ".Denominatore = " & Dichiarazioni.DBIci.fStr(denomin)
        End If
        If subAlt.Trim <> "" Then
            cf &= " AND " & TblIdentificativo & ".subalterno = " & Dichiarazioni.DBIci.fStr(subAlt)
        End If
        ' Parcel rows carry no address (IndirizzoIncrocio is ''). When an address filter is given,
        ' this branch is switched off with a condition that is never true, leaving only the
        ' building branches able to match.
        If indirizzo.Trim <> "" Then
            cf &= " AND 1=0"
        End If

        ' This is UNION rather than UNION ALL, so identical rows within or across branches
        ' collapse into one. For example, the same person on the same parcel reached through two
        ' variations with identical column values yields a single row.
        cf &= " UNION  "

        cf &= " SELECT " & TblIdentificativoDefinitivo & ".sezioneUrbana AS Sezione, " & TblIdentificativoDefinitivo & ".Foglio, " & TblIdentificativoDefinitivo & ".Numero," & TblIdentificativoDefinitivo & _
                ".Denominatore, " & TblIdentificativoDefinitivo & ".Subalterno, " & _
                Dichiarazioni.DBIci.Concat(TblTipToponimiFabbricati & _
                ".Descrizione", "' '", TblUbicazioneCatasto & ".indirizzo", "' '", TblUbicazioneCatasto & _
                ".civico1") & " AS IndirizzoIncrocio , " & TblPersonaFisica & ".CodiceFiscale  AS CFPIVA,  " & _
                Dichiarazioni.DBIci.Concat(TblPersonaFisica & ".Cognome", "' '", TblPersonaFisica & _
                ".Nome") & " AS Denominazione ,0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,1 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo ,0 AS NumeroAnagrafe,0 AS NumeroCatasto "
        ' The toponym table sits on the optional side of the RIGHT JOIN. A building row is
        ' therefore kept even when UbicazioneCatasto.toponimo has no entry in
        ' TipToponimiFabbricati. Buildings reach their identifiers through Identificativi into
        ' IdentificativoDefinitivo and their address through UbicazioneCatasto. Both of those
        ' joins are INNER, so a building lacking either row does not appear.
        cf &= " FROM  " & TblTipToponimiFabbricati
        cf &= "        RIGHT JOIN ( " & TblIdentificativoDefinitivo
        cf &= "        INNER JOIN ((((( " & TblVariazione & " "
        cf &= "        INNER JOIN ( " & TblSoggetti
        cf &= "        INNER JOIN ( " & TblSoggetto
        cf &= "        INNER JOIN  " & TblPersonaFisica & " ON  " & TblSoggetto & ".soggetto_id =  " & TblPersonaFisica & ".soggetto_id) "
        cf &= "                                 ON  " & TblSoggetti & ".soggetti_id =  " & TblSoggetto & ".soggetti_id) "
        cf &= "                                 ON  " & TblVariazione & ".variazione_id =  " & TblSoggetti & ".variazione_id) "
        cf &= "        INNER JOIN  " & TblImmobili & " ON  " & TblVariazione & ".variazione_id =  " & TblImmobili & ".variazione_id) "
        cf &= "        INNER JOIN " & TblFabbricato & " ON " & TblImmobili & ".immobili_id = " & TblFabbricato & ".Immobili_Id) "
        cf &= "        INNER JOIN " & TblUbicazioneCatasto & " ON " & TblFabbricato & ".fabbricato_Id = " & TblUbicazioneCatasto & ".fabbricato_id) "
        cf &= "        INNER JOIN " & TblIdentificativi & " ON " & TblFabbricato & ".fabbricato_Id = " & TblIdentificativi & ".fabbricato_id) "
        cf &= "                                  ON " & TblIdentificativoDefinitivo & ".identificativi_id = " & TblIdentificativi & ".identificativi_id) "
        cf &= "                                  ON " & TblTipToponimiFabbricati & ".ID = " & TblUbicazioneCatasto & ".toponimo "
        ' This is the same single-import rule as the parcel branch. Both UbicazioneCatasto and
        ' Identificativi are tied to Fabbricato's IDImport, and IdentificativoDefinitivo to that
        ' of Identificativi.
        cf &= " WHERE((" & TblPersonaFisica & ".[IDIMport] = " & TblSoggetto & ".[IDImport] "
        cf &= "        And " & TblSoggetto & ".[IDImport] = " & TblSoggetti & ".[IDImport] "
        cf &= "        And " & TblSoggetti & ".[IDIMport] = " & TblVariazione & ".[IDImport] "
        cf &= "        And " & TblVariazione & ".[IDIMport] = " & TblImmobili & ".[IDIMport] "
        cf &= "        And " & TblImmobili & ".[IDIMport] = " & TblFabbricato & ".[IDImport] "
        cf &= "        And " & TblFabbricato & ".[IDImport] = " & TblIdentificativi & ".[IDIMport] "
        cf &= "        And " & TblFabbricato & ".[IDImport] = " & TblUbicazioneCatasto & ".[IDIMport] "
        cf &= "        And " & TblIdentificativi & ".[IDIMport] = " & TblIdentificativoDefinitivo & ".[IDImport])) "

        If CFPiva.Trim <> "" Then
            cf &= " AND " & TblPersonaFisica & ".CodiceFiscale LIKE " & Dichiarazioni.DB.fStr("%" & CFPiva & "%")
        End If
        If CognDenom.Trim <> "" Then
            cf &= " AND " & Dichiarazioni.DBIci.Concat(TblPersonaFisica & ".Cognome", "' '", TblPersonaFisica & ".Nome") & "  LIKE " & Dichiarazioni.DB.fStr("%" & CognDenom & "%")
        End If
        If sez.Trim <> "" Then
            cf &= " AND " & TblIdentificativoDefinitivo & ".sezioneUrbana = " & Dichiarazioni.DB.fStr(sez)
        End If
        If fog.Trim <> "" Then
            cf &= " AND " & TblIdentificativoDefinitivo & ".Foglio = " & Dichiarazioni.DB.fStr(fog)
        End If
        If num.Trim <> "" Then
            cf &= " AND " & TblIdentificativoDefinitivo & ".Numero = " & Dichiarazioni.DB.fStr(num)
        End If
        If denomin.Trim <> "" Then
            cf &= " AND " & TblIdentificativoDefinitivo & ".Denominatore = " & Dichiarazioni.DB.fStr(denomin)
        End If
        If subAlt.Trim <> "" Then
            cf &= " AND " & TblIdentificativoDefinitivo & ".subalterno = " & Dichiarazioni.DB.fStr(subAlt)

        End If
        ' Here the address filter is a real substring LIKE on the same toponym, street and civico1
        ' concatenation returned as IndirizzoIncrocio. The text must match that spaced form: 'ROMA
        ' 1' matches 'VIA ROMA 12', but 'VIA ROMA,1' matches nothing.
        If indirizzo.Trim <> "" Then
            cf &= " AND " & Dichiarazioni.DBIci.Concat(TblTipToponimiFabbricati & ".Descrizione", "' '", TblUbicazioneCatasto & ".indirizzo", "' '", TblUbicazioneCatasto & ".civico1") & _
                " LIKE " & Dichiarazioni.DB.fStr("%" & indirizzo & "%")
        End If

        cf &= " UNION  "

        'TERRENI
        'Persone GIURIDICHE
        cf &= " SELECT " & TblIdentificativo & ".sezioneCensuaria AS Sezione, " & TblIdentificativo & ".Foglio, " & TblIdentificativo & ".Numero," & TblIdentificativo & ".Denominatore, " & TblIdentificativo & ".subalterno AS Subalterno, '' AS IndirizzoIncrocio , " & TblPersonaGiuridica & ".CodiceFiscale, " & TblPersonaGiuridica & ".Denominazione ,0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,1 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo ,0 AS NumeroAnagrafe,0 AS NumeroCatasto "
        ' This is the legal-person parcel branch. It has the same join shape as the first branch,
        ' with PersonaGiuridica in place of PersonaFisica. Denominazione is read straight from its
        ' column instead of being built from Cognome and Nome, and the name filter tests that
        ' column.
        cf &= " FROM " & TblIdentificativo
        cf &= "        INNER JOIN ((" & TblVariazione
        cf &= "        INNER JOIN (" & TblSoggetti
        cf &= "        INNER JOIN (" & TblSoggetto
        cf &= "        INNER JOIN " & TblPersonaGiuridica & " ON " & TblSoggetto & ".soggetto_id = " & TblPersonaGiuridica & ".soggetto_id) "
        cf &= "                                    ON " & TblSoggetti & ".soggetti_id = " & TblSoggetto & ".soggetti_id) "
        cf &= "                                    ON " & TblVariazione & ".variazione_id = " & TblSoggetti & ".variazione_id) "
        cf &= "        INNER JOIN (" & TblTerreno
        cf &= "        INNER JOIN " & TblImmobili & " ON " & TblTerreno & ".immobili_id = " & TblImmobili & ".immobili_id) "
        cf &= "                            ON " & TblVariazione & ".variazione_id = " & TblImmobili & ".variazione_id) "
        cf &= "                            ON " & TblIdentificativo & ".terreno_id = " & TblTerreno & ".terreno_id "
        cf &= " WHERE((" & TblPersonaGiuridica & ".[IDImport] = " & TblSoggetto & ".[IDIMport] "
        cf &= "        AND " & TblSoggetto & ".[IDIMport] = " & TblSoggetti & ".[IDImport] "
        cf &= "        AND " & TblSoggetti & ".[IDIMport] = " & TblVariazione & ".[IDIMport] "
        cf &= "        AND " & TblVariazione & ".[IDIMport] = " & TblImmobili & ".[IDIMport] "
        cf &= "        AND " & TblImmobili & ".[IDIMport] = " & TblTerreno & ".[IDImport] "
        cf &= "        AND " & TblTerreno & ".[IDIMport] = " & TblIdentificativo & ".[IDIMport])) "
        If CFPiva.Trim <> "" Then
            cf &= " AND " & TblPersonaGiuridica & ".CodiceFiscale LIKE " & Dichiarazioni.DB.fStr("%" & CFPiva & "%")
        End If
        If CognDenom.Trim <> "" Then
            cf &= " AND " & TblPersonaGiuridica & ".Denominazione  LIKE " & Dichiarazioni.DB.fStr("%" & CognDenom & "%")
        End If
        If sez.Trim <> "" Then
            cf &= " AND " & TblIdentificativo & ".sezioneCensuaria = " & Dichiarazioni.DB.fStr(sez)
        End If
        If fog.Trim <> "" Then
            cf &= " AND " & TblIdentificativo & ".Foglio = " & Dichiarazioni.DB.fStr(fog)
        End If
        If num.Trim <> "" Then
            cf &= " AND " & TblIdentificativo & ".Numero = " & Dichiarazioni.DB.fStr(num)
        End If
        If denomin.Trim <> "" Then
            cf &= " AND " & TblIdentificativo & ".Denominatore = " & Dichiarazioni.DB.fStr(denomin)
        End If
        If subAlt.Trim <> "" Then
            cf &= " AND " & TblIdentificativo & ".subalterno = " & Dichiarazioni.DB.fStr(subAlt)
        End If
        ' As in the natural-person parcel branch, an address filter excludes every parcel row,
        ' because this branch has no address to test.
        If indirizzo.Trim <> "" Then
            cf &= " AND 1=0"
        End If


        ' This last branch covers legal persons on buildings and mirrors the second branch. Its
        ' first column has no alias but is still reported as Sezione, because UNION names columns
        ' from the first SELECT.
        cf &= " UNION  "

        cf &= " SELECT " & TblIdentificativoDefinitivo & ".sezioneUrbana, " & TblIdentificativoDefinitivo & ".Foglio, " & TblIdentificativoDefinitivo & ".Numero," & TblIdentificativoDefinitivo & _
                ".Denominatore , " & TblIdentificativoDefinitivo & ".Subalterno, " & _
                Dichiarazioni.DBIci.Concat(TblTipToponimiFabbricati & _
                ".Descrizione", "' '", TblUbicazioneCatasto & ".indirizzo", "' '", TblUbicazioneCatasto & _
                ".civico1") & " AS IndirizzoIncrocio, " & TblPersonaGiuridica & ".CodiceFiscale, " & _
                TblPersonaGiuridica & ".Denominazione,0 AS NumeroTarsu,0 AS NumeroGas,0 AS NumeroAcqua,0 AS NumeroElettriche,0 AS NumeroLocazioni,0 AS NumeroSuccessioni,0 AS NumeroRedditi,1 AS NumeroICI,0 AS NumeroDocfa,0 AS NumeroRuolo ,0 AS NumeroAnagrafe,0 AS NumeroCatasto "
        cf &= " FROM " & TblTipToponimiFabbricati
        cf &= "        RIGHT JOIN (" & TblIdentificativoDefinitivo
        cf &= "        INNER JOIN (((((" & TblVariazione
        cf &= "        INNER JOIN (" & TblSoggetti
        cf &= "        INNER JOIN (" & TblSoggetto
        cf &= "        INNER JOIN " & TblPersonaGiuridica & " ON " & TblSoggetto & ".soggetto_id = " & TblPersonaGiuridica & ".soggetto_id) "
        cf &= "                                              ON " & TblSoggetti & ".soggetti_id = " & TblSoggetto & ".soggetti_id) "
        cf &= "                                              ON " & TblVariazione & ".variazione_id = " & TblSoggetti & ".variazione_id) "
        cf &= "        INNER JOIN " & TblImmobili & " ON " & TblVariazione & ".variazione_id = " & TblImmobili & ".variazione_id) "
        cf &= "        INNER JOIN " & TblFabbricato & " ON " & TblImmobili & ".immobili_id = " & TblFabbricato & ".Immobili_Id) "
        cf &= "        INNER JOIN " & TblUbicazioneCatasto & " ON " & TblFabbricato & ".fabbricato_Id = " & TblUbicazioneCatasto & ".fabbricato_id) "
        cf &= "        INNER JOIN " & TblIdentificativi & " ON " & TblFabbricato & ".fabbricato_Id = " & TblIdentificativi & ".fabbricato_id) "
        cf &= "                                  ON " & TblIdentificativoDefinitivo & ".identificativi_id = " & TblIdentificativi & ".identificativi_id) "
        cf &= "                                  ON " & TblTipToponimiFabbricati & ".ID = " & TblUbicazioneCatasto & ".toponimo "
        cf &= " WHERE((" & TblPersonaGiuridica & ".[IDIMport] = " & TblSoggetto & ".[IDImport] "
        cf &= "        AND " & TblSoggetto & ".[IDImport] = " & TblSoggetti & ".[IDImport] "
        cf &= "        AND " & TblSoggetti & ".[IDIMport] = " & TblVariazione & ".[IDImport] "
        cf &= "        AND " & TblVariazione & ".[IDIMport] = " & TblImmobili & ".[IDIMport] "
        cf &= "        AND " & TblImmobili & ".[IDIMport] = " & TblFabbricato & ".[IDImport] "
        cf &= "        AND " & TblFabbricato & ".[IDImport] = " & TblIdentificativi & ".[IDIMport] "
        cf &= "        AND " & TblFabbricato & ".[IDImport] = " & TblUbicazioneCatasto & ".[IDIMport] "
        cf &= "        AND " & TblIdentificativi & ".[IDIMport] = " & TblIdentificativoDefinitivo & ".[IDImport])) "
        If CFPiva.Trim <> "" Then
            cf &= " AND " & TblPersonaGiuridica & ".CodiceFiscale LIKE " & Dichiarazioni.DB.fStr("%" & CFPiva & "%")
        End If
        If CognDenom.Trim <> "" Then
            cf &= " AND " & TblPersonaGiuridica & ".Denominazione  LIKE " & Dichiarazioni.DB.fStr("%" & CognDenom & "%")
        End If
        If sez.Trim <> "" Then
            cf &= " AND " & TblIdentificativoDefinitivo & ".sezioneUrbana = " & Dichiarazioni.DB.fStr(sez)
        End If
        If fog.Trim <> "" Then
            cf &= " AND " & TblIdentificativoDefinitivo & ".Foglio = " & Dichiarazioni.DB.fStr(fog)
        End If
        If num.Trim <> "" Then
            cf &= " AND " & TblIdentificativoDefinitivo & ".Numero = " & Dichiarazioni.DB.fStr(num)
        End If
        If denomin.Trim <> "" Then
            cf &= " AND " & TblIdentificativoDefinitivo & ".Denominatore = " & Dichiarazioni.DB.fStr(denomin)
        End If
        If subAlt.Trim <> "" Then
            cf &= " AND " & TblIdentificativoDefinitivo & ".subalterno = " & Dichiarazioni.DB.fStr(subAlt)
        End If
        If indirizzo.Trim <> "" Then
            cf &= " AND " & Dichiarazioni.DBIci.Concat(TblTipToponimiFabbricati & ".Descrizione", "' '", TblUbicazioneCatasto & ".indirizzo", "' '", TblUbicazioneCatasto & ".civico1") & _
                " LIKE " & Dichiarazioni.DB.fStr("%" & indirizzo & "%")
        End If

        ' The whole UNION runs as one statement through DBIci.ExecQry into tblOut. No ORDER BY is
        ' added, so rows come back in whatever order the database produces.
        Dichiarazioni.DBIci.ExecQry(cf, tblOut)
        Return tblOut

    End Function

    ''' <summary>
    ''' Fills the elenco* fields with lists of composite keys, each made of IDImport, '-' and a row
    ''' id. It walks from the persons whose fiscal code contains codicefiscale to their subjects,
    ''' variations, transcriptions and properties, and finally to the import ids of their titles.
    ''' Each step feeds the next through an IN clause, so the steps must stay in this order. When
    ''' annoflusso is non-empty, every step is restricted to imports whose DatiGenerali.DataIniziale
    ''' holds that value in characters 5 to 8.
    ''' </summary>
    Private Sub IntestatarioInizializzaChiavi(codicefiscale As String, annoflusso As String, denominazione As String)

        Dim TblDatiGenerali As String = Sincronizzazione.MappaTabella("DatiGenerali", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblPersonaFisica As String = Sincronizzazione.MappaTabella("PersonaFisica", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblPersonaGiuridica As String = Sincronizzazione.MappaTabella("PersonaGiuridica", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblSoggetto As String = Sincronizzazione.MappaTabella("Soggetto", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblSoggetti As String = Sincronizzazione.MappaTabella("Soggetti", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblDatiTitolarita As String = Sincronizzazione.MappaTabella("datiTitolarita", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTrascrizione As String = Sincronizzazione.MappaTabella("trascrizione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblImmobili As String = Sincronizzazione.MappaTabella("Immobili", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim wh As String

        ' Natural persons come first. codicefiscale is always applied as LIKE '%value%', so an
        ' empty code matches every person with a non-null fiscal code. DatiGenerali is LEFT JOINed
        ' on IDImport only so that DataIniziale can be read for the year filter.
        wh = " WHERE " & TblPersonaFisica & ".CodiceFiscale LIKE " & Dichiarazioni.DBIci.fStr("%" & codicefiscale & "%")
        ' Mid(DataIniziale, 5, 4) takes four characters starting at position 5. With annoflusso
        ' '2015', only rows holding '2015' at those positions pass.
        If annoflusso <> "" Then wh &= " AND " & Dichiarazioni.DBIci.Mid(TblDatiGenerali & ".DataIniziale", 5, 4) & "=" & Dichiarazioni.DBIci.fStr(annoflusso)
        If denominazione.Trim <> "" Then wh &= " AND " & Dichiarazioni.DBIci.Concat(TblPersonaFisica & ".Cognome ", "' '", TblPersonaFisica & ".Nome") & " LIKE " & Dichiarazioni.DBIci.fStr("%" & denominazione & "%")
        ' JoinCode receives the FROM text, the key expression and the WHERE text. Its result is
        ' later placed directly after IN, so it acts as a bracketed list. Each key is IDImport,
        ' '-' and soggetto_id; import 12 with subject 7 gives 12-7.
        elencoSoggetto = Dichiarazioni.DBIci.JoinCode(TblPersonaFisica & " LEFT JOIN " & TblDatiGenerali & " ON " & TblPersonaFisica & ".IDImport=" & TblDatiGenerali & ".IDImport", Dichiarazioni.DBIci.Concat(TblPersonaFisica & ".IDImport", "'-'", "soggetto_id") & " AS Chiave", wh, True)


        ' Legal persons follow the same pattern. The leading 1=1 only lets every later condition
        ' begin with AND.
        wh = " WHERE 1=1 AND " & TblPersonaGiuridica & ".CodiceFiscale LIKE " & Dichiarazioni.DBIci.fStr("%" & codicefiscale & "%")
        If annoflusso <> "" Then wh &= " AND " & Dichiarazioni.DBIci.Mid(TblDatiGenerali & ".DataIniziale", 5, 4) & "=" & Dichiarazioni.DBIci.fStr(annoflusso)
        If denominazione.Trim <> "" Then wh &= " AND " & TblPersonaGiuridica & ".Denominazione LIKE " & Dichiarazioni.DBIci.fStr("%" & denominazione & "%")
        ' The two lists are merged into one bracketed list: the first loses its last character and
        ' gains a comma, and the second loses its first character. Ignoring quoting, (12-7) and
        ' (12-9) become (12-7,12-9). This relies on each JoinCode result beginning with '(' and
        ' ending with ')'.
        elencoSoggetto = elencoSoggetto.Substring(0, elencoSoggetto.Length - 1) & ","
        Dim cf As String = Dichiarazioni.DBIci.JoinCode(TblPersonaGiuridica & " LEFT JOIN " & TblDatiGenerali & " ON " & TblPersonaGiuridica & ".IDImport=" & TblDatiGenerali & ".IDImport", Dichiarazioni.DBIci.Concat(TblPersonaGiuridica & ".IDImport", "'-'", "soggetto_id") & " AS Chiave", wh, True)
        elencoSoggetto &= cf.Substring(1)

        'popolazione variabili di ricerca su import successivi
        wh = " WHERE " & Dichiarazioni.DBIci.Concat(TblSoggetto & ".IDImport", "'-'", "soggetto_id") & " IN " & elencoSoggetto
        If annoflusso <> "" Then wh &= " AND " & Dichiarazioni.DBIci.Mid(TblDatiGenerali & ".DataIniziale", 5, 4) & "=" & Dichiarazioni.DBIci.fStr(annoflusso)
        ' Soggetto rows whose IDImport-soggetto_id key is in the merged person list supply the
        ' subject groups, keyed as IDImport-soggetti_id.
        elencoSoggetti = Dichiarazioni.DBIci.JoinCode(TblSoggetto & " LEFT JOIN " & TblDatiGenerali & " ON " & TblSoggetto & ".IDImport=" & TblDatiGenerali & ".IDImport", Dichiarazioni.DBIci.Concat(TblSoggetto & ".IDImport", "'-'", "soggetti_id") & " AS Chiave", wh, True)
        'popolazione variabili di ricerca su import successivi

        wh = " WHERE " & Dichiarazioni.DBIci.Concat(TblSoggetti & ".IDImport", "'-'", "soggetti_id") & " IN " & elencoSoggetti
        If annoflusso <> "" Then wh &= " AND " & Dichiarazioni.DBIci.Mid(TblDatiGenerali & ".DataIniziale", 5, 4) & "=" & Dichiarazioni.DBIci.fStr(annoflusso)
        ' Each matched Soggetti row supplies its variazione_id with its IDImport prefix, so
        ' elencoVariazione holds the variations the persons take part in.
        elencoVariazione = Dichiarazioni.DBIci.JoinCode(TblSoggetti & " LEFT JOIN " & TblDatiGenerali & " ON " & TblSoggetti & ".IDImport=" & TblDatiGenerali & ".IDImport", Dichiarazioni.DBIci.Concat(TblSoggetti & ".IDImport", "'-'", "variazione_id") & " AS Chiave", wh, True)
        'popolazione variabili di ricerca su import successivi


        wh = " WHERE " & Dichiarazioni.DBIci.Concat(TblTrascrizione & ".IDImport", "'-'", "variazione_id") & " IN " & elencoVariazione
        If annoflusso <> "" Then wh &= " AND " & Dichiarazioni.DBIci.Mid(TblDatiGenerali & ".DataIniziale", 5, 4) & "=" & Dichiarazioni.DBIci.fStr(annoflusso)
        ' Transcriptions are chosen by their IDImport-variazione_id key against elencoVariazione
        ' and listed as IDImport-trascrizione_id.
        elencoTrascrizione = Dichiarazioni.DBIci.JoinCode(TblTrascrizione & " LEFT JOIN " & TblDatiGenerali & " ON " & TblTrascrizione & ".IDImport=" & TblDatiGenerali & ".IDImport", Dichiarazioni.DBIci.Concat(TblTrascrizione & ".IDImport", "'-'", "trascrizione_id") & " AS Chiave", wh, True)
        'popolazione variabili di ricerca su import successivi

        wh = " WHERE " & Dichiarazioni.DBIci.Concat(TblImmobili & ".IDImport", "'-'", "variazione_id") & " IN " & elencoVariazione
        If annoflusso <> "" Then wh &= " AND " & Dichiarazioni.DBIci.Mid(TblDatiGenerali & ".DataIniziale", 5, 4) & "=" & Dichiarazioni.DBIci.fStr(annoflusso)
        ' Properties attached to the same variations are listed as IDImport-Immobili_id.
        elencoImmobili = Dichiarazioni.DBIci.JoinCode(TblImmobili & " LEFT JOIN " & TblDatiGenerali & " ON " & TblImmobili & ".IDImport=" & TblDatiGenerali & ".IDImport", Dichiarazioni.DBIci.Concat(TblImmobili & ".IDImport", "'-'", "Immobili_id") & " AS Chiave", wh, True)

        ' The title rows of the matched subjects supply the import ids themselves. This JoinCode
        ' call passes False as its last argument instead of True, and the key is the bare
        ' IDImport. elencoIDImport therefore lists import numbers that
        ' SoggettoInizializzatoOttieniNote compares directly with IDImport columns.
        wh = " WHERE " & Dichiarazioni.DBIci.Concat(TblDatiTitolarita & ".IDImport", "'-'", TblDatiTitolarita & ".soggetto_id") & " IN " & elencoSoggetto
        If annoflusso <> "" Then wh &= " AND " & Dichiarazioni.DBIci.Mid(TblDatiGenerali & ".DataIniziale", 5, 4) & "=" & Dichiarazioni.DBIci.fStr(annoflusso)
        elencoIDImport = Dichiarazioni.DBIci.JoinCode(TblDatiTitolarita & " LEFT JOIN " & TblDatiGenerali & " ON " & TblDatiTitolarita & ".IDImport=" & TblDatiGenerali & ".IDImport", TblDatiTitolarita & ".IDImport", wh, False)

    End Sub

    ''' <summary>
    ''' Returns the distinct deeds, with notary name, for the subjects chosen by the last
    ''' IntestatarioInizializzaChiavi call. It reads elencoIDImport and elencoSoggetto, so it must
    ''' run after that method on the same instance. Each row carries IDImport and NumeroNota, the
    ''' pair that NotaOttieni, NotaOttieniIntestatari and NotaOttieniImmobili take as input.
    ''' </summary>
    Public Function SoggettoInizializzatoOttieniNote(anno As String) As DataTable

        Dim TblVariazione As String = Sincronizzazione.MappaTabella("variazione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblSoggetti As String = Sincronizzazione.MappaTabella("Soggetti", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblSoggetto As String = Sincronizzazione.MappaTabella("Soggetto", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTrascrizione As String = Sincronizzazione.MappaTabella("trascrizione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblNota As String = Sincronizzazione.MappaTabella("Nota", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblRogante As String = Sincronizzazione.MappaTabella("Rogante", Sincronizzazione.BancaDati.VariazioniNotaiIci)

        Dim sql As String
        Dim esec As New DataTable

        ' DISTINCT collapses the repeats produced when one deed joins to several subjects or
        ' subject groups. DataAtto is the act validity date turned into day-month-year text by
        ' FormatDateDDMMYYYY.
        sql = " SELECT DISTINCT " & TblNota & ".IDImport, " & TblNota & ".NumeroNota," & Dichiarazioni.DBIci.FormatDateDDMMYYYY(TblNota & ".DataValiditaAtto") & " AS DataAtto," & _
                TblNota & ".NumeroRepertorio," & TblRogante & ".CognomeNome "
        sql &= " FROM ((" & TblVariazione
        sql &= "        INNER JOIN (" & TblSoggetti
        sql &= "        INNER JOIN " & TblSoggetto & " ON " & TblSoggetti & ".soggetti_id = " & TblSoggetto & ".soggetti_id) "
        sql &= "                                      ON " & TblVariazione & ".variazione_id = " & TblSoggetti & ".variazione_id) "
        sql &= " INNER JOIN ( " & TblTrascrizione
        sql &= " INNER JOIN " & TblNota & " ON " & TblTrascrizione & ".trascrizione_ID = " & TblNota & ".trascrizione_id) "
        sql &= "                 ON " & TblVariazione & ".variazione_id = " & TblTrascrizione & ".variazione_ID) "
        sql &= " INNER JOIN " & TblRogante & " ON " & TblTrascrizione & ".trascrizione_Id = " & TblRogante & ".trascrizione_Id"
        ' Every joined table is tied to the Trascrizione import, and each is also limited to the
        ' import numbers in elencoIDImport.
        sql &= " WHERE " & TblNota & ".IDImport=" & TblTrascrizione & ".IDImport "
        sql &= "        AND " & TblTrascrizione & ".IDImport=" & TblVariazione & ".IDImport "
        sql &= "        AND " & TblVariazione & ".IDImport=" & TblSoggetti & ".IDImport "
        sql &= "        AND " & TblSoggetti & ".IDImport=" & TblSoggetto & ".IDImport "
        sql &= "        AND " & TblRogante & ".IDImport=" & TblTrascrizione & ".IDImport "
        sql &= "        AND " & TblTrascrizione & ".IDImport IN " & elencoIDImport
        sql &= "        AND " & TblVariazione & ".IDImport IN " & elencoIDImport
        sql &= "        AND " & TblNota & ".IDImport IN " & elencoIDImport
        sql &= "        AND " & TblSoggetti & ".IDImport IN " & elencoIDImport
        sql &= "        AND " & TblSoggetto & ".IDImport IN " & elencoIDImport
        sql &= "        AND " & TblRogante & ".IDImport IN " & elencoIDImport & ""

        ' This key test keeps only Soggetto rows whose IDImport-soggetto_id appears in
        ' elencoSoggetto. Without it, any deed of the same imports would be returned, including
        ' deeds that involve only other parties.
        sql &= "        AND " & Dichiarazioni.DB.Concat(TblSoggetto & ".IDImport", "'-'", TblSoggetto & ".soggetto_id") & " IN " & elencoSoggetto

        ' When anno is given, the year of Nota.Anno after fCnDate conversion is compared with the
        ' quoted anno text.
        If anno <> "" Then
            sql &= " AND Year(" & Dichiarazioni.DB.fCnDate(TblNota & ".Anno") & ")=" & Dichiarazioni.DBIci.fStr(anno)
        End If

        Dichiarazioni.DBIci.ExecQry(sql, esec)
        Return esec

    End Function

    ''' <summary>
    ''' Builds a flat table with one row per property per deed, for persons whose fiscal code
    ''' contains codFisca and optionally for flow year anno. Control runs in this order:
    ''' IntestatarioInizializzaChiavi, then SoggettoInizializzatoOttieniNote for the deed list. For
    ''' each deed it then calls NotaOttieni for details, NotaOttieniIntestatari filtered by codFisca
    ''' for owners and lots, and NotaOttieniImmobili with those lots for the properties.
    ''' </summary>
    Public Function RicercaCodiceFiscale(ByVal codFisca As String, ByVal anno As String)

        IntestatarioInizializzaChiavi(codFisca, anno, "")
        Dim tblRes As New DataTable
        tblRes.Columns.Add("Anno", GetType(String))
        tblRes.Columns.Add("CF", GetType(String))
        tblRes.Columns.Add("Denominazione", GetType(String))
        tblRes.Columns.Add("Titolarita", GetType(String))
        tblRes.Columns.Add("Nota", GetType(String))
        tblRes.Columns.Add("Possesso", GetType(String))
        tblRes.Columns.Add("Sezione", GetType(String))
        tblRes.Columns.Add("Foglio", GetType(String))
        tblRes.Columns.Add("Numero", GetType(String))
        tblRes.Columns.Add("Denominatore", GetType(String))
        tblRes.Columns.Add("Subalterno", GetType(String))
        tblRes.Columns.Add("CognomeRicerca", GetType(String))
        tblRes.Columns.Add("NomeRicerca", GetType(String))
        tblRes.Columns.Add("DataAtto", GetType(String))


        Dim tblNote As New DataTable
        tblNote = SoggettoInizializzatoOttieniNote(anno)
        For Each rw As DataRow In tblNote.Rows
            ' Re-reads the full deed row by IDImport and NumeroNota. DataAtto is taken from its
            ' DataValiditaAtto column, which NotaOttieni has already formatted as text.
            Dim NotaRW As DataRow = Me.NotaOttieni(rw("IDImport").ToString, rw("NumeroNota").ToString)
            Dim Titol As String = String.Empty
            Dim Poss As String = String.Empty
            Dim Denominazione As String = String.Empty
            Dim CF As String = String.Empty
            Dim Cognome As String = String.Empty
            Dim Nome As String = String.Empty
            Dim DataAtto As String = NotaRW("DataValiditaAtto").ToString
            Dim Intestatari As New DataTable
            ' Intestatari is passed ByRef and comes back holding the owner rows as left by
            ' SettaLotto. The returned list maps each property key to its lot and is what
            ' NotaOttieniImmobili needs to fill Lotto. The empty string means no ref_immobile
            ' filter.
            Dim listaIntestatari As List(Of ImmobiliSoggettiTitolari) = Me.NotaOttieniIntestatari(NotaRW("IDImport"), NotaRW("NumeroNota"), codFisca, "", Intestatari)
            ' Each pass overwrites the six locals, so every property row written below carries the
            ' values of the last row in Intestatari. NotaOttieniIntestatari sorts those rows by
            ' lot, then by fiscal code. When Intestatari is empty the locals stay String.Empty.
            For Each rwInt As DataRow In Intestatari.Rows
                Denominazione = rwInt("Denominazione").ToString
                CF = rwInt("CodiceFiscale").ToString
                Titol = rwInt("Titolarita").ToString
                Poss = rwInt("Possesso").ToString
                Cognome = rwInt("CognomeRicerca").ToString
                Nome = rwInt("NomeRicerca").ToString
            Next

            Dim tblImm As New DataTable
            tblImm = Me.NotaOttieniImmobili(NotaRW("IDImport"), NotaRW("NumeroNota"), listaIntestatari)
            For Each rwImm As DataRow In tblImm.Rows
                ' One result row is added per property of the deed. Sezione reads
                ' sezioneCensuaria, which for building rows holds sezioneUrbana because the UNION
                ' in NotaOttieniImmobili names columns from its parcel SELECT. Anno is the last
                ' four characters of DatiGenerali.DataFinale.
                Dim rwblRes As DataRow = tblRes.NewRow
                rwblRes.Item("CF") = CF
                rwblRes.Item("Denominazione") = Denominazione
                rwblRes.Item("Nota") = NotaRW("NumeroNota")
                rwblRes.Item("Sezione") = rwImm("sezioneCensuaria")
                rwblRes.Item("Foglio") = rwImm("Foglio")
                rwblRes.Item("Numero") = rwImm("Numero")
                rwblRes.Item("Denominatore") = rwImm("Denominatore")
                rwblRes.Item("Subalterno") = rwImm("Subalterno")
                rwblRes.Item("Anno") = rwImm("Anno")
                rwblRes.Item("Titolarita") = Titol
                rwblRes.Item("Possesso") = Poss
                rwblRes.Item("CognomeRicerca") = Cognome
                rwblRes.Item("NomeRicerca") = Nome
                rwblRes.Item("DataAtto") = DataAtto
                tblRes.Rows.Add(rwblRes)
            Next
        Next
        Return tblRes

    End Function


    ''' <summary>
    ''' Runs the same sequence as RicercaCodiceFiscale: key initialisation, deed list, then per deed
    ''' the details, owners and properties. It writes into a wider layout that also declares T, CAT,
    ''' Sup Cat, REND and Indirizzo. The loop writes the same fourteen columns and values as
    ''' RicercaCodiceFiscale, so any change to one loop normally belongs in both.
    ''' </summary>
    Public Function RicercaIncrociataCodiceFiscale(ByVal codFisca As String, ByVal anno As String)

        IntestatarioInizializzaChiavi(codFisca, anno, "")
        'classamento
        Dim tblRes As New DataTable
        tblRes.Columns.Add("T", GetType(String))
        tblRes.Columns.Add("Anno", GetType(String))
        tblRes.Columns.Add("CF", GetType(String))
        tblRes.Columns.Add("Denominazione", GetType(String))
        tblRes.Columns.Add("Sezione", GetType(String))
        tblRes.Columns.Add("Foglio", GetType(String))
        tblRes.Columns.Add("Numero", GetType(String))
        tblRes.Columns.Add("Denominatore", GetType(String))
        tblRes.Columns.Add("Subalterno", GetType(String))
        tblRes.Columns.Add("CAT", GetType(String))
        tblRes.Columns.Add("Sup Cat", GetType(String))
        tblRes.Columns.Add("REND", GetType(String))
        tblRes.Columns.Add("Indirizzo", GetType(String))
        tblRes.Columns.Add("Titolarita", GetType(String))
        tblRes.Columns.Add("Nota", GetType(String))
        tblRes.Columns.Add("Possesso", GetType(String))
        tblRes.Columns.Add("CognomeRicerca", GetType(String))
        tblRes.Columns.Add("NomeRicerca", GetType(String))
        tblRes.Columns.Add("DataAtto", GetType(String))

        Dim tblNote As New DataTable
        tblNote = SoggettoInizializzatoOttieniNote(anno)
        For Each rw As DataRow In tblNote.Rows
            Dim NotaRW As DataRow = Me.NotaOttieni(rw("IDImport").ToString, rw("NumeroNota").ToString)
            Dim Titol As String = String.Empty
            Dim Poss As String = String.Empty
            Dim Denominazione As String = String.Empty
            Dim CF As String = String.Empty
            Dim Cognome As String = String.Empty
            Dim Nome As String = String.Empty
            Dim DataAtto As String = NotaRW("DataValiditaAtto").ToString
            Dim Intestatari As New DataTable
            Dim listaIntestatari As List(Of ImmobiliSoggettiTitolari) = Me.NotaOttieniIntestatari(NotaRW("IDImport"), NotaRW("NumeroNota"), codFisca, "", Intestatari)
            For Each rwInt As DataRow In Intestatari.Rows
                Denominazione = rwInt("Denominazione").ToString
                CF = rwInt("CodiceFiscale").ToString
                Titol = rwInt("Titolarita").ToString
                Poss = rwInt("Possesso").ToString
                Cognome = rwInt("CognomeRicerca").ToString
                Nome = rwInt("NomeRicerca").ToString
            Next

            Dim tblImm As New DataTable
            tblImm = Me.NotaOttieniImmobili(NotaRW("IDImport"), NotaRW("NumeroNota"), listaIntestatari)
            For Each rwImm As DataRow In tblImm.Rows
                Dim rwblRes As DataRow = tblRes.NewRow
                rwblRes.Item("CF") = CF
                rwblRes.Item("Denominazione") = Denominazione
                rwblRes.Item("Nota") = NotaRW("NumeroNota")
                rwblRes.Item("Sezione") = rwImm("sezioneCensuaria")
                rwblRes.Item("Foglio") = rwImm("Foglio")
                rwblRes.Item("Numero") = rwImm("Numero")
                rwblRes.Item("Denominatore") = rwImm("Denominatore")
                rwblRes.Item("Subalterno") = rwImm("Subalterno")
                rwblRes.Item("Anno") = rwImm("Anno")
                rwblRes.Item("Titolarita") = Titol
                rwblRes.Item("Possesso") = Poss
                rwblRes.Item("CognomeRicerca") = Cognome
                rwblRes.Item("NomeRicerca") = Nome
                rwblRes.Item("DataAtto") = DataAtto
                tblRes.Rows.Add(rwblRes)
            Next
        Next
        Return tblRes

    End Function

    ''' <summary>
    ''' Returns the single deed row for an import and note number, with notary, the notary's
    ''' municipality and the outcome description. It returns Nothing when no row matches, so callers
    ''' that index the result depend on a match. If the joins yield several rows, for example
    ''' because of more than one Rogante for a transcription, only the first is returned.
    ''' </summary>
    Public Function NotaOttieni(ByVal IDImport As String, ByVal Numero As String) As DataRow

        Dim TblTrascrizione As String = Sincronizzazione.MappaTabella("trascrizione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblNota As String = Sincronizzazione.MappaTabella("Nota", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblRogante As String = Sincronizzazione.MappaTabella("Rogante", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTipEsitoNota As String = Sincronizzazione.MappaTabella("TipEsitoNota", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        ' Comuni is mapped from the Gallarex data bank, not from the deed-variation one.
        Dim TblComuni As String = Sincronizzazione.MappaTabella("Comuni", Sincronizzazione.BancaDati.Gallarex)

        Dim sql As String
        Dim tbl As New DataTable

        ' Anno is four characters taken from position 7 of Nota.Anno, and the dates are formatted
        ' as day-month-year text. The WHERE equalities on Trascrizione.IDImport and
        ' Rogante.IDimport require both rows to exist in the same import, so a note without them
        ' yields no row even though those tables are outer-joined.
        sql = " SELECT " & TblNota & ".IDImport, " & TblNota & ".NumeroNota, " & TblNota & ".TipoNota, " & TblNota & ".ProgressivoNota," & Dichiarazioni.DBIci.Mid(TblNota & ".Anno", 7, 4) & " AS Anno," & Dichiarazioni.DB.FormatDateDDMMYYYY(TblNota & ".DataValiditaAtto") & " AS DataValiditaAtto, " & Dichiarazioni.DBIci.FormatDateDDMMYYYY(TblNota & ".DataPresentazioneAtto") & " AS DataPresentazioneAtto, " & TblNota & ".EsitoNota, " & _
               Dichiarazioni.DBIci.FormatDateDDMMYYYY(TblNota & ".DataRegistrazioneInAtti") & " AS DataRegistrazioneInAtti, " & TblNota & ".NumeroRepertorio, " & TblTrascrizione & ".registrazionedifferita, " & TblTrascrizione & ".dataIndifferita, " & TblRogante & ".CognomeNome, " & TblRogante & ".CodiceFiscale, " & _
               TblComuni & ".comune, " & TblComuni & ".provincia," & TblTipEsitoNota & ".Descrizione AS DescrizioneEsitoNota " & _
               "  FROM ((( " & TblTrascrizione & " RIGHT JOIN " & TblNota & " ON " & TblTrascrizione & ".trascrizione_ID = " & TblNota & ".trascrizione_id) " & _
               " LEFT JOIN " & TblRogante & " ON " & TblTrascrizione & ".trascrizione_ID = " & TblRogante & ".trascrizione_Id) " & _
               " LEFT JOIN " & TblComuni & " ON " & TblRogante & ".Sede = " & TblComuni & ".codice_catastale) " & _
               " LEFT JOIN " & TblTipEsitoNota & " ON " & TblNota & ".EsitoNota=" & TblTipEsitoNota & ".ID " & _
               "WHERE " & TblNota & ".IDImport=" & Dichiarazioni.DB.fNum(IDImport) & " AND " & _
               TblNota & ".NumeroNota=" & Dichiarazioni.DB.fStr(Numero) & " AND " & _
               TblNota & ".IDImport=" & TblTrascrizione & ".IDImport " & _
               " AND " & TblTrascrizione & ".IDimport=" & TblRogante & ".IDimport"

        Dichiarazioni.DBIci.ExecQry(sql, tbl)

        If tbl.Rows.Count > 0 Then Return tbl.Rows(0) Else Return Nothing

    End Function

    ''' <summary>
    ''' Lists the land parcels and buildings of one deed. The deed is reduced to its variations
    ''' through two nested JoinCode lists. A UNION then returns one row per parcel or building with
    ''' cadastral key, category, outcome text, year and address. Finally listaImmobili, the output
    ''' of NotaOttieniIntestatari, copies each property's lot into the Lotto column, which the query
    ''' returns as ''.
    ''' </summary>
    Public Function NotaOttieniImmobili(ByVal IDImport As String, ByVal Numero As String, ByVal listaImmobili As List(Of ImmobiliSoggettiTitolari)) As DataTable

        Dim TblNota As String = Sincronizzazione.MappaTabella("Nota", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTrascrizione As String = Sincronizzazione.MappaTabella("trascrizione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblFabbricato As String = Sincronizzazione.MappaTabella("Fabbricato", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTerreno As String = Sincronizzazione.MappaTabella("Terreno", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblImmobili As String = Sincronizzazione.MappaTabella("immobili", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblClassamento As String = Sincronizzazione.MappaTabella("Classamento", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblIdentificativo As String = Sincronizzazione.MappaTabella("Identificativo", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblIdentificativi As String = Sincronizzazione.MappaTabella("Identificativi", Sincronizzazione.BancaDati.VariazioniNotaiIci)

        Dim TblEsiti As String = Sincronizzazione.MappaTabella("TipEsitiVoltura", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblDatiGenerali As String = Sincronizzazione.MappaTabella("DatiGenerali", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblIdentificativoDefinitivo As String = Sincronizzazione.MappaTabella("IdentificativoDefinitivo", Sincronizzazione.BancaDati.VariazioniNotaiIci)


        Dim TblUbicazioneCatasto As String = Sincronizzazione.MappaTabella("UbicazioneCatasto", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTipToponimiFabbricati As String = Sincronizzazione.MappaTabella("TipToponimiFabbricati", Sincronizzazione.BancaDati.VariazioniNotaiIci)


        Dim sql, wh As String
        Dim tbl As New DataTable

        ' The innermost list holds the trascrizione_id values of the Nota rows with this IDImport
        ' and NumeroNota. The next line nests it in a WHERE on Trascrizione, giving the
        ' variazione_id list that both UNION branches test with IN. That list holds bare ids,
        ' which is why each branch is also pinned to the IDImport argument.
        wh = Dichiarazioni.DBIci.JoinCode(TblNota, "trascrizione_id", " WHERE IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & " AND NumeroNota=" & Dichiarazioni.DBIci.fStr(Numero), False)
        wh = Dichiarazioni.DBIci.JoinCode(TblTrascrizione, "variazione_id", " WHERE IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & " AND trascrizione_id IN " & wh, False)


        ' ref_immobile is built as IDImport-ref_immobile. This is the same shape as the Lotto key
        ' in NotaOttieniIntestatari and the RefImmobile values in listaImmobili, which lets the
        ' loop at the end match rows. Immobile is the literal 'Terreno' or 'Fabbricato', naming
        ' the branch.
        sql = " SELECT " & TblTerreno & ".IDImport," & Dichiarazioni.DBIci.Concat(TblTerreno & ".IDImport ", "'-'", TblTerreno & ".ref_immobile") & " AS ref_immobile,'' AS Lotto,'Terreno' AS Immobile, " & TblClassamento & ".Categoria, " & TblIdentificativo & ".sezioneCensuaria,"
        ' An empty CodiceEsito gives Esito 'Voltura eseguita' and an empty Descrizione. Any other
        ' code gives an empty Esito and a Descrizione of the code, ' - ' and the TipEsitiVoltura
        ' description; for example, code X with description D yields 'X - D'.
        sql &= TblIdentificativo & ".Foglio, " & TblIdentificativo & ".Numero, " & TblIdentificativo & ".Denominatore, " & TblIdentificativo & ".subalterno, " & TblTerreno & ".CodiceEsito," & Dichiarazioni.DBIci.IIf(TblTerreno & ".CodiceEsito =''", "'Voltura eseguita'", " ''") & " AS Esito,"
        ' Anno is the rightmost four characters of DatiGenerali.DataFinale for the property's
        ' import. Parcels have no address, so Indirizzo is '' to keep the column list aligned with
        ' the building branch.
        sql &= Dichiarazioni.DBIci.IIf(TblTerreno & ".CodiceEsito =''", "''", Dichiarazioni.DBIci.Concat(TblTerreno & ".CodiceEsito", "' - '", TblEsiti & ".Descrizione")) & " AS Descrizione,Right(" & TblDatiGenerali & ".DataFinale,4) AS Anno,'' AS Indirizzo "
        sql &= " FROM (" & TblEsiti
        sql &= " RIGHT JOIN (" & TblClassamento
        sql &= " RIGHT JOIN (" & TblIdentificativo
        sql &= " RIGHT JOIN (" & TblTerreno
        sql &= " LEFT JOIN " & TblImmobili & " ON " & TblTerreno & ".immobili_id = " & TblImmobili & ".immobili_id) "
        sql &= " ON " & TblIdentificativo & ".terreno_id = " & TblTerreno & ".terreno_id) "
        sql &= " ON " & TblClassamento & ".terreno_id = " & TblTerreno & ".terreno_id)"
        sql &= " ON " & TblEsiti & ".ID = " & TblTerreno & ".CodiceEsito) "
        sql &= " LEFT JOIN " & TblDatiGenerali & " ON " & TblImmobili & ".IDImport=" & TblDatiGenerali & ".IDImport "
        ' The IDImport equalities require matching Immobili, Classamento and Identificativo rows
        ' in the same import. A parcel lacking any of these is therefore left out, even though
        ' those tables are outer-joined.
        sql &= " WHERE " & TblImmobili & ".IDImport = " & TblTerreno & ".IDImport "
        sql &= " AND " & TblTerreno & ".IDImport = " & TblClassamento & ".IDImport "
        sql &= " AND " & TblTerreno & ".IDImport = " & TblIdentificativo & ".IDImport"
        sql &= " AND " & TblImmobili & ".variazione_id IN " & wh
        sql &= " AND " & TblTerreno & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport)
        sql &= " UNION"
        ' In the building branch the cadastral key comes from IdentificativoDefinitivo through
        ' Identificativi. Its sezioneUrbana ends up in the sezioneCensuaria column of the result,
        ' because UNION takes names from the first SELECT, and callers read it under that name.
        sql &= " SELECT " & TblFabbricato & ".IDImport," & Dichiarazioni.DBIci.Concat(TblFabbricato & ".IDImport", "'-'", TblFabbricato & ".ref_immobile") & " AS ref_immobile,'' AS Lotto,'Fabbricato' AS Immobile, " & TblClassamento & ".Categoria, " & TblIdentificativoDefinitivo & ".sezioneUrbana, "
        sql &= TblIdentificativoDefinitivo & ".Foglio, " & TblIdentificativoDefinitivo & ".Numero, " & TblIdentificativoDefinitivo & ".Denominatore, " & TblIdentificativoDefinitivo & ".subalterno, " & TblFabbricato & ".CodiceEsito," & Dichiarazioni.DBIci.IIf(TblFabbricato & ".CodiceEsito =''", "'Voltura eseguita'", "''") & " AS Esito,"
        sql &= Dichiarazioni.DBIci.IIf(TblFabbricato & ".CodiceEsito =''", "''", Dichiarazioni.DBIci.Concat(TblFabbricato & ".CodiceEsito", "' - '", TblEsiti & ".Descrizione")) & " AS Descrizione,Right(" & TblDatiGenerali & ".DataFinale,4) AS Anno, "
        ' The address is built from the toponym description (empty when null), a space, the
        ' street, and ' ' plus civico1 only when civico1 is not null. VIA, ROMA and 5 give 'VIA
        ' ROMA 5'; a missing number gives 'VIA ROMA'; a missing toponym gives ' ROMA 5' with a
        ' leading space.
        sql &= Dichiarazioni.DBIci.Concat( _
                            Dichiarazioni.DBIci.IIf(TblTipToponimiFabbricati & ".Descrizione IS NULL", "''", TblTipToponimiFabbricati & ".Descrizione"), "' '", _
                              TblUbicazioneCatasto & ".indirizzo  ", Dichiarazioni.DBIci.IIf("civico1 IS NULL", "''", Dichiarazioni.DBIci.Concat("' '", "civico1"))) & " AS Indirizzo "
        sql &= " FROM (((" & TblIdentificativoDefinitivo
        sql &= " RIGHT JOIN ((" & TblEsiti
        sql &= " RIGHT JOIN (" & TblClassamento
        sql &= " RIGHT JOIN (" & TblFabbricato
        sql &= " LEFT JOIN " & TblImmobili & " ON " & TblFabbricato & ".immobili_id = " & TblImmobili & ".immobili_id) "
        sql &= " ON " & TblClassamento & ".fabbricato_id = " & TblFabbricato & ".fabbricato_id) "
        sql &= " ON " & TblEsiti & ".ID = " & TblFabbricato & ".CodiceEsito) "
        sql &= " LEFT JOIN " & TblIdentificativi & " ON " & TblFabbricato & ".fabbricato_Id = " & TblIdentificativi & ".fabbricato_id) "
        sql &= " ON " & TblIdentificativoDefinitivo & ".identificativi_id = " & TblIdentificativi & ".identificativi_id) "
        sql &= " LEFT JOIN " & TblDatiGenerali & " ON " & TblImmobili & ".IDImport=" & TblDatiGenerali & ".IDImport) "
        sql &= " LEFT JOIN " & TblUbicazioneCatasto & " ON " & TblFabbricato & ".fabbricato_id=" & TblUbicazioneCatasto & ".fabbricato_id) "
        sql &= " LEFT JOIN " & TblTipToponimiFabbricati & " ON " & TblUbicazioneCatasto & ".toponimo=" & TblTipToponimiFabbricati & ".ID "
        sql &= " WHERE " & TblFabbricato & ".IDImport=" & TblIdentificativi & ".IDImport "
        sql &= " AND " & TblIdentificativi & ".IDImport=" & TblIdentificativoDefinitivo & ".IDImport "
        sql &= " AND " & TblImmobili & ".IDImport=" & TblFabbricato & ".IDImport "
        sql &= " AND " & TblFabbricato & ".IDImport=" & TblClassamento & ".IDImport "
        sql &= " AND " & TblFabbricato & ".IDImport=" & TblUbicazioneCatasto & ".IDImport "
        sql &= " AND " & TblImmobili & ".variazione_id IN " & wh
        sql &= " AND " & TblFabbricato & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport)

        Dichiarazioni.DBIci.ExecQry(sql, tbl)

        ' For each property in listaImmobili, Fn.DatatableAggiornaColonne receives ref_immobile as
        ' the column to match against RefImmobile and Lotto as the column to write with the lot.
        ' The string format shared by ref_immobile and RefImmobile is what makes these calls find
        ' their rows.
        For Each immob In listaImmobili
            Fn.DatatableAggiornaColonne(tbl, "ref_immobile", immob.RefImmobile, "Lotto", immob.Lotto)
        Next

        Return tbl

    End Function

    ''' <summary>
    ''' Returns the owners of one deed on both sides, together with their lot grouping. First it
    ''' collects the deed's property keys for buildings and parcels. Then a four-part UNION lists
    ''' natural and legal persons as acquirers (Favore, from Acquisizione) and as transferors
    ''' (Contro, from Cessione) on those properties. filtroCodFiscale narrows the persons by
    ''' substring and filtroRef_immobile narrows the properties by exact value. tblOutIntestatari
    ''' ends up holding the owner rows as processed by SettaLotto, and SettaLotto's list is
    ''' returned.
    ''' </summary>
    Public Function NotaOttieniIntestatari(ByVal IDImport As String, ByVal Numero As String, ByVal filtroCodFiscale As String, ByVal filtroRef_immobile As String, ByRef tblOutIntestatari As DataTable) As List(Of ImmobiliSoggettiTitolari)

        Dim TblTrascrizione As String = Sincronizzazione.MappaTabella("trascrizione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblFabbricato As String = Sincronizzazione.MappaTabella("Fabbricato", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTerreno As String = Sincronizzazione.MappaTabella("Terreno", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblImmobili As String = Sincronizzazione.MappaTabella("immobili", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblNota As String = Sincronizzazione.MappaTabella("Nota", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTitolarita As String = Sincronizzazione.MappaTabella("Titolarita", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblDatiTitolarita As String = Sincronizzazione.MappaTabella("datiTitolarita", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblPersonaFisica As String = Sincronizzazione.MappaTabella("PersonaFisica", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblPersonaGiuridica As String = Sincronizzazione.MappaTabella("PersonaGiuridica", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblAcquisizione As String = Sincronizzazione.MappaTabella("Acquisizione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblCessione As String = Sincronizzazione.MappaTabella("Cessione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTipRegime As String = Sincronizzazione.MappaTabella("TipRegime", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTipCodiciDiritto As String = Sincronizzazione.MappaTabella("TipCodiciDiritto", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblComuni As String = Sincronizzazione.MappaTabella("Comuni", Sincronizzazione.BancaDati.Gallarex)


        Dim sql As String

        ' Property keys are IDImport-ref_immobile strings. Nota, Trascrizione, Immobili and
        ' Fabbricato are each pinned to the IDImport argument and to one another, and NumeroNota
        ' to Numero; the parcel half repeats this with Terreno.
        sql = " SELECT " & Dichiarazioni.DBIci.Concat(TblFabbricato & ".IDImport", "'-'", TblFabbricato & ".ref_immobile") & " AS RefImm " & _
              " FROM (" & TblTrascrizione & _
              " INNER JOIN " & TblNota & " ON " & TblTrascrizione & ".trascrizione_ID = " & TblNota & ".trascrizione_id) " & _
               " INNER JOIN (" & TblImmobili & _
               "  INNER JOIN " & TblFabbricato & " ON " & TblImmobili & ".immobili_id = " & TblFabbricato & ".Immobili_Id) " & _
               " ON " & TblTrascrizione & ".variazione_ID = " & TblImmobili & ".variazione_id " & _
               " WHERE " & TblNota & ".IDImport = " & TblTrascrizione & ".IDImport " & _
                " AND " & TblTrascrizione & ".IDImport = " & TblImmobili & ".IDImport " & _
                "  AND " & TblImmobili & ".IDImport = " & TblFabbricato & ".IDImport " & _
                " AND " & TblNota & ".IDImport = " & Dichiarazioni.DBIci.fNum(IDImport) & _
                " AND " & TblTrascrizione & ".IDImport = " & Dichiarazioni.DBIci.fNum(IDImport) & _
                " AND " & TblImmobili & ".IDImport = " & Dichiarazioni.DBIci.fNum(IDImport) & _
                " AND " & TblFabbricato & ".IDImport = " & Dichiarazioni.DBIci.fNum(IDImport) & _
                " AND " & TblNota & ".NumeroNota= " & Dichiarazioni.DBIci.fStr(Numero)

        ' filtroRef_immobile is compared with the raw ref_immobile, not the composite key, and is
        ' added to each half separately. A blank value keeps every property of the deed.
        If filtroRef_immobile.Trim <> "" Then
            sql &= " AND " & TblFabbricato & ".ref_immobile=" & Dichiarazioni.DB.fStr(filtroRef_immobile)
        End If

        sql &= " UNION " & _
               " SELECT " & Dichiarazioni.DBIci.Concat(TblTerreno & ".IDImport", "'-'", TblTerreno & ".ref_immobile") & " AS RefImm " & _
               " FROM (" & TblTrascrizione & _
                  "   INNER JOIN " & TblNota & " ON " & TblTrascrizione & ".trascrizione_ID = " & TblNota & ".trascrizione_id) " & _
                    "  INNER JOIN (" & TblImmobili & _
                     "   INNER JOIN " & TblTerreno & " ON " & TblImmobili & ".immobili_id = " & TblTerreno & ".Immobili_Id) " & _
                      "  ON " & TblTrascrizione & ".variazione_ID = " & TblImmobili & ".variazione_id " & _
                       " WHERE " & TblNota & ".IDImport=" & TblTrascrizione & ".IDImport " & _
                       " AND " & TblTrascrizione & ".IDImport=" & TblImmobili & ".IDImport " & _
                       " AND " & TblImmobili & ".IDImport=" & TblTerreno & ".IDImport " & _
                       " AND " & TblNota & ".IDImport = " & Dichiarazioni.DBIci.fNum(IDImport) & _
                     " AND " & TblTrascrizione & ".IDImport = " & Dichiarazioni.DBIci.fNum(IDImport) & _
                     " AND " & TblImmobili & ".IDImport = " & Dichiarazioni.DBIci.fNum(IDImport) & _
                     " AND " & TblTerreno & ".IDImport = " & Dichiarazioni.DBIci.fNum(IDImport) & _
                     " AND " & TblNota & ".NumeroNota= " & Dichiarazioni.DBIci.fStr(Numero)

        If filtroRef_immobile.Trim <> "" Then
            sql &= " AND " & TblTerreno & ".ref_immobile=" & Dichiarazioni.DB.fStr(filtroRef_immobile)
        End If

        ' For a moment tblOutIntestatari holds only the property keys. JoinResults turns them into
        ' the list used after IN in each owner SELECT below, and the table is then replaced by a
        ' new one holding the owner rows.
        tblOutIntestatari = New DataTable
        Dichiarazioni.DBIci.ExecQry(sql, tblOutIntestatari)

        Dim elencoRefImmobili As String = Dichiarazioni.DBIci.JoinResults(tblOutIntestatari, True)

        ' This branch lists acquirers who are natural persons, labelled 'Favore'. Lotto is the
        ' property key, tested against elencoRefImmobili. Possesso is the share numerator over
        ' denominator, with ValueIfNull defaults of 0 and 1, divided by 10.0 and passed to fPercR;
        ' 1/2 gives 0.05 before fPercR. Diritto and Regime are looked up with LEFT JOIN, so an
        ' unknown code leaves them null instead of dropping the row.
        sql = "SELECT " & Dichiarazioni.DBIci.Concat(TblTitolarita & ".IDImport", "'-'", TblTitolarita & ".ref_immobile") & " AS Lotto," & TblPersonaFisica & ".IDImport, " & TblPersonaFisica & ".soggetto_id,'Persona fisica' AS Tipo," & TblPersonaFisica & ".CodiceFiscale , " & _
                Dichiarazioni.DBIci.Concat(TblPersonaFisica & ".Cognome", "' '", TblPersonaFisica & ".Nome") & " AS Denominazione,'Favore' AS Titolarita," & TblTipCodiciDiritto & ".Descrizione AS Diritto," & Dichiarazioni.DBIci.fPercR("(" & Dichiarazioni.DBIci.fCnDbl(Dichiarazioni.DBIci.ValueIfNull(TblAcquisizione & ".QuotaNumeratore", "0", True)) & "/" & Dichiarazioni.DBIci.fCnDbl(Dichiarazioni.DBIci.ValueIfNull(TblAcquisizione & ".QuotaDenominatore", "1", True)) & ")/10.0") & " AS Possesso, " & TblTipRegime & ".Descrizione AS Regime," & TblPersonaFisica & ".Cognome AS CognomeRicerca," & TblPersonaFisica & ".Nome AS NomeRicerca," & TblPersonaFisica & ".datanascita," & TblPersonaFisica & ".luogonascita AS luogonascitasede " & _
            " FROM ((((" & TblDatiTitolarita & _
                "   INNER JOIN (" & TblTitolarita & _
                   "   INNER JOIN " & TblAcquisizione & " ON " & TblTitolarita & ".titolarita_id = " & TblAcquisizione & ".titolarita_id) " & _
                    "  ON " & TblDatiTitolarita & ".datiTitolarita_id = " & TblTitolarita & ".datiTitolarita_id) " & _
                     "  INNER JOIN " & TblPersonaFisica & " ON " & TblDatiTitolarita & ".soggetto_id = " & TblPersonaFisica & ".soggetto_id) " & _
                     " LEFT JOIN " & TblTipCodiciDiritto & " ON " & TblAcquisizione & ".CodiceDiritto=" & TblTipCodiciDiritto & ".ID)" & _
                      " LEFT JOIN " & TblTipRegime & " ON " & TblAcquisizione & ".regime=" & TblTipRegime & ".ID)" & _
                      " LEFT JOIN " & TblComuni & " ON " & TblPersonaFisica & ".LuogoNascita = " & TblComuni & ".codice_catastale " & _
            " WHERE " & TblAcquisizione & ".IDImport=" & TblTitolarita & ".IDImport " & _
             " AND " & TblTitolarita & ".IDImport=" & TblDatiTitolarita & ".IDImport  " & _
              " AND " & TblDatiTitolarita & ".IDImport=" & TblPersonaFisica & ".IDImport " & _
              " AND " & TblTitolarita & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
              " AND " & TblDatiTitolarita & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
              " AND " & TblPersonaFisica & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
              " AND " & TblAcquisizione & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
              " AND  " & Dichiarazioni.DBIci.Concat(TblTitolarita & ".IDImport", "'-'", TblTitolarita & ".ref_immobile") & " IN " & elencoRefImmobili

        ' The fiscal code filter belongs to the WHERE of one SELECT, so it is appended after each
        ' of the four branches separately. A blank filter keeps every owner.
        If filtroCodFiscale.Trim <> "" Then
            sql &= " AND " & TblPersonaFisica & ".CodiceFiscale LIKE " & Dichiarazioni.DBIci.fStr("%" & filtroCodFiscale & "%")
        End If

        ' This branch lists transferors who are natural persons, labelled 'Contro'. It has the
        ' same shape with Cessione in place of Acquisizione, so a person giving up a share appears
        ' with that share as Possesso.
        sql &= " UNION " & _
                "  SELECT " & Dichiarazioni.DBIci.Concat(TblTitolarita & ".IDImport", "'-'", TblTitolarita & ".ref_immobile") & " AS Lotto," & TblPersonaFisica & ".IDImport, " & TblPersonaFisica & ".soggetto_id,'Persona fisica' AS Tipo," & TblPersonaFisica & ".CodiceFiscale , " & _
                Dichiarazioni.DBIci.Concat(TblPersonaFisica & ".Cognome", "' '", TblPersonaFisica & ".Nome") & " AS Denominazione,'Contro' AS Titolarita," & TblTipCodiciDiritto & ".Descrizione AS Diritto," & _
                Dichiarazioni.DBIci.fPercR("(" & Dichiarazioni.DBIci.fCnDbl(Dichiarazioni.DBIci.ValueIfNull(TblCessione & ".QuotaNumeratore", "0", True)) & "/" & Dichiarazioni.DBIci.fCnDbl(Dichiarazioni.DBIci.ValueIfNull(TblCessione & ".QuotaDenominatore", "1", True)) & ")/10.0") & " AS Possesso," & TblTipRegime & ".Descrizione AS Regime," & TblPersonaFisica & ".Cognome AS CognomeRicerca," & TblPersonaFisica & ".Nome AS " & _
                " NomeRicerca," & TblPersonaFisica & ".datanascita," & TblPersonaFisica & ".luogonascita AS luogonascitasede " & _
                " FROM ((((" & TblDatiTitolarita & _
                  "   INNER JOIN (" & TblTitolarita & _
                    " INNER JOIN " & TblCessione & " ON " & TblTitolarita & ".titolarita_id = " & TblCessione & ".titolarita_id) " & _
                     "  ON " & TblDatiTitolarita & ".datiTitolarita_id = " & TblTitolarita & ".datiTitolarita_id) " & _
                      "  INNER JOIN " & TblPersonaFisica & " ON " & TblDatiTitolarita & ".soggetto_id = " & TblPersonaFisica & ".soggetto_id) " & _
                        " LEFT JOIN " & TblTipCodiciDiritto & " ON " & TblCessione & ".CodiceDiritto=" & TblTipCodiciDiritto & ".ID)" & _
                        " LEFT JOIN " & TblTipRegime & " ON " & TblCessione & ".regime=" & TblTipRegime & ".ID) " & _
                         " LEFT JOIN " & TblComuni & " ON " & TblPersonaFisica & ".LuogoNascita = " & TblComuni & ".codice_catastale " & _
                         " WHERE " & TblCessione & ".IDImport=" & TblTitolarita & ".IDImport " & _
                         " AND " & TblTitolarita & ".IDImport=" & TblDatiTitolarita & ".IDImport  " & _
                         " AND " & TblDatiTitolarita & ".IDImport=" & TblPersonaFisica & ".IDImport " & _
                         " AND " & TblTitolarita & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                         " AND " & TblDatiTitolarita & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                         " AND " & TblPersonaFisica & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                         " AND " & TblCessione & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                         " AND " & Dichiarazioni.DBIci.Concat(TblTitolarita & ".IDImport", "'-'", TblTitolarita & ".ref_immobile") & " IN " & elencoRefImmobili
        If filtroCodFiscale.Trim <> "" Then
            sql &= " AND " & TblPersonaFisica & ".CodiceFiscale LIKE " & Dichiarazioni.DBIci.fStr("%" & filtroCodFiscale & "%")
        End If

        ' This branch lists legal persons as acquirers. They have no first name or birth date, so
        ' NomeRicerca and datanascita are ''. CognomeRicerca repeats Denominazione and
        ' luogonascitasede carries Sede, which keeps the column list aligned with the
        ' natural-person SELECTs.
        sql &= " UNION " & _
                " SELECT " & Dichiarazioni.DBIci.Concat(TblTitolarita & ".IDImport", "'-'", TblTitolarita & ".ref_immobile") & " AS Lotto," & TblPersonaGiuridica & ".IDImport, " & TblPersonaGiuridica & ".soggetto_id,'Persona giuridica' AS Tipo," & TblPersonaGiuridica & ".CodiceFiscale," & TblPersonaGiuridica & ".Denominazione , 'Favore' AS Titolarita," & TblTipCodiciDiritto & ".Descrizione AS Diritto," & Dichiarazioni.DBIci.fPercR("(" & Dichiarazioni.DBIci.fCnDbl(Dichiarazioni.DB.ValueIfNull(TblAcquisizione & ".QuotaNumeratore", "0", True)) & "/" & Dichiarazioni.DBIci.fCnDbl(Dichiarazioni.DB.ValueIfNull(TblAcquisizione & ".QuotaDenominatore", "1", True)) & ")/10.0") & " AS Possesso," & TblTipRegime & ".Descrizione AS Regime," & TblPersonaGiuridica & ".Denominazione AS CognomeRicerca,'' AS NomeRicerca,'' as datanascita," & TblPersonaGiuridica & ".Sede as luogonascitasede" & _
                " FROM ((((" & TblDatiTitolarita & _
                  "   INNER JOIN (" & TblTitolarita & _
                    "   INNER JOIN " & TblAcquisizione & " ON " & TblTitolarita & ".titolarita_id = " & TblAcquisizione & ".titolarita_id) " & _
                     "  ON " & TblDatiTitolarita & ".datiTitolarita_id = " & TblTitolarita & ".datiTitolarita_id) " & _
                      "  INNER JOIN " & TblPersonaGiuridica & " ON " & TblDatiTitolarita & ".soggetto_id = " & TblPersonaGiuridica & ".soggetto_id) " & _
                        " LEFT JOIN " & TblTipCodiciDiritto & " ON " & TblAcquisizione & ".CodiceDiritto=" & TblTipCodiciDiritto & ".ID)" & _
                         " LEFT JOIN " & TblTipRegime & " ON " & TblAcquisizione & ".regime=" & TblTipRegime & ".ID) " & _
                          " LEFT JOIN " & TblComuni & " ON " & TblPersonaGiuridica & ".Sede = " & TblComuni & ".codice_catastale " & _
                " WHERE " & TblAcquisizione & ".IDImport=" & TblTitolarita & ".IDImport " & _
                " AND " & TblTitolarita & ".IDImport=" & TblDatiTitolarita & ".IDImport  " & _
                " AND " & TblDatiTitolarita & ".IDImport=" & TblPersonaGiuridica & ".IDImport " & _
                " AND " & TblTitolarita & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                " AND " & TblDatiTitolarita & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                " AND " & TblPersonaGiuridica & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                " AND " & TblAcquisizione & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                " AND " & Dichiarazioni.DBIci.Concat(TblTitolarita & ".IDImport", "'-'", TblTitolarita & ".ref_immobile") & " IN " & elencoRefImmobili
        If filtroCodFiscale.Trim <> "" Then
            sql &= " AND " & TblPersonaGiuridica & ".CodiceFiscale LIKE " & Dichiarazioni.DBIci.fStr("%" & filtroCodFiscale & "%")
        End If


        ' This branch lists legal persons as transferors, the 'Contro' counterpart of the previous
        ' SELECT, with shares taken from Cessione.
        sql &= " UNION " & _
               " SELECT " & Dichiarazioni.DBIci.Concat(TblTitolarita & ".IDImport", "'-'", TblTitolarita & ".ref_immobile") & " AS Lotto," & TblPersonaGiuridica & ".IDImport, " & TblPersonaGiuridica & ".soggetto_id,'Persona giuridica' AS Tipo," & TblPersonaGiuridica & ".CodiceFiscale," & TblPersonaGiuridica & ".Denominazione, 'Contro' AS Titolarita," & TblTipCodiciDiritto & ".Descrizione AS Diritto," & _
               Dichiarazioni.DBIci.fPercR("(" & Dichiarazioni.DBIci.fCnDbl(Dichiarazioni.DBIci.ValueIfNull(TblCessione & ".QuotaNumeratore", "0", True)) & "/" & Dichiarazioni.DBIci.fCnDbl(Dichiarazioni.DBIci.ValueIfNull(TblCessione & ".QuotaDenominatore", "1", True)) & ")/10.0") & " AS Possesso," & TblTipRegime & ".Descrizione AS Regime," & TblPersonaGiuridica & ".Denominazione AS CognomeRicerca,'' AS NomeRicerca,'' as datanascita," & TblPersonaGiuridica & ".Sede as luogonascitasede" & _
               " FROM ((((" & TblDatiTitolarita & _
                "   INNER JOIN (" & TblTitolarita & _
                " INNER JOIN " & TblCessione & " ON " & TblTitolarita & ".titolarita_id = " & TblCessione & ".titolarita_id) " & _
                 "  ON " & TblDatiTitolarita & ".datiTitolarita_id = " & TblTitolarita & ".datiTitolarita_id) " & _
                  "  INNER JOIN " & TblPersonaGiuridica & " ON " & TblDatiTitolarita & ".soggetto_id = " & TblPersonaGiuridica & ".soggetto_id) " & _
                   " LEFT JOIN " & TblTipCodiciDiritto & " ON " & TblCessione & ".CodiceDiritto=" & TblTipCodiciDiritto & ".ID)" & _
                   " LEFT JOIN " & TblTipRegime & " ON " & TblCessione & ".regime=" & TblTipRegime & ".ID) " & _
                    " LEFT JOIN " & TblComuni & " ON " & TblPersonaGiuridica & ".Sede = " & TblComuni & ".codice_catastale " & _
                     " WHERE  " & TblCessione & ".IDImport=" & TblTitolarita & ".IDImport " & _
                                 " AND " & TblTitolarita & ".IDImport=" & TblDatiTitolarita & ".IDImport  " & _
                                 " AND " & TblDatiTitolarita & ".IDImport=" & TblPersonaGiuridica & ".IDImport " & _
                                 " AND " & TblTitolarita & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                                 " AND " & TblDatiTitolarita & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                                 " AND " & TblPersonaGiuridica & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                                 " AND " & TblTitolarita & ".IDImport=" & Dichiarazioni.DBIci.fNum(IDImport) & _
                                 " AND " & Dichiarazioni.DBIci.Concat(TblTitolarita & ".IDImport", "'-'", TblTitolarita & ".ref_immobile") & " IN " & elencoRefImmobili

        If filtroCodFiscale.Trim <> "" Then
            sql &= " AND " & TblPersonaGiuridica & ".CodiceFiscale LIKE " & Dichiarazioni.DBIci.fStr("%" & filtroCodFiscale & "%")
        End If

        ' ORDER BY 1,5 sorts the whole UNION by Lotto, then by CodiceFiscale, the fifth column.
        ' SettaLotto numbers lots in the order properties first appear, and RicercaCodiceFiscale
        ' keeps the values of the last row, so both depend on this ordering.
        sql &= " ORDER BY 1,5"

        tblOutIntestatari = New DataTable
        Dichiarazioni.DBIci.ExecQry(sql, tblOutIntestatari)

        Return SettaLotto(tblOutIntestatari)


    End Function

    ''' <summary>
    ''' Groups owner rows by property and assigns lot numbers. Each row becomes a TitolaritaSoggetto
    ''' (subject, Favore or Contro, share) added to the ImmobiliSoggettiTitolari whose RefImmobile
    ''' equals the row's Lotto key, created on first sight, so list order follows tbl. A second pass
    ''' numbers the properties and rewrites tbl. The Lotto column changes from the property key to
    ''' the lot number, and rows of properties that join an existing lot are deleted.
    ''' </summary>
    Public Function SettaLotto(ByRef tbl As DataTable) As List(Of ImmobiliSoggettiTitolari)

        Dim tblIntestatari As New List(Of ImmobiliSoggettiTitolari)
        'Aggrego la tabella su immobiile creando la lista
        For Each rw As DataRow In tbl.Rows
            Dim tit As New TitolaritaSoggetto
            tit.SoggettoID = rw("soggetto_id").ToString
            tit.Titolarita = rw("Titolarita").ToString
            tit.Quota = rw("Possesso").ToString

            ' CercaImmobile returns -1 when no entry has this key yet; a new
            ' ImmobiliSoggettiTitolari is created only to make the call.
            Dim idxImmob As Integer = New ImmobiliSoggettiTitolari().CercaImmobile(tblIntestatari, rw("Lotto").ToString)
            If idxImmob = -1 Then
                Dim immob As New ImmobiliSoggettiTitolari
                immob.ElencoTitolarita.Add(tit)
                immob.RefImmobile = rw("Lotto").ToString
                tblIntestatari.Add(immob)
            Else
                tblIntestatari(idxImmob).ElencoTitolarita.Add(tit)
            End If
        Next

        'Imposto l'indentificativo Univioxo
        Dim idLotto As Integer = 0
        ' In the numbering pass, idLotto increases only for properties that get a new lot, so the
        ' lots assigned are 1, 2, 3 and so on without gaps.
        For i = 0 To tblIntestatari.Count - 1

            ' When OttieniLottoImmobileStessaTitolarita returns '', the property gets the next
            ' number and its rows in tbl have Lotto set to it. Otherwise the property adopts the
            ' returned lot and its rows are removed from tbl. With properties A, B and C and
            ' return values '', '' and '1', A gets 1, B gets 2, C gets 1, and C's owner rows
            ' disappear from tbl.
            Dim lt As String = New ImmobiliSoggettiTitolari().OttieniLottoImmobileStessaTitolarita(tblIntestatari, i)
            If lt = "" Then
                idLotto += 1
                lt = idLotto.ToString
                Fn.DatatableAggiornaColonne(tbl, "Lotto", tblIntestatari(i).RefImmobile, "Lotto", lt)
            Else
                Fn.DatatableEliminaRighe(tbl, "Lotto", tblIntestatari(i).RefImmobile)
            End If

            ' The lot is stored on the list entry in both cases. NotaOttieniImmobili later reads
            ' RefImmobile and Lotto from these entries.
            tblIntestatari(i).Lotto = lt

        Next
        Return tblIntestatari

    End Function

    ''' <summary>
    ''' Lists, for one property, the owners named in every deed that touches it. ImmobileNoteRicerca
    ''' supplies the deeds for the import and immobili_id. NotaOttieniIntestatari is then called for
    ''' each deed with ref_immobile as its filter, and its owner rows pass through the titolarita
    ''' filter. The list that NotaOttieniIntestatari returns is not kept here; only the ByRef table
    ''' is read.
    ''' </summary>
    Public Function FabbricatoOttieniIntestatari(idimport As String, immobiliId As String, ref_immobile As String, filtroTitolarita As FiltroTitolaritaValori) As DataTable

        Dim tblRes As New DataTable
        tblRes.Columns.Add("Anno", GetType(String))
        tblRes.Columns.Add("CF", GetType(String))
        tblRes.Columns.Add("Denominazione", GetType(String))
        tblRes.Columns.Add("Titolarita", GetType(String))
        tblRes.Columns.Add("Nota", GetType(String))
        tblRes.Columns.Add("Possesso", GetType(String))
        tblRes.Columns.Add("Cognome", GetType(String))
        tblRes.Columns.Add("Nome", GetType(String))
        tblRes.Columns.Add("DataAtto", GetType(String))
        tblRes.Columns.Add("DataNascita", GetType(String))
        tblRes.Columns.Add("ComuneNascitaSede", GetType(String))


        Dim tblNote As DataTable = ImmobileNoteRicerca(idimport, immobiliId)
        ' rw has no As clause and DataRowCollection is not generic, so rw is typed as Object. The
        ' rw("...") lookups are therefore resolved late, at run time.
        For Each rw In tblNote.Rows

            Dim Intestatari As New DataTable

            Me.NotaOttieniIntestatari(rw("IDImport"), rw("NumeroNota"), "", ref_immobile, Intestatari)
            For Each rwInt As DataRow In Intestatari.Rows

                Dim valido As Boolean = False
                ' Tutti accepts every row. Favore and Contro compare the lower-cased Titolarita
                ' with 'favore' or 'contro', matching the literal labels the owner query writes.
                Select Case filtroTitolarita
                    Case ICI.FiltroTitolaritaValori.Contro
                        If rwInt("Titolarita").ToString.ToLower = "contro" Then
                            valido = True
                        End If
                    Case ICI.FiltroTitolaritaValori.Favore
                        If rwInt("Titolarita").ToString.ToLower = "favore" Then
                            valido = True
                        End If
                    Case ICI.FiltroTitolaritaValori.Tutti
                        valido = True

                End Select

                If valido = True Then
                    ' Values are added by position, so their order must follow the eleven columns
                    ' declared above. Anno, NumeroNota and DataAtto come from the deed row and the
                    ' rest from the owner row.
                    tblRes.Rows.Add(rw("Anno").ToString, rwInt("CodiceFiscale").ToString, rwInt("Denominazione").ToString, rwInt("Titolarita").ToString, rw("NumeroNota").ToString, rwInt("Possesso").ToString, rwInt("CognomeRicerca").ToString, rwInt("NomeRicerca").ToString, rw("DataAtto").ToString, rwInt("datanascita").ToString, rwInt("luogonascitasede").ToString)
                End If
            Next

        Next


        Return tblRes

    End Function

    ''' <summary>
    ''' Returns the distinct deeds whose variation includes property immobili_id in import idimport,
    ''' with year, formatted act date, outcome code and description. The IDImport chain in WHERE
    ''' requires Trascrizione, Variazione and Immobili rows in the same import, so deeds lacking
    ''' them do not appear despite the outer joins. The IDImport and NumeroNota columns feed
    ''' NotaOttieniIntestatari, and Anno and DataAtto are read by FabbricatoOttieniIntestatari.
    ''' </summary>
    Public Function ImmobileNoteRicerca(idimport As String, immobiliId As String) As DataTable

        Dim tbl As New DataTable
        Dim sql As String


        Dim TblVariazione As String = Sincronizzazione.MappaTabella("variazione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTrascrizione As String = Sincronizzazione.MappaTabella("trascrizione", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblNota As String = Sincronizzazione.MappaTabella("Nota", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblImmobili As String = Sincronizzazione.MappaTabella("immobili", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTipEsitoNota As String = Sincronizzazione.MappaTabella("TipEsitoNota", Sincronizzazione.BancaDati.VariazioniNotaiIci)

        ' Anno is the year of Nota.Anno after fCnDate conversion. DISTINCT keeps a deed to one row
        ' when its variation lists several properties, since the filter below keeps only one
        ' immobili_id.
        sql = " SELECT DISTINCT " & TblNota & ".TipoNota, " & TblNota & ".NumeroNota, " & TblNota & ".ProgressivoNota, " & Dichiarazioni.DB.Year(Dichiarazioni.DB.fCnDate(TblNota & ".Anno")) & " AS Anno, " & Dichiarazioni.DB.FormatDateDDMMYYYY(TblNota & ".DataValiditaAtto") & " AS DataAtto, " & TblNota & ".EsitoNota, " & TblTipEsitoNota & ".Descrizione," & TblNota & ".IDImport " & _
              " FROM ((" & TblVariazione & " RIGHT JOIN (" & TblTrascrizione & " RIGHT JOIN " & TblNota & " ON " & TblTrascrizione & ".trascrizione_ID = " & TblNota & ".trascrizione_id) " & _
              " ON " & TblVariazione & ".variazione_id = " & TblTrascrizione & ".variazione_ID) " & _
               " LEFT JOIN " & TblImmobili & " ON " & TblVariazione & ".variazione_id = " & TblImmobili & ".variazione_id) " & _
               " LEFT JOIN " & TblTipEsitoNota & " ON " & TblNota & ".EsitoNota = " & TblTipEsitoNota & ".ID " & _
               " WHERE " & TblNota & ".IDImport=" & TblTrascrizione & ".IDImport " & _
               " And " & TblTrascrizione & ".IDImport=" & TblVariazione & ".IDImport " & _
               " And " & TblVariazione & ".IDImport=" & TblImmobili & ".IDImport"

        sql &= " AND " & TblImmobili & ".IDImport=" & Dichiarazioni.DB.fNum(idimport)
        sql &= " AND " & TblImmobili & ".immobili_id=" & Dichiarazioni.DB.fNum(immobiliId)

        Dichiarazioni.DB.ExecQry(sql, tbl)
        Return tbl

    End Function

    ''' <summary>
    ''' Searches land parcels by optional cadastral key, type, quality, flow codes and flow year. It
    ''' returns distinct rows ordered by section, sheet, number and subalterno. Each filter applies
    ''' only when its argument is not empty. Only codiceFlusso is trimmed first, so for the other
    ''' arguments a single space still adds a filter that compares against ' '.
    ''' </summary>
    Public Function TerrenoRicerca(sezione As String, foglio As String, numero As String, subalterno As String, tipologia As String, qualita As String, annoflusso As String, codiceFlusso As String) As DataTable

        Dim tblRes As New DataTable
        Dim sql As String


        Dim TblClassamento As String = Sincronizzazione.MappaTabella("Classamento", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblIdentificativo As String = Sincronizzazione.MappaTabella("identificativo", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTerreno As String = Sincronizzazione.MappaTabella("Terreno", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTipQualitaTerreni As String = Sincronizzazione.MappaTabella("TipQualitaTerreni", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTipTipologieTerreni As String = Sincronizzazione.MappaTabella("TipTipologieTerreni", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblDatiGenerali As String = Sincronizzazione.MappaTabella("DatiGenerali", Sincronizzazione.BancaDati.VariazioniNotaiIci)

        ' IDref_immobile is IDImport-ref_immobile and Periodo is month-year text of DataIniziale.
        ' The trailing columns (sezioneUrbana, Indirizzo, Categoria, Rendita and FlagImmobile '1',
        ' equal to FLAG_IMMOBILE_TERRENO) give parcel rows column names also used by
        ' FabbricatoRicerca, whose rows carry FlagImmobile '3'.
        sql = " SELECT DISTINCT " & TblTerreno & ".IDImport, " & TblTerreno & ".ref_immobile," & Dichiarazioni.DB.Concat(TblTerreno & ".IDImport", "'-'", TblTerreno & ".ref_immobile") & " AS IDref_immobile," & Dichiarazioni.DB.FormatDateMMYYYY(TblDatiGenerali & ".DataIniziale") & " AS Periodo, " & TblTerreno & ".TipologiaImmobile, " & TblTipTipologieTerreni & ".Descrizione AS DescrizioneTipologia, " & TblIdentificativo & ".sezioneCensuaria, " & TblIdentificativo & ".Foglio, " & TblIdentificativo & ".Numero," & TblIdentificativo & ".denominatore, " & TblIdentificativo & ".subalterno, " & TblClassamento & ".Qualita, " & TblTipQualitaTerreni & ".Descrizione AS DescrizioneQualita," & TblTerreno & ".immobili_id, " & TblIdentificativo & ".sezioneCensuaria AS sezioneUrbana, " & TblIdentificativo & ".Foglio, " & TblIdentificativo & ".Numero, " & TblIdentificativo & ".subalterno,'' AS Indirizzo,'' AS Categoria,'' AS Rendita ,'1' AS FlagImmobile " & _
            " FROM ((( " & TblClassamento & " RIGHT JOIN (" & TblIdentificativo & " RIGHT JOIN " & TblTerreno & " ON " & TblIdentificativo & ".terreno_id = " & TblTerreno & ".terreno_id) " & _
            " ON " & TblClassamento & ".terreno_id = " & TblTerreno & ".terreno_id) " & _
            " LEFT JOIN " & TblTipQualitaTerreni & " ON " & TblClassamento & ".Qualita = " & TblTipQualitaTerreni & ".Qualita) " & _
            " LEFT JOIN " & TblTipTipologieTerreni & " ON " & TblTerreno & ".TipologiaImmobile = " & TblTipTipologieTerreni & ".Tipologia) " & _
            " LEFT JOIN " & TblDatiGenerali & " ON " & TblTerreno & ".IDImport=" & TblDatiGenerali & ".IDImport  " & _
            " WHERE " & TblTerreno & ".[IDImport]=" & TblClassamento & ".[IDImport] And " & TblTerreno & ".[IDImport]=" & TblIdentificativo & ".[IDImport]"

        ' The cadastral, type and quality filters are exact equalities on fStr-quoted text, so
        ' '12' does not match a stored '012'.
        If sezione <> "" Then
            sql &= " AND " & TblIdentificativo & ".sezioneCensuaria=" & Dichiarazioni.DB.fStr(sezione)
        End If
        If foglio <> "" Then
            sql &= " AND " & TblIdentificativo & ".Foglio=" & Dichiarazioni.DB.fStr(foglio)
        End If
        If numero <> "" Then
            sql &= " AND " & TblIdentificativo & ".Numero=" & Dichiarazioni.DB.fStr(numero)
        End If
        If subalterno <> "" Then
            sql &= " AND " & TblIdentificativo & ".subalterno=" & Dichiarazioni.DB.fStr(subalterno)
        End If
        If tipologia <> "" Then
            sql &= " AND " & TblTerreno & ".TipologiaImmobile=" & Dichiarazioni.DB.fStr(tipologia)
        End If
        If qualita <> "" Then
            sql &= " AND " & TblClassamento & ".Qualita=" & Dichiarazioni.DB.fStr(qualita)
        End If
        ' codiceFlusso is a comma-separated list of import ids. ElencoNumerico keeps only the
        ' integers; if none parse, the clause becomes IN (NULL), which matches no row.
        If codiceFlusso.Trim <> "" Then
            sql &= " AND " & TblTerreno & ".IDImport IN (" & ElencoNumerico(codiceFlusso) & ")"
        End If
        ' The year is compared with characters 5 to 8 of DatiGenerali.DataIniziale, the same test
        ' IntestatarioInizializzaChiavi uses.
        If annoflusso <> "" Then
            sql &= " AND " & Dichiarazioni.DB.Mid(TblDatiGenerali & ".DataIniziale", "5", "4") & "=" & Dichiarazioni.DB.fStr(annoflusso)
        End If

        sql &= " ORDER BY " & TblIdentificativo & ".sezioneCensuaria," & TblIdentificativo & ".Foglio," & TblIdentificativo & ".Numero," & TblIdentificativo & ".subalterno"

        Dichiarazioni.DB.ExecQry(sql, tblRes)

        Return tblRes


    End Function

    ''' <summary>
    ''' Searches buildings by optional cadastral key, category, address, flow codes and flow year.
    ''' It returns distinct rows ordered by urban section, sheet, number and subalterno. The WHERE
    ''' IDImport equalities require Classamento, Identificativi, IdentificativoDefinitivo and
    ''' UbicazioneNota rows in the building's import, so a building lacking any of them is not
    ''' returned despite the outer joins.
    ''' </summary>
    Public Function FabbricatoRicerca(sezione As String, foglio As String, numero As String, subalterno As String, categoria As String, indirizzo As String, annoflusso As String, filtroCodiceFlusso As String) As DataTable

        Dim tblRes As New DataTable

        Dim sql As String

        Dim TblFabbricato As String = Sincronizzazione.MappaTabella("Fabbricato", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTipToponimiFabbricati As String = Sincronizzazione.MappaTabella("TipToponimiFabbricati", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblClassamento As String = Sincronizzazione.MappaTabella("Classamento", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblIdentificativoDefinitivo As String = Sincronizzazione.MappaTabella("IdentificativoDefinitivo", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblIdentificativi As String = Sincronizzazione.MappaTabella("identificativi", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblTipCategorieFabbricati As String = Sincronizzazione.MappaTabella("TipCategorieFabbricati", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblUbicazioneNota As String = Sincronizzazione.MappaTabella("UbicazioneNota", Sincronizzazione.BancaDati.VariazioniNotaiIci)
        Dim TblDatiGenerali As String = Sincronizzazione.MappaTabella("DatiGenerali", Sincronizzazione.BancaDati.VariazioniNotaiIci)


        ' Rendita is RenditaEuro converted to a number and divided by 100 when it is numeric,
        ' otherwise ''; '12345' becomes 123.45. Indirizzo joins toponym, street and civico1 from
        ' UbicazioneNota, and FlagImmobile '3' equals FLAG_IMMOBILE_FABBRICATO.
        sql = " SELECT DISTINCT " & TblFabbricato & ".IDImport, " & TblFabbricato & ".ref_immobile," & Dichiarazioni.DB.Concat(TblFabbricato & ".IDImport", "'-'", TblFabbricato & ".ref_immobile") & " AS IDref_immobile," & Dichiarazioni.DB.FormatDateMMYYYY(TblDatiGenerali & ".DataIniziale") & " AS Periodo, " & TblClassamento & ".Categoria, " & Dichiarazioni.DB.IIf(Dichiarazioni.DB.IsNumeric(TblClassamento & ".RenditaEuro"), Dichiarazioni.DB.fCnDbl(TblClassamento & ".RenditaEuro") & " / 100", "''") & " AS Rendita," & TblTipCategorieFabbricati & ".Descrizione," & TblIdentificativoDefinitivo & ".sezioneUrbana, " & TblIdentificativoDefinitivo & ".Foglio, " & TblIdentificativoDefinitivo & ".Numero," & TblIdentificativoDefinitivo & ".Subalterno, " & Dichiarazioni.DB.Concat(TblTipToponimiFabbricati & ".Descrizione", "' '", TblUbicazioneNota & ".Indirizzo", "' '", TblUbicazioneNota & ".civico1") & " AS Indirizzo," & TblFabbricato & ".immobili_id,'3' AS FlagImmobile " & _
            " FROM (" & TblTipToponimiFabbricati & _
            " RIGHT JOIN (((" & TblClassamento & _
            " RIGHT JOIN (" & TblIdentificativoDefinitivo & " RIGHT JOIN (" & TblFabbricato & "  LEFT JOIN " & TblIdentificativi & " ON " & TblFabbricato & ".fabbricato_Id = " & TblIdentificativi & ".fabbricato_id)  ON " & TblIdentificativoDefinitivo & ".identificativi_id = " & TblIdentificativi & ".identificativi_id) " & _
            " ON " & TblClassamento & ".fabbricato_id = " & TblFabbricato & ".fabbricato_Id)  LEFT JOIN  " & TblTipCategorieFabbricati & " ON " & TblClassamento & ".Categoria = " & TblTipCategorieFabbricati & ".ID)  LEFT JOIN " & TblUbicazioneNota & " ON " & TblFabbricato & ".fabbricato_Id = " & TblUbicazioneNota & ".fabbricato_id) " & _
            " ON " & TblTipToponimiFabbricati & ".ID = " & TblUbicazioneNota & ".toponimo)" & _
            " LEFT JOIN " & TblDatiGenerali & " ON " & TblFabbricato & ".IDImport=" & TblDatiGenerali & ".IDImport " & _
            " WHERE " & TblFabbricato & ".IDImport=" & TblClassamento & ".IDImport " & _
            " AND " & TblFabbricato & ".IDImport=" & TblIdentificativi & ".IDImport " & _
            " AND " & TblIdentificativi & ".IDImport=" & TblIdentificativoDefinitivo & ".IDImport " & _
            " AND " & TblFabbricato & ".IDImport=" & TblUbicazioneNota & ".IDImport"

        If sezione <> "" Then
            sql &= " AND " & TblIdentificativoDefinitivo & ".sezioneUrbana=" & Dichiarazioni.DB.fStr(sezione)
        End If
        If foglio <> "" Then
            sql &= " AND " & TblIdentificativoDefinitivo & ".Foglio=" & Dichiarazioni.DB.fStr(foglio)
        End If
        If numero <> "" Then
            sql &= " AND " & TblIdentificativoDefinitivo & ".Numero=" & Dichiarazioni.DB.fStr(numero)
        End If
        If subalterno <> "" Then
            sql &= " AND " & TblIdentificativoDefinitivo & ".Subalterno=" & Dichiarazioni.DB.fStr(subalterno)
        End If
        ' The category is a substring match, so 'A' matches every category containing that letter.
        If categoria <> "" Then
            sql &= " AND " & TblClassamento & ".Categoria LIKE " & Dichiarazioni.DB.fStr("%" & categoria & "%")
        End If
        ' The address filter tests only toponym plus street, without civico1. 'VIA ROMA' matches,
        ' but text that includes the house number matches nothing, even though the returned
        ' Indirizzo shows the number.
        If indirizzo <> "" Then
            sql &= " AND " & Dichiarazioni.DB.Concat(TblTipToponimiFabbricati & ".Descrizione", "' '", TblUbicazioneNota & ".Indirizzo") & " LIKE " & Dichiarazioni.DB.fStr("%" & indirizzo & "%")
        End If
        ' The flow list goes through ElencoNumerico just as in TerrenoRicerca, so only integer ids
        ' reach the IN clause, and an all-invalid list selects no rows.
        If filtroCodiceFlusso.Trim <> "" Then
            sql &= " AND " & TblFabbricato & ".IDImport IN (" & ElencoNumerico(filtroCodiceFlusso) & ")"
        End If
        If annoflusso <> "" Then
            sql &= " AND " & Dichiarazioni.DB.Mid(TblDatiGenerali & ".DataIniziale", 5, 4) & "=" & Dichiarazioni.DB.fStr(annoflusso)
        End If

        sql &= " ORDER BY " & TblIdentificativoDefinitivo & ".sezioneUrbana, " & TblIdentificativoDefinitivo & ".Foglio, " & TblIdentificativoDefinitivo & ".Numero," & TblIdentificativoDefinitivo & ".Subalterno "

        Dichiarazioni.DB.ExecQry(sql, tblRes)
        Return tblRes


    End Function

    'Accetta solo codici numerici nell'elenco dei flussi
    Private Shared Function ElencoNumerico(elenco As String) As String
        ' Splits the input on commas, trims spaces and then single quotes from each part, and
        ' keeps the part only if Long.TryParse succeeds, writing out the parsed value. " 12,
        ' '7',abc" gives "12,7", and "007" becomes "7". With nothing valid it returns NULL, so the
        ' caller's IN (NULL) selects no rows instead of producing empty brackets.
        Dim valori As New List(Of String)
        For Each parte As String In elenco.Split(","c)
            Dim valore As Long
            If Long.TryParse(parte.Trim.Trim("'"c), valore) Then valori.Add(valore.ToString)
        Next
        If valori.Count = 0 Then Return "NULL"
        Return String.Join(",", valori)
    End Function

    ''' <summary>
    ''' Inserts one row into Report31Dichiarazioni. IDDichiarazione is the value ProssimoID returns
    ''' for that column and table at call time. tipDich is stored as its enum number converted by
    ''' Fn.cnInt, so IdNonRiscontrato is stored as 5. Every other argument is inserted as quoted
    ''' text, including the date of birth and the year, and flagImmobile takes codes such as the
    ''' FLAG_IMMOBILE_* constants.
    ''' </summary>
    Public Shared Sub RegistraDichiarazioneReport31(tipDich As Report31TipoDichiarazione, cfpiva As String, cognome As String, nome As String, datanascita As String, codcatcomune As String, annoDichiarazione As String, sezione As String, foglio As String, numero As String, subalterno As String, flagImmobile As String)
        Dim sql As String

        sql = " INSERT INTO Report31Dichiarazioni(IDDichiarazione, " & _
               "                                  CodiceFiscale, " & _
               "                                  Cognome, " & _
               "                                  Nome, " & _
               "                                  DataNascita, " & _
               "                                  Comune, " & _
               "                                  AnnoDichiarazione, " & _
               "                                  fIDTipoDichiarazione, " & _
               "                                  Sezione, " & _
               "                                  Foglio, " & _
               "                                  Numero, " & _
               "                                  Subalterno, " & _
               "                                  FlagImmobile) "

        sql &= " VALUES (" & Dichiarazioni.DBIci.fNum(Dichiarazioni.DBIci.ProssimoID("IDDichiarazione", "Report31Dichiarazioni")) & _
                "," & Dichiarazioni.DBIci.fStr(cfpiva) & _
                "," & Dichiarazioni.DBIci.fStr(cognome) & _
                "," & Dichiarazioni.DBIci.fStr(nome) & _
                "," & Dichiarazioni.DBIci.fStr(datanascita) & _
                "," & Dichiarazioni.DBIci.fStr(codcatcomune) & _
                "," & Dichiarazioni.DBIci.fStr(annoDichiarazione) & _
                "," & Dichiarazioni.DBIci.fNum(Fn.cnInt(tipDich).ToString) & _
                "," & Dichiarazioni.DBIci.fStr(sezione) & _
                "," & Dichiarazioni.DBIci.fStr(foglio) & _
                "," & Dichiarazioni.DBIci.fStr(numero) & _
                "," & Dichiarazioni.DBIci.fStr(subalterno) & _
                "," & Dichiarazioni.DB.fStr(flagImmobile) & ")"

        Dichiarazioni.DBIci.ExecQry(sql)

    End Sub

    ''' <summary>
    ''' Deletes every Report31Dichiarazioni row whose AnnoDichiarazione equals the given text
    ''' exactly. Rows of other years are kept, and a year with no rows deletes nothing.
    ''' </summary>
    Public Shared Sub SvuotaDichiarazioniReport31(annoDichiarazione As String)
        Dim sql As String

        sql = " DELETE FROM Report31Dichiarazioni WHERE AnnoDichiarazione=" & Dichiarazioni.DBIci.fStr(annoDichiarazione)

        Dichiarazioni.DBIci.ExecQry(sql)
    End Sub

End Class
