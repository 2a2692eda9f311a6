-- Products offered on the Plan menu, how each value of a product is found (tbl06ValueDefn), and the
-- premium reductions by face-amount band. ProdID/SubCode as CClient.eProdID and GetProductSub give
-- them; LookupID is the plan menu Tag (CClient.ProductLookup); ProdType is tbl00Lookup Index 6
-- (SN 'AN' = annuity); ReportType/ReportTypeCP are CIllus.eReportType. Life modal factors turn the
-- annual premium into one payment; annuity modal factors count the payments in a year.
CREATE TABLE tbl06Products (ProdID INT, SubCode INT, SAMode DOUBLE, QMode DOUBLE, MMode DOUBLE,
  GtdInterest DOUBLE, FormNumber TEXT, PlanName TEXT, PolicyFee DOUBLE, ProdType INT,
  ReportType INT, ReportTypeCP INT, ValMortNSPField TEXT, LookupID INT);
INSERT INTO tbl06Products VALUES
 (1, 0, 0.51, 0.26, 0.0875, 0.04, 'WL-100 M', 'Whole Life', 0, 1, 1, 0, 'CSO', 1),
 (2, 0, 0.51, 0.26, 0.0875, 0.04, 'WL-100 F', 'Whole Life', 0, 1, 1, 0, 'CSO', 1),
 (3, 0, 0.51, 0.26, 0.0875, 0.04, 'L-20 M', '20 Pay Life', 0, 1, 1, 0, 'CSO', 2),
 (4, 0, 0.51, 0.26, 0.0875, 0.04, 'L-20 F', '20 Pay Life', 0, 1, 1, 0, 'CSO', 2),
 (5, 0, 0.51, 0.26, 0.0875, 0.04, 'LP-65 M', 'Life Paid Up At 65', 0, 1, 1, 0, 'CSO', 3),
 (6, 0, 0.51, 0.26, 0.0875, 0.04, 'LP-65 F', 'Life Paid Up At 65', 0, 1, 1, 0, 'CSO', 3),
 (7, 0, 0.51, 0.26, 0.0875, 0.04, 'SI-100 M', 'Simplified Issue', 0, 1, 10, 9, 'CSO', 4),
 (8, 0, 0.51, 0.26, 0.0875, 0.04, 'SI-100 F', 'Simplified Issue', 0, 1, 10, 9, 'CSO', 4),
 (19, 0, 0.51, 0.26, 0.0875, 0.04, 'GB-100 M', 'Graded Benefit', 0, 1, 4, 6, 'CSO', 10),
 (20, 0, 0.51, 0.26, 0.0875, 0.04, 'GB-100 F', 'Graded Benefit', 0, 1, 4, 6, 'CSO', 10),
 (25, 0, 0.51, 0.26, 0.0875, 0.04, 'SPWL M', 'Single Premium Whole Life', 0, 1, 12, 0, 'CSO', 14),
 (26, 0, 0.51, 0.26, 0.0875, 0.04, 'SPWL F', 'Single Premium Whole Life', 0, 1, 12, 0, 'CSO', 14),
 (9, 0, 0.51, 0.26, 0.0875, 0.04, 'T70-10 M', 'Term to 70 - 10', 0, 2, 2, 0, 'CSO', 5),
 (10, 0, 0.51, 0.26, 0.0875, 0.04, 'T70-10 F', 'Term to 70 - 10', 0, 2, 2, 0, 'CSO', 5),
 (11, 0, 0.51, 0.26, 0.0875, 0.04, 'T70-15 M', 'Term to 70 - 15', 0, 2, 2, 0, 'CSO', 6),
 (12, 0, 0.51, 0.26, 0.0875, 0.04, 'T70-15 F', 'Term to 70 - 15', 0, 2, 2, 0, 'CSO', 6),
 (13, 0, 0.51, 0.26, 0.0875, 0.04, 'T70-20 M', 'Term to 70 - 20', 0, 2, 2, 0, 'CSO', 7),
 (14, 0, 0.51, 0.26, 0.0875, 0.04, 'T70-20 F', 'Term to 70 - 20', 0, 2, 2, 0, 'CSO', 7),
 (27, 0, 0.51, 0.26, 0.0875, 0.04, 'T-25', 'Term to 25', 0, 2, 11, 7, 'CSO', 15),
 (30, 0, 2, 4, 12, 0.01, 'FPDA-2', 'FPDA - 2%', 0, 3, 3, 3, '', 19);

-- ValueID (CIllus.eValueDefinition): 1 premium, 3 ultimate premium, 4 waiver, 5 ADB, 6 payor,
-- 7 GIPO, 8 death benefit, 9 dividend, 10 guaranteed cash value, 11 term-to-25 rider.
-- CeaseUnits 1: CeaseValue is an age, 0: a number of years. ValueVariation (CIllus.eTableType):
-- 0 ConstantValue, 1 table by issue age and duration, 2 by attained age, 3 by issue age, 6 none.
-- FormatType (CIllus.eRateFormat) names the rate column: 3 G<gender>T<tobacco>, 8 Z.
CREATE TABLE tbl06ValueDefn (ProdID INT, SubCode INT, ValueID INT, CeaseDefn INT,
  CeaseUnits INT, CeaseValue INT, ValueVariation INT, ConstantValue DOUBLE, FormatType INT);
