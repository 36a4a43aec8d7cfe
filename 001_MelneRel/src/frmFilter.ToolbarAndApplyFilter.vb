' Handles the filter dialog's two toolbars and the step that saves the chosen filter criteria and
' hands them back to the form that opened the dialog. _strCallerForm picks which panel, grids and
' date pickers are saved. Every value is written under a path built from "BQ90", this form's Name
' and the caller's name. After saving, the caller's kFilters tool is enabled and its
' fp_SetFilters(True) is called. The filter toolbar clears the visible grid's selection and one
' text box, and toggles auto-fit on eight grids through a save-then-restore of each grid's layout
' stream. Option Strict Off is what permits the late-bound calls on Object values such as c.Name
' and sender.DisplayLayout.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports System.Linq
Imports Infragistics.Shared
Partial Public Class frmFilter
    Inherits System.Windows.Forms.Form

#Region "Init_UltraGridFilters"


    ''' <summary>
    ''' Renames five band-0 columns by key, makes every column read-only, allows multi-row
    ''' selection, then applies the shared grid layout and colour helpers; sender is Object and is
    ''' reached late-bound.
    ''' </summary>
    Private Sub VendorUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles VendorUltraGrid.InitializeLayout

        Dim i As Integer

        With e.Layout.Bands(0)
            .Columns("EmployeeID").Header.Caption = "ID"
            .Columns("EmpCompany").Header.Caption = "Company"
            .Columns("EmpFName").Header.Caption = "First Name"
            .Columns("EmpLName").Header.Caption = "Last Name"
            .Columns("Status").Header.Caption = "Status"
            ' The loop runs over every column in band 0, including any not renamed above, so no
            ' cell in this grid can be edited.
            For i = 0 To .Columns.Count - 1
                .Columns(i).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            Next i
            ' Extended selection lets the user pick several rows at once with Ctrl or Shift.
            .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        End With
        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

#End Region
#Region "Init_Toolbar"
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        ' The key is stored before the Select, so any tool click, kHelp included, overwrites it;
        ' whatever reads _strCancelChanges sees the last tool pressed.
        _strCancelChanges = e.Tool.Key
        Select Case e.Tool.Key
            Case "kHelp"
                Try
                    ' CInt throws if _strFilterHelpID is not numeric, and that exception is caught
                    ' below like any error from gp_ShowHelp.
                    gp_ShowHelp(CInt(_strFilterHelpID), Me)
                Catch ex As Exception
                    gp_ExceptionHandler(ex, False, True)
                End Try
            Case "kApply"
                ' kApply saves and pushes the filters but leaves the dialog open; kOK and kCancel
                ' both only close it in this handler, so the key stored in _strCancelChanges is
                ' the only thing that tells them apart.
                Call lp_RunSetFilterofCallingFormClose()
            Case "kOK"
                Me.Close()
            Case "kCancel"
                Me.Close()
        End Select
    End Sub
    
    ''' <summary>
    ''' Re-enables the caller's kSetFilter tool; frmDocManagement and any unlisted caller name get
    ''' no action.
    ''' </summary>
    Private Sub lp_RunFinalizedActions()
        Select Case _strCallerForm
            Case "frmVendor"
                frmVendor.DefInstance.TB.Tools("kSetFilter").SharedProps.Enabled = True

            Case "frmEmp"
                frmEmp.DefInstance.TB.Tools("kSetFilter").SharedProps.Enabled = True
            Case "frmClient"
                frmClient.DefInstance.TB.Tools("kSetFilter").SharedProps.Enabled = True

            Case "frmDocManagement"

            Case "frmProject"
                frmProject.DefInstance.TB.Tools("kSetFilter").SharedProps.Enabled = True

        End Select

    End Sub

    ''' <summary>
    ''' For each caller it saves check and radio states, then the grid selections, then for three
    ''' callers the two date pickers, and only after all saves enables the caller's kFilters tool
    ''' and calls its fp_SetFilters(True). frmDocManagement has no case here, so applying from it
    ''' saves nothing.
    ''' </summary>
    Private Sub lp_RunSetFilterofCallingFormClose()
        Dim strFilterString As String = ""


        Select Case _strCallerForm
            Case "frmVendor"

                Call lp_SaveStateControlValues(VendorPanel)

                ' Example: with Me.Name "frmFilter" and caller "frmVendor", the path passed is
                ' "BQ90\frmFilter\frmVendor" and the grid's column key is EmployeeID.
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmployeeID", VendorUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EGID", VendorGroupUltraGrid)

                ' StateUltraGrid is shared by the vendor, employee and client cases; it is saved
                ' under the EmpState key for the first two and ClientState for the client case.
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmpState", StateUltraGrid)

                ' The picker's Text is stored, so the saved value is the date as the control
                ' displays it, not a DateTime.
                gf_SaveRegSetting("BQ90", Me.Name + "\" + _strCallerForm, VendorFromDateTimePicker.Name, VendorFromDateTimePicker.Text)
                gf_SaveRegSetting("BQ90", Me.Name + "\" + _strCallerForm, VendorToDateTimePicker.Name, VendorToDateTimePicker.Text)


                frmVendor.DefInstance.TB.Tools("kFilters").SharedProps.Enabled = True
                frmVendor.DefInstance.fp_SetFilters(True)


            Case "frmEmp"

                Call lp_SaveStateControlValues(EmpPanel)

                'Save Filtered State Value;
                'Save UltraGrids Settings;

                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmployeeID", EmployeeUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EGID", EmployeeGroupUltraGrid)

                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmpTitle", TitleUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmpDepartment", DepartmentUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmpState", StateUltraGrid)

                gf_SaveRegSetting("BQ90", Me.Name + "\" + _strCallerForm, EmployeeFromDateTimePicker.Name, EmployeeFromDateTimePicker.Text)
                gf_SaveRegSetting("BQ90", Me.Name + "\" + _strCallerForm, EmployeeToDateTimePicker.Name, EmployeeToDateTimePicker.Text)

                frmEmp.DefInstance.TB.Tools("kFilters").SharedProps.Enabled = True
                frmEmp.DefInstance.fp_SetFilters(True)

            Case "frmClient"
                Call lp_SaveStateControlValues(ClientDocPanel)

                'Save Filtered State Value;
                'Save UltraGrids Settings;

                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ClientID", ClientUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "CGID", ClientGroupUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ClientZip", ZipUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ClientCity", CityUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ClientState", StateUltraGrid)

                gf_SaveRegSetting("BQ90", Me.Name + "\" + _strCallerForm, ClientFromDateTimePicker.Name, ClientFromDateTimePicker.Text)
                gf_SaveRegSetting("BQ90", Me.Name + "\" + _strCallerForm, ClientToDateTimePicker.Name, ClientToDateTimePicker.Text)

                frmClient.DefInstance.TB.Tools("kFilters").SharedProps.Enabled = True
                frmClient.DefInstance.fp_SetFilters(True)

            Case "frmProject"
                'Save Choices of Project Module Panel;
                '----------------------------------
                Call lp_SaveStateControlValues(ProjectPanel)

                ' ClientUltraGrid is also saved by the client case, but here under the frmProject
                ' subkey, so the two callers keep separate values.
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ClientID", ClientUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmployeeID", ManagerUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ProjectID", ProjectUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "PGID", ProjectGroupUltraGrid)
                ' Both the contract and status grids pass the string "0" as their key instead of a
                ' column name; this case saves no date pickers.
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "0", ContractUltraGrid)
                lp_SaveFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "0", StatusUltraGrid)


                frmProject.DefInstance.TB.Tools("kFilters").SharedProps.Enabled = True
                ' After the filters are set, the project form also refills its manager combo so
                ' its default follows the settings just saved.
                frmProject.DefInstance.fp_SetFilters(True)

                'Here, we fill the combo for Manager Employee in Project Module and select default Manager Employee based on the user preference selected above.
                frmProject.DefInstance.funFillEmpCbo()

        End Select
    End Sub


    ''' <summary>
    ''' Saves the Checked value of each direct child of the panel whose Name contains "CheckBox" or
    ''' "RadioButton", keyed by that name; children nested inside other containers and controls
    ''' named otherwise, for example chkActive, are not saved.
    ''' </summary>
    Private Sub lp_SaveStateControlValues(ByRef ctrlMain As Panel)
        Dim c As Object

        For Each c In ctrlMain.Controls
            If c.Name.Contains("CheckBox") OrElse c.Name.Contains("RadioButton") Then
                gf_SaveRegSetting("BQ90", Me.Name + "\" + _strCallerForm, c.Name, c.Checked)
            End If
        Next

    End Sub

#End Region

#Region "Filter Panel"
    ''' <summary>
    ''' kClearAll clears the selection of the visible filter grid and one text box on the caller's
    ''' panel; kAutoFit toggles column auto-fit on eight grids.
    ''' </summary>
    Private Sub TBFilter_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBFilter.ToolClick
        Dim c As Object
        Dim ctrlSelected As UltraGrid
        Dim i As Integer
        Select Case e.Tool.Key
            Case "kClearAll"
                'Locate Selected Grid on Main Form;
                '---------------------------------
                For Each c In FilterPanel1.Controls
                    ' The first visible child is cast to UltraGrid, so FilterPanel1 is expected to
                    ' show one grid at a time with no other visible control ahead of it.
                    If c.Visible = True Then
                        ctrlSelected = CType(c, UltraGrid)
                        Exit For
                    End If
                Next
                'Locate Selected Panel on Main Form;
                '---------------------------------
                Dim MaiFormCtrlMain As Panel
                Select Case _strCallerForm
                    Case "frmVendor"
                        MaiFormCtrlMain = VendorPanel
                    Case "frmEmp"
                        MaiFormCtrlMain = EmpPanel
                    ' frmClient and frmDocManagement share ClientDocPanel, so both clear the same
                    ' text box.
                    Case "frmClient", "frmDocManagement"
                        MaiFormCtrlMain = ClientDocPanel
                    Case "frmProject"
                        MaiFormCtrlMain = ProjectPanel
                End Select


                'Reset Selected Panel on Main Form;
                '---------------------------------
                For Each c In MaiFormCtrlMain.Controls
                    ' Only the first enabled control whose name contains "TextBox" is cleared;
                    ' Exit For leaves any later text boxes as they are.
                    If c.Name.Contains("TextBox") AndAlso c.Enabled = True Then
                        c.Text = ""
                        Exit For
                    End If
                Next

                'Here, we clear selected rows on the Grid.
                '----------------------------------------
                If Not ctrlSelected Is Nothing Then
                   
                    ' BeginUpdate and EndUpdate hold painting while each top-level row is
                    ' deselected, so the grid repaints once rather than once per row.
                    ctrlSelected.BeginUpdate()
                    For i = 0 To ctrlSelected.Rows.Count - 1
                        ctrlSelected.Rows(i).Selected = False
                    Next
                    ctrlSelected.EndUpdate()
                End If
            Case "kAutoFit"
                ' When checked, each grid's current layout is saved to its own stream before
                ' auto-fit is switched on; when unchecked, auto-fit is turned off and that stream
                ' is loaded back. The restore therefore returns the widths captured by the most
                ' recent checked click. Zip, City, State, Title, Department, Contract and Status
                ' grids are not part of this toggle.
                If CType(TBFilter.Tools("kAutoFit"), StateButtonTool).Checked = True Then
                    ' Position is reset to 0 so Save overwrites the stream from its start instead
                    ' of appending after an earlier layout.
                    oldLayoutStreamClientUltraGrid.Position = 0
                    ClientUltraGrid.DisplayLayout.Save(oldLayoutStreamClientUltraGrid)
                    ClientUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

                    oldLayoutStreamManagerUltraGrid.Position = 0
                    ManagerUltraGrid.DisplayLayout.Save(oldLayoutStreamManagerUltraGrid)
                    ManagerUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

                    oldLayoutStreamEmployeeUltraGrid.Position = 0
                    EmployeeUltraGrid.DisplayLayout.Save(oldLayoutStreamEmployeeUltraGrid)
                    EmployeeUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

                    oldLayoutStreamEmployeeGroupUltraGrid.Position = 0
                    EmployeeGroupUltraGrid.DisplayLayout.Save(oldLayoutStreamEmployeeGroupUltraGrid)
                    EmployeeGroupUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns


                    oldLayoutStreamVendorUltraGrid.Position = 0
                    VendorUltraGrid.DisplayLayout.Save(oldLayoutStreamVendorUltraGrid)
                    VendorUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

                    oldLayoutStreamVendorGroupUltraGrid.Position = 0
                    VendorGroupUltraGrid.DisplayLayout.Save(oldLayoutStreamVendorGroupUltraGrid)
                    VendorGroupUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

                    oldLayoutStreamProjectUltraGrid.Position = 0
                    ProjectUltraGrid.DisplayLayout.Save(oldLayoutStreamProjectUltraGrid)
                    ProjectUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

                    oldLayoutStreamClientGroupUltraGrid.Position = 0
                    ClientGroupUltraGrid.DisplayLayout.Save(oldLayoutStreamClientGroupUltraGrid)
                    ClientGroupUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

                    oldLayoutStreamProjectGroupUltraGrid.Position = 0
                    ProjectGroupUltraGrid.DisplayLayout.Save(oldLayoutStreamProjectGroupUltraGrid)
                    ProjectGroupUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

                Else
                    'Reload the saved layout here
                    oldLayoutStreamClientUltraGrid.Position = 0
                    ' Auto-fit is switched off before Load so the saved column widths are not
                    ' resized again once loaded; Position was reset above so Load reads from the
                    ' start.
                    ClientUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    ClientUltraGrid.DisplayLayout.Load(oldLayoutStreamClientUltraGrid)

                    oldLayoutStreamManagerUltraGrid.Position = 0
                    ManagerUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    ManagerUltraGrid.DisplayLayout.Load(oldLayoutStreamManagerUltraGrid)

                    oldLayoutStreamEmployeeUltraGrid.Position = 0
                    EmployeeUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    EmployeeUltraGrid.DisplayLayout.Load(oldLayoutStreamEmployeeUltraGrid)

                    oldLayoutStreamEmployeeGroupUltraGrid.Position = 0
                    EmployeeGroupUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    EmployeeGroupUltraGrid.DisplayLayout.Load(oldLayoutStreamEmployeeGroupUltraGrid)


                    oldLayoutStreamVendorUltraGrid.Position = 0
                    VendorUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    VendorUltraGrid.DisplayLayout.Load(oldLayoutStreamVendorUltraGrid)

                    oldLayoutStreamVendorGroupUltraGrid.Position = 0
                    VendorGroupUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    VendorGroupUltraGrid.DisplayLayout.Load(oldLayoutStreamVendorGroupUltraGrid)


                    oldLayoutStreamProjectUltraGrid.Position = 0
                    ProjectUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    ProjectUltraGrid.DisplayLayout.Load(oldLayoutStreamProjectUltraGrid)


                    oldLayoutStreamClientGroupUltraGrid.Position = 0
                    ClientGroupUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    ClientGroupUltraGrid.DisplayLayout.Load(oldLayoutStreamClientGroupUltraGrid)

                    oldLayoutStreamProjectGroupUltraGrid.Position = 0
                    ProjectGroupUltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    ProjectGroupUltraGrid.DisplayLayout.Load(oldLayoutStreamProjectGroupUltraGrid)


                End If
        End Select
    End Sub
#End Region
End Class
