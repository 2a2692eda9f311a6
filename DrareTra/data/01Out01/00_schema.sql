-- Output database (01Out01). tbl08rptLookup: one row for each report type, page and VarID;
-- modOutput.LookupVar writes Value (through Format, UCase, LCase when set) and UpdateTable merges
-- it into the page templates (30_reports.sql).
CREATE TABLE tbl08rptLookup (ReportType INTEGER, PageID INTEGER, VarID INTEGER, Value TEXT, Format TEXT, UCase BOOLEAN, LCase BOOLEAN);
