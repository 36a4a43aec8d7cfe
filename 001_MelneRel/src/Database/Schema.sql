-- Schema of the data file (a SQLite file that keeps its .mdb name; see the README).
-- Tables and columns are those the program's SQL, parameters and data bindings read and write.
-- Declared types are Jet type names: TEXT(n), LONGTEXT (a memo: TEXT affinity, so numeric-looking text stays text), BYTE, SHORT, LONG, SINGLE, DOUBLE, CURRENCY,
-- DATETIME, YESNO, GUID, LONGBINARY. Text compares without regard to case, as in Jet.
-- Flags are SHORT columns holding -1 (true) and 0, as the program's parameters declare them; like Jet's Yes/No columns they are never left Null (DEFAULT 0).

-- The file's database password (Jet keeps it in the file): one row, none when empty.
CREATE TABLE [MSysPassword] (
  [Pwd] TEXT(20)
);

CREATE TABLE [AccountList] (
  [AccountDesc] LONGTEXT COLLATE NOCASE,
  [AccountID] TEXT(50) COLLATE NOCASE,
  [AccountName] TEXT(255) COLLATE NOCASE,
  [AccountTypeID] SHORT DEFAULT 0,
  [IsInActive] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [MYOBLinkID] LONG,
  [OpenBalance] CURRENCY,
  [OpenBalanceDate] DATETIME,
  [ParentAccountID] TEXT(255) COLLATE NOCASE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [SBALinkID] GUID COLLATE NOCASE,
  [PTLinkID] GUID COLLATE NOCASE,
  PRIMARY KEY ([AccountID])
);

CREATE TABLE [AccountTypeList] (
  [AccountTypeID] SHORT DEFAULT 0,
  [AccountTypeName] TEXT(50) COLLATE NOCASE,
  PRIMARY KEY ([AccountTypeID])
);

CREATE TABLE [Activity] (
  [AC_BillRate] CURRENCY,
  [AC_CostRate] CURRENCY,
  [AC_MinHours] DOUBLE,
  [ActivityBillable] SHORT DEFAULT 0,
  [ActivityCode] TEXT(15) COLLATE NOCASE,
  [ActivityDescription] TEXT(255) COLLATE NOCASE,
  [ActivityID] TEXT(31) COLLATE NOCASE,
  [ActivitySub] TEXT(15) COLLATE NOCASE,
  [IsInActive] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [MYOBLinkID] LONG,
  [OTBR] CURRENCY,
  [QBClassID] TEXT(36) COLLATE NOCASE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [Tax1_Rate] DOUBLE,
  [Tax2_Rate] DOUBLE,
  [Tax3_Rate] DOUBLE,
  [IncomeAccountID] TEXT(50) COLLATE NOCASE,
  [ExpenseAccountID] TEXT(50) COLLATE NOCASE,
  PRIMARY KEY ([ActivityID])
);

CREATE TABLE [ActivityGroup] (
  [AGDesc] TEXT(50) COLLATE NOCASE,
  [AGID] TEXT(15) COLLATE NOCASE,
  [IncludesAll] SHORT DEFAULT 0,
  [IsInActive] SHORT DEFAULT 0,
  PRIMARY KEY ([AGID])
);

CREATE TABLE [ActivityGroupDetail] (
  [ActivityID] TEXT(31) COLLATE NOCASE,
  [AGDetailID] GUID COLLATE NOCASE,
  [AGID] TEXT(15) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  PRIMARY KEY ([AGDetailID])
);

CREATE TABLE [AutoComplete] (
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [AutoCompleteText] LONGTEXT COLLATE NOCASE
);

CREATE TABLE [BillingScheduleDetail] (
  [BSDAmount] CURRENCY,
  [BSDBillNum] SHORT DEFAULT 0,
  [BSDBillSchedAmtPerc] DOUBLE,
  [BSDCounter] GUID COLLATE NOCASE,
  [BSDDate] DATETIME,
  [BSDInclExp] SHORT DEFAULT 0,
  [BSDInclExtra] SHORT DEFAULT 0,
  [BSDNotes] LONGTEXT COLLATE NOCASE,
  [BSDPercent] DOUBLE,
  [BSDRetainerAppliedAmt] CURRENCY,
  [BSDRetainerAppliedPerc] DOUBLE,
  [BSDStatus] TEXT(4) COLLATE NOCASE,
  [BSShowNotesonInv] SHORT DEFAULT 0,
  [calc_BSDNetBill] CURRENCY,
  [LastUpdated] DATETIME,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [TransactionID] GUID COLLATE NOCASE,
  [TransNumOld] GUID COLLATE NOCASE,
  PRIMARY KEY ([BSDCounter])
);

-- frmCompany's licence grid reads the columns by position: product code, key, users; it hides LastUpdated.
CREATE TABLE [BQLicense] (
  [ProductCode] TEXT(50) COLLATE NOCASE,
  [LicKey] TEXT(50) COLLATE NOCASE,
  [NumofUsers] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  PRIMARY KEY ([ProductCode], [LicKey])
);

CREATE TABLE [BQSTable] (
  [ParamName] TEXT(50) COLLATE NOCASE,
  [ParamValue] LONGTEXT COLLATE NOCASE,
  PRIMARY KEY ([ParamName])
);

CREATE TABLE [BQUsers] (
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [LoginTime] DATETIME,
  [Misc1] TEXT(50) COLLATE NOCASE,
  [Misc2] TEXT(50) COLLATE NOCASE,
  [UserID] GUID COLLATE NOCASE,
  PRIMARY KEY ([UserID])
);

CREATE TABLE [Budget] (
  [BudgetGroupDesc] TEXT(50) COLLATE NOCASE,
  [BudgetID] TEXT(21) COLLATE NOCASE,
  [BudgetMiscAmt] CURRENCY,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [FSExpID] TEXT(10) COLLATE NOCASE,
  [FSID] TEXT(10) COLLATE NOCASE,
  [IsEstimate] SHORT DEFAULT 0,
  [isLocked] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [Status] TEXT(15) COLLATE NOCASE,
  PRIMARY KEY ([BudgetID])
);

CREATE TABLE [BudgetActivity] (
  [ActivityID] TEXT(31) COLLATE NOCASE,
  [AGID] TEXT(15) COLLATE NOCASE,
  [BADescription] TEXT(50) COLLATE NOCASE,
  [BAHours] DOUBLE,
  [BAID] GUID COLLATE NOCASE,
  [BARate] CURRENCY,
  [BudgetID] TEXT(21) COLLATE NOCASE,
  [EGID] TEXT(15) COLLATE NOCASE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  [PercentComplete] DOUBLE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  PRIMARY KEY ([BAID])
);

CREATE TABLE [BudgetExpense] (
  [BEAmt] CURRENCY,
  [BEDescription] TEXT(50) COLLATE NOCASE,
  [BEID] GUID COLLATE NOCASE,
  [BEMarkup] DOUBLE,
  [BETax1_Rate] DOUBLE,
  [BETax2_Rate] DOUBLE,
  [BETax3_Rate] DOUBLE,
  [BEUnits] DOUBLE,
  [BudgetID] TEXT(21) COLLATE NOCASE,
  [EGID] TEXT(15) COLLATE NOCASE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [ExpID] TEXT(31) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  [PercentComplete] DOUBLE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [XGID] TEXT(15) COLLATE NOCASE,
  PRIMARY KEY ([BEID])
);

