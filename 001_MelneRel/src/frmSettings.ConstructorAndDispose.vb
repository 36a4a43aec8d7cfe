#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Data
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Object
Imports Microsoft.Win32
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Interop.Outlook

#End Region

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Dim dsActivity As New DataSet

#Region " Declares "
    ''' <summary>
    ''' Shared, so every instance of this form reads and writes the same value, and a change
    ''' outlives the form that made it.
    ''' </summary>
    Private Shared fbAllowRead As Boolean = True
#End Region
#Region " Windows Form Designer generated code "


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Settings are loaded inside the constructor, so the work is done before the caller can show
    ''' the form and before any Load event fires.
    ''' </summary>
    Public Sub New()
        ' Cursor.Current only affects the cursor while this thread is busy. Windows puts it back
        ' once messages are processed again, so the wait cursor covers just the synchronous work
        ' below.
        MyBase.New()

        ' fp_FormLoad has to stay after InitializeComponent. Until that call the control fields
        ' are Nothing. An exception from either call leaves New, so no form is returned and the
        ' reset below is skipped.
        Cursor.Current = Cursors.WaitCursor

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        fp_FormLoad()

        Cursor.Current = Cursors.Default
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call. On the finalizer path, other managed
        ' objects may already be collected and must not be touched.
        If disposing Then
            ' components stays Nothing when the designer created no non-control components, so the
            ' check is required.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call has to run on both paths. It destroys the window handle and disposes the
        ' child controls in Controls.
        MyBase.Dispose(disposing)
    End Sub

#End Region

#End Region

End Class
