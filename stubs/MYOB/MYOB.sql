-- Stand-in for a MYOB company file as MYOB's ODBC driver shows it (MYOB itself, its ODBC driver
-- and company files can't be had here). This script makes a SQLite file with the MYOB tables that
-- BQMYOBIntegration90 reads and writes; Debian's SQLite ODBC driver, registered under the MYOB
-- driver names (odbcinst.ini beside this file), serves it over ODBC. What is written to an
-- Import_... table is taken into the matching MYOB table by a trigger, as MYOB's import would:
-- cards, jobs, activities and items are added (or updated when their ID is already there), a sale
-- line joins the sale last imported when the invoice number and customer are the same and starts
-- a new sale otherwise, a receipt pays its invoice. An import MYOB would refuse (unknown customer,
-- account, activity or invoice; no name) is refused with an error. Dates in import rows may be
-- yyyy-mm-dd or month/day/year text.

-- Cards: customers, suppliers and employees share one numbering (CardRecordID); a card's
-- CustomerID / SupplierID / EmployeeID is its CardRecordID.
CREATE TABLE Cards (CardRecordID INTEGER PRIMARY KEY AUTOINCREMENT, CardTypeID TEXT NOT NULL,
  CardIdentification TEXT NOT NULL DEFAULT '*None', Name TEXT NOT NULL, LastName TEXT NOT NULL,
  FirstName TEXT NOT NULL DEFAULT '', IsIndividual TEXT NOT NULL DEFAULT 'N', IsInactive TEXT NOT NULL DEFAULT 'N',
  Phone1 TEXT, Email TEXT, Notes TEXT);
CREATE VIEW Customers AS SELECT CardRecordID AS CustomerID, * FROM Cards WHERE CardTypeID = 'C';
CREATE VIEW Suppliers AS SELECT CardRecordID AS SupplierID, * FROM Cards WHERE CardTypeID = 'S';
CREATE VIEW Employees AS SELECT CardRecordID AS EmployeeID, * FROM Cards WHERE CardTypeID = 'E';

CREATE TABLE Accounts (AccountID INTEGER PRIMARY KEY AUTOINCREMENT, AccountNumber TEXT NOT NULL UNIQUE,
  AccountName TEXT NOT NULL, AccountClassificationID TEXT NOT NULL, AccountTypeID TEXT NOT NULL DEFAULT 'D',
  SubAccountClassificationID TEXT, OpeningAccountBalance REAL NOT NULL DEFAULT 0, IsInactive TEXT NOT NULL DEFAULT 'N');
CREATE TABLE SubAccountTypes (SubAccountTypeID TEXT PRIMARY KEY, Description TEXT NOT NULL);
CREATE TABLE TaxCodes (TaxCodeID INTEGER PRIMARY KEY AUTOINCREMENT, TaxCode TEXT NOT NULL UNIQUE,
  TaxCodeDescription TEXT, TaxCodeTypeID TEXT, TaxPercentageRate REAL NOT NULL DEFAULT 0);
CREATE TABLE PaymentMethods (PaymentMethodID INTEGER PRIMARY KEY AUTOINCREMENT, PaymentMethod TEXT NOT NULL);
CREATE TABLE DataFileInformation (CompanyName TEXT, LockPeriodDate DATE);

CREATE TABLE Jobs (JobID INTEGER PRIMARY KEY AUTOINCREMENT, JobNumber TEXT NOT NULL, JobName TEXT,
  Description TEXT, StartDate DATE, CustomerID INTEGER NOT NULL DEFAULT 0, IsHeader TEXT NOT NULL DEFAULT 'N',
  IsInactive TEXT NOT NULL DEFAULT 'N');
CREATE TABLE Activities (ActivityID INTEGER PRIMARY KEY AUTOINCREMENT, ActivityNumber TEXT NOT NULL,
  ActivityName TEXT, ActivityDescription TEXT, ActivityTypeID TEXT NOT NULL DEFAULT 'H', UnitOfMeasure TEXT,
  IsChargeable TEXT NOT NULL DEFAULT 'Y', Rate REAL NOT NULL DEFAULT 0, IncomeAccountID INTEGER, TaxCodeID INTEGER,
  IsInactive TEXT NOT NULL DEFAULT 'N');
CREATE TABLE Items (ItemID INTEGER PRIMARY KEY AUTOINCREMENT, ItemNumber TEXT NOT NULL, ItemName TEXT,
  ItemDescription TEXT, ItemIsBought TEXT NOT NULL DEFAULT 'N', ItemIsSold TEXT NOT NULL DEFAULT 'N',
  StandardCost REAL NOT NULL DEFAULT 0, ExpenseAccountID INTEGER, IncomeAccountID INTEGER, TaxCodeID INTEGER,
  IsInactive TEXT NOT NULL DEFAULT 'N');
