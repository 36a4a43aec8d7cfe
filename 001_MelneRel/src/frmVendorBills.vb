Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
''' <summary>
''' The vendor bills: each VendorBill with its amount (the units billed on it times the order
''' rates) and, below, the received purchase order items it holds. A new bill takes the received
''' but unbilled items of the orders picked in frmPOOther (RECIEVE_ITEMS) for the chosen vendor;
''' deleting a bill gives its items back to the unbilled ones.
''' </summary>
Partial Public Class frmVendorBills
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the bills read by the latest fp_PopulateBills call; each call replaces it with a new
    ''' table and binds the grid to it.
    ''' </summary>
    Friend dtBills As DataTable

    Private Sub frmVendorBills_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            gp_cnGlobal(True)
            Me.Text = gs_Vendor_CusLabels(0) & " Bills"
            lblVendor.Text = gs_Vendor_CusLabels(0) & " ID:"
            cmbVendor.DataSource = gf_GetDataTable("SELECT EmployeeID FROM Employee WHERE IsSub = -1 ORDER BY EmployeeID", cnGlobal)
            cmbVendor.DisplayMember = "EmployeeID"
            ' Starts with no vendor chosen, so the first fp_PopulateBills call lists the bills of
            ' all vendors.
            cmbVendor.SelectedIndex = -1
            fp_PopulateBills()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Lists the bills, newest first; with a vendor chosen, only that vendor's.</summary>
    Friend Sub fp_PopulateBills()
        gp_cnGlobal(True)
        ' Amount is a subquery summing UnitsReceived times Rate over the received items that point
        ' at the bill. For example, 3 units at 12.50 plus 2 units at 5.00 give 47.50; a bill with
        ' no items gets a NULL sum, so its Amount cell is blank.
        Dim cmd As New OleDbCommand("SELECT VendorBill.VendorBillID, VendorBill.BillNumber, VendorBill.BillDate, VendorBill.VendorID, " & _
            "(SELECT SUM(PurchaseOrderReceived.UnitsReceived * PurchaseOrderDetail.Rate) FROM PurchaseOrderReceived INNER JOIN PurchaseOrderDetail " & _
            "ON PurchaseOrderReceived.PODetailID = PurchaseOrderDetail.PODetailID WHERE PurchaseOrderReceived.VendorBillID = VendorBill.VendorBillID) AS Amount, " & _
            "VendorBill.BillMemo FROM VendorBill", cnGlobal)
        ' With a vendor chosen, the filter goes in before ORDER BY. OleDb fills each "?" by the
        ' order in which parameters are added, so "@Vendor" is only a label.
        If cmbVendor.Text.Trim <> "" Then
            cmd.CommandText &= " WHERE VendorBill.VendorID = ?"
            cmd.Parameters.AddWithValue("@Vendor", cmbVendor.Text.Trim)
        End If
        cmd.CommandText &= " ORDER BY VendorBill.BillDate DESC"
        dtBills = New DataTable("Bills")
        Using da As New OleDbDataAdapter(cmd)
            da.Fill(dtBills)
        End Using
        gridBills.DataSource = dtBills
        ' Rebinding the bills grid can change the active row, so the lines are read again for
        ' whichever bill is active now.
        fp_PopulateLines()
    End Sub

    ''' <summary>The received items that the active bill holds.</summary>
    Private Sub fp_PopulateLines()
        Dim cmd As New OleDbCommand("SELECT PurchaseOrder.PONumber, PurchaseOrderDetail.ItemID, PurchaseOrderDetail.Description, " & _
            "PurchaseOrderReceived.UnitsReceived, PurchaseOrderDetail.Rate, PurchaseOrderReceived.UnitsReceived * PurchaseOrderDetail.Rate AS Amount " & _
            "FROM (PurchaseOrderReceived INNER JOIN PurchaseOrderDetail ON PurchaseOrderReceived.PODetailID = PurchaseOrderDetail.PODetailID) " & _
            "INNER JOIN PurchaseOrder ON PurchaseOrderDetail.POID = PurchaseOrder.POID WHERE PurchaseOrderReceived.VendorBillID = ?", cnGlobal)
        ' With no active bill the query still runs, with Guid.Empty as a typed value, so the lines
        ' grid is always rebound.
        cmd.Parameters.AddWithValue("@Bill", If(gridBills.ActiveRow Is Nothing, CObj(Guid.Empty), gridBills.ActiveRow.Cells("VendorBillID").Value))
        Dim dt As New DataTable("Lines")
        Using da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using
        gridLines.DataSource = dt
    End Sub

    ''' <summary>
    ''' Makes a bill of the chosen vendor from the received, unbilled items of the orders picked in
    ''' the list of that vendor's orders without a bill.
    ''' </summary>
    Private Sub cmdNew_Click()
        ' A vendor is required because both the order list in frmPOOther and the new bill's
        ' VendorID come from it.
        If cmbVendor.Text.Trim = "" Then
            MessageBox.Show("Please select the " & gs_Vendor_CusLabels(0) & " of the bill.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim loPick As New frmPOOther()
        Try
            loPick.Open = frmPOOther.OpenFormAs.RECIEVE_ITEMS
            loPick.VendorID = cmbVendor.Text.Trim
            loPick.myConn = cnGlobal
            loPick.ShowDialog(Me)
            Dim lPOIDs As New List(Of Guid)
            ' POIDsSelected is a comma-separated list. Each entry loses spaces, single quotes and
            ' braces before it becomes a Guid. An empty or Nothing list splits into one empty
            ' entry, which is skipped, so no bill is made. A malformed entry throws and is
            ' reported by the handler below.
            For Each lsID As String In (loPick.POIDsSelected & "").Split(","c)
                lsID = lsID.Trim.Trim("'"c).Trim("{"c, "}"c)
                If lsID <> "" Then lPOIDs.Add(New Guid(lsID))
            Next
            If lPOIDs.Count > 0 Then fp_CreateBill(cmbVendor.Text.Trim, lPOIDs)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' The pick dialog is disposed whether or not a bill was made or an error was thrown.
            loPick.Dispose()
        End Try
    End Sub

    ''' <summary>A new bill of pVendor holding the received, unbilled items of the orders pPOIDs.</summary>
    Friend Sub fp_CreateBill(ByVal pVendor As String, ByVal pPOIDs As List(Of Guid))
        ' The bill's key is made here rather than by the database, so the same value can be
        ' written to the received items next.
        Dim loBillID As Guid = Guid.NewGuid
        Using cmd As New OleDbCommand("INSERT INTO VendorBill (VendorBillID, VendorID, BillDate) VALUES (?, ?, ?)", cnGlobal)
            cmd.Parameters.AddWithValue("@ID", loBillID)
            cmd.Parameters.AddWithValue("@Vendor", pVendor)
            cmd.Parameters.AddWithValue("@Date", Today)
            cmd.ExecuteNonQuery()
        End Using
        For Each loPOID As Guid In pPOIDs
            ' Runs once per picked order and moves all of that order's received items that have no
            ' bill yet onto the new bill. Items already on another bill keep it.
            Using cmd As New OleDbCommand("UPDATE PurchaseOrderReceived SET VendorBillID = ? WHERE VendorBillID IS NULL AND PODetailID IN (SELECT PODetailID FROM PurchaseOrderDetail WHERE POID = ?)", cnGlobal)
                cmd.Parameters.AddWithValue("@Bill", loBillID)
                cmd.Parameters.AddWithValue("@POID", loPOID)
                cmd.ExecuteNonQuery()
            End Using
        Next
        ' The event log line holds the fields user, "Vendor Bill", "New" and vendor, joined by
        ' "~", Chr(246), "~".
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Vendor Bill~" & Chr(246) & "~New~" & Chr(246) & "~" & pVendor)
        ' Reloading shows the new bill and its amount.
        fp_PopulateBills()
    End Sub

    Private Sub cmdDelete_Click()
        If gridBills.ActiveRow Is Nothing Then Exit Sub
        ' When security is on, any user other than SUPERVISOR needs a nonzero delete flag (index
        ' 2) in gi_VendorBillSec.
        If gb_SecurityOn AndAlso gs_UserID.ToUpper <> "SUPERVISOR" AndAlso gi_VendorBillSec(2) = 0 Then
            MessageBox.Show("You do not have proper permission to delete bills.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The default button is No, so pressing Enter keeps the bill.
        If MessageBox.Show("Are you sure you want to delete this bill?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Try
            ' The items are detached first and the bill deleted second. This leaves the items
            ' unbilled, so a later new bill can take them, and no item points at the removed bill.
            For Each lsSQL As String In New String() {"UPDATE PurchaseOrderReceived SET VendorBillID = NULL WHERE VendorBillID = ?", "DELETE FROM VendorBill WHERE VendorBillID = ?"}
                Using cmd As New OleDbCommand(lsSQL, cnGlobal)
                    cmd.Parameters.AddWithValue("@ID", gridBills.ActiveRow.Cells("VendorBillID").Value)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            fp_PopulateBills()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew" : cmdNew_Click()
            Case "kDelete" : cmdDelete_Click()
            Case "kRefresh" : fp_PopulateBills()
            Case "kClose" : Me.Close()
        End Select
    End Sub

    Private Sub cmbVendor_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVendor.SelectionChangeCommitted
        ' The chosen item's text is copied into Text before the reload, because fp_PopulateBills
        ' reads the vendor from cmbVendor.Text.
        cmbVendor.Text = cmbVendor.GetItemText(cmbVendor.SelectedItem)
        fp_PopulateBills()
    End Sub

    Private Sub gridBills_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridBills.AfterRowActivate
        fp_PopulateLines()
    End Sub

    Private Sub gridBills_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles gridBills.InitializeLayout
        ' VendorBillID is not among the named columns, but it stays in each row's cells, where
        ' fp_PopulateLines and cmdDelete_Click read it.
        mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "BillNumber", "BillDate", "VendorID", "Amount", "BillMemo")
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
    End Sub

    Private Sub gridLines_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles gridLines.InitializeLayout
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
    End Sub

End Class
