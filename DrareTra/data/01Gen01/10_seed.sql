-- Seed data for the main database: the rows every job needs and three sample cases.
-- The program's term has run out (ValidDate is past); a test or a try sets its own copy's date.
INSERT INTO tbl00System (ValidDate, [Convert]) VALUES ('2009-12-31', 0);

-- Lookups ([Index] per CIllus.eLookupDescription). Index 15 SN names the report tables and reports.
INSERT INTO tbl00Lookup ([Index], ID, SN, LN) VALUES
  (5, 0, 'Cash', 'Cash'), (5, 1, 'Accum', 'Accumulate at Interest'), (5, 2, 'PUA', 'Paid-Up Additions'),
  (6, 1, 'TR', 'Traditional'), (6, 2, 'TM', 'Term'), (6, 3, 'AN', 'Annuity'),
  (7, 1, 'M', 'Male'), (7, 2, 'F', 'Female'),
  (8, 1, 'STD', 'Standard'),
  (9, 1, 'U', 'Unismoke'), (9, 2, 'T', 'Tobacco'), (9, 3, 'NT', 'NonTobacco'),
  (10, 5, 'CA', 'California'), (10, 10, 'FL', 'Florida'), (10, 14, 'IL', 'Illinois'),
  (10, 33, 'NY', 'New York'), (10, 44, 'TX', 'Texas'),
  (11, 1, 'A', 'Annual'), (11, 2, 'S', 'Semi-Annual'), (11, 3, 'Q', 'Quarterly'), (11, 4, 'M', 'Monthly'),
  (11, 5, 'SP', 'Single Premium'),
  (14, 1, 'ADB', 'Accidental Death Benefit Rider'), (14, 2, 'WP', 'Waiver of Premium Rider'),
  (14, 3, 'GIPO', 'Guaranteed Insurability Purchase Option Rider'), (14, 4, 'PB', 'Payor Benefit Rider'),
  (14, 5, 'T25', 'Term to 25 Rider'),
  (15, 0, 'Cover', 'Cover Page'), (15, 1, 'Trad', 'Traditional'), (15, 2, 'Term', 'Term'),
  (15, 3, 'Annuity', 'Annuity'), (15, 4, 'GB', 'Graded Benefit'), (15, 5, 'Rider', 'Rider'),
  (15, 6, 'CoverGB', 'Graded Benefit Cover Page'), (15, 7, 'CoverFS', 'Fresh Start Cover Page'),
  (15, 8, 'FS', 'Fresh Start'), (15, 9, 'CoverFE', 'Final Expense Cover Page'), (15, 10, 'FE', 'Final Expense'),
  (15, 11, 'T25', 'Term to 25'), (15, 12, 'SPWL', 'Single Premium Whole Life');

-- The input form's lists: dividend option, gender, tobacco (the plans below are priced for
-- Tobacco and NonTobacco), state and mode.
INSERT INTO tbl06Combo ([Index], ID, [Desc])
  SELECT [Index], ID, LN FROM tbl00Lookup WHERE [Index] IN (5, 7, 10, 11) OR ([Index] = 9 AND ID > 1);

INSERT INTO tbl02System (DivAccumRate, PercentOfDiv, FirstYearDividend) VALUES (0.045, 1.0, 1);

INSERT INTO tbl01User (UserID, UserName, Address1, Address2, City, State, Zip, Telephone) VALUES
  (1, 'Pat Agent', '100 Main Street', 'Suite 200', 'Tampa', 10, '33601', '813-555-0100'),
  (2, 'Lee Planner', '200 Oak Avenue', ' ', 'Austin', 44, '78701', '512-555-0100');

