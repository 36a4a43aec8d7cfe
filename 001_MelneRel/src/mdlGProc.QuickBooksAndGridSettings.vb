' Shared helpers for the main module. They build label formula pairs from custom label settings,
' send records to or delete records from the accounting link through a bridge object, and save and
' restore grid filter selections and sort order as registry settings. Both bridge functions follow
' the same order: a paid-user check, then configuring either the shared bridge in g_objBQQB or a
' new one, connecting only a new one, dispatching on an enum value, and disconnecting only a new
' one in Finally. The filter and sort helpers come in save/restore pairs that must be given the
' same form name and setting names. The rest covers grid key navigation, spreadsheet export,
' dropdown width and combo auto-completion.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Spell
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Resources


Partial Module mdlGProc

    '************************************************************************************
    '* Name:     fp_LoadCustomLabelArrays
    '* Purpose:  Initializes the Custom Label Arrays with default values
    '************************************************************************************
    Friend Sub fp_LoadCustomLabelArrays()
        ' Fills gs_FormulaName and gs_FormulaValue as parallel arrays, indexes 0 through 24, so
        ' both arrays need at least 25 slots. The running index i keeps the pairs aligned, so a
        ' new pair can be inserted anywhere as long as it keeps the name and value lines together.
        Dim i As Short

        i = 0
        gs_FormulaName(i) = "LABEL_ACTIVITY_ID"
        ' Most values are the first element of a custom label array plus a suffix. For example, if
        ' gs_Project_CusLabels(0) holds "Job", LABEL_PROJECT_MANAGER becomes "Job Manager". The
        ' custom label arrays must already be loaded before this runs.
        gs_FormulaValue(i) = gs_ActivityCode_CusLabels(0) & " ID"
        i = i + 1

        gs_FormulaName(i) = "LABEL_CLIENT"
        gs_FormulaValue(i) = gs_Client_CusLabels(0)
        i = i + 1

        gs_FormulaName(i) = "LABEL_CLIENT_ID"
        gs_FormulaValue(i) = gs_Client_CusLabels(0) & " ID"
        i = i + 1

        gs_FormulaName(i) = "LABEL_CLIENT_BALANCE"
        gs_FormulaValue(i) = gs_Client_CusLabels(0) & " Balance"
        i = i + 1

        gs_FormulaName(i) = "LABEL_CLIENT_INFORMATION"
        gs_FormulaValue(i) = gs_Client_CusLabels(0) & " Information"
        i = i + 1

        ' LABEL_CLIENTID repeats the value of LABEL_CLIENT_ID under a second name, and the project
        ' ID and name entries do the same with their _H variants.
        gs_FormulaName(i) = "LABEL_CLIENTID"
        gs_FormulaValue(i) = gs_Client_CusLabels(0) & " ID"
        i = i + 1

        gs_FormulaName(i) = "LABEL_EXPID"
        gs_FormulaValue(i) = gs_ExpenseCode_CusLabels(0) & " ID"
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECT"
        gs_FormulaValue(i) = gs_Project_CusLabels(0)
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECT_BALANCE"
        gs_FormulaValue(i) = gs_Project_CusLabels(0) & " Balance"
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECT_INFORMATION"
        gs_FormulaValue(i) = gs_Project_CusLabels(0) & " Information"
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECTID"
        gs_FormulaValue(i) = gs_Project_CusLabels(0) & " ID"
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECT_ID_H"
        gs_FormulaValue(i) = gs_Project_CusLabels(0) & " ID"
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECT_MANAGER"
        gs_FormulaValue(i) = gs_Project_CusLabels(0) & " Manager"
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECT_NAME"
        gs_FormulaValue(i) = gs_Project_CusLabels(0) & " Name"
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECT_NAME_AND_ADDRESS"
        gs_FormulaValue(i) = gs_Project_CusLabels(0) & " Name and Address"
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECT_NAME_H"
        gs_FormulaValue(i) = gs_Project_CusLabels(0) & " Name"
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECT_PHASE"
        gs_FormulaValue(i) = gs_Project_CusLabels(0) & " Phase"
        i = i + 1

        gs_FormulaName(i) = "LABEL_PROJECT_CITY"
        gs_FormulaValue(i) = gs_Project_CusLabels(0) & " City"
        i = i + 1

        gs_FormulaName(i) = "LABEL_EMPLOYEE"
        gs_FormulaValue(i) = gs_Employee_CusLabels(0)
        i = i + 1

        gs_FormulaName(i) = "LABEL_EMPLOYEE_NAME"
        gs_FormulaValue(i) = gs_Employee_CusLabels(0) & " Name"
        i = i + 1

        gs_FormulaName(i) = "LABEL_EMPLOYEE_NAME_ADDRESS"
        gs_FormulaValue(i) = gs_Employee_CusLabels(0) & " Name and Address"
        i = i + 1

        gs_FormulaName(i) = "LABEL_EMPLOYEE_TITLE"
        gs_FormulaValue(i) = gs_Employee_CusLabels(0) & " Title"
        i = i + 1

        gs_FormulaName(i) = "LABEL_EMPLOYEEID"
        gs_FormulaValue(i) = gs_Employee_CusLabels(0) & " ID"
        i = i + 1

        gs_FormulaName(i) = "LABEL_COMPANY_MST"
        gs_FormulaValue(i) = gs_Company_CusLabels(13)   'MST
        i = i + 1

        gs_FormulaName(i) = "LABEL_COMPANY_MET"
        gs_FormulaValue(i) = gs_Company_CusLabels(14)   'MET
        i = i + 1

        ' Marks the formula arrays as filled so other code can check this flag.
        gi_PrintFormulasLoaded = True

    End Sub

    ''' <summary>
    ''' Returns 0 on success, 1 when the paid-user count is 1 (the feature is unavailable), and 2 on
    ''' cancel, connection failure, send failure or any exception. When the call succeeds,
    ''' gs_NewLinkID holds the link ID the bridge reports.
    ''' </summary>
    Public Function SendDataToQB(ByVal Index As Short, Optional ByVal PassedID As String = "", _
        Optional ByVal NoMessages As Boolean = False, Optional ByVal pNoProgressBar As Boolean = False) As Short

        Dim vir_QBFileMode As Boolean
        Dim bRet As Boolean
        Dim objBQClient As BQQBClient90.CBQQBBridge

        ' This gate runs before any bridge object is touched, so a return of 1 never connects or
        ' changes shared state.
        If gvi_NumOfPaidUsers = 1 Then
            If Not NoMessages Then
                MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
            End If
            SendDataToQB = 1
            Exit Function
        End If

        Try
            Cursor.Current = Cursors.WaitCursor
            gp_ShowConfirmMessage("Updating QuickBooks..", False)

            ' A bridge already held in g_objBQQB is reused as it is, with no connect or
            ' disconnect. The property assignments below still overwrite its settings, such as
            ' silent mode and PassedID, for every later user of that object.
            If g_objBQQB Is Nothing Then
                objBQClient = New BQQBClient90.CBQQBBridge
            Else
                objBQClient = g_objBQQB
            End If

            objBQClient.UseBQSTable = True
            objBQClient.ConnectString = gs_ConnectString
            objBQClient.BQSettingsPath = Application.StartupPath & "\Sample_Datafile2008.bqs"
            ' The registry default "0" converts to False, so multi-user file mode applies unless
            ' the setting is present and true.
            vir_QBFileMode = CBool(gf_GetRegSetting("BQ90", "GENERAL", "QBFileModeSingle", "0"))
            objBQClient.IsQBSingleMode = vir_QBFileMode
            objBQClient.IsSilentMode = NoMessages
            objBQClient.NoProgressBar = pNoProgressBar
            objBQClient.NewQBLinkID = ""
            ' Both link IDs are cleared first so that a failed send never leaves a previous call's
            ' ID in gs_NewLinkID.
            gs_NewLinkID = ""

            objBQClient.HelpFilePath = gsHelpFilePath
            objBQClient.HelpID = 119
            objBQClient.UseBQSTable = True

            ' With a passed ID, the bridge sends only that record instead of using its stored
            ' preferences.
            If PassedID.Trim <> "" Then
                objBQClient.UsePreferencesBQ = False
                objBQClient.PassedID = PassedID
            Else
                objBQClient.UsePreferencesBQ = True
                objBQClient.PassedID = ""
            End If

            If g_objBQQB Is Nothing Then
                ' Only a new bridge is connected here. On cancel or failure it is released and 2
                ' is returned, but the Finally block still runs.
                If Not objBQClient.ConnectToQB(True) Then
                    objBQClient = Nothing
                    SendDataToQB = 2
                    Exit Function           'cancel or error occured
                End If
            End If

            Sleep(500)

            ' An Index that matches no case leaves bRet False, so the function returns 2.
            Select Case Index

                Case enTables.tblAccount
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblAccount)

                Case enTables.tblActivityCode
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblActivityCode)

                Case enTables.tblClient
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblClient)

                Case enTables.tblEmployeeCode
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblEmployeeCode)

                Case enTables.tblExpenseCode
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblExpenseCode)

                Case enTables.tblClosedTasks
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblClosedTasks)

                Case enTables.tblprojecttask
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblprojecttask)

                Case enTables.tblinvoicemsg
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblinvoicemsg)

                Case enTables.tblProject
                    ' PassedID may hold several project IDs joined by "||". For example, "P1||P2"
                    ' sends P1 and then P2 in two separate calls. LeaveMsgBoxOpen keeps the
                    ' bridge's progress screen open between calls, and it is closed once after the
                    ' loop. bRet reflects only the last send.
                    If PassedID.Trim <> "" Then
                        Dim strArr() As String
                        Dim Cnt As Integer
                        strArr = Split(PassedID, "||")
                        For Cnt = 0 To strArr.Length - 1
                            objBQClient.LeaveMsgBoxOpen = True
                            objBQClient.PassedID = strArr(Cnt)
                            bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblProject)
                        Next
                        objBQClient.LeaveMsgBoxOpen = False
                        objBQClient.CloseProgressScreen()
                    Else
                        bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblProject)
                    End If

                Case enTables.tblPayment
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblPayment)

                Case enTables.tblBill
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblBill)

                Case enTables.tblProject_FT
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblProject_FT)

                Case enTables.tblInvoice
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblInvoice)

                Case enTables.Vendors
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblVendor)

                Case enTables.ExpenseLog
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblExpenseLog)

                Case enTables.TimeEntries
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblTimeEntry)

                Case enTables.All
                    bRet = objBQClient.SendDataToQB(BQQBClient90.enTables.tblAll)

            End Select

            ' The completion message appears only when the send succeeded and messages were not
            ' suppressed. The return code does not depend on it.
            If bRet And Not NoMessages = True Then
                MessageBox.Show("Send to QB task completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

            If bRet Then
                gs_NewLinkID = objBQClient.NewQBLinkID
                SendDataToQB = 0
            Else
                SendDataToQB = 2
            End If

            Exit Function

        Catch ex As Exception
            SendDataToQB = 2
            Exit Function
        Finally
            Try
                ' Only a bridge created by this call is disconnected. After a failed connect the
                ' local variable is Nothing, so the disconnect call throws, and the inner Catch
                ' absorbs that.
                If g_objBQQB Is Nothing Then
                    objBQClient.ConnectToQB(False)
                End If
                objBQClient = Nothing
            Catch
                objBQClient = Nothing
            End Try
            Cursor.Current = Cursors.Default
            ' Clears the status message shown at the start, on every exit path.
            gp_ShowConfirmMessage("", True)
            Application.DoEvents()
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 when the feature is unavailable for the paid-user count and 2 on failure or
    ''' exception. It returns 0 both on success and when deletion is turned off by gi_AllowQBDelete
    ''' or gi_AllowQBDeletePrefs, because that exit sets no value and the Short result stays at its
    ''' default.
    ''' </summary>
    Function gf_DeleteRecordInQB(ByVal Index As Short, Optional ByVal PassedID As String = "", _
        Optional ByVal NoMessages As Boolean = False) As Short

        Dim vir_QBFileMode As Boolean
        Dim bRet As Boolean
        Dim objBQClient As BQQBClient90.CBQQBBridge

        ' The notices here are shown even when NoMessages is True. A count of 1 gets the first
        ' notice, and counts 2 through 4 get the second.
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
            gf_DeleteRecordInQB = 1
            Exit Function
        End If

        If gvi_NumOfPaidUsers < 5 Then
            MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
            gf_DeleteRecordInQB = 1
            Exit Function
        End If

        ' Both deletion settings must be positive. If either is zero or negative, the bridge is
        ' never created.
        If gi_AllowQBDelete <= 0 OrElse gi_AllowQBDeletePrefs <= 0 Then
            Exit Function
        End If

        Try
            Cursor.Current = Cursors.WaitCursor

            If g_objBQQB Is Nothing Then
                objBQClient = New BQQBClient90.CBQQBBridge
            Else
                objBQClient = g_objBQQB
            End If

            objBQClient.UseBQSTable = True
            objBQClient.ConnectString = gs_ConnectString
            objBQClient.BQSettingsPath = Application.StartupPath & "\Sample_Datafile2008.bqs"
            vir_QBFileMode = CBool(gf_GetRegSetting("BQ90", "GENERAL", "QBFileModeSingle", "0"))
            objBQClient.IsQBSingleMode = vir_QBFileMode
            ' Silent mode is always off for deletion, unlike SendDataToQB, which takes it from
            ' NoMessages.
            objBQClient.IsSilentMode = False

            objBQClient.HelpFilePath = gsHelpFilePath
            objBQClient.HelpID = 119
            objBQClient.UseBQSTable = True

            If g_objBQQB Is Nothing Then
                If Not objBQClient.ConnectToQB(True) Then
                    objBQClient = Nothing
                    gf_DeleteRecordInQB = 2
                    Exit Function           'cancel or error occured
                End If
            End If

            Select Case Index
                Case enDeleteQBStatus.DeleteClient
                    ' PassedID is trimmed before it is passed on. An empty ID is still forwarded
                    ' to the bridge unchanged.
                    bRet = objBQClient.DeleteQBRecord(BQQBClient90.enTables.tblClient, PassedID.Trim)
                Case enDeleteQBStatus.DeleteProgram
                    bRet = objBQClient.DeleteQBRecord(BQQBClient90.enTables.tblProject, PassedID.Trim)
                Case enDeleteQBStatus.DeleteEmployeeCode
                    bRet = objBQClient.DeleteQBRecord(BQQBClient90.enTables.tblEmployeeCode, PassedID.Trim)
                Case enDeleteQBStatus.DeleteActivity
                    bRet = objBQClient.DeleteQBRecord(BQQBClient90.enTables.tblActivityCode, PassedID.Trim)
                Case enDeleteQBStatus.DeleteExpenseCode
                    bRet = objBQClient.DeleteQBRecord(BQQBClient90.enTables.tblExpenseCode, PassedID.Trim)
                Case enDeleteQBStatus.DeleteClosedTasks
                    bRet = objBQClient.DeleteQBRecord(BQQBClient90.enTables.tblClosedTasks, PassedID.Trim)
                ' DeleteTaxCode makes no bridge call, so bRet stays False and the result is 2.
                Case enDeleteQBStatus.DeleteTaxCode
                Case enDeleteQBStatus.DeleteTask
                    bRet = objBQClient.DeleteQBRecord(BQQBClient90.enTables.tblprojecttask, PassedID.Trim)
                Case enDeleteQBStatus.DeleteInvoiceMsg
                    bRet = objBQClient.DeleteQBRecord(BQQBClient90.enTables.tblinvoicemsg, PassedID.Trim)
                Case enDeleteQBStatus.DeleteEmployee
                    bRet = objBQClient.DeleteQBRecord(BQQBClient90.enTables.tblEmployee, PassedID.Trim)
            End Select

            If bRet And Not NoMessages = True Then
                MessageBox.Show("Data transfer is done!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

            If bRet Then
                gf_DeleteRecordInQB = 0
            Else
                gf_DeleteRecordInQB = 2
            End If

            Exit Function

        Catch ex As Exception
            gf_DeleteRecordInQB = 2
        Finally
            Try
                ' This is the same release rule as in SendDataToQB: a shared bridge stays
                ' connected, and a new one is disconnected with ConnectToQB(False).
                If g_objBQQB Is Nothing Then
                    objBQClient.ConnectToQB(False)
                End If
                objBQClient = Nothing
            Catch
                objBQClient = Nothing
            End Try
            Cursor.Current = Cursors.Default
            Application.DoEvents()
        End Try
    End Function

    ''' <summary>
    ''' Builds a month/day/year string with no zero padding, so single-digit months and days stay
    ''' one digit and the year is written in full. On Error Resume Next lets any error fall through
    ''' to the fixed fallback string instead of raising.
    ''' </summary>
    Public Function MakeUSDATE(ByVal inDate As Date) As String
        On Error Resume Next

        MakeUSDATE = inDate.Month & "/" & inDate.Day & "/" & inDate.Year
        If Err.Number <> 0 Then
            MakeUSDATE = "01/01/100"
        End If

    End Function

    ''' <summary>
    ''' Restores what gp_SaveFilterSettings stored under frmName\Filters, using the control names as
    ''' setting names. The checkbox defaults to unchecked and the row list defaults to empty. The
    ''' text box then summarises the selection: a count for two or more rows, the first cell's text
    ''' for one row, or blank for none.
    ''' </summary>
    Public Sub gp_GetFilterSettings(ByVal frmName As String, ByRef chk As System.Windows.Forms.CheckBox, ByRef grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByRef txtBox As System.Windows.Forms.TextBox)
        chk.CheckState = CInt(gf_GetRegSetting("BQ90", frmName & "\Filters", chk.Name, "0"))
        Dim rowsCSV As String = CStr(gf_GetRegSetting("BQ90", frmName & "\Filters", grid.Name, ""))
        gp_GridSelectSavedRows(grid, rowsCSV)
        If grid.Selected.Rows.Count > 1 Then
            txtBox.Text = grid.Selected.Rows.Count & " Item(s) Selected"
        ElseIf grid.Selected.Rows.Count = 1 Then
            txtBox.Text = grid.Selected.Rows(0).Cells(0).Text
        Else
            txtBox.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Stores the checkbox state and the selected rows' indexes as a comma-separated list. For
    ''' example, rows at indexes 2 and 5 give "2,5". Row indexes rather than keys are saved, so the
    ''' restore only matches when the grid rows come back in the same order.
    ''' </summary>
    Public Sub gp_SaveFilterSettings(ByVal frmName As String, ByRef chk As System.Windows.Forms.CheckBox, ByRef grid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Try
            Dim i As Integer
            Dim rows As New System.Text.StringBuilder
            Dim rowsCSV As String = ""
            gf_SaveRegSetting("BQ90", frmName & "\Filters", chk.Name, chk.CheckState)
            For i = 0 To grid.Selected.Rows.Count - 1
                rows.Append(CStr(grid.Selected.Rows(i).Index) & ",")
            Next
            ' Drops the trailing comma. With no selection the empty string is saved, which clears
            ' any earlier selection.
            If rows.ToString.Length > 0 Then
                rowsCSV = rows.ToString.Substring(0, rows.ToString.Length - 1)
            End If
            gf_SaveRegSetting("BQ90", frmName & "\Filters", grid.Name, rowsCSV)
        Catch ex As Exception
            'Nothing to do....
        End Try
    End Sub

    ''' <summary>
    ''' Saves the sort order under the RecordSort name and the column key under the RecordSource
    ''' name. Note that gp_SortFromRegistry takes these two names in the opposite parameter order.
    ''' </summary>
    Public Sub SaveGridSort(ByVal gridsort As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal frmName As String, ByVal RecordSort As String, ByVal RecordSource As String, Optional ByVal sortCol As String = "")
        On Error Resume Next

        Dim SortStr As String = String.Empty

        ' Only the first sorted column counts. If it has an indicator other than ascending or
        ' descending, SortStr stays empty and an empty order is saved. The restore side reads an
        ' empty order as ASC.
        If gridsort.DisplayLayout.Bands(0).SortedColumns.Count > 0 Then
            If gridsort.DisplayLayout.Bands(0).SortedColumns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending Then
                SortStr = "ASC"
            ElseIf gridsort.DisplayLayout.Bands(0).SortedColumns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending Then
                SortStr = "DESC"
            End If
        Else
            SortStr = "ASC"
        End If


        gf_SaveRegSetting("BQ90", frmName, RecordSort, Trim(SortStr))

        ' With no sorted column, the saved column is sortCol when given, otherwise the first
        ' column's key. Together with the ASC default above, this means the restore always finds a
        ' column to sort on.
        If gridsort.DisplayLayout.Bands(0).SortedColumns.Count > 0 Then
            SortStr = gridsort.DisplayLayout.Bands(0).SortedColumns(0).Key
        Else
            If sortCol = "" Then
                SortStr = gridsort.DisplayLayout.Bands(0).Columns(0).Key
            Else
                SortStr = sortCol
            End If
        End If
        gf_SaveRegSetting("BQ90", frmName, RecordSource, SortStr)

    End Sub

    ''' <summary>
    ''' Reads the column and order back through gf_RegistryRetrieveItem and sets that column's sort
    ''' indicator. An empty order becomes ASC, and any value other than "ASC", compared
    ''' case-insensitively, sorts descending. On Error Resume Next skips any step that raises,
    ''' leaving the grid's sort as it was.
    ''' </summary>
    Public Sub gp_SortFromRegistry(ByRef GridtoSort As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal frmName As String, ByVal RecordSource As String, ByVal RecordSort As String, Optional ByVal sortCol As String = "")
        On Error Resume Next

        Dim SortColumn As String = ""
        Dim SortOrder As String = "ASC"

        If IsDBNull(gf_RegistryRetrieveItem(frmName, RecordSource)) = False Then
            SortColumn = gf_RegistryRetrieveItem(frmName, RecordSource)
            If IsDBNull(gf_RegistryRetrieveItem(frmName, RecordSort)) = False Then
                SortOrder = gf_RegistryRetrieveItem(frmName, RecordSort)
            End If
            If SortOrder = "" Then SortOrder = "ASC"
            ' An empty saved column falls back to sortCol, or to the first column's key, which
            ' mirrors SaveGridSort.
            If Trim(SortColumn) = "" Then
                If sortCol = "" Then
                    SortColumn = GridtoSort.DisplayLayout.Bands(0).Columns(0).Key
                Else
                    SortColumn = sortCol
                End If
            End If

            If UCase(SortOrder) = "ASC" Then
                GridtoSort.DisplayLayout.Bands(0).Columns(SortColumn).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
            Else
                GridtoSort.DisplayLayout.Bands(0).Columns(SortColumn).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
            End If

        End If

    End Sub

    ''' <summary>
    ''' Used for dropdown-style grids. Down shows the grid in front and leaves edit mode so the user
    ''' can move through rows. Up re-enters edit mode only when the grid is already visible. All
    ''' other keys are ignored.
    ''' </summary>
    Public Sub KeysNavigate(ByVal grd As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal keycode As Keys)
        If keycode = System.Windows.Forms.Keys.Down Then
            grd.Visible = True
            grd.BringToFront()
            grd.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
        Else
            If keycode = System.Windows.Forms.Keys.Up Then
                If grd.Visible Then
                    grd.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports every grid row to an .xls file the user picks and returns its path. It returns an
    ''' empty string when the grid has no rows or the dialog gives no file name, for example on
    ''' cancel. After an exception, which is passed to gp_ExceptionHandler, it returns Nothing.
    ''' </summary>
    Public Function gp_SendToExcel(ByVal grd As Infragistics.Win.UltraWinGrid.UltraGrid) As String
        Dim objExcelExporter As Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter = New Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter        'instantiate the exporter 
        Dim sFileDialog As SaveFileDialog = New SaveFileDialog()
        Try

            If grd.Rows.Count = 0 Then
                MessageBox.Show("Nothing to Send!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return ""
            End If
            sFileDialog.Title = "Export To Excel..."
            sFileDialog.Filter = "Excel File (*.xls)|*.xls"
            sFileDialog.OverwritePrompt = True
            sFileDialog.ShowHelp = True
            ' ShowHelp is set twice, and the later False is the value in effect when the dialog
            ' opens.
            sFileDialog.FilterIndex = 0
            sFileDialog.CheckFileExists = False
            sFileDialog.ShowHelp = False
            sFileDialog.ShowDialog()

            Dim FilePath As String

            If Not sFileDialog.FileName Is Nothing Then
                FilePath = sFileDialog.FileName.Trim
                If FilePath = String.Empty Then
                    Return ""
                End If
            Else
                Return ""
            End If

            ' Grid events are switched off during the export, and the inner Finally turns them
            ' back on even if the export throws.
            grd.EventManager.AllEventsEnabled = False
            Try
                'export the grid to the selected excel file
                objExcelExporter.Export(grd, FilePath)
            Finally
                grd.EventManager.AllEventsEnabled = True
            End Try

            Return FilePath

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' The dialog and exporter are disposed on every path, including the early returns
            ' inside the Try.
            sFileDialog.Dispose()
            objExcelExporter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The parameter is late-bound under Option Strict Off, so any object that exposes
    ''' DisplayLayout.Bands(0).Columns(0) works. A different object fails only at run time.
    ''' </summary>
    Public Sub gp_SetDefaultDDProperties(ByRef ObjDropdownCombo As Object)
        ObjDropdownCombo.DisplayLayout.Bands(0).Columns(0).Width = 110

    End Sub

    ''' <summary>
    ''' Completes the typed text with the first item whose text starts with it and selects the added
    ''' part, so the next keystroke replaces it. Deletion and arrow keys are skipped so that
    ''' Backspace can shorten the text without it being filled back in. Setting gi_AutoMatchOff to 1
    ''' turns the feature off.
    ''' </summary>
    Public Sub gp_AutoCompleteCombo(ByVal cbo As System.Windows.Forms.ComboBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        If gi_AutoMatchOff = 1 Then Exit Sub
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Back, System.Windows.Forms.Keys.Delete, System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Down
                Exit Sub
        End Select

        Dim FoundIndex As Integer
        Dim SelectedItem As Object
        Dim FoundText As String
        Dim TextAddition As String
        Dim strText As String

        strText = cbo.Text

        ' FindString matches a prefix regardless of case, so the typed characters keep the user's
        ' casing. For example, typing "ab" against "Abbott" adds "bott" and gives "abbott" with
        ' "bott" selected.
        FoundIndex = cbo.FindString(strText)
        If FoundIndex < 0 Then Exit Sub
        SelectedItem = cbo.Items(FoundIndex)
        FoundText = cbo.GetItemText(SelectedItem)

        TextAddition = FoundText.Substring(strText.Length)

        cbo.Text = strText & TextAddition
        cbo.SelectionStart = strText.Length
        cbo.SelectionLength = TextAddition.Length
    End Sub

End Module
