' Records a credit memo against a client's open invoices and keeps the invoice grid that feeds it
' current. fp_AddNew inserts one Payment row, then adds TransactionTable rows that link that
' payment to each grid invoice with a nonzero applied amount. It then reloads the grid and,
' depending on menu state, pushes the change to QuickBooks or SBA. The grid is bound to
' fdt_PaymentTable, which fp_CreatePaymentTable must give its columns before
' fp_RetrievePaymentDetails fills it with one row per invoice. fp_AddNew reads those same column
' names back ("ProjectID", "Inv #", "Date", "AmtApplied"). fp_FloodCmbProject fills the project
' list for the chosen client, optionally limited by employee access.
#Region "Imports..."
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid
Imports OutlookStartPanel
Imports BQClientWz = BQClientWiz90.clsDirectory
Imports BQProjectWiz = BQProjectWiz90.clsDirectory
Imports BQTaskWz = BQActivityWiz90.clsDirectory
Imports BQEmployee = BQEmployeeWiz90.clsDirectory
Imports Microsoft.Office.Interop
Imports Infragistics.Documents.Report
Imports Infragistics.Win.UltraWinEditors
Imports BQCompanyWiz90
Imports BQClientWiz90
Imports BQPhasedInv90
Imports System.Drawing.Printing
Imports Infragistics.Win
Imports Infragistics.Win.Misc
#End Region 'Imports..

Partial Public Class frmCreditMemo

    Inherits System.Windows.Forms.Form

    'set this flag when inside add record to skip employee control routine

#Region "Credit Memo Processing..."

