-- Records of the sample data files Sample_Datafile2008*.mdb ("Open sample"), run after Schema.sql
-- and NewFile.sql; each sample's own script then names its company. The samples open with the
-- password 'admin' (gf_OpenSampleCompanyFile).
INSERT INTO [MSysPassword] ([Pwd]) VALUES ('admin');

INSERT INTO [Activity] ([ActivityID], [ActivityCode], [ActivitySub], [ActivityDescription], [ActivityBillable], [IsInActive], [AC_BillRate], [AC_CostRate], [LastUpdated]) VALUES
 ('GEN:SICK', 'GEN', 'SICK', 'Sick Leave', 0, 0, 0, 0, '2008-01-02 09:00:00'),
 ('GEN:VAC', 'GEN', 'VAC', 'Vacation', 0, 0, 0, 0, '2008-01-02 09:00:00'),
 ('GEN:HOL', 'GEN', 'HOL', 'Holiday', 0, 0, 0, 0, '2008-01-02 09:00:00'),
 ('GEN:COMP', 'GEN', 'COMP', 'Compensatory Time', 0, 0, 0, 0, '2008-01-02 09:00:00'),
 ('DES:PLAN', 'DES', 'PLAN', 'Planning', -1, 0, 95, 40, '2008-01-02 09:00:00'),
 ('ADM:MEET', 'ADM', 'MEET', 'Client Meeting', -1, 0, 80, 40, '2008-01-02 09:00:00');
INSERT INTO [ActivityGroupDetail] ([AGDetailID], [ActivityID], [AGID], [LastUpdated]) VALUES
 ('{3b0d5c10-0000-4000-8000-000000000001}', 'GEN:SICK', 'ALL', '2008-01-02 09:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000002}', 'GEN:VAC', 'ALL', '2008-01-02 09:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000003}', 'GEN:HOL', 'ALL', '2008-01-02 09:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000004}', 'GEN:COMP', 'ALL', '2008-01-02 09:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000005}', 'DES:PLAN', 'ALL', '2008-01-02 09:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000006}', 'ADM:MEET', 'ALL', '2008-01-02 09:00:00');

INSERT INTO [Expense] ([ExpID], [ExpCode], [ExpSub], [ExpDescription], [ExpBillable], [isInActive], [ExpCost], [ExpMarkup], [Reimbursable], [LastUpdated]) VALUES
 ('GEN:MISC', 'GEN', 'MISC', 'General', -1, 0, 0, 0, 0, '2008-01-02 09:00:00'),
 ('TRV:MILE', 'TRV', 'MILE', 'Mileage', -1, 0, 0.5, 10, -1, '2008-01-02 09:00:00');
INSERT INTO [ExpenseGroupDetail] ([XGDetailID], [ExpID], [XGID], [LastUpdated]) VALUES
 ('{3b0d5c10-0000-4000-8000-000000000011}', 'GEN:MISC', 'ALL', '2008-01-02 09:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000012}', 'TRV:MILE', 'ALL', '2008-01-02 09:00:00');

INSERT INTO [Employee] ([EmployeeID], [EmpFName], [EmpLName], [EmpTitle], [Status], [EmpBillRate], [EmpCostRate], [BQUser], [IsSub], [EmpDateHired], [LastUpdated]) VALUES
 ('JDOE', 'Jane', 'Doe', 'Principal', 'Active', 120, 55, -1, 0, '2005-03-01 00:00:00', '2008-01-02 09:00:00'),
 ('PRINTCO', 'Print', 'Shop', 'Vendor', 'Active', 0, 0, 0, -1, '2006-06-01 00:00:00', '2008-01-02 09:00:00');
INSERT INTO [EmployeeGroupDetail] ([EGDetailID], [EmployeeID], [EGID], [LastUpdated]) VALUES
 ('{3b0d5c10-0000-4000-8000-000000000021}', 'JDOE', 'ALL', '2008-01-02 09:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000022}', 'PRINTCO', 'ALL V', '2008-01-02 09:00:00');

INSERT INTO [TermsTable] ([TermID], [Name], [GraceDays], [LastUpdated]) VALUES
 ('{3b0d5c10-0000-4000-8000-000000000031}', 'Net 30', 30, '2008-01-02 09:00:00');

INSERT INTO [Client] ([ClientID], [ClientCompany], [ClientFName], [ClientLName], [ClientStreet], [ClientCity], [ClientState], [ClientZip], [ClientMainPhone], [ClientEmail], [Status], [EmployeeID], [TermID], [ClientSince], [MainServiceTax], [MainExpenseTax], [NoTax], [LastUpdated]) VALUES
 ('HARBOR', 'Harbor Holdings', 'Tom', 'Reed', '12 Pier Road', 'Portland', 'OR', '97201', '503-555-0101', 'treed@example.com', 'Active', 'JDOE', '{3b0d5c10-0000-4000-8000-000000000031}', '2007-02-01 00:00:00', 0, 0, 0, '2008-01-02 09:00:00'),
 ('MAPLE', 'Maple Street Partners', 'Ann', 'Cole', '400 Maple Street', 'Salem', 'OR', '97301', '503-555-0177', 'acole@example.com', 'Active', 'JDOE', '{3b0d5c10-0000-4000-8000-000000000031}', '2007-09-15 00:00:00', 0, 0, 0, '2008-01-02 09:00:00');
INSERT INTO [ClientContact] ([CliConID], [ClientID], [CliConFName], [CliConLName], [CliConWPhone], [CliConEmail], [CliConMain], [Status], [LastUpdated]) VALUES
 ('TREED', 'HARBOR', 'Tom', 'Reed', '503-555-0101', 'treed@example.com', -1, 'Active', '2008-01-02 09:00:00');