CREATE TABLE [Client] (
  [ClientCity] TEXT(45) COLLATE NOCASE,
  [ClientCompany] TEXT(55) COLLATE NOCASE,
  [ClientCountry] TEXT(35) COLLATE NOCASE,
  [ClientEmail] TEXT(150) COLLATE NOCASE,
  [ClientFax] TEXT(25) COLLATE NOCASE,
  [ClientFedID] TEXT(9) COLLATE NOCASE,
  [ClientFName] TEXT(45) COLLATE NOCASE,
  [ClientID] TEXT(65) COLLATE NOCASE,
  [ClientLName] TEXT(45) COLLATE NOCASE,
  [ClientMainExt] TEXT(5) COLLATE NOCASE,
  [ClientMainFax] TEXT(25) COLLATE NOCASE,
  [ClientMainPhone] TEXT(25) COLLATE NOCASE,
  [ClientMainSalt] TEXT(4) COLLATE NOCASE,
  [ClientMemo] LONGTEXT COLLATE NOCASE,
  [ClientMI] TEXT(1) COLLATE NOCASE,
  [ClientOther1] TEXT(50) COLLATE NOCASE,
  [ClientOther2] TEXT(50) COLLATE NOCASE,
  [ClientOther3] TEXT(50) COLLATE NOCASE,
  [ClientOther4] TEXT(50) COLLATE NOCASE,
  [ClientOther5] TEXT(50) COLLATE NOCASE,
  [ClientPhone] TEXT(25) COLLATE NOCASE,
  [ClientSince] DATETIME,
  [ClientState] TEXT(3) COLLATE NOCASE,
  [ClientStreet] TEXT(55) COLLATE NOCASE,
  [ClientStreet2] TEXT(55) COLLATE NOCASE,
  [ClientURL] TEXT(75) COLLATE NOCASE,
  [ClientZip] TEXT(10) COLLATE NOCASE,
  [CurrencyID] GUID COLLATE NOCASE,
  [Email_Invoice] SHORT DEFAULT 0,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [Joint_Invoice] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [MainExpenseTax] DOUBLE,
  [MainServiceTax] DOUBLE,
  [MessageOnInvoice] TEXT(255) COLLATE NOCASE,
  [MobileNumber] TEXT(25) COLLATE NOCASE,
  [MYOBLinkID] LONG,
  [NoTax] SHORT DEFAULT 0,
  [PTLinkID] GUID COLLATE NOCASE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [SBALinkID] GUID COLLATE NOCASE,
  [Status] TEXT(15) COLLATE NOCASE,
  [TermID] GUID COLLATE NOCASE,
  [UseAddr] SHORT DEFAULT 0,
  PRIMARY KEY ([ClientID])
);

CREATE TABLE [ClientContact] (
  [CliConCity] TEXT(45) COLLATE NOCASE,
  [CliConCompany] TEXT(55) COLLATE NOCASE,
  [CliConCountry] TEXT(35) COLLATE NOCASE,
  [CliConDept] TEXT(50) COLLATE NOCASE,
  [CliConEmail] TEXT(150) COLLATE NOCASE,
  [CliConExt] TEXT(5) COLLATE NOCASE,
  [CliConFName] TEXT(45) COLLATE NOCASE,
  [CliConHFax] TEXT(25) COLLATE NOCASE,
  [CliConHPhone] TEXT(25) COLLATE NOCASE,
  [CliConID] TEXT(15) COLLATE NOCASE,
  [CliConLName] TEXT(45) COLLATE NOCASE,
  [CliConMain] SHORT DEFAULT 0,
  [CliConMemo] LONGTEXT COLLATE NOCASE,
  [CliConMI] TEXT(1) COLLATE NOCASE,
  [CliConMobile] TEXT(25) COLLATE NOCASE,
  [CliConPager] TEXT(25) COLLATE NOCASE,
  [CliConSalt] TEXT(4) COLLATE NOCASE,
  [CliConState] TEXT(3) COLLATE NOCASE,
  [CliConStreet] TEXT(55) COLLATE NOCASE,
  [CliConStreet2] TEXT(55) COLLATE NOCASE,
  [CliContID] GUID COLLATE NOCASE,
  [CliConTitle] TEXT(50) COLLATE NOCASE,
  [CliConWFax] TEXT(25) COLLATE NOCASE,
  [CliConWPhone] TEXT(25) COLLATE NOCASE,
  [CliConZip] TEXT(10) COLLATE NOCASE,
  [ClientID] TEXT(65) COLLATE NOCASE,
  [IsEstimate] SHORT DEFAULT 0,
  [IsSub] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [MobileNumber] TEXT(25) COLLATE NOCASE,
  [MYOBLinkID] LONG,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [SBALinkID] LONG,
  [Status] TEXT(15) COLLATE NOCASE,
  PRIMARY KEY ([CliConID], [ClientID])
);

CREATE TABLE [ClientGroup] (
  [CGID] TEXT(15) COLLATE NOCASE,
  [CGName] TEXT(50) COLLATE NOCASE,
  [IncludesAll] SHORT DEFAULT 0,
  [IsInActive] SHORT DEFAULT 0,
  PRIMARY KEY ([CGID])
);

CREATE TABLE [ClientGroupDetail] (
  [CGDetailID] GUID COLLATE NOCASE,
  [CGID] TEXT(15) COLLATE NOCASE,
  [ClientID] TEXT(65) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  PRIMARY KEY ([CGDetailID])
);

