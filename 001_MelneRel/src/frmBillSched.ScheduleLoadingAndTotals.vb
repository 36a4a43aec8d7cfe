Imports System.Data.OleDb
Imports BQClientWiz90
Imports BQCompanyWiz90
Imports BQEmployeeWiz90
Imports BQProjectWiz90
Imports BQUserManagment90.SecurityData
Imports BQUserManagment90.SecurityFunctions
Imports BQUserManagment90.gGlobalFunctions
Imports BQPhasedInv90
Imports BQInstrument90.clsGridLayout
Imports BQInstrument90.clsGridFilter
Imports BQPhasedInv90.clsPhasedInv

Imports Infragistics.Win.UltraWinGrid

Imports System.data.SqlClient


Partial Public Class frmBillSched
    Inherits System.Windows.Forms.Form

#Region " Class Objects "

    ' Declare the SQL Objects

#End Region

    ''' <summary>
    ''' Shows the running totals for the chosen project. It first rechecks the first grid row's
    ''' amount and percent, then adds up every stored detail row for the project into the total
    ''' labels. Most errors in the totals are stepped over by the handler below instead of ending
    ''' the method.
    ''' </summary>
    Private Sub fp_BillingTotals()
        On Error GoTo ErrorHandler

        If cmbBSID.Text.Trim = "" Then Exit Sub

        Dim iInvCount As Integer
        Dim dChar As Double
        Dim dBillingRetainerApplAmt As Double
        Dim sProjectID, sBSDBillNum As String
        Dim sBillingAmount As String
        Dim sBillingRetainerApplAmt As String
        Dim sBillingNet As String
        Dim sBSDInclExp, sBSDInclExtra As String
        Dim sBSDPercent As String
        Dim sBillingRetainerApplPerc As String
        Dim sBSDDate As String
        Dim sBSShowNotesonInv As String

        If gridProgPay.Rows.Count > 0 Then
            sProjectID = CStr(gridProgPay.Rows(0).Cells("ProjectID").Text & "")
            sBSDBillNum = CStr(gridProgPay.Rows(0).Cells("BSDBillNum").Text & "")
            sBillingAmount = CStr(gridProgPay.Rows(0).Cells("BSDAmount").Text & "")
            sBillingRetainerApplAmt = CStr(gridProgPay.Rows(0).Cells("BSDRetainerAppliedAmt").Text & "")
            sBillingNet = CStr(gridProgPay.Rows(0).Cells("calc_BSDNetBill").Text & "")
            sBSDInclExp = CStr(gridProgPay.Rows(0).Cells("BSDInclExp").Text & "")
            sBSDInclExtra = CStr(gridProgPay.Rows(0).Cells("BSDInclExtra").Text & "")
            sBSDPercent = CStr(gridProgPay.Rows(0).Cells("BSDPercent").Text & "")
            sBillingRetainerApplPerc = CStr(gridProgPay.Rows(0).Cells("BSDRetainerAppliedPerc").Text & "")
            sBSDDate = CStr(gridProgPay.Rows(0).Cells("BSDDate").Text & "")

            sBSShowNotesonInv = CStr(gridProgPay.Rows(0).Cells("BSShowNotesonInv").Text & "")

        End If

        If f_dsBillSched.Tables("BillingSchedule").Rows.Count > 0 Then

            If sBillingAmount = "" Then
                gridProgPay.Rows(0).Cells("BSDAmount").Value = "0"
                sBillingAmount = gridProgPay.Rows(0).Cells("BSDAmount").Text
            End If
            If sBillingRetainerApplAmt = "" Then
                gridProgPay.Rows(0).Cells("BSDRetainerAppliedAmt").Value = "0"
                sBillingRetainerApplAmt = gridProgPay.Rows(0).Cells("BSDRetainerAppliedAmt").Text
            End If

            sBillingNet = CStr(CDbl(sBillingAmount) - CDbl(sBillingRetainerApplAmt))

            ' if user is doing Amount don't update Percent
            If (CDbl(Val(lblProjectConAmt.Text)) = 0) Then
            Else
                ' This gives a fraction; it is scaled to a percent below. For example, 2500 billed
                ' on a 10000 contract gives 0.25, stored as 25.
                sBSDPercent = CStr(CDbl(sBillingAmount) / CDbl(lblProjectConAmt.Text))

                gridProgPay.Rows(0).Cells("BSDPercent").Value = CDbl(sBSDPercent) * 100

            End If

        End If

        ' The retainer label holds currency-formatted text, so zero can show up in any of these
        ' three forms.
        If lblProjectConRetainer.Text = FormatCurrency("0", [Global].DecimalPlaces) Or _
        lblProjectConRetainer.Text = "0" Or _
        lblProjectConRetainer.Text = "" Then
            sBillingRetainerApplPerc = "0"

        Else
            If (CDbl(lblProjectConRetainer.Text) = 0) Then
            Else
                ' apply the received retainer to the total retainer 
                sBillingRetainerApplPerc = CStr(CDbl(sBillingRetainerApplAmt) / CDbl(lblProjectConRetainer.Text))
            End If
        End If

        ' to circumvent the warning message - otherwise fp_BillingTotal gives a warning that if the ratainer is null the
        ' retainer applied totals cannot be computed
        If sBillingRetainerApplPerc Is Nothing Then
            sBillingRetainerApplPerc = "0"
        End If

        ' deal with the problem perhaps caused by an undefined value for the ProjectConRetainer
        If IsDBNull(sBillingRetainerApplPerc) Or sBillingRetainerApplPerc.Trim = "" Then
            sBillingRetainerApplPerc = "0"
        End If

        Dim sInvCount As String
        Dim cmdSelect As New OleDbCommand

        Dim ProgrPayAmtPerc As Double
        Dim ProgrPayRetPerc As Double

        dChar = 0
        dBillingRetainerApplAmt = 0

        mdlGDatabase.gp_cnGlobal(True)

        sInvCount = "SELECT Count(BSDBillNum) FROM BillingScheduleDetail"
        sInvCount = sInvCount & " WHERE ProjectID = ?;"

        cmdSelect.CommandType = CommandType.Text
        cmdSelect.Connection = mdlGDatabase.cnGlobal
        ' OleDb binds parameters by position, not by name. This single value fills the one "?" in
        ' both queries run on this command.
        cmdSelect.Parameters.AddWithValue("@ProjectID", cmbBSID.Text.Trim)

        cmdSelect.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
        cmdSelect.CommandText = sInvCount

        ' find out how many records exists with the Project ID passed in
        iInvCount = cmdSelect.ExecuteScalar

        sInvCount = "SELECT BSDAmount, BSDRetainerAppliedAmt FROM BillingScheduleDetail"
        sInvCount = sInvCount & " WHERE ProjectID = ?;"
        ' The command keeps its parameter, so this second query runs for the same project.
        cmdSelect.CommandText = sInvCount

        ' BillingRetainer - amount applied to retainer during the billing process (going towards the 20% say)
        Dim rdrReader As OleDbDataReader
        Dim BillingRetainer As String

        ' GET AMOUNT FOR ALL INVOICES FOR THIS PROJECT
        rdrReader = cmdSelect.ExecuteReader
        Do While rdrReader.Read
            ' compute running total Amount ( go throught all the invoices in the system for this project)
            ' by adding the invoice net Amount per each invoice to the total so far
            dChar = dChar + rdrReader.Item("BSDAmount")
            ' Concatenating with "" turns a DBNull into an empty string, which is counted as zero
            ' below.
            BillingRetainer = rdrReader.Item("BSDRetainerAppliedAmt") & ""
            If BillingRetainer = "" Then
                dBillingRetainerApplAmt = dBillingRetainerApplAmt + 0
            Else
                dBillingRetainerApplAmt = dBillingRetainerApplAmt + CDbl(BillingRetainer)
            End If
        Loop
        rdrReader.Close()

        ' the aggregate is not used directly in the sql statement but computed in the function

        If iInvCount = 0 Then
            lblAmt.Text = FormatCurrency(0, [Global].DecimalPlaces)
            lblAmtPerc.Text = FormatNumber(0, [Global].DecimalPlaces)
            lblRet.Text = FormatCurrency(0, [Global].DecimalPlaces)
            lblRetPerc.Text = FormatNumber(0, [Global].DecimalPlaces)
            lblNet.Text = FormatCurrency(0, [Global].DecimalPlaces)
        Else
            lblAmt.Text = FormatCurrency(dChar, [Global].DecimalPlaces)

            ' divide by zero error if there is no Total Receivable Amount -> and total receivable Amount is the gb
            ' to the Percentage
            If (CDbl(lblProjectConAmt.Text) = 0) Then
            Else
                ' For example, 2500 billed on a 10000 contract shows 25.
                ProgrPayAmtPerc = CDbl(dChar / CDbl(lblProjectConAmt.Text) * 100)

                lblAmtPerc.Text = FormatNumber(ProgrPayAmtPerc, [Global].DecimalPlaces)
            End If

            lblRet.Text = FormatCurrency(dBillingRetainerApplAmt, [Global].DecimalPlaces)
            ' if the Total Retainer is Currency 0; or if it is numeric 0 or if it has no text/value assigned;
            If (lblProjectConRetainer.Text = FormatCurrency(0, [Global].DecimalPlaces) Or _
            lblProjectConRetainer.Text = "0" Or _
            lblProjectConRetainer.Text = "") Then
                lblRetPerc.Text = FormatNumber(0, [Global].DecimalPlaces)
            Else
                ' For example, 500 applied against a 2000 retainer shows 25.
                ProgrPayRetPerc = CDbl(dBillingRetainerApplAmt / CDbl(lblProjectConRetainer.Text) * 100)

                lblRetPerc.Text = FormatNumber(ProgrPayRetPerc, [Global].DecimalPlaces)
            End If

            ' For example, 2500 billed less 500 retainer applied shows 2000.
            lblNet.Text = FormatCurrency(CDbl(dChar - dBillingRetainerApplAmt), [Global].DecimalPlaces)
        End If

        ' Keeps the normal path from running into the error handler.
        Exit Sub