CREATE TABLE ActivitySlips (ActivitySlipID INTEGER PRIMARY KEY AUTOINCREMENT, SlipDate DATE,
  EmployeeCardID INTEGER NOT NULL, ActivityID INTEGER NOT NULL, CustomerID INTEGER NOT NULL DEFAULT 0,
  JobID INTEGER NOT NULL DEFAULT 0, Units REAL NOT NULL DEFAULT 0, Rate REAL NOT NULL DEFAULT 0, Notes TEXT);

CREATE TABLE Sales (SaleID INTEGER PRIMARY KEY AUTOINCREMENT, CardRecordID INTEGER NOT NULL, InvoiceNumber TEXT,
  InvoiceDate DATE, InvoiceStatusID TEXT NOT NULL DEFAULT 'O', InvoiceTypeID TEXT NOT NULL DEFAULT 'M', Memo TEXT,
  TotalLines REAL NOT NULL DEFAULT 0, TotalTax REAL NOT NULL DEFAULT 0, TaxInclusiveFreight REAL NOT NULL DEFAULT 0,
  TotalDiscounts REAL NOT NULL DEFAULT 0, TotalPaid REAL NOT NULL DEFAULT 0, TotalCredits REAL NOT NULL DEFAULT 0,
  OutstandingBalance REAL NOT NULL DEFAULT 0);
CREATE TABLE MiscSaleLines (SaleLineID INTEGER PRIMARY KEY AUTOINCREMENT, SaleID INTEGER NOT NULL,
  LineNumber INTEGER NOT NULL, Description TEXT, TaxExclusiveAmount REAL NOT NULL DEFAULT 0,
  TaxInclusiveAmount REAL NOT NULL DEFAULT 0, TaxBasisAmountIsInclusive TEXT NOT NULL DEFAULT 'N',
  JobID INTEGER NOT NULL DEFAULT 0, AccountID INTEGER, TaxCodeID INTEGER);
CREATE VIEW SaleLinesAll AS SELECT * FROM MiscSaleLines;
CREATE TABLE CustomerPayments (CustomerPaymentID INTEGER PRIMARY KEY AUTOINCREMENT, CardRecordID INTEGER NOT NULL,
  CustomerPaymentNumber TEXT, TransactionDate DATE, Memo TEXT, MethodOfPaymentID INTEGER, PaymentCardNumber TEXT,
  DepositAccountID INTEGER, TotalCustomerPayment REAL NOT NULL DEFAULT 0);
CREATE TABLE CustomerPaymentLines (CustomerPaymentLineID INTEGER PRIMARY KEY AUTOINCREMENT,
  CustomerPaymentID INTEGER NOT NULL, SaleID INTEGER, AmountApplied REAL NOT NULL DEFAULT 0);

-- A sale's totals, balance and status follow its lines and the payments applied to it:
-- O open, C closed (paid), CR credit (paid more than owed).
CREATE VIEW SaleTotals AS SELECT s.SaleID,
  IFNULL((SELECT SUM(TaxExclusiveAmount) FROM MiscSaleLines l WHERE l.SaleID = s.SaleID), 0) AS TotalLines,
  IFNULL((SELECT SUM(TaxInclusiveAmount - TaxExclusiveAmount) FROM MiscSaleLines l WHERE l.SaleID = s.SaleID), 0) AS TotalTax,
  IFNULL((SELECT SUM(AmountApplied) FROM CustomerPaymentLines p WHERE p.SaleID = s.SaleID), 0) AS TotalPaid
  FROM Sales s;
CREATE TRIGGER MiscSaleLines_Totals AFTER INSERT ON MiscSaleLines BEGIN
  UPDATE Sales SET TotalLines = (SELECT TotalLines FROM SaleTotals t WHERE t.SaleID = Sales.SaleID),
    TotalTax = (SELECT TotalTax FROM SaleTotals t WHERE t.SaleID = Sales.SaleID) WHERE SaleID = NEW.SaleID;
  UPDATE Sales SET OutstandingBalance = ROUND(TotalLines + TotalTax + TaxInclusiveFreight - TotalDiscounts - TotalPaid - TotalCredits, 2) WHERE SaleID = NEW.SaleID;
  UPDATE Sales SET InvoiceStatusID = CASE WHEN OutstandingBalance < 0 THEN 'CR' WHEN OutstandingBalance = 0 THEN 'C' ELSE 'O' END
    WHERE SaleID = NEW.SaleID AND InvoiceStatusID <> 'OR';
