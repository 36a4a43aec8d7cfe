' Restores the filter dialog's saved choices for whichever form opened it, then keeps grids
' showing their first row after a re-sort. LP_GetFilters reads _strCallerForm, which must already
' hold the caller's name, and picks one branch per caller. Each branch does three things in order.
' It first passes every filter grid to lp_GetFilterSettings, together with its text box, its check
' box and a column name, under the path "BQ90\<this form's name>\<caller>". It then reads check
' box states and date range values through GetRegistrySettings.gf_GetRegSetting, and finally swaps
' generic words in captions for the caller's custom labels. The sort handler is shared by all
' sixteen filter grids listed in its Handles clause.
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Public Class frmFilter
   Inherits System.Windows.Forms.Form

#Region "Private procedures"
   '***************************************************************************************
   'Description:  The following code will get the Filters for the caller form.  
   'Parameters:   
   'Returns:      
   '***************************************************************************************
   Private Sub LP_GetFilters()
      ' Every statement below sits in one Try, so the first exception from any read or conversion
      ' skips all the remaining steps of the chosen branch. Controls already set before the
      ' failure keep their new values.
      Try

         ' The wait cursor shows while settings load, and the Finally block puts the default back
         ' whether or not the load failed.
         Cursor.Current = Cursors.WaitCursor

         ' The caller name is compared with the literal form names. There is no Case Else, so any
         ' other caller leaves every control untouched.
         Select Case _strCallerForm

            Case "frmVendor"

               ' The three lp_GetFilterSettings calls share one joined path. For a form named
               ' "frmFilter" opened from frmVendor, that path is "BQ90\frmFilter\frmVendor". The
               ' grid, text box and check box passed after the column name are the controls for
               ' that one filter.
               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmployeeID", _
                                      Me.VendorUltraGrid, Me.VendorVendorTextBox, Me.VendorVendorCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EGID", _
                                      Me.VendorGroupUltraGrid, Me.VendorVendorGroupTextBox, Me.VendorVendorGroupCheckBox)

               ' StateUltraGrid is the same grid object used by the Employee and Client branches.
               ' Only the text box and check box passed with it differ per caller.
               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmpState", _
                                      Me.StateUltraGrid, Me.VendorStateTextBox, Me.VendorStateCheckBox)


               ' These reads pass "BQ90\" & Me.Name and the caller name as two separate arguments,
               ' unlike the single joined path given to lp_GetFilterSettings. They run after the
               ' grid calls, so the stored value is what each check box shows at the end, whatever
               ' those calls did to it. The result goes through CBool: stored text "False" gives
               ' False, while unparsable text throws and ends the load early.
               Me.VendorVendorCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                       ("BQ90\" & Me.Name, _strCallerForm, "VendorVendorCheckBox", CStr(False)))

               Me.VendorVendorGroupCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                            ("BQ90\" & Me.Name, _strCallerForm, "VendorVendorGroupCheckBox", CStr(False)))

               Me.VendorStateCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                      ("BQ90\" & Me.Name, _strCallerForm, "VendorStateCheckBox", CStr(False)))

               Me.VendorDateHiredCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                           ("BQ90\" & Me.Name, _strCallerForm, "VendorDateHiredCheckBox", CStr(False)))

               Me.VendorBQUserCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                       ("BQ90\" & Me.Name, _strCallerForm, "VendorBQUserCheckBox", CStr(False)))

               ' CStr(Today()) turns today's date into text in the current culture, and CDate
               ' parses the returned text back the same way. A date saved under a different date
               ' format may therefore fail to convert. Setting Value also throws if the date lies
               ' outside the picker's MinDate to MaxDate range.
               Me.VendorFromDateTimePicker.Value = CDate(GetRegistrySettings.gf_GetRegSetting _
                                                         ("BQ90\" & Me.Name, _strCallerForm, "VendorFromDateTimePicker", CStr(Today())))

               Me.VendorToDateTimePicker.Value = CDate(GetRegistrySettings.gf_GetRegSetting _
                                                       ("BQ90\" & Me.Name, _strCallerForm, "VendorToDateTimePicker", CStr(Today())))

               ' String.Replace swaps every case-sensitive occurrence of "Vendor" in the caption,
               ' so "Vendor Group" with a label of "Supplier" becomes "Supplier Group". Running
               ' this again finds no "Vendor" unless the label itself contains it, so captions are
               ' not doubled.
               Me.VendorVendorButton.Text = Me.VendorVendorButton.Text.Replace("Vendor", gs_Vendor_CusLabels(0))
               Me.VendorVendorGroupButton.Text = Me.VendorVendorGroupButton.Text.Replace("Vendor", gs_Vendor_CusLabels(0))
               ' Each caller keeps its labels in its own array, with its own index for the state
               ' caption: 8 for vendors here, 10 for employees and 6 for clients.
               Me.VendorStateButton.Text = Me.VendorStateButton.Text.Replace("State", gs_Vendor_CusLabels(8))

               ' The date check box caption is relabelled too, using the same index 0 entry as the
               ' vendor buttons.
               Me.VendorDateHiredCheckBox.Text = Me.VendorDateHiredCheckBox.Text.Replace("Vendor", gs_Vendor_CusLabels(0))


            ' Employee filters cover five grids: employee, group, title, department and state.
            ' "EmpTitle" and "EmpDepartment" are the column names sent with the two grids the
            ' vendor branch lacks.
            Case "frmEmp"

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmployeeID", _
                                      Me.EmployeeUltraGrid, Me.EmployeeEmployeeTextBox, Me.EmployeeEmployeeCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EGID", _
                                      Me.EmployeeGroupUltraGrid, Me.EmployeeEmployeeGroupTextBox, Me.EmployeeEmployeeGroupCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmpTitle", _
                                      Me.TitleUltraGrid, Me.EmployeeTitleTextBox, Me.EmployeeTitleCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmpDepartment", _
                                      Me.DepartmentUltraGrid, Me.EmployeeDepartmentTextBox, Me.EmployeeDepartmentCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmpState", _
                                      Me.StateUltraGrid, Me.EmployeeStateTextBox, Me.EmployeeStateCheckBox)


               ' As in the vendor branch, these Checked reads come after the grid calls, so the
               ' registry value decides the final state of each check box.
               Me.EmployeeEmployeeCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                           ("BQ90\" & Me.Name, _strCallerForm, "EmployeeEmployeeCheckBox", CStr(False)))

               Me.EmployeeEmployeeGroupCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                                ("BQ90\" & Me.Name, _strCallerForm, "EmployeeEmployeeGroupCheckBox", CStr(False)))

               Me.EmployeeTitleCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                         ("BQ90\" & Me.Name, _strCallerForm, "EmployeeTitleCheckBox", CStr(False)))

               Me.EmployeeDepartmentCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                              ("BQ90\" & Me.Name, _strCallerForm, "EmployeeDepartmentCheckBox", CStr(False)))

               Me.EmployeeStateCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                         ("BQ90\" & Me.Name, _strCallerForm, "EmployeeStateCheckBox", CStr(False)))

               Me.EmployeeDateHiredCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                            ("BQ90\" & Me.Name, _strCallerForm, "EmployeeDateHiredCheckBox", CStr(False)))

               Me.EmployeeBQUserCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                         ("BQ90\" & Me.Name, _strCallerForm, "EmployeeBQUserCheckBox", CStr(False)))

               ' Both employee date pickers go through the same CStr and CDate round trip as the
               ' vendor dates, with today's date passed along as text.
               Me.EmployeeFromDateTimePicker.Value = CDate(GetRegistrySettings.gf_GetRegSetting _
                                                           ("BQ90\" & Me.Name, _strCallerForm, "EmployeeFromDateTimePicker", CStr(Today())))

               Me.EmployeeToDateTimePicker.Value = CDate(GetRegistrySettings.gf_GetRegSetting _
                                                         ("BQ90\" & Me.Name, _strCallerForm, "EmployeeToDateTimePicker", CStr(Today())))

               Me.EmployeeEmployeeButton.Text = Me.EmployeeEmployeeButton.Text.Replace("Employee", gs_Employee_CusLabels(0))
               Me.EmployeeEmployeeGroupButton.Text = Me.EmployeeEmployeeGroupButton.Text.Replace("Employee", gs_Employee_CusLabels(0))
               Me.EmployeeStateButton.Text = Me.EmployeeStateButton.Text.Replace("State", gs_Employee_CusLabels(10))

            ' Two callers share this branch and the same client controls. Because _strCallerForm
            ' is part of every path and section name, frmClient and frmDocManagement each keep
            ' their own saved values.
            Case "frmClient", "frmDocManagement"

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ClientID", _
                                      Me.ClientUltraGrid, Me.ClientClientTextBox, Me.ClientClientCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "CGID", _
                                      Me.ClientGroupUltraGrid, Me.ClientClientGroupTextBox, Me.ClientClientGroupCheckBox)

               ' City and zip filters appear only in this branch. "ClientCity", "ClientState" and
               ' "ClientZip" are the column names handed over with their grids.
               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ClientCity", _
                                      Me.CityUltraGrid, Me.ClientCityTextBox, Me.ClientCityCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ClientState", _
                                      Me.StateUltraGrid, Me.ClientStateTextBox, Me.ClientStateCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ClientZip", _
                                      Me.ZipUltraGrid, Me.ClientZipTextBox, Me.ClientZipCheckBox)


               Me.ClientClientCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                       ("BQ90\" & Me.Name, _strCallerForm, "ClientClientCheckBox", CStr(False)))

               Me.ClientClientGroupCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                            ("BQ90\" & Me.Name, _strCallerForm, "ClientClientGroupCheckBox", CStr(False)))

               Me.ClientCityCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                     ("BQ90\" & Me.Name, _strCallerForm, "ClientCityCheckBox", CStr(False)))

               Me.ClientStateCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                      ("BQ90\" & Me.Name, _strCallerForm, "ClientStateCheckBox", CStr(False)))

               Me.ClientZipCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                    ("BQ90\" & Me.Name, _strCallerForm, "ClientZipCheckBox", CStr(False)))

               Me.ClientSinceCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                      ("BQ90\" & Me.Name, _strCallerForm, "ClientSinceCheckBox", CStr(False)))

               Me.ClientFromDateTimePicker.Value = CDate(GetRegistrySettings.gf_GetRegSetting _
                                                           ("BQ90\" & Me.Name, _strCallerForm, "ClientFromDateTimePicker", CStr(Today())))

               Me.ClientToDateTimePicker.Value = CDate(GetRegistrySettings.gf_GetRegSetting _
                                                       ("BQ90\" & Me.Name, _strCallerForm, "ClientToDateTimePicker", CStr(Today())))

               Me.ClientClientButton.Text = Me.ClientClientButton.Text.Replace("Client", gs_Client_CusLabels(0))
               Me.ClientClientGroupButton.Text = Me.ClientClientGroupButton.Text.Replace("Client", gs_Client_CusLabels(0))
               ' The state and zip captions take indexes 6 and 7 of the client labels, while both
               ' client buttons and the since check box use index 0.
               Me.ClientStateButton.Text = Me.ClientStateButton.Text.Replace("State", gs_Client_CusLabels(6))
               Me.ClientZipButton.Text = Me.ClientZipButton.Text.Replace("Zip", gs_Client_CusLabels(7))
               Me.ClientSinceCheckBox.Text = Me.ClientSinceCheckBox.Text.Replace("Client", gs_Client_CusLabels(0))

               ' ShowVendor has no grid call of its own, so this registry value alone sets it. It
               ' is read after the captions are changed, unlike the other check boxes in this
               ' branch.
               Me.ClientShowVendorCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                           ("BQ90\" & Me.Name, _strCallerForm, "ClientShowVendorCheckBox", CStr(False)))


            ' Project filters reuse ClientUltraGrid with "ClientID" and a manager grid with
            ' "EmployeeID". Both are paired with project-specific text boxes and check boxes.
            Case "frmProject"

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ProjectID", _
                                      Me.ProjectUltraGrid, Me.ProjectProjectTextBox, Me.ProjectProjectCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "PGID", _
                                      Me.ProjectGroupUltraGrid, Me.ProjectProjectGroupTextBox, Me.ProjectProjectGroupCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "ClientID", _
                                      Me.ClientUltraGrid, Me.ProjectClientTextBox, Me.ProjectClientCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "EmployeeID", _
                                      Me.ManagerUltraGrid, Me.ProjectManagerTextBox, Me.ProjectManagerCheckBox)

               ' Contract and status both pass the literal "0" as the column name. They differ
               ' here only by the grid, text box and check box given.
               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "0", _
                                      Me.ContractUltraGrid, Me.ProjectContractTextBox, Me.ProjectContractCheckBox)

               lp_GetFilterSettings("BQ90\" & Me.Name & "\" & _strCallerForm, "0", _
                                      Me.StatusUltraGrid, Me.ProjectStatusTextBox, Me.ProjectStatusCheckBox)

               ' No date pickers are restored for projects, only the seven check boxes below.
               Me.ProjectProjectCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                         ("BQ90\" & Me.Name, _strCallerForm, "ProjectProjectCheckBox", CStr(False)))

               Me.ProjectProjectGroupCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                              ("BQ90\" & Me.Name, _strCallerForm, "ProjectProjectGroupCheckBox", CStr(False)))

               Me.ProjectClientCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                        ("BQ90\" & Me.Name, _strCallerForm, "ProjectClientCheckBox", CStr(False)))

               Me.ProjectManagerCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                         ("BQ90\" & Me.Name, _strCallerForm, "ProjectManagerCheckBox", CStr(False)))

               Me.ProjectContractCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                          ("BQ90\" & Me.Name, _strCallerForm, "ProjectContractCheckBox", CStr(False)))

               Me.ProjectStatusCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                        ("BQ90\" & Me.Name, _strCallerForm, "ProjectStatusCheckBox", CStr(False)))

               Me.ProjectShowVendorCheckBox.Checked = CBool(GetRegistrySettings.gf_GetRegSetting _
                                                            ("BQ90\" & Me.Name, _strCallerForm, "ProjectShowVendorCheckBox", CStr(False)))

               Me.ProjectProjectButton.Text = Me.ProjectProjectButton.Text.Replace("Project", gs_Project_CusLabels(0))
               Me.ProjectProjectGroupButton.Text = Me.ProjectProjectGroupButton.Text.Replace("Project", gs_Project_CusLabels(0))
               ' The client button in the project branch takes its word from the client labels,
               ' not the project labels.
               Me.ProjectClientButton.Text = Me.ProjectClientButton.Text.Replace("Client", gs_Client_CusLabels(0))
               ' The plural is built by appending "s" to the singular label. A caption containing
               ' "Vendors" with a label of "Supplier" gets "Suppliers" in its place.
               Me.ProjectShowVendorCheckBox.Text = Me.ProjectShowVendorCheckBox.Text.Replace("Vendors", gs_Vendor_CusLabels(0) & "s")


         End Select

      Catch ex As Exception

         ' Errors go to gp_ErrHandler with the VB error number and its message text. The context
         ' string names the routine as "frmFilter -> GetFilterSettings".
         gp_ErrHandler(Err.Number, ErrorToString(), _
                       "frmFilter -> GetFilterSettings", False, True)

      Finally

         ' This runs on success, on a handled error and when no case matched, so the wait cursor
         ' does not stay on.
         Cursor.Current = Cursors.Default

      End Try

   End Sub

#End Region
#Region "Event created for specific sort in Project"

   ''' <summary>
   ''' One handler serves all sixteen filter grids. Because sender is typed Object, the With block
   ''' binds Rows and ActiveRowScrollRegion at run time. That compiles only with Option Strict off
   ''' and needs every sender to expose those members.
   ''' </summary>
   Private Sub ClientUltraGrid_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles ManagerUltraGrid.AfterSortChange, ProjectUltraGrid.AfterSortChange, EmployeeUltraGrid.AfterSortChange, ClientUltraGrid.AfterSortChange, ClientGroupUltraGrid.AfterSortChange, ProjectGroupUltraGrid.AfterSortChange, TitleUltraGrid.AfterSortChange, DepartmentUltraGrid.AfterSortChange, StateUltraGrid.AfterSortChange, ZipUltraGrid.AfterSortChange, CityUltraGrid.AfterSortChange, EmployeeGroupUltraGrid.AfterSortChange, VendorUltraGrid.AfterSortChange, VendorGroupUltraGrid.AfterSortChange, ContractUltraGrid.AfterSortChange, StatusUltraGrid.AfterSortChange
      ' Make sure the first row of the grid is scrolled into view
      With sender
         ' An empty grid has no Rows(0), so the count check prevents an index error when a grid
         ' with no rows is re-sorted.
         If .Rows.Count > 0 Then
            ' After sorting, Rows(0) is the row that now sorts first, so the view returns to the
            ' top of the new order.
            .ActiveRowScrollRegion.ScrollRowIntoView(.Rows(0))
         End If
      End With
   End Sub

#End Region
End Class
