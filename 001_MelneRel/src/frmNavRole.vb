Imports Infragistics.Win.UltraWinToolbars
''' <summary>
''' The navigator chosen by the user's role (gf_GetMyRole): time and expense staff get the time and
''' expense screens, billing staff the billing screens, principals and the default role the
''' navigator pages.
''' </summary>
Public Class frmNavRole

    Private fs_Role As String

    Public Sub New(ByVal pRole As String)
        MyBase.New()
        InitializeComponent()
        fs_Role = pRole
        fp_BuildLinks()
    End Sub

    ''' <summary>Reads the role again and shows its links.</summary>
    Friend Sub BQRefresh()
        fs_Role = gf_GetMyRole(gs_UserID)
        fp_BuildLinks()
        Me.Refresh()
    End Sub

    ''' <summary>One link per screen of the role: "caption|menu group|main menu tool key".</summary>
    Private Sub fp_BuildLinks()
        Dim lsLinks() As String
        Select Case fs_Role
            Case "Time and Expense"
                lsLinks = New String() {gs_TimeEntry_CusLabels(0) & "|TE|mnuSheetView", gs_ExpenseLog_CusLabels(0) & "|TE|mnuProjectsExpense", "Timer|TE|mnuViewTimer", "Calendar View|TE|mnuCalendarView"}
            Case "Billing"
                lsLinks = New String() {"Billing Review|B|mnuBillingReview", "Manual Invoice|B|mnuBillingManInv", "Invoice Review|B|mnuBillingInvoiceReview", "Payments|B|mnuBillingApply"}
            Case Else
                lsLinks = New String() {"Company|N|frmNavCompany", "Billing|N|frmNavBilling", "Time & Expense|N|frmNavTE", "Management|N|frmNavBM"}
        End Select
        pnlLinks.Controls.Clear()
        For Each lsLink As String In lsLinks
            Dim lsPart() As String = lsLink.Split("|"c)
            Dim loLink As New System.Windows.Forms.LinkLabel()
            loLink.Text = IIf(lsPart(0).Trim = "", lsPart(2), lsPart(0))
            loLink.Tag = lsPart(1) & "|" & lsPart(2)
            loLink.AutoSize = True
            AddHandler loLink.LinkClicked, AddressOf lnk_LinkClicked
            pnlLinks.Controls.Add(loLink)
        Next
        Me.Text = IIf(fs_Role = "", "Navigator", fs_Role)
    End Sub

    Private Sub lnk_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim lsPart() As String = CStr(CType(sender, Control).Tag).Split("|"c)
        With frmMain.DefInstance
            If lsPart(0) = "N" Then
                .fp_LoadNavigator(lsPart(1), "")
                Exit Sub
            End If
            Dim loTool As ToolBase = .MainMenu.Tools.Item(lsPart(1))
            If loTool Is Nothing Then Exit Sub
            If lsPart(0) = "TE" Then
                .mnuTimeExp(.MainMenu, New ToolClickEventArgs(loTool, Nothing))
            Else
                .mnuBilling(.MainMenu, New ToolClickEventArgs(loTool, Nothing))
            End If
        End With
    End Sub

End Class
