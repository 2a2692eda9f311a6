-- What an illustration run writes (modClient.AccumulateValues, AccumulateValuesAnnuity): the yearly
-- detail rows (emptied and refilled on every run; TypeID 1 marks a spacer row) and the summary rows,
-- which the run only UPDATEs. Summary table names end in tbl00Lookup Index 15 SN of the report type.
CREATE TABLE tbl08Detail (TypeID INT, CaseID INT, AgentID INT, Dur INT, Age INT,
  EOY TEXT, GtdOutlay TEXT, GtdDB TEXT, GtdNetCV TEXT, NonGtdCashDiv TEXT, NonGtdDivAccum TEXT,
  NonGtdNetCV2 TEXT, NonGtdPUA TEXT, NonGtdDB TEXT, NonGtdNetCV3 TEXT);
CREATE TABLE tbl08DetailSPWL (TypeID INT, CaseID INT, AgentID INT, Dur INT, Age INT,
  EOY TEXT, GtdOutlay TEXT, GtdDB TEXT, GtdNetCV TEXT, NonGtdCashDiv TEXT, NonGtdDivAccum TEXT,
  NonGtdNetCV2 TEXT, NonGtdPUA TEXT, NonGtdDB TEXT, NonGtdNetCV3 TEXT);
CREATE TABLE tbl08DetailFE (TypeID INT, CaseID INT, AgentID INT, Dur INT, Age INT,
  EOY TEXT, GtdOutlay TEXT, GtdDB TEXT, GtdNetCV TEXT, NonGtdCashDiv TEXT, NonGtdDivAccum TEXT,
  NonGtdNetCV2 TEXT, NonGtdPUA TEXT, NonGtdDB TEXT, NonGtdNetCV3 TEXT);
CREATE TABLE tbl08DetailGB (TypeID INT, CaseID INT, AgentID INT, Dur INT, Age INT,
  EOY TEXT, GtdOutlay TEXT, GtdDB TEXT, GtdNetCV TEXT, NonGtdCashDiv TEXT, NonGtdDivAccum TEXT,
  NonGtdNetCV2 TEXT, NonGtdPUA TEXT, NonGtdDB TEXT, NonGtdNetCV3 TEXT);
CREATE TABLE tbl08DetailTerm (TypeID INT, CaseID INT, AgentID INT, Dur INT, Age INT,
  EOY TEXT, GtdOutlay TEXT, GtdDB TEXT, GtdADBOutlay TEXT, GtdWAOutlay TEXT, NonGtdOutlay TEXT,
  NonGtdDeathBenefit TEXT);
CREATE TABLE tbl08DetailAnnuity (TypeID INT, CaseID INT, AgentID INT, Dur INT,
  AttAge TEXT, ContractYear TEXT, PremPaidYr TEXT, GtdAccountValue TEXT, GtdSurrValue TEXT,
  NonGtdAccountValue TEXT, NonGtdSurrValue TEXT);

-- ValueType G guaranteed, C current, M midpoint; ValueID 1 cash value (G) or cash dividends,
-- 2 death benefit (G) or net cash value with accumulations, 3 death benefit with accumulations,
-- 4 net cash value with additions, 5 death benefit with additions.
CREATE TABLE tbl08SummaryTrad (ValueType TEXT COLLATE NOCASE, ValueID INT, Year_5 TEXT,
  Year_10 TEXT, Year_20 TEXT, Year_70 TEXT);
INSERT INTO tbl08SummaryTrad (ValueType, ValueID) VALUES ('G', 1), ('G', 2), ('C', 1), ('C', 2),
  ('C', 3), ('C', 4), ('C', 5), ('M', 1), ('M', 2), ('M', 3), ('M', 4), ('M', 5);
CREATE TABLE tbl08SummarySPWL (ValueType TEXT COLLATE NOCASE, ValueID INT, Year_5 TEXT,
  Year_10 TEXT, Year_20 TEXT, Year_70 TEXT);
INSERT INTO tbl08SummarySPWL (ValueType, ValueID) SELECT ValueType, ValueID FROM tbl08SummaryTrad;
CREATE TABLE tbl08SummaryFE (ValueType TEXT COLLATE NOCASE, ValueID INT, Year_5 TEXT,
  Year_10 TEXT, Year_20 TEXT, Year_70 TEXT);
INSERT INTO tbl08SummaryFE (ValueType, ValueID) SELECT ValueType, ValueID FROM tbl08SummaryTrad;
CREATE TABLE tbl08SummaryGB (ValueType TEXT COLLATE NOCASE, ValueID INT, Year_5 TEXT,
  Year_10 TEXT, Year_20 TEXT, Year_70 TEXT);
INSERT INTO tbl08SummaryGB (ValueType, ValueID) SELECT ValueType, ValueID FROM tbl08SummaryTrad;
-- GtdValueID 1 premium, 2 ADB premium, 3 waiver premium, 4 death benefit.
CREATE TABLE tbl08SummaryTerm (GtdValueID INT, Year_5 TEXT, Year_10 TEXT, Year_20 TEXT, Year_65 TEXT);
INSERT INTO tbl08SummaryTerm (GtdValueID) VALUES (1), (2), (3), (4);
