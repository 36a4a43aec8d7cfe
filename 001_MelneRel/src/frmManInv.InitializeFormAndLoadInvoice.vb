' Loads and shows manual invoices on this form. InitializeForm runs first: it points the
' transaction commands at the shared connection, restores the window and date range from the
' registry, and fills the project and invoice combos. It then suggests the next invoice number,
' builds myTable for the grid and sizes the per-line arrays. fp_GetOldInv loads one saved invoice
' into those arrays and into myTable at matching indexes, fills the header fields and client
' details, then locks the editing controls. fp_FillInvCombo fills the invoice picker, limited to
' the user's assigned projects when security applies. fi_MaxRows must be set and myTable built
' before fp_GetOldInv runs.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc

Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

    'Transaction Dataset used to stored existing transactions

#End Region 'Declares Variables

    ''' <summary>
    ''' Reads every joined header/detail row of manual invoices, then keeps only the rows for
    ''' TransactionID. Each detail line goes into the parallel arrays at index i and into a myTable
    ''' row whose ArrayNum is i. That shared index is what ties a grid row back to its array slot.
    ''' </summary>
    Private Sub fp_GetOldInv(ByVal TransactionID As System.Guid)
        'Get the Updated Values from TransactionTable and Display
        Dim MRows As DataRow()
        Dim MRow As DataRow
        Dim i As Integer
        Dim SQLQuery As String
        Dim SId As System.Guid
        Dim daQuery As System.Data.OleDb.OleDbDataAdapter

        Dim dsTrans As New DataSet
        Dim myNewRow As DataRow

        gp_cnGlobal(True)
        Try
            If Not dsTrans.Tables("Trans") Is Nothing Then dsTrans.Tables("Trans").Clear()
            SId = TransactionID
            SQLQuery = "SELECT TransactionTable.TransactionID, TransactionTable.TransactionInvNum, "
            SQLQuery = SQLQuery & "TransactionTable.InvoiceDate, TransactionTable.ProjectID,TransactionTable.TransactionManInv, "
            SQLQuery = SQLQuery & "TransactionTable.TransactionManInvMiscAmt, "
            SQLQuery = SQLQuery & "TransactionTable.TransactionManInvPaidToday, "
            SQLQuery = SQLQuery & "TransactionTable.TransactionInvBillAmt, "
            SQLQuery = SQLQuery & "TransactionTable.TransactionInvDiscount, ManInvDetail.ManInvDetailDesc, "
            SQLQuery = SQLQuery & "ManInvDetail.ManInvDetailAmt, ManInvDetail.PercentComplete, ManInvDetail.ManInvDetailTaxPerc, "
            SQLQuery = SQLQuery & "ManInvDetail.ManInvItemID, ManInvDetail.ManInvItemType, "
            SQLQuery = SQLQuery & "ManInvDetail.ManInvDetailTaxAmt, ManInvDetail.ManInvDetailTot, "
            SQLQuery = SQLQuery & "TransactionTable.ServiceAmt, TransactionTable.ServiceTaxAmt, "
            SQLQuery = SQLQuery & "TransactionTable.ExpAmt, TransactionTable.ExpTaxAmt, "
            SQLQuery = SQLQuery & "ManInvDetail.ExpFlag, ManInvDetail.ManInvLineNum, TransactionTable.TransactionMemo "
            SQLQuery = SQLQuery & "FROM TransactionTable INNER JOIN ManInvDetail ON "
            SQLQuery = SQLQuery & "TransactionTable.TransactionID = ManInvDetail.TransactionID "
            ' The filter by TransactionID is not in this SQL; it is applied afterwards to the
            ' filled table.
            SQLQuery = SQLQuery & "WHERE (TransactionTable.TransactionManInv= -1) ;"

            daQuery = New System.Data.OleDb.OleDbDataAdapter(SQLQuery, cnGlobal)
            daQuery.Fill(dsTrans, "Trans")
            ' The Guid is compared as quoted text. Sorting by ManInvLineNum makes array index i
            ' follow the invoice's own line order.
            MRows = dsTrans.Tables("Trans").Select("TransactionID = '" & SId.ToString & "'", "ManInvLineNum ASC")

            'Dimension arrays with the number of rows that have been recovered
            ReDim fs_MIDescription(fi_MaxRows)
            ReDim fs_ManInvItemID(fi_MaxRows)
            ReDim fs_ManInvItemType(fi_MaxRows)
            ReDim fs_MIAmt(fi_MaxRows)
            ReDim fs_MITotalAmt(fi_MaxRows)
            ReDim fs_PercentComplete(fi_MaxRows)
            ReDim fd_MITax(fi_MaxRows)
            ReDim fd_MITaxAmt(fi_MaxRows)
            ReDim fd_MITot(fi_MaxRows)
            ReDim fd_MIPercentCompleteToTal(fi_MaxRows)
            ReDim fb_ExpFlag(fi_MaxRows)
            ReDim fb_Memo(fi_MaxRows)

            myTable.Clear()
            gridManInv.PerformAction(CType(37, UltraGridAction), False, False)
            For i = 0 To MRows.Length - 1
                ' From the 202nd line (i = 201) on, lp_ReDefineArraySize is called before each
                ' line is written, since the arrays were dimensioned to index 200.
                If i > 200 Then
                    lp_ReDefineArraySize()
                End If
                MRow = CType(MRows(i), DataRow)
                ' Appending "" turns a DBNull column into an empty string, so each array slot
                ' holds text.
                fs_MIDescription(i) = MRow("ManInvDetailDesc") & ""
                fs_ManInvItemID(i) = MRow("ManInvItemID") & ""
                fs_ManInvItemType(i) = MRow("ManInvItemType") & ""
                fs_MIAmt(i) = MRow("ManInvDetailAmt") & ""
                fd_MITax(i) = MRow("ManInvDetailTaxPerc") & ""
                fd_MITaxAmt(i) = MRow("ManInvDetailTaxAmt") & ""
                fd_MITot(i) = MRow("ManInvDetailTot") & ""
                ' With an amount of 500 and PercentComplete 40, the completed total is 500 * (40 /
                ' 100) = 200. With no percent the full amount counts, and with neither value it is
                ' 0. A non-numeric amount makes CDbl throw, which ends the load in the outer
                ' Catch.
                If (MRow("PercentComplete") & "") <> "" Then
                    fs_PercentComplete(i) = CStr(CDbl(MRow("PercentComplete") & ""))
                    fd_MIPercentCompleteToTal(i) = CDbl(fs_MIAmt(i)) * (CDbl(fs_PercentComplete(i)) / 100)
                Else
                    fs_PercentComplete(i) = ""
                    If (fs_MIAmt(i) & "") <> "" Then
                        fd_MIPercentCompleteToTal(i) = CDbl(fs_MIAmt(i))
                    Else
                        fd_MIPercentCompleteToTal(i) = 0
                    End If
                End If
                fb_ExpFlag(i) = MRow("ExpFlag") & ""
                fb_Memo(i) = MRow("TransactionMemo") & ""


                ' The grid row copies the raw column values, nulls included, while the arrays hold
                ' the text forms. ArrayNum is a String column, so i is stored as text.
                myNewRow = myTable.NewRow()
                myNewRow("Description") = MRow("ManInvDetailDesc")
                myNewRow("Amount") = MRow("ManInvDetailAmt")
                myNewRow("PercentComplete") = MRow("PercentComplete")
                myNewRow("Taxpercent") = MRow("ManInvDetailTaxPerc")
                myNewRow("TaxAmt") = MRow("ManInvDetailTaxAmt")
                myNewRow("TotalAmt") = MRow("ManInvDetailTot")
                myNewRow("ArrayNum") = i
                myNewRow("ExpFlag") = MRow("ExpFlag")

                ' TransactionMemo comes from the header, so every joined line carries the same
                ' memo. Setting Rtf throws when the text is not valid RTF, and the memo is then
                ' shown as plain text.
                Try
                    txtMemo.Rtf = MRow("TransactionMemo") & ""
                Catch ex As Exception
                    txtMemo.Text = MRow("TransactionMemo") & ""
                End Try

                myNewRow("ManInvItemID") = MRow("ManInvItemID")
                myNewRow("ManInvItemType") = MRow("ManInvItemType")
                ' After the loop both counters equal the number of lines loaded; three lines leave
                ' each at 3.
                fi_LastRowNum = i + 1
                fi_RowNum = i + 1
                myTable.Rows.Add(myNewRow)

            Next

            ' Header fields come from the first row because every row shares one transaction. A
            ' blank row is then appended after the loaded lines.
            If MRows.Length > 0 Then
                cmbProj.Text = MRows(0)("ProjectID") & ""
                txtInv.Text = MRows(0)("TransactionInvNum") & ""
                ' An empty InvoiceDate makes CDate throw, which skips the project lookup and the
                ' locking below.
                dateMI.Value = CDate(MRows(0)("InvoiceDate") & "")
                mskMisc.Text = Format(MRows(0)("TransactionManInvMiscAmt") & "", "currency")
                mskDisc.Text = Format(MRows(0)("TransactionInvDiscount") & "", "currency")
                mskPaidToday.Text = Format(MRows(0)("TransactionManInvPaidToday") & "", "currency")

                myNewRow = myTable.NewRow()
                myTable.Rows.Add(myNewRow)
            End If

            ' Totals are worked out from the arrays, so this must follow the loop that fills them.
            fp_CalcArrayTotsLoop()
            ' Single quotes in the project text are doubled to keep the Select expression valid.
            ' The Project table is filled by fp_PopulateComboProject during InitializeForm.
            MRows = f_dsProject.Tables("Project").Select("ProjectID = '" & Trim(cmbProj.Text).Replace("'", "''") & "'")
            If MRows.Length > 0 Then
                fp_GetClientInfo(MRows(0)("ClientID") & "", MRows(0)("CliConID") & "")
                fs_CurrClientID = MRows(0)("ClientID") & ""
                fs_CurrCliConID = MRows(0)("CliConID") & ""
            Else
                lblClient.Text = " Missing Client Info"
            End If

            ' A loaded invoice is shown read-only: the processing, printing and detail tools are
            ' turned off. Clone stays available only when gi_BillReviewSec(7) equals 1.
            TB.Tools("kProcess").SharedProps.Enabled = False
            TB.Tools("kPrint").SharedProps.Enabled = False
            TB.Tools("kPP").SharedProps.Enabled = False
            TB.Tools("kTD").SharedProps.Enabled = False
            TB.Tools("kED").SharedProps.Enabled = False

            If gi_BillReviewSec(7) = 1 Then
                TB.Tools("kClone").SharedProps.Enabled = True
            Else
                TB.Tools("kClone").SharedProps.Enabled = False
            End If

            ' These controls stay disabled until other code enables them again.
            gridManInv.Enabled = False
            panelTotals.Enabled = False
            txtInv.Enabled = False
            cmbProj.Enabled = False
            dateMI.Enabled = False
            lblChangeAddress.Visible = False
            txtMemo.ReadOnly = True
            DateFrom.Enabled = False
            DateTo.Enabled = False
            cmdAutoFill.Enabled = False
            chkNonBilllableItems.Enabled = False

        Catch ex As Exception
            ' Any failure while loading, such as a bad conversion, ends here. Controls already
            ' changed keep their state and the rest are left as they were.
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' The local dataset is only needed during the load; the grid shows its own rows from
            ' myTable.
            daQuery.Dispose()
            dsTrans.Dispose()
            MRow = Nothing
            MRows = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Column names and types here must match the names fp_GetOldInv writes. Adding a column name
    ''' that already exists throws, so this runs once, from InitializeForm.
    ''' </summary>
    Private Sub fp_CreateDataStructure()
        myTable.Columns.Add("ManInvItemID", Type.GetType("System.String"))
        myTable.Columns.Add("ManInvItemType", Type.GetType("System.Int32"))
        myTable.Columns.Add("Description", Type.GetType("System.String"))
        myTable.Columns.Add("Amount", Type.GetType("System.Decimal"))
        myTable.Columns.Add("PercentComplete", Type.GetType("System.Double"))
        myTable.Columns.Add("Taxpercent", Type.GetType("System.Double"))
        myTable.Columns.Add("TaxAmt", Type.GetType("System.Decimal"))
        myTable.Columns.Add("TotalAmt", Type.GetType("System.Decimal"))
        myTable.Columns.Add("ArrayNum", Type.GetType("System.String"))
        myTable.Columns.Add("ExpFlag", Type.GetType("System.Boolean"))
    End Sub

    Private Sub InitializeForm()
        ' The security check comes before any database work; a CustomException closes the form at
        ' once.
        Try
            'added to set grid security
            fp_SetMISecurity()
        Catch ex As CustomException
            Me.Close()
            Exit Sub
        End Try

        'this procedure opens the connection to the database
        gp_cnGlobal(True)
        ' All four transaction commands share cnGlobal, which gp_cnGlobal(True) has just opened.
        Try
            'fills the controls with data from the database
            f_SelTransCmd.Connection = cnGlobal
            f_InsTransCmd.Connection = cnGlobal
            f_UpdTransCmd.Connection = cnGlobal
            f_DelTransCmd.Connection = cnGlobal

            ' Fills the TransactionTable snapshot in f_dsTransaction through the shared
            ' connection.
            f_daTransaction.Fill(f_dsTransaction, "TransactionTable")
            Application.DoEvents()

            'Get last size and position from registry
            Dim SQLQuery As String
            Dim lsInvNumber As String

            ' A saved State of "2" restores a maximized window. Any other value restores the saved
            ' bounds, defaulting to 0, 0, 690 and 600.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                Me.SetBounds(CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "690")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", "600")))
            Else
                WindowState = FormWindowState.Maximized
            End If

            'Added 06/19/06
            Dim ls_DateFrom As String
            Dim ls_DateTo As String
            ls_DateFrom = ""
            ls_DateFrom = GetRegistrySettings.gf_RegistryRetrieveItem(Me.Name, "DATEFROM") & ""
            ' A saved date is applied only when one exists; the text is converted on assignment to
            ' Value.
            If ls_DateFrom <> "" Then DateFrom.Value = ls_DateFrom
            ls_DateTo = ""
            ls_DateTo = GetRegistrySettings.gf_RegistryRetrieveItem(Me.Name, "DATETO") & ""
            If ls_DateTo <> "" Then DateTo.Value = ls_DateTo

            'used to fill combo with projects
            Dim lbSuccess As Boolean
            Try
                lbSuccess = fp_PopulateComboProject()
                ' One project row or fewer shows the message, but loading continues either way.
                If f_dsProject.Tables("Project").Rows.Count <= 1 Then
                    Dim lsMsg As String
                    lsMsg = "BillQuick has detected that there are no existing" & Chr(10)
                    lsMsg = lsMsg & "Projects in your data file. Please add at least" & Chr(10)
                    lsMsg = lsMsg & "one Project prior to using Manual Invoice." & Chr(10) & Chr(10)
                    MessageBox.Show(lsMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As CustomException
                Me.Close()
                Exit Sub
            End Try

            Application.DoEvents()
            cmbProj.Refresh()

            'used to fill combobox and check security on suggest date
            fp_FillInvCombo()

            'runs a procedure to get the suggested invoice number
            SQLQuery = "SELECT LastInvNum FROM Miscellaneous WHERE VersionNum='9.00';"
            ' An empty result falls back to "{1000}" before incrementing.
            lsInvNumber = gf_ExecuteQueryScalar(SQLQuery, Nothing)

            If lsInvNumber = "" Then
                lsInvNumber = "{1000}"
            End If

            'adds one to the current invoice number
            lsInvNumber = gf_AutoIncrement(lsInvNumber, "LastInvNum", False, "INV_NEXT")
            'make sure not longer than 12 characters
            If lsInvNumber <> "" Then
                ' Only the first 12 characters are kept, braces included; a 15-character result
                ' becomes its first 12.
                If lsInvNumber.Length > 12 Then
                    lsInvNumber = lsInvNumber.Substring(0, 12)
                End If
            End If

            'Store unbraced value in txtInv.Tag to allow
            'user tp clear field and still retain original 
            'invoice value in tag.
            txtInv.Tag = lsInvNumber

            'Strip off braces from invoice number
            'displayed in txtInvoice.  If brace are added later, they
            'will added within gp_IncrementVersionNumber
            lsInvNumber = Replace(lsInvNumber, "{", "", 1, -1, CompareMethod.Binary)
            lsInvNumber = Replace(lsInvNumber, "}", "", 1, -1, CompareMethod.Binary)

            ' If the value were "{1001}", Tag would keep "{1001}" and the textbox would show
            ' "1001".
            txtInv.Text = lsInvNumber

            'added May 7th 2004
            txtInv.MaxLength = 95

            Application.DoEvents()

            'this statement reinitializes grid variable used to insert new transactions into
            'the database
            fi_MaxRows = 200 'set this here so it's the same every time.
            ' The fi_MaxRows value set just above is the upper bound used by every ReDim here and
            ' in fp_GetOldInv. Both row counters restart at 0 for a new invoice.
            fi_RowNum = 0
            fi_LastRowNum = 0

            Application.DoEvents()

            'create data table to display data in grid
            fp_CreateDataStructure()
            'bind the datatable to the grid
            gridManInv.DataSource = myTable

            'Dimension a bunch of arrays to the maximum number of rows allowed
            ReDim fs_MIDescription(fi_MaxRows)
            ' These arrays start empty for a new invoice. fb_Memo is dimensioned only in
            ' fp_GetOldInv.
            ReDim fs_ManInvItemID(fi_MaxRows)
            ReDim fs_ManInvItemType(fi_MaxRows)
            ReDim fs_MIAmt(fi_MaxRows)
            ReDim fs_PercentComplete(fi_MaxRows)
            ReDim fd_MITax(fi_MaxRows)
            ReDim fd_MITaxAmt(fi_MaxRows)
            ReDim fd_MITot(fi_MaxRows)
            ReDim fd_MIPercentCompleteToTal(fi_MaxRows)
            ReDim fb_ExpFlag(fi_MaxRows)

            fs_CurrTaxAmt = "0"
            fs_CurrTotal = "0"

            fi_CurrTEProcessed = 0
            fi_CurrExpProcessed = 0

            Me.Enabled = True

            ' Runs after the grid is bound so the band's column count is known; the last column
            ' index is passed.
            GetRegistrySettings.gp_GetPreferences((Me.Name), Me.gridManInv, CShort(gridManInv.DisplayLayout.Bands(0).Columns.Count - 1), False, False)

            'added for Custom labels project
            Label2.Text = gs_Project_CusLabels(0) & " ID:"

            ' The tooltip text uses the custom entity labels so the tools match the user's
            ' terminology.
            TB.Tools("kTD").SharedProps.ToolTipText = gs_TimeEntry_CusLabels(0) & " Details"
            TB.Tools("kED").SharedProps.ToolTipText = gs_ExpenseLog_CusLabels(0) & " Details"

            Cursor.Current = Cursors.Default
            ' Clears the no-records flag once initialization has got this far.
            _NoRecords = False 'Adding this in order to fix issue #203

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' Re-enables the form and resets the cursor even if initialization failed part way.
            Me.Enabled = True
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Fills the invoice picker from TransactionTable, then the budget and estimate combos.
    ''' </summary>
    Private Sub fp_FillInvCombo()
        Dim lbSuccess As Boolean
        Dim SQLQuery As String
        Dim lbFilterByEmployee As Boolean
        Try
            SQLQuery = "SELECT TransactionID,TransactionInvNum, " & _
                "InvoiceDate, ProjectID, TransactionInvBillAmt "
            ' The filter applies only when security is on, the skip flag is off and the user is
            ' not SUPERVISOR; the name check ignores case because of ToUpper.
            If Not fb_SkipEmployeeControl And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                lbFilterByEmployee = True
                SQLQuery &= "FROM TransactionTable "
                SQLQuery &= "INNER JOIN " & _
                    "(SELECT ControlID FROM EmployeeControl WHERE ControlType=1 AND EmployeeControl.EmployeeID = ?) EC "
                SQLQuery &= "ON TransactionTable.ProjectID = EC.ControlID "
            Else
                SQLQuery &= "FROM TransactionTable "
            End If
            ' Both -1 and 1 count as manual invoices here.
            SQLQuery &= "WHERE (TransactionManInv = -1 or TransactionManInv = 1) "
            SQLQuery &= "ORDER BY TransactionInvNum;"

            ' Fill adds rows to an existing table, so earlier rows are cleared to avoid showing
            ' invoices twice on a refill.
            If Not f_dsProject.Tables("Invoice") Is Nothing Then f_dsProject.Tables("Invoice").Clear()
            f_daProject.SelectCommand = New System.Data.OleDb.OleDbCommand(SQLQuery, cnGlobal)
            If lbFilterByEmployee Then
                f_daProject.SelectCommand.Parameters.AddWithValue("@EmployeeID", gs_UserID)
            End If
            f_daProject.Fill(f_dsProject, "Invoice")

            ' The combo binds to the whole Invoice table and displays the invoice number.
            cmbInv.DataSource = f_dsProject.Tables("Invoice")
            cmbInv.DisplayMember = "TransactionInvNum"
            cmbInv.Refresh()

            ' Budget and estimate combos are filled after the invoice list, within the same error
            ' handler.
            lbSuccess = fp_PopulateComboBudget()

            lbSuccess = fp_PopulateComboEstimate()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally

        End Try
    End Sub


End Class
