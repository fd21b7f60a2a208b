-- Empty database of Leggi Catasto before the schema updates: the tables its code reads or writes and no
-- code creates, with the lookup rows the code expects. AggiornamentiVersione adds the rest at the first start.
-- CAT_ImportParametri: one row per imported SISTER supply (its .PRM file)
CREATE TABLE `CAT_ImportParametri` (
  `IDImport` INTEGER,
  `ComuneRichiesta` VARCHAR(255),
  `DataRichiesta` DATETIME,
  `DataElaborazione` DATETIME,
  `TipologiaEstrazione` VARCHAR(255),
  `DateRegistrazione` VARCHAR(255),
  `NumeroRecord` INTEGER,
  `DataSelezione` DATETIME
);
-- CAT_FabbricatiDati: buildings, record 1 (data)
CREATE TABLE `CAT_FabbricatiDati` (
  `IDFabbricatoDati` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoImmobile` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `Progressivo` DOUBLE,
  `TipoRecord` DOUBLE,
  `Zona` VARCHAR(255),
  `Categoria` VARCHAR(255),
  `Classe` VARCHAR(255),
  `Consistenza` DOUBLE,
  `Superficie` DOUBLE,
  `RenditaLire` DOUBLE,
  `RenditaEuro` DOUBLE,
  `Lotto` VARCHAR(255),
  `Edificio` VARCHAR(255),
  `Scala` VARCHAR(255),
  `Interno1` VARCHAR(255),
  `Interno2` VARCHAR(255),
  `Piano1` VARCHAR(255),
  `Piano2` VARCHAR(255),
  `Piano3` VARCHAR(255),
  `Piano4` VARCHAR(255),
  `DataEfficacia1` DATETIME,
  `DataRegistrazioneAtti1` DATETIME,
  `TipoNota1` VARCHAR(255),
  `NumeroNota1` VARCHAR(255),
  `ProgressivoNota1` VARCHAR(255),
  `AnnoNota1` DOUBLE,
  `DataEfficacia2` DATETIME,
  `DataRegistrazioneAtti2` DATETIME,
  `TipoNota2` VARCHAR(255),
  `NumeroNota2` VARCHAR(255),
  `ProgressivoNota2` VARCHAR(255),
  `AnnoNota2` DOUBLE,
  `Partita` VARCHAR(255),
  `Annotazione` VARCHAR(255),
  `IdentificativoMutazioneIniziale` DOUBLE,
  `IdentificativoMutazioneFinale` DOUBLE,
  `ProtocolloNotifica` VARCHAR(255)
);
-- CAT_FabbricatiIdentificativi: buildings, record 2 (identifiers)
CREATE TABLE `CAT_FabbricatiIdentificativi` (
  `IDFabbricatoIdentificativo` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoImmobile` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `Progressivo` DOUBLE,
  `TipoRecord` DOUBLE,
  `SezioneUrbana` VARCHAR(255),
  `Foglio` VARCHAR(255),
  `Numero` VARCHAR(255),
  `Denominatore` DOUBLE,
  `Subalterno` VARCHAR(255),
  `Edificialita` VARCHAR(255)
);
-- CAT_FabbricatiIndirizzi: buildings, record 3 (addresses)
CREATE TABLE `CAT_FabbricatiIndirizzi` (
  `IDFabbricatoIndirizzo` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoImmobile` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `Progressivo` DOUBLE,
  `TipoRecord` DOUBLE,
  `Toponimo` DOUBLE,
  `Indirizzo` VARCHAR(255),
  `Civico1` VARCHAR(255),
  `Civico2` VARCHAR(255),
  `Civico3` VARCHAR(255)
);
-- CAT_FabbricatiUtilitaComuni: buildings, record 4 (common parts)
CREATE TABLE `CAT_FabbricatiUtilitaComuni` (
  `IDFabbricatoUtilitaComune` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoImmobile` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `Progressivo` DOUBLE,
  `TipoRecord` DOUBLE,
  `SezioneUrbana` VARCHAR(255),
  `Foglio` VARCHAR(255),
  `Numero` VARCHAR(255),
  `Denominatore` DOUBLE,
  `Subalterno` VARCHAR(255)
);
-- CAT_FabbricatiRecordRiserve: buildings, record 5 (reserves)
CREATE TABLE `CAT_FabbricatiRecordRiserve` (
  `IDFabbricatoRecordRiserve` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoImmobile` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `Progressivo` DOUBLE,
  `TipoRecord` DOUBLE,
  `CodiceRiserva` VARCHAR(255),
  `PartitaIscrizioneRiserva` VARCHAR(255)
);
-- CAT_TerrenoDati: land, record 1 (data)
CREATE TABLE `CAT_TerrenoDati` (
  `IDTerrenoDati` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoImmobile` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `Progressivo` DOUBLE,
  `TipoRecord` DOUBLE,
  `Foglio` VARCHAR(255),
  `Numero` VARCHAR(255),
  `Denominatore` DOUBLE,
  `Subalterno` VARCHAR(255),
  `Edificialita` VARCHAR(255),
  `Qualita` DOUBLE,
  `Classe` VARCHAR(255),
  `Ettari` DOUBLE,
  `Are` DOUBLE,
  `Centiare` DOUBLE,
  `FlagReddito` VARCHAR(255),
  `FlagPorzione` VARCHAR(255),
  `FlagDeduzioni` VARCHAR(255),
  `RedditoDominicaleLire` DOUBLE,
  `RedditoAgrarioLire` DOUBLE,
  `RedditoDominicaleEuro` DOUBLE,
  `RedditoAgrarioEuro` DOUBLE,
  `DataEfficacia1` DATETIME,
  `DataRegistrazioneAtti1` DATETIME,
  `TipoNota1` VARCHAR(255),
  `NumeroNota1` VARCHAR(255),
  `ProgressivoNota1` VARCHAR(255),
  `AnnoNota1` DOUBLE,
  `DataEfficacia2` DATETIME,
  `DataRegistrazioneAtti2` DATETIME,
  `TipoNota2` VARCHAR(255),
  `NumeroNota2` VARCHAR(255),
  `ProgressivoNota2` VARCHAR(255),
  `AnnoNota2` DOUBLE,
  `Partita` VARCHAR(255),
  `Annotazione` VARCHAR(255),
  `IdentificativoMutazioneIniziale` DOUBLE,
  `IdentificativoMutazioneFinale` DOUBLE
);
-- CAT_TerrenoDeduzioni: land, record 2 (deductions)
CREATE TABLE `CAT_TerrenoDeduzioni` (
  `IDTerrenoDeduzioni` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoImmobile` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `Progressivo` DOUBLE,
  `TipoRecord` DOUBLE,
  `SimboloDeduzione` VARCHAR(255)
);
-- CAT_TerrenoRiserve: land, record 3 (reserves)
CREATE TABLE `CAT_TerrenoRiserve` (
  `IDTerrenoRiserve` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoImmobile` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `Progressivo` DOUBLE,
  `TipoRecord` DOUBLE,
  `CodiceRiserva` VARCHAR(255),
  `PartitaIscrizioneRiserva` VARCHAR(255)
);
-- CAT_TerrenoPorzioni: land, record 4 (portions)
CREATE TABLE `CAT_TerrenoPorzioni` (
  `IDTerrenoPorzioni` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoImmobile` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `Progressivo` DOUBLE,
  `TipoRecord` DOUBLE,
  `PorzioneIndentificativo` VARCHAR(255),
  `PorzioneQualita` DOUBLE,
  `PorzioneClasse` VARCHAR(255),
  `PortzioneEttari` DOUBLE,
  `PorzioneAre` DOUBLE,
  `PorzioneCentiare` DOUBLE
);
-- CAT_SoggettiPF: subjects, natural persons (.SOG type P)
CREATE TABLE `CAT_SoggettiPF` (
  `IDSoggettoPF` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoSoggetto` DOUBLE,
  `TipoSoggetto` VARCHAR(255),
  `Cognome` VARCHAR(255),
  `Nome` VARCHAR(255),
  `Sesso` VARCHAR(255),
  `DataNascita` DATETIME,
  `LuogoNascita` VARCHAR(255),
  `CodiceFiscale` VARCHAR(255),
  `IndicazioniSupplementari` VARCHAR(255)
);
-- CAT_SoggettiPG: subjects, legal persons (.SOG type G)
CREATE TABLE `CAT_SoggettiPG` (
  `IDSoggettoPG` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoSoggetto` DOUBLE,
  `TipoSoggetto` VARCHAR(255),
  `Denominazione` VARCHAR(255),
  `Sede` VARCHAR(255),
  `CodiceFiscale` VARCHAR(255)
);
-- CAT_Titolarita: ownerships (.TIT)
CREATE TABLE `CAT_Titolarita` (
  `IDTitolarita` INTEGER,
  `fIDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `Sezione` VARCHAR(255),
  `IdentificativoSoggetto` DOUBLE,
  `TipoSoggetto` VARCHAR(255),
  `IdentificativoImmobile` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `CodiceDiritto` VARCHAR(255),
  `TitoloNonCodificato` VARCHAR(255),
  `QuotaNumeratore` DOUBLE,
  `QuotaDenominatore` DOUBLE,
  `Regime` VARCHAR(255),
  `SoggettoRiferimento` DOUBLE,
  `DataValidita1` DATETIME,
  `TipoNota1` VARCHAR(255),
  `NumeroNota1` VARCHAR(255),
  `ProgressivoNota1` VARCHAR(255),
  `AnnoNota1` DOUBLE,
  `DataRegistrazioneAtti1` DATETIME,
  `Partita` VARCHAR(255),
  `DataValidita2` DATETIME,
  `TipoNota2` VARCHAR(255),
  `NumeroNota2` VARCHAR(255),
  `ProgressivoNota2` VARCHAR(255),
  `AnnoNota2` DOUBLE,
  `DataRegistrazioneAtti2` DATETIME,
  `IdentificativoMutazioneIniziale` DOUBLE,
  `IdentificativoMutazioneFinale` DOUBLE,
  `IdentificativoTitolarita` DOUBLE
);
-- CAT_Toponimi: street type of the building addresses
CREATE TABLE `CAT_Toponimi` (
  `CodToponimo` INTEGER,
  `DescrizioneToponimo` VARCHAR(255)
);
INSERT INTO CAT_Toponimi(CodToponimo,DescrizioneToponimo) VALUES (236,'VIA');
INSERT INTO CAT_Toponimi(CodToponimo,DescrizioneToponimo) VALUES (191,'PIAZZA');
INSERT INTO CAT_Toponimi(CodToponimo,DescrizioneToponimo) VALUES (57,'CORSO');
INSERT INTO CAT_Toponimi(CodToponimo,DescrizioneToponimo) VALUES (306,'VIALE');
INSERT INTO CAT_Toponimi(CodToponimo,DescrizioneToponimo) VALUES (134,'LOCALITA');
INSERT INTO CAT_Toponimi(CodToponimo,DescrizioneToponimo) VALUES (280,'STRADA');
-- CAT_DirittiTipi: kinds of real right of the ownerships
CREATE TABLE `CAT_DirittiTipi` (
  `CodDiritto` VARCHAR(10),
  `DescrizioneDirittto` VARCHAR(255)
);
INSERT INTO CAT_DirittiTipi(CodDiritto,DescrizioneDirittto) VALUES ('1','Proprieta');
INSERT INTO CAT_DirittiTipi(CodDiritto,DescrizioneDirittto) VALUES ('1s','Proprieta superficiaria');
INSERT INTO CAT_DirittiTipi(CodDiritto,DescrizioneDirittto) VALUES ('2','Nuda proprieta');
INSERT INTO CAT_DirittiTipi(CodDiritto,DescrizioneDirittto) VALUES ('3','Abitazione');
INSERT INTO CAT_DirittiTipi(CodDiritto,DescrizioneDirittto) VALUES ('4','Enfiteusi');
INSERT INTO CAT_DirittiTipi(CodDiritto,DescrizioneDirittto) VALUES ('6','Servitu');
INSERT INTO CAT_DirittiTipi(CodDiritto,DescrizioneDirittto) VALUES ('7','Superficie');
INSERT INTO CAT_DirittiTipi(CodDiritto,DescrizioneDirittto) VALUES ('8','Usufrutto');
INSERT INTO CAT_DirittiTipi(CodDiritto,DescrizioneDirittto) VALUES ('9','Uso');
-- CAT_QualitaTerreni: land quality classes
CREATE TABLE `CAT_QualitaTerreni` (
  `CodQualita` INTEGER,
  `DescrizioneQualita` VARCHAR(255)
);
INSERT INTO CAT_QualitaTerreni(CodQualita,DescrizioneQualita) VALUES (1,'SEMINATIVO');
INSERT INTO CAT_QualitaTerreni(CodQualita,DescrizioneQualita) VALUES (2,'SEMINATIVO IRRIGUO');
INSERT INTO CAT_QualitaTerreni(CodQualita,DescrizioneQualita) VALUES (7,'PASCOLO');
INSERT INTO CAT_QualitaTerreni(CodQualita,DescrizioneQualita) VALUES (9,'BOSCO CEDUO');
INSERT INTO CAT_QualitaTerreni(CodQualita,DescrizioneQualita) VALUES (20,'VIGNETO');
INSERT INTO CAT_QualitaTerreni(CodQualita,DescrizioneQualita) VALUES (21,'ULIVETO');
INSERT INTO CAT_QualitaTerreni(CodQualita,DescrizioneQualita) VALUES (26,'PRATO');
INSERT INTO CAT_QualitaTerreni(CodQualita,DescrizioneQualita) VALUES (282,'ENTE URBANO');
-- CAT_FabbricatiCategorie: cadastral categories of the buildings
CREATE TABLE `CAT_FabbricatiCategorie` (
  `ID` VARCHAR(3),
  `Descrizione` VARCHAR(255)
);
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('A01','Abitazioni di tipo signorile');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('A02','Abitazioni di tipo civile');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('A03','Abitazioni di tipo economico');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('A04','Abitazioni di tipo popolare');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('A07','Abitazioni in villini');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('A10','Uffici e studi privati');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('B01','Collegi e convitti');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('C01','Negozi e botteghe');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('C02','Magazzini e locali di deposito');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('C06','Stalle, scuderie, rimesse, autorimesse');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('D01','Opifici');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('D08','Fabbricati per attivita commerciali');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('E01','Stazioni per servizi di trasporto');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('F02','Unita collabenti');
INSERT INTO CAT_FabbricatiCategorie(ID,Descrizione) VALUES ('F03','Unita in corso di costruzione');
-- GDT_Comuni: municipalities by cadastral code (supply municipality, birthplaces, seats)
CREATE TABLE `GDT_Comuni` (
  `codice_catastale` VARCHAR(4),
  `comune` VARCHAR(255),
  `provincia` VARCHAR(2)
);
INSERT INTO GDT_Comuni(codice_catastale,comune,provincia) VALUES ('H501','ROMA','RM');
INSERT INTO GDT_Comuni(codice_catastale,comune,provincia) VALUES ('F205','MILANO','MI');
INSERT INTO GDT_Comuni(codice_catastale,comune,provincia) VALUES ('L219','TORINO','TO');
INSERT INTO GDT_Comuni(codice_catastale,comune,provincia) VALUES ('F839','NAPOLI','NA');
INSERT INTO GDT_Comuni(codice_catastale,comune,provincia) VALUES ('D969','GENOVA','GE');
-- Utenti: users of the program (first user admin/admin)
CREATE TABLE `Utenti` (
  `Username` VARCHAR(50),
  `Password` VARCHAR(50)
);
INSERT INTO Utenti(Username,Password) VALUES ('admin','admin');
-- Incrocio: cross-check rows cadastre x ICI management (the update steps add the other cross-check flags)
CREATE TABLE `Incrocio` (
  `IDRiga` INTEGER,
  `fIDImport` INTEGER,
  `Sezione` VARCHAR(255),
  `Foglio` VARCHAR(255),
  `Numero` VARCHAR(255),
  `Subalterno` VARCHAR(255),
  `IndirizzoGestionale` VARCHAR(255),
  `IndirizzoCatasto` VARCHAR(255),
  `Gestionale` VARCHAR(1),
  `Catasto` VARCHAR(1),
  `CategoriaGestionale` VARCHAR(255),
  `CategoriaCatasto` VARCHAR(255),
  `CategoriaDifferente` VARCHAR(1),
  `RenditaGestionale` DOUBLE,
  `RenditaCatasto` DOUBLE,
  `RenditaDifferente` VARCHAR(1)
);
-- Sincronizzazione: one row of synchronisation state (the update steps add the other flags, weights and years)
CREATE TABLE `Sincronizzazione` (
  `CatastoGestionaleICISincronizzati` VARCHAR(1)
);
INSERT INTO Sincronizzazione(CatastoGestionaleICISincronizzati) VALUES ('N');
-- ENT_ICIDichiarazioni: ICI management: declarations (the update steps add fIDImport and the row key)
CREATE TABLE `ENT_ICIDichiarazioni` (
  `AnnoDichiarazione` DOUBLE,
  `NumeroDichiarazione` DOUBLE,
  `DataDichiarazione` DATETIME,
  `CodiceContribuenteICI` DOUBLE,
  `CodiceDichiaranteICI` DOUBLE
);
-- ENT_ICIOggetti: ICI management: declared properties (the update steps add fIDImport and the row key)
CREATE TABLE `ENT_ICIOggetti` (
  `AnnoDichiarazione` DOUBLE,
  `NumeroDichiarazione` DOUBLE,
  `CodiceOggetto` DOUBLE,
  `TipoImmobile` VARCHAR(255),
  `TipoCatasto` VARCHAR(255),
  `DenominazioneVia` VARCHAR(255),
  `NumeroCivico` DOUBLE,
  `Esponente` VARCHAR(255),
  `PartitaCatastale` VARCHAR(255),
  `SezioneCatastale` VARCHAR(255),
  `FoglioCatastale` VARCHAR(255),
  `Mappale` VARCHAR(255),
  `Subalterno` VARCHAR(255),
  `CodiceCategoriaCatastale` VARCHAR(255),
  `ClasseCatastale` VARCHAR(255),
  `NumProtocolloADT` VARCHAR(255),
  `AnnoProtocolloADT` DOUBLE,
  `TipoOggetto` VARCHAR(255),
  `ConsistenzaCatastale` DOUBLE,
  `ValoreCatastale` DOUBLE,
  `RenditaCatastale` DOUBLE,
  `ValoreDichiarato` DOUBLE,
  `RenditaDichiarata` DOUBLE,
  `ImmobileStorico` DOUBLE,
  `PercentualeDiPossesso` DOUBLE,
  `MesiDiPossesso` DOUBLE,
  `MesiDiEsclusione` DOUBLE,
  `MesiDiRiduzione` DOUBLE,
  `Detrazione` VARCHAR(255),
  `Posseduto` VARCHAR(255),
  `Esenzione` VARCHAR(255),
  `Riduzione` VARCHAR(255),
  `AbitazionePrincipale` VARCHAR(255)
);
-- ENT_ICIAgevolazioni: ICI management: reliefs
CREATE TABLE `ENT_ICIAgevolazioni` (
  `fIDImport` DOUBLE,
  `CodiceOggetto` DOUBLE,
  `CodiceAgevolazione` VARCHAR(255),
  `CodiceContribuenteICI` DOUBLE,
  `DescrizioneAgevolazione` VARCHAR(255),
  `DataInizio` DATETIME,
  `DataFine` DATETIME,
  `CodiceFiscaleComodatario` VARCHAR(255)
);
-- ENT_ICIAnagraficheContribuenti: ICI management: taxpayers (the update steps add fIDImport and the row key)
CREATE TABLE `ENT_ICIAnagraficheContribuenti` (
  `AnnoDichiarazione` DOUBLE,
  `NumeroDichiarazione` DOUBLE,
  `CodiceContribuenteICI` DOUBLE,
  `Cognome` VARCHAR(255),
  `Nome` VARCHAR(255),
  `RagioneSociale` VARCHAR(255),
  `TitolareContitolare` VARCHAR(255),
  `Sesso` VARCHAR(255),
  `CodiceFiscale` VARCHAR(255),
  `PartitaIVA` VARCHAR(255),
  `DataDiNascita` DATETIME,
  `ComuneISTATDiNascita` DOUBLE,
  `DescrizioneViaResidenza` VARCHAR(255),
  `NumeroCivicoResidenza` DOUBLE,
  `EsponenteResidenza` VARCHAR(255),
  `ComuneISTATResidenza` DOUBLE,
  `CAPResidenza` VARCHAR(255),
  `ProvinciaResidenza` VARCHAR(255)
);
