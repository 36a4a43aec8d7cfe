' Loads the lookup lists for this project form's drop-downs from the database and checks the
' values typed into its combos and custom text boxes. Load runs before the first activation and
' sets fb_SkipEmployeeControl, which Activated then reads to decide whether the client and project
' lists are narrowed to the current user's EmployeeControl rows. On each activation a list is
' reloaded only on the first pass or when its global timestamp is newer than this form's
' dtLastRefreshed. The terms and currency lists go into the form-level f_dsProject through
' funFillTerms and funFillCurrency, and each combo's InitializeLayout handler then sets its
' columns, captions and members. The Validating handlers trim and pass combo text through
' gf_CleanString2, and check the two custom boxes against the type stored for each in
' gs_Project_CusLabelsType.
Imports System.Globalization

Partial Public Class frmProjectChg
    Inherits System.Windows.Forms.Form

    '* Scope  = Load Form
    '* Called = vb sys-generated and Add/Chg Clicked
    '* Does   = Loads drop down values into form global dataset
    Private Sub frmProjectChg_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' A single adapter serves every query: whichever block runs first creates it, and later
        ' blocks only swap its SelectCommand text. Any subset of blocks can therefore run and each
        ' still has an adapter.
        Dim A_OLEDAdp As OleDb.OleDbDataAdapter
        ' Each table name is filled at most once per activation, so a table in this new dataset
        ' never gets rows from an earlier pass.
        Dim l_DS As New DataSet
        Try
            Dim s_SQL As String
            ' Each block follows the same rule, for example last refresh at 10:00 and g_dtEmployee
            ' set to 10:05 makes 10:00 < 10:05 and employees reload, while a g_dtEmployee of 9:50
            ' skips the block.
            If Not IsLoaded Or _
            dtLastRefreshed < g_dtEmployee Then
                s_SQL = "SELECT EmployeeID, " & _
                "EmpLName, EmpFName, EmpMI " & _
                "FROM Employee WHERE " & _
                "(Status = 'Active' OR Status Is NULL ) " & _
                "ORDER BY EmployeeID;"
                A_OLEDAdp = New OleDb.OleDbDataAdapter(s_SQL, cnGlobal)
                A_OLEDAdp.Fill(l_DS, "Employee")

                cmbEmpID.DataSource = l_DS.Tables("Employee")
            End If


            If Not IsLoaded Or _
            dtLastRefreshed < g_dtClient Then
                s_SQL = "SELECT Client.ClientID, ClientLName," & _
                " ClientFName,ClientCompany "
                s_SQL &= "FROM Client "

                ' The narrowing applies only when employee control isn't skipped, security is on
                ' and the user ID isn't SUPERVISOR in any letter case.
                If Not fb_SkipEmployeeControl And gb_SecurityOn And Not gs_UserID.ToUpper() = "SUPERVISOR" Then
                    ' The derived table keeps each client that owns at least one project listed
                    ' for this user under ControlType 1, and DISTINCT keeps such a client to one
                    ' row even when it owns several such projects.
                    s_SQL &= "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
                    s_SQL &= "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
                    ' Doubling single quotes keeps an ID such as O'Neil inside the SQL literal as
                    ' O''Neil.
                    s_SQL &= "EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC2 "
                    s_SQL &= "ON Project.ProjectID = EC2.ControlID) EC "
                    s_SQL &= "ON Client.ClientID = EC.ClientID "
                End If

                ' The WHERE clause must be appended after the optional join so the statement stays
                ' valid in both shapes.
                s_SQL &= "WHERE (Client.Status = 'Active' ) OR (Client.Status Is Null) " & _
                   "ORDER BY Client.ClientID;"

                ' The adapter is still Nothing here when the employee block was skipped on this
                ' activation.
                If A_OLEDAdp Is Nothing Then
                    A_OLEDAdp = New OleDb.OleDbDataAdapter(s_SQL, cnGlobal)
                Else
                    A_OLEDAdp.SelectCommand.CommandText = s_SQL
                End If
                A_OLEDAdp.Fill(l_DS, "Client")

                cmbClientID.DataSource = l_DS.Tables("Client")
            End If

            If Not IsLoaded Or _
            dtLastRefreshed < g_dtFeeSchedule Then
                s_SQL = "SELECT FSID, " & _
                "FSName FROM FeeSchedule " & _
                " WHERE (status IS NULL OR status = 'Active') " & _
                "ORDER BY FSID;"

                If A_OLEDAdp Is Nothing Then
                    A_OLEDAdp = New OleDb.OleDbDataAdapter(s_SQL, cnGlobal)
                Else
                    A_OLEDAdp.SelectCommand.CommandText = s_SQL
                End If
                A_OLEDAdp.Fill(l_DS, "FeeSchedule")

                cmbFeeSchd.DataSource = l_DS.Tables("FeeSchedule")
            End If

            If Not IsLoaded Or _
            dtLastRefreshed < g_dtBudget Then
                s_SQL = "SELECT BudgetID, BudgetGroupDesc, FSID FROM Budget " & _
                        "WHERE (status IS NULL OR status = 'Active') " & _
                        "AND (IsEstimate IS NULL OR IsEstimate=0) ORDER BY BudgetID;"

                If A_OLEDAdp Is Nothing Then
                    A_OLEDAdp = New OleDb.OleDbDataAdapter(s_SQL, cnGlobal)
                Else
                    A_OLEDAdp.SelectCommand.CommandText = s_SQL
                End If
                A_OLEDAdp.Fill(l_DS, "Budget")

                cmbBudget.DataSource = l_DS.Tables("Budget")
            End If

            If Not IsLoaded Or _
            dtLastRefreshed < g_dtFeeScheduleExp Then
                s_SQL = "SELECT FSExpID, FSName FROM FeeScheduleExp " & _
                        "WHERE (status IS NULL OR status = 'Active') ORDER BY FSExpID;"

                If A_OLEDAdp Is Nothing Then
                    A_OLEDAdp = New OleDb.OleDbDataAdapter(s_SQL, cnGlobal)
                Else
                    A_OLEDAdp.SelectCommand.CommandText = s_SQL
                End If
                A_OLEDAdp.Fill(l_DS, "FeeScheduleExp")

                cmbExpFeeSchd.DataSource = l_DS.Tables("FeeScheduleExp")
            End If

            If Not IsLoaded Or _
            dtLastRefreshed < g_dtPG Then
                s_SQL = "SELECT PGID, PGName FROM ProjectGroup WHERE IsInactive<>-1;"
                If A_OLEDAdp Is Nothing Then
                    A_OLEDAdp = New OleDb.OleDbDataAdapter(s_SQL, cnGlobal)
                Else
                    A_OLEDAdp.SelectCommand.CommandText = s_SQL
                End If
                A_OLEDAdp.Fill(l_DS, "PG")

                cmbPG.DataSource = l_DS.Tables("PG")
            End If


            ' The project list has three cases: with employee control active, only projects linked
            ' to the user by ControlType 1 rows. Otherwise, when gi_ProjectSec(4) is 0 and the
            ' user isn't SUPERVISOR, only projects whose EmployeeID is the user. In every other
            ' case, all projects.
            If Not IsLoaded Or dtLastRefreshed < g_dtProject Then

                If Not fb_SkipEmployeeControl And gb_SecurityOn And Not gs_UserID.ToUpper() = "SUPERVISOR" Then
                    s_SQL = "SELECT ProjectID, ProjectName FROM Project "
                    s_SQL &= " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Project.ProjectID "
                    s_SQL &= " WHERE EmployeeControl.ControlType=1 AND EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "' "
                    s_SQL &= " ORDER BY ProjectID ;"
                Else
                    If gi_ProjectSec(4) = 0 Then ' employee can add project
                        If gs_UserID.ToUpper <> "SUPERVISOR" Then
                            s_SQL = "SELECT ProjectID, ProjectName FROM Project " & _
                                    "WHERE EmployeeID = '" & gs_UserID.Replace("'", "''") & "' " & _
                                    "ORDER BY ProjectID;"
                        Else

                            s_SQL = "SELECT ProjectID, ProjectName FROM Project " & _
                                         "ORDER BY ProjectID;"
                        End If
                    Else
                        s_SQL = "SELECT ProjectID, ProjectName FROM Project " & _
                                "ORDER BY ProjectID;"
                    End If
                End If
                If A_OLEDAdp Is Nothing Then
                    A_OLEDAdp = New OleDb.OleDbDataAdapter(s_SQL, cnGlobal)
                Else
                    A_OLEDAdp.SelectCommand.CommandText = s_SQL

                End If
                ' The project table lives in f_dsProject and outlives this call, so its rows are
                ' cleared before Fill adds the fresh rows.
                If f_dsProject.Tables("Project") IsNot Nothing Then
                    f_dsProject.Tables("Project").Clear()
                End If
                A_OLEDAdp.Fill(f_dsProject, "Project")

                ' Clearing DataSource first makes the grid rebind even though the same table
                ' object is assigned again.
                grdProjDrpDown.DataSource = Nothing
                grdProjDrpDown.DataSource = f_dsProject.Tables("Project")
            End If

            '** Fill the Terms drop-down
            If Not IsLoaded Or _
            dtLastRefreshed < g_dtTerms Then
                ' The Boolean result is not used here; funFillTerms reports its own errors.
                funFillTerms()
            End If

            '** Fill the Currency drop-down
            If Not IsLoaded Or _
            dtLastRefreshed < g_dtCurrency Then
                funFillCurrency()
            End If


        Catch ex As Exception
            ' An exception here skips every block after the failing one for this activation.
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' The refresh time is stamped even after a failure. A list that failed at 10:00 then
            ' reloads only once its global timestamp is later than 10:00, and IsLoaded stays True
            ' from the first pass on.
            dtLastRefreshed = Now()
            If Not IsLoaded Then IsLoaded = True
        End Try
    End Sub

    ''' <summary>
    ''' Employee control is skipped when there are fewer than 5 paid users, or when
    ''' gi_ProjectSec(14) is 1. For example, 4 paid users skip it, while 10 users with flag 0 leave
    ''' it active.
    ''' </summary>
    Private Sub frmProjectChg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gvi_NumOfPaidUsers < 5 Then
            fb_SkipEmployeeControl = True
        Else
            If gi_ProjectSec(14) = 1 Then
                fb_SkipEmployeeControl = True
            Else
                fb_SkipEmployeeControl = False
            End If
        End If
        ' Tab setup and style are applied once, on load, not on each activation.
        gp_SetTabs(TBProjChange)
        TBProjChange.Style = Global.Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Office2003

    End Sub
    ''' <summary>
    ''' Fills the Terms table of f_dsProject and rebinds cboTerms to it, with TermID as the value
    ''' and Name as the text.
    ''' </summary>
    Public Function funFillTerms() As Boolean
        '*******************************************
        '**  Fill Terms combo box    
        '*******************************************
        Dim A_OLEDA As OleDb.OleDbDataAdapter
        ' Returns False on any failure; the error is reported and the combo keeps whatever it
        ' showed before.
        funFillTerms = True

        Try
            Dim s_SQL As String = "SELECT TermID, Name, GraceDays FROM TermsTable;"

            A_OLEDA = New OleDb.OleDbDataAdapter(s_SQL, cnGlobal)
            ' The table exists after the first successful fill, and removing its rows first keeps
            ' repeated calls from adding duplicates.
            If f_dsProject.Tables("Terms") IsNot Nothing Then
                f_dsProject.Tables("Terms").Rows.Clear()
            End If
            A_OLEDA.Fill(f_dsProject, "Terms")

            With Me.cboTerms
                ' Resetting to Nothing forces the combo to rebind to the refilled table.
                .DataSource = Nothing
                .DataSource = f_dsProject.Tables("Terms")
                .ValueMember = "TermID"
                .DisplayMember = "Name"
                .Enabled = True
            End With

        Catch ex As Exception
            funFillTerms = False
            gp_ExceptionHandler(ex, False, True)
        Finally
            A_OLEDA.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as funFillTerms for the currency list in table "Cur". It returns True unless an
    ''' exception is raised, in which case it returns False after reporting it.
    ''' </summary>
    Public Function funFillCurrency() As Boolean
        '*******************************************
        '**  Fill Currency combo box    
        '*******************************************
        Dim A_OLEDA As OleDb.OleDbDataAdapter
        funFillCurrency = True

        Try
            Dim s_SQL As String = "SELECT CurrencyID, Country, " & _
                                        "CurrentMultiplier " & _
                                  "FROM CurrencyMultiplier;"

            A_OLEDA = New OleDb.OleDbDataAdapter(s_SQL, cnGlobal)
            If f_dsProject.Tables("Cur") IsNot Nothing Then
                f_dsProject.Tables("Cur").Rows.Clear()
            End If
            A_OLEDA.Fill(f_dsProject, "Cur")

            ' Display and value members for this combo are set in cboCurrency_InitializeLayout,
            ' not here.
            With Me.cboCurrency
                .DataSource = Nothing
                .DataSource = f_dsProject.Tables("Cur")
                .Enabled = True
            End With

        Catch ex As Exception
            funFillCurrency = False
            gp_ExceptionHandler(ex, False, True)
        Finally
            A_OLEDA.Dispose()
        End Try
    End Function


    Private Sub cboCurrency_AfterCloseUp(ByVal sender As Object, ByVal e As EventArgs) Handles cboCurrency.AfterCloseUp

    End Sub

    '* Scope  = Form
    '* Called = On load of the form
    '* Does   = Defines the columns of Currency combobox
    Private Sub cboCurrency_InitializeLayout(ByVal sender As Object, _
                                  ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCurrency.InitializeLayout

        ' The column keys must match the names selected in funFillCurrency (CurrencyID, Country,
        ' CurrentMultiplier), because each Columns lookup depends on them.
        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            With .Bands(0)
                .Columns("CurrencyID").Hidden = True
                .Columns("Country").Header.Caption = "Currency"
                .Columns("Country").Width = 250
                .Columns("CurrentMultiplier").Header.Caption = "Multiplier"
                .Columns("CurrentMultiplier").Width = 80

            End With
        End With
        With cboCurrency
            .DisplayMember = "Country"
            .ValueMember = "CurrencyID"
        End With

        ' Shared helpers give this drop-down the same grid layout and colours as the form's other
        ' drop-downs.
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    '* Scope  = Form
    '* Called = On load of the form
    '* Does   = Define the columns of terms combobox
    Private Sub cboTerms_InitializeLayout(ByVal sender As Object, _
                                   ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboTerms.InitializeLayout

        ' The column keys come from the TermsTable query in funFillTerms and must stay in step
        ' with it.
        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            With .Bands(0)
                .Columns("TermID").Hidden = True
                .Columns("Name").Header.Caption = "Term"
                .Columns("Name").Width = 250
                .Columns("GraceDays").Header.Caption = "Grace Days"
                .Columns("GraceDays").Width = 80

            End With
        End With
        With cboTerms
            .DisplayMember = "Name"
            .ValueMember = "TermID"
        End With

        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub


    '* Scope  = Form
    '* Called = On key down
    '* Does   = Custom handler for dropdown.
    Private Sub cboTerms_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboTerms.KeyDown
        ' Key handling is handed to the shared gp_ddkeyup with the combo that raised the event.
        Dim cboTW As Infragistics.Win.UltraWinGrid.UltraCombo

        cboTW = CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo)
        gp_ddkeyup(e, cboTW, True)

        sender = cboTW
    End Sub

    '* Scope  = Form
    '* Called = On key down
    '* Does   = Custom handler for dropdown.
    Private Sub cboCurrency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCurrency.KeyDown
        Dim cboCur As Infragistics.Win.UltraWinGrid.UltraCombo

        cboCur = CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo)
        gp_ddkeyup(e, cboCur, True)

        sender = cboCur
    End Sub

    '* Scope  = Form
    '* Called = When text changes
    '* Does   = Shows checkmark if value exists for Currency
    Private Sub cboCurrency_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCurrency.TextChanged
        ' Any non-empty text checks the box, including text that matches no list item.
        If cboCurrency.Text = "" Then
            chkCurrency.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkCurrency.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    '* Scope  = Form
    '* Called = When text changes
    '* Does   = Shows checkmark if value for terms exists
    Private Sub cboTerms_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTerms.TextChanged
        If cboTerms.Text = "" Then
            chkTerm.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkTerm.CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    '* Scope  = Form
    '* Called = When control is validated
    '* Does   = Cleans the string element and assigns back to control
    Private Sub cboTerms_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboTerms.Validating, _
            cboCurrency.Validating
        Try
            ' Shared by both combos: the text is trimmed and cleaned, and any exception is
            ' swallowed. e.Cancel is never set, so this step never keeps focus in the combo.
            CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Text = gf_CleanString2(CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Text.Trim)
        Catch ex As Exception
        End Try
    End Sub

    '* Scope  = Form
    '* Called = When control validated
    '* Does   = Validates and formats the value.
    Private Sub txtOther1_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOther1.Validating, txtOther2.Validating
        ' Each of the two custom boxes is checked against its own configured data type.
        Dim txtOHSender As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)
        Dim l_bIndex As Byte
        ' Blank input is accepted with no type check.
        If txtOHSender.Text.Trim = "" Then
            Return
        End If
        '*** set validating routine default to text
        Select Case txtOHSender.Name.ToUpper
            ' The control name picks the type slot: TXTOTHER1 uses 0 and TXTOTHER2 uses 1, and any
            ' other name keeps the default of 0.
            Case "TXTOTHER1"
                l_bIndex = 0
            Case "TXTOTHER2"
                l_bIndex = 1
        End Select


        ' The type is compared in upper case; any type other than NUMERIC, DATE or CURRENCY leaves
        ' the text as typed.
        Select Case gs_Project_CusLabelsType(l_bIndex).ToUpper  ' indexed global()
            Case "NUMERIC"
                ' Rejected input is cleared and e.Cancel keeps focus in the box until the user
                ' enters a valid value or leaves it blank.
                If Not IsNumeric(txtOHSender.Text.Trim()) Then
                    MessageBox.Show("Please enter a valid numeric value in this box." & Convert.ToChar(13) & _
                    "You can also change its data type in the Custom labels screen.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtOHSender.SelectAll()
                    txtOHSender.Text = ""
                    e.Cancel = True
                Else
                    ' Valid numbers are reformatted with the global decimal places, for example
                    ' 1234.5 with 2 places becomes 1,234.50 under an en-US culture.
                    txtOHSender.Text = FormatNumber(txtOHSender.Text, [Global].DecimalPlaces)

                End If
            Case "DATE"
                ' A valid date is left exactly as typed, with no reformatting.
                If Not IsDate(txtOHSender.Text.Trim()) Then
                    MessageBox.Show("Please enter a valid date in this box." & Convert.ToChar(13) & _
                    "You can also change its data type in the Custom labels screen.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtOHSender.SelectAll()
                    e.Cancel = True
                    txtOHSender.Text = ""
                End If
            Case "CURRENCY"
                Try
                    ' Parsing with NumberStyles.Currency accepts currency symbols, group
                    ' separators and parentheses, so "$1,234.5" gives 1234.5 under an en-US
                    ' culture. Any value that fails to parse falls through to the Catch block.
                    txtOHSender.Text = Convert.ToString(Double.Parse(txtOHSender.Text.Trim, NumberStyles.Currency))
                    txtOHSender.Text = Format(txtOHSender.Text.Trim, "Currency")
                    ' The final text carries the currency symbol and the global decimal places,
                    ' for example $1,234.50 for 2 places under an en-US culture.
                    txtOHSender.Text = FormatCurrency(txtOHSender.Text, [Global].DecimalPlaces)

                Catch ex As Exception
                    MessageBox.Show("Please enter a valid currency value in this box." & Convert.ToChar(13) & _
                    "You can also change its type in the Custom labels screen.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtOHSender.SelectAll()
                    txtOHSender.Text = ""
                    e.Cancel = True
                End Try
        End Select
    End Sub

    '* Scope  = Forn
    '* Called = When control is validated
    '* Does   = Cleans the input data 
    Private Sub cmbClientID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbBudget.Validating, cmbEmpID.Validating, cmbClientID.Validating, cmbCliConID.Validating
        '** Call the Cleanser function
        Try
            ' Four combos share this handler: their text is trimmed and cleaned, and errors are
            ' ignored without cancelling validation.
            CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Text = gf_CleanString2(CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Text.Trim)
        Catch ex As Exception
        End Try
    End Sub
End Class