INSERT INTO [ClientGroupDetail] ([CGDetailID], [ClientID], [CGID], [LastUpdated]) VALUES
 ('{3b0d5c10-0000-4000-8000-000000000041}', 'HARBOR', 'ALL', '2008-01-02 09:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000042}', 'MAPLE', 'ALL', '2008-01-02 09:00:00');

INSERT INTO [Project] ([ProjectID], [ClientID], [ProjectCode], [ProjectName], [ProjectStatus], [EmployeeID], [ProjectStartDate], [ProjectConType], [ProjectConAmt], [ProjectServAmt], [ProjectExpAmt], [ProjectInvoiceType], [TermID], [NoTax], [ProjectIsPhase], [LastUpdated]) VALUES
 ('HARBOR:001', 'HARBOR', '001', 'Office Renovation', 'Active', 'JDOE', '2008-01-07 00:00:00', 'Hourly', 12000, 10000, 2000, 'Standard', '{3b0d5c10-0000-4000-8000-000000000031}', 0, 0, '2008-01-02 09:00:00'),
 ('MAPLE:001', 'MAPLE', '001', 'Site Study', 'Active', 'JDOE', '2008-02-04 00:00:00', 'Hourly', 5000, 4500, 500, 'Standard', '{3b0d5c10-0000-4000-8000-000000000031}', 0, 0, '2008-01-02 09:00:00');
INSERT INTO [ProjectGroupDetail] ([PGDetailID], [ProjectID], [PGID], [LastUpdated]) VALUES
 ('{3b0d5c10-0000-4000-8000-000000000051}', 'HARBOR:001', 'ALL', '2008-01-02 09:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000052}', 'MAPLE:001', 'ALL', '2008-01-02 09:00:00');

INSERT INTO [TimeEntry] ([TEID], [TEDate], [EmployeeID], [ProjectID], [ActivityID], [TEDescription], [TEHours], [aHours], [TECostRate], [TEBillRate], [TEBill], [TEBillStatus], [TEPosted], [TEOT], [TECompTime], [TEXtraWork], [TEMemoExists], [isSub], [WUD], [ApprovalStatus], [LastUpdated]) VALUES
 ('{3b0d5c10-0000-4000-8000-000000000061}', '2008-01-08 00:00:00', 'JDOE', 'HARBOR:001', 'DES:PLAN', 'Floor plan draft', 4, 4, 55, 120, -1, 'N', 0, 0, 0, 0, 0, 0, 1, 1, '2008-01-08 17:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000062}', '2008-01-09 00:00:00', 'JDOE', 'HARBOR:001', 'ADM:MEET', 'Review with client', 1.5, 1.5, 55, 120, -1, 'N', 0, 0, 0, 0, 0, 0, 1, 1, '2008-01-09 17:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000063}', '2008-02-05 00:00:00', 'JDOE', 'MAPLE:001', 'DES:PLAN', 'Site survey', 6, 6, 55, 120, -1, 'N', 0, 0, 0, 0, 0, 0, 1, 1, '2008-02-05 17:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000064}', '2008-02-06 00:00:00', 'JDOE', 'MAPLE:001', 'GEN:SICK', 'Sick day', 8, 8, 55, 0, 0, 'N', 0, 0, 0, 0, 0, 0, 1, 1, '2008-02-06 17:00:00');

INSERT INTO [ExpenseLog] ([ELID], [ELDate], [EmployeeID], [ProjectID], [ExpID], [ELDescription], [ELUnits], [ELCost], [ELMarkup], [ELChgAmt], [ELBillable], [ELBilled], [ELPosted], [ELPaid], [Reimbursable], [IsProduct], [isSub], [ELMemoFlag], [ELTaxFlag], [WUD], [ApprovalStatus], [LastUpdated]) VALUES
 ('{3b0d5c10-0000-4000-8000-000000000071}', '2008-01-09 00:00:00', 'JDOE', 'HARBOR:001', 'TRV:MILE', 'Drive to site', 40, 0.5, 10, 22, -1, 'N', 0, 0, -1, 0, 0, 0, 0, 1, 1, '2008-01-09 17:00:00'),
 ('{3b0d5c10-0000-4000-8000-000000000072}', '2008-02-05 00:00:00', 'PRINTCO', 'MAPLE:001', 'GEN:MISC', 'Plan prints', 1, 75, 0, 75, -1, 'N', 0, 0, 0, 0, -1, 0, 0, 1, 1, '2008-02-05 17:00:00');

INSERT INTO [Payment] ([PayID], [ClientID], [PayDate], [PayAmt], [PayMethod], [PayRef], [PayMemo], [PayRetainer], [PayEnteredBy], [LastUpdated]) VALUES
 ('{3b0d5c10-0000-4000-8000-000000000081}', 'HARBOR', '2008-01-15 00:00:00', 1000, 'C', '1042', 'Retainer', -1, 'JDOE', '2008-01-15 10:00:00');

INSERT INTO [CurrencyMultiplier] ([CurrencyID], [Country], [CurrentMultiplier], [CurrencySymbol], [DecimalChar], [SeparatorChar], [LastUpdated]) VALUES
 ('{3b0d5c10-0000-4000-8000-000000000091}', 'United States', 1, '$', '.', ',', '2008-01-02 09:00:00');
INSERT INTO [AccountTypeList] ([AccountTypeID], [AccountTypeName]) VALUES (1, 'Bank'), (10, 'Income'), (12, 'Expense');
