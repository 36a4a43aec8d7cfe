Imports System.Data.OleDb
''' <summary>
''' Retainer billing: bills a retainer to a client, or to one of its projects, as a row of
''' RetainerHistory, which the retainer history lists as billed and prints as a retainer invoice.
''' Opens on the project the calling screen left in gs_ProjectSelectedForRI.
''' </summary>
Partial Public Class frmRetainerBilling
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Get returns a form that is not disposed, creating a new one when none exists or the
    ''' last one was closed; m_InitializingDefInstance is true only while that constructor runs.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmRetainerBilling
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' True while code sets or binds the client combo, so cmbClient_SelectedIndexChanged does not
    ''' refill projects during those changes.
    ''' </summary>
    Private fb_Loading As Boolean

    Public Shared Property DefInstance() As frmRetainerBilling
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRetainerBilling()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmRetainerBilling)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub frmRetainerBilling_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The flag is raised before the client list is bound, because binding can fire
            ' SelectedIndexChanged; it is lowered before cmdNew_Click, which guards its own change
            ' and fills projects itself.
            fb_Loading = True
            gp_cnGlobal(True)
            lblClient.Text = gs_Client_CusLabels(0) & " ID:"
            lblProject.Text = gs_Project_CusLabels(0) & " ID:"
            cmbClient.DataSource = gf_GetDataTable("SELECT ClientID FROM Client ORDER BY ClientID", cnGlobal)
            cmbClient.DisplayMember = "ClientID"
            fb_Loading = False
            cmdNew_Click()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>A blank retainer invoice, on the preselected project and its client when one is given.</summary>
    Private Sub cmdNew_Click()
        ' Appending "" turns an unset preselection into an empty string, which leaves both client
        ' and project blank.
        Dim lsProject As String = gs_ProjectSelectedForRI & ""
        Dim lsClient As String = ""
        ' Single quotes are doubled for the SQL literal, so O'Neil becomes O''Neil; the client is
        ' looked up only when a project was preselected.
        If lsProject <> "" Then lsClient = gf_ExecuteQueryScalar("SELECT ClientID FROM Project WHERE ProjectID = '" & Replace(lsProject, "'", "''") & "'", cnGlobal)
        fb_Loading = True
        cmbClient.Text = lsClient
        fb_Loading = False
        ' Projects are filled once here, then the project text is set, because fp_FillProjects
        ' clears cmbProject.Text.
        fp_FillProjects()
        cmbProject.Text = lsProject
        dtInvDate.Value = Today
        ' The amount starts at zero, which cmdSave_Click rejects, so an amount must be typed
        ' before saving.
        txtAmount.Text = FormatCurrency(0, DecimalPlaces)
        txtMemo.Text = ""
    End Sub

    Private Sub fp_FillProjects()
        ' OleDb binds ? placeholders by position, so the parameter name is ignored and only its
        ' order counts.
        Dim cmd As New OleDbCommand("SELECT ProjectID FROM Project WHERE ClientID = ? ORDER BY ProjectID", cnGlobal)
        cmd.Parameters.AddWithValue("@Client", cmbClient.Text.Trim)
        Dim dt As New DataTable()
        Using da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using
        cmbProject.DataSource = dt
        cmbProject.DisplayMember = "ProjectID"
        ' After each refill no project is selected; an empty client matches only projects whose
        ' ClientID is empty.
        cmbProject.SelectedIndex = -1
        cmbProject.Text = ""
    End Sub

    ''' <summary>Records the retainer invoice; the project is optional, the client and amount are not.</summary>
    Friend Function cmdSave_Click() As Boolean
        Dim ldAmount As Decimal
        If cmbClient.Text.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Client_CusLabels(0) & ".", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        ' Currency style accepts text as FormatCurrency writes it, so "$12.50" under en-US parses
        ' to 12.50; unparsed, zero or negative amounts stop the save.
        If Not Decimal.TryParse(txtAmount.Text.Trim, Globalization.NumberStyles.Currency, Globalization.CultureInfo.CurrentCulture, ldAmount) OrElse ldAmount <= 0 Then
            MessageBox.Show("Please enter the retainer amount.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAmount.Focus()
            Return False
        End If
        Try
            ' Parameters must be added in the same order as this column list; an empty project is
            ' stored as an empty string.
            Using cmd As New OleDbCommand("INSERT INTO RetainerHistory (TransactionID, ClientID, ProjectID, EmployeeID, InvoiceDate, TransactionInvBillAmt, TransactionMemo) VALUES (?, ?, ?, ?, ?, ?, ?)", cnGlobal)
                ' A new Guid per save means saving twice creates two separate rows.
                cmd.Parameters.AddWithValue("@ID", Guid.NewGuid)
                cmd.Parameters.AddWithValue("@Client", cmbClient.Text.Trim)
                cmd.Parameters.AddWithValue("@Project", cmbProject.Text.Trim)
                cmd.Parameters.AddWithValue("@Employee", gs_UserID)
                cmd.Parameters.AddWithValue("@Date", dtInvDate.Value.Date)
                cmd.Parameters.AddWithValue("@Amount", ldAmount)
                cmd.Parameters.AddWithValue("@Memo", txtMemo.Text)
                cmd.ExecuteNonQuery()
            End Using
            ' The log entry joins user, action and client and project text with "~" and Chr(246)
            ' separators.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Retainer Invoice~" & Chr(246) & "~New~" & Chr(246) & "~" & cmbClient.Text.Trim & " " & cmbProject.Text.Trim)
            gp_ShowConfirmMessage("Retainer invoice created.", True)
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew" : cmdNew_Click()
            Case "kSave"
                ' Only a successful save clears the preselected project and blanks the form; a
                ' failed save keeps what was entered.
                If cmdSave_Click() Then
                    gs_ProjectSelectedForRI = ""
                    cmdNew_Click()
                End If
            Case "kClose" : Me.Close()
        End Select
    End Sub

    Private Sub cmbClient_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClient.SelectedIndexChanged
        If Not fb_Loading Then fp_FillProjects()
    End Sub

End Class
