' Declares the designer half of the filter form: its Dispose override, its controls, and the
' private state the other half of the class uses. The controls are declared Friend WithEvents and
' fall into Vendor, Employee, Client and Project sets. Within each set, a criterion is usually a
' CheckBox, a TextBox and a Button sharing one name stem, and there are UltraGrid, Panel and
' tab-page fields beside them. The private region holds a help id, a refresh timestamp and flag, a
' cancel string, and one MemoryStream per named grid.
Imports System.IO
Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinStatusBar


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFilter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from finalization, and managed components must
        ' not be touched then. components stays Nothing when the designer registered nothing that
        ' needs a container, and AndAlso keeps Dispose from being called on Nothing.
        If disposing AndAlso components IsNot Nothing Then
            ' Releases every component added to the container in one call, so none of them has to
            ' be disposed one by one.
            components.Dispose()
        End If
        ' Runs on both branches, so the form's window handle and child controls are released even
        ' when components is Nothing or disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the other half of the class bind with Handles clauses. Assigning
    ''' a new control to one of these fields moves those handlers onto the new control.
    ''' </summary>
    Friend WithEvents VendorStateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents VendorStateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VendorVendorGroupCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The numbered UltraTabPageControl fields are Infragistics tab pages; controls placed on a
    ''' page are its children and show only while that page is selected.
    ''' </summary>
    Friend WithEvents UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents EmployeeToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EmployeeFromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents EmployeeBQUserCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EmployeeDateHiredCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' Employee criteria pair a Button with a CheckBox and TextBox of the same stem, for example
    ''' EmployeeTitleButton, EmployeeTitleCheckBox and EmployeeTitleTextBox. Renaming one of them
    ''' breaks any Handles clause that names it.
    ''' </summary>
    Friend WithEvents EmployeeEmployeeButton As System.Windows.Forms.Button
    Friend WithEvents EmployeeEmployeeGroupButton As System.Windows.Forms.Button
    Friend WithEvents EmployeeTitleButton As System.Windows.Forms.Button
    Friend WithEvents EmployeeDepartmentButton As System.Windows.Forms.Button
    Friend WithEvents EmployeeStateButton As System.Windows.Forms.Button
    Friend WithEvents EmployeeDepartmentCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EmployeeTitleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EmployeeEmployeeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EmployeeEmployeeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmployeeEmployeeGroupTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmployeeTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmployeeDepartmentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmployeeStateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmployeeStateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EmployeeEmployeeGroupCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Infragistics UltraGrid fields; their column layouts can be saved to and loaded from streams,
    ''' which the MemoryStream fields below are typed to hold.
    ''' </summary>
    Friend WithEvents ZipUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents CityUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ClientToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ClientFromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ClientSinceCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    ''' <summary>
    ''' Client criteria follow the same stem pattern as the employee ones, with Client, ClientGroup,
    ''' City, State and Zip sets.
    ''' </summary>
    Friend WithEvents ClientClientButton As System.Windows.Forms.Button
    Friend WithEvents ClientClientGroupButton As System.Windows.Forms.Button
    Friend WithEvents ClientCityButton As System.Windows.Forms.Button
    Friend WithEvents ClientStateButton As System.Windows.Forms.Button
    Friend WithEvents ClientZipButton As System.Windows.Forms.Button
    Friend WithEvents ClientStateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ClientCityCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ClientClientCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ClientClientTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClientClientGroupTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClientCityTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClientStateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClientZipTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClientZipCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ClientClientGroupCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents UltraTabPageControl9 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' Project criteria use six stems: Project, ProjectGroup, Client, Manager, Contract and Status,
    ''' each with a Button and TextBox and mostly a CheckBox.
    ''' </summary>
    Friend WithEvents ProjectProjectButton As System.Windows.Forms.Button
    Friend WithEvents ProjectProjectGroupButton As System.Windows.Forms.Button
    Friend WithEvents ProjectClientButton As System.Windows.Forms.Button
    Friend WithEvents ProjectManagerButton As System.Windows.Forms.Button
    Friend WithEvents ProjectContractButton As System.Windows.Forms.Button
    Friend WithEvents ProjectStatusButton As System.Windows.Forms.Button
    Friend WithEvents ProjectManagerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ProjectClientCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ProjectProjectCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ProjectProjectTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProjectProjectGroupTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProjectClientTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProjectManagerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProjectContractTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProjectStatusTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProjectContractCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ProjectStatusCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ProjectProjectGroupCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EmployeeGroupUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents VendorUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents VendorGroupUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ContractUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents StatusUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' An ImageList holds images that controls reference by index or key, so reordering its images
    ''' changes what those controls show.
    ''' </summary>
    Friend WithEvents FilterImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The panels group controls so a whole set can be shown, hidden or enabled through one
    ''' container.
    ''' </summary>
    Friend WithEvents VendorPanel As System.Windows.Forms.Panel
    Friend WithEvents EmpPanel As System.Windows.Forms.Panel
    Friend WithEvents ClientDocPanel As System.Windows.Forms.Panel
    Friend WithEvents ProjectPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Project and Client each have their own ShowVendor checkbox, so their two states are
    ''' independent.
    ''' </summary>
    Friend WithEvents ProjectShowVendorCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ClientShowVendorCheckBox As System.Windows.Forms.CheckBox

    'This form enables the user to filter the information that will be shown in other forms of the program

#Region " Global variable and functions for teacking usage"
    ''' <summary>
    ''' Holds a help identifier as text; it starts as Nothing until assigned.
    ''' </summary>
    Private _strFilterHelpID As String
    ' Date Time stamp when the form has been refreshed.
    Private _DateTimeLastRefreshed As Date
    ''' <summary>
    ''' A Boolean field defaults to False, so a refresh flag reads as not requested until code sets
    ''' it.
    ''' </summary>
    Private _blnRefreshData As Boolean
    ''' <summary>
    ''' Starts as Nothing, not an empty string; any comparison against it has to allow for that.
    ''' </summary>
    Private _strCancelChanges As String
    ''' <summary>
    ''' Nine MemoryStream fields, one per grid name, all Nothing until assigned. A stream used to
    ''' reload a layout must be rewound to position zero before it is read again.
    ''' </summary>
    Private oldLayoutStreamClientUltraGrid As MemoryStream
    Private oldLayoutStreamManagerUltraGrid As MemoryStream
    Private oldLayoutStreamEmployeeUltraGrid As MemoryStream
    Private oldLayoutStreamEmployeeGroupUltraGrid As MemoryStream
    Private oldLayoutStreamVendorUltraGrid As MemoryStream
    Private oldLayoutStreamVendorGroupUltraGrid As MemoryStream
    Private oldLayoutStreamProjectUltraGrid As MemoryStream
    Private oldLayoutStreamClientGroupUltraGrid As MemoryStream
    Private oldLayoutStreamProjectGroupUltraGrid As MemoryStream


#End Region


End Class
