-- GALLAREX: the empty database of the program (Access dialect, served here by SQLite).
-- Tables its code reads or writes and no release step creates, in the state the release steps
-- (AggiornamentiVersione) start from; the steps then bring it to version 178 on the first start.
-- A first user: admin / admin, profile 0 (administrator) with every function.
-- locazionicontrattitelematiciimmobili, locazionicontrattitelematicinegozi and the rows of locazionioggetti
-- come from release 201210, whose step would stop on a statement naming a table that does not exist.
CREATE TABLE `profili` (`idprofilo` INTEGER, `descrizione` VARCHAR(255));
CREATE TABLE `funzioni` (`idfunzione` INTEGER, `descrizione` VARCHAR(255));
CREATE TABLE `profilifunzioni` (`fidprofilo` INTEGER, `fidfunzione` INTEGER);
CREATE TABLE `utenti` (`idutente` INTEGER, `username` VARCHAR(50), `password` VARCHAR(50), `denominazione` VARCHAR(255), `codicefiscale` VARCHAR(16), `partitaiva` VARCHAR(11), `cognome` VARCHAR(100), `nome` VARCHAR(100), `indirizzo` VARCHAR(255), `fcodice_istat` VARCHAR(10), `posizioneresponsabile` VARCHAR(255), `ufficioappartenenza` VARCHAR(255), `fidprofilo` INTEGER, `fidsettore` INTEGER, `bloccato` INTEGER);
CREATE TABLE `auditlog` (`idlog` INTEGER, `operazione` MEMO, `datiold` MEMO, `datinew` MEMO, `fidutente` INTEGER, `data` DATETIME, `ip` VARCHAR(50));
CREATE TABLE `settori` (`idsettore` INTEGER, `descrizione` VARCHAR(255), `mnemonico` VARCHAR(50));
CREATE TABLE `attivitatipi` (`idtipoattivita` INTEGER, `descrizione` VARCHAR(255), `mnemonico` VARCHAR(50), `fidsettore` INTEGER, `oredefault` DOUBLE);
CREATE TABLE `attivitastati` (`idattivitastato` INTEGER, `descrizione` VARCHAR(255));
CREATE TABLE `attivita` (`idattivita` INTEGER, `protocollogenerale` VARCHAR(50), `datapresacarico` DATETIME, `protocolloufficiotributi` VARCHAR(50), `fidattivitatipo` INTEGER, `annoriferimento` INTEGER, `fidutente` INTEGER, `fidutentereferente` INTEGER, `dataassegnazione` DATETIME, `datascadenza` DATETIME, `flagattivitamensile` INTEGER, `orepreviste` DOUBLE, `oreprevistemediamensile` DOUBLE, `quantitaoperazioni` DOUBLE, `descrizioneoperazioni` MEMO, `note` MEMO, `fidtributo` INTEGER, `fidatto` INTEGER, `datainizioattivita` DATETIME, `datachiusuraattivita` DATETIME, `fidattivitastato` INTEGER, `notepratica` MEMO, `attivitaassociata` INTEGER, `soggettodestinatariodenominazione` VARCHAR(255), `soggettodestinatariocodicefiscale` VARCHAR(16), `soggettodestinatariopartitaiva` VARCHAR(11), `soggettodestinatarioindirizzo` VARCHAR(255), `ricorrentesostitutivodenominazione` VARCHAR(255), `ricorrentesostitutivocodicefiscale` VARCHAR(16), `ricorrentesostitutivopartitaiva` VARCHAR(11), `ricorrentesostitutivoindirizzo` VARCHAR(255), `difensoretecnicodenominazione` VARCHAR(255), `difensoretecnicocodicefiscale` VARCHAR(16), `difensoretecnicopartitaiva` VARCHAR(11), `difensoretecnicoindirizzo` VARCHAR(255), `rappresentantelegaledenominazione` VARCHAR(255), `rappresentantelegalecodicefiscale` VARCHAR(16), `rappresentantelegalepartitaiva` VARCHAR(11), `rappresentantelegaleindirizzo` VARCHAR(255));
CREATE TABLE `attivitacambiresponsabile` (`fidattivita` INTEGER, `fidutente` INTEGER, `datacambio` DATETIME);
CREATE TABLE `tributi` (`idtributo` INTEGER, `nome` VARCHAR(255));
CREATE TABLE `tributiatti` (`idAtto` INTEGER, `fidtributo` INTEGER, `nome` VARCHAR(255));
CREATE TABLE `comuni` (`codice_catastale` VARCHAR(4), `comune` VARCHAR(255), `provincia` VARCHAR(2), `cap` VARCHAR(5), `codice_istat` VARCHAR(10));
CREATE TABLE `province` (`sigla` VARCHAR(2), `provincia` VARCHAR(255));
CREATE TABLE `GDT_configurazione` (`NomeConfigurazione` VARCHAR(255), `ValoreConfigurazione` MEMO);
CREATE TABLE `utenzeelettrichetipi` (`IDTipo` VARCHAR(10), `Descrizione` VARCHAR(255));
CREATE TABLE `utenzeelettrichetipisoggetti` (`IDTipoSoggetto` VARCHAR(10), `Descrizione` VARCHAR(255));
CREATE TABLE `utenzegastipi` (`IDTipo` VARCHAR(10), `Descrizione` VARCHAR(255));
CREATE TABLE `utenzegastipisoggetti` (`IDTipoSoggetto` VARCHAR(10), `Descrizione` VARCHAR(255));
CREATE TABLE `utenzeacquatipi` (`IDTipo` VARCHAR(10), `Descrizione` VARCHAR(255));
CREATE TABLE `utenzeacquatipisoggetti` (`IDTipoSoggetto` VARCHAR(10), `Descrizione` VARCHAR(255));
-- kinds of utility of UtenzeElettriche.TipoUtenza, which the electricity and water searches show and filter on
INSERT INTO `utenzeelettrichetipi` (`IDTipo`, `Descrizione`) VALUES ('0', 'Utenza domestica con residenza anagrafica presso il luogo di fornitura');
INSERT INTO `utenzeelettrichetipi` (`IDTipo`, `Descrizione`) VALUES ('1', 'Utenza domestica con residenza anagrafica diversa dal luogo di fornitura');
INSERT INTO `utenzeelettrichetipi` (`IDTipo`, `Descrizione`) VALUES ('2', 'Utenza non domestica');
INSERT INTO `utenzeacquatipi` (`IDTipo`, `Descrizione`) VALUES ('0', 'Utenza domestica con residenza anagrafica presso il luogo di fornitura');
INSERT INTO `utenzeacquatipi` (`IDTipo`, `Descrizione`) VALUES ('1', 'Utenza domestica con residenza anagrafica diversa dal luogo di fornitura');
INSERT INTO `utenzeacquatipi` (`IDTipo`, `Descrizione`) VALUES ('2', 'Utenza non domestica');
-- kinds of gas utility (release 20150904, skipped where utenzegas has its columns), which the gas search shows and filters on
INSERT INTO `utenzegastipi` (`IDTipo`, `Descrizione`) VALUES ('1', 'Utenza domestica con residenza anagrafica presso il luogo di fornitura');
INSERT INTO `utenzegastipi` (`IDTipo`, `Descrizione`) VALUES ('2', 'Utenza domestica con residenza anagrafica diversa dal luogo di fornitura');
INSERT INTO `utenzegastipi` (`IDTipo`, `Descrizione`) VALUES ('3', 'Utenza non domestica');
INSERT INTO `utenzegastipi` (`IDTipo`, `Descrizione`) VALUES ('4', 'Grande Utenza');
CREATE TABLE `locazionitipoimport` (`IDLocazioniTipoImport` INTEGER, `DescrizioneTipoImport` VARCHAR(255));
CREATE TABLE `locazionioggetti` (`CodiceOggetto` INTEGER, `DescrizioneOggetto` VARCHAR(255));
CREATE TABLE `locazionitipicanoni` (`CodiceCanone` VARCHAR(10), `Descrizione` VARCHAR(255));
CREATE TABLE `locazionitipisoggetti` (`CodiceSoggetto` VARCHAR(10), `DescrizioneTipoSoggetto` VARCHAR(255));
CREATE TABLE `locazionicontrattitelematicinegozi` (`CodiceNegozio` VARCHAR(5), `DescrizioneNegozio` VARCHAR(100));
CREATE TABLE `locazionicontrattimanualinegozi` (`CodiceNegozio` VARCHAR(5), `DescrizioneNegozio` VARCHAR(100));
CREATE TABLE `locazioniattimanualinegozi` (`CodiceNegozio` VARCHAR(5), `DescrizioneNegozio` VARCHAR(100));
CREATE TABLE `successionidiritti` (`IDDiritto` VARCHAR(10), `DescrizioneDiritto` VARCHAR(255));
CREATE TABLE `successionieredicategorie` (`IDCategoria` VARCHAR(10), `Descrizione` VARCHAR(255));
CREATE TABLE `successionitipidichiarazioni` (`IDTipoDichiarazione` VARCHAR(10), `DescrizioneTipoDichiarazione` VARCHAR(255));
CREATE TABLE `successionitipodaticatastali` (`IDTipoDatiCatastali` VARCHAR(10), `DescrizioneTipoDatiCatastali` VARCHAR(255));
CREATE TABLE `utenzeelettricheimport` (`IDUtenzaElettricaImport` INTEGER, `IdentificativoFornitura` VARCHAR(255), `ProgressivoFornitura` INTEGER, `DataFornitura` DATETIME, `TotaleRecord` INTEGER);
CREATE TABLE `utenzeelettriche` (`IDUtenzaElettrica` INTEGER, `fIDUtenzaElettricaImport` INTEGER, `AnnoRiferimento` INTEGER, `CodiceCatastale` VARCHAR(255), `CodiceFiscaleErogante` VARCHAR(255), `CodiceFiscaleTitolare` VARCHAR(255), `TipoSoggetto` DOUBLE, `Denominazione` VARCHAR(255), `Sesso` VARCHAR(255), `DataNascita` DATETIME, `ComuneNascita` VARCHAR(255), `ProvinciaNascita` VARCHAR(255), `CodiceIdentificativo` VARCHAR(255), `CodiceMerceologico` VARCHAR(255), `TipoUtenza` VARCHAR(255), `IndirizzoSede` VARCHAR(255), `CapSede` VARCHAR(255), `SpesaConsumo` SINGLE, `KWhFatturati` SINGLE, `NumeroMesiFatturazione` INTEGER, `TipoTracciato` VARCHAR(255));
CREATE TABLE `utenzegasimport` (`IDImport` INTEGER, `IdentificativoFornitura` VARCHAR(255), `ProgressivoFornitura` INTEGER, `DataFornitura` DATETIME, `TotaleRecord` INTEGER);
-- utenzegas, utenzeacquaimport and utenzeacqua with the columns their imports write, which the release steps add
-- (20150904; 2013092, 20150327, 20150630, 20161104) and which in the Enterprise edition they add to the Enterprise
-- database only
CREATE TABLE `utenzegas` (`IDUtenzaGas` INTEGER, `fIDImport` INTEGER, `AnnoRiferimento` INTEGER, `CodiceCatastale` VARCHAR(255), `CodiceFiscaleErogante` VARCHAR(255), `CodiceFiscaleTitolare` VARCHAR(255), `TipoSoggetto` DOUBLE, `Denominazione` VARCHAR(255), `Sesso` VARCHAR(255), `DataNascita` DATETIME, `ComuneNascita` VARCHAR(255), `ProvinciaNascita` VARCHAR(255), `CodiceIdentificativo` VARCHAR(255), `TipoUtenza` VARCHAR(255), `IndirizzoSede` VARCHAR(255), `CapSede` VARCHAR(255), `SpesaConsumo` DOUBLE, `NumeroMesiFatturazione` VARCHAR(255), `CodiceMerceologico` VARCHAR(255), `AmmontareFatturato` INTEGER, `ConsumoFatturato` INTEGER, `EsitoControlloFormale` INTEGER, `EsitoControlloFormaleQualita` INTEGER);
CREATE TABLE `utenzeacquaimport` (`IDImport` INTEGER, `IdentificativoFornitura` VARCHAR(255), `ProgressivoFornitura` INTEGER, `DataFornitura` DATETIME, `TotaleRecord` INTEGER, `AnnoRiferimento` INTEGER);
CREATE TABLE `utenzeacqua` (`IDUtenzaAcqua` INTEGER, `fIDImport` INTEGER, `AnnoRiferimento` INTEGER, `CodiceCatastale` VARCHAR(255), `CodiceFiscaleErogante` VARCHAR(255), `CodiceFiscaleTitolare` VARCHAR(255), `TipoSoggetto` DOUBLE, `Denominazione` VARCHAR(255), `Sesso` VARCHAR(255), `DataNascita` DATETIME, `ComuneNascita` VARCHAR(255), `ProvinciaNascita` VARCHAR(255), `CodiceIdentificativo` VARCHAR(255), `TipoUtenza` VARCHAR(255), `IndirizzoSede` VARCHAR(255), `CapSede` VARCHAR(255), `SpesaConsumo` DOUBLE, `NumeroMesiFatturazione` INTEGER, `Cognome` VARCHAR(255), `Nome` VARCHAR(255), `ComuneResidenza` VARCHAR(100), `IndirizzoResidenza` VARCHAR(100), `Inquilino` VARCHAR(100), `Sezione` VARCHAR(10), `Foglio` VARCHAR(10), `Numero` VARCHAR(10), `Subalterno` VARCHAR(10), `Misuratore` VARCHAR(50), `DataInizioContratto` DATETIME, `DataFineContratto` DATETIME, `PartitaIVA` VARCHAR(11), `RagioneSociale` VARCHAR(255), `StradaResidenza` VARCHAR(50), `UbicazioneResidenza` VARCHAR(255), `CivicoResidenza` VARCHAR(20), `EsponenteResidenza` VARCHAR(20), `ProvinciaResidenza` VARCHAR(100), `IndirizzoSpedizione` VARCHAR(255), `AnnotazioniContratto` VARCHAR(255), `TipologiaUso` VARCHAR(50), `StatoContratto` VARCHAR(50), `ConsumoFatturato` DOUBLE);
CREATE TABLE `successioniimport` (`IDSuccessione` INTEGER, `Intestazione` VARCHAR(255), `DataFile` DATETIME, `DicituraRecordTotali` VARCHAR(255), `TotaleRecord` INTEGER);
CREATE TABLE `successionidefunti` (`IDDefunto` INTEGER, `fIDSuccessione` INTEGER, `Ufficio` VARCHAR(255), `Anno` VARCHAR(255), `Volume` VARCHAR(255), `Numero` VARCHAR(255), `Sottonumero` DOUBLE, `Comune` VARCHAR(255), `Progressivo` INTEGER, `TipoDichiarazione` VARCHAR(255), `DataApertura` DATETIME, `CFDefunto` VARCHAR(255), `CognomeDefunto` VARCHAR(255), `NomeDefunto` VARCHAR(255), `SessoDefunto` VARCHAR(255), `LuogoNascitaDefunto` VARCHAR(255), `ProvinciaNascitaDefunto` VARCHAR(255), `DataNascitaDefunto` DATETIME, `CittaResidenzaDefunto` VARCHAR(255), `ProvinciaResidenzaDefunto` VARCHAR(255), `IndirizzoResidenzaDefunto` VARCHAR(255));
CREATE TABLE `successionieredi` (`IDErede` INTEGER, `fIDSuccessione` INTEGER, `fIDDefunto` INTEGER, `Ufficio` VARCHAR(255), `Anno` VARCHAR(255), `Volume` DOUBLE, `Numero` INTEGER, `Sottonumero` DOUBLE, `Comune` VARCHAR(255), `Progressivo` INTEGER, `ProgressivoErede` INTEGER, `fIDSuccessioneCategoria` INTEGER, `CFErede` VARCHAR(255), `Denominazione` VARCHAR(255), `Sesso` VARCHAR(255), `CittaNascita` VARCHAR(255), `ProvinciaNascita` VARCHAR(255), `DataNascita` DATETIME, `CittaResidenza` VARCHAR(255), `ProvinciaResidenza` VARCHAR(255), `Indirizzo` VARCHAR(255));
CREATE TABLE `successioniimmobili` (`IDImmobile` INTEGER, `fIDSuccessione` INTEGER, `fIDDefunto` INTEGER, `Ufficio` VARCHAR(255), `Anno` VARCHAR(255), `Volume` DOUBLE, `Numero` INTEGER, `Sottonumero` DOUBLE, `Comune` VARCHAR(255), `Progressivo` INTEGER, `ProgressivoImmobile` INTEGER, `QuotaDefuntoNumeratore` DOUBLE, `QuotaDefuntoDenominatore` DOUBLE, `fIDCodiceDirittoTrasferito` INTEGER, `ProgressivoParticella` INTEGER, `Catasto` VARCHAR(255), `Sezione` VARCHAR(255), `fIDTipoDatiCatastali` INTEGER, `fIDTipoNatura` INTEGER, `SuperficieEttari` DOUBLE, `SuperficieMq` DOUBLE, `Vani` DOUBLE, `IndirizzoImmobile` VARCHAR(255), `Foglio` VARCHAR(255), `Particella1` VARCHAR(255), `Particella2` VARCHAR(255), `Subalterno1` DOUBLE, `Subalterno2` VARCHAR(255), `Denuncia1` VARCHAR(255), `Denuncia2` VARCHAR(255), `AnnoDenuncia` INTEGER);
CREATE TABLE `successionidevoluzioni` (`IDDevoluzione` INTEGER, `fIDSuccessione` INTEGER, `fIDDefunto` INTEGER, `Ufficio` VARCHAR(255), `Anno` VARCHAR(255), `Volume` DOUBLE, `Numero` INTEGER, `Sottonumero` DOUBLE, `Comune` VARCHAR(255), `Progressivo` INTEGER, `ProgressivoImmobile` INTEGER, `ProgressivoErede` INTEGER, `QuotaDevoluzioneNumeratore` DOUBLE, `QuotaDevoluzioneDenominatore` DOUBLE, `AgevolazionePrimaCasa` VARCHAR(255));
CREATE TABLE `locazioniimport` (`IDImport` INTEGER, `fIDLocazioniTipoImport` INTEGER, `Intestazione` VARCHAR(255), `DataFile` DATETIME, `NumeroRecord` INTEGER);
CREATE TABLE `locazionicontrattitelematicidati` (`IDDati` INTEGER, `fIDImport` INTEGER, `Ufficio` VARCHAR(255), `Anno` INTEGER, `Serie` VARCHAR(255), `Numero` INTEGER, `DataRegistrazione` DATETIME, `DataStipula` DATETIME, `CodiceOggetto` VARCHAR(255), `ImportoCanone` DOUBLE, `Valuta` VARCHAR(255), `TipoCanone` VARCHAR(255), `DataInizio` DATETIME, `DataFine` DATETIME, `Comune` VARCHAR(255), `Indirizzo` VARCHAR(255), `Sottonumero` DOUBLE, `ProgressivoNegozio` INTEGER, `CodiceNegozio` VARCHAR(255));
CREATE TABLE `locazionicontrattitelematicisoggetti` (`IDSoggetto` INTEGER, `fIDImport` INTEGER, `fIDDati` INTEGER, `Ufficio` VARCHAR(255), `Anno` INTEGER, `Serie` VARCHAR(255), `Numero` INTEGER, `ProgressivoSoggetto` INTEGER, `TipoSoggetto` VARCHAR(255), `CodiceFiscale` VARCHAR(255), `Sesso` VARCHAR(255), `CittaNascita` VARCHAR(255), `ProvinciaNascita` VARCHAR(255), `DataNascita` DATETIME, `CittaResidenza` VARCHAR(255), `ProvinciaResidenza` VARCHAR(255), `IndirizzoResidenza` VARCHAR(255), `Civico` VARCHAR(255), `DataSubentro` DATETIME, `DataCessione` DATETIME, `Sottonumero` DOUBLE, `ProgressivoNegozio` INTEGER);
CREATE TABLE `locazionicontrattitelematiciimmobili` (`IDImmobile` INTEGER, `fIDImport` INTEGER, `fIDDati` INTEGER, `Ufficio` VARCHAR(255), `Anno` INTEGER, `Serie` VARCHAR(255), `Numero` INTEGER, `Sottonumero` DOUBLE, `ProgressivoNegozio` INTEGER, `ProgressivoImmobile` INTEGER, `ImmobileViaAccatastamento` VARCHAR(255), `TipoCatasto` VARCHAR(255), `FlagInteroPorzione` VARCHAR(255), `CodiceCatastale` VARCHAR(255), `SezioneUrbana` VARCHAR(255), `Foglio` VARCHAR(255), `Particella` VARCHAR(255), `Subalterno` VARCHAR(255), `Indirizzo` VARCHAR(255));
CREATE TABLE `locazionivariazionicontrattitelematicidati` (`IDDati` INTEGER, `fIDImport` INTEGER, `Ufficio` VARCHAR(255), `Anno` INTEGER, `Serie` VARCHAR(255), `Numero` INTEGER, `Comune` VARCHAR(255), `Indirizzo` VARCHAR(255));
CREATE TABLE `locazionivariazionicontrattitelematicisoggetti` (`IDSoggetto` INTEGER, `fIDImport` INTEGER, `fIDDati` INTEGER, `Ufficio` VARCHAR(255), `Anno` INTEGER, `Serie` VARCHAR(255), `Numero` INTEGER, `ProgressivoSoggetto` INTEGER, `TipoSoggetto` VARCHAR(255), `CodiceFiscale` VARCHAR(255), `Sesso` VARCHAR(255), `CittaNascita` VARCHAR(255), `ProvinciaNascita` VARCHAR(255), `DataNascita` DATETIME, `CittaResidenza` VARCHAR(255), `ProvinciaResidenza` VARCHAR(255), `IndirizzoResidenza` VARCHAR(255), `Civico` VARCHAR(255));
CREATE TABLE `locazionicontrattimanualidati` (`IDDati` INTEGER, `fIDImport` INTEGER, `Ufficio` VARCHAR(255), `Anno` INTEGER, `Serie` VARCHAR(255), `Numero` INTEGER, `Sottonumero` DOUBLE, `ProgressivoNegozio` INTEGER, `DataRegistrazione` DATETIME, `DataStipula` DATETIME, `CodiceNegozio` VARCHAR(255), `ImportoCanone` DOUBLE, `Valuta` VARCHAR(255), `DataInizio` DATETIME, `DataFine` DATETIME);
CREATE TABLE `locazionicontrattimanualisoggetti` (`IDSoggetto` INTEGER, `fIDImport` INTEGER, `fIDDati` INTEGER, `Ufficio` VARCHAR(255), `Anno` INTEGER, `Serie` VARCHAR(255), `Numero` INTEGER, `SottoNumero` DOUBLE, `ProgressivoNegozio` INTEGER, `ProgressivoSoggetto` INTEGER, `TipoSoggetto` VARCHAR(255), `CodiceFiscale` VARCHAR(255), `DataSubentro` DATETIME, `DataCessione` DATETIME);
CREATE TABLE `locazioniattimanualidati` (`IDDati` INTEGER, `fIDImport` INTEGER, `Ufficio` VARCHAR(255), `Anno` INTEGER, `Serie` VARCHAR(255), `Numero` INTEGER, `Sottonumero` DOUBLE, `ProgressivoNegozio` INTEGER, `DataRegistrazione` DATETIME, `DataStipula` DATETIME, `CodiceNegozio` VARCHAR(255), `ImportoCanone` DOUBLE, `Valuta` VARCHAR(255), `DataInizio` DATETIME, `DataFine` DATETIME);
CREATE TABLE `locazioniattimanualisoggetti` (`IDSoggetto` INTEGER, `fIDImport` INTEGER, `fIDDati` INTEGER, `Ufficio` VARCHAR(255), `Anno` INTEGER, `Serie` VARCHAR(255), `Numero` INTEGER, `SottoNumero` DOUBLE, `ProgressivoNegozio` INTEGER, `ProgressivoSoggetto` INTEGER, `TipoSoggetto` VARCHAR(255), `CodiceFiscale` VARCHAR(255), `DataSubentro` DATETIME, `DataCessione` DATETIME);
INSERT INTO profili (idprofilo, descrizione) VALUES (0, 'Amministratore');
INSERT INTO funzioni (idfunzione, descrizione) VALUES (1, 'Configurazione');
INSERT INTO funzioni (idfunzione, descrizione) VALUES (2, 'Gestione utenti');
INSERT INTO funzioni (idfunzione, descrizione) VALUES (3, 'Gestione profili');
INSERT INTO funzioni (idfunzione, descrizione) VALUES (4, 'Reset password');
INSERT INTO funzioni (idfunzione, descrizione) VALUES (5, 'Log utenti');
INSERT INTO funzioni (idfunzione, descrizione) VALUES (6, 'Statistiche');
INSERT INTO funzioni (idfunzione, descrizione) VALUES (7, 'Attività - funzionario');
INSERT INTO funzioni (idfunzione, descrizione) VALUES (8, 'Attività - responsabile del procedimento');
INSERT INTO funzioni (idfunzione, descrizione) VALUES (9, 'Attività - referente');
INSERT INTO profilifunzioni (fidprofilo, fidfunzione) VALUES (0, 1);
INSERT INTO profilifunzioni (fidprofilo, fidfunzione) VALUES (0, 2);
INSERT INTO profilifunzioni (fidprofilo, fidfunzione) VALUES (0, 3);
INSERT INTO profilifunzioni (fidprofilo, fidfunzione) VALUES (0, 4);
INSERT INTO profilifunzioni (fidprofilo, fidfunzione) VALUES (0, 5);
INSERT INTO profilifunzioni (fidprofilo, fidfunzione) VALUES (0, 6);
INSERT INTO profilifunzioni (fidprofilo, fidfunzione) VALUES (0, 7);
INSERT INTO profilifunzioni (fidprofilo, fidfunzione) VALUES (0, 8);
INSERT INTO profilifunzioni (fidprofilo, fidfunzione) VALUES (0, 9);
INSERT INTO utenti (idutente, username, password, denominazione, cognome, nome, fidprofilo, bloccato) VALUES (1, 'admin', 'admin', 'Amministratore', 'Amministratore', '', 0, 0);
INSERT INTO attivitastati (idattivitastato, descrizione) VALUES (100, 'Da assegnare');
INSERT INTO attivitastati (idattivitastato, descrizione) VALUES (200, 'Assegnata');
INSERT INTO attivitastati (idattivitastato, descrizione) VALUES (300, 'Avviata');
INSERT INTO attivitastati (idattivitastato, descrizione) VALUES (400, 'Conclusa');
INSERT INTO attivitastati (idattivitastato, descrizione) VALUES (500, 'Annullata');
INSERT INTO attivitastati (idattivitastato, descrizione) VALUES (600, 'Bloccata');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (1,'Fondi rustici');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (2,'Immobili urbani');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (3,'Altri immobili:terreni edificabili, costruzioni commerciali, ecc.');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (4,'Leasing di immobili abitativi');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (5,'Leasing di immobili strumentali');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (6,'Leasing di immobili strumentali con esercizio dell''opzione per l''assoggettamento all''IVA');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (7,'Leasing di altro tipo');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (8,'Locazione di fabbricati abitativi effettuata da costruttori');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (9,'Locazione di immobili strumentali');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (10,'Locazione di immobili strumentali con esercizio dell''opzione per l''assoggettamento all''IVA');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (11,'Locazione di immobili abitativi Art 6 L 13 maggio 1999, n.133');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (12,'Locazione di immobili strumentali Art 6 L 13 maggio 1999, n.133');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (13,'Locazione di altri immobili Art 6 L 13 maggio 1999, n.133');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (14,'Locazione di immobili abitativi Art 10 comma 2 DPR 633/1972');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (15,'Locazione di immobili strumentali Art 10 comma 2 DPR 633/1972');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (16,'Locazione di altri immobili Art 10 comma 2 DPR 633/1972');
INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (17,'Locazione di immobili strumentali qualora il locatore non abbia la soggettività IVA');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7102,'Locazione finanziaria di fabbricato');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7103,'Locazione finanziaria di costruzione');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7108,'Locazione finanziaria di veicoli a motore e rimorchi');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7109,'Locazione finanziaria di imbarcazione');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7110,'Locazione finanziaria di aeromobile');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7111,'Locazione finanziaria di macchinari');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7117,'Locazione finanziaria di beni mobili vari');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7201,'Locazione non finanziaria di terreno agricolo');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7202,'Locazione non finanziaria di fabbricato');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7203,'Locazione non finanziaria di costruzione commerciale');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7204,'Locazione non finanziaria di cava');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7208,'Locazione non finanziaria di autoveicolo');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7209,'Locazione non finanziaria di imbarcazione');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7210,'Locazione non finanziaria di aeromobile');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7211,'Locazione non finanziaria di macchinari');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7216,'Locazione di brevetto');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7217,'Locazione non finanziaria di mobili vari');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7218,'Locazione di azienda');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7219,'Locazione non finanziaria di terreno edificabile');
INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7220,'Locazione non finanziaria di terreno non agricolo e non edificabile');
-- kinds of lease import (release 201303, which in the Enterprise edition runs on the Enterprise database): the leases
-- flow list shows them and the synchronisation copies them for the leases search
INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (1,'Locazioni telematiche');
INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (2,'Variazioni alle locazioni telematiche');
INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (3,'Locazioni manuali');
INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (4,'Atti di locazione manuali registrati nell''anno');
INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (5,'Locazioni telematiche con identificativo immobile v2012');
INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (6,'Locazioni telematiche con identificativo immobile v2011');
-- bank transfers and VAT numbers (also made by the release steps; here for the Enterprise synchronisation, which reads them from this database)
CREATE TABLE `partite_iva_import`( `IDImport` INTEGER , `NomeFile` VARCHAR(255) , `DataImport` DATE );
CREATE TABLE `partite_iva_dati`( `IDDato` INTEGER , `fIDImport` INTEGER , `PRG` INTEGER , `PRV` VARCHAR(2) , `N-REG-IMP` VARCHAR(255), `N-REA` VARCHAR(255) , `UL-SEDE` VARCHAR(255), `N-ALBO-AA` VARCHAR(255) , `SEZ-REG-IMP` VARCHAR(255), `NG` VARCHAR(255) , `DT-ISCR-RI` DATE, `DT-ISCR-RD` DATE , `DT-ISCR-AA` DATE, `DT-APER-UL` DATE , `DT-CESSAZ` DATE, `DT-INI-AT` DATE , `DT-CES-AT` DATE, `DT-FALLIM` DATE, `DT-LIQUID` DATE, `DENOMINAZIONE` VARCHAR(255), `INDIRIZZO` VARCHAR(255) , `STRAD` VARCHAR(255), `CAP` VARCHAR(5) , `COMUNE` VARCHAR(255), `FRAZIONE` VARCHAR(255) , `ALTRE-INDICAZIONI` VARCHAR(255), `AA-ADD` INTEGER , `IND` INTEGER, `DIP` VARCHAR(255) , `C-FISCALE` VARCHAR(16), `PARTITA-IVA` VARCHAR(11), `TELEFONO` VARCHAR(255), `CAPITALE` INTEGER, `ATTIVITA'` MEMO, `CODICI-ATTIVITA` VARCHAR(255), `VALUTA-CAPITALE` VARCHAR(255), `INFORMAZIONE-AGGIORNATA` VARCHAR(1), `STATO-IMPRESA` VARCHAR(50), `IND_PEC` VARCHAR(255) );
CREATE TABLE `bonificibancariimport`( `IDImport` INTEGER , `IdentificativoFornitura` VARCHAR(255) , `ProgressivoFornitura` INTEGER , `DataFornitura` DATE , `TotaleRecord` INTEGER );
CREATE TABLE `bonificibancari`( `IDBonificoBancario` INTEGER , `fIDImport` INTEGER , `AnnoRiferimento` INTEGER , `CodiceCatastaleBenificiario` VARCHAR(4) , `CodiceFiscaleBeneficiario` VARCHAR(16), `EsitoValidazione` VARCHAR(1) , `ABIBanca` VARCHAR(5), `CABBanca` VARCHAR(5) , `NumeroBonifico` VARCHAR(20), `DataBonifico` DATE , `NumeroSoggettiOrdinanti` INTEGER, `CodiceFiscaleOrdinante` VARCHAR(16) , `CodiceFiscaleAmministratore` VARCHAR(16) , `Valuta` VARCHAR(1), `ImportoBonifico` DOUBLE , `NormativaRiferimento` VARCHAR(4) );
-- data of the municipality in the tax assessment letters (also made by release 20150120, which in the Enterprise edition runs on
-- the Enterprise database; Accertamenti > Configurazione dati ente edits it here)
CREATE TABLE `accertamenti_datiente` (`IDConfigurazioneDatiEnte` INTEGER NOT NULL, `NomeComune` VARCHAR(250), `Provincia` VARCHAR(250), `Ripartizione` VARCHAR(250), `Indirizzo` VARCHAR(250), `Recapiti` VARCHAR(250), `PeriodiRicevimento` VARCHAR(250));
INSERT INTO accertamenti_datiente (IDConfigurazioneDatiEnte, NomeComune, Provincia, Ripartizione, Indirizzo, Recapiti, PeriodiRicevimento) VALUES (1, '', '', '', '', '', '');
-- columns of the grid of the benefit requests (Agevolazioni, Enterprise edition); later release steps append to them
INSERT INTO GDT_configurazione (NomeConfigurazione, ValoreConfigurazione) VALUES ('AgevolazioneGrigliaRicercaCampi', 'IDRichiestaAgevolazione,(CASE WHEN flDomandaPersonalizzata=''S'' THEN ''Personalizzata'' ELSE '''' END) AS Tipo,AnnoRiferimento,NumeroProtocollo,DataProtocollo AS DataProt,NumeroDomanda,DataDomanda AS DataDom,CodiceFiscale,Cognome,Nome,DataNascita AS DataNas,Indirizzo,NumeroComponentiNucleo,DescrizioneAgevolazioneMotivazione,DescrizioneAgevolazioneEsito');
