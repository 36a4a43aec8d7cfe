' Menu handlers on the main form for database upkeep, analysis reports and reminders. The repair
' routine works only with a Jet database file. It closes the shared global connection, makes a
' side copy of the file, compacts it into a temporary file and copies the result back over the
' original. The analysis handler chooses a report from the clicked toolbar key and fills the
' shared report-filter form with that report's date fields, flag checkboxes and up to three lookup
' combos before showing it. The reminder handler shows the reminder form as an MDI child or as a
' taskbar window, unless access to it is denied.
Option Strict Off
Option Explicit On
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Compacts and repairs the Jet database in place, after the user confirms. The compact reads
	''' gs_DBDir, writes a new file next to it and copies that file back over gs_DBDir. For example,
	''' with gs_DBDir = "C:\Data\db.mdb" the side copy is "C:\Data\db.mdb.Pr" and the temporary file
	''' is "C:\Data\db.mdb2.mdb". Success and failure are both reported by message box, and nothing
	''' is returned to the caller.
	''' </summary>
	Private Sub fp_UtiRepair()
		
		' Holds MsgBox results. It is compared with MsgBoxResult.Yes to decide whether the repair
		' goes ahead.
		Dim response As Integer
        Dim sMsg As String
        Dim sErrMsg As String
		' JRO's JetEngine supplies CompactDatabase, which copies a closed Jet file into a new,
		' compacted file.
		Dim objJRO As JRO.JetEngine

		' Receives the CopyFile results. Only the value from the copy back over the original is
		' tested, where zero sends control to the error display.
		Dim lngReturn As Long
		
		' Only a Jet provider has a file that can be compacted this way. UCase makes the test
		' case-insensitive, so "jet" also passes, and any other provider returns silently.
		If UCase(gs_DataProvider) <> "JET" Then
			Exit Sub
		End If
		
    	' The warning asks that no other users and no open forms hold the file, because the
    	' compact needs the database closed and it overwrites the original file.
    	sMsg = "Prior to repairing your data file," & vbCrLf
        sMsg = sMsg & "make sure no one else is using BillQuick." & vbCrLf & vbCrLf
		
    	sMsg = sMsg & "Also, please make sure all the forms are closed." & vbCrLf & vbCrLf
		
    	sMsg = sMsg & "The repair and compact process can take few minutes to" & vbCrLf
    	sMsg = sMsg & "complete. Please do not interupt the repair process. Abnormal" & vbCrLf
    	sMsg = sMsg & "interuption may cause damage to your data." & vbCrLf & vbCrLf

		sMsg = sMsg & "Click Yes when ready."
		
		' Any answer other than Yes, including closing the box, ends the method before anything is
		' touched.
		response = MsgBox(sMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm Repair")
		
		If response <> MsgBoxResult.Yes Then
			Exit Sub
		End If
		
		' The wait cursor covers the time the compact takes. Both the success path and ShowError
		' set it back to the default cursor.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The handler is armed only after confirmation, so any runtime error in closing, copying,
        ' compacting or deleting goes to ErrHand.
        On Error GoTo ErrHand

		' The global connection must be closed first, because CompactDatabase cannot work on a
		' file this process still holds open. The connection is not reopened in this method.
		If mdlGDatabase.cnGlobal.State = System.Data.ConnectionState.Open Then
            mdlGDatabase.cnGlobal.Close()
		End If

		objJRO = New JRO.JetEngine
		' Makes a side copy of the original at gs_DBDir & ".Pr" before anything changes. A third
		' argument of 0 lets it overwrite an older copy.
		lngReturn = CopyFile(gs_DBDir, gs_DBDir & ".Pr", 0)
		
		' Both connection strings carry the same password, so the compacted copy keeps it. Engine
		' Type=5 writes the output in Jet 4.0 format. The destination is the original path with
		' "2.mdb" appended.
		objJRO.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" & gs_DBPwd & ";Data Source=" & gs_DBDir, "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" & gs_DBPwd & ";Data Source=" & gs_DBDir & "2.mdb;Jet OLEDB:Engine Type=5")
		
		' Copies the compacted file over the original path, so later connections open the
		' compacted data under the same name.
		lngReturn = CopyFile(gs_DBDir & "2.mdb", gs_DBDir, 0)
		' Deletes the temporary compacted file. This happens before the copy result is checked, so
		' the temporary file is removed on both outcomes.
		Kill(gs_DBDir & "2.mdb")
		' A zero result from the copy back is reported with the generic message only. No Err
		' details exist on this path because nothing was raised.
		If lngReturn = 0 Then
			sErrMsg = " An error occured while attempting to repair the data file " & vbCrLf
			GoTo ShowError
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		MsgBox("Database Repair Successfully Completed", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Contoso BillQuick")
		Exit Sub
		
' Builds the message from the runtime error number and description, for example " Error Num 3356 "
' followed by the text of that error.
ErrHand: 
        sErrMsg = " An error occured while attempting to repair the data file " & vbCrLf
		sErrMsg = sErrMsg & " Error Num " & Err.Number & " " & Err.Description
		' Resume clears the active error and continues at ShowError. A plain GoTo would leave the
		' error handler still active.
		Resume ShowError

' Shared exit for both failure paths. It shows whatever sErrMsg the path before it built.
ShowError:
101:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		response = MsgBox(sErrMsg, MsgBoxStyle.Exclamation, "Error")
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Handles toolbar clicks for the analysis reports. The tool key picks a report file under
	''' gs_ReportDir and the settings that go with it. Each case writes properties on the single
	''' default instance of the filter form, so the values from the last opened report stay there
	''' until they are overwritten. A key that matches no case changes nothing and still shows the
	''' form with its previous settings.
	''' </summary>
	Public Sub mnuAnalysis(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		
		Dim ssql As String
		
		' Blocks every analysis report when the global paid-user count is exactly 1. Other counts,
		' including 0, continue.
		If gvi_NumOfPaidUsers = 1 Then
			MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Message")
			Exit Sub
		End If
		
		With frmRptFilter.DefInstance
			' The key is lowercased, so the Case labels must be written in lowercase to match.
			Select Case e.Tool.Key.ToLower
                ' The detail and summary WIP+AR reports share every filter setting and differ only
                ' in the report file path.
                Case "mnuwipar", "mnuwiparsummary"
                    If e.Tool.Key.ToLower = "mnuwipar" Then
                        .fs_ReportName = gs_ReportDir & "Billing\WIP+AR detail.rpt"
                    Else
                        .fs_ReportName = gs_ReportDir & "Billing\WIP+AR Summary.rpt"
                    End If
					'Set other property for passing to filter form
					.blnClientsVisible = False
					' The client and project pickers are hidden. Clients and projects are chosen
					' through the combo filters below instead.
					.blnProjectsVisible = False
					.blnBillableVisible = True
					' The filter form receives the code "TX" for this checkbox group, the same
					' code used by the other cases that filter on TimeExpense fields.
					.strBillable = "TX"
					.blnBilledVisible = True
					.strBilled = "TX"
					.blnApprovedVisible = True
					.strApproved = "TX"
					.blnOTVisible = True
					.strOT = "TX"
                    .dateVisible1 = True
					.dateCaption1 = "All Dates"
					' dateField and filterField values name fully qualified table columns. For
					' example, "TimeExpense.TEDate" is the column that the "All Dates" range is
					' applied to.
					.dateField1 = "TimeExpense.TEDate"
					.dateVisible2 = False
					.filterVisible1 = True
					' The caption uses the first custom label for employees plus "s". If
					' gs_Employee_CusLabels(0) is "Staff", the caption is "All Staffs".
					.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField1 = "TimeExpense.EmployeeID"
					' comboField names the first column selected by the rsSQL query that fills the
					' same combo. Here both are EmployeeID, and the same pairing holds for the
					' project and client combos.
					.comboField1 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField2 = "TimeExpense.ProjectID"
					.comboField2 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"
					.rsSQL2 = ssql
					' Only two combo filters are used here. The third stays hidden, so any
					' leftover filterField3 setting is kept but not shown.
					.filterVisible3 = False
                ' Hours comparison report. It filters on TimeEntry columns and passes the code
                ' "TE" where the TimeExpense cases pass "TX".
                Case "mnuanalysis1"
                    .fs_ReportName = gs_ReportDir & "Analysis\A-Hours B-Hours Comparison.rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = False
					.blnProjectsVisible = False
					.blnBillableVisible = True
					.strBillable = "TE"
					.blnBilledVisible = True
					.strBilled = "TE"
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField1 = "TimeEntry.EmployeeID"
					.comboField1 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField2 = "TimeEntry.ProjectID"
					.comboField2 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"
					.rsSQL2 = ssql
					.filterVisible3 = False
                ' Same settings as mnuanalysis1, applied to the by-project report file.
                Case "mnuanalysis2"
                    .fs_ReportName = gs_ReportDir & "Analysis\A-Hours B-Hours Comparison by Project.rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = False
					.blnProjectsVisible = False
					.blnBillableVisible = True
					.strBillable = "TE"
					.blnBilledVisible = True
					.strBilled = "TE"
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField1 = "TimeEntry.EmployeeID"
					.comboField1 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField2 = "TimeEntry.ProjectID"
					.comboField2 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"
					.rsSQL2 = ssql
					.filterVisible3 = False
                ' The combos filter on Project columns, while the date range applies to
                ' TimeEntry.TEDate.
                Case "mnuanalysis3"
                    .fs_ReportName = gs_ReportDir & "Billing\Bill By Activity.rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = False
					.blnProjectsVisible = True
					.blnBillableVisible = True
					.strBillable = "TE"
					' The Billed checkbox is hidden, but strBilled is still set to "TE" so the
					' form's value matches the other flags.
					.blnBilledVisible = False
					.strBilled = "TE"
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField1 = "Project.ProjectID"
					.comboField1 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					.filterField2 = "Project.ClientID"
					.comboField2 = "ClientID"
					ssql = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					.rsSQL2 = ssql
					.filterVisible3 = True
					.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField3 = "Project.EmployeeID"
					.comboField3 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL3 = ssql
                ' Cases mnuanalysis4 through mnuanalysis9 use identical settings: Project-based
                ' project, client and employee combos with TimeExpense dates. Only the report file
                ' changes, between the monthly, quarterly and yearly versions and their summarized
                ' forms.
                Case "mnuanalysis4"
                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Monthly).rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = True
					.blnProjectsVisible = True
					.blnBillableVisible = True
					.strBillable = "TX"
					.blnBilledVisible = True
					.strBilled = "TX"
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateCaption1 = "All Dates"
					.dateField1 = "TimeExpense.TEDate"
					.dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField1 = "Project.ProjectID"
					.comboField1 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					.filterField2 = "Project.ClientID"
					.comboField2 = "ClientID"
					ssql = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					.rsSQL2 = ssql
					.filterVisible3 = True
					.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField3 = "Project.EmployeeID"
					.comboField3 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL3 = ssql
                ' Quarterly variant, with settings identical to the monthly case.
                Case "mnuanalysis5"
                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Quarterly).rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = True
					.blnProjectsVisible = True
					.blnBillableVisible = True
					.strBillable = "TX"
					.blnBilledVisible = True
					.strBilled = "TX"
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateCaption1 = "All Dates"
					.dateField1 = "TimeExpense.TEDate"
					.dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField1 = "Project.ProjectID"
					.comboField1 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					.filterField2 = "Project.ClientID"
					.comboField2 = "ClientID"
					ssql = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					.rsSQL2 = ssql
					.filterVisible3 = True
					.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField3 = "Project.EmployeeID"
					.comboField3 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL3 = ssql
                ' Yearly variant, with settings identical to the monthly case.
                Case "mnuanalysis6"
                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Yearly).rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = True
					.blnProjectsVisible = True
					.blnBillableVisible = True
					.strBillable = "TX"
					.blnBilledVisible = True
					.strBilled = "TX"
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateCaption1 = "All Dates"
					.dateField1 = "TimeExpense.TEDate"
					.dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField1 = "Project.ProjectID"
					.comboField1 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					.filterField2 = "Project.ClientID"
					.comboField2 = "ClientID"
					ssql = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					.rsSQL2 = ssql
					.filterVisible3 = True
					.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField3 = "Project.EmployeeID"
					.comboField3 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL3 = ssql
                ' Summarized monthly variant, with settings identical to the detailed monthly
                ' case.
                Case "mnuanalysis7"
                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Monthly)(Summarized).rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = True
					.blnProjectsVisible = True
					.blnBillableVisible = True
					.strBillable = "TX"
					.blnBilledVisible = True
					.strBilled = "TX"
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateCaption1 = "All Dates"
					.dateField1 = "TimeExpense.TEDate"
					.dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField1 = "Project.ProjectID"
					.comboField1 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					.filterField2 = "Project.ClientID"
					.comboField2 = "ClientID"
					ssql = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					.rsSQL2 = ssql
					.filterVisible3 = True
					.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField3 = "Project.EmployeeID"
					.comboField3 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL3 = ssql
                ' Summarized quarterly variant, with settings identical to the detailed cases.
                Case "mnuanalysis8"
                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Quarterly)(Summarized).rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = True
					.blnProjectsVisible = True
					.blnBillableVisible = True
					.strBillable = "TX"
					.blnBilledVisible = True
					.strBilled = "TX"
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateCaption1 = "All Dates"
					.dateField1 = "TimeExpense.TEDate"
					.dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField1 = "Project.ProjectID"
					.comboField1 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					.filterField2 = "Project.ClientID"
					.comboField2 = "ClientID"
					ssql = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					.rsSQL2 = ssql
					.filterVisible3 = True
					.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField3 = "Project.EmployeeID"
					.comboField3 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL3 = ssql
                ' Summarized yearly variant, with settings identical to the detailed cases.
                Case "mnuanalysis9"
                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Yearly)(Summarized).rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = True
					.blnProjectsVisible = True
					.blnBillableVisible = True
					.strBillable = "TX"
					.blnBilledVisible = True
					.strBilled = "TX"
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateCaption1 = "All Dates"
					.dateField1 = "TimeExpense.TEDate"
					.dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField1 = "Project.ProjectID"
					.comboField1 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					.filterField2 = "Project.ClientID"
					.comboField2 = "ClientID"
					ssql = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					.rsSQL2 = ssql
					.filterVisible3 = True
					.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField3 = "Project.EmployeeID"
					.comboField3 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL3 = ssql
                ' The date range applies to TimeEntry, while all three combos filter on Project
                ' columns.
                Case "mnuanalysis10"
                    .fs_ReportName = gs_ReportDir & "Company\Staff Billing Performance Report.rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = False
					.blnProjectsVisible = True
					.blnBillableVisible = True
					.strBillable = "TE"
					.blnBilledVisible = True
					.strBilled = "TE"
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateCaption1 = "All Dates"
					.dateField1 = "TimeEntry.TEDate"
					.dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField1 = "Project.ProjectID"
					.comboField1 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					.filterField2 = "Project.ClientID"
					.comboField2 = "ClientID"
					ssql = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					.rsSQL2 = ssql
					.filterVisible3 = True
					.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField3 = "Project.EmployeeID"
					.comboField3 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL3 = ssql
                ' Payment report. It filters by payment date rather than time-entry date, and its
                ' project and client combos filter on TransactionTable columns.
                Case "mnuanalysis11"
                    .fs_ReportName = gs_ReportDir & "Payment\Cash Receipts YTD Comparison.rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = False
					.blnProjectsVisible = True
					' All four flag checkbox groups are hidden, and their str values are left as
					' the previous report set them.
					.blnBillableVisible = False
					.blnBilledVisible = False
					.blnApprovedVisible = False
					.blnOTVisible = False
					.dateVisible1 = True
					.dateField1 = "Payment.PayDate"
					.dateCaption1 = "All Dates"
					.dateVisible2 = False
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField1 = "TransactionTable.ProjectID"
					.comboField1 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					.filterField2 = "TransactionTable.ClientID"
					.comboField2 = "ClientID"
					ssql = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					.rsSQL2 = ssql
					.filterVisible3 = False
                ' The only case that uses both date ranges. The first limits time and expense
                ' dates, and the second limits invoice dates in TransactionTable.
                Case "mnuanalysis12"
                    .fs_ReportName = gs_ReportDir & "Billing\GrossMargin.rpt"
					'Set other property for passing to filter form
					.blnClientsVisible = True
					.blnProjectsVisible = True
					.blnBillableVisible = True
					.strBillable = "TX"
					.blnBilledVisible = True
					.strBilled = "TX"
					.blnApprovedVisible = False
					.blnOTVisible = False
                    .dateVisible1 = True
                    .dateCaption1 = "All Time and Expense Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    ' Turns on the second date range, which the other cases leave hidden.
                    .dateVisible2 = True
                    .dateCaption2 = "All Invoice Dates"
                    .dateField2 = "TransactionTable.InvoiceDate"
					.filterVisible1 = True
					.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					.filterField1 = "Project.ProjectID"
					.comboField1 = "ProjectID"
					ssql = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
					.rsSQL1 = ssql
					.filterVisible2 = True
					.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					.filterField2 = "Project.ClientID"
					.comboField2 = "ClientID"
					ssql = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					.rsSQL2 = ssql
					.filterVisible3 = True
					.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					.filterField3 = "Project.EmployeeID"
					.comboField3 = "EmployeeID"
					ssql = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					.rsSQL3 = ssql
			End Select
			
			' In MDI mode the filter form becomes a child of this form. When gb_NonMdi is set, it
			' stands alone with its own taskbar button.
			If Not gb_NonMdi Then
				frmRptFilter.DefInstance.MdiParent = Me
			Else
				frmRptFilter.DefInstance.ShowInTaskbar = True
			End If
			
			' fp_formActivate runs after the properties are set and the form is shown, so it sees
			' this report's settings. BringToFront raises a form that was already open.
			.Show()
			.fp_formActivate()
			.BringToFront()
		End With
		
	End Sub
	
    ''' <summary>
    ''' Opens the reminder window, subject to the same paid-user check as the reports. It uses
    ''' gb_TabMdi rather than gb_NonMdi to choose between an MDI child and a taskbar window.
    ''' </summary>
    Friend Sub fp_viewReminders()
        Dim frmRem As frmReminder

        ' The reminder feature is also blocked when the paid-user count equals exactly 1.
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Message")
            Exit Sub
        End If

        ' Repaints the main form before the reminder form is created or shown.
        DefInstance.Refresh()

        frmRem = frmReminder.DefInstance
        ' The default instance can be Nothing, and in that case there is no form to show, so the
        ' method ends quietly.
        If frmRem Is Nothing Then
            Exit Sub
        End If

        With frmRem
            ' In tabbed mode the form shows in the taskbar. Otherwise it becomes an MDI child of
            ' the main form's default instance.
            If gb_TabMdi Then
                .ShowInTaskbar = True
            Else
                .MdiParent = DefInstance
            End If

            ' NoAccess is read from the form class after the instance exists. When it is set, the
            ' instance is disposed instead of shown, so the user sees no reminder window.
            If frmReminder.NoAccess Then
                .Dispose()
            Else
                .Show()
                .BringToFront()
            End If
        End With
    End Sub
End Class
