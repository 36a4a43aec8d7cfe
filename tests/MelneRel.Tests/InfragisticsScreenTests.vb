Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>
''' What the Infragistics stand-in shows of the screens a user reaches: every tool of a toolbar on its strip or its
''' overflow, shared tab controls, tab pages, picks in drop-down lists, captions of image-only tools, the calendar's
''' day numbers and the billing review's filter boxes.
''' </summary>
Public Class InfragisticsScreenTests
    Inherits DataFileTest

    ''' <summary>The built strip item of the tool pKey of the toolbars manager that pForm holds.</summary>
    Private Shared Function ItemOf(ByVal pForm As Control, ByVal pKey As String) As ToolStripItem
        For Each s As ToolStrip In Strips(pForm)
            If s.Items.ContainsKey(pKey) Then Return s.Items(pKey)
        Next
        Return Nothing
    End Function

    Private Shared Function Strips(ByVal c As Control) As IEnumerable(Of ToolStrip)
        Return c.Controls.OfType(Of ToolStrip)().Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) Strips(x)))
    End Function

    ''' <summary>Clicks the built item of the tool pKey as the user does (on the strip or in its overflow), answering its message boxes with pAnswer.</summary>
    Private Function ClickItem(ByVal pForm As Control, ByVal pKey As String, Optional ByVal pAnswer As String = "OK") As List(Of String)
        Dim item As ToolStripItem = ItemOf(pForm, pKey)
        Assert.Equal(ToolStripItemPlacement.Main, item.Placement)
        Assert.InRange(item.Bounds.Right, 1, item.Owner.Width)
        Return Answering(pAnswer, Sub() item.PerformClick())
    End Function

    ''' <summary>Types pText into pBox and leaves it, as the user does: the box validates, which writes the text to its binding.</summary>
    Private Shared Sub Type(ByVal pBox As Control, ByVal pText As String)
        pBox.Text = pText
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pBox, {New ComponentModel.CancelEventArgs()})
    End Sub

    <Fact>
    Public Sub ClientIsAddedAndSavedThroughTheToolsPastTheWindowsEdge()
        Assert.Empty(Menu("mnuView", "mnuViewClient"))
        Dim f As frmClient = frmClient.DefInstance
        ClickItem(f, "kNew")
        Type(f.txtCliID, "ACME")
        Type(f.txtCliCo, "Acme Corp")
        ClickItem(f, "kSave")
        Assert.Equal("Acme Corp", Scalar("SELECT ClientCompany FROM Client WHERE ClientID = 'ACME'"))
    End Sub

    <Fact>
    Public Sub SqlDatabaseDialogShowsItsServerAndLoginBoxes()
        Dim ll_Seen As New List(Of Boolean)
        Menu("mnuFileNew", "mnuNewSSDB", "OK", Sub(d)
                                               Dim s As frmSSDB = TryCast(d, frmSSDB)
                                               If s IsNot Nothing AndAlso s.Visible Then ll_Seen.AddRange(From c As Control In {s.cmbServerName, s.txtUserID, s.chkUseWinAuth} Select s.Contains(c) AndAlso c.Visible)
                                               d.Close()
                                           End Sub)
        Assert.Equal({True, True, True}, ll_Seen.Take(3))
    End Sub

    <Fact>
    Public Sub AccountIsMadeOnTheChartOfAccountsNewPageOpenedMaximized()
        Exec("INSERT INTO AccountTypeList (AccountTypeID, AccountTypeName) VALUES (1, 'Bank'), (10, 'Income')")
        ' With the purchase order screen maximized, the chart of accounts opens maximized too.
        Menu("KeyAccounts", "kPurchaseOrder")
        Application.OpenForms.OfType(Of frmPO)().Single().WindowState = FormWindowState.Maximized
        Menu("KeyAccounts", "kChartOfAccount")
        Dim f As frmChartOfAccounts = frmMain.DefInstance.MdiChildren.OfType(Of frmChartOfAccounts)().Single()
        Assert.Equal(FormWindowState.Maximized, f.WindowState)
        ClickItem(f, "kTBNew")
        ' The account boxes are on the screen: each, and each control holding it, has its window.
        Dim ll_NoWindow As List(Of String) = (From c As Control In {f.txtAccountNo, f.txtAccountName, f.lblAccNo}, p In {c, c.Parent, c.Parent.Parent} Where Not p.IsHandleCreated Select p.Name).ToList()
        Type(f.txtAccountNo, "1010")
        Type(f.txtAccountName, "Petty cash")
        Assert.Empty(ClickItem(f, "kSave"))
        ClickItem(f, "kClose")
        Assert.Empty(ll_NoWindow)
        Assert.Equal("Petty cash", Scalar("SELECT AccountName FROM AccountList WHERE AccountID = '1010'"))
    End Sub

    <Fact>
    Public Sub PurchaseOrderIsSavedWithTheVendorAndJobPickedFromTheLists()
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('V1', 'Supply Co', 'Active', -1)")
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('P1:', 'Bridge', 'C1', 'Active')")
        Menu("KeyAccounts", "kPurchaseOrder")
        Dim f As frmPO = Application.OpenForms.OfType(Of frmPO)().Single()
        ' The user picks the first (only) line of each list.
        f.cmbVendor.SelectedIndex = 0
        f.cmbProject.SelectedIndex = 0
        Assert.Empty(ClickItem(f, "kSave"))
        Assert.Equal("V1|P1:|C1", String.Join("|", From c In {"VendorID", "ProjectID", "ClientID"} Select Scalar("SELECT " & c & " FROM PurchaseOrder WHERE PONumber = ?", f.txtPONumber.Text)))
    End Sub

    <Fact>
    Public Sub BillingReviewsFilterBoxesLieBetweenItsToolbarAndGrid()
        Assert.Empty(Menu("mnuBilling", "mnuBillingReview"))
        Dim f As frmBillRev = frmBillRev.DefInstance
        f.cmbViewBy.Text = "Project"
        ' Nothing lies over its toolbar either (the empty dock areas did).
        Dim lo_Bar As Control = ItemOf(f, "kShowActiveOnly").Owner.Parent
        Assert.Empty(From c As Control In f.Controls Where c.Visible AndAlso c IsNot lo_Bar AndAlso c.Bounds.IntersectsWith(lo_Bar.Bounds) Select c.Name)
        Dim lr_Grid As Rectangle = f.gridBR.RectangleToScreen(f.gridBR.ClientRectangle)
        For Each c As Control In {f.cmbPeriod, f.cmbViewBy, f.cmbProject, f.cmbProject2, f.dateFrom, f.dateTo, f.txtminBillAmt}
            Dim r As Rectangle = c.RectangleToScreen(c.ClientRectangle)
            Assert.True(c.Visible AndAlso f.Panel2.RectangleToScreen(f.Panel2.ClientRectangle).Contains(r) AndAlso Not r.IntersectsWith(lr_Grid), c.Name)
        Next
    End Sub

    <Fact>
    Public Sub CurrencyManagersImageOnlyToolsShowTheirCaptions()
        Assert.Empty(Menu("mnuSettings", "kCurrencyMultiplier"))
        Dim f As frmCurrencyMultiplier = Application.OpenForms.OfType(Of frmCurrencyMultiplier)().Single()
        Dim ll_Read As List(Of String) = (From i As ToolStripItem In ItemOf(f, "kAdd").Owner.Items Where i.Available AndAlso i.DisplayStyle <> ToolStripItemDisplayStyle.Image AndAlso i.Text <> "" Select i.Text.Replace("&", "")).ToList()
        Assert.Subset(New HashSet(Of String)(ll_Read), New HashSet(Of String) From {"New", "Delete", "Close"})
    End Sub

    <Fact>
    Public Sub CalendarViewDrawsItsDayNumbersAndShowsThePickedDaysTime()
        Dim ld_Day As Date = Today.AddDays(1 - Today.Day).AddDays(9)
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDate, TEHours) VALUES (?, 'E1', 'P1:', 'A1', ?, 3)", Guid.NewGuid(), ld_Day)
        Menu("mnuTimeExpense", "mnuCalendarView")
        Dim f As frmCalView = frmCalView.DefInstance
        ' The rows of day numbers (below the title and the day names) hold dark text.
        Dim li_Dark As Integer = 0
        Using bmp As New Bitmap(f.calMonth.Width, f.calMonth.Height)
            f.calMonth.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 45 To 100
                    Dim c As Color = bmp.GetPixel(x, y)
                    If c.R < 100 AndAlso c.G < 100 AndAlso c.B < 100 Then li_Dark += 1
                Next
            Next
        End Using
        Assert.InRange(li_Dark, 100, Integer.MaxValue)
        f.calMonth.SetDate(ld_Day)
        Assert.EndsWith(":  3.00 hours", f.lblTotal.Text)
        Assert.Equal(1, f.gridDay.Rows.Count)
    End Sub

End Class
