Imports MelneRel

''' <summary>The grids show their columns in the order their code gives them.</summary>
Public Class ColumnOrderTests
    Inherits DataFileTest

    ''' <summary>The keys of g's visible columns, in the order the user sees them.</summary>
    Private Shared Function Shown(ByVal g As DataGridView) As String
        Return String.Join(" ", g.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name))
    End Function

    <Fact>
    Public Sub TimeCardExpenseLogAndActivityCodesShowTheirListedOrder()
        Menu("mnuTimeExpense", "mnuSheetView")
        Menu("mnuTimeExpense", "mnuProjectsExpense")
        Menu("mnuView", "mnuViewActivity")
        Assert.Equal("TEDate EmployeeID ProjectID ActivityID TEDescription TEHours TEBillRate TECostRate TEBill TEOT TEPosted ApprovalStatus TEBillStatus", Shown(frmTimeCard.DefInstance.gridTE))
        Assert.Equal("ELDate EmployeeID ProjectID ExpID ELDescription ELUnits ELCost ELMarkup ELChgAmt ELBillable Reimbursable ELPosted ApprovalStatus ELBilled", Shown(frmExpLog.DefInstance.gridEl))
        Assert.Equal("ActivityCode ActivitySub ActivityDescription AC_BillRate AC_CostRate ActivityBillable IsInActive", Shown(frmActivity.DefInstance.gridActivity))
    End Sub

End Class
