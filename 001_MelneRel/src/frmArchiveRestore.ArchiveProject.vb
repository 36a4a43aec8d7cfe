Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Infragistics.Win.UltraWinTree
Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Copies Project rows from the live database (cnGlobal) into the archive database (cnAR3).
    ''' ls_ProjCliArchive = "Client" copies every project of each selected client; any other value
    ''' treats cell 0 of each selected row as a ProjectID. Only the exact value "Project" enables
    ''' the overwrite path. msgFormObj must expose Text1, pbconv and txtProg for progress.
    ''' </summary>
    Private Sub ff_ArchiveProject(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)
        ' Adapter for the archive side. Its Fill below gives ProjectArk the archive table's
        ' columns, and its Update sends each added ProjectArk row through live_cmdcopy on cnAR3.
        ' It is disposed at CleanUp.
        Dim adpObjArk As OleDbDataAdapter
        ' Adapter for the live side. It is assigned inside the Try and used once, to load the
        ' whole live Project table from cnGlobal into Project1. CleanUp disposes it.
        Dim adpObjProj As OleDbDataAdapter
        ' This variable holds two texts in turn. First it holds the live SELECT, which is only
        ' needed until adpObjProj is built. Later, on the overwrite path, it holds the archive
        ' DELETE, so changing one use does not affect the other.
        Dim ls_SQLProj As String
        ' Zero-based position in GridProjCli.Selected.Rows. It also feeds the progress arithmetic.
        ' Because it is a Long, it is converted implicitly when used as a row index, which Option
        ' Strict Off permits.
        Dim irow As Long
        ' Holds the upper-cased name of the live column currently being copied. The same name
        ' indexes both the live row and the new archive row.
        Dim ls_ColumnName As String
        ' The row being built in ProjectArk for the current live row. After a failed insert, the
        ' Catch reads its RowState to decide whether to remove it again.
        Dim drCopy As DataRow
        ' Created only on the overwrite path for the single archive DELETE, and disposed right
        ' after it runs.
        Dim cmdDel As OleDbCommand
        Dim nRowsAffected As Integer
        Dim iselrow As Short
        ' Set only in client mode, from cell 0 of the selected grid row. It is then used as the
        ' ClientID filter against Project1.
        Dim ls_ClientID As String
        ' Set only when the mode is not "Client", from cell 0 of the selected grid row. It serves
        ' both as the ProjectID filter and as the key for the archive DELETE on the overwrite
        ' path.
        Dim ls_ProjectID As String
        ' Declared As Object because the grid cell's Value can be a Boolean, a string or Nothing.
        ' With Option Strict Off, CStr converts it at run time before the "TRUE" comparison.
        Dim ls_CheckCol As Object
        ' Result of DataTable.Select on Project1. The rows still belong to Project1, so their
        ' Table.Columns lists the live schema, not the archive one.
        Dim drProj() As DataRow
        ' As a Short, this counter can reach at most 32,767. A selection matching more live rows
        ' than that overflows the For bound and is taken by the outer handler.
        Dim idx_row As Short
        Dim idx_col As Integer
        ' One command object serves every insert of this call. For each added row, Update fills
        ' the parameters from that row's columns through each parameter's source column name, so
        ' nothing here sets values by hand.
        Dim live_cmdcopy As New OleDbCommand
        ' This is reset to the default cursor only at CleanUp. An exception that reaches the outer
        ' handler skips that reset.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Built INSERT Data Adapter
        live_cmdcopy.CommandText = "INSERT INTO Project(ACRateSwitch, AutoApproveEL, AutoApproveTE, BillSchedID, BudgetID, calc_RetainerPaid, Calc_Total_AHours, Calc_Total_BHours, calc_TotalAmtBillable, calc_TotalAmtBilled, calc_TotalAmtOwed, calc_TotalAmtPaid, calc_TotalExpBillAmt, calc_TotalExpCostAmt, calc_TotalExpenseBillAmt, calc_TotalExtraLaborBillAmt, calc_TotalLaborBillAmt, calc_TotalLaborBillAmtWOExtra, calc_TotalLaborCostAmt, calc_TotLaborCostExtra, calc_TotLaborCostWOExtra, calc_TotNonReimbExpCost, calc_TotReimbExpCost, CliConID, ClientID, Email_Invoice, EmployeeID, FSExpID, FSID, Joint_Invoice, LastUpdated, MainExpenseTax, MainServiceTax, ParentProjectID, PercentComplete, PhaseDescription, PhasePercent, PreventTEEL, ProfileCode, ProjectBillSchedFreq, ProjectBillSchedRecurrAmt, ProjectCity, ProjectCode, ProjectConAmt, ProjectConRetainer, ProjectConType, ProjectCost, ProjectCountry, ProjectExpAmt, ProjectID, ProjectInvoiceFile, ProjectInvoiceType, ProjectIRate, ProjectIRateDays, ProjectIsPhase, ProjectJointInvFile, ProjectJointInvType, ProjectMemo, ProjectMIFile, ProjectMIType, ProjectName, ProjectOther1, ProjectOther2, ProjectOther3, ProjectOther4, ProjectOther5, ProjectPhase, ProjectPONum, ProjectRecurrExpFlag, ProjectRetainApply, ProjectServAmt, ProjectStartDate, ProjectState, ProjectStatementFile, ProjectStatementType, ProjectStatus, ProjectStreet, ProjectStreet2, ProjectZip, QBLinkID, SelectionFlag, SeparatePhaseInvoice, SkipELEval, SkipTEEVal, StopatLimit, Use_ACfromBudgetOnly, Use_ECfromBudgetOnly, Use_EmpfromBudgetOnly,DueDate,ProjectOther6,ProjectOther7,FSID2,SendInvToContact,ContractLaborAmount,ContractExpAmount,SBALinkID,IsPeachtreeProject,PTLinkID,MYOBLinkID ,TermID,CurrencyID,UseProjectMemoOnInv,AlwaysInBR,NoTax,ProjectConSettlementPercent,QBClassID,StopatCtrlHrs,StopatCtrlExp,EstimateID,MessageOnInvoice,DelayFSTriggerType,DelayFSTriggerValue) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?   ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        ' OLE DB binds "?" placeholders by position, not by name. This Add sequence must follow
        ' the column list of the INSERT text exactly. A column added in one place but not the
        ' other, or moved, shifts every later value into the wrong column. The last string
        ' argument names the DataRow column the value is read from.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ACRateSwitch", System.Data.OleDb.OleDbType.SmallInt, 2, "ACRateSwitch"))
        ' For fixed-width types such as SmallInt, Integer, Guid, Date and Currency, the Size
        ' argument does not cut values. The 2 and the 0 used on these lines therefore behave the
        ' same; Size only matters on the VarWChar parameters.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("AutoApproveEL", System.Data.OleDb.OleDbType.SmallInt, 2, "AutoApproveEL"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("AutoApproveTE", System.Data.OleDb.OleDbType.SmallInt, 2, "AutoApproveTE"))
        ' For an input VarWChar parameter, Size caps how much of the string is sent. Widening an
        ' archive column needs the matching Size raised here too.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("BillSchedID", System.Data.OleDb.OleDbType.VarWChar, 10, "BillSchedID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("BudgetID", System.Data.OleDb.OleDbType.VarWChar, 21, "BudgetID"))
        ' This longer constructor form sets direction Input, precision 19, scale 0, the source
        ' column, and DataRowVersion.Current. For a row in the Added state, Current is its only
        ' version, so the value copied into drCopy is exactly the value sent.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_RetainerPaid", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_RetainerPaid", System.Data.DataRowVersion.Current, Nothing))
        ' Hour totals are bound as Double, so fractional values such as 7.5 pass through as they
        ' are. The SmallInt parameters instead accept only whole numbers from -32768 to 32767.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("Calc_Total_AHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "Calc_Total_AHours", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("Calc_Total_BHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "Calc_Total_BHours", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalAmtBillable", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalAmtBillable", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalAmtBilled", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalAmtBilled", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalAmtOwed", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalAmtOwed", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalAmtPaid", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalAmtPaid", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalExpBillAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalExpBillAmt", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalExpCostAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalExpCostAmt", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalExpenseBillAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalExpenseBillAmt", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalExtraLaborBillAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalExtraLaborBillAmt", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalLaborBillAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalLaborBillAmt", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalLaborBillAmtWOExtra", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalLaborBillAmtWOExtra", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotalLaborCostAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotalLaborCostAmt", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotLaborCostExtra", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotLaborCostExtra", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotLaborCostWOExtra", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotLaborCostWOExtra", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotNonReimbExpCost", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotNonReimbExpCost", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_TotReimbExpCost", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_TotReimbExpCost", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 15, "CliConID"))
        ' The width of 65 matches the ClientID parameters in ff_ArchivePayment and
        ' ff_ArchiveClientGroupDetail. A ClientID longer than 65 characters is sent cut to the
        ' same length in all three inserts.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, "ClientID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("Email_Invoice", System.Data.OleDb.OleDbType.SmallInt, 2, "Email_Invoice"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("FSExpID", System.Data.OleDb.OleDbType.VarWChar, 10, "FSExpID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("FSID", System.Data.OleDb.OleDbType.VarWChar, 10, "FSID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("Joint_Invoice", System.Data.OleDb.OleDbType.SmallInt, 2, "Joint_Invoice"))
        ' LastUpdated uses Date, which keeps the time of day. ProjectStartDate and DueDate use
        ' DBDate, which carries only the date part.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("MainExpenseTax", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "MainExpenseTax", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("MainServiceTax", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "MainServiceTax", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ParentProjectID", System.Data.OleDb.OleDbType.VarWChar, 65, "ParentProjectID"))
        ' PercentComplete, PhasePercent and the other SmallInt flags must hold values that fit a
        ' 16-bit integer. A larger number in the live row makes the insert throw, and the per-row
        ' Catch then drops that row.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "PercentComplete", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("PhaseDescription", System.Data.OleDb.OleDbType.VarWChar, 50, "PhaseDescription"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("PhasePercent", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "PhasePercent", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("PreventTEEL", System.Data.OleDb.OleDbType.SmallInt, 2, "PreventTEEL"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProfileCode", System.Data.OleDb.OleDbType.VarWChar, 5, "ProfileCode"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectBillSchedFreq", System.Data.OleDb.OleDbType.VarWChar, 15, "ProjectBillSchedFreq"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectBillSchedRecurrAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ProjectBillSchedRecurrAmt", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectCity", System.Data.OleDb.OleDbType.VarWChar, 45, "ProjectCity"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectCode", System.Data.OleDb.OleDbType.VarWChar, 54, "ProjectCode"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectConAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ProjectConAmt", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectConRetainer", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ProjectConRetainer", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectConType", System.Data.OleDb.OleDbType.VarWChar, 20, "ProjectConType"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectCost", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ProjectCost", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectCountry", System.Data.OleDb.OleDbType.VarWChar, 35, "ProjectCountry"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectExpAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ProjectExpAmt", System.Data.DataRowVersion.Current, Nothing))
        ' ProjectID is the value matched by the project-mode filter and by the overwrite DELETE. A
        ' key cut to 65 characters here would no longer equal the grid text used for that DELETE.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 65, "ProjectID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectInvoiceFile", System.Data.OleDb.OleDbType.VarWChar, 95, "ProjectInvoiceFile"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectInvoiceType", System.Data.OleDb.OleDbType.VarWChar, 8, "ProjectInvoiceType"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectIRate", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "ProjectIRate", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectIRateDays", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "ProjectIRateDays", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectIsPhase", System.Data.OleDb.OleDbType.SmallInt, 2, "ProjectIsPhase"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectJointInvFile", System.Data.OleDb.OleDbType.VarWChar, 95, "ProjectJointInvFile"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectJointInvType", System.Data.OleDb.OleDbType.VarWChar, 8, "ProjectJointInvType"))
        ' Size 0 sets no fixed cap, so the length follows the actual memo value.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectMemo"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectMIFile", System.Data.OleDb.OleDbType.VarWChar, 95, "ProjectMIFile"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectMIType", System.Data.OleDb.OleDbType.VarWChar, 8, "ProjectMIType"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectName", System.Data.OleDb.OleDbType.VarWChar, 50, "ProjectName"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectOther1", System.Data.OleDb.OleDbType.VarWChar, 50, "ProjectOther1"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectOther2", System.Data.OleDb.OleDbType.VarWChar, 50, "ProjectOther2"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectOther3", System.Data.OleDb.OleDbType.VarWChar, 50, "ProjectOther3"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectOther4", System.Data.OleDb.OleDbType.VarWChar, 50, "ProjectOther4"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectOther5", System.Data.OleDb.OleDbType.VarWChar, 50, "ProjectOther5"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectPhase", System.Data.OleDb.OleDbType.VarWChar, 10, "ProjectPhase"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectPONum", System.Data.OleDb.OleDbType.VarWChar, 35, "ProjectPONum"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectRecurrExpFlag", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "ProjectRecurrExpFlag", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectRetainApply", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "ProjectRetainApply", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectServAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ProjectServAmt", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectStartDate", System.Data.OleDb.OleDbType.DBDate, 0, "ProjectStartDate"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectState", System.Data.OleDb.OleDbType.VarWChar, 3, "ProjectState"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectStatementFile", System.Data.OleDb.OleDbType.VarWChar, 95, "ProjectStatementFile"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectStatementType", System.Data.OleDb.OleDbType.VarWChar, 8, "ProjectStatementType"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectStatus", System.Data.OleDb.OleDbType.VarWChar, 15, "ProjectStatus"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectStreet", System.Data.OleDb.OleDbType.VarWChar, 55, "ProjectStreet"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectStreet2", System.Data.OleDb.OleDbType.VarWChar, 55, "ProjectStreet2"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectZip", System.Data.OleDb.OleDbType.VarWChar, 10, "ProjectZip"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("SelectionFlag", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "SelectionFlag", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("SeparatePhaseInvoice", System.Data.OleDb.OleDbType.SmallInt, 2, "SeparatePhaseInvoice"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("SkipELEval", System.Data.OleDb.OleDbType.SmallInt, 2, "SkipELEval"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("SkipTEEVal", System.Data.OleDb.OleDbType.SmallInt, 2, "SkipTEEVal"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("StopatLimit", System.Data.OleDb.OleDbType.SmallInt, 2, "StopatLimit"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("Use_ACfromBudgetOnly", System.Data.OleDb.OleDbType.SmallInt, 2, "Use_ACfromBudgetOnly"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("Use_ECfromBudgetOnly", System.Data.OleDb.OleDbType.SmallInt, 2, "Use_ECfromBudgetOnly"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("Use_EmpfromBudgetOnly", System.Data.OleDb.OleDbType.SmallInt, 2, "Use_EmpfromBudgetOnly"))
        ' From DueDate on, the INSERT column list is no longer alphabetical. These parameters
        ' still follow it one for one, so new columns go at the end of both lists together.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("DueDate", System.Data.OleDb.OleDbType.DBDate, 0, "DueDate"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectOther6", System.Data.OleDb.OleDbType.VarWChar, 55, "ProjectOther6"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectOther7", System.Data.OleDb.OleDbType.VarWChar, 55, "ProjectOther7"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("FSID2", System.Data.OleDb.OleDbType.VarWChar, 10, "FSID2"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("SendInvToContact", System.Data.OleDb.OleDbType.SmallInt, 2, "SendInvToContact"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ContractLaborAmount", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ContractLaborAmount", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ContractExpAmount", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ContractExpAmount", System.Data.DataRowVersion.Current, Nothing))
        ' SBALinkID, TermID and CurrencyID are bound as Guid. The source DataRow must hold Guid
        ' values or DBNull for these columns.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.[Guid], 0, "SBALinkID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("IsPeachtreeProject", System.Data.OleDb.OleDbType.SmallInt, 2, "IsPeachtreeProject"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.VarWChar, 65, "PTLinkID"))
        ' MYOBLinkID is bound as a 32-bit Integer. The live value must be numeric or DBNull, or
        ' the insert for that row fails and the row is dropped by the per-row Catch.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.Integer, 0, "MYOBLinkID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.[Guid], 0, "TermID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("CurrencyID", System.Data.OleDb.OleDbType.[Guid], 0, "CurrencyID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("UseProjectMemoOnInv", System.Data.OleDb.OleDbType.SmallInt, 2, "UseProjectMemoOnInv"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("AlwaysInBR", System.Data.OleDb.OleDbType.SmallInt, 2, "AlwaysInBR"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("NoTax", System.Data.OleDb.OleDbType.SmallInt, 2, "NoTax"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectConSettlementPercent", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "ProjectConSettlementPercent", System.Data.DataRowVersion.Current, Nothing))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("QBClassID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBClassID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("StopatCtrlHrs", System.Data.OleDb.OleDbType.SmallInt, 2, "StopatCtrlHrs"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("StopatCtrlExp", System.Data.OleDb.OleDbType.SmallInt, 2, "StopatCtrlExp"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("EstimateID", System.Data.OleDb.OleDbType.VarWChar, 21, "EstimateID"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("MessageOnInvoice", System.Data.OleDb.OleDbType.VarWChar, 255, "MessageOnInvoice"))
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("DelayFSTriggerType", System.Data.OleDb.OleDbType.SmallInt, 2, "DelayFSTriggerType"))
        ' The INSERT column list and this Add sequence each hold 112 entries. The number of ?
        ' placeholders in VALUES must equal that count, or every insert fails when the command
        ' runs.
        live_cmdcopy.Parameters.Add(New System.Data.OleDb.OleDbParameter("DelayFSTriggerValue", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "DelayFSTriggerValue", System.Data.DataRowVersion.Current, Nothing))
        ' The "1=2" filter returns no rows. Fill only brings over the archive table's schema, so
        ' new rows are built with the archive's column set.
        adpObjArk = New OleDbDataAdapter("Select * from Project where 1=2", cnAR3)
        ' Everything from the mappings to CleanUp sits in this Try. Any failure not taken by the
        ' per-row Catch ends the whole project step, skips the remaining selections and reaches
        ' the outer handler.
        Try
            ' Only an insert command is set. That is enough because ProjectArk only ever receives
            ' added rows. A modified or deleted row reaching Update would fail for lack of an
            ' update or delete command.
            adpObjArk.InsertCommand = live_cmdcopy
            With adpObjArk.TableMappings
                ' Every mapping is an identity mapping, so source and dataset column names must
                ' match one for one.
                .AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Project", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("ProjectCode", "ProjectCode"), New System.Data.Common.DataColumnMapping("ProjectPhase", "ProjectPhase"), New System.Data.Common.DataColumnMapping("ProjectName", "ProjectName"), New System.Data.Common.DataColumnMapping("ProjectStreet", "ProjectStreet"), New System.Data.Common.DataColumnMapping("ProjectCity", "ProjectCity"), New System.Data.Common.DataColumnMapping("ProjectState", "ProjectState"), New System.Data.Common.DataColumnMapping("ProjectZip", "ProjectZip"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ProjectInvoiceType", "ProjectInvoiceType"), New System.Data.Common.DataColumnMapping("ProjectInvoiceFile", "ProjectInvoiceFile"), New System.Data.Common.DataColumnMapping("ProjectStatementType", "ProjectStatementType"), New System.Data.Common.DataColumnMapping("ProjectStatementFile", "ProjectStatementFile"), New System.Data.Common.DataColumnMapping("ProjectMIType", "ProjectMIType"), New System.Data.Common.DataColumnMapping("ProjectMIFile", "ProjectMIFile"), New System.Data.Common.DataColumnMapping("ProjectCost", "ProjectCost"), New System.Data.Common.DataColumnMapping("ProjectMemo", "ProjectMemo"), New System.Data.Common.DataColumnMapping("BudgetID", "BudgetID"), New System.Data.Common.DataColumnMapping("ProjectConType", "ProjectConType"), New System.Data.Common.DataColumnMapping("ProjectConAmt", "ProjectConAmt"), New System.Data.Common.DataColumnMapping("ProjectConRetainer", "ProjectConRetainer"), New System.Data.Common.DataColumnMapping("ProjectIRate", "ProjectIRate"), New System.Data.Common.DataColumnMapping("ProjectIRateDays", "ProjectIRateDays"), New System.Data.Common.DataColumnMapping("BillSchedID", "BillSchedID"), New System.Data.Common.DataColumnMapping("ProjectStartDate", "ProjectStartDate"), New System.Data.Common.DataColumnMapping("ProjectStatus", "ProjectStatus"), New System.Data.Common.DataColumnMapping("FSID", "FSID"), New System.Data.Common.DataColumnMapping("calc_TotalLaborCostAmt", "calc_TotalLaborCostAmt"), New System.Data.Common.DataColumnMapping("calc_TotalExpCostAmt", "calc_TotalExpCostAmt"), New System.Data.Common.DataColumnMapping("calc_TotalAmtBilled", "calc_TotalAmtBilled"), New System.Data.Common.DataColumnMapping("calc_TotalAmtPaid", "calc_TotalAmtPaid"), New System.Data.Common.DataColumnMapping("calc_RetainerPaid", "calc_RetainerPaid"), New System.Data.Common.DataColumnMapping("calc_TotalLaborBillAmt", "calc_TotalLaborBillAmt"), New System.Data.Common.DataColumnMapping("calc_TotalExpBillAmt", "calc_TotalExpBillAmt"), New System.Data.Common.DataColumnMapping("ProjectRetainApply", "ProjectRetainApply"), New System.Data.Common.DataColumnMapping("ProjectBillSchedFreq", "ProjectBillSchedFreq"), New System.Data.Common.DataColumnMapping("ProjectBillSchedRecurrAmt", "ProjectBillSchedRecurrAmt"), New System.Data.Common.DataColumnMapping("calc_TotNonReimbExpCost", "calc_TotNonReimbExpCost"), New System.Data.Common.DataColumnMapping("calc_TotReimbExpCost", "calc_TotReimbExpCost"), New System.Data.Common.DataColumnMapping("calc_TotLaborCostWOExtra", "calc_TotLaborCostWOExtra"), New System.Data.Common.DataColumnMapping("calc_TotLaborCostExtra", "calc_TotLaborCostExtra"), New System.Data.Common.DataColumnMapping("calc_TotalAmtBillable", "calc_TotalAmtBillable"), New System.Data.Common.DataColumnMapping("calc_TotalExtraLaborBillAmt", "calc_TotalExtraLaborBillAmt"), New System.Data.Common.DataColumnMapping("calc_TotalLaborBillAmtWOExtra", "calc_TotalLaborBillAmtWOExtra"), New System.Data.Common.DataColumnMapping("calc_TotalExpenseBillAmt", "calc_TotalExpenseBillAmt"), New System.Data.Common.DataColumnMapping("calc_TotalAmtOwed", "calc_TotalAmtOwed"), New System.Data.Common.DataColumnMapping("MainServiceTax", "MainServiceTax"), New System.Data.Common.DataColumnMapping("MainExpenseTax", "MainExpenseTax"), New System.Data.Common.DataColumnMapping("Joint_Invoice", "Joint_Invoice"), New System.Data.Common.DataColumnMapping("Email_Invoice", "Email_Invoice"), New System.Data.Common.DataColumnMapping("ACRateSwitch", "ACRateSwitch"), New System.Data.Common.DataColumnMapping("Use_ACfromBudgetOnly", "Use_ACfromBudgetOnly"), New System.Data.Common.DataColumnMapping("Use_ECfromBudgetOnly", "Use_ECfromBudgetOnly"), New System.Data.Common.DataColumnMapping("Use_EmpfromBudgetOnly", "Use_EmpfromBudgetOnly"), New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), New System.Data.Common.DataColumnMapping("ProfileCode", "ProfileCode"), New System.Data.Common.DataColumnMapping("ProjectJointInvType", "ProjectJointInvType"), New System.Data.Common.DataColumnMapping("ProjectJointInvFile", "ProjectJointInvFile"), New System.Data.Common.DataColumnMapping("SkipTEEVal", "SkipTEEVal"), New System.Data.Common.DataColumnMapping("SkipELEval", "SkipELEval"), New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), New System.Data.Common.DataColumnMapping("PhasePercent", "PhasePercent"), New System.Data.Common.DataColumnMapping("ProjectIsPhase", "ProjectIsPhase"), New System.Data.Common.DataColumnMapping("PreventTEEL", "PreventTEEL"), New System.Data.Common.DataColumnMapping("PhaseDescription", "PhaseDescription"), New System.Data.Common.DataColumnMapping("StopatLimit", "StopatLimit"), New System.Data.Common.DataColumnMapping("Calc_Total_AHours", "Calc_Total_AHours"), New System.Data.Common.DataColumnMapping("Calc_Total_BHours", "Calc_Total_BHours"), New System.Data.Common.DataColumnMapping("SeparatePhaseInvoice", "SeparatePhaseInvoice"), New System.Data.Common.DataColumnMapping("FSExpID", "FSExpID"), New System.Data.Common.DataColumnMapping("ProjectOther1", "ProjectOther1"), New System.Data.Common.DataColumnMapping("ProjectOther2", "ProjectOther2"), New System.Data.Common.DataColumnMapping("ProjectOther3", "ProjectOther3"), New System.Data.Common.DataColumnMapping("ProjectOther4", "ProjectOther4"), New System.Data.Common.DataColumnMapping("ProjectOther5", "ProjectOther5"), New System.Data.Common.DataColumnMapping("ProjectStreet2", "ProjectStreet2"), New System.Data.Common.DataColumnMapping("SelectionFlag", "SelectionFlag"), New System.Data.Common.DataColumnMapping("ProjectPONum", "ProjectPONum"), New System.Data.Common.DataColumnMapping("ProjectServAmt", "ProjectServAmt"), New System.Data.Common.DataColumnMapping("ProjectExpAmt", "ProjectExpAmt"), New System.Data.Common.DataColumnMapping("ProjectCountry", "ProjectCountry"), New System.Data.Common.DataColumnMapping("ProjectRecurrExpFlag", "ProjectRecurrExpFlag"), New System.Data.Common.DataColumnMapping("ParentProjectID", "ParentProjectID"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("DueDate", "DueDate"), New System.Data.Common.DataColumnMapping("ProjectOther6", "ProjectOther6"), New System.Data.Common.DataColumnMapping("ProjectOther7", "ProjectOther7"), New System.Data.Common.DataColumnMapping("FSID2", "FSID2"), New System.Data.Common.DataColumnMapping("SendInvToContact", "SendInvToContact"), New System.Data.Common.DataColumnMapping("ContractLaborAmount", "ContractLaborAmount"), New System.Data.Common.DataColumnMapping("ContractExpAmount", "ContractExpAmount"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("IsPeachtreeProject", "IsPeachtreeProject"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("TermID", "TermID"), New System.Data.Common.DataColumnMapping("CurrencyID", "CurrencyID"), New System.Data.Common.DataColumnMapping("UseProjectMemoOnInv", "UseProjectMemoOnInv"), New System.Data.Common.DataColumnMapping("AlwaysInBR", "AlwaysInBR"), New System.Data.Common.DataColumnMapping("NoTax", "NoTax"), New System.Data.Common.DataColumnMapping("ProjectConSettlementPercent", "ProjectConSettlementPercent"), New System.Data.Common.DataColumnMapping("QBClassID", "QBClassID"), New System.Data.Common.DataColumnMapping("StopatCtrlHrs", "StopatCtrlHrs"), New System.Data.Common.DataColumnMapping("StopatCtrlExp", "StopatCtrlExp"), New System.Data.Common.DataColumnMapping("EstimateID", "EstimateID"), New System.Data.Common.DataColumnMapping("MessageOnInvoice", "MessageOnInvoice"), New System.Data.Common.DataColumnMapping("DelayFSTriggerType", "DelayFSTriggerType"), New System.Data.Common.DataColumnMapping("DelayFSTriggerValue", "DelayFSTriggerValue")})})

            End With


            ' DoEvents repaints the progress text before the slow Fill below. It also lets the
            ' cancel click that sets gb_CancelPressed be handled while this loop runs.
            msgFormObj.Text1.Text = "Archiving Project Records..."
            Application.DoEvents()
            ' populate temp table
            ls_SQLProj = "Select * FROM Project"

            ' The whole live Project table is loaded once. Each selected client or project is then
            ' found in memory with DataTable.Select instead of one query per selection.
            adpObjProj = New OleDbDataAdapter(ls_SQLProj, cnGlobal)
            ' Fill opens cnGlobal if it is closed and returns it to its prior state afterwards. On
            ' the first call, Fill creates Project1 with the live schema. On later calls it reuses
            ' the table that CleanUp emptied.
            adpObjProj.Fill(dsArchiveRestore, "Project1")
            ' The insert command runs against the archive connection. The adapter opens and closes
            ' cnAR3 itself whenever it is closed.
            live_cmdcopy.Connection = cnAR3
            ' ProjectArk starts with no rows. After each successful Update, its rows are
            ' unchanged, so each Update call sends only the newly added row.
            adpObjArk.Fill(dsArchiveRestore, "ProjectArk")

            ' With an empty live Project table, nothing is copied and execution falls through to
            ' CleanUp.
            If dsArchiveRestore.Tables("Project1").Rows.Count > 0 Then
                ' With no grid rows selected, the upper bound is -1 and the loop body never runs.
                ' That also keeps the progress division from ever dividing by a zero count.
                For irow = 0 To GridProjCli.Selected.Rows.Count - 1
                    ' Percent done after this row, rounded down. With 3 selected rows: 33, 66,
                    ' then 100.
                    msgFormObj.pbconv.Value = CInt(System.Math.Floor(CDbl((irow + 1) / GridProjCli.Selected.Rows.Count * 100)))
                    ' This shows the count of rows finished before this one, zero-based. With 3
                    ' rows it reads "0/3", "1/3", "2/3", while the bar shows 33, 66, 100.
                    msgFormObj.txtProg.Text = CStr(irow) & "/" & GridProjCli.Selected.Rows.Count
                    System.Windows.Forms.Application.DoEvents()
                    iselrow = GridProjCli.Selected.Rows(irow).Index
                    ' In client mode the checkbox column is not consulted, so all projects of a
                    ' selected client are copied.
                    If ls_ProjCliArchive = "Client" Then
                        ' In client mode, cell 0 must hold the ClientID, because it is compared
                        ' with Project.ClientID. This matches how ff_ArchivePayment reads the same
                        ' cell.
                        ls_ClientID = GridProjCli.Selected.Rows(CInt(irow)).Cells(0).Text
                    Else
                        ' Every mode other than "Client" lands here, including a misspelled one.
                        ' Cell 0 is then taken as a ProjectID, and the row may be skipped by the
                        ' checkbox test below.
                        ls_ProjectID = GridProjCli.Selected.Rows(CInt(irow)).Cells(0).Text
                        ' The value may be a Boolean or a string. CStr of True gives "True", so
                        ' uppercasing matches both "TRUE" and a True Boolean. An empty cell
                        ' (Nothing) is never skipped.
                        ls_CheckCol = GridProjCli.Selected.Rows(CInt(irow)).Cells("colCheck").Value
                        If Not ls_CheckCol Is Nothing Then
                            ' At this point the irow loop is the innermost For, so Continue For
                            ' moves straight to the next selected grid row. A checked row's
                            ' projects are not archived, although the progress bar has already
                            ' advanced for it.
                            If CStr(ls_CheckCol).ToUpper = "TRUE" Then Continue For
                        End If
                    End If
                    ' The mode is tested again here to pick the filter column. Client mode matches
                    ' on ClientID and so can yield many projects. Project mode matches on
                    ' ProjectID.
                    If ls_ProjCliArchive = "Client" Then
                        ' Single quotes are doubled to keep the filter literal intact. For
                        ' example, a client ID of O'Neil becomes 'O''Neil'. Without this, an
                        ' apostrophe in an ID breaks the Select expression.
                        drProj = dsArchiveRestore.Tables("Project1").Select("ClientID = '" & Replace(ls_ClientID, "'", "''") & "'")
                    Else
                        ' Every live row whose ProjectID equals the cell text is copied, so a
                        ' duplicated ID in the live table gives that many archive inserts.
                        drProj = dsArchiveRestore.Tables("Project1").Select("ProjectID = '" & Replace(ls_ProjectID, "'", "''") & "'")
                    End If
                    ' When no live row matches, drProj is empty and this loop does not run, so the
                    ' selection adds nothing.
                    For idx_row = 0 To drProj.Length - 1
                        ' Cancel is checked once per project row. Rows already sent to the archive
                        ' by earlier Update calls stay there. CleanUp then clears both in-memory
                        ' tables.
                        If gb_CancelPressed Then GoTo CleanUp
                        ' Pumping messages before each project row lets a cancel click be
                        ' registered before the next gb_CancelPressed test, not only at the end of
                        ' the selection.
                        System.Windows.Forms.Application.DoEvents()
                        ' The new row takes the archive table's schema, not the live one.
                        drCopy = dsArchiveRestore.Tables("ProjectArk").NewRow
                        ' The bound is the live row's column count, read once when the loop
                        ' starts. Columns that exist only in the archive table are never set. They
                        ' keep DBNull, since Fill with the default schema action adds no default
                        ' values, and they are inserted as NULL.
                        For idx_col = 0 To drProj(idx_row).ItemArray.Length - 1
                            System.Windows.Forms.Application.DoEvents()
                            ' DataRow lookup by name ignores case when there is no exact-case
                            ' match, so the uppercased name still finds the column. A live column
                            ' with no counterpart in the archive table throws here. This is
                            ' outside the per-row Try, so the outer handler takes it and the rest
                            ' of the selection is not copied.
                            ls_ColumnName = drProj(idx_row).Table.Columns(idx_col).ColumnName.ToUpper
                            ' The archive column converts the assigned value to its own data type.
                            ' A value that cannot be converted throws ArgumentException here,
                            ' which is outside the per-row Try, so the outer handler ends the run.
                            drCopy(ls_ColumnName) = drProj(idx_row).Item(ls_ColumnName)
                        Next
                        ' Only the Add and the Update are guarded. A failing insert, such as a row
                        ' the archive rejects, is handled per row: the step goes on to the next
                        ' project instead of stopping.
                        Try
                            ' The row is added to ProjectArk before Update, because Update sends
                            ' only rows whose state is Added.
                            dsArchiveRestore.Tables("ProjectArk").Rows.Add(drCopy)
                            ' When the insert succeeds, Update accepts the row, so it becomes
                            ' Unchanged and is not sent again. When the insert fails, Update
                            ' throws and leaves drCopy in the Added state, and the Catch below
                            ' relies on that.
                            adpObjArk.Update(dsArchiveRestore.Tables("ProjectArk"))
                        Catch ex As Exception
                            ' When the overwrite box is unchecked, or in client mode, nothing is
                            ' retried. The failing row is removed at the Remove below, and the
                            ' loop continues without showing an error.
                            If Chck_overwrite.Checked Then
                                ' This mode check keeps the DELETE keyed on ls_ProjectID, which is
                                ' only filled from the grid in the non-client branch. In client
                                ' mode that variable would not be set from the current row.
                                If ls_ProjCliArchive = "Project" Then
                                    ' The delete targets the archive copy of the selected
                                    ' ProjectID. The row that failed to insert is still in the
                                    ' Added state, so the second Update below retries it.
                                    ls_SQLProj = "DELETE FROM Project "
                                    ' The parameter name is ignored by OLE DB. The single "?"
                                    ' takes the first parameter added.
                                    ls_SQLProj = ls_SQLProj & " WHERE ProjectID = ?;"
                                    ' ExecuteNonQuery needs an open connection. Unlike the
                                    ' adapter, it does not open one itself. Open throws if cnAR3
                                    ' is already open, so the connection must be closed at this
                                    ' point. The adapter calls above leave it closed because they
                                    ' restore its prior state.
                                    cnAR3.Open()
                                    ' The DELETE and the retried insert run as separate statements
                                    ' with no transaction between them. If the retry fails, the
                                    ' archive row removed here stays removed.
                                    cmdDel = New OleDbCommand(ls_SQLProj, cnAR3)
                                    ' OLE DB matches this parameter to the single ? by position.
                                    ' Its value is the grid cell text, which equals the ProjectID
                                    ' of the live row, because the Select above matched on that
                                    ' text.
                                    cmdDel.Parameters.AddWithValue("ProjectID", ls_ProjectID)
                                    ' This returns the number of archive rows removed: every
                                    ' archive row with that ProjectID. It is zero when the archive
                                    ' held no such row, and the retry below still runs in that
                                    ' case.
                                    nRowsAffected = cmdDel.ExecuteNonQuery()
                                    cmdDel.Dispose()
                                    ' The connection is closed again so the next adapter call
                                    ' finds it in the state it expects and handles opening itself.
                                    cnAR3.Close()
                                    ' Lets the progress form repaint between the DELETE and the
                                    ' retried insert.
                                    System.Windows.Forms.Application.DoEvents()
                                    ' A second failure here is not caught by the per-row handler.
                                    ' It goes to the outer handler and ends the whole run.
                                    adpObjArk.Update(dsArchiveRestore.Tables("ProjectArk"))
                                    ' Repaints the grid after an overwrite. This happens only on
                                    ' this path, not after ordinary inserts.
                                    GridProjCli.Refresh()
                                End If
                            End If
                            ' This line is reached when no retry ran, or when the retry succeeded
                            ' and left the row Unchanged. Only a row still in the Added state is
                            ' removed, so a later Update cannot send it again. A successfully
                            ' archived row stays until CleanUp clears the table.
                            If drCopy.RowState = DataRowState.Added Then dsArchiveRestore.Tables("ProjectArk").Rows.Remove(drCopy)
                        End Try
                    Next idx_row
                Next irow

            End If
