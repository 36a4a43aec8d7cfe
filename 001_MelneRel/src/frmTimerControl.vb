''' <summary>
''' Keeps a grid of every open frmTimer window and drives those windows from one toolbar. Load
''' builds the six string columns of dt, binds dt to gridTimer and adds one row per open timer form,
''' each marked OFF. Other code then keeps the rows current through fp_AddTimer and fp_UpdateRow,
''' matched by the frmHandle column. Toolbar actions find the timer form whose fs_handle equals the
''' active row's frmHandle and call its start, stop or log handler. In plain MDI mode they search
''' the MDI children, and otherwise Application.OpenForms. Window bounds and state are saved to the
''' registry on close and read back on load.
''' </summary>
Public Class frmTimerControl
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Backing table for gridTimer; it has no columns until Load adds them, so fp_AddTimer and
    ''' fp_UpdateRow rely on Load having run first.
    ''' </summary>
    Dim dt As New DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

	Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        ' Start, Stop, Show and Log all act on the active grid row; Start is disabled while that
        ' row runs, so the button follows the ON/OFF value kept in the Status column.
        Select Case e.Tool.Key
            Case "kStart"
                If Not gridTimer.ActiveRow Is Nothing Then
                    'Call subroutine to set the start flag
                    Call fp_StartStopTimer(CStr(gridTimer.ActiveRow.Cells("frmHandle").Value), True)
                    ' Disabled whether or not a matching timer form was found; kStop, kLog, kNew
                    ' and row activation enable it again.
                    TB.Tools("kStart").SharedProps.Enabled = False
                End If
            Case "kStop"
                If Not gridTimer.ActiveRow Is Nothing Then
                    'Call subroutine to reset the start flag
                    Call fp_StartStopTimer(CStr(gridTimer.ActiveRow.Cells("frmHandle").Value), False)
                    TB.Tools("kStart").SharedProps.Enabled = True
                End If
            Case "kClose"
                Me.Close()
            Case "kNew"
                Dim tmpForm As MelneRel.frmTimer

                'BQ-878
                With frmMain.DefInstance
                    ' Only in plain MDI mode is a minimized main window restored, since the new
                    ' timer below becomes its MDI child and needs a visible parent.
                    If Not gb_NonMdi And Not gb_TabMdi Then 'Only if MDI
                        If .WindowState = FormWindowState.Minimized Then
                            .WindowState = FormWindowState.Normal
                        End If
                    End If
                End With
                Try
                    tmpForm = New frmTimer
                    'If no records returned from timer dropdown then don't open new screen because does not make sense
                    If Not frmTimer.NoRecords Then
                        ' With gi_TimerSec(2) equal to 1 a new timer is always shown; with 0 it is
                        ' shown only while frmTimer.InstanceIsOn is False; any other value shows
                        ' nothing.
                        If gi_TimerSec(2) = 1 Then 'BQ-878
                            ' Plain MDI mode parents the form to the main window, while non-MDI
                            ' and tabbed modes show it as a separate taskbar window.
                            If Not gb_NonMdi Then
                                If Not gb_TabMdi Then
                                    tmpForm.MdiParent = frmMain.DefInstance
                                Else
                                    tmpForm.ShowInTaskbar = True
                                End If
                            Else
                                tmpForm.ShowInTaskbar = True
                            End If
                            tmpForm.Show() 'BQ-202
                            tmpForm.BringToFront()
                        Else
                            If frmTimer.InstanceIsOn = False And gi_TimerSec(2) = 0 Then

                                If Not gb_NonMdi Then
                                    If Not gb_TabMdi Then
                                        tmpForm.MdiParent = frmMain.DefInstance
                                    Else
                                        tmpForm.ShowInTaskbar = True
                                    End If
                                Else
                                    tmpForm.ShowInTaskbar = True
                                End If
                                tmpForm.Show()
                                tmpForm.BringToFront()
                            End If
                        End If
                    End If
                    ' A form that was not shown (no records, or the instance check failed) is
                    ' disposed here rather than left allocated.
                    If Not tmpForm.Visible Then tmpForm.Dispose()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                Catch
                End Try
                TB.Tools("kStart").SharedProps.Enabled = True

            Case "kShow"
                Try
                    ' Show brings the timer window for the active row to the front; if no open
                    ' form has that handle nothing happens.
                    If gridTimer.ActiveRow Is Nothing Then
                        MsgBox("Nothing Selected", MsgBoxStyle.Information, "Message")
                        Exit Sub
                    End If

                    Dim tmpForm As System.Windows.Forms.Form

                    'BQ_ENT Begin
                    If Not gb_NonMdi And Not gb_TabMdi Then
                        For Each tmpForm In frmMain.DefInstance.MdiChildren
                            If tmpForm.Name.ToUpper = "FRMTIMER" Then
                                Dim tmpForm1 As frmTimer
                                tmpForm1 = CType(tmpForm, MelneRel.frmTimer)
                                If tmpForm1.fs_handle = gridTimer.ActiveRow.Cells("frmHandle").Value Then
                                    ' Only the MDI branch restores the main window, because an MDI
                                    ' child cannot be seen while its parent is minimized.
                                    If frmMain.DefInstance.WindowState = FormWindowState.Minimized Then frmMain.DefInstance.WindowState = FormWindowState.Normal
                                    tmpForm1.WindowState = FormWindowState.Normal
                                    tmpForm1.BringToFront()
                                    Exit For
                                End If
                            End If
                        Next
                    Else
                        Dim i As Integer
                        Dim tmpName As String
                        ' Outside plain MDI mode the timers are top-level forms, so every open
                        ' form is scanned by index.
                        For i = 0 To Application.OpenForms.Count - 1
                            tmpForm = Application.OpenForms.Item(i)
                            If tmpForm.Name = tmpName Then Exit For
                            If tmpForm.Name.ToUpper = "FRMTIMER" Then
                                Dim tmpForm1 As frmTimer
                                tmpForm1 = CType(tmpForm, MelneRel.frmTimer)
                                If tmpForm1.fs_handle = gridTimer.ActiveRow.Cells("frmHandle").Value Then
                                    tmpForm1.WindowState = FormWindowState.Normal
                                    tmpForm1.BringToFront()
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                Catch ex As Exception

                End Try
            Case "kLog"
                Try
                    If gridTimer.ActiveRow Is Nothing Then
                        MsgBox("Nothing Selected", MsgBoxStyle.Information, "Message")
                        Exit Sub
                    End If

                    'Restrict only if there is more than one selection
                    If gridTimer.Selected.Rows.Count > 1 Then
                        MsgBox("You can log only one row", MsgBoxStyle.Information, "Message")
                        Exit Sub
                    End If

                    'Call subroutine to reset the start flag - This is to show the user that
                    'text is not changing any longer.
                    Call fp_StartStopTimer(CStr(gridTimer.ActiveRow.Cells("frmHandle").Value), False)
                    TB.Tools("kStart").SharedProps.Enabled = True


                    'Send to the open Form

                    Dim tmpForm As System.Windows.Forms.Form

                    'BQ_ENT Begin
                    If Not gb_NonMdi And Not gb_TabMdi Then
                        For Each tmpForm In frmMain.DefInstance.MdiChildren
                            If tmpForm.Name.ToUpper = "FRMTIMER" Then
                                Dim tmpForm1 As frmTimer
                                tmpForm1 = CType(tmpForm, MelneRel.frmTimer)
                                ' Unlike the show and start/stop searches this loop has no Exit
                                ' For, so every open timer with this handle receives the log call.
                                If tmpForm1.fs_handle = gridTimer.ActiveRow.Cells("frmHandle").Value Then
                                    tmpForm1.cmdLog_Click()
                                End If
                            End If
                        Next
                    Else
                        Dim i As Integer
                        Dim tmpName As String
                        For i = 0 To Application.OpenForms.Count - 1
                            tmpForm = Application.OpenForms.Item(i)
                            If tmpForm.Name = tmpName Then Exit For
                            If tmpForm.Name.ToUpper = "FRMTIMER" Then
                                Dim tmpForm1 As frmTimer
                                tmpForm1 = CType(tmpForm, MelneRel.frmTimer)
                                If tmpForm1.fs_handle = gridTimer.ActiveRow.Cells("frmHandle").Value Then
                                    tmpForm1.cmdLog_Click()
                                End If
                            End If
                        Next
                    End If

                Catch ex As Exception

                End Try
        End Select

	End Sub

	''' <summary>
	''' Finds the open timer form whose fs_handle equals frmHandle, calls its start or stop handler,
	''' then writes ON or OFF into the Status cell. The status goes to the active row, not to a row
	''' found by handle, so the handle passed must be the active row's, as in every call in this
	''' class. If no form matches nothing changes, and any exception is swallowed.
	''' </summary>
	Private Sub fp_StartStopTimer(ByVal frmHandle As String, ByVal StartPressed As Boolean)
        Try
            'Send to the open Form
            Dim tmpForm As System.Windows.Forms.Form

            'BQ_ENT Begin
            If Not gb_NonMdi And Not gb_TabMdi Then
                For Each tmpForm In frmMain.DefInstance.MdiChildren
                    If tmpForm.Name.ToUpper = "FRMTIMER" Then
                        Dim tmpForm1 As frmTimer
                        tmpForm1 = CType(tmpForm, MelneRel.frmTimer)
                        If tmpForm1.fs_handle = frmHandle Then
                            If StartPressed Then
                                tmpForm1.cmdStart_Click()
                                gridTimer.ActiveRow.Cells("Status").Value = "ON"
                            Else
                                tmpForm1.cmdStop_Click()
                                gridTimer.ActiveRow.Cells("Status").Value = "OFF"
                            End If
                            Exit For
                        End If
                    End If
                Next
            Else
                Dim i As Integer
                Dim tmpName As String
                For i = 0 To Application.OpenForms.Count - 1
                    tmpForm = Application.OpenForms.Item(i)
                    If tmpForm.Name = tmpName Then Exit For
                    If tmpForm.Name.ToUpper = "FRMTIMER" Then
                        Dim tmpForm1 As frmTimer
                        tmpForm1 = CType(tmpForm, MelneRel.frmTimer)
                        If tmpForm1.fs_handle = frmHandle Then
                            If StartPressed Then
                                tmpForm1.cmdStart_Click()
                                gridTimer.ActiveRow.Cells("Status").Value = "ON"
                            Else
                                tmpForm1.cmdStop_Click()
                                gridTimer.ActiveRow.Cells("Status").Value = "OFF"
                            End If
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

	End Sub

	''' <summary>
	''' Bounds are saved only for a normal window; a maximized one writes State 2 alone so the
	''' earlier normal bounds are kept, and a minimized one writes nothing.
	''' </summary>
	Private Sub frmTimerControl_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'Save the position and size of the window
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        Me.Dispose()
        ' Set to Nothing after Dispose so the global no longer refers to this disposed form.
        gi_TimerControlObject = Nothing

	End Sub

	Private Sub gridTimer_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridTimer.InitializeLayout
		' ProjectID, TimeSpent and Status are the visible columns; ActivityID and Description stay
		' hidden and appear in the labels when a row is activated, and frmHandle is hidden because
		' it serves only as the lookup key.
		With gridTimer.DisplayLayout.Bands(0)
			.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0)
			.Columns("ProjectID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
			.Columns("ProjectID").Width = 80
			.Columns("ProjectID").Hidden = False
			.Columns("ActivityID").Header.Caption = gs_ActivityCode_CusLabels(0)
			.Columns("ActivityID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
			.Columns("ActivityID").Width = 80
			.Columns("ActivityID").Hidden = True
            .Columns("Description").Header.Caption = "Description"
			.Columns("Description").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
			.Columns("Description").Width = 180
			.Columns("Description").Hidden = True
            .Columns("TimeSpent").Header.Caption = "Time"
			.Columns("TimeSpent").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
			.Columns("TimeSpent").Width = 50
			.Columns("TimeSpent").Hidden = False
            .Columns("Status").Header.Caption = "Status"
			.Columns("Status").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
			.Columns("Status").Width = 20
			.Columns("Status").Hidden = False
            .Columns("frmHandle").Header.Caption = "Handle"
			.Columns("frmHandle").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
			.Columns("frmHandle").Width = 60
			.Columns("frmHandle").Hidden = True

		End With
		Call gp_SetColorScheme(gridTimer, True, False, False, False, 10, 0)
		gridTimer.DisplayLayout.Override.DefaultRowHeight = 18


		' ResizeAllColumns scales the widths set above to fill the grid, so they act as
		' proportions: Status at 20 against ProjectID at 80 gets a quarter of ProjectID's width.
		gridTimer.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
		With gridTimer.DisplayLayout.Bands(0)
            .Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
            .Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
            ' Single row selection ties each toolbar action to one row.
            .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        End With


	End Sub

	''' <summary>
	''' Appends a row for a timer, storing the values as given. A handle already present is not
	''' checked for, so a duplicate adds a second row and fp_UpdateRow would then change only the
	''' first. Errors, such as a call before Load has made the columns, are shown in a message box.
	''' </summary>
	Friend Sub fp_AddTimer(ByVal pProjectid As String, ByVal pActivityID As String, ByVal pDescription As String, ByVal pTime As String, ByVal pStatus As String, ByVal pfrmHandle As String)
		Try

			Dim DestRow As DataRow

			DestRow = dt.NewRow
			DestRow("ProjectID") = pProjectid
			DestRow("ActivityID") = pActivityID
			DestRow("Description") = pDescription
			DestRow("TimeSpent") = pTime
			DestRow("Status") = pStatus
			DestRow("frmHandle") = pfrmHandle

			dt.Rows.Add(DestRow)
        Catch ex As Exception
			MsgBox(ex.Message)
		End Try

	End Sub

	Private Sub frmTimerControl_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Get the last state of the window
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
            Me.SetBounds(CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "10")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "10")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "320")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", "200")))
        Else
            Me.WindowState = FormWindowState.Maximized
        End If

        ' All six columns are strings, matching fp_AddTimer and fp_UpdateRow, which take every
        ' value as a String.
        Dim col1 As New DataColumn("ProjectID")
        Dim col2 As New DataColumn("ActivityID")
        Dim col3 As New DataColumn("Description")
        Dim col4 As New DataColumn("TimeSpent")
        Dim col5 As New DataColumn("Status")
        Dim col6 As New DataColumn("frmHandle")

        col1.DataType = System.Type.GetType("System.String")
        col2.DataType = System.Type.GetType("System.String")
        col3.DataType = System.Type.GetType("System.String")
        col4.DataType = System.Type.GetType("System.String")
        col5.DataType = System.Type.GetType("System.String")
        col6.DataType = System.Type.GetType("System.String")

        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col3)
        dt.Columns.Add(col4)
        dt.Columns.Add(col5)
        dt.Columns.Add(col6)

        gridTimer.DataSource = dt

        Try
            Dim tmpForm As System.Windows.Forms.Form

            'BQ_ENT Begin
            If Not gb_NonMdi And Not gb_TabMdi Then

                For Each tmpForm In frmMain.DefInstance.MdiChildren
                    If tmpForm.Name.ToUpper = "FRMTIMER" Then
                        Dim tmpForm1 As frmTimer
                        tmpForm1 = CType(tmpForm, MelneRel.frmTimer)
                        Dim DestRow As DataRow
                        DestRow = dt.NewRow
                        ' Appending an empty string turns a Nothing value into an empty string, so
                        ' the cell holds text rather than a null.
                        DestRow("ProjectID") = tmpForm1.cmbProj.Value & ""
                        DestRow("ActivityID") = tmpForm1.cmbAC.Value & ""
                        DestRow("Description") = tmpForm1.txtDesc.Text & ""
                        DestRow("TimeSpent") = tmpForm1.pnlTime.Text & ""
                        DestRow("Status") = "OFF"
                        DestRow("frmHandle") = tmpForm1.fs_handle
                        dt.Rows.Add(DestRow)
                    End If
                Next
            Else
                Dim i As Integer
                Dim tmpName As String
                For i = 0 To Application.OpenForms.Count - 1
                    tmpForm = Application.OpenForms.Item(i)
                    If tmpForm.Name = tmpName Then Exit For
                    If tmpForm.Name.ToUpper = "FRMTIMER" Then
                        Dim tmpForm1 As frmTimer
                        tmpForm1 = CType(tmpForm, MelneRel.frmTimer)
                        Dim DestRow As DataRow
                        DestRow = dt.NewRow
                        DestRow("ProjectID") = tmpForm1.cmbProj.Value & ""
                        DestRow("ActivityID") = tmpForm1.cmbAC.Value & ""
                        DestRow("Description") = tmpForm1.txtDesc.Text & ""
                        DestRow("TimeSpent") = tmpForm1.pnlTime.Text & ""
                        DestRow("Status") = "OFF"
                        DestRow("frmHandle") = tmpForm1.fs_handle
                        dt.Rows.Add(DestRow)
                    End If
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub

	Private Sub gridTimer_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridTimer.AfterRowActivate
		' The hidden ActivityID and Description columns are shown through these labels.
		lblActivityID.Text = gridTimer.ActiveRow.Cells("ActivityID").Value
		lblDescription.Text = gridTimer.ActiveRow.Cells("Description").Value
		' Start is disabled for a running row so it cannot be started twice; the button tracks the
		' selected row's status.
		If gridTimer.ActiveRow.Cells("Status").Value = "ON" Then
			TB.Tools("kStart").SharedProps.Enabled = False
		Else
			TB.Tools("kStart").SharedProps.Enabled = True
		End If
	End Sub

	''' <summary>
	''' Finds the row by frmHandle, doubling single quotes so the handle cannot break the filter; a
	''' handle a'b becomes frmHandle = 'a''b'. A status of C deletes the row, and any other status
	''' overwrites all six fields. Only the first match is changed, and an unknown handle changes
	''' nothing.
	''' </summary>
	Friend Sub fp_UpdateRow(ByVal pProjectid As String, ByVal pActivityID As String, ByVal pDescription As String, ByVal pTime As String, ByVal pStatus As String, ByVal pfrmHandle As String)

        Dim DestDataRows As DataRow()

        DestDataRows = dt.Select("frmHandle = '" & Replace(pfrmHandle, "'", "''") & "'")

        If DestDataRows.Length > 0 Then
            If pStatus = "C" Then
                DestDataRows(0).Delete()
            Else
                DestDataRows(0).Item("ProjectID") = pProjectid
                DestDataRows(0).Item("ActivityID") = pActivityID
                DestDataRows(0).Item("Description") = pDescription
                DestDataRows(0).Item("TimeSpent") = pTime
                DestDataRows(0).Item("Status") = pStatus
                DestDataRows(0).Item("frmHandle") = pfrmHandle
            End If
            gridTimer.Refresh()
        End If

        ' Runs even when no row matched, processing pending window messages so the refreshed grid
        ' is painted straight away.
        System.Windows.Forms.Application.DoEvents()

	End Sub

End Class
