-- Brings a PP database from 2.11 to 2.12: the job an SMS reply belongs to
ALTER TABLE SmsReplies ADD JobNumber NVARCHAR(20) NULL;
UPDATE Settings SET Value = '2.12' WHERE Name = 'DBVersion';
