-- User.mdb: the table bediener with the columns 001_PririLor reads (mdl_Datenbank.LadeBedienerDatenbank).
-- ID is the operator's slot (0 to 201) and the two-digit operator number in the dispenser's records.
-- Yes/no and number columns take Jet's defaults (No, 0), since 001 reads them without a NULL check.
CREATE TABLE bediener (
  ID INTEGER NOT NULL, Benutzer_ID INTEGER NOT NULL DEFAULT 0, Name TEXT NOT NULL,
  AnmeldeCode1 TEXT NOT NULL DEFAULT '', AnmeldeCode2 TEXT NOT NULL DEFAULT '', AnmeldeCode3 TEXT NOT NULL DEFAULT '',
  BenutzerBild_memo TEXT, Finger1_memo TEXT, Finger2_memo TEXT, Finger3_memo TEXT,
  ManagerRecht BOOLEAN NOT NULL DEFAULT FALSE, gesperrt BOOLEAN NOT NULL DEFAULT FALSE,
  Stornorecht BOOLEAN NOT NULL DEFAULT FALSE, PreisAenderungsRecht BOOLEAN NOT NULL DEFAULT FALSE,
  TagesAbschlussRecht BOOLEAN NOT NULL DEFAULT FALSE, MonatsAbschlussRecht BOOLEAN NOT NULL DEFAULT FALSE,
  BerichteRecht BOOLEAN NOT NULL DEFAULT FALSE, LagerzugangsRecht BOOLEAN NOT NULL DEFAULT FALSE,
  TischrueckholungsRecht BOOLEAN NOT NULL DEFAULT FALSE, ArtikelAenderungsRecht BOOLEAN NOT NULL DEFAULT FALSE,
  BenutzerSetupRecht BOOLEAN NOT NULL DEFAULT FALSE, UmsatzanzeigeRecht BOOLEAN NOT NULL DEFAULT FALSE,
  AlleTischnummernRecht BOOLEAN NOT NULL DEFAULT FALSE, Sonderberechtigung1 BOOLEAN NOT NULL DEFAULT FALSE,
  Sonderberechtigung2 BOOLEAN NOT NULL DEFAULT FALSE, Sonderberechtigung3 BOOLEAN NOT NULL DEFAULT FALSE,
  Revierzwang BOOLEAN NOT NULL DEFAULT FALSE, RevierzwangVonTisch INTEGER NOT NULL DEFAULT 0, RevierzwangBisTisch INTEGER NOT NULL DEFAULT 0,
  SofortstornoVerbieten BOOLEAN NOT NULL DEFAULT FALSE, IstNurManager BOOLEAN NOT NULL DEFAULT FALSE,
  Provision DOUBLE NOT NULL DEFAULT 0, ArbeitsZeitAngemeldet BOOLEAN NOT NULL DEFAULT FALSE, LetzteAenderung DATETIME
);
