' Fills the manual invoice grid from a budget. fp_CreateInvFromBudget reads the project's service
' and expense tax rates and starts a new invoice. It then turns each BudgetActivity row and then
' each BudgetExpense row of the budget into a row in myTable, plus a slot at the same index in the
' form-level fs_, fd_ and fb_ arrays; the ArrayNum column links the two. When a project is
' selected it closes with a "Less Amount Billed" row, built from transactions that have no PayID
' and a nonzero invoice number. The other handlers keep the grid unsortable, show or hide its
' PercentComplete column, run spell checking and font changes for the memo box, clean and filter
' combo text, and refresh the project, budget and estimate combos when their global timestamps are
' newer than the form's last refresh.
Imports System.ComponentModel
Imports C1.Win.C1Spell
Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form

    '***************************************************************************
    '* Module-level Variables, etc.
    '***************************************************************************

    '   Form control timestamps

    Public Sub fp_CreateInvFromBudget(ByVal pstrBudgetID As String)

        ' A project without a tax or billing keeps 0 here: the failing statement is skipped.
        On Error Resume Next

        ' An empty budget ID leaves the form untouched; nothing is cleared, created or queried.
        If pstrBudgetID = "" Then
            Exit Sub
        End If

        Dim pstrSql As String
        Dim prsActDetails As OleDb.OleDbDataReader
        Dim prsExpDetails As OleDb.OleDbDataReader
        Dim plngI As Integer
        Dim plngCount As Integer
        Dim pdblAmt As Double
        Dim pdblTaxRate As Double
        Dim psngMarkupPCT As Double
        Dim pdblTaxAmt As Double
        Dim pdblTotAmt As Double
        Dim pdblPercentComplete As Double
        Dim pcmdCreateBudgetDetails As System.Data.OleDb.OleDbCommand
        Dim pdblMainServiceTax As Double
        Dim pdblMainExpenseTax As Double
        Dim pstrSqlCStr As String
        Dim pdblPayments As Double
        ' Holds the summed retainer amount read near the end of the procedure.
        Dim pantTransTypeChngCounter As Double

        Dim plngBIRowNum As Integer
        Dim pdblTotPercentCompleteToTax As Double

        'Note that this procedure assumes a new record has been added!

        'Get tax amounts

        pstrSqlCStr = "SELECT MainExpenseTax FROM Project WHERE ProjectID='" & Replace(cmbProj.Text, "'", "''") & "'"

        ' Both rates are percents for the project named in cmbProj, so a project must be chosen
        ' before this call; they stay fixed for every line built below.
        pdblMainExpenseTax = gf_ExecuteQueryScalar(pstrSqlCStr, Nothing)

        pstrSqlCStr = "SELECT MainServiceTax FROM Project WHERE ProjectID='" & Replace(cmbProj.Text, "'", "''") & "'"

        pdblMainServiceTax = gf_ExecuteQueryScalar(pstrSqlCStr, Nothing)
        ' From here on a failing statement sends execution to the handler label at the end.
        On Error GoTo cmbBudget_AfteCloseUp

        'Do a NEW command
        cmbInv.Text = ""
        ' Both combos are blanked whether or not cmdNew_Click runs next.
        cmbEstimate.Text = ""

        ' cmdNew_Click is called only when the kClone toolbar button is enabled; otherwise rows
        ' are built on the record already current, as the note above requires.
        If TB.Tools("kClone").SharedProps.Enabled = True Then
            cmdNew_Click()
        End If

        '   Create a temporary command object
        pcmdCreateBudgetDetails = New System.Data.OleDb.OleDbCommand

        ' OleDb binds the ? placeholder by position to the single parameter added below, so the
        ' parameter's name has no effect on the match.
        pstrSql = "SELECT " & _
                            "BADescription, " & _
                            "BAHours, " & _
                            "BARate , " & _
                            "PercentComplete," & _
                            "ActivityID " & _
        "FROM BudgetActivity " & _
        "WHERE BudgetID = ?;"

        gp_cnGlobal(True)

        With pcmdCreateBudgetDetails
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            ' The timeout comes from the CommandTimeOut registry setting under BQ90, GENERAL,
            ' falling back to "90"; a non-numeric value makes CInt fail and control jumps to the
            ' handler.
            .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
            .CommandText = pstrSql
            ' This parameter stays on the command and is reused by the expense query later.
            .Parameters.AddWithValue("@BudgetID", pstrBudgetID)
        End With

        prsActDetails = pcmdCreateBudgetDetails.ExecuteReader

        ' ReDim without Preserve discards earlier contents. Indexes run 0 to fi_MaxRows, so a
        ' budget whose activity and expense rows exceed fi_MaxRows + 1 raises an index error, and
        ' control goes to the handler with the rows added so far left in myTable.
        ReDim fs_MIDescription(0 To fi_MaxRows)
        ReDim fs_MIAmt(0 To fi_MaxRows)
        ReDim fd_MITax(0 To fi_MaxRows)
        ReDim fd_MITaxAmt(0 To fi_MaxRows)
        ReDim fd_MITot(0 To fi_MaxRows)
        ReDim fd_MIPercentCompleteToTal(0 To fi_MaxRows)
        ReDim fb_ExpFlag(0 To fi_MaxRows)
        ReDim fb_Memo(0 To fi_MaxRows)
        ReDim fs_PercentComplete(0 To fi_MaxRows)
        ReDim fs_ManInvItemID(0 To fi_MaxRows)
        ReDim fs_ManInvItemType(0 To fi_MaxRows)

        ' Old grid rows are removed so that ArrayNum values restart at 0 and match the freshly
        ' sized arrays.
        myTable.Clear()

        ' Any cell still in edit mode is closed before the table underneath it is refilled.
        gridManInv.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)

        ' Setting the box runs chkShowPercentDone_CheckedChanged when its state changes, so the
        ' PercentComplete column is visible for the new rows.
        chkShowPercentDone.Checked = True

        plngCount = 0
        ' Each activity becomes one grid row and one array slot at index plngCount. The counter is
        ' not reset afterwards, so expenses continue the same index sequence.
        While prsActDetails.Read
            ' Reset per row so a row that fails the null check below gets zero amount, tax and tax
            ' rate instead of the previous row's values.
            pdblAmt = 0
            pdblTotAmt = 0
            pdblTaxAmt = 0
            pdblPercentComplete = 0

            Dim newrow2 As DataRow = myTable.NewRow

            fs_MIDescription(plngCount) = prsActDetails("BADescription") & ""
            fs_ManInvItemID(plngCount) = prsActDetails("ActivityID") & ""
            fs_ManInvItemType(plngCount) = "1"  'Activity

            ' When rate or hours is null the row is still added, with description and ID but no
            ' Amount or TotalAmt, zero tax and no fs_MIAmt entry.
            If Not IsDBNull(prsActDetails("BARate")) And Not IsDBNull(prsActDetails("BAHours")) Then 'BillQuick 2004 April 24: Skip creating inv lines if even one of them is null.
                If Not IsDBNull(prsActDetails("PercentComplete")) Then
                    ' Tax is taken on the completed part, and the total adds it to the
                    ' completed part. Example: rate 100, 10 hours, 50 percent, service tax 8
                    ' gives amount 1000, tax 40, total 500 + 40 = 540.
                    pdblAmt = prsActDetails("BARate") * prsActDetails("BAHours")
                    pdblTotAmt = prsActDetails("BARate") * prsActDetails("BAHours") * (prsActDetails("PercentComplete") / 100)
                    pdblTaxRate = pdblMainServiceTax
                    pdblTaxAmt = pdblTaxRate * pdblTotAmt / 100
                    ' pdblPercentComplete here holds the service tax rate as a percent, which goes to
                    ' fd_MITax and the Taxpercent column.
                    pdblPercentComplete = pdblTaxRate
                    pdblTotAmt = pdblTotAmt + pdblTaxAmt

                    'Update the MI(UP1,UP2 etc)
                    pdblAmt = FormatNumber(pdblAmt, [Global].DecimalPlaces)
                    ' FormatNumber returns text rounded to [Global].DecimalPlaces; storing that
                    ' text back into the Double keeps the rounded value.
                    fs_MIAmt(plngCount) = pdblAmt
                    ' fs_PercentComplete is filled only on this branch; the other branch sets it
                    ' to "".
                    fs_PercentComplete(plngCount) = prsActDetails("PercentComplete")
                    pdblTotAmt = FormatNumber(pdblTotAmt, [Global].DecimalPlaces)
                    fd_MITot(plngCount) = pdblTotAmt
                    ' For activities this slot holds the taxed total, while for expenses it holds
                    ' the untaxed cost base.
                    fd_MIPercentCompleteToTal(plngCount) = pdblTotAmt
                Else
                    ' Without a percent complete, the whole budgeted amount is billed and taxed.
                    ' Example: rate 50, 4 hours and service tax 10 give amount 200, tax 20 and
                    ' total 220.
                    pdblAmt = prsActDetails("BARate") * prsActDetails("BAHours")
                    pdblTotAmt = pdblAmt
                    fs_PercentComplete(plngCount) = ""
                    pdblTaxRate = pdblMainServiceTax
                    pdblTaxAmt = pdblTaxRate * pdblAmt / 100
                    pdblPercentComplete = pdblTaxRate
                    pdblTotAmt = pdblTotAmt + pdblTaxAmt

                    'Update the MI(UP1,UP2 etc)
                    pdblAmt = FormatNumber(pdblAmt, [Global].DecimalPlaces)
                    fs_MIAmt(plngCount) = pdblAmt
                    pdblTotAmt = FormatNumber(pdblTotAmt, [Global].DecimalPlaces)
                    fd_MITot(plngCount) = pdblTotAmt
                    fd_MIPercentCompleteToTal(plngCount) = pdblTotAmt
                End If
            End If
            ' Reached by both branches and by skipped rows: the tax slot gets the service tax
            ' rate, or 0 when rate or hours is null.
            fd_MITax(plngCount) = pdblPercentComplete
            fd_MITaxAmt(plngCount) = pdblTaxAmt
            fb_ExpFlag(plngCount) = False
            fb_Memo(plngCount) = ""

            newrow2("Description") = prsActDetails("BADescription") & ""
            newrow2("ManInvItemID") = prsActDetails("ActivityID") & ""
            ' The grid stores the item type as a number, while fs_ManInvItemType holds it as the
            ' string "1" or "0".
            newrow2("ManInvItemType") = 1
            ' A zero amount leaves Amount and TotalAmt empty in the grid instead of showing 0.
            If pdblAmt <> 0 Then
                newrow2("Amount") = (CStr(pdblAmt))
            End If

            ' Appending "" turns a DBNull percent into an empty string, so the column is filled
            ' only when the budget has a value.
            If prsActDetails("PercentComplete") & "" <> "" Then
                newrow2("PercentComplete") = (CDbl(prsActDetails("PercentComplete") & ""))
            End If

            newrow2("Taxpercent") = pdblPercentComplete
            newrow2("TaxAmt") = pdblTaxAmt
            If Not pdblAmt = 0 Then
                newrow2("TotalAmt") = CStr(pdblTotAmt)
            End If
            ' ArrayNum ties this grid row back to the array slot with the same index.
            newrow2("ArrayNum") = plngCount
            ' ExpFlag is 0 for activities and -1 for expenses and for the summary row.
            newrow2("ExpFlag") = 0
            ' The memo box is cleared for every row added, and fb_Memo stays "" for each slot.
            txtMemo.Rtf = ""

            ' After each row both values equal the count of rows added so far, which is one past
            ' the last filled index.
            fi_LastRowNum = plngCount + 1
            fi_RowNum = plngCount + 1
            plngCount = plngCount + 1

            myTable.Rows.Add(newrow2)
        End While


        ' The reader is closed before the same command runs the expense query on the same
        ' connection.
        prsActDetails.Close()
        prsActDetails = Nothing


        'NOTE: one vicious circumstance here is that, if a Budget has only exp lines, but there exists a zero (not Empty) Activity with name (all months)
        'as the firstactivity (yep I know it's not likely to happen). THIS BODY WILL POPULATE THE ACTIVITY LINE - which will have zero value. Of course this goes
        'away upon the company recreating the project from the latest Budget.

        pstrSql = "SELECT ExpID,BEDescription, BEUnits, BEMarkUp, BEAmt, BETax1_Rate, BETax2_Rate, BETax3_Rate, PercentComplete "
        pstrSql = pstrSql & "FROM BudgetExpense " & _
                            "WHERE BudgetID = ?;"

        ' Only the text changes. The @BudgetID parameter added earlier is still on the command and
        ' binds to this query's ? as well.
        pcmdCreateBudgetDetails.CommandText = pstrSql

        prsExpDetails = pcmdCreateBudgetDetails.ExecuteReader

        plngI = 0
        While prsExpDetails.Read()
            pdblAmt = 0
            ' Reset per row because the three tax columns below add onto this value.
            pdblTaxRate = 0
            pdblTaxAmt = 0
            pdblTotAmt = 0
            pdblPercentComplete = 0
            Dim newrow2 As DataRow = myTable.NewRow

            fs_MIDescription(plngCount) = prsExpDetails("BEDescription") & ""
            fs_ManInvItemID(plngCount) = prsExpDetails("ExpID") & ""
            fs_ManInvItemType(plngCount) = "0"  'Expense

            If Not IsDBNull(prsExpDetails("BEUnits")) And Not IsDBNull(prsExpDetails("BEAmt")) Then 'BillQuick 2004 April 24: Skip creating inv lines if even one of them is null.
                If Not IsDBNull(prsExpDetails("PercentComplete")) Then
                    ' With a percent complete, line tax is taken on the completed cost before
                    ' markup, while the amount carries the markup. Without a markup the amount
                    ' is the completed cost.
                    pdblAmt = prsExpDetails("BEUnits") * prsExpDetails("BEAmt") * (prsExpDetails("PercentComplete") / 100) 'cost
                    ' pdblPercentComplete is reused here to hold the completed cost before markup,
                    ' which is also the base for the line tax.
                    pdblPercentComplete = prsExpDetails("BEUnits") * prsExpDetails("BEAmt") * (prsExpDetails("PercentComplete") / 100)
                    If Not IsDBNull(prsExpDetails("BEMarkUp")) Then
                        pdblAmt = pdblPercentComplete * (1 + (prsExpDetails("BEMarkUp") / 100))
                    End If
                    ' The line tax rate is the sum of whichever of the three rates are not null;
                    ' if all three are null it stays 0.
                    If Not IsDBNull(prsExpDetails("BETax1_Rate")) Then
                        pdblTaxRate = prsExpDetails("BETax1_Rate")
                    End If
                    If Not IsDBNull(prsExpDetails("BETax2_Rate")) Then
                        pdblTaxRate = pdblTaxRate + prsExpDetails("BETax2_Rate")
                    End If
                    If Not IsDBNull(prsExpDetails("BETax3_Rate")) Then
                        pdblTaxRate = pdblTaxRate + prsExpDetails("BETax3_Rate")
                    End If

                    pdblTotAmt = pdblPercentComplete * (1 + (pdblTaxRate / 100))

                    pdblTaxAmt = pdblPercentComplete * (pdblTaxRate / 100)

                    'Update the MI(UP1,UP2 etc)

                    fs_PercentComplete(plngCount) = prsExpDetails("PercentComplete") & ""
                    ' The project's MainExpenseTax is applied on top of the marked-up amount plus
                    ' line tax, so the two taxes compound. Example: 2 units at 100, 50 percent,
                    ' markup 10, tax1 5, expense tax 10 give cost 100, amount 110, line tax 5,
                    ' project tax (110 + 5) x 10% = 11.5, tax 16.5, rate 16.5 / 110 = 15 percent,
                    ' total 126.5.
                    pdblTotPercentCompleteToTax = pdblMainExpenseTax
                    pdblTotPercentCompleteToTax = (pdblAmt + pdblTaxAmt) * pdblTotPercentCompleteToTax / 100
                    pdblTaxAmt = pdblTaxAmt + pdblTotPercentCompleteToTax
                    ' calculate tax percent for later use in setting
                    ' the flex grid value and to add the tax percent to the 
                    ' displayed total column
                    pdblTaxRate = pdblTaxAmt / pdblAmt * 100
                    pdblTotAmt = pdblAmt + pdblTaxAmt

                    '   HACK: Fix rounding errors for JET
                    pdblAmt = FormatNumber(pdblAmt, [Global].DecimalPlaces)
                    ' Amount, total, tax, rate and cost base are rounded separately, so the stored
                    ' total can differ from amount plus tax in the last decimal place.
                    pdblTotAmt = FormatNumber(pdblTotAmt, [Global].DecimalPlaces)
                    pdblTaxAmt = FormatNumber(pdblTaxAmt, [Global].DecimalPlaces)
                    pdblTaxRate = FormatNumber(pdblTaxRate, [Global].DecimalPlaces)
                    pdblPercentComplete = FormatNumber(pdblPercentComplete, [Global].DecimalPlaces)

                    fs_MIAmt(plngCount) = pdblAmt
                    fd_MITot(plngCount) = pdblTotAmt
                    fd_MITax(plngCount) = pdblTaxRate
                    fd_MITaxAmt(plngCount) = pdblTaxAmt
                    ' For expenses this slot gets the cost base: the completed cost before markup
                    ' here, and the marked-up amount in the other branch.
                    fd_MIPercentCompleteToTal(plngCount) = pdblPercentComplete
                Else
                    'NO PERCENT COMPLETE
                    fs_PercentComplete(plngCount) = ""
                    ' Without a percent complete the full cost is billed, and markup is applied
                    ' before tax, so here the line tax falls on the marked-up amount. Example: 3
                    ' units at 20, markup 50, tax1 8, expense tax 0 give amount 90, tax 7.2, rate
                    ' 8 and total 97.2.
                    pdblAmt = prsExpDetails("BEUnits") * prsExpDetails("BEAmt")
                    If Not IsDBNull(prsExpDetails("BEMarkUp")) Then
                        pdblAmt = pdblAmt * (1 + (prsExpDetails("BEMarkUp") / 100))
                    End If

                    pdblPercentComplete = pdblAmt
                    If Not IsDBNull(prsExpDetails("BETax1_Rate")) Then
                        pdblTaxRate = prsExpDetails("BETax1_Rate")
                    End If
                    If Not IsDBNull(prsExpDetails("BETax2_Rate")) Then
                        pdblTaxRate = pdblTaxRate + prsExpDetails("BETax2_Rate")
                    End If
                    If Not IsDBNull(prsExpDetails("BETax3_Rate")) Then
                        pdblTaxRate = pdblTaxRate + prsExpDetails("BETax3_Rate")
                    End If

                    pdblTotAmt = pdblAmt * (1 + (pdblTaxRate / 100))

                    pdblTaxAmt = pdblAmt * (pdblTaxRate / 100)

                    'Update the MI(UP1,UP2 etc)


                    pdblTotPercentCompleteToTax = pdblMainExpenseTax
                    ' The same compounding with the project expense tax as in the percent-complete
                    ' branch.
                    pdblTotPercentCompleteToTax = (pdblAmt + pdblTaxAmt) * pdblTotPercentCompleteToTax / 100
                    pdblTaxAmt = pdblTaxAmt + pdblTotPercentCompleteToTax
                    ' calculate tax percent for later use in setting
                    ' the flex grid value and to add the tax percent to the 
                    ' displayed total column
                    pdblTaxRate = pdblTaxAmt / pdblAmt * 100
                    pdblTotAmt = pdblAmt + pdblTaxAmt

                    '   HACK: Fix rounding errors for JET
                    pdblAmt = FormatNumber(pdblAmt, [Global].DecimalPlaces)
                    pdblTotAmt = FormatNumber(pdblTotAmt, [Global].DecimalPlaces)
                    pdblTaxAmt = FormatNumber(pdblTaxAmt, [Global].DecimalPlaces)
                    pdblTaxRate = FormatNumber(pdblTaxRate, [Global].DecimalPlaces)
                    pdblPercentComplete = FormatNumber(pdblPercentComplete, [Global].DecimalPlaces)

                    fs_MIAmt(plngCount) = pdblAmt
                    fd_MITot(plngCount) = pdblTotAmt
                    fd_MITax(plngCount) = pdblTaxRate
                    fd_MITaxAmt(plngCount) = pdblTaxAmt
                    fd_MIPercentCompleteToTal(plngCount) = pdblPercentComplete
                End If
            End If
            ' Set after the null check, so expense rows with null units or amount are still
            ' flagged as expenses.
            fb_ExpFlag(plngCount) = True    'Expense=true; activity=false
            fb_Memo(plngCount) = ""

            newrow2("Description") = prsExpDetails("BEDescription") & ""
            newrow2("ManInvItemID") = prsExpDetails("ExpID") & ""
            newrow2("ManInvItemType") = 0
            If pdblAmt <> 0 Then
                newrow2("Amount") = (CStr(CDbl(pdblAmt)))
            End If

            If CStr(prsExpDetails("PercentComplete") & "") <> "" Then
                newrow2("PercentComplete") = (CDbl(prsExpDetails("PercentComplete") & ""))
            End If

            ' Unlike activities, Taxpercent here is the effective combined rate derived from the
            ' tax amount, not a project rate.
            newrow2("Taxpercent") = pdblTaxRate
            newrow2("TaxAmt") = pdblTaxAmt
            If Not (pdblAmt = 0) Then
                newrow2("TotalAmt") = CStr(CDbl(pdblTotAmt))
            End If
            newrow2("ArrayNum") = plngCount
            newrow2("ExpFlag") = -1
            txtMemo.Rtf = ""
            fi_LastRowNum = plngCount + 1
            fi_RowNum = plngCount + 1
            plngCount = plngCount + 1

            myTable.Rows.Add(newrow2)

        End While

        prsExpDetails.Close()
        prsExpDetails = Nothing

        ' From here a failing statement is skipped instead of reaching the handler, so a value
        ' that cannot be stored keeps its earlier content and the summary row is still added.
        On Error Resume Next
        ' The summary row is added only when a project is selected.
        If Me.cmbProj.Text <> "" Then

            ' Only transactions with no PayID and an invoice number other than '0' are summed.
            pstrSql = "SELECT SUM(TransactionInvBillAmt) FROM TransactionTable " & _
                       "WHERE ProjectID = '" & Replace(Me.cmbProj.Text, "'", "''") & "' " & _
                       "AND PayID IS NULL " & _
                       "AND TransactionInvNum <> '0' ;"

            pdblPayments = gf_ExecuteQueryScalar(pstrSql, Nothing)

            pstrSql = "SELECT SUM(InvRetainerAmtApplied) FROM TransactionTable " & _
                       "WHERE ProjectID = '" & Replace(Me.cmbProj.Text, "'", "''") & "' " & _
                       "AND PayID IS NULL " & _
                       "AND TransactionInvNum <> '0' ;"

            pantTransTypeChngCounter = gf_ExecuteQueryScalar(pstrSql, Nothing)

            ' Billed amounts and applied retainer are added and then negated so the row reduces
            ' the invoice. Example: billed 1200 and retainer 200 give -1400.
            pdblPayments = (pdblPayments + pantTransTypeChngCounter) * -1

            Dim newrow2 As DataRow = myTable.NewRow
            newrow2("Description") = "Less Amount Billed"
            fs_MIDescription(plngCount) = "Less Amount Billed"
            ' A nonzero total goes to the grid as plain number text but to the arrays as currency
            ' text; a zero total shows currency text in the grid and "0" in the arrays.
            If pdblPayments <> 0 Then
                newrow2("Amount") = (CStr(pdblPayments))
                fs_MIAmt(plngCount) = FormatCurrency(CStr(pdblPayments), [Global].DecimalPlaces)
                fd_MIPercentCompleteToTal(plngCount) = fs_MIAmt(plngCount)
            Else
                newrow2("Amount") = FormatCurrency("0", [Global].DecimalPlaces)
                fs_MIAmt(plngCount) = "0"
                fd_MIPercentCompleteToTal(plngCount) = fs_MIAmt(plngCount)
            End If
            ' The tax cells are left as empty strings, and no item ID, item type or fb_ExpFlag is
            ' set for this row.
            newrow2("Taxpercent") = ""
            newrow2("TaxAmt") = ""
            If pdblPayments <> 0 Then
                newrow2("TotalAmt") = CStr(pdblPayments)
                fd_MITot(plngCount) = FormatCurrency(CStr(pdblPayments), [Global].DecimalPlaces)
            Else
                newrow2("TotalAmt") = FormatCurrency("0", [Global].DecimalPlaces)
                fd_MITot(plngCount) = 0
            End If
            newrow2("ArrayNum") = plngCount
            newrow2("ExpFlag") = -1
            txtMemo.Rtf = ""
            fi_LastRowNum = plngCount + 1
            fi_RowNum = plngCount + 1
            plngCount = plngCount + 1

            myTable.Rows.Add(newrow2)

        End If

        ' Keeps normal completion from falling through into the handler label.
        Exit Sub

