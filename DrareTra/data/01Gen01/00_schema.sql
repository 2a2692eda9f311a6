-- Main database (C:\SALT\Illustration\Data\01Gen01.mdb): system, lookup, case, user and edit tables.
-- Types as the code reads them: INT reads as Integer, DOUBLE as Double, BOOLEAN as Boolean (Yes/No,
-- True = -1), DATETIME as Date (stored as ISO text). Autonumber keys are INTEGER PRIMARY KEY.
-- Case number columns that a save leaves out default to 0, as Access number columns do.
CREATE TABLE tbl00System (ValidDate DATETIME, [Convert] BOOLEAN NOT NULL DEFAULT 0);
CREATE TABLE tbl00Lookup ([Index] INT, ID INT, SN TEXT, LN TEXT);
CREATE TABLE tbl00VersionDoc (Version TEXT COLLATE NOCASE, EffectiveDate DATETIME);
CREATE TABLE tbl01User (UserID INTEGER PRIMARY KEY AUTOINCREMENT, UserName TEXT COLLATE NOCASE,
  Address1 TEXT, Address2 TEXT, City TEXT, State INT, Zip TEXT, Telephone TEXT);
CREATE TABLE tbl01UI (CaseID INTEGER PRIMARY KEY AUTOINCREMENT, UserID INT, Name TEXT,
  ProdID INT DEFAULT 0,
  ProductType INT, ProductIndex INT, SubCode INT DEFAULT 0, StateCode INT, Underwriting BOOLEAN,
  UnderwritingADB BOOLEAN, UnderwritingWaiver BOOLEAN, UnderwritingPayor BOOLEAN, IssueAge INT,
  Gender INT, Tobacco INT, AmountDefined INT, FaceAmount DOUBLE DEFAULT 0, GrossPremium DOUBLE,
  SinglePremium DOUBLE DEFAULT 0, DivOption INT, CurrentRate DOUBLE DEFAULT 0, MembershipDues DOUBLE,
  YearsInforce INT DEFAULT 0,
  Mode INT, Council TEXT, CouncilLocation TEXT, ADB BOOLEAN, ADBAmount INT, Waiver BOOLEAN,
  PayorBenefit BOOLEAN, PayorAge INT, GIPO BOOLEAN, CurrentCreditedRate DOUBLE,
  CurrentNonGtdSettleRate DOUBLE DEFAULT 0, MaturityAge INT, IssueDate DATETIME, NumChildren INT,
  TermTo25Rider BOOLEAN, TermTo25RiderUnits INT);
CREATE TABLE tbl02System (DivAccumRate DOUBLE, PercentOfDiv DOUBLE, FirstYearDividend INT);
CREATE TABLE tbl06Combo ([Index] INT, ID INT, [Desc] TEXT);
-- Edit rules read by InputPresenter.UpdateEdits and SetForm. Plan = the plan menu Tag; Rider 0 is
-- the base plan, 1 ADB, 2 Waiver, 3 GIPO, 4 Payor, 5 Term to 25, 6 the payor's age limits.
-- Gender 12 = either, Tobacco 23 = Tobacco or NonTobacco.
CREATE TABLE tbl06EditMain (Plan INT, Rider INT, Gender INT, Tobacco INT, MinIssAge INT,
  MaxIssAge INT, MinFace INT, MaxFace INT);
CREATE TABLE tbl06EditStates (Plan INT, Gender INT, Tobacco INT, State INT, MinIssAge INT,
  MaxIssAge INT);
CREATE TABLE tbl06EditRiders (PlanID INT, Rider INT, MaxIssAge INT, MinFaceAmount INT,
  MaxFaceAmount INT);
CREATE TABLE tbl06EditRidersStates (Rider INT, State INT, Allow BOOLEAN);
CREATE TABLE tbl06EditFaceAmount (Plan INT, FaceAmount DOUBLE);
