-- Stand-in for the database of the Dichiarazioni Redditi product (income-tax returns read from the
-- supplies of the tax agency), which is not in this repository. GALLAREX reads it through
-- Dichiarazioni.DBRedditi (cross search: Redditi.vb, DichiarazioniRedditiSintetiche.vb), copies its
-- tables into the RDT_ tables of the Enterprise database (Sincronizzazione) and writes its Utenti
-- (Utente.SincronizzaCredenzialiProdotti); these are the tables and columns that code uses. Empty.
-- Flussi: one imported supply (Anno is compared as text)
CREATE TABLE `Flussi` (
  `IDFlusso` INTEGER,
  `Anno` VARCHAR(4)
);
-- Modelli: return models (730, Unico, ...)
CREATE TABLE `Modelli` (
  `CodiceModello` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
-- Dichiarazioni: one return per declarant
CREATE TABLE `Dichiarazioni` (
  `IDDichiarazione` INTEGER,
  `fIDFlusso` INTEGER,
  `TipoModello` VARCHAR(10),
  `IdentificativoTelematico` VARCHAR(50),
  `CodiceFiscaleDichiarante` VARCHAR(16),
  `Cognome` VARCHAR(100),
  `Nome` VARCHAR(100),
  `Denominazione` VARCHAR(255),
  `DataNascita` DATETIME,
  `IndirizzoAttuale` VARCHAR(255),
  `CodiceFiscaleSostituto` VARCHAR(16)
);
-- Quadri: the boxes of the models
CREATE TABLE `Quadri` (
  `CodiceQuadro` VARCHAR(20),
  `Descrizione` VARCHAR(255),
  `DescrizioneQuadro` VARCHAR(255)
);
-- DichiarazioniQuadri: the values of a return, box by box (ValoreContabile is text, tested with IsNumeric)
CREATE TABLE `DichiarazioniQuadri` (
  `fIDDichiarazione` INTEGER,
  `CodiceQuadro` VARCHAR(20),
  `NumeroOrdine` INTEGER,
  `ValoreContabile` VARCHAR(50)
);
-- Lookup tables that only the synchronisation reads (whole rows)
CREATE TABLE `Ateco` (
  `Codice` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
CREATE TABLE `FiltriTipoReddito` (
  `Codice` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
CREATE TABLE `NaturaReddito` (
  `Codice` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
-- Utenti: GALLAREX copies its users here
CREATE TABLE `Utenti` (
  `Username` VARCHAR(255),
  `Password` VARCHAR(255)
);
