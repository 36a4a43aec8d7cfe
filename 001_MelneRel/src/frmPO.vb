Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
''' <summary>
''' The purchase order screen. CREATE enters a new order (with ViewPO set it opens, changes and
''' deletes existing ones); RECEIVE, opened from the open-orders list (frmPOOther) on OpenPO, takes
''' in the units that arrived and, with CreateBill set, turns the received and unbilled units of
''' the order into a vendor bill. Orders are PurchaseOrder rows with PurchaseOrderDetail lines;
''' receipts are PurchaseOrderReceived rows, which carry the VendorBillID once billed.
''' </summary>
Partial Public Class frmPO
    Inherits System.Windows.Forms.Form

    Public Enum FormRole
        CREATE
        RECEIVE
    End Enum

    ''' <summary>
    ''' Defaults to CREATE, so a screen that is shown without frmRole being set starts a new order.
    ''' </summary>
    Private _frmRole As FormRole = FormRole.CREATE
    Private _ViewPO As Boolean
    Private _CreateBill As Boolean
    ''' <summary>
    ''' Held as Object so it can take either a Guid, from cmbPO.SelectedValue or the POID column, or
    ''' the text form of one; fp_LoadPO turns either into a Guid.
    ''' </summary>
    Private _OpenPO As Object
    Private _myConn As OleDbConnection

    ''' <summary>
    ''' Holds table "PO" with zero or one order row and table "Detail" with that order's lines. In
    ''' the RECEIVE role it also holds "Receive", which fp_LoadReceive builds and fp_Receive reads
    ''' by name.
    ''' </summary>
    Friend dsPO As New DataSet()
    Private daPO As New OleDbDataAdapter()
    Private daDetail As New OleDbDataAdapter()
    ''' <summary>
    ''' Each builder derives the insert, update and delete commands for its adapter from that
    ''' adapter's SELECT * command. Both builders are created once, on the first call to fp_LoadPO.
    ''' </summary>
    Private fo_cbPO As OleDbCommandBuilder
    Private fo_cbDetail As OleDbCommandBuilder
    ''' <summary>
    ''' Set only at the end of Load. Until then, setting OpenPO just stores the value, so fp_SetRole
    ''' never runs before the combos have their lists.
    ''' </summary>
    Private fb_Loaded As Boolean
    ''' <summary>
    ''' True while code itself changes cmbPO. This keeps cmbPO_SelectedIndexChanged from loading an
    ''' order during a fill or a sync.
    ''' </summary>
    Private fb_Filling As Boolean

    Public Property frmRole() As FormRole
        Get
            Return _frmRole
        End Get
        Set(ByVal Value As FormRole)
            _frmRole = Value
        End Set
    End Property

    ''' <summary>With the CREATE role: pick and change existing orders instead of entering one.</summary>
    Public Property ViewPO() As Boolean
        Get
            Return _ViewPO
        End Get
        Set(ByVal Value As Boolean)
            _ViewPO = Value
        End Set
    End Property

    Public Property CreateBill() As Boolean
        Get
            Return _CreateBill
        End Get
        Set(ByVal Value As Boolean)
            _CreateBill = Value
        End Set
    End Property

    ''' <summary>The POID of the order to open; an open screen shows it at once.</summary>
    Public Property OpenPO() As Object
        Get
            Return _OpenPO
        End Get
        Set(ByVal Value As Object)
            _OpenPO = Value
            ' On an open screen the whole role setup runs again: the order list is refilled and
            ' then this POID is loaded.
            If fb_Loaded Then fp_SetRole()
        End Set
    End Property

    Public Property myConn() As OleDbConnection
        Get
            Return _myConn
        End Get
        Set(ByVal Value As OleDbConnection)
            _myConn = Value
        End Set
    End Property

    Private Sub frmPO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' With no connection given, the screen uses the shared cnGlobal connection.
            If _myConn Is Nothing Then
                gp_cnGlobal(True)
                _myConn = cnGlobal
            End If
            ' Every later command runs directly on _myConn, so it must be open before the lists
            ' and the order are read.
            If _myConn.State = ConnectionState.Closed Then _myConn.Open()
            lblVendor.Text = gs_Vendor_CusLabels(0) & " ID:"
            lblProject.Text = gs_Project_CusLabels(0) & " ID:"
            ' Vendors are active Employee rows with IsSub = -1.
            cmbVendor.DataSource = gf_GetDataTable("SELECT EmployeeID FROM Employee WHERE IsSub = -1 AND Status = 'Active' ORDER BY EmployeeID", _myConn)
            cmbVendor.DisplayMember = "EmployeeID"
            cmbProject.DataSource = gf_GetDataTable("SELECT ProjectID FROM Project ORDER BY ProjectID", _myConn)
            cmbProject.DisplayMember = "ProjectID"
            ' Runs before fb_Loaded is set, so an OpenPO given before showing is honoured here,
            ' once.
            fp_SetRole()
            fb_Loaded = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Sets the screen up for its role: a new order, the list of orders, or receiving one.</summary>
    Private Sub fp_SetRole()
        Dim lbReceive As Boolean = (_frmRole = FormRole.RECEIVE)
        cmbPO.Visible = _ViewPO Or lbReceive
        lblPO.Visible = cmbPO.Visible
        txtPONumber.ReadOnly = lbReceive
        cmbVendor.Enabled = Not lbReceive
        cmbProject.Enabled = Not lbReceive
        dtPODate.Enabled = Not lbReceive
        TB.Tools("kNew").SharedProps.Visible = Not lbReceive
        TB.Tools("kAddLine").SharedProps.Visible = Not lbReceive
        TB.Tools("kDeleteLine").SharedProps.Visible = Not lbReceive
        ' Delete is offered only for existing orders, which means CREATE with ViewPO.
        TB.Tools("kDelete").SharedProps.Visible = Not lbReceive And _ViewPO
        If lbReceive Then
            Me.Text = IIf(_CreateBill, "Receive Bill", "Receive Items").ToString
            TB.Tools("kSave").SharedProps.Caption = IIf(_CreateBill, "&Create Bill", "&Receive").ToString
        Else
            Me.Text = "Purchase Order"
            TB.Tools("kSave").SharedProps.Caption = "&Save"
        End If
        ' The order list is bound with fb_Filling set, so binding it loads nothing. Then a given
        ' OpenPO is loaded, or else the first order is selected, which raises SelectedIndexChanged
        ' and loads it. With no orders, empty tables are loaded.
        If _ViewPO Or lbReceive Then
            fb_Filling = True
            cmbPO.DataSource = gf_GetDataTable("SELECT POID, PONumber FROM PurchaseOrder ORDER BY PONumber", _myConn)
            cmbPO.DisplayMember = "PONumber"
            cmbPO.ValueMember = "POID"
            ' The index is reset to -1 first, so that setting it to 0 afterwards is a real change
            ' and raises the event.
            cmbPO.SelectedIndex = -1
            fb_Filling = False
            If _OpenPO IsNot Nothing Then
                fp_LoadPO(_OpenPO)
            ElseIf cmbPO.Items.Count > 0 Then
                cmbPO.SelectedIndex = 0
            Else
                ' No order has the empty POID, so this fills the PO and Detail tables with their
                ' columns but no rows.
                fp_LoadPO(Guid.Empty)
            End If
        Else
            ' CREATE without ViewPO always starts on a fresh order.
            fp_NewPO()
        End If
    End Sub

    ''' <summary>The next free order number after the last one used (settings PO/LASTPONUM, from 1000).</summary>
    Private Function ff_GetPONum() As String
        ' The & "" turns a missing setting into "". Example: LASTPONUM "1041" gives 1042, and if
        ' 1042 is already used the loop moves on to 1043. An empty or non-numeric setting starts
        ' the search at 1000.
        Dim lsLast As String = GetRegistrySettings.gf_GetSettings("PO", "LASTPONUM") & ""
        Dim llNum As Long = IIf(IsNumeric(lsLast), CLng(Val(lsLast)) + 1, 1000)
        Do While mdlScreenTools.gf_IDExists("PurchaseOrder", "PONumber", CStr(llNum))
            llNum += 1
        Loop
        Return CStr(llNum)
    End Function

    ''' <summary>Reads one order and its lines (an empty POID gives empty tables to add to).</summary>
    Private Sub fp_LoadPO(ByVal pPOID As Object)
        ' A value that is not a Guid is read as the text form of one.
        Dim loID As Guid = If(TypeOf pPOID Is Guid, CType(pPOID, Guid), New Guid(CStr(pPOID)))
        ' The commands are built on the first call only. Later calls just change the parameter
        ' value, and the command builders keep generating updates from these same SELECTs.
        If daPO.SelectCommand Is Nothing Then
            daPO.SelectCommand = New OleDbCommand("SELECT * FROM PurchaseOrder WHERE POID = ?", _myConn)
            daPO.SelectCommand.Parameters.AddWithValue("@POID", loID)
            daDetail.SelectCommand = New OleDbCommand("SELECT * FROM PurchaseOrderDetail WHERE POID = ?", _myConn)
            daDetail.SelectCommand.Parameters.AddWithValue("@POID", loID)
            fo_cbPO = New OleDbCommandBuilder(daPO)
            fo_cbDetail = New OleDbCommandBuilder(daDetail)
        End If
        daPO.SelectCommand.Parameters(0).Value = loID
        daDetail.SelectCommand.Parameters(0).Value = loID
        ' Clear empties every table in dsPO but keeps its columns. The two fills then add the
        ' current order's rows.
        dsPO.Clear()
        daPO.Fill(dsPO, "PO")
        daDetail.Fill(dsPO, "Detail")
        ' When no order row is found, the header controls keep their old values; fp_NewPO clears
        ' them itself.
        If dsPO.Tables("PO").Rows.Count > 0 Then
            Dim dr As DataRow = dsPO.Tables("PO").Rows(0)
            ' The & "" turns DBNull into an empty string before CStr.
            txtPONumber.Text = CStr(dr("PONumber") & "")
            If Not IsDBNull(dr("PODate")) Then dtPODate.Value = CDate(dr("PODate"))
            cmbVendor.Text = CStr(dr("VendorID") & "")
            cmbProject.Text = CStr(dr("ProjectID") & "")
            txtMemo.Text = CStr(dr("POMemo") & "")
            ' Selecting the loaded order in the list is guarded by fb_Filling, so it does not call
            ' fp_LoadPO again.
            fb_Filling = True
            cmbPO.SelectedValue = dr("POID")
            fb_Filling = False
        End If
        ' In RECEIVE the grid shows the computed Receive table instead of the editable Detail
        ' lines.
        If _frmRole = FormRole.RECEIVE Then
            fp_LoadReceive(loID)
        Else
            gridDetail.DataSource = dsPO.Tables("Detail")
        End If
    End Sub

    ''' <summary>The lines with the units ordered, received so far, and to receive now (the rest).</summary>
    Private Sub fp_LoadReceive(ByVal pPOID As Guid)
        ' The correlated subquery sums the receipts of each line. A line with no receipts gets
        ' NULL, which the loop below turns into 0.
        Dim cmd As New OleDbCommand("SELECT PODetailID, ItemID, Description, Units, Rate, " & _
            "(SELECT SUM(UnitsReceived) FROM PurchaseOrderReceived WHERE PurchaseOrderReceived.PODetailID = PurchaseOrderDetail.PODetailID) AS Received " & _
            "FROM PurchaseOrderDetail WHERE POID = ?", _myConn)
        cmd.Parameters.AddWithValue("@POID", pPOID)
        Dim dt As New DataTable("Receive")
        Using da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using
        ' ReceiveNow is added after the fill. It is the only column the receive grid leaves
        ' editable.
        dt.Columns.Add("ReceiveNow", GetType(Double))
        For Each dr As DataRow In dt.Rows
            If IsDBNull(dr("Received")) Then dr("Received") = 0
            ' Example: Units 10 with Received 4 proposes 6. Units 5 with Received 7 proposes 0
            ' instead of -2, because of Math.Max.
            dr("ReceiveNow") = Math.Max(0, Val(dr("Units") & "") - Val(dr("Received") & ""))
        Next
        ' The old Receive table is replaced, so dsPO never holds two tables with that name.
        If dsPO.Tables.Contains("Receive") Then dsPO.Tables.Remove("Receive")
        dsPO.Tables.Add(dt)
        gridDetail.DataSource = dt
    End Sub

    ''' <summary>
    ''' Loading Guid.Empty gives empty tables with the right columns. The one row added gets a new
    ''' POID and stays in the Added state, which fp_Save uses to treat the order as new.
    ''' </summary>
    Private Sub fp_NewPO()
        fp_LoadPO(Guid.Empty)
        Dim dr As DataRow = dsPO.Tables("PO").NewRow()
        dr("POID") = Guid.NewGuid
        dsPO.Tables("PO").Rows.Add(dr)
        ' The number is only proposed here. It reaches the order row, and LASTPONUM, only when the
        ' order is saved.
        txtPONumber.Text = ff_GetPONum()
        dtPODate.Value = Today
        ' No line picked: Mono keeps the first line selected under an emptied text, so picking it changed nothing.
        cmbVendor.SelectedIndex = -1
        cmbProject.SelectedIndex = -1
        cmbVendor.Text = ""
        cmbProject.Text = ""
        txtMemo.Text = ""
    End Sub

    Friend Sub fp_AddLine()
        ' A line needs the order's POID, so nothing is added until an order row exists. New lines
        ' default to ItemType 2, 1 unit and rate 0.
        If dsPO.Tables("PO").Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dsPO.Tables("Detail").NewRow()
        dr("PODetailID") = Guid.NewGuid
        dr("POID") = dsPO.Tables("PO").Rows(0)("POID")
        dr("ItemType") = 2
        dr("Units") = 1
        dr("Rate") = 0
        dsPO.Tables("Detail").Rows.Add(dr)
    End Sub

    ''' <summary>Saves the order and its lines (CREATE) or the units received (RECEIVE).</summary>
    Friend Function fp_Save() As Boolean
        Try
            ' Commits any cell still being edited in the grid to the bound table before that table
            ' is read.
            gridDetail.UpdateData()
            ' Receiving skips the order checks and writes receipts only.
            If _frmRole = FormRole.RECEIVE Then Return fp_Receive()
            If dsPO.Tables("PO").Rows.Count = 0 Then Return False
            If txtPONumber.Text.Trim = "" Or cmbVendor.Text.Trim = "" Then
                MessageBox.Show("The P O number and the " & gs_Vendor_CusLabels(0) & " are required.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            Dim dr As DataRow = dsPO.Tables("PO").Rows(0)
            ' Only new orders are checked against existing numbers. An existing order keeps its
            ' number when it is saved again.
            If dr.RowState = DataRowState.Added AndAlso mdlScreenTools.gf_IDExists("PurchaseOrder", "PONumber", txtPONumber.Text.Trim) Then
                MessageBox.Show("The P O number " & txtPONumber.Text.Trim & " already exists.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' The ClientID of the chosen project, read with its quotes doubled inside the literal,
            ' is copied onto the order and onto each line that is not deleted.
            Dim lsClient As String = gf_ExecuteQueryScalar("SELECT ClientID FROM Project WHERE ProjectID = '" & Replace(cmbProject.Text.Trim, "'", "''") & "'", _myConn)
            dr("PONumber") = txtPONumber.Text.Trim
            dr("PODate") = dtPODate.Value.Date
            dr("VendorID") = cmbVendor.Text.Trim
            dr("ProjectID") = cmbProject.Text.Trim
            dr("ClientID") = lsClient
            dr("POMemo") = txtMemo.Text
            dr("ApprovedBy") = gs_UserID
            dr("LastUpdated") = Now
            For Each drLine As DataRow In dsPO.Tables("Detail").Rows
                ' The fields of a row marked Deleted cannot be read or written, so such rows are
                ' skipped.
                If drLine.RowState <> DataRowState.Deleted Then
                    drLine("ProjectID") = cmbProject.Text.Trim
                    drLine("ClientID") = lsClient
                    drLine("LastUpdated") = Now
                End If
            Next
            ' This is read before Update, because Update accepts the changes and the row stops
            ' being Added.
            Dim lbNew As Boolean = (dr.RowState = DataRowState.Added)
            ' The order row is written before its lines here; cmdDelete_Click removes the lines
            ' before the order.
            daPO.Update(dsPO.Tables("PO"))
            daDetail.Update(dsPO.Tables("Detail"))
            ' Only numeric numbers of new orders advance LASTPONUM, which is where ff_GetPONum
            ' continues counting.
            If lbNew And IsNumeric(txtPONumber.Text.Trim) Then ff_WriteSettings("PO", "LASTPONUM", txtPONumber.Text.Trim)
            ' The event log entry separates user, object, action and order number with "~" and
            ' Chr(246).
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Purchase Order~" & Chr(246) & IIf(lbNew, "~New~", "~Modify~") & Chr(246) & "~" & txtPONumber.Text.Trim)
            gp_ShowConfirmMessage("Data Updated Successfully!", True)
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Records the units received now. With CreateBill the order's received units that no bill
    ''' holds yet become a new bill of the order's vendor.
    ''' </summary>
    Private Function fp_Receive() As Boolean
        If dsPO.Tables("PO").Rows.Count = 0 Then Return False
        Dim loPOID As Object = dsPO.Tables("PO").Rows(0)("POID")
        ' Each line with a positive ReceiveNow becomes one PurchaseOrderReceived row. Val turns a
        ' blank into 0, so blank or zero lines are skipped.
        For Each dr As DataRow In dsPO.Tables("Receive").Rows
            If Val(dr("ReceiveNow") & "") > 0 Then
                Using cmd As New OleDbCommand("INSERT INTO PurchaseOrderReceived (PODetailID, UnitsReceived) VALUES (?, ?)", _myConn)
                    cmd.Parameters.AddWithValue("@PODetailID", dr("PODetailID"))
                    cmd.Parameters.AddWithValue("@Units", CDbl(dr("ReceiveNow")))
                    cmd.ExecuteNonQuery()
                End Using
            End If
        Next
        ' The bill takes the vendor shown on screen, today's date and the order number as its bill
        ' number.
        If _CreateBill Then
            Dim loBillID As Guid = Guid.NewGuid
            Using cmd As New OleDbCommand("INSERT INTO VendorBill (VendorBillID, VendorID, BillDate, BillNumber) VALUES (?, ?, ?, ?)", _myConn)
                cmd.Parameters.AddWithValue("@ID", loBillID)
                cmd.Parameters.AddWithValue("@Vendor", cmbVendor.Text.Trim)
                cmd.Parameters.AddWithValue("@Date", Today)
                cmd.Parameters.AddWithValue("@Num", txtPONumber.Text.Trim)
                cmd.ExecuteNonQuery()
            End Using
            ' This attaches every receipt of the order that has no bill yet, including receipts
            ' from earlier receives without a bill. Example: 4 units received earlier and 6 now
            ' both go on this bill.
            Using cmd As New OleDbCommand("UPDATE PurchaseOrderReceived SET VendorBillID = ? WHERE VendorBillID IS NULL AND PODetailID IN (SELECT PODetailID FROM PurchaseOrderDetail WHERE POID = ?)", _myConn)
                cmd.Parameters.AddWithValue("@Bill", loBillID)
                cmd.Parameters.AddWithValue("@POID", loPOID)
                cmd.ExecuteNonQuery()
            End Using
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Vendor Bill~" & Chr(246) & "~New~" & Chr(246) & "~" & txtPONumber.Text.Trim)
        End If
        gp_ShowConfirmMessage(IIf(_CreateBill, "Bill created successfully!", "Items received successfully!").ToString, True)
        ' Reloading makes Received include the new rows, so ReceiveNow drops to what is still due.
        fp_LoadReceive(CType(loPOID, Guid))
        Return True
    End Function

    Private Sub cmdDelete_Click()
        ' Nothing is loaded, or the order is new and not yet saved, so there is nothing to delete.
        If dsPO.Tables("PO").Rows.Count = 0 OrElse dsPO.Tables("PO").Rows(0).RowState = DataRowState.Added Then Exit Sub
        ' With security on, any user but SUPERVISOR needs a nonzero gi_PurchaseOrder(2) to delete
        ' an order.
        If gb_SecurityOn AndAlso gs_UserID.ToUpper <> "SUPERVISOR" AndAlso gi_PurchaseOrder(2) = 0 Then
            MessageBox.Show("You do not have proper permission to delete purchase orders.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' An order with units received stays: its receipts and bills point at its lines.
        Using cmd As New OleDbCommand("SELECT COUNT(*) FROM PurchaseOrderReceived WHERE PODetailID IN (SELECT PODetailID FROM PurchaseOrderDetail WHERE POID = ?)", _myConn)
            cmd.Parameters.AddWithValue("@POID", dsPO.Tables("PO").Rows(0)("POID"))
            If CInt(cmd.ExecuteScalar()) > 0 Then
                MessageBox.Show("Items of this purchase order were received; it cannot be deleted.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End Using
        ' No is the default button, so pressing Enter keeps the order.
        If MessageBox.Show("Are you sure you want to delete this purchase order?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Try
            ' All lines are marked deleted, then the order row. The Detail table is updated first,
            ' so the lines go before the order.
            For Each dr As DataRow In dsPO.Tables("Detail").Rows
                If dr.RowState <> DataRowState.Deleted Then dr.Delete()
            Next
            dsPO.Tables("PO").Rows(0).Delete()
            daDetail.Update(dsPO.Tables("Detail"))
            daPO.Update(dsPO.Tables("PO"))
            ' With _OpenPO cleared, fp_SetRole selects the first remaining order or shows empty
            ' tables.
            _OpenPO = Nothing
            fp_SetRole()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew" : fp_NewPO()
            Case "kAddLine" : fp_AddLine()
            Case "kDeleteLine"
                ' ActiveRow.ListIndex is the row's position in the bound list, which is the
                ' table's DefaultView. Deleted rows leave that view, so the positions keep
                ' matching.
                If gridDetail.ActiveRow IsNot Nothing Then dsPO.Tables("Detail").DefaultView(gridDetail.ActiveRow.ListIndex).Row.Delete()
            Case "kSave" : fp_Save()
            Case "kDelete" : cmdDelete_Click()
            Case "kClose" : Me.Close()
        End Select
    End Sub

    Private Sub cmbPO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPO.SelectedIndexChanged
        ' This skips changes made during a fill or sync, a missing selection, and the DataRowView
        ' value that appears before ValueMember is set.
        If fb_Filling OrElse cmbPO.SelectedValue Is Nothing OrElse TypeOf cmbPO.SelectedValue Is DataRowView Then Exit Sub
        _OpenPO = cmbPO.SelectedValue
        fp_LoadPO(_OpenPO)
    End Sub

    Private Sub gridDetail_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles gridDetail.InitializeLayout
        ' When receiving, every column except ReceiveNow is read-only.
        If _frmRole = FormRole.RECEIVE Then
            mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "ItemID", "Description", "Units", "Rate", "Received", "ReceiveNow")
            e.Layout.Bands(0).Columns("ReceiveNow").Header.Caption = "Receive Now"
            For Each loCol As UltraGridColumn In e.Layout.Bands(0).Columns
                If loCol.Key <> "ReceiveNow" Then loCol.CellActivation = Activation.NoEdit
            Next
        Else
            mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "ItemID", "Description", "Units", "Rate")
        End If
        e.Layout.Bands(0).Columns("ItemID").Header.Caption = "Item"
    End Sub

End Class
