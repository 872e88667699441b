-- The tests' own rows (IDs from 900): two checked stores (901, 902), an active store left unchecked (905),
-- an external store (903) and a deactivated one (904).
DELETE FROM PuntiVendita WHERE IDPV >= 900;
INSERT INTO PuntiVendita (IDPV, Codice, Descrizione, FLMagEsterno, DataDisattivazione) VALUES
  (901, 'T1', 'Zeta', 0, '1900-01-01'), (902, 'T2', 'Alfa', 0, '1900-01-01'), (905, 'T5', 'Media', 0, '1900-01-01'),
  (903, 'T3', 'Esterno', 1, '1900-01-01'), (904, 'T4', 'Chiuso', 0, '2020-06-30');