ErrorHandler:
        ' on a conversion, null or divide by zero error go on with the next statement
        If Err.Number = 13 Or Err.Number = 94 Or Err.Number = 11 Then
            ' Resume Next goes on after the failing statement, so the value that statement was
            ' setting is left as it was. A null BSDAmount therefore adds nothing to the total, and
            ' a label whose conversion fails keeps its previous text.
            Resume Next
        End If
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBillSched_fp_BillingTotals", False, True)
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    Private Sub fp_ClearLabels()
        lblProjectConType.Text = ""
        lblProjectConAmt.Text = ""
        lblProjectConRetainer.Text = ""
        lblTotNetAmt.Text = ""
        lblAmt.Text = ""
        lblAmtPerc.Text = ""
        lblRet.Text = ""
        lblRetPerc.Text = ""
        lblNet.Text = ""

    End Sub

    Private Sub fp_GetBSDetails()
        Dim rowGridSearch As DataRow
        Dim sProjectConAmt As String
        Dim sProjectConRetainer As String
        Dim lTotNetAmt As String

        Dim sSQLCmd As String

        On Error GoTo ErrorHandler

        ' Drops any pending edit on the active row before the grid is given new data.
        If Not (gridProgPay.ActiveRow Is Nothing) Then gridProgPay.ActiveRow.CancelUpdate()

        ' disable rows with event called Initialize in order to avoid reseting default values all the time
        gridProgPay.EventManager.SetEnabled(GridEventIds.InitializeRow, False)

        fs_Select(0) = "SELECT BSDCounter, ProjectID, BSDBillNum, BSDPercent, BSDAmount, BSDDate, TransactionID, BSDStatus, TransNumOld, BSDRetainerAppliedAmt, BSDInclExp, BSDInclExtra, BSDRetainerAppliedPerc, BSDBillSchedAmtPerc, calc_BSDNetBill, BSShowNotesonInv, BSDNotes, LastUpdated "
        fs_From(0) = " FROM BillingScheduleDetail"
        If cmbBSID.Value Is Nothing Then
            ' Single quotes are doubled so that the project ID can sit inside the SQL literal.
            fs_Where(0) = " WHERE ProjectID = '" & cmbBSID.Text.Trim.Replace("'", "''") & "'"
        Else
            fs_Where(0) = " WHERE ProjectID = '" & cmbBSID.Value.Trim.Replace("'", "''") & "'"
        End If
        ' fp_RenumberAfterDelete relies on this same ordering to line up grid rows with stored
        ' rows.
        fs_Orderby(0) = " ORDER BY BSDBillNum"

        sSQLCmd = fs_Select(0) + fs_From(0) + fs_Where(0) + fs_Orderby(0)

        f_daBillSched.SelectCommand.CommandText = sSQLCmd

        ' fill the dataset with values from database
        If Not (f_dsBillSched.Tables("BillingSchedule") Is Nothing) Then
            ' Clears the old rows first so that Fill does not merge the previous project's rows
            ' with the new ones.
            f_dsBillSched.Tables("BillingSchedule").Clear()
        End If

        ' Each time you call Fill, the AcceptChanges() method is called, flagging the newly filled rows 
        ' as unmodified and leaving the older rows in their modified state.
        f_daBillSched.Fill(f_dsBillSched, "BillingSchedule")

        ' fill the grid already made with the correct layout with the values from the dataset
        ' all records of each invoices will be stored in the data grid
        gridProgPay.DataSource = f_dsBillSched.Tables("BillingSchedule")

        ' find the project here is used in order to retrieve the amount and the retainer
        ' clear the labels that will show up with each project's details
        fp_ClearLabels()

        ' Find needs a primary key on the Project table. It looks up the combo's text, not its
        ' Value.
        rowGridSearch = f_dsProject.Tables("Project").Rows.Find(cmbBSID.Text)

        If Not (rowGridSearch Is Nothing) Then
            ' get the details for each project from the combo box
            sProjectConAmt = rowGridSearch.Item("ProjectConAmt") & ""

            sProjectConRetainer = rowGridSearch.Item("ProjectConRetainer") & ""
            lblProjectConType.Text = CStr(rowGridSearch.Item("ProjectConType") & "")
        End If

        ' if null,; they shoul be set so that they result in division by 0 when calculating the percetage of progrress payment 
        If (sProjectConAmt = "") Then sProjectConAmt = "0"
        If (sProjectConRetainer = "") Then sProjectConRetainer = "0"

        ' SHOW THE PROJECT AMOUNT FOR THE PROJECT SELECTED
        lblProjectConAmt.Text = Format(sProjectConAmt, "Currency")

        ' SHOW THE RETAINER for the PROJECT SELECTED
        lblProjectConRetainer.Text = Format(sProjectConRetainer, "Currency")

        ' Parses the currency text back to numbers: a 10000 contract with a 2000 retainer gives a
        ' net of 8000.
        lTotNetAmt = CStr(CDbl(lblProjectConAmt.Text) - CDbl(lblProjectConRetainer.Text))
        lblTotNetAmt.Text = Format(lTotNetAmt, "Currency")

        ' find out what the last ID change was
        fs_LastID = cmbBSID.Text.Trim.ToUpper

        ' A blank entry row is added while InitializeRow is still disabled (and, as fp_AddNew adds it,
        ' without the cell logic).
        Call fp_AddNew()

        ' InitializeRow is switched back on here and in the handler, so the grid is never left
        ' with it off.
        gridProgPay.EventManager.SetEnabled(GridEventIds.InitializeRow, True)

        Exit Sub

ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "fp_GetBSDetails", False, True)
        gridProgPay.EventManager.SetEnabled(GridEventIds.InitializeRow, True)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Friend Sub fp_projectIDsearch()
        Try

            ' Picking the project that is already loaded does nothing.
            If fs_LastID = cmbBSID.Text.Trim And fs_LastID <> "" Then Exit Sub

            ' trim
            cmbBSID.Text = cmbBSID.Text.Trim & ""

            ' Exit if null or reset the PrjID like the CLID
            If cmbBSID.Text = "" Or (fs_LastID = cmbBSID.Text.Trim And fs_LastID = "") Then
                Exit Sub

            Else
                fs_LastID = cmbBSID.Text.Trim

                ' disable sorting/filter of columns
                gridProgPay.BeginUpdate()

                ' get the appropriate project details
                fp_GetBSDetails()

                ' add ability to sort/filter
                gridProgPay.EndUpdate()

                ' disable all events
                gridProgPay.EventManager.AllEventsEnabled = False

                ' calculate the totals for the Project invoices
                fp_BillingTotals()

                ' enable events again
                gridProgPay.EventManager.AllEventsEnabled = True
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub


    ''' <summary>
    ''' Writes 1..n into BSDBillNum, in stored bill-number order, so gaps left by a delete close up.
    ''' For example, stored 1, 2, 4 gives the third row 3. Only grid cells are changed here. The nth
    ''' query row is matched to the nth grid row by position, so the grid must hold the same rows in
    ''' the same BSDBillNum order.
    ''' </summary>
    Private Sub fp_RenumberAfterDelete()

        Try
            ' Short caps the loop at 32767 rows; more than that overflows into the Catch below.
            Dim dTmp As Short
            Dim daRenum As OleDbDataAdapter
            Dim dsRenum As DataSet
            Dim selectCmdRenum As String

            dsRenum = New DataSet
            dTmp = 1

            gp_cnGlobal(True)

            selectCmdRenum = "SELECT BSDBillNum FROM BillingScheduleDetail"
            selectCmdRenum += " WHERE ProjectID = ? ORDER BY BSDBillNum;"
            daRenum = New OleDbDataAdapter(selectCmdRenum, cnGlobal)
            daRenum.SelectCommand.Parameters.AddWithValue("@ProjectID", cmbBSID.Text.Trim)
            daRenum.Fill(dsRenum, "NumGen")

            ' The bill-number cell's own update logic (which numbers a new bill) stays out of the renumbering.
            gridProgPay.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, False)
            For dTmp = 1 To dsRenum.Tables("NumGen").Rows.Count
                If dTmp <> dsRenum.Tables("NumGen").Rows(dTmp - 1).Item("BSDBillNum") Then
                    gridProgPay.Rows(dTmp - 1).Cells("BSDBillNum").Value = dTmp
                End If
            Next dTmp

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            gridProgPay.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
        End Try
    End Sub

    ' the initialize form sets the layout for the form; if there already exist saved settings
    ' then it sets those settings
    ' also, the initialize form will connect to the data sources and fill the grid
    Private Sub InitializeForm()

        Dim cmdSelect As New OleDbCommand
        Dim sMsg As String
        Dim bProjRecExists As Boolean

        ' initialize tab layout
        gp_SetTabs(Me.TabControl1)

        Try

            ' Create a new connection to the database
            gp_cnGlobal(True)

            ' security settings for the buttons in Insert, Update, Delete and Print
            Try
                ' If security setup throws a CustomException, the form closes before any data is
                ' loaded.
                fp_SetBillingSchSecurity()

                ' assign the tips for the toolbar
                fp_AssignToolTips()

            Catch oEx As CustomException
                Close()
                Exit Sub

            End Try

            'Set up the data adapter to fill a table with data
            ' BillingSchedule table should fill grid
            f_BillSchedSelCmd.Connection = cnGlobal
            f_BillSchedInsCmd.Connection = cnGlobal
            f_BillSchedUpdCmd.Connection = cnGlobal
            f_BillSchedDelCmd.Connection = cnGlobal

            ' move the form to the proper location when it is loaded
            With Me
                ' "2" matches FormWindowState.Maximized. Any other state restores the saved
                ' bounds, falling back to 582 by 182 at the origin.
                If (GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0")) <> "2" Then 'Normalize it.
                    .SetBounds((GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), (GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), (GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "582")), (GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", "182")))
                Else
                    .WindowState = FormWindowState.Maximized
                End If
            End With

            lblProjectID.Text = gs_Project_CusLabels(0) & " ID:"

            bProjRecExists = fp_PopulateComboProjects()

            Try
                ' A single row counts as no projects, and the default choice below starts at row
                ' 1, so row 0 is never taken as a project.
                If (f_dsProject.Tables("Project").Rows.Count) <= 1 Then
                    ' if there are no projects in the application - alert the user and disable the InferoCombo
                    sMsg = "BillQuick has detected that there are no existing" & vbLf
                    sMsg = sMsg & "Projects in your data file. Please add at least" & vbLf
                    sMsg = sMsg & "one Project prior to using Billing Schedule." & vbLf & vbLf
                    MessageBox.Show(sMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Application.DoEvents()
                    ' Cleared so that fp_projectIDsearch does not skip the first load.
                    fs_LastID = ""
                    If (Me.cmbBSID.Rows.Count > 1) Then
                        cmbBSID.Text = Me.cmbBSID.Rows(1).Cells("ProjectID").Text
                    End If

                    fp_projectIDsearch()
                    Application.DoEvents()
                End If
            Catch oEx As CustomException
                Close()
                Exit Sub
            End Try

            ' put the focus in the cmbBSPID
            cmbBSID.Focus()

            ' Shared, so this flag is common to every open instance of the form.
            _NoRecords = False

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
            cmdSelect.Dispose()
        End Try
    End Sub

End Class
