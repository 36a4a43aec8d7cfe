''' <summary>
''' A dialog that saves the query settings currently shown on the frmReports default instance as a
''' new named row in the "Qry" table of a caller-supplied DataSet, then writes that row to the
''' database through a caller-supplied OleDbDataAdapter. The caller must set dataSource and
''' dataAdapter before OK is used, and dialogTop and dialogLeft before the form loads. Toolbar
''' clicks are routed to the help, OK and cancel handlers. OK checks that a name was typed, calls
''' ff_savenew, and confirms only when it returns -1. A successful save closes the dialog and asks
''' frmMain to refresh its memorized reports.
''' </summary>
Public Class frmReportPanel
    Inherits System.Windows.Forms.Form

    Private _callingForm As String
    Private _FormName As String
    Private _newLabel As String
    ''' <summary>
    ''' Must hold a "Qry" table with every column that ff_savenew writes, because columns are
    ''' addressed by name.
    ''' </summary>
    Private _dataSource As DataSet
    Private _dataAdapter As OleDb.OleDbDataAdapter
    Private _tableSource As String
    Private _errMessage As String
    Private _OKSelected As Boolean
    Private _selectedID As String
    Private _newStatus As String
    ''' <summary>
    ''' Applied to the form in Load, so a value set after the form has loaded has no effect.
    ''' </summary>
    Private _top As Integer
    Private _left As Integer

    Public Property [callingForm]() As String
        Get
            Return _callingForm
        End Get
        Set(ByVal Value As String)
            _callingForm = Value
        End Set
    End Property


    Public Property [dataSource]() As DataSet
        Get
            Return _dataSource
        End Get
        Set(ByVal Value As DataSet)
            _dataSource = Value
        End Set
    End Property

    Public Property [dataAdapter]() As OleDb.OleDbDataAdapter
        Get
            Return _dataAdapter
        End Get
        Set(ByVal Value As OleDb.OleDbDataAdapter)
            _dataAdapter = Value
        End Set
    End Property


    Public Property [errMessage]() As String
        Get
            Return _errMessage
        End Get
        Set(ByVal Value As String)
            _errMessage = Value
        End Set
    End Property

    Public Property [newStatus]() As String
        Get
            Return _newStatus
        End Get
        Set(ByVal Value As String)
            _newStatus = Value
        End Set
    End Property

    Public Property [dialogTop]() As Integer
        Get
            Return _top
        End Get
        Set(ByVal Value As Integer)
            _top = Value
        End Set
    End Property

    Public Property [dialogLeft]() As Integer
        Get
            Return _left
        End Get
        Set(ByVal Value As Integer)
            _left = Value
        End Set
    End Property

    Private Sub cmdOK_Click()
        ' Any runtime error jumps to HandleErr, which reports it and restores the cursor that was
        ' set to wait below.
        On Error GoTo HandleErr
        ' A name made only of spaces counts as empty, and focus returns to the box so the user can
        ' retype.
        If Trim(txtNewQueryName.Text) = "" Then
            MessageBox.Show("You must enter a query name.", _
                         "Warning", _
                         MessageBoxButtons.OK, _
                         MessageBoxIcon.Exclamation)
            txtNewQueryName.Focus()
            Exit Sub
        End If
        Dim X As Short

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        X = ff_savenew()
        If X = -1 Then
            Me.Refresh()

            MessageBox.Show("Query Settings saved successfully", _
                                "Confirmation", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
        End If
        ' Restores the cursor on the normal path, whether or not the save succeeded.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
HandleErr:
        gp_ErrHandler(Err.Number, ErrorToString, "frmReports_cmdOK_Click", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True as a Short, which is -1, once the adapter has saved the row. Returns 0
    ''' (False) for an empty or duplicate name or a failed save, which is why cmdOK_Click tests for -1.
    ''' </summary>
    Public Function ff_savenew() As Short

        ' Starts at False (0), so every early exit below reports failure.
        ff_savenew = False

        Dim xStr As String
        Dim xRow As DataRow

        xStr = Trim(txtNewQueryName.Text) & ""

        ' The trimmed name is copied into the frmReports combo first, and that combo text is what
        ' gets checked and stored, so "  Sales " is saved as "Sales" in both places.
        frmReports.DefInstance.cmbQueryName.Text = Trim(txtNewQueryName.Text) & ""

        xStr = Trim(frmReports.DefInstance.cmbQueryName.Text) & ""

        If xStr = "" Then
            Exit Function
        End If

        Dim foundRows() As DataRow

        ' The filter expression is built by concatenation, so the name passes through
        ' gf_CleanString before it is embedded between the quotes.
        foundRows = Me._dataSource.Tables("Qry").Select("QueryName='" & gf_CleanString(xStr) & "'")

        If (foundRows.Length > 0 And Me._dataSource.Tables("Qry").Rows.Count > 0) Then
            ff_savenew = False
            MsgBox("You have attempted to use an existing query name.  Please enter a different name or click on CANCEL.", vbExclamation, "Warning")
            txtNewQueryName.Focus()

            Exit Function
        Else

            ' NewRow takes the table's schema, but the row is not part of the table until Rows.Add
            ' below.
            xRow = Me._dataSource.Tables("Qry").NewRow

            With frmReports.DefInstance

                ' A fresh GUID keys each saved query, independent of its name.
                xRow("QueryID") = System.Guid.NewGuid()                                     '(1) QueryID
                xRow("QueryName") = Trim(.cmbQueryName.Text) & ""                           '(2) QueryName
                xRow("QueryString") = Trim(.txtQuery.Text) & ""                             '(3) QueryString
                ' CInt of a Boolean gives -1 for True and 0 for False, so every checkbox and
                ' option column stores -1 or 0.
                xRow("QueryAppend") = CInt(.chkAppend.Checked)                              '(4) QueryAppend
                xRow("Q1On") = CInt(.chk1.Checked)
                xRow("Q1And") = CInt(.opt1a.Checked)
                xRow("Q1Field") = Trim(.cmbField1.Text) & ""
                ' Criteria 1 and 2 store date-control text as is, while criteria 3 to 6 store
                ' trimmed combo text.
                xRow("Q1From") = .dateFrom1.Text
                xRow("Q1To") = .dateTo1.Text
                xRow("Q2On") = CInt(.chk2.Checked)
                xRow("Q2And") = CInt(.opt2a.Checked)
                xRow("Q2Field") = Trim(.cmbField2.Text) & ""
                xRow("Q2From") = .dateFrom2.Text
                xRow("Q2To") = .dateTo2.Text
                xRow("Q3On") = CInt(.chk3.Checked)
                xRow("Q4On") = CInt(.chk4.Checked)
                xRow("Q5On") = CInt(.chk5.Checked)
                xRow("Q6On") = CInt(.chk6.Checked)
                xRow("Q3And") = CInt(.opt3a.Checked)
                xRow("Q4And") = CInt(.opt4a.Checked)
                xRow("Q5And") = CInt(.opt5a.Checked)
                xRow("Q6And") = CInt(.opt6a.Checked)
                xRow("Q3Field") = Trim(.cmbField3.Text) & ""
                xRow("Q4Field") = Trim(.cmbField4.Text) & ""
                xRow("Q5Field") = Trim(.cmbField5.Text) & ""
                xRow("Q6Field") = Trim(.cmbField6.Text) & ""
                xRow("Q3From") = Trim(.cmbFrom3.Text) & ""
                xRow("Q4From") = Trim(.cmbFrom4.Text) & ""
                xRow("Q5From") = Trim(.cmbFrom5.Text) & ""
                xRow("Q6From") = Trim(.cmbFrom6.Text) & ""
                xRow("Q3To") = Trim(.cmbTo3.Text) & ""
                xRow("Q4To") = Trim(.cmbTo4.Text) & ""
                xRow("Q5To") = Trim(.cmbTo5.Text) & ""
                xRow("Q6To") = Trim(.cmbTo6.Text) & ""
                Try
                    ' Stores the active grid row as cell 1, a backslash, then cell 0. With no
                    ' active row the access throws, the error is swallowed, and QueryReport is
                    ' left unassigned.
                    xRow("QueryReport") = .gridFileList.ActiveRow.Cells(1).Text.Trim & "\" & .gridFileList.ActiveRow.Cells(0).Text.Trim
                Catch ex As Exception
                End Try

                xRow("QSand") = CInt(.optQSa.Checked)
                xRow("QSOn") = CInt(.optQSo.Checked)

                ' Converts local Now to UTC, so LastUpdated is stored in universal time.
                xRow("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)

                xRow("Q1DateRange") = .cmbDate1.Text & ""
                xRow("Q2DateRange") = .cmbDate2.Text & ""

                ' Adding the row marks it Added, which is the state the HasChanges test below
                ' looks for.
                Me._dataSource.Tables("Qry").Rows.Add(xRow)


            End With
            Try


                ' Update runs only when the table holds an added row, and it sends the table's
                ' pending changes through the adapter's commands.
                If Me._dataSource.HasChanges(System.Data.DataRowState.Added) Then

                    'update the dataset with the dataadapter
                    Me._dataAdapter.Update(Me._dataSource.Tables("Qry"))

                End If

                ' Close sits inside the Try, so the dialog closes only after Update has returned
                ' without an exception.
                Me.Close()

            Catch ex As Exception
                ' Rejecting changes on an Added row removes it from the table, so a failed save
                ' leaves no unsaved row behind and the same name can be tried again.
                xRow.RejectChanges()
                gp_ExceptionHandler(ex, False, True)
                Exit Function
            End Try

            ' This and the True result below run only when the update succeeded.
            frmMain.DefInstance.fp_AddMemorizedReports()

            ff_savenew = True

        End If

    End Function

    Private Sub frmReportPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caller's dialogLeft and dialogTop are applied here. If they were never set, both are
        ' 0.
        Me.Left = Me._left
        Me.Top = Me._top
    End Sub
    Private Sub cmdHelp_Click()
        On Error GoTo HandleErr
        ' Uses the help context of frmReports rather than one belonging to this dialog.
        gp_ShowHelp(frmReports.HelpContextID, Me)
        Exit Sub
HandleErr:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmReports_cmdhelp_Click()", False, True)
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        ' The keys must match the toolbar's tool keys exactly. Any other key does nothing, and
        ' Cancel closes without saving.
        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kOk"
                cmdOK_Click()
            Case "kCancel"
                Me.Close()
        End Select
    End Sub
End Class