END;
CREATE TRIGGER CustomerPaymentLines_Totals AFTER INSERT ON CustomerPaymentLines BEGIN
  UPDATE Sales SET TotalPaid = (SELECT TotalPaid FROM SaleTotals t WHERE t.SaleID = Sales.SaleID) WHERE SaleID = NEW.SaleID;
  UPDATE Sales SET OutstandingBalance = ROUND(TotalLines + TotalTax + TaxInclusiveFreight - TotalDiscounts - TotalPaid - TotalCredits, 2) WHERE SaleID = NEW.SaleID;
  UPDATE Sales SET InvoiceStatusID = CASE WHEN OutstandingBalance < 0 THEN 'CR' WHEN OutstandingBalance = 0 THEN 'C' ELSE 'O' END
    WHERE SaleID = NEW.SaleID AND InvoiceStatusID <> 'OR';
END;

-- Import tables.
CREATE TABLE Import_Customer_Cards (CoLastName TEXT, FirstName TEXT, CardID TEXT, Phone1 TEXT, Email TEXT, Notes TEXT);
CREATE TABLE Import_Supplier_Cards (CoLastName TEXT, FirstName TEXT, CardID TEXT, Phone1 TEXT, Email TEXT, Notes TEXT);
CREATE TABLE Import_Employee_Cards (CoLastName TEXT, FirstName TEXT, CardID TEXT, Phone1 TEXT, Email TEXT, Notes TEXT);
CREATE TABLE Import_Jobs (JobNumber TEXT, JobName TEXT, Description TEXT, StartDate DATE, CustomerCoLastName TEXT, CustomerFirstName TEXT);
CREATE TABLE Import_Activities (ActivityID TEXT, ActivityName TEXT, Description TEXT, ActivityType TEXT, UnitOfMeasure TEXT,
  Status TEXT, Rate REAL, IncomeAccount TEXT, TaxCode TEXT, Inactive TEXT);
CREATE TABLE Import_Items (ItemNumber TEXT, ItemName TEXT, Description TEXT, Buy TEXT, Sell TEXT, ExpenseAccount TEXT,
  IncomeAccount TEXT, StandardCost REAL, TaxCodeWhenBought TEXT, Inactive TEXT);
CREATE TABLE Import_Activity_Slips (EmployeeCoLastName TEXT, EmployeeFirstName TEXT, SlipDate DATE, ActivityID TEXT,
  CustomerCoLastName TEXT, CustomerFirstName TEXT, Job TEXT, Units REAL, Rate REAL, Notes TEXT);
CREATE TABLE Import_Miscellaneous_Sales (FirstName TEXT, CoLastName TEXT, InvoiceNumber TEXT, SaleDate TEXT, Job TEXT,
  Memo TEXT, SaleStatus TEXT, Description TEXT, AmountPaid REAL, PaymentMethod TEXT, IncTaxAmount REAL, ExTaxAmount REAL,
  TaxCode TEXT, GSTAmount REAL, AccountNumber TEXT);
CREATE TABLE Import_Receive_Payments (FirstName TEXT, CoLastName TEXT, DepositAccount TEXT, ReceiptDate TEXT,
  AmountApplied REAL, PaymentMethod TEXT, Memo TEXT, CustomersNumber TEXT, InvoiceNumber TEXT);
CREATE TABLE Import_Accounts (AccountNumber TEXT, AccountName TEXT, AccountType TEXT, InactiveAccount TEXT,
  Description TEXT, Balance REAL);

-- Cards: a row naming a Card ID already on file updates that card; any other row adds one.
CREATE TRIGGER Import_Customer_Cards_Check BEFORE INSERT ON Import_Customer_Cards
  WHEN IFNULL(NEW.CoLastName, '') = '' BEGIN SELECT RAISE(ABORT, 'Co./Last Name is required'); END;
