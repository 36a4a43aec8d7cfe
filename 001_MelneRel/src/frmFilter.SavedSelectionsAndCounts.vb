' Saves, restores and summarizes the row selections in the filter form's lookup grids. After the
' form has loaded, each time one of the listed grids changes visibility, the handler finds the
' summary text box and check box that belong to that grid for the calling form and passes them to
' lp_PopulateFilterSettings. That routine writes an item count or clears both controls.
' lp_SaveFilterSettings stores the selected rows' key values as one Chr(246)-separated string
' under the grid's name in the "Filters" section. lp_GetFilterSettings reads that string back,
' reselects matching rows through lP_GridSelectSavedRows and then refreshes the summary.
Partial Public Class frmFilter
    Inherits System.Windows.Forms.Form

#Region "Form Events"

    Private Sub ClientUltraGrid_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmployeeUltraGrid.VisibleChanged, DepartmentUltraGrid.VisibleChanged, _
     ClientUltraGrid.VisibleChanged, ManagerUltraGrid.VisibleChanged, ProjectUltraGrid.VisibleChanged, TitleUltraGrid.VisibleChanged, StateUltraGrid.VisibleChanged, CityUltraGrid.VisibleChanged, _
     VendorUltraGrid.VisibleChanged, VendorGroupUltraGrid.VisibleChanged, ZipUltraGrid.VisibleChanged, ProjectGroupUltraGrid.VisibleChanged, StatusUltraGrid.VisibleChanged, _
     ContractUltraGrid.VisibleChanged, EmployeeGroupUltraGrid.VisibleChanged, ClientGroupUltraGrid.VisibleChanged

        'normally, we should not have any message boxex in this event procedure cose its meant to hadle subsequent visible events.
        If Not _blnFormLoadComplete Then Exit Sub

        Try
            Cursor.Current = Cursors.WaitCursor

            ' The sender itself is handed on as the grid, so each name matched here must be one of
            ' the grids in the Handles list.
            Select Case sender.Name  'get the grid name

                Case "ClientUltraGrid"
                    ' A caller form not listed in an inner Select falls through and changes
                    ' nothing, so a grid is only summarized for the callers that show it.
                    Select Case _strCallerForm
                        Case "frmClient", "frmDocManagement"
                            lp_PopulateFilterSettings(sender, ClientClientTextBox, ClientClientCheckBox)
                        Case "frmProject"
                            lp_PopulateFilterSettings(sender, ProjectClientTextBox, ProjectClientCheckBox)
                    End Select
                Case "ManagerUltraGrid"
                    Select Case _strCallerForm
                        Case "frmProject"
                            lp_PopulateFilterSettings(sender, ProjectManagerTextBox, ProjectManagerCheckBox)
                    End Select
                Case "EmployeeUltraGrid"
                    Select Case _strCallerForm
                        Case "frmEmp"
                            lp_PopulateFilterSettings(sender, EmployeeEmployeeTextBox, EmployeeEmployeeCheckBox)
                    End Select
                Case "EmployeeGroupUltraGrid"
                    Select Case _strCallerForm
                        Case "frmEmp"
                            lp_PopulateFilterSettings(sender, EmployeeEmployeeGroupTextBox, EmployeeEmployeeGroupCheckBox)
                    End Select
                Case "VendorUltraGrid"
                    Select Case _strCallerForm
                        Case "frmVendor"
                            lp_PopulateFilterSettings(sender, VendorVendorTextBox, VendorVendorCheckBox)
                    End Select
                Case "VendorGroupUltraGrid"
                    Select Case _strCallerForm
                        Case "frmVendor"
                            lp_PopulateFilterSettings(sender, VendorVendorGroupTextBox, VendorVendorGroupCheckBox)
                    End Select
                Case "ProjectUltraGrid"
                    Select Case _strCallerForm
                        Case "frmProject"
                            lp_PopulateFilterSettings(sender, ProjectProjectTextBox, ProjectProjectCheckBox)
                    End Select
                Case "ClientGroupUltraGrid"
                    Select Case _strCallerForm
                        Case "frmClient", "frmDocManagement"
                            lp_PopulateFilterSettings(sender, ClientClientGroupTextBox, ClientClientGroupCheckBox)
                    End Select
                Case "TitleUltraGrid"
                    Select Case _strCallerForm
                        Case "frmEmp"
                            lp_PopulateFilterSettings(sender, EmployeeTitleTextBox, EmployeeTitleCheckBox)
                    End Select
                Case "DepartmentUltraGrid"
                    Select Case _strCallerForm
                        Case "frmEmp"
                            lp_PopulateFilterSettings(sender, EmployeeDepartmentTextBox, EmployeeDepartmentCheckBox)
                    End Select
                Case "ProjectGroupUltraGrid"
                    Select Case _strCallerForm
                        Case "frmProject"
                            lp_PopulateFilterSettings(sender, ProjectProjectGroupTextBox, ProjectProjectGroupCheckBox)
                    End Select
                ' StateUltraGrid is shared by three caller groups, and each group writes to its
                ' own text box and check box.
                Case "StateUltraGrid"
                    Select Case _strCallerForm
                        Case "frmVendor"
                            lp_PopulateFilterSettings(sender, VendorStateTextBox, VendorStateCheckBox)
                        Case "frmEmp"
                            lp_PopulateFilterSettings(sender, EmployeeStateTextBox, EmployeeStateCheckBox)
                        Case "frmClient", "frmDocManagement"
                            lp_PopulateFilterSettings(sender, ClientStateTextBox, ClientStateCheckBox)
                    End Select
                Case "ZipUltraGrid"
                    Select Case _strCallerForm
                        Case "frmClient", "frmDocManagement"
                            lp_PopulateFilterSettings(sender, ClientZipTextBox, ClientZipCheckBox)
                    End Select
                Case "CityUltraGrid"
                    Select Case _strCallerForm
                        Case "frmClient", "frmDocManagement"
                            lp_PopulateFilterSettings(sender, ClientCityTextBox, ClientCityCheckBox)
                    End Select
                Case "ContractUltraGrid"
                    Select Case _strCallerForm
                        Case "frmProject"
                            lp_PopulateFilterSettings(sender, ProjectContractTextBox, ProjectContractCheckBox)
                    End Select
                Case "StatusUltraGrid"
                    Select Case _strCallerForm
                        Case "frmProject"
                            lp_PopulateFilterSettings(sender, ProjectStatusTextBox, ProjectStatusCheckBox)
                    End Select


            End Select

        Catch ex As Exception
            ' The grid name goes into the routine label, so a logged error shows which grid's
            ' event failed.
            gp_ErrHandler(Err.Number, ErrorToString, "frmFilter -> " & sender.Name & "_VisibleChanged", False, True)
        Finally
            ' Runs after both success and error, so the wait cursor set above is always reset.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Functions "
    ''' <summary>
    ''' strCell "0" (after Trim) reads the first cell by index, and any other value is used as a
    ''' column key. For example, selected rows with keys A, B and C are stored as A, B and C joined
    ''' by Chr(246). Any exception is swallowed, so a failing cell value leaves the previous setting
    ''' unchanged.
    ''' </summary>
    Sub lp_SaveFilterSettings(ByVal frmName As String, ByVal strCell As String, ByRef grid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Dim intCount As Integer
        Dim strFilters As New System.Text.StringBuilder
        Dim strSaveAs As String = ""

        Try
            ' Values are appended in the order of the Selected.Rows collection. The restore step
            ' sorts them, so this order does not matter.
            For intCount = 0 To grid.Selected.Rows.Count - 1
                If strCell.Trim = "0" Then
                    strFilters.Append(grid.Selected.Rows(intCount).Cells(0).Value.ToString & Chr(246))
                Else
                    strFilters.Append(grid.Selected.Rows(intCount).Cells(strCell).Value.ToString & Chr(246))
                End If
            Next intCount

            ' Only the trailing Chr(246) is removed. With no selected rows the builder is empty,
            ' and strSaveAs stays "".
            If strFilters.ToString.Length > 0 Then 'remove the last char (IL 246)
                strSaveAs = strFilters.ToString.Substring(0, strFilters.ToString.Length - 1)
            End If

            ' The setting is written even when it is empty, so clearing a selection also clears
            ' what gets restored later.
            gf_SaveRegSetting(frmName, "Filters", grid.Name, strSaveAs)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shared and independent of form state. More than 200 selected rows shows a message and leaves
    ''' the text box and check box as they were. One row gives "1 Item Selected", three give "3
    ''' Items Selected", and zero clears the text and unchecks the box.
    ''' </summary>
    Shared Sub lp_PopulateFilterSettings(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByRef TextBox As System.Windows.Forms.TextBox, ByRef chkBox As System.Windows.Forms.CheckBox)

        If Grid.Selected.Rows.Count > 200 Then
            MessageBox.Show("Please select less than or equal to 200 rows only...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Else
            If Grid.Selected.Rows.Count = 1 Then
                TextBox.Text = Grid.Selected.Rows.Count & " Item Selected"
            ElseIf Grid.Selected.Rows.Count > 1 Then
                TextBox.Text = Grid.Selected.Rows.Count & " Items Selected"
            Else
                TextBox.Text = ""
                chkBox.CheckState = CheckState.Unchecked
            End If
        End If

    End Sub

    ''' <summary>
    ''' The saved rows must be reselected before the summary is built, so that the count shown
    ''' reflects the restored selection. A missing setting defaults to "", which selects nothing.
    ''' </summary>
    Sub lp_GetFilterSettings(ByVal frmName As String, ByVal strCell As String, ByRef grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByRef txtBox As System.Windows.Forms.TextBox, ByRef chkBox As System.Windows.Forms.CheckBox)
        Dim strSavedFilter As String

        strSavedFilter = CStr(gf_GetRegSetting(frmName, "Filters", grid.Name, ""))
        lP_GridSelectSavedRows(grid, strCell, strSavedFilter.Trim)
        lp_PopulateFilterSettings(grid, txtBox, chkBox)

    End Sub

    ''' <summary>
    ''' Rows are only ever selected here, never deselected, so any existing selection is kept
    ''' alongside the restored rows.
    ''' </summary>
    Private Sub lP_GridSelectSavedRows(ByRef MyGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal strCell As String, ByVal MyList As String)

        Dim MyArray() As String
        Dim i As Integer

        ' An empty saved list leaves the grid unchanged.
        If MyList = "" Then Exit Sub
        Try
            ' The list is split on the same Chr(246) separator used when saving. It is then sorted
            ' with the default comparer, because Array.BinarySearch needs a sorted array and uses
            ' that same comparer. For example, stored B then A becomes {A, B}, and a row whose key
            ' is A is found at index 0.
            MyArray = MyList.Split(Chr(246))
            Array.Sort(MyArray)

            ' Only the grid's top-level Rows collection is scanned, and each row's key is looked
            ' up in the sorted saved list.
            For i = 0 To MyGrid.Rows.Count - 1 'go thru if grid combo has these rows then select them
                ' Unlike the save routine, strCell is not trimmed here, so a column argument must
                ' be passed exactly as "0" to read the first cell by index.
                If strCell = "0" Then
                    'ESP-437 - Special characters search
                    If Array.BinarySearch(MyArray, MyGrid.Rows(i).Cells(0).Value.ToString & "") >= 0 Then

                        ' A match marks the row as selected. Rows selected before an exception
                        ' stay selected, because the Catch only swallows the error.
                        MyGrid.Rows(i).Selected = True
                    End If
                ElseIf Array.BinarySearch(MyArray, MyGrid.Rows(i).Cells(strCell).Value.ToString & "") >= 0 Then
                    MyGrid.Rows(i).Selected = True
                End If

            Next i
        Catch ex As Exception
            'do nothing
        End Try

    End Sub
#End Region


End Class
