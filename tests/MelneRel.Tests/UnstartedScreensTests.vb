Imports MelneRel

''' <summary>The credit memo, change password and project change screens, each started where the program reaches it.</summary>
Public Class UnstartedScreensTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        ' Every test here starts with the active client C1, added after the base constructor has
        ' run.
        Scalar("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
    End Sub

    <Fact>
    Public Sub CreditMemoIsSavedAndAppliedToTheOpenInvoice()
        Scalar("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('P1', 'Job', 'C1', 'Active')")
        ' One open invoice 1001 of 500 for C1, with nothing paid on it yet.
        Scalar("INSERT INTO TransactionTable (TransactionID, ProjectID, ClientID, TransactionInvNum, InvoiceDate, TransactionInvBillAmt, IsDraft) VALUES (?, 'P1', 'C1', '1001', ?, 500, 0)", Guid.NewGuid(), New Date(2026, 11, 1))
        Assert.Empty(Menu("mnuBilling", "kCreditMemo"))
        Dim f As frmCreditMemo = frmCreditMemo.DefInstance
        ' The credit memo screen is opened through the main menu first, as the program reaches it,
        ' and only then is its default instance driven.
        Click(f.TB, "kNew")
        ' The client's open invoice is listed; Auto Apply spreads the amount over it.
        Assert.Equal("1001", f.gridP.Rows(0).Cells("Inv #").Text)
        f.mskAmount.Text = "100"
        f.chkAutoApply.Checked = True
        ' The only message expected on save is the print question, answered No.
        Assert.Equal({"Would you like to print a credit memo?"}, Click(f.TB, "kSave", "No"))
        Assert.Equal(100.0, CDbl(Scalar("SELECT PayAmt FROM Payment WHERE ClientID = 'C1' AND PayMethod = '3'")))
        ' 500 invoiced − 100 applied by Auto Apply = 400 still open on invoice 1001.
        Assert.Equal(400.0, CDbl(Scalar("SELECT SUM(TransactionInvBillAmt) - SUM(TransactionPayAmtApplied) FROM TransactionTable WHERE TransactionInvNum = '1001'")))
        ' Out of new mode the client's memo is listed with the invoice it paid.
        Click(f.TB, "kCancel")
        Assert.Equal("1001", f.grdAppliedTo.Rows(0).Cells("InvNum").Text)
    End Sub

    <Fact>
    Public Sub ChangedPasswordLogsInAndTheOldOneNoLonger()
        gs_UserID = "E1"
        ' Stores the encrypted password OLD in front of the rights string "|1|1|".
        Assert.Equal(0, gf_setSecuritySettings(0, "E1", DoEncrypt("OLD") & "|1|1|", ""))
        Menu("mnuEdit", "kChangePassword", pUser:=Sub(f)
                                                Dim d As frmChangeUserPassword = CType(f, frmChangeUserPassword)
                                                ' The old password is typed in lower case against
                                                ' the stored OLD, and the new one and its retype
                                                ' differ only in case. The test expects the change
                                                ' to go through anyway, and the later login with
                                                ' "new" to succeed.
                                                d.txtOldPassword.Text = "old"
                                                d.txtNewPassword.Text = "New"
                                                d.txtReType.Text = "new"
                                                ToolClick(d.TB, "kChangePassword")
                                            End Sub)
        Assert.True(checkLogin("E1", "new"))
        Dim lb_Old As Boolean = True
        ' Logging in with the old password must fail and show exactly one message, answered OK.
        Assert.Single(Answering("OK", Sub() lb_Old = checkLogin("E1", "old")))
        Assert.False(lb_Old)
    End Sub

    <Fact>
    Public Sub ProjectsChangedTogetherGetTheNewManager()
        Scalar("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E2', 'Jones', 'Active', 0)")
        For Each ls_ID As String In {"P1", "P2", "P3"}
            ' All three projects start under manager E0, so a changed row can be told apart from
            ' an unchanged one.
            Scalar("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus, EmployeeID) VALUES (?, 'Job', 'C1', 'Active', 'E0')", ls_ID)
        Next
        Assert.Empty(Menu("mnuProjects", "mnuProjectsReview"))
        Click(frmProject.DefInstance.TB, "kBatchChange")
        Dim c As frmProjectChg = frmProjectChg.DefInstance
        c.optProjects.PerformClick()
        ' Only the first two rows are selected. The asserts then expect P1 and P2 changed and P3
        ' left with E0.
        c.grdProjDrpDown.Rows(0).Selected = True
        c.grdProjDrpDown.Rows(1).Selected = True
        c.cmbEmpID.Text = "E2"
        ' Apply must raise no message box.
        Assert.Empty(Click(c.TB, "kApply"))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Project WHERE EmployeeID = 'E2' AND ProjectID IN ('P1', 'P2')")))
        Assert.Equal("E0", Scalar("SELECT EmployeeID FROM Project WHERE ProjectID = 'P3'"))
    End Sub

End Class
