Partial Class frmACImport
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblCodes As System.Windows.Forms.Label
    Friend WithEvents lstCodes As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblCodes = New System.Windows.Forms.Label()
        Me.lstCodes = New System.Windows.Forms.CheckedListBox()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblCodes.Location = New System.Drawing.Point(8, 8)
        Me.lblCodes.Size = New System.Drawing.Size(420, 20)
        Me.lblCodes.Text = "Tick the activity codes to import:"
        Me.lstCodes.Location = New System.Drawing.Point(8, 30)
        Me.lstCodes.Size = New System.Drawing.Size(420, 300)
        Me.lstCodes.CheckOnClick = True
        Me.lstCodes.Name = "lstCodes"
        Me.chkSelectAll.Location = New System.Drawing.Point(8, 338)
        Me.chkSelectAll.Text = "Select &All"
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(262, 336)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(80, 26)
        Me.cmdImport.Text = "&Import"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(348, 336)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 26)
        Me.cmdClose.Text = "&Close"
        '
        'frmACImport
        '
        Me.ClientSize = New System.Drawing.Size(436, 372)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCodes, Me.lstCodes, Me.chkSelectAll, Me.cmdImport, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmACImport"
        Me.Text = "Import Activity Codes"
        Me.ResumeLayout(False)
    End Sub
End Class
