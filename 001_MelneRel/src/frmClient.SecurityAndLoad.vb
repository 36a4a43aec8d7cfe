Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the Clients security flags: 0 read, 1 modify, 2 delete, 3 add new and clone, 4 groups,
    ''' 8 contacts. Returns False, after telling the user, when the screen may not be opened.
    ''' </summary>
    Private Function ff_SetCliSecurity() As Boolean
        fbAllowRead = True
        If Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR" Then Return True
        If gi_ClientSec(0) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fbAllowRead = False
            Return False
        End If
        fbAllowUpdate = (gi_ClientSec(1) <> 0)
        fbAllowDelete = (gi_ClientSec(2) = 1)
        fbAllowAddNew = (gi_ClientSec(3) <> 0)
        fbAllowGroupRead = (gi_ClientSec(4) <> 0)
        blnAllowContacts = (gi_ClientSec(8) <> 0)
        fb_AllowSendToQB = (gi_QuickBooksSec(0) <> 0)
        Return True
    End Function

    ''' <summary>After the clients are loaded, the record tools follow the user's permissions.</summary>
    Private Sub fp_ClientSecurityCheck()
        subEnableDisable(dsClient.Tables("Clients").Rows.Count)
        TB.Tools("kNew").SharedProps.Enabled = fbAllowAddNew
        If Not fbAllowUpdate Then TB.Tools("kSave").SharedProps.Enabled = False
    End Sub

    ''' <summary>Labels that name a client or a project follow the custom labels when they are set.</summary>
    Private Sub fp_DisplayCustomLabels()
        Dim ls_Client As String = gs_Client_CusLabels(0)
        Dim ls_Project As String = gs_Project_CusLabels(0)
        If ls_Client IsNot Nothing AndAlso ls_Client.Trim <> "" Then
            Me.Text = ls_Client
            LblClientID.Text = ls_Client & " ID:"
            lblClientSince.Text = ls_Client & " Since:"
            gridClientContact.Text = ls_Client & " Contact"
            chkActiveOnly.Text = "Show Active " & ls_Client & "s Only"
        End If
        If ls_Project IsNot Nothing AndAlso ls_Project.Trim <> "" Then
            chkAutoAdd.Text = "Auto Add New " & ls_Project & ":"
        End If
    End Sub

    ''' <summary>Opens the grouping screen for client groups.</summary>
    Private Sub cmdGrouping_Click()
        If Not fbAllowGroupRead Then Exit Sub
        gs_GroupingType = "CLIENT"
        With frmGrouping.DefInstance
            .MdiParent = frmMain.DefInstance
            .Text = gs_Client_CusLabels(0) & " Group"
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub frmClient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
    End Sub

    Private Sub cmbProj_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj.InitializeLayout
        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            With .Bands(0)
                For c As Integer = 0 To .Columns.Count - 1
                    .Columns(c).Hidden = Not (.Columns(c).Key = "ProjectID" Or .Columns(c).Key = "ProjectName")
                Next
                .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
                .Columns("ProjectName").Header.Caption = "Name"
            End With
        End With
        cmbProj.DisplayMember = "ProjectID"
        cmbProj.ValueMember = "ProjectID"
        gp_SetGridlayout(e)
        gp_SetColorScheme(sender)
    End Sub

    ''' <summary>A client ID may not be emptied.</summary>
    Private Sub f_TableClient_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles f_TableClient.ColumnChanging
        If e.Column.ColumnName = "ClientID" AndAlso (e.ProposedValue Is Nothing OrElse IsDBNull(e.ProposedValue) OrElse CStr(e.ProposedValue).Trim = "") Then
            e.ProposedValue = e.Row(e.Column)
        End If
    End Sub

    ''' <summary>Any change to the client row enables Save when the user may modify clients.</summary>
    Private Sub f_TableClient_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles f_TableClient.ColumnChanged
        If f_blnRecurssion OrElse isLoading Then Exit Sub
        If gi_ClientSec(1) <> 0 Or Not gb_SecurityOn Then TB.Tools("kSave").SharedProps.Enabled = True
    End Sub

End Class
