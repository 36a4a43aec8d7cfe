' Loads the payment form's lookup data from the database and sets up the form from saved registry
' settings. fp_InitializeForm drives setup: it reads the client and project filter checkboxes and
' calls fp_FillDropDowns, which fills the Payment, Project and Client tables of f_dsCombos and
' copies the payments into f_PayComboTable. It then calls fp_FillInvoices for the Invoice table
' and binds the combos and grid. Query pieces are kept in the form-level arrays fs_Select,
' fs_From, fs_Where and fs_Orderby, with index 1 for clients, 2 for payments and 3 for projects,
' so later queries can reuse them. When no projects exist, fp_FillDropDowns sets _NoRecords and
' throws CustomException, which closes the form and makes DefInstance return Nothing.
Imports System.data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates the form lazily when none exists or the cached one is disposed, with
    ''' m_InitializingDefInstance True only while the constructor runs. Callers must handle a
    ''' Nothing result, which happens whenever _NoRecords is set.
    ''' </summary>
    Public Shared Property DefInstance() As frmPayment
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmPayment()
                m_InitializingDefInstance = False
            End If
            ' When _NoRecords is set, the cached instance is discarded, so the next access builds
            ' a fresh form instead of reusing the closed one.
            If _NoRecords Then
                m_vb6FormDefInstance = Nothing
                Return m_vb6FormDefInstance
            Else
                Return m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal value As frmPayment)
            m_vb6FormDefInstance = value
        End Set
    End Property

    ''' <summary>
    ''' The order of steps matters: the checkboxes are restored from the registry before
    ''' fp_FillDropDowns because they decide the Active filters in the client and project queries.
    ''' The Invoice table must be filled before cmbInv is bound to its view.
    ''' </summary>
    Private Sub fp_InitializeForm()
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Constraint checking on f_dsCombos is turned off so the fills below can load their
            ' rows without the DataSet checking its constraints.
            f_dsCombos.EnforceConstraints = False
            Try
                fp_SetPaymentSecurity()
                fp_CreatePayComboStruc()
                ' The stored values go through CInt and then CBool, so "0" unchecks the box and
                ' any other integer checks it. A non-numeric value throws and ends setup in the
                ' outer handler.
                chkClient.Checked = CBool(CInt(gf_GetRegSetting("BQ90", Me.Name, "ClientStatus", 0)))
                chkProject.Checked = CBool(CInt(gf_GetRegSetting("BQ90", Me.Name, "ProjectStatus", 0)))
                fp_FillDropDowns()
            Catch ex As CustomException
                Close()
                Exit Sub
            End Try
            Application.DoEvents()
            ' A stored State of "2", the numeric value of FormWindowState.Maximized, maximizes the
            ' form. Otherwise the saved bounds are restored, defaulting to 712 by 502 at 0,0.
            If gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                SetBounds(CInt(gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), _
                          CInt(gf_GetRegSetting("BQ90", Me.Name, "Width", "712")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Height", "502")))
            Else
                Me.WindowState = FormWindowState.Maximized
            End If
            Application.DoEvents()
            gp_GetPreferences(Me.Name, gridP, gridP.DisplayLayout.Bands(0).Columns.Count - 1, False, False)
            ' This runs before cmbInv is bound, because the Invoice table and its RowFilter exist
            ' only after the fill.
            fp_FillInvoices()
            Application.DoEvents()
            cmbPay.DataSource = f_PayComboTable
            cmbPay.DisplayMember = "PaymentID"
            cmbPay.ValueMember = "PayID"
            cmbClient.DataSource = f_dsCombos.Tables("Client")
            cmbClient.ValueMember = "ClientID"
            ' The old binding is cleared before cmbInv is bound to the refreshed invoice view.
            cmbInv.DataSource = Nothing
            cmbInv.DataSource = f_dsCombos.Tables("Invoice").DefaultView
            Application.DoEvents()
            Me.fp_EDPymtPanel("D")

            Me.fs_LastProjID = ""
            cmbViewBy.Text = gs_Client_CusLabels(0)
            ' The literal words "Client" and "Project" in these captions are swapped for the
            ' custom labels.
            lblCR.Text = lblCR.Text.Replace(("Client"), gs_Client_CusLabels(0))
            lblPR.Text = lblPR.Text.Replace(("Project"), gs_Project_CusLabels(0))
            fp_FillUnboundCombos()
            fp_SetMaxLength()
            Call FillTable()
            ' Bound at once, so the grid has its columns when the form loads even before a client is chosen.
            gridP.DataSource = f_PaymenTable
            ' The last client and view mode are restored. cmbViewBy falls back to "Client" only
            ' when nothing is stored, overriding the custom label set earlier.
            cmbClient.Text = CStr(gf_GetRegSetting("BQ90", Me.Name, "CMBCLIENT", ""))
            cmbViewBy.Text = CStr(gf_GetRegSetting("BQ90", Me.Name, "CMBVIEWBY", "Client"))
            CType(TB.Tools.Item("kBestFit"), StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "BF", "False"))
            CType(TB.Tools.Item("kAutoFit"), StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "AFC", "True"))
            Cursor.Current = Cursors.Default
            Label2.Text = gs_Client_CusLabels(0) & " ID"
            Label3.Text = gs_Project_CusLabels(0) & " ID"
            lblPN.Text = gs_Project_CusLabels(0) & " Name"
            Label11.Text = gs_Client_CusLabels(0) & " Notes"
            ' The view mode picks which combo is active. For example, with a client label of
            ' "Customer", a saved view of "Customer" takes the first branch, while "Invoice"
            ' matches only that exact text.
            Select Case cmbViewBy.Text.Trim
                Case gs_Client_CusLabels(0)
                    Label2.Text = gs_Client_CusLabels(0) & " ID"
                    cmbClient.Enabled = True
                    cmbProj.Enabled = True
                    cmbInv.Enabled = False
                    cmbInv.SendToBack()
                    fp_viewByClients()
                Case gs_Project_CusLabels(0)
                    cmbInv.Enabled = False
                    cmbClient.Enabled = False
                    cmbProj.Enabled = True
                    ' fb_SelfOnly limits projects to the user's own EmployeeID. Quotes in the user
                    ' ID are doubled so the value stays inside the SQL string literal.
                    If fb_SelfOnly Then
                        fs_Where(3) = " WHERE (Project.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') "
                    Else
                        fs_Where(3) = String.Empty
                    End If
                    fp_viewByProjects()
                Case "Invoice"
                    Label2.Text = "Invoice #"
                    cmbProj.Enabled = False
                    cmbClient.Enabled = False
                    cmbInv.Enabled = True
                    cmbClient.SendToBack()
            End Select
            ' Save and Delete follow the fbNew and fbDelete flags, and Cancel starts disabled.
            TB.Tools.Item("kSave").SharedProps.Enabled = fbNew
            TB.Tools.Item("kCancel").SharedProps.Enabled = False
            TB.Tools.Item("kDelete").SharedProps.Enabled = fbDelete
            TB.Tools.Item("kClientMemo").SharedProps.ToolTipText = "Show " & gs_Client_CusLabels(0) & " Memo"
            If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then TB.Toolbars.Item(0).DockedPosition = DockedPosition.Top
            ' _NoRecords is cleared only when setup completes without an exception.
            _NoRecords = False
        Catch ex As Exception
            ' Any other error goes to gp_ExceptionHandler, and the steps after the failing one do
            ' not run.
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Groups non-draft transactions by invoice number, summing the billed and applied amounts and
    ''' taking one ClientID for each invoice. Restricted users see only invoices on projects linked
    ''' to them in EmployeeControl with ControlType 1.
    ''' </summary>
    Private Sub fp_FillInvoices()
        Dim LocCmd As OleDbCommand = New OleDbCommand
        Dim strSQL As String
        Try
            ' The restriction applies unless fb_SkipEmployeeControl is set, the user is SUPERVISOR
            ' (in any letter case) or security is off.
            If Not fb_SkipEmployeeControl And gs_UserID.ToUpper <> "SUPERVISOR" And gb_SecurityOn Then
                strSQL = "SELECT TransactionInvNum, MAX(ClientID) AS clntID, SUM(TransactionInvBillAmt) AS AmtBilled, "
                strSQL += "SUM(TransactionPayAmtApplied) AS AmtApplied FROM TransactionTable "
                strSQL += "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 and EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') ec "
                strSQL += "ON TransactionTable.ProjectID = ec.ControlID "
                strSQL += "WHERE (isDraft IS NULL OR isDraft = 0) "
                strSQL += "GROUP BY TransactionInvNum;"
            Else
                strSQL = "SELECT TransactionInvNum, MAX(ClientID) AS clntID, SUM(TransactionInvBillAmt) AS AmtBilled, "
                strSQL += "SUM(TransactionPayAmtApplied) AS AmtApplied FROM TransactionTable WHERE (isDraft IS NULL OR isDraft = 0) "
                strSQL += "GROUP BY TransactionInvNum;"
            End If
            With LocCmd
                .Connection = cnGlobal
                .CommandText = strSQL
                ' CommandTimeout is in seconds, read from the registry with a default of 90.
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
            End With
            f_daPayment.SelectCommand = LocCmd
            ' The table is cleared first so a repeated call replaces the earlier rows instead of
            ' adding to them.
            If Not f_dsCombos.Tables("Invoice") Is Nothing Then f_dsCombos.Tables("Invoice").Clear()
            f_daPayment.Fill(f_dsCombos, "Invoice")
            ' Keeps only open invoices. An invoice billed 500 with 200 applied leaves 300 and is
            ' kept, one with 500 applied leaves 0 and is hidden, and one with nothing applied
            ' (NULL) is kept.
            f_dsCombos.Tables("Invoice").DefaultView.RowFilter = "(AmtApplied IS NULL) or (AmtBilled - AmtApplied > 0)"
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            LocCmd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs up to three queries through the shared f_ObjCmd: payments, then projects (only in some
    ''' cases), then clients. It also stores matching query pieces for the archive tables in the
    ''' Void arrays.
    ''' </summary>
    Private Sub fp_FillDropDowns()
        gp_cnGlobal(True)
        Dim drDataRow As DataRow
        With f_ObjCmd
            .CommandType = CommandType.Text
            .Connection = cnGlobal
            .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
        End With

        Dim i As Integer
        Dim strSQLQBpull, strRowSort As String
        ' Live rows are tagged IsVoid '0' and archive rows '1', and both selects list the same
        ' columns in the same order.
        strSQLQBpull = "SELECT '0' AS IsVoid,TransactionTable.TransactionInvNum, Payment.ClientID, Payment.PayDate, "
        strSQLQBpull = strSQLQBpull & "Payment.PayAmt, Payment.PayMethod, Payment.PayRef, Payment.PayMemo, "
        strSQLQBpull = strSQLQBpull & "Payment.PayRetainer, TransactionTable.ProjectID, Payment.PayID, TransactionTable.TransactionPayAmtApplied "
        fs_Select(2) = strSQLQBpull

        strSQLQBpull = "SELECT '1' AS IsVoid,TransactionArchive.TransactionInvNum, PaymentArchive.ClientID, PaymentArchive.PayDate, "
        strSQLQBpull = strSQLQBpull & "PaymentArchive.PayAmt, PaymentArchive.PayMethod, PaymentArchive.PayRef, PaymentArchive.PayMemo, "
        strSQLQBpull = strSQLQBpull & "PaymentArchive.PayRetainer, TransactionArchive.ProjectID, PaymentArchive.PayID, TransactionArchive.TransactionPayAmtApplied "
        fs_SelectVoid(2) = strSQLQBpull

        strSQLQBpull = "FROM Payment INNER JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID "
        fs_From(2) = strSQLQBpull
        strSQLQBpull = "FROM PaymentArchive INNER JOIN TransactionArchive ON PaymentArchive.PayID = TransactionArchive.PayID "
        fs_FromVoid(2) = strSQLQBpull

        ' The WHERE clauses are set only when empty, so an earlier filter survives. The default
        ' ClientID IS NULL lists only payments with no client.
        If fs_Where(2) = "" Then fs_Where(2) = "WHERE Payment.ClientID IS NULL "
        If fs_WhereVoid(2) = "" Then fs_WhereVoid(2) = "WHERE PaymentArchive.ClientID IS NULL "

        strRowSort = gf_GetRegSetting("BQ90", Me.Name, "rsPaySort", "0")
        ' Every sort setting gives PayDate DESC, so the newest payments come first.
        Select Case strRowSort
            Case "1"
                fs_Orderby(2) = "ORDER BY Payment.PayDate DESC"
                fs_OrderbyVoid(2) = "ORDER BY PaymentArchive.PayDate DESC"
            Case "2"
                fs_Orderby(2) = "ORDER BY Payment.PayDate DESC"
                fs_OrderbyVoid(2) = "ORDER BY PaymentArchive.PayDate DESC"
            Case Else
                fs_Orderby(2) = "ORDER BY Payment.PayDate DESC"
                fs_OrderbyVoid(2) = "ORDER BY PaymentArchive.PayDate DESC"
        End Select

        strSQLQBpull = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2) & ";"
        f_ObjCmd.CommandText = strSQLQBpull
        f_daPayment.SelectCommand = f_ObjCmd
        If Not f_dsCombos.Tables("Payment") Is Nothing Then f_dsCombos.Tables("Payment").Clear()
        ' Fill loads every row of the result.
        f_daPayment.Fill(f_dsCombos, "Payment")

        ' f_PayComboTable is rebuilt with PaymentID as a 1-based position, so the newest payment
        ' gets 1. Appending "" turns DBNull into an empty string, PayID is copied as it is, and
        ' PayRetainer is left unset when null.
        f_PayComboTable.Clear()
        With f_dsCombos.Tables("Payment")
            For i = 0 To .Rows.Count - 1
                drDataRow = f_PayComboTable.NewRow
                drDataRow("PaymentID") = (i + 1)
                drDataRow("ClientID") = .Rows(i)("ClientID") & ""
                drDataRow("PayID") = .Rows(i)("PayID")
                drDataRow("PayDate") = .Rows(i)("PayDate") & ""
                drDataRow("PayAmt") = .Rows(i)("PayAmt") & ""
                drDataRow("PayRef") = .Rows(i)("PayRef") & ""
                drDataRow("PayMethod") = .Rows(i)("PayMethod") & ""
                drDataRow("PayMemo") = .Rows(i)("PayMemo") & ""
                drDataRow("TransactionInvNum") = .Rows(i)("TransactionInvNum") & ""
                drDataRow("TransactionPayAmtApplied") = .Rows(i)("TransactionPayAmtApplied") & ""
                drDataRow("IsVoid") = .Rows(i)("IsVoid") & ""
                If Not IsDBNull(.Rows(i)("PayRetainer")) Then
                    drDataRow("PayRetainer") = .Rows(i)("PayRetainer") & ""
                End If
                f_PayComboTable.Rows.Add(drDataRow)
            Next
        End With

        'Get other tables
        If chkRetainer.CheckState <> CheckState.Checked And cmbProj.Text = Nothing Then

            fs_Select(3) = "SELECT ProjectID, ProjectCode, ProjectPhase, ClientID, ProjectName "
            If Not fb_SkipEmployeeControl And gs_UserID.ToUpper <> "SUPERVISOR" And gb_SecurityOn Then
                fs_From(3) = "FROM Project "
                fs_From(3) += "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 and EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') ec "
                fs_From(3) += "ON Project.ProjectID = ec.ControlID "
            Else
                fs_From(3) = "FROM Project "
            End If
            Select Case CStr(gf_GetRegSetting("BQ90", Me.Name, "rsProjectSort", "0"))
                Case "1" : fs_Orderby(3) = "ORDER BY ProjectID "
                Case "2" : fs_Orderby(3) = "ORDER BY ProjectName "
                Case Else : fs_Orderby(3) = "ORDER BY ProjectID "
            End Select
            ' With chkProject unchecked, all projects are listed, limited only by fb_SelfOnly.
            ' With it checked, the Active filter applies only in project view, and in other views
            ' fs_Where(3) keeps its earlier value.
            If Not chkProject.Checked Then
                If fb_SelfOnly Then
                    fs_Where(3) = " WHERE (Project.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') "
                Else
                    fs_Where(3) = ""
                End If
            Else
                If cmbViewBy.Text = gs_Project_CusLabels(0) Then
                    If fb_SelfOnly Then
                        ' The parentheses make the Active test and the employee test combine as
                        ' intended.
                        fs_Where(3) = " WHERE (ProjectStatus='Active' or ProjectStatus IS NULL) AND (Project.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') "
                    Else
                        fs_Where(3) = " WHERE ProjectStatus='Active' or ProjectStatus IS NULL "
                    End If
                End If
            End If

            strSQLQBpull = fs_Select(3) & fs_From(3) & fs_Where(3) & fs_Orderby(3) & ";"
            f_ObjCmd.CommandText = strSQLQBpull
            f_daProject.SelectCommand = f_ObjCmd
            If Not f_dsCombos.Tables("Project") Is Nothing Then f_dsCombos.Tables("Project").Clear()
            ' cmbProj is unbound during the fill and rebound afterwards.
            cmbProj.DataSource = Nothing
            f_daProject.Fill(f_dsCombos, "Project")
            cmbProj.DataSource = f_dsCombos.Tables("Project")
            Application.DoEvents()
            ' When no projects load and fi_AddNew is 0, ProjectStatus is reset to "0" so the next
            ' load runs the wider query. Setup is then aborted through _NoRecords and
            ' CustomException.
            If (f_dsCombos.Tables("Project").Rows.Count = 0 And fi_AddNew = 0) Then
                gf_SaveRegSetting("BQ90", Me.Name, "ProjectStatus", "0")
                MessageBox.Show("There are no " & gs_Project_CusLabels(0) & " in your data file. " & _
                                "Please add at least one " & gs_Project_CusLabels(0) & " prior to using Payments", _
                                "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _NoRecords = True
                Throw New CustomException()
            End If
        End If

        fs_Select(1) = "SELECT Client.* "
        ' Restricted users see only clients that own at least one project linked to them. DISTINCT
        ' stops a client from appearing once for each such project.
        If Not fb_SkipEmployeeControl And gs_UserID.ToUpper <> "SUPERVISOR" And gb_SecurityOn Then
            fs_From(1) = "FROM Client "
            fs_From(1) += "INNER JOIN "
            fs_From(1) += "(SELECT DISTINCT ClientID as cid FROM Project INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Project.ProjectID "
            fs_From(1) += "WHERE EmployeeControl.ControlType = 1 AND EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') ec "
            fs_From(1) += "ON Client.ClientID=ec.cid "
        Else
            fs_From(1) = "FROM Client "
        End If
        If Not chkClient.Checked Then
            fs_Where(1) = ""
        Else
            ' Clients with a NULL Status count as active.
            fs_Where(1) = " WHERE Status='Active' or Status IS NULL "
        End If

        strRowSort = gf_GetRegSetting("BQ90", Me.Name, "rsClientSort", "0")
        Select Case strRowSort
            Case "1"
                fs_Orderby(1) = "ORDER BY ClientID "
            Case "2"
                fs_Orderby(1) = "ORDER BY ClientCompany "
            Case Else
                fs_Orderby(1) = "ORDER BY ClientID "
        End Select

        strSQLQBpull = fs_Select(1) & fs_From(1) & fs_Where(1) & fs_Orderby(1) & ";"
        f_ObjCmd.CommandText = strSQLQBpull
        f_daClient.SelectCommand = f_ObjCmd
        If Not f_dsCombos.Tables("Client") Is Nothing Then f_dsCombos.Tables("Client").Clear()
        cmbClient.DataSource = Nothing
        f_daClient.Fill(f_dsCombos, "Client")
        cmbClient.DataSource = f_dsCombos.Tables("Client")
        Application.DoEvents()

        ' When no clients load, ClientStatus is reset to "0" so the next load shows all clients.
        ' Unlike the project case, setup continues.
        If (f_dsCombos.Tables("Client").Rows.Count = 0) Then
            gf_SaveRegSetting("BQ90", Me.Name, "ClientStatus", "0")
        End If
    End Sub
    ''' <summary>
    ''' Reloads cmbPay's rows for the client typed in cmbClient. Like fp_FillDropDowns, it loads
    ''' every matching row, but it leaves IsVoid unset.
    ''' </summary>
    Private Sub fp_FillPaymentCombo()
        Dim drDataRow As DataRow
        Dim i As Integer
        Dim strSQLQBpull, strRowSort As String
        strSQLQBpull = "SELECT TransactionTable.TransactionInvNum, Payment.ClientID, Payment.PayDate, "
        strSQLQBpull = strSQLQBpull & "Payment.PayAmt, Payment.PayMethod, Payment.PayRef, Payment.PayMemo, "
        strSQLQBpull = strSQLQBpull & "Payment.PayRetainer, TransactionTable.ProjectID, Payment.PayID, TransactionTable.TransactionPayAmtApplied "
        ' This overwrites fs_Select(2) with a select that has no IsVoid column, replacing the one
        ' fp_FillDropDowns stored.
        fs_Select(2) = strSQLQBpull
        strSQLQBpull = "FROM Payment INNER JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID "
        fs_From(2) = strSQLQBpull
        ' The client ID is taken from the combo text, trimmed and upper-cased, so " ab12 " becomes
        ' 'AB12'. Blank text matches payments with no client.
        If cmbClient.Text.Trim <> "" Then
            fs_Where(2) = "WHERE Payment.ClientID = '" & cmbClient.Text.Trim.ToUpper.Replace("'", "''") & "' "
        Else
            fs_Where(2) = "WHERE Payment.ClientID IS NULL "
        End If
        strRowSort = gf_GetRegSetting("BQ90", Me.Name, "rsPaySort", "0")
        Select Case strRowSort
            Case "1"
                fs_Orderby(2) = "ORDER BY PayDate DESC"
            Case "2"
                fs_Orderby(2) = "ORDER BY PayDate DESC"
            Case Else
                fs_Orderby(2) = "ORDER BY PayDate DESC"
        End Select
        ' f_ObjCmd must already have its connection and timeout from fp_FillDropDowns, because
        ' this method sets only its text.
        strSQLQBpull = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2) & ";"
        f_ObjCmd.CommandText = strSQLQBpull
        f_daPayment.SelectCommand = f_ObjCmd
        If Not f_dsCombos.Tables("Payment") Is Nothing Then f_dsCombos.Tables("Payment").Clear()
        f_daPayment.Fill(f_dsCombos, "Payment")
        f_PayComboTable.Clear()
        With f_dsCombos.Tables("Payment")
            ' The copy works as in fp_FillDropDowns: PaymentID is the 1-based position, DBNull
            ' becomes an empty string, and a null PayRetainer is left unset.
            For i = 0 To .Rows.Count - 1
                drDataRow = f_PayComboTable.NewRow
                drDataRow("PaymentID") = (i + 1)
                drDataRow("ClientID") = .Rows(i)("ClientID") & ""
                drDataRow("PayID") = .Rows(i)("PayID")
                drDataRow("PayDate") = .Rows(i)("PayDate") & ""
                drDataRow("PayAmt") = .Rows(i)("PayAmt") & ""
                drDataRow("PayRef") = .Rows(i)("PayRef") & ""
                drDataRow("PayMethod") = .Rows(i)("PayMethod") & ""
                drDataRow("PayMemo") = .Rows(i)("PayMemo") & ""
                drDataRow("TransactionInvNum") = .Rows(i)("TransactionInvNum") & ""
                drDataRow("TransactionPayAmtApplied") = .Rows(i)("TransactionPayAmtApplied") & ""
                If Not IsDBNull(.Rows(i)("PayRetainer")) Then
                    drDataRow("PayRetainer") = .Rows(i)("PayRetainer") & ""
                End If
                f_PayComboTable.Rows.Add(drDataRow)
            Next
        End With
    End Sub
End Class
