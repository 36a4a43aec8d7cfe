' Sets up the company navigator's labels, its security-driven icons, its report links, the time
' entry tree refresh, link hover styling and the two fold panels. Custom labels replace designer
' captions only when they are non-blank. Report link text and tooltips come from the registry
' under "BQ90" and the form's Name, and the fold states are saved there too. The two fold handlers
' share the panel Tags: Spotlight belongs to both the bottom row and the right column, so each
' handler reads the other panel's Tag before showing it.
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmNavCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each label uses element 0 of its custom label array and otherwise keeps its designer text.
    ''' </summary>
    Friend Sub fp_DisplayCustomLabels()
        fp_SetLabel(lblClient, gs_Client_CusLabels(0))
        fp_SetLabel(lblProject, gs_Project_CusLabels(0))
        fp_SetLabel(lblEmployee, gs_Employee_CusLabels(0))
        fp_SetLabel(lblVendor, gs_Vendor_CusLabels(0))
        fp_SetLabel(lblAC, gs_ActivityCode_CusLabels(0))
        fp_SetLabel(lblEC, gs_ExpenseCode_CusLabels(0))
    End Sub

    Private Sub fp_SetLabel(ByVal lbl As Label, ByVal ls_Label As String)
        ' Nothing, empty or whitespace-only text leaves the label unchanged.
        If ls_Label IsNot Nothing AndAlso ls_Label.Trim <> "" Then lbl.Text = ls_Label
    End Sub

    ''' <summary>
    ''' Each icon and its label follow the main menu permission of their screen (gi_MainSec). A
    ''' disabled icon gets its grey image.
    ''' </summary>
    Public Sub fp_SetSecurity()
        ' With security off nothing here runs, so icons, labels and pnlReports keep their current
        ' state.
        If Not gb_SecurityOn Then Exit Sub
        ' If a flag fails to convert or a grey image file is missing, only that step is skipped
        ' and the remaining icons are still set.
        On Error Resume Next
        ' Each index is the screen's main menu permission. Backup and restore share 22. A flag of
        ' "0" converts to False, which disables the icon and greys it.
        fp_SetIcon(ImgAC, lblAC, gi_MainSec(1), "activity_codes_75x75")
        fp_SetIcon(imgClient, lblClient, gi_MainSec(6), "client_75x75")
        fp_SetIcon(ImgCompany, lblCompany, gi_MainSec(7), "Company_75x75")
        fp_SetIcon(ImgEmployee, lblEmployee, gi_MainSec(9), "employees_75x75")
        fp_SetIcon(ImgIR, lblIR, gi_MainSec(13), "invoice_review_75x75")
        fp_SetIcon(ImgPayment, lblPayment, gi_MainSec(14), "payment_75x75")
        fp_SetIcon(IMgProject, lblProject, gi_MainSec(16), "project_75x75")
        fp_SetIcon(ImgEC, lblEC, gi_MainSec(21), "expense_codes_75x75")
        fp_SetIcon(ImgBackup, lblBackup, gi_MainSec(22), "backup_75x75")
        fp_SetIcon(IMgRestore, lblRestore, gi_MainSec(22), "restore_75x75")
        fp_SetIcon(ImgSecurity, lblSecurity, gi_MainSec(28), "Permissions_75x75")
        fp_SetIcon(ImgVendor, lblVendor, gi_MainSec(29), "Vendor_75x75")
        ' The reports panel is enabled or disabled as a whole and gets no grey image.
        pnlReports.Enabled = CBool(gi_MainSec(17))
    End Sub

    Private Sub fp_SetIcon(ByVal img As Panel, ByVal lbl As Label, ByVal ls_Flag As String, ByVal ls_Image As String)
        img.Enabled = CBool(ls_Flag) : lbl.Enabled = img.Enabled
        ' The grey file is the image name plus "_Grey.png", for example client_75x75_Grey.png.
        ' Nothing here puts back the colour image.
        If Not img.Enabled Then img.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, ls_Image & "_Grey.png"))
    End Sub

    ''' <summary>
    ''' Each report link's Tag holds "key|name|path|formula|"; the registry entry of that key may
    ''' name another report, whose name the link then shows.
    ''' </summary>
    Private Sub fp_LoadLinkLables()
        For Each lnk As LinkLabel In New LinkLabel() {lnklblRpt1, lnklblRpt2, lnklblRpt3, lnklblRpt4, lnklblRpt5}
            ' Appending "" turns a Nothing Tag into an empty string. Its Split gives one element,
            ' so the length check skips that link.
            Dim lsa_Entry() As String = CStr(lnk.Tag & "").Split("|"c)
            If lsa_Entry.Length < 4 Then Continue For
            ' The default is the Tag rebuilt with AppPath put before the path, so an unset
            ' registry entry gives the Tag's own values. For Tag "R1|Aging|Reports\a.rpt|x|" the
            ' link shows "Aging" and its tooltip is AppPath followed by Reports\a.rpt.
            Dim laRpt() As String = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, lsa_Entry(0), lsa_Entry(1) & "|" & AppPath & lsa_Entry(2) & "|" & lsa_Entry(3) & "|").Split("|"c)
            ' A blank name keeps the designer text.
            If laRpt(0).Trim <> "" Then lnk.Text = laRpt(0).Trim
            If laRpt.Length > 1 Then ToolTip1.SetToolTip(lnk, laRpt(1).Trim)
        Next
    End Sub

    Private Sub IMgRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IMgRestore.Click, lblRestore.Click
        ' Restore is offered only for Jet databases, as is backup.
        If gs_DataProvider = "JET" Then
            fp_ShowForm("mnuFileRestore")
        End If
    End Sub

    ''' <summary>With a large time entry table the tree is filled only on request.</summary>
    Private Sub lblTERefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTERefresh.Click
        Cursor.Current = Cursors.WaitCursor
        ' Hiding this label is also what lets chkViewbyProject refill the tree.
        lblTERefresh.Visible = False
        fp_FillTreeNode()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub chkViewbyProject_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkViewbyProject.MouseUp
        ' While the refresh label is visible the tree has not been filled, so changing the view
        ' waits for that click.
        If lblTERefresh.Visible Then Exit Sub
        fp_FillTreeNode()
    End Sub

    ''' <summary>Hover makes a link blue at 9 points; leaving restores MidnightBlue at 8 points.</summary>
    Private Sub lnk_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWeb3.MouseHover, lblWeb4.MouseHover, lnkMoreReports.MouseHover, lnklblBillQuickWeb.MouseHover, lnklblRpt1.MouseHover, lnklblRpt2.MouseHover, lnklblRpt3.MouseHover, lnklblRpt4.MouseHover, lnklblRpt5.MouseHover
        Dim lb As LinkLabel = sender
        lb.LinkColor = System.Drawing.Color.Blue
        ' Only the size changes; the font family and style are kept.
        lb.Font = New System.Drawing.Font(lb.Font.FontFamily, 9, lb.Font.Style)
    End Sub

    Private Sub lnk_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWeb3.MouseLeave, lblWeb4.MouseLeave, lnkMoreReports.MouseLeave, lnklblBillQuickWeb.MouseLeave, lnklblRpt1.MouseLeave, lnklblRpt2.MouseLeave, lnklblRpt3.MouseLeave, lnklblRpt4.MouseLeave, lnklblRpt5.MouseLeave
        Dim lb As LinkLabel = sender
        lb.LinkColor = System.Drawing.Color.MidnightBlue
        lb.Font = New System.Drawing.Font(lb.Font.FontFamily, 8, lb.Font.Style)
    End Sub

    ''' <summary>
    ''' Folds or unfolds the bottom row (Reports and Spotlight): 528 high folded, 632 unfolded. The
    ''' state is kept as the Tag "+" or "-" and saved for the next load.
    ''' </summary>
    Private Sub pnlFoldBottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFoldBottom.Click
        ' A missing arrow image must not stop the Tag from being saved below.
        On Error Resume Next
        ' Only "+" means folded, so an empty Tag counts as unfolded and the first click folds.
        If CStr(pnlFoldBottom.Tag & "") = "+" Then
            pnlFoldBottom.Tag = "-"
            pnlReports.Visible = True
            ' Spotlight is shown only if the right column is also unfolded.
            pnlSpotlight.Visible = (CStr(pnlFoldSide.Tag & "") <> "+")
            Me.Height = 632
            pnlFoldBottom.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "up.png"))
        Else
            pnlFoldBottom.Tag = "+"
            pnlReports.Visible = False
            pnlSpotlight.Visible = False
            Me.Height = 528
            pnlFoldBottom.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "down.png"))
        End If
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "pnlFoldBottomTag", CStr(pnlFoldBottom.Tag))
    End Sub

    ''' <summary>Folds or unfolds the right column (Spotlight, Utilities, Workflow): 700 or 900 wide.</summary>
    Private Sub pnlFoldSide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFoldSide.Click
        On Error Resume Next
        If CStr(pnlFoldSide.Tag & "") = "+" Then
            pnlFoldSide.Tag = "-"
            pnlUtilities.Visible = True
            pnlWorkflow.Visible = True
            ' Spotlight is shown only if the bottom row is also unfolded.
            pnlSpotlight.Visible = (CStr(pnlFoldBottom.Tag & "") <> "+")
            Me.Width = 900
            pnlFoldSide.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "left.png"))
        Else
            pnlFoldSide.Tag = "+"
            pnlSpotlight.Visible = False
            pnlUtilities.Visible = False
            pnlWorkflow.Visible = False
            Me.Width = 700
            pnlFoldSide.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "right.png"))
        End If
        ' The saved value is the new Tag, "+" or "-", under the key pnlFoldSideTag.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "pnlFoldSideTag", CStr(pnlFoldSide.Tag))
    End Sub

End Class