' The cancel GoTo jumps here from inside both nested loops. The jump stays within the Try, so an
' exception raised during cleanup still reaches the outer Catch.
CleanUp:
            ' CleanUp is reached only after adpObjProj is assigned, either by finishing the loops
            ' or through the cancel jump.
            adpObjProj.Dispose()
            adpObjArk.Dispose()
            ' The command is disposed after the adapter that used it. cnAR3 itself is neither
            ' closed nor disposed here, because ff_ArchivePayment and ff_ArchiveClientGroupDetail
            ' use the same connection.
            live_cmdcopy.Dispose()
            ls_CheckCol = Nothing
            ' Both tables are cleared but kept in the dataset. The next call's Fill appends to the
            ' existing tables, so leftover rows would otherwise be copied or matched again.
            If Not dsArchiveRestore.Tables("Project1") Is Nothing Then
                ' Clear removes the rows but keeps the columns, so the next Fill into Project1
                ' reuses the same schema instead of building a new table.
                dsArchiveRestore.Tables("Project1").Clear()
            End If
            If Not dsArchiveRestore.Tables("ProjectArk") Is Nothing Then
                ' The rows already inserted are Unchanged at this point. Clearing them affects
                ' only memory, not the archive database.
                dsArchiveRestore.Tables("ProjectArk").Clear()
            End If
            ' This line is reached on both normal completion and cancel, so the wait cursor set at
            ' the start is undone on either path.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' Any exception not handled by the per-row Catch lands here. Both tables are cleared
            ' here too, so the next call does not append to this run's rows or resend its pending row.
            If Not dsArchiveRestore.Tables("Project1") Is Nothing Then dsArchiveRestore.Tables("Project1").Clear()
            If Not dsArchiveRestore.Tables("ProjectArk") Is Nothing Then dsArchiveRestore.Tables("ProjectArk").Clear()
            ' The arguments match the handler call in ff_ArchivePayment.
            ' ff_ArchiveClientGroupDetail passes True as the second argument instead.
            gp_ExceptionHandler(ex, False, True)
            ' The flag is left True. The row loops of this method and of the payment and client
            ' group routines test gb_CancelPressed, so while it stays True they copy nothing and
            ' jump to their cleanup.
            gb_CancelPressed = True
        End Try
    End Sub

End Class