-- Traditional plans: 1000 per 1000 of face to age 100, cash values (tbl04GCV) and dividends
-- (tbl02Divs_AA) to age 100; premiums to 100, for 20 years, to 65, or once.
INSERT INTO tbl06ValueDefn
SELECT p.column1, 0, v.column1, 0, v.column2, v.column3, v.column4, v.column5, v.column6
FROM (VALUES (1), (2), (3), (4), (5), (6), (7), (8), (19), (20), (25), (26)) AS p
CROSS JOIN (VALUES (8, 1, 100, 0, 1000, 8), (10, 1, 100, 1, 0, 8), (9, 1, 100, 2, 0, 8)) AS v;
INSERT INTO tbl06ValueDefn VALUES
 (1, 0, 1, 0, 1, 100, 3, 0, 3), (2, 0, 1, 0, 1, 100, 3, 0, 3),
 (3, 0, 1, 0, 0, 20, 3, 0, 3), (4, 0, 1, 0, 0, 20, 3, 0, 3),
 (5, 0, 1, 0, 1, 65, 3, 0, 3), (6, 0, 1, 0, 1, 65, 3, 0, 3),
 (7, 0, 1, 0, 1, 100, 3, 0, 3), (8, 0, 1, 0, 1, 100, 3, 0, 3),
 (19, 0, 1, 0, 1, 100, 3, 0, 3), (20, 0, 1, 0, 1, 100, 3, 0, 3),
 (25, 0, 1, 0, 0, 1, 3, 0, 3), (26, 0, 1, 0, 0, 1, 3, 0, 3);
-- Riders on Whole Life: ADB to 70, waiver to 65, payor (by the payor's age), GIPO, and the term to
-- 25 rider at 5 per 1000 of its amount.
INSERT INTO tbl06ValueDefn
SELECT p.column1, 0, v.column1, 0, v.column2, v.column3, v.column4, v.column5, v.column6
FROM (VALUES (1), (2)) AS p
CROSS JOIN (VALUES (5, 1, 70, 2, 0, 8), (4, 1, 65, 2, 0, 8), (6, 1, 25, 2, 0, 8), (7, 1, 40, 2, 0, 8),
  (11, 0, 25, 0, 5, 8)) AS v;
-- Term to 70: level premium for 10, 15 or 20 years, then yearly by attained age (tbl03UltPrem).
-- Term to 25: level premium to age 25.
INSERT INTO tbl06ValueDefn VALUES
 (9, 0, 8, 0, 1, 70, 0, 1000, 8), (9, 0, 1, 0, 0, 10, 3, 0, 3), (9, 0, 3, 0, 1, 70, 2, 0, 3),
 (10, 0, 8, 0, 1, 70, 0, 1000, 8), (10, 0, 1, 0, 0, 10, 3, 0, 3), (10, 0, 3, 0, 1, 70, 2, 0, 3),
 (11, 0, 8, 0, 1, 70, 0, 1000, 8), (11, 0, 1, 0, 0, 15, 3, 0, 3), (11, 0, 3, 0, 1, 70, 2, 0, 3),
 (12, 0, 8, 0, 1, 70, 0, 1000, 8), (12, 0, 1, 0, 0, 15, 3, 0, 3), (12, 0, 3, 0, 1, 70, 2, 0, 3),
 (13, 0, 8, 0, 1, 70, 0, 1000, 8), (13, 0, 1, 0, 0, 20, 3, 0, 3), (13, 0, 3, 0, 1, 70, 2, 0, 3),
 (14, 0, 8, 0, 1, 70, 0, 1000, 8), (14, 0, 1, 0, 0, 20, 3, 0, 3), (14, 0, 3, 0, 1, 70, 2, 0, 3),
 (27, 0, 8, 0, 1, 25, 0, 1000, 8), (27, 0, 1, 0, 1, 25, 3, 0, 3);
-- FPDA: runs to the maturity age (CeaseDefn 6), premiums from the case to maturity (CeaseDefn 9).
INSERT INTO tbl06ValueDefn VALUES (30, 0, 8, 6, 0, 0, 6, 0, 8), (30, 0, 1, 9, 0, 0, 0, 0, 8);

-- Premium reduction per 1000 by face amount.
CREATE TABLE tbl03BandList (ProdID INT, SubCode INT, MinBand DOUBLE, MaxBand DOUBLE, Reduction DOUBLE);
INSERT INTO tbl03BandList
SELECT p.column1, 0, b.column1, b.column2, round(b.column3 * p.column2, 2)
FROM (VALUES (1, 1), (2, 1), (3, 1), (4, 1), (5, 1), (6, 1), (7, 1), (8, 1), (19, 1), (20, 1), (25, 1),
  (26, 1), (27, 1), (9, 0.2), (10, 0.2), (11, 0.2), (12, 0.2), (13, 0.2), (14, 0.2)) AS p
CROSS JOIN (VALUES (0, 24999.99, 0), (25000, 49999.99, 0.5), (50000, 99999.99, 1),
  (100000, 999999999, 1.5)) AS b;
