' Runs a dialog that picks an existing client, client contact, employee or vendor record and asks
' for a new ID to copy it to; for estimates it picks a client row only. The caller fills the
' public properties (callingForm, dataSource, tableSource, selectedID, dialogLeft, dialogTop)
' before showing the form. On load the combo is bound and its columns are captioned for that
' caller. The OK toolbar button runs funValidateData, and only if it passes is OKSelected set and
' the form closed. The caller then reads OKSelected, selectedID and newID.
Option Strict Off
Option Explicit On
Imports Infragistics.Win
Public Class frmClone
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decides which column layout, lookup table and messages are used; it is compared upper-cased,
    ''' so "Client" and "CLIENT" act the same.
    ''' </summary>
    Private _callingForm As String
    Private _cloneLabel As String
    Private _newLabel As String
    ''' <summary>
    ''' Holds the rows for the source combo, and _tableSource names the table in it; both must be
    ''' set before the form loads or binding fails.
    ''' </summary>
    Private _dataSource As DataSet
    Private _tableSource As String
    Private _errMessage As String
    Private _OKSelected As Boolean
    ''' <summary>
    ''' On input, preselects the combo; after a valid OK, holds the chosen source ID, or for
    ''' estimates a display string built from four cells.
    ''' </summary>
    Private _selectedID As String
    ''' <summary>
    ''' Set only when a non-estimate validation succeeds; load clears it, so a cancelled dialog
    ''' returns an empty string.
    ''' </summary>
    Private _newID As String
    Private _top As Integer
    Private _left As Integer

    Public Sub New()
        InitializeComponent()
        subInitializeForm()
    End Sub

    Public Property callingForm() As String
        Get
            Return _callingForm
        End Get
        Set(ByVal Value As String)
            _callingForm = Value
        End Set
    End Property

    Public Property cloneLabel() As String
        Get
            Return _cloneLabel
        End Get
        Set(ByVal Value As String)
            _cloneLabel = Value
        End Set
    End Property

    Public Property newLabel() As String
        Get
            Return _newLabel
        End Get
        Set(ByVal Value As String)
            _newLabel = Value
        End Set
    End Property

    Public Property dataSource() As DataSet
        Get
            Return _dataSource
        End Get
        Set(ByVal Value As DataSet)
            _dataSource = Value
        End Set
    End Property

    Public Property tableSource() As String
        Get
            Return _tableSource
        End Get
        Set(ByVal Value As String)
            _tableSource = Value
        End Set
    End Property

    Public Property errMessage() As String
        Get
            Return _errMessage
        End Get
        Set(ByVal Value As String)
            _errMessage = Value
        End Set
    End Property

    Public Property OKSelected() As Boolean
        Get
            Return _OKSelected
        End Get
        Set(ByVal Value As Boolean)
            _OKSelected = Value
        End Set
    End Property

    Public Property selectedID() As String
        Get
            Return _selectedID
        End Get
        Set(ByVal Value As String)
            _selectedID = Value
        End Set
    End Property

    Public Property newID() As String
        Get
            Return _newID
        End Get
        Set(ByVal Value As String)
            _newID = Value
        End Set
    End Property

    Public Property dialogTop() As Integer
        Get
            Return _top
        End Get
        Set(ByVal Value As Integer)
            _top = Value
        End Set
    End Property

    Public Property dialogLeft() As Integer
        Get
            Return _left
        End Get
        Set(ByVal Value As Integer)
            _left = Value
        End Set
    End Property


    ''' <summary>
    ''' Binds the combo to the named table, then renames and left-aligns columns by caller type; the
    ''' column names must exist in that table. An estimate caller or an unknown caller gets no
    ''' column setup. Load also resets both inputs and the OK flag, positions the form from
    ''' dialogLeft/dialogTop and preselects selectedID.
    ''' </summary>
    Private Sub frmClone_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        cmbCloneID.DataSource = _dataSource.Tables(_tableSource)
        ' Employee and vendor tables share the Employee column names here, and both are checked
        ' against the Employee table later.
        If callingForm.ToUpper = "EMPLOYEE" Or callingForm.ToUpper = "VENDOR" Then
            With cmbCloneID.DisplayLayout.Bands(0)

                With .Columns("EmployeeID")
                    .Header.Caption = "ID"
                    .Header.Appearance.TextHAlign = HAlign.Left
                    .CellAppearance.TextHAlign = HAlign.Left
                End With

                With .Columns("EmpLName")
                    .Header.Caption = "Last Name"
                    .Header.Appearance.TextHAlign = HAlign.Left
                    .CellAppearance.TextHAlign = HAlign.Left
                End With

                With .Columns("EmpFName")
                    .Header.Caption = "First Name"
                    .Header.Appearance.TextHAlign = HAlign.Left
                    .CellAppearance.TextHAlign = HAlign.Left
                End With

            End With
            ' The preference key differs by caller: frmEmp for employees and frmvendor for
            ' vendors.
            gp_GetPreferencesDropDowns2(IIf(callingForm.ToUpper = "EMPLOYEE", "frmEmp", "frmvendor"), cmbCloneID, cmbCloneID.DisplayLayout.Bands(0).Columns.Count, False, False)
        End If

        If callingForm.ToUpper = "CLIENT" Then
            With cmbCloneID.DisplayLayout.Bands(0)

                With .Columns("ClientID")
                    .Header.Caption = "ID"
                    .Header.Appearance.TextHAlign = HAlign.Left
                    .CellAppearance.TextHAlign = HAlign.Left
                End With

                With .Columns("ClientLName")
                    .Header.Caption = "Last Name"
                    .Header.Appearance.TextHAlign = HAlign.Left
                    .CellAppearance.TextHAlign = HAlign.Left
                End With

                With .Columns("ClientFName")
                    .Header.Caption = "First Name"
                    .Header.Appearance.TextHAlign = HAlign.Left
                    .CellAppearance.TextHAlign = HAlign.Left
                End With

                With .Columns("ClientCompany")
                    .Header.Caption = "Company"
                    .Header.Appearance.TextHAlign = HAlign.Left
                    .CellAppearance.TextHAlign = HAlign.Left
                End With

            End With
            gp_GetPreferencesDropDowns2("frmclient", cmbCloneID, cmbCloneID.DisplayLayout.Bands(0).Columns.Count, False, False)
        End If
        If callingForm.ToUpper = "CLIENTCONTACT" Then
            With cmbCloneID.DisplayLayout.Bands(0)

                With .Columns("CliConID")
                    .Header.Caption = "ID"
                    .Header.Appearance.TextHAlign = HAlign.Left
                    .CellAppearance.TextHAlign = HAlign.Left
                End With

                With .Columns("CliConLName")
                    .Header.Caption = "Last Name"
                    .Header.Appearance.TextHAlign = HAlign.Left
                    .CellAppearance.TextHAlign = HAlign.Left
                End With

                With .Columns("CliConFName")
                    .Header.Caption = "First Name"
                    .Header.Appearance.TextHAlign = HAlign.Left
                    .CellAppearance.TextHAlign = HAlign.Left
                End With

            End With
            gp_GetPreferencesDropDowns2("frmclientcontact", cmbCloneID, cmbCloneID.DisplayLayout.Bands(0).Columns.Count, False, False)
        End If


        newID = ""

        ' Clears any leftover text before the optional preselection below, so a blank selectedID
        ' leaves the combo empty.
        cmbCloneID.ResetText()
        txtCloneID.ResetText()
        OKSelected = False

        Me.Left = dialogLeft
        Me.Top = dialogTop

        If selectedID <> String.Empty Then
            cmbCloneID.Text = selectedID
        End If
        txtCloneID.Focus()
        'Using statistics instrumentation
        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Name)
        End If
    End Sub


    ''' <summary>
    ''' Closes the form only on a valid result; a failed validation keeps the dialog open with focus
    ''' set by the validator.
    ''' </summary>
    Private Sub cmdCloneOK_Click()
        Dim blnValid As Boolean

        blnValid = funValidateData()
        If blnValid Then
            OKSelected = True
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The local OKSelected hides the form property of the same name, so this function only returns
    ''' a flag and the property is set by cmdCloneOK_Click. The estimate path needs only a selected
    ''' combo row. Other callers go through reserved-word, cleanup, emptiness and database existence
    ''' checks in that order.
    ''' </summary>
    Private Function funValidateData() As Boolean
        Dim OKSelected As Boolean
        Dim strTemp As String

        If _callingForm.Trim.ToUpper = "ESTIMATE" Then
            If cmbCloneID.SelectedRow IsNot Nothing Then
                ' Joins cells 0 to 3 of the selected row with three, one and three spaces, so the
                ' estimate caller gets text rather than a bare ID; newID stays empty on this path.
                selectedID = cmbCloneID.SelectedRow.Cells(0).Value & "   " & cmbCloneID.SelectedRow.Cells(1).Value & " " & cmbCloneID.SelectedRow.Cells(2).Value & "   " & cmbCloneID.SelectedRow.Cells(3).Value
                OKSelected = True
            Else
                MessageBox.Show("Select a " & gs_Client_CusLabels(0) & " ID from " & gs_Client_CusLabels(0) & " list...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cmbCloneID.Focus()
            End If
        Else
            ' The first test ignores case, so "supervisor" is rejected too; the "_Add New ..."
            ' text must match exactly.
            If txtCloneID.Text.Trim.ToUpper = "SUPERVISOR" Or txtCloneID.Text.Trim = "_Add New ..." Then
                MessageBox.Show(txtCloneID.Text.Trim & " is a reserved word for BillQuick", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCloneID.Text = ""
                txtCloneID.Focus()
            Else
                ' The Validating handlers are called directly so both texts are cleaned by
                ' gf_CleanString2 before they are checked, even if focus never left the controls.
                cmbCloneID_Validating(cmbCloneID, New System.ComponentModel.CancelEventArgs(False))
                txtCloneID_Validating(txtCloneID, New System.ComponentModel.CancelEventArgs(False))

                ' Builds the noun used in messages; for example a CLIENTCONTACT caller with client
                ' label "Customer" shows "Invalid Customer Contact ID".
                If _callingForm.Trim.ToUpper = "CLIENT" Then
                    strTemp = gs_Client_CusLabels(0)
                ElseIf _callingForm.Trim.ToUpper = "CLIENTCONTACT" Then
                    strTemp = gs_Client_CusLabels(0) & " Contact"
                ElseIf _callingForm.Trim.ToUpper = "VENDOR" Or _callingForm.Trim.ToUpper = "EMPLOYEE" Then
                    strTemp = gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0)
                Else
                    strTemp = _callingForm.Trim
                End If

                ' An empty source combo is reported before an empty new ID, and the new ID text is
                ' cleared too.
                If cmbCloneID.Text = "" Then
                    MessageBox.Show("Invalid " & strTemp & " ID", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtCloneID.Text = ""
                    cmbCloneID.Focus()
                    Return False
                ElseIf txtCloneID.Text = "" Then
                    MessageBox.Show(strTemp & " ID cannot be empty!", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtCloneID.Focus()
                    Return False
                Else
                    ' The source must already exist in the database, not just appear in the combo
                    ' text.
                    If Not subCheckIfExists(cmbCloneID.Text.Trim) Then
                        MessageBox.Show("Invalid " & strTemp & " ID", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtCloneID.Text = ""
                        cmbCloneID.Focus()
                        Return False
                    End If

                    ' Rejects a new ID that is already taken, which blocks cloning onto an
                    ' existing record or onto the source itself.
                    If subCheckIfExists(txtCloneID.Text.Trim) Then
                        MessageBox.Show(strTemp & " ID already exists.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtCloneID.Focus()
                        Return False
                    Else
                        selectedID = cmbCloneID.Text.Trim
                        newID = txtCloneID.Text.Trim
                        OKSelected = True
                    End If
                End If
            End If
        End If

        Return OKSelected

    End Function

    Private Sub cmdCloneCancel_Click()
        OKSelected = False
        Me.Close()
    End Sub


    ''' <summary>
    ''' Returns True when the lookup gives back a non-empty string. CLIENT and CLIENTCONTACT query
    ''' their own tables, and every other caller, including VENDOR, queries Employee.
    ''' </summary>
    Private Function subCheckIfExists(ByVal strID As String) As Boolean
        Dim strTemp As String = String.Empty
        Dim blnIsExist As Boolean
        ' Doubles single quotes so the ID stays inside the SQL string literal; for example O'Neil
        ' becomes O''Neil.
        Dim strSafeID As String = Replace(strID, "'", "''")
        If callingForm.ToUpper = "CLIENT" Then
            strTemp = gf_ExecuteQueryScalar("SELECT ClientID FROM Client WHERE ClientID = '" & strSafeID & "';", Nothing)
        ElseIf callingForm.ToUpper = "CLIENTCONTACT" Then
            strTemp = gf_ExecuteQueryScalar("SELECT CliConID FROM ClientContact WHERE CliConID = '" & strSafeID & "';", Nothing)
        Else
            strTemp = gf_ExecuteQueryScalar("SELECT EmployeeID FROM Employee WHERE EmployeeID = '" & strSafeID & "';", Nothing)
        End If

        blnIsExist = IIf(strTemp = "", False, True)
        Return blnIsExist
    End Function

    Private Sub cmbCloneID_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbCloneID.KeyDown
        gp_ddkeyup(eventArgs, cmbCloneID, True)
    End Sub

    ''' <summary>
    ''' Blocks typing of apostrophe, double quote, colon and square brackets (ASCII 39, 34, 58, 91,
    ''' 93) in the new ID by marking the key handled. Pasted text is not filtered here; the
    ''' Validating cleanup runs on it instead.
    ''' </summary>
    Private Sub txtCloneID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCloneID.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 39 Or KeyAscii = 34 Or KeyAscii = 58 Or KeyAscii = 91 Or KeyAscii = 93 Then KeyAscii = 0
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' ScrollToLastItem stops the dropdown from scrolling past the final row.
    ''' </summary>
    Private Sub cmbCloneID_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCloneID.InitializeLayout
        eventArgs.Layout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Any exception from the cleanup is swallowed, so the text stays as typed when cleaning fails.
    ''' </summary>
    Private Sub txtCloneID_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCloneID.Validating
        Try
            txtCloneID.Text = gf_CleanString2(txtCloneID.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toolbar keys route to the same OK and cancel handlers; Help picks its topic by whether the
    ''' caller is an estimate.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key
            Case "kHelp"
                If callingForm.ToUpper = "ESTIMATE" Then
                    gp_ShowHelp(55, Me)
                Else
                    gp_ShowHelp(60, Me)
                End If
            Case "kOK"
                cmdCloneOK_Click()
            Case "kClose"
                cmdCloneCancel_Click()
        End Select
    End Sub

    Private Sub cmbCloneID_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbCloneID.Validating
        Try
            cmbCloneID.Text = gf_CleanString2(cmbCloneID.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the toolbar's docked position under the form name so subInitializeForm can restore it
    ''' next time, then ends usage tracking.
    ''' </summary>
    Private Sub frmClone_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim vstrAppName As String = "BQ90"
        Dim vstrFormName As String = Me.Name
        Dim vstrValueName As String = "DockedPosition"
        Dim vvarDefault As Object = TB.Toolbars(0).DockedPosition

        Call GetRegistrySettings.gf_SaveRegSetting(vstrAppName, vstrFormName, vstrValueName, vvarDefault)
        TB.Toolbars(0).DockedPosition = CInt(vvarDefault)
        Me.Name = vstrFormName

        'Using statistics instrumentation
        If objBQInstrumentGlobal IsNot Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)
    End Sub

    ''' <summary>
    ''' Runs from the constructor, before Load. A stored "1" docks the toolbar at the bottom; any
    ''' other value leaves the designer position.
    ''' </summary>
    Private Sub subInitializeForm()
        frmClone_Fill_Panel.BackColor = Color.Transparent

        '***** RETRIEVE CHILD FORM'S TOOLBAR SETTING
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If
    End Sub

End Class