#Region " FP_ADDCreditMemoNEW"
    ''' <summary>
    ''' Saves the memo in stages, each committed on its own through OleDb adapters on cnGlobal with
    ''' no enclosing transaction: first the Payment row, then the log entry, then the transaction
    ''' rows. An exception part way through leaves earlier rows in the database.
    ''' </summary>
    Private Sub fp_AddNew()
        Try

            Dim dblCurrRetainer As Decimal
            Dim x As Int32
            Dim lsSQL As String
            Dim ltra_TransactionRowAdapter, ltra_PayTransactionRowAdapter As OleDb.OleDbDataAdapter
            Dim lcb_Commandbuilder As OleDb.OleDbCommandBuilder
            Dim ldra_RowAdapter As OleDb.OleDbDataAdapter
            Dim lcbTrans_Commandbuilder As OleDb.OleDbCommandBuilder
            Dim ldsTransaction As DataSet
            Dim ldr_DataRow As DataRow
            Dim lbln_Retainer As Short
            Dim lblnRetainer As Short
            Dim lsProjectStatus As String
            Dim ldsPayTransaction As DataSet
            Dim ldsProject As DataSet
            Dim ldsInvoiceTable As DataSet
            Dim lguidPayID As Guid
            Dim lguidNewTransID As Guid
            Dim lsAmt As String
            Dim lst_Project As String
            Dim lguidNewPayID As Guid
            Dim lintAns, lintRowCnt As Integer
            Dim lsPayMethod As String
            Dim lsPayID As String
            Dim ActivityDescription As String
            Dim lcmd_Command As OleDb.OleDbCommand

            ' The text is compared numerically, so "0.00" or "0" skips all saving. The refresh,
            ' input clearing and sync steps after this If still run.
            If mskAmount.Text <> 0 Then
                lsAmt = mskAmount.Text

                lguidNewTransID = System.Guid.NewGuid()
                lguidNewPayID = System.Guid.NewGuid()
                ldsPayTransaction = New DataSet

                ldsTransaction = New DataSet

                ldsProject = New DataSet
                ldsInvoiceTable = New DataSet

                ' Every credit memo is stored with PayMethod "3". lbln_Retainer starts at -1 and
                ' later decides whether the print prompt appears.
                lsPayMethod = "3"
                lbln_Retainer = -1

                'Set SQL Statement.
                lsSQL = "SELECT Payment.* FROM Payment Where 1 = 2;"

                'Fill a table based on SQL statement.
                ltra_PayTransactionRowAdapter = New OleDb.OleDbDataAdapter(lsSQL, cnGlobal)
                lcbTrans_Commandbuilder = New OleDb.OleDbCommandBuilder(ltra_PayTransactionRowAdapter)
                ' The WHERE 1 = 2 filter returns no rows, so Fill brings only the Payment schema.
                ' The command builder derives the INSERT that Update uses from that schema.
                ltra_PayTransactionRowAdapter.Fill(ldsPayTransaction, "rsPayment")
                ldr_DataRow = ldsPayTransaction.Tables("rsPayment").NewRow

                ldr_DataRow("PayID") = lguidNewPayID
                ldr_DataRow("PayDate") = cmbPayDate.Value
                ldr_DataRow("PayMethod") = lsPayMethod
                If cmbRef.Text <> "" Then
                    ldr_DataRow("PayRef") = cmbRef.Text
                End If
                If cmbMemo.Text <> "" Then
                    ldr_DataRow("PayMemo") = cmbMemo.Text
                End If


                ' lblnRetainer has not been assigned yet at this point, so it holds its default of
                ' zero.
                ldr_DataRow("PayRetainer") = lblnRetainer
                ldr_DataRow("ClientID") = cmbClientID.Text & ""

                ' PayLastModifiedOn receives short-date text in local time. LastUpdated receives
                ' the current time converted to UTC.
                ldr_DataRow("PayLastModifiedOn") = FormatDateTime(Now, DateFormat.ShortDate)
                ldr_DataRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                ldr_DataRow("PayAmt") = CDbl(mskAmount.Text)
                ' Any error while setting the notes is swallowed, so the payment is still saved,
                ' just without notes.
                Try
                    If txtDesc.Text <> "" Then
                        ldr_DataRow("PayNotes") = txtDesc.Text & ""
                    End If
                Catch
                End Try


                ' The payment must be inserted before any transaction row refers to its PayID.
                ldsPayTransaction.Tables("rsPayment").Rows.Add(ldr_DataRow)
                'Update table.
                ltra_PayTransactionRowAdapter.Update(ldsPayTransaction, "rsPayment")

                lst_Project = cmbClientID.Text & ":" & cmbProj.Text & ":" & mskAmount.Text 'Get the clientid, project and amount for write to log

                ' Log fields are joined with "~", Chr(246), "~". The last field is
                ' client:project:amount, for example "C1:P1:100.00" trimmed.
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Credit Memo~" & Chr(246) & "~New~" & Chr(246) & "~" & lst_Project.Trim)
                'New=EntryMode
                gp_ShowConfirmMessage("Payment recorded successful...", True)

                ' This PayID is written to every transaction row below and passed to the print
                ' routine as text.
                lguidPayID = CType(ldr_DataRow("PayID"), System.Guid)

                'Set SQL EXPRESSION.
                lsSQL = "SELECT * FROM TransactionTable "
                ' Only the project's unapplied rows (TransactionInvNum '0') are loaded. The table
                ' supplies the schema for new rows, and the retainer branch sums its amounts.
                ' Apostrophes are doubled so names like O'Neil stay inside the quotes.
                lsSQL = lsSQL & "WHERE ProjectID = '" & Trim(cmbProj.Text).Replace("'", "''") & "' AND TransactionInvNum = '0';"
                ltra_TransactionRowAdapter = New OleDb.OleDbDataAdapter(lsSQL, cnGlobal)
                lcbTrans_Commandbuilder = New OleDb.OleDbCommandBuilder(ltra_TransactionRowAdapter)

                'Fill table based on the SELECT.
                ltra_TransactionRowAdapter.Fill(ldsTransaction, "Transaction")
                'Set the update runtime parameters to the dataset.
                lcb_Commandbuilder = New OleDb.OleDbCommandBuilder(ldra_RowAdapter)

                lcmd_Command = New OleDb.OleDbCommand
                lblnRetainer = 0
Do_IF_Retainer_or_Not:
                ' The line above sets lblnRetainer to 0, so the per-invoice branch (Case 0) is the
                ' one selected here.
                Select Case lblnRetainer
                    Case -1

                        ' Clearing this flag suppresses the print prompt after the Select.
                        lbln_Retainer = 0
                        'Transaction Table 
                        ldr_DataRow = ldsTransaction.Tables("Transaction").NewRow()
                        ldr_DataRow("TransactionID") = lguidNewTransID
                        lguidNewPayID = CType(ldr_DataRow("TransactionID"), System.Guid)
                        ldr_DataRow("TransactionDate") = FormatDateTime(Now, DateFormat.ShortDate)
                        ' A blank project stores the row under the placeholder ID "{CLIENT
                        ' RETAINER}".
                        If cmbProj.Text = "" Then   'If the employee is retainer then fill projectid with {CLIENT RETAINER}
                            ldr_DataRow("ProjectID") = "{CLIENT RETAINER}"
                        Else
                            ldr_DataRow("ProjectID") = cmbProj.Text.Trim()
                        End If
                        ldr_DataRow("TransactionInvSendBillFlag") = "B"
                        ldr_DataRow("TransactionInvNum") = "0"
                        ldr_DataRow("PayID") = lguidPayID
                        ldr_DataRow("TransactionPayAmtApplied") = CDbl(mskAmount.Text)

                        ldr_DataRow("ClientID") = Trim(cmbClientID.Text)
                        ldr_DataRow("TransactionJointInv") = 0
                        ldr_DataRow("TransactionManInv") = 0
                        ldr_DataRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)  ' Mantis # 529
                        ldr_DataRow("EmployeeID") = gs_UserID
                        ldr_DataRow("IsDraft") = 0
                        ldsTransaction.Tables("Transaction").Rows.Add(ldr_DataRow)
                        'Update table.
                        ltra_TransactionRowAdapter.Update(ldsTransaction, "Transaction")

                        ' The new retainer is the sum of all loaded rows plus the one just added.
                        ' For example, existing 100 and 50 plus a new 25 gives 175.
                        dblCurrRetainer = 0
                        For x = 0 To ldsTransaction.Tables("Transaction").Rows.Count - 1
                            dblCurrRetainer = dblCurrRetainer + ldsTransaction.Tables("Transaction").Rows(x).Item("TransactionPayAmtApplied")
                        Next
                        'Now update the Project Table.
                        lsSQL = "SELECT * FROM Project WHERE ProjectID = '" & Trim(cmbProj.Text).Replace("'", "''") & "';"
                        ldra_RowAdapter = New OleDb.OleDbDataAdapter(lsSQL, cnGlobal)
                        lcb_Commandbuilder = New OleDb.OleDbCommandBuilder(ldra_RowAdapter)

                        'Fill table based on SELECT.
                        ldra_RowAdapter.Fill(ldsProject, "rsProject")
                        lsProjectStatus = "Active"


                        'Are we adding a record...?
                        With ldsProject.Tables("rsProject")
                            ' The retainer is written only when the project row exists. The UPDATE
                            ' text is prepared on lcmd_Command, whose text the phase query below
                            ' then replaces.
                            If .Rows.Count > 0 Then
                                .Rows(0).Item("ProjectConRetainer") = dblCurrRetainer

                                'get the project status before write out changes...
                                lsProjectStatus = CStr(.Rows(0).Item("ProjectStatus"))

                                lsSQL = "UPDATE Project SET ProjectConRetainer=" & CStr(dblCurrRetainer)
                                lsSQL = lsSQL & " WHERE ProjectID = '"
                                lsSQL = lsSQL & .Rows(0).Item("ProjectID") & "';"
                                lcmd_Command.CommandText = lsSQL
                                ltra_PayTransactionRowAdapter.UpdateCommand = lcmd_Command
                            End If
                        End With


                        'partial invoice special billing code NOTE: credit memo still called payment
                        'the main billing code in InvoiceModule is CheckPhasedMainBill
                        'test the current project to see if it is a main invoice
                        'verify phase continuation of main invoice
                        lsSQL = "SELECT * FROM Project WHERE ProjectIsPhase = -1 AND  ParentProjectID = '" & cmbProj.Text.Trim.Replace("'", "''") & "';"
                        ' Phase projects are the rows with ProjectIsPhase = -1 whose
                        ' ParentProjectID is the current project.
                        lcmd_Command.CommandText = lsSQL
                        ' Timeout in seconds comes from the registry, defaulting to 90.
                        lcmd_Command.CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                        lcmd_Command.Connection = cnGlobal
                        ' The shared command becomes the adapter's select, so the phase rows fill
                        ' a second table in the same dataset.
                        ldra_RowAdapter.SelectCommand = lcmd_Command
                        ldra_RowAdapter.Fill(ldsProject, "PhaseProjectTable")
                        With ldsProject.Tables("PhaseProjectTable")
                            If .Rows.Count > 0 Then
                                Dim lsPhasePercent As String
                                For x = 0 To .Rows.Count - 1
                                    ' A phase with no percent gets a zero share.
                                    If IsDBNull(.Rows(x).Item("PhasePercent")) Then
                                        lsPhasePercent = CStr(0)
                                    Else
                                        lsPhasePercent = .Rows(x).Item("PhasePercent")
                                    End If
                                    'write the phase retainer to phase in project table
                                    .Rows(x).Item("ProjectConRetainer") = Convert.ToDouble(dblCurrRetainer) * (CDbl(lsPhasePercent) / 100)
                                Next

                                ' Only the edited phase rows are written back through the adapter.
                                ldra_RowAdapter.Update(ldsProject, "PhaseProjectTable")
                            End If
                        End With

                    Case 0
                        gp_cnGlobal(True)

                        With lcmd_Command
                            .CommandType = CommandType.Text
                            .Connection = cnGlobal
                            .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                        End With

                        'Update pay table
                        For ln_Count As Short = 0 To gridP.Rows.Count - 1
                            ' Only grid rows whose applied amount is nonzero produce a
                            ' transaction. The cell holds currency text, so CDbl parses it.
                            If CDbl(gridP.Rows(ln_Count).Cells("AmtApplied").Value) <> 0 Then
                                'Are we adding a record...?
                                ldr_DataRow = ldsTransaction.Tables("Transaction").NewRow()
                                ldr_DataRow("TransactionID") = System.Guid.NewGuid()
                                lguidNewPayID = CType(ldr_DataRow("TransactionID"), System.Guid)
                                ldr_DataRow("TransactionDate") = FormatDateTime(Now, DateFormat.ShortDate)
                                ldr_DataRow("ProjectID") = gridP.Rows(ln_Count).Cells("ProjectID").Value
                                ldr_DataRow("TransactionInvSendBillFlag") = "B"
                                ' The grid's invoice number ties the new payment row to that
                                ' invoice's billing rows.
                                ldr_DataRow("TransactionInvNum") = gridP.Rows(ln_Count).Cells("Inv #").Value
                                ldr_DataRow("PayID") = lguidPayID
                                ' iiif turns a null or empty cell into 0.
                                ldr_DataRow("TransactionPayAmtApplied") = iiif(gridP.Rows(ln_Count).Cells("AmtApplied").Value)
                                ldr_DataRow("TransactionPayLateFeeRecd") = 0
                                ldr_DataRow("TransactionJointInv") = 0
                                ldr_DataRow("TransactionManInv") = 0
                                ldr_DataRow("ClientID") = Trim(cmbClientID.Text)
                                ldr_DataRow("InvoiceDate") = gridP.Rows(ln_Count).Cells("Date").Value
                                ldr_DataRow("EmployeeID") = gs_UserID
                                ldr_DataRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)  ' Mantis # 529
                                ' Update inserts only rows still in Added state and then accepts
                                ' them, so earlier loop rows are not inserted again.
                                ldsTransaction.Tables("Transaction").Rows.Add(ldr_DataRow)
                                'Update table.
                                ltra_TransactionRowAdapter.Update(ldsTransaction, "Transaction")

                                ' Flags that invoice's rows with no PayID (its billing rows) as
                                ' 'B'. Payment rows such as the one just added keep their values.
                                lsSQL = "UPDATE TransactionTable SET TransactionInvSendBillFlag = 'B' WHERE "
                                lsSQL = lsSQL & "(TransactionInvNum = '" & CStr(gridP.Rows(ln_Count).Cells("Inv #").Value & "").Replace("'", "''") & "' AND "
                                lsSQL = lsSQL & "PayID IS Null);"
                                lcmd_Command.CommandText = lsSQL
                                lcmd_Command.ExecuteNonQuery()

                            End If

                        Next
                End Select
                ' The prompt appears only if the retainer branch, which clears the flag, did not
                ' run.
                If lbln_Retainer = -1 Then
                    lintAns = CInt(MsgBox("Would you like to print a credit memo?", vbQuestion + vbYesNo, "BillQuick")) ' There is no credit memo report; what is printed is a screen with all payment information
                    If lintAns = vbYes Then
                        lsPayID = lguidPayID.ToString
                        fp_PrintCreditMemo(lsPayID)
                    End If
                End If
            End If
            ' Reloading recalculates balances from the database. An invoice whose balance falls to
            ' 0.01 or below disappears from the grid.
            fp_FillUnBoundCombos()
            fp_RetrievePaymentDetails()
            cmbMemo.Text = "" : cmbRef.Text = "" : txtDesc.Text = "" : mskAmount.Text = "0.00" ' bug # 239

            ' These objects exist only when the nonzero-amount branch ran. A zero amount skips
            ' disposal.
            If ldsPayTransaction IsNot Nothing Then

                lcb_Commandbuilder.Dispose()
                lcmd_Command.Dispose()
                lcbTrans_Commandbuilder.Dispose()
                ldr_DataRow = Nothing
                ldsTransaction.Dispose()
                ltra_TransactionRowAdapter.Dispose()
                ltra_PayTransactionRowAdapter.Dispose()
                ldsPayTransaction.Dispose()
            End If

            ' Sync depends on the exact menu caption text, including the "&" accelerator marker.
            If ((frmMain.DefInstance.MainMenu.Tools.Item("mnuSubscribe")).SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks") Then
                'Quickbooks Sync.
                SendDataToQB(10, "", True, True)
            End If
            ' The SBA push is sent whenever the state button is checked, even when nothing was
            ' saved.
            If CType(frmMain.DefInstance.MainMenu.Tools.Item("mnuSubscribeSBA"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                BQSBAIntegrationModule.SendData("Payment", "", Nothing)
            End If
        Catch ex As Exception
            ' After the shared handler, the raw stack trace is also shown to the user.
            gp_ExceptionHandler(ex, False, True)
            MessageBox.Show(ex.StackTrace)
        Finally
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Ends any edit in the grid before saving, so an applied amount still being typed is committed
    ''' to the row fdt_PaymentTable holds. Errors here are swallowed; fp_AddNew reports its own.
    ''' </summary>
    Private Sub fp_CreateNewCreditMemo()
        Try
            If (gridP.ActiveCell IsNot Nothing) Then 'refresh to not display focused txt in table for new record
                gridP.PerformAction(CType(44, UltraGridAction))
            End If
            fp_AddNew()
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Converts a cell or field to Double. DBNull, Nothing and "" give 0. Text that CDbl cannot
    ''' parse, such as "abc", ends in the empty Catch, and the function returns Nothing.
    ''' </summary>
    Private Function iiif(ByVal ob As Object) As Object
        Try
            If ob Is System.DBNull.Value Then
                Return CDbl(0)
            End If
            If CStr(ob) = "" Then
                Return CDbl(0)
            End If
            Return CDbl(ob)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Converts to String with DBNull, Nothing and "" giving String.Empty. A value CStr cannot
    ''' convert falls through the empty Catch and returns Nothing.
    ''' </summary>
    Private Function iiifStr(ByVal ob As Object) As Object
        Try
            If ob Is System.DBNull.Value Then
                Return String.Empty
            End If
            If CStr(ob) = "" Then
                Return String.Empty
            End If
            Return CStr(ob)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the project drop-down for the selected client and selects the first project, or
    ''' clears the grid when the client has none.
    ''' </summary>
    Private Sub fp_FloodCmbProject()
        Dim lsSQL As String = "SELECT ProjectID, ProjectCode, ProjectPhase, ClientID, ProjectName "
        lsSQL = lsSQL & "FROM Project "
        ' Access filtering applies only when the skip flag is off, the user is not SUPERVISOR, and
        ' security is on. That path also hides projects whose status is 'Main' and keeps only
        ' ControlType 1 grants for this user.
        If fb_skipEmployeeControl = False And gs_UserID.ToUpper <> "SUPERVISOR" And gb_SecurityOn = True Then
            lsSQL = lsSQL & " INNER JOIN EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
            lsSQL = lsSQL & " WHERE (Project.ProjectStatus<>'Main') AND (EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') AND (EmployeeControl.ControlType=1) AND ClientID= '" & cmbClientID.Text.Replace("'", "''") & "'"
        Else
            ' Without filtering, every project of the client is listed, including 'Main' ones.
            lsSQL = lsSQL & "WHERE ClientID= '" & cmbClientID.Text.Replace("'", "''") & "'"
        End If

        'CLEAR PROJECT DROP DOWN BEFORE RELOADING A NEW LIST OF PROJECTS
        cmbProj.DataSource = Nothing

        'Populate the cmbProj drop down list.
        cmbProj.DataSource = gf_GetDataTable(lsSQL, cnGlobal)
        'Select the first project in list and fill payment details
        If cmbProj.Rows.Count > 0 Then
            ' Selecting the first row leaves it to the combo's own events to load that project's
            ' invoices.
            cmbProj.Rows(0).Selected = True
        Else
            ' A blank project makes fp_RetrievePaymentDetails query by client alone, which here
            ' returns no rows.
            cmbProj.Value = ""
            cmbProj.Text = ""
            'empty grid if no projects for cleint
            fp_RetrievePaymentDetails()
        End If
    End Sub

    ''' <summary>
    ''' Switches the form to entry mode: the project combo, auto-apply box and invoice grid are
    ''' shown, and the credit memo combo and applied-to grid are hidden.
    ''' </summary>
    Private Sub fp_newCreditPayment() ' This function is not required for credit memo
        ' fbInNewMode is set first so later handlers see entry mode.
        fbInNewMode = True

        TB.Tools("kCancel").SharedProps.Enabled = True
        TB.Tools("kDelete").SharedProps.Enabled = False
        TB.Tools("kNew").SharedProps.Enabled = False

        cmbProj.Visible = True
        cmbProj.BringToFront()
        cmbProj.TabIndex = 2


        cmbCreditMemo.Visible = False
        cmbCreditMemo.SendToBack()
        ' A high tab index moves the hidden combo to the end of the tab order.
        cmbCreditMemo.TabIndex = 200

        chkAutoApply.Visible = True
        chkAutoApply.BringToFront()

        fp_FillClientCombo()

        lblProject.Visible = True
        lblProject.BringToFront()
        lblCredit.Visible = False
        lblCredit.SendToBack()

        chkAutoApply.Visible = True

        gridP.BringToFront()
        grdAppliedTo.SendToBack()
        gridP.Visible = True
        grdAppliedTo.Visible = False

        TB.Tools("kDelete").SharedProps.Enabled = False

        cmbMemo.Text = ""
        cmbRef.Text = ""
        txtDesc.Text = ""
        ' The amount is cleared and made editable with focus, ready for the user to type the memo
        ' total.
        mskAmount.Text = ""
        mskAmount.ReadOnly = False
        mskAmount.Focus()
        mskAmount.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Loads one grid row per invoice and project with money still owing, into fdt_PaymentTable,
    ''' and rebinds gridP.
    ''' </summary>
    Private Sub fp_RetrievePaymentDetails()

        Dim lsSQL As String
        Dim lsWhere As String
        Dim ldtRawTransactionTable As DataTable
        Dim ldrRawTransaction As DataRow
        Dim ldrDataRow As DataRow
        Dim ldbPayAmount As Double
        Dim ldbBalDue As Double
        Dim ldbInvBillAmt As Double
        Dim ldbTransactionPayAmtApplied As Double

        ' Clearing first ensures a failed query leaves an empty grid rather than the previous
        ' client's invoices.
        fdt_PaymentTable.Clear()
        Try
            ' With no project chosen, the filter covers all of the client's projects.
            If (cmbProj.Text.Trim = "") Then
                lsWhere = ""
            Else
                lsWhere = " (Project.ProjectID = '" & cmbProj.Text.Trim.Replace("'", "''") & "') AND "
            End If

            lsWhere = lsWhere & " (Project.ClientID = '" & cmbClientID.Text.Trim.Replace("'", "''") & "')"


            ' Draft rows and unapplied rows (invoice number '0') are excluded, so only real
            ' invoices appear.
            lsWhere = lsWhere & " AND (TransactionTable.isDraft IS NULL Or TransactionTable.isDraft=0) AND TransactionTable.TransactionInvNum<>'0' "

            lsSQL = "SELECT MAX(TransactionTable.ProjectID) AS cProjectID, TransactionTable.TransactionInvNum AS "
            lsSQL = lsSQL & "cTransactionInvNum, MIN(TransactionTable.InvoiceDate) AS cTransactionDate, "
            lsSQL = lsSQL & "SUM(TransactionTable.TransactionInvBillAmt) AS cTransactionInvBillAmt, MAX(Payment.PayMethod) AS "
            lsSQL = lsSQL & "cPayMethod, SUM(TransactionTable.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, "
            lsSQL = lsSQL & "SUM(TransactionTable.TransactionInvDiscount) AS cTransactionInvDiscount, "
            lsSQL = lsSQL & "SUM(TransactionTable.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, "
            lsSQL = lsSQL & "SUM(TransactionTable.LateFeeAmt) AS cTransactionInvLateFeeCalc, "
            lsSQL = lsSQL & "SUM(TransactionTable.TransactionPayLateFeeRecd) AS cTransactionPayLateFeeRecd, "
            ' For the SQL provider, PayID is cast to text before MAX is applied. Other providers
            ' take MAX of the column directly.
            If gs_DataProvider.ToUpper() = "SQL" Then
                lsSQL = lsSQL & "MAX(Payment.ClientID) AS cClientID, MAX(CONVERT(VARCHAR(40),TransactionTable.PayID)) AS cPayID, MAX(Project.ProjectIRate) as cProjectIRate, "
            Else
                lsSQL = lsSQL & "MAX(Payment.ClientID) AS cClientID, MAX(TransactionTable.PayID) AS cPayID, MAX(Project.ProjectIRate) as cProjectIRate, "
            End If

            lsSQL = lsSQL & "MIN(Payment.PayRetainer) AS cPayRetainer, MAX(Project.ProjectIRateDays) AS cProjectIRateDays "
            ' The LEFT JOIN keeps invoice rows that have no payment, while the INNER JOIN drops
            ' rows without a matching project.
            lsSQL = lsSQL & "FROM (TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID) "
            lsSQL = lsSQL & "INNER JOIN Project ON TransactionTable.ProjectID = Project.ProjectID "
            lsSQL = lsSQL & "WHERE ((" & lsWhere & ")) "
            ' Bill and applied amounts are summed across all rows sharing an invoice number and
            ' project.
            lsSQL = lsSQL & "GROUP BY TransactionTable.TransactionInvNum,TransactionTable.ProjectID "
            lsSQL = lsSQL & "ORDER BY TransactionTable.TransactionInvNum;"

            ldtRawTransactionTable = gf_GetDataTable(lsSQL, cnGlobal)
            'Populate grid.
            If Not ldtRawTransactionTable Is Nothing Then

                If ldtRawTransactionTable.Rows.Count > 0 Then
                    For Each ldrRawTransaction In ldtRawTransactionTable.Rows
                        'Set values.
                        ldbInvBillAmt = ldbBalDue = ldbTransactionPayAmtApplied = 0
                        ' FormatCurrency rounds to DecimalPlaces, and the text is converted back
                        ' to Double on assignment.
                        ldbInvBillAmt = FormatCurrency(iiif(ldrRawTransaction.Item("cTransactionInvBillAmt")), DecimalPlaces)
                        ldbTransactionPayAmtApplied = FormatCurrency(iiif(ldrRawTransaction.Item("cTransactionPayAmtApplied")), DecimalPlaces)
                        ' The balance is bill minus applied. For example, 500 billed and 200
                        ' applied gives 300.
                        ldbBalDue = ldbInvBillAmt - ldbTransactionPayAmtApplied
                        'Add values.
                        ldrDataRow = fdt_PaymentTable.NewRow
                        ldrDataRow.Item("ProjectID") = ldrRawTransaction.Item("cProjectID")
                        ldrDataRow.Item("Inv #") = ldrRawTransaction.Item("cTransactionInvNum")
                        ldrDataRow.Item("Date") = ldrRawTransaction.Item("cTransactionDate")
                        ldrDataRow.Item("BillAmt") = FormatCurrency(iiif(ldrRawTransaction.Item("cTransactionInvBillAmt")), DecimalPlaces)
                        ldrDataRow.Item("NetBill") = FormatCurrency(iiif(ldrRawTransaction.Item("cTransactionInvBillAmt")), DecimalPlaces)
                        ' Every row starts with nothing applied and ApplyTo checked. fp_AddNew
                        ' acts only on rows whose AmtApplied was changed to nonzero.
                        ldrDataRow.Item("AmtApplied") = FormatCurrency(0.0, DecimalPlaces)
                        ldrDataRow.Item("ApplyTo") = True
                        ldrDataRow.Item("Paid") = FormatCurrency(iiif(ldrRawTransaction.Item("cTransactionPayAmtApplied")), DecimalPlaces)
                        ldrDataRow.Item("Bal") = FormatCurrency((ldbBalDue), DecimalPlaces)
                        ' The currency multiplier is looked up per row from the row's project.
                        ldrDataRow.Item("CurrencyMulti") = fp_setCurrencyMulti(ldrRawTransaction.Item("cProjectID")) 'Currency Exchange

                        ' Invoices with an absolute balance of 0.01 or less are treated as paid
                        ' and not added. For example, 100.00 billed and 99.99 applied is hidden.
                        If (System.Math.Abs(CDbl(ldbBalDue))) >= 0 And (System.Math.Abs(CDbl(ldbBalDue))) <= 0.01 Then
                        Else
                            fdt_PaymentTable.Rows.Add(ldrDataRow) 'Add to pay table.
                        End If
                    Next
                End If
            End If
            ' The grid is rebound between BeginUpdate and EndUpdate to avoid redrawing per row.
            ' DoEvents then lets the display repaint.
            gridP.BeginUpdate()
            gridP.DataSource = fdt_PaymentTable
            gridP.EndUpdate()
            Application.DoEvents()


        Catch ex As Exception

            gp_ExceptionHandler(ex, False, True)

        Finally

            ldrRawTransaction = Nothing
            ldrDataRow = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Defines the grid table's columns, so it must run once before fp_RetrievePaymentDetails adds
    ''' rows. Amounts are stored as formatted text, which is why fp_AddNew converts them with CDbl
    ''' and iiif.
    ''' </summary>
    Private Sub fp_CreatePaymentTable()

        'Create columns needed for popping the table
        fdt_PaymentTable.Columns.Add("ProjectID", Type.GetType("System.String"))
        fdt_PaymentTable.Columns.Add("Inv #", Type.GetType("System.String"))
        fdt_PaymentTable.Columns.Add("Date", Type.GetType("System.String"))
        fdt_PaymentTable.Columns.Add("BillAmt", Type.GetType("System.String"))
        fdt_PaymentTable.Columns.Add("NetBill", Type.GetType("System.String"))
        fdt_PaymentTable.Columns.Add("Paid", Type.GetType("System.String"))
        fdt_PaymentTable.Columns.Add("Bal", Type.GetType("System.String"))
        fdt_PaymentTable.Columns.Add("AmtApplied", Type.GetType("System.String"))
        ' ApplyTo is the only Boolean column, so the grid can show it as a check box.
        fdt_PaymentTable.Columns.Add("ApplyTo", Type.GetType("System.Boolean"))
        fdt_PaymentTable.Columns.Add("CurrencyMulti", Type.GetType("System.String")) 'Currency Exchange

    End Sub
    ''' <summary>
    ''' The labels use the first entry of each custom label array, so the user's renamed terms
    ''' appear on the form.
    ''' </summary>
    Private Sub fp_ApplyCustomLabels()

        lblProject.Text = gs_Project_CusLabels(0) & " ID:"
        lblClient.Text = gs_Client_CusLabels(0) & ":"

    End Sub


End Class ' frmCreditMemo
