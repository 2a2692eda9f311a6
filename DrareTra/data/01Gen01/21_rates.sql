-- Rate tables that modIllus.ReadAgeDur and modClient.ReadInData read, made from simple formulas.
-- ReadAgeDur copies the rows in index order without reading the index, so each table has one row
-- for every index value in its range, without gaps. Rates are per 1000. Columns G<g>T<t> hold the
-- rate for gender g (1 male, 2 female: 0.9 of male) and tobacco class t (1 Unismoke 1.25,
-- 2 Tobacco 1.5, 3 NonTobacco 1 times the NonTobacco rate); "Age <n>" columns are by issue age n.

-- Level premium by issue age (Age 0 to 85) for every life plan.
CREATE TABLE tbl03InitPrem (ProdID INT, SubCode INT, Age INT, G1T1 DOUBLE, G1T2 DOUBLE, G1T3 DOUBLE, G2T1 DOUBLE, G2T2 DOUBLE, G2T3 DOUBLE);
INSERT INTO tbl03InitPrem
WITH RECURSIVE a(Age) AS (SELECT 0 UNION ALL SELECT Age + 1 FROM a WHERE Age < 85),
p(ProdID, r) AS (SELECT column1, column2 FROM (VALUES
  (1, 'WL'), (2, 'WL'), (3, '20'), (4, '20'), (5, '65'), (6, '65'), (7, 'SI'), (8, 'SI'), (19, 'GB'),
  (20, 'GB'), (25, 'SP'), (26, 'SP'), (9, '10'), (10, '10'), (11, '15'), (12, '15'), (13, '20T'),
  (14, '20T'), (27, '25'))),
x AS (SELECT ProdID, Age, CASE r WHEN 'WL' THEN 4 + 0.5 * Age WHEN '20' THEN 10 + 0.7 * Age
  WHEN '65' THEN 6 + 0.6 * Age + 300.0 / max(65 - Age, 1) WHEN 'SI' THEN 6 + 0.6 * Age
  WHEN 'GB' THEN 8 + 0.7 * Age WHEN 'SP' THEN min(660, 61500.0 / (160 - Age))
  WHEN '10' THEN 0.5 + 0.002 * Age * Age WHEN '15' THEN 0.6 + 0.0025 * Age * Age
  WHEN '20T' THEN 0.7 + 0.003 * Age * Age ELSE 2 + 0.1 * Age END AS v FROM p CROSS JOIN a)
SELECT ProdID, 0, Age, round((v) * 1.25, 2), round((v) * 1.5, 2), round((v) * 1, 2), round((v) * 1.125, 2), round((v) * 1.35, 2), round((v) * 0.9, 2) FROM x;

-- Term to 70 premium after the level period, by attained age (Age 0 to 100).
CREATE TABLE tbl03UltPrem (ProdID INT, SubCode INT, Age INT, G1T1 DOUBLE, G1T2 DOUBLE, G1T3 DOUBLE, G2T1 DOUBLE, G2T2 DOUBLE, G2T3 DOUBLE);
INSERT INTO tbl03UltPrem
WITH RECURSIVE a(Age) AS (SELECT 0 UNION ALL SELECT Age + 1 FROM a WHERE Age < 100)
SELECT p.column1, 0, Age, round((1 + 0.004 * Age * Age) * 1.25, 2), round((1 + 0.004 * Age * Age) * 1.5, 2), round((1 + 0.004 * Age * Age) * 1, 2), round((1 + 0.004 * Age * Age) * 1.125, 2), round((1 + 0.004 * Age * Age) * 1.35, 2), round((1 + 0.004 * Age * Age) * 0.9, 2)
FROM (VALUES (9), (10), (11), (12), (13), (14)) AS p CROSS JOIN a;

