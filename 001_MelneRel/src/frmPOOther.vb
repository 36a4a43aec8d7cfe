''' <summary>
''' Drives a purchase-order dialog in one of three modes chosen through Open before the form loads:
''' cloning an existing PO under a new number, listing POs that still have unreceived units so one
''' can be opened in frmPO for receiving, or listing one vendor's POs whose received units have no
''' vendor bill so several can be ticked. Load restores the saved window placement, then dispatches
''' on the mode, and the same mode later decides which toolbar buttons show, how gridOpenPO is laid
''' out and what OK, click and double-click do. In clone mode, fp_clonePO loads dsPO and binds the
''' edit controls to its PO table through CrcyMgrPO. It also proposes a free PO number, and Save
''' (fp_Update) copies the current PO row and its detail rows under a fresh POID before writing both
''' tables back. In receive mode, OK builds a quoted, comma-separated POID list in POIDsSelected and
''' hides the form rather than closing it. Closing saves the window placement and ends usage
''' tracking.
''' </summary>
Public Class frmPOOther
    Private OKClick As Boolean
    ''' <summary>
    ''' Selected mode, read by Load, the toolbar setup, the grid layout and the click handlers; it
    ''' has to be set before the form is shown, because Load reads it only once.
    ''' </summary>
    Private _OpenFormAS As OpenFormAs
    Public Property Open() As OpenFormAs
        Get
            Return Me._OpenFormAS
        End Get
        Set(ByVal Value As OpenFormAs)
            Me._OpenFormAS = Value
        End Set
    End Property
    Public Property OKClicked() As Boolean
        Get
            Return OKClick
        End Get
        Set(ByVal Value As Boolean)
            OKClick = Value
        End Set
    End Property
    ''' <summary>
    ''' Untyped holder for the PO number that ff_getPONum settles on; fp_Update later writes it back
    ''' as LASTPONUM, so the registry advances even if the user edits txtPO before saving.
    ''' </summary>
    Private OldPNum
    ''' <summary>
    ''' Mode switch; each member leads to its own Load branch, toolbar set, grid columns and OK
    ''' behaviour.
    ''' </summary>
    Public Enum OpenFormAs
        OPEN_PO
        CLONE_PO
        RECIEVE_ITEMS
    End Enum
    ''' <summary>
    ''' The members' numeric values 0 to 3 match the "Val" column built in fp_fillCombos and the
    ''' cases in fp_setVisibleInvisible and fp_FillDataSet(Integer).
    ''' </summary>
    Public Enum ShipTo
        CLIENT_ADDRESS
        CLIENT_CONTACT_ADRESS
        PROJECT_ADDRESS
        CUSTOM
    End Enum
    ''' <summary>
    ''' Receive-mode result, filled by fp_POIDsSelected as a list such as 'a','b' (or '{a}','{b}'
    ''' under JET) that is ready to drop into an SQL IN clause.
    ''' </summary>
    Private _POIDsSelected As String
    Public Property POIDsSelected() As String
        Get
            Return _POIDsSelected
        End Get
        Set(ByVal Value As String)
            _POIDsSelected = Value
        End Set
    End Property
    Private _CreateBill As Boolean = False
    Public Property CreateBill() As Boolean
        Get
            Return _CreateBill
        End Get
        Set(ByVal Value As Boolean)
            _CreateBill = Value
        End Set
    End Property
    ''' <summary>
    ''' Value assigned to cmbPO in fp_BindData to preselect the PO that will be cloned; if no row
    ''' matches, the assignment error is ignored and the first row stays current.
    ''' </summary>
    Private _CloneFromPO As String
    Public Property CloneFromPO() As String
        Get
            Return _CloneFromPO
        End Get
        Set(ByVal Value As String)
            _CloneFromPO = Value
        End Set
    End Property
    ''' <summary>
    ''' Single dataset shared by every clone-mode step: ProjectAdd, PO and PODetail are always
    ''' loaded, and Client and ClientContact are loaded on demand when that ship-to type is chosen.
    ''' </summary>
    Private dsPO As New DataSet
    ''' <summary>
    ''' Connection handed to the PO commands, the adapters and the vendor query, and passed on to
    ''' frmPO; the receive-mode list uses cnGlobal instead.
    ''' </summary>
    Private _myConn As New OleDb.OleDbConnection
    Public Property myConn() As OleDb.OleDbConnection
        Get
            Return _myConn
        End Get
        Set(ByVal Value As OleDb.OleDbConnection)
            _myConn = Value
        End Set
    End Property
    ''' <summary>
    ''' Vendor whose received-but-unbilled POs are listed in RECIEVE_ITEMS mode; single quotes are
    ''' doubled before it is placed into the SQL text.
    ''' </summary>
    Private _vendorID As String
    Public Property VendorID() As String
        Get
            Return _vendorID
        End Get
        Set(ByVal Value As String)
            _vendorID = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds the four-row source for cmbShipTo in memory; the Val numbers 0 to 3 are what
    ''' fp_setVisibleInvisible and fp_FillDataSet(Integer) switch on, so their order must match the
    ''' ShipTo enum.
    ''' </summary>
    Private Sub fp_fillCombos()
        Dim lsShipTypeText(3) As String
        Dim dr As DataRow
        Dim dt As New DataTable
        dt.Columns.Add("ShipTo", Type.GetType("System.String"))
        dt.Columns.Add("Val", Type.GetType("System.Int16"))
        dr = dt.NewRow
        dr("Val") = 0
        dr("ShipTo") = "Client Address"
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("Val") = 1
        dr("ShipTo") = "Client Contact Address"
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("Val") = 2
        dr("ShipTo") = "Project Address"
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("Val") = 3
        dr("ShipTo") = "Custom Address"
        dt.Rows.Add(dr)
        cmbShipTo.DataSource = dt
    End Sub

    ''' <summary>
    ''' Saves the placement first, then closes the usage-tracking session that Load opened under the
    ''' same form name.
    ''' </summary>
    Private Sub frmPOOther_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        fp_savePOOtherRegSettings()
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub
    ''' <summary>
    ''' Stores the window placement under BQ90 keyed by the form name, and Load reads it back next
    ''' time; any error is swallowed so that closing never fails.
    ''' </summary>
    Private Sub fp_savePOOtherRegSettings()
        Try
            ' A minimized window is restored first so that the bounds stored below are the
            ' normal-window ones and not the minimized placement.
            If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

            If Not Me.WindowState = FormWindowState.Maximized Then

                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
            End If
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Me.TB.Toolbars(0).DockedPosition)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs once per show: it restores the placement, configures the selected mode, sets the
    ''' toolbar for that mode and starts usage tracking.
    ''' </summary>
    Private Sub frmPO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Make sure state is normal because cannot set maxsize of form if it is start state is maximized

        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> 2 Then
            ' Left and Top fall back to 0, and Height and Width fall back to the minimum size,
            ' when nothing has been saved yet.
            Me.Left = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", 0))
            Me.Top = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", 0))
            Me.Height = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", Me.MinimumSize.Height)
            Me.Width = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", Me.MinimumSize.Width)
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
        Select Case _OpenFormAS
            Case OpenFormAs.CLONE_PO
                Me.TBGeneral.Tabs(0).Selected = True
                Me.Text = "Clone Purchase Order"
                fp_clonePO()
                Me.txtPO.Focus()
            Case OpenFormAs.OPEN_PO
                Me.TBGeneral.Tabs(1).Selected = True
                Me.Text = "Open Purchase Order"
                ' The PODetail table is not loaded in this mode, so this binding is replaced by
                ' the query result that fp_openPO assigns right after.
                Me.gridOpenPO.DataSource = Me.dsPO.Tables("PODetail")
                fp_openPO()
            Case OpenFormAs.RECIEVE_ITEMS
                Me.TBGeneral.Tabs(1).Selected = True
                Me.Text = "Purchase Order without Bill"
                fp_displayRecivedItems()
                ' The receive list opens at its minimum size whatever was restored above.
                Me.Size = Me.MinimumSize

        End Select
        fp_SetTBVisibleInvisible(Me._OpenFormAS)
        If Not objBQInstrumentGlobal Is Nothing Then

            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub
    ''' <summary>
    ''' Order matters: the commands need the connection before any fill, the PO table must be loaded
    ''' before fp_BindData binds to it, and the number lookup runs last. Ship type 1 (client
    ''' contact) is preselected, so its table is fetched at once.
    ''' </summary>
    Private Sub fp_clonePO()
        fp_initializeConn()
        fp_fillCombos()
        fp_FillDataSet()
        fp_setVisibleInvisible(1)
        fp_FillDataSet(1)
        fp_BindData()
        ' Equal minimum and maximum sizes lock the clone dialog at 420 by 380.
        Me.MinimumSize = New Size(420, 380)
        Me.MaximumSize = New Size(420, 380)
        Me.Size = New Size(420, 380)
        txtPO.Text = ff_getPONum()
    End Sub
    ''' <summary>
    ''' Shows only the caption column of the ship-to dropdown, stretched across the control, while
    ''' the numeric Val stays hidden as the value member.
    ''' </summary>
    Private Sub cmbShipTo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbShipTo.InitializeLayout
        cmbShipTo.DisplayMember = "ShipTo"
        cmbShipTo.ValueMember = "val"
        With Me.cmbShipTo.DisplayLayout.Bands(0)
            .Columns("val").Hidden = True
        End With
        e.Layout.Bands(0).ColHeadersVisible = False
        e.Layout.Bands(0).Columns("ShipTo").Width = cmbShipTo.Width
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    ''' <summary>
    ''' Proposes the next unused PO number by starting from the stored last number plus one and
    ''' stepping upward until no PurchaseOrder row has that number. Example: stored 1005 gives
    ''' candidate 1006; if the count for '1006' is 1 it tries 1007, and a count of 0 returns "1007".
    ''' The registry is not advanced here; fp_Update does that when saving.
    ''' </summary>
    Private Function ff_getPONum() As String
        Dim lsCmd As String
        Dim lsNewNum As Object
        OldPNum = GetRegistrySettings.gf_GetSettings("PO", "LASTPONUM")
        ' When the stored setting is String.Empty, numbering is seeded at 1000 and that seed is
        ' written back; 1000 itself is then checked by the loop below.
        If OldPNum Is String.Empty Then
            OldPNum = 1000
            ff_WriteSettings("PO", "LASTPONUM", OldPNum)
        Else
            OldPNum = CInt(OldPNum) + 1
        End If
        While True
            lsCmd = "SELECT COUNT(*) FROM PurchaseOrder WHERE PONumber='" & OldPNum.ToString & "'"

            lsNewNum = gf_ExecuteQueryScalar(lsCmd, Nothing)
            ' Stops on a count of "0" or on an empty result; any other count means the number is
            ' taken.
            If Not (lsNewNum.ToString <> "" And lsNewNum.ToString <> "0") Then
                Exit While
            End If
            OldPNum = CInt(OldPNum) + 1
        End While

        Return CStr(OldPNum)
    End Function
    ''' <summary>
    ''' Shows exactly one lookup combo for ship types 0 to 2 and moves it to the front, since the
    ''' three combos share one spot. It also relabels lblShipToAdd. Type 3 (custom) only disables
    ''' the combos and leaves their visibility as it was, so the address is typed into
    ''' rtfShipToAddress.
    ''' </summary>
    Private Sub fp_setVisibleInvisible(ByVal ShipType As Integer)
        Try
            Select Case ShipType
                Case 0
                    Me.cmbClientContact.Visible = False
                    Me.cmbClientContact.SendToBack()
                    Me.cmbClientID.Visible = True
                    Me.cmbClientID.BringToFront()
                    Me.cmbClientID.Enabled = True
                    Me.cmbProjectID.Visible = False
                    Me.cmbProjectID.SendToBack()
                    Me.lblShipToAdd.Text = "Client ID:"
                Case 1
                    Me.cmbClientContact.Visible = True
                    Me.cmbClientContact.BringToFront()
                    Me.cmbClientContact.Enabled = True
                    Me.cmbClientID.Visible = False
                    Me.cmbClientID.SendToBack()
                    Me.cmbProjectID.Visible = False
                    Me.cmbProjectID.SendToBack()
                    Me.lblShipToAdd.Text = "Client Contact ID:"
                Case 2
                    Me.cmbClientContact.Visible = False
                    Me.cmbClientContact.SendToBack()
                    Me.cmbClientID.Visible = False
                    Me.cmbClientID.SendToBack()
                    Me.cmbProjectID.Visible = True
                    Me.cmbProjectID.Enabled = True
                    Me.cmbProjectID.BringToFront()
                    Me.lblShipToAdd.Text = "Project ID:"
                Case 3
                    Me.cmbClientContact.Enabled = False
                    Me.cmbClientID.Enabled = False
                    Me.cmbProjectID.Enabled = False
                    lblShipToAdd.Text = ""
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fetches the lookup table for a ship type only the first time it is needed; the presence of
    ''' the table in dsPO acts as the cache, so picking the same type again reuses the rows. Project
    ''' data is already loaded by the parameterless overload, so types 2 and 3 query nothing.
    ''' </summary>
    Private Sub fp_FillDataSet(ByVal ShipType As Integer)
        Try
            Dim sCmd As String = ""
            Select Case ShipType
                Case 0
                    If Not (Me.dsPO.Tables.Contains("Client")) Then
                        sCmd = "SELECT Client.ClientID, Client.ClientCompany, Client.ClientStreet, " & _
                               "Client.ClientStreet2, Client.ClientCity, Client.ClientState, " & _
                               "Client.ClientZip FROM Client;"
                        Dim daClient As New OleDb.OleDbDataAdapter
                        Try
                            daClient = New OleDb.OleDbDataAdapter(sCmd, myConn)
                            ' Fill errors are swallowed; the combo below is still pointed at
                            ' whatever table name exists in dsPO.
                            daClient.Fill(dsPO, "Client")
                        Catch ex As Exception

                        Finally
                            daClient.Dispose()
                        End Try

                        Me.cmbClientID.DataSource = dsPO.Tables("Client")
                    End If
                Case 1
                    Dim dtClientContact As New DataTable
                    If Not (Me.dsPO.Tables.Contains("ClientContact")) Then
                        sCmd = "SELECT ClientContact.CliConID, ClientContact.CliConFName, " & _
                                " ClientContact.CliConLName,  ClientContact.CliConDept, " & _
                                "ClientContact.CliConTitle,  ClientContact.CliConCompany, " & _
                                "ClientContact.CliConStreet,  ClientContact.CliConStreet2, " & _
                                "ClientContact.CliConCity,  ClientContact.CliConState, " & _
                                "ClientContact.CliConZip FROM ClientContact;"
                        Dim daClientContact As New OleDb.OleDbDataAdapter
                        Try
                            daClientContact = New OleDb.OleDbDataAdapter(sCmd, myConn)
                            daClientContact.Fill(dsPO, "ClientContact")
                        Catch ex As Exception

                        Finally
                            daClientContact.Dispose()
                        End Try
                        Me.cmbClientContact.DataSource = dsPO.Tables("ClientContact")
                    End If
                Case 2

                Case 3
                    sCmd = ""
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Points all eight PO and PO-detail commands at myConn, so the fills in fp_FillDataSet and the
    ''' updates in fp_Update run on the connection the caller supplied.
    ''' </summary>
    Private Sub fp_initializeConn()
        cmdDelPO.Connection = myConn
        cmdSelPO.Connection = myConn
        cmdInsPO.Connection = myConn
        cmdUpdPO.Connection = myConn
        cmdDelPoDetail.Connection = myConn
        cmdSelPoDetail.Connection = myConn
        cmdInsPoDetail.Connection = myConn
        cmdUpdPoDetail.Connection = myConn
    End Sub
    ''' <summary>
    ''' Lists as vendors only the employees flagged IsSub = -1 (true in Jet-style booleans) whose
    ''' Status is Active; both the display and the value are the EmployeeID, which is the value
    ''' fp_BindData binds to the PO's VendorID.
    ''' </summary>
    Private Sub fp_fillDataSetvendor()
        Dim sCmd As String = ""
        Dim dtVendor As DataTable
        sCmd = "SELECT Employee.EmployeeID, Employee.EmpLName, " & _
               " Employee.EmpFName, Employee.EmpTitle FROM Employee " & _
               "WHERE Employee.IsSub=-1 AND Employee.Status='Active';"
        dtVendor = gf_GetDataTable(sCmd, Me.myConn)
        cmbVendorID.DataSource = dtVendor
        cmbVendorID.DisplayMember = "EmployeeID"
        cmbVendorID.ValueMember = "EmployeeID"
    End Sub
    ''' <summary>
    ''' Loads everything the clone screen binds to: vendors, all projects (as ProjectAdd), every PO
    ''' and every PO detail row. Any failure is swallowed, which leaves later bindings without their
    ''' tables.
    ''' </summary>
    Private Sub fp_FillDataSet()
        Try
            fp_fillDataSetvendor()
            Dim sCmd As String = ""
            sCmd = "SELECT Project.ProjectID, Project.ProjectName, " & _
                   " Project.ProjectStreet, Project.ProjectCity, " & _
                   " Project.ProjectState, Project.ProjectZip, " & _
                   " Project.ProjectStreet2, Project.EmployeeID FROM Project;"
            Dim daProject As New OleDb.OleDbDataAdapter
            Try
                daProject = New OleDb.OleDbDataAdapter(sCmd, myConn)
                daProject.Fill(dsPO, "ProjectAdd")
            Catch ex As Exception

            Finally
                daProject.Dispose()
            End Try
            ' Clearing the data source first makes the combo rebind even when the same table
            ' object is assigned again.
            cmbProjectID.DataSource = Nothing
            cmbProjectID.DataSource = dsPO.Tables("ProjectAdd")
            daPO.Fill(dsPO, "PO")
            daPoDetail.Fill(dsPO, "PODetail")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Binds cmbPO and the edit controls to the same PO table, so they all follow one
    ''' CurrencyManager; moving CrcyMgrPO's position therefore changes the vendor, ship-to and
    ''' address fields shown together.
    ''' </summary>
    Private Sub fp_BindData()
        Try
            Me.cmbPO.DataSource = dsPO.Tables("PO")
            CrcyMgrPO = BindingContext(dsPO.Tables("PO"))
            Try
                ' Setting the value moves the selection to the requested source PO; if it is not
                ' found, the error is ignored.
                cmbPO.Value = _CloneFromPO
            Catch ex As Exception
            End Try
            Me.cmbVendorID.DataBindings.Add("Text", dsPO.Tables("PO"), "VendorID")
            Me.cmbClientContact.DataBindings.Add("Text", dsPO.Tables("PO"), "CliConID")
            Me.cmbClientID.DataBindings.Add("Text", dsPO.Tables("PO"), "ClientID")
            Me.cmbProjectID.DataBindings.Add("Text", dsPO.Tables("PO"), "ProjectID")
            Me.cmbShipTo.DataBindings.Add("Value", dsPO.Tables("PO"), "ShipToType")
            Me.dtPODate.DataBindings.Add("Text", dsPO.Tables("PO"), "PODate")
            Me.rtfShipToAddress.DataBindings.Add("Text", dsPO.Tables("PO"), "ShipToAddress")
            'make values unique
            Dim pk(1) As DataColumn
            ' Making PONumber the key and non-null means adding a row in fp_Update raises
            ' ConstraintException for a duplicate number, which fp_Update turns into a message.
            pk(0) = Me.dsPO.Tables("PO").Columns("PONumber")
            Me.dsPO.Tables("PO").PrimaryKey = pk
            Me.dsPO.Tables("PO").Columns("PONumber").AllowDBNull = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shows the client ID and company in the dropdown and hides the address columns, which stay in
    ''' the row so that RowSelected can build the ship-to text from them.
    ''' </summary>
    Private Sub cmbClientID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClientID.InitializeLayout
        With e.Layout
            With .Bands(0)
                .Columns("ClientStreet").Hidden = True
                .Columns("ClientStreet2").Hidden = True
                .Columns("ClientCity").Hidden = True
                .Columns("ClientState").Hidden = True
                .Columns("ClientZip").Hidden = True
                .Columns("ClientID").Width = 100
                .Columns("ClientID").Header.VisiblePosition = 1
                .Columns("ClientID").Header.Caption = "Client ID"
                'Justify 
                .Columns("ClientID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("ClientID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("ClientCompany").Header.VisiblePosition = 2
                .Columns("ClientCompany").Header.Caption = "Company"
                .Columns("ClientCompany").Width = 150

                ' Justify 
                .Columns("ClientCompany").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("ClientCompany").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
                .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            End With
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    ''' <summary>
    ''' Fills the ship-to box from the chosen client: street, second street and then city, state and
    ''' zip on separate lines. A missing cell throws, and the Catch leaves the text unchanged.
    ''' </summary>
    Private Sub cmbClientID_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbClientID.RowSelected
        Try
            Me.rtfShipToAddress.Text = e.Row.Cells("ClientStreet").Value.ToString & vbCrLf & e.Row.Cells("ClientStreet2").Value.ToString & _
                vbCrLf & e.Row.Cells("ClientCity").Value.ToString & " " & e.Row.Cells("ClientState").Value.ToString & e.Row.Cells("ClientZip").Value.ToString
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Orders the contact dropdown as ID, last name, first name, company, title and dept, and keeps
    ''' the address columns hidden for use by RowSelected.
    ''' </summary>
    Private Sub cmbClientContact_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClientContact.InitializeLayout
        With e.Layout
            With .Bands(0)
                .Columns("CliConStreet").Hidden = True
                .Columns("CliConStreet2").Hidden = True
                .Columns("CliConCity").Hidden = True
                .Columns("CliConState").Hidden = True
                .Columns("CliConZip").Hidden = True

                .Columns("CliConID").Width = 90
                .Columns("CliConID").Header.VisiblePosition = 1
                .Columns("CliConID").Header.Caption = "Contact ID"
                ' Justify 
                .Columns("CliConID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("CliConID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("CliConLName").Header.VisiblePosition = 2
                .Columns("CliConLName").Header.Caption = "Last Name"
                .Columns("CliConLName").Width = 100

                .Columns("CliConLName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("CliConLName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("CliConFName").Header.VisiblePosition = 3
                .Columns("CliConFName").Header.Caption = "First Name"
                .Columns("CliConFName").Width = 100
                ' Justify 
                .Columns("CliConFName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("CliConFName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("CliConCompany").Header.VisiblePosition = 4
                .Columns("CliConCompany").Header.Caption = "Company"
                .Columns("CliConCompany").Width = 100
                ' Justify 
                .Columns("CliConCompany").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("CliConCompany").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("CliConTitle").Header.VisiblePosition = 5
                .Columns("CliConTitle").Header.Caption = "Title"
                .Columns("CliConTitle").Width = 100

                ' Justify 
                .Columns("CliConTitle").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("CliConTitle").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left


                .Columns("CliConDept").Header.VisiblePosition = 5
                .Columns("CliConDept").Header.Caption = "Dept"
                .Columns("CliConDept").Width = 100
                ' Justify 
                .Columns("CliConDept").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("CliConDept").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left


                .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
                .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            End With
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    ''' <summary>
    ''' Builds the contact ship-to text as the name on the first line, the company on the second,
    ''' and the street, city, state and zip joined by spaces on the third.
    ''' </summary>
    Private Sub cmbClientContact_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbClientContact.RowSelected
        Try
            Me.rtfShipToAddress.Text = e.Row.Cells("CliConFName").Value.ToString & " " & e.Row.Cells("CliConLName").Value.ToString &
            vbCrLf & e.Row.Cells("CliConCompany").Value.ToString & vbCrLf & e.Row.Cells("CliConStreet").Value.ToString &
             " " & e.Row.Cells("CliConStreet2").Value.ToString & " " & e.Row.Cells("CliConCity").Value.ToString &
             " " & e.Row.Cells("CliConState").Value.ToString & " " & e.Row.Cells("CliConZip").Value.ToString
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shows only the project ID and name; the address and EmployeeID columns stay loaded but
    ''' hidden.
    ''' </summary>
    Private Sub cmbProjectID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProjectID.InitializeLayout
        With e.Layout
            With .Bands(0)
                .Columns("ProjectStreet").Hidden = True
                .Columns("ProjectCity").Hidden = True
                .Columns("ProjectState").Hidden = True
                .Columns("ProjectZip").Hidden = True
                .Columns("ProjectStreet2").Hidden = True
                .Columns("EmployeeID").Hidden = True

                .Columns("ProjectID").Width = 100
                .Columns("ProjectID").Header.VisiblePosition = 1
                .Columns("ProjectName").Header.VisiblePosition = 2
                .Columns("ProjectName").Header.Caption = "Name"
                .Columns("ProjectName").Width = 150

                ' Justify 
                .Columns("ProjectName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("ProjectName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left


                .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
                .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            End With
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    ''' <summary>
    ''' Builds the project ship-to text as street and second street on separate lines, then state,
    ''' city and zip separated by spaces.
    ''' </summary>
    Private Sub cmbProjectID_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbProjectID.RowSelected
        Try
            Me.rtfShipToAddress.Text = e.Row.Cells("ProjectStreet").Value.ToString & vbCrLf & e.Row.Cells("ProjectStreet2").Value.ToString &
            vbCrLf & e.Row.Cells("ProjectState").Value.ToString & " " & e.Row.Cells("ProjectCity").Value.ToString &
            " " & e.Row.Cells("ProjectZip").Value.ToString
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reduces the PO dropdown to the PONumber column; every hidden column named here has to exist
    ''' in the PO table, or the layout call fails.
    ''' </summary>
    Private Sub cmbPO_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPO.InitializeLayout
        With e.Layout
            With .Bands(0)
                .Columns("POID").Hidden = True
                .Columns("QBLinkID").Hidden = True
                .Columns("SBALinkID").Hidden = True
                .Columns("PTLinkID").Hidden = True
                .Columns("ClientID").Hidden = True
                .Columns("MYOBLinkID").Hidden = True

                .Columns("PODate").Hidden = True
                .Columns("VendorID").Hidden = True
                .Columns("ProjectID").Hidden = True
                .Columns("CliConID").Hidden = True
                .Columns("ShipToType").Hidden = True
                .Columns("ShipToAddress").Hidden = True
                .Columns("ApprovedBy").Hidden = True
                .Columns("LastUpdated").Hidden = True
                .Columns("POMemo").Hidden = True
                .Columns("PONumber").Width = Me.cmbPO.Width
                .ColHeadersVisible = False
            End With
            Me.cmbPO.DisplayMember = "PONumber"
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    Private Sub cmbVendorID_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVendorID.AfterCloseUp
        'I dont know how to trigger the below event to validate the text entry.
        'Therefore in the local cmbVendor Keydown event I call it manually.
    End Sub
    ''' <summary>
    ''' Lays out the vendor dropdown as ID, last name, first name and title.
    ''' </summary>
    Private Sub cmbVendorID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbVendorID.InitializeLayout
        With e.Layout
            With .Bands(0)
                .Columns("EmployeeID").Width = 90
                .Columns("EmployeeID").Header.VisiblePosition = 0
                .Columns("EmployeeID").Header.Caption = "ID"
                ' Justify 
                .Columns("EmployeeID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("EmployeeID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("EmpLName").Header.VisiblePosition = 1
                .Columns("EmpLName").Header.Caption = "Last Name"
                .Columns("EmpLName").Width = 100

                ' Justify 
                .Columns("EmpLName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("EmpLName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("EmpFName").Header.VisiblePosition = 2
                .Columns("EmpFName").Header.Caption = "First Name"
                .Columns("EmpFName").Width = 100
                ' Justify 
                .Columns("EmpFName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("EmpFName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left


                .Columns("EmpTitle").Header.Caption = "Title"
                .Columns("EmpTitle").Width = 130
                .Columns("EmpTitle").Header.VisiblePosition = 3
                ' Justify 
                .Columns("EmpTitle").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("EmpTitle").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left


                .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
                .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            End With
        End With

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    ''' <summary>
    ''' Dispatches toolbar buttons by key; kClone, kDelete and kAutofit have no action here, and
    ''' which buttons are visible is set per mode in fp_SetTBVisibleInvisible.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            ' Only the clone and open modes have a help topic; receive mode shows nothing.
            Case "kHelp"
                Select Case Me._OpenFormAS
                    Case OpenFormAs.CLONE_PO
                        gp_ShowHelp(584, Me)
                    Case OpenFormAs.OPEN_PO
                        gp_ShowHelp(582, Me)
                End Select
            ' Only open mode prints, using the open-PO report from the accounting report folder,
            ' with a wait cursor held during the call.
            Case "kPrint"
                Select Case Me._OpenFormAS
                    Case OpenFormAs.CLONE_PO

                    Case OpenFormAs.OPEN_PO
                        Cursor.Current = Cursors.WaitCursor
                        Dim lsRpt As String = gs_ReportDir & "Accounting\Open Purchase Orders.rpt"
                        Dim lsNote(0) As String
                        Dim lsSend2App(0) As String
                        gp_PrintReport("PV", lsRpt, "", 0, lsNote, lsSend2App, "", False, "", False)
                        Cursor.Current = Cursors.Default
                End Select

            Case "kClone"
            Case "kSave"
                ' In clone mode, Save runs the clone write-back, which also closes the form on
                ' success.
                fp_Update()
            Case "kDelete"
            Case "kClose"
                Me.Close()
            Case "kAutofit"

            Case "kOk"

                Select Case _OpenFormAS
                    ' Hands the selected POID to the default frmPO instance in the RECEIVE role,
                    ' together with the same connection and bill flag, under this form's MDI
                    ' parent.
                    Case OpenFormAs.OPEN_PO
                        If Not Me.gridOpenPO.ActiveRow Is Nothing Then
                            frmPO.frmRole = frmPO.FormRole.RECEIVE
                            frmPO.MdiParent = Me.MdiParent
                            frmPO.CreateBill = _CreateBill
                            frmPO.OpenPO = Me.gridOpenPO.ActiveRow.Cells("POID").Value
                            frmPO.myConn = Me.myConn
                            frmPO.Show()
                            frmPO.BringToFront()
                        Else
                            MsgBox("Nothing selected", MsgBoxStyle.Information, "BillQuick")
                        End If
                    ' Hiding rather than closing keeps this instance and its POIDsSelected alive
                    ' for the code that opened it, and FormClosed does not fire yet.
                    Case OpenFormAs.RECIEVE_ITEMS
                        fp_POIDsSelected()
                        Me.Visible = False
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Appends each ticked row's POID to POIDsSelected as a quoted item followed by a comma, then
    ''' drops the final comma. Under JET each id is wrapped in braces as a GUID literal. Example:
    ''' ticked ids A and B give '{A}','{B}' under JET and 'A','B' otherwise. With nothing ticked,
    ''' the Remove call throws, and the Catch leaves the property unchanged.
    ''' </summary>
    Private Sub fp_POIDsSelected()
        Try
            For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.gridOpenPO.Rows()
                If row.Cells("Selected").Value = True Then
                    If gs_DataProvider = "JET" Then
                        Me._POIDsSelected &= "'{" & row.Cells("POID").Value.ToString & "}',"
                    Else
                        Me._POIDsSelected &= "'" & row.Cells("POID").Value.ToString & "',"
                    End If

                End If
            Next
            Me._POIDsSelected = Me._POIDsSelected.Remove(Me._POIDsSelected.Length - 1, 1)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds a new row through the shared currency manager and draws a fresh id for it.
    ''' </summary>
    Private Sub fp_addnew()
        Try
            CrcyMgrPO.AddNew()
            guidPOID = Guid.NewGuid
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Despite its name, saves a clone: every PODetail row of the current PO is copied with the new
    ''' POID and a new PODetailID, then the current PO row is copied with the new POID and the
    ''' PONumber from txtPO. Ship-to fields are overwritten only when their controls are non-empty.
    ''' Both tables are then pushed through their adapters. Any other exception is swallowed and the
    ''' form stays open.
    ''' </summary>
    Private Sub fp_Update()
        Try
            Dim drPO As DataRow
            Dim rwDetItem() As DataRow
            Dim rwPODetItem As DataRow
            Dim i As Integer
            Dim j As Integer
            guidPOID = Guid.NewGuid
            ' The source PO is whichever row CrcyMgrPO points at, that is, the one chosen in
            ' cmbPO.
            rwDetItem = dsPO.Tables("PODetail").Select("POID='" & dsPO.Tables("PO").Rows(CrcyMgrPO.Position)("POID").ToString & "'")
            For i = 0 To rwDetItem.Length - 1
                rwPODetItem = dsPO.Tables("PODetail").NewRow()
                For j = 0 To dsPO.Tables("PODetail").Columns.Count - 1
                    ' Column-by-column copy by index; the two ids are replaced below, so the
                    ' copies do not collide with their source rows.
                    rwPODetItem(j) = rwDetItem(i)(j)
                Next
                rwPODetItem("POID") = guidPOID
                rwPODetItem("PODetailID") = Guid.NewGuid
                dsPO.Tables("PODetail").Rows.Add(rwPODetItem)
            Next
            drPO = dsPO.Tables("PO").NewRow()
            For i = 0 To dsPO.Tables("PO").Columns.Count - 1
                drPO(i) = dsPO.Tables("PO").Rows.Item(CrcyMgrPO.Position)(i)
            Next
            drPO("POID") = guidPOID
            drPO("PONumber") = Me.txtPO.Text
            If Not String.IsNullOrEmpty(rtfShipToAddress.Text) Then drPO("ShipToAddress") = rtfShipToAddress.Text
            If Not String.IsNullOrEmpty(cmbClientContact.Text) Then drPO("CliConID") = cmbClientContact.Text
            If Not String.IsNullOrEmpty(cmbClientID.Text) Then drPO("ClientID") = cmbClientID.Text
            If Not String.IsNullOrEmpty(cmbProjectID.Text) Then drPO("ProjectID") = cmbProjectID.Text
            ' ShipToType always takes the dropdown value, unlike the text fields above, which keep
            ' the source values when left blank.
            drPO("ShipToType") = cmbShipTo.Value
            ' This Add is where a duplicate or empty PO number is rejected by the key set in
            ' fp_BindData; detail copies added above stay in the table in that case.
            dsPO.Tables("PO").Rows.Add(drPO)
            ' Records the number ff_getPONum generated, so that the next clone starts after it.
            ff_WriteSettings("PO", "LASTPONUM", OldPNum)
            Me.daPO.Update(dsPO.Tables("PO"))
            Me.daPoDetail.Update(dsPO.Tables("PODetail"))

            gp_ShowConfirmMessage("Data Updated Successfully!", True)

            Me.Close()
        Catch ex As Exception
            If ex.GetType.FullName = "System.Data.ConstraintException" Then
                MessageBox.Show("Cannot Enter a Duplicate Purchase Order number.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPO.Focus()
            ElseIf ex.GetType.FullName = "System.Data.NoNullAllowedException" Then
                MessageBox.Show("Purchase Order number is a required field.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPO.Focus()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Position manager for the PO table, set in fp_BindData and moved by cmbPO; fp_Update reads
    ''' the source row from its Position.
    ''' </summary>
    Private CrcyMgrPO As CurrencyManager
    ''' <summary>
    ''' New POID shared by the cloned PO header and all of its copied detail rows, drawn fresh on
    ''' each save.
    ''' </summary>
    Private guidPOID As Guid
    ''' <summary>
    ''' Switches the visible lookup combo and loads its table whenever a ship-to type is picked; the
    ''' Val cell gives the 0 to 3 type number.
    ''' </summary>
    Private Sub cmbShipTo_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbShipTo.RowSelected
        Try

            fp_setVisibleInvisible(CInt(cmbShipTo.ActiveRow.Cells("Val").Value))
            fp_FillDataSet(CInt(cmbShipTo.ActiveRow.Cells("Val").Value))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the bound edit controls on the picked PO by copying the dropdown row index into the
    ''' currency manager, which relies on the dropdown rows being in the table's order.
    ''' </summary>
    Private Sub cmbPO_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbPO.RowSelected
        Try
            CrcyMgrPO.Position = cmbPO.ActiveRow.Index
        Catch ex As Exception
        End Try
    End Sub
    Private Sub fp_openPO()
        fp_DisplayOPenPO()
    End Sub
    ''' <summary>
    ''' Lists this vendor's POs that have at least one detail line with received units in a receipt
    ''' group carrying no VendorBillID; received quantities are summed per detail line and bill.
    ''' Example: a line with 5 units received under no bill qualifies, while a line whose receipts
    ''' all carry a bill id does not. The query runs on cnGlobal and does not return VendorID.
    ''' </summary>
    Private Sub fp_displayRecivedItems()
        Me.gridOpenPO.DataSource = gf_GetDataTable("SELECT [PurchaseOrder].[POID],[PurchaseOrder].[PODate], " & _
         " [PurchaseOrder].[PONumber] FROM PurchaseOrder WHERE " & _
         " PurchaseOrder.POID IN " & _
         "(SELECT PurchaseOrderDetail.POID " & _
         " FROM PurchaseOrderDetail LEFT JOIN " & _
         "(SELECT Sum(UnitsReceived) " & _
         " AS RecievedUnits, PODetailID,VendorBillID " & _
         " FROM PurchaseOrderReceived " & _
         " GROUP BY PODetailID,VendorBillID) AS myPurchaseOrderReceivedTable " & _
         " ON  " & _
         " PurchaseOrderDetail.PODetailID = myPurchaseOrderReceivedTable.PODetailID " & _
         " WHERE ( (myPurchaseOrderReceivedTable.RecievedUnits>0) " & _
         " AND  (myPurchaseOrderReceivedTable.VendorBillID IS NULL))) AND " & _
         " PurchaseOrder.VendorID='" & Replace(_vendorID, "'", "''") & "';", cnGlobal)
    End Sub
    ''' <summary>
    ''' Lists POs with at least one detail line still open. Units minus the summed received units
    ''' must be positive, or NULL when the line has no receipts at all. Example: ordered 10 with 4
    ''' received gives 6 and is listed; ordered 10 with 10 received gives 0 and is not listed
    ''' through that line; a line with no receipts is listed.
    ''' </summary>
    Private Sub fp_DisplayOPenPO()
        Me.gridOpenPO.DataSource = gf_GetDataTable("SELECT PurchaseOrder.POID, PurchaseOrder.VendorID, PurchaseOrder.PODate, " & _
         " PurchaseOrder.PONumber FROM PurchaseOrder WHERE PurchaseOrder.POID IN " & _
         " (SELECT PurchaseOrderDetail.POID " & _
         " FROM PurchaseOrderDetail LEFT JOIN " & _
         " (SELECT Sum(UnitsReceived)" & _
         " AS RecievedUnits, PODetailID" & _
         " FROM PurchaseOrderReceived" & _
         " GROUP BY PODetailID) AS myPurchaseOrderReceivedTable" & _
         " ON " & _
         " PurchaseOrderDetail.PODetailID = myPurchaseOrderReceivedTable.PODetailID  " & _
         " WHERE ([PurchaseOrderDetail].[Units]-" & _
         "myPurchaseOrderReceivedTable.RecievedUnits>0)" & _
         " OR ([PurchaseOrderDetail].[Units]-" & _
         "myPurchaseOrderReceivedTable.RecievedUnits) IS NULL)", Me.myConn)
    End Sub
    ''' <summary>
    ''' In receive mode, one click flips the Selected tick of the active row, and the next click
    ''' flips it back; a click with no active row throws, and the Catch ignores it.
    ''' </summary>
    Private Sub gridOpenPO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridOpenPO.Click
        Try
            Select Case Open
                Case OpenFormAs.RECIEVE_ITEMS
                    If gridOpenPO.ActiveRow.Cells("Selected").Value = True Then
                        gridOpenPO.ActiveRow.Cells("Selected").Value = False
                    Else
                        gridOpenPO.ActiveRow.Cells("Selected").Value = True
                    End If
                    gridOpenPO.EndUpdate()

            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking in open mode opens the row's PO in frmPO exactly as OK does; the other modes
    ''' ignore it.
    ''' </summary>
    Private Sub gridOpenPO_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles gridOpenPO.DoubleClickRow
        Try
            Select Case Me.Open
                Case OpenFormAs.OPEN_PO
                    frmPO.frmRole = frmPO.FormRole.RECEIVE
                    frmPO.MdiParent = Me.MdiParent
                    frmPO.CreateBill = _CreateBill
                    frmPO.OpenPO = Me.gridOpenPO.ActiveRow.Cells("POID").Value
                    frmPO.myConn = Me.myConn
                    frmPO.Show()


                Case OpenFormAs.CLONE_PO
                Case OpenFormAs.RECIEVE_ITEMS
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Hides POID in every mode. Receive mode adds an unbound checkbox column named Selected at the
    ''' far left. Open mode formats VendorID, which exists only in the open-mode query, using the
    ''' configured vendor label as its caption.
    ''' </summary>
    Private Sub gridOpenPO_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridOpenPO.InitializeLayout
        gp_SetColorScheme(sender, True, True, True, False, 10, 0)
        With e.Layout
            With .Bands(0)
                .Columns("POID").Hidden = True
                Select Case Me.Open
                    Case OpenFormAs.RECIEVE_ITEMS
                        .Columns.Add("Selected")
                        .Columns("Selected").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                        .Columns("Selected").Header.Caption = ""
                        .Columns("Selected").Header.VisiblePosition = 0
                        .Columns("Selected").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                        .Columns("Selected").DefaultCellValue = 0
                    Case OpenFormAs.OPEN_PO
                        .Columns("VendorID").Header.VisiblePosition = 1
                        .Columns("VendorID").Header.Caption = gs_Vendor_CusLabels(0) & " ID"
                        .Columns("VendorID").Width = 200

                        ' Justify 
                        .Columns("VendorID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                        .Columns("VendorID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                End Select
                .Columns("PODate").Header.Caption = "Date"
                .Columns("PODate").Width = 130
                .Columns("PODate").Header.VisiblePosition = 2
                ' Justify 
                .Columns("PODate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                .Columns("PODate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

                .Columns("PONumber").Header.Caption = "P O Number"
                .Columns("PONumber").Width = 200
                .Columns("PONumber").Header.VisiblePosition = 3
                ' Justify 
                .Columns("PONumber").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                .Columns("PONumber").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

                .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
                .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
                .Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No

            End With
        End With
    End Sub
    ''' <summary>
    ''' Help and Close show in every mode. Clone mode shows Save, while open and receive modes show
    ''' OK and Print; Cancel and Delete stay hidden everywhere.
    ''' </summary>
    Private Sub fp_SetTBVisibleInvisible(ByVal viewAs As OpenFormAs)
        With Me.TB.Toolbars(0)
            .Tools("kHelp").SharedProps.Visible = True
            .Tools("kClose").SharedProps.Visible = True
            Select Case viewAs
                Case OpenFormAs.CLONE_PO
                    .Tools("kSave").SharedProps.Visible = True
                    .Tools("kCancel").SharedProps.Visible = False
                    .Tools("kDelete").SharedProps.Visible = False
                    .Tools("kOk").SharedProps.Visible = False
                    .Tools("kPrint").SharedProps.Visible = False

                Case OpenFormAs.OPEN_PO
                    .Tools("kSave").SharedProps.Visible = False
                    .Tools("kCancel").SharedProps.Visible = False
                    .Tools("kDelete").SharedProps.Visible = False
                    .Tools("kOk").SharedProps.Visible = True
                    .Tools("kPrint").SharedProps.Visible = True

                Case OpenFormAs.RECIEVE_ITEMS
                    .Tools("kSave").SharedProps.Visible = False
                    .Tools("kCancel").SharedProps.Visible = False
                    .Tools("kDelete").SharedProps.Visible = False
                    .Tools("kOk").SharedProps.Visible = True
                    .Tools("kPrint").SharedProps.Visible = True
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Passes dropdown key presses to the shared helper gp_ddkeyup.
    ''' </summary>
    Private Sub cmbVendorID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVendorID.KeyDown
        gp_ddkeyup(e, sender, True)
    End Sub
    ''' <summary>
    ''' Shared by six dropdowns: it clears the text when the typed text matched no row or when the
    ''' "_Add New ..." placeholder is chosen, so that no free text is left in a lookup field. The
    ''' sender is accessed late-bound.
    ''' </summary>
    Private Sub cmbClientID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVendorID.Validated, cmbShipTo.Validated, cmbProjectID.Validated, cmbClientID.Validated, cmbClientContact.Validated, cmbPO.Validated
        If sender.SelectedRow Is Nothing Or sender.Text.Trim = "_Add New ..." Then
            sender.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Gives every receive-mode row an explicit False in Selected unless it is already True, so
    ''' that the click toggle and fp_POIDsSelected always compare against a Boolean.
    ''' </summary>
    Private Sub gridOpenPO_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridOpenPO.InitializeRow
        Select Case Me.Open
            Case OpenFormAs.RECIEVE_ITEMS
                If Not (e.Row.Cells("Selected").Value = True) Then e.Row.Cells("Selected").Value = False
        End Select

    End Sub
End Class
