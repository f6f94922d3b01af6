-- Schankanlage.mdb: the table Schankanlage that 001_PririLor writes the dispenser's records into
-- (kredit = FALSE) and reads the register's credit rows from (kredit = TRUE, verarbeitet = FALSE).
CREATE TABLE Schankanlage (
  id INTEGER PRIMARY KEY AUTOINCREMENT, Datum DATETIME, PLU TEXT, SchankanlagenPLU INTEGER, Menge DOUBLE,
  Tisch INTEGER, BedienerName TEXT, BedienerNummer INTEGER,
  verarbeitet BOOLEAN NOT NULL DEFAULT FALSE, kredit BOOLEAN NOT NULL DEFAULT FALSE, ReserveBool BOOLEAN NOT NULL DEFAULT FALSE
);
