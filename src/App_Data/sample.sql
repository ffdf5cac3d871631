-- A small sample: P001's admission IP001 has twelve pending diets (the pager shows) and one served;
-- P001's earlier admission IP000 has one pending; P002's admission IP002 has none pending.
TRUNCATE diet_booking, patient;
INSERT INTO patient VALUES
    ('P001', 'Anita Menon', 'Female', 34, 2, 0),
    ('P002', 'Rahul Nair', 'Male', 0, 5, 12);
INSERT INTO diet_booking (db_slno, dbn_order, pt_no, ip_no, dtc_desc, csc_desc)
SELECT 100 + (n + 1) / 2, 2 - n % 2, 'P001', 'IP001',
       (ARRAY['Soft Diet', 'Diabetic Diet', 'Liquid Diet'])[1 + n % 3],
       (ARRAY['Breakfast', 'Lunch', 'Dinner', 'Snacks'])[1 + n % 4]
FROM generate_series(1, 12) AS n;
INSERT INTO diet_booking VALUES
    (107, 1, 'P001', 'IP001', 'Soft Diet', 'Breakfast', 'Y', '2026-12-01', 'N01'),
    (90, 1, 'P001', 'IP000', 'Normal Diet', 'Lunch', 'N', NULL, NULL),
    (108, 1, 'P002', 'IP002', 'Liquid Diet', 'Dinner', 'Y', '2026-12-01', 'N01');
