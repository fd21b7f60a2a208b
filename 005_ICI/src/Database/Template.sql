-- Empty database of ICI: the tables its code reads or writes that no code creates.
-- AggiornamentiVersione adds the rest (DatabaseInfo, DichiarazioniUtente*, TracciatoCNCParametri,
-- Scarti, Report31*, Moltiplicatori*) on first start.
CREATE TABLE `Utenti` (
  `Username` VARCHAR(255),
  `Password` VARCHAR(255)
);
INSERT INTO Utenti(Username,Password) VALUES ('admin','admin');
-- Comuni: municipalities by cadastral code (a few; the office adds its own)
CREATE TABLE `Comuni` (
  `codice_catastale` VARCHAR(4),
  `comune` VARCHAR(255),
  `provincia` VARCHAR(2),
  `cap` VARCHAR(5)
);
INSERT INTO Comuni(codice_catastale,comune,provincia,cap) VALUES ('H501','ROMA','RM','00100');
INSERT INTO Comuni(codice_catastale,comune,provincia,cap) VALUES ('F205','MILANO','MI','20100');
INSERT INTO Comuni(codice_catastale,comune,provincia,cap) VALUES ('L219','TORINO','TO','10100');
INSERT INTO Comuni(codice_catastale,comune,provincia,cap) VALUES ('F839','NAPOLI','NA','80100');
INSERT INTO Comuni(codice_catastale,comune,provincia,cap) VALUES ('A944','BOLOGNA','BO','40100');
INSERT INTO Comuni(codice_catastale,comune,provincia,cap) VALUES ('D612','FIRENZE','FI','50100');
-- TipQualitaTerreni: land qualities (Classamento.Qualita)
CREATE TABLE `TipQualitaTerreni` (
  `Qualita` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('1','SEMINATIVO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('2','SEMINATIVO IRRIGUO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('3','PRATO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('4','PASCOLO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('5','BOSCO CEDUO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('6','BOSCO D''ALTO FUSTO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('7','VIGNETO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('8','ULIVETO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('9','FRUTTETO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('10','ORTO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('11','INCOLTO PRODUTTIVO');
INSERT INTO TipQualitaTerreni(Qualita,Descrizione) VALUES ('12','ENTE URBANO');
-- TipTipologieTerreni: kinds of property (Terreno.TipologiaImmobile; the land filter lists T)
CREATE TABLE `TipTipologieTerreni` (
  `Tipologia` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
INSERT INTO TipTipologieTerreni(Tipologia,Descrizione) VALUES ('T','TERRENO');
INSERT INTO TipTipologieTerreni(Tipologia,Descrizione) VALUES ('F','FABBRICATO');
-- TipCategorieFabbricati: cadastral categories of buildings (Classamento.Categoria)
CREATE TABLE `TipCategorieFabbricati` (
  `ID` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A01','Abitazioni di tipo signorile');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A02','Abitazioni di tipo civile');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A03','Abitazioni di tipo economico');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A04','Abitazioni di tipo popolare');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A05','Abitazioni di tipo ultrapopolare');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A06','Abitazioni di tipo rurale');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A07','Abitazioni in villini');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A08','Abitazioni in ville');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A09','Castelli, palazzi di eminenti pregi artistici o storici');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A10','Uffici e studi privati');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('A11','Abitazioni ed alloggi tipici dei luoghi');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('B01','Collegi, convitti, ospizi, conventi');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('B02','Case di cura ed ospedali');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('B03','Prigioni e riformatori');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('B04','Uffici pubblici');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('B05','Scuole e laboratori scientifici');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('B06','Biblioteche, musei, gallerie');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('B07','Cappelle ed oratori');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('B08','Magazzini sotterranei per depositi di derrate');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('C01','Negozi e botteghe');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('C02','Magazzini e locali di deposito');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('C03','Laboratori per arti e mestieri');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('C04','Fabbricati e locali per esercizi sportivi');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('C05','Stabilimenti balneari e di acque curative');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('C06','Stalle, scuderie, rimesse, autorimesse');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('C07','Tettoie chiuse od aperte');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('D01','Opifici');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('D02','Alberghi e pensioni');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('D03','Teatri, cinematografi, sale per concerti');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('D04','Case di cura ed ospedali');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('D05','Istituti di credito, cambio e assicurazione');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('D06','Fabbricati e locali per esercizi sportivi');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('D07','Fabbricati per attivita industriali');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('D08','Fabbricati per attivita commerciali');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('D09','Edifici galleggianti o sospesi');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('D10','Fabbricati per funzioni produttive connesse alle attivita agricole');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('E01','Stazioni per servizi di trasporto');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('E02','Ponti comunali e provinciali soggetti a pedaggio');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('E03','Costruzioni e fabbricati per speciali esigenze pubbliche');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('E04','Recinti chiusi per speciali esigenze pubbliche');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('E05','Fabbricati costituenti fortificazioni');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('E06','Fari, semafori, torri');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('E07','Fabbricati destinati all''esercizio pubblico dei culti');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('E08','Fabbricati e costruzioni nei cimiteri');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('E09','Edifici a destinazione particolare');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('F01','Area urbana');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('F02','Unita collabenti');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('F03','Unita in corso di costruzione');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('F04','Unita in corso di definizione');
INSERT INTO TipCategorieFabbricati(ID,Descrizione) VALUES ('F05','Lastrico solare');
-- TipEsitoNota: outcome of a note (Nota.EsitoNota)
CREATE TABLE `TipEsitoNota` (
  `ID` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
INSERT INTO TipEsitoNota(ID,Descrizione) VALUES ('1','REGISTRATA');
INSERT INTO TipEsitoNota(ID,Descrizione) VALUES ('2','NON REGISTRATA');
INSERT INTO TipEsitoNota(ID,Descrizione) VALUES ('3','RETTIFICATA');
-- TipToponimiFabbricati: street kinds (Ubicazione*.toponimo)
CREATE TABLE `TipToponimiFabbricati` (
  `ID` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
INSERT INTO TipToponimiFabbricati(ID,Descrizione) VALUES ('1','VIA');
INSERT INTO TipToponimiFabbricati(ID,Descrizione) VALUES ('2','PIAZZA');
INSERT INTO TipToponimiFabbricati(ID,Descrizione) VALUES ('3','VIALE');
INSERT INTO TipToponimiFabbricati(ID,Descrizione) VALUES ('4','CORSO');
INSERT INTO TipToponimiFabbricati(ID,Descrizione) VALUES ('5','VICOLO');
INSERT INTO TipToponimiFabbricati(ID,Descrizione) VALUES ('6','LARGO');
INSERT INTO TipToponimiFabbricati(ID,Descrizione) VALUES ('7','STRADA');
INSERT INTO TipToponimiFabbricati(ID,Descrizione) VALUES ('8','LOCALITA''');
-- TipIndirizzoTipo: kinds of address (Recapito.TipoIndirizzo)
CREATE TABLE `TipIndirizzoTipo` (
  `ID` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
INSERT INTO TipIndirizzoTipo(ID,Descrizione) VALUES ('1','RESIDENZA');
INSERT INTO TipIndirizzoTipo(ID,Descrizione) VALUES ('2','DOMICILIO FISCALE');
INSERT INTO TipIndirizzoTipo(ID,Descrizione) VALUES ('3','SEDE LEGALE');
-- TipEsitiVoltura: outcome of the transfer in the cadastre (Terreno/Fabbricato.CodiceEsito)
CREATE TABLE `TipEsitiVoltura` (
  `ID` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
INSERT INTO TipEsitiVoltura(ID,Descrizione) VALUES ('1','VOLTURA ESEGUITA');
INSERT INTO TipEsitiVoltura(ID,Descrizione) VALUES ('2','VOLTURA NON ESEGUITA');
-- TipRedditoTipo: kinds of land income (Classamento.FlagReddito)
CREATE TABLE `TipRedditoTipo` (
  `ID` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
INSERT INTO TipRedditoTipo(ID,Descrizione) VALUES ('1','REDDITO DOMINICALE E AGRARIO');
INSERT INTO TipRedditoTipo(ID,Descrizione) VALUES ('2','REDDITO DOMINICALE');
INSERT INTO TipRedditoTipo(ID,Descrizione) VALUES ('3','REDDITO AGRARIO');
-- TipCodiciDiritto: rights (Acquisizione/Cessione.CodiceDiritto)
CREATE TABLE `TipCodiciDiritto` (
  `ID` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
INSERT INTO TipCodiciDiritto(ID,Descrizione) VALUES ('1','PROPRIETA''');
INSERT INTO TipCodiciDiritto(ID,Descrizione) VALUES ('2','NUDA PROPRIETA''');
INSERT INTO TipCodiciDiritto(ID,Descrizione) VALUES ('3','ABITAZIONE');
INSERT INTO TipCodiciDiritto(ID,Descrizione) VALUES ('4','DIRITTO DEL CONCEDENTE');
INSERT INTO TipCodiciDiritto(ID,Descrizione) VALUES ('5','ENFITEUSI');
INSERT INTO TipCodiciDiritto(ID,Descrizione) VALUES ('6','SUPERFICIE');
INSERT INTO TipCodiciDiritto(ID,Descrizione) VALUES ('7','USUFRUTTO');
INSERT INTO TipCodiciDiritto(ID,Descrizione) VALUES ('8','USO');
INSERT INTO TipCodiciDiritto(ID,Descrizione) VALUES ('9','SERVITU''');
-- TipRegime: property regimes (Acquisizione/Cessione.regime)
CREATE TABLE `TipRegime` (
  `ID` VARCHAR(10),
  `Descrizione` VARCHAR(255)
);
INSERT INTO TipRegime(ID,Descrizione) VALUES ('C','COMUNIONE LEGALE');
INSERT INTO TipRegime(ID,Descrizione) VALUES ('P','BENE PERSONALE');
INSERT INTO TipRegime(ID,Descrizione) VALUES ('S','SEPARAZIONE DEI BENI');
-- Dichiarazioni: original declarations marked as validated ("Convalida")
CREATE TABLE `Dichiarazioni` (
  `IDDichiarazione` INTEGER,
  `CodiceFiscale` VARCHAR(255),
  `Cognome` VARCHAR(255),
  `Nome` VARCHAR(255),
  `DataNascita` VARCHAR(255),
  `Comune` VARCHAR(255),
  `AnnoDichiarazione` VARCHAR(4)
);
-- The 32 tables an ICI flow is imported into (ICIImport: one table per element of
-- Schema\ICI.XSD, IDImport first, then the element's fields and its <parent>_Id links).
CREATE TABLE `Acquisizione` (
  `IDImport` INTEGER,
  `Titolarita_Id` INTEGER,
  `CodiceDiritto` VARCHAR(255),
  `QuotaNumeratore` VARCHAR(255),
  `QuotaDenominatore` VARCHAR(255),
  `regime` VARCHAR(255)
);
CREATE TABLE `Cessione` (
  `IDImport` INTEGER,
  `Titolarita_Id` INTEGER,
  `CodiceDiritto` VARCHAR(255),
  `QuotaNumeratore` VARCHAR(255),
  `QuotaDenominatore` VARCHAR(255),
  `regime` VARCHAR(255)
);
CREATE TABLE `Classamento` (
  `IDImport` INTEGER,
  `qualita` VARCHAR(255),
  `Classe` VARCHAR(255),
  `Ettari` VARCHAR(255),
  `Are` VARCHAR(255),
  `Centiare` VARCHAR(255),
  `FlagReddito` VARCHAR(255),
  `DominicaleEuro` VARCHAR(255),
  `AgrarioEuro` VARCHAR(255),
  `Natura` VARCHAR(255),
  `Zona` VARCHAR(255),
  `Categoria` VARCHAR(255),
  `Vani` VARCHAR(255),
  `mc` VARCHAR(255),
  `mq` VARCHAR(255),
  `Superficie` VARCHAR(255),
  `RenditaEuro` VARCHAR(255),
  `terreno_Id` INTEGER,
  `Fabbricato_Id` INTEGER
);
CREATE TABLE `Contatori` (
  `IDImport` INTEGER,
  `N_Note` VARCHAR(255),
  `N_NoteRegistrate` VARCHAR(255),
  `N_NoteScaricate` VARCHAR(255),
  `N_ImmobiliTrattati` VARCHAR(255),
  `N_Particelle` VARCHAR(255),
  `N_Fabbricati` VARCHAR(255)
);
CREATE TABLE `DatiGenerali` (
  `IDImport` INTEGER,
  `CodiceAmministrativo` VARCHAR(255),
  `DataIniziale` VARCHAR(255),
  `DataFinale` VARCHAR(255),
  `DataEstrazioneConservatoria` VARCHAR(255),
  `DataEstrazioneCatasto` VARCHAR(255)
);
CREATE TABLE `DatiOut` (
  `IDImport` INTEGER
);
CREATE TABLE `DatiPresenti` (
  `IDImport` INTEGER
);
CREATE TABLE `DatiRichiesta` (
  `IDImport` INTEGER,
  `DataRichiesta` VARCHAR(255)
);
CREATE TABLE `datiTitolarita` (
  `IDImport` INTEGER,
  `soggetto_id` INTEGER,
  `datiTitolarita_Id` INTEGER
);
CREATE TABLE `Fabbricato` (
  `IDImport` INTEGER,
  `immobili_id` INTEGER,
  `ref_immobile` VARCHAR(255),
  `tipologiaImmobile` VARCHAR(255),
  `CodiceEsito` VARCHAR(255),
  `flagGraffato` VARCHAR(255),
  `IdCatastaleImmobile` VARCHAR(255),
  `Fabbricato_Id` INTEGER
);
CREATE TABLE `identificativi` (
  `IDImport` INTEGER,
  `Fabbricato_Id` INTEGER,
  `identificativi_Id` INTEGER
);
CREATE TABLE `Identificativo` (
  `IDImport` INTEGER,
  `terreno_Id` INTEGER,
  `sezioneCensuaria` VARCHAR(255),
  `Foglio` VARCHAR(255),
  `Numero` VARCHAR(255),
  `denominatore` VARCHAR(255),
  `subalterno` VARCHAR(255),
  `edificialita` VARCHAR(255)
);
CREATE TABLE `IdentificativoDefinitivo` (
  `IDImport` INTEGER,
  `identificativi_Id` INTEGER,
  `sezioneUrbana` VARCHAR(255),
  `Foglio` VARCHAR(255),
  `Numero` VARCHAR(255),
  `denominatore` VARCHAR(255),
  `Subalterno` VARCHAR(255),
  `edificialita` VARCHAR(255)
);
CREATE TABLE `IdentificativoProvvisorio` (
  `IDImport` INTEGER
);
CREATE TABLE `immobili` (
  `IDImport` INTEGER,
  `variazione_Id` INTEGER,
  `immobili_id` INTEGER
);
CREATE TABLE `Nota` (
  `IDImport` INTEGER,
  `trascrizione_Id` INTEGER,
  `TipoNota` VARCHAR(255),
  `NumeroNota` VARCHAR(255),
  `ProgressivoNota` VARCHAR(255),
  `Anno` DATETIME,
  `DataValiditaAtto` VARCHAR(255),
  `DataPresentazioneAtto` VARCHAR(255),
  `DataRegistrazioneInAtti` VARCHAR(255),
  `NumeroRepertorio` VARCHAR(255),
  `EsitoNota` VARCHAR(255)
);
CREATE TABLE `notaRettificata` (
  `IDImport` INTEGER
);
CREATE TABLE `PersonaFisica` (
  `IDImport` INTEGER,
  `soggetto_id` INTEGER,
  `CodiceFiscale` VARCHAR(255),
  `Cognome` VARCHAR(255),
  `Nome` VARCHAR(255),
  `sesso` VARCHAR(255),
  `datanascita` VARCHAR(255),
  `LuogoNascita` VARCHAR(255)
);
CREATE TABLE `PersonaGiuridica` (
  `IDImport` INTEGER,
  `soggetto_id` INTEGER,
  `CodiceFiscale` VARCHAR(255),
  `Denominazione` VARCHAR(255),
  `Sede` VARCHAR(255)
);
CREATE TABLE `PostRegistrazione` (
  `IDImport` INTEGER
);
CREATE TABLE `PreRegistrazione` (
  `IDImport` INTEGER
);
CREATE TABLE `Recapito` (
  `IDImport` INTEGER,
  `soggetto_id` INTEGER,
  `TipoIndirizzo` VARCHAR(255),
  `Indirizzo` VARCHAR(255),
  `CAP` VARCHAR(255),
  `Comune` VARCHAR(255),
  `Provincia` VARCHAR(255)
);
CREATE TABLE `Rogante` (
  `IDImport` INTEGER,
  `trascrizione_Id` INTEGER,
  `CodiceFiscale` VARCHAR(255),
  `CognomeNome` VARCHAR(255),
  `Sede` VARCHAR(255)
);
CREATE TABLE `Soggetti` (
  `IDImport` INTEGER,
  `variazione_Id` INTEGER,
  `Soggetti_Id` INTEGER
);
CREATE TABLE `Soggetto` (
  `IDImport` INTEGER,
  `Soggetti_Id` INTEGER,
  `soggetto_id` INTEGER
);
CREATE TABLE `Terreno` (
  `IDImport` INTEGER,
  `immobili_id` INTEGER,
  `ref_immobile` VARCHAR(255),
  `tipologiaImmobile` VARCHAR(255),
  `CodiceEsito` VARCHAR(255),
  `partita` VARCHAR(255),
  `IdCatastaleImmobile` VARCHAR(255),
  `terreno_Id` INTEGER
);
CREATE TABLE `Titolarita` (
  `IDImport` INTEGER,
  `datiTitolarita_Id` INTEGER,
  `ref_immobile` VARCHAR(255),
  `Titolarita_Id` INTEGER
);
CREATE TABLE `trascrizione` (
  `IDImport` INTEGER,
  `variazione_Id` INTEGER,
  `registrazionedifferita` VARCHAR(255),
  `dataIndifferita` VARCHAR(255),
  `trascrizione_Id` INTEGER
);
CREATE TABLE `UbicazioneCatasto` (
  `IDImport` INTEGER,
  `Fabbricato_Id` INTEGER,
  `lotto` VARCHAR(255),
  `edificio` VARCHAR(255),
  `scala` VARCHAR(255),
  `interno1` VARCHAR(255),
  `interno2` VARCHAR(255),
  `piano1` VARCHAR(255),
  `piano2` VARCHAR(255),
  `piano3` VARCHAR(255),
  `piano4` VARCHAR(255),
  `toponimo` VARCHAR(255),
  `indirizzo` VARCHAR(255),
  `civico1` VARCHAR(255),
  `civico2` VARCHAR(255),
  `civico3` VARCHAR(255),
  `annotazioni` VARCHAR(255)
);
CREATE TABLE `UbicazioneNota` (
  `IDImport` INTEGER,
  `Fabbricato_Id` INTEGER,
  `lotto` VARCHAR(255),
  `edificio` VARCHAR(255),
  `scala` VARCHAR(255),
  `interno1` VARCHAR(255),
  `interno2` VARCHAR(255),
  `piano1` VARCHAR(255),
  `piano2` VARCHAR(255),
  `piano3` VARCHAR(255),
  `piano4` VARCHAR(255),
  `toponimo` VARCHAR(255),
  `indirizzo` VARCHAR(255),
  `civico1` VARCHAR(255),
  `civico2` VARCHAR(255),
  `civico3` VARCHAR(255)
);
CREATE TABLE `variazione` (
  `IDImport` INTEGER,
  `variazioni_Id` INTEGER,
  `variazione_Id` INTEGER
);
CREATE TABLE `variazioni` (
  `IDImport` INTEGER,
  `variazioni_Id` INTEGER
);
