' Collects report filter choices and turns them into a brace-field selection formula. That formula
' is passed to a print or preview routine along with the report file name. A caller fills the
' public caption, SQL, field and visibility fields and then calls fp_formActivate. That call loads
' up to three lookup tables into paired from/to combos and sets up the two date pickers.
' PrvPrnReport reads the radio buttons, combos and checkbox pairs in a fixed order and joins each
' active condition with " AND ". The archive checkbox switches both the lookup connection and the
' print routine, using the archive connection opened in Load.
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
Public Class frmRptFilter
    ''' <summary>
    ''' Lookup tables for filters 1 to 3. Each one is bound to both the "a" (from) and "b" (to)
    ''' combo of its pair, and is rebuilt on every fp_formActivate.
    ''' </summary>
    Private dt1, dt2, dt3 As DataTable
    ''' <summary>
    ''' Connection string for the archive database, built in Load from the global connection string.
    ''' It is passed to gp_PrintReport when the archive checkbox is checked.
    ''' </summary>
    Private fs_connectstring2 As String
    ''' <summary>
    ''' Archive connection opened in Load, used to fill lookups while the archive checkbox is
    ''' checked, and closed in FormClosed.
    ''' </summary>
    Private cnAR3 As OleDbConnection
    Private dAdapter As OleDbDataAdapter
    ''' <summary>
    ''' Date captions choose which "All ..." row the date combos show. An empty caption or an
    ''' unlisted one leaves row 0 visible.
    ''' </summary>
    Public dateCaption1, dateCaption2 As String
    Public filterCaption1, filterCaption2, filterCaption3 As String
    ''' <summary>
    ''' Row-source queries for the three lookup filters. Each is run only when the matching
    ''' filterVisible flag is True.
    ''' </summary>
    Public rsSQL1, rsSQL2, rsSQL3 As String
    Public dateVisible1, dateVisible2 As Boolean
    Public filterVisible1, filterVisible2, filterVisible3 As Boolean
    ''' <summary>
    ''' Report field for each date range. dateField1 also accepts the special values AgingDate,
    ''' TnEDate and TEELDate, each of which builds a different condition.
    ''' </summary>
    Public dateField1, dateField2 As String
    ''' <summary>
    ''' Report field named inside braces in the range condition for each lookup filter.
    ''' </summary>
    Public filterField1, filterField2, filterField3 As String
    ''' <summary>
    ''' Column of the lookup table used as both the displayed text and the value of the combo pair.
    ''' </summary>
    Public comboField1, comboField2, comboField3 As String
    Public fs_ReportName As String
    Private fb_intDone As Boolean
    ''' <summary>
    ''' Each flag enables one pair of opposing checkboxes. A flag that is False also keeps that pair
    ''' out of the formula.
    ''' </summary>
    Public blnClientsVisible As Boolean
    Public blnProjectsVisible As Boolean
    Public blnBillableVisible As Boolean
    Public blnBilledVisible As Boolean
    Public blnApprovedVisible As Boolean
    Public blnOTVisible As Boolean
    ''' <summary>
    ''' Table codes (TE, EL, EX, TX, BO, ACT, compared case-insensitively) that choose which table's
    ''' flag columns the checkbox pairs test.
    ''' </summary>
    Public strBillable As String
    Public strBilled As String
    Public strOT As String
    Public strApproved As String
    ''' <summary>
    ''' Shared instance behind DefInstance. It is replaced when it has been disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmRptFilter
    ''' <summary>
    ''' True only while DefInstance is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared isLoaded As Boolean = False

    ''' <summary>
    ''' The constructor attaches the form to the main MDI window through subInitializeForm. Creating
    ''' a form therefore always parents it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        subInitializeForm()
    End Sub

    ''' <summary>
    ''' Returns the shared form and creates a new one when none exists or the old one was disposed.
    ''' This lets callers reopen the form after it has been closed.
    ''' </summary>
    Public Shared Property DefInstance() As frmRptFilter
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRptFilter()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmRptFilter)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Closes the form, which fires FormClosed and its cleanup.
    ''' </summary>
    Private Sub cmdCancel_Click()
        Me.Close()

    End Sub
    ''' <summary>
    ''' Resets every control to match the public configuration fields. Those fields must be set
    ''' before this runs, and Load must have opened cnAR3 if the archive checkbox can be checked. It
    ''' also runs again whenever the archive checkbox is clicked, so that the lookups reload from
    ''' the other database.
    ''' </summary>
    Friend Sub fp_formActivate()
        Me.lblReportPath.Text = "Report File: " & fs_ReportName
        Application.DoEvents()

        ' Checking each "All" option fires its CheckedChanged handler, which disables the matching
        ' combos. Every filter therefore starts unrestricted.
        Me.opt1All.Checked = True
        Me.opt2All.Checked = True
        Me.opt3All.Checked = True
        Me.Opt1AllDate.Checked = True
        Me.Opt2AllDate.Checked = True
        If dateVisible1 = False Then
            Me.Opt1FromDate.Enabled = False
            Me.Opt1AllDate.Enabled = False
            Me.cmbDate1.Enabled = False
        Else
            Me.Opt1FromDate.Enabled = True
            Me.Opt1AllDate.Enabled = True
            Me.cmbDate1.Enabled = True
            ' Rows 0 to 4 are the five "All ..." captions from Load's list. They are all shown
            ' first, and then all but one are hidden so only the matching caption is offered.
            For i As Integer = 0 To 4
                cmbDate1.Rows(i).Hidden = False
            Next
            ' Only the row whose text equals the caption stays visible. For example, "All Start
            ' Dates" hides rows 0, 1, 2 and 4 and keeps row 3.
            If dateCaption1 <> "" Then
                If dateCaption1 = "All Invoice Dates" Then
                    cmbDate1.Rows(0).Hidden = True
                    cmbDate1.Rows(2).Hidden = True
                    cmbDate1.Rows(3).Hidden = True
                    cmbDate1.Rows(4).Hidden = True
                ElseIf dateCaption1 = "All Transaction Dates" Then
                    cmbDate1.Rows(0).Hidden = True
                    cmbDate1.Rows(1).Hidden = True
                    cmbDate1.Rows(3).Hidden = True
                    cmbDate1.Rows(4).Hidden = True
                ElseIf dateCaption1 = "All Start Dates" Then
                    cmbDate1.Rows(0).Hidden = True
                    cmbDate1.Rows(1).Hidden = True
                    cmbDate1.Rows(2).Hidden = True
                    cmbDate1.Rows(4).Hidden = True
                ElseIf dateCaption1 = "All Time and Expense Dates" Then
                    cmbDate1.Rows(0).Hidden = True
                    cmbDate1.Rows(1).Hidden = True
                    cmbDate1.Rows(2).Hidden = True
                    cmbDate1.Rows(3).Hidden = True
                Else
                    ' An unrecognised caption falls back to showing only row 0, the same as an
                    ' empty caption.
                    cmbDate1.Rows(1).Hidden = True
                    cmbDate1.Rows(2).Hidden = True
                    cmbDate1.Rows(3).Hidden = True
                    cmbDate1.Rows(4).Hidden = True
                End If
            Else
                ' With no caption, only the plain all-dates row remains.
                cmbDate1.Rows(1).Hidden = True
                cmbDate1.Rows(2).Hidden = True
                cmbDate1.Rows(3).Hidden = True
                cmbDate1.Rows(4).Hidden = True
            End If
            ' Setting the text fires cmbDate1_TextChanged. That handler clears the from/to values
            ' and checks the all-dates option for any "All ..." caption.
            cmbDate1.Text = dateCaption1
        End If
        If dateVisible2 = False Then
            Me.Opt2FromDate.Enabled = False
            Me.Opt2AllDate.Enabled = False
            Me.cmbDate2.Enabled = False
        Else
            Me.Opt2FromDate.Enabled = True
            Me.Opt2AllDate.Enabled = True
            Me.cmbDate2.Enabled = True
            For i As Integer = 0 To 4
                cmbDate2.Rows(i).Hidden = False
            Next
            If dateCaption2 <> "" Then
                If dateCaption2 = "All Invoice Dates" Then
                    cmbDate2.Rows(0).Hidden = True
                    cmbDate2.Rows(2).Hidden = True
                    cmbDate2.Rows(3).Hidden = True
                    cmbDate2.Rows(4).Hidden = True
                ElseIf dateCaption2 = "All Transaction Dates" Then
                    cmbDate2.Rows(0).Hidden = True
                    cmbDate2.Rows(1).Hidden = True
                    cmbDate2.Rows(3).Hidden = True
                    cmbDate2.Rows(4).Hidden = True
                ElseIf dateCaption2 = "All Start Dates" Then
                    cmbDate2.Rows(0).Hidden = True
                    cmbDate2.Rows(1).Hidden = True
                    cmbDate2.Rows(2).Hidden = True
                    cmbDate2.Rows(4).Hidden = True
                ElseIf dateCaption2 = "All Time and Expense Dates" Then
                    cmbDate2.Rows(0).Hidden = True
                    cmbDate2.Rows(1).Hidden = True
                    cmbDate2.Rows(2).Hidden = True
                    cmbDate2.Rows(3).Hidden = True
                Else
                    cmbDate2.Rows(1).Hidden = True
                    cmbDate2.Rows(2).Hidden = True
                    cmbDate2.Rows(3).Hidden = True
                    cmbDate2.Rows(4).Hidden = True
                End If
            Else
                cmbDate2.Rows(1).Hidden = True
                cmbDate2.Rows(2).Hidden = True
                cmbDate2.Rows(3).Hidden = True
                cmbDate2.Rows(4).Hidden = True
            End If
            cmbDate2.Text = dateCaption2
        End If
        If filterVisible1 = False Then
            opt1All.Enabled = False
            Opt1From.Enabled = False
        Else
            opt1All.Enabled = True
            Opt1From.Enabled = True
            opt1All.Text = filterCaption1
            ' A fresh table is built on each call, so switching databases never mixes rows from
            ' the previous source.
            dt1 = Nothing
            dt1 = New DataTable
            ' The archive checkbox decides which connection supplies the lookup rows: cnAR3 for
            ' the archive or cnGlobal otherwise.
            If Me.chkUseArchiveFile.CheckState = System.Windows.Forms.CheckState.Checked Then
                dAdapter = New OleDbDataAdapter(rsSQL1, cnAR3)
            Else
                dAdapter = New OleDbDataAdapter(rsSQL1, cnGlobal)
            End If
            dAdapter.Fill(dt1)

            Application.DoEvents()

            ' The combos are unbound before DisplayMember and ValueMember change, so the new
            ' column names are applied before the new table is attached.
            Me.cmb1a.DataSource = Nothing
            Me.cmb1b.DataSource = Nothing
            cmb1a.Text = ""
            cmb1b.Text = ""
            cmb1a.DisplayMember = comboField1
            cmb1b.DisplayMember = comboField1
            cmb1a.ValueMember = comboField1
            cmb1b.ValueMember = comboField1
            ' Both ends of the range share one table, so the from and to lists always hold the
            ' same values.
            cmb1a.DataSource = dt1
            cmb1b.DataSource = dt1
            dAdapter.Dispose()
        End If
        If filterVisible2 = False Then
            opt2All.Enabled = False
            Opt2From.Enabled = False
        Else
            opt2All.Enabled = True
            Opt2From.Enabled = True
            opt2All.Text = filterCaption2
            dt2 = Nothing
            dt2 = New DataTable
            If Me.chkUseArchiveFile.CheckState = System.Windows.Forms.CheckState.Checked Then
                dAdapter = New OleDbDataAdapter(rsSQL2, cnAR3)
            Else
                dAdapter = New OleDbDataAdapter(rsSQL2, cnGlobal)
            End If
            dAdapter.Fill(dt2)
            Application.DoEvents()
            Me.cmb2a.DataSource = Nothing
            Me.cmb2b.DataSource = Nothing
            cmb2a.DisplayMember = comboField2
            cmb2b.DisplayMember = comboField2
            cmb2a.ValueMember = comboField2
            cmb2b.ValueMember = comboField2
            cmb2a.DataSource = dt2
            cmb2b.DataSource = dt2
            dAdapter.Dispose()
        End If
        If filterVisible3 = False Then
            opt3All.Enabled = False
            Opt3From.Enabled = False
        Else
            opt3All.Enabled = True
            Opt3From.Enabled = True
            opt3All.Text = filterCaption3
            dt3 = Nothing
            dt3 = New DataTable
            If Me.chkUseArchiveFile.CheckState = System.Windows.Forms.CheckState.Checked Then
                dAdapter = New OleDbDataAdapter(rsSQL3, cnAR3)
            Else
                dAdapter = New OleDbDataAdapter(rsSQL3, cnGlobal)
            End If
            dAdapter.Fill(dt3)
            Application.DoEvents()
            Me.cmb3a.DataSource = Nothing
            Me.cmb3b.DataSource = Nothing
            cmb3a.DisplayMember = comboField3
            cmb3b.DisplayMember = comboField3
            cmb3a.ValueMember = comboField3
            cmb3b.ValueMember = comboField3
            cmb3a.DataSource = dt3
            cmb3b.DataSource = dt3
            dAdapter.Dispose()
            Application.DoEvents()
        End If
        ' Each pair is either fully enabled or fully disabled. PrvPrnReport reads a pair only when
        ' its flag is True.
        If blnClientsVisible = True Then
            Me.ChkActiveClients.Enabled = True
            Me.ChkInActiveClients.Enabled = True
        Else
            Me.ChkActiveClients.Enabled = False
            Me.ChkInActiveClients.Enabled = False
        End If

        If blnProjectsVisible = True Then
            Me.ChkActiveProjects.Enabled = True
            Me.ChkInActiveProjects.Enabled = True
        Else
            Me.ChkActiveProjects.Enabled = False
            Me.ChkInActiveProjects.Enabled = False
        End If

        If blnBillableVisible = True Then
            Me.chkBillable.Enabled = True
            Me.chkNonBillable.Enabled = True
        Else
            Me.chkBillable.Enabled = False
            Me.chkNonBillable.Enabled = False
        End If

        If blnBilledVisible = True Then
            Me.chkBilled.Enabled = True
            Me.chkUnBilled.Enabled = True
        Else
            Me.chkBilled.Enabled = False
            Me.chkUnBilled.Enabled = False
        End If

        If blnApprovedVisible = True Then
            Me.chkApproved.Enabled = True
            Me.chkUnApproved.Enabled = True
        Else
            Me.chkApproved.Enabled = False
            Me.chkUnApproved.Enabled = False
        End If

        If blnOTVisible = True Then
            Me.chkOT.Enabled = True
            Me.chkNonOT.Enabled = True
        Else
            Me.chkOT.Enabled = False
            Me.chkNonOT.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Picking "All" disables both combos of the pair. Their values stay in place but are ignored,
    ''' because PrvPrnReport only reads them when the From option is checked.
    ''' </summary>
    Private Sub opt1All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt1All.CheckedChanged
        If CBool(sender.Checked) = True Then
            Me.cmb1a.Enabled = False
            Me.cmb1b.Enabled = False
        End If
    End Sub

    Private Sub opt2All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt2All.CheckedChanged
        If CBool(sender.Checked) = True Then
            Me.cmb2a.Enabled = False
            Me.cmb2b.Enabled = False
        End If
    End Sub

    Private Sub opt3All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt3All.CheckedChanged
        If CBool(sender.Checked) = True Then
            Me.cmb3a.Enabled = False
            Me.cmb3b.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Picking "From" enables both combos so that a range can be chosen.
    ''' </summary>
    Private Sub Opt1From_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opt1From.CheckedChanged
        If CBool(sender.Checked) = True Then
            Me.cmb1a.Enabled = True
            Me.cmb1b.Enabled = True
        End If
    End Sub

    Private Sub Opt2From_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opt2From.CheckedChanged
        If CBool(sender.Checked) = True Then
            Me.cmb2a.Enabled = True
            Me.cmb2b.Enabled = True
        End If
    End Sub

    Private Sub Opt3From_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opt3From.CheckedChanged
        If CBool(sender.Checked) = True Then
            Me.cmb3a.Enabled = True
            Me.cmb3b.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Picking all dates disables the date boxes and selects the first row of the caption combo.
    ''' </summary>
    Private Sub Opt1AllDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opt1AllDate.CheckedChanged
        If CBool(sender.Checked) = True Then
            Me.cmbDate1a.Enabled = False
            Me.cmbDate1b.Enabled = False
            If cmbDate1.Rows.Count > 0 Then
                Me.cmbDate1.Rows(0).Selected = True
            End If
        End If
    End Sub

    Private Sub Opt2AllDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opt2AllDate.CheckedChanged
        If CBool(sender.Checked) = True Then
            Me.cmbDate2a.Enabled = False
            Me.cmbDate2b.Enabled = False
            If cmbDate2.Rows.Count > 0 Then
                Me.cmbDate2.Rows(0).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enables the from/to date boxes for a custom range.
    ''' </summary>
    Private Sub Opt1FromDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opt1FromDate.CheckedChanged
        If CBool(sender.Checked) = True Then
            Me.cmbDate1a.Enabled = True
            Me.cmbDate1b.Enabled = True
        End If
    End Sub

    Private Sub Opt2FromDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opt2FromDate.CheckedChanged
        If CBool(sender.Checked) = True Then
            Me.cmbDate2a.Enabled = True
            Me.cmbDate2b.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Builds the selection formula in Help2 from the dates, the lookup ranges and then the
    ''' checkbox pairs. It then runs the report as preview ("PV") or print ("PR"). Missing dates
    ''' show a warning and return before anything runs. ArgLen and the strParam arrays carry report
    ''' parameters only in the TnEDate case; otherwise ArgLen stays 0.
    ''' </summary>
    Private Sub PrvPrnReport(ByVal PrvPrn As String)
        Dim strParam1() As String, strParam2() As String
        Dim Help2 As String
        Cursor.Current = Cursors.WaitCursor
        Dim ArgLen As Short = 0
        Dim date1, date2 As String
        ' A date condition is added only when the pickers are enabled and the From option is
        ' checked, so "All" adds nothing.
        If dateVisible1 = True Then
            If Me.Opt1FromDate.Checked = True Then
                ' A single filled end is copied to the other. For example, a from date with an
                ' empty to date becomes a one-day range.
                If Me.cmbDate1a.Value = Nothing Then
                    Me.cmbDate1a.Value = Me.cmbDate1b.Value
                End If
                If Me.cmbDate1b.Value = Nothing Then
                    Me.cmbDate1b.Value = Me.cmbDate1a.Value
                End If
                ' This is reached only when both ends are empty, because any single value was
                ' copied above.
                If Me.cmbDate1a.Value = Nothing Or Me.cmbDate1b.Value = Nothing Then
                    MessageBox.Show("Please Enter Value In From/To Date Filters", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ' The value is formatted as the literal Date(yyyy,MM,dd) followed by a space,
                ' ready to be spliced into the range expression.
                date1 = "Date(" & Format(Me.cmbDate1a.Value, "yyyy,MM,dd") & ") "
                date2 = "Date(" & Format(Me.cmbDate1b.Value, "yyyy,MM,dd") & ") "
                If Help2 <> "" Then
                    Help2 = Help2 & " AND "
                End If
                ' AgingDate keeps invoiced rows (invoice number not '0') whose invoice date is on
                ' or before the from date and have no payment date. It also keeps invoiced rows
                ' paid before that date. The to date is not used.
                If dateField1 = "AgingDate" Then
                    Help2 &= "(({TransactionTable.TransactionInvNum}<>'0') AND "
                    Help2 = Help2 & "({TransactionTable.InvoiceDate} <=" & date1 & " AND IsNUll({Payment.PayDate})) "
                    Help2 &= "OR (({TransactionTable.TransactionInvNum}<>'0') AND "
                    Help2 = Help2 & "({Payment.PayDate} <" & date1 & "))) "
                ElseIf dateField1 = "TnEDate" Then
                    ' TnEDate adds no formula text. Instead it passes the two dates as the report
                    ' parameters periodfrom and periodto, with ArgLen = 2.
                    strParam1 = New String(1) {}
                    strParam2 = New String(1) {}
                    strParam1(0) = "periodfrom"
                    strParam1(1) = "periodto"
                    strParam2(0) = date1
                    strParam2(1) = date2
                    ArgLen = 2
                ElseIf dateField1 = "TEELDate" Then
                    ' TEELDate matches rows whose time-entry date or expense-log date falls in the
                    ' range. Either table's date is enough.
                    Help2 = Help2 & "({TimeEntry.TEDate} IN  " & date1 & " TO " & date2 & ") or ({ExpenseLog.ELDate} IN  " & date1 & " TO " & date2 & ")"
                Else
                    ' Any other field becomes "({field} IN Date(...) TO Date(...) )", an inclusive
                    ' range.
                    Help2 = Help2 & "({" & dateField1 & "} IN  " & date1 & " TO " & date2 & ")"
                End If
            End If
        End If
        If dateVisible2 = True Then
            If Me.Opt2FromDate.Checked = True Then
                If Me.cmbDate2a.Value = Nothing Then
                    Me.cmbDate2a.Value = Me.cmbDate2b.Value
                End If
                If Me.cmbDate2b.Value = Nothing Then
                    Me.cmbDate2b.Value = Me.cmbDate2a.Value
                End If
                If Me.cmbDate2a.Value = Nothing Or Me.cmbDate2b.Value = Nothing Then
                    MessageBox.Show("Please Enter Value In From/To Date Filters", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ' Only the plain range form applies to the second date field, and it has no
                ' special field names.
                Dim da0 As String = " Date(" & Format(Me.cmbDate2a.Value, "yyyy,MM,dd") & ") "
                Dim db0 As String = " Date(" & Format(Me.cmbDate2b.Value, "yyyy,MM,dd") & ") "
                If Help2 <> "" Then
                    Help2 = Help2 & " AND "
                End If
                Help2 = Help2 & "({" & dateField2 & "} IN " & da0 & " TO " & db0 & ")"
            End If
        End If
        If filterVisible1 = True Then
            If Me.Opt1From.Checked = True Then
                If Help2 <> "" Then
                    Help2 = Help2 & " AND "
                End If
                ' Single quotes in the combo values are doubled so they stay inside the quoted
                ' literal. For example, A'B becomes 'A''B'. An empty combo yields the literal ''.
                Help2 = Help2 & "(" & "{" & filterField1 & "} IN '" & CStr(Me.cmb1a.Value & "").Replace("'", "''") & "' TO '" & CStr(Me.cmb1b.Value & "").Replace("'", "''") & "'" & ")"
            End If
        End If
        If filterVisible2 = True Then
            If Me.Opt2From.Checked = True Then
                If Help2 <> "" Then
                    Help2 = Help2 & " AND "
                End If
                Help2 = Help2 & "(" & "{" & filterField2 & "} IN '" & CStr(Me.cmb2a.Value & "").Replace("'", "''") & "' TO '" & CStr(Me.cmb2b.Value & "").Replace("'", "''") & "'" & ")"
            End If
        End If
        If filterVisible3 = True Then
            If Me.Opt3From.Checked = True Then
                If Help2 <> "" Then
                    Help2 = Help2 & " AND "
                End If
                Help2 = Help2 & "(" & "{" & filterField3 & "} IN '" & CStr(Me.cmb3a.Value & "").Replace("'", "''") & "' TO '" & CStr(Me.cmb3b.Value & "").Replace("'", "''") & "'" & ")"
            End If
        End If
        ' Names containing FirstNotice.doc go to the Word merge with only the date and lookup
        ' conditions built so far. The checkbox pairs are skipped. IndexOf > 0 means the name must
        ' not start at position 0.
        If fs_ReportName.IndexOf("FirstNotice.doc") > 0 Then
            gp_MergeWordReport("FirstNotice.doc", Help2)
        Else
            If blnClientsVisible = True Then
                ' Both boxes checked and both unchecked mean the same thing: no restriction. A
                ' clause is added only when exactly one box is checked, and its state decides
                ' ACTIVE or INACTIVE.
                If (Me.ChkActiveClients.CheckState = CheckState.Checked And Me.ChkInActiveClients.CheckState = CheckState.Checked) Or (Me.ChkActiveClients.CheckState = CheckState.Unchecked And Me.ChkInActiveClients.CheckState = CheckState.Unchecked) Then
                Else
                    If Help2 <> "" Then
                        Help2 = Help2 & " AND "
                    End If
                    If (Me.ChkActiveClients.CheckState = CheckState.Checked) Then
                        Help2 = Help2 & "(ucase({Client.Status})='ACTIVE')"
                    Else
                        Help2 = Help2 & "(ucase({Client.Status})='INACTIVE')"
                    End If
                End If
            End If
            If blnProjectsVisible = True Then
                ' Uses the same one-box-only rule as clients, tested against the upper-cased
                ' project status.
                If (Me.ChkActiveProjects.CheckState = CheckState.Checked And Me.ChkInActiveProjects.CheckState = CheckState.Checked) Or (Me.ChkActiveProjects.CheckState = CheckState.Unchecked And Me.ChkInActiveProjects.CheckState = CheckState.Unchecked) Then
                Else
                    If Help2 <> "" Then
                        Help2 = Help2 & " AND "
                    End If

                    If (Me.ChkActiveProjects.CheckState = CheckState.Checked) Then
                        Help2 = Help2 & "(ucase({Project.ProjectStatus})='ACTIVE')"
                    Else
                        Help2 = Help2 & "(ucase({Project.ProjectStatus})='INACTIVE')"
                    End If
                End If
            End If
            If blnBillableVisible = True Then
                ' The checked box chooses -1 (billable) or 0 (non-billable). strBillable chooses
                ' the table. For example, "te" with Billable checked adds ({TimeEntry.TEBill}=-1).
                ' BO tests both the time and expense tables.
                If (Me.chkBillable.CheckState = CheckState.Checked And Me.chkNonBillable.CheckState = CheckState.Checked) Or (Me.chkBillable.CheckState = CheckState.Unchecked And Me.chkNonBillable.CheckState = CheckState.Unchecked) Then
                Else
                    If Help2 <> "" Then
                        Help2 = Help2 & " AND "
                    End If
                    If (Me.chkBillable.CheckState = CheckState.Checked) Then
                        Select Case strBillable.ToUpper
                            Case "TE"
                                Help2 = Help2 & "({TimeEntry.TEBill}=-1)"
                            Case "EL"
                                Help2 = Help2 & "({ExpenseLog.ELBillable}=-1)"
                            Case "EX"
                                Help2 = Help2 & "({Expense.ExpBillable}=-1)"
                            Case "TX"
                                Help2 = Help2 & "({TimeExpense.TEBill}=-1)"
                            Case "BO"
                                Help2 = Help2 & "({TimeEntry.TEBill}=-1) AND ({ExpenseLog.ELBillable}=-1)"
                            Case "ACT"
                                Help2 = Help2 & "({Activity.ActivityBillable}=-1)"
                        End Select
                    Else
                        Select Case strBillable.ToUpper
                            Case "TE"
                                Help2 = Help2 & "({TimeEntry.TEBill}=0)"
                            Case "EL"
                                Help2 = Help2 & "({ExpenseLog.ELBillable}=0)"
                            Case "EX"
                                Help2 = Help2 & "({Expense.ExpBillable}=0)"
                            Case "TX"
                                Help2 = Help2 & "({TimeExpense.TEBill}=0)"
                            Case "BO"
                                Help2 = Help2 & "({TimeEntry.TEBill}=0) AND ({ExpenseLog.ELBillable}=0)"
                            Case "ACT"
                                Help2 = Help2 & "({Activity.ActivityBillable}=0)"

                        End Select
                    End If
                End If
            End If
            If blnBilledVisible = True Then
                ' Billed means a status of 'P'. There is no EX or ACT code here, unlike the
                ' billable block.
                If (Me.chkBilled.CheckState = CheckState.Checked And Me.chkUnBilled.CheckState = CheckState.Checked) Or (Me.chkBilled.CheckState = CheckState.Unchecked And Me.chkUnBilled.CheckState = CheckState.Unchecked) Then
                Else
                    If Help2 <> "" Then
                        Help2 = Help2 & " AND "
                    End If

                    If (Me.chkBilled.CheckState = CheckState.Checked) Then
                        Select Case strBilled.ToUpper
                            Case "TE"
                                Help2 = Help2 & "({TimeEntry.TEBillStatus}='P')"
                            Case "EL"
                                Help2 = Help2 & "({ExpenseLog.ELBilled}='P')"
                            Case "TX"
                                Help2 = Help2 & "({TimeExpense.TEBillStatus}='P')"
                            Case "BO"
                                Help2 = Help2 & "({TimeEntry.TEBillStatus}='P') AND ({ExpenseLog.ELBilled}='P')"
                        End Select
                    Else
                        Select Case strBilled.ToUpper
                            Case "TE"
                                ' Unbilled also matches a null status as well as 'N', so rows that
                                ' were never given a status count as unbilled.
                                Help2 = Help2 & "(ISNULL({TimeEntry.TEBillStatus}) OR {TimeEntry.TEBillStatus}='N')"
                            Case "EL"

                                Help2 = Help2 & "(ISNULL({ExpenseLog.ELBilled}) OR {ExpenseLog.ELBilled}='N')"
                            Case "TX"
                                Help2 = Help2 & "(ISNULL({TimeExpense.TEBillStatus}) OR {TimeExpense.TEBillStatus}='N')"
                            Case "BO"
                                Help2 = Help2 & "(ISNULL({TimeEntry.TEBillStatus}) OR {TimeEntry.TEBillStatus}='N') AND (ISNULL({ExpenseLog.ELBilled}) OR {ExpenseLog.ELBilled}='N')"
                        End Select
                    End If
                End If
            End If
            If blnApprovedVisible = True Then
                ' Approval is read from the posted flag, -1 or 0, of the table that strApproved
                ' selects.
                If (Me.chkApproved.CheckState = CheckState.Checked And Me.chkUnApproved.CheckState = CheckState.Checked) Or (Me.chkApproved.CheckState = CheckState.Unchecked And Me.chkUnApproved.CheckState = CheckState.Unchecked) Then
                Else
                    If Help2 <> "" Then
                        Help2 = Help2 & " AND "
                    End If
                    If (Me.chkApproved.CheckState = CheckState.Checked) Then
                        Select Case strApproved.ToUpper
                            Case "TE"
                                Help2 = Help2 & "({TimeEntry.TEPosted}=-1)"
                            Case "EL"
                                Help2 = Help2 & "({ExpenseLog.ELPosted}=-1)"
                            Case "BO"
                                Help2 = Help2 & "({TimeEntry.TEPosted}=-1) AND ({ExpenseLog.ELPosted}=-1)"
                            Case "TX"
                                Help2 = Help2 & "({TimeExpense.TEPosted}=-1)"
                        End Select
                    Else
                        Select Case strApproved.ToUpper
                            Case "TE"
                                Help2 = Help2 & "({TimeEntry.TEPosted}=0)"
                            Case "EL"
                                Help2 = Help2 & "({ExpenseLog.ELPosted}=0)"
                            Case "BO"
                                Help2 = Help2 & "({TimeEntry.TEPosted}=0) AND ({ExpenseLog.ELPosted}=0)"
                            Case "TX"
                                Help2 = Help2 & "({TimeExpense.TEPosted}=0)"
                        End Select
                    End If
                End If
            End If
            If blnOTVisible = True Then
                ' Overtime is read from the TEOT flag, and only the TE and TX codes are handled.
                If (Me.chkOT.CheckState = CheckState.Checked And Me.chkNonOT.CheckState = CheckState.Checked) Or (Me.chkOT.CheckState = CheckState.Unchecked And Me.chkNonOT.CheckState = CheckState.Unchecked) Then
                Else
                    If Help2 <> "" Then
                        Help2 = Help2 & " AND "
                    End If
                    If (Me.chkOT.CheckState = CheckState.Checked) Then
                        Select Case strOT.ToUpper
                            Case "TE"
                                Help2 = Help2 & "({TimeEntry.TEOT}=-1)"
                            Case "TX"
                                Help2 = Help2 & "({TimeExpense.TEOT}=-1)"
                        End Select
                    Else
                        Select Case strOT.ToUpper
                            Case "TE"
                                Help2 = Help2 & "({TimeEntry.TEOT}=0)"
                            Case "TX"
                                Help2 = Help2 & "({TimeExpense.TEOT}=0)"
                        End Select
                    End If
                End If
            End If
            ' The archive path hands the archive connection string to gp_PrintReport. The normal
            ' path calls gp_PrintReportNET with an empty connection string.
            Try
                If Me.chkUseArchiveFile.CheckState = CheckState.Checked Then
                    gp_PrintReport(PrvPrn.ToUpper, fs_ReportName, Help2, ArgLen, strParam1, strParam2, "", True, fs_connectstring2, False)
                Else
                    gp_PrintReportNET(PrvPrn.ToUpper, fs_ReportName, Help2, ArgLen, strParam1, strParam2, "", True, "", False)
                End If
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, True)
            Finally
                Cursor.Current = Cursors.Default
                Help2 = ""
            End Try
        End If
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets each cleanup step run even if an earlier one fails, such as an
    ''' already-broken archive connection or a missing toolbar.
    ''' </summary>
    Private Sub frmRptFilter_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.DoEvents()
        On Error Resume Next
        If Not (cnAR3 Is Nothing) Then
            If cnAR3.State = ConnectionState.Open Then
                cnAR3.Close()
            End If
        End If

        ' The form position and toolbar dock are saved per form name and read back in Load and
        ' subInitializeForm.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Me.TB.Toolbars(0).DockedPosition)
        ' Closes the usage tracking that Load started under the same form name.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

    End Sub

    ''' <summary>
    ''' Opens help topic 220 for this form. Errors are passed to the global handler instead of
    ''' escaping.
    ''' </summary>
    Private Sub cmdHelp_Click()
        Try
            gp_ShowHelp(220, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets loading continue when the archive database cannot be opened. The
    ''' error number is then checked to decide whether the archive checkbox can be used.
    ''' </summary>
    Private Sub frmRptFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next
        ' Restores the saved position, falling back to 0,0 when no setting exists.
        Me.Top = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")
        Me.Left = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")

        gp_SetColorScheme(cmb1a, False, False, True, True, 10, 0)
        gp_SetColorScheme(cmb2a, False, False, True, True, 10, 0)
        gp_SetColorScheme(cmb3a, False, False, True, True, 10, 0)
        gp_SetColorScheme(cmb1b, False, False, True, True, 10, 0)
        gp_SetColorScheme(cmb2b, False, False, True, True, 10, 0)
        gp_SetColorScheme(cmb3b, False, False, True, True, 10, 0)
        ' Indexes 0 to 4 are the "All ..." captions that fp_formActivate hides or shows. The rest
        ' are named ranges that gp_selStaticDate turns into from/to dates.
        Dim rowList As String() = New String(13) {"All Dates", "All Invoice Dates", "All Transaction Dates", "All Start Dates", "All Time and Expense Dates", "Today's Date", "This Week to Date", "This Month to Date", "This Quarter to Date", "This Year to Date", "Last Week", "Last Month", "Last Quarter", "Last Year"}
        With cmbDate1
            .DataSource = rowList
            .Rows(0).Selected = True
        End With
        With cmbDate2
            .DataSource = rowList
            .Rows(0).Selected = True
        End With

        ' The archive connection string is derived from the live one. For a file-based provider,
        ' "x.mdb" becomes "x.ar9" and the password part is replaced. For SQL, a catalog "Acct"
        ' becomes "AcctARK".
        If gs_DataProvider <> "SQL" Then
            fs_connectstring2 = gs_ConnectString.Replace(".mdb", ".ar9")

            fs_connectstring2 = fs_connectstring2.Replace("Password=" & gs_DBPwd, "Password=ARCHIVE_DB_PASSWORD")
        Else
            fs_connectstring2 = gs_ConnectString.Replace(gs_InitialCatalog, gs_InitialCatalog & "ARK")
        End If
        cnAR3 = New OleDbConnection(fs_connectstring2)
        If cnAR3.State = ConnectionState.Closed Then
            cnAR3.Open()
        End If
        ' Err still holds any failure from the statements above, including the Open call. An error
        ' number of 5 disables archive reporting; any other value leaves it enabled.
        If Err.Number() = 5 Then
            Me.chkUseArchiveFile.Enabled = False
        Else
            Me.chkUseArchiveFile.Enabled = True
        End If
        ' Checks for pending messages for the current user for the report-running action.
        Call gp_CheckForMessages(gs_UserID, frmMessage.myMessageActionType.RUNS_REPORTS)

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

        ' Tag identifies the form with the text "Report Filters".
        Me.Tag = "Report Filters"
    End Sub

    ''' <summary>
    ''' Re-runs the whole setup so the lookup combos are refilled from the database the checkbox now
    ''' points to.
    ''' </summary>
    Private Sub chkUseArchiveFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseArchiveFile.Click
        fp_formActivate()
    End Sub

    ''' <summary>
    ''' The caption combo shows a single column. Hiding its header and widening the column to the
    ''' control width makes it look like a plain dropdown.
    ''' </summary>
    Private Sub cmbDate1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbDate1.InitializeLayout
        Try
            gp_SetColorScheme(Me.cmbDate1, False, False, True, True, 10, 0)
            With cmbDate1.DisplayLayout.Bands(0)
                ' To suppress display of headers
                .ColHeadersVisible = False
                ' To set the column width to grid width
                .Columns(0).Width = Me.cmbDate1.Width
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbDate2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbDate2.InitializeLayout
        Try
            gp_SetColorScheme(Me.cmbDate2, False, False, True, True, 10, 0)
            With cmbDate2.DisplayLayout.Bands(0)
                ' To suppress display of headers
                .ColHeadersVisible = False
                ' To set the column width to grid width
                .Columns(0).Width = Me.cmbDate2.Width
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One handler styles all six lookup combos. Styling errors are swallowed so a layout problem
    ''' cannot block binding.
    ''' </summary>
    Private Sub cmb1a_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmb1a.InitializeLayout, cmb2a.InitializeLayout, cmb3a.InitializeLayout, cmb1b.InitializeLayout, cmb2b.InitializeLayout, cmb3b.InitializeLayout
        Try
            gp_SetColorScheme(sender, False, False, False, False, 10, 0)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Each lookup combo sends its key events to gp_ddkeyup along with its own control.
    ''' </summary>
    Private Sub cmb1a_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb1a.KeyDown
        gp_ddkeyup(e, cmb1a, True)
    End Sub

    Private Sub cmb1b_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb1b.KeyDown
        gp_ddkeyup(e, cmb1b, True)
    End Sub

    Private Sub cmb2a_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb2a.KeyDown
        gp_ddkeyup(e, cmb2a, True)
    End Sub

    Private Sub cmb2b_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb2b.KeyDown
        gp_ddkeyup(e, cmb2b, True)
    End Sub

    Private Sub cmb3a_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb3a.KeyDown
        gp_ddkeyup(e, cmb3a, True)
    End Sub

    Private Sub cmb3b_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb3b.KeyDown
        gp_ddkeyup(e, cmb3b, True)
    End Sub
    ''' <summary>
    ''' When the user enters an empty "to" combo, it is pre-filled with the "from" selection, so a
    ''' single-value range needs only one pick.
    ''' </summary>
    Private Sub cmb1b_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb1b.Enter
        On Error Resume Next
        If cmb1b.Text = "" Then
            cmb1b.Text = cmb1a.Text
            If cmb1a.Text <> "" Then
                cmb1b.Value = cmb1a.Value
            End If

        End If
    End Sub

    Private Sub cmb2b_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb2b.Enter
        On Error Resume Next
        If cmb2b.Text = "" Then
            cmb2b.Text = cmb2a.Text
            If cmb2a.Text <> "" Then
                cmb2b.Value = cmb2a.Value
            End If

        End If
    End Sub

    Private Sub cmb3b_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb3b.Enter
        On Error Resume Next
        If cmb3b.Text = "" Then
            cmb3b.Text = cmb3a.Text
            If cmb3a.Text <> "" Then
                cmb3b.Value = cmb3a.Value
            End If

        End If
    End Sub

    ''' <summary>
    ''' Converts the chosen caption into a from/to date pair through gp_selStaticDate, then selects
    ''' the matching radio option.
    ''' </summary>
    Private Sub cmbDate1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDate1.TextChanged
        On Error Resume Next
        Dim dateFrom, dateTo As Date
        gp_selStaticDate(Me.cmbDate1.Text, dateFrom, dateTo)
        Me.cmbDate1a.Value = dateFrom
        Me.cmbDate1b.Value = dateTo
        ' The five "All ..." captions clear both date boxes and select the all-dates option.
        ' PrvPrnReport therefore adds no date condition for them.
        If Me.cmbDate1.Text = "All Dates" Or Me.cmbDate1.Text = "All Invoice Dates" Or Me.cmbDate1.Text = "All Transaction Dates" Or Me.cmbDate1.Text = "All Start Dates" Or Me.cmbDate1.Text = "All Time and Expense Dates" Then
            Me.Opt1AllDate.Checked = True
            Me.cmbDate1a.Value = Nothing
            Me.cmbDate1b.Value = Nothing
        Else
            ' Any named range, such as "Last Month", turns on the custom-range option, keeping the
            ' dates just filled in.
            Me.Opt1FromDate.Checked = True
        End If
    End Sub

    Private Sub cmbDate2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDate2.TextChanged
        On Error Resume Next
        Dim dateFrom, dateTo As Date
        gp_selStaticDate(Me.cmbDate2.Text, dateFrom, dateTo)
        Me.cmbDate2a.Value = dateFrom
        Me.cmbDate2b.Value = dateTo
        If Me.cmbDate2.Text = "All Dates" Or Me.cmbDate2.Text = "All Invoice Dates" Or Me.cmbDate2.Text = "All Transaction Dates" Or Me.cmbDate2.Text = "All Start Dates" Or Me.cmbDate2.Text = "All Time and Expense Dates" Then
            Me.Opt2AllDate.Checked = True
            Me.cmbDate2a.Value = Nothing
            Me.cmbDate2b.Value = Nothing
        Else
            Me.Opt2FromDate.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Preview runs PrvPrnReport in "PV" mode, which validates the filters and builds the formula.
    ''' </summary>
    Private Sub btnPreview_Click()
        Call PrvPrnReport("PV")
    End Sub

    ''' <summary>
    ''' Shows the shared print dialog before printing. Cancelling leaves through Exit Sub; Finally
    ''' still resets the cursor and no report is produced.
    ''' </summary>
    Private Sub btnPrint_Click()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim defaultPrinter As String
            With frmMain.DefInstance.PrtDialog
                .AllowPrintToFile = True
                .AllowSelection = True
                .AllowSomePages = True
                .PrinterSettings = New System.Drawing.Printing.PrinterSettings
                defaultPrinter = .PrinterSettings.PrinterName()

                'default printrange is all, we do not allow all for reports
                .PrinterSettings.PrintRange = Printing.PrintRange.SomePages

                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    Application.DoEvents()
                    ' When the dialog's settings match the defaults, with one copy on the default
                    ' printer, nothing is overridden. Any change sets gb_UserPrinter and copies
                    ' the dialog settings to the main form's printer object.
                    If frmMain.DefInstance.PrtDialog.PrinterSettings.Copies = 1 And frmMain.DefInstance.PrtDialog.PrinterSettings.PrinterName = defaultPrinter Then
                    Else
                        gb_UserPrinter = True
                        With frmMain.DefInstance.BillQuickPrinter
                            .PrinterSettings = frmMain.DefInstance.PrtDialog.PrinterSettings
                            .PrinterSettings.Copies = frmMain.DefInstance.PrtDialog.PrinterSettings.Copies
                        End With
                    End If
                Else
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try

        ' Reached after an OK from the dialog, or after a handled exception in the dialog code.
        Call PrvPrnReport("PR")

    End Sub
    ''' <summary>
    ''' Toolbar buttons are routed by key to the same routines used by direct calls.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kHelp"
                Call cmdHelp_Click()
            Case "kPrint"
                Call btnPrint_Click()
            Case "kPreview"
                Call btnPreview_Click()
            Case "kCancel"
                Call cmdCancel_Click()
        End Select
    End Sub

    ''' <summary>
    ''' Pressing Enter anywhere on the form runs a preview.
    ''' </summary>
    Private Sub frmRptFilter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Return) Then
            Call btnPreview_Click()
        End If
    End Sub

    ''' <summary>
    ''' Runs from the constructor before Load. It marks the form loaded, makes it an MDI child of
    ''' the main form, attaches the reports context menu and restores the toolbar dock.
    ''' </summary>
    Private Sub subInitializeForm()

        isLoaded = True
        Me.MdiParent = frmMain.DefInstance
        frmMain.DefInstance.MainMenu.SetContextMenuUltra(Me, "mnuReports")

        ' A stored dock value of "1" moves the toolbar to the bottom. Any other value keeps the
        ' designer position.
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            Me.TB.Toolbars(0).DockedPosition = DockedPosition.Bottom
        End If
    End Sub

    ''' <summary>
    ''' Opens the help menu just below the link label.
    ''' </summary>
    Private Sub llblHowDoI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles llblHowDoI.MouseDown
        Me.cmnuHowDoI.Show(Me.llblHowDoI, New Point(3, 15))

    End Sub

    ''' <summary>
    ''' Maps the clicked menu text to a help index. Text that matches neither case leaves the index
    ''' at 0.
    ''' </summary>
    Private Sub mnuHowDoI1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHowDoI1.Click, mnuHowDoI2.Click
        Dim helpIndex As Short = 0, strMenu As String

        strMenu = CType(sender, System.Windows.Forms.MenuItem).Text

        Select Case strMenu

            Case "Use Calendars"
                helpIndex = 284

            Case "Apply Report Filters"
                helpIndex = 220

        End Select

        Try
            gp_ShowHelp(helpIndex, Me)
        Catch ex As Exception
            'ignore error
        End Try

    End Sub

    ''' <summary>
    ''' Clears all twelve checkbox filters. Every pair then starts with both boxes unchecked, which
    ''' PrvPrnReport treats as no restriction.
    ''' </summary>
    Friend Sub fp_ResetCheckBoxes()
        chkOT.Checked = False
        chkNonOT.Checked = False
        ChkActiveClients.Checked = False
        ChkInActiveClients.Checked = False
        ChkActiveProjects.Checked = False
        ChkInActiveProjects.Checked = False
        chkBillable.Checked = False
        chkNonBillable.Checked = False
        chkBilled.Checked = False
        chkUnBilled.Checked = False
        chkApproved.Checked = False
        chkUnApproved.Checked = False
    End Sub

End Class