cmbBudget_AfteCloseUp:
        ' Passes the error number and its message text, with the label text as the context name.
        Call gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "cmbBudget_AfteCloseUp", False, True)
    End Sub

    ''' <summary>
    ''' Every header-click sort is canceled, so rows keep the order they were added in: activities,
    ''' expenses, then the summary row.
    ''' </summary>
    Private Sub gridManInv_BeforeSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSortChangeEventArgs) Handles gridManInv.BeforeSortChange
        e.Cancel = True
    End Sub


    Private Sub chkShowPercentDone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowPercentDone.CheckedChanged

        If chkShowPercentDone.Checked = True Then
            Me.gridManInv.DisplayLayout.Bands(0).Columns("PercentComplete").Hidden = False
        Else
            Me.gridManInv.DisplayLayout.Bands(0).Columns("PercentComplete").Hidden = True
        End If

    End Sub
    Private Sub TBSpell_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBSpell.ToolClick
        Select Case e.Tool.Key

            Case "kSpell"
                If txtMemo.Text <> "" Then
                    ' The checker loads one custom dictionary, CustDict.txt in AppPath.
                    Dim spellThis As New C1Spell
                    spellThis.CustomDictFilesCount = 1
                    spellThis.CustomDictFiles(0) = AppPath & "\CustDict.txt"
                    ' TopMost is dropped while CheckControl runs and then set to True, whatever it
                    ' was before.
                    Me.TopMost = False
                    spellThis.CheckControl(txtMemo)
                    Me.TopMost = True
                    ' BadWordCount is the number of words the checker flagged in txtMemo.
                    If spellThis.BadWordCount > 0 Then
                        MessageBox.Show("Spelling check is complete. " & spellThis.BadWordCount & " typing errors.")
                    Else
                        MessageBox.Show("Spelling check is complete. No spelling errors.")
                    End If
                End If

                ' kSpell always returns here, even with an empty memo, so gp_SpellCheckToolClick
                ' only handles the other tool keys.
                Exit Sub

            Case Else
                'Do nothing
        End Select
        gp_SpellCheckToolClick(sender, e, txtMemo, TBSpell, fntStyle, ls_fontName, li_fontsize)

    End Sub
    Private Sub TBSpell_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TBSpell.ToolValueChanged
        Select Case e.Tool.Key
            Case "kFontSize"
                cmbFontSize_SelectedIndexChanged()
            Case "kFontList"
                cmbFontList_SelectedIndexChanged()
            Case Else
        End Select
    End Sub
    '   Mouse button is pressed down, so disable 1281 changes
    Private Sub txtMemo_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtMemo.MouseDown
        ' Paired with txtMemo_MouseUp, this flag is True only between a press and a release on the
        ' memo box.
        fb_isMouseDown = True
    End Sub
    '
    '   Mouse button is released, so enable 1281 changes
    Private Sub txtMemo_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtMemo.MouseUp
        fb_isMouseDown = False
    End Sub
    Private Sub cmbProj_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cmbProj.Validating, cmbBudget.Validating, cmbEstimate.Validating
        ' Runs for all three combos before focus leaves, replacing the typed text with the result
        ' of gf_CleanString2.
        CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Text = gf_CleanString2(CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Text)
    End Sub

    Private Sub cmbProj_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbProj.KeyPress, cmbBudget.KeyPress, cmbEstimate.KeyPress
        '   Do not allow these guys into the Project Table
        If CStr(eventArgs.KeyChar) = "'" Then
            ' Only typed apostrophes pass through here; the queries above still double any
            ' apostrophe that reaches cmbProj.Text.
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub frmManInv_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim lbReturn As Boolean

        '   skip all this the first time the form activates

        If fbFormLoaded = True Then
            ' The first activation after load only clears fbFormLoaded, so no combo is refreshed
            ' and f_dtLastRefreshed keeps its earlier value.
            fbFormLoaded = False
            Exit Sub
        End If

        ' Each combo is repopulated only when its global change stamp is newer than this form's
        ' last refresh. Errors are swallowed, and the Finally block stamps the refresh time
        ' anyway, so a failed repopulation is not retried until that global stamp moves again.
        Try

            '   see if the project table was updated
            If f_dtLastRefreshed < g_dtProject Then
                lbReturn = fp_PopulateComboProject()
            End If
            '
            '   see if the budget table was updated
            If f_dtLastRefreshed < g_dtBudget Then
                lbReturn = fp_PopulateComboBudget()
            End If

            '   Populate Estimate combo box
            If f_dtLastRefreshed < g_dtEstimate Then
                lbReturn = fp_PopulateComboEstimate()
            End If

        Catch excep As Exception
            ' do nothing
        Finally

            '   reset the last refresh time
            f_dtLastRefreshed = Now

        End Try

    End Sub
End Class
