-- Sample_Datafile2008_Legal.mdb: the law firm sample (run after Sample.sql).
UPDATE [Company] SET [CoName] = 'Sample Law Offices', [CoAddress] = '9 Court Square', [CoCity] = 'Portland', [CoState] = 'OR', [CoZip] = '97204', [CoPhone] = '503-555-0400';
UPDATE [Activity] SET [ActivityDescription] = 'Case Research' WHERE [ActivityID] = 'DES:PLAN';
