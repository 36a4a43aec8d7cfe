' Handles main-form menu work: before a menu drops down it enables or disables Edit tools based on
' the active MDI child, and on a tool click it routes the tool key to one of two integration
' modules, BQPTIntegrationModule or mdlBQMYOBIntegration, with one send or get call per data
' category. Both click handlers stop at once when gvi_NumOfPaidUsers is 1, the same test
' lf_IsBQLite makes. fp_ViewAllLoggedUsers reads BQUsers through the shared cnGlobal connection
' and sets gb_Allow only when no other computer appears there. IsLoaded and subSetRefreshVars work
' on shared state: the open form list and global timestamp fields.
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports BQQBWizard90
Imports QBLink90
Imports BQClientWiz90.clsLaunchWiz
Imports BQEmployeeWiz90.clsLaunchWiz
Imports BQExpenseWiz90.clsLaunchWiz
Imports BQProjectWiz90.clsLaunchWiz
Imports BQActivityWiz90.clsLaunchWiz
Imports BQCCProcess90
Imports BQEFSWiz90
Imports BQSFSWiz90
Imports BQInvoicesToLedesExportWiz90

Imports BQQBClient90Net
Imports BQSBAWizard90
Imports BillingAgentWiz90.clsLaunchWiz

Imports BQPhasedInv90
Imports BQCompanyWiz90
Imports System.Windows.Forms
Imports BQMYOBIntegration90
Imports BQPTIntegration90

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists BQUsers rows from other computers and sets gb_Allow to True only when there are none;
    ''' when rows are found it shows them and leaves gb_Allow as it was, so callers must set it
    ''' beforehand if they rely on it.
    ''' </summary>
    Private Sub fp_ViewAllLoggedUsers()
        ' Clears the first status bar panel before the check runs.
        Me.sbFrmMain.Items(0).Text = ""
        Dim lcmd_Local As OleDbCommand
        Dim lds_Local As OleDbDataReader = Nothing
        Try

            Dim ls_CompName, ls_UserName As String
            Dim ls_Message As String = ""
            ls_UserName = ""
            ls_CompName = ""

            ' Called with True before cnGlobal is used by the command below.
            Call gp_cnGlobal(True)

            Dim ls_Header As String
            Dim ls_ThisComputer As String
            ' The local machine name is the value excluded by the query, so this computer's own
            ' row never counts as another user.
            ls_ThisComputer = SystemInformation.ComputerName

            Dim ls_sql As String = "SELECT BQUsers.EmployeeID, BQUsers.Misc1, BQUsers.Misc2, BQUsers.LoginTime FROM BQUsers "
            ' The positional OleDb placeholder is filled by the single parameter added below;
            ' OleDb binds by order, not by the "?" name.
            ls_sql += "WHERE BQUsers.Misc2 <> ?;"


            lcmd_Local = New OleDbCommand(ls_sql, cnGlobal)
            lcmd_Local.Parameters.AddWithValue("?", ls_ThisComputer)
            lds_Local = lcmd_Local.ExecuteReader

            While lds_Local.Read = True

                ' Concatenating with an empty string turns a DBNull column into an empty string,
                ' so the empty test below also covers nulls.
                ls_CompName = lds_Local.Item("Misc1") & ""
                ls_UserName = lds_Local.Item("Misc2") & ""

                ' Wraps a non-empty Misc2 in parentheses; an empty value adds nothing, so the line
                ' then starts with the bare EmployeeID.
                If ls_UserName <> "" Then
                    ls_UserName = "(" & ls_UserName & ")"
                End If

                ' Builds one line per row; for example EmployeeID E1, Misc2 WS2, Misc1 X gives
                ' "E1(WS2)", a tab, "X", a tab, the login time, then a line feed.
                ls_Message += lds_Local.Item("EmployeeID") & ls_UserName & vbTab & ls_CompName & vbTab & lds_Local.Item("LoginTime") & vbLf

            End While

            ' Any row at all makes the message non-empty, which blocks the operation by not
            ' setting gb_Allow.
            If ls_Message <> "" Then
                ls_Header = "It appears the following users are using your data file. Please make" & vbLf
                ls_Header += "sure they are logged out prior to using this function." & vbLf & vbLf
                ls_Header += ls_Message
                MessageBox.Show(ls_Header, "Logged User List", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                gb_Allow = True
                ' Leaves the Try block early; the Finally block still runs and closes the reader.
                Exit Try
            End If

        Catch ex As Exception
            ' A failure shows only the stack trace, and gb_Allow is not set in that case.
            MsgBox(ex.StackTrace)
        Finally
            ' The reader is closed here on every path so the shared connection is free for the
            ' next command.
            If lds_Local IsNot Nothing Then lds_Local.Close()
            lds_Local = Nothing
        End Try
    End Sub

    '*******************

    Private Sub MainMenu_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles MainMenu.BeforeToolDropdown
        ' Sets the Edit menu's tools each time it drops down. If no MDI child is active, both
        ' tools are disabled.
        Try
            ' Only the Edit menu is handled; every other dropdown falls through unchanged, and any
            ' exception is swallowed.
            Select Case e.Tool.Key
                Case "mnuEdit"
                    If Me.ActiveMdiChild Is Nothing Then
                        MainMenu.Tools("mnuEditPasteSpecial").SharedProps.Enabled = False
                        MainMenu.Tools("kFieldChooser").SharedProps.Enabled = False
                        Exit Select
                    End If
                    ' Paste Special needs both a time card child and the fbTEsCoppied flag, which
                    ' is set elsewhere when entries are copied.
                    If Me.ActiveMdiChild.Name = "frmTimeCard" And fbTEsCoppied Then

                        MainMenu.Tools("mnuEditPasteSpecial").SharedProps.Enabled = True

                    Else
                        MainMenu.Tools("mnuEditPasteSpecial").SharedProps.Enabled = False
                    End If

                    Dim ls_Child As String
                    ' The child names are held as one comma-joined string and searched with
                    ' IndexOf, so any name that occurs as a substring of this text counts as a
                    ' match; for example "frmPayment" is found, giving an index of 0 or more.
                    ls_Child = " frmTimeCard,frmExpLog,frmActivity,frmExpense,frmBudg,"
                    ls_Child += "frmEstimate,frmFeeShed,frmFeeSchedExp,frmBillRev,frmInvRev,frmPayment,frmSimpleTC,frmReviewer,frmAssign"

                    ' In non-MDI mode the field chooser stays disabled whatever form is in front.
                    If Not gb_NonMdi Then
                        If ls_Child.IndexOf(Me.ActiveMdiChild.Name) >= 0 Then
                            MainMenu.Tools("kFieldChooser").SharedProps.Enabled = True
                        Else
                            MainMenu.Tools("kFieldChooser").SharedProps.Enabled = False
                        End If
                    Else
                        MainMenu.Tools("kFieldChooser").SharedProps.Enabled = False
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets each global refresh timestamp to the current time; each Now call reads the clock
    ''' separately, so the values can differ by a few ticks.
    ''' </summary>
    Private Sub subSetRefreshVars()

        g_dtEmployee = Now
        g_dtClient = Now
        g_dtProject = Now
        g_dtEG = Now
        g_dtCG = Now
        g_dtPG = Now
        g_dtAG = Now
        g_dtEXG = Now
        g_dtFeeSchedule = Now
        g_dtFeeScheduleExp = Now
        g_dtBudget = Now
        g_dtCliContact = Now
        g_dtSetting = Now
        g_dtCurrency = Now

        g_dtActivity = Now
        g_dtExpense = Now
        g_dtTerms = Now
        g_dtBillRev = Now
        g_dtEstimate = Now
    End Sub
    ''' <summary>
    ''' Reports whether a form with the given name is open, comparing names in upper case so
    ''' "FRMTIMECARD" matches "frmTimeCard"; when pBringToFront is True the first match is also
    ''' brought to the front.
    ''' </summary>
    Public Function IsLoaded(ByVal frmName As String, Optional ByVal pBringToFront As Boolean = False) As Boolean
        Dim tbFormIsLoaded As Boolean = False
        Dim frmSub As Form
        ' In non-MDI mode the search covers every open form in the application; otherwise it
        ' covers only this form's MDI children, so a form opened outside the MDI parent is not
        ' found.
        If gb_NonMdi = True Then
            For Each frmSub In Application.OpenForms
                If frmSub.Name.ToUpper = frmName.ToUpper Then
                    tbFormIsLoaded = True
                    If pBringToFront Then frmSub.BringToFront()

                    ' Stops at the first match, so with duplicate names only one form is brought
                    ' forward.
                    Exit For
                End If
            Next frmSub
        Else
            For Each frmSub In Me.MdiChildren
                If frmSub.Name.ToUpper = frmName.ToUpper Then
                    tbFormIsLoaded = True
                    If pBringToFront Then frmSub.BringToFront()

                    Exit For
                End If
            Next frmSub
        End If
        frmSub = Nothing

        Return tbFormIsLoaded

    End Function
    ''' <summary>
    ''' Returns True and shows a notice only when exactly one user is paid for; any other count,
    ''' including zero, returns False silently.
    ''' </summary>
    Private Function lf_IsBQLite() As Boolean
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
            lf_IsBQLite = True
        Else
            lf_IsBQLite = False
        End If

    End Function
    ''' <summary>
    ''' Click handler for the PT menu; it repeats the paid-user check inline instead of calling
    ''' lf_IsBQLite and then dispatches on the tool key.
    ''' </summary>
    Public Sub mnuPT(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
            Exit Sub
        End If
        Dim bAllCompleted As Boolean = False
        Dim sMsg As String
        Select Case e.Tool.Key
            ' Sync settings go through GetDataFromPT with the "Sync" category instead of a
            ' separate settings call.
            Case "mnuPTSyncSettings"
                BQPTIntegrationModule.GetDataFromPT("Sync")
            Case "mnuSendToPTActivities"
                BQPTIntegrationModule.SendDataToPT("Activity")
            Case "mnuSendToPTExpenseItems"
                BQPTIntegrationModule.SendDataToPT("ExpenseItems")
            Case "mnuSendToPTEmployees"
                BQPTIntegrationModule.SendDataToPT("Employee")
            Case "mnuSendToPTVendors"
                BQPTIntegrationModule.SendDataToPT("Vendor")
            Case "mnuSendToPTClients"
                BQPTIntegrationModule.SendDataToPT("Client")
            Case "mnuSendToPTProjects"
                BQPTIntegrationModule.SendDataToPT("Project")
            Case "mnuSendToPTTimeEntries"
                BQPTIntegrationModule.SendDataToPT("TE")
            Case "mnuSendToPTInvoices"
                BQPTIntegrationModule.SendDataToPT("Invoice")
            Case "mnuSendToPTPayments"
                BQPTIntegrationModule.SendDataToPT("Payment")
            ' Runs the send categories in a fixed order, and each step runs only while the
            ' previous call returned False; the first True jumps to the end label and skips the
            ' rest. For example, a True from "Employee" means Vendor through Payment are not sent.
            Case "mnuSendToPTAll"
                bAllCompleted = BQPTIntegrationModule.SendDataToPT("Activity")
                If bAllCompleted = True Then GoTo PT_ALL_SENT_COMPLETE
                bAllCompleted = BQPTIntegrationModule.SendDataToPT("ExpenseItems")
                If bAllCompleted = True Then GoTo PT_ALL_SENT_COMPLETE
                bAllCompleted = BQPTIntegrationModule.SendDataToPT("Employee")
                If bAllCompleted = True Then GoTo PT_ALL_SENT_COMPLETE
                bAllCompleted = BQPTIntegrationModule.SendDataToPT("Vendor")
                If bAllCompleted = True Then GoTo PT_ALL_SENT_COMPLETE
                bAllCompleted = BQPTIntegrationModule.SendDataToPT("Client")
                If bAllCompleted = True Then GoTo PT_ALL_SENT_COMPLETE
                bAllCompleted = BQPTIntegrationModule.SendDataToPT("Project")
                If bAllCompleted = True Then GoTo PT_ALL_SENT_COMPLETE
                bAllCompleted = BQPTIntegrationModule.SendDataToPT("TE")
                If bAllCompleted = True Then GoTo PT_ALL_SENT_COMPLETE
                bAllCompleted = BQPTIntegrationModule.SendDataToPT("Invoice")
                If bAllCompleted = True Then GoTo PT_ALL_SENT_COMPLETE
                bAllCompleted = BQPTIntegrationModule.SendDataToPT("Payment")
                If bAllCompleted = True Then GoTo PT_ALL_SENT_COMPLETE

            ' Menu names differ from categories here: service items map to "Activity", charge
            ' items to "ExpenseItems" and jobs to "Project".
            Case "mnuGetFromPTServiceItems"
                BQPTIntegrationModule.GetDataFromPT("Activity")
            Case "mnuGetFromPTChargeItems"
                BQPTIntegrationModule.GetDataFromPT("ExpenseItems")
            Case "mnuGetFromPTEmployees"
                BQPTIntegrationModule.GetDataFromPT("Employee")
            Case "mnuGetFromPTVendors"
                BQPTIntegrationModule.GetDataFromPT("Vendor")
            Case "mnuGetFromPTClients"
                BQPTIntegrationModule.GetDataFromPT("Client")
            Case "mnuGetFromPTJobs"
                BQPTIntegrationModule.GetDataFromPT("Project")
            Case "mnuGetFromPTExpenses"
                BQPTIntegrationModule.GetDataFromPT("EL")
            Case "mnuGetFromPTTimeEntries"
                BQPTIntegrationModule.GetDataFromPT("TE")
            Case "mnuGetFromPTInvoices"
                BQPTIntegrationModule.GetDataFromPT("Invoice")
            Case "mnuGetFromPTPayments"
                BQPTIntegrationModule.GetDataFromPT("Payment")
            ' Same early-stop chain as the send-all case, but the receive order also includes the
            ' "EL" category between "TE" and "Invoice", which the send chain does not have.
            Case "mnuGetFromPTAll"
                bAllCompleted = BQPTIntegrationModule.GetDataFromPT("Activity")
                If bAllCompleted = True Then GoTo PT_ALL_RECIEVED_COMPLETE
                bAllCompleted = BQPTIntegrationModule.GetDataFromPT("ExpenseItems")
                If bAllCompleted = True Then GoTo PT_ALL_RECIEVED_COMPLETE
                bAllCompleted = BQPTIntegrationModule.GetDataFromPT("Employee")
                If bAllCompleted = True Then GoTo PT_ALL_RECIEVED_COMPLETE
                bAllCompleted = BQPTIntegrationModule.GetDataFromPT("Vendor")
                If bAllCompleted = True Then GoTo PT_ALL_RECIEVED_COMPLETE
                bAllCompleted = BQPTIntegrationModule.GetDataFromPT("Client")
                If bAllCompleted = True Then GoTo PT_ALL_RECIEVED_COMPLETE
                bAllCompleted = BQPTIntegrationModule.GetDataFromPT("Project")
                If bAllCompleted = True Then GoTo PT_ALL_RECIEVED_COMPLETE
                bAllCompleted = BQPTIntegrationModule.GetDataFromPT("TE")
                If bAllCompleted = True Then GoTo PT_ALL_RECIEVED_COMPLETE
                bAllCompleted = BQPTIntegrationModule.GetDataFromPT("EL")
                If bAllCompleted = True Then GoTo PT_ALL_RECIEVED_COMPLETE
                bAllCompleted = BQPTIntegrationModule.GetDataFromPT("Invoice")
                If bAllCompleted = True Then GoTo PT_ALL_RECIEVED_COMPLETE
                bAllCompleted = BQPTIntegrationModule.GetDataFromPT("Payment")
                If bAllCompleted = True Then GoTo PT_ALL_RECIEVED_COMPLETE

            ' sMsg is built only for this case; the other keys never read it.
            Case "mnuPTAbout"
                sMsg = "Peachtree Accounting software is a registered trademark of Sage Software SB, Inc." & vbCrLf
                sMsg = sMsg & "All Rights Reserved. All trademarks and copyrights are the property of their respective" & vbCrLf
                sMsg = sMsg & "owners. To obtain more information about Peachtree Accounting software or any other" & vbCrLf
                sMsg = sMsg & "product of Sage Software SB, please visit their web site at: www.peachtree.com" & vbCrLf

                MsgBox(sMsg, MsgBoxStyle.Information, "About Peachtree Accounting")
        End Select
' Both labels mark the same point, the end of the method, so each GoTo only skips the remaining
' calls of its chain.
PT_ALL_SENT_COMPLETE:
PT_ALL_RECIEVED_COMPLETE:
    End Sub
    ''' <summary>
    ''' Click handler for the MYOB menu; like mnuPT it checks the paid-user count inline and then
    ''' maps tool keys to upper-case category strings.
    ''' </summary>
    Public Sub mnuMYOB(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
            Exit Sub
        End If
        Dim bAllCompleted As Boolean = False
        Dim sMsg As String
        Select Case e.Tool.Key
            Case "mnuMYOBSyncSettings"
                ' Unlike the PT handler, sync settings call a dedicated method rather than a get
                ' call with a settings category.
                mdlBQMYOBIntegration.ShowMYOBSyncSettings()
            Case "mnuSendToMYOBActivities"
                mdlBQMYOBIntegration.SendDataToMYOB("ACTIVITY")
            Case "mnuSendToMYOBExpenseItems"
                mdlBQMYOBIntegration.SendDataToMYOB("EXPENSE")
            Case "mnuSendToMYOBEmployees"
                mdlBQMYOBIntegration.SendDataToMYOB("EMPLOYEE")
            Case "mnuSendToMYOBVendors"
                mdlBQMYOBIntegration.SendDataToMYOB("VENDOR")
            Case "mnuSendToMYOBClients"
                mdlBQMYOBIntegration.SendDataToMYOB("CLIENT")
            Case "mnuSendToMYOBProjects"
                mdlBQMYOBIntegration.SendDataToMYOB("PROJECT")
            Case "mnuSendToMYOBTimeEntries"
                mdlBQMYOBIntegration.SendDataToMYOB("TIME")
            Case "mnuSendToMYOBInvoices"
                mdlBQMYOBIntegration.SendDataToMYOB("INVOICE")
            Case "mnuSendToMYOBPayments"
                mdlBQMYOBIntegration.SendDataToMYOB("PAYMENT")
            ' Stops at the first send call that returns True, in the order ACTIVITY, EXPENSE,
            ' EMPLOYEE, VENDOR, CLIENT, PROJECT, TIME, INVOICE, PAYMENT; later categories are not
            ' sent.
            Case "mnuSendToMYOBAll"
                bAllCompleted = mdlBQMYOBIntegration.SendDataToMYOB("ACTIVITY")
                If bAllCompleted = True Then GoTo MYOB_ALL_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.SendDataToMYOB("EXPENSE")
                If bAllCompleted = True Then GoTo MYOB_ALL_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.SendDataToMYOB("EMPLOYEE")
                If bAllCompleted = True Then GoTo MYOB_ALL_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.SendDataToMYOB("VENDOR")
                If bAllCompleted = True Then GoTo MYOB_ALL_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.SendDataToMYOB("CLIENT")
                If bAllCompleted = True Then GoTo MYOB_ALL_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.SendDataToMYOB("PROJECT")
                If bAllCompleted = True Then GoTo MYOB_ALL_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.SendDataToMYOB("TIME")
                If bAllCompleted = True Then GoTo MYOB_ALL_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.SendDataToMYOB("INVOICE")
                If bAllCompleted = True Then GoTo MYOB_ALL_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.SendDataToMYOB("PAYMENT")
                If bAllCompleted = True Then GoTo MYOB_ALL_COMPLETE
            Case "mnuGetFromMYOBActivities"
                mdlBQMYOBIntegration.GetDataFromMYOB("ACTIVITY")
            ' Expenses are fetched with the same "EXPENSE" category that the send side uses for
            ' expense items.
            Case "mnuGetFromMYOBExpenses"
                mdlBQMYOBIntegration.GetDataFromMYOB("EXPENSE")
            Case "mnuGetFromMYOBEmployees"
                mdlBQMYOBIntegration.GetDataFromMYOB("EMPLOYEE")
            Case "mnuGetFromMYOBVendors"
                mdlBQMYOBIntegration.GetDataFromMYOB("VENDOR")
            Case "mnuGetFromMYOBClients"
                mdlBQMYOBIntegration.GetDataFromMYOB("CLIENT")
            Case "mnuGetFromMYOBJobs"
                mdlBQMYOBIntegration.GetDataFromMYOB("PROJECT")
            Case "mnuGetFromMYOBTimeEntries"
                mdlBQMYOBIntegration.GetDataFromMYOB("TIME")
            Case "mnuGetFromMYOBInvoices"
                mdlBQMYOBIntegration.GetDataFromMYOB("INVOICE")
            Case "mnuGetFromMYOBPayments"
                mdlBQMYOBIntegration.GetDataFromMYOB("PAYMENT")
            ' Same early-stop rule as the send-all chain, with the same category order and no
            ' separate expense-log step.
            Case "mnuGetFromMYOBAll"
                bAllCompleted = mdlBQMYOBIntegration.GetDataFromMYOB("ACTIVITY")
                If bAllCompleted = True Then GoTo MYOB_ALL_GET_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.GetDataFromMYOB("EXPENSE")
                If bAllCompleted = True Then GoTo MYOB_ALL_GET_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.GetDataFromMYOB("EMPLOYEE")
                If bAllCompleted = True Then GoTo MYOB_ALL_GET_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.GetDataFromMYOB("VENDOR")
                If bAllCompleted = True Then GoTo MYOB_ALL_GET_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.GetDataFromMYOB("CLIENT")
                If bAllCompleted = True Then GoTo MYOB_ALL_GET_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.GetDataFromMYOB("PROJECT")
                If bAllCompleted = True Then GoTo MYOB_ALL_GET_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.GetDataFromMYOB("TIME")
                If bAllCompleted = True Then GoTo MYOB_ALL_GET_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.GetDataFromMYOB("INVOICE")
                If bAllCompleted = True Then GoTo MYOB_ALL_GET_COMPLETE
                bAllCompleted = mdlBQMYOBIntegration.GetDataFromMYOB("PAYMENT")
                If bAllCompleted = True Then GoTo MYOB_ALL_GET_COMPLETE
            Case "mnuMYOBAbout"
                sMsg = "MYOB Premier is a registered trademark of MYOB Technology Pvt Ltd." & vbCrLf & "To obtain more information about MYOB Premier and other products," & vbCrLf & " please visit their website at:" & vbCrLf & vbCrLf & "http://www.myob.com" & vbCrLf

                MsgBox(sMsg, MsgBoxStyle.Information, "About MYOB Premier")
        End Select
' Both labels mark the end of the method, so either GoTo just leaves the Select with the remaining
' calls skipped.
MYOB_ALL_COMPLETE:
MYOB_ALL_GET_COMPLETE:
    End Sub

End Class
