' Lays out the fixed-position IVA 2008 front-page record by appending one InfoFieldV2 descriptor
' per field to Tracciato_RECORD_F_FrontespizioIVA, a member declared in another part of this
' partial class. In each descriptor the third and fourth arguments are a start offset and a
' length. The first field starts at 0 with length 8 and the next starts at 8, so a field covers
' start to start + length − 1. The method only adds entries and never clears the collection, so a
' second call adds every name here a second time. A change to any start or length has to be
' checked against the neighbours on both sides for overlap.
Imports ComPrevinet
Imports System.Data.SqlClient

Partial Public Class DichiarazioniRedditiAnalitiche

#Region "IVA 2008"

    ''' <summary>
    ''' Fills Tracciato_RECORD_F_FrontespizioIVA with one InfoFieldV2 per field of the front-page
    ''' record. Each entry gives a name, a type, a start position and a length.
    ''' </summary>
    Public Sub InizializzaTracciato_F_FrontespizioIVA2008()
        'Codice fornitura
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Progressivo Fornitura
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Tipo modello
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Progressivo Dichiarazione 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Tipo Record
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Progressivo Intero Dichiarazione  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Identificativo Telematico Dichiarazione   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Codice Fiscale Dichiarante   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        'Tipo Modello 2   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Progressivo Dichiarazione 2   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Identificativo Telematico Dichiarazione   2
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Codice Fiscale Dichiarante Archivio Anagrafico  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Correttezza Codice Fiscale  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Validazione  Codice Fiscale
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Codice Attività 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Partita IVA Attiva 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 130, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Data Cessazione Attività  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 131, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag codifica Codice Attività 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 139, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Codice Fiscale Produttore Software  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleProduttoreSoftware", InfoFieldV2.Tipo.Alfanumerico, 149, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Conferma 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagConferma", InfoFieldV2.Tipo.Numerico, 165, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag casella Dichiarazione Correttiva    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 166,
                                                              1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag casella Dichiarazione Integrativa   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 167,
                                                              1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag casella Dichiarazione Integrativa a favore 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 168,
                                                              1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'FlagRedditi   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 169, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'FlagPFMini      
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagPFMini", InfoFieldV2.Tipo.Alfanumerico, 170, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'FlagIVA   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 171, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Presenza Modulo RW 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 173, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Studi Settore   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 174, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Parametri 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 175, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Indicatori  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 176, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Evento Eccezionale  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 177, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Presenza Quadro AC  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 178, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Presenza Quadro VO 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 179, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Consolidato 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 180, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Trasparenza 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 181, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Trust 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 182, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Addizionale  IRES  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 183, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Cognome 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Cognome", InfoFieldV2.Tipo.Alfanumerico, 184, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Nome 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Nome", InfoFieldV2.Tipo.Alfanumerico, 208, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Denominazione 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 228, 60, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Tipo Persona 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 288, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'P.IVA 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 289, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Impresa Artigiana Iscritta Albo 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagImpresaArtigianaIscrittaAlbo", InfoFieldV2.Tipo.Alfanumerico, 305, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Amministrazione Straordinaria  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagAmministrazioneStraordinaria", InfoFieldV2.Tipo.Alfanumerico, 306, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Numero Telefonico
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("NumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 307, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Numero Fax  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("NumeroFax", InfoFieldV2.Tipo.Alfanumerico, 319, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Indirizzo Posta Elettronica 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("IndirizzoPostaElettronica", InfoFieldV2.Tipo.Alfanumerico, 331, 50, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Comune nascita 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 381, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Provincia Nascita 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 421, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Data Nascita 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataNascita", InfoFieldV2.Tipo.DataAAAA_MM_GG, 423, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Sesso 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Sesso", InfoFieldV2.Tipo.Alfanumerico, 433, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Stato civile 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("StatoCivile", InfoFieldV2.Tipo.Alfanumerico, 434, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' Domicilio fiscale alla fine dell’anno d’imposta – Comune (Stato estero)   DFAAA_C  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DFAAAComune", InfoFieldV2.Tipo.Alfanumerico, 435, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Domicilio fiscale alla fine dell’anno d’imposta – Provincia  DFAAA_P  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DFAAAProvincia", InfoFieldV2.Tipo.Alfanumerico, 475, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Domicilio fiscale alla fine dell’anno  d’imposta – CAP     DFAAA_CAP        
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DFAAACAP", InfoFieldV2.Tipo.Alfanumerico, 477, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Domicilio fiscale alla fine dell’anno  d’imposta – Codice catastale del comune  DFAAA_CC     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DFAAACodiceCatastaleComune", InfoFieldV2.Tipo.Alfanumerico, 482, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Domicilio fiscale alla fine dell’anno  d’imposta – Indirizzo   DFAAA_IND
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DFAAAIndirizzo", InfoFieldV2.Tipo.Alfanumerico, 501, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Codici Attività  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceAttivitaQuadroRD", InfoFieldV2.Tipo.Alfanumerico, 546, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The activity codes for the sections are 6 positions each and sit back to back from 546:
        ' 546, 552, 558, 564 and 570. Moving one start without the ones after it makes two codes
        ' overlap.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceAttivitaQuadroRE", InfoFieldV2.Tipo.Alfanumerico, 552, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Third activity code: 546 + 6 × 2 = 558, so it covers 558 to 563 and ends just where the
        ' fourth code begins. A length above 6 here would run into 564.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceAttivitaQuadroRF", InfoFieldV2.Tipo.Alfanumerico, 558, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Fourth activity code: 546 + 6 × 3 = 564, covering 564 to 569. The fifth code has to
        ' start at 570, the next six-position step, for the run of five codes to stay contiguous.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceAttivitaQuadroRG", InfoFieldV2.Tipo.Alfanumerico, 564, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This code runs from 570 to 575. Positions 576 to 580 belong to no field in this list,
        ' and the next field starts at 581.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceAttivitaQuadroVAModulo1", InfoFieldV2.Tipo.Alfanumerico, 570, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Data Variazione Residenza
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataVariazioneResidenza", InfoFieldV2.Tipo.DataAAAA_MM_GG, 581, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Casella 'Vedere istruzioni'
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaVedereIstruzioni", InfoFieldV2.Tipo.Alfanumerico, 591, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Casella 'Domicilio fiscale'
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaDomicilioFiscaleDaResidenzaAnagrafica", InfoFieldV2.Tipo.Alfanumerico, 592, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Domicilio fiscale al 01/01 – Comune
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DomicilioFiscale0101Comune", InfoFieldV2.Tipo.Alfanumerico, 593, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Domicilio fiscale al 01/01 – Provincia 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DomicilioFiscale0101Provincia", InfoFieldV2.Tipo.Alfanumerico, 633, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Domicilio fiscale al 01/01 – Codice CAT
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DomicilioFiscale0101CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 635, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Domicilio fiscale al 31/12 – Comune
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DomicilioFiscale3112Comune", InfoFieldV2.Tipo.Alfanumerico, 639, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Domicilio fiscale al 31/12 – Provincia
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DomicilioFiscale3112Provincia", InfoFieldV2.Tipo.Alfanumerico, 679, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Domicilio fiscale al 31/12 – Codice CAT
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DomicilioFiscale3112CodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 681, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Domicilio fiscale al subentro/cessazione – Comune
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DomicilioFiscale0101PComune", InfoFieldV2.Tipo.Alfanumerico, 685, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Domicilio fiscale al subentro/cessazione – Provincia
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DomicilioFiscale0101PProvincia", InfoFieldV2.Tipo.Alfanumerico, 725, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Domicilio fiscale al subentro/cessazione – Codice CAT
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DomicilioFiscale0101PCodiceCatastale", InfoFieldV2.Tipo.Alfanumerico, 727, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Codice Fiscale Estero
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleEstero", InfoFieldV2.Tipo.Alfanumerico, 731, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Stato Estero residenza
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("StatoEsteroResidenza", InfoFieldV2.Tipo.Alfanumerico, 751, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Codice Stato Estero   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceStatoEstero", InfoFieldV2.Tipo.Alfanumerico, 775, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Stato Federato Estero 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("StatoFederatoEstero", InfoFieldV2.Tipo.Alfanumerico, 778, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Località residenza estera
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("LocalitaResidenzaEstera", InfoFieldV2.Tipo.Alfanumerico, 802, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Indirizzo Estero
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("IndirizzoEstero", InfoFieldV2.Tipo.Alfanumerico, 826, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Nazionalità Estera 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("NazionalitaEstera", InfoFieldV2.Tipo.Alfanumerico, 861, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Nazionalità Italiana 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("NazionalitaItaliana", InfoFieldV2.Tipo.Alfanumerico, 862, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Mese e anno di decorrenza per la sede legale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("MeseAnnoDecorrenzaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 863, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Comune Sede Legale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 869, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Provincia Sede Legale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProvinciaSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 909, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Indirizzo Sede Legale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("IndirizzoSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 911, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        'CAP Sede Legale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CAPSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 946, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Codice Comune Sede Legale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceComuneSedeLegale", InfoFieldV2.Tipo.Alfanumerico, 951, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Mese e anno di decorrenza per il domicilio fiscale
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("MeseAnnoDecorrenzaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 955, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Comune Domicilio Fiscale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 961, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Provincia Domicilio Fiscale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ProvinciaDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1001, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Indirizzo Domicilio Fiscale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("IndirizzoDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1003, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        'CAP Domicilio Fiscale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CAPDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1038, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Codice Comune Domicilio Fiscale 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceComuneDomicilioFiscale", InfoFieldV2.Tipo.Alfanumerico, 1043, 4, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Data Inizio Periodo Imposta   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1047, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Data Fine Periodo Imposta   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1057, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Data Approvazione Bilancio   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1067, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Data Termine Approvazione Bilancio   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1077, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Casella Stato    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 1087, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Casella Natura Giuridica     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 1088, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Casella Situazione    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 1090, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Codice Fiscale Fusione     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1092, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Correttezza   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1103, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Validazione    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 1104, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Codice Fiscale Caf 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1105, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Correttezza Cf Caf    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1121, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Flag Validazione Cf Caf    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1122, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'StatoDichiarazione
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1123, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Stato 36 B Dichiarazione
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1124, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Stato 36 T Dichiarazione
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1125, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Casella Grandi Contribuenti
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 1126, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Campo Uso Interno 5 spazi 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CampoUsoInterno", InfoFieldV2.Tipo.Alfanumerico, 1127, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Codice Fiscale Professionista 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1132, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Correttezza Codice Fiscale Professionista
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1148, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Validazione Codice Fiscale Professionista
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1149, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Campo Uso Interno2 2 spazi  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CampoUsoInterno2", InfoFieldV2.Tipo.Alfanumerico, 1150, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Codice Fiscale Stabile Organizzazione  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleStabileOrganizzazione", InfoFieldV2.Tipo.Alfanumerico, 1152, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Codice Riservato Onlus    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 1168, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Settore Attività Onlus   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 1169, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Data Cesszio Tassazione di Gruppo   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataCesszioneTassazioneGruppo", InfoFieldV2.Tipo.DataAAAAMMGG, 1171, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Codice Fiscale Rappresentante 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1179, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Correttezza Codice Fiscale Rappresentante
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1195, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Validazione Codice Fiscale Rappresentante
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1196, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Codice Fiscale Società Dichiarante  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1197, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Correttezza Codice Fiscale Società Dichiarante
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1208, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Validazione Codice Fiscale Società Dichiarante 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 1209, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Codice Carica, soggetto alla Normativa in Materia di Rappresentanza   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 1210, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Casella 74 Bis 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Casella74Bis", InfoFieldV2.Tipo.Alfanumerico, 1212, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Data Nomina
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteDataNomina", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1213, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Intera Denominazione 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteDenominazioneRappresentante", InfoFieldV2.Tipo.Alfanumerico, 1223, 60, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Cognome  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 1283, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Nome 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 1307, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Sesso 
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 1327, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Data Nascita  
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 1328, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Comune di Nascita   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 1338, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Provincia di Nascita   
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 1378, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Comune Domicilio Fiscale Attuale    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteComuneDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1380, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Provincia Domicilio Fiscale Attuale    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteProvinciaDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1420, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società CAP Domicilio Fiscale Attuale    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteCAPDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1422, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Indirizzo Domicilio Fiscale Attuale    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteIndirizzoDomicilioFiscaleAttuale", InfoFieldV2.Tipo.Alfanumerico, 1427, 35, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Rappresentante Società Numero Telefonico    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RappresentanteNumeroTelefonico", InfoFieldV2.Tipo.Alfanumerico, 1462, 12, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Data inizio Procedura     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataInizioProcedura", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1474, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Data Fine Procedura     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataFineProcedura", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1484, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Casella Procedura non Terminata     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaProceduraNonTerminata", InfoFieldV2.Tipo.Alfanumerico, 1494, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Casella Accettazione Eredita Giacente     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaAccettazioneEreditaGiacente", InfoFieldV2.Tipo.Alfanumerico, 1495, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Casella Firma Dichiarazione     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1496, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Firma Componenti Organi di Controllo     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagFirmaComponentiOrganiControllo", InfoFieldV2.Tipo.Alfanumerico, 1497, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Firma Sottoscrizione Ente     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagFirmaSottoscrizioneEnte", InfoFieldV2.Tipo.Alfanumerico, 1498, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Invio Avviso Telemaricoo Intermediario     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1499, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Codice Fiscale Firma     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleFirma", InfoFieldV2.Tipo.Alfanumerico, 1500, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Soggetto Firma     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("SoggettoFirma", InfoFieldV2.Tipo.Numerico, 1516, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Firma     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Firma", InfoFieldV2.Tipo.Alfanumerico, 1517, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Numero Moduli     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("NumeroModuli", InfoFieldV2.Tipo.Numerico, 1518, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Avviso     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("Avviso", InfoFieldV2.Tipo.Numerico, 1521, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro Dichiarato     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 1522, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The 65 declared-section codes are packed at two positions each with nothing between
        ' them. Code n starts at 1522 + 2 × (n − 1), so code 02 is at 1524.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 1524, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 03 starts at 1522 + 2 × 2 = 1526 and covers 1526 and 1527, so code 04 has to begin
        ' at 1528.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 1526, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 04: 1522 + 2 × 3 = 1528, covering 1528 and 1529. A length of 3 here would take
        ' 1530, the first position of code 05.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 1528, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 05: 1522 + 2 × 4 = 1530. The two-digit suffix of each name is the n of the formula,
        ' so a renumbering has to move the name and the start together.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 1530, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 06: 1522 + 2 × 5 = 1532, covering 1532 and 1533, with code 07 next at 1534.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 1532, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 07: 1522 + 2 × 6 = 1534. After seven codes the block has used 14 positions, 1522 to
        ' 1535.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 1534, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 08: 1522 + 2 × 7 = 1536, covering 1536 and 1537, with code 09 next at 1538.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 1536, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 09: 1522 + 2 × 8 = 1538. Unlike the effective block further down, no status
        ' position sits between two declared codes, so every step here is exactly 2.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 1538, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 10: 1522 + 2 × 9 = 1540. Ten codes fill 20 positions, 1522 to 1541.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 1540, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 11: 1522 + 2 × 10 = 1542, covering 1542 and 1543.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 1542, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 12: 1522 + 2 × 11 = 1544. Code 13 follows at 1546 with no free position between
        ' them.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 1544, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 13: 1522 + 2 × 12 = 1546, covering 1546 and 1547, with code 14 next at 1548.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 1546, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 14: 1522 + 2 × 13 = 1548. Because 1522 is even and each step is 2, every start in
        ' this block is even, so an odd start here would break the packing.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 1548, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 15: 1522 + 2 × 14 = 1550, covering 1550 and 1551.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 1550, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 16: 1522 + 2 × 15 = 1552. Sixteen codes use 32 positions, 1522 to 1553.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 1552, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 17: 1522 + 2 × 16 = 1554, covering 1554 and 1555, with code 18 next at 1556.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 1554, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 18: 1522 + 2 × 17 = 1556, covering 1556 and 1557.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 1556, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 19: 1522 + 2 × 18 = 1558, covering 1558 and 1559, the last pair before the
        ' twentieth code.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 1558, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 20: 1522 + 2 × 19 = 1560. Twenty codes span 40 positions, 1522 to 1561.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 1560, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 21: 1522 + 2 × 20 = 1562, covering 1562 and 1563.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 1562, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 22: 1522 + 2 × 21 = 1564, covering 1564 and 1565, with code 23 next at 1566.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 1564, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 23: 1522 + 2 × 22 = 1566, covering 1566 and 1567.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 1566, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 24: 1522 + 2 × 23 = 1568. Moving this start down by one would overlap code 23 at
        ' 1567, and moving it up by one would reach code 25 at 1570.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 1568, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 25: 1522 + 2 × 24 = 1570. Twenty-five codes use 50 positions, 1522 to 1571.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 1570, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 26: 1522 + 2 × 25 = 1572, covering 1572 and 1573.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 1572, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 27: 1522 + 2 × 26 = 1574, covering 1574 and 1575, with code 28 next at 1576.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 1574, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 28: 1522 + 2 × 27 = 1576, covering 1576 and 1577.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 1576, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 29: 1522 + 2 × 28 = 1578, covering 1578 and 1579.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 1578, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 30: 1522 + 2 × 29 = 1580. Thirty codes use 60 positions, 1522 to 1581.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 1580, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 31: 1522 + 2 × 30 = 1582, covering 1582 and 1583.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 1582, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 32: 1522 + 2 × 31 = 1584, covering 1584 and 1585, so code 33 begins at 1586.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 1584, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Worked check for code 33: 1522 + 2 × 32 = 1586.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 1586, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 34: 1522 + 2 × 33 = 1588, covering 1588 and 1589, right after code 33 ends at 1587.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 1588, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 35: 1522 + 2 × 34 = 1590. Thirty-five codes use 70 positions, 1522 to 1591.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 1590, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 36: 1522 + 2 × 35 = 1592, covering 1592 and 1593, with code 37 next at 1594.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 1592, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 37: 1522 + 2 × 36 = 1594, covering 1594 and 1595.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 1594, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 38: 1522 + 2 × 37 = 1596, covering 1596 and 1597.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 1596, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 39: 1522 + 2 × 38 = 1598, covering 1598 and 1599, the last start below 1600.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 1598, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 40: 1522 + 2 × 39 = 1600. Forty codes span 80 positions, 1522 to 1601.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 1600, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 41: 1522 + 2 × 40 = 1602, covering 1602 and 1603.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 1602, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 42: 1522 + 2 × 41 = 1604, covering 1604 and 1605, with code 43 next at 1606.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 1604, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 43: 1522 + 2 × 42 = 1606, covering 1606 and 1607.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 1606, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 44: 1522 + 2 × 43 = 1608, covering 1608 and 1609.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 1608, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 45: 1522 + 2 × 44 = 1610. Forty-five codes use 90 positions, 1522 to 1611.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 1610, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 46: 1522 + 2 × 45 = 1612, covering 1612 and 1613.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 1612, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 47: 1522 + 2 × 46 = 1614, covering 1614 and 1615, with code 48 next at 1616.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 1614, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 48: 1522 + 2 × 47 = 1616, covering 1616 and 1617.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 1616, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 49: 1522 + 2 × 48 = 1618, covering 1618 and 1619.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 1618, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 50: 1522 + 2 × 49 = 1620. Fifty codes span 100 positions, 1522 to 1621.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 1620, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 51: 1522 + 2 × 50 = 1622, covering 1622 and 1623.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 1622, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 52: 1522 + 2 × 51 = 1624, covering 1624 and 1625, with code 53 next at 1626.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 1624, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 53: 1522 + 2 × 52 = 1626, covering 1626 and 1627.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 1626, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 54: 1522 + 2 × 53 = 1628, covering 1628 and 1629.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 1628, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 55: 1522 + 2 × 54 = 1630. Fifty-five codes use 110 positions, 1522 to 1631.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 1630, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 56: 1522 + 2 × 55 = 1632, covering 1632 and 1633.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 1632, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 57: 1522 + 2 × 56 = 1634, covering 1634 and 1635, with code 58 next at 1636.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 1634, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 58: 1522 + 2 × 57 = 1636, covering 1636 and 1637.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 1636, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 59: 1522 + 2 × 58 = 1638, covering 1638 and 1639.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 1638, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 60: 1522 + 2 × 59 = 1640. Sixty codes use 120 positions, 1522 to 1641.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 1640, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 61: 1522 + 2 × 60 = 1642, covering 1642 and 1643.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 1642, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 62: 1522 + 2 × 61 = 1644, covering 1644 and 1645, with code 63 next at 1646.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 1644, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 63: 1522 + 2 × 62 = 1646, covering 1646 and 1647.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 1646, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 64: 1522 + 2 × 63 = 1648, covering 1648 and 1649. That leaves exactly two positions
        ' for code 65 before the effective block.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 1648, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last declared code: 1522 + 2 × 64 = 1650. It occupies 1650 and 1651, and the
        ' effective-section block must begin at 1652, right after it.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 1650, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Quadro Effettivo     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 1652, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The effective-section codes step by 3, not by 2. Code n starts at 1652 + 3 × (n − 1), so
        ' code 02 is at 1655.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 1655, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 03: 1652 + 3 × 2 = 1658, covering 1658 and 1659. Position 1660 is left for status
        ' 03, which is added later in the list.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 1658, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 04: 1652 + 3 × 3 = 1661, covering 1661 and 1662, with 1663 held for its status.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 1661, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 05: 1652 + 3 × 4 = 1664. Each triple is two code positions and then one status
        ' position, so code n covers start and start + 1 and its status sits at start + 2.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 1664, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 06: 1652 + 3 × 5 = 1667, covering 1667 and 1668, with status 06 at 1669.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 1667, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 07: 1652 + 3 × 6 = 1670, covering 1670 and 1671, with status 07 at 1672.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 1670, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 08: 1652 + 3 × 7 = 1673. Each start here is 1652 plus a multiple of 3, so the
        ' starts alternate between even and odd, unlike the all-even declared block.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 1673, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 09: 1652 + 3 × 8 = 1676, covering 1676 and 1677, with status 09 at 1678.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 1676, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 10: 1652 + 3 × 9 = 1679. Ten triples span 30 positions, 1652 to 1681, and the last
        ' of them is status 10.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 1679, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 11: 1652 + 3 × 10 = 1682, covering 1682 and 1683, with status 11 at 1684.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 1682, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 12: 1652 + 3 × 11 = 1685, covering 1685 and 1686, with status 12 at 1687.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 1685, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 13: 1652 + 3 × 12 = 1688. A length of 3 here would take 1690, the position that
        ' status 13 is given further down.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 1688, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 14: 1652 + 3 × 13 = 1691, covering 1691 and 1692, with status 14 at 1693.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 1691, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 15: 1652 + 3 × 14 = 1694, covering 1694 and 1695, with status 15 at 1696.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 1694, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 16: 1652 + 3 × 15 = 1697, covering 1697 and 1698, with status 16 at 1699.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 1697, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 17: 1652 + 3 × 16 = 1700, covering 1700 and 1701, with status 17 at 1702.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 1700, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 18: 1652 + 3 × 17 = 1703, covering 1703 and 1704, with status 18 at 1705.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 1703, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 19: 1652 + 3 × 18 = 1706, covering 1706 and 1707, with status 19 at 1708.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 1706, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 20: 1652 + 3 × 19 = 1709. Twenty triples span 60 positions, 1652 to 1711.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 1709, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 21: 1652 + 3 × 20 = 1712, covering 1712 and 1713, with status 21 at 1714.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 1712, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 22: 1652 + 3 × 21 = 1715, covering 1715 and 1716, with status 22 at 1717.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 1715, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 23: 1652 + 3 × 22 = 1718, covering 1718 and 1719, with status 23 at 1720.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 1718, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 24: 1652 + 3 × 23 = 1721, covering 1721 and 1722, with status 24 at 1723.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 1721, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 25: 1652 + 3 × 24 = 1724. Twenty-five triples span 75 positions, 1652 to 1726.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 1724, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 26: 1652 + 3 × 25 = 1727, covering 1727 and 1728, with status 26 at 1729.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 1727, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 27: 1652 + 3 × 26 = 1730, covering 1730 and 1731, with status 27 at 1732.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 1730, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 28: 1652 + 3 × 27 = 1733, covering 1733 and 1734, with status 28 at 1735.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 1733, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 29: 1652 + 3 × 28 = 1736, covering 1736 and 1737, with status 29 at 1738.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 1736, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 30: 1652 + 3 × 29 = 1739. Thirty triples span 90 positions, 1652 to 1741.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 1739, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 31: 1652 + 3 × 30 = 1742, covering 1742 and 1743, with status 31 at 1744.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 1742, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 32: 1652 + 3 × 31 = 1745, covering 1745 and 1746, with status 32 at 1747 just
        ' before code 33.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 1745, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Worked check for code 33: 1652 + 3 × 32 = 1748, and its status character is at 1750.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 1748, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 34: 1652 + 3 × 33 = 1751, covering 1751 and 1752, with status 34 at 1753.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 1751, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 35: 1652 + 3 × 34 = 1754. Thirty-five triples span 105 positions, 1652 to 1756.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 1754, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 36: 1652 + 3 × 35 = 1757, covering 1757 and 1758, with status 36 at 1759.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 1757, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 37: 1652 + 3 × 36 = 1760, covering 1760 and 1761, with status 37 at 1762.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 1760, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 38: 1652 + 3 × 37 = 1763, covering 1763 and 1764, with status 38 at 1765.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 1763, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 39: 1652 + 3 × 38 = 1766, covering 1766 and 1767, with status 39 at 1768.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 1766, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 40: 1652 + 3 × 39 = 1769. Forty triples span 120 positions, 1652 to 1771.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 1769, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 41: 1652 + 3 × 40 = 1772, covering 1772 and 1773, with status 41 at 1774.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 1772, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 42: 1652 + 3 × 41 = 1775, covering 1775 and 1776, with status 42 at 1777.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 1775, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 43: 1652 + 3 × 42 = 1778, covering 1778 and 1779, with status 43 at 1780.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 1778, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 44: 1652 + 3 × 43 = 1781, covering 1781 and 1782, with status 44 at 1783.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 1781, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 45: 1652 + 3 × 44 = 1784. Forty-five triples span 135 positions, 1652 to 1786.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 1784, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 46: 1652 + 3 × 45 = 1787, covering 1787 and 1788, with status 46 at 1789.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 1787, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 47: 1652 + 3 × 46 = 1790, covering 1790 and 1791, with status 47 at 1792.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 1790, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 48: 1652 + 3 × 47 = 1793, covering 1793 and 1794, with status 48 at 1795.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 1793, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 49: 1652 + 3 × 48 = 1796, covering 1796 and 1797, with status 49 at 1798.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 1796, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 50: 1652 + 3 × 49 = 1799. Fifty triples span 150 positions, 1652 to 1801.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 1799, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 51: 1652 + 3 × 50 = 1802, covering 1802 and 1803, with status 51 at 1804.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 1802, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 52: 1652 + 3 × 51 = 1805, covering 1805 and 1806, with status 52 at 1807.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 1805, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 53: 1652 + 3 × 52 = 1808, covering 1808 and 1809, with status 53 at 1810.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 1808, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 54: 1652 + 3 × 53 = 1811, covering 1811 and 1812, with status 54 at 1813.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 1811, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 55: 1652 + 3 × 54 = 1814. Fifty-five triples span 165 positions, 1652 to 1816.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 1814, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 56: 1652 + 3 × 55 = 1817, covering 1817 and 1818, with status 56 at 1819.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 1817, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 57: 1652 + 3 × 56 = 1820, covering 1820 and 1821, with status 57 at 1822.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 1820, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 58: 1652 + 3 × 57 = 1823, covering 1823 and 1824, with status 58 at 1825.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 1823, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 59: 1652 + 3 × 58 = 1826, covering 1826 and 1827, with status 59 at 1828.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 1826, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 60: 1652 + 3 × 59 = 1829. Sixty triples span 180 positions, 1652 to 1831.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 1829, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 61: 1652 + 3 × 60 = 1832, covering 1832 and 1833, with status 61 at 1834.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 1832, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 62: 1652 + 3 × 61 = 1835, covering 1835 and 1836, with status 62 at 1837.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 1835, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 63: 1652 + 3 × 62 = 1838, covering 1838 and 1839, with status 63 at 1840.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 1838, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Code 64: 1652 + 3 × 63 = 1841, covering 1841 and 1842, with status 64 at 1843. That
        ' leaves 1844 to 1846 for the 65th triple.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 1841, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 65th code: 1652 + 3 × 64 = 1844, occupying 1844 and 1845. Its status character is at
        ' 1846, and the intermediary fiscal code starts at 1847.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 1844, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The status characters are appended only after all 65 codes. In this list they do not
        ' follow their own code, so from here on the list order is not the order of the start
        ' positions.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 1654, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status n sits at 1654 + 3 × (n − 1), always two past the start of code n. Status 02 is
        ' at 1657, between code 02 (1655, 1656) and code 03 at 1658. Each status takes one
        ' position, so a length of 2 would overlap the next code.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 1657, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 03: 1654 + 3 × 2 = 1660, right after code 03 at 1658 and 1659 and just before
        ' code 04 at 1661.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 1660, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 04: 1654 + 3 × 3 = 1663, which is code 04's start 1661 plus 2.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 1663, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 05: 1654 + 3 × 4 = 1666, between code 05 (1664, 1665) and code 06 at 1667.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 1666, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 06: 1654 + 3 × 5 = 1669, after code 06 at 1667 and 1668.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 1669, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 07: 1654 + 3 × 6 = 1672, between code 07 (1670, 1671) and code 08 at 1673.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 1672, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 08: 1654 + 3 × 7 = 1675. In the list it comes 65 entries after code 08, as does
        ' every status after its code, because all 65 codes come first.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 1675, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 09: 1654 + 3 × 8 = 1678, between code 09 (1676, 1677) and code 10 at 1679.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 1678, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 10: 1654 + 3 × 9 = 1681, the last position of the tenth triple, just before code
        ' 11 at 1682.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 1681, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 11: 1654 + 3 × 10 = 1684, after code 11 at 1682 and 1683.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 1684, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 12: 1654 + 3 × 11 = 1687, between code 12 (1685, 1686) and code 13 at 1688.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 1687, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 13: 1654 + 3 × 12 = 1690, right after code 13 ends at 1689.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 1690, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 14: 1654 + 3 × 13 = 1693, after code 14 at 1691 and 1692.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 1693, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 15: 1654 + 3 × 14 = 1696, just before code 16 at 1697.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 1696, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 16: 1654 + 3 × 15 = 1699, after code 16 at 1697 and 1698.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 1699, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 17: 1654 + 3 × 16 = 1702, between code 17 (1700, 1701) and code 18 at 1703.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 1702, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 18: 1654 + 3 × 17 = 1705, after code 18 at 1703 and 1704.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 1705, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 19: 1654 + 3 × 18 = 1708, just before code 20 at 1709.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 1708, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 20: 1654 + 3 × 19 = 1711, closing the twentieth triple, 1709 to 1711.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 1711, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 21: 1654 + 3 × 20 = 1714, after code 21 at 1712 and 1713.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 1714, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 22: 1654 + 3 × 21 = 1717, between code 22 (1715, 1716) and code 23 at 1718.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 1717, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 23: 1654 + 3 × 22 = 1720, after code 23 at 1718 and 1719.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 1720, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 24: 1654 + 3 × 23 = 1723, just before code 25 at 1724.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 1723, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 25: 1654 + 3 × 24 = 1726, closing the twenty-fifth triple, 1724 to 1726.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 1726, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 26: 1654 + 3 × 25 = 1729, after code 26 at 1727 and 1728.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 1729, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 27: 1654 + 3 × 26 = 1732, between code 27 (1730, 1731) and code 28 at 1733.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 1732, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 28: 1654 + 3 × 27 = 1735, after code 28 at 1733 and 1734.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 1735, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 29: 1654 + 3 × 28 = 1738, just before code 30 at 1739.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 1738, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 30: 1654 + 3 × 29 = 1741, closing the thirtieth triple, 1739 to 1741.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 1741, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 31: 1654 + 3 × 30 = 1744, after code 31 at 1742 and 1743.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 1744, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 32: 1654 + 3 × 31 = 1747, between code 32 (1745, 1746) and code 33 at 1748.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 1747, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 33: 1654 + 3 × 32. Like the others, it is an alphanumeric field of length 1 and
        ' comes 65 list entries after its code.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 1750, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 34: 1654 + 3 × 33 = 1753, after code 34 at 1751 and 1752.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 1753, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 35: 1654 + 3 × 34 = 1756, closing the thirty-fifth triple, 1754 to 1756.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 1756, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 36: 1654 + 3 × 35 = 1759, just before code 37 at 1760.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 1759, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 37: 1654 + 3 × 36 = 1762, after code 37 at 1760 and 1761.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 1762, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 38: 1654 + 3 × 37 = 1765, between code 38 (1763, 1764) and code 39 at 1766.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 1765, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 39: 1654 + 3 × 38 = 1768, after code 39 at 1766 and 1767.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 1768, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 40: 1654 + 3 × 39 = 1771, closing the fortieth triple, 1769 to 1771.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 1771, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 41: 1654 + 3 × 40 = 1774, after code 41 at 1772 and 1773.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 1774, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 42: 1654 + 3 × 41 = 1777, just before code 43 at 1778.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 1777, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 43: 1654 + 3 × 42 = 1780, after code 43 at 1778 and 1779.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 1780, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 44: 1654 + 3 × 43 = 1783, between code 44 (1781, 1782) and code 45 at 1784.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 1783, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 45: 1654 + 3 × 44 = 1786, closing the forty-fifth triple, 1784 to 1786.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 1786, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 46: 1654 + 3 × 45 = 1789, after code 46 at 1787 and 1788.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 1789, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 47: 1654 + 3 × 46 = 1792, just before code 48 at 1793.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 1792, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 48: 1654 + 3 × 47 = 1795, after code 48 at 1793 and 1794.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 1795, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 49: 1654 + 3 × 48 = 1798, between code 49 (1796, 1797) and code 50 at 1799.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 1798, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 50: 1654 + 3 × 49 = 1801, closing the fiftieth triple, 1799 to 1801.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 1801, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 51: 1654 + 3 × 50 = 1804, after code 51 at 1802 and 1803.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 1804, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 52: 1654 + 3 × 51 = 1807, just before code 53 at 1808.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 1807, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 53: 1654 + 3 × 52 = 1810, after code 53 at 1808 and 1809.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 1810, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 54: 1654 + 3 × 53 = 1813, between code 54 (1811, 1812) and code 55 at 1814.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 1813, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 55: 1654 + 3 × 54 = 1816, closing the fifty-fifth triple, 1814 to 1816.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 1816, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 56: 1654 + 3 × 55 = 1819, after code 56 at 1817 and 1818.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 1819, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 57: 1654 + 3 × 56 = 1822, just before code 58 at 1823.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 1822, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 58: 1654 + 3 × 57 = 1825, after code 58 at 1823 and 1824.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 1825, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 59: 1654 + 3 × 58 = 1828, between code 59 (1826, 1827) and code 60 at 1829.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 1828, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 60: 1654 + 3 × 59 = 1831, closing the sixtieth triple, 1829 to 1831.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 1831, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 61: 1654 + 3 × 60 = 1834, after code 61 at 1832 and 1833.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 1834, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 62: 1654 + 3 × 61 = 1837, just before code 63 at 1838.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 1837, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 63: 1654 + 3 × 62 = 1840, after code 63 at 1838 and 1839.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 1840, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 64: 1654 + 3 × 63 = 1843, between code 64 (1841, 1842) and code 65 at 1844.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 1843, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Status 65 at 1846 is the last position of the interleaved block. The block covers 1652
        ' to 1846 with no free position, which is 65 × 3 = 195 positions.
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 1846, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Codice Fiscale Intermediario     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1847, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Correttezza Codice Fiscale Intermediario    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1863, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Validazione Codice Fiscale Intermediario    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1864, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Numero Iscrizione Albo    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("NumeroIscrizioneAlbo", InfoFieldV2.Tipo.Numerico, 1865, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Impegno Trasmissione Dichiarazione Telematica    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("ImpegnoTrasmissioneDichiarazioneTelematica", InfoFieldV2.Tipo.Numerico, 1870, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Ricezione Avviso Telematico    
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 1871, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Data Presentazione Dichiarazione Intermediario     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 1872, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Casella Firma Dichiarazione Intermediario     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1882, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Firma Visto Conformita     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1883, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Flag Firma     
        Tracciato_RECORD_F_FrontespizioIVA.Add(New InfoFieldV2("FlagFirma", InfoFieldV2.Tipo.Alfanumerico, 1884, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
    End Sub



#End Region

End Class
