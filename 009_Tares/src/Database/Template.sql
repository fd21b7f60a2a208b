-- Empty database of Tares: the tables its code reads or writes that no code creates, with the rows
-- the code expects. DatabaseInfo and ENT_TARSUOggetti.CodiceStradario are added by the version
-- updates (AggiornamentiVersione) at the first start.
-- Utenti: users of the program (first user admin / admin)
CREATE TABLE `Utenti` (
  `Username` VARCHAR(255),
  `Password` VARCHAR(255)
);
-- ENT_TARSUAnagraficheContribuenti: taxpayers of the waste-tax management data
CREATE TABLE `ENT_TARSUAnagraficheContribuenti` (
  `CodiceContribuente` INTEGER,
  `Cognome` VARCHAR(255),
  `Nome` VARCHAR(255),
  `RagioneSociale` VARCHAR(255),
  `Sesso` VARCHAR(1),
  `CodiceFiscale` VARCHAR(16),
  `PartitaIVA` VARCHAR(16),
  `DataNascita` DATETIME,
  `ComuneISTATNascita` INTEGER,
  `DescrizioneVia` VARCHAR(255),
  `NumeroCivico` INTEGER,
  `Esponente` VARCHAR(50),
  `ComuneIstat` INTEGER,
  `CAP` VARCHAR(5),
  `Provincia` VARCHAR(2),
  `IncrociaCatasto` VARCHAR(1),
  `IncrociaDocfa` VARCHAR(1),
  `IncrociaDatiMetrici` VARCHAR(1)
);
-- ENT_TARSUDenunce: declarations
CREATE TABLE `ENT_TARSUDenunce` (
  `AnnoDenuncia` INTEGER,
  `NumeroDenuncia` INTEGER,
  `CodiceContribuenteTARSU` INTEGER,
  `DataDenuncia` DATETIME,
  `DataVariazioneDenuncia` DATETIME,
  `DataFineDenuncia` DATETIME,
  `DescrizioneVecchiaVariazioneCessazione` VARCHAR(255),
  `CodiceOggetto` INTEGER,
  `SuperficieDichiarata` DOUBLE,
  `SuperficieAccertata` DOUBLE,
  `AttivitaEconomica` VARCHAR(50),
  `DescrizioneAttivita` VARCHAR(255),
  `NumeroOccupanti` INTEGER,
  `TipoEsenzioneRiduzione` VARCHAR(50),
  `DescrizioneEsenzioneRiduzione` VARCHAR(255)
);
-- ENT_TARSUOggetti: declared properties
CREATE TABLE `ENT_TARSUOggetti` (
  `AnnoDichiarazione` INTEGER,
  `NumeroDichiarazione` INTEGER,
  `DataDichiarazione` DATETIME,
  `CodiceContribuente` INTEGER,
  `CodiceOggetto` INTEGER,
  `DescrizioneVia` VARCHAR(255),
  `NumeroCivico` INTEGER,
  `Esponente` VARCHAR(50),
  `PartitaCatastale` VARCHAR(50),
  `SezioneCatastale` VARCHAR(10),
  `FoglioCatastale` VARCHAR(10),
  `NumeroMappaleCatastale` VARCHAR(10),
  `SubalternoCatastale` VARCHAR(10),
  `CodiceCategoriaCatastale` VARCHAR(10),
  `ClasseCatastale` VARCHAR(10),
  `NumProtocolloADT` VARCHAR(50),
  `AnnoProtocolloADT` INTEGER,
  `RenditaCatastale` DOUBLE,
  `SuperficeCatastale` DOUBLE,
  `IncrociaCatasto` VARCHAR(1),
  `IncrociaDocfa` VARCHAR(1),
  `IncrociaDatiMetrici` VARCHAR(1)
);
-- ENT_TARSUTipiEsenzione: exemption and reduction kinds found in the declarations
CREATE TABLE `ENT_TARSUTipiEsenzione` (
  `TipoEsenzioneRiduzione` VARCHAR(50),
  `DescrizioneEsenzioneRiduzione` VARCHAR(255)
);
-- Sincronizzazione: record counts of the other products at the last synchronisation (one row)
CREATE TABLE `Sincronizzazione` (
  `TarsuNumeroRecord` INTEGER,
  `DocfaNumeroRecord` INTEGER,
  `CatastoNumeroRecord` INTEGER
);
-- comuni: municipalities by ISTAT and cadastral (Belfiore) code
CREATE TABLE `comuni` (
  `codice_istat` VARCHAR(6),
  `codice_catastale` VARCHAR(4),
  `comune` VARCHAR(255),
  `provincia` VARCHAR(2),
  `cap` VARCHAR(5)
);
INSERT INTO Utenti(Username,Password) VALUES ('admin','admin');
INSERT INTO Sincronizzazione(TarsuNumeroRecord,DocfaNumeroRecord,CatastoNumeroRecord) VALUES (0,0,0);
INSERT INTO comuni(codice_istat,codice_catastale,comune,provincia,cap) VALUES ('058091','H501','ROMA','RM','00100');
INSERT INTO comuni(codice_istat,codice_catastale,comune,provincia,cap) VALUES ('015146','F205','MILANO','MI','20100');
INSERT INTO comuni(codice_istat,codice_catastale,comune,provincia,cap) VALUES ('001272','L219','TORINO','TO','10100');
INSERT INTO comuni(codice_istat,codice_catastale,comune,provincia,cap) VALUES ('063049','F839','NAPOLI','NA','80100');
INSERT INTO comuni(codice_istat,codice_catastale,comune,provincia,cap) VALUES ('037006','A944','BOLOGNA','BO','40100');
INSERT INTO comuni(codice_istat,codice_catastale,comune,provincia,cap) VALUES ('048017','D612','FIRENZE','FI','50100');
