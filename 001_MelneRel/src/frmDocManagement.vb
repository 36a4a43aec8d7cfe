' Declares the state of a Windows Forms window built from a tree, a grid, tabs and toolbars:
' current tree nodes and grid row, mail data tables, client and project filter strings, and
' permission flags. Three permission flags are Shared, so they hold one value for every instance,
' while all other fields are per form. Dispose frees the component container before the base form
' cleans up.
#Region " Imports "

Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.Win.C1Spell
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports Microsoft.Office.Interop
Imports ExplorerLib

#End Region


Partial Public Class frmDocManagement
    Inherits System.Windows.Forms.Form

#Region " Variables and Definitions "

    Dim ParentNode As UltraTreeNode
    Dim ParentNode1 As UltraTreeNode
    Dim ParentNode2 As UltraTreeNode
    Dim rowsSelected As UltraGridRow
    Dim strFlushPath As String
    Dim blnJustRenamed As Boolean

    Dim NewFileListTypes As Array
    Dim blnMailChecked As Boolean
    Dim testTime As Date
    Dim BackList As ArrayList
    Dim g_item As CShItem
    Dim flvblnNotFound As Boolean
    Dim strEmptyDirPath As String
    Dim strOldItem As String
    Private WithEvents MenuItem8 As MenuItem
    Dim oldLayoutStreamgridDoc As System.IO.MemoryStream
    Dim MailTable As DataTable
    Dim MailTableFiltered As DataTable
    Dim MailTableO As DataTable
    Dim MailTableFilteredO As DataTable
    ''' <summary>
    ''' Only this DataSet is created with the form; the DataTable fields start as Nothing until code
    ''' assigns them.
    ''' </summary>
    Dim dsClient As New DataSet

    Dim isLoading As Boolean

    '
    ' Filter Change Flags
    '
    Dim f_dtClientFilter As DataTable
    Dim fbFilterSelInProgress As Boolean
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new table moves any Handles-bound event
    ''' handlers from the old table to the new one.
    ''' </summary>
    Dim WithEvents f_TableClient As DataTable
    Dim ClientCrcyMgr As CurrencyManager
    Dim fb_NoClients As Boolean

    Dim fi_FormActive As Short
    Dim fs_FilterString As String
    Dim fs_WhereClause As String
    Dim fi_ComboChange As Short

    '
    ' Filters of the Client View
    '
    Dim fs_ClientName As String
    Dim fs_ClientID As String
    Dim fs_ClientCompany As String
    Dim fs_ProjectID As String
    Dim fs_ProjectCode As String
    Dim fs_ProjectName As String
    Dim fs_ProjectManager As String

    ''' <summary>
    ''' Has no initializer, so reading starts as False until it is set from outside the form.
    ''' </summary>
    Public fbAllowRead As Boolean

    ''' <summary>
    ''' Shared and initialised to True, so setting any of these flags on one form changes it for
    ''' every open or later form.
    ''' </summary>
    Private Shared fbAllowCreate As Boolean = True
    Private Shared fbAllowOpenFiles As Boolean = True
    Private Shared fbAllowEmails As Boolean = True

    Dim blnIsPaste As Boolean
    Dim strSourceForCopyPath As String

    Friend WithEvents TBContext As UltraToolbarsManager
    Dim blnIsFolder As Boolean
    Dim fb_SkipEmployeeControl As Boolean

#End Region

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the call when no container was created, which would otherwise throw a
        ' NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents gridDoc As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents TabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox

#End Region

End Class
