-- Brings a PP database from 2.10 to 2.11: a notes column on jobs
ALTER TABLE Jobs ADD Notes NVARCHAR(200) NULL;
UPDATE Settings SET Value = '2.11' WHERE Name = 'DBVersion';
