' Defines the fixed-width layout of the type C frontespizio record as an ordered list of
' InfoFieldV2 descriptors, each giving a field name, a value type, a starting offset and a width.
' One method fills Tracciato_RECORD_C_FrontespizioUnicoSC by appending one descriptor per field;
' the layout then lives in that list, and nothing here reads or writes record text itself. Offsets
' start at 0 and end with a one-character field at 1884. The record-type field takes its position
' from the shared INDICE_CARETTERE_ID_TRACCIATO constant, between fields ending at 21 and starting
' at 22. The DataAAAA_MM_GG fields take their width from RE_NUMERO_QUADRI, and the next field
' starts ten positions later.
Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Appends the descriptors in ascending offset order, with one exception: the 65
    ''' QuadroEffettivoCodiceStato entries come after all the QuadroEffettivo entries. Nothing
    ''' clears the collection first, so descriptors already in it stay in front. Offsets are
    ''' literals, each the previous start plus the previous width where fields touch, e.g. 0 + 8
    ''' gives 8 and 8 + 3 gives 11. Positions 140-148, 172, 300-304, 486-500, 536-545, 576-580 and
    ''' 1091 are not covered by any descriptor. DataAAAAMMGG fields are 8 wide. A fifth argument
    ''' False appears on the fiscal-code fields and PartitaIVA, but not on CodiceFiscaleEstero.
    ''' </summary>
    Public Sub InizializzaTracciato_C_FrontespizioUnicoSC2008()

        '0 codice fornitura  

        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8))

        '8 progressivo fornitura

        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3))

        '11 tipo modello

        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1))

        '12 progressivo interno dichiarazione

        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9))

        '21 tipo record

        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1))

        '22 progressivo interno dichiarazione
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8))

        '30 identificativo telematico 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25))

        '55 CF dichiarante
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False))

        '71 tipo modello
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1))

        '72 progressivo interno dichiarazione
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9))

        '81 identificativo telematico 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25))

        '106 CF dichiarante archivio anagrafico
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False))

        '122 flag correttezza cf
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1))

        '123 flag validazione cf
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1))

        '124 codice attività
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6))

        '130 flag partita iva attiva
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 130, 1))

        '131 data cessazione attività
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 131, 8))

        '139 flag codifica codice attività
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 139, 1))

        '149 codice fiscale produttore software
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 149, 16, False))

        '165 flag conferma
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Numerico, 165, 1))

        '166  flag casella dichiarazione correttiva
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 166, 1))

        '167  flag casella dichiarazione integrativa
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 167, 1))

        '168  flag casella dichiarazione integrativa a favore
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 168, 1))

        '169  flag redditi 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 169, 1))

        '170 flag PF mini
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPFMini", InfoFieldV2.Tipo.Alfanumerico, 170, 1))

        '171  flag IVA 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 171, 1))

        '173 flag presenza modulo RW
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 173, 1))

        '174 studi
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 174, 1))

        '175 Parametri
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 175, 1))

        '176 Indicatori
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 176, 1))
        '177 evento eccezionale
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 177, 1))

        '178 Flag Presenza Quadro AC
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 178, 1))

        '179 Flag Presenza Quadro VO
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 179, 1))

        '180  Flag consolidato 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 180, 1))

        '181  Flag trasparenza 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 181, 1))

        '182 Flag trust
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 182, 1))

        '183 addizionale IRES
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 183, 1))

        '184 Cognome
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 184, 24))

        '208 Nome
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 208, 20))

        '228 Denominazione
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 228, 60))

        '288 indicatore tipo persona
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 288, 1))

        '289 Partita IVA
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 289, 11, False))

        '305 flag imprese artigiane 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagImpresaArtigianaIscrittaAlbo", InfoFieldV2.Tipo.Alfanumerico, 305, 1))

        '306 flag amministrazione straordinaria
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagAmministrazioneStraordinaria", InfoFieldV2.Tipo.Alfanumerico, 306, 1))

        '307 Prefisso-numero telefonico 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 307, 12))

        '319 Prefisso-numero di fax
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 319, 12))

        '331 Indirizzo posta elettronica
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 331, 50))

        '381 Comune di nascita
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 381, 40))

        '421 Provincia di nascita
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 421, 2))

        '423 data di nascita
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 423, RE_NUMERO_QUADRI))

        '433 sesso
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 433, 1))

        '434 Stato civile
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoCivile", InfoFieldV2.Tipo.Alfanumerico, 434, 1))

        '435 domicilio fiscale alla data dell'1 gennaio - comune
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DFAAAComune", InfoFieldV2.Tipo.Alfanumerico, 435, 40))

        '475 domicilio fiscale alla data dell'1 gennaio - provincia domcilio fiscale
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DFAAAProvincia", InfoFieldV2.Tipo.Alfanumerico, 475, 2))

        '477 domicilio fiscale alla data dell'1 gennaio - c.a.p
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DFAAACAP", InfoFieldV2.Tipo.Alfanumerico, 477, 5))

        '482 domicilio fiscale alla data dell'1 gennaio - codice comune domicilio fiscale
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DFAAACodiceCatastaleComune", InfoFieldV2.Tipo.Alfanumerico, 482, 4))

        '501   Indirizzo del domicilio fiscale al 01/01
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DFAAAIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 501, 35))

        '546   codice attività Quadro RD
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceAttivitaQuadroRD", InfoFieldV2.Tipo.Alfanumerico, 546, 6))

        '552   codice attività Quadro RE
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceAttivitaQuadroRE", InfoFieldV2.Tipo.Alfanumerico, 552, 6))

        '558   codice attività Quadro RF
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceAttivitaQuadroRF", InfoFieldV2.Tipo.Alfanumerico, 558, 6))

        '564   codice attività Quadro RG
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceAttivitaQuadroRG", InfoFieldV2.Tipo.Alfanumerico, 564, 6))


        '570   codice attività Quadro VA - prima casella (modulo 1)
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceAttivitaQuadroVAModulo1", InfoFieldV2.Tipo.Alfanumerico, 570, 6))

        '581 data di variazione di residenza
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataAAAA_MM_GG, 581, RE_NUMERO_QUADRI))

        '591 casella vedere istruzioni
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaVedereIstruzioni", InfoFieldV2.Tipo.Alfanumerico, 591, 1))

        '592 5) Domicilio fiscale diverso da quello anagrafico per gli eventi verificatisi dopo il 31 ottobre 2012
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaDomicilioFiscaleDaResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 592, 1))

        '593   Comune del domicilio fiscale al 01/01 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DomicilioFiscale0101Comune", InfoFieldV2.Tipo.Alfanumerico, 593, 40))

        '633   provincia   -   Comune del domicilio fiscale al 01/01 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DomicilioFiscale0101Provincia", InfoFieldV2.Tipo.Alfanumerico, 633, 2))

        '635   codice catastale   -   Comune del domicilio fiscale al 01/01   
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DomicilioFiscale0101CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 635, 4))

        '639   Comune del domicilio fiscale al 31/12
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DomicilioFiscale3112Comune", InfoFieldV2.Tipo.Alfanumerico, 639, 40))

        '679-  provincia Comune del domicilio fiscale al 31/12   
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DomicilioFiscale3112Provincia", InfoFieldV2.Tipo.Alfanumerico, 679, 2))

        '681  codice catastale Comune del domicilio fiscale al 31/12   
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DomicilioFiscale3112CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 681, 4))

        '685 Domicilio fiscale al 01/01/periodo precedente - Comune del domicilio fiscale al 01/01 - periodo precedente   
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DomicilioFiscale0101PComune", InfoFieldV2.Tipo.Alfanumerico, 685, 40))

        '725 Domicilio fiscale al 01/01/periodo precedente - Provincia del domicilio fiscale al 01/01 - periodo precedente   
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DomicilioFiscale0101PProvincia", InfoFieldV2.Tipo.Alfanumerico, 725, 2))

        '727 Domicilio fiscale al 01/01/periodo precedente - Codice catastale del domicilio fiscale al 01/01 - periodo precedente   
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DomicilioFiscale0101PCodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 727, 4))

        '(731)
        'DOMICILIO FISCALE ALLA DATA DELL'1 GENNAIO "CODICE FISCALE" 20
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 731, 20))

        '751
        'DOMICILIO FISCALE ALLA DATA DELL'1 GENNAIO "Stato estero di residenza" 24
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoEsteroResidenza", InfoFieldV2.Tipo.Alfanumerico, 751, 24))

        '(775)
        'DOMICILIO FISCALE ALLA DATA DELL'1 GENNAIO "CODICE STATO"
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceStatoEstero", InfoFieldV2.Tipo.Alfanumerico, 775, 3))

        '(778)
        'DOMICILIO FISCALE ALLA DATA DELL'1 GENNAIO "Stato estero federato" 24
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoFederatoEstero", InfoFieldV2.Tipo.Alfanumerico, 778, 24))

        '(802)
        'DOMICILIO FISCALE ALLA DATA DELL'1 GENNAIO "Località estero di residenza" 24
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("LocalitaResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 802, 24))

        '(826)
        'DOMICILIO FISCALE ALLA DATA DELL'1 GENNAIO "Indirizzo estero del domicilio fiscale" 35
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IndirizzoEstero", InfoFieldV2.Tipo.Alfanumerico, 826, 35))

        '(861)
        'NAZIONALITÀ "ESTERA" 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NazionalitaEstera", InfoFieldV2.Tipo.Alfanumerico, 861, 1))

        '862
        'NAZIONALITÀ "ITALIANA" 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NazionalitaItaliana", InfoFieldV2.Tipo.Alfanumerico, 862, 1))

        '(863)
        'SEDE LEGALE O AMMINISTRATIVA O DOMICILIO FISCALE ALLA DATA DEL 1 GENNAIO
        'MESE ANNO decorrenza
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 863, 6))

        '869
        'SEDE LEGALE O AMMINISTRATIVA O DOMICILIO FISCALE ALLA DATA DEL 1 GENNAIO
        'COMUNE 40
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 869, 40))

        '909 
        'SEDE LEGALE O AMMINISTRATIVA O DOMICILIO FISCALE ALLA DATA DEL 1 GENNAIO
        'PROVINCIA 2
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 909, 2))

        '911 
        'SEDE LEGALE O AMMINISTRATIVA O DOMICILIO FISCALE ALLA DATA DEL 1 GENNAIO
        'INDIRIZZO 35
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 911, 35))

        '946
        'SEDE LEGALE O AMMINISTRATIVA O DOMICILIO FISCALE ALLA DATA DEL 1 GENNAIO
        'CAP 5
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 946, 5))

        '951
        'SEDE LEGALE O AMMINISTRATIVA O DOMICILIO FISCALE ALLA DATA DEL 1 GENNAIO
        'COD.COMUNE (solo se stato e' italia)
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 951, 4))

        '955
        ' DOMICILIO FISCALE ALLA DATA DEL 31-12 DECORRENZA "MESE; ANNO"
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 955, 6))

        ' 961
        ' DOMICILIO FISCALE ALLA DATA DEL 31-12 "COMUNE"
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 961, 40))

        ' 1001
        ' DOMICILIO FISCALE ALLA DATA DEL 31-12 "PROVINCIA"
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1001, 2))

        ' 1003
        ' DOMICILIO FISCALE ALLA DATA DEL 31-12 "INDIRIZZO"
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1003, 35))

        ' 1038
        ' DOMICILIO FISCALE ALLA DATA DEL 31-12 "CAP"
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1038, 5))

        ' 1043 
        ' DOMICILIO FISCALE ALLA DATA DEL 31-12 "COD.COMUNE"
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1043, 4))

        '1047 Data inizio periodo di imposta
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1047, RE_NUMERO_QUADRI))

        '1057 Data fine periodo di imposta
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1057, RE_NUMERO_QUADRI))

        '1067 Data approvazione bilancio
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1067, RE_NUMERO_QUADRI))

        '1077 Data termine per l'approvazione del bilancio
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1077, RE_NUMERO_QUADRI))


        '(1087) CASELLA STATO (per i soggetti differenti da persona fisica)
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 1087, 1))

        '(1088)
        'casella NATURA GIURIDICA(per i soggetti differentida persona fisica)
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 1088, 2))

        '(1090)
        'CASELLA SITUAZIONE (per i soggetti differenti da persona fisica)
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 1090, 1))

        '(1092)
        'CODICE FISCALE "SOCIETÀ CESSATA PER FUSIONE" 11
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1092, 11, False))

        '(1103)
        'FLAG CODICE FISCALE CORRETTO "CODICE FISCALE--SOCIETÀ CESSATA PER FUSIONE" 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1103, 1))

        '(1104)
        'FLAG VALIDAZIONE "CODICE FISCALE--SOCIETÀ CESSATA PER FUSIONE" 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1104, 1))


        '(1105)
        'CF Centro Assistenza Fiscale
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1105, 16, False))

        '(1121)
        'FLAG CODICE FISCALE CORRETTO "CAF" 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1121, 1))

        '(1122)
        'FLAG VALIDAZIONE "CAF" 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1122, 1))

        '(1123) STATO DICHIARAZIONE 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1123, 1))

        '(1124)
        'STATO DICHIARAZIONE 36B 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1124, 1))

        '(1125)
        'STATO DICHIARAZIONE 36T 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1125, 1))

        '1126  casella grandi contribuenti
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 1126, 1))

        '1127 campo uso interno
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CampoUsoInterno", InfoFieldV2.Tipo.Alfanumerico, 1127, 5))
        '(1132)
        'CF PROFESSIONISTA 16
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1132, 16, False))

        '(1148)
        'FLAG CODICE FISCALE CORRETTO "CF PROFESSIONISTA" 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1148, 1))

        '(1149)
        'FLAG VALIDAZIONE "CF PROFESSIONISTA" 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1149, 1))

        '1150 campo uso interno
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CampoUsoInterno2", InfoFieldV2.Tipo.Alfanumerico, 1150, 2))


        '(1152)
        'CODICE FISCALE "STABILE ORGANIZZAZIONE" 16
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleStabileOrganizzazione", InfoFieldV2.Tipo.Alfanumerico, 1152, 16, False))

        '(1168)
        '             CODICE RISERVATO  AI CONTRIBUENTI        C E  STABILE ORGANIZZAZIONE
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 1168, 1))

        '(1169)
        'SETTORE DI ATTIVITÀ per le ONLUS che abbiano optato per l'applicazione del regime fiscale previsto dal D.Lgs. 460 del 1997
        '2
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 1169, 2))

        '(1171)
        '--data cessione tassazione di gruppo
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataCesszioneTassazioneGruppo", InfoFieldV2.Tipo.DataAAAAMMGG, 1171, 8))

        '(1179)
        '             CF RAPPRESENTANTE                           
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1179, 16, False))

        '(1195)
        'FLAG CODICE FISCALE CORRETTO  "CODICE FISCALE RAPPRESENTANTE"
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1195, 1))

        '(1196)
        'FLAG VALIDAZIONE "CODICE FISCALE RAPPRESENTANTE"
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1196, 1))


        '(1197)
        'CODICE FISCALE "SOCIETÀ DICHIARANTE" 11
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1197, 11, False))

        '(1208)
        'FLAG CODICE FISCALE CORRETTO "CODICE FISCALE-SOCIETÀ DICHIARANTE" 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1208, 1))

        '(1209)
        'FLAG VALIDAZIONE "CODICE FISCALE-SOCIETÀ DICHIARANTE" 1
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1209, 1))


        '(1210)
        'CODICE CARICA RAPPRESENTANTE 2
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 1210, 2))

        '(1212) Casella 7-4 bis
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Casella74Bis", InfoFieldV2.Tipo.Alfanumerico, 1212, 1))

        '(1213)
        'DATA DI NOMINA DEL RAPPRESENTANTE
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteDataNomina", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1213, RE_NUMERO_QUADRI))

        '(1223)  DENOMINAZIONE RAPPRESENTANTE 60
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteDenominazioneRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1223, 60))

        '(1283)
        'COGNOME RAPPRESENTANTE 24
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 1283, 24))

        '(1307)
        'NOME RAPPRESENTANTE 20
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 1307, 20))

        '(1327)
        'SESSO RAPPRESENTANTE
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 1327, 1))


        '1328
        'DATA DI NASCITA 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 1328, RE_NUMERO_QUADRI))

        '(1338)
        'COMUNE DI NASCITA rappresentanate
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 1338, 40))

        '(1378)
        '@RAPPRESENTANTE:PROVINCIA DI NASCITA
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 1378, 2))

        '(1380)
        '@RAPPRESENTANTE:DOMICILIO FISCALE ALLA DATA ATTUALE : COMUNE
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1380, 40))

        '(1420)
        '@RAPPRESENTANTE:DOMICILIO FISCALE ALLA DATA ATTUALE : PROVINCIA
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1420, 2))

        '1422
        '@RAPPRESENTANTE:DOMICILIO FISCALE ALLA DATA ATTUALE : CAP
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteCAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1422, 5))

        '1427
        '@RAPPRESENTANTE:DOMICILIO FISCALE ALLA DATA ATTUALE : INDIRIZZO
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteIndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1427, 35))

        '1462
        'RAPPRESENTATE:PREFISSO NUMERO TELEFONICO 
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RappresentanteNumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 1462, 12))

        '(1474)
        'data inizio procedura
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataInizioProcedura", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1474, RE_NUMERO_QUADRI))

        '(1484)
        '--data fine procedura
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataFineProcedura", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1484, RE_NUMERO_QUADRI))

        '--casella procedura non terminata
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaProceduraNonTerminata", InfoFieldV2.Tipo.Alfanumerico, 1494, 1))

        '--casella accettazione eredita' giacente
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaAccettazioneEreditaGiacente", InfoFieldV2.Tipo.Alfanumerico, 1495, 1))

        '--casella firma della dichiarazione
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1496, 1))

        '--FLAG FIRMA COMPONENTI DEGLI ORGANI PREPOSTI AL CONTROLLO
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagFirmaComponentiOrganiControllo", InfoFieldV2.Tipo.Alfanumerico, 1497, 1))

        '--FLAG FIRMA DELLA SOTTOSCRIZIONE ENTE E/O SUA ORGANIZZAZIONE
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagFirmaSottoscrizioneEnte", InfoFieldV2.Tipo.Alfanumerico, 1498, 1))

        '--invio avviso telematico intermediario
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1499, 1))




        '--codice fiscale firma
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleFirma", InfoFieldV2.Tipo.Alfanumerico, 1500, 16, False))

        '--soggetto firma
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("SoggettoFirma", InfoFieldV2.Tipo.Numerico, 1516, 1))

        ' firma
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Firma", InfoFieldV2.Tipo.Alfanumerico, 1517, 1))

        ' numero moduli  
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NumeroModuli", InfoFieldV2.Tipo.Numerico, 1518, 3))

        '--casella avviso
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("Avviso", InfoFieldV2.Tipo.Numerico, 1521, 1))

        '--gruppo di 65 caselle, che iniziano dalla posizione 1522, dichiarati
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1522, 2))
        ' The QuadroDichiarato entries sit side by side with nothing between them. Each is two
        ' positions wide and starts two after the previous one, so entry N starts at 1522 + 2 × (N
        ' - 1). For entry 02 that gives 1522 + 2 = 1524, so entry 01 covers 1522-1523 and entry 02
        ' covers 1524-1525. Moving one start without shifting all the later ones would leave two
        ' descriptors on the same positions or leave a position uncovered.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1524, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1526, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1528, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1530, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1532, 2))
        ' Entry 07 shows the stride: 1522 + 2 × 6 = 1534. Any hard-coded start in this block can
        ' be checked the same way, by subtracting 1522 and halving to get N - 1.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1534, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 1536, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 1538, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 1540, 2))
        ' Entry 11 sits at 1522 + 2 × 10 = 1542. The two-digit suffix in the name and the ordinal
        ' in the offset formula are the same number. Nothing in the code derives one from the
        ' other, so an edit to either must be matched by hand in the other.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 1542, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 1544, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 1546, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 1548, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 1550, 2))
        ' Entry 16 is at 1552 = 1522 + 2 × 15. Every descriptor in this group is declared
        ' Alfanumerico, unlike the Numerico counters such as NumeroModuli and Avviso just before
        ' it. A value placed here is therefore typed as text, whatever characters it holds.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 1552, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 1554, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 1556, 2))
        ' Entry 19 ends the first run of nineteen: 1522 + 2 × 18 = 1558, covering 1558-1559. The
        ' blank lines in this block only group the source visually. They do not affect offsets,
        ' which continue at 1560 below.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 1558, 2))

        ' Entry 20 picks up exactly where entry 19 stopped, at 1560 = 1558 + 2. As written,
        ' positions 1522 through 1571 are fully covered by entries 01-25. A gap would need a
        ' larger literal start here and in every later entry.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 1560, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 1562, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 1564, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 1566, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 1568, 2))
        ' Entry 25 at 1522 + 2 × 24 = 1570 closes the second visual run. Its last position, 1571,
        ' is followed directly by entry 26 at 1572.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 1570, 2))

        ' Entry 26 is at 1572 = 1522 + 2 × 25. The starts are literals rather than values computed
        ' from a counter. Inserting a new descriptor in the middle of this group therefore means
        ' rewriting the start of every later entry, and of the whole effettivo group that begins
        ' at 1652.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 1572, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 1574, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 1576, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 1578, 2))
        ' Entry 30 lands on 1580 (1522 + 58). At this point exactly sixty of the group's 130
        ' positions (1522-1651) are taken, two for each of the thirty entries.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 1580, 2))

        ' Entry 31 at 1582 = 1522 + 2 × 30 starts the longest run in this group. It carries on to
        ' entry 40 at 1600 without a blank line inside it.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 1582, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 1584, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 1586, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 1588, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 1590, 2))
        ' Entry 36: 1522 + 2 × 35 = 1592. Consecutive starts differ by exactly 2. Raising any
        ' width here to 3 while the neighbour's start stayed put would make the two descriptors
        ' overlap by one position.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 1592, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 1594, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 1596, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 1598, 2))
        ' Entry 40 at 1600 = 1522 + 78 fills 1600-1601, and entry 41 picks up at 1602.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 1600, 2))

        ' Entry 41 at 1602 = 1522 + 2 × 40. From here to entry 47 at 1614 the stride stays at 2,
        ' even though the source breaks into a new run.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 1602, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 1604, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 1606, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 1608, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 1610, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 1612, 2))
        ' Entry 47 at 1522 + 2 × 46 = 1614 spans 1614-1615. The two blank lines that follow are
        ' purely visual, and entry 48 continues at 1616.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 1614, 2))


        ' Entry 48 is at 1616. With 48 entries placed, 96 of the 130 positions are used. That
        ' leaves 34 positions, exactly enough for the 17 two-position entries 49-65.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 1616, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 1618, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 1620, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 1622, 2))
        ' Entry 52 is at 1522 + 2 × 51 = 1624. Every start in this group is even, because 1522 is
        ' even and the stride is 2. An odd start here would mean an entry shifted out of step with
        ' its neighbours.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 1624, 2))

        ' Entry 53 is at 1626 = 1522 + 104. The run 53-57 ends with entry 57 at 1634-1635.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 1626, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 1628, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 1630, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 1632, 2))
        ' Entry 57 is at 1634. Its last position, 1635, and entry 58 starting at 1636 keep the
        ' packing contiguous.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 1634, 2))

        ' Entry 58 at 1522 + 2 × 57 = 1636 starts the second-to-last run of five entries.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 1636, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 1638, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 1640, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 1642, 2))
        ' Entry 62 is at 1644 = 1522 + 122. Only three entries remain before the group boundary at
        ' 1652.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 1644, 2))

        ' Entry 63 at 1646 = 1522 + 2 × 62 begins the final run of three.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 1646, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 1648, 2))
        ' Entry 65, the last of the group, starts at 1522 + 2 × 64 = 1650 and covers 1650-1651.
        ' The next descriptor, QuadroEffettivo01, starts at 1652, so the two groups meet with no
        ' unused position between them. Changing the number of entries here would mean moving the
        ' whole effettivo block and the fields after it.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 1650, 2))

        '--gruppo di 65 caselle, che iniziano dalla posizione 1652, effettivo
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 1652, 2))
        ' This group steps three positions per entry even though each entry is only two wide.
        ' Entry N starts at 1652 + 3 × (N - 1), so entry 02 starts at 1655. The third position of
        ' each step is not a gap: it belongs to the matching QuadroEffettivoCodiceStato descriptor
        ' added further down, e.g. 1654 for entry 01 and 1657 for entry 02.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 1655, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 1658, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 1661, 2))
        ' Entry 05 at 1652 + 3 × 4 = 1664 covers 1664-1665. Position 1666 belongs to status code
        ' 05.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 1664, 2))

        ' Entry 06 is at 1667 = 1652 + 15. Each start in this group is 1652 plus a multiple of 3,
        ' so starts alternate between even and odd, unlike the all-even starts of the
        ' QuadroDichiarato group.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 1667, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 1670, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 1673, 2))
        ' Entry 09 is at 1652 + 24 = 1676. Its status code is at 1678, and entry 10 follows at
        ' 1679.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 1676, 2))

        ' Entry 10 is at 1652 + 3 × 9 = 1679. Each status code starts at its entry's start plus 2.
        ' Widening these entries to 3 would make each one cover the position its status-code
        ' descriptor uses.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 1679, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 1682, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 1685, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 1688, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 1691, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 1694, 2))
        ' Entry 16 at 1652 + 45 = 1697 covers 1697-1698, with 1699 for status code 16.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 1697, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 1700, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 1703, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 1706, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 1709, 2))
        ' Entry 21 is at 1652 + 3 × 20 = 1712. No start here is derived from an earlier one. A
        ' single mistyped literal would therefore misplace only that entry, and checking against
        ' the formula catches it.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 1712, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 1715, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 1718, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 1721, 2))
        ' Entry 25 is at 1652 + 72 = 1724. The three positions 1724-1726 are filled once status
        ' code 25 takes 1726.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 1724, 2))

        ' Entry 26 at 1727 = 1652 + 3 × 25 starts a run that continues to entry 39 with no blank
        ' line.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 1727, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 1730, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 1733, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 1736, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 1739, 2))
        ' Entry 31 is at 1652 + 90 = 1742. After 31 three-position steps, 93 of the group's 195
        ' positions (1652-1846) are accounted for.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 1742, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 1745, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 1748, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 1751, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 1754, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 1757, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 1760, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 1763, 2))
        ' Entry 39 is at 1652 + 3 × 38 = 1766. Its status code is at 1768, and entry 40 follows at
        ' 1769.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 1766, 2))


        ' Entry 40 is at 1769 = 1652 + 117. The run from here to entry 65 is the longest in this
        ' group and has no blank lines.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 1769, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 1772, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 1775, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1778, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1781, 2))
        ' Entry 45 is at 1652 + 3 × 44 = 1784, with its status code at 1786.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1784, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1787, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1790, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1793, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1796, 2))
        ' Entry 50 at 1652 + 147 = 1799 covers 1799-1800, and status code 50 takes 1801.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1799, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1802, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1805, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1808, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1811, 2))
        ' Entry 55 is at 1652 + 3 × 54 = 1814. Fifty-five steps account for 165 positions, which
        ' leaves 30 positions for the last ten entries and their codes.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1814, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1817, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1820, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1823, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1826, 2))
        ' Entry 60 is at 1652 + 177 = 1829, with 1831 going to status code 60.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1829, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1832, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1835, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1838, 2))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1841, 2))
        ' Entry 65 at 1652 + 3 × 64 = 1844 covers 1844-1845. The group's final position, 1846,
        ' goes to status code 65, so the last descriptor added here does not hold the group's
        ' highest position.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1844, 2))

        '------- codici stati quadri effettivi
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1654, 1))
        ' Each status code takes the one position after its entry's two-character field: code N
        ' starts at 1654 + 3 × (N - 1). Code 02 is therefore at 1657, directly after
        ' QuadroEffettivo02 at 1655-1656. These descriptors are appended only after all 65
        ' entries, so the list's offsets drop back from 1844 to 1654 here. Code that walks the
        ' list must not assume ascending offsets.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1657, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1660, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1663, 1))
        ' Code 05 is at 1654 + 12 = 1666, the third position of the step opened by
        ' QuadroEffettivo05 at 1664.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1666, 1))

        ' Code 06 is at 1669 = 1667 + 2, i.e. its entry's start plus that entry's width. Keeping
        ' this relation stops a status code from overlapping its own entry or the next one.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1669, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1672, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1675, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1678, 1))
        ' Code 10 is at 1654 + 3 × 9 = 1681. The next step opens at 1682 with QuadroEffettivo11.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1681, 1))

        ' Code 11 is at 1684. Status codes use the same three-position stride as their entries, so
        ' consecutive code starts always differ by 3.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1684, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 1687, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 1690, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 1693, 1))
        ' Code 15 is at 1654 + 42 = 1696, the last position of the step 1694-1696.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 1696, 1))

        ' Code 16 is at 1699 = 1697 + 2, one position after QuadroEffettivo16 ends at 1698.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 1699, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 1702, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 1705, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 1708, 1))
        ' Code 20 is at 1654 + 3 × 19 = 1711. QuadroEffettivo21 starts right after it at 1712.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 1711, 1))

        ' Code 21 is at 1714. Each code is a single Alfanumerico character. A width of 2 would run
        ' into the first position of the next entry.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 1714, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 1717, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 1720, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 1723, 1))
        ' Code 25 is at 1654 + 72 = 1726.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 1726, 1))

        ' Code 26 is at 1729 = 1727 + 2.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 1729, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 1732, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 1735, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 1738, 1))
        ' Code 30 is at 1654 + 3 × 29 = 1741, followed by QuadroEffettivo31 at 1742.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 1741, 1))

        ' Code 31 is at 1744 = 1742 + 2.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 1744, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 1747, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 1750, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 1753, 1))
        ' Code 35 is at 1654 + 102 = 1756.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 1756, 1))

        ' Code 36 is at 1759 = 1757 + 2. The same plus-two relation holds for every code in this
        ' block and can be used to check any single literal.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 1759, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 1762, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 1765, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 1768, 1))
        ' Code 40 is at 1654 + 3 × 39 = 1771, paired with QuadroEffettivo40 at 1769-1770.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 1771, 1))

        ' Code 41 is at 1774 = 1772 + 2.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 1774, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 1777, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1780, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1783, 1))
        ' Code 45 is at 1654 + 132 = 1786.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1786, 1))

        ' Code 46 is at 1789 = 1787 + 2.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1789, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1792, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1795, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1798, 1))
        ' Code 50 is at 1654 + 3 × 49 = 1801, which completes the step 1799-1801.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1801, 1))

        ' Code 51 is at 1804 = 1802 + 2.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1804, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1807, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1810, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1813, 1))
        ' Code 55 is at 1654 + 162 = 1816.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1816, 1))

        ' Code 56 is at 1819 = 1817 + 2. The blank lines around it are visual only.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1819, 1))

        ' Code 57 is at 1654 + 3 × 56 = 1822.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1822, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1825, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1828, 1))

        ' Code 60 is at 1831 = 1829 + 2.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1831, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1834, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1837, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1840, 1))
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1843, 1))
        ' Code 65 at 1654 + 3 × 64 = 1846 is the highest position of the effettivo block. The
        ' intermediary fiscal code that follows starts at 1847, so positions 1652-1846 are fully
        ' covered by 65 two-position entries and 65 one-position codes. That fiscal code, like the
        ' other fiscal-code descriptors, passes the fifth argument False.
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1846, 1))

        '-- codice fiscale intermediario
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1847, 16, False))

        '-- flag correttezza codice fiscale intermediario
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1863, 1))

        '--flag validazione codice fiscale intermediario
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1864, 1))

        '--numero iscrizione albo
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1865, 5))

        '--impegno invio telematico dichiarazione
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("ImpegnoTrasmissioneDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1870, 1))

        '--flag ricezione avviso telematico
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1871, 1))

        '--data presentazione (non più obbligatorio nella specifica 2014)
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1872, RE_NUMERO_QUADRI))

        '--casella firma dichiarazione
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1882, 1))

        '--firma visto di conformita'
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1883, 1))

        '--flag firma
        Tracciato_RECORD_C_FrontespizioUnicoSC.Add(New InfoFieldV2("FlagFirma", InfoFieldV2.Tipo.Alfanumerico, 1884, 1))

    End Sub

End Class