-- Guaranteed cash value at the end of year Dur (1 to 100) by issue age: 1000 * min(Dur * k, Dur + b)
-- / (100 - age + b), which reaches 1000 at age 100 (b, k: whole life 0, 1; twenty pay 25, 2.25; paid
-- up at 65 15, 1.75; single premium 60, 1000). SubCode is the tobacco class, as ReadInData reads it
-- for these plans.
CREATE TABLE tbl04GCV (ProdID INT, SubCode INT, Dur INT,
  "Age 0" DOUBLE, "Age 1" DOUBLE, "Age 2" DOUBLE, "Age 3" DOUBLE, "Age 4" DOUBLE, "Age 5" DOUBLE, "Age 6" DOUBLE, "Age 7" DOUBLE,
  "Age 8" DOUBLE, "Age 9" DOUBLE, "Age 10" DOUBLE, "Age 11" DOUBLE, "Age 12" DOUBLE, "Age 13" DOUBLE, "Age 14" DOUBLE, "Age 15" DOUBLE,
  "Age 16" DOUBLE, "Age 17" DOUBLE, "Age 18" DOUBLE, "Age 19" DOUBLE, "Age 20" DOUBLE, "Age 21" DOUBLE, "Age 22" DOUBLE, "Age 23" DOUBLE,
  "Age 24" DOUBLE, "Age 25" DOUBLE, "Age 26" DOUBLE, "Age 27" DOUBLE, "Age 28" DOUBLE, "Age 29" DOUBLE, "Age 30" DOUBLE, "Age 31" DOUBLE,
  "Age 32" DOUBLE, "Age 33" DOUBLE, "Age 34" DOUBLE, "Age 35" DOUBLE, "Age 36" DOUBLE, "Age 37" DOUBLE, "Age 38" DOUBLE, "Age 39" DOUBLE,
  "Age 40" DOUBLE, "Age 41" DOUBLE, "Age 42" DOUBLE, "Age 43" DOUBLE, "Age 44" DOUBLE, "Age 45" DOUBLE, "Age 46" DOUBLE, "Age 47" DOUBLE,
  "Age 48" DOUBLE, "Age 49" DOUBLE, "Age 50" DOUBLE, "Age 51" DOUBLE, "Age 52" DOUBLE, "Age 53" DOUBLE, "Age 54" DOUBLE, "Age 55" DOUBLE,
  "Age 56" DOUBLE, "Age 57" DOUBLE, "Age 58" DOUBLE, "Age 59" DOUBLE, "Age 60" DOUBLE, "Age 61" DOUBLE, "Age 62" DOUBLE, "Age 63" DOUBLE,
  "Age 64" DOUBLE, "Age 65" DOUBLE, "Age 66" DOUBLE, "Age 67" DOUBLE, "Age 68" DOUBLE, "Age 69" DOUBLE, "Age 70" DOUBLE, "Age 71" DOUBLE,
  "Age 72" DOUBLE, "Age 73" DOUBLE, "Age 74" DOUBLE, "Age 75" DOUBLE, "Age 76" DOUBLE, "Age 77" DOUBLE, "Age 78" DOUBLE, "Age 79" DOUBLE,
  "Age 80" DOUBLE, "Age 81" DOUBLE, "Age 82" DOUBLE, "Age 83" DOUBLE, "Age 84" DOUBLE, "Age 85" DOUBLE);
INSERT INTO tbl04GCV (ProdID, SubCode, Dur,
  "Age 0", "Age 1", "Age 2", "Age 3", "Age 4", "Age 5", "Age 6", "Age 7", "Age 8", "Age 9",
  "Age 10", "Age 11", "Age 12", "Age 13", "Age 14", "Age 15", "Age 16", "Age 17", "Age 18", "Age 19",
  "Age 20", "Age 21", "Age 22", "Age 23", "Age 24", "Age 25", "Age 26", "Age 27", "Age 28", "Age 29",
  "Age 30", "Age 31", "Age 32", "Age 33", "Age 34", "Age 35", "Age 36", "Age 37", "Age 38", "Age 39",
  "Age 40", "Age 41", "Age 42", "Age 43", "Age 44", "Age 45", "Age 46", "Age 47", "Age 48", "Age 49",
  "Age 50", "Age 51", "Age 52", "Age 53", "Age 54", "Age 55", "Age 56", "Age 57", "Age 58", "Age 59",
  "Age 60", "Age 61", "Age 62", "Age 63", "Age 64", "Age 65", "Age 66", "Age 67", "Age 68", "Age 69",
  "Age 70", "Age 71", "Age 72", "Age 73", "Age 74", "Age 75", "Age 76", "Age 77", "Age 78", "Age 79",
  "Age 80", "Age 81", "Age 82", "Age 83", "Age 84", "Age 85")
