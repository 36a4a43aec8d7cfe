' Configures the filter form's lookup grids each time one of them raises InitializeLayout, which
' happens when the grid is bound to its data. Every handler takes band 0, renames column headers
' by key or by position, makes every column non-editable and turns on extended row selection. It
' then passes the grid to the shared helpers gp_SetGridlayout and gp_SetColorScheme and bolds the
' active row. Some captions come from the custom label arrays, and the field _strCallerForm
' decides whether vendor-related columns are shown and which label names the state column. Option
' Strict Off is what lets the handlers reach DisplayLayout through the untyped sender.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Public Class frmFilter
    Inherits System.Windows.Forms.Form

#Region "Initialize Filter Grid Layout"
    ''' <summary>
    ''' Lays out the manager grid. The bound data must carry columns keyed EmployeeID, EmpFName,
    ''' EmpLName, EmpTitle, EmpDepartment, Status and IsSub, because each one is looked up by key.
    ''' Unlike the employee grid below, IsSub stays visible whatever form opened the filter.
    ''' </summary>
    Private Sub ManagerUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ManagerUltraGrid.InitializeLayout

        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand
        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns("EmployeeID").Header.Caption = "ID"
        grdLayout.Columns("EmpFName").Header.Caption = "First Name"
        grdLayout.Columns("EmpLName").Header.Caption = "Last Name"
        grdLayout.Columns("EmpTitle").Header.Caption = "Title"
        grdLayout.Columns("EmpDepartment").Header.Caption = "Department"
        grdLayout.Columns("Status").Header.Caption = "Status"
        ' The caption is built at run time from element 0 of gs_Vendor_CusLabels, so changing that
        ' label changes this heading. The array must have at least that one element or the index
        ' fails.
        grdLayout.Columns("IsSub").Header.Caption = "Is" & gs_Vendor_CusLabels(0)
        ' Shows IsSub values as check boxes. The NoEdit loop that follows means they can be seen
        ' but not toggled.
        grdLayout.Columns("IsSub").Style = ColumnStyle.CheckBox

        ' Runs after the captions, so it also covers every column not renamed above. No cell in
        ' this grid can be entered or edited.
        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i

        ' Extended selection lets the user select several rows at once with Ctrl or Shift rather
        ' than just one.
        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing

        ' The shared layout and colour helpers run after the band-specific settings. Every handler
        ' in this file calls them in this same order.
        gp_SetGridlayout(e, False)
        ' sender is typed Object, so DisplayLayout is reached through late binding, which compiles
        ' only because Option Strict is Off. A sender that is not an UltraGrid would fail here at
        ' run time.
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        ' The second argument is False for the person, project and group grids and True for the
        ' single-column grids further down. The other five arguments are the same in every
        ' handler.
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)


    End Sub

    ''' <summary>
    ''' Uses the same keyed columns and captions as the manager grid, with Status captioned last.
    ''' The only extra rule is that IsSub is hidden when frmEmp opened the filter.
    ''' </summary>
    Private Sub EmployeeUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles EmployeeUltraGrid.InitializeLayout

        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand
        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns("EmployeeID").Header.Caption = "ID"
        grdLayout.Columns("EmpFName").Header.Caption = "First Name"
        grdLayout.Columns("EmpLName").Header.Caption = "Last Name"
        grdLayout.Columns("EmpTitle").Header.Caption = "Title"
        grdLayout.Columns("EmpDepartment").Header.Caption = "Department"
        grdLayout.Columns("IsSub").Header.Caption = "Is" & gs_Vendor_CusLabels(0)
        grdLayout.Columns("IsSub").Style = ColumnStyle.CheckBox
        grdLayout.Columns("Status").Header.Caption = "Status"

        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i
        ' The check runs only while the layout is initialised, so a later change to _strCallerForm
        ' takes effect only if the layout is initialised again. Any value other than frmEmp leaves
        ' IsSub visible.
        If _strCallerForm = "frmEmp" Then
            grdLayout.Columns("IsSub").Hidden = True
        End If

        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing

        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Project grid: it needs ProjectID, ProjectName, ProjectConType and ProjectStatus by key and
    ''' has no columns that depend on the caller.
    ''' </summary>
    Private Sub ProjectUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ProjectUltraGrid.InitializeLayout

        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand
        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns("ProjectID").Header.Caption = "ID"
        grdLayout.Columns("ProjectName").Header.Caption = "Name"
        grdLayout.Columns("ProjectConType").Header.Caption = "Contract Type"
        grdLayout.Columns("ProjectStatus").Header.Caption = "Status"

        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i

        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing

        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

    ''' <summary>
    ''' One handler serves the client, project and vendor group grids, so any change here affects
    ''' all three. Captions are assigned by position, so whatever the first two columns of each
    ''' source are, they are titled ID and Description. A source with fewer than two columns would
    ''' fail at Columns(1).
    ''' </summary>
    Private Sub ClientGroupUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ClientGroupUltraGrid.InitializeLayout, _
        ProjectGroupUltraGrid.InitializeLayout, _
        VendorGroupUltraGrid.InitializeLayout
        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand
        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns(0).Header.Caption = "ID"
        grdLayout.Columns(1).Header.Caption = "Description"

        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i


        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing

        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Positions 0 and 1 get ID and Description, as in the other group grids. The keyed
    ''' IsVendorGroup flag gets a check box and a caption built from the first vendor label; for
    ''' example, a label of Vendor gives IsVendor Group.
    ''' </summary>
    Private Sub EmployeeGroupUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles EmployeeGroupUltraGrid.InitializeLayout
        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand
        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns(0).Header.Caption = "ID"
        grdLayout.Columns(1).Header.Caption = "Description"
        grdLayout.Columns("IsVendorGroup").Header.Caption = "Is" & gs_Vendor_CusLabels(0) & " Group"
        grdLayout.Columns("IsVendorGroup").Style = ColumnStyle.CheckBox

        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i
        ' Hides the vendor-group flag when frmEmp opened the filter, matching the IsSub rule in
        ' the employee grid.
        If _strCallerForm = "frmEmp" Then
            grdLayout.Columns("IsVendorGroup").Hidden = True
        End If

        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing

        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' This grid and the status, contract, department, state, zip and city grids below each set a
    ''' single caption. All of them pass True as the second colour-scheme argument.
    ''' </summary>
    Private Sub TitleUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles TitleUltraGrid.InitializeLayout

        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand
        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns("EmpTitle").Header.Caption = "Title"

        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i

        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing

        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        ' True here, instead of the False used by the grids above, is the only difference in the
        ' helper calls.
        gp_SetColorScheme(sender, True, False, True, True, 10, 0)

    End Sub

    ''' <summary>
    ''' The caption is set on position 0, so it applies to whatever column comes first in the status
    ''' source.
    ''' </summary>
    Private Sub StatusUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles StatusUltraGrid.InitializeLayout

        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand
        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns(0).Header.Caption = "Status"

        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i

        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing

        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetColorScheme(sender, True, False, True, True, 10, 0)

    End Sub

    ''' <summary>
    ''' Same single-column pattern as the status grid. The first column of the contract source is
    ''' titled Contract.
    ''' </summary>
    Private Sub ContractUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ContractUltraGrid.InitializeLayout

        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand
        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns(0).Header.Caption = "Contract"

        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i

        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing
        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetColorScheme(sender, True, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Uses the same EmpDepartment key as the employee grids and gives it the same Department
    ''' caption, so the two grids read alike.
    ''' </summary>
    Private Sub DepartmentUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles DepartmentUltraGrid.InitializeLayout

        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand
        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns("EmpDepartment").Header.Caption = "Department"

        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i

        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing

        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetColorScheme(sender, True, False, True, True, 10, 0)

    End Sub

    ''' <summary>
    ''' The state column's caption depends on which form opened the filter, because each form has
    ''' its own custom label set for the state field.
    ''' </summary>
    Private Sub StateUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles StateUltraGrid.InitializeLayout

        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand
        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)

        ' Each branch uses the caller's custom label when it is non-empty and otherwise falls back
        ' to State. For example, gs_Client_CusLabels(6) = Province gives Province, and an empty
        ' string gives State. A caller value not listed here leaves the header unchanged.
        Select Case _strCallerForm
            Case "frmEmp"
                ' IIf evaluates both result expressions and returns Object, which is converted to
                ' the caption string under Option Strict Off. The label element must not be
                ' Nothing, because its Length is read in the condition.
                grdLayout.Columns(0).Header.Caption = IIf(gs_Employee_CusLabels(10).Length = 0, "State", gs_Employee_CusLabels(10))
            Case "frmVendor"
                grdLayout.Columns(0).Header.Caption = IIf(gs_Vendor_CusLabels(8).Length = 0, "State", gs_Vendor_CusLabels(8))
            ' frmClient and frmDocManagement share the client label set, so both see the same
            ' state heading.
            Case "frmClient", "frmDocManagement"
                grdLayout.Columns(0).Header.Caption = IIf(gs_Client_CusLabels(6).Length = 0, "State", gs_Client_CusLabels(6))
        End Select


        ' The read-only and selection settings come after the caption switch, so every caller gets
        ' them, including callers that match no case.
        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i
        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '------------------------------------------------------------------- 

        grdLayout = Nothing

        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetColorScheme(sender, True, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' The zip column is looked up by the ClientZip key whatever form opened the filter. The source
    ''' must therefore expose that key even when an employee or vendor form is the caller.
    ''' </summary>
    Private Sub ZipUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ZipUltraGrid.InitializeLayout
        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand

        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns("ClientZip").Header.Caption = "Zip"
        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i
        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing

        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        gp_SetColorScheme(sender, True, False, True, True, 10, 0)

    End Sub

    ''' <summary>
    ''' The city grid mirrors the zip grid and needs a ClientCity column by key for every caller.
    ''' </summary>
    Private Sub CityUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles CityUltraGrid.InitializeLayout
        Dim i As Integer
        Dim grdLayout As Infragistics.Win.UltraWinGrid.UltraGridBand

        '-------------------------------------------------------------------
        ' CREATE GRID LAYOUT OBJECT
        '-------------------------------------------------------------------
        grdLayout = e.Layout.Bands(0)
        grdLayout.Columns("ClientCity").Header.Caption = "City"

        For i = 0 To grdLayout.Columns.Count - 1
            grdLayout.Columns(i).CellActivation = Activation.NoEdit
        Next i

        grdLayout.Override.SelectTypeRow = SelectType.Extended

        '-------------------------------------------------------------------
        ' DESTROY OBJECTS
        '-------------------------------------------------------------------       
        grdLayout = Nothing

        gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        ' As with the other single-column lists, True is passed as the second colour-scheme
        ' argument, and the active row is bolded just before this call.
        gp_SetColorScheme(sender, True, False, True, True, 10, 0)

    End Sub
#End Region

End Class
