' Builds manual-invoice grid rows from the selected project's time and expense records with status
' 'L' in the chosen date range, and handles several form, grid and toolbar events.
' fp_PopupateGridTE clears myTable and fills it from index zero. fp_PopupateGridEL then appends
' expense rows starting at fi_RowNum, so the time pass must run first for indexes to stay
' contiguous. Each row is written twice: as a DataRow in myTable and into the parallel fs_/fd_/fb_
' arrays at the same index, which the row's ArrayNum column records. The remaining handlers reset
' record statuses, dispatch toolbar clicks, open the journal dialog and adjust layout.
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queries the project's time entries, either one per entry or grouped per activity, and turns
    ''' each into a row with amount, tax percent, tax amount and total. When it finishes, fi_RowNum
    ''' and fi_LastRowNum both hold the number of rows produced. Any exception goes to
    ''' gp_ExceptionHandler, and the reader and command are released in Finally.
    ''' </summary>
    Private Sub fp_PopupateGridTE()

        Dim tempAmt As Double
        Dim TEcommand As New OleDb.OleDbCommand
        Dim ls_Description As String
        Dim dr As Data.DataRow
        Dim ls_sql As String
        Dim ldr_Expense As System.Data.OleDb.OleDbDataReader
        Dim ls_Date1 As String
        Dim ls_Date2 As String
        Dim PrefixString As String
        Dim ld_TaxPercentage As Double
        ' Starts at zero so a project with no service tax value adds nothing to the tax below.
        Dim dblServTax As Double = 0

            ' With no project selected the method returns before the Try, leaving myTable, the
            ' arrays and the row counters unchanged.
            If Me.cmbProj.Text = "" Then
                Exit Sub
            End If
            Try
            ' These strings are spliced directly into the date literals of the query built below.
            ls_Date1 = MakeUSDATE(Me.DateFrom.Value)
            ls_Date2 = MakeUSDATE(Me.DateTo.Value)

            ' Doubling each single quote keeps a project ID containing an apostrophe inside the
            ' SQL string literal.
            ls_sql = "SELECT MainServiceTax FROM Project WHERE ProjectID='" & Replace(Me.cmbProj.Text, "'", "''") & "'"

            Dim sTax As String = gf_ExecuteQueryScalar(ls_sql, Nothing)
            ' An empty scalar result means no value, so dblServTax stays 0; a non-numeric value
            ' makes CType throw, and the Catch below handles it.
            If Not sTax = "" Then
                dblServTax = CType(sTax, Double)
            End If
            ' Ungrouped mode yields one grid row per time entry, ordered by date.
            If chkGroupbyItem.Checked = False Then
                ls_sql = "SELECT TEDate as pTEDate, TEBill as pTEBill, TEHours as pTEHours, TEDescription as pTEDescription,ActivityID as pActivityID, "
                ls_sql = ls_sql & "TEBillRate as pTEBillRate, "
                ls_sql = ls_sql & "TETax1 as pTETax1, TETax2 as pTETax2, TETax3 as pTETax3, WUD as pWUD "
                ls_sql = ls_sql & "FROM TimeEntry "
                ls_sql = ls_sql & "WHERE TEBillStatus='L' AND "
                ls_sql = ls_sql & "ProjectID='" & Replace(Me.cmbProj.Text, "'", "''") & "'"
                ls_sql = ls_sql & " AND TEPosted=-1"

                PrefixString = UCase(gs_DataProvider)
                ' For the "SQL" provider dates are quoted strings; any other provider gets
                ' #-delimited date literals, which is the Access/Jet syntax.
                If PrefixString = "SQL" Then
                    ls_sql = ls_sql & " AND (TEDate BETWEEN '" & ls_Date1 & "' AND '" & ls_Date2 & "')"
                Else
                    ls_sql = ls_sql & " AND (TEDate BETWEEN #" & ls_Date1 & "# AND #" & ls_Date2 & "#)"
                End If

                ' With non-billable items shown there is no TEBill filter; otherwise only rows
                ' whose TEBill is -1 or 1 are read, so flags stored either way both match.
                If chkNonBilllableItems.CheckState = CheckState.Checked Then
                    ls_sql = ls_sql & " ORDER BY TEDate;"
                Else
                    ls_sql = ls_sql & " AND (TEBill=-1 or TEBill = 1) ORDER BY TEDate;"
                End If

            Else
                ' Grouped mode yields one row per ActivityID and TEBill pair: the latest date, the
                ' MAX description and the summed hours.
                ls_sql = "SELECT MAX(TEDate) as pTEDate, TEBill as pTEBill, SUM(TEHours) as pTEHours, MAX(TEDescription) as pTEDescription,ActivityID as pActivityID, "
                ' The rate is weighted by hours: 2 h at 100 and 3 h at 150 give (200 + 450) / 5 =
                ' 130, so hours times this rate reproduces the group's true value.
                ls_sql = ls_sql & "(SUM(TEBillRate*TEHours)/SUM(TEHours)) as pTEBillRate, "
                ' Each tax is weighted by billed value (hours times rate). For the example above
                ' at 5% and 10% it is (1000 + 4500) / 650 ≈ 8.46%. WUD is a plain average.
                ls_sql = ls_sql & "(SUM(TETax1*TEHours*TEBillRate)/SUM(TEHours*TEBillRate)) as pTETax1, (SUM(TETax2*TEHours*TEBillRate)/SUM(TEHours*TEBillRate)) as pTETax2, (SUM(TETax3*TEHours*TEBillRate)/SUM(TEHours*TEBillRate)) as pTETax3, AVG(WUD) as pWUD "
                ls_sql = ls_sql & "FROM TimeEntry "
                ls_sql = ls_sql & "WHERE TEBillStatus='L' AND "
                ls_sql = ls_sql & "ProjectID='" & Replace(Me.cmbProj.Text, "'", "''") & "'"
                ls_sql = ls_sql & " AND TEPosted=-1"

                PrefixString = UCase(gs_DataProvider)
                If PrefixString = "SQL" Then
                    ls_sql = ls_sql & " AND (TEDate BETWEEN '" & ls_Date1 & "' AND '" & ls_Date2 & "') "
                Else
                    ls_sql = ls_sql & " AND (TEDate BETWEEN #" & ls_Date1 & "# AND #" & ls_Date2 & "#) "
                End If


                ' The billable filter is added before GROUP BY because the WHERE clause must come
                ' first.
                If chkNonBilllableItems.CheckState = CheckState.Unchecked Then
                    ls_sql = ls_sql & " AND (TEBill=-1 or TEBill = 1) "
                End If
                ls_sql = ls_sql & "GROUP BY ActivityID, TEBill "
                ls_sql = ls_sql & " ORDER BY MAX(TEDate);"
            End If

            ' Runs on the shared connection cnGlobal, which must already be open.
            TEcommand = New OleDb.OleDbCommand(ls_sql, cnGlobal)
            ldr_Expense = TEcommand.ExecuteReader
            ' Only the time pass clears myTable; the expense pass appends to whatever is in it.
            If myTable Is Nothing = False Then
                myTable.Clear()
            End If
            ' *****************************************
            '   Process the time Entry in 1 period
            ' *****************************************
            Application.DoEvents()
            ' Shared index for both the DataRow's ArrayNum and the parallel arrays, starting at
            ' zero.
            Dim il_RowNum As Integer = 0
            While ldr_Expense.Read
                ' Once the index exceeds 200, lp_ReDefineArraySize is called on every further
                ' iteration before the arrays are written.
                If il_RowNum > 200 Then
                    lp_ReDefineArraySize()
                End If
                If Me.chkShowDates.CheckState = CheckState.Checked Then
                    ' To show dates
                    PrefixString = DateValue(CStr(ldr_Expense.Item("pTEDate"))) & " - "
                    ' Left-pads the "date - " prefix to at least 19 characters so descriptions
                    ' line up in the grid.
                    PrefixString = PrefixString.PadLeft(19, " ")
                Else
                    PrefixString = ""
                End If
                ls_Description = PrefixString & ldr_Expense.Item("pTEDescription")
                ' A TEBill of 0 gives a zero-valued row; the grid description gets " (No Charge)"
                ' appended, but the array keeps the plain description.
                If ldr_Expense.Item("pTEBill") = 0 Then
                    ' Flag on No Charge. Don't put the in the buckets
                    dr = myTable.NewRow
                    dr.Item("Description") = ls_Description & " (No Charge)"
                    dr.Item("Amount") = 0
                    dr.Item("PercentComplete") = DBNull.Value
                    dr.Item("Taxpercent") = 0
                    dr.Item("TaxAmt") = 0
                    dr.Item("ArrayNum") = il_RowNum
                    dr.Item("ExpFlag") = False
                    dr.Item("ManInvItemID") = ldr_Expense.Item("pActivityID")
                    ' Type 1 is for Time Entry
                    dr.Item("ManInvItemType") = 1
                    myTable.Rows.Add(dr)
                    fs_MIDescription(il_RowNum) = ls_Description
                    fs_MIAmt(il_RowNum) = CStr(0)
                    fs_PercentComplete(il_RowNum) = ""
                    fd_MITax(il_RowNum) = 0
                    fd_MITaxAmt(il_RowNum) = 0
                    fd_MITot(il_RowNum) = 0
                    fd_MIPercentCompleteToTal(il_RowNum) = 0
                    fb_ExpFlag(il_RowNum) = False
                    fs_ManInvItemID(il_RowNum) = CStr(ldr_Expense.Item("pActivityID"))
                    fs_ManInvItemType(il_RowNum) = CStr(1)
                Else

                    ' Base amount is hours × rate × WUD; for example 2 h × 100 × 1 = 200.
                    tempAmt = ldr_Expense.Item("pTEHours") * ldr_Expense.Item("pTEBillRate")
                    tempAmt = CDbl(tempAmt) * ldr_Expense.Item("pWUD")
                    ' Combined percentage of the three tax columns, e.g. 5 + 3 + 0 = 8.
                    ld_TaxPercentage = ldr_Expense.Item("pTETax1") + ldr_Expense.Item("pTETax2") + ldr_Expense.Item("pTETax3")
                    Dim ld_TaxTemp As Double
                    ld_TaxTemp = CDbl(ld_TaxPercentage) * 0.01 * CDbl(tempAmt)

                    'lp_addServiceTax Used to add Service tax to the ContractAmount
                    Dim dblSerTax As Double = dblServTax
                    ' Service tax compounds on the amount plus the regular tax: with 100, 8% tax
                    ' and 10% service tax, tax is 8, service tax is (100 + 8) × 10 / 100 = 10.8,
                    ' and the total tax is 18.8.
                    dblSerTax = ((tempAmt + ld_TaxTemp) * dblSerTax) / 100.0
                    ld_TaxTemp = ld_TaxTemp + dblSerTax

                    ' A zero amount would divide by zero, so its percent is forced to 0; otherwise
                    ' the percent is re-derived from the total tax, e.g. 18.8 / 100 × 100 = 18.8%.
                    If tempAmt = 0 Then
                        ld_TaxPercentage = 0
                    Else
                        ld_TaxPercentage = ld_TaxTemp / tempAmt * 100
                    End If

                    ' Rounds to DecimalPlaces through FormatNumber's string and back to Double.
                    ' The percent above was computed from the unrounded values.
                    tempAmt = FormatNumber(tempAmt, DecimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    ld_TaxTemp = FormatNumber(ld_TaxTemp, DecimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    dr = myTable.NewRow
                    dr.Item("Description") = ls_Description
                    dr.Item("Amount") = tempAmt
                    dr.Item("PercentComplete") = DBNull.Value
                    dr.Item("Taxpercent") = ld_TaxPercentage
                    dr.Item("TaxAmt") = ld_TaxTemp
                    ' The total is the sum of the two rounded values.
                    dr.Item("TotalAmt") = tempAmt + ld_TaxTemp
                    dr.Item("ArrayNum") = il_RowNum
                    dr.Item("ExpFlag") = False
                    dr.Item("ManInvItemID") = ldr_Expense.Item("pActivityID")
                    ' Type 1 is for Time Entry
                    dr.Item("ManInvItemType") = 1
                    myTable.Rows.Add(dr)
                    fs_MIDescription(il_RowNum) = ls_Description
                    fs_MIAmt(il_RowNum) = CStr(tempAmt)
                    fs_PercentComplete(il_RowNum) = ""
                    fd_MITax(il_RowNum) = ld_TaxPercentage
                    fd_MITaxAmt(il_RowNum) = ld_TaxTemp
                    fd_MITot(il_RowNum) = tempAmt + ld_TaxTemp
                    ' This array holds the pre-tax amount for the row.
                    fd_MIPercentCompleteToTal(il_RowNum) = tempAmt
                    fb_ExpFlag(il_RowNum) = False

                    fs_ManInvItemID(il_RowNum) = ldr_Expense.Item("pActivityID")
                    fs_ManInvItemType(il_RowNum) = CStr(1)

                End If
                il_RowNum = il_RowNum + 1
            End While
            ' The row count becomes the starting index for fp_PopupateGridEL.
            fi_RowNum = il_RowNum
            fi_LastRowNum = fi_RowNum

        Catch ex As Exception
            'Forces the error message
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' The reader stays Nothing if the exception happened before ExecuteReader, so it is
            ' closed only when it exists, and before the command is disposed.
            If Not ldr_Expense Is Nothing Then
                ldr_Expense.Close()
            End If
            If Not TEcommand Is Nothing Then
                TEcommand.Dispose()
            End If
            dr = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the time pass but over ExpenseLog: cost × units × WUD plus markup, with the
    ''' project's MainExpenseTax compounded as the extra tax. It appends after the rows already in
    ''' myTable and leaves fi_RowNum at the new total.
    ''' </summary>
    Private Sub fp_PopupateGridEL()

        Dim tempAmt As Double
        Dim ELcommand As New OleDb.OleDbCommand
        Dim ls_Description As String
        Dim dr As Data.DataRow
        Dim ls_sql As String
        Dim ldr_Expense As System.Data.OleDb.OleDbDataReader
        Dim ls_Date1 As String
        Dim ls_Date2 As String
        Dim PrefixString As String
        Dim ld_TaxPercentage As Double
        Dim dblServTax As Double = 0

            If Me.cmbProj.Text = "" Then
                Exit Sub
            End If
            Try
            ls_Date1 = MakeUSDATE(Me.DateFrom.Value)
            ls_Date2 = MakeUSDATE(Me.DateTo.Value)

            ' Expenses take their compounding rate from MainExpenseTax instead of MainServiceTax.
            ls_sql = "SELECT MainExpenseTax FROM Project WHERE ProjectID='" & Replace(Me.cmbProj.Text, "'", "''") & "'"

            Dim sTax As String = gf_ExecuteQueryScalar(ls_sql, Nothing)
            If Not sTax = "" Then
                dblServTax = CType(sTax, Double)
            End If
            If chkGroupbyItem.Checked = False Then
                '   Get the expense data into the array for formating
                ls_sql = "SELECT ELDate as pELDate,ELDescription as pELDescription, ExpID as pExpID,ELUnits as pELUnits, "
                ls_sql = ls_sql & "ELCost as pELCost, ELMarkup as pELMarkup, ELChgAmt as pELChgAmt, ELBillable as pELBillable, "
                ls_sql = ls_sql & "ELTax1 as pELTax1, ELTax2 as pELTax2, ELTax3 as pELTax3, WUD as pWUD "
                ls_sql = ls_sql & "FROM ExpenseLog "
                ' Rows are selected by ELBilled = 'L' and ELPosted = -1, mirroring the
                ' TEBillStatus and TEPosted filters of the time pass.
                ls_sql = ls_sql & "WHERE (((ELBilled)='L') AND "
                ls_sql = ls_sql & "((ProjectID)= '" & Replace(Me.cmbProj.Text, "'", "''") & "') "
                ls_sql = ls_sql & "AND ((ELPosted)=-1)) "

                PrefixString = UCase(gs_DataProvider)
                If PrefixString = "SQL" Then
                    ls_sql = ls_sql & " AND (ELDate BETWEEN '" & ls_Date1 & "' AND '" & ls_Date2 & "')"
                Else
                    ls_sql = ls_sql & " AND (ELDate BETWEEN #" & ls_Date1 & "# AND #" & ls_Date2 & "#)"
                End If

                ' When non-billable items are hidden, only ELBillable values of -1 or 1 pass.
                If chkNonBilllableItems.CheckState = CheckState.Unchecked Then
                    ls_sql = ls_sql & " AND (Elbillable=-1 or ElBillable = 1) "
                End If

                ls_sql = ls_sql & " ORDER BY ELDate;"

            Else
                ' Grouped mode yields one row per ExpID and ELBillable pair, with units summed.
                ls_sql = "SELECT MAX(ELDate) as pELDate,MAX(ELDescription) as pELDescription, ExpID as pExpID,SUM(ELUnits) as pELUnits, "
                ' Grouped cost is weighted by units, markup is weighted by
                ' cost times units, and taxes are weighted by cost times units.
                ls_sql = ls_sql & "(SUM(ELCost*ELUnits)/SUM(ELUnits)) as pELCost, "
                ' Markup is weighted by cost × units: 100 at 10% and 300 at 20% give (1000 + 6000)
                ' / 400 = 17.5%. ELChgAmt is summed.
                ls_sql = ls_sql & "(SUM(ELCost*ELUnits*ELMarkup)/SUM(ELCost*ELUnits)) as pELMarkup, SUM(ELChgAmt) as pELChgAmt, "
                ls_sql = ls_sql & "ELBillable as pELBillable, "
                ls_sql = ls_sql & "(SUM(ELCost*ELTax1*ELUnits)/SUM(ELCost*ELUnits)) as pELTax1, (SUM(ELCost*ELTax2*ELUnits)/SUM(ELCost*ELUnits)) as pELTax2, (SUM(ELCost*ELTax3*ELUnits)/SUM(ELCost*ELUnits)) as pELTax3, AVG(WUD) as pWUD "
                ls_sql = ls_sql & "FROM ExpenseLog "
                ls_sql = ls_sql & "WHERE (((ELBilled)='L') AND "
                ls_sql = ls_sql & "((ProjectID)= '" & Replace(Me.cmbProj.Text, "'", "''") & "') "
                ls_sql = ls_sql & "AND ((ELPosted)=-1)) "

                PrefixString = UCase(gs_DataProvider)
                If PrefixString = "SQL" Then
                    ls_sql = ls_sql & " AND (ELDate BETWEEN '" & ls_Date1 & "' AND '" & ls_Date2 & "') "
                Else
                    ls_sql = ls_sql & " AND (ELDate BETWEEN #" & ls_Date1 & "# AND #" & ls_Date2 & "#) "
                End If

                If chkNonBilllableItems.CheckState = CheckState.Unchecked Then
                    ls_sql = ls_sql & " AND (Elbillable=-1 or ElBillable = 1) "
                End If

                ls_sql = ls_sql & "GROUP BY ExpID, ELBillable "
                ls_sql = ls_sql & " ORDER BY MAX(ELDate);"

            End If

            ELcommand = New OleDb.OleDbCommand(ls_sql, cnGlobal)
            ' myTable is not cleared here, so expense rows follow the time rows already present.
            ldr_Expense = ELcommand.ExecuteReader
            ' *****************************************
            '          Process the expenses
            ' *****************************************
            Dim il_RowNum As Integer = 0
            ' Starts at fi_RowNum so array indexes and ArrayNum continue after the time rows.
            il_RowNum = fi_RowNum
            While ldr_Expense.Read
                If il_RowNum > 200 Then
                    lp_ReDefineArraySize()
                End If

                If Me.chkShowDates.CheckState = CheckState.Checked Then
                    ' To show dates
                    PrefixString = DateValue(CStr(ldr_Expense.Item("pELDate"))) & " - "
                    PrefixString = PrefixString.PadLeft(19, " ")
                Else
                    PrefixString = ""
                End If
                ls_Description = PrefixString & ldr_Expense.Item("pElDescription")
                ' Flag on No Charge. Don't put the in the buckets
                '       Prcessing below for expenses (no charges for time does not flow thru)
                If ldr_Expense.Item("pElBillable") = 0 Then
                    ' Flag on No Charge. Don't put the in the buckets
                    dr = myTable.NewRow
                    ' Non-billable expenses get a zero row marked " (No Charge)" in the grid only,
                    ' as in the time pass.
                    dr.Item("Description") = ls_Description & " (No Charge)"
                    dr.Item("Amount") = 0
                    dr.Item("PercentComplete") = DBNull.Value
                    dr.Item("Taxpercent") = 0
                    dr.Item("TaxAmt") = 0
                    dr.Item("TotalAmt") = 0
                    dr.Item("ArrayNum") = il_RowNum
                    ' ExpFlag True and ManInvItemType 0 mark expense rows; time rows use False and
                    ' 1.
                    dr.Item("ExpFlag") = True
                    dr.Item("ManInvItemID") = ldr_Expense.Item("pExpID")
                    ' Type 0 is for expense
                    dr.Item("ManInvItemType") = 0
                    myTable.Rows.Add(dr)
                    fs_MIDescription(il_RowNum) = ls_Description
                    fs_MIAmt(il_RowNum) = CStr(0)
                    fs_PercentComplete(il_RowNum) = ""
                    fd_MITax(il_RowNum) = 0
                    fd_MITaxAmt(il_RowNum) = 0
                    fd_MITot(il_RowNum) = 0
                    fd_MIPercentCompleteToTal(il_RowNum) = 0
                    fb_ExpFlag(il_RowNum) = True

                    fs_ManInvItemID(il_RowNum) = ldr_Expense.Item("pExpID")
                    fs_ManInvItemType(il_RowNum) = CStr(0)
                Else
                    ' Base amount is cost × units × WUD, e.g. 50 × 2 × 1 = 100.
                    tempAmt = ldr_Expense.Item("pElCost") * ldr_Expense.Item("pELUnits")
                    tempAmt = CDbl(tempAmt) * ldr_Expense.Item("pWUD")
                    ' A null markup leaves the amount as is; 20 turns 100 into 100 × 1.2 = 120.
                    If Not IsDBNull(ldr_Expense.Item("pELMarkup")) Then
                        tempAmt = CDbl(tempAmt) * (1 + ldr_Expense.Item("pELMarkup") / 100)
                    End If

                    ' The percent, compounding and zero-amount guard below work the same way as in
                    ' the time pass.
                    ld_TaxPercentage = ldr_Expense.Item("pElTax1") + ldr_Expense.Item("pELTax2") + ldr_Expense.Item("pELTax3")
                    Dim ld_TaxTemp As Double
                    ld_TaxTemp = CDbl(ld_TaxPercentage) * 0.01 * CDbl(tempAmt)

                    'lp_addServiceTax Used to add Service tax to the ContractAmount
                    Dim dblSerTax As Double = dblServTax
                    dblSerTax = ((tempAmt + ld_TaxTemp) * dblSerTax) / 100.0
                    ld_TaxTemp = ld_TaxTemp + dblSerTax

                    If tempAmt = 0 Then
                        ld_TaxPercentage = 0
                    Else
                        ld_TaxPercentage = ld_TaxTemp / tempAmt * 100
                    End If
                    dr = myTable.NewRow

                    ' Rounding happens after the percent is derived, as in the time pass.
                    tempAmt = FormatNumber(tempAmt, DecimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    ld_TaxTemp = FormatNumber(ld_TaxTemp, DecimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

                    dr.Item("Description") = ls_Description
                    ' When the combined percent is 0, the grid Amount takes the stored pElChgAmt
                    ' (summed when grouped) instead of tempAmt, and TotalAmt adds the tax to that
                    ' value. The arrays below always use tempAmt.
                    If ld_TaxPercentage = 0 Then
                        dr.Item("Amount") = ldr_Expense.Item("pElChgAmt")

                    Else
                        dr.Item("Amount") = tempAmt
                    End If
                    dr.Item("PercentComplete") = DBNull.Value
                    dr.Item("Taxpercent") = ld_TaxPercentage
                    dr.Item("TaxAmt") = ld_TaxTemp
                    dr.Item("TotalAmt") = dr.Item("Amount") + ld_TaxTemp
                    dr.Item("ArrayNum") = il_RowNum
                    dr.Item("ExpFlag") = True
                    dr.Item("ManInvItemID") = ldr_Expense.Item("pExpID")
                    ' Type 0 is for expense
                    dr.Item("ManInvItemType") = 0
                    myTable.Rows.Add(dr)
                    fs_MIDescription(il_RowNum) = ls_Description
                    fs_MIAmt(il_RowNum) = CStr(tempAmt)
                    fs_PercentComplete(il_RowNum) = ""
                    fd_MITax(il_RowNum) = ld_TaxPercentage
                    fd_MITaxAmt(il_RowNum) = ld_TaxTemp
                    fd_MITot(il_RowNum) = tempAmt + ld_TaxTemp
                    fd_MIPercentCompleteToTal(il_RowNum) = tempAmt
                    fb_ExpFlag(il_RowNum) = True
                    fs_ManInvItemID(il_RowNum) = ldr_Expense.Item("pExpID")
                    fs_ManInvItemType(il_RowNum) = CStr(0)

                End If
                il_RowNum = il_RowNum + 1
            End While
            fi_RowNum = il_RowNum
            ' fi_RowNum now counts time and expense rows together.
            fi_LastRowNum = fi_RowNum
            '   End of expense processing (NO waiting for billable before processing expense)

        Catch ex As Exception
            'Forces the error message
            gp_ExceptionHandler(ex, False, True)
        Finally

            If Not ldr_Expense Is Nothing Then
                ldr_Expense.Close()
            End If
            If Not ELcommand Is Nothing Then
                ELcommand.Dispose()
            End If
            dr = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Binds the spell checker's as-you-type checking to txtMemo each time it gains focus.
    ''' </summary>
    Private Sub txtMemo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMemo.GotFocus

        'Purpose:       When the focus is on the control block, the Spell Checker 
        '                   re-binds to the RichTextBox associated with that control block.
        C1Spell1.CheckTyping(txtMemo)
        C1Spell1.IntegerTag = 1

    End Sub


    ''' <summary>
    ''' Runs the shared grid navigation first, then returns on Delete so that key never opens a
    ''' dropdown.
    ''' </summary>
    Private Sub gridManInv_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridManInv.KeyDown

        gp_GridNavigation(sender, e)
        If e.KeyCode = Keys.Delete Then
            Exit Sub
        End If
        ' Errors from this point are ignored, which covers the case where there is no active cell
        ' and ActiveCell is Nothing.
        On Error Resume Next
        ' Any other key pressed in the ManInvItemID column drops its list down if it is not
        ' already open.
        Select Case gridManInv.ActiveCell.Column.Key.ToUpper
            Case "MANINVITEMID"
                'Make sure which grid is focused and handle keydown for editmode

                If gridManInv.ActiveCell.DroppedDown = False Then
                    gridManInv.ActiveCell.DroppedDown = True
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Resets status 'L' back to 'N' for time entries and expenses when the matching details flag
    ''' is set or the processed marker is -1.
    ''' </summary>
    Private Sub fp_ProcessTEELforN()

        '   to reset the TE & EL to N

        If fb_TEDetailsClicked Or fi_CurrTEProcessed = -1 Then

            Dim ls_SQL As String
            ' The update has no ProjectID filter, so it affects every 'L' row in the table.
            ls_SQL = "UPDATE TimeEntry SET TEBillStatus= 'N' WHERE TEBillStatus = 'L';"
            gf_ExecuteQuery(ls_SQL, Nothing)
        End If

        If fb_ELDetailsClicked Or fi_CurrExpProcessed = -1 Then

            Dim ls_SQL As String
            ls_SQL = "UPDATE ExpenseLog SET ELBilled= 'N' WHERE ELBilled = 'L';"
            gf_ExecuteQuery(ls_SQL, Nothing)
        End If

    End Sub


    ''' <summary>
    ''' Saves the text present on entry in fs_GotFocusAmt.
    ''' </summary>
    Private Sub mskRetainer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskRetainer.Enter
        'Copy original text to fs_GotFocusAmt when entering textbox
        fs_GotFocusAmt = mskRetainer.Text
        ' Extends the selection by the full text length, starting from the current selection
        ' start.
        mskRetainer.SelectionLength = Len(mskRetainer.Text)
    End Sub

    Private Sub txtMemo_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMemo.SelectionChanged
        ' Skipped while fb_isMouseDown is set, so a selection made by dragging is not processed
        ' until the mouse is released.
        If Not fb_isMouseDown Then gp_RTBSelectionChanged(sender, e, txtMemo, TBSpell)
    End Sub

    ''' <summary>
    ''' Sets the estimate combo's captions and widths, then applies the shared layout, colours and a
    ''' first-row style labelled "_Add New ...".
    ''' </summary>
    Private Sub cmbEstimate_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEstimate.InitializeLayout
        Dim layout As UltraGridLayout = e.Layout
        layout.ScrollBounds = ScrollBounds.ScrollToLastItem

        Dim band As UltraGridBand = e.Layout.Bands(0)
        '   Reduce width of ID field according to the width of the combo
        band.Columns("BudgetID").Header.Caption = "ID"
        ' The ID column is as wide as the combo itself.
        band.Columns("BudgetID").Width = cmbEstimate.Width

        band.Columns("BudgetGroupDesc").Header.Caption = "Description"
        band.Columns("BudgetGroupDesc").Width = 255
        band = Nothing

        layout = Nothing
        ' The shared layout and colour helpers run after the column settings above.
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        gp_SetFirstRowStyle(cmbEstimate, 0, "_Add New ...")

    End Sub

    ''' <summary>
    ''' Applies only the shared colour scheme to the sender.
    ''' </summary>
    Private Sub cmbViewBy_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    ''' <summary>
    ''' Reads the clicked tool's Key through ToolEventArgs and calls the matching handler; keys with
    ''' no Case are ignored.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        '   Determine which button is being clicked
        Dim ls_ToolKey As String = CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key

        Select Case ls_ToolKey

            Case "kHelp"
                cmdHelp_Click()

            Case "kPrint"
                cmdPrint_Click()

            Case "kClone"
                cmdClone_Click()

            Case "kProcess"
                cmdProcess_Click()

            Case "kPP"
                cmdPP_Click()

            Case "kED"
                cmdED_Click()

            Case "kNew"
                cmdNew_Click()

            Case "kClose"
                cmdClose_Click()

            Case "kTD"
                cmdTD_Click()

            Case "kAutofit"
                chkAutoFitColumns_CheckedChanged()

            Case "kMemo"
                cmdMemo_Click()

            Case "kJournal"
                fp_WriteJournal()

            Case "kBestFit"
                fp_BestFit()

        End Select

    End Sub


    ''' <summary>
    ''' Opens the project journal dialog in insert mode for the current project and user, linked to
    ''' the selected invoice.
    ''' </summary>
    Private Sub fp_WriteJournal()

        ' Returns without a dialog when the security flag gi_BillReviewSec(1) is 0, when
        ' gvi_NumOfPaidUsers is 1 (after a message), or when no project is selected.
        Try
            'Provide role based security
            If gi_BillReviewSec(1) = 0 Then
                Exit Sub
            End If

            If gvi_NumOfPaidUsers = 1 Then
                MsgBox("This feature is not available in BillQuick Lite.", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If
            If cmbProj.Text = "" Then
                Exit Sub
            End If

            Dim oForm As New frmProjectJournal
            oForm.bInsertMode = True
            ' Setting the size, minimum and maximum to the same value, and removing maximize and
            ' minimize, gives the dialog a fixed size.
            oForm.Size = New System.Drawing.Size(585, 326)
            oForm.MinimumSize = New System.Drawing.Size(585, 326)
            oForm.MaximumSize = New System.Drawing.Size(585, 326)
            oForm.MaximizeBox = False
            oForm.MinimizeBox = False
            oForm.StartPosition = FormStartPosition.CenterScreen
            oForm.ls_ProjectID = Me.cmbProj.Text.Trim
            oForm.ln_JournalType = 5
            oForm.ls_EmployeeID = gs_UserID
            If Me.txtInv.SelectedRow Is Nothing Then
                ' With no invoice row selected, the link ID is the literal "ManInv{}" instead of
                ' an invoice number.
                oForm.ls_LinkID = "ManInv{}"
            Else
                oForm.ls_LinkID = Me.txtInv.Text.Trim
            End If
            ' Modal; execution continues only after the dialog closes, and then
            ' fb_DeleteJournalEntries is set.
            oForm.ShowDialog()


            'Don't delete journal entries on Exit of this form.
            fb_DeleteJournalEntries = True


        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Follows the kMemo state button: checked shrinks the grid by 95 pixels and unchecked grows it
    ''' by 95, so alternating clicks return it to its first height.
    ''' </summary>
    Private Sub cmdMemo_Click()

        Dim dHeight As Integer

        'Shrink the grids
        If CType(TB.Tools("kMemo"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
            dHeight = gridManInv.Height - 95
            gridManInv.Height = dHeight
        Else
            dHeight = gridManInv.Height + 95
            gridManInv.Height = dHeight
        End If

    End Sub

End Class
