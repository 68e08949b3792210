-- QualelixMaster of the SQL Server stand-in: the companies, each on this stand-in (@server).
CREATE TABLE Company (CompanyName nvarchar(50), ComputerName nvarchar(50), DataSource nvarchar(50), ServerInstanceName nvarchar(50));
INSERT INTO Company VALUES ('Demo Security Company', @server, 'DemoSecurity', '');
INSERT INTO Company VALUES ('Sandbox', 'SANDBOX-HOST', 'Sandbox', @server);
