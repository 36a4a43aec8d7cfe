-- Sample_Datafile2008_Consulting.mdb: the consulting firm sample (run after Sample.sql).
UPDATE [Company] SET [CoName] = 'Sample Consulting Services', [CoAddress] = '35 Harbor Way', [CoCity] = 'Portland', [CoState] = 'OR', [CoZip] = '97209', [CoPhone] = '503-555-0300';
UPDATE [Activity] SET [ActivityDescription] = 'Strategy Planning' WHERE [ActivityID] = 'DES:PLAN';