CREATE TRIGGER Import_Customer_Cards_Take AFTER INSERT ON Import_Customer_Cards BEGIN
  UPDATE Cards SET LastName = NEW.CoLastName, FirstName = IFNULL(NEW.FirstName, ''),
    Name = CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN NEW.CoLastName ELSE NEW.CoLastName || ', ' || NEW.FirstName END,
    IsIndividual = CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN 'N' ELSE 'Y' END,
    Phone1 = NEW.Phone1, Email = NEW.Email, Notes = NEW.Notes
    WHERE CardTypeID = 'C' AND CardIdentification = NEW.CardID;
  INSERT INTO Cards (CardTypeID, CardIdentification, Name, LastName, FirstName, IsIndividual, Phone1, Email, Notes)
    SELECT 'C', IFNULL(NEW.CardID, '*None'),
      CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN NEW.CoLastName ELSE NEW.CoLastName || ', ' || NEW.FirstName END,
      NEW.CoLastName, IFNULL(NEW.FirstName, ''), CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN 'N' ELSE 'Y' END,
      NEW.Phone1, NEW.Email, NEW.Notes
    WHERE NOT EXISTS (SELECT 1 FROM Cards WHERE CardTypeID = 'C' AND CardIdentification = NEW.CardID);
END;
CREATE TRIGGER Import_Supplier_Cards_Check BEFORE INSERT ON Import_Supplier_Cards
  WHEN IFNULL(NEW.CoLastName, '') = '' BEGIN SELECT RAISE(ABORT, 'Co./Last Name is required'); END;
CREATE TRIGGER Import_Supplier_Cards_Take AFTER INSERT ON Import_Supplier_Cards BEGIN
  UPDATE Cards SET LastName = NEW.CoLastName, FirstName = IFNULL(NEW.FirstName, ''),
    Name = CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN NEW.CoLastName ELSE NEW.CoLastName || ', ' || NEW.FirstName END,
    IsIndividual = CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN 'N' ELSE 'Y' END,
    Phone1 = NEW.Phone1, Email = NEW.Email, Notes = NEW.Notes
    WHERE CardTypeID = 'S' AND CardIdentification = NEW.CardID;
  INSERT INTO Cards (CardTypeID, CardIdentification, Name, LastName, FirstName, IsIndividual, Phone1, Email, Notes)
    SELECT 'S', IFNULL(NEW.CardID, '*None'),
      CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN NEW.CoLastName ELSE NEW.CoLastName || ', ' || NEW.FirstName END,
      NEW.CoLastName, IFNULL(NEW.FirstName, ''), CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN 'N' ELSE 'Y' END,
      NEW.Phone1, NEW.Email, NEW.Notes
    WHERE NOT EXISTS (SELECT 1 FROM Cards WHERE CardTypeID = 'S' AND CardIdentification = NEW.CardID);
END;
CREATE TRIGGER Import_Employee_Cards_Check BEFORE INSERT ON Import_Employee_Cards
  WHEN IFNULL(NEW.CoLastName, '') = '' BEGIN SELECT RAISE(ABORT, 'Co./Last Name is required'); END;
CREATE TRIGGER Import_Employee_Cards_Take AFTER INSERT ON Import_Employee_Cards BEGIN
  UPDATE Cards SET LastName = NEW.CoLastName, FirstName = IFNULL(NEW.FirstName, ''),
    Name = CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN NEW.CoLastName ELSE NEW.CoLastName || ', ' || NEW.FirstName END,
    IsIndividual = CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN 'N' ELSE 'Y' END,
    Phone1 = NEW.Phone1, Email = NEW.Email, Notes = NEW.Notes
    WHERE CardTypeID = 'E' AND CardIdentification = NEW.CardID;
  INSERT INTO Cards (CardTypeID, CardIdentification, Name, LastName, FirstName, IsIndividual, Phone1, Email, Notes)
    SELECT 'E', IFNULL(NEW.CardID, '*None'),
      CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN NEW.CoLastName ELSE NEW.CoLastName || ', ' || NEW.FirstName END,
      NEW.CoLastName, IFNULL(NEW.FirstName, ''), CASE WHEN IFNULL(NEW.FirstName, '') = '' THEN 'N' ELSE 'Y' END,
      NEW.Phone1, NEW.Email, NEW.Notes
    WHERE NOT EXISTS (SELECT 1 FROM Cards WHERE CardTypeID = 'E' AND CardIdentification = NEW.CardID);
END;

-- Jobs, activities, items: matched on their number.
CREATE TRIGGER Import_Jobs_Take AFTER INSERT ON Import_Jobs BEGIN
  SELECT RAISE(ABORT, 'Job Number is required') WHERE IFNULL(NEW.JobNumber, '') = '';
  UPDATE Jobs SET JobName = NEW.JobName, Description = NEW.Description, StartDate = NEW.StartDate,
    CustomerID = IFNULL((SELECT MAX(CardRecordID) FROM Cards WHERE CardTypeID = 'C' AND LastName = NEW.CustomerCoLastName
      AND FirstName = IFNULL(NEW.CustomerFirstName, '')), 0)
    WHERE JobNumber = NEW.JobNumber;
  INSERT INTO Jobs (JobNumber, JobName, Description, StartDate, CustomerID)
    SELECT NEW.JobNumber, NEW.JobName, NEW.Description, NEW.StartDate,
      IFNULL((SELECT MAX(CardRecordID) FROM Cards WHERE CardTypeID = 'C' AND LastName = NEW.CustomerCoLastName
        AND FirstName = IFNULL(NEW.CustomerFirstName, '')), 0)
    WHERE NOT EXISTS (SELECT 1 FROM Jobs WHERE JobNumber = NEW.JobNumber);
