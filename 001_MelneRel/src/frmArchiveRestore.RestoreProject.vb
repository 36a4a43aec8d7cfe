' Restores archived projects into the live database. It reads the whole archive Project table
' through cnAR3 into the dataset table Project1, and loads an empty copy of the live Project
' table, with its columns but no rows, through cnGlobal as ProjectArk. For each selected grid row
' it copies the matching archive rows into new ProjectArk rows, and adp2.Update sends each one to
' the live table with the positional INSERT; gp_UpdateGroupTables then gets the project's ID. If
' the insert or that call throws, Chck_overwrite decides between deleting the live row and
' inserting again, or dropping the pending row. Both dataset tables are cleared on the way out so
' the shared dsArchiveRestore keeps no rows between runs.
Imports System.Data.OleDb
Imports System.Windows.Forms


Partial Public Class frmArchiveRestore

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Copies archive Project rows for the rows selected in GridProjCli into the live Project
    ''' table. When ls_ProjCliArchive is "Client", cell 0 of each selected row is a ClientID and
    ''' every archive project of that client is copied. Any other value treats cell 0 as a
    ''' ProjectID. Progress is shown on msgFormObj, and errors go to gp_ExceptionHandler instead of
    ''' reaching the caller, which is stopped through gb_CancelPressed.
    ''' </summary>
    Private Sub ff_RestoreProject(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)

        Dim i As Integer
        Dim Item As Long
        Dim strFieldName As String
        Dim strClientID As String
        ' Holds a different value in each mode. In Project mode it is the selected cell's text. In
        ' Client mode it is reset to an empty string for each archive row and then taken from the
        ' copied row, so the delete and the group-table call get that project's ID.
        Dim strProjectID As String

        ' The wait cursor is set back to default only on the normal exit path near the end of the
        ' Try block.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'ADD COMMAND
        Dim cmdRestoreProj As New OleDbCommand

        ' The INSERT writes into the live Project table. adp2 uses it as its InsertCommand, so the
        ' command runs once for each ProjectArk row that is in the Added state when Update is
        ' called.
        With cmdRestoreProj
            ' The column list and the question-mark placeholders must stay in step, and so must
            ' the Parameters.Add calls below. To add a column, change all three at the same
            ' position.
            .CommandText = "INSERT INTO Project(ACRateSwitch, AutoApproveEL, AutoApproveTE, " & _
                "BillSchedID, BudgetID, calc_RetainerPaid, Calc_Total_AHours, Calc_Total_BHours, " _
                & _
                "calc_TotalAmtBillable, calc_TotalAmtBilled, calc_TotalAmtOwed, calc_TotalAmtPaid, " & _
                "calc_TotalExpBillAmt, calc_TotalExpCostAmt, calc_TotalExpenseBillAmt, calc_TotalExtraLaborBillAmt, " & _
                "calc_TotalLaborBillAmt, calc_TotalLaborBillAmtWOExtra, calc_TotalLaborCostAmt, " & _
                "calc_TotLaborCostExtra, calc_TotLaborCostWOExtra, calc_TotNonReimbExpCost, " & _
                "calc_TotReimbExpCost, CliConID, ClientID, " & _
                "Email_Invoice, EmployeeID, FSExpID, FSID, Joint_Invoice, LastUpdated, MainExpenseTax, " & _
                "MainServiceTax, ParentProjectID, " & _
                "PercentComplete, PhaseDescription, PhasePercent, " & _
                "PreventTEEL, ProfileCode, ProjectBillSchedFreq, " & _
                "ProjectBillSchedRecurrAmt, ProjectCity, ProjectCode, " & _
                "ProjectConAmt, ProjectConRetainer, ProjectConType, " & _
                "ProjectCost, ProjectCountry, ProjectExpAmt, ProjectID, ProjectInvoiceFile, ProjectInvoiceType, " & _
                "ProjectIRate, ProjectIRateDays, ProjectIsPhase, ProjectJointInvFile, ProjectJointInvType, " & _
                "ProjectMemo, ProjectMIFile, ProjectMIType, " & _
                "ProjectName, ProjectOther1, ProjectOther2, ProjectOther3, ProjectOther4, ProjectOther5, ProjectPhase, " & _
                "ProjectPONum, ProjectRecurrExpFlag, ProjectRetainApply, " & _
                "ProjectServAmt, ProjectStartDate, ProjectState, ProjectStatementFile, ProjectStatementType, ProjectStatus, " & _
                "ProjectStreet, ProjectStreet2, ProjectZip, QBLinkID, SelectionFlag, SeparatePhaseInvoice, " & _
                "SkipELEval, SkipTEEVal, StopatLimit, Use_ACfromBudgetOnly, " & _
                "Use_ECfromBudgetOnly, Use_EmpfromBudgetOnly,DueDate,ProjectOther6,ProjectOther7,FSID2,SendInvToContact," & _
                        "ContractLaborAmount,ContractExpAmount,SBALinkID,IsPeachtreeProject,PTLinkID,MYOBLinkID, TermID,CurrencyID," & _
                        "UseProjectMemoOnInv,AlwaysInBR,NoTax,ProjectConSettlementPercent,QBClassID,StopatCtrlHrs,StopatCtrlExp,EstimateID," & _
                        "MessageOnInvoice,DelayFSTriggerType,DelayFSTriggerValue) " & _
            "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, " & _
                "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, " & _
                "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, " & _
                        " ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            
                ' OLE DB binds "?" placeholders by position, not by name, so these parameters must
                ' be added in exactly the order of the INSERT column list. Each SourceColumn names
                ' the ProjectArk column whose current value Update copies into that placeholder.
                .Parameters.Add(New OleDbParameter("ACRateSwitch", OleDbType.SmallInt, 2, "ACRateSwitch"))
            .Parameters.Add(New OleDbParameter("AutoApproveEL", OleDbType.SmallInt, 2, "AutoApproveEL"))
            .Parameters.Add(New OleDbParameter("AutoApproveTE", OleDbType.SmallInt, 2, "AutoApproveTE"))
            .Parameters.Add(New OleDbParameter("BillSchedID", OleDbType.VarWChar, 10, "BillSchedID"))
            .Parameters.Add(New OleDbParameter("BudgetID", OleDbType.VarWChar, 21, "BudgetID"))
            ' The long constructor form gives precision and scale for currency and double values
            ' and reads DataRowVersion.Current, which is the value just copied from the archive
            ' row.
            .Parameters.Add(New OleDbParameter("calc_RetainerPaid", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_RetainerPaid", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("Calc_Total_AHours", OleDbType.[Double], 0, ParameterDirection.Input, False, 15, 0, "Calc_Total_AHours", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("Calc_Total_BHours", OleDbType.[Double], 0, ParameterDirection.Input, False, 15, 0, "Calc_Total_BHours", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalAmtBillable", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalAmtBillable", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalAmtBilled", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalAmtBilled", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalAmtOwed", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalAmtOwed", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalAmtPaid", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalAmtPaid", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalExpBillAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalExpBillAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalExpCostAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalExpCostAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalExpenseBillAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalExpenseBillAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalExtraLaborBillAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalExtraLaborBillAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalLaborBillAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalLaborBillAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalLaborBillAmtWOExtra", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalLaborBillAmtWOExtra", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotalLaborCostAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotalLaborCostAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotLaborCostExtra", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotLaborCostExtra", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotLaborCostWOExtra", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotLaborCostWOExtra", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotNonReimbExpCost", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotNonReimbExpCost", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("calc_TotReimbExpCost", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "calc_TotReimbExpCost", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("CliConID", OleDbType.VarWChar, 15, "CliConID"))
            .Parameters.Add(New OleDbParameter("ClientID", OleDbType.VarWChar, 65, "ClientID"))
            .Parameters.Add(New OleDbParameter("Email_Invoice", OleDbType.SmallInt, 2, "Email_Invoice"))
            .Parameters.Add(New OleDbParameter("EmployeeID", OleDbType.VarWChar, 65, "EmployeeID"))
            .Parameters.Add(New OleDbParameter("FSExpID", OleDbType.VarWChar, 10, "FSExpID"))
            .Parameters.Add(New OleDbParameter("FSID", OleDbType.VarWChar, 10, "FSID"))
            .Parameters.Add(New OleDbParameter("Joint_Invoice", OleDbType.SmallInt, 2, "Joint_Invoice"))
            .Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.[Date], 0, "LastUpdated"))
            .Parameters.Add(New OleDbParameter("MainExpenseTax", OleDbType.[Double], 0, ParameterDirection.Input, False, 15, 0, "MainExpenseTax", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("MainServiceTax", OleDbType.[Double], 0, ParameterDirection.Input, False, 15, 0, "MainServiceTax", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ParentProjectID", OleDbType.VarWChar, 65, "ParentProjectID"))
            .Parameters.Add(New OleDbParameter("PercentComplete", OleDbType.SmallInt, 0, ParameterDirection.Input, False, 5, 0, "PercentComplete", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("PhaseDescription", OleDbType.VarWChar, 50, "PhaseDescription"))
            .Parameters.Add(New OleDbParameter("PhasePercent", OleDbType.SmallInt, 0, ParameterDirection.Input, False, 5, 0, "PhasePercent", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("PreventTEEL", OleDbType.SmallInt, 2, "PreventTEEL"))
            .Parameters.Add(New OleDbParameter("ProfileCode", OleDbType.VarWChar, 5, "ProfileCode"))
            .Parameters.Add(New OleDbParameter("ProjectBillSchedFreq", OleDbType.VarWChar, 15, "ProjectBillSchedFreq"))
            .Parameters.Add(New OleDbParameter("ProjectBillSchedRecurrAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "ProjectBillSchedRecurrAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ProjectCity", OleDbType.VarWChar, 45, "ProjectCity"))
            .Parameters.Add(New OleDbParameter("ProjectCode", OleDbType.VarWChar, 54, "ProjectCode"))
            .Parameters.Add(New OleDbParameter("ProjectConAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "ProjectConAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ProjectConRetainer", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "ProjectConRetainer", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ProjectConType", OleDbType.VarWChar, 20, "ProjectConType"))
            .Parameters.Add(New OleDbParameter("ProjectCost", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "ProjectCost", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ProjectCountry", OleDbType.VarWChar, 35, "ProjectCountry"))
            .Parameters.Add(New OleDbParameter("ProjectExpAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "ProjectExpAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ProjectID", OleDbType.VarWChar, 65, "ProjectID"))
            .Parameters.Add(New OleDbParameter("ProjectInvoiceFile", OleDbType.VarWChar, 95, "ProjectInvoiceFile"))
            .Parameters.Add(New OleDbParameter("ProjectInvoiceType", OleDbType.VarWChar, 8, "ProjectInvoiceType"))
            .Parameters.Add(New OleDbParameter("ProjectIRate", OleDbType.[Double], 0, ParameterDirection.Input, False, 15, 0, "ProjectIRate", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ProjectIRateDays", OleDbType.SmallInt, 0, ParameterDirection.Input, False, 5, 0, "ProjectIRateDays", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ProjectIsPhase", OleDbType.SmallInt, 2, "ProjectIsPhase"))
            .Parameters.Add(New OleDbParameter("ProjectJointInvFile", OleDbType.VarWChar, 95, "ProjectJointInvFile"))
            .Parameters.Add(New OleDbParameter("ProjectJointInvType", OleDbType.VarWChar, 8, "ProjectJointInvType"))
            .Parameters.Add(New OleDbParameter("ProjectMemo", OleDbType.VarWChar, 0, "ProjectMemo"))
            .Parameters.Add(New OleDbParameter("ProjectMIFile", OleDbType.VarWChar, 95, "ProjectMIFile"))
            .Parameters.Add(New OleDbParameter("ProjectMIType", OleDbType.VarWChar, 8, "ProjectMIType"))
            .Parameters.Add(New OleDbParameter("ProjectName", OleDbType.VarWChar, 50, "ProjectName"))
            .Parameters.Add(New OleDbParameter("ProjectOther1", OleDbType.VarWChar, 50, "ProjectOther1"))
            .Parameters.Add(New OleDbParameter("ProjectOther2", OleDbType.VarWChar, 50, "ProjectOther2"))
            .Parameters.Add(New OleDbParameter("ProjectOther3", OleDbType.VarWChar, 50, "ProjectOther3"))
            .Parameters.Add(New OleDbParameter("ProjectOther4", OleDbType.VarWChar, 50, "ProjectOther4"))
            .Parameters.Add(New OleDbParameter("ProjectOther5", OleDbType.VarWChar, 50, "ProjectOther5"))
            .Parameters.Add(New OleDbParameter("ProjectPhase", OleDbType.VarWChar, 10, "ProjectPhase"))
            .Parameters.Add(New OleDbParameter("ProjectPONum", OleDbType.VarWChar, 35, "ProjectPONum"))
            .Parameters.Add(New OleDbParameter("ProjectRecurrExpFlag", OleDbType.SmallInt, 0, ParameterDirection.Input, False, 5, 0, "ProjectRecurrExpFlag", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ProjectRetainApply", OleDbType.SmallInt, 0, ParameterDirection.Input, False, 5, 0, "ProjectRetainApply", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ProjectServAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "ProjectServAmt", DataRowVersion.Current, Nothing))
            ' ProjectStartDate and DueDate are sent as DBDate, while LastUpdated above is sent as
            ' a Date, so each keeps the type its live column expects.
            .Parameters.Add(New OleDbParameter("ProjectStartDate", OleDbType.DBDate, 0, "ProjectStartDate"))
            .Parameters.Add(New OleDbParameter("ProjectState", OleDbType.VarWChar, 3, "ProjectState"))
            .Parameters.Add(New OleDbParameter("ProjectStatementFile", OleDbType.VarWChar, 95, "ProjectStatementFile"))
            .Parameters.Add(New OleDbParameter("ProjectStatementType", OleDbType.VarWChar, 8, "ProjectStatementType"))
            .Parameters.Add(New OleDbParameter("ProjectStatus", OleDbType.VarWChar, 15, "ProjectStatus"))
            .Parameters.Add(New OleDbParameter("ProjectStreet", OleDbType.VarWChar, 55, "ProjectStreet"))
            .Parameters.Add(New OleDbParameter("ProjectStreet2", OleDbType.VarWChar, 55, "ProjectStreet2"))
            .Parameters.Add(New OleDbParameter("ProjectZip", OleDbType.VarWChar, 10, "ProjectZip"))
            .Parameters.Add(New OleDbParameter("QBLinkID", OleDbType.VarWChar, 36, "QBLinkID"))
            .Parameters.Add(New OleDbParameter("SelectionFlag", OleDbType.SmallInt, 0, ParameterDirection.Input, False, 5, 0, "SelectionFlag", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("SeparatePhaseInvoice", OleDbType.SmallInt, 2, "SeparatePhaseInvoice"))
            .Parameters.Add(New OleDbParameter("SkipELEval", OleDbType.SmallInt, 2, "SkipELEval"))
            .Parameters.Add(New OleDbParameter("SkipTEEVal", OleDbType.SmallInt, 2, "SkipTEEVal"))
            .Parameters.Add(New OleDbParameter("StopatLimit", OleDbType.SmallInt, 2, "StopatLimit"))
            .Parameters.Add(New OleDbParameter("Use_ACfromBudgetOnly", OleDbType.SmallInt, 2, "Use_ACfromBudgetOnly"))
            .Parameters.Add(New OleDbParameter("Use_ECfromBudgetOnly", OleDbType.SmallInt, 2, "Use_ECfromBudgetOnly"))
            .Parameters.Add(New OleDbParameter("Use_EmpfromBudgetOnly", OleDbType.SmallInt, 2, "Use_EmpfromBudgetOnly"))
                .Parameters.Add(New OleDbParameter("DueDate", OleDbType.DBDate, 0, "DueDate"))
                .Parameters.Add(New OleDbParameter("ProjectOther6", OleDbType.VarWChar, 55, "ProjectOther6"))
                .Parameters.Add(New OleDbParameter("ProjectOther7", OleDbType.VarWChar, 55, "ProjectOther7"))
                .Parameters.Add(New OleDbParameter("FSID2", OleDbType.VarWChar, 10, "FSID2"))
                .Parameters.Add(New OleDbParameter("SendInvToContact", OleDbType.SmallInt, 2, "SendInvToContact"))
                .Parameters.Add(New OleDbParameter("ContractLaborAmount", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "ContractLaborAmount", DataRowVersion.Current, Nothing))
                .Parameters.Add(New OleDbParameter("ContractExpAmount", OleDbType.[Currency], 0, ParameterDirection.Input, False, 19, 0, "ContractExpAmount", DataRowVersion.Current, Nothing))
                ' SBALinkID, TermID and CurrencyID are bound as GUIDs, so the archive values must
                ' convert to Guid or the insert for that row throws.
                .Parameters.Add(New OleDbParameter("SBALinkID", OleDbType.Guid, 0, "SBALinkID"))
                .Parameters.Add(New OleDbParameter("IsPeachtreeProject", OleDbType.SmallInt, 2, "IsPeachtreeProject"))
                .Parameters.Add(New OleDbParameter("PTLinkID", OleDbType.VarWChar, 65, "PTLinkID"))
                .Parameters.Add(New OleDbParameter("MYOBLinkID", OleDbType.Integer, 0, "MYOBLinkID"))
                .Parameters.Add(New OleDbParameter("TermID", OleDbType.Guid, 0, "TermID"))
                .Parameters.Add(New OleDbParameter("CurrencyID", OleDbType.Guid, 0, "CurrencyID"))
                .Parameters.Add(New OleDbParameter("UseProjectMemoOnInv", OleDbType.SmallInt, 2, "UseProjectMemoOnInv"))
                .Parameters.Add(New OleDbParameter("AlwaysInBR", OleDbType.SmallInt, 2, "AlwaysInBR"))
                .Parameters.Add(New OleDbParameter("NoTax", OleDbType.SmallInt, 2, "NoTax"))
                .Parameters.Add(New OleDbParameter("ProjectConSettlementPercent", OleDbType.Double, 0, ParameterDirection.Input, False, 15, 0, "ProjectConSettlementPercent", DataRowVersion.Current, Nothing))
                .Parameters.Add(New OleDbParameter("QBClassID", OleDbType.VarWChar, WM_GETMINMAXINFO, "QBClassID"))
                .Parameters.Add(New OleDbParameter("StopatCtrlHrs", OleDbType.SmallInt, 2, "StopatCtrlHrs"))
                .Parameters.Add(New OleDbParameter("StopatCtrlExp", OleDbType.SmallInt, 2, "StopatCtrlExp"))
                .Parameters.Add(New OleDbParameter("EstimateID", OleDbType.VarWChar, 21, "EstimateID"))
                .Parameters.Add(New OleDbParameter("MessageOnInvoice", OleDbType.VarWChar, 255, "MessageOnInvoice"))
                .Parameters.Add(New OleDbParameter("DelayFSTriggerType", OleDbType.SmallInt, 2, "DelayFSTriggerType"))
                .Parameters.Add(New OleDbParameter("DelayFSTriggerValue", OleDbType.Double, 0, ParameterDirection.Input, False, 15, 0, "DelayFSTriggerValue", DataRowVersion.Current, Nothing))

        End With

        Dim strSQL As String


        Dim adp1 As OleDbDataAdapter
        Dim adp2 As OleDbDataAdapter
        Dim varSelected As Object

        Dim recordsAffected As Integer
        Dim NoProjects As Short


        Dim rowsProj() As System.Data.DataRow
        Dim rowsSearchProj() As System.Data.DataRow
        Dim ProjRow As Short
        Dim newrowProj As System.Data.DataRow

        Try
            ' The condition 1=2 returns no rows. Filling from it gives a ProjectArk table with the
            ' live table's columns and types, which NewRow needs, and no existing data.
            adp2 = New OleDbDataAdapter("Select * from Project where 1=2", cnGlobal)
            ' adp2 only ever inserts here. It has no update or delete command, so Update can only
            ' send rows that are in the Added state.
            adp2.InsertCommand = cmdRestoreProj


            With adp2.TableMappings
                .AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Project", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("ProjectCode", "ProjectCode"), New System.Data.Common.DataColumnMapping("ProjectPhase", "ProjectPhase"), New System.Data.Common.DataColumnMapping("ProjectName", "ProjectName"), New System.Data.Common.DataColumnMapping("ProjectStreet", "ProjectStreet"), New System.Data.Common.DataColumnMapping("ProjectCity", "ProjectCity"), New System.Data.Common.DataColumnMapping("ProjectState", "ProjectState"), New System.Data.Common.DataColumnMapping("ProjectZip", "ProjectZip"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ProjectInvoiceType", "ProjectInvoiceType"), New System.Data.Common.DataColumnMapping("ProjectInvoiceFile", "ProjectInvoiceFile"), New System.Data.Common.DataColumnMapping("ProjectStatementType", "ProjectStatementType"), New System.Data.Common.DataColumnMapping("ProjectStatementFile", "ProjectStatementFile"), New System.Data.Common.DataColumnMapping("ProjectMIType", "ProjectMIType"), New System.Data.Common.DataColumnMapping("ProjectMIFile", "ProjectMIFile"), New System.Data.Common.DataColumnMapping("ProjectCost", "ProjectCost"), New System.Data.Common.DataColumnMapping("ProjectMemo", "ProjectMemo"), New System.Data.Common.DataColumnMapping("BudgetID", "BudgetID"), New System.Data.Common.DataColumnMapping("ProjectConType", "ProjectConType"), New System.Data.Common.DataColumnMapping("ProjectConAmt", "ProjectConAmt"), New System.Data.Common.DataColumnMapping("ProjectConRetainer", "ProjectConRetainer"), New System.Data.Common.DataColumnMapping("ProjectIRate", "ProjectIRate"), New System.Data.Common.DataColumnMapping("ProjectIRateDays", "ProjectIRateDays"), New System.Data.Common.DataColumnMapping("BillSchedID", "BillSchedID"), New System.Data.Common.DataColumnMapping("ProjectStartDate", "ProjectStartDate"), New System.Data.Common.DataColumnMapping("ProjectStatus", "ProjectStatus"), New System.Data.Common.DataColumnMapping("FSID", "FSID"), New System.Data.Common.DataColumnMapping("calc_TotalLaborCostAmt", "calc_TotalLaborCostAmt"), New System.Data.Common.DataColumnMapping("calc_TotalExpCostAmt", "calc_TotalExpCostAmt"), New System.Data.Common.DataColumnMapping("calc_TotalAmtBilled", "calc_TotalAmtBilled"), New System.Data.Common.DataColumnMapping("calc_TotalAmtPaid", "calc_TotalAmtPaid"), New System.Data.Common.DataColumnMapping("calc_RetainerPaid", "calc_RetainerPaid"), New System.Data.Common.DataColumnMapping("calc_TotalLaborBillAmt", "calc_TotalLaborBillAmt"), New System.Data.Common.DataColumnMapping("calc_TotalExpBillAmt", "calc_TotalExpBillAmt"), New System.Data.Common.DataColumnMapping("ProjectRetainApply", "ProjectRetainApply"), New System.Data.Common.DataColumnMapping("ProjectBillSchedFreq", "ProjectBillSchedFreq"), New System.Data.Common.DataColumnMapping("ProjectBillSchedRecurrAmt", "ProjectBillSchedRecurrAmt"), New System.Data.Common.DataColumnMapping("calc_TotNonReimbExpCost", "calc_TotNonReimbExpCost"), New System.Data.Common.DataColumnMapping("calc_TotReimbExpCost", "calc_TotReimbExpCost"), New System.Data.Common.DataColumnMapping("calc_TotLaborCostWOExtra", "calc_TotLaborCostWOExtra"), New System.Data.Common.DataColumnMapping("calc_TotLaborCostExtra", "calc_TotLaborCostExtra"), New System.Data.Common.DataColumnMapping("calc_TotalAmtBillable", "calc_TotalAmtBillable"), New System.Data.Common.DataColumnMapping("calc_TotalExtraLaborBillAmt", "calc_TotalExtraLaborBillAmt"), New System.Data.Common.DataColumnMapping("calc_TotalLaborBillAmtWOExtra", "calc_TotalLaborBillAmtWOExtra"), New System.Data.Common.DataColumnMapping("calc_TotalExpenseBillAmt", "calc_TotalExpenseBillAmt"), New System.Data.Common.DataColumnMapping("calc_TotalAmtOwed", "calc_TotalAmtOwed"), New System.Data.Common.DataColumnMapping("MainServiceTax", "MainServiceTax"), New System.Data.Common.DataColumnMapping("MainExpenseTax", "MainExpenseTax"), New System.Data.Common.DataColumnMapping("Joint_Invoice", "Joint_Invoice"), New System.Data.Common.DataColumnMapping("Email_Invoice", "Email_Invoice"), New System.Data.Common.DataColumnMapping("ACRateSwitch", "ACRateSwitch"), New System.Data.Common.DataColumnMapping("Use_ACfromBudgetOnly", "Use_ACfromBudgetOnly"), New System.Data.Common.DataColumnMapping("Use_ECfromBudgetOnly", "Use_ECfromBudgetOnly"), New System.Data.Common.DataColumnMapping("Use_EmpfromBudgetOnly", "Use_EmpfromBudgetOnly"), New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), New System.Data.Common.DataColumnMapping("ProfileCode", "ProfileCode"), New System.Data.Common.DataColumnMapping("ProjectJointInvType", "ProjectJointInvType"), New System.Data.Common.DataColumnMapping("ProjectJointInvFile", "ProjectJointInvFile"), New System.Data.Common.DataColumnMapping("SkipTEEVal", "SkipTEEVal"), New System.Data.Common.DataColumnMapping("SkipELEval", "SkipELEval"), New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), New System.Data.Common.DataColumnMapping("PhasePercent", "PhasePercent"), New System.Data.Common.DataColumnMapping("ProjectIsPhase", "ProjectIsPhase"), New System.Data.Common.DataColumnMapping("PreventTEEL", "PreventTEEL"), New System.Data.Common.DataColumnMapping("PhaseDescription", "PhaseDescription"), New System.Data.Common.DataColumnMapping("StopatLimit", "StopatLimit"), New System.Data.Common.DataColumnMapping("Calc_Total_AHours", "Calc_Total_AHours"), New System.Data.Common.DataColumnMapping("Calc_Total_BHours", "Calc_Total_BHours"), New System.Data.Common.DataColumnMapping("SeparatePhaseInvoice", "SeparatePhaseInvoice"), New System.Data.Common.DataColumnMapping("FSExpID", "FSExpID"), New System.Data.Common.DataColumnMapping("ProjectOther1", "ProjectOther1"), New System.Data.Common.DataColumnMapping("ProjectOther2", "ProjectOther2"), New System.Data.Common.DataColumnMapping("ProjectOther3", "ProjectOther3"), New System.Data.Common.DataColumnMapping("ProjectOther4", "ProjectOther4"), New System.Data.Common.DataColumnMapping("ProjectOther5", "ProjectOther5"), New System.Data.Common.DataColumnMapping("ProjectStreet2", "ProjectStreet2"), New System.Data.Common.DataColumnMapping("SelectionFlag", "SelectionFlag"), New System.Data.Common.DataColumnMapping("ProjectPONum", "ProjectPONum"), New System.Data.Common.DataColumnMapping("ProjectServAmt", "ProjectServAmt"), New System.Data.Common.DataColumnMapping("ProjectExpAmt", "ProjectExpAmt"), New System.Data.Common.DataColumnMapping("ProjectCountry", "ProjectCountry"), New System.Data.Common.DataColumnMapping("ProjectRecurrExpFlag", "ProjectRecurrExpFlag"), New System.Data.Common.DataColumnMapping("ParentProjectID", "ParentProjectID"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("DueDate", "DueDate"), New System.Data.Common.DataColumnMapping("ProjectOther6", "ProjectOther6"), New System.Data.Common.DataColumnMapping("ProjectOther7", "ProjectOther7"), New System.Data.Common.DataColumnMapping("FSID2", "FSID2"), New System.Data.Common.DataColumnMapping("SendInvToContact", "SendInvToContact"), New System.Data.Common.DataColumnMapping("ContractLaborAmount", "ContractLaborAmount"), New System.Data.Common.DataColumnMapping("ContractExpAmount", "ContractExpAmount"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("IsPeachtreeProject", "IsPeachtreeProject"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("TermID", "TermID"), New System.Data.Common.DataColumnMapping("CurrencyID", "CurrencyID"), New System.Data.Common.DataColumnMapping("UseProjectMemoOnInv", "UseProjectMemoOnInv"), New System.Data.Common.DataColumnMapping("AlwaysInBR", "AlwaysInBR"), New System.Data.Common.DataColumnMapping("NoTax", "NoTax"), New System.Data.Common.DataColumnMapping("ProjectConSettlementPercent", "ProjectConSettlementPercent"), New System.Data.Common.DataColumnMapping("QBClassID", "QBClassID"), New System.Data.Common.DataColumnMapping("StopatCtrlHrs", "StopatCtrlHrs"), New System.Data.Common.DataColumnMapping("StopatCtrlExp", "StopatCtrlExp"), New System.Data.Common.DataColumnMapping("EstimateID", "EstimateID"), New System.Data.Common.DataColumnMapping("MessageOnInvoice", "MessageOnInvoice"), New System.Data.Common.DataColumnMapping("DelayFSTriggerType", "DelayFSTriggerType"), New System.Data.Common.DataColumnMapping("DelayFSTriggerValue", "DelayFSTriggerValue")})})
            End With

            ' DoEvents lets the progress form repaint, and lets a cancel click set
            ' gb_CancelPressed before the long loop starts.
            msgFormObj.Text1.Text = "Restoring Project Records..."
            Application.DoEvents()

            ' Both branches load the complete archive Project table. Which rows are restored is
            ' decided later by the DataTable.Select filters, not by this query.
            If ls_ProjCliArchive = "Project" Then
                strSQL = "Select * FROM Project"
            Else
                strSQL = "Select * FROM Project"
            End If

            ' The source of the restore is the archive connection cnAR3. The live database, where
            ' rows are written, is cnGlobal.
            adp1 = New OleDbDataAdapter(strSQL, cnAR3)
            ' Fill adds to Project1 if that table already has rows. The Clear calls on every exit
            ' path keep each run starting from an empty table.
            adp1.Fill(dsArchiveRestore, "Project1")

            ' The insert must run on the live connection. Without this line adp2.Update would have
            ' no connection for the InsertCommand.
            cmdRestoreProj.Connection = cnGlobal

            ' ProjectArk starts empty. From here on it holds only the rows this call adds, which
            ' the duplicate check below depends on.
            adp2.Fill(dsArchiveRestore, "ProjectArk")

            'Restore the Project records
            If dsArchiveRestore.Tables("Project1").Rows.Count > 0 Then
                'If marked
                For Item = 0 To GridProjCli.Selected.Rows.Count - 1
                    ' DoEvents is called at each grid row and each archive row so the form stays
                    ' responsive and a cancel click can be seen.
                    Application.DoEvents()

                    ' Progress is the share of selected rows reached so far. With 3 selected rows,
                    ' Item 0 gives Int(1/3*100) = 33, Item 1 gives 66 and Item 2 gives 100.
                    msgFormObj.pbconv.Value = CInt(Int((Item + 1) / GridProjCli.Selected.Rows.Count * 100))
                    ' The counter shows the zero-based Item, so the first of 3 rows reads "0/3".
                    msgFormObj.txtProg.Text = Item & "/" & GridProjCli.Selected.Rows.Count
                    Application.DoEvents()

                    NoProjects = GridProjCli.Selected.Rows(Item).Index

                    ' Cell 0 means different things by mode. In Client mode it is the client key
                    ' for a filter that can match many archive projects. In any other mode it is a
                    ' single project key.
                    If ls_ProjCliArchive = "Client" Then
                        strClientID = GridProjCli.Selected.Rows(Item).Cells.Item(0).Text
                    Else
                        strProjectID = GridProjCli.Selected.Rows(Item).Cells.Item(0).Text

                        ' The colCheck cell is read only in project mode. A checked row is left
                        ' out of the restore.
                        varSelected = GridProjCli.Selected.Rows(Item).Cells.Item("colCheck").Value

                        If Not varSelected Is Nothing Then
                            ' CStr turns a Boolean True into "True". Upper-casing means the string
                            ' forms "true" and "TRUE" are skipped as well. A missing value or any
                            ' other text lets the row be restored.
                            If CStr(varSelected).ToUpper = "TRUE" Then
                                ' Jumps to the label just before Next Item. The row's archive
                                ' matches are never looked up and the loop moves to the next
                                ' selected row.
                                GoTo NextItemProj
                            End If
                        End If

                    End If

                    If ls_ProjCliArchive = "Client" Then
                        ' DataTable.Select takes a filter expression in which string literals are
                        ' quoted with apostrophes. Doubling each apostrophe keeps the text a
                        ' single literal, so the ID O'Hara becomes 'O''Hara'.
                        rowsProj = dsArchiveRestore.Tables("Project1").Select("ClientID = '" & Replace(strClientID, "'", "''") & "'")
                    Else
                        rowsProj = dsArchiveRestore.Tables("Project1").Select("ProjectID = '" & Replace(strProjectID, "'", "''") & "'")
                    End If

                    ' An empty match array skips this loop, so a selected ID with no archive rows
                    ' adds nothing.
                    For ProjRow = 0 To rowsProj.Length - 1
                        Application.DoEvents()
                        ' Cancel is checked once per archive row. Jumping to ExitRestore skips any
                        ' remaining rows but still clears both tables and disposes the adapters.
                        If gb_CancelPressed Then
                            GoTo ExitRestore
                        End If

                        If ls_ProjCliArchive = "Client" Then
                            ' In Client mode the ID is cleared for each project so the filled-in
                            ' ID of the previous project is not reused. The real ID is read from
                            ' the copied row further down.
                            strProjectID = ""
                        End If

                        ' Because ProjectArk holds only rows added in this call, a match means
                        ' this ProjectID was already copied earlier in the same run, for example
                        ' when it was selected twice, and the copy is skipped. In Client mode the
                        ' search is for an empty ProjectID.
                        rowsSearchProj = dsArchiveRestore.Tables("ProjectArk").Select("ProjectID = '" & Replace(strProjectID, "'", "''") & "'")

                        ' NewRow makes a detached row with the live table's columns. It joins
                        ' ProjectArk only when Rows.Add runs below.
                        newrowProj = dsArchiveRestore.Tables("ProjectArk").NewRow

                        If rowsSearchProj.Length <= 0 Then
                            ' Each archive column is copied into the column with the same name in
                            ' the new row. A column that exists in the archive but not in the live
                            ' table throws here, outside the inner handlers, and the outer Catch
                            ' ends the restore.
                            For i = 0 To rowsProj(ProjRow).ItemArray.Length - 1
                                Application.DoEvents()


                                ' The upper-cased name still finds the column, because DataRow
                                ' lookup by name falls back to a case-insensitive match.
                                strFieldName = rowsProj(ProjRow).Table.Columns(i).ColumnName.ToUpper

                                newrowProj(strFieldName) = rowsProj(ProjRow).Item(i)

                            Next
                            Try
                                ' This happens only in Client mode, or when a project-mode cell
                                ' was empty. The ID is taken from the copied row so the later
                                ' delete and group-table calls target this project.
                                If strProjectID = "" Then
                                    ' Concatenating with an empty string gives a String for the
                                    ' group-table call and the delete parameter. Any error here is
                                    ' swallowed and the ID stays as it was.
                                    strProjectID = newrowProj("ProjectID") & ""
                                End If
                            Catch ex As Exception
                                'Do not add
                            End Try
                            ' One handler covers three steps: adding the row to ProjectArk, the
                            ' insert, and the group-table update. A failure in any of them, most
                            ' often because the ProjectID already exists in the live table, leads
                            ' to the overwrite choice.
                            Try
                                dsArchiveRestore.Tables("ProjectArk").Rows.Add(newrowProj)
                                ' Update sends only rows in the Added state. Rows inserted earlier
                                ' in this run were accepted and are Unchanged, so each call sends
                                ' only the new row.
                                adp2.Update(dsArchiveRestore.Tables("ProjectArk"))

                                ' This runs only after the live insert succeeded. It passes the
                                ' project ID with the fixed arguments "Project", an empty string
                                ' and False.
                                Call gp_UpdateGroupTables(strProjectID, "Project", "", False)
                            Catch ex As Exception
                                ' The overwrite box decides what a failed insert means. Checked,
                                ' the live project is replaced by the archive copy. Unchecked, the
                                ' live row is kept and the archive row is dropped.
                                If Chck_overwrite.Checked = True Then
                                    Application.DoEvents()

                                    ' strSQL is reused for the delete. The archive query text it
                                    ' held earlier is no longer needed.
                                    strSQL = "DELETE FROM Project "

                                    strSQL = strSQL & " WHERE ProjectID = ?;"

                                    ' The delete runs directly on cnGlobal and removes every live
                                    ' Project row with this ID before the archive copy is inserted
                                    ' again.
                                    Dim cmdProjectsDelete As New OleDbCommand(strSQL, cnGlobal)
                                    ' The ID is passed as a parameter to the positional "?", so
                                    ' apostrophes in it need no escaping here.
                                    cmdProjectsDelete.Parameters.AddWithValue("ProjectID", strProjectID & "")
                                    ' recordsAffected is set but not checked. A delete that
                                    ' matches no rows still goes on to the second insert.
                                    recordsAffected = cmdProjectsDelete.ExecuteNonQuery
                                    ' The delete command is disposed at once because a new one is
                                    ' built for each overwrite.
                                    cmdProjectsDelete.Dispose()
                                    ' The row is marked pending again if its insert had already
                                    ' been accepted, so this Update sends the insert again. If it
                                    ' fails again, the exception leaves this catch and the outer
                                    ' handler ends the restore.
                                    If newrowProj.RowState = DataRowState.Unchanged Then newrowProj.SetAdded()
                                    ' This repeats the insert for the same pending row. Success
                                    ' accepts it, and the group-table call below then runs for the
                                    ' restored project.
                                    adp2.Update(dsArchiveRestore.Tables("ProjectArk"))


                                    ' The group-table update is repeated because the first call
                                    ' was skipped or failed along with the original insert.
                                    Call gp_UpdateGroupTables(strProjectID, "Project", "", False)
                                    ' Refresh redraws the grid after the live data for this
                                    ' project was replaced.
                                    GridProjCli.Refresh()
                                ElseIf newrowProj.RowState = DataRowState.Added Then
                                    ' The pending row is taken out of ProjectArk. Otherwise the
                                    ' next project's adp2.Update would send this failed insert
                                    ' again, and its second failure would escape to the outer
                                    ' handler and stop the whole restore. A row already accepted
                                    ' by an earlier successful insert is Unchanged and is left in
                                    ' place.
                                    dsArchiveRestore.Tables("ProjectArk").Rows.Remove(newrowProj)
                                End If
                            End Try
                        End If
                    Next ProjRow
' The label sits before Next Item so that a skipped checked row still moves the outer loop
' forward.
NextItemProj:
                Next Item
            End If 'Restore Project

' Reached by normal completion or by cancel. From here on the same cleanup runs in both cases.
ExitRestore:
            ' Clear empties the rows but keeps both tables in dsArchiveRestore. The next call's
            ' Fill therefore starts empty and reuses the same schema.
            If Not dsArchiveRestore.Tables("Project1") Is Nothing Then dsArchiveRestore.Tables("Project1").Clear()
            ' Emptying ProjectArk also resets the duplicate check for the next run.
            If Not dsArchiveRestore.Tables("ProjectArk") Is Nothing Then dsArchiveRestore.Tables("ProjectArk").Clear()

            ' Both adapters are created before any jump to this label can happen, so neither
            ' reference is Nothing here.
            adp1.Dispose()
            adp2.Dispose()
            ' Clears the reference to the last colCheck value read.
            varSelected = Nothing

            ' Restores the normal cursor once the restore has finished or been cancelled.
            Cursor.Current = Cursors.Default

        Catch ex As Exception
            ' The error path clears the same two tables, so a failed run leaves no rows behind for
            ' the next Fill.
            If Not dsArchiveRestore.Tables("Project1") Is Nothing Then dsArchiveRestore.Tables("Project1").Clear()
            If Not dsArchiveRestore.Tables("ProjectArk") Is Nothing Then dsArchiveRestore.Tables("ProjectArk").Clear()
            ' The exception is reported through the shared handler instead of being thrown again,
            ' so the caller returns normally.
            Call gp_ExceptionHandler(ex, False, True)
            ' Setting the shared cancel flag tells the calling code not to continue with later
            ' restore steps after this failure.
            gb_CancelPressed = True
        End Try
    End Sub
End Class
