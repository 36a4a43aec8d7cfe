Imports Infragistics.Win.UltraWinToolbars
''' <summary>
''' The time and expense navigator: links to the time card, expense log, timer, calendar view,
''' simple time card and time reviewer, opened as the main menu opens them.
''' </summary>
Public Class frmNavTE

    Private Shared m_vb6FormDefInstance As frmNavTE

    Public Shared Property DefInstance() As frmNavTE
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frmNavTE()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmNavTE)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>Themes are not drawn here; the page is only repainted.</summary>
    Friend Sub BQRefresh()
        fp_DisplayCustomLabels()
        Me.Refresh()
    End Sub

    Private Sub frmNavTE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        chkDefault.Checked = gf_GetRegSetting("BQ90", Me.Name, "chkDefault", "0")
        fp_DisplayCustomLabels()
    End Sub

    Friend Sub fp_DisplayCustomLabels()
        If gs_TimeEntry_CusLabels(0) IsNot Nothing AndAlso gs_TimeEntry_CusLabels(0).Trim <> "" Then lnkTimeCard.Text = gs_TimeEntry_CusLabels(0)
        If gs_ExpenseLog_CusLabels(0) IsNot Nothing AndAlso gs_ExpenseLog_CusLabels(0).Trim <> "" Then lnkExpLog.Text = gs_ExpenseLog_CusLabels(0)
    End Sub

    ''' <summary>Replays the click of a Time &amp; Expense tool of the main menu.</summary>
    Private Sub lnk_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTimeCard.LinkClicked, lnkExpLog.LinkClicked, lnkTimer.LinkClicked, lnkCalView.LinkClicked, lnkSimpleTC.LinkClicked, lnkReviewer.LinkClicked
        With frmMain.DefInstance
            Dim loTool As ToolBase = .MainMenu.Tools.Item(CStr(CType(sender, Control).Tag))
            If loTool IsNot Nothing Then .mnuTimeExp(.MainMenu, New ToolClickEventArgs(loTool, Nothing))
        End With
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmNavTE_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        gf_SaveRegSetting("BQ90", Me.Name, "chkDefault", CInt(chkDefault.Checked))
        If chkDefault.Checked Then gf_SaveRegSetting("BQ90", "GENERAL", "DefaultNavigator", Me.Name)
        frmMain.DefInstance.fs_CurrentNavigator = ""
        Me.Dispose()
    End Sub

End Class
