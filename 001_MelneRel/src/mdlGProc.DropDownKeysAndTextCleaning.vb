Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Module mdlGProc

    ''' <summary>
    ''' Fills a new DataTable from SQL on the given connection (the global connection when it is
    ''' Nothing), with the values for its ? marks in order. Errors go to gp_ExceptionHandler and give an empty table.
    ''' </summary>
    Public Function gf_GetDataTable(ByVal SQL As String, ByVal pConn As OleDbConnection, ByVal ParamArray pValues() As Object) As DataTable
        Dim dt As New DataTable
        Dim adp As OleDbDataAdapter

        Try
            If pConn Is Nothing Then
                gp_cnGlobal(True)
                pConn = cnGlobal
            End If
            adp = New OleDbDataAdapter(SQL, pConn)
            For Each lo_Value As Object In pValues
                adp.SelectCommand.Parameters.AddWithValue("?", lo_Value)
            Next
            adp.Fill(dt)
            adp.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' The SQL sum of BudgetExpense lines (budgets and estimates), as fp_TotExpAmt computes a line: (amount * units)
    ''' plus markup, times (1 + the three tax rates). A NULL column takes a blank cell's default: 1 for units, 0 for the
    ''' others (ISNULL(x, d) for the SQL provider, IIf and IsNull for the other).
    ''' </summary>
    Public Function gf_BudgetExpenseSum() As String
        Dim ls_Nz As String = IIf(gs_DataProvider.ToUpper = "SQL", "ISNULL(BudgetExpense.{0},{1})", "IIf(IsNull(BudgetExpense.{0}),{1},BudgetExpense.{0})")
        Return String.Format("Sum(((({0}*{1})+ (0.01*{2}*{0}*{1}))*(1+({3}*0.01)+({4}*0.01)+({5}*0.01))))", String.Format(ls_Nz, "BEAmt", 0), String.Format(ls_Nz, "BEUnits", 1), _
            String.Format(ls_Nz, "BEMarkup", 0), String.Format(ls_Nz, "BETax1_Rate", 0), String.Format(ls_Nz, "BETax2_Rate", 0), String.Format(ls_Nz, "BETax3_Rate", 0))
    End Function

    ''' <summary>
    ''' Key handler of the drop-downs (UltraCombo). Up and Down move to the previous or next entry
    ''' (e.g. through the managers). A printable key searches the list as the user types: the first
    ''' entry whose displayed text starts with what the box will hold becomes the active entry, and
    ''' with pb_DropDown the list opens to show it.
    ''' </summary>
    Public Sub gp_ddkeyup(ByVal e As KeyEventArgs, ByVal pCombo As Object, ByVal pb_DropDown As Boolean)
        Dim li_Index As Integer
        Dim ls_Typed As String
        Dim ls_Key As String

        Try
            If pCombo.Rows.Count = 0 Then Exit Sub
            If e.Control Or e.Alt Then Exit Sub

            Select Case e.KeyCode
                Case Keys.Up, Keys.Down
                    ' While the list is open it moves its own selection.
                    If pCombo.IsDroppedDown Then Exit Sub
                    li_Index = -1
                    If Not pCombo.SelectedRow Is Nothing Then li_Index = pCombo.SelectedRow.Index
                    li_Index = li_Index + IIf(e.KeyCode = Keys.Down, 1, -1)
                    If li_Index >= 0 And li_Index < pCombo.Rows.Count Then
                        pCombo.SelectedRow = pCombo.Rows(li_Index)
                    End If
                    e.Handled = True

                Case Keys.A To Keys.Z, Keys.D0 To Keys.D9, Keys.NumPad0 To Keys.NumPad9, Keys.Space, Keys.OemMinus, Keys.Subtract, Keys.OemPeriod
                    ls_Key = gf_KeyText(e)
                    ls_Typed = pCombo.Text & ""
                    If pCombo.SelectionLength > 0 Then
                        ls_Typed = ls_Typed.Remove(pCombo.SelectionStart, pCombo.SelectionLength)
                        ls_Typed = ls_Typed.Insert(pCombo.SelectionStart, ls_Key)
                    Else
                        ls_Typed = ls_Typed & ls_Key
                    End If
                    li_Index = gf_FindComboRow(pCombo, ls_Typed)
                    If li_Index < 0 Then Exit Sub
                    If pb_DropDown And Not pCombo.IsDroppedDown Then pCombo.ToggleDropdown()
                    pCombo.ActiveRow = pCombo.Rows(li_Index)
            End Select
        Catch ex As Exception
            'A search that cannot run leaves the typing as it is.
        End Try
    End Sub

    ''' <summary>
    ''' The character a key types, e.g. Keys.A gives "a" ("A" with Shift) and Keys.NumPad5 gives
    ''' "5".
    ''' </summary>
    Private Function gf_KeyText(ByVal e As KeyEventArgs) As String
        Select Case e.KeyCode
            Case Keys.A To Keys.Z
                If e.Shift Then Return ChrW(e.KeyCode)
                Return Char.ToLower(ChrW(e.KeyCode))
            Case Keys.D0 To Keys.D9
                Return ChrW(e.KeyCode)
            Case Keys.NumPad0 To Keys.NumPad9
                Return CStr(e.KeyCode - Keys.NumPad0)
            Case Keys.Space
                Return " "
            Case Keys.OemPeriod
                Return "."
            Case Else
                Return "-"
        End Select
    End Function

    ''' <summary>
    ''' Index of the first row whose displayed text (the display member, else the value member,
    ''' else the first column) starts with Typed, ignoring case; -1 when none does.
    ''' </summary>
    Private Function gf_FindComboRow(ByVal pCombo As Object, ByVal Typed As String) As Integer
        Dim li_Row As Integer
        Dim ls_Text As String

        For li_Row = 0 To pCombo.Rows.Count - 1
            If (pCombo.DisplayMember & "") <> "" Then
                ls_Text = pCombo.Rows(li_Row).Cells(pCombo.DisplayMember).Text & ""
            ElseIf (pCombo.ValueMember & "") <> "" Then
                ls_Text = pCombo.Rows(li_Row).Cells(pCombo.ValueMember).Text & ""
            Else
                ls_Text = pCombo.Rows(li_Row).Cells(0).Text & ""
            End If
            If ls_Text.StartsWith(Typed, StringComparison.CurrentCultureIgnoreCase) Then
                Return li_Row
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Gives a screen's tab control the program's look: the chosen tab's caption in bold.
    ''' </summary>
    Public Sub gp_SetTabs(ByVal pTab As Object)
        Try
            pTab.ActiveTabAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes Enter in a grid move to the next cell, as Tab does.
    ''' </summary>
    Public Sub gp_MakeEnterActLikeTab(ByVal pGrid As Control)
        RemoveHandler pGrid.KeyDown, AddressOf gp_GridEnterKeyDown
        AddHandler pGrid.KeyDown, AddressOf gp_GridEnterKeyDown
    End Sub

    Private Sub gp_GridEnterKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter Or e.Control Or e.Alt Then Exit Sub
        sender.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
        If e.Shift Then
            sender.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.PrevCellByTab, False, False)
        Else
            sender.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.NextCellByTab, False, False)
        End If
        sender.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Saves which column a drop-down's list is sorted on and the direction, under the screen's
    ''' name (DropDownName_SORT and DropDownName_SORTCOL), as SaveGridSort does for grids.
    ''' </summary>
    Public Sub gp_SaveComboSort2(ByVal pDropDown As Object, ByVal frmName As String)
        Dim ls_Order As String = "ASC"
        Dim ls_Column As String = ""

        Try
            With pDropDown.DisplayLayout.Bands(0)
                If .SortedColumns.Count > 0 Then
                    ls_Column = .SortedColumns(0).Key
                    If .SortedColumns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending Then ls_Order = "DESC"
                End If
            End With
            gf_SaveRegSetting("BQ90", frmName, pDropDown.Name & "_SORT", ls_Order)
            gf_SaveRegSetting("BQ90", frmName, pDropDown.Name & "_SORTCOL", ls_Column)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sorts a drop-down's list as gp_SaveComboSort2 saved it; nothing when no column was saved.
    ''' </summary>
    Public Sub gp_SortComboFromRegistry2(ByVal pDropDown As Object, ByVal frmName As String)
        Dim ls_Column As String
        Dim ls_Order As String

        Try
            ls_Column = gf_GetRegSetting("BQ90", frmName, pDropDown.Name & "_SORTCOL", "")
            If ls_Column = "" Then Exit Sub
            ls_Order = gf_GetRegSetting("BQ90", frmName, pDropDown.Name & "_SORT", "ASC")
            If UCase(ls_Order) = "DESC" Then
                pDropDown.DisplayLayout.Bands(0).Columns(ls_Column).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
            Else
                pDropDown.DisplayLayout.Bands(0).Columns(ls_Column).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A custom field's input mask is usable when it is not empty and uses only the mask
    ''' characters the Custom Labels screen offers: ( ) &amp; ? 9 - : and the period.
    ''' </summary>
    Public Function gf_isMaskValid(ByVal Mask As Object) As Boolean
        Dim ls_Mask As String = Trim(Mask & "")

        If ls_Mask = "" Then Return False
        For Each lc_Char As Char In ls_Mask
            If "()&?9-:.".IndexOf(lc_Char) < 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Makes text usable as a file or folder name: each character Windows forbids in a name
    ''' (\ / : * ? " &lt; &gt; |) becomes "_". Example: "A/B: C" gives "A_B_ C".
    ''' </summary>
    Public Function gf_CleanFileName(ByVal FileName As String) As String
        Dim ls_Name As String = FileName & ""

        For Each lc_Char As Char In "\/:*?""<>|"
            ls_Name = ls_Name.Replace(lc_Char, "_"c)
        Next
        Return ls_Name
    End Function

    ''' <summary>
    ''' Cleans an ID typed by the user before it is saved or searched: quotes, the "~" and the
    ''' Chr(246) that the program uses as separators are taken out, and the ends are trimmed.
    ''' Example: "AB'C~1" gives "ABC1".
    ''' </summary>
    Public Function gf_CleanString2(ByVal sInput As String) As String
        Dim ls_Text As String = sInput & ""

        For Each ls_Char As String In New String() {"'", """", "~", Chr(246)}
            ls_Text = ls_Text.Replace(ls_Char, "")
        Next
        Return ls_Text.Trim
    End Function

    ''' <summary>
    ''' A date and time as a number (days since 30 Dec 1899, the time as the fraction), the form
    ''' the program stores and compares moments in, e.g. 1 Jan 2008 12:00 gives 39448.5.
    ''' </summary>
    Public Function gf_GetDecimalDate(ByVal pDate As Date) As Double
        Return pDate.ToOADate()
    End Function

    ''' <summary>
    ''' Reloads the custom labels of the data file into the gs_*_CusLabels arrays: "ALL", or one
    ''' table as CustomLabel.cTableName names it.
    ''' </summary>
    Public Sub gp_FloodCustomLabels(ByVal TableName As String)
        Dim lb_All As Boolean = (UCase(TableName) = "ALL")
        Dim ls_Table As String = UCase(TableName)

        If lb_All Or ls_Table = "COMPANY" Then gp_GetCompanyCustomLabel()
        If lb_All Or ls_Table = "CLIENT" Then gp_GetClientCustomLabel()
        If lb_All Or ls_Table = "CLIENTCONTACT" Then gp_GetClientContactCustomLabel()
        If lb_All Or ls_Table = "PROJECT" Then gp_GetProjectCustomLabel()
        If lb_All Or ls_Table = "EMPLOYEE" Then gp_GetEmployeeCustomLabel()
        If lb_All Or ls_Table = "VENDOR" Then gp_GetVendorCustomLabel()
        If lb_All Or ls_Table = "TIMEENTRY" Then gp_GetTimeEntryCustomLabel()
        If lb_All Or ls_Table = "EXPENSELOG" Then gp_GetExpenseLogCustomLabel()
        If lb_All Or ls_Table = "ACTIVITYCODE" Then gp_GetActivityCodeCustomLabel()
        If lb_All Or ls_Table = "EXPENSECODE" Then gp_GetExpenseCodeCustomLabel()
        If lb_All Or ls_Table = "ESTIMATE" Then gp_GetEstimateCustomLabel()
        If lb_All Or ls_Table = "BUDGET" Then gp_GetBudgetCustomLabel()
        If lb_All Or ls_Table = "PURCHASEORDER" Then gp_GetPurchaseOrderCustomLabel()
    End Sub

End Module