CREATE TABLE [Company] (
  [CompanyID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [CoAddress] TEXT(55) COLLATE NOCASE,
  [CoAddress2] TEXT(55) COLLATE NOCASE,
  [CoCity] TEXT(45) COLLATE NOCASE,
  [CoEmail] TEXT(150) COLLATE NOCASE,
  [CoFax] TEXT(25) COLLATE NOCASE,
  [CoName] TEXT(55) COLLATE NOCASE,
  [CoPhone] TEXT(25) COLLATE NOCASE,
  [CoState] TEXT(3) COLLATE NOCASE,
  [CoZip] TEXT(10) COLLATE NOCASE,
  [MainExpenseTax] DOUBLE,
  [MainServiceTax] DOUBLE,
  [MessageOnInvoice] TEXT(255) COLLATE NOCASE,
  [CoCountry] TEXT(35) COLLATE NOCASE,
  [CoURL] TEXT(75) COLLATE NOCASE,
  [CoEmployerID] TEXT(20) COLLATE NOCASE,
  [CoTaxID] TEXT(20) COLLATE NOCASE,
  [CoFYBeginDate] DATETIME,
  [CoFYEndDate] DATETIME,
  [LastUpdated] DATETIME,
  [Other1] TEXT(50) COLLATE NOCASE,
  [Other2] TEXT(50) COLLATE NOCASE,
  [Other3] TEXT(50) COLLATE NOCASE,
  [Other4] TEXT(50) COLLATE NOCASE,
  [Other5] TEXT(50) COLLATE NOCASE,
  [CompanyLogo] LONGBINARY
);

CREATE TABLE [CurrencyMultiplier] (
  [Country] TEXT(64) COLLATE NOCASE,
  [CurrencyID] GUID COLLATE NOCASE,
  [CurrencySymbol] TEXT(4) COLLATE NOCASE,
  [CurrentMultiplier] SINGLE,
  [DecimalChar] TEXT(1) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  [SeparatorChar] TEXT(1) COLLATE NOCASE,
  PRIMARY KEY ([CurrencyID])
);

CREATE TABLE [CustomLabel] (
  [cFieldCaption] TEXT(30) COLLATE NOCASE,
  [cFieldMask] TEXT(95) COLLATE NOCASE,
  [cFieldName] TEXT(50) COLLATE NOCASE,
  [cFieldType] TEXT(50) COLLATE NOCASE,
  [cTableName] TEXT(35) COLLATE NOCASE,
  [CustomLabelID] GUID COLLATE NOCASE,
  PRIMARY KEY ([CustomLabelID])
);

CREATE TABLE [Employee] (
  [AutoOTCheck] SHORT DEFAULT 0,
  [BQUser] SHORT DEFAULT 0,
  [CompTimeFreq] TEXT(15) COLLATE NOCASE,
  [CompTimeHours] DOUBLE,
  [EmpAutoDeposit] SHORT DEFAULT 0,
  [EmpBillRate] CURRENCY,
  [EmpCity] TEXT(45) COLLATE NOCASE,
  [EmpCompany] TEXT(55) COLLATE NOCASE,
  [EmpCostRate] CURRENCY,
  [EmpCountry] TEXT(35) COLLATE NOCASE,
  [EmpDateHired] DATETIME,
  [EmpDateReleased] DATETIME,
  [EmpDepartment] TEXT(50) COLLATE NOCASE,
  [EmpEmail] TEXT(150) COLLATE NOCASE,
  [EmpFName] TEXT(45) COLLATE NOCASE,
  [EmpHFax] TEXT(25) COLLATE NOCASE,
  [EmpHPhone] TEXT(25) COLLATE NOCASE,
  [EmpLName] TEXT(45) COLLATE NOCASE,
  [EmpLoadReminder] SHORT DEFAULT 0,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [EmpManager] TEXT(65) COLLATE NOCASE,
  [EmpMemo] LONGTEXT COLLATE NOCASE,
  [EmpMI] TEXT(1) COLLATE NOCASE,
  [EmpNextImpDate] DATETIME,
  [EmpNSS] TEXT(20) COLLATE NOCASE,
  [EmpOTBillRate] CURRENCY,
  [EmpOTCostRate] CURRENCY,
  [EmpReminderDate] DATETIME,
  [EmpReminderOnOff] SHORT DEFAULT 0,
  [EmpRole] TEXT(50) COLLATE NOCASE,
  [EmpSSN] TEXT(11) COLLATE NOCASE,
  [EmpState] TEXT(3) COLLATE NOCASE,
  [EmpStreet] TEXT(55) COLLATE NOCASE,
  [EmpStreet2] TEXT(55) COLLATE NOCASE,
  [EmpTitle] TEXT(50) COLLATE NOCASE,
  [EmpZip] TEXT(10) COLLATE NOCASE,
  [EPPayPeriod] TEXT(15) COLLATE NOCASE,
  [EPSalary] CURRENCY,
  [EPStateStatus] TEXT(15) COLLATE NOCASE,
  [IsSub] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [MYOBLinkID] LONG,
  [OverheadFactor] DOUBLE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [StandardDayHours] DOUBLE,
  [StandardHours] DOUBLE,
  [Status] TEXT(15) COLLATE NOCASE,
  PRIMARY KEY ([EmployeeID])
);

CREATE TABLE [EmployeeControl] (
  [ControlID] TEXT(65) COLLATE NOCASE,
  [ControlType] SHORT DEFAULT 0,
  [EmployeeControlID] GUID COLLATE NOCASE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  PRIMARY KEY ([EmployeeControlID])
);

CREATE TABLE [EmployeeGroup] (
  [EGID] TEXT(15) COLLATE NOCASE,
  [EGName] TEXT(50) COLLATE NOCASE,
  [IncludesAll] SHORT DEFAULT 0,
  [IsInActive] SHORT DEFAULT 0,
  [IsVendorGroup] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  PRIMARY KEY ([EGID])
);

CREATE TABLE [EmployeeGroupDetail] (
  [EGDetailID] GUID COLLATE NOCASE,
  [EGID] TEXT(15) COLLATE NOCASE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  PRIMARY KEY ([EGDetailID])
);

CREATE TABLE [EmployeeProjectData] (
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [ID] TEXT(65) COLLATE NOCASE,
  [IsExpense] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [LineID] GUID COLLATE NOCASE,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [Units] DOUBLE,
  PRIMARY KEY ([LineID])
);

CREATE TABLE [EmpSecurityTemplate] (
  [ModuleID] SHORT DEFAULT 0,
  [SettingName] TEXT(50) COLLATE NOCASE,
  [Settings] TEXT(255) COLLATE NOCASE,
  PRIMARY KEY ([ModuleID], [SettingName])
);

CREATE TABLE [Expense] (
  [Exp_Memo] LONGTEXT COLLATE NOCASE,
  [ExpBillable] SHORT DEFAULT 0,
  [ExpCode] TEXT(15) COLLATE NOCASE,
  [ExpCost] CURRENCY,
  [ExpDescription] TEXT(255) COLLATE NOCASE,
  [ExpID] TEXT(31) COLLATE NOCASE,
  [ExpMarkup] DOUBLE,
  [ExpSub] TEXT(15) COLLATE NOCASE,
  [ExpType] SHORT DEFAULT 0,
  [isInActive] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [MYOBLinkID] LONG,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [Reimbursable] SHORT DEFAULT 0,
  [Tax1_Rate] DOUBLE,
  [Tax2_Rate] DOUBLE,
  [Tax3_Rate] DOUBLE,
  [IncomeAccountID] TEXT(50) COLLATE NOCASE,
  [ExpenseAccountID] TEXT(50) COLLATE NOCASE,
  PRIMARY KEY ([ExpID])
);

CREATE TABLE [ExpenseGroup] (
  [IncludesAll] SHORT DEFAULT 0,
  [isInactive] SHORT DEFAULT 0,
  [XGID] TEXT(15) COLLATE NOCASE,
  [XGName] TEXT(50) COLLATE NOCASE,
  PRIMARY KEY ([XGID])
);

CREATE TABLE [ExpenseGroupDetail] (
  [ExpID] TEXT(31) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  [XGDetailID] GUID COLLATE NOCASE,
  [XGID] TEXT(15) COLLATE NOCASE,
  PRIMARY KEY ([XGDetailID])
);

CREATE TABLE [ExpenseLog] (
  [ApprovalStatus] SHORT DEFAULT 0,
  [ApprovedBy] TEXT(65) COLLATE NOCASE,
  [DatePaid] DATETIME,
  [ELBillable] SHORT DEFAULT 0,
  [ELBilled] TEXT(1) COLLATE NOCASE,
  [ELChgAmt] CURRENCY,
  [ELCost] CURRENCY,
  [ELDate] DATETIME,
  [ELDescription] TEXT(100) COLLATE NOCASE,
  [ELFlag1] SHORT DEFAULT 0,
  [ELFlag2] SHORT DEFAULT 0,
  [ELFlag3] SHORT DEFAULT 0,
  [ELID] GUID COLLATE NOCASE,
  [ELMarkup] DOUBLE,
  [ELMemo] LONGTEXT COLLATE NOCASE,
  [ELMemoFlag] SHORT DEFAULT 0,
  [ELPaid] SHORT DEFAULT 0,
  [ELPosted] SHORT DEFAULT 0,
  [ELTax1] DOUBLE,
  [ELTax2] DOUBLE,
  [ELTax3] DOUBLE,
  [ELTaxFlag] SHORT DEFAULT 0,
  [ELUnits] DOUBLE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [ExpID] TEXT(31) COLLATE NOCASE,
  [ExpType] SHORT DEFAULT 0,
  [IsProduct] SHORT DEFAULT 0,
  [isSub] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [MYOBLinkID] LONG,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [PTLinkID] TEXT(20) COLLATE NOCASE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [Reimbursable] SHORT DEFAULT 0,
  [SBALinkID] GUID COLLATE NOCASE,
  [ShowMemoOnInvoice] SHORT DEFAULT 0,
  [ShowMemoOnJournal] SHORT DEFAULT 0,
  [TransactionID] GUID COLLATE NOCASE,
  [TransNumOld] GUID COLLATE NOCASE,
  [VendorBillID] GUID COLLATE NOCASE,
  [WUD] DOUBLE,
  PRIMARY KEY ([ELID])
);

CREATE TABLE [FeeSchedule] (
  [FSID] TEXT(10) COLLATE NOCASE,
  [FSName] TEXT(35) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [Status] TEXT(15) COLLATE NOCASE,
  PRIMARY KEY ([FSID])
);

CREATE TABLE [FeeScheduleDetail] (
  [ActivityID] TEXT(31) COLLATE NOCASE,
  [AGID] TEXT(15) COLLATE NOCASE,
  [EGID] TEXT(15) COLLATE NOCASE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [FSBillRate] CURRENCY,
  [FSBRMarkup] DOUBLE,
  [FSCostRate] CURRENCY,
  [FSCounter] GUID COLLATE NOCASE,
  [FSDirectMulti] DOUBLE,
  [FSID] TEXT(10) COLLATE NOCASE,
  [FSMemo] LONGTEXT COLLATE NOCASE,
  [FSMinHours] DOUBLE,
  [FSOTMulti] DOUBLE,
  [LastUpdated] DATETIME,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  PRIMARY KEY ([FSCounter])
);

CREATE TABLE [FeeScheduleDetailExp] (
  [Amount] CURRENCY,
  [EGID] TEXT(15) COLLATE NOCASE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [ExpCost] CURRENCY,
  [ExpID] TEXT(31) COLLATE NOCASE,
  [FSCounter] GUID COLLATE NOCASE,
  [FSExpID] TEXT(10) COLLATE NOCASE,
  [FSExpMarkup] DOUBLE,
  [LastUpdated] DATETIME,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [Reimbursable] SHORT DEFAULT 0,
  [Tax1_Rate] DOUBLE,
  [Tax2_Rate] DOUBLE,
  [Tax3_Rate] DOUBLE,
  [XGID] TEXT(15) COLLATE NOCASE,
  PRIMARY KEY ([FSCounter])
);

CREATE TABLE [FeeScheduleExp] (
  [FSExpID] TEXT(10) COLLATE NOCASE,
  [FSName] TEXT(35) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [Status] TEXT(15) COLLATE NOCASE,
  PRIMARY KEY ([FSExpID])
);

CREATE TABLE [ManInvDetail] (
  [ExpFlag] SHORT DEFAULT 0,
  [IsVoid] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [ManInvDetailAmt] CURRENCY,
  [ManInvDetailDesc] LONGTEXT COLLATE NOCASE,
  [ManInvDetailID] GUID COLLATE NOCASE,
  [ManInvDetailTaxAmt] CURRENCY,
  [ManInvDetailTaxPerc] DOUBLE,
  [ManInvDetailTot] CURRENCY,
  [ManInvItemID] TEXT(31) COLLATE NOCASE,
  [ManInvItemType] SHORT DEFAULT 0,
  [ManInvLineNum] SHORT DEFAULT 0,
  [MYOBLinkID] LONG,
  [PercentComplete] DOUBLE,
  [PTLinkID] GUID COLLATE NOCASE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [SBALinkID] GUID COLLATE NOCASE,
  [TransactionID] GUID COLLATE NOCASE,
  PRIMARY KEY ([ManInvDetailID])
);

CREATE TABLE [MessageTable] (
  [Message] LONGTEXT COLLATE NOCASE,
  [LastUpdated] DATETIME,
  [MessageAction] SHORT DEFAULT 0,
  [MessageDate] DATETIME,
  [MessageFrom] TEXT(65) COLLATE NOCASE,
  [MessageID] GUID COLLATE NOCASE,
  [MessageReaded] SHORT DEFAULT 0,
  [MessageTo] TEXT(65) COLLATE NOCASE,
  PRIMARY KEY ([MessageID])
);

CREATE TABLE [Miscellaneous] (
  [LastInvNum] TEXT(95) COLLATE NOCASE,
  [VersionNum] TEXT(10) COLLATE NOCASE
);

CREATE TABLE [Payment] (
  [ClientID] TEXT(65) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  [MYOBLinkID] LONG,
  [PayAmt] CURRENCY,
  [PayDate] DATETIME,
  [PayEnteredBy] TEXT(65) COLLATE NOCASE,
  [PayID] GUID COLLATE NOCASE,
  [PayLastModifiedOn] DATETIME,
  [PayMemo] TEXT(60) COLLATE NOCASE,
  [PayMethod] TEXT(1) COLLATE NOCASE,
  [PayModifiedBy] TEXT(65) COLLATE NOCASE,
  [PayNotes] LONGTEXT COLLATE NOCASE,
  [PayOldID] GUID COLLATE NOCASE,
  [PayRef] TEXT(60) COLLATE NOCASE,
  [PayRetainer] SHORT DEFAULT 0,
  [PTLinkID] LONG,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [SBALinkID] GUID COLLATE NOCASE,
  PRIMARY KEY ([PayID])
);

CREATE TABLE [PaymentArchive] (
  [ClientID] TEXT(65) COLLATE NOCASE,
  [PayAmt] CURRENCY,
  [PayDate] DATETIME,
  [PayEnteredBy] TEXT(65) COLLATE NOCASE,
  [PayID] GUID COLLATE NOCASE,
  [PayMemo] TEXT(60) COLLATE NOCASE,
  [PayMethod] TEXT(1) COLLATE NOCASE,
  [PayModifiedBy] TEXT(65) COLLATE NOCASE,
  [PayRef] TEXT(60) COLLATE NOCASE,
  [PayRetainer] SHORT DEFAULT 0,
  PRIMARY KEY ([PayID])
);

CREATE TABLE [Project] (
  [ACRateSwitch] SHORT DEFAULT 0,
  [AlwaysInBR] SHORT DEFAULT 0,
  [AutoApproveEL] SHORT DEFAULT 0,
  [AutoApproveTE] SHORT DEFAULT 0,
  [BillSchedID] TEXT(10) COLLATE NOCASE,
  [BudgetID] TEXT(21) COLLATE NOCASE,
  [calc_RetainerPaid] CURRENCY,
  [Calc_Total_AHours] DOUBLE,
  [Calc_Total_BHours] DOUBLE,
  [calc_TotalAmtBillable] CURRENCY,
  [calc_TotalAmtBilled] CURRENCY,
  [calc_TotalAmtOwed] CURRENCY,
  [calc_TotalAmtPaid] CURRENCY,
  [calc_TotalExpBillAmt] CURRENCY,
  [calc_TotalExpCostAmt] CURRENCY,
  [calc_TotalExpenseBillAmt] CURRENCY,
  [calc_TotalExtraLaborBillAmt] CURRENCY,
  [calc_TotalLaborBillAmt] CURRENCY,
  [calc_TotalLaborBillAmtWOExtra] CURRENCY,
  [calc_TotalLaborCostAmt] CURRENCY,
  [calc_TotLaborCostExtra] CURRENCY,
  [calc_TotLaborCostWOExtra] CURRENCY,
  [calc_TotNonReimbExpCost] CURRENCY,
  [calc_TotReimbExpCost] CURRENCY,
  [CliConID] TEXT(15) COLLATE NOCASE,
  [ClientID] TEXT(65) COLLATE NOCASE,
  [ContractExpAmount] CURRENCY,
  [ContractLaborAmount] CURRENCY,
  [CurrencyID] GUID COLLATE NOCASE,
  [DelayFSTriggerType] SHORT DEFAULT 0,
  [DelayFSTriggerValue] DOUBLE,
  [DueDate] DATETIME,
  [Email_Invoice] SHORT DEFAULT 0,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [EstimateID] TEXT(21) COLLATE NOCASE,
  [FSExpID] TEXT(10) COLLATE NOCASE,
  [FSID] TEXT(10) COLLATE NOCASE,
  [FSID2] TEXT(10) COLLATE NOCASE,
  [IsPeachtreeProject] SHORT DEFAULT 0,
  [Joint_Invoice] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [MainExpenseTax] DOUBLE,
  [MainServiceTax] DOUBLE,
  [MessageOnInvoice] TEXT(255) COLLATE NOCASE,
  [MYOBLinkID] LONG,
  [NoTax] SHORT DEFAULT 0,
  [ParentProjectID] TEXT(65) COLLATE NOCASE,
  [PercentComplete] SHORT DEFAULT 0,
  [PhaseDescription] TEXT(50) COLLATE NOCASE,
  [PhasePercent] SHORT DEFAULT 0,
  [PreventTEEL] SHORT DEFAULT 0,
  [ProfileCode] TEXT(5) COLLATE NOCASE,
  [ProjectBillSchedFreq] TEXT(15) COLLATE NOCASE,
  [ProjectBillSchedRecurrAmt] CURRENCY,
  [ProjectCity] TEXT(45) COLLATE NOCASE,
  [ProjectCode] TEXT(54) COLLATE NOCASE,
  [ProjectConAmt] CURRENCY,
  [ProjectConRetainer] CURRENCY,
  [ProjectConSettlementPercent] DOUBLE,
  [ProjectConType] TEXT(20) COLLATE NOCASE,
  [ProjectCost] CURRENCY,
  [ProjectCountry] TEXT(35) COLLATE NOCASE,
  [ProjectExpAmt] CURRENCY,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [ProjectInvoiceFile] TEXT(95) COLLATE NOCASE,
  [ProjectInvoiceType] TEXT(8) COLLATE NOCASE,
  [ProjectIRate] DOUBLE,
  [ProjectIRateDays] SHORT DEFAULT 0,
  [ProjectIsPhase] SHORT DEFAULT 0,
  [ProjectJointInvFile] TEXT(95) COLLATE NOCASE,
  [ProjectJointInvType] TEXT(8) COLLATE NOCASE,
  [ProjectMemo] LONGTEXT COLLATE NOCASE,
  [ProjectMIFile] TEXT(95) COLLATE NOCASE,
  [ProjectMIType] TEXT(8) COLLATE NOCASE,
  [ProjectName] TEXT(50) COLLATE NOCASE,
  [ProjectOther1] TEXT(50) COLLATE NOCASE,
  [ProjectOther2] TEXT(50) COLLATE NOCASE,
  [ProjectOther3] TEXT(50) COLLATE NOCASE,
  [ProjectOther4] TEXT(50) COLLATE NOCASE,
  [ProjectOther5] TEXT(50) COLLATE NOCASE,
  [ProjectOther6] TEXT(55) COLLATE NOCASE,
  [ProjectOther7] TEXT(55) COLLATE NOCASE,
  [ProjectPhase] TEXT(10) COLLATE NOCASE,
  [ProjectPONum] TEXT(35) COLLATE NOCASE,
  [ProjectRecurrExpFlag] SHORT DEFAULT 0,
  [ProjectRetainApply] SHORT DEFAULT 0,
  [ProjectServAmt] CURRENCY,
  [ProjectStartDate] DATETIME,
  [ProjectState] TEXT(3) COLLATE NOCASE,
  [ProjectStatementFile] TEXT(95) COLLATE NOCASE,
  [ProjectStatementType] TEXT(8) COLLATE NOCASE,
  [ProjectStatus] TEXT(15) COLLATE NOCASE,
  [ProjectStreet] TEXT(55) COLLATE NOCASE,
  [ProjectStreet2] TEXT(55) COLLATE NOCASE,
  [ProjectZip] TEXT(10) COLLATE NOCASE,
  [PTLinkID] TEXT(65) COLLATE NOCASE,
  [QBClassID] TEXT(36) COLLATE NOCASE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [SBALinkID] GUID COLLATE NOCASE,
  [SelectionFlag] SHORT DEFAULT 0,
  [SendInvToContact] SHORT DEFAULT 0,
  [SeparatePhaseInvoice] SHORT DEFAULT 0,
  [SkipELEval] SHORT DEFAULT 0,
  [SkipTEEVal] SHORT DEFAULT 0,
  [StopatCtrlExp] SHORT DEFAULT 0,
  [StopatCtrlHrs] SHORT DEFAULT 0,
  [StopatLimit] SHORT DEFAULT 0,
  [TermID] GUID COLLATE NOCASE,
  [Use_ACfromBudgetOnly] SHORT DEFAULT 0,
  [Use_ECfromBudgetOnly] SHORT DEFAULT 0,
  [Use_EmpfromBudgetOnly] SHORT DEFAULT 0,
  [UseProjectMemoOnInv] SHORT DEFAULT 0,
  PRIMARY KEY ([ProjectID])
);

CREATE TABLE [ProjectControl] (
  [Classification] TEXT(50) COLLATE NOCASE,
  [ControlID] TEXT(65) COLLATE NOCASE,
  [ControlType] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [ProjectControlID] GUID COLLATE NOCASE,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  PRIMARY KEY ([ProjectControlID])
);

CREATE TABLE [ProjectGroup] (
  [IncludesAll] SHORT DEFAULT 0,
  [IsInActive] SHORT DEFAULT 0,
  [PGID] TEXT(15) COLLATE NOCASE,
  [PGName] TEXT(50) COLLATE NOCASE,
  PRIMARY KEY ([PGID])
);

CREATE TABLE [ProjectGroupDetail] (
  [LastUpdated] DATETIME,
  [PGDetailID] GUID COLLATE NOCASE,
  [PGID] TEXT(15) COLLATE NOCASE,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  PRIMARY KEY ([PGDetailID])
);

CREATE TABLE [ProjectJournal] (
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [LinkID] TEXT(95) COLLATE NOCASE,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [JournalID] GUID COLLATE NOCASE,
  [JournalType] SHORT DEFAULT 0,
  [JournalDate] DATETIME,
  [JournalNote] LONGTEXT COLLATE NOCASE,
  PRIMARY KEY ([JournalID])
);

CREATE TABLE [PurchaseOrder] (
  [ApprovedBy] TEXT(65) COLLATE NOCASE,
  [ClientID] TEXT(65) COLLATE NOCASE,
  [PODate] DATETIME,
  [POID] GUID COLLATE NOCASE,
  [PONumber] TEXT(50) COLLATE NOCASE,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [VendorID] TEXT(65) COLLATE NOCASE,
  [CliConID] TEXT(15) COLLATE NOCASE,
  [POMemo] LONGTEXT COLLATE NOCASE,
  [ShipToAddress] LONGTEXT COLLATE NOCASE,
  [ShipToType] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [MYOBLinkID] LONG,
  [PTLinkID] GUID COLLATE NOCASE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [SBALinkID] GUID COLLATE NOCASE,
  PRIMARY KEY ([POID])
);

CREATE TABLE [PurchaseOrderDetail] (
  [ClientID] TEXT(65) COLLATE NOCASE,
  [ItemID] TEXT(65) COLLATE NOCASE,
  [ItemType] LONG,
  [PODetailID] GUID COLLATE NOCASE,
  [POID] GUID COLLATE NOCASE,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [Units] DOUBLE,
  [Description] TEXT(255) COLLATE NOCASE,
  [Rate] CURRENCY,
  [LastUpdated] DATETIME,
  [MYOBLinkID] LONG,
  [PTLinkID] GUID COLLATE NOCASE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [SBALinkID] GUID COLLATE NOCASE,
  PRIMARY KEY ([PODetailID])
);

CREATE TABLE [PurchaseOrderReceived] (
  [PODetailID] GUID COLLATE NOCASE,
  [UnitsReceived] DOUBLE,
  [VendorBillID] GUID COLLATE NOCASE
);

CREATE TABLE [QBPayroll] (
  [EmployeeID] TEXT(65) COLLATE NOCASE
);

CREATE TABLE [Query] (
  [QueryAppend] SHORT DEFAULT 0,
  [QueryID] GUID COLLATE NOCASE,
  [QueryName] TEXT(50) COLLATE NOCASE,
  [QueryReport] TEXT(100) COLLATE NOCASE,
  [QueryString] LONGTEXT COLLATE NOCASE,
  [Q1On] SHORT DEFAULT 0,
  [Q1And] SHORT DEFAULT 0,
  [Q1Field] TEXT(50) COLLATE NOCASE,
  [Q1From] TEXT(50) COLLATE NOCASE,
  [Q1To] TEXT(50) COLLATE NOCASE,
  [Q2On] SHORT DEFAULT 0,
  [Q2And] SHORT DEFAULT 0,
  [Q2Field] TEXT(50) COLLATE NOCASE,
  [Q2From] TEXT(50) COLLATE NOCASE,
  [Q2To] TEXT(50) COLLATE NOCASE,
  [Q3On] SHORT DEFAULT 0,
  [Q3And] SHORT DEFAULT 0,
  [Q3Field] TEXT(50) COLLATE NOCASE,
  [Q3From] TEXT(50) COLLATE NOCASE,
  [Q3To] TEXT(50) COLLATE NOCASE,
  [Q4On] SHORT DEFAULT 0,
  [Q4And] SHORT DEFAULT 0,
  [Q4Field] TEXT(50) COLLATE NOCASE,
  [Q4From] TEXT(50) COLLATE NOCASE,
  [Q4To] TEXT(50) COLLATE NOCASE,
  [Q5On] SHORT DEFAULT 0,
  [Q5And] SHORT DEFAULT 0,
  [Q5Field] TEXT(50) COLLATE NOCASE,
  [Q5From] TEXT(50) COLLATE NOCASE,
  [Q5To] TEXT(50) COLLATE NOCASE,
  [Q6On] SHORT DEFAULT 0,
  [Q6And] SHORT DEFAULT 0,
  [Q6Field] TEXT(50) COLLATE NOCASE,
  [Q6From] TEXT(50) COLLATE NOCASE,
  [Q6To] TEXT(50) COLLATE NOCASE,
  [Q1DateRange] TEXT(50) COLLATE NOCASE,
  [Q2DateRange] TEXT(50) COLLATE NOCASE,
  [QSon] SHORT DEFAULT 0,
  [QSAnd] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  PRIMARY KEY ([QueryID])
);

CREATE TABLE [ReportControl] (
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [LastUpdated] DATETIME,
  [ReportControlID] GUID COLLATE NOCASE,
  [ReportID] GUID COLLATE NOCASE,
  PRIMARY KEY ([ReportControlID])
);

CREATE TABLE [ReportList] (
  [isSystemReport] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [ReportFileName] TEXT(255) COLLATE NOCASE,
  [ReportGroup] TEXT(50) COLLATE NOCASE,
  [ReportID] GUID COLLATE NOCASE,
  [ReportName] TEXT(100) COLLATE NOCASE,
  PRIMARY KEY ([ReportID])
);

CREATE TABLE [RetainerHistory] (
  [ClientID] TEXT(65) COLLATE NOCASE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [InvoiceDate] DATETIME,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [TransactionID] GUID COLLATE NOCASE,
  [TransactionInvBillAmt] CURRENCY,
  [TransactionMemo] LONGTEXT COLLATE NOCASE
);

CREATE TABLE [SecurityTable] (
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [ModuleID] SHORT DEFAULT 0,
  [Settings] TEXT(255) COLLATE NOCASE,
  PRIMARY KEY ([EmployeeID], [ModuleID])
);

CREATE TABLE [TermsTable] (
  [GraceDays] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [Name] TEXT(35) COLLATE NOCASE,
  [TermID] GUID COLLATE NOCASE,
  PRIMARY KEY ([TermID])
);

CREATE TABLE [TimeEntry] (
  [ActivityID] TEXT(31) COLLATE NOCASE,
  [aHours] DOUBLE,
  [ApprovalStatus] SHORT DEFAULT 0,
  [ApprovedBy] TEXT(65) COLLATE NOCASE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [isSub] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [MYOBLinkID] LONG,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [ProjectName] TEXT(50) COLLATE NOCASE,
  [PTLinkID] TEXT(20) COLLATE NOCASE,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [SBALinkID] GUID COLLATE NOCASE,
  [ShowMemoOnInvoice] SHORT DEFAULT 0,
  [ShowMemoOnJournal] SHORT DEFAULT 0,
  [StartTime] SHORT DEFAULT 0,
  [StopTime] SHORT DEFAULT 0,
  [TEBill] SHORT DEFAULT 0,
  [TEBillRate] CURRENCY,
  [TEBillStatus] TEXT(3) COLLATE NOCASE,
  [TECompTime] SHORT DEFAULT 0,
  [TECostRate] CURRENCY,
  [TEDate] DATETIME,
  [TEDescription] TEXT(100) COLLATE NOCASE,
  [TEFlag1] SHORT DEFAULT 0,
  [TEFlag2] SHORT DEFAULT 0,
  [TEFlag3] SHORT DEFAULT 0,
  [TEHours] DOUBLE,
  [TEID] GUID COLLATE NOCASE,
  [TEMemo] LONGTEXT COLLATE NOCASE,
  [TEMemoExists] SHORT DEFAULT 0,
  [TEOT] SHORT DEFAULT 0,
  [TEPosted] SHORT DEFAULT 0,
  [TETax1] DOUBLE,
  [TETax2] DOUBLE,
  [TETax3] DOUBLE,
  [TETaxFlag] SHORT DEFAULT 0,
  [TEXtraWork] SHORT DEFAULT 0,
  [TransactionID] GUID COLLATE NOCASE,
  [TransNumOld] LONG,
  [VendorBillID] GUID COLLATE NOCASE,
  [WUD] DOUBLE,
  PRIMARY KEY ([TEID])
);

CREATE TABLE [TransactionArchive] (
  [ClientID] TEXT(65) COLLATE NOCASE,
  [CurrencyDataFormat] TEXT(8) COLLATE NOCASE,
  [CurrentMultiplier] SINGLE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [InvoiceDate] DATETIME,
  [InvRetainerAmtApplied] CURRENCY,
  [PayID] GUID COLLATE NOCASE,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [TransactionInvBillAmt] CURRENCY,
  [TransactionInvDiscount] CURRENCY,
  [TransactionInvLateFeeCalc] CURRENCY,
  [TransactionInvNum] TEXT(95) COLLATE NOCASE,
  [TransactionPayAmtApplied] CURRENCY,
  [TransactionPayLateFeeRecd] CURRENCY
);

CREATE TABLE [TransactionTable] (
  [calcAmtBillabletoDate] CURRENCY,
  [calcAmtBilledtoDate] CURRENCY,
  [calcAmtCreditedtoDate] CURRENCY,
  [calcAmtOwedtoDate] CURRENCY,
  [calcAmtPaidtoDate] CURRENCY,
  [calcAmtWriteOfftoDate] CURRENCY,
  [calcExpAmtBilledtoDate] CURRENCY,
  [calcExpTaxAmtBilledToDate] CURRENCY,
  [calcExtraAmountBilledToDate] CURRENCY,
  [calcHoursWorked] DOUBLE,
  [calcLastBillAmt] CURRENCY,
  [calcLastBillDate] DATETIME,
  [calcLastBillInvNum] TEXT(21) COLLATE NOCASE,
  [calcLastBillPayAmt] CURRENCY,
  [calcMETBilledToDate] CURRENCY,
  [calcMSTBilledToDate] CURRENCY,
  [calcProductAmtBilledtoDate] CURRENCY,
  [calcServiceAmtBilledtoDate] CURRENCY,
  [calcServiceTaxAmtBilledtoDate] CURRENCY,
  [calcSubAmtBilledtoDate] CURRENCY,
  [calcTotRetAmtApplied] CURRENCY,
  [CliConID] TEXT(15) COLLATE NOCASE,
  [ClientID] TEXT(65) COLLATE NOCASE,
  [CRA] CURRENCY,
  [CurrencyDataFormat] TEXT(8) COLLATE NOCASE,
  [CurrentMultiplier] SINGLE,
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  [ExpAmt] CURRENCY,
  [ExpTaxAmt] CURRENCY,
  [ExtraAmount] CURRENCY,
  [InvoiceDate] DATETIME,
  [InvRetainerAmtApplied] CURRENCY,
  [InvSendStatementFlag] TEXT(1) COLLATE NOCASE,
  [isDraft] SHORT DEFAULT 0,
  [LastUpdated] DATETIME,
  [LateFeeAmt] CURRENCY,
  [LateFeeDate] DATETIME,
  [MainExpenseTaxAmt] CURRENCY,
  [MainServiceTaxAmt] CURRENCY,
  [MessageOnInvoice] TEXT(255) COLLATE NOCASE,
  [MYOBLinkID] LONG,
  [Other1] TEXT(50) COLLATE NOCASE,
  [Other2] TEXT(50) COLLATE NOCASE,
  [Other3] TEXT(50) COLLATE NOCASE,
  [Other4] TEXT(50) COLLATE NOCASE,
  [Other5] TEXT(50) COLLATE NOCASE,
  [PayID] GUID COLLATE NOCASE,
  [PayOldID] GUID COLLATE NOCASE,
  [PercentComplete] SHORT DEFAULT 0,
  [PRA] CURRENCY,
  [ProductAmt] CURRENCY,
  [ProductTaxAmt] CURRENCY,
  [ProjectID] TEXT(65) COLLATE NOCASE,
  [PTLinkID] GUID COLLATE NOCASE,
  [PTTransactionID] LONG,
  [QBLinkID] TEXT(36) COLLATE NOCASE,
  [SBALinkID] GUID COLLATE NOCASE,
  [SelectionFlag] SHORT DEFAULT 0,
  [ServiceAmt] CURRENCY,
  [ServiceTaxAmt] CURRENCY,
  [SubConsultantAmt] CURRENCY,
  [SubConsultantTaxAmt] CURRENCY,
  [TermID] GUID COLLATE NOCASE,
  [TransactionDate] DATETIME,
  [TransactionID] GUID COLLATE NOCASE,
  [TransactionInvBillAmt] CURRENCY,
  [TransactionInvDateFrom] DATETIME,
  [TransactionInvDateTo] DATETIME,
  [TransactionInvDiscount] CURRENCY,
  [TransactionInvLateFeeCalc] CURRENCY,
  [TransactionInvNum] TEXT(95) COLLATE NOCASE,
  [TransactionInvPPNum] SHORT DEFAULT 0,
  [TransactionInvSendBillFlag] TEXT(1) COLLATE NOCASE,
  [TransactionInvStatus] TEXT(5) COLLATE NOCASE,
  [TransactionJointInv] SHORT DEFAULT 0,
  [TransactionManInv] SHORT DEFAULT 0,
  [TransactionManInvMiscAmt] CURRENCY,
  [TransactionManInvPaidToday] CURRENCY,
  [TransactionMemo] LONGTEXT COLLATE NOCASE,
  [TransactionMemo2] LONGTEXT COLLATE NOCASE,
  [TransactionPayAmtApplied] CURRENCY,
  [TransactionPayLateFeeRecd] CURRENCY,
  [TransNumOld] GUID COLLATE NOCASE,
  [UsedWUD] SHORT DEFAULT 0,
  [VendorExpenseAmt] DOUBLE,
  [VendorExpenseTaxAmt] DOUBLE,
  [VendorServiceAmt] DOUBLE,
  [VendorServiceTaxAmt] DOUBLE,
  PRIMARY KEY ([TransactionID])
);

CREATE TABLE [VendorBill] (
  [MYOBLinkID] LONG,
  [VendorID] TEXT(65) COLLATE NOCASE,
  [VendorBillID] GUID COLLATE NOCASE,
  [BillDate] DATETIME,
  [BillNumber] TEXT(50) COLLATE NOCASE,
  [BillMemo] LONGTEXT COLLATE NOCASE,
  PRIMARY KEY ([VendorBillID])
);

CREATE TABLE [WebUsers] (
  [EmployeeID] TEXT(65) COLLATE NOCASE,
  PRIMARY KEY ([EmployeeID])
);

-- Stored queries (Jet saved queries become views); the texts are those gp_RepairOtherTables
-- (mdlGProc.15.vb) gives them when it rebuilds them.
CREATE VIEW [BC_BA] AS SELECT Project.ProjectID, BudgetActivity.ActivityID, Max(BudgetActivity.BADescription)  AS BudgetDescription, Sum(BudgetActivity.BAHours) AS BudgetUnits, Sum([BudgetActivity].[BAHours]*[BudgetActivity].[BARate]) AS BudgetAmount FROM Project INNER JOIN BudgetActivity ON Project.BudgetID = BudgetActivity.BudgetID GROUP BY Project.ProjectID, BudgetActivity.ActivityID;

CREATE VIEW [BC_TE] AS SELECT [TimeEntry].[ProjectID], [TimeEntry].[ActivityID], MAX([Activity].[ActivityDescription]) AS Description, SUM([TimeEntry].[TEHours]) AS SpentUnits, SUM([timeentry].[TEHours]*[timeentry].[TEBillRate]) AS SpentAmount FROM TimeEntry INNER JOIN Activity ON [TimeEntry].[ActivityID]=[Activity].[ActivityID] GROUP BY [TimeEntry].[ProjectID], [TimeEntry].[ActivityID];

CREATE VIEW [BC_BE] AS SELECT Project.ProjectID, BudgetExpense.ExpID, Max(BudgetExpense.BEDescription) AS BudgetDescription, Sum(BudgetExpense.BEUnits) AS BudgetUnits, Sum([BudgetExpense].[BEAmt]*[BudgetExpense].[BEUnits]*(1+[BudgetExpense].[BEMarkup]/100)) AS BudgetAmount FROM Project INNER JOIN BudgetExpense ON Project.BudgetID = BudgetExpense.BudgetID GROUP BY Project.ProjectID, BudgetExpense.ExpID;

CREATE VIEW [BC_EL] AS SELECT [ExpenseLog].[ProjectID], [ExpenseLog].[ExpID], MAX([Expense].[ExpDescription]) AS Description, SUM([ExpenseLog].[ELUnits]) AS SpentUnits, SUM([ExpenseLog].[ELUnits]*[ExpenseLog].[ELCost]*(1+[ExpenseLog].[ELMarkup]/100)) AS SpentAmount FROM ExpenseLog INNER JOIN Expense ON [ExpenseLog].[ExpID]=[Expense].[ExpID] GROUP BY [ExpenseLog].[ProjectID], [ExpenseLog].[ExpID];

CREATE VIEW [TimeExpenseUnionQuery] AS SELECT TimeEntry.TEID, TimeEntry.TEDate, TimeEntry.EmployeeID, TimeEntry.ProjectID, TimeEntry.ActivityID, TimeEntry.TEDescription, TimeEntry.TEHours, TimeEntry.TECostRate, (TEHours * TEBillRate) AS Amount, TimeEntry.TEBillRate, TimeEntry.TEBill, TimeEntry.TEBillStatus, TEMemo AS TEELMemo, TimeEntry.TransactionID, TimeEntry.TEPosted, TimeEntry.TEFlag1, TimeEntry.TEFlag2, TimeEntry.TEFlag3, TimeEntry.TETax1, TimeEntry.TETax2, TimeEntry.TETax3, TimeEntry.TEMemoExists, TimeEntry.ProjectName, TimeEntry.TEOT, TimeEntry.ApprovedBy, TimeEntry.TECompTime, 0 AS ELPaid, TimeEntry.isSub, TimeEntry.aHours, 0 AS ELMarkUp, TimeEntry.LastUpdated, 0 AS IsProduct, TimeEntry.TEXtraWork, 'TE' AS DataTbl, WUD, ApprovalStatus, QBLinkID, SBALinkID, PTLinkID, MYOBLInkID, ShowMemoOnInvoice, ShowMemoOnJournal, VendorBillID FROM TimeEntry UNION ALL SELECT ExpenseLog.ELID, ExpenseLog.ELDate, ExpenseLog.EmployeeID, ExpenseLog.ProjectID, ExpenseLog.ExpID, ExpenseLog.ELDescription, ExpenseLog.ELUnits, ExpenseLog.ELCost, ExpenseLog.ELChgAmt,  0 AS TEBillRate, ExpenseLog.ELBillable, ExpenseLog.ELBilled, ELMemo AS TEELMemo, ExpenseLog.TransactionID, ExpenseLog.ELPosted, ExpenseLog.ELFlag1, ExpenseLog.ELFlag2, ExpenseLog.ELFlag3, ExpenseLog.ELTax1, ExpenseLog.ELTax2, ExpenseLog.ELTax3, ExpenseLog.ELMemoFlag, ' ' AS ProjectName, ExpenseLog.ELTaxFlag, ExpenseLog.ApprovedBy, ExpenseLog.Reimbursable, ExpenseLog.ELPaid, ExpenseLog.isSub, 0 AS aHours, ExpenseLog.ELMarkup,  ExpenseLog.LastUpdated, ExpenseLog.IsProduct, 0 AS TEXtraWork,  'EL' AS DataTbl, WUD, ApprovalStatus, QBLinkID, SBALinkID, PTLinkID, MYOBLInkID, ShowMemoOnInvoice, ShowMemoOnJournal, VendorBillID FROM ExpenseLog;

CREATE VIEW [TimeExpense] AS SELECT TimeExpenseUnionQuery.* FROM TimeExpenseUnionQuery;
