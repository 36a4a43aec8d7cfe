' Fills the manual invoice grid and its parallel per-row arrays from one estimate, given by its
' BudgetID. Activity rows from BudgetActivity come first, then expense rows from BudgetExpense,
' then, when a project is chosen, one "Less Amount Billed" row. A single counter i numbers all of
' them, so each array index matches the grid row's ArrayNum. Every amount is rounded to
' DecimalPlaces before it is stored in both places. Both estimate queries run on one OleDb command
' that keeps its single BudgetID parameter.
Option Strict Off
Option Explicit On
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Microsoft.Office.Interop
Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form
#Region "Dimmed Items"
	
#End Region

#Region "Mehtod(s)"
    ''' <summary>
    ''' Clears and rebuilds myTable and the fs_, fd_ and fb_ arrays. The arrays are resized with
    ''' bounds 0 to fi_MaxRows. When the method finishes, fi_RowNum and fi_LastRowNum both equal the
    ''' number of rows added.
    ''' </summary>
    Public Sub fp_CreateInvFromEstimate(ByVal pstrEstimateID As String)
        ' Any statement that raises jumps to EquipError, which reports the error.
        On Error GoTo EquipError
        Dim adoEstimateRecordset As OleDb.OleDbDataReader
        Dim adoEstimateActivityRecordset As OleDb.OleDbDataReader
        Dim i As Integer
        Dim j As Integer
        ' Per-row working values; each loop sets them back to 0, so a row with null inputs keeps
        ' zero amounts.
        Dim d_MIAmt As Double
        Dim d_MITaxRate As Double
        Dim d_MITaxAmt As Double
        Dim d_MITot As Double
        Dim d_Percentcomplete As Double
        Dim adoCmd As New OleDb.OleDbCommand
        Dim strMyString As String
        Dim TempARow As DataRow
        Dim MyNewRow As DataRow
        Dim TempERow As DataRow
        Dim MyNewRow2 As DataRow
        ' ldblAmt and ldblLastAmt hold the two billed sums for the project; ldblTotal holds their
        ' negated total.
        Dim ldblAmt, ldblLastAmt, ldblTotal As Double
        Dim TempARow2 As DataRow
        ' An empty ID returns before any control, array or table is touched.
        If pstrEstimateID = "" Then Exit Sub
        cmbInv.Text = ""
        cmbBudget.Text = ""

        ' When the kClone tool is enabled, cmdNew_Click runs before the grid is refilled.
        If TB.Tools("kClone").SharedProps.Enabled = True Then
            cmdNew_Click()
        End If
        '** gets estimate items
        strMyString = "SELECT ActivityID,BADescription, BAHours, BARate, PercentComplete " & _
            "FROM BudgetActivity WHERE BudgetID = ?;"

        Call mdlGDatabase.gp_cnGlobal(True)
        With adoCmd
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            ' The timeout comes from a registry setting as text, with "90" as the default, and is
            ' converted with CInt.
            .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
            .CommandText = strMyString
            ' OleDb binds "?" by position, so the name is not used. The parameter stays on adoCmd
            ' and is reused by the expense query.
            .Parameters.AddWithValue("@BudgetID", pstrEstimateID)
        End With
        ' This reader is closed before adoCmd runs the second query on the same connection.
        adoEstimateActivityRecordset = adoCmd.ExecuteReader

        ' ReDim without Preserve resets every slot. Any value an activity row does not assign
        ' stays empty or zero.
        ReDim fs_MIDescription(fi_MaxRows)
        ReDim fs_ManInvItemID(fi_MaxRows)
        ReDim fs_ManInvItemType(fi_MaxRows)
        ReDim fs_MIAmt(fi_MaxRows)
        ReDim fd_MITax(fi_MaxRows)
        ReDim fd_MITaxAmt(fi_MaxRows)
        ReDim fd_MITot(fi_MaxRows)
        ReDim fd_MIPercentCompleteToTal(fi_MaxRows)
        ReDim fb_ExpFlag(fi_MaxRows)
        ReDim fb_Memo(fi_MaxRows)
        ReDim fs_PercentComplete(fi_MaxRows)
        ReDim fs_ManInvItemID(fi_MaxRows)
        ReDim fs_ManInvItemType(fi_MaxRows)
        myTable.Clear()
        ' The grid leaves edit mode before its table is refilled, so a pending cell edit is not
        ' applied to the new rows.
        gridManInv.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
        chkShowPercentDone.Checked = True
        i = 0 'row count
        ' Each activity becomes array slot i and one grid row, with ItemType 1 and ExpFlag 0.
        Do While (adoEstimateActivityRecordset.Read = True)
            d_MIAmt = 0
            d_Percentcomplete = 0
            TempARow = myTable.NewRow

            fs_MIDescription(i) = adoEstimateActivityRecordset.Item("BADescription") & ""
            fs_ManInvItemID(i) = adoEstimateActivityRecordset.Item("ActivityID") & ""
            fs_ManInvItemType(i) = 1

            ' A null rate or null hours skips every amount. The row is still added, with no Amount
            ' or TotalAmt cell and no fs_MIAmt slot set.
            If IsDBNull(adoEstimateActivityRecordset.Item("BARate")) = False And IsDBNull(adoEstimateActivityRecordset.Item("BAHours")) = False Then
                If IsDBNull(adoEstimateActivityRecordset.Item("PercentComplete")) = False Then
                    d_MIAmt = CDbl(adoEstimateActivityRecordset.Item("BARate")) * CDbl(adoEstimateActivityRecordset.Item("BAHours"))
                    ' The total is the share done. For example, rate 50, hours 10 and 40% give an
                    ' amount of 500 and a total of 200.
                    d_Percentcomplete = (CDbl(adoEstimateActivityRecordset.Item("BARate")) * CDbl(adoEstimateActivityRecordset.Item("BAHours"))) * (CDbl(adoEstimateActivityRecordset.Item("PercentComplete")) / 100)
                    'exclude percent amount from amount
                    d_MIAmt = CDbl(FormatNumber(d_MIAmt, DecimalPlaces))
                    fs_MIAmt(i) = CStr(d_MIAmt)
                    fs_PercentComplete(i) = adoEstimateActivityRecordset.Item("PercentComplete")
                    d_Percentcomplete = CDbl(FormatNumber(d_Percentcomplete, DecimalPlaces))
                    fd_MITot(i) = d_Percentcomplete
                    fd_MIPercentCompleteToTal(i) = d_Percentcomplete
                Else
                    d_MIAmt = CDbl(adoEstimateActivityRecordset.Item("BARate")) * CDbl(adoEstimateActivityRecordset.Item("BAHours"))
                    ' Without a percent, the total equals the full amount: rate 50 and hours 10
                    ' give 500 for both.
                    d_Percentcomplete = d_MIAmt
                    fs_PercentComplete(i) = ""
                    d_MIAmt = CDbl(FormatNumber(d_MIAmt, DecimalPlaces))
                    fs_MIAmt(i) = CStr(d_MIAmt)
                    d_Percentcomplete = CDbl(FormatNumber(d_Percentcomplete, DecimalPlaces))
                    fd_MITot(i) = d_Percentcomplete
                    fd_MIPercentCompleteToTal(i) = d_Percentcomplete
                End If
            End If
            fd_MITax(i) = 0
            fd_MITaxAmt(i) = 0
            fb_ExpFlag(i) = False
            fb_Memo(i) = ""
            MyNewRow = myTable.NewRow()
            MyNewRow.Item("Description") = adoEstimateActivityRecordset.Item("BADescription") & ""

            MyNewRow.Item("ManInvItemID") = adoEstimateActivityRecordset.Item("ActivityID") & ""
            MyNewRow.Item("ManInvItemType") = 1
            ' A zero amount leaves the Amount cell blank rather than storing 0.
            If d_MIAmt <> 0 Then
                MyNewRow.Item("Amount") = CStr(d_MIAmt)
            End If
            ' Appending "" turns DBNull into "", so the cell is filled only when the estimate has
            ' a percent.
            If (adoEstimateActivityRecordset.Item("PercentComplete") & "") <> "" Then
                MyNewRow.Item("PercentComplete") = CDbl(adoEstimateActivityRecordset.Item("PercentComplete") & "")
            End If
            MyNewRow.Item("Taxpercent") = 0
            MyNewRow.Item("TaxAmt") = 0
            ' TotalAmt is filled only when the total is not zero, so a 0% activity shows no total.
            If d_Percentcomplete <> 0 Then
                MyNewRow.Item("TotalAmt") = CStr(d_Percentcomplete)
            End If
            ' ArrayNum links the grid row back to the array slot that holds its description, ID
            ' and amounts.
            MyNewRow.Item("ArrayNum") = i
            MyNewRow.Item("ExpFlag") = 0
            txtMemo.Rtf = ""

            ' Both row counters hold the count of rows added so far.
            fi_LastRowNum = i + 1
            fi_RowNum = i + 1
            i = i + 1
            myTable.Rows.Add(MyNewRow)
        Loop
        adoEstimateActivityRecordset.Close()
        adoEstimateActivityRecordset = Nothing
        strMyString = "SELECT ExpID,BEDescription, BEUnits, BEMarkUp, BEAmt, BETax1_Rate, BETax2_Rate, BETax3_Rate, PercentComplete "
        strMyString = strMyString & "FROM BudgetExpense WHERE BudgetID = ?;"
        ' Only the SQL changes. The BudgetID parameter added earlier still fills the placeholder.
        adoCmd.CommandText = strMyString
        adoEstimateRecordset = adoCmd.ExecuteReader

        j = 0
        ' Expenses continue from the current i, so their slots follow the activity rows. Each is
        ' marked ItemType 0 and ExpFlag True.
        Do While (adoEstimateRecordset.Read = True)
            d_MIAmt = 0
            d_MITaxRate = 0
            d_MITaxAmt = 0
            d_MITot = 0
            d_Percentcomplete = 0
            TempERow = myTable.NewRow()
            fs_MIDescription(i) = adoEstimateRecordset.Item("BEDescription") & ""
            fs_ManInvItemID(i) = adoEstimateRecordset.Item("ExpID") & ""
            fs_ManInvItemType(i) = 0

            If IsDBNull(adoEstimateRecordset.Item("BEUnits")) = False And IsDBNull(adoEstimateRecordset.Item("BEAmt")) = False Then
                If IsDBNull(adoEstimateRecordset.Item("PercentComplete")) = False Then
                    ' Without a markup the amount is the share done.
                    d_MIAmt = CDbl(adoEstimateRecordset.Item("BEUnits")) * CDbl(adoEstimateRecordset.Item("BEAmt")) * (CDbl(adoEstimateRecordset.Item("PercentComplete")) / 100)
                    ' d_Percentcomplete keeps the share before markup. For example, 2 units at 50
                    ' and 50% give 50, and a 10 markup then makes the amount 55.
                    d_Percentcomplete = (CDbl(adoEstimateRecordset.Item("BEUnits")) * CDbl(adoEstimateRecordset.Item("BEAmt"))) * (CDbl(adoEstimateRecordset.Item("PercentComplete")) / 100)
                    If IsDBNull(adoEstimateRecordset.Item("BEMarkUp")) = False Then
                        d_MIAmt = d_Percentcomplete * (1 + (adoEstimateRecordset.Item("BEMarkUp") / 100))
                    End If
                    ' The three tax rates are added together, and null rates count as 0. For
                    ' example, rates 5 and 5 give 10.
                    If IsDBNull(adoEstimateRecordset.Item("BETax1_Rate")) = False Then
                        d_MITaxRate = adoEstimateRecordset.Item("BETax1_Rate")
                    End If
                    If IsDBNull(adoEstimateRecordset.Item("BETax2_Rate")) = False Then
                        d_MITaxRate = d_MITaxRate + adoEstimateRecordset.Item("BETax2_Rate")
                    End If
                    If IsDBNull(adoEstimateRecordset.Item("BETax3_Rate")) = False Then
                        d_MITaxRate = d_MITaxRate + adoEstimateRecordset.Item("BETax3_Rate")
                    End If
                    ' Total and tax are worked from the amount, markup included. A 55 amount at
                    ' 10% gives a total of 60.50 and tax of 5.50.
                    d_MITot = d_MIAmt * (1 + d_MITaxRate / 100)
                    d_MITaxAmt = d_MIAmt * (d_MITaxRate / 100)
                    fs_PercentComplete(i) = adoEstimateRecordset.Item("PercentComplete") & ""
                    ' Each value is rounded through FormatNumber and back to Double before it is
                    ' stored. The tax rate is rounded the same way.
                    d_MIAmt = CDbl(FormatNumber(d_MIAmt, DecimalPlaces))
                    d_MITot = CDbl(FormatNumber(d_MITot, DecimalPlaces))
                    d_MITaxAmt = CDbl(FormatNumber(d_MITaxAmt, DecimalPlaces))
                    d_MITaxRate = CDbl(FormatNumber(d_MITaxRate, DecimalPlaces))
                    d_Percentcomplete = CDbl(FormatNumber(d_Percentcomplete, DecimalPlaces))
                    fs_MIAmt(i) = CStr(d_MIAmt)
                    fd_MITot(i) = CStr(d_MITot)
                    fd_MIPercentCompleteToTal(i) = d_Percentcomplete
                    fd_MITax(i) = d_MITaxRate
                    fd_MITaxAmt(i) = d_MITaxAmt
                Else
                    d_MIAmt = CDbl(adoEstimateRecordset.Item("BEUnits")) * CDbl(adoEstimateRecordset.Item("BEAmt"))
                    ' Without a percent, the pre-markup base is the full units times amount. The
                    ' markup then applies to the whole of it.
                    d_Percentcomplete = d_MIAmt
                    If IsDBNull(adoEstimateRecordset.Item("BEMarkUp")) = False Then
                        d_MIAmt = d_MIAmt * (1 + (adoEstimateRecordset.Item("BEMarkUp") / 100))
                    End If
                    If IsDBNull(adoEstimateRecordset.Item("BETax1_Rate")) = False Then
                        d_MITaxRate = adoEstimateRecordset.Item("BETax1_Rate")
                    End If
                    If IsDBNull(adoEstimateRecordset.Item("BETax2_Rate")) = False Then
                        d_MITaxRate = d_MITaxRate + adoEstimateRecordset.Item("BETax2_Rate")
                    End If
                    If IsDBNull(adoEstimateRecordset.Item("BETax3_Rate")) = False Then
                        d_MITaxRate = d_MITaxRate + adoEstimateRecordset.Item("BETax3_Rate")
                    End If
                    d_MITot = d_MIAmt * (1 + d_MITaxRate / 100)
                    d_MITaxAmt = d_MIAmt * (d_MITaxRate / 100)
                    fs_PercentComplete(i) = ""
                    d_MIAmt = CDbl(FormatNumber(d_MIAmt, DecimalPlaces))
                    d_MITot = CDbl(FormatNumber(d_MITot, DecimalPlaces))
                    d_MITaxAmt = CDbl(FormatNumber(d_MITaxAmt, DecimalPlaces))
                    d_MITaxRate = CDbl(FormatNumber(d_MITaxRate, DecimalPlaces))
                    d_Percentcomplete = CDbl(FormatNumber(d_Percentcomplete, DecimalPlaces))
                    fs_MIAmt(i) = CStr(d_MIAmt)
                    fd_MITot(i) = CStr(d_MITot)
                    fd_MIPercentCompleteToTal(i) = d_Percentcomplete
                    fd_MITax(i) = d_MITaxRate
                    fd_MITaxAmt(i) = d_MITaxAmt
                End If
            End If
            fb_ExpFlag(i) = True
            fb_Memo(i) = ""
            MyNewRow2 = myTable.NewRow
            MyNewRow2.Item("Description") = adoEstimateRecordset.Item("BEDescription") & ""
            MyNewRow2.Item("ManInvItemID") = adoEstimateRecordset.Item("ExpID") & ""
            MyNewRow2.Item("ManInvItemType") = 0
            If d_MIAmt <> 0 Then
                MyNewRow2.Item("Amount") = CStr(d_MIAmt)
            End If
            If (adoEstimateRecordset.Item("PercentComplete") & "") <> "" Then
                MyNewRow2.Item("PercentComplete") = CDbl(adoEstimateRecordset.Item("PercentComplete") & "")
            End If
            ' Unlike activity rows, expense rows always get their tax rate and tax amount, even
            ' when these are zero.
            MyNewRow2.Item("Taxpercent") = d_MITaxRate
            MyNewRow2.Item("TaxAmt") = d_MITaxAmt
            ' TotalAmt is filled only when the amount is not zero, so tax alone never fills it.
            If d_MIAmt <> 0 Then
                MyNewRow2.Item("TotalAmt") = CStr(d_MITot)
            End If
            MyNewRow2.Item("ArrayNum") = i
            ' ExpFlag is -1 in the grid and True in fb_ExpFlag, which is what separates expense
            ' rows from activity rows.
            MyNewRow2.Item("ExpFlag") = -1
            txtMemo.Rtf = ""

            fi_LastRowNum = i + 1
            fi_RowNum = i + 1
            i = i + 1
            myTable.Rows.Add(MyNewRow2)
        Loop
        adoEstimateRecordset.Close()
        adoEstimateRecordset = Nothing

        'load actired amt
        ' A project without a billing keeps 0 and the blank tax cells stay empty: the failing
        ' statement is skipped.
        On Error Resume Next
        ' The deduction row is added only when a project is chosen. Its slot follows the last
        ' expense row.
        If cmbProj.Text <> "" Then
            '*** new Expense
            strMyString = "SELECT SUM(TransactionInvBillAmt) FROM TransactionTable WHERE ProjectID = '" & Replace(cmbProj.Text, "'", "''") & _
            "' AND PayID IS NULL AND TransactionInvNum <> '0' ;"
            ldblAmt = CDbl(gf_ExecuteQueryScalar(strMyString, Nothing))
            '*** new Retainer Portion
            strMyString = "SELECT SUM(InvRetainerAmtApplied) FROM TransactionTable WHERE ProjectID = '" & Replace(cmbProj.Text, "'", "''") & _
           "' AND PayID IS NULL AND TransactionInvNum <> '0' ;"
            ldblLastAmt = CDbl(gf_ExecuteQueryScalar(strMyString, Nothing))
            ' Both sums are negated to make a deduction. For example, 300 billed and 100 of
            ' retainer applied give -400.
            ldblTotal = (ldblAmt + ldblLastAmt) * -1
            TempARow2 = myTable.NewRow
            TempARow2("Description") = "Less Amount Billed"
            fs_MIDescription(i) = "Less Amount Billed"
            ' A nonzero total goes to the grid as plain text and to fs_MIAmt as a currency string.
            ' A zero total gives the grid a currency-formatted 0 and the array "0".
            If ldblTotal <> 0 Then
                TempARow2("Amount") = CStr(ldblTotal)
                fs_MIAmt(i) = FormatCurrency(CStr(ldblTotal), DecimalPlaces)
            Else
                TempARow2("Amount") = FormatCurrency("0", DecimalPlaces)
                fs_MIAmt(i) = "0"
            End If
            TempARow2("Taxpercent") = ""
            TempARow2("TaxAmt") = ""
            ' The total follows the same split: currency text in fd_MITot when nonzero, 0
            ' otherwise.
            If ldblTotal <> 0 Then
                TempARow2("TotalAmt") = CStr(ldblTotal)
                fd_MITot(i) = FormatCurrency(CStr(ldblTotal), DecimalPlaces)
            Else
                TempARow2("TotalAmt") = FormatCurrency("0", DecimalPlaces)
                fd_MITot(i) = 0
            End If
            TempARow2("ArrayNum") = i
            ' The deduction row is flagged -1 in the grid like an expense, but its fb_ExpFlag slot
            ' keeps the False left by ReDim.
            TempARow2("ExpFlag") = -1
            txtMemo.Rtf = ""

            fi_LastRowNum = i + 1
            fi_RowNum = i + 1
            i = i + 1
            myTable.Rows.Add(TempARow2)
        End If
        ' Exit Sub keeps the normal path from falling into the error label.
        Exit Sub
EquipError:
        ' gp_ErrHandler receives the error number and its message text. After On Error Resume
        ' Next, only errors raised before the deduction section reach this label.
        Call gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "cmbEstimate_AfterCloseUp", False, True)
    End Sub
#End Region

End Class