END;
CREATE TRIGGER Import_Activities_Take AFTER INSERT ON Import_Activities BEGIN
  SELECT RAISE(ABORT, 'Activity ID is required') WHERE IFNULL(NEW.ActivityID, '') = '';
  SELECT RAISE(ABORT, 'A chargeable activity needs an income account')
    WHERE NEW.Status = 'C' AND NOT EXISTS (SELECT 1 FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.IncomeAccount, '-', ''));
  UPDATE Activities SET ActivityName = NEW.ActivityName, ActivityDescription = NEW.Description,
    ActivityTypeID = IFNULL(NEW.ActivityType, 'H'), UnitOfMeasure = NEW.UnitOfMeasure, IsChargeable = CASE WHEN NEW.Status = 'C' THEN 'Y' ELSE 'N' END,
    Rate = IFNULL(NEW.Rate, 0), IncomeAccountID = (SELECT AccountID FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.IncomeAccount, '-', '')),
    TaxCodeID = (SELECT TaxCodeID FROM TaxCodes WHERE TaxCode = NEW.TaxCode), IsInactive = IFNULL(NEW.Inactive, 'N')
    WHERE ActivityNumber = NEW.ActivityID;
  INSERT INTO Activities (ActivityNumber, ActivityName, ActivityDescription, ActivityTypeID, UnitOfMeasure, IsChargeable, Rate, IncomeAccountID, TaxCodeID, IsInactive)
    SELECT NEW.ActivityID, NEW.ActivityName, NEW.Description, IFNULL(NEW.ActivityType, 'H'), NEW.UnitOfMeasure,
      CASE WHEN NEW.Status = 'C' THEN 'Y' ELSE 'N' END, IFNULL(NEW.Rate, 0),
      (SELECT AccountID FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.IncomeAccount, '-', '')),
      (SELECT TaxCodeID FROM TaxCodes WHERE TaxCode = NEW.TaxCode), IFNULL(NEW.Inactive, 'N')
    WHERE NOT EXISTS (SELECT 1 FROM Activities WHERE ActivityNumber = NEW.ActivityID);
END;
CREATE TRIGGER Import_Items_Take AFTER INSERT ON Import_Items BEGIN
  SELECT RAISE(ABORT, 'Item Number is required') WHERE IFNULL(NEW.ItemNumber, '') = '';
  SELECT RAISE(ABORT, 'An item bought needs an expense account')
    WHERE NEW.Buy = 'B' AND NOT EXISTS (SELECT 1 FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.ExpenseAccount, '-', ''));
  UPDATE Items SET ItemName = NEW.ItemName, ItemDescription = NEW.Description,
    ItemIsBought = CASE WHEN NEW.Buy = 'B' THEN 'Y' ELSE 'N' END, ItemIsSold = CASE WHEN NEW.Sell = 'S' THEN 'Y' ELSE 'N' END,
    StandardCost = IFNULL(NEW.StandardCost, 0),
    ExpenseAccountID = (SELECT AccountID FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.ExpenseAccount, '-', '')),
    IncomeAccountID = (SELECT AccountID FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.IncomeAccount, '-', '')),
    TaxCodeID = (SELECT TaxCodeID FROM TaxCodes WHERE TaxCode = NEW.TaxCodeWhenBought), IsInactive = IFNULL(NEW.Inactive, 'N')
    WHERE ItemNumber = NEW.ItemNumber;
  INSERT INTO Items (ItemNumber, ItemName, ItemDescription, ItemIsBought, ItemIsSold, StandardCost, ExpenseAccountID, IncomeAccountID, TaxCodeID, IsInactive)
    SELECT NEW.ItemNumber, NEW.ItemName, NEW.Description, CASE WHEN NEW.Buy = 'B' THEN 'Y' ELSE 'N' END,
      CASE WHEN NEW.Sell = 'S' THEN 'Y' ELSE 'N' END, IFNULL(NEW.StandardCost, 0),
      (SELECT AccountID FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.ExpenseAccount, '-', '')),
      (SELECT AccountID FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.IncomeAccount, '-', '')),
      (SELECT TaxCodeID FROM TaxCodes WHERE TaxCode = NEW.TaxCodeWhenBought), IFNULL(NEW.Inactive, 'N')
    WHERE NOT EXISTS (SELECT 1 FROM Items WHERE ItemNumber = NEW.ItemNumber);
