-- Example articles for a try, matching the demo articles of 005_PellaLor (dispenser numbers 1001 to 2006).
INSERT INTO artikel (Artikelnummer, Artikelbezeichnung, Preis1, Schankanlagennummer) VALUES
  ('101', 'Cola 0,25l', 2.8, '1001'), ('102', 'Fanta 0,25l', 2.8, '1002'), ('103', 'Soda 1/8', 1.2, '1003'),
  ('104', 'Weisswein 1/8', 2.5, '1004'), ('105', 'Spritzer 1/4', 2.9, '1005'),
  ('201', 'Espresso', 2.2, '2001, 2002'), ('202', 'Melange', 3.4, '2003'), ('900', 'Apfelstrudel', 3.9, NULL);
