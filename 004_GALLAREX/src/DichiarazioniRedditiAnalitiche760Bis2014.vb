Partial Public Class DichiarazioniRedditiAnalitiche

#Region "Costanti Quadro D 2014"

    ''' <summary>
    ''' Builds the front-page record layout by appending one InfoFieldV2 per field to
    ''' Tracciato_RECORD_D_Frontespizio760Bis, giving each field its name, type, start position and
    ''' length. Positions count from 0, and a field starting at s with length n ends just before s +
    ''' n. For example, CodiceFornitura takes 0 + 8, so ProgressivoFornitura starts at 8, and 8 + 3
    ''' = 11 is where TipoModello starts. The list is not cleared here, so each call appends another
    ''' full set of fields after whatever the list already holds. The order of the Add calls is not
    ''' the order of positions in the record: the QuadroEffettivoCodiceStato fields at 674 and later
    ''' are appended only after QuadroEffettivo65 at 864. Anything that needs record order has to
    ''' sort by start position, not by list index.
    ''' </summary>
    Public Sub InizializzaTracciato_D_Frontespizio760Bis2014()



        '       A cura del software Prodest
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Progressivo della fornitura assegnato dal sistema
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '7' - Ovvero, 'A' o 8 per il
        '         modello Unico. Il tipo di
        '        provvedimento e il tipo di
        '        veicolazione saranno
        '        opportunamente registrati
        '       nella tabella principale del
        '      contesto del processo di
        '     gestione.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' '7.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '1'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Codice identificativo del soggetto incaricato
        '  della trasmissione deﬂa
        '  dichiarazione.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Da impostare a: 'R'
        '  '88'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 55 because IdentificativoTelematicoDichiarazione takes 30 + 25 = 55. Its 16
        ' characters end at 70, so TipoModello2 starts at 71. Like the other codice fiscale fields
        ' of the declarant, representative and intermediary, it passes False as the fifth
        ' argument, where most fields pass True.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        '8,   Ovvero 'S' per modello
        '     Redditi SC.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '88'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione2", InfoFieldV2.Tipo.Alfanumerico, 81, 25, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Codice fiscale del dichiarante.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleDichiaranteArchivioAnagrafico", InfoFieldV2.Tipo.Alfanumerico, 106, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCF", InfoFieldV2.Tipo.Alfanumerico, 122, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCF", InfoFieldV2.Tipo.Alfanumerico, 123, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  alfanumerico Codice attività prevalente Obbligatorio (6)
        '  alfanumerico Partita IVA del dichiarante Facolt. (11)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 124, 6, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 130 because CodiceAttivita takes 124 + 6 = 130. Its 11 characters cover 130 to
        ' 140, so FlagPartitaIVAAttiva starts at 141. Widening this field would shift every field
        ' after it, since all positions are fixed numbers and none is computed from its
        ' predecessor.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("PartitaIVA", InfoFieldV2.Tipo.Alfanumerico, 130, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        '  'SN'          NO
        '  'SS'          SI
        '  'NN'          NO
        '  'NS'          SI non da frontespizio
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPartitaIVAAttiva", InfoFieldV2.Tipo.Alfanumerico, 141, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  AAAAMMGG Data di cessazione attività partita IVA Facolt. (8)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataCessazioneAttivita", InfoFieldV2.Tipo.DataAAAAMMGG, 142, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  A cura del software Prodest. Flag che
        '  indica se il codice fiscale è stato inserito
        '  direttamente dal contribuente o è stato
        '  ricercato sulla base dei dati anagrafici
        '  certi (v. manuale tecnico per la fase
        '  acquisizione). Impostazione effettuata
        '  dal programma in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCodificaCodiceAttivita", InfoFieldV2.Tipo.Alfanumerico, 150, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagRedditi", InfoFieldV2.Tipo.Alfanumerico, 151, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagIVA", InfoFieldV2.Tipo.Alfanumerico, 152, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPresenzaModuloRW", InfoFieldV2.Tipo.Alfanumerico, 153, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPresenzaQuadroVO", InfoFieldV2.Tipo.Alfanumerico, 154, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagPresenzaQuadroAC", InfoFieldV2.Tipo.Alfanumerico, 155, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StudiSettore", InfoFieldV2.Tipo.Alfanumerico, 156, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Parametri", InfoFieldV2.Tipo.Alfanumerico, 157, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Indicatori", InfoFieldV2.Tipo.Alfanumerico, 158, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Decreto Legge n. 201 del 2011 (blocco 8 quadri)
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("AddizionaleIRES", InfoFieldV2.Tipo.Alfanumerico, 159, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagConsolidato", InfoFieldV2.Tipo.Alfanumerico, 160, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagTrasparenza", InfoFieldV2.Tipo.Alfanumerico, 161, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '8'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagTrust", InfoFieldV2.Tipo.Alfanumerico, 162, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'. È gestito automaticamente dal
        '  programma in acquisizione
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneCorrettiva", InfoFieldV2.Tipo.Alfanumerico, 163, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'. Non impostata dal programma
        '  in acquisizione
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaFavore", InfoFieldV2.Tipo.Alfanumerico, 164, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'. È gestito automaticamente dal
        '  programma in acquisizione
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativa", InfoFieldV2.Tipo.Alfanumerico, 165, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'. Non impostata dal programma
        '  in acquisizione
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaDichiarazioneIntegrativaArt2Co8", InfoFieldV2.Tipo.Alfanumerico, 166, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X' Non impostata dal programma in
        '  acquisizione
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("EventoEccezionale", InfoFieldV2.Tipo.Alfanumerico, 167, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Ditta, ragione o denominazione sociale Obbligatorio (60)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("Denominazione", InfoFieldV2.Tipo.Alfanumerico, 168, 60, True, Nothing, "", Nothing, "", True, "", Nothing))
        '   'G' per persone giuridiche
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagTipoPersona", InfoFieldV2.Tipo.Alfanumerico, 228, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'Inizio e fine periodo d’imposta comune a tutti i quadri. Data inizio esercizio/periodo
        '  d’imposta. A cura del software Prodest
        '  (RE sez. VI-fiscali semplificati – anno
        '  precedente - Quadro PN - colonna 1 del rigo
        '  PN1 – Periodo)
        '  AAAAMMGG
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataInizioPeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 233, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))

        '  Data fine esercizio/periodo d’imposta.
        '  AAAAMMGG
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataFinePeriodoImposta", InfoFieldV2.Tipo.DataAAAA_MM_GG, 243, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Data approvazione del bilancio.
        '  AAAAMMGG
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 253, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Data chiusura del bilancio.
        '  AAAAMMGG
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataTermineApprovazioneBilancio", InfoFieldV2.Tipo.DataAAAA_MM_GG, 263, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 1 - Caso normale
        ' 3 - Inizio attività
        ' 9 - Fine attività
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCasellaStato", InfoFieldV2.Tipo.Numerico, 273, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'Casella natura giuridica
        '  04 – Soggetto residente
        '  05 – Consorzio residente
        '  06 – Cooperativa e mutue
        '  assicuratrici residenti
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaNaturaGiuridica", InfoFieldV2.Tipo.Numerico, 274, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  1 - ordinaria
        '  2 - fallimentare
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaSituazione", InfoFieldV2.Tipo.Numerico, 276, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  C – Ente
        '  D – Associazione
        '  R – Associazione riconosciuta ai
        '  sensi dell’art. 10 del Tuir
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaEnteTipoAssociativo", InfoFieldV2.Tipo.Alfanumerico, 277, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 278, right after the one-character CasellaEnteTipoAssociativo at 277. It is 11
        ' long, not 16 like the personal codice fiscale fields, so its two flags follow at 278 +
        ' 11 = 289 and 290. It passes False as the fifth argument, like the other codice fiscale
        ' fields.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 278, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 289, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleFusione", InfoFieldV2.Tipo.Alfanumerico, 290, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  AAAAMMGG Data della decorrenza della fusione per
        '  incorporazione o intervenuta data di
        '  efficacia della fusione (indicato almeno
        '  uno dei seguenti codici: 14, 15, 16, 17,
        '  18, 19, 20, 21, 22, 23)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataFusioneScissione", InfoFieldV2.Tipo.DataAAAA_MM_GG, 291, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Da non impostare in fase di
        '  acquisizione oppure vale '0'.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaGrandiContribuenti", InfoFieldV2.Tipo.Alfanumerico, 375, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' One-character field at 376, directly after CasellaGrandiContribuenti at 375 and directly
        ' before CodiceRiservatoONLUS at 377. Any change to its length moves the ONLUS codes that
        ' follow.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CanoneRAI", InfoFieldV2.Tipo.Alfanumerico, 376, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  1 – Studenti
        '  3 - Fibroistici
        '  4 - Oncologici
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceRiservatoONLUS", InfoFieldV2.Tipo.Numerico, 377, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  01 – Assistenza sociale e socio–
        '  o sanitaria; presa in carico totale di
        '  persone non autosufficienti
        '  02 – Beneficenza; erogazione di
        '  denaro, beni e servizi a sostegno
        '  delle persone svantaggiate o
        '  bisognose
        '  03 – Istruzione
        '  04 – Formazione
        '  05 – Sport dilettantistico
        '  06 – Tutela, promozione e
        '  valorizzazione della cultura e
        '  dell’arte
        '  07 – Tutela e valorizzazione della
        '  natura e dell’ambiente
        '  08 – Promozione della ricerca
        '  scientifica di particolare interesse
        '  sociale
        '  09 – Tutela dei diritti civili
        '  10 – Tutela dei diritti dei
        '  consumatori
        '  11 – Ricerca e tutela dei diritti
        '  della donna e delle pari opportunità
        '  12 – Ricerca e tutela dei diritti
        '  della donna e delle pari opportunità
        '  13 – Cooperazione allo sviluppo
        '  14 – Promozione della cultura e
        '  dell’arte
        '  15 – Prevenzione e recupero delle
        '  tossicodipendenze
        '  16 – Protezione e tutela degli
        '  animali e prevenzione dei
        '  maltrattamenti
        '  17 – Ricerca scientifica di
        '  particolare interesse sociale svolta
        '  dalle università
        '  18 - Ricerca scientifica di particolare
        '  interesse sociale svolta da enti di
        '  ricerca
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("SettoreAttivitaONLUS", InfoFieldV2.Tipo.Numerico, 378, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Da valorizzare valori codici 71 e 72
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("SituazioniParticolari", InfoFieldV2.Tipo.Alfanumerico, 388, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' alfanumerico Codice fiscale del rappresentante Obbligatorio (16)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 390, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 406, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  stato inserito direttamente dal
        '  contribuente o è stato ricercato sulla
        '  base dei dati anagrafici certi (v.
        '  manuale tecnico per la fase
        '  acquisizione). Impostazione effettuata
        '  dal programma in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleRappresentante", InfoFieldV2.Tipo.Alfanumerico, 407, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Numeric, two digits, at 408 to 409, so DataCaricaRappresentante starts at 408 + 2 = 410.
        ' The representative's surname starts at 420, which leaves ten positions between them for
        ' the appointment date.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceCaricaRappresentante", InfoFieldV2.Tipo.Numerico, 408, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  AAAAMMGG Data inizio carica.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataCaricaRappresentante", InfoFieldV2.Tipo.DataAAAA_MM_GG, 410, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Cognome Obbligatorio (24)
        '  alfanumerico Nome Obbligatorio (20)
        '  1 maschio, 2 femmina
        '  AAAAMMGG Data di nascita. Facoltativo , Facoltativo(Comune) (40)
        '  Provincia di nascita Facoltativo (2)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteCognome", InfoFieldV2.Tipo.Alfanumerico, 420, 24, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 444 because the 24-character RappresentanteCognome begins at 420 and 420 + 24
        ' = 444. Its 20 characters end at 463, so RappresentanteSesso sits at 464.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteNome", InfoFieldV2.Tipo.Alfanumerico, 444, 20, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Single character at 464, immediately after the 20-character first name (444 + 20 = 464).
        ' It is typed Alfanumerico even though the values listed above are the digits 1 and 2.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteSesso", InfoFieldV2.Tipo.Alfanumerico, 464, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Typed Alfanumerico, not DataAAAA_MM_GG as the other dates in this record are, so it does
        ' not go through whatever the date type does on reading and writing.
        ' RappresentanteComuneNascita starts at 475, which leaves ten positions for it from 465.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteDataNascita", InfoFieldV2.Tipo.Alfanumerico, 465, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Starts at 475 and is 40 long, so it ends at 514 and RappresentanteProvinciaNascita
        ' starts at 475 + 40 = 515.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteComuneNascita", InfoFieldV2.Tipo.Alfanumerico, 475, 40, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Two characters at 515 and 516. The next field added, CodiceFiscaleSocietaDichiarante,
        ' starts at 529, so no field in this list covers positions 517 to 528.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RappresentanteProvinciaNascita", InfoFieldV2.Tipo.Alfanumerico, 515, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' alfanumerico Codice fiscale della società Obbligatorio (11)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 529, 11, False, Nothing, "", Nothing, "", True, "", Nothing))

        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 540, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleSocietaDichiarante", InfoFieldV2.Tipo.Alfanumerico, 541, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

#Region "Sezione VI Quadri"

        '1 = Sezione VI-A - Bilancio UE in contabilità ordinaria 
        '2 = Sezione VI-A - Bilancio UE in contabilità ordinaria - Banche e Assicurazioni 
        '3 = Sezione VI-A - Bilancio IAS dei soggetti “IRES” 
        '4 = Sezione VI-A - Bilancio IAS dei soggetti “IRES” - Banche e Assicurazioni 
        '5 = Sezione VI-A - Bilancio IAS dei soggetti “IRES” - movimenti del patrimonio netto 
        '6 = Sezione VI-A - Bilancio IAS dei soggetti “IRES” - conto economico separato 
        '7 = Sezione VI-B - Bilancio in contabilità semplificata 
        '8 = Sezione VI-A - Analisi dei rapporti con società controllanti non residenti
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato01", InfoFieldV2.Tipo.Alfanumerico, 542, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' The QuadroDichiarato fields are two characters each and laid end to end from 542, so
        ' field n starts at 542 + 2 × (n − 1). For field 02 that is 542 + 2 = 544.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato02", InfoFieldV2.Tipo.Alfanumerico, 544, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Field 03 starts at 542 + 2 × 2 = 546 and covers 546 and 547.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato03", InfoFieldV2.Tipo.Alfanumerico, 546, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Field 04 starts at 542 + 2 × 3 = 548.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato04", InfoFieldV2.Tipo.Alfanumerico, 548, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Field 05 starts at 542 + 2 × 4 = 550.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato05", InfoFieldV2.Tipo.Alfanumerico, 550, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Field 06 starts at 542 + 2 × 5 = 552.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato06", InfoFieldV2.Tipo.Alfanumerico, 552, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Field 07 starts at 542 + 2 × 6 = 554.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato07", InfoFieldV2.Tipo.Alfanumerico, 554, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Field 08 starts at 542 + 2 × 7 = 556. The same two-character step runs through
        ' QuadroDichiarato65 at 670. The 65 fields therefore fill 65 × 2 = 130 positions, from 542
        ' to 671, and QuadroEffettivo01 begins at 542 + 130 = 672.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato08", InfoFieldV2.Tipo.Alfanumerico, 556, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '9 = Sezione VI-B - Prospetto aggiuntivo per le imprese in contabilità semplificata Casella 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato09", InfoFieldV2.Tipo.Alfanumerico, 558, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'T0 = Sezione VI–C - Prospetto di determinazione del reddito imponibile o della perdita fiscale Casella 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato10", InfoFieldV2.Tipo.Alfanumerico, 560, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'T1 = Sezione VI-D - Prospetto dei dati rilevanti ai fini della determinazione del valore della produzione netta e delle 
        'retribuzioni, compensi e redditi assimilati erogati Casella da impostare soltanto a fini di documentazione per le imprese in contabilità 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato11", InfoFieldV2.Tipo.Alfanumerico, 562, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'T3 = Sezione VI-F - Prospetto del riporto delle perdite fiscali in diminuzione del reddito Casella 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato12", InfoFieldV2.Tipo.Alfanumerico, 564, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'T4 = Sezione VI-G - Prospetto delle perdite realizzate fino al 31 dicembre 2008 delle Casella società o enti ammessi alla tassazione di gruppo 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato13", InfoFieldV2.Tipo.Alfanumerico, 566, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'T6 = Sezione VI-B Rigo T8 e Sezione VI–C Rigo T9 (eccedenze interessi passive): da compilare esclusivamente nell’ipotesi in cui è in 
        'vigore il regime dell’imposta sul reddito delle società (IRES), che consente di riportare in diminuzione del reddito di periodi successivi le eccedenze di ROL Casella 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato14", InfoFieldV2.Tipo.Alfanumerico, 568, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'IRAP 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato15", InfoFieldV2.Tipo.Alfanumerico, 570, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '1 = sezione IV–A - Dichiarazione ai fini IRAP relativa ai soggetti che determinano l’imponibile su base catastale Casella dichiarato, 
        'effettivo 
        '2 = sezione IV–A Rigo IC4 - Riduzione dell’acconto fino al 20% per inizio attività Casella effettivo 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato16", InfoFieldV2.Tipo.Alfanumerico, 572, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '3 = sezione IV–B - Dichiarazione ai fini IRAP relativa ai soggetti che determinano il valore della produzione netta in base alle Casella componenti del conto economico 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato17", InfoFieldV2.Tipo.Alfanumerico, 574, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '4 = sezione IV–C - Dichiarazione ai fini IRAP relativa alle società in nome collettivo, in accomandita semplice ed equiparate Casella 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato18", InfoFieldV2.Tipo.Alfanumerico, 576, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '5 = sezione IV–D - Dichiarazione ai fini IRAP relativa a società ed enti non residenti ed equiparate Casella 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato19", InfoFieldV2.Tipo.Alfanumerico, 578, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '6 = sezione IV–F - Dichiarazione ai fini IRAP variazioni riassunto
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato20", InfoFieldV2.Tipo.Alfanumerico, 580, 2, True, Nothing, "", Nothing, "", True, "", Nothing))


        '7 = Sezione I - Allegati Casella 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato21", InfoFieldV2.Tipo.Alfanumerico, 582, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '8 = Sezione XIV - Dichiarazione IVA senza Quadro VA 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato22", InfoFieldV2.Tipo.Alfanumerico, 584, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '9 = Sezione XVII - Opzione per la tassazione separata dell’indennità di fine rapporto Casella 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato23", InfoFieldV2.Tipo.Alfanumerico, 586, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'C0 = Sezione I - Allegato I – Proventi immobiliari a tassazione agevolata 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato24", InfoFieldV2.Tipo.Alfanumerico, 588, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'C1 = Sezione I - Allegato VII– comunicazione aree fabbricabili acquisite e trasferite 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato25", InfoFieldV2.Tipo.Alfanumerico, 590, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        'C2 = Sezione I - Allegato IX– riporto delle perdite fiscali in diminuzione del reddito prodotte da componenti familiari assunti 
        'e trasformati a tempo indeterminato 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato26", InfoFieldV2.Tipo.Alfanumerico, 592, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'C3 = Sezione I-Allegato XIII- Dichiarazione ai fini DSAN 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato27", InfoFieldV2.Tipo.Alfanumerico, 594, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        'C4 = Sezione I-Allegato XIV– Dichiarazione relativa al paese estero paradiso fiscale 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato28", InfoFieldV2.Tipo.Alfanumerico, 596, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'C5 = Sezione I-Allegato XV - potenziamento aziendale" Casella 
        'indicare un N solo se l’istante mantiene, ai sensi del Decreto del Ministero dell’Economia e delle Finanze del 15 febbraio 2012, almeno 
        'il 75% dei beni il cui ammortamento è utilizzato per determinare la misura della deduzione e precisamente se istante intende richiederla 
        'sulla misura piena del 60% TOS = ’S’ - Trasformazione in società cooperativa del consorzio con attività 
        'esterna TOS = ’T’ - Trasformazione, fusione o scissione non proporzionale Casella Soggetto che ha 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato29", InfoFieldV2.Tipo.Alfanumerico, 598, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'U1 *= Sezione I - Allegato II– prospetto delle cessioni all’esportatore abituale 
        'U2 *= Sezione I - Allegato III– prospetto delle operazioni eseguite con condomini 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato30", InfoFieldV2.Tipo.Alfanumerico, 600, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'U3 = quadro QH–prospetto bolle doganali 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato31", InfoFieldV2.Tipo.Alfanumerico, 602, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'U4= quadro QX–presentazione di una dichiarazione IVA autonomamente rispetto alla dichiarazione dei redditi 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato32", InfoFieldV2.Tipo.Alfanumerico, 604, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'M2 = Sezione XII –presentazione di dichiarazione singola +V220:V299 Casella IVA 
        'dichiarazione di consorzio che partecipa alla Società Operativa su Mare Nazionale Vers.). Casella dichiarante compilazione dei seguenti 
        'campi 
        'CodiceFiscaleSocietaPartecipata 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato33", InfoFieldV2.Tipo.Alfanumerico, 606, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'M3 = Sezione XII –presentazione di dichiarazione singola Casella dichiarante 
        '1 = sezione XII –presentazione di dichiarazione singola Casella IVA relativa ad un soggetto, residente o non residente, che ha beneficiato 
        'della definizione agevolata delle sanzioni e/o ad un soggetto per conto del quale è stata inviata la comunicazione per la compensazione 
        'd’imposta prevista dall’ex art. 17, comma 2, legge 23 dicembre 2009 n. 191 
        '2 = sezione XII –presentazione di dichiarazione singola Casella IVA di un soggetto ammesso al Regime Speciale dei Produttori Agricoli 
        'dichiarato secondo le modalità semplificate 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato34", InfoFieldV2.Tipo.Alfanumerico, 608, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'V1 = Sezione III – dichiarazione annuale dell’IVA 
        'V2 = Sezione XIV – prospetto dei calcoli anno precedente –Sezione XVI del Modello Iva Base – 
        'V3 = sezione VIII–A – prospetto delle variazioni relative all’acquisizione di partecipazioni ai sistemi di proprietà comune di imbarcazioni da 
        'diporto 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato35", InfoFieldV2.Tipo.Alfanumerico, 610, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'V4 = Sezione VIII–B – dichiarazione dei soggetti subentranti nella partecipazione ai sistemi di proprietà comune di imbarcazioni da diporto 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato36", InfoFieldV2.Tipo.Alfanumerico, 612, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'V5 = Sezione VI– operazioni straordinarie, trasferimenti e cessazione di attività 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato37", InfoFieldV2.Tipo.Alfanumerico, 614, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'V6 = Sezione XII–A (punto 6) – dichiarazione dell’ente rappresentativo riconosciuto Casella relativa ai soggetti tenuti al versamento in via 
        'esclusiva della sua quota di maggiorazione 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato38", InfoFieldV2.Tipo.Alfanumerico, 616, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'V7 = Sezione VII– NON PIENAMENTE OPERATIVO Casella 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato39", InfoFieldV2.Tipo.Alfanumerico, 618, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'V8 =Sezione X –prospetto dei soggetti che hanno richiesto l’effettuazione dei versamenti IVA 2013 in 6 rate mensili di pari importo 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato40", InfoFieldV2.Tipo.Alfanumerico, 620, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'V9 = Sezione XI–prospetto dei soggetti che hanno richiesto l’effettuazione dei versamenti IVA 2013 (comunicazione specifica per i versamenti) 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato41", InfoFieldV2.Tipo.Alfanumerico, 622, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'W = Sezione XII–A (punto 8) – dichiarazione delle imprese in crisi e delle imprese destinatarie, relativa ai soggetti tenuti al versamento in via 
        'esclusiva delle quote associative 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato42", InfoFieldV2.Tipo.Alfanumerico, 624, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' I1 = Casella di comunicazione della liquidazione periodica dell’IVA per il rimborso infrannuale del credito 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato43", InfoFieldV2.Tipo.Alfanumerico, 626, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'A1 Prospetto attività di stanziamento pubblici finanziamenti se utilizzo Contabilità ordinaria: 
        'TOS =’S’- Soggetto che ha optato nel 2006 per l’applicazione della tassazione in base alla contabilità ordinaria 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato44", InfoFieldV2.Tipo.Alfanumerico, 628, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'A2 Prospetto attività di stanziamento pubblici finanziamenti se utilizzo Contabilità semplificata:  
        'TOS =’S’- Soggetto che ha optato nel 2006 per l’applicazione della tassazione prevista per i soggetti in contabilità 
        'semplificata 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato45", InfoFieldV2.Tipo.Alfanumerico, 630, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        ''A3 Prospetto perdite pregresse e incentivi capitalizzazione utilizzo contabilità ordinaria 
        'TOS =’S’- Soggetto con periodo d’imposta 2013 di durata superiore a dodici mesi o nell’anno 2013 si sono verificati eventi (previsti dall’art. 
        '172 del TUIR) o per scelte contabili effettuate dal soggetto, prima del 30 giugno 2013, è avvenuto un disallineamento tra il risultato 
        'fiscale e quello risultante dal conto economico ai fini della redazione del bilancio. 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato46", InfoFieldV2.Tipo.Alfanumerico, 632, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'A4*: tale indicatore è stato confermato anche nel model 2014. In questa risorsa saranno inserite informazioni provenienti dalla gestione
        '2013 se il soggetto aveva compilato la sezione C5 del quadro RC Casella Società in trasparenza 
        'A5 = Prospetto del riporto delle perdite fiscali o eccedenze non compensate, subite nei periodi precedenti al momento del conferimento 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato47", InfoFieldV2.Tipo.Alfanumerico, 634, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'A6 = Sezione I– Allegato XVI Dichiarazione di rientro dei beni d’impresa/attività di lavoro autonomo e di responsabilità solidale Casella 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato48", InfoFieldV2.Tipo.Alfanumerico, 636, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        'A7 = Sezione I–Allegato XV– potenziamento aziendale) indicare un N solo se l’istante mantiene, ai sensi del Decreto del Ministero 
        'dell’Economia e delle Finanze del 15 febbraio 2012, almeno il 75% dei beni il cui ammortamento è utilizzato per determinare la misura 
        'della deduzione e precisamente se intende richiederla sulla misura maggiorata. tale indicatore è stato utilizzato col model 2013 il modulo 
        'di allegato XV della presentazione di dichiarazione è solo disponibile in Direttore. Tuttavia, è possibile presentare dichiarazione con L.P.A. 
        'che alleghi il modello di istanza di cui al DM 1by2012 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato49", InfoFieldV2.Tipo.Alfanumerico, 638, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '  A8          Sezione I – Quadro Allegati Allegato XVIII – dichiarazione dei maggiori valori iscritti in bilancio (art. 2, d.l. n. 104/2013, 
        'convertito, con modificazioni, dalla legge n. 128/2013). Il flag stesso non ha evidenziato se esso è stato inserito direttamente dal 
        'contribuente, se deriva da informazioni pervenute dalla gestione o se è stato determinato a seguito della variazione del quadro della 
        'dichiarazione (selezione di allegati). 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato50", InfoFieldV2.Tipo.Alfanumerico, 640, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' A9          Sezione I – Quadro Allegati Allegato XIX – Dichiarazione dei maggiori valori iscritti in bilancio - Cessioni creditizie Sezione II 
        ' Prospetto dei dati per il calcolo dell’acconto Sezione II – Prospetto dei dati per il calcolo dell’acconto  «Il prospetto deve essere barrato 
        'dal soggetto al quale è stato attribuito un ROL o una perdita fiscale da precedente consolidato». 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato51", InfoFieldV2.Tipo.Alfanumerico, 642, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '   I0    nuovo modello 2014. Dichiarazione annuale “Iva Base” 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato52", InfoFieldV2.Tipo.Alfanumerico, 644, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '    I1   nuovo modello 2014. Comunicazione attribuzione al consorzio dei volumi d’affari 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato53", InfoFieldV2.Tipo.Alfanumerico, 646, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '   I2   nuovo modello 2014. Comunicazione attribuzione volumi d’affari del consorziato alla società consortile. Modello allegato al modello 
        'Iva base e non indipendente 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato54", InfoFieldV2.Tipo.Alfanumerico, 648, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '    E       nuovo modello 2014. Prospetto di dettaglio delle c.d. operazioni black list 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato55", InfoFieldV2.Tipo.Alfanumerico, 650, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '   E1   nuovo modello 2014. Prospetto riservato alle persone fisiche per le operazioni in franchigia 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato56", InfoFieldV2.Tipo.Alfanumerico, 652, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '    F       nuovo modello 2014. Prospetto dei soggetti aderenti al consolidato in Iva. Compilatori operazioni inieressate alla 
        'dichiarazione IVA di gruppo. 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato57", InfoFieldV2.Tipo.Alfanumerico, 654, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '  G1     nuovo modello 2014. Versamento auto fatturato in caso di inversione contabile interna (reverse charge) 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato58", InfoFieldV2.Tipo.Alfanumerico, 656, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '    G2     nuovo modello 2014. Versamento in autofattura IVA per le pubbliche amministrazioni che ricevono fatture senza IVA 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato59", InfoFieldV2.Tipo.Alfanumerico, 658, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '   H        nuovo modello 2014. Rimborso ricevuto relativo a imposte indirette assolte da amministrazioni estere.PREVALIAZIONE 
        'MBATTICA 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato60", InfoFieldV2.Tipo.Alfanumerico, 660, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '   S        nuovo modello 2014. Prospetto soggetti aderenti ed opzioni connesse al consolidato nazionale. 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato61", InfoFieldV2.Tipo.Alfanumerico, 662, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '   T        nuovo modello 2014. Dichiarazione IVA delle strutture commerciali incaricate per la vendita di beni imponibili e relative 
        'prestazioni di servizi. 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato62", InfoFieldV2.Tipo.Alfanumerico, 664, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '   B0     nuovo modello 2014. Prospetto di fatturazione delle operazioni di imballaggio,trasporto e facchinaggio venduti congiuntamente 
        'a strumenti,apparecchi,macchinari e attrezzature che beneficiano delladetrazione del 36% 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato63", InfoFieldV2.Tipo.Alfanumerico, 666, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '   B1     nuovo modello 2014. Variazione del metodo di calcolo del pro–rata (Casella di verifica) 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato64", InfoFieldV2.Tipo.Alfanumerico, 668, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '   B2*     nuovo modello 2014. AUTOFATTURAZIONE VENDITE A DISTANZA. Sezione 1. Cessioni dal territorio italiano 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroDichiarato65", InfoFieldV2.Tipo.Alfanumerico, 670, 2, True, Nothing, "", Nothing, "", True, "", Nothing))


        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo01", InfoFieldV2.Tipo.Alfanumerico, 672, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo02", InfoFieldV2.Tipo.Alfanumerico, 675, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo03", InfoFieldV2.Tipo.Alfanumerico, 678, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo04", InfoFieldV2.Tipo.Alfanumerico, 681, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo05", InfoFieldV2.Tipo.Alfanumerico, 684, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo06", InfoFieldV2.Tipo.Alfanumerico, 687, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo07", InfoFieldV2.Tipo.Alfanumerico, 690, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo08", InfoFieldV2.Tipo.Alfanumerico, 693, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo09", InfoFieldV2.Tipo.Alfanumerico, 696, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo10", InfoFieldV2.Tipo.Alfanumerico, 699, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo11", InfoFieldV2.Tipo.Alfanumerico, 702, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo12", InfoFieldV2.Tipo.Alfanumerico, 705, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo13", InfoFieldV2.Tipo.Alfanumerico, 708, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo14", InfoFieldV2.Tipo.Alfanumerico, 711, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo15", InfoFieldV2.Tipo.Alfanumerico, 714, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo16", InfoFieldV2.Tipo.Alfanumerico, 717, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo17", InfoFieldV2.Tipo.Alfanumerico, 720, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo18", InfoFieldV2.Tipo.Alfanumerico, 723, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo19", InfoFieldV2.Tipo.Alfanumerico, 726, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo20", InfoFieldV2.Tipo.Alfanumerico, 729, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo21", InfoFieldV2.Tipo.Alfanumerico, 732, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo22", InfoFieldV2.Tipo.Alfanumerico, 735, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo23", InfoFieldV2.Tipo.Alfanumerico, 738, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo24", InfoFieldV2.Tipo.Alfanumerico, 741, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo25", InfoFieldV2.Tipo.Alfanumerico, 744, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo26", InfoFieldV2.Tipo.Alfanumerico, 747, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo27", InfoFieldV2.Tipo.Alfanumerico, 750, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo28", InfoFieldV2.Tipo.Alfanumerico, 753, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo29", InfoFieldV2.Tipo.Alfanumerico, 756, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo30", InfoFieldV2.Tipo.Alfanumerico, 759, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo31", InfoFieldV2.Tipo.Alfanumerico, 762, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo32", InfoFieldV2.Tipo.Alfanumerico, 765, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo33", InfoFieldV2.Tipo.Alfanumerico, 768, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo34", InfoFieldV2.Tipo.Alfanumerico, 771, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo35", InfoFieldV2.Tipo.Alfanumerico, 774, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo36", InfoFieldV2.Tipo.Alfanumerico, 777, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo37", InfoFieldV2.Tipo.Alfanumerico, 780, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo38", InfoFieldV2.Tipo.Alfanumerico, 783, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo39", InfoFieldV2.Tipo.Alfanumerico, 786, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo40", InfoFieldV2.Tipo.Alfanumerico, 789, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo41", InfoFieldV2.Tipo.Alfanumerico, 792, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo42", InfoFieldV2.Tipo.Alfanumerico, 795, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo43", InfoFieldV2.Tipo.Alfanumerico, 798, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo44", InfoFieldV2.Tipo.Alfanumerico, 801, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo45", InfoFieldV2.Tipo.Alfanumerico, 804, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo46", InfoFieldV2.Tipo.Alfanumerico, 807, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo47", InfoFieldV2.Tipo.Alfanumerico, 810, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo48", InfoFieldV2.Tipo.Alfanumerico, 813, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo49", InfoFieldV2.Tipo.Alfanumerico, 816, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo50", InfoFieldV2.Tipo.Alfanumerico, 819, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo51", InfoFieldV2.Tipo.Alfanumerico, 822, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo52", InfoFieldV2.Tipo.Alfanumerico, 825, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo53", InfoFieldV2.Tipo.Alfanumerico, 828, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo54", InfoFieldV2.Tipo.Alfanumerico, 831, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo55", InfoFieldV2.Tipo.Alfanumerico, 834, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo56", InfoFieldV2.Tipo.Alfanumerico, 837, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo57", InfoFieldV2.Tipo.Alfanumerico, 840, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo58", InfoFieldV2.Tipo.Alfanumerico, 843, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo59", InfoFieldV2.Tipo.Alfanumerico, 846, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo60", InfoFieldV2.Tipo.Alfanumerico, 849, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo61", InfoFieldV2.Tipo.Alfanumerico, 852, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo62", InfoFieldV2.Tipo.Alfanumerico, 855, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo63", InfoFieldV2.Tipo.Alfanumerico, 858, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo64", InfoFieldV2.Tipo.Alfanumerico, 861, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        '8
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivo65", InfoFieldV2.Tipo.Alfanumerico, 864, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        '  1      caso normale – Codice
        '  attribuito dal software Prodest.
        '  2 – Compilazione errata – Codice
        '  gestito dal software ma non
        '  valorizzato
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato01", InfoFieldV2.Tipo.Alfanumerico, 674, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Each status byte up to number 44 sits right after the two characters of the
        ' QuadroEffettivo with the same number. QuadroEffettivo01 takes 672 and 673, so its status
        ' is at 674. QuadroEffettivo02 takes 675 and 676, which puts this one at 677. Up to that
        ' point each pair advances by 3, so status n is at 674 + 3 × (n − 1).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato02", InfoFieldV2.Tipo.Alfanumerico, 677, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo03 takes 678 and 679, so its status byte is at 680, which is 674 + 3 × 2.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato03", InfoFieldV2.Tipo.Alfanumerico, 680, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo04 takes 681 and 682, so its status byte is at 683.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato04", InfoFieldV2.Tipo.Alfanumerico, 683, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo05 takes 684 and 685, so its status byte is at 686.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato05", InfoFieldV2.Tipo.Alfanumerico, 686, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo06 takes 687 and 688, so its status byte is at 689.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato06", InfoFieldV2.Tipo.Alfanumerico, 689, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo07 takes 690 and 691, so its status byte is at 692.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato07", InfoFieldV2.Tipo.Alfanumerico, 692, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo08 takes 693 and 694, so its status byte is at 695.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato08", InfoFieldV2.Tipo.Alfanumerico, 695, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo09 takes 696 and 697, so its status byte is at 698.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato09", InfoFieldV2.Tipo.Alfanumerico, 698, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo10 takes 699 and 700, so its status byte is at 701, which is 674 + 3 × 9.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato10", InfoFieldV2.Tipo.Alfanumerico, 701, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo11 takes 702 and 703, so its status byte is at 704.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato11", InfoFieldV2.Tipo.Alfanumerico, 704, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo12 takes 705 and 706, so its status byte is at 707.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato12", InfoFieldV2.Tipo.Alfanumerico, 707, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo13 takes 708 and 709, so its status byte is at 710.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato13", InfoFieldV2.Tipo.Alfanumerico, 710, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo14 takes 711 and 712, so its status byte is at 713.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato14", InfoFieldV2.Tipo.Alfanumerico, 713, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo15 takes 714 and 715, so its status byte is at 716.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato15", InfoFieldV2.Tipo.Alfanumerico, 716, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo16 takes 717 and 718, so its status byte is at 719.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato16", InfoFieldV2.Tipo.Alfanumerico, 719, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo17 takes 720 and 721, so its status byte is at 722.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato17", InfoFieldV2.Tipo.Alfanumerico, 722, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo18 takes 723 and 724, so its status byte is at 725.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato18", InfoFieldV2.Tipo.Alfanumerico, 725, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo19 takes 726 and 727, so its status byte is at 728.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato19", InfoFieldV2.Tipo.Alfanumerico, 728, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo20 takes 729 and 730, so its status byte is at 731, which is 674 + 3 ×
        ' 19.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato20", InfoFieldV2.Tipo.Alfanumerico, 731, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo21 takes 732 and 733, so its status byte is at 734.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato21", InfoFieldV2.Tipo.Alfanumerico, 734, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo22 takes 735 and 736, so its status byte is at 737.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato22", InfoFieldV2.Tipo.Alfanumerico, 737, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo23 takes 738 and 739, so its status byte is at 740.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato23", InfoFieldV2.Tipo.Alfanumerico, 740, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo24 takes 741 and 742, so its status byte is at 743.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato24", InfoFieldV2.Tipo.Alfanumerico, 743, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo25 takes 744 and 745, so its status byte is at 746.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato25", InfoFieldV2.Tipo.Alfanumerico, 746, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo26 takes 747 and 748, so its status byte is at 749.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato26", InfoFieldV2.Tipo.Alfanumerico, 749, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo27 takes 750 and 751, so its status byte is at 752.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato27", InfoFieldV2.Tipo.Alfanumerico, 752, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo28 takes 753 and 754, so its status byte is at 755.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato28", InfoFieldV2.Tipo.Alfanumerico, 755, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo29 takes 756 and 757, so its status byte is at 758.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato29", InfoFieldV2.Tipo.Alfanumerico, 758, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo30 takes 759 and 760, so its status byte is at 761, which is 674 + 3 ×
        ' 29.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato30", InfoFieldV2.Tipo.Alfanumerico, 761, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo31 takes 762 and 763, so its status byte is at 764.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato31", InfoFieldV2.Tipo.Alfanumerico, 764, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo32 takes 765 and 766, so its status byte is at 767.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato32", InfoFieldV2.Tipo.Alfanumerico, 767, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo33 takes 768 and 769, so its status byte is at 770.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato33", InfoFieldV2.Tipo.Alfanumerico, 770, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo34 takes 771 and 772, so its status byte is at 773.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato34", InfoFieldV2.Tipo.Alfanumerico, 773, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo35 takes 774 and 775, so its status byte is at 776.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato35", InfoFieldV2.Tipo.Alfanumerico, 776, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo36 takes 777 and 778, so its status byte is at 779.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato36", InfoFieldV2.Tipo.Alfanumerico, 779, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo37 takes 780 and 781, so its status byte is at 782.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato37", InfoFieldV2.Tipo.Alfanumerico, 782, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo38 takes 783 and 784, so its status byte is at 785.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato38", InfoFieldV2.Tipo.Alfanumerico, 785, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo39 takes 786 and 787, so its status byte is at 788.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato39", InfoFieldV2.Tipo.Alfanumerico, 788, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo40 takes 789 and 790, so its status byte is at 791, which is 674 + 3 ×
        ' 39.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato40", InfoFieldV2.Tipo.Alfanumerico, 791, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo41 takes 792 and 793, so its status byte is at 794.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato41", InfoFieldV2.Tipo.Alfanumerico, 794, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo42 takes 795 and 796, so its status byte is at 797.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato42", InfoFieldV2.Tipo.Alfanumerico, 797, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo43 takes 798 and 799, so its status byte is at 800.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato43", InfoFieldV2.Tipo.Alfanumerico, 800, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' QuadroEffettivo44 takes 801 and 802, so its status byte is at 803, which is 674 + 3 ×
        ' 43.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato44", InfoFieldV2.Tipo.Alfanumerico, 803, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato45", InfoFieldV2.Tipo.Alfanumerico, 806, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato46", InfoFieldV2.Tipo.Alfanumerico, 809, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' From here to the end, status n again starts at 674 + 3 × (n − 1). For number 47 that is
        ' 674 + 138 = 812.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato47", InfoFieldV2.Tipo.Alfanumerico, 812, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 812 + 3 = 815, which is 674 + 3 × 47.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato48", InfoFieldV2.Tipo.Alfanumerico, 815, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 815 + 3 = 818.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato49", InfoFieldV2.Tipo.Alfanumerico, 818, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 818 + 3 = 821, which is 674 + 3 × 49.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato50", InfoFieldV2.Tipo.Alfanumerico, 821, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 821 + 3 = 824.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato51", InfoFieldV2.Tipo.Alfanumerico, 824, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 824 + 3 = 827.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato52", InfoFieldV2.Tipo.Alfanumerico, 827, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 827 + 3 = 830.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato53", InfoFieldV2.Tipo.Alfanumerico, 830, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 830 + 3 = 833.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato54", InfoFieldV2.Tipo.Alfanumerico, 833, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 833 + 3 = 836.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato55", InfoFieldV2.Tipo.Alfanumerico, 836, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 836 + 3 = 839.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato56", InfoFieldV2.Tipo.Alfanumerico, 839, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 839 + 3 = 842, which is 674 + 3 × 56.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato57", InfoFieldV2.Tipo.Alfanumerico, 842, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 842 + 3 = 845.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato58", InfoFieldV2.Tipo.Alfanumerico, 845, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 845 + 3 = 848.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato59", InfoFieldV2.Tipo.Alfanumerico, 848, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 848 + 3 = 851, which is 674 + 3 × 59.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato60", InfoFieldV2.Tipo.Alfanumerico, 851, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 851 + 3 = 854.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato61", InfoFieldV2.Tipo.Alfanumerico, 854, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 854 + 3 = 857.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato62", InfoFieldV2.Tipo.Alfanumerico, 857, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 857 + 3 = 860.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato63", InfoFieldV2.Tipo.Alfanumerico, 860, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 860 + 3 = 863.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato64", InfoFieldV2.Tipo.Alfanumerico, 863, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last status byte, at 674 + 3 × 64 = 866. InvioAvvisoTelemaricoIntermediario starts right
        ' after it at 867, so no position between the two is left for a further QuadroEffettivo
        ' entry.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("QuadroEffettivoCodiceStato65", InfoFieldV2.Tipo.Alfanumerico, 866, 1, True, Nothing, "", Nothing, "", True, "", Nothing))


#End Region


        'ERA QUI LA CASELLA DEL TIPO ASSOCIATIVO
        '  Casella che indica se il dichiarante intende
        '  o meno ricevere al proprio indirizzo di
        '  posta elettronica un avviso circa la
        '  presentazione dell’attestazione telematica di
        '  avvenuta presentazione della dichiarazione
        '  tramite l’intermediario. Gestita
        '  automaticamente dal programma in base al
        '  valore della casella “STRUTTURA
        '  ORGANIZZATIVA CUI APPARTIENE
        '  L’INTERMEDIARIO DI COMODO”
        '  (v. manuale tecnico per la fase
        '  acquisizione).
        '  'X' Richiesto
        '  'N' Non richiesto

        'modificato in vigore di PREISCRIZIONE MBATTICA
        '   A(7), B(38),C(55) suggerito dal redattore – A cura del redattore
        '  C(0),A(4),B(9),C(2),D(0),E(34) CCCCCCCCCCCCCAAAABBBBBBBBBCCAAAAEEEEEEEEEEE
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("InvioAvvisoTelemaricoIntermediario", InfoFieldV2.Tipo.Alfanumerico, 867, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        '  Indicare uno dei seguenti valori:
        '  'F' in caso di superamento della franchigia di
        '  500 euro.
        '  'R' in caso di rimborso diverso dai seguenti
        '  valori.
        '  'C' in caso di rimborso chiesto a
        '  compensazione.
        '  'X' in tutti gli altri casi (ossia dichiarazioni
        '  senza debiti o a debito senza superamento
        '  franchigia, a rimborso o a credito rimborso
        '  non chiesto né a compensazione). Sarà
        '  cura del programma in acquisizione
        '  (v. manuale tecnico per la fase di
        '  acquisizione) porre in questo campo il
        '  valore opportuno sulla base delle
        '  informazioni fornite dall’utente.
        '  'F','C','R','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaFirmaDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 868, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Indica il motivo della comunicazione Facoltativo (1)
        '  propria dei dati del contribuente. Dovrà
        '  essere impostato dall’utente nel caso di
        '  dichiarazione “anomali”.
        '  '0' comunicazione non richiesta
        '  '1' comunicazione asseverata dal consulente
        '  '3' comunicazione corretta
        '  '4' comunicazione non dovuta
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("ComunicazioneTelematicaStudioSettoreAnomalieDati", InfoFieldV2.Tipo.Alfanumerico, 869, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Senza quadro VA:
        '  '0': Senza debiti o a debito senza
        '  superamento delle franchigia,
        '  '9': Con debiti superiori alla
        '  franchigia di 500 Euro,
        '  '1': A rimborso, a credito rimborso non
        '  chiesto né a compensazione,
        '  '2': A rimborso, a credito rimborso
        '  chiesto a compensazione.
        '  Con quadro VA:
        '  ‘3’: Con debiti non superiori alla
        '  franchigia di 500 Euro,
        '  ‘4’: Con debiti superiori alla
        '  franchigia di 500 Euro,
        '  ‘5’: A rimborso, a credito rimborso
        '  non chiesto né a compensazione,
        '  mentre per l’anno 2010 e oltre, si
        '  dovrà indicare:
        '  ‘6’: A rimborso infrannuale
        '  ‘7’: A rimborso ultimo trimestre e
        '  acconto infrannuale,
        '  ‘8’: A rimborso ultimo trimestre non
        '  richiesto ed acconto annuale non
        '  richiesto.
        'Vedasi par.3.4 della guida alla compilazione.
        '  Casella che indica se nel modello sono
        '  presenti/non presenti dati riguardanti la
        '  sezione “REDDITI” e/o la sezione
        '  “IVA”.
        '  'A' Presenza Redditi e non presenza IVA
        '  'B' Presenza IVA e non presenza Redditi
        '  'C' Presenza Redditi e IVA
        '  'Z' non presenza Redditi e non presenza
        '  IVA
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaRedditiIVA", InfoFieldV2.Tipo.Alfanumerico, 870, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'. Non impostata dal programma in
        '  acquisizione
        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCSoggetto1", InfoFieldV2.Tipo.Numerico, 871, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Codice fiscale del soggetto incaricato alla trasmissione Facoltativa se presente
        '  alfanumerico Codice fiscale del soggetto incaricato alla trasmissione
        '  Facoltativo (16) se presente
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCCodiceFiscale1", InfoFieldV2.Tipo.Alfanumerico, 872, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'.


        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirma1", InfoFieldV2.Tipo.Alfanumerico, 888, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF1", InfoFieldV2.Tipo.Alfanumerico, 889, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagValidazioneCF1", InfoFieldV2.Tipo.Alfanumerico, 890, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirmaAttestazione1", InfoFieldV2.Tipo.Alfanumerico, 891, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'. Non impostata dal programma in
        '  acquisizione
        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCSoggetto2", InfoFieldV2.Tipo.Numerico, 892, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Codice fiscale del soggetto incaricato alla trasmissione Facoltativa se presente
        '  alfanumerico Codice fiscale del soggetto incaricato alla trasmissione
        '  Facoltativo (16) se presente
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCCodiceFiscale2", InfoFieldV2.Tipo.Alfanumerico, 893, 16, True, Nothing, "", Nothing, "", True, "", Nothing))

        '  'X'.


        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirma2", InfoFieldV2.Tipo.Alfanumerico, 909, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF2", InfoFieldV2.Tipo.Alfanumerico, 910, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagValidazioneCF2", InfoFieldV2.Tipo.Alfanumerico, 911, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirmaAttestazione2", InfoFieldV2.Tipo.Alfanumerico, 912, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'. Non impostata dal programma in
        '  acquisizione
        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCSoggetto3", InfoFieldV2.Tipo.Numerico, 913, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Codice fiscale del soggetto incaricato alla trasmissione Facoltativa se presente
        '  alfanumerico Codice fiscale del soggetto incaricato alla trasmissione
        '  Facoltativo (16) se presente
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCCodiceFiscale3", InfoFieldV2.Tipo.Alfanumerico, 914, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'.


        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirma3", InfoFieldV2.Tipo.Alfanumerico, 930, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF3", InfoFieldV2.Tipo.Alfanumerico, 931, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagValidazioneCF3", InfoFieldV2.Tipo.Alfanumerico, 932, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirmaAttestazione3", InfoFieldV2.Tipo.Alfanumerico, 933, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'. Non impostata dal programma in
        '  acquisizione
        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCSoggetto4", InfoFieldV2.Tipo.Numerico, 934, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Codice fiscale del soggetto incaricato alla trasmissione Facoltativa se presente
        '  alfanumerico Codice fiscale del soggetto incaricato alla trasmissione
        '  Facoltativo (16) se presente
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCCodiceFiscale4", InfoFieldV2.Tipo.Alfanumerico, 935, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'.


        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirma4", InfoFieldV2.Tipo.Alfanumerico, 951, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF4", InfoFieldV2.Tipo.Alfanumerico, 952, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagValidazioneCF4", InfoFieldV2.Tipo.Alfanumerico, 953, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirmaAttestazione4", InfoFieldV2.Tipo.Alfanumerico, 954, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'. Non impostata dal programma in
        '  acquisizione
        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCSoggetto5", InfoFieldV2.Tipo.Numerico, 955, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Codice fiscale del soggetto incaricato alla trasmissione Facoltativa se presente
        '  alfanumerico Codice fiscale del soggetto incaricato alla trasmissione
        '  Facoltativo (16) se presente
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCCodiceFiscale5", InfoFieldV2.Tipo.Alfanumerico, 956, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X'.


        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirma5", InfoFieldV2.Tipo.Alfanumerico, 972, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagCorrettezzaCF5", InfoFieldV2.Tipo.Alfanumerico, 973, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFlagValidazioneCF5", InfoFieldV2.Tipo.Alfanumerico, 974, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'S','N','X'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("USCUENCFirmaAttestazione5", InfoFieldV2.Tipo.Alfanumerico, 975, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'alfanumerico Codice fiscale dell’Intermediario Facoltativo (16)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 976, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 992, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleIntermediario", InfoFieldV2.Tipo.Alfanumerico, 993, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Valorizzato da staff originatore in fase di
        '  creazione del file: Indicatore del quadro
        '  firma relativo al soggetto. Possibili valori:
        '  1: quadro di firma in cui il soggetto che sta
        '  dichiarando lo stato di tutela è il
        '  contribuente;
        '  2: quadro di firma in cui il soggetto che sta
        '  dichiarando lo stato di tutela non è il
        '  contribuente.
        '  Valorizzato da: sistema programma di
        '  compilazione.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("SoggettoDichiarante", InfoFieldV2.Tipo.Alfanumerico, 994, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Da valorizzare : 8
        '  Casella che indica se il dichiarante intende
        '  o meno ricevere al proprio indirizzo di
        '  posta elettronica un avviso circa la
        '  presentazione dell’attestazione telematica di
        '  avvenuta presentazione della dichiarazione
        '  tramite l’intermediario. Gestita
        '  automaticamente dal programma in base al
        '  valore della casella “STRUTTURA
        '  ORGANIZZATIVA CUI APPARTIENE
        '  L’INTERMEDIARIO DI COMODO”
        '  (v. manuale tecnico per la fase
        '  acquisizione).
        '  'X' Richiesto
        '  'N' Non richiesto
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RicezioneAvvisoTelematico", InfoFieldV2.Tipo.Alfanumerico, 995, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X' viene gestita dal programma di
        '  compilazione se presente nelle condizioni
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("RicezioneComunicazioneTelematicaAnomaliDatiStudiSettore", InfoFieldV2.Tipo.Alfanumerico, 996, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  AAAAMMGG Impostata dal programma in acquisizione.
        '  Campo deducibile da quelli del
        '  frontespizio. Compilazione automatica.
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("DataPresentazioneDichiarazioneIntermediario", InfoFieldV2.Tipo.DataAAAA_MM_GG, 997, RE_NUMERO_QUADRI, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  'X' viene gestita dal programma di
        '  compilazione se presente nelle condizioni
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaFirmaDichiarazioneIntermediario", InfoFieldV2.Tipo.Alfanumerico, 1007, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Impostazione effettuata dal programma in
        '  acquisizione (v. manuale tecnico per la fase
        '  acquisizione).
        '  'S','N'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("VistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1008, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Codice fiscale del responsabile del CAF Obbligatorio (16)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1009, 16, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1025, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleResponsabileCAF", InfoFieldV2.Tipo.Alfanumerico, 1026, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Codice fiscale del CAF Facoltativo (11)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1027, 11, False, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è
        '  corretto. Impostazione effettuata dal
        '  programma in acquisizione (v.
        '  manuale tecnico per la fase
        '  acquisizione).
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1038, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleCAF", InfoFieldV2.Tipo.Alfanumerico, 1039, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        'alfanumerico Cognome Facoltativi (16)
        'alfanumerico Nome Facoltativi (16)
        'alfanumerico Sesso Facoltativi (1)
        'AAAAMMGG Data di nascita Facoltativi (5)
        'alfanumerico Comune di nascita Facoltativi (40)
        'alfanumerico Provincia di nascita Facoltativi (2)
        'alfanumerico Comune di residenza Facoltativi (40)
        'Cap Comune di residenza Facoltativi (5)
        'alfanumerico Provincia di residenza Facoltativi (2)
        'codice Tipo toponimo Facoltativi (5)
        'alfanumerico Toponimo residenza Facoltativi (26)
        'codice Tipo numerazione civico Facoltativi (1)
        'alfanumerico Numero civico residenza fiscale Facoltativi (5)
        'alfanumerico esponente civico residenza fiscale Facoltativi (5)

        'alfanumerico Codice fiscale del professionista abilitato Obbligatorio (16)


        '  Impostazione effettuata dal programma   in acquisizione (v. manuale tecnico per la
        '  fase acquisizione).
        '  'S', 'N'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1040, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        '- Flag che indica se il codice fiscale è 
        'corretto. Impostazione effettuata dal 
        '- programma in acquisizione (v. manuale tecnico per la fase di acquisizione). 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1056, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  - Flag che indica se il codice fiscale è
        '  stato inserito direttamente dal contribuente o è stato ricercato sulla base dei dati anagrafici certi (v. manuale tecnico per la fase
        '  - acquisizione). Impostazione effettuata dal programma in acquisizione.
        '  -‘S’ o ‘N’
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1057, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  - Indica se è stata presentata la comunicazione all’Amministrazione Finanziaria:
        '  - 0 – Comunicazione non necessaria
        '  - 1 – Comunicazione obbligatoria
        '  - Questo campo, qualora non valorizzato e in presenza di certificazione tributaria, verrà corretto in base alla data di scadenza
        '  del termine di presentazione indicato nel Decreto attuativo della determinazione e del corrispettivo del certificatore. Valore stimato in base
        '  al superamento di soglie di detrazione previste nel decreto di attribuzione, c/o la sezione contabile
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("FirmaVistoConformita", InfoFieldV2.Tipo.Alfanumerico, 1058, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Codice fiscale del certificatore tributario Obbligatorio (16)
        '  - 1 – Casella che indica se il dichiarante
        '  intende o meno ricevere al proprio indirizzo di posta elettronica un avviso circa la
        '  - presentazione dell’attestazione di avvenuta presentazione della dichiarazione tramite il
        '  - certificatore. Inviata automaticamente dal programma in base ai dati richiamati alla
        '  - casella “RICHIESTA ATTESTAZIONE DI AVVENUTA PRESENTAZIONE DELLA
        '  - DICHIARAZIONE” (v. manuale tecnico per la fase acquisizione). 
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CertTributCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1059, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        '  Se il professionista non ha indicato un Codice fiscale, il valore sarà rappresentato
        '   - da 16 posizioni che conterranno la data indicante a giorno, mese e anno di nascita del
        '  professionista e il Codice di controllo (16° posizione calcolato). 
        '  - Flag che indica se il codice fiscale di 16 caratteri è valido. Valorizzato con ‘S’ se il codice è corretto e completo, ‘N’ se è necessario verificare la validità di quanto indicato risultato. 
        'alfanumerico Cognome Facoltativo (24)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CertTributFlagCorrettezzaCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1075, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Flag che indica se il codice fiscale è stato
        '  inserito direttamente dal contribuente o
        '  è stato ricercato sulla base dei dati
        '  anagrafici certi (v. manuale tecnico per
        '  la fase acquisizione).
        '  Impostazione effettuata dal programma
        '  in acquisizione.
        '  'S'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CertTributFlagValidazioneCodiceFiscaleProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1076, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Nome Facoltativo (20)
        '  Casella da compilare solo in caso di
        '  dichiarazioni approvate prima del
        '  08/02/2012, con un periodo d'imposta a
        '  partire dal 2010.
        '  'X','N'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CFSoggettoDiversoCertificatore", InfoFieldV2.Tipo.Alfanumerico, 1077, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        '  Casella da compilare solo in caso di
        '  dichiarazioni approvate prima del
        '  08/02/2012, con un periodo d'imposta a
        '  partire dal 2010.
        '  'G','X','N'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagCorrettezza", InfoFieldV2.Tipo.Alfanumerico, 1093, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Casella da compilare solo in caso di
        '  dichiarazioni approvate prima del
        '  08/02/2012, con un periodo d'imposta a
        '  partire dal 2010.
        '  'S'
        '  'X' se presente il CF professionista (Campo
        '  CF professionista 16 char dla pos 1040)
        '  'N' viene gestita dal programma di
        '  compilazione se presente il campo 993
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CFSoggettoDiversoCertificatoreFlagValidazione", InfoFieldV2.Tipo.Alfanumerico, 1094, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Da completare in fase di TBO con lo
        '  staging dell’informazione provvista su
        '  DB3, Tabella contesto procedimenti .
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("CasellaFirmaProfessionista", InfoFieldV2.Tipo.Alfanumerico, 1095, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  Valorizzare se il professionista ha
        '  indicato Opz (FOI) o TAS
        '  '1'
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 1096, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        '  '9'
        '  Valorizzare se il professionista ha
        '  indicato Opz (F6B)
        'alfanumerico Firma tecnica da 36Bis Facoltativo (1)
        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoDichiarazione36B", InfoFieldV2.Tipo.Alfanumerico, 1097, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        'alfanumerico Firma tecnica da 36Ter Facoltativo (1)
        '  '9'
        '  Valorizzare se il professionista ha
        '  indicato Opz (F6T)

        Tracciato_RECORD_D_Frontespizio760Bis.Add(New InfoFieldV2("StatoDichiarazione36T", InfoFieldV2.Tipo.Alfanumerico, 1098, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

    End Sub

#End Region


End Class
