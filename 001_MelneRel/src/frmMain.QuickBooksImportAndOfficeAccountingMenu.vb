' Connects this main form's menus to external accounting links and a few utilities. GetDataFromQB
' pulls one category of records, or all of them, through a CBQQBBridge object, then refreshes the
' group tables for the list categories. It either borrows the shared g_objBQQB or builds and
' connects its own bridge, and it disconnects only a bridge it built. mnuSBA sends a toolbar key
' to BQSBAIntegrationModule send or get calls, toggles the subscription, or opens a wizard. The
' other members launch an external report designer, refresh project totals and limit how far the
' main splitter can move.
Imports System.IO
Imports UltraGrid = Infragistics.Win.UltraWinGrid
Imports BQCCProcess90
Imports BQQBClient90
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid.ExcelExport

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Declarations "
#End Region 'Declarations

#Region " Copy of GetDataFromQB function "

    ' This function is used to update data in
    ' BillQuick Database from QuickBooks
    Private Function GetDataFromQB(ByVal Index As Short) As Boolean

        ' Returns the bridge's own success flag for the chosen category, or False if the paid-user
        ' check or the connection fails. Index selects the category in the Select Case below.
        Dim o_BQQBBridge As BQQBClient90.CBQQBBridge
        Dim fb_GetDataFromQB As Boolean
        Dim fs_ConnectString As String
        Dim fb_QBConn As Boolean
        Dim fb_EmpAdded As Boolean
        Dim fs_Message As String