-- One case per product type: Whole Life (ProdID 1), Term to 70-10 (ProdID 9) and FPDA - 2%
-- (annuity menu index 4, ProdID 30; SaveData stores SubCode 1 for that index).
INSERT INTO tbl01UI (CaseID, UserID, Name, ProdID, ProductType, ProductIndex, SubCode, StateCode,
  Underwriting, UnderwritingADB, UnderwritingWaiver, UnderwritingPayor, IssueAge, Gender, Tobacco,
  AmountDefined, FaceAmount, GrossPremium, SinglePremium, DivOption, CurrentRate, MembershipDues,
  YearsInforce, Mode, Council, CouncilLocation, ADB, ADBAmount, Waiver, PayorBenefit, PayorAge, GIPO,
  CurrentCreditedRate, CurrentNonGtdSettleRate, MaturityAge, IssueDate, NumChildren, TermTo25Rider,
  TermTo25RiderUnits) VALUES
  (1, 1, 'John Sample', 1, 1, 0, 0, 10, 1, 1, 1, 1, 45, 1, 3, 0, 10000, 0, 0, 0, 0, 0, 0, 1,
   'Council 101', 'Tampa', 0, 0, 0, 0, 0, 0, 0, 0, 0, NULL, 0, 0, -1),
  (2, 1, 'Mary Sample', 9, 2, 0, 0, 10, 1, 1, 1, 1, 45, 1, 3, 0, 100000, 0, 0, 0, 0, 0, 0, 1,
   'Council 101', 'Tampa', 0, 0, 0, 0, 0, 0, 0, 0, 0, NULL, 0, 0, -1),
  (3, 2, 'Sam Saver', 30, 3, 4, 1, 44, 1, 1, 1, 1, 55, 1, -1, 1, 0, 1000, 10000, -1, 2.0, 0, 0, 1,
   'Council 202', 'Austin', 0, 0, 0, 0, 0, 0, 0, 0, 65, '2024-01-15', 0, 0, -1);

-- Issue ages and amounts per plan (Rider 0) and per rider on Whole Life. While the payor rider is
-- on, every row but the payor rider's (4) is checked against the payor's age; Rider 6 bounds it.
INSERT INTO tbl06EditMain (Plan, Rider, Gender, Tobacco, MinIssAge, MaxIssAge, MinFace, MaxFace) VALUES
  (1, 0, 12, 23, 0, 80, 5000, 1000000),
  (2, 0, 12, 23, 0, 75, 5000, 1000000),
  (3, 0, 12, 23, 0, 60, 5000, 1000000),
  (4, 0, 12, 23, 50, 80, 2000, 25000),
  (10, 0, 12, 23, 50, 80, 2000, 25000),
  (14, 0, 12, 23, 0, 85, 5000, 1000000),
  (5, 0, 12, 23, 18, 60, 25000, 1000000),
  (6, 0, 12, 23, 18, 55, 25000, 1000000),
  (7, 0, 12, 23, 18, 50, 25000, 1000000),
  (15, 0, 12, 23, 0, 17, 5000, 25000),
  (19, 0, 12, 0, 0, 80, 0, 0),
  (1, 1, 12, 23, 0, 65, 5000, 1000000),
  (1, 2, 12, 23, 18, 55, 5000, 1000000),
  (1, 3, 12, 23, 0, 40, 5000, 1000000),
  (1, 4, 12, 23, 0, 17, 5000, 1000000),
  (1, 5, 12, 23, 18, 55, 5000, 1000000),
  (1, 6, 12, 23, 18, 55, 0, 0);

-- Graded Benefit is not sold in New York.
INSERT INTO tbl06EditStates (Plan, Gender, Tobacco, State, MinIssAge, MaxIssAge) VALUES
  (10, 0, 0, 33, 0, -1);

-- Rider amounts on Whole Life: the ADB amount's range; each rider's largest face.
INSERT INTO tbl06EditRiders (PlanID, Rider, MaxIssAge, MinFaceAmount, MaxFaceAmount) VALUES
  (1, 1, 65, 1000, 100000),
  (1, 2, 55, 0, 1000000),
  (1, 3, 40, 0, 100000),
  (1, 4, 17, 0, 1000000);

-- Every rider is allowed in every state the form lists.
INSERT INTO tbl06EditRidersStates (Rider, State, Allow)
  SELECT r.ID, s.ID, 1 FROM tbl00Lookup r, tbl00Lookup s WHERE r.[Index] = 14 AND s.[Index] = 10;

-- Term to 25 is sold in these face amounts (the form's face amount list).
INSERT INTO tbl06EditFaceAmount (Plan, FaceAmount) VALUES
  (15, 5000), (15, 10000), (15, 15000), (15, 20000), (15, 25000);
