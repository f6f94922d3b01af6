-- Example operators for a try: Anna (login code 1111) is a manager, Bernd (2222) is not.
INSERT INTO bediener (ID, Benutzer_ID, Name, AnmeldeCode1, ManagerRecht) VALUES
  (1, 1, 'Anna', '1111', TRUE), (2, 2, 'Bernd', '2222', FALSE);
