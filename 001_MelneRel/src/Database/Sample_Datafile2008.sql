-- Sample_Datafile2008.mdb: the architectural and engineering sample (run after Sample.sql).
UPDATE [Company] SET [CoName] = 'Sample Architects & Engineers', [CoAddress] = '100 Main Street', [CoCity] = 'Portland', [CoState] = 'OR', [CoZip] = '97204', [CoPhone] = '503-555-0100';
