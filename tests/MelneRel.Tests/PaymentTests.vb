Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports MelneRel

''' <summary>Payments and the billing schedule, run on a new data file from the main window's Billing menu.</summary>
Public Class PaymentTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        gs_Client_CusLabels(0) = "Client"
        gs_Project_CusLabels(0) = "Project"
        ' A client with a project and an open invoice of 500 on it, as the billing screens write one.
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus, ProjectConAmt, ProjectConRetainer) VALUES ('P1', 'Tower', 'C1', 'Active', 10000, 0)")
        Dim ll_Multiplier As Single, ls_Format As String = ""
        gp_subGetCurMF("", ll_Multiplier, ls_Format)
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionDate, InvoiceDate, ClientID, ProjectID, TransactionInvNum, TransactionInvBillAmt, TransactionInvDiscount, InvRetainerAmtApplied, TransactionManInv, IsDraft, CurrentMultiplier, CurrencyDataFormat) VALUES (?, ?, ?, 'C1', 'P1', '1001', 500, 0, 0, -1, 0, ?, ?)", Guid.NewGuid(), Today, Today, ll_Multiplier, ls_Format)
    End Sub

    ''' <summary>Clicks the main window's Billing menu item pKey.</summary>
    Private Overloads Function Menu(ByVal pKey As String) As List(Of String)
        Return Menu("mnuBilling", pKey)
    End Function

    ''' <summary>Picks the row pValue from the drop-down of pCombo and closes it, as the user does.</summary>
    Private Function Pick(ByVal pCombo As UltraCombo, ByVal pValue As Object) As List(Of String)
        Return Answering("OK", Sub()
                                   pCombo.Value = pValue
                                   GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pCombo, {EventArgs.Empty})
                               End Sub)
    End Function

    ''' <summary>Types pText into the cell pColumn of the grid row pRow, as the user does.</summary>
    Private Function Type(ByVal pGrid As UltraGrid, ByVal pRow As Integer, ByVal pColumn As String, ByVal pText As String) As List(Of String)
        Dim c As UltraGridCell = pGrid.Rows(pRow).Cells(pColumn)
        Return Answering("OK", Sub()
                                   pGrid.ActiveCell = c
                                   c.Value = pText
                               End Sub)
    End Function

    ''' <summary>Types pText into the box pBox and leaves it, as the user does.</summary>
    Private Function Type(ByVal pBox As Control, ByVal pText As String) As List(Of String)
        Return Answering("OK", Sub()
                                   pBox.Text = pText
                                   GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pBox, {EventArgs.Empty})
                               End Sub)
    End Function

    <Fact>
    Public Sub PaymentIsAppliedToTheOpenInvoiceAndDeletedAgain()
        Assert.Empty(Menu("mnuBillingApply"))
        Dim f As frmPayment = frmPayment.DefInstance
        Assert.Empty(Pick(f.cmbClient, "C1"))
        Assert.Equal(1, f.gridP.Rows.Count)
        Assert.Equal("1001", f.gridP.Rows(0).Cells("Inv #").Text)
        Assert.Empty(Type(f.mskPayAmt, "300"))
        Assert.Empty(Type(f.gridP, 0, "AmtApplied", "300"))
        Assert.Equal(FormatCurrency(0, 2), f.lblRemainder.Text)
        Assert.Empty(Click(f.TB, "kSave"))
        Dim lg_PayID As Guid = CType(Scalar("SELECT PayID FROM Payment WHERE ClientID = 'C1' AND PayAmt = 300 AND PayMethod = '1'"), Guid)
        Assert.Equal(300D, CDec(Scalar("SELECT TransactionPayAmtApplied FROM TransactionTable WHERE PayID = ? AND TransactionInvNum = '1001' AND ProjectID = 'P1'", lg_PayID)))
        ' The screen is ready for the next payment and shows what is left on the invoice.
        Assert.Equal(FormatCurrency(200, 2), f.gridP.Rows(0).Cells("Bal").Text)
        Assert.Empty(Pick(f.cmbPay, lg_PayID))
        Assert.Equal("300", f.mskPayAmt.Text)
        Assert.Equal({"Are you sure you want to delete this payment?"}, Click(f.TB, "kDelete", "Yes"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Payment")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM TransactionTable")))
        Assert.Equal(FormatCurrency(500, 2), f.gridP.Rows(0).Cells("Bal").Text)
    End Sub

    <Fact>
    Public Sub OverpaymentBecomesTheClientsRetainer()
        Menu("mnuBillingApply")
        Dim f As frmPayment = frmPayment.DefInstance
        Pick(f.cmbClient, "C1")
        Type(f.mskPayAmt, "650")
        Type(f.gridP, 0, "AmtApplied", "500")
        Dim ll_Shown As List(Of String) = Click(f.TB, "kSave", "Yes")
        Assert.Equal("There is a Remainder of 150" & vbLf & " Do you want to apply it as Client Retainer?", ll_Shown.Single().Replace(vbCr, ""))
        Assert.Equal(150D, gf_GetClientRetainerPaid("C1"))
        Assert.Equal(500D, CDec(Scalar("SELECT PayAmt FROM Payment WHERE PayRetainer = 0")))
        Assert.Equal(FormatCurrency(150, 2), f.lblClientRetainer.Text)
    End Sub

    <Fact>
    Public Sub VoidedPaymentIsArchivedAndTheInvoiceIsOpenAgain()
        ' The settings' "void invoices" option turns Delete into Void.
        Exec("INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('FRMINVREV_VOIDINVOICES', 'True')")
        Menu("mnuBillingApply")
        Dim f As frmPayment = frmPayment.DefInstance
        Assert.Equal("Void", f.TB.Tools("kDelete").SharedProps.Caption)
        Pick(f.cmbClient, "C1")
        Type(f.mskPayAmt, "300")
        Type(f.gridP, 0, "AmtApplied", "300")
        Click(f.TB, "kSave")
        Dim lg_PayID As Guid = CType(Scalar("SELECT PayID FROM Payment"), Guid)
        Pick(f.cmbPay, lg_PayID)
        Assert.Equal({"Are you sure you want to void this payment?"}, Click(f.TB, "kDelete", "Yes"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Payment")))
        Assert.Equal(300D, CDec(Scalar("SELECT PayAmt FROM PaymentArchive WHERE PayID = ?", lg_PayID)))
        Assert.Equal(300D, CDec(Scalar("SELECT TransactionPayAmtApplied FROM TransactionArchive WHERE PayID = ?", lg_PayID)))
        Assert.Equal(FormatCurrency(500, 2), f.gridP.Rows(0).Cells("Bal").Text)
    End Sub

    <Fact>
    Public Sub BillingScheduleLinesAreSavedAndRenumberedAfterADelete()
        Assert.Empty(Menu("mnuBillingSchedule"))
        Dim f As frmBillSched = frmBillSched.DefInstance
        Assert.Equal("P1", f.cmbBSID.Text)
        ' Each amount is typed in the blank line at the end and the line left: it is saved with the next bill number.
        For Each ls_Amount As String In {"2500", "1000", "3000"}
            Assert.Empty(Type(f.gridProgPay, f.gridProgPay.Rows.Count - 1, "BSDAmount", ls_Amount))
            Assert.Empty(Answering("OK", Sub() f.gridProgPay.PerformAction(UltraGridAction.CommitRow)))
        Next
        Assert.Equal(25.0, CDbl(Scalar("SELECT BSDPercent FROM BillingScheduleDetail WHERE BSDBillNum = 1 AND BSDAmount = 2500 AND ProjectID = 'P1'")))
        Assert.Equal(3, CInt(Scalar("SELECT MAX(BSDBillNum) FROM BillingScheduleDetail")))
        Assert.Equal(FormatCurrency(6500, 2), f.lblAmt.Text)
        ' A saved line is changed the same way.
        Type(f.gridProgPay, 1, "BSDAmount", "1500")
        Answering("OK", Sub() f.gridProgPay.PerformAction(UltraGridAction.CommitRow))
        Assert.Equal(15.0, CDbl(Scalar("SELECT BSDPercent FROM BillingScheduleDetail WHERE BSDBillNum = 2 AND BSDAmount = 1500")))
        Assert.Equal(3, CInt(Scalar("SELECT COUNT(*) FROM BillingScheduleDetail")))
        ' Bill 1 is deleted: the others move up to 1 and 2.
        f.gridProgPay.ActiveRow = f.gridProgPay.Rows(0)
        f.gridProgPay.Rows(0).Selected = True
        Assert.Single(Click(f.TB, "kDelete", "Yes"))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM BillingScheduleDetail")))
        Assert.Equal(1500D, CDec(Scalar("SELECT BSDAmount FROM BillingScheduleDetail WHERE BSDBillNum = 1")))
        Assert.Equal(3000D, CDec(Scalar("SELECT BSDAmount FROM BillingScheduleDetail WHERE BSDBillNum = 2")))
        Assert.Equal(FormatCurrency(4500, 2), f.lblAmt.Text)
        Answering("OK", Sub() f.Close())
    End Sub

    <Fact>
    Public Sub RetainerPaymentIsKeptForTheProjectAndShownAgain()
        Menu("mnuBillingApply")
        Dim f As frmPayment = frmPayment.DefInstance
        Pick(f.cmbClient, "C1")
        Pick(f.cmbProj, "P1")
        Type(f.mskPayAmt, "200")
        f.chkRetainer.Checked = True
        Assert.Empty(Click(f.TB, "kSave"))
        Assert.Equal(200D, gf_GetProjectRetainerPaid("P1"))
        Assert.Empty(Pick(f.cmbPay, CType(Scalar("SELECT PayID FROM Payment WHERE PayRetainer = -1"), Guid)))
        Assert.Equal("200", f.mskPayAmt.Text)
        Assert.Equal(CheckState.Checked, f.chkRetainer.CheckState)
    End Sub

    <Fact>
    Public Sub ProjectPickedInTheProjectViewListsItsPayment()
        Menu("mnuBillingApply")
        Dim f As frmPayment = frmPayment.DefInstance
        Pick(f.cmbClient, "C1")
        Type(f.mskPayAmt, "650")
        Type(f.gridP, 0, "AmtApplied", "500")
        Click(f.TB, "kSave", "Yes")
        ' View By Project, then the project is picked: its payment is listed with the amount applied to it.
        f.cmbViewBy.SelectedIndex = 1
        Assert.Empty(Pick(f.cmbProj, "P1"))
        Assert.Equal({"500"}, f.cmbPay.Rows.Cast(Of UltraGridRow).Select(Function(r) r.Cells("PayAmt").Text))
        Assert.Empty(Pick(f.cmbPay, f.cmbPay.Rows(0).Cells("PayID").Value))
        Assert.Equal("500", f.mskPayAmt.Text)
    End Sub

    <Fact>
    Public Sub ClientIDTypedInTheClientBoxIsFoundInItsList()
        Menu("mnuBillingApply")
        Dim f As frmPayment = frmPayment.DefInstance
        Dim lo_WndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' The key "C" goes down in the empty client box: the list opens on the client C1, and the letter is typed.
        lo_WndProc.Invoke(f.cmbClient, {Message.Create(f.cmbClient.Handle, &H100, New IntPtr(Keys.C), IntPtr.Zero)})
        Assert.True(f.cmbClient.IsDroppedDown)
        Assert.Equal("C1", f.cmbClient.ActiveRow.Cells("ClientID").Text)
        lo_WndProc.Invoke(f.cmbClient, {Message.Create(f.cmbClient.Handle, &H102, New IntPtr(AscW("C"c)), IntPtr.Zero)})
        Assert.Equal("C", f.cmbClient.Text)
    End Sub

    <Fact>
    Public Sub ClientPickedAgainAfterASaveListsItsPayment()
        Menu("mnuBillingApply")
        Dim f As frmPayment = frmPayment.DefInstance
        Pick(f.cmbClient, "C1")
        f.chkRetainer.Checked = True
        Type(f.mskPayAmt, "100")
        Assert.Empty(Click(f.TB, "kSave"))
        ' The client shown is picked again: the payment list's drop-down shows payment 1.
        Assert.Empty(Pick(f.cmbClient, "C1"))
        Assert.Equal({"1"}, f.cmbPay.Items.Cast(Of Object).Select(Function(i) i.ToString()))
    End Sub

End Class
