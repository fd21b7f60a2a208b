-- Stand-in for the database of the Leggi Dati TARES product, which is not in this repository.
-- GALLAREX reaches it through Dichiarazioni.DBLeggiDatiTares only to copy its own users into it
-- (Utente.SincronizzaCredenzialiProdotti: DELETE FROM Utenti, INSERT INTO Utenti(Username,Password));
-- that is the one table and the columns it uses. Empty.
CREATE TABLE `Utenti` (
  `Username` VARCHAR(255),
  `Password` VARCHAR(255)
);
