' Edits the single company record and lists license rows beside it. subInitializeForm restores
' window placement and grid preferences, applies security, loads the Company table into dsCompany,
' binds the text boxes to it and fills the license grid. cmdUpdate_Click commits pending edits,
' copies the fields into the row through fp_AsssignFieldValues and saves through the
' command-builder adapter, then refreshes shared globals. License keys typed into the grid are
' checked with gf_ValidateLicenseKey, and the Users cell is filled from gvi_NumOfPaidUsers.
' Closing saves layout to the registry and drops the data objects and the shared instance.
Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing


Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The order of steps matters. fp_SetMaxLength reads the "CompSch" table, which exists only
    ''' after FillSchema. fp_BindControls needs "Comp" filled and reads its first row for the logo.
    ''' The license table is loaded last, after the company record is bound.
    ''' </summary>
    Private Sub subInitializeForm()

        Cursor.Current = Cursors.WaitCursor

        Try
            Dim LeftPos As Integer
            Dim TopPos As Integer

            ' The default left and top computed here are passed as the last argument of each
            ' registry read below.
            gp_GetDefaultXY(Me.Width, Me.Height, LeftPos, TopPos)

            ' Only the position comes from the registry; the size is always set to 574 by 432.
            Me.SetBounds(gf_GetRegSetting("BQ90", Me.Name, "Left", LeftPos), gf_GetRegSetting("BQ90", Me.Name, "Top", TopPos), 574, 432)
            ' Only a saved value of "1" changes the docking; any other value leaves the toolbar
            ' where the designer put it.
            If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then : TB.Toolbars(0).DockedPosition = CType(1, Infragistics.Win.UltraWinToolbars.DockedPosition) : End If
            gp_GetPreferences(Me.Name, gridLic, gridLic.DisplayLayout.Bands(0).Columns.Count, False, False)
            System.Windows.Forms.Application.DoEvents()

            Try
                ' fp_SetCompSecurity signals a denial with CustomException. The form then closes,
                ' and Exit Sub skips all data loading. Any other exception goes to the outer
                ' handler instead.
                fp_SetCompSecurity()
            Catch ex1 As CustomException
                Me.Close()
                Exit Sub
            End Try

            'Set Labels of Company fields
            fp_DisplayCustomLabels()

            ' The command builder derives its insert and update commands from this select. It
            ' needs the key that FillSchema and AddWithKey put on the table.
            dAdapterCo = New OleDb.OleDbDataAdapter("Select * from Company", cnGlobal)
            cmdBldr = New OleDb.OleDbCommandBuilder(dAdapterCo)

            With dAdapterCo
                ' FillSchema puts an empty table named "CompSch" into dsCompany that carries
                ' column lengths for fp_SetMaxLength. AddWithKey makes the Fill into "Comp" pick
                ' up the primary key, so saved rows can be matched.
                .FillSchema(dsCompany, SchemaType.Source, "CompSch")
                .MissingSchemaAction = MissingSchemaAction.AddWithKey
                .Fill(dsCompany, "Comp")
            End With
            System.Windows.Forms.Application.DoEvents()

            ' f_dTable is bound to handlers at the end of the class, so assigning it hooks the
            ' ColumnChanging and ColumnChanged handlers to the company table.
            f_dTable = dsCompany.Tables("Comp")
            System.Windows.Forms.Application.DoEvents()
            fp_SetMaxLength()
            System.Windows.Forms.Application.DoEvents()
            fp_BindControls()

            ' Create Adapter, Command Builder, and DataTable for Assigned licenses
            dAdapterLic = New OleDb.OleDbDataAdapter("SELECT * FROM BQLicense", cnGlobal)
            ' A separate builder for the license adapter, so that grid rows have their own
            ' generated commands.
            cmdBldrLic = New OleDb.OleDbCommandBuilder(dAdapterLic)
            dAdapterLic.Fill(dsCompany, "Lic")
            ' Setting the data source raises gridLic.InitializeLayout, which sets captions, masks
            ' and which cells can be edited.
            gridLic.DataSource = dsCompany.Tables("Lic")

            gp_MakeEnterActLikeTab(gridLic)
            gp_SetTabs(SSTab1)

        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Upgrade Support "
    ''' <summary>
    ''' Builds a new form when none exists or the old one is disposed. Unless fbAllowRead is True,
    ''' the getter disposes and drops that instance and returns Nothing.
    ''' </summary>
    Public Shared Property DefInstance() As frmCompany
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmCompany()
                m_InitializingDefInstance = False
            End If
            If fbAllowRead = False Then
                If Not m_vb6FormDefInstance Is Nothing Then m_vb6FormDefInstance.Dispose()
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
                Exit Property
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmCompany)
            ' frmCompany_Closed sets this to Nothing, so the next get builds a fresh form.
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

#Region " Class Variables "
    '   02/27/06 - HIPAA Audit Control
    'Variable to store the Flag if any update happened to the Tables
#End Region

    Private Sub cmdHelp_Click()

        Try
            ' The help topic is picked by tab index. Tabs other than 0 and 1 show no help.
            Select Case SSTab1.SelectedTab.Index
                'COMPANY - COMPANY tab
                Case 0
                    gp_ShowHelp(422, Me)

                    'COMPANY - BILLING tab
                Case 1
                    gp_ShowHelp(423, Me)

            End Select
        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
        End Try



    End Sub

    Private Sub cmdClose_Click()
        '10/26/05 questioned - moved mousepointer here and changed NBA-137 from vb6
        'Code revised 07/29/03
        Cursor.Current = Cursors.WaitCursor

        Try

            Me.Close()

        Catch ex As Exception

            Call gp_ExceptionHandler(ex, False, True)

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub


    Private Sub cmdUpdate_Click()
        ' fi_updateclick stays set while the save runs and is cleared in the Finally of the save
        ' block.
        fi_updateclick = True

        'Make sure that the user cannot add a company using a reserved name
        'Code added 07/12/03
        If txtCoName.Text.Trim = "" Then
            MessageBox.Show("Company Name is a Required Field", "Incomplete Entry", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCoName.Focus()
            Exit Sub

        ElseIf txtCoName.Text.Trim = "_Add New ..." Then
            MessageBox.Show("'Add New ...' is a reserved word for BillQuick", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            'Set txtCoName to blank
            txtCoName.Text = ""
            txtCoName.Focus()
            Exit Sub
        End If

        Try

            ' Blank tax boxes become 0, so fp_AsssignFieldValues writes a value rather than
            ' skipping the column. Failures here are ignored.
            If MainServiceTax.Text.Trim = "" Then
                MainServiceTax.Text = 0
            End If

            If MainExpenseTax.Text.Trim = "" Then
                MainExpenseTax.Text = 0
            End If
        Catch ex As Exception
        End Try

        'Had to add an end edit to the textbox control before validating the data
        'Code added 09/20/03
        Try

            ' EndCurrentEdit pushes the focused control's text into its bound row before
            ' HasChanges is checked. Without it, the last value typed may not count as a change.
            ' If there is no active control, the exception is swallowed.
            gp_WriteFocused(Me)
            If Me.ActiveControl.DataBindings.Count > 0 Then
                Me.ActiveControl.DataBindings(0).BindingManagerBase.EndCurrentEdit()
            End If
        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.WaitCursor
        Try
            With dsCompany
                ' Or evaluates all three tests. An empty Comp table still enters the block. For
                ' example, with no row and no edits, fp_AsssignFieldValues creates the row and
                ' Update inserts it.
                If (.HasChanges(DataRowState.Added) Or .HasChanges(DataRowState.Modified) Or f_dTable.Rows.Count < 1) Then
                    'Set focus back to form to move data to table
                    Label1.Focus()
                    'Begin edit on Comp and assign field values to Comp and save
                    fp_AsssignFieldValues()
                    ' If fp_AsssignFieldValues throws, this Update is never reached and the Catch
                    ' below reports the error.
                    dAdapterCo.Update(dsCompany, "Comp")
                    ' An audit entry made of the user ID, fixed "~" and Chr(246) separators around
                    ' "Company" and "Modify", and the trimmed company name.
                    Dim lDate As String = mdlSecurity.gs_UserID & "~" & Chr(246) & "~Company~" & Chr(246) & "~Modify~" & Chr(246) & "~" & txtCoName.Text.Trim
                    WriteToEventLogFile(lDate)
                    Call gp_GetCompanyInfo()
                    Call gp_ShowConfirmMessage("Data Updated Successfully!", True)

                End If

                System.Windows.Forms.Application.DoEvents()

                ' These globals are refreshed from the boxes even when nothing was saved. The & ""
                ' forces a string result.
                gs_MainServiceTax = MainServiceTax.Text.Trim & ""
                gs_MainExpenseTax = MainExpenseTax.Text.Trim & ""
                gs_CoName = txtCoName.Text.Trim & ""

            End With

            ' Exit Sub inside Try still runs the Finally block, so the cursor and flag are reset.
            Exit Sub

        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
        Finally
            '02/27/07 - HIPAA Audit Control
            fi_updateclick = False
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Copies the form fields into the single company row, creating that row if the table is empty.
    ''' A blank trimmed field is stored as DBNull, not as an empty string. Other1 to Other5 and
    ''' MessageOnInvoice are not set here; they reach the row only through their bindings. Errors
    ''' are passed on to the caller, which then does not Update.
    ''' </summary>
    Private Sub fp_AsssignFieldValues()
        Try
            Dim ldr_CoRow As DataRow

            If f_dTable.Rows.Count < 1 Then
                ' NewRow gives a detached row. It is added to f_dTable only at the end, after
                ' EndEdit.
                ldr_CoRow = f_dTable.NewRow()
            Else
                ldr_CoRow = f_dTable.Rows(0)
            End If

            ldr_CoRow.BeginEdit()

            'MODIFIED - 04/18/05
            'Added code to remove the Rows.Add(ldr_CoRow) from the IF statement.  This is a
            'problem if we want to Add a record using a data grid.  Just moved the Rows.Add()
            ' to bottom of fp_AssignFieldValues() function

            ldr_CoRow.Item("CoName") = txtCoName.Text

            ' The text is trimmed first. For example, "   " trims to "" and is stored as DBNull,
            ' while " Main St " is stored as "Main St".
            If txtCoAddress.Text.Trim = "" Then
                ldr_CoRow.Item("CoAddress") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoAddress") = txtCoAddress.Text.Trim
            End If

            If txtCoAddress2.Text.Trim = "" Then
                ldr_CoRow.Item("CoAddress2") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoAddress2") = txtCoAddress2.Text.Trim
            End If

            If txtCoCity.Text.Trim = "" Then
                ldr_CoRow.Item("CoCity") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoCity") = txtCoCity.Text.Trim
            End If

            If txtCoState.Text.Trim = "" Then
                ldr_CoRow.Item("CoState") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoState") = txtCoState.Text.Trim
            End If

            If txtCoCountry.Text.Trim = "" Then
                ldr_CoRow.Item("CoCountry") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoCountry") = txtCoCountry.Text.Trim
            End If

            If txtCoZip.Text.Trim = "" Then
                ldr_CoRow.Item("CoZip") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoZip") = txtCoZip.Text.Trim
            End If

            If mskCoPhone.Text.Trim = "" Then
                ldr_CoRow.Item("CoPhone") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoPhone") = mskCoPhone.Text.Trim
            End If

            If mskCoFax.Text.Trim = "" Then
                ldr_CoRow.Item("CoFax") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoFax") = mskCoFax.Text.Trim
            End If

            If txtCoEmail.Text.Trim = "" Then
                ldr_CoRow.Item("CoEmail") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoEmail") = txtCoEmail.Text.Trim
            End If

            If txtCoURL.Text.Trim = "" Then
                ldr_CoRow.Item("CoURL") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoURL") = txtCoURL.Text.Trim
            End If

            If mskCoEmployerID.Text.Trim = "" Then
                ldr_CoRow.Item("CoEmployerID") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoEmployerID") = mskCoEmployerID.Text.Trim
            End If

            If mskCoTaxID.Text.Trim = "" Then
                ldr_CoRow.Item("CoTaxID") = System.DBNull.Value
            Else
                ldr_CoRow.Item("CoTaxID") = mskCoTaxID.Text.Trim
            End If

            ' A blank tax box leaves the column unchanged. cmdUpdate_Click has already turned
            ' blanks into 0.
            If Not MainServiceTax.Text.Trim = "" Then
                ldr_CoRow.Item("MainServiceTax") = MainServiceTax.Text.Trim
            End If

            If Not MainExpenseTax.Text.Trim = "" Then
                ldr_CoRow.Item("MainExpenseTax") = MainExpenseTax.Text.Trim
            End If

            ' LastUpdated holds the current local time converted to UTC.
            ldr_CoRow.Item("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)

            ' The pickers' dates; their text ("15 December") is read on Mono as a year and a month (1 December 2015).
            ldr_CoRow.Item("CoFYBeginDate") = txtCoFYBeginDate.Value
            ldr_CoRow.Item("CoFYEndDate") = txtCoFYEndDate.Value

            ldr_CoRow.EndEdit()

            ' The row count is still below 1 here only when the row was created above, so an
            ' existing row is never added twice.
            If f_dTable.Rows.Count < 1 Then
                f_dTable.Rows.Add(ldr_CoRow)
            End If

        Catch ex As Exception
            ' Throw passes the original exception on unchanged to cmdUpdate_Click's handler.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' The guard on txtCoName's bindings means bindings are added only once per form. Each binding
    ''' follows the current row of the Comp table. Any exception, including one from an empty table,
    ''' is swallowed.
    ''' </summary>
    Private Sub fp_BindControls()
        Dim b As Binding
        Dim b2 As Binding

        Dim pPic As System.IO.MemoryStream
        Dim photoArray() As Byte

        Try
            If txtCoName.DataBindings.Count < 1 Then
                txtCoName.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coName")
                txtCoAddress.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coAddress")
                txtCoAddress2.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coAddress2")
                txtCoCity.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coCity")
                txtCoState.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coState")
                txtCoZip.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coZip")
                txtCoEmail.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coEmail")
                txtCoURL.DataBindings.Add("Text", dsCompany.Tables("Comp"), "coURL")
                mskCoEmployerID.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoEmployerID")
                mskCoFax.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoFax")
                mskCoPhone.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoPhone")
                mskCoTaxID.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoTaxID")
                ' Formatting is on and the source updates on validation. The Parse handler
                ' fp_ParsePicker replaces the text conversion with the picker's own date.
                AddHandler txtCoFYBeginDate.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoFYBeginDate", True, DataSourceUpdateMode.OnValidation, "", txtCoFYBeginDate.CustomFormat).Parse, AddressOf fp_ParsePicker
                AddHandler txtCoFYEndDate.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoFYEndDate", True, DataSourceUpdateMode.OnValidation, "", txtCoFYEndDate.CustomFormat).Parse, AddressOf fp_ParsePicker
                txtCoCountry.DataBindings.Add("Text", dsCompany.Tables("Comp"), "CoCountry")
                txtOther1.DataBindings.Add("Text", dsCompany.Tables("Comp"), "Other1")
                txtOther2.DataBindings.Add("Text", dsCompany.Tables("Comp"), "Other2")
                txtOther3.DataBindings.Add("Text", dsCompany.Tables("Comp"), "Other3")
                txtOther4.DataBindings.Add("Text", dsCompany.Tables("Comp"), "Other4")
                txtOther5.DataBindings.Add("Text", dsCompany.Tables("Comp"), "Other5")
                txtMessageOnInvoice.DataBindings.Add("Text", dsCompany.Tables("Comp"), "MessageOnInvoice")

                ' The tax boxes use explicit Binding objects but bind the same way as the other
                ' boxes.
                b2 = New Binding("Text", dsCompany.Tables("Comp"), "MainServiceTax")
                b = New Binding("Text", dsCompany.Tables("Comp"), "MainExpenseTax")
                MainServiceTax.DataBindings.Add(b2)
                MainExpenseTax.DataBindings.Add(b)

                ' If Comp has no row, Rows(0) throws and the empty Catch ends the method, after
                ' all bindings are already in place.
                If Not IsDBNull(dsCompany.Tables("Comp").Rows(0).Item("CompanyLogo")) Then
                    ' CompanyLogo holds image bytes. They are wrapped in a stream so the picture
                    ' box can decode them.
                    photoArray = dsCompany.Tables("Comp").Rows(0).Item("CompanyLogo")
                    pPic = New System.IO.MemoryStream(photoArray)

                    With LogoPic
                        .Image = System.Drawing.Image.FromStream(pPic)
                        .SizeMode = PictureBoxSizeMode.CenterImage
                        .BorderStyle = BorderStyle.Fixed3D
                    End With

                    pPic.Close()
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ' Mono reads a picker's text ("31 March") as a year and a month (1 March 1931): the binding takes the picker's date.
    Private Sub fp_ParsePicker(ByVal sender As Object, ByVal e As ConvertEventArgs)
        ' The sender is the Binding. Its Control is cast to DateTimePicker, and the picker's Value
        ' replaces whatever text conversion was proposed in e.Value.
        e.Value = CType(CType(sender, Binding).Control, DateTimePicker).Value
    End Sub

    ''' <summary>
    ''' Text box limits come from the column lengths in "CompSch". Only the seven boxes listed get a
    ''' limit.
    ''' </summary>
    Private Sub fp_SetMaxLength()
        Try
            Dim ldt_Table As DataTable

            ldt_Table = dsCompany.Tables("CompSch")
            ' A column with no length limit reports -1. A TextBox rejects that with an exception,
            ' and the empty Catch then skips the remaining lines.
            txtCoName.MaxLength = ldt_Table.Columns("coName").MaxLength
            txtCoAddress.MaxLength = ldt_Table.Columns("coAddress").MaxLength
            txtCoAddress2.MaxLength = ldt_Table.Columns("coAddress2").MaxLength
            txtCoCity.MaxLength = ldt_Table.Columns("coCity").MaxLength
            txtCoEmail.MaxLength = ldt_Table.Columns("coEmail").MaxLength
            txtCoURL.MaxLength = ldt_Table.Columns("coURL").MaxLength
            txtMessageOnInvoice.MaxLength = ldt_Table.Columns("MessageOnInvoice").MaxLength

            ldt_Table = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reacts only to edits in column 1, the license key. It writes the user count into column 2,
    ''' which users cannot edit.
    ''' </summary>
    Private Sub gridLic_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridLic.AfterCellUpdate
        'The user cannot change the number of users manually so I reset the value here
        Dim lsNumOfPaidUsers As String

        Try
            If e.Cell.Column.Index = 1 Then
                ' The event is switched off so that writing to Cells(2) does not raise this
                ' handler again.
                gridLic.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, False)

                ' The check uses the company name, the row's product code and its key. The
                ' paid-user count is then read from gvi_NumOfPaidUsers straight after the call.
                If gf_ValidateLicenseKey(txtCoName.Text.Trim, gridLic.ActiveRow.Cells(0).Text.Trim, "BillQuick", "2008V900", gridLic.ActiveRow.Cells(1).Text.Trim) Then
                    lsNumOfPaidUsers = gvi_NumOfPaidUsers

                    If lsNumOfPaidUsers = "0" Then
                        'Not a valid key if it returns 0 users
                        lsNumOfPaidUsers = "0"
                        Exit Sub
                    End If

                    fb_UserChangedCoName = False
                End If

                ' When validation fails, lsNumOfPaidUsers is still Nothing, and the Users cell
                ' receives that.
                gridLic.ActiveRow.Cells(2).Value = lsNumOfPaidUsers

                gridLic.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, True)
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' At least one selected row is required, but the check runs on the active row.
    ''' </summary>
    Private Sub cmdValidate_Click()
        Dim liUsers As Integer
        Dim lrRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim lsMsg As String

        liUsers = gridLic.Selected.Rows.Count

        If liUsers = 0 Then
            MessageBox.Show("Please select a Row for validation.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            'Validate the license key of the active row
            lrRow = gridLic.ActiveRow

            If gf_ValidateLicenseKey(txtCoName.Text.Trim, lrRow.Cells(0).Text.Trim, "BillQuick", "2008V900", lrRow.Cells(1).Text.Trim) Then
                ' A valid key copies gvi_NumOfPaidUsers into the Users cell. An invalid key leaves
                ' the cell as it was and shows the message.
                lrRow.Cells(2).Value = gvi_NumOfPaidUsers
            Else

                lsMsg = "BillQuick cannot validate the license key for the" & Chr(10)
                lsMsg = lsMsg & "selected product. If this key belongs to a BillQuick" & Chr(10)
                lsMsg = lsMsg & "add-on, please run the License & User Management utility located "
                lsMsg = lsMsg & "in the File menu and verify the keys from there." & Chr(10) & Chr(10)

                MessageBox.Show(lsMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            lrRow = Nothing

        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmCompany_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        System.Windows.Forms.Application.DoEvents()
        ' The form is hidden before the slower registry writes.
        Me.Visible = False

        ' The position is saved only in the Normal state. A maximized form saves State "2" and
        ' keeps the position saved earlier. A minimized form saves neither.
        If Me.WindowState = FormWindowState.Normal Then
            gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

        ' Column widths, row height and column order are saved only when the grid has rows.
        If gridLic.Rows.Count > 0 Then
            gp_RegistrySetColWidths(Me, gridLic, gridLic.DisplayLayout.Bands(0).Columns.Count - 1)
            gp_RegistrySetRowHeight(Me, gridLic)
            gp_RegistrySetColPos(Me, gridLic, 4)
        End If

        Try
            dAdapterCo = Nothing
            dAdapterLic = Nothing
            cmdBldr = Nothing
            cmdBldrLic = Nothing
            dsCompany = Nothing

            ' Clearing the shared instance makes the next DefInstance get build a new form.
            frmCompany.DefInstance = Nothing

        Catch ex As Exception

        Finally
            ' The Finally block clears the confirmation message and ends usage tracking, even if
            ' clearing the fields above throws.
            gp_ShowConfirmMessage("", False)
            If objBQInstrumentGlobal IsNot Nothing Then
                objBQInstrumentGlobal.EndUsageTrack(Me.Name)
            End If
        End Try

    End Sub


    Private Sub gridLic_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridLic.InitializeLayout
        Dim lb_Layout As Infragistics.Win.UltraWinGrid.UltraGridLayout

        'Remove DeleteButton
        lb_Layout = e.Layout

        With lb_Layout.Override
            ' Rows cannot be deleted, and columns cannot be moved, so the column indexes used
            ' below and in the cell handlers stay fixed.
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        End With

        With lb_Layout.Bands(0)

            .Columns("LastUpdated").Hidden = True

            .Columns(0).Header.Caption = "Product Code"
            ' Columns 0 and 2 are disabled, so the Users count changes only through key
            ' validation.
            .Columns(0).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled

            .Columns(1).Header.Caption = "License Key"
            .Columns(1).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns(1).Width = 325
            ' The mask takes four groups of four alphanumerics, and ">" makes them upper case.
            ' IncludeBoth keeps the dashes and prompt characters in the value, so they are part of
            ' the key text sent to validation.
            .Columns(1).MaskInput = ">AAAA-AAAA-AAAA-AAAA"
            .Columns(1).MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeBoth
            .Columns(1).MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeBoth
            .Columns(1).MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeBoth

            .Columns(2).Header.Caption = "Users"
            .Columns(2).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns(2).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled

        End With

        lb_Layout = Nothing

        Call gp_SetColorScheme(sender, True, False, True, True, 10, 0)
    End Sub

    '02/22/05
    'Summary: Added a statement to reset the row controls. Since I have turned off the AutoEdit property in the grid, I have to add a line
    'of code to end the row edit for every change the user make excluding deletions.  The built-in delete works fine
    Private Sub f_dTable_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles f_dTable.ColumnChanged
        ' This pairs with the ColumnChanging handler, so every column change on a company row is
        ' committed at once. That includes the assignments in fp_AsssignFieldValues.
        e.Row.EndEdit()
    End Sub

    '02/22/05
    'Summary: Added a statement to begin the row edit with every change to the row
    Private Sub f_dTable_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles f_dTable.ColumnChanging
        ' Opens an edit before each proposed column value. The ColumnChanged handler above then
        ' closes it.
        e.Row.BeginEdit()
    End Sub

End Class