END;

-- Activity slips: each row is a new slip of an employee (or supplier) card.
CREATE TRIGGER Import_Activity_Slips_Take AFTER INSERT ON Import_Activity_Slips BEGIN
  SELECT RAISE(ABORT, 'Employee not found') WHERE NOT EXISTS (SELECT 1 FROM Cards WHERE CardTypeID IN ('E', 'S')
    AND LastName = NEW.EmployeeCoLastName AND FirstName = IFNULL(NEW.EmployeeFirstName, ''));
  SELECT RAISE(ABORT, 'Activity not found') WHERE NOT EXISTS (SELECT 1 FROM Activities WHERE ActivityNumber = NEW.ActivityID);
  INSERT INTO ActivitySlips (SlipDate, EmployeeCardID, ActivityID, CustomerID, JobID, Units, Rate, Notes)
    SELECT DATE(CASE WHEN NEW.SlipDate LIKE '%/%/%' THEN printf('%04d-%02d-%02d',
        CAST(SUBSTR(NEW.SlipDate, INSTR(NEW.SlipDate, '/') + INSTR(SUBSTR(NEW.SlipDate, INSTR(NEW.SlipDate, '/') + 1), '/') + 1) AS INTEGER),
        CAST(SUBSTR(NEW.SlipDate, 1, INSTR(NEW.SlipDate, '/') - 1) AS INTEGER),
        CAST(SUBSTR(NEW.SlipDate, INSTR(NEW.SlipDate, '/') + 1, INSTR(SUBSTR(NEW.SlipDate, INSTR(NEW.SlipDate, '/') + 1), '/') - 1) AS INTEGER))
        ELSE NEW.SlipDate END),
      (SELECT MAX(CardRecordID) FROM Cards WHERE CardTypeID IN ('E', 'S') AND LastName = NEW.EmployeeCoLastName AND FirstName = IFNULL(NEW.EmployeeFirstName, '')),
      (SELECT MAX(ActivityID) FROM Activities WHERE ActivityNumber = NEW.ActivityID),
      IFNULL((SELECT MAX(CardRecordID) FROM Cards WHERE CardTypeID = 'C' AND LastName = NEW.CustomerCoLastName AND FirstName = IFNULL(NEW.CustomerFirstName, '')), 0),
      IFNULL((SELECT MAX(JobID) FROM Jobs WHERE JobNumber = NEW.Job), 0), IFNULL(NEW.Units, 0), IFNULL(NEW.Rate, 0), NEW.Notes;
END;

