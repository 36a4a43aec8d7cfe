' Builds the preferences form under a wait cursor, setting a loading flag, creating controls,
' running fp_FormLoad, then marking completion; Dispose releases designer components.
Partial Public Class frmPrefrences
    Inherits System.Windows.Forms.Form

    Private Shared fbAllowRead As Boolean = True

    Public Sub New()
        Me.fb_FormLoading = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        Me.InitializeComponent()

        ' Called after InitializeComponent, so designer-created controls already exist.
        Me.fp_FormLoad()
        Me.blnFormLoadComplete = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The check skips disposal when components was never created.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
