-- Empty database of Leggi Ruolo (current schema, version 35): the tables its code reads or writes
-- that no code creates, with the lookup rows the code expects.
-- Testata: L290 record N0 (supply header); a TARSU management sheet import is flagged FlagFileGestionaleTarsu=S
CREATE TABLE `Testata` (
  `IDTestata` INTEGER,
  `fIDImport` INTEGER,
  `DataImport` DATETIME,
  `CodiceEnteImpositore` INTEGER,
  `DataInvioFornitura` DATETIME,
  `FlagFileGestionaleTarsu` VARCHAR(1),
  `NomeFileGestionaleTarsu` VARCHAR(255)
);
-- InizioRuolo: L290 record N1 (start of a roll)
CREATE TABLE `InizioRuolo` (
  `IDInizioRuolo` INTEGER,
  `fIDImport` INTEGER,
  `CodiceComune` INTEGER,
  `ProgressivoMinuta` INTEGER,
  `TipoRuolo` INTEGER,
  `NumeroRuolo` INTEGER,
  `NumeroRate` INTEGER,
  `TipoNormaleCoattivo` INTEGER,
  `CodiceSede` INTEGER,
  `TipoCompenso` INTEGER,
  `RuoloICIAP` VARCHAR(1),
  `NumeroConvenzione` INTEGER,
  `FlagArticolo896465` INTEGER
);
-- Intestatario: L290 record N2 (taxpayer of a partita)
CREATE TABLE `Intestatario` (
  `IDIntestatario` INTEGER,
  `fIDImport` INTEGER,
  `CodiceComune` INTEGER,
  `ProgressivoMinuta` INTEGER,
  `CodicePartita` VARCHAR(14),
  `CFIntestatarioRuolo` VARCHAR(16),
  `NumeroContribuente` INTEGER,
  `CodiceControlloNumeroContribuente` INTEGER,
  `DomicilioFiscale` VARCHAR(78),
  `CodiceIndirizzo` INTEGER,
  `Indirizzo` VARCHAR(30),
  `NumeroCivico` INTEGER,
  `LetteraCivico` VARCHAR(2),
  `Km` DOUBLE,
  `CAP` INTEGER,
  `CodiceBelfiore` VARCHAR(4),
  `Localita` VARCHAR(21),
  `AltroRecapito` VARCHAR(78),
  `AltroRecapitoCodiceIndirizzo` INTEGER,
  `AltroRecapitoIndirizzo` VARCHAR(30),
  `AltroRecapitoNumeroCivico` INTEGER,
  `AltroRecapitoLetteraCivico` VARCHAR(2),
  `AltroRecapitoKm` DOUBLE,
  `AltroRecapitoCAP` INTEGER,
  `AltroRecapitoCodiceBelfiore` VARCHAR(4),
  `AltroRecapitoLocalita` VARCHAR(21),
  `NaturaGiuridica` INTEGER,
  `Cognome` VARCHAR(24),
  `Nome` VARCHAR(20),
  `Sesso` VARCHAR(1),
  `DataNascita` DATETIME,
  `CodiceBelfioreComuneNascita` VARCHAR(4),
  `DenominazioneSocieta` VARCHAR(76),
  `IndicatorePartitaCointestata` VARCHAR(1),
  `INCROCIOCODFISC` VARCHAR(1),
  `INCROCIOINDIRIZZO` VARCHAR(255),
  `INCROCIO_CAT_DATI_METRICI` VARCHAR(100),
  `NumeroImmobiliIncrociati` INTEGER
);
-- Cointestatario: L290 record N3 (co-owner of a partita)
CREATE TABLE `Cointestatario` (
  `IDCointestatario` INTEGER,
  `fIDImport` INTEGER,
  `CodiceComune` INTEGER,
  `ProgressivoMinuta` INTEGER,
  `CodicePartita` VARCHAR(14),
  `CodiceFiscaleDebitore` VARCHAR(16),
  `DomicilioFiscale` VARCHAR(78),
  `CodiceIndirizzo` INTEGER,
  `Indirizzo` VARCHAR(30),
  `NumeroCivico` INTEGER,
  `LetteraCivico` VARCHAR(2),
  `Km` DOUBLE,
  `CAP` INTEGER,
  `CodiceBelfiore` VARCHAR(4),
  `Localita` VARCHAR(21),
  `AltroRecapito` VARCHAR(78),
  `AltroRecapitoCodiceIndirizzo` INTEGER,
  `AltroRecapitoIndirizzo` VARCHAR(30),
  `AltroRecapitoNumeroCivico` INTEGER,
  `AltroRecapitoLetteraCivico` VARCHAR(2),
  `AltroRecapitoKm` DOUBLE,
  `AltroRecapitoCAP` INTEGER,
  `AltroRecapitoCodiceBelfiore` VARCHAR(4),
  `AltroRecapitoLocalita` VARCHAR(21),
  `NaturaGiuridica` INTEGER,
  `Cognome` VARCHAR(24),
  `Nome` VARCHAR(20),
  `Sesso` VARCHAR(1),
  `DataNascita` DATETIME,
  `CodiceBelfioreComuneNascita` VARCHAR(4),
  `DenominazioneSocieta` VARCHAR(76)
);
-- DatiContabili: L290 record N4 (accounting lines of a partita)
CREATE TABLE `DatiContabili` (
  `IDDatiContabili` INTEGER,
  `fIDImport` INTEGER,
  `CodiceComune` INTEGER,
  `ProgressivoMinuta` INTEGER,
  `CodicePartita` VARCHAR(14),
  `AnnoRiferimento` INTEGER,
  `CodiceTributo` VARCHAR(10),
  `Imponibile` DOUBLE,
  `Imposta` DOUBLE,
  `NumeroSemestriCalcoloInteressi` INTEGER,
  `DataDecorrenzaInteressi` DATETIME,
  `CodiceReparto` VARCHAR(2),
  `InformazioniCartella` VARCHAR(75),
  `InformazioniRuolo` VARCHAR(33),
  `DatiIscrizioneRuolo` VARCHAR(1),
  `NumeroAvviso` VARCHAR(11),
  `DescrizioneTitolo` VARCHAR(15),
  `TipoIscrizione` VARCHAR(2),
  `NumeroOrdinanza` VARCHAR(12),
  `DataOrdinanza` DATETIME,
  `TargaAutomobilistica` VARCHAR(12),
  `DatiMatricola` VARCHAR(1)
);
-- FineRuolo: L290 record N5 (end of a roll)
CREATE TABLE `FineRuolo` (
  `IDFineRuolo` INTEGER,
  `fIDImport` INTEGER,
  `CodiceComune` INTEGER,
  `ProgressivoMinuta` INTEGER,
  `TotaleRecords` INTEGER,
  `TotaleRecordsN2` INTEGER,
  `TotaleRecordsN3` INTEGER,
  `TotaleRecordsN4` INTEGER,
  `TotaleImposta` DOUBLE
);
-- FineFile: L290 record N9 (end of the supply)
CREATE TABLE `FineFile` (
  `IDFineFile` INTEGER,
  `fIDImport` INTEGER,
  `CodiceEnteImpositore` INTEGER,
  `TotaleRecords` INTEGER,
  `TotaleRecordsN1` INTEGER,
  `TotaleRecordsN2` INTEGER,
  `TotaleRecordsN3` INTEGER,
  `TotaleRecordsN4` INTEGER,
  `TotaleRecordsN5` INTEGER
);
-- PosteImport: Postel sheet imports
CREATE TABLE `PosteImport` (
  `IDImport` INTEGER,
  `NomeFile` VARCHAR(255),
  `DataImport` DATETIME
);
-- PosteDati: one taxpayer row of a Postel sheet
CREATE TABLE `PosteDati` (
  `IDRigaPoste` INTEGER,
  `fIDImport` INTEGER,
  `RigaDestinatario1` VARCHAR(255),
  `RigaDestinatario2` VARCHAR(255),
  `RigaDestinatario3` VARCHAR(255),
  `RigaDestinatario4` VARCHAR(255),
  `Estero` VARCHAR(255),
  `NOME1` VARCHAR(255),
  `INDIRIZZO` VARCHAR(255),
  `CAP` VARCHAR(255),
  `DEST` VARCHAR(255),
  `PROV` VARCHAR(255),
  `IBAN` VARCHAR(255),
  `DOM` VARCHAR(255),
  `PERC_ECA` DOUBLE,
  `ADD_ECA` DOUBLE,
  `PERC_MAGG_MECA` DOUBLE,
  `MAGG_ECA` DOUBLE,
  `PERC_TRIB_PROV` DOUBLE,
  `TRIB_PROV` DOUBLE,
  `TOT_NETTO` DOUBLE,
  `SPPOST` DOUBLE,
  `TOTALE` DOUBLE,
  `CODFISC` VARCHAR(16),
  `INCROCIOCODFISC` VARCHAR(1),
  `INCROCIOINDIRIZZO` VARCHAR(255),
  `INCROCIO_CAT_DATI_METRICI` VARCHAR(100),
  `NumeroImmobiliIncrociati` INTEGER
);
-- PosteDettagli: detail columns 1-20 of a Postel row
CREATE TABLE `PosteDettagli` (
  `IDDettaglio` INTEGER,
  `fIDImport` INTEGER,
  `fIDRigaPoste` INTEGER,
  `NumeroOrdine` INTEGER,
  `Anno` INTEGER,
  `UBIC` VARCHAR(255),
  `CAT` VARCHAR(255),
  `MQ` DOUBLE,
  `TARIFFA` DOUBLE,
  `RIDUZIONE` DOUBLE,
  `MAGGIORAZIONE` DOUBLE,
  `CAUSALE` VARCHAR(255),
  `Importo` DOUBLE
);
-- PosteRate: instalments 1-20 (FlagRataTotale N) and the single payment (S) of a Postel row
CREATE TABLE `PosteRate` (
  `IDPosteRate` INTEGER,
  `fIDImport` INTEGER,
  `fIDRigaPoste` INTEGER,
  `NumeroOrdine` INTEGER,
  `VCAMPO` DOUBLE,
  `XRATA` DOUBLE,
  `SCADE` DATETIME,
  `FlagRataTotale` VARCHAR(1)
);
-- Sincronizzazione: TARSU counts at the last Ruolo / TARSU crossing (one row)
CREATE TABLE `Sincronizzazione` (
  `NumeroRecordSoggettiTarsu` INTEGER,
  `NumeroRecordFabbricatiTarsu` INTEGER
);
-- TipoTributi: tax codes of the accounting lines
CREATE TABLE `TipoTributi` (
  `CodiceTributo` VARCHAR(10),
  `DescrizioneTributo` VARCHAR(500)
);
-- TipoArticolo: lookup the Enterprise synchronisation of GE.DA.T. copies
CREATE TABLE `TipoArticolo` (
  `Codice` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
-- TipoCompenso: lookup the Enterprise synchronisation of GE.DA.T. copies
CREATE TABLE `TipoCompenso` (
  `Codice` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
-- TipoICIAP: lookup the Enterprise synchronisation of GE.DA.T. copies
CREATE TABLE `TipoICIAP` (
  `Codice` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
-- TipoNaturaGiuridica: lookup the Enterprise synchronisation of GE.DA.T. copies
CREATE TABLE `TipoNaturaGiuridica` (
  `Codice` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
-- TipoOrdinanza: lookup the Enterprise synchronisation of GE.DA.T. copies
CREATE TABLE `TipoOrdinanza` (
  `Codice` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
-- TipoRuoloNC: lookup the Enterprise synchronisation of GE.DA.T. copies
CREATE TABLE `TipoRuoloNC` (
  `Codice` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
-- TipoRuolo: roll types of record N1
CREATE TABLE `TipoRuolo` (
  `IDTipoRuolo` INTEGER,
  `DescrizioneTipoRuolo` VARCHAR(255)
);
-- NaturaGiuridica: person types of record N2
CREATE TABLE `NaturaGiuridica` (
  `IDNaturaGiuridica` INTEGER,
  `DescrizioneNaturaGiuridica` VARCHAR(255)
);
-- Comuni: municipalities by cadastral (Belfiore) code
CREATE TABLE `Comuni` (
  `codice_catastale` VARCHAR(4),
  `comune` VARCHAR(255),
  `provincia` VARCHAR(2),
  `cap` VARCHAR(5)
);
-- Utenti: users of the program
CREATE TABLE `Utenti` (
  `Username` VARCHAR(255),
  `Password` VARCHAR(255)
);
-- DatabaseInfo: schema version reached (AggiornamentiVersione)
CREATE TABLE `DatabaseInfo` (
  `Versione` INTEGER,
  `VersionePrimaLogin` INTEGER
);
INSERT INTO Sincronizzazione(NumeroRecordSoggettiTarsu,NumeroRecordFabbricatiTarsu) VALUES (0,0);
INSERT INTO TipoRuolo(IDTipoRuolo,DescrizioneTipoRuolo) VALUES (1,'Ordinario');
INSERT INTO TipoRuolo(IDTipoRuolo,DescrizioneTipoRuolo) VALUES (2,'Straordinario');
INSERT INTO NaturaGiuridica(IDNaturaGiuridica,DescrizioneNaturaGiuridica) VALUES (1,'Persona fisica');
INSERT INTO NaturaGiuridica(IDNaturaGiuridica,DescrizioneNaturaGiuridica) VALUES (2,'Persona giuridica');
INSERT INTO Utenti(Username,Password) VALUES ('admin','admin');
INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin) VALUES (35,35);