-- Miscellaneous sales: each row is one line. An amount paid is received against the sale.
CREATE TRIGGER Import_Miscellaneous_Sales_Take AFTER INSERT ON Import_Miscellaneous_Sales BEGIN
  SELECT RAISE(ABORT, 'Customer not found') WHERE NOT EXISTS (SELECT 1 FROM Cards WHERE CardTypeID = 'C'
    AND LastName = NEW.CoLastName AND FirstName = IFNULL(NEW.FirstName, ''));
  SELECT RAISE(ABORT, 'Account not found') WHERE NOT EXISTS (SELECT 1 FROM Accounts
    WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.AccountNumber, '-', ''));
  INSERT INTO Sales (CardRecordID, InvoiceNumber, InvoiceDate, InvoiceStatusID, Memo)
    SELECT (SELECT MAX(CardRecordID) FROM Cards WHERE CardTypeID = 'C' AND LastName = NEW.CoLastName AND FirstName = IFNULL(NEW.FirstName, '')),
      NEW.InvoiceNumber,
      DATE(CASE WHEN NEW.SaleDate LIKE '%/%/%' THEN printf('%04d-%02d-%02d',
        CAST(SUBSTR(NEW.SaleDate, INSTR(NEW.SaleDate, '/') + INSTR(SUBSTR(NEW.SaleDate, INSTR(NEW.SaleDate, '/') + 1), '/') + 1) AS INTEGER),
        CAST(SUBSTR(NEW.SaleDate, 1, INSTR(NEW.SaleDate, '/') - 1) AS INTEGER),
        CAST(SUBSTR(NEW.SaleDate, INSTR(NEW.SaleDate, '/') + 1, INSTR(SUBSTR(NEW.SaleDate, INSTR(NEW.SaleDate, '/') + 1), '/') - 1) AS INTEGER))
        ELSE NEW.SaleDate END),
      CASE WHEN NEW.SaleStatus = 'O' THEN 'OR' ELSE 'O' END, NEW.Memo
    WHERE NOT EXISTS (SELECT 1 FROM Sales WHERE SaleID = (SELECT MAX(SaleID) FROM Sales) AND InvoiceNumber IS NEW.InvoiceNumber
      AND CardRecordID = (SELECT MAX(CardRecordID) FROM Cards WHERE CardTypeID = 'C' AND LastName = NEW.CoLastName AND FirstName = IFNULL(NEW.FirstName, '')));
  INSERT INTO MiscSaleLines (SaleID, LineNumber, Description, TaxExclusiveAmount, TaxInclusiveAmount, TaxBasisAmountIsInclusive, JobID, AccountID, TaxCodeID)
    SELECT (SELECT MAX(SaleID) FROM Sales), (SELECT COUNT(*) FROM MiscSaleLines WHERE SaleID = (SELECT MAX(SaleID) FROM Sales)) + 1,
      NEW.Description, IFNULL(NEW.IncTaxAmount, NEW.ExTaxAmount) - IFNULL(NEW.GSTAmount, 0), IFNULL(NEW.IncTaxAmount, NEW.ExTaxAmount),
      CASE WHEN IFNULL(NEW.GSTAmount, 0) <> 0 THEN 'Y' ELSE 'N' END, IFNULL((SELECT MAX(JobID) FROM Jobs WHERE JobNumber = NEW.Job), 0),
      (SELECT AccountID FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.AccountNumber, '-', '')),
      (SELECT TaxCodeID FROM TaxCodes WHERE TaxCode = NEW.TaxCode)
    WHERE IFNULL(NEW.IncTaxAmount, 0) <> 0 OR IFNULL(NEW.ExTaxAmount, 0) <> 0;
  INSERT INTO CustomerPayments (CardRecordID, TransactionDate, Memo, MethodOfPaymentID, TotalCustomerPayment)
    SELECT CardRecordID, InvoiceDate, NEW.Memo, (SELECT MAX(PaymentMethodID) FROM PaymentMethods WHERE PaymentMethod = NEW.PaymentMethod), NEW.AmountPaid
    FROM Sales WHERE SaleID = (SELECT MAX(SaleID) FROM Sales) AND IFNULL(NEW.AmountPaid, 0) <> 0;
  INSERT INTO CustomerPaymentLines (CustomerPaymentID, SaleID, AmountApplied)
    SELECT (SELECT MAX(CustomerPaymentID) FROM CustomerPayments), (SELECT MAX(SaleID) FROM Sales), NEW.AmountPaid
    WHERE IFNULL(NEW.AmountPaid, 0) <> 0;
END;

-- Receive payments: each row is a receipt applied to the customer's invoice of that number.
CREATE TRIGGER Import_Receive_Payments_Take AFTER INSERT ON Import_Receive_Payments BEGIN
  SELECT RAISE(ABORT, 'Invoice not found') WHERE NOT EXISTS (SELECT 1 FROM Sales s JOIN Cards c ON c.CardRecordID = s.CardRecordID
    WHERE s.InvoiceNumber = NEW.InvoiceNumber AND c.LastName = NEW.CoLastName AND c.FirstName = IFNULL(NEW.FirstName, ''));
  INSERT INTO CustomerPayments (CardRecordID, CustomerPaymentNumber, TransactionDate, Memo, MethodOfPaymentID, DepositAccountID, TotalCustomerPayment)
    SELECT (SELECT MAX(CardRecordID) FROM Cards WHERE CardTypeID = 'C' AND LastName = NEW.CoLastName AND FirstName = IFNULL(NEW.FirstName, '')),
      NEW.CustomersNumber,
      DATE(CASE WHEN NEW.ReceiptDate LIKE '%/%/%' THEN printf('%04d-%02d-%02d',
        CAST(SUBSTR(NEW.ReceiptDate, INSTR(NEW.ReceiptDate, '/') + INSTR(SUBSTR(NEW.ReceiptDate, INSTR(NEW.ReceiptDate, '/') + 1), '/') + 1) AS INTEGER),
        CAST(SUBSTR(NEW.ReceiptDate, 1, INSTR(NEW.ReceiptDate, '/') - 1) AS INTEGER),
        CAST(SUBSTR(NEW.ReceiptDate, INSTR(NEW.ReceiptDate, '/') + 1, INSTR(SUBSTR(NEW.ReceiptDate, INSTR(NEW.ReceiptDate, '/') + 1), '/') - 1) AS INTEGER))
        ELSE NEW.ReceiptDate END),
      NEW.Memo, (SELECT MAX(PaymentMethodID) FROM PaymentMethods WHERE PaymentMethod = NEW.PaymentMethod),
      (SELECT AccountID FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.DepositAccount, '-', '')), NEW.AmountApplied;
  INSERT INTO CustomerPaymentLines (CustomerPaymentID, SaleID, AmountApplied)
    SELECT (SELECT MAX(CustomerPaymentID) FROM CustomerPayments), (SELECT MAX(s.SaleID) FROM Sales s JOIN Cards c ON c.CardRecordID = s.CardRecordID
      WHERE s.InvoiceNumber = NEW.InvoiceNumber AND c.LastName = NEW.CoLastName AND c.FirstName = IFNULL(NEW.FirstName, '')), NEW.AmountApplied;
