Partial Public Class DichiarazioniRedditiAnalitiche

#Region "Tracciati - 2012"

#Region "Tracciato USP - Record B - Frontespizio Unico Società di Persone 2012"

    ''' <summary>
    ''' Builds the field list of record B, the front page of the partnership return. Each entry
    ''' gives name, type, zero-based start offset and length. CodiceFornitura covers offsets 0 to 7,
    ''' so ProgressivoFornitura starts at 8.
    ''' </summary>
    Public Sub InizializzaTracciato_B_FrontespizioUnicoSP2012()

#Region "INTESTAZIONE E CONTROLLO FORNITURA COMPUTER"

        'codice fornitura
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))

        'progressivo fornitura
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))

        'tipo modello
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'progressivo dichiarazione 
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing))

        'tipo record
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'progressivo intero fornitura
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing))

        'identificativo telematico della fornitura
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice fiscale dichiarante
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False, Nothing, "", Nothing, "", True, "", Nothing))

        'tipo modello 2
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'progressivo dichiarazione 2
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, "", Nothing, "", True, "", Nothing))

        'identificativo telematico 2
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice fiscale dichiarante (anagrafico)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False, Nothing, "", Nothing, "", True, "", Nothing))

        'flag correttezza codice fiscale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag validazione codice fiscale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codifica dell'attivita'
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6, True, Nothing, "", Nothing, "", True, "", Nothing))

        'partita iva
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 130, 11, False, Nothing, "", Nothing, "", True, "", Nothing))

        'partita IVA attiva
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 141, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'data cessazione attivita
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 142, 8, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag codice attivita codificato nel Mod. Unico 9 (diverso da 00)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 150, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'casella "REDDITI"
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 151, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'casella "IVA"
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 152, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'casella "PRESENZA DEL QUADRO RW"
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 153, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'casella "PRESENZA DEL QUADRO VO"
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 154, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'casella "PRESENZA DEL QUADRO AC"
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 155, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'studi di settore
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 156, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'parametri
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 157, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'indicatori
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 158, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'Flag Addizionale IRES 
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 159, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'regime opzionale di tssazione del consolidato nazionale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 160, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'regime d'imputazione per trasparenza
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 161, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'tassazione separata in qualita' di fondo patrimoniale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 162, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag Casella "Dichiarazione integrativa in caso di liquidazione volonatria o concorsuale"
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 163, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag casella integrativa a favore
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 164, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag casella integrativa
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 165, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag casella integrativa Art. 2 comma 8
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaArt2Co8", InfoFieldV2.Tipo.Alfanumerico, 166, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'evento eccezionale che ha colpito le Regioni Abruzzo, Emilia-Romagna,Lombardia, LIguria, Veneto e Piemonte per non aver respettete le scadenze fiscali
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 167, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'ditta, denominazione o ragione sociale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 168, 60, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' FlagTipoPersona holds the single character at 228. Denominazione fills 168 + 60 = 228
        ' positions up to 227, and MeseAnnoDecorrenzaSedeLegale starts at 229. Because starts are
        ' literals, widening Denominazione would overlap this flag rather than push it along.
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 228, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'mese e anno di decorrenza variazione della sede legale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 229, 6, True, Nothing, "", Nothing, "", True, "", Nothing))

        'comune della sede legale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 235, 40, True, Nothing, "", Nothing, "", True, "", Nothing))

        'provincia della sede legale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 275, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'indirizzo della sede legale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 277, 35, True, Nothing, "", Nothing, "", True, "", Nothing))

        'Cap della sede legale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 312, 5, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice comune della sede legale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 317, 4, True, Nothing, "", Nothing, "", True, "", Nothing))

        'mese e anno di decorrenza variazione del domicilio fiscale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 321, 6, True, Nothing, "", Nothing, "", True, "", Nothing))

        'comune del domicilio fiscale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 327, 40, True, Nothing, "", Nothing, "", True, "", Nothing))

        'provincia del domicilio fiscale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 367, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'indirizzo domicilio fiscale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 369, 35, True, Nothing, "", Nothing, "", True, "", Nothing))

        'Cap del domicilio fiscale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 404, 5, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice comune domicilio fiscale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 409, 4, True, Nothing, "", Nothing, "", True, "", Nothing))

        'data inizio periodo di imposta
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 413, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))

        'data fine periodo di imposta
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 423, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))

        'data approvazione bilancio
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 433, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))

        'data termine approvazione bilancio
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 443, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag casella  stato
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 453, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'natura giuridica
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 454, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'situazione 
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 456, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'ente tipo associativo
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaEnteTipoAssociativo", InfoFieldV2.Tipo.Alfanumerico, 457, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice fiscale della societa fusa, incorporante o che ha effetuato in scissionem
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 458, 11, False, Nothing, "", Nothing, "", True, "", Nothing))

        'flag correttezza codice fisale della societa fusa, incorporante o che ha effetuato la scissione
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 469, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag validazione codice fiscale della societa fusa, incorporante o che ha effetuato la scissione
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 470, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'numero telefonico
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 471, 12, False, Nothing, "", Nothing, "", True, "", Nothing))

        'numero di fax
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 483, 12, False, Nothing, "", Nothing, "", True, "", Nothing))

        'indirizzo posta elettronica del soggetto non residente
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 495, 50, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag caselle grandi contribuenti
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 545, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag tipologia apparecchio
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("TipologiaApparecchio", InfoFieldV2.Tipo.Alfanumerico, 546, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice riservato ONLUS
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 547, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'settore di attivita ONLUS
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 548, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'data cessazione tassazione di gruppo
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataCesszioneTassazioneGruppo", InfoFieldV2.Tipo.Numerico, 550, 8, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice fiscale del rappresentante
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 558, 16, False, Nothing, "", Nothing, "", True, "", Nothing))

        'FlagCorrettezzaCodiceFiscaleRappresentante
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 574, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flagValidazioneCodiceFiscaleRappresentante
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 575, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice carica rappresentante
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 576, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'data carica rappresentante
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 578, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante cognome
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 588, 24, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante nome
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 612, 20, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante sesso
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 632, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante data di nascita
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 633, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante comune di nascita
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 643, 40, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante provincia di nascita
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 683, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante comune del domicilio fiscale attuale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 685, 40, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante provincia del domicilio fiscale attuale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 725, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante cap del domicilio fiscale attuale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteCAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 727, 5, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante indirizzo del domicilio fiscale attuale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteIndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 732, 35, True, Nothing, "", Nothing, "", True, "", Nothing))

        'rappresentante numero telefonico
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RappresentanteNumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 853, 12, True, Nothing, "", Nothing, "", True, "", Nothing))

#End Region

#Region "DATI RELATIVI ALL'IMPEGNO TRASMISSIONE TELEMATICA DELLA DICHIARAZIONE"

        'codice fiscale della societa dichiarante
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 865, 11, False, Nothing, "", Nothing, "", True, "", Nothing))

        'flag correttezza codice fiscale della societa dichiarante
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 876, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag validazione codice fiscale della societa dichiarante
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 877, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato01
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 878, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato02
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 880, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato03
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 882, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato04
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 884, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato05
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 886, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato06
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 888, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato07
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 890, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato08
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 892, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato09
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 894, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato10
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 896, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato11
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 898, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato12
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 900, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato13
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 902, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato14
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 904, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato15
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 906, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato16
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 908, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato17
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 910, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato18
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 912, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato19
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 914, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato20
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 916, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato21
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 918, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato22
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 920, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato23
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 922, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato24
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 924, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato25
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 926, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato26
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 928, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato27
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 930, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato28
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 932, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato29
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 934, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato30
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 936, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato31
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 938, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato32
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 940, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato33
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 942, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato34
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 944, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato35
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 946, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato36
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 948, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato37
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 950, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato38
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 952, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato39
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 954, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato40
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 956, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato41
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 958, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato42
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 960, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato43
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 962, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato44
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 964, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato45
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 966, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato46
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 968, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato47
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 970, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato48
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 972, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato49
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 974, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato50
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 976, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato51
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 978, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato52
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 980, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato53
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 982, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato54
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 984, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato55
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 986, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato56
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 988, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato57
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 990, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato58
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 992, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato59
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 994, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato60
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 996, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato61
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 998, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato62
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 1000, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato63
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 1002, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato64
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 1004, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro dichiarato65
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 1006, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo01
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 1008, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo02
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 1011, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo03
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 1014, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo04
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 1017, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo05
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 1020, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo06
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 1023, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo07
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 1026, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo08
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 1029, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo09
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 1032, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo10
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 1035, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo11
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 1038, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo12
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 1041, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo13
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 1044, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo14
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 1047, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo15
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 1050, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo16
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 1053, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo17
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 1056, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo18
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 1059, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo19
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 1062, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo20
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 1065, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo21
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 1068, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo22
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 1071, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo23
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 1074, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo24
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 1077, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo25
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 1080, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo26
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 1083, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo27
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 1086, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo28
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 1089, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo29
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 1092, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo30
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 1095, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo31
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 1098, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo32
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 1101, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo33
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 1104, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo34
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 1107, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo35
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 1110, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo36
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 1113, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo37
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 1116, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo38
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 1119, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo39
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 1122, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo40
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 1125, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo41
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 1128, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo42
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 1131, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo43
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1134, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo44
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1137, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo45
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1140, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo46
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1143, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo47
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1146, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo48
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1149, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo49
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1152, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo50
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1155, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo51
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1158, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo52
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1161, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo53
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1164, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo54
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1167, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo55
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1170, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo56
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1173, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo57
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1176, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo58
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1179, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo59
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1182, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo60
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1185, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo61
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1188, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo62
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1191, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo63
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1194, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo64
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1197, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo65
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1200, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 01
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1010, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 02
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1013, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 03
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1016, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 04
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1019, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 05
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1022, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 06
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1025, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 07
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1028, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 08
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1031, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 09
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1034, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 10
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1037, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 11
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1040, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 12
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 1043, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 13
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 1046, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 14
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 1049, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 15
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 1052, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 16
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 1055, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 17
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 1058, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 18
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 1061, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 19
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 1064, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 20
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 1067, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 21
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 1070, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 22
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 1073, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 23
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 1076, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 24
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 1079, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 25
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 1082, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 26
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 1085, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 27
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 1088, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 28
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 1091, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 29
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 1094, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 30
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 1097, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 31
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 1100, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 32
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 1103, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 33
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 1106, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 34
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 1109, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 35
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 1112, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 36
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 1115, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 37
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 1118, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 38
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 1121, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 39
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 1124, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 40
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 1127, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 41
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 1130, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 42
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 1133, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 43
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1136, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 44
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1139, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 45
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1142, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 46
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1145, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 47
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1148, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 48
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1151, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 49
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1154, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 50
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1157, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 51
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1160, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 52
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1163, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 53
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1166, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 54
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1169, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 55
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1172, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 56
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1175, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 57
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1178, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 58
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1181, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 59
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1184, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 60
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1187, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 61
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1190, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 62
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1193, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 63
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1196, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 64
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1199, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'quadro effettivo codice stato 65
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1202, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

#End Region

#Region "DATI RELATIVI ALL'IMPEGNO ALLA TRASMISSIONE TELEMATICA DELLA DICHIARAZIONE - SOTTOSCRIZIONE DELLA DICHIARAZIONE"

        'invio avviso telemarico intermediario per conto del contribuente
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1203, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'casella firma della dichiarazione
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1204, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice situazioni particolari
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("SituazioniParticolariCodice", InfoFieldV2.Tipo.Numerico, 1205, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag comunicazione telematica studi di settore 
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ComunicazioneTelematicaStudioSettoreAnomalieDati", InfoFieldV2.Tipo.Alfanumerico, 1207, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista ( soggetto 1)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto1", InfoFieldV2.Tipo.Numerico, 1208, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (codice fiscale 1)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale1", InfoFieldV2.Tipo.Alfanumerico, 1209, 16, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (compless firme 1)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma1", InfoFieldV2.Tipo.Alfanumerico, 1225, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (flag correttezza codice fiscale 1)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF1", InfoFieldV2.Tipo.Alfanumerico, 1226, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (flag validazione codice fiscale 1)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF1", InfoFieldV2.Tipo.Alfanumerico, 1227, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista ( soggetto 2)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto2", InfoFieldV2.Tipo.Numerico, 1228, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (codice fiscale 2)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale2", InfoFieldV2.Tipo.Alfanumerico, 1229, 16, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (compless firme 2)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma2", InfoFieldV2.Tipo.Alfanumerico, 1245, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (flag correttezza codice fiscale 2)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF2", InfoFieldV2.Tipo.Alfanumerico, 1246, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (flag validazione codice fiscale 2)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF2", InfoFieldV2.Tipo.Alfanumerico, 1247, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista ( soggetto 3)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto3", InfoFieldV2.Tipo.Numerico, 1248, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (codice fiscale 3)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale3", InfoFieldV2.Tipo.Alfanumerico, 1249, 16, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (compless firme 3)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma3", InfoFieldV2.Tipo.Alfanumerico, 1265, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (flag correttezza codice fiscale 3)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF3", InfoFieldV2.Tipo.Alfanumerico, 1266, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (flag validazione codice fiscale 3)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF3", InfoFieldV2.Tipo.Alfanumerico, 1267, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista ( soggetto 4)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto4", InfoFieldV2.Tipo.Numerico, 1268, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (codice fiscale 4)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale4", InfoFieldV2.Tipo.Alfanumerico, 1269, 16, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (compless firme 4)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma4", InfoFieldV2.Tipo.Alfanumerico, 1285, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (flag correttezza codice fiscale 4)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF4", InfoFieldV2.Tipo.Alfanumerico, 1286, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (flag validazione codice fiscale 4)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF4", InfoFieldV2.Tipo.Alfanumerico, 1287, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista ( soggetto 5)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCSoggetto5", InfoFieldV2.Tipo.Numerico, 1288, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (codice fiscale 5)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCCodiceFiscale5", InfoFieldV2.Tipo.Alfanumerico, 1289, 16, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (compless firme 5)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFirma5", InfoFieldV2.Tipo.Alfanumerico, 1305, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (flag correttezza codice fiscale 5)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF5", InfoFieldV2.Tipo.Alfanumerico, 1306, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'uscita/segnalazio di errore compenso del CAF o del profisionista (flag validazione codice fiscale 5)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("USCUENCFlagValidazioneCF5", InfoFieldV2.Tipo.Alfanumerico, 1307, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' dati relativi al responsabile CAF
        'codice fiscale del CAF o del professionista che elabora i dati
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1308, 16, False, Nothing, "", Nothing, "", True, "", Nothing))

        'flagCorrettezzaCodiceFiscaleIntermediario
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1324, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flagValidazioneCodiceFiscaleIntermediario
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1325, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'numero iscrizione albo
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1326, 5, True, Nothing, "", Nothing, "", True, "", Nothing))

        'impegno a trasmissione dichiarazione telematica
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("ImpegnoTrasmissioneDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1331, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'ricezione avviso telematica
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1332, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'ricezione comunicazione telematica esito controlli su anomaline relative dati su studi di settore
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("RicezioneComunicazioneTelematicaAnomaliDatiStudiSettore", InfoFieldV2.Tipo.Alfanumerico, 1333, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'data presentazione della dichiarazione a cura dell'intermediario
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1334, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))

        'casella firma intermediario
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1344, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice fiscale del responsabile CAF
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1345, 16, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag correttezza codice fiscale in fase di imputazione o da validazione del dato
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1361, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag validazione codice fiscale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1362, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice fiscale del centro autorizzato di assistenza fiscale (CAF imprese o CAF dipendenti)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1363, 11, False, Nothing, "", Nothing, "", True, "", Nothing))

        'flagCorrettezzaCodiceFicaleCAF
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1374, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flagValidazioneCodiceFiscaleCAF
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1375, 1, True, Nothing, "", Nothing, "", True, "", Nothing))


        'codice fiscale del professionista che appone il visto di conformita o inserisce il modello con il visto di conformita firmato dal contribuente
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1376, 16, False, Nothing, "", Nothing, "", True, "", Nothing))

        'flagCorrettezzaCodiceFiscaleProfessionista
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1392, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flagValidazioneCodiceFiscaleProfessionista
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1393, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'firma del visto di conformita
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1394, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice fiscale del professionista che appone la firma sull'attestazione di cui all'art.35, comma 1-bis, lettera b), del DL n.78/2010, convertito con modificazioni dalla Legge n.122/2010
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CertTributCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1395, 16, False, Nothing, "", Nothing, "", True, "", Nothing))

        'certTributFlagCorrettezzaCodiceFiscaleProfessionista
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CertTributFlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1411, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'certTributFlagValidazioneCodiceFiscaleProfessionista
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CertTributFlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1412, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'codice fiscale di soggetto deiverso dal certificatore, che appone la firma sull'attestazione di cui all'art 35, comma 1-bis, lett.b) del DL n.78/2010, convertito con modificazioni dalla legge n. 12272010
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CFSoggettoDiversoCertificatore", InfoFieldV2.Tipo.Alfanumerico, 1413, 16, False, Nothing, "", Nothing, "", True, "", Nothing))

        'flag correttezza codice fiscale in fase di imputazione o dopo validazione del dato
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagCorrettezza", InfoFieldV2.Tipo.Alfanumerico, 1429, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'flag validazione codice fiscale
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagValidazione", InfoFieldV2.Tipo.Alfanumerico, 1430, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'firma dichiarazione 
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("CasellaFirmaProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1431, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'Flag stato della dichiarazione
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1432, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'Flag stato della dichiarazione di cui all'art.2 comma 8-ter dl 138/2011 Blacklist
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1433, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'Flag stato della dichiarazione di cui all'art.2 comma 8-ter dl 138/2011 Tax Heaven (paradisi fiscali)
        Tracciato_RECORD_B_FrontespizioUnicoSP.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1434, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

#End Region

    End Sub

#End Region

#End Region

End Class
