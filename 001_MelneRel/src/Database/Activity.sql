-- Activity.cdb: the template file beside the program that a new data file is seeded from
-- (importActivityCodes, fp_ImportCurrencyMultipliers, fp_ImportChartOfAccounts, gp_ImportReportList)
-- and that gp_RepairOtherTables reloads EmpSecurityTemplate from. Made at build time from this script.
CREATE TABLE [ActivityBank] (
  [Code] TEXT(15) COLLATE NOCASE,
  [Sub] TEXT(15) COLLATE NOCASE,
  [ActivityDescription] TEXT(255) COLLATE NOCASE,
  [Billable] YESNO,
  PRIMARY KEY ([Code], [Sub])
);
CREATE TABLE [CurrencyBank] (
  [Country] TEXT(64) COLLATE NOCASE PRIMARY KEY,
  [CurrentMultiplier] SINGLE,
  [CurrencySymbol] TEXT(4) COLLATE NOCASE,
  [DecimalChar] TEXT(1) COLLATE NOCASE,
  [SeparatorChar] TEXT(1) COLLATE NOCASE
);
CREATE TABLE [ChartOfAccounts] (
  [AccountTypeID] SHORT PRIMARY KEY,
  [AccountTypeName] TEXT(50) COLLATE NOCASE
);
CREATE TABLE [ReportList] (
  [ReportID] GUID COLLATE NOCASE PRIMARY KEY,
  [ReportName] TEXT(100) COLLATE NOCASE,
  [ReportFileName] TEXT(255) COLLATE NOCASE,
  [isSystemReport] SHORT,
  [ReportGroup] TEXT(50) COLLATE NOCASE,
  [LastUpdated] DATETIME
);
CREATE TABLE [EmpSecurityTemplate] (
  [ModuleID] SHORT,
  [SettingName] TEXT(50) COLLATE NOCASE,
  [Settings] TEXT(255) COLLATE NOCASE,
  PRIMARY KEY ([ModuleID], [SettingName])
);

INSERT INTO [ActivityBank] VALUES ('GEN', 'SICK', 'Sick Leave', 0);
INSERT INTO [ActivityBank] VALUES ('GEN', 'VAC', 'Vacation', 0);
INSERT INTO [ActivityBank] VALUES ('GEN', 'HOL', 'Holiday', 0);
INSERT INTO [ActivityBank] VALUES ('GEN', 'COMP', 'Compensatory Time', 0);
INSERT INTO [ActivityBank] VALUES ('GEN', 'MISC', 'General', -1);
INSERT INTO [ActivityBank] VALUES ('ADM', 'MEET', 'Meeting', -1);

INSERT INTO [CurrencyBank] VALUES ('United States', 1, '$', '.', ',');
INSERT INTO [CurrencyBank] VALUES ('Canada', 1, '$', '.', ',');
INSERT INTO [CurrencyBank] VALUES ('United Kingdom', 1, '£', '.', ',');
INSERT INTO [CurrencyBank] VALUES ('European Union', 1, '€', ',', '.');
INSERT INTO [CurrencyBank] VALUES ('Australia', 1, '$', '.', ',');
INSERT INTO [CurrencyBank] VALUES ('India', 1, 'Rs', '.', ',');

INSERT INTO [ChartOfAccounts] VALUES (1, 'Bank');
INSERT INTO [ChartOfAccounts] VALUES (2, 'Accounts Receivable');
INSERT INTO [ChartOfAccounts] VALUES (3, 'Other Current Asset');
INSERT INTO [ChartOfAccounts] VALUES (4, 'Fixed Asset');
INSERT INTO [ChartOfAccounts] VALUES (5, 'Accounts Payable');
INSERT INTO [ChartOfAccounts] VALUES (6, 'Credit Card');
INSERT INTO [ChartOfAccounts] VALUES (7, 'Other Current Liability');
INSERT INTO [ChartOfAccounts] VALUES (8, 'Long Term Liability');
INSERT INTO [ChartOfAccounts] VALUES (9, 'Equity');
INSERT INTO [ChartOfAccounts] VALUES (10, 'Income');
INSERT INTO [ChartOfAccounts] VALUES (11, 'Cost of Goods Sold');
INSERT INTO [ChartOfAccounts] VALUES (12, 'Expense');
INSERT INTO [ChartOfAccounts] VALUES (13, 'Other Income');
INSERT INTO [ChartOfAccounts] VALUES (14, 'Other Expense');

INSERT INTO [ReportList] VALUES ('{6f1c2a01-0000-4000-8000-000000000001}', 'Invoice', 'Invoice.rpt', -1, 'Invoices', '2008-01-01 00:00:00');
INSERT INTO [ReportList] VALUES ('{6f1c2a01-0000-4000-8000-000000000002}', 'Retainer Invoice', 'Retainer Invoice.rpt', -1, 'Invoices', '2008-01-01 00:00:00');
INSERT INTO [ReportList] VALUES ('{6f1c2a01-0000-4000-8000-000000000003}', 'Aging', 'Aging.rpt', -1, 'Accounts Receivable', '2008-01-01 00:00:00');
INSERT INTO [ReportList] VALUES ('{6f1c2a01-0000-4000-8000-000000000004}', 'Client Contact List', 'Client Contact List.rpt', -1, 'Clients', '2008-01-01 00:00:00');
INSERT INTO [ReportList] VALUES ('{6f1c2a01-0000-4000-8000-000000000005}', 'Project Control', 'Project Control.rpt', -1, 'Projects', '2008-01-01 00:00:00');
INSERT INTO [ReportList] VALUES ('{6f1c2a01-0000-4000-8000-000000000006}', 'Employee Control', 'Employee Control.rpt', -1, 'Employees', '2008-01-01 00:00:00');
