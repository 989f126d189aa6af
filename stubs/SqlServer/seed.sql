-- Seed of the PP database for the SQL Server stand-in (SQLite): the PP application owns this database;
-- these are the tables ServerTool reads and writes, in their plainest form, with a few rows.
CREATE TABLE Settings (Name TEXT PRIMARY KEY, Value TEXT);
INSERT INTO Settings (Name, Value) VALUES
  ('DBVersion', '2.10'), ('ClientCode', 'DEMO01'), ('ClientName', 'Demo Smash Repairs'), ('SubscriptionKey', 'DEMO-KEY-0001'),
  ('Workstations', '5'), ('ImagePlus', 'True'), ('SMSReplies', 'True'), ('TrackPlus', 'True'),
  ('QuotingSoftware', ''), ('QuotingSoftwareImagePath', ''), ('Message', 'Server maintenance tonight');

CREATE TABLE LoggedOn (Workstation TEXT, UserName TEXT, LoggedOnAt TEXT);
INSERT INTO LoggedOn VALUES ('FRONT-DESK', 'anna', datetime('now', 'localtime', '-2 hours')), ('WORKSHOP-1', 'ben', datetime('now', 'localtime', '-30 minutes'));

CREATE TABLE SyncTemp (Id INTEGER);

CREATE TABLE SmsReplies (ReplyId TEXT PRIMARY KEY, FromNumber TEXT, Message TEXT, ReceivedAt TEXT);

CREATE TABLE Jobs (JobId INTEGER PRIMARY KEY, JobNumber TEXT, Customer TEXT, Rego TEXT, Status TEXT, Modified TEXT);
INSERT INTO Jobs VALUES
  (1, 'J1001', 'Carol White', 'ABC123', 'In Progress', datetime('now', 'localtime', '-7 days')),
  (2, 'J1002', 'David Green', 'XYZ789', 'Awaiting Parts', datetime('now', 'localtime', '-20 days')),
  (3, 'J1003', 'Erin Black', 'DEF456', 'Completed', datetime('now', 'localtime', '-2 months')),
  (4, 'J1004', 'Frank Brown', 'GHI321', 'Completed', datetime('now', 'localtime', '-4 months')),
  (5, 'J1005', 'Grace Gray', 'JKL654', 'Invoiced', datetime('now', 'localtime', '-8 months'));
