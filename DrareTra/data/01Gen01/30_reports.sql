-- The effective date the report footer shows for each program version (ReportPresenter.GetEffectiveDate
-- reads the row whose Version is BraviTor's assembly version).
INSERT INTO tbl00VersionDoc (Version, EffectiveDate) VALUES ('1.0.0.0', '2026-08-01');
