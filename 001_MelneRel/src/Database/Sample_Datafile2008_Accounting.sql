-- Sample_Datafile2008_Accounting.mdb: the accounting firm sample (run after Sample.sql).
UPDATE [Company] SET [CoName] = 'Sample Accounting Group', [CoAddress] = '220 Ledger Avenue', [CoCity] = 'Portland', [CoState] = 'OR', [CoZip] = '97205', [CoPhone] = '503-555-0200';
UPDATE [Activity] SET [ActivityDescription] = 'Tax Planning' WHERE [ActivityID] = 'DES:PLAN';
