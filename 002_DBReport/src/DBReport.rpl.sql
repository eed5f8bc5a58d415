-- The empty settings database DBReport.rpl (an Access file to the code; under the OLE DB stand-in, a SQLite
-- file). The build turns this script into bin/DBReport.rpl with the sqlite3 command-line tool.
CREATE TABLE [Groups] ([Seq] INT, [GroupName] TEXT, [GroupDsc] TEXT);
CREATE TABLE [Report] ([Seq] INT, [GroupName] TEXT, [ReportName] TEXT, [IsDisabled] BIT, [ReportDsc] TEXT, [ReportType] TEXT, [ReportSetting] TEXT);
