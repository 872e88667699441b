-- The tests' own rows (IDs from 900): two checked stores (901, 902), an active store left unchecked (905),
-- an external store (903) and a deactivated one (904).
DELETE FROM PuntiVendita WHERE IDPV >= 900;
INSERT INTO PuntiVendita (IDPV, Codice, Descrizione, FLMagEsterno, DataDisattivazione) VALUES
  (901, 'T1', 'Zeta', 0, '1900-01-01'), (902, 'T2', 'Alfa', 0, '1900-01-01'), (905, 'T5', 'Media', 0, '1900-01-01'),
  (903, 'T3', 'Esterno', 1, '1900-01-01'), (904, 'T4', 'Chiuso', 0, '2020-06-30');

-- Receipts of March 2025 in the checked stores (9001-9003), one a day before March (9004), one of the unchecked
-- store (9005), one a year before (9006), one in April (9007), and for the charts: two days ago (9008),
-- twenty days ago (9009), today (9010, after the charts' end) and the unchecked store two days ago (9011).
DELETE FROM ScontriniRighe WHERE IDScontrino >= 9000;
DELETE FROM Scontrini WHERE IDScontrino >= 9000;
INSERT INTO Scontrini (IDScontrino, IDPV, Cassa, Operatore, DataOra, Tender, Carta) VALUES
  (9001, 901, 1, 'Anna', '2025-03-10 09:15', 'Contanti', 'C1'), (9002, 901, 2, 'Bruno', '2025-03-10 17:40', 'Carta', NULL),
  (9003, 902, 1, 'Anna', '2025-03-31 09:30', 'Carta', 'C2'), (9004, 901, 1, 'Anna', '2025-02-28 10:00', 'Contanti', NULL),
  (9005, 905, 1, 'Anna', '2025-03-15 09:00', 'Contanti', 'C3'), (9006, 901, 1, 'Anna', '2024-03-12 11:00', 'Contanti', NULL),
  (9007, 902, 1, 'Bruno', '2025-04-05 18:00', 'Contanti', 'C2'),
  (9008, 901, 1, 'Anna', CURDATE() - INTERVAL 2 DAY + INTERVAL 10 HOUR, 'Contanti', NULL),
  (9009, 902, 1, 'Anna', CURDATE() - INTERVAL 20 DAY + INTERVAL 10 HOUR, 'Contanti', NULL),
  (9010, 901, 1, 'Anna', CURDATE(), 'Contanti', NULL),
  (9011, 905, 1, 'Anna', CURDATE() - INTERVAL 2 DAY, 'Contanti', NULL);
INSERT INTO ScontriniRighe (IDScontrino, Reparto, Articolo, Quantita, Importo, AliquotaIVA) VALUES
  (9001, 'Frutta', 'Mele', 2, 3.12, 4), (9001, 'Bevande', 'Acqua', 1, 1.22, 22), (9002, 'Bevande', 'Vino', 2, 24.40, 22),
  (9003, 'Frutta', 'Mele', 3, 10.40, 4), (9004, 'Frutta', 'Mele', 1, 100, 4), (9005, 'Frutta', 'Mele', 1, 200, 4),
  (9006, 'Frutta', 'Mele', 1, 7, 4), (9007, 'Frutta', 'Pere', 1, 8, 4), (9008, 'Frutta', 'Mele', 1, 6, 4),
  (9009, 'Frutta', 'Mele', 1, 9, 4), (9010, 'Frutta', 'Mele', 1, 300, 4), (9011, 'Frutta', 'Mele', 1, 400, 4);
