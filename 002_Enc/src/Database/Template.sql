-- Empty database of Leggi ENC (MariaDB, dialect MYSQL; translated by Orm). BIGINT holds the 64-bit fields.
-- Attivita, TipologiaQuadro, TipologiaImmobili and DatabaseInfo are created by AggiornamentiVersione.
-- QuadroB.ValoreConsiderareFiniEsenzImuTasiArt4 becomes DOUBLE there (release 2016-02-16).
CREATE TABLE `Import` (
  `IDImport` INTEGER NOT NULL PRIMARY KEY,
  `NomeFile` VARCHAR(255)
);
CREATE TABLE `Testa` (
  `IDTesta` INTEGER NOT NULL PRIMARY KEY,
  `IDImport` INTEGER,
  `TipoRecord` VARCHAR(1),
  `CodiceFornitura` VARCHAR(5),
  `TipoFornitore` VARCHAR(2),
  `CodiceFiscalefornitore` VARCHAR(16),
  `ProgressivoInvioTelematico` BIGINT,
  `NumeroTotaleInviiTelematici` BIGINT,
  `SpazioRiservatoServizioTelematico` VARCHAR(200)
);
CREATE TABLE `Frontespizio` (
  `IDFrontespizio` INTEGER NOT NULL PRIMARY KEY,
  `IDImport` INTEGER,
  `IDTesta` INTEGER,
  `TipoRecord` VARCHAR(1),
  `CodiceFiscaleSoggettoDichiarante` VARCHAR(16),
  `ProgressivoModulo` BIGINT,
  `IdentificativoProduttoreSoftware` BIGINT,
  `AnnoDichiarazione` BIGINT,
  `PeriodoImposta` BIGINT,
  `CodiceCatastaleComune` VARCHAR(4),
  `DenominazioneComune` VARCHAR(50),
  `Denominazione` VARCHAR(60),
  `CodiceFiscale` VARCHAR(16),
  `TelefonoPrefisso` VARCHAR(4),
  `TelefonoNumero` VARCHAR(8),
  `IndirizzoPostaElettronica` VARCHAR(50),
  `IndirizzoDomicilioFiscale` VARCHAR(35),
  `CivicoDomicilioFiscale` VARCHAR(5),
  `ScalaDomicilioFiscale` VARCHAR(5),
  `PianoDomicilioFiscale` VARCHAR(5),
  `InternoDomicilioFiscale` VARCHAR(5),
  `CAPDomicilioFiscale` VARCHAR(5),
  `ComuneDomicilioFiscale` VARCHAR(100),
  `ProvinciaDomicilioFiscale` VARCHAR(2),
  `CodiceFiscaleRappresentante` VARCHAR(16),
  `CaricaRappresentante` VARCHAR(24),
  `CognomeRappresentante` VARCHAR(24),
  `NomeRappresentante` VARCHAR(20),
  `SessoRappresentate` VARCHAR(1),
  `DataNascitaRappresentante` DATETIME,
  `ComuneStatoEsteroNscitaRappresentante` VARCHAR(40),
  `SiglaStatoEsteroNscitaRappresentante` VARCHAR(2),
  `CodiceStatoEsteroNscitaRappresentante` VARCHAR(3),
  `StatoFederatoProvinciaConteaResidenza` VARCHAR(24),
  `LocalitaResidenza` VARCHAR(24),
  `IndirizzoEsteroResidenza` VARCHAR(35),
  `TelefonoRappresentantePrefisso` VARCHAR(4),
  `TelefonoRappresentanteNumero` VARCHAR(8),
  `CodiceFiscaleSocietaEnteDichiarante` VARCHAR(16),
  `NumeroImmobiliQuadroA` INTEGER,
  `NumeroImmobiliQuadroB` INTEGER,
  `CompilazioneQuadroC` INTEGER,
  `CompilazioneQuadroD` INTEGER,
  `FirmaDichiarante` INTEGER,
  `CodiceFiscaleIntermediario` VARCHAR(16),
  `NumeriIscrizioneAlboCAF` INTEGER,
  `ImpegnoTrasmettereViaTelematicaDichiarazione` INTEGER,
  `DataImpegno` DATETIME,
  `FirmaIntermediario` INTEGER,
  `SpazioRiservatoServizioTelematico` VARCHAR(20)
);
CREATE TABLE `QuadroA` (
  `IDQuadroA` INTEGER NOT NULL PRIMARY KEY,
  `IDImport` INTEGER,
  `IDTesta` INTEGER,
  `IDFrontespizio` INTEGER,
  `TipoRecord` VARCHAR(1),
  `CodiceFiscaleSoggettoDicharante` VARCHAR(16),
  `ProgressivoModulo` INTEGER,
  `IdentificativoProduttoreSoftware` VARCHAR(16),
  `ImmNumeroOrdine` BIGINT,
  `ImmCaratteristiche` VARCHAR(3),
  `ImmIndirizzo` VARCHAR(100),
  `ImmTU` VARCHAR(1),
  `ImmCodCatImmterr` VARCHAR(5),
  `ImmSez` VARCHAR(3),
  `ImmFoglio` VARCHAR(4),
  `ImmParticella` VARCHAR(10),
  `ImmSubalterno` VARCHAR(4),
  `ImmCatQual` VARCHAR(25),
  `ImmClasse` VARCHAR(10),
  `ImmProtocollo` VARCHAR(20),
  `ImmAnno` VARCHAR(4),
  `ImmStoricoInagibile` VARCHAR(1),
  `ImmValore` BIGINT,
  `ImmPercPoss` INTEGER,
  `ImmInizioTerminePossesso` DATETIME,
  `ImmAcquisto` VARCHAR(1),
  `ImmCessione` VARCHAR(1),
  `ImmAgenziaEntrate` VARCHAR(24),
  `ImmEstremiTitolo` VARCHAR(24),
  `Annotazioni` VARCHAR(500)
);
CREATE TABLE `QuadroB` (
  `IDQuadroB` INTEGER NOT NULL PRIMARY KEY,
  `IDImport` INTEGER,
  `IDTesta` INTEGER,
  `IDFrontespizio` INTEGER,
  `TipoRecord` VARCHAR(1),
  `CodiceFiscaleSoggettoDicharante` VARCHAR(16),
  `ProgressivoModulo` INTEGER,
  `IdentificativoProduttoreSoftware` VARCHAR(16),
  `ImmNumeroOrdine` INTEGER,
  `ImmTipologiaAttivitaAssistenziali` VARCHAR(1),
  `ImmTipologiaAttivitaPrevidenziali` VARCHAR(1),
  `ImmTipologiaAttivitaSanitarie` VARCHAR(1),
  `ImmTipologiaAttivitaDidattiche` VARCHAR(1),
  `ImmTipologiaAttivitaRicettive` VARCHAR(1),
  `ImmTipologiaAttivitaCulturali` VARCHAR(1),
  `ImmTipologiaAttivitaRicreative` VARCHAR(1),
  `ImmTipologiaAttivitaSportive` VARCHAR(1),
  `ImmTipologiaAttivitaReligioneCulto` VARCHAR(1),
  `ImmTipologiaAttivitaRicercaScientifica` VARCHAR(1),
  `ImmTipologiaAttivitaCaratteristiche` VARCHAR(3),
  `ImmIndirizzo` VARCHAR(100),
  `ImmTU` VARCHAR(1),
  `ImmCodCatImmTerr` VARCHAR(5),
  `ImmSez` VARCHAR(3),
  `ImmFog` VARCHAR(4),
  `ImmPar` VARCHAR(10),
  `ImmSub` VARCHAR(4),
  `ImmCatQual` VARCHAR(25),
  `ImmClasse` VARCHAR(10),
  `ImmProtocollo` VARCHAR(20),
  `ImmAnno` VARCHAR(4),
  `ImmStoricoInagibileInabitabile` VARCHAR(1),
  `ImmValore` BIGINT,
  `ImmEsente` VARCHAR(1),
  `PercPossesso` INTEGER,
  `DataImmobileInizioTerminePossessoVariazioneImposta` DATETIME,
  `ImmAcquisto` VARCHAR(1),
  `ImmCessione` VARCHAR(1),
  `ImmAgenziaEntrateDi` VARCHAR(24),
  `ImmEstremiTitolo` VARCHAR(24),
  `ImmCM` BIGINT,
  `CMS` BIGINT,
  `RapportoPercSupAttCommercTot` INTEGER,
  `RapportoPercSupAttCommercTotGGUtil` INTEGER,
  `RapportoPercNumSoggModCommercTot` INTEGER,
  `RapportoPercNumSoggModCommercTotGGUtil` INTEGER,
  `RapportoPercGGUtiModCommerc` INTEGER,
  `PercImponibile` INTEGER,
  `ValoreConsiderareFiniImuTasiArt5` BIGINT,
  `ValoreConsiderareFiniEsenzImuTasiArt4` BIGINT,
  `CmMinUgCms` VARCHAR(1),
  `CmMaggUgCms` VARCHAR(1),
  `RappPercCmsCm` INTEGER,
  `ValoreParzialeAssoggImuTasi` BIGINT,
  `ValoreComplessAssoggImuTasi` BIGINT,
  `Cenc` BIGINT,
  `Cm` BIGINT,
  `RappPercSupAttCommSupTotImm` INTEGER,
  `RappPercSupAttCommSupTotImmGGUtil` INTEGER,
  `RappPercNumSoggModCommNumTotSogg` INTEGER,
  `RappPercNumSoggModCommNumTotSoggGGUtil` INTEGER,
  `RappPercGGUtilizzModComm` INTEGER,
  `PercImponibilita` INTEGER,
  `ValConsiderareFinIMUTASIArt5Regol` BIGINT
);
CREATE TABLE `QuadroCD` (
  `IDQuadroCD` INTEGER NOT NULL PRIMARY KEY,
  `IDImport` INTEGER,
  `IDTesta` INTEGER,
  `IDFrontespizio` INTEGER,
  `TipoRecord` VARCHAR(1),
  `CodiceFiscaleSoggettoDicharante` VARCHAR(16),
  `ProgressivoModulo` INTEGER,
  `IdentificativoProduttoreSoftware` VARCHAR(16),
  `IMUDovuta` BIGINT,
  `EccedenzaIMUPrecedenteDichiarazione` BIGINT,
  `EccedenzaIMUPrecedenteDichiarazioneCompF24` BIGINT,
  `RateIMUVersate` BIGINT,
  `IMUDebito` BIGINT,
  `IMUCredito` BIGINT,
  `TASIDovuta` BIGINT,
  `EccedenzaTASIPrecedenteDichiarazione` BIGINT,
  `EccedenzaTASIRisultantePrecedenteDichiarazioneModF24` BIGINT,
  `RateTASIversate` BIGINT,
  `TASIdebito` BIGINT,
  `TASIcredito` BIGINT,
  `IMUCreditoRisultante` BIGINT,
  `IMUNonChiedeRimborso` BIGINT,
  `IMUUtilizzareCompensazione` BIGINT,
  `TASICreditoRisultante` BIGINT,
  `CreditoTASINonChiedeRimborso` BIGINT,
  `CreditoTASIUtilizzareCompensazione` BIGINT
);
CREATE TABLE `Coda` (
  `IDCoda` INTEGER NOT NULL PRIMARY KEY,
  `IDImport` INTEGER,
  `IDTesta` INTEGER,
  `TipoRecord` VARCHAR(1),
  `NumeroRecordB` BIGINT,
  `NumeroRecordC` BIGINT,
  `NumeroRecordD` VARCHAR(9),
  `NumeroRecordE` BIGINT
);
CREATE TABLE `Configurazione` (
  `NomeComune` VARCHAR(100)
);
INSERT INTO Configurazione (NomeComune) VALUES ('');
CREATE TABLE `Utenti` (
  `Username` VARCHAR(50),
  `Password` VARCHAR(50)
);
-- First user: admin / admin (changed with Sicurezza > Cambio Password).
INSERT INTO Utenti (Username, Password) VALUES ('admin', 'admin');
CREATE TABLE `TipCategorieFabbricati` (
  `ID` VARCHAR(3) NOT NULL PRIMARY KEY,
  `Descrizione` VARCHAR(100)
);
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A01', 'Abitazioni di tipo signorile');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A02', 'Abitazioni di tipo civile');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A03', 'Abitazioni di tipo economico');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A04', 'Abitazioni di tipo popolare');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A05', 'Abitazioni di tipo ultrapopolare');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A06', 'Abitazioni di tipo rurale');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A07', 'Abitazioni in villini');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A08', 'Abitazioni in ville');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A09', 'Castelli, palazzi di eminenti pregi artistici o storici');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A10', 'Uffici e studi privati');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('A11', 'Abitazioni ed alloggi tipici dei luoghi');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('B01', 'Collegi e convitti, educandati, ricoveri, orfanotrofi, ospizi, conventi, seminari, caserme');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('B02', 'Case di cura ed ospedali senza fine di lucro');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('B03', 'Prigioni e riformatori');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('B04', 'Uffici pubblici');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('B05', 'Scuole e laboratori scientifici');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('B06', 'Biblioteche, pinacoteche, musei, gallerie, accademie');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('B07', 'Cappelle ed oratori non destinati all''esercizio pubblico del culto');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('B08', 'Magazzini sotterranei per depositi di derrate');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('C01', 'Negozi e botteghe');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('C02', 'Magazzini e locali di deposito');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('C03', 'Laboratori per arti e mestieri');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('C04', 'Fabbricati e locali per esercizi sportivi senza fine di lucro');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('C05', 'Stabilimenti balneari e di acque curative senza fine di lucro');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('C06', 'Stalle, scuderie, rimesse, autorimesse');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('C07', 'Tettoie chiuse od aperte');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('D01', 'Opifici');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('D02', 'Alberghi e pensioni');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('D03', 'Teatri, cinematografi, sale per concerti e spettacoli');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('D04', 'Case di cura ed ospedali con fine di lucro');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('D05', 'Istituti di credito, cambio e assicurazione');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('D06', 'Fabbricati e locali per esercizi sportivi con fine di lucro');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('D07', 'Fabbricati costruiti o adattati per le speciali esigenze di un''attività industriale');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('D08', 'Fabbricati costruiti o adattati per le speciali esigenze di un''attività commerciale');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('D09', 'Edifici galleggianti o sospesi assicurati a punti fissi del suolo');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('D10', 'Fabbricati per funzioni produttive connesse alle attività agricole');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('E01', 'Stazioni per servizi di trasporto terrestri, marittimi ed aerei');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('E02', 'Ponti comunali e provinciali soggetti a pedaggio');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('E03', 'Costruzioni e fabbricati per speciali esigenze pubbliche');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('E04', 'Recinti chiusi per speciali esigenze pubbliche');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('E05', 'Fabbricati costituenti fortificazioni e loro dipendenze');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('E06', 'Fari, semafori, torri per rendere d''uso pubblico l''orologio comunale');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('E07', 'Fabbricati destinati all''esercizio pubblico dei culti');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('E08', 'Fabbricati e costruzioni nei cimiteri');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('E09', 'Edifici a destinazione particolare');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('F01', 'Area urbana');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('F02', 'Unità collabenti');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('F03', 'Unità in corso di costruzione');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('F04', 'Unità in corso di definizione');
INSERT INTO TipCategorieFabbricati (ID, Descrizione) VALUES ('F05', 'Lastrico solare');
-- Text positions of the printed declaration (PrintManager): page of the model (1 frontespizio,
-- 2 quadro A with three properties a page, 3 and 4 quadro B, 5 quadro C/D), row on the page,
-- property of the record printed, position in points from the bottom left of an A4 page.
CREATE TABLE `LayoutStampa` (
  `IDLayoutStampa` INTEGER NOT NULL PRIMARY KEY,
  `NumeroPagina` INTEGER,
  `Iterazione` INTEGER,
  `NomeCampo` VARCHAR(100),
  `PosizioneX` DOUBLE,
  `PosizioneY` DOUBLE,
  `DimensioneFont` DOUBLE,
  `CharSpacing` DOUBLE,
  `AllineaDestraCaratteriCompletamento` INTEGER
);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (1, 1, 0, 'CodiceFiscale', 60, 760, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (2, 1, 0, 'AnnoDichiarazioneShort', 470, 790, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (3, 1, 0, 'PeriodoImpostaShort', 520, 790, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (4, 1, 0, 'ComuneFull', 60, 730, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (5, 1, 0, 'Denominazione', 60, 690, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (6, 1, 0, 'IndirizzoDomicilioFiscale', 60, 650, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (7, 1, 0, 'CivicoDomicilioFiscale', 330, 650, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (8, 1, 0, 'CAPDomicilioFiscale', 60, 620, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (9, 1, 0, 'ComuneDomicilioFiscale', 130, 620, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (10, 1, 0, 'ProvinciaDomicilioFiscale', 500, 620, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (11, 1, 0, 'CodiceFiscaleRappresentante', 60, 560, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (12, 1, 0, 'CognomeRappresentante', 60, 530, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (13, 1, 0, 'NomeRappresentante', 300, 530, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (14, 1, 0, 'CodiceFiscaleIntermediario', 60, 200, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (15, 2, 0, 'ImmNumeroOrdine', 40, 740, 10, 1, 4);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (16, 2, 0, 'ImmCaratteristiche', 90, 740, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (17, 2, 0, 'ImmIndirizzo', 140, 740, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (18, 2, 0, 'ImmSez', 40, 710, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (19, 2, 0, 'ImmFoglio', 90, 710, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (20, 2, 0, 'ImmParticella', 140, 710, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (21, 2, 0, 'ImmSubalterno', 240, 710, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (22, 2, 0, 'ImmCatQual', 300, 710, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (23, 2, 0, 'ImmClasse', 380, 710, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (24, 2, 0, 'ImmValoreFormatted', 440, 710, 10, 1, 15);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (25, 2, 0, 'ImmPercPoss', 40, 680, 10, 1, 3);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (26, 2, 0, 'ImmAcquistoBarrato', 220, 680, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (27, 2, 0, 'ImmCessioneBarrato', 260, 680, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (28, 2, 1, 'ImmNumeroOrdine', 40, 500, 10, 1, 4);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (29, 2, 1, 'ImmCaratteristiche', 90, 500, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (30, 2, 1, 'ImmIndirizzo', 140, 500, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (31, 2, 1, 'ImmSez', 40, 470, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (32, 2, 1, 'ImmFoglio', 90, 470, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (33, 2, 1, 'ImmParticella', 140, 470, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (34, 2, 1, 'ImmSubalterno', 240, 470, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (35, 2, 1, 'ImmCatQual', 300, 470, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (36, 2, 1, 'ImmClasse', 380, 470, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (37, 2, 1, 'ImmValoreFormatted', 440, 470, 10, 1, 15);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (38, 2, 1, 'ImmPercPoss', 40, 440, 10, 1, 3);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (39, 2, 1, 'ImmAcquistoBarrato', 220, 440, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (40, 2, 1, 'ImmCessioneBarrato', 260, 440, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (41, 2, 2, 'ImmNumeroOrdine', 40, 260, 10, 1, 4);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (42, 2, 2, 'ImmCaratteristiche', 90, 260, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (43, 2, 2, 'ImmIndirizzo', 140, 260, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (44, 2, 2, 'ImmSez', 40, 230, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (45, 2, 2, 'ImmFoglio', 90, 230, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (46, 2, 2, 'ImmParticella', 140, 230, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (47, 2, 2, 'ImmSubalterno', 240, 230, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (48, 2, 2, 'ImmCatQual', 300, 230, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (49, 2, 2, 'ImmClasse', 380, 230, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (50, 2, 2, 'ImmValoreFormatted', 440, 230, 10, 1, 15);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (51, 2, 2, 'ImmPercPoss', 40, 200, 10, 1, 3);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (52, 2, 2, 'ImmAcquistoBarrato', 220, 200, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (53, 2, 2, 'ImmCessioneBarrato', 260, 200, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (54, 3, 0, 'ImmNumeroOrdine', 40, 760, 10, 1, 4);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (55, 3, 0, 'ImmIndirizzo', 40, 680, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (56, 3, 0, 'ImmSez', 40, 650, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (57, 3, 0, 'ImmFog', 90, 650, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (58, 3, 0, 'ImmPar', 140, 650, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (59, 3, 0, 'ImmSub', 240, 650, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (60, 3, 0, 'ImmCatQual', 300, 650, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (61, 3, 0, 'ImmClasse', 380, 650, 10, 1, NULL);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (62, 3, 0, 'ImmValoreFormatted', 440, 650, 10, 1, 15);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (63, 3, 0, 'PercPossesso', 100, 620, 10, 1, 3);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (64, 4, 0, 'ImmCM', 60, 760, 10, 1, 9);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (65, 4, 0, 'CMS', 200, 760, 10, 1, 9);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (66, 4, 0, 'PercImponibile', 340, 760, 10, 1, 3);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (67, 4, 0, 'ValoreConsiderareFiniImuTasiArt5Formatted', 60, 720, 10, 1, 12);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (68, 4, 0, 'ValoreParzialeAssoggImuTasiFormatted', 60, 680, 10, 1, 12);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (69, 4, 0, 'ValoreComplessAssoggImuTasiFormatted', 300, 680, 10, 1, 12);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (70, 5, 0, 'IMUDovutaFormatted', 400, 760, 10, 1, 12);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (71, 5, 0, 'EccedenzaIMUPrecedenteDichiarazioneFormatted', 400, 740, 10, 1, 12);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (72, 5, 0, 'RateIMUVersateFormatted', 400, 700, 10, 1, 12);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (73, 5, 0, 'IMUDebitoFormatted', 400, 680, 10, 1, 12);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (74, 5, 0, 'IMUCreditoFormatted', 400, 660, 10, 1, 12);
INSERT INTO LayoutStampa (IDLayoutStampa, NumeroPagina, Iterazione, NomeCampo, PosizioneX, PosizioneY, DimensioneFont, CharSpacing, AllineaDestraCaratteriCompletamento) VALUES (75, 5, 0, 'TASIDovutaFormatted', 400, 600, 10, 1, 12);