WITH RECURSIVE d(Dur) AS (SELECT 1 UNION ALL SELECT Dur + 1 FROM d WHERE Dur < 100),
p(ProdID, b, k) AS (SELECT column1, column2, column3 FROM (VALUES (1, 0, 1), (2, 0, 1), (3, 25, 2.25),
  (4, 25, 2.25), (5, 15, 1.75), (6, 15, 1.75), (7, 0, 1), (8, 0, 1), (19, 0, 1), (20, 0, 1), (25, 60, 1000),
  (26, 60, 1000))),
s(SubCode) AS (VALUES (1), (2), (3))
SELECT ProdID, SubCode, Dur,
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (100 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (99 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (98 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (97 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (96 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (95 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (94 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (93 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (92 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (91 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (90 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (89 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (88 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (87 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (86 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (85 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (84 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (83 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (82 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (81 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (80 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (79 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (78 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (77 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (76 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (75 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (74 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (73 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (72 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (71 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (70 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (69 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (68 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (67 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (66 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (65 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (64 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (63 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (62 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (61 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (60 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (59 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (58 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (57 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (56 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (55 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (54 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (53 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (52 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (51 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (50 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (49 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (48 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (47 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (46 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (45 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (44 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (43 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (42 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (41 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (40 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (39 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (38 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (37 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (36 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (35 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (34 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (33 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (32 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (31 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (30 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (29 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (28 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (27 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (26 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (25 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (24 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (23 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (22 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (21 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (20 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (19 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (18 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (17 + b), 2)),
  min(1000, round(1000.0 * min(Dur * k, Dur + b) / (16 + b), 2)), min(1000, round(1000.0 * min(Dur * k, Dur + b) / (15 + b), 2))
FROM p CROSS JOIN s CROSS JOIN d;

-- Dividend by attained age (Age 0 to 100). SubCode is the tobacco class for ProdID up to 20, and 0
-- for single premium whole life, as ReadInData reads it.
CREATE TABLE tbl02Divs_AA (ProdID INT, SubCode INT, Age INT, G1T1 DOUBLE, G1T2 DOUBLE, G1T3 DOUBLE, G2T1 DOUBLE, G2T2 DOUBLE, G2T3 DOUBLE);
INSERT INTO tbl02Divs_AA
WITH RECURSIVE a(Age) AS (SELECT 0 UNION ALL SELECT Age + 1 FROM a WHERE Age < 100),
p(ProdID, SubCode, f) AS (SELECT column1, column2, column3 FROM (VALUES (25, 0, 2), (26, 0, 2))
  UNION ALL SELECT p.column1, s.column1, 1 FROM (VALUES (1), (2), (3), (4), (5), (6), (7), (8), (19), (20)) AS p
  CROSS JOIN (VALUES (1), (2), (3)) AS s)
SELECT ProdID, SubCode, Age, round(((0.5 + 0.04 * Age) * f) * 1.25, 2), round(((0.5 + 0.04 * Age) * f) * 1.5, 2), round(((0.5 + 0.04 * Age) * f) * 1, 2), round(((0.5 + 0.04 * Age) * f) * 1.125, 2), round(((0.5 + 0.04 * Age) * f) * 1.35, 2), round(((0.5 + 0.04 * Age) * f) * 0.9, 2) FROM p CROSS JOIN a;

-- Paid-up additions (dividend option PUA) by attained age, for ValMortNSPField 'CSO': net single
-- premium, the single premium that buys additions, and the dividend on additions.
CREATE TABLE tbl02PuaDiv (AA INT, "LSP-CSO" DOUBLE, "E96SP-CSO" DOUBLE, "CashDiv-CSO" DOUBLE);
INSERT INTO tbl02PuaDiv
WITH RECURSIVE a(AA) AS (SELECT 0 UNION ALL SELECT AA + 1 FROM a WHERE AA < 101)
SELECT AA, min(1000, 180 + 8.2 * AA), min(1000, 200 + 8 * AA), 0.2 + 0.02 * AA FROM a;

-- Whole Life riders by attained age (Age 0 to 100): ADB per 1000 of ADB amount, waiver and GIPO
-- per 1000 of face.
CREATE TABLE tbl03ADB (ProdID INT, SubCode INT, Age INT, Z DOUBLE);
CREATE TABLE tbl03WP (ProdID INT, SubCode INT, Age INT, Z DOUBLE);
CREATE TABLE tbl03GIR (ProdID INT, SubCode INT, Age INT, Z DOUBLE);
INSERT INTO tbl03ADB
WITH RECURSIVE a(Age) AS (SELECT 0 UNION ALL SELECT Age + 1 FROM a WHERE Age < 100)
SELECT p.column1, 0, Age, round(0.8 + 0.005 * Age, 2) FROM (VALUES (1), (2)) AS p CROSS JOIN a;
INSERT INTO tbl03WP
WITH RECURSIVE a(Age) AS (SELECT 0 UNION ALL SELECT Age + 1 FROM a WHERE Age < 100)
SELECT p.column1, 0, Age, round(0.1 + 0.0005 * Age * Age, 2) FROM (VALUES (1), (2)) AS p CROSS JOIN a;
INSERT INTO tbl03GIR
WITH RECURSIVE a(Age) AS (SELECT 0 UNION ALL SELECT Age + 1 FROM a WHERE Age < 100)
SELECT p.column1, 0, Age, round(0.5 + 0.02 * Age, 2) FROM (VALUES (1), (2)) AS p CROSS JOIN a;

-- Payor benefit per 1000 of face by the payor's age (18 to 70) and the insured child's issue age
-- (0 to 17).
CREATE TABLE tbl03Payor (ProdID INT, SubCode INT, PayorAge INT,
  "Age 0" DOUBLE, "Age 1" DOUBLE, "Age 2" DOUBLE, "Age 3" DOUBLE, "Age 4" DOUBLE, "Age 5" DOUBLE, "Age 6" DOUBLE, "Age 7" DOUBLE,
  "Age 8" DOUBLE, "Age 9" DOUBLE, "Age 10" DOUBLE, "Age 11" DOUBLE, "Age 12" DOUBLE, "Age 13" DOUBLE, "Age 14" DOUBLE, "Age 15" DOUBLE,
  "Age 16" DOUBLE, "Age 17" DOUBLE);
INSERT INTO tbl03Payor (ProdID, SubCode, PayorAge,
  "Age 0", "Age 1", "Age 2", "Age 3", "Age 4", "Age 5", "Age 6", "Age 7", "Age 8", "Age 9",
  "Age 10", "Age 11", "Age 12", "Age 13", "Age 14", "Age 15", "Age 16", "Age 17")
WITH RECURSIVE a(PayorAge) AS (SELECT 18 UNION ALL SELECT PayorAge + 1 FROM a WHERE PayorAge < 70)
SELECT p.column1, 0, PayorAge,
  round(0.2 + 0.0006 * PayorAge * PayorAge + 0.51, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.48, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.45, 2),
  round(0.2 + 0.0006 * PayorAge * PayorAge + 0.42, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.39, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.36, 2),
  round(0.2 + 0.0006 * PayorAge * PayorAge + 0.33, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.30, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.27, 2),
  round(0.2 + 0.0006 * PayorAge * PayorAge + 0.24, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.21, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.18, 2),
  round(0.2 + 0.0006 * PayorAge * PayorAge + 0.15, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.12, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.09, 2),
  round(0.2 + 0.0006 * PayorAge * PayorAge + 0.06, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.03, 2), round(0.2 + 0.0006 * PayorAge * PayorAge + 0.00, 2)
FROM (VALUES (1), (2)) AS p CROSS JOIN a;

-- Annuity mortality per 1000 by attained age (0 to 115), male and female, for the payout factors.
CREATE TABLE tbl07Annuity (AA INT, M2000 DOUBLE, F2000 DOUBLE);
INSERT INTO tbl07Annuity
WITH RECURSIVE a(AA) AS (SELECT 0 UNION ALL SELECT AA + 1 FROM a WHERE AA < 115)
SELECT AA, round(0.2 + 1e-8 * AA * AA * AA * AA * AA, 4), round(0.1 + 6e-9 * AA * AA * AA * AA * AA, 4) FROM a;

-- FPDA surrender charge, a fraction of the account value, years 1 to 6.
CREATE TABLE tbl04SC (ProdID INT, SubCode INT, Dur INT, Z DOUBLE);
INSERT INTO tbl04SC VALUES (30, 0, 1, 0.07), (30, 0, 2, 0.06), (30, 0, 3, 0.05), (30, 0, 4, 0.04),
 (30, 0, 5, 0.03), (30, 0, 6, 0.02);
