-- Rows a new data file holds (run after Schema.sql by gf_CreateAccessDatabase).
-- Miscellaneous: the file version the program accepts (fp_checkValidDB) and the last invoice number (its number part in braces, as the billing review reads it).
INSERT INTO [Miscellaneous] ([VersionNum], [LastInvNum]) VALUES ('9.00', '{1000}');

-- The company row, filled in by the company wizard and the Company screen.
INSERT INTO [Company] ([CoName], [CoAddress], [CoAddress2], [CoCity], [CoState], [CoZip], [CoEmail], [CoPhone], [CoFax], [MainServiceTax], [MainExpenseTax])
VALUES ('', '', '', '', '', '', '', '', '', 0, 0);

-- One licence row per edition (gf_CheckLicensing reads BQ08E, BQ08P, BQ08B, BQ08L): the Company
-- screen's licence grid shows them with the product code locked and takes the key typed in.
INSERT INTO [BQLicense] ([ProductCode], [LicKey], [NumofUsers]) VALUES ('BQ08E', '', 0);
INSERT INTO [BQLicense] ([ProductCode], [LicKey], [NumofUsers]) VALUES ('BQ08P', '', 0);
INSERT INTO [BQLicense] ([ProductCode], [LicKey], [NumofUsers]) VALUES ('BQ08B', '', 0);
INSERT INTO [BQLicense] ([ProductCode], [LicKey], [NumofUsers]) VALUES ('BQ08L', '', 0);

-- The 'ALL' groups that take every new activity, expense, employee, vendor, client and project
-- (gp_UpdateGroupTables adds the detail rows of groups with IncludesAll = -1).
INSERT INTO [ActivityGroup] ([AGID], [AGDesc], [IncludesAll], [IsInActive]) VALUES ('ALL', 'All Activities', -1, 0);
INSERT INTO [ExpenseGroup] ([XGID], [XGName], [IncludesAll], [isInactive]) VALUES ('ALL', 'All Expenses', -1, 0);
INSERT INTO [EmployeeGroup] ([EGID], [EGName], [IncludesAll], [IsInActive], [IsVendorGroup]) VALUES ('ALL', 'All Employees', -1, 0, 0);
INSERT INTO [EmployeeGroup] ([EGID], [EGName], [IncludesAll], [IsInActive], [IsVendorGroup]) VALUES ('ALL V', 'All Vendors', -1, 0, -1);
INSERT INTO [ClientGroup] ([CGID], [CGName], [IncludesAll], [IsInActive]) VALUES ('ALL', 'All Clients', -1, 0);
INSERT INTO [ProjectGroup] ([PGID], [PGName], [IncludesAll], [IsInActive]) VALUES ('ALL', 'All Projects', -1, 0);