'#############################################################################
' The following feature is disabled for BQ Lite Version
'#############################################################################
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
            GetDataFromQB = False
            Exit Function
        End If

        ' Starts False for each call; only the employee and all-categories branches set it, and it
        ' drives the default-rate notice shown after the import.
        fb_EmpAdded = False
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Instantiate the BQQB Bridge Object
            If g_objBQQB Is Nothing Then
                ' Ownership depends on g_objBQQB. When it is Nothing, this call builds a bridge,
                ' connects it here and disconnects it in Finally. Otherwise it uses the shared,
                ' already set up bridge and leaves its connection alone.
                o_BQQBBridge = New BQQBClient90.CBQQBBridge
            Else
                o_BQQBBridge = g_objBQQB
            End If
            With o_BQQBBridge
                .UseBQSTable = True
                .ConnectString = gs_ConnectString
                .BQSettingsPath = Application.StartupPath & "\Sample_Datafile2008.bqs"
                ' Reads the registry value with "0" as the default. When the key is absent, the
                ' bridge is therefore given a False single-mode flag.
                fb_QBConn = GetRegistrySettings.gf_GetRegSetting( _
                        "BQ90", "GENERAL", "QBFileModeSingle", "0")
                .IsQBSingleMode = fb_QBConn
                .IsSilentMode = False
                .UsePreferencesBQ = True
                ' Set help file path
                .HelpFilePath = gsHelpFilePath
                .HelpID = 119
                ' Connect to QuickBooks Application
                If g_objBQQB Is Nothing Then
                    ' Connects only a bridge this call built. On failure it returns False at once,
                    ' but the Finally block below still runs.
                    If Not .ConnectToQB(True) Then
                        o_BQQBBridge = Nothing
                        GetDataFromQB = False
                        Exit Function
                    End If
                End If

            End With

            ' Index values 0 to 13 each map to one enTables member; 6 is Terms, despite its place
            ' in the list. Any other value matches no Case, so fb_GetDataFromQB stays False and
            ' the function returns False with no message.
            Select Case Index
                Case 0   ' Employees
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_EMPLOYEE)
                    fb_EmpAdded = True
                    ' The group table refresh runs after the pull whatever the bridge returned.
                    ' Only the list categories (0 to 5 and 13) do this; the transaction categories
                    ' do not.
                    Call gp_UpdateGroupTables("", "Employee", "", True)

                Case 1   ' Vendors
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_VENDOR)
                    Call gp_UpdateGroupTables("", "Vendor", "", True)

                Case 2   ' Customers
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_Client)
                    Call gp_UpdateGroupTables("", "Client", "", True)

                Case 3   ' Jobs
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_Project)
                    Call gp_UpdateGroupTables("", "Project", "", True)

                Case 4   ' Service items
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_Activity)
                    Call gp_UpdateGroupTables("", "Activity", "", True)

                Case 5   ' Charge items
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_Expense)
                    Call gp_UpdateGroupTables("", "Expense", "", True)

                Case 7   ' Invoices
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_Invoice)

                Case 8 'Credit Memos
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_CreditMemo)

                Case 9 'Fixed Fee Invoice
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_Est)

                Case 10 'Single Invoice
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_BillsFromVendors)

                Case 11 'Draft Invoice
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_Draft)

                Case 12  ' Payments
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_Payment)

                Case 6  ' Terms
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_Terms)

                ' Case 13 makes one tables_ALL call and then refreshes the group tables for all
                ' six list categories, one after another.
                Case 13   ' All
                    fb_GetDataFromQB = o_BQQBBridge.GetDataFromQB(enTables.tables_ALL)
                    fb_EmpAdded = True
                    Call gp_UpdateGroupTables("", "Activity", "", True)
                    Call gp_UpdateGroupTables("", "Expense", "", True)
                    Call gp_UpdateGroupTables("", "Client", "", True)
                    Call gp_UpdateGroupTables("", "Project", "", True)
                    Call gp_UpdateGroupTables("", "Employee", "", True)
                    Call gp_UpdateGroupTables("", "Vendor", "", True)


            End Select

            If fb_GetDataFromQB = True Then
                ' fb_QBMsgOff on the default form instance lets a caller suppress the completion
                ' box, for example when several pulls run in a row.
                If frmMain.DefInstance.fb_QBMsgOff = False Then
                    System.Windows.Forms.MessageBox.Show("Get from QB task completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            ' Depends only on the branch taken, not on success. Index 0 or 13 shows this notice
            ' even when the bridge returned False.
            If fb_EmpAdded = True Then
                fs_Message = "For the new employees transferred from QuickBooks, a default Bill Rate and Cost " & vbCrLf
                fs_Message = fs_Message & "Rate of $1.00 was assigned. It is recommended that you update these rates to" & vbCrLf
                fs_Message = fs_Message & "their actual rates. This is done because QuickBooks does not have default rates" & vbCrLf
                fs_Message = fs_Message & "for employees." & vbCrLf & vbCrLf
                MsgBox(fs_Message, MsgBoxStyle.Information, "Message")
                fb_EmpAdded = False
            End If
            GetDataFromQB = fb_GetDataFromQB

        Finally
            Try
                ' Disconnects only when the bridge was built locally. The Catch swallows any error
                ' from this cleanup, including one from a bridge that is already Nothing, so the
                ' cursor reset below always runs.
                If g_objBQQB Is Nothing Then Call o_BQQBBridge.ConnectToQB(False)
                o_BQQBBridge = Nothing
            Catch
                o_BQQBBridge = Nothing
                'okay, 1 attempt only
            End Try
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Processes pending window messages so the cursor change and repaint appear before
            ' control returns to the menu.
            Application.DoEvents()
        End Try

    End Function

#End Region

#Region " LaunchCRW "
    ''' <summary>
    ''' Starts the report designer executable from the folder in gs_ReportDesigner. Errors go to
    ''' PROC_ERR, which shows a message instead of letting them reach the caller.
    ''' </summary>
    Private Sub fp_LaunchCRW()

        On Error GoTo PROC_ERR

        Dim ls_CRW32 As String
        Dim ls_Msg As String
        Dim li_TaskId As Integer

        ' A blank or all-space folder falls back to AppPath, and that value is written back into
        ' the global, so later calls see AppPath as the configured folder.
        If Trim(gs_ReportDesigner) = "" Then
            gs_ReportDesigner = AppPath
        End If

        ls_CRW32 = IO.Path.Combine(gs_ReportDesigner, "crw32.exe")

        ' Shell raises a runtime error if the file cannot be found or started, and the On Error
        ' statement sends that error to PROC_ERR.
        li_TaskId = Shell(ls_CRW32, _
                    AppWinStyle.NormalFocus)  'vbNormalFocus
PROC_EXIT:

        Exit Sub

PROC_ERR:
        ' Runtime error 53 is Visual Basic's "File not found", so only a missing executable gets
        ' the message that points to User Preferences. Every other number gets the generic text
        ' with the error number.
        If Err.Number = 53 Then
            ls_Msg = "BillQuick cannot locate the report designer application." & vbLf
            ls_Msg = ls_Msg & "Please specify the correct location of the report designer  " & vbLf
            ls_Msg = ls_Msg & "in your User Preferences screen. " & vbLf & vbLf
            ls_Msg = ls_Msg & "The following file is missing...  " & vbLf
            ls_Msg = ls_Msg & "CRW32.EXE" & vbLf & vbLf
        Else
            ls_Msg = "An unknown Error occurred in fp_LaunchCRW." & vbLf
            ls_Msg = ls_Msg & " Please contact software vendor.  Error Num: " _
                    & CStr(Err.Number) & ""
            ls_Msg = ls_Msg & " " & vbLf & ErrorToString(Err.Number)
        End If

        MsgBox(ls_Msg)
        ' Resume clears the error state and leaves through PROC_EXIT, so the procedure always ends
        ' normally after the message.
        Resume PROC_EXIT

    End Sub

#End Region 'LaunchCRW

#Region " RecalculateAccount menu "
    'void - sub
    'arguments: none
    Private Sub fp_ReCalc()
        ' Recalculates projects (equivalent to the RecalculateAccount menu in 6.0)
        Dim fs_Val As String
        fs_Val = "GETALLPROJECTS"       '{,ProjectNo,All}

        ' The keyword passed is the one the inline comment above lists as its all-projects form.
        Call gp_RefreshProjectTotals(fs_Val)
        ' Sets the munUtilsRecalcAccount menu tool to enabled once the refresh returns.
        frmMain.DefInstance.MainMenu.Tools("munUtilsRecalcAccount").SharedProps.Enabled = True
    End Sub

#End Region

#Region " Menu Click event Handeller "

    ''' <summary>
    ''' Handles toolbar clicks by matching e.Tool.Key. A key with no Case does nothing. Send calls
    ''' pass a category string with an empty second argument and Nothing, and get calls pass one
    ''' category string.
    ''' </summary>
    Public Sub mnuSBA(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim ls_Key As String
        ls_Key = e.Tool.Key
        Select Case ls_Key
            ' The sync settings item reuses GetData, passing "Sync" as the category.
            Case "mnuSBASyncSettings"
                Call BQSBAIntegrationModule.GetData("Sync")

            Case "mnuSendToSBAActivities"
                Call BQSBAIntegrationModule.SendData("Activity", "", Nothing)

            Case "mnuSendToSBAExpenseItems"
                Call BQSBAIntegrationModule.SendData("ExpenseItems", "", Nothing)

            Case "mnuSendToSBAEmployees"
                Call BQSBAIntegrationModule.SendData("Employee", "", Nothing)

            Case "mnuSendToSBAVendors"
                Call BQSBAIntegrationModule.SendData("Vendor", "", Nothing)

            Case "mnuSendToSBAClients"
                Call BQSBAIntegrationModule.SendData("Client", "", Nothing)

            Case "mnuSendToSBAProjects"
                Call BQSBAIntegrationModule.SendData("Project", "", Nothing)

            Case "mnuSendToSBATimeEntries"
                Call BQSBAIntegrationModule.SendData("TE", "", Nothing)

            Case "mnuSendToSBAInvoices"
                Call BQSBAIntegrationModule.SendData("Invoice", "", Nothing)

            Case "mnuSendToSBAPayments"
                Call BQSBAIntegrationModule.SendData("Payment", "", Nothing)

            Case "mnuSendToSBAAll"
                ' Sends the categories one at a time in a fixed order: activities, expense items,
                ' employees, vendors, clients, projects, time entries, invoices, payments. Each
                ' result is tested before the next send.
                Dim fb_Sent As Boolean
                fb_Sent = False
                fb_Sent = BQSBAIntegrationModule.SendData("Activity", "", Nothing)
                If fb_Sent Then Exit Sub
                fb_Sent = BQSBAIntegrationModule.SendData("ExpenseItems", "", Nothing)
                If fb_Sent Then Exit Sub
                fb_Sent = BQSBAIntegrationModule.SendData("Employee", "", Nothing)
                If fb_Sent Then Exit Sub
                fb_Sent = BQSBAIntegrationModule.SendData("Vendor", "", Nothing)
                If fb_Sent Then Exit Sub
                fb_Sent = BQSBAIntegrationModule.SendData("Client", "", Nothing)
                If fb_Sent Then Exit Sub
                fb_Sent = BQSBAIntegrationModule.SendData("Project", "", Nothing)
                If fb_Sent Then Exit Sub
                fb_Sent = BQSBAIntegrationModule.SendData("TE", "", Nothing)
                If fb_Sent Then Exit Sub
                fb_Sent = BQSBAIntegrationModule.SendData("Invoice", "", Nothing)
                If fb_Sent Then Exit Sub
                fb_Sent = BQSBAIntegrationModule.SendData("Payment", "", Nothing)
                If fb_Sent Then Exit Sub

            Case "mnuGetFromSBAServiceItems"
                Call BQSBAIntegrationModule.GetData("Activity")

            Case "mnuGetFromSBAChargeItems"
                Call BQSBAIntegrationModule.GetData("ExpenseItems")

            Case "mnuGetFromSBAEmployees"
                Call BQSBAIntegrationModule.GetData("Employee")

            Case "mnuGetFromSBAVendors"
                Call BQSBAIntegrationModule.GetData("Vendor")

            Case "mnuGetFromSBAClients"
                Call BQSBAIntegrationModule.GetData("Client")

            Case "mnuGetFromSBAJobs"
                Call BQSBAIntegrationModule.GetData("Project")

            Case "mnuGetFromSBAExpenses"
                ' Expenses use the "EL" category string, which has no matching send item above.
                Call BQSBAIntegrationModule.GetData("EL")

            Case "mnuGetFromSBATimeEntries"
                Call BQSBAIntegrationModule.GetData("TE")

            Case "mnuGetFromSBAInvoices"
                Call BQSBAIntegrationModule.GetData("Invoice")

            Case "mnuGetFromSBAPayments"
                Call BQSBAIntegrationModule.GetData("Payment")

            Case "mnuGetFromSBAAll"
                ' Gets categories in a fixed order, testing each result. Unlike the send-all
                ' order, "EL" comes after time entries and before invoices.
                Dim fb_GetData As Boolean
                fb_GetData = False
                fb_GetData = BQSBAIntegrationModule.GetData("Activity")
                If fb_GetData Then Exit Sub
                fb_GetData = BQSBAIntegrationModule.GetData("ExpenseItems")
                If fb_GetData Then Exit Sub
                fb_GetData = BQSBAIntegrationModule.GetData("Employee")
                If fb_GetData Then Exit Sub
                fb_GetData = BQSBAIntegrationModule.GetData("Vendor")
                If fb_GetData Then Exit Sub
                fb_GetData = BQSBAIntegrationModule.GetData("Client")
                If fb_GetData Then Exit Sub
                fb_GetData = BQSBAIntegrationModule.GetData("Project")
                If fb_GetData Then Exit Sub
                fb_GetData = BQSBAIntegrationModule.GetData("TE")
                If fb_GetData Then Exit Sub
                fb_GetData = BQSBAIntegrationModule.GetData("EL")
                If fb_GetData Then Exit Sub
                fb_GetData = BQSBAIntegrationModule.GetData("Invoice")
                If fb_GetData Then Exit Sub
                fb_GetData = BQSBAIntegrationModule.GetData("Payment")
                If fb_GetData Then Exit Sub

            Case "mnuSubscribeSBA"
                ' Reads the state tool's Checked value as it stands in this click handler.
                ' Unchecked sends "UNSUBSCRIBE" and checked sends "SUBSCRIBE", both through
                ' GetData.
                If GetStateButtonTool(MainMenu.Tools.Item("mnuSubscribeSBA")).Checked = False Then
                    Call BQSBAIntegrationModule.GetData("UNSUBSCRIBE")
                Else
                    Call BQSBAIntegrationModule.GetData("SUBSCRIBE")
                End If

            Case "MnuBQSBAWiz"
                Dim o_Newform As BQSBAWizard90.frmMain
                ' The same paid-user check as GetDataFromQB blocks the wizard when
                ' gvi_NumOfPaidUsers is 1.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If
                Try
                    ' The wizard receives the same connection string as the rest of the program
                    ' and is shown modally. Any exception becomes one generic error box, and
                    ' Finally disposes the form whether or not it failed.
                    o_Newform = New BQSBAWizard90.frmMain()
                    o_Newform.BQConnectionString = gs_ConnectString
                    o_Newform.ShowDialog()
                Catch
                    MessageBox.Show("Error in BQSBA Wizard", "Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    If o_Newform IsNot Nothing Then o_Newform.Dispose()
                    o_Newform = Nothing
                End Try
            Case "mnuAboutMG"
                Dim fs_Message As String
                ' Builds a fixed information text for the about item and shows it with MsgBox.
                fs_Message = "Microsoft Office Accounting (OA) is a registered trademark" & vbCrLf
                fs_Message = fs_Message & "of Microsoft Corporation. To obtain more information about Microsoft OA or" & vbCrLf
                fs_Message = fs_Message & "any other product of Microsoft, please visit their web site at:" & vbCrLf & vbCrLf
                fs_Message = fs_Message & "www.Microsoft.com" & vbCrLf
                MsgBox(fs_Message, MsgBoxStyle.Information, "About Microsoft OA")
        End Select

    End Sub

#End Region 'Menu Click event Handeller

#Region "Load frm Layout"

    Public Sub L_LayoutLoad()

    End Sub

#End Region 'Load frm Layout

#Region " Save File Layout functions "

    Private Sub L_LayoutSave()

    End Sub
#End Region

#Region " Move panel - event "

    Private Sub splMain_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs)
        ' Caps the splitter position at 305 pixels while it is being dragged. A drag to 400 is set
        ' back to 305, and positions at or below 305 pass through unchanged, so the left pane
        ' cannot grow past that width.
        If e.SplitX > 305 Then
            e.SplitX = 305
        End If
    End Sub

#End Region

End Class
