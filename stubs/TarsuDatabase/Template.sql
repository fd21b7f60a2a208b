-- Stand-in for the database of the TARSU product (Leggi Tarsu: building units, metric data and
-- holders of the waste-tax supplies), which is not in this repository. Leggi Ruolo reads it through
-- Dichiarazioni.DBTarsu (ProductType.Prodotto5), Leggi Catasto's Leggi Dati Tares synchronisation through
-- Dichiarazioni.DBTares; these are the tables and columns their queries use.
-- Empty, in the newer layout (DatiNuovi present).
-- DatiRichiesta: one imported supply
CREATE TABLE `DatiRichiesta` (
  `IDImport` INTEGER,
  `DataIniziale` VARCHAR(8),
  `N_File` INTEGER,
  `N_File_Tot` INTEGER,
  `fIDTipoImport` INTEGER
);
-- DatiTipoImport: kinds of supply (the units Leggi Catasto's Leggi Dati Tares synchronisation reads carry their short description)
CREATE TABLE `DatiTipoImport` (
  `IDTipoImport` INTEGER,
  `DescrizioneShortTipoImport` VARCHAR(255)
);
-- DatiOut: municipality of a supply
CREATE TABLE `DatiOut` (
  `IDImport` INTEGER,
  `Comune` VARCHAR(4)
);
-- Uiu: building units
CREATE TABLE `Uiu` (
  `IDImport` INTEGER,
  `Uiu_Id` VARCHAR(255),
  `Categoria` VARCHAR(3),
  `Superficie` DOUBLE
);
-- Identificativo: cadastral identifiers of a unit
CREATE TABLE `Identificativo` (
  `IDImport` INTEGER,
  `Uiu_Id` VARCHAR(255),
  `SezUrb` VARCHAR(3),
  `Foglio` VARCHAR(4),
  `Numero` VARCHAR(5),
  `Denominatore` VARCHAR(4),
  `Sub` VARCHAR(4),
  `IncrociaDocfa` VARCHAR(1),
  `IncrociaPlanimetria` VARCHAR(1)
);
-- Indirizzo: address of a unit
CREATE TABLE `Indirizzo` (
  `IDImport` INTEGER,
  `Uiu_Id` VARCHAR(255),
  `Toponimo` VARCHAR(255),
  `Denom` VARCHAR(255),
  `Civico` VARCHAR(10),
  `Localita` VARCHAR(255)
);
-- Ubicazione: floor, entrance and staircase of a unit
CREATE TABLE `Ubicazione` (
  `IDImport` INTEGER,
  `Uiu_Id` VARCHAR(255),
  `Piano` VARCHAR(10),
  `Interno` VARCHAR(10),
  `Scala` VARCHAR(10)
);
-- DatiMetrici: surfaces by room type (Ambiente) of a unit
CREATE TABLE `DatiMetrici` (
  `IDImport` INTEGER,
  `Uiu_Id` VARCHAR(255),
  `Ambiente` VARCHAR(1),
  `SuperficieA` DOUBLE
);
-- Soggetti: holders of a unit
CREATE TABLE `Soggetti` (
  `IDImport` INTEGER,
  `Soggetti_Id` VARCHAR(255),
  `Uiu_Id` VARCHAR(255)
);
-- Pf: natural-person holders (Sesso 1 = M, 2 = F; DataNascita ddmmyyyy)
CREATE TABLE `Pf` (
  `IDImport` INTEGER,
  `Pf_Id` VARCHAR(255),
  `IdSog` VARCHAR(255),
  `Soggetti_Id` VARCHAR(255),
  `CF` VARCHAR(16),
  `Cognome` VARCHAR(255),
  `Nome` VARCHAR(255),
  `Sesso` INTEGER,
  `DataNascita` VARCHAR(8),
  `Comune` VARCHAR(4)
);
-- Pnf: company holders
CREATE TABLE `Pnf` (
  `IDImport` INTEGER,
  `Pnf_Id` VARCHAR(255),
  `IdSog` VARCHAR(255),
  `Soggetti_Id` VARCHAR(255),
  `CF` VARCHAR(16),
  `Denominazione` VARCHAR(255),
  `Sede` VARCHAR(4)
);
-- DatiAtto: deeds
CREATE TABLE `DatiAtto` (
  `IDImport` INTEGER,
  `DatiAtto_Id` VARCHAR(255),
  `Pf_id` VARCHAR(255),
  `Pnf_Id` VARCHAR(255)
);
-- Repertorio: deed registry numbers
CREATE TABLE `Repertorio` (
  `IDImport` INTEGER,
  `Numero` VARCHAR(12),
  `Raccolta` VARCHAR(12),
  `DatiAtto_Id` VARCHAR(255)
);
-- EsitiAgenzia: outcomes from the revenue agency
CREATE TABLE `EsitiAgenzia` (
  `IDImport` INTEGER
);
-- EsitiComune: outcomes from the municipality
CREATE TABLE `EsitiComune` (
  `IDImport` INTEGER
);
-- Quadratura: supply totals
CREATE TABLE `Quadratura` (
  `IDImport` INTEGER
);
-- Riepilogo: supply summary
CREATE TABLE `Riepilogo` (
  `IDImport` INTEGER
);
-- DatiNuovi: data of the newer layout
CREATE TABLE `DatiNuovi` (
  `IDImport` INTEGER,
  `SuperficieTotale` INTEGER,
  `SuperficieConvenzionale` INTEGER,
  `DataInizioValidita` VARCHAR(8),
  `DataFineValidita` VARCHAR(8),
  `DataCertificazione` VARCHAR(8),
  `CodiceStradaComunale` VARCHAR(255),
  `DatiNuovi_Id` VARCHAR(255),
  `Uiu_Id` VARCHAR(255)
);
-- Provvedimento: measures of the newer layout
CREATE TABLE `Provvedimento` (
  `IDImport` INTEGER,
  `Data` VARCHAR(8),
  `Protocollo` VARCHAR(255),
  `DatiNuovi_Id` VARCHAR(255)
);
-- CodiceStradaNazionale: national street codes of the newer layout
CREATE TABLE `CodiceStradaNazionale` (
  `IDImport` INTEGER,
  `Comune` VARCHAR(4),
  `ProgStrada` VARCHAR(20),
  `DatiNuovi_Id` VARCHAR(255)
);
-- Raggruppamenti, RaggruppamentiCategorie, TipAmbienti: lookups the Enterprise synchronisation of GE.DA.T. copies
CREATE TABLE `Raggruppamenti` (
  `IDRaggruppamento` INTEGER,
  `Descrizione` VARCHAR(255)
);
CREATE TABLE `RaggruppamentiCategorie` (
  `fIDRaggruppamento` INTEGER,
  `Categoria` VARCHAR(3)
);
CREATE TABLE `TipAmbienti` (
  `CodiceAmbiente` VARCHAR(10),
  `DescrizioneAmbiente` VARCHAR(255)
);
-- TipCategorieFabbricati: cadastral categories
CREATE TABLE `TipCategorieFabbricati` (
  `ID` VARCHAR(3),
  `Descrizione` VARCHAR(255)
);
-- Comuni: municipalities by cadastral (Belfiore) code
CREATE TABLE `Comuni` (
  `codice_catastale` VARCHAR(4),
  `comune` VARCHAR(255),
  `provincia` VARCHAR(2),
  `cap` VARCHAR(5)
);
