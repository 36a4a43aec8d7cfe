Imports System.Data.OleDb
Partial Public Class frmProjDialog
    Inherits System.Windows.Forms.Form

    ''
    ' Private Functions
    '
    Private Function fp_MergeProjects() As Short

        ' This Function is the Heart of this screen, if anything refers to merging or
        ' combining projects it somehow ends up in here, this gets rather hairy at time
        ' because certain checks are done at certain Points while other checks are done
        ' at other times. This function will simply run through the checks, add new projects
        ' if needed. The function has to loop through all the selected grid values and
        ' figure out which GroupID they belong to, what should they be consolidated into
        ' etc. and then call the apporpriate sub to do the work 

        Dim llProjCol As Integer
        Dim lsGroupID, lsToGroupID, lsFromGroupID As String
        Dim llGroupIDLen, llSemiColPos As Integer
        Dim lbAllowNextStep As Boolean
        Dim lsCriteria As String
        Dim ldTotalCost As Decimal
        Dim cmdMerge As OleDbCommand
        Dim trnMerge As OleDbTransaction

        ' By Now only two possiblities remain, we are either merging into a new group
        ' and expect the user to enter the details of the new group or the user is 
        ' using an exisiting group and expect us do that merge
        ' Check for selecting duplicate project in combo box

        If Me.optExistingProj.Checked = True Then
            ' Existing-project mode needs a row actually picked in the combo, not just typed text.
            If cmbMergeProj.SelectedRow Is Nothing Then
                MessageBox.Show("Please select an existing " & gs_Project_CusLabels(0) & " from the list", _
                "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                fp_MergeProjects = -1
                Exit Function
            Else
                fp_CheckForSameProject()
            End If
        End If

        ' Check to see if anything is selected in the grid
        If Me.gridProjects.Selected.Rows.Count < 1 Then
            MessageBox.Show("Please Select the " & gs_Project_CusLabels(0) & "(s) to be Merged", _
               "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fp_MergeProjects = -1
            Exit Function
        End If

        ' Set up the command object 
        cmdMerge = New OleDbCommand

        Try
            ' True means the user chose to create a new target project; False means an existing
            ' one.
            lbAllowNextStep = Me.optNewProj.Checked

            With cmdMerge
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                ' Set Command time out value
                .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            End With


            ' If everything checked Me far then we may want to add a new project group and
            ' accept the specifications of the new group form the user
            ' if we need to do this then we can do it directly from here, no need to wait
            ' until all groups are marked with their changes

            If lbAllowNextStep Then
                ' Ensure Required Fields are not empty
                If Me.txtMergeProjCode.Text.Trim = "" Or _
                   Me.txtMergeProjDesc.Text.Trim = "" Or _
                   Me.cmbClient.Text.Trim = "" Or _
                   Me.cmbProjMgr.Text.Trim = "" _
                Then
                    MessageBox.Show("The following items are required when creating a new " & _
                                gs_Project_CusLabels(0) & ":" & vbCrLf & _
                                gs_Project_CusLabels(0) & " Code, Description, " & _
                                gs_Client_CusLabels(0) & " and " & _
                                gs_Project_CusLabels(0) & " Manager", "BillQuick", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                    fp_MergeProjects = -1
                    Exit Try
                Else
                    ' This code is reserved by the application and cannot be used for a new
                    ' project.
                    If Me.txtMergeProjCode.Text.Trim = "_Add New ..." Then
                        MessageBox.Show("'Add New ...' is a reserved word for BillQuick", "BillQuick", _
                         MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtMergeProjCode.Text = ""
                        txtMergeProjCode.Focus()
                        fp_MergeProjects = -1
                        Exit Try
                    Else
                        ' Project Code is not _Add New ..., so Nowcheck whether 
                        ' Client and Project manager is in the db

                        ' First Check if entered Client ID exist. IF not exit function...
                        If Not IsExistingID(Me.cmbClient.Text.Trim, "ClientID", "Client") Then
                            MessageBox.Show("Selected " & gs_Client_CusLabels(0) & " does not exist", _
                                        "BillQuick", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                            fp_MergeProjects = -1
                            Exit Try

                            ' Then Check if entered EmployeeID (Project Manager ID) exists. If not exit...
                        ElseIf Not IsExistingID(Me.cmbProjMgr.Text.Trim, "EmployeeID", "Employee") Then
                            MessageBox.Show("Selected " & gs_Employee_CusLabels(0) & " does not exist", _
                                "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            fp_MergeProjects = -1
                            Exit Try
                        ElseIf IsDuplicateProjectID(Me.txtNewMergeProjID.Text.Trim) Then
                            ' The ProjectID is already defined, exit
                            fp_MergeProjects = -1
                            Exit Try ' There is error in entry 

                        End If
                        lsToGroupID = Me.txtNewMergeProjID.Text.Trim
                    End If

                End If

            Else
                ' Using an existing Project ID
                '
                ' trim any leading or trailing spaces form it nad then try to do the final
                ' Merge, otherwise we'll need to do our error reporting here and not in
                ' the lower merge sub itself
                If Trim(cmbMergeProj.Text) = "" Then
                    MessageBox.Show("Please Specify the " & _
                               gs_Project_CusLabels(0) & "ID in which Selected " & _
                               gs_Project_CusLabels(0) & "(s) will be Merged", _
                               "BillQuick", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Information)
                    fp_MergeProjects = -1
                    Exit Try
                Else
                    ' Get the top selected group id  from the combo 
                    ' and Trim the spaces from both Ends

                    lsToGroupID = Me.cmbMergeProj.Text.Trim

                End If

            End If
            ' Find the length of the ID so we can cut it up 
            llGroupIDLen = lsToGroupID.Length
            ' Separate the given ID to code and phase 
            llSemiColPos = InStr(1, lsToGroupID, ":", CompareMethod.Binary)

            ' IDs have the form Code:Phase. For "ABC:01" the length is 6 and the colon is at 4,
            ' giving code "ABC" and phase "01".
            Dim txtGroupCode As String = Strings.Left(lsToGroupID, llSemiColPos - 1) & ""
            Dim txtGroupPhase As String = Strings.Right(lsToGroupID, llGroupIDLen - llSemiColPos) & ""

            ' First and Foremost Open the connection
            gp_cnGlobal(True)
            ' Every statement of the merge runs in one transaction on this command, so a failure
            ' part way leaves nothing half merged.
            trnMerge = cnGlobal.BeginTransaction()
            cmdMerge.Transaction = trnMerge

            If lbAllowNextStep Then
                'Insert a new project itself Now
                Dim Expr9 As String
                ' The new target row is inserted before any records are moved or the totals are
                ' written, so the later UPDATE statements have a row to hit.
                Expr9 = "INSERT INTO Project" & _
                        "(ProjectID, ProjectCode, ProjectPhase, ProjectName, EmployeeID, ClientID, ProjectConType, ProjectStatus ) " & _
                        " VALUES(" & _
                        "'" & _
                        Replace(lsToGroupID, "'", "''") & "','" & _
                        Replace(txtMergeProjCode.Text.Trim, "'", "''") & "','" & _
                        Replace(txtMergeProjPhase.Text.Trim, "'", "''") & "','" & _
                        gf_CleanString(txtMergeProjDesc.Text) & "','" & _
                        Replace(cmbProjMgr.Text, "'", "''") & "','" & _
                        Replace(cmbClient.Text, "'", "''") & "','" & _
                        "Hourly" & "','" & _
                        "Active" & "')"

                cmdMerge.CommandText = Expr9
                cmdMerge.ExecuteNonQuery()
            End If

            Dim TempvariablePctComplete As Single
            Dim TempvariableProjConAmt As String

            ' first a "Loop" thru the grid to build the string which contains all the 
            ' projects which are being consolidated together, we need it to recalculate
            ' The New Consolidated Cost and Percent Complete


            For llProjCol = 0 To Me.gridProjects.Selected.Rows.Count - 1
                ' Find the GroupID of each project
                lsGroupID = " '" & Replace(Me.gridProjects.Selected.Rows(llProjCol).Cells(0).Text.Trim(), "'", "''") & "'"
                lsCriteria = lsCriteria & lsGroupID
                lsCriteria = lsCriteria & ","
            Next llProjCol


            ' Get rid of the last comma at the end of the string
            If lbAllowNextStep Then
                ' In new-project mode the list holds only the picked projects, so the trailing
                ' comma is cut off.
                lsCriteria = lsCriteria.Substring(0, lsCriteria.Length - 1)
            Else
                ' In existing-project mode the trailing comma is kept and the target ID is
                ' appended, so the target's own amount and percent are part of the recalculation.
                lsCriteria = lsCriteria & " '" & Replace(lsToGroupID, "'", "''") & "'"
            End If

            Dim SQLStr As String

            ' Get Sum of all percentages whose ProjectConAmt>0
            Dim lsTotalPercentComplete As String
            ' Contract-weighted percent complete over the projects that carry a contract amount.
            ' For example, 50% of 1000 and 100% of 3000 give (500 + 3000) / 4000 * 100 = 87.5.
            SQLStr = "SELECT (SUM((PercentComplete/100)*ProjectConAmt) / SUM(ProjectConAmt))*100 FROM Project WHERE ProjectConAmt>0 AND ProjectID IN (" & lsCriteria & ");"

            ' These totals must be read before fp_UpdateTables runs, because it deletes the source
            ' Project rows they are computed from.
            cmdMerge.CommandText = SQLStr
            lsTotalPercentComplete = Convert.ToString(cmdMerge.ExecuteScalar())

            ' Get average of all percentages whose ProjectConAmt=0
            Dim lsAvgPercentComplete As String
            SQLStr = "SELECT AVG(PercentComplete) FROM Project WHERE NOT ProjectConAmt>0 AND ProjectID IN (" & lsCriteria & ");"

            cmdMerge.CommandText = SQLStr
            lsAvgPercentComplete = Convert.ToString(cmdMerge.ExecuteScalar())

            ' Get Totalcost
            Dim lsTotalCost As String
            SQLStr = "SELECT SUM(ProjectConAmt) FROM Project WHERE ProjectID IN (" & lsCriteria & ");"

            cmdMerge.CommandText = SQLStr
            lsTotalCost = Convert.ToString(cmdMerge.ExecuteScalar())

            ' When both groups exist, the two figures are simply averaged regardless of how many
            ' projects are in each. For example, 87.5 weighted and 40 average give 63.75.
            If lsTotalPercentComplete <> "" And lsAvgPercentComplete <> "" Then
                TempvariablePctComplete = FormatNumber(((Double.Parse(lsTotalPercentComplete, System.Globalization.NumberStyles.Currency) + Double.Parse(lsAvgPercentComplete, System.Globalization.NumberStyles.Currency)) / 2), DecimalPlaces, , ,)
            ElseIf lsTotalPercentComplete <> "" Then
                TempvariablePctComplete = FormatNumber(lsTotalPercentComplete, DecimalPlaces, , ,)
            ElseIf lsAvgPercentComplete <> "" Then
                TempvariablePctComplete = FormatNumber(lsAvgPercentComplete, DecimalPlaces, , ,)
            End If

            ' An empty sum leaves ldTotalCost at its default of zero, so the target's contract
            ' amount becomes 0.
            If lsTotalCost <> "" Then
                ldTotalCost = Decimal.Parse(lsTotalCost, System.Globalization.NumberStyles.Currency)
            End If

            ' Build the SQl statement to Update the New projest with Total Percent Complete
            ' and Total Contract Amount
            Dim Expr13, Expr14, Expr15, Expr16, Expr17 As String
            Expr13 = "UPDATE Project SET "
            Expr14 = "PercentComplete="
            Expr15 = TempvariablePctComplete
            Expr16 = ", ProjectConAmt="
            Expr17 = ldTotalCost
            Dim Expr18 As String

            Expr18 = Expr13 & Expr14 & Expr15 & Expr16 & Expr17 & " WHERE ProjectID='" & Replace(lsToGroupID, "'", "''") & "';"
            cmdMerge.CommandText = Expr18
            cmdMerge.ExecuteNonQuery()

            If lbAllowNextStep Then
                ' Set Currency field for newly created Project that is selected for Multiple Merging
                SQLStr = "SELECT CurrencyID FROM Client WHERE ClientID = '" & Replace(cmbClient.Text.Trim, "'", "''") & "'"
                cmdMerge.CommandText = SQLStr
                TempvariableProjConAmt = Convert.ToString(cmdMerge.ExecuteScalar())
                If TempvariableProjConAmt <> "" Then
                    Expr13 = "UPDATE Project SET "
                    Expr14 = "CurrencyID = "
                    Expr15 = "'{" & TempvariableProjConAmt & "}'"
                    Expr16 = " WHERE ProjectID = '"
                    Expr17 = Replace(lsToGroupID, "'", "''")
                    Expr18 = Expr13 & Expr14 & Expr15 & Expr16 & Expr17 & "';"
                    cmdMerge.CommandText = Expr18
                    cmdMerge.ExecuteNonQuery()
                End If

                ' Set Term field for newly created Project that is selected for Multiple Merging
                SQLStr = "SELECT TermID FROM Client WHERE ClientID = '" & Replace(cmbClient.Text.Trim, "'", "''") & "'"
                cmdMerge.CommandText = SQLStr
                TempvariableProjConAmt = Convert.ToString(cmdMerge.ExecuteScalar())
                If TempvariableProjConAmt <> "" Then
                    Expr13 = "UPDATE Project SET "
                    Expr14 = "TermID = "
                    Expr15 = "'{" & TempvariableProjConAmt & "}'"
                    Expr16 = " WHERE ProjectID = '"
                    Expr17 = Replace(lsToGroupID, "'", "''")
                    Expr18 = Expr13 & Expr14 & Expr15 & Expr16 & Expr17 & "';"
                    cmdMerge.CommandText = Expr18
                    cmdMerge.ExecuteNonQuery()
                End If
            End If

            ' NowWe need to work with each project individually and identify it's existing
            ' group and do appropriate processing on it
            Dim llChildProjRow As Integer = 0
            ' The question about phases is asked at most once per merge, on the first selected
            ' main project that has children. The answer then applies to every later row.
            Dim lbAskedForChildren As Boolean = False
            Dim lbMergeChildren As Boolean = False

            For llProjCol = 0 To Me.gridProjects.Selected.Rows.Count - 1
                ' Do we have a main projest here that hasn't been asked about
                ' child projects....
                If (Me.gridProjects.Selected.Rows(llProjCol).HasChild() AndAlso lbAskedForChildren = False) Then
                    'need to figure out whether we should merge children
                    If MessageBox.Show("You have Selected some Main " & gs_Project_CusLabels(0) & "(s) for Merging " & vbCrLf & "Would you like to Merge their Phases as well?", _
                        "BillQuick", _
                       MessageBoxButtons.YesNo, _
                       MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        lbMergeChildren = True
                    End If
                    lbAskedForChildren = True
                End If
                'loop thru each child
                If (Me.gridProjects.Selected.Rows(llProjCol).HasChild() And lbMergeChildren = True) Then
                    ' if grid has child then move into children loop
                    For llChildProjRow = 0 To Me.gridProjects.Selected.Rows(llProjCol).ChildBands(0).Rows.Count - 1
                        ' Update the project to the new groupid for all children
                        lsFromGroupID = Me.gridProjects.Selected.Rows(llProjCol).ChildBands(0).Rows(llChildProjRow).Cells(0).Text + "".Trim()
                        fp_UpdateTables(cmdMerge, lsToGroupID, lsFromGroupID)
                    Next llChildProjRow
                End If
                ' Assign Value to lsFromGroupID before put it into the function
                lsFromGroupID = Me.gridProjects.Selected.Rows(llProjCol).Cells(0).Text + "".Trim()

                fp_UpdateTables(cmdMerge, lsToGroupID, lsFromGroupID)

            Next llProjCol
            trnMerge.Commit()

            ' Change Merge graph flag
            ProjectsMerged = True

            ' OKClicked tells the caller the merge ran; the form is closed before the return value
            ' is set.
            MyClass.OKClicked = True
            Me.Close()

            fp_MergeProjects = 0

        Catch ex As Exception
            If trnMerge IsNot Nothing Then trnMerge.Rollback()
            gp_ExceptionHandler(ex, False, True)
            ProjectsMerged = False
            fp_MergeProjects = -1
        Finally
            ' The command is disposed whether the merge finished, was stopped by validation, or
            ' failed.
            If cmdMerge IsNot Nothing Then cmdMerge.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Repoints every table that references the old project ID to the new one, then removes the old
    ''' project.
    ''' </summary>
    Private Sub fp_UpdateTables(ByVal ObjCmd As OleDbCommand, ByVal lsNewID As String, ByVal lsOldID As String)

        Dim lsSQLCmd As String

        ' The command is shared across calls, so old parameters are cleared first. OleDb binds
        ' parameters by position, so NewID must be added before OldID to match "SET ProjectID = ?
        ' WHERE ProjectID = ?".
        ObjCmd.Parameters.Clear()
        ObjCmd.Parameters.AddWithValue("@NewID", If(lsNewID, ""))
        ObjCmd.Parameters.AddWithValue("@OldID", If(lsOldID, ""))

        'Update all tables that have ProjectID column except Project and ProjectPhase table

        lsSQLCmd = "UPDATE billingscheduledetail "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()
        ' DoEvents between statements keeps the window repainting during long updates.
        Application.DoEvents()

        lsSQLCmd = "UPDATE expenselog "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()
        Application.DoEvents()

        lsSQLCmd = "UPDATE ProjectGroupDetail "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()
        Application.DoEvents()

        lsSQLCmd = "UPDATE TimeEntry "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()
        Application.DoEvents()

        lsSQLCmd = "UPDATE TransactionTable "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()
        Application.DoEvents()

        lsSQLCmd = "UPDATE ProjectControl "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()
        Application.DoEvents()

        lsSQLCmd = "UPDATE EmployeeProjectData "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()

        lsSQLCmd = "UPDATE PurchaseOrder "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()
        Application.DoEvents()

        lsSQLCmd = "UPDATE PurchaseOrderDetail "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()
        Application.DoEvents()


        lsSQLCmd = "UPDATE RetainerHistory "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()
        Application.DoEvents()

        lsSQLCmd = "UPDATE TransactionArchive "
        lsSQLCmd = lsSQLCmd & "SET ProjectID = ? "
        lsSQLCmd = lsSQLCmd & "WHERE ProjectID = ?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()
        Application.DoEvents()


        ' Just delete the record
        ObjCmd.Parameters.Clear()
        ObjCmd.Parameters.AddWithValue("@OldID", If(lsOldID, ""))
        ' The Project row is deleted only after every dependent table has been repointed to the
        ' new ID.
        lsSQLCmd = "DELETE FROM Project WHERE ProjectID=?;"
        ObjCmd.CommandText = lsSQLCmd
        ObjCmd.ExecuteNonQuery()

        ' Update project with parent project ID as null for the merge project
        ObjCmd.CommandText = "UPDATE Project SET ParentProjectID = NULL WHERE ParentProjectID = ?;"
        ObjCmd.ExecuteNonQuery()
    End Sub

    Private Sub txtMergeProjCode_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtMergeProjCode.KeyPress
        Dim iAsc As Short

        ' Convert incoming character to it's ascii value
        ' Suppress Single Quote, Double Quote and Colon
        iAsc = Asc(e.KeyChar)
        ' 39, 34 and 58 are the single quote, double quote and colon. The colon separates code
        ' from phase in the project ID built below.
        If iAsc = 39 Or iAsc = 34 Or iAsc = 58 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtMergeProjPhase_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtMergeProjPhase.KeyPress
        Dim iAsc As Short

        ' Convert incoming character to it's ascii value
        ' Suppress Single Quote, Double Quote and Colon
        iAsc = Asc(e.KeyChar)
        If iAsc = 39 Or iAsc = 34 Or iAsc = 58 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Handles both the code and phase boxes, so the preview follows either edit.
    ''' </summary>
    Private Sub txtMergeProjCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMergeProjCode.TextChanged, txtMergeProjPhase.TextChanged
        ' For code "ABC" and phase "01" this shows "ABC:01". An empty phase gives "ABC:".
        Me.txtNewMergeProjID.Text = Me.txtMergeProjCode.Text.Trim + ":" + Me.txtMergeProjPhase.Text.Trim
    End Sub

    Private Sub subCancelMerge_Click()

        ' Closing ignores any error, so the dialog always tries to close.
        On Error Resume Next

        MyClass.OKClicked = False
        Me.Close()

    End Sub

    Private Sub cmbClient_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClient.InitializeLayout
        ' Layout errors are ignored so the combo still shows if a column is missing.
        On Error Resume Next

        Dim ultDL As Infragistics.Win.UltraWinGrid.UltraGridBand
        ultDL = Me.cmbClient.DisplayLayout.Bands(0)
        ultDL.Columns(0).Header.Caption = "ID"
        ultDL.Columns(1).Header.Caption = "Last Name"
        ultDL.Columns(2).Header.Caption = "Company"
        ultDL.Columns(2).Width = 170
        ultDL = Nothing

        gp_SetColorScheme(sender, False)

        Me.cmbClient.DisplayLayout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Center
    End Sub
    Private Sub cmbProjMgr_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProjMgr.InitializeLayout
        On Error Resume Next

        Dim ultDL As Infragistics.Win.UltraWinGrid.UltraGridBand
        ultDL = Me.cmbProjMgr.DisplayLayout.Bands(0)
        ultDL.Columns(0).Header.Caption = "ID"
        ultDL.Columns(1).Header.Caption = "Last Name"
        ultDL.Columns(2).Header.Caption = "First Name"
        ultDL.Columns(3).Header.Caption = "MI"
        ultDL.Columns(3).Width = 35
        ultDL = Nothing

        gp_SetColorScheme(sender, False)

        Me.cmbProjMgr.DisplayLayout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Center
    End Sub

    Private Sub cmbProjMgr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProjMgr.KeyDown
        gp_ddkeyup(e, Me.cmbProjMgr, True)
    End Sub

    Private Sub cmbClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbClient.KeyDown
        gp_ddkeyup(e, Me.cmbClient, True)
    End Sub

    Private Sub subHelpMerge_Click(ByVal pIndex As Short)

        Try
            gp_ShowHelp(pIndex, Me)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

    Private Sub chkAutoFitColumns_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The sender is late-bound; any control with a Checked property works here.
        If sender.checked = True Then
            Me.gridProjects.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Else
            Me.gridProjects.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

    Private Sub frmProjDialog_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Window layout is saved only when the dialog is used for merging.
        If Me.DialogType = frmProjDialog.DlgType.MERGE Then

            ' When maximized, only the state is written, so the last normal-size bounds are kept
            ' for restoring.
            If Not Me.WindowState = FormWindowState.Maximized Then
                Call gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
                Call gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                Call gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
            End If

            ' AFC stores whether the auto-fit toolbar button is checked.
            Call gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(Me.TBMerge.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)

            Call gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Me.TBMerge.Toolbars(0).DockedPosition)

        End If
    End Sub

    Private Sub txtSettleAmt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSettleAmt.Validating
        Try
            ' An empty box is treated as zero before parsing.
            If txtSettleAmt.Text.Trim = "" Then txtSettleAmt.Text = "0"
            Decimal.Parse(txtSettleAmt.Text.Trim)
        Catch ovEx As OverflowException
            MessageBox.Show("Percentage Value is too large.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            e.Cancel = True
        Catch ex As Exception
            MessageBox.Show("Percentage Value is not Valid.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            e.Cancel = True
        End Try
    End Sub

    Private Sub txtMergeProjCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMergeProjDesc.Validating, txtMergeProjCode.Validating, txtMergeProjPhase.Validating
        ' Both the trimmed and cleaned text replace the box content before the value is used.
        CType(sender, TextBox).Text = gf_CleanString2(CType(sender, TextBox).Text.Trim)
    End Sub
    Private Function IsExistingID(ByVal ID As String, ByVal FLD As String, ByVal TBL As String) As Boolean
        Dim cmdS As OleDbCommand
        Dim lsMessage As String

        Try
            gp_cnGlobal(True)

            ' Only the ID value is a parameter. The field and table names are pasted into the SQL,
            ' so callers must pass fixed column and table names.
            cmdS = New OleDbCommand("SELECT Count(" & FLD & ") FROM " & TBL & " WHERE " & FLD & " = ?;", cnGlobal)
            cmdS.Parameters.AddWithValue("@ID", If(ID, ""))
            Dim lsCount As Short
            lsCount = cmdS.ExecuteScalar()
            If lsCount > 0 Then
                IsExistingID = True
            Else
                ' Only the Client and Employee tables have a specific message text.
                Select Case TBL.ToUpper()
                    Case "CLIENT"
                        lsMessage = "You have entered a Non-Existing " & gs_Client_CusLabels(0) & " ID."
                    Case "EMPLOYEE"
                        lsMessage = "You have entered a Non-Existing Manager ID."
                End Select
                MessageBox.Show(lsMessage, "BillQuick", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                IsExistingID = False
            End If
        Catch ex As Exception
            gp_ErrHandler(Err.Number, ErrorToString(), "frmProjectClone_IsDuplicateProjectID", False, True)

        Finally
            If cmdS IsNot Nothing Then cmdS.Dispose()
            cmdS = Nothing
        End Try
    End Function

End Class