END;

-- Accounts: the number arrives without its separator ("11200" is 1-1200).
CREATE TRIGGER Import_Accounts_Take AFTER INSERT ON Import_Accounts BEGIN
  SELECT RAISE(ABORT, 'Account Number is required') WHERE LENGTH(IFNULL(NEW.AccountNumber, '')) < 2;
  UPDATE Accounts SET AccountName = NEW.AccountName, IsInactive = IFNULL(NEW.InactiveAccount, 'N')
    WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.AccountNumber, '-', '');
  INSERT INTO Accounts (AccountNumber, AccountName, AccountClassificationID, AccountTypeID, OpeningAccountBalance, IsInactive)
    SELECT SUBSTR(NEW.AccountNumber, 1, 1) || '-' || SUBSTR(REPLACE(NEW.AccountNumber, '-', ''), 2), NEW.AccountName,
      CASE SUBSTR(NEW.AccountNumber, 1, 1) WHEN '1' THEN 'A' WHEN '2' THEN 'L' WHEN '3' THEN 'EQ' WHEN '4' THEN 'I'
        WHEN '5' THEN 'COS' WHEN '6' THEN 'EXP' WHEN '8' THEN 'OI' ELSE 'OE' END, 'D', IFNULL(NEW.Balance, 0), IFNULL(NEW.InactiveAccount, 'N')
    WHERE NOT EXISTS (SELECT 1 FROM Accounts WHERE REPLACE(AccountNumber, '-', '') = REPLACE(NEW.AccountNumber, '-', ''));
END;

-- What a new company file holds.
INSERT INTO DataFileInformation (CompanyName, LockPeriodDate) VALUES ('Stand-in Company', '2000-01-01');
INSERT INTO SubAccountTypes VALUES ('B', 'Bank'), ('AR', 'Accounts Receivable'), ('OCA', 'Other Current Asset'),
  ('AP', 'Accounts Payable'), ('OL', 'Other Liability'), ('EQ', 'Equity'), ('I', 'Income'), ('COS', 'Cost of Sales'),
  ('EXP', 'Expense'), ('OI', 'Other Income'), ('OE', 'Other Expense');
INSERT INTO Accounts (AccountNumber, AccountName, AccountClassificationID, AccountTypeID, SubAccountClassificationID) VALUES
  ('1-0000', 'Assets', 'A', 'H', 'OCA'), ('1-1110', 'Cheque Account', 'A', 'B', 'B'), ('1-1200', 'Trade Debtors', 'A', 'D', 'AR'),
  ('2-1200', 'Trade Creditors', 'L', 'D', 'AP'), ('2-1310', 'GST Collected', 'L', 'D', 'OL'), ('3-1000', 'Owner''s Equity', 'EQ', 'D', 'EQ'),
  ('4-1000', 'Fees Income', 'I', 'D', 'I'), ('4-2000', 'Reimbursed Expenses', 'I', 'D', 'I'), ('5-1000', 'Subcontractors', 'COS', 'D', 'COS'),
  ('6-1000', 'Office Expenses', 'EXP', 'D', 'EXP'), ('8-1000', 'Interest Income', 'OI', 'D', 'OI');
INSERT INTO TaxCodes (TaxCode, TaxCodeDescription, TaxCodeTypeID, TaxPercentageRate) VALUES
  ('GST', 'Goods & Services Tax', 'C', 10), ('FRE', 'GST Free', 'C', 0), ('N-T', 'Not Reportable', 'C', 0);
INSERT INTO PaymentMethods (PaymentMethod) VALUES ('Cash'), ('Cheque'), ('Credit Card'), ('Debit Card'), ('Money Order'), ('EFTPOS'), ('Other');
