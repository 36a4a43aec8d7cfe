Partial Class frmBRChange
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

    Friend WithEvents chkInvNum As System.Windows.Forms.CheckBox
    Friend WithEvents txtInvNum As System.Windows.Forms.TextBox
    Friend WithEvents chkInvDate As System.Windows.Forms.CheckBox
    Friend WithEvents dtInvDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents chkPercent As System.Windows.Forms.CheckBox
    Friend WithEvents txtPercent As System.Windows.Forms.TextBox
    Friend WithEvents chkMemo As System.Windows.Forms.CheckBox
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents chkMemo2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtMemo2 As System.Windows.Forms.TextBox
    Friend WithEvents chkJValue As System.Windows.Forms.CheckBox
    Friend WithEvents txtJValue As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkInvNum = New System.Windows.Forms.CheckBox()
        Me.txtInvNum = New System.Windows.Forms.TextBox()
        Me.chkInvDate = New System.Windows.Forms.CheckBox()
        Me.dtInvDate = New System.Windows.Forms.DateTimePicker()
        Me.chkDiscount = New System.Windows.Forms.CheckBox()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.chkPercent = New System.Windows.Forms.CheckBox()
        Me.txtPercent = New System.Windows.Forms.TextBox()
        Me.chkMemo = New System.Windows.Forms.CheckBox()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.chkMemo2 = New System.Windows.Forms.CheckBox()
        Me.txtMemo2 = New System.Windows.Forms.TextBox()
        Me.chkJValue = New System.Windows.Forms.CheckBox()
        Me.txtJValue = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'The boxes: each check box chooses whether its value is applied to the selected rows.
        '
        Dim laChecks() As System.Windows.Forms.CheckBox = {Me.chkInvNum, Me.chkInvDate, Me.chkDiscount, Me.chkPercent, Me.chkMemo, Me.chkMemo2, Me.chkJValue}
        Dim laValues() As System.Windows.Forms.Control = {Me.txtInvNum, Me.dtInvDate, Me.txtDiscount, Me.txtPercent, Me.txtMemo, Me.txtMemo2, Me.txtJValue}
        Dim laCaptions() As String = {"Invoice #", "Invoice Date", "Discount", "% Complete", "Memo", "Memo 2", "Joint Group"}
        For i As Integer = 0 To laChecks.Length - 1
            laChecks(i).Text = laCaptions(i)
            laChecks(i).SetBounds(12, 12 + i * 28, 110, 20)
            laValues(i).SetBounds(125, 11 + i * 28, 230, 20)
            laChecks(i).TabIndex = i * 2
            laValues(i).TabIndex = i * 2 + 1
            Me.Controls.Add(laChecks(i))
            Me.Controls.Add(laValues(i))
        Next
        Me.chkInvNum.Name = "chkInvNum"
        Me.txtInvNum.Name = "txtInvNum"
        Me.dtInvDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'cmdOK
        '
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.SetBounds(190, 212, 80, 25)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 20
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.SetBounds(275, 212, 80, 25)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 21
        '
        'frmBRChange
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(370, 248)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmBRChange"
        Me.Text = "Change Selected Rows"
        Me.ResumeLayout(False)
    End Sub
End Class
