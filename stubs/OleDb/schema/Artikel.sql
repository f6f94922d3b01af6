-- Artikel.mdb: the table artikel with the columns 001_PririLor reads (mdl_Datenbank.LadeArtikelDatenbank).
-- Schankanlagennummer lists the dispenser's article numbers, comma-separated (e.g. '12, 18').
-- Number and yes/no columns take Jet's defaults (0, No), since 001 reads them without a NULL check.
CREATE TABLE artikel (
  Artikelnummer TEXT NOT NULL, Artikelbezeichnung TEXT NOT NULL,
  Artikelgruppe TEXT, Speisenfolge TEXT, Zusatztext TEXT, EAN TEXT, FarbeGroesseInfo TEXT, Bondrucker1 TEXT, Bondrucker2 TEXT,
  Preis1 DOUBLE NOT NULL DEFAULT 0, Preis2 DOUBLE NOT NULL DEFAULT 0, Preis3 DOUBLE NOT NULL DEFAULT 0,
  Preis4 DOUBLE NOT NULL DEFAULT 0, Preis5 DOUBLE NOT NULL DEFAULT 0, Preis6 DOUBLE NOT NULL DEFAULT 0,
  Steuer1 DOUBLE NOT NULL DEFAULT 0, Steuer2 DOUBLE NOT NULL DEFAULT 0, Steuer3 DOUBLE NOT NULL DEFAULT 0,
  Steuer4 DOUBLE NOT NULL DEFAULT 0, Steuer5 DOUBLE NOT NULL DEFAULT 0, Steuer6 DOUBLE NOT NULL DEFAULT 0,
  EK DOUBLE NOT NULL DEFAULT 0, VariablerVerkaufspreis BOOLEAN NOT NULL DEFAULT FALSE, Lieferant TEXT,
  Lager1 DOUBLE NOT NULL DEFAULT 0, Lager2 DOUBLE NOT NULL DEFAULT 0, Lager3 DOUBLE NOT NULL DEFAULT 0,
  Mindestlagerstand DOUBLE NOT NULL DEFAULT 0, LagerstandInfo TEXT, LagerstandAufTaste BOOLEAN NOT NULL DEFAULT FALSE,
  Gebinde TEXT, Gutschein BOOLEAN NOT NULL DEFAULT FALSE, Modifikator BOOLEAN NOT NULL DEFAULT FALSE,
  Schankanlagennummer TEXT, AllergeneInfo TEXT, Folgeartikel TEXT, FolgeartikelOpt TEXT,
  NurFolgeArtikel BOOLEAN NOT NULL DEFAULT FALSE, KuechenDisplay BOOLEAN NOT NULL DEFAULT FALSE,
  MengenStaffel DOUBLE NOT NULL DEFAULT 0, MengenProzent DOUBLE NOT NULL DEFAULT 0
);
