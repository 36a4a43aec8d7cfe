<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents gbDBMS As System.Windows.Forms.GroupBox
    Friend WithEvents optMSDE As System.Windows.Forms.RadioButton
    Friend WithEvents optSQL As System.Windows.Forms.RadioButton
    Friend WithEvents optAccess As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optNew As System.Windows.Forms.RadioButton
    Friend WithEvents optOpen As System.Windows.Forms.RadioButton
    Friend WithEvents optSample As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbSampleCompany As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptionDlg))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.gbDBMS = New System.Windows.Forms.GroupBox
        Me.optMSDE = New System.Windows.Forms.RadioButton
        Me.optSQL = New System.Windows.Forms.RadioButton
        Me.optAccess = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.optNew = New System.Windows.Forms.RadioButton
        Me.optOpen = New System.Windows.Forms.RadioButton
        Me.optSample = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbSampleCompany = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.gbDBMS.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbSampleCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(291, 285)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(85, 32)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.Location = New System.Drawing.Point(380, 285)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(85, 32)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHelp.Location = New System.Drawing.Point(202, 285)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(85, 32)
        Me.cmdHelp.TabIndex = 9
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'gbDBMS
        '
        Me.gbDBMS.BackColor = System.Drawing.Color.Transparent
        Me.gbDBMS.Controls.Add(Me.optMSDE)
        Me.gbDBMS.Controls.Add(Me.optSQL)
        Me.gbDBMS.Controls.Add(Me.optAccess)
        Me.gbDBMS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(29, Byte), Integer))
        Me.gbDBMS.Location = New System.Drawing.Point(53, 221)
        Me.gbDBMS.Name = "gbDBMS"
        Me.gbDBMS.Size = New System.Drawing.Size(400, 52)
        Me.gbDBMS.TabIndex = 2
        Me.gbDBMS.TabStop = False
        Me.gbDBMS.Text = "  Use"
        '
        'optMSDE
        '
        Me.optMSDE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMSDE.Location = New System.Drawing.Point(185, 22)
        Me.optMSDE.Name = "optMSDE"
        Me.optMSDE.Size = New System.Drawing.Size(72, 16)
        Me.optMSDE.TabIndex = 7
        Me.optMSDE.TabStop = True
        Me.optMSDE.Text = "MS&DE"
        '
        'optSQL
        '
        Me.optSQL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSQL.Location = New System.Drawing.Point(273, 22)
        Me.optSQL.Name = "optSQL"
        Me.optSQL.Size = New System.Drawing.Size(64, 16)
        Me.optSQL.TabIndex = 5
        Me.optSQL.TabStop = True
        Me.optSQL.Text = "&SQL"
        '
        'optAccess
        '
        Me.optAccess.Checked = True
        Me.optAccess.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAccess.Location = New System.Drawing.Point(97, 22)
        Me.optAccess.Name = "optAccess"
        Me.optAccess.Size = New System.Drawing.Size(80, 16)
        Me.optAccess.TabIndex = 4
        Me.optAccess.TabStop = True
        Me.optAccess.Text = "S&tandard"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.optNew)
        Me.GroupBox1.Controls.Add(Me.optOpen)
        Me.GroupBox1.Controls.Add(Me.optSample)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbSampleCompany)
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GroupBox1.Location = New System.Drawing.Point(53, 65)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(399, 150)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackgroundImage = CType(resources.GetObject("Panel3.BackgroundImage"), System.Drawing.Image)
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel3.Location = New System.Drawing.Point(36, 24)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(24, 24)
        Me.Panel3.TabIndex = 4
        '
        'optNew
        '
        Me.optNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNew.ForeColor = System.Drawing.Color.Black
        Me.optNew.Location = New System.Drawing.Point(75, 57)
        Me.optNew.Name = "optNew"
        Me.optNew.Size = New System.Drawing.Size(290, 20)
        Me.optNew.TabIndex = 2
        Me.optNew.TabStop = True
        Me.optNew.Text = "Create a Ne&w BillQuick Company File"
        '
        'optOpen
        '
        Me.optOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOpen.ForeColor = System.Drawing.Color.Black
        Me.optOpen.Location = New System.Drawing.Point(75, 26)
        Me.optOpen.Name = "optOpen"
        Me.optOpen.Size = New System.Drawing.Size(290, 20)
        Me.optOpen.TabIndex = 3
        Me.optOpen.TabStop = True
        Me.optOpen.Text = "Open an &Existing BillQuick Company File"
        Me.optOpen.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optSample
        '
        Me.optSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSample.ForeColor = System.Drawing.Color.Black
        Me.optSample.Location = New System.Drawing.Point(75, 88)
        Me.optSample.Name = "optSample"
        Me.optSample.Size = New System.Drawing.Size(290, 20)
        Me.optSample.TabIndex = 0
        Me.optSample.TabStop = True
        Me.optSample.Text = "Open a &Sample BillQuick Company File"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(41, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Business Type:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSampleCompany
        '
        Appearance1.BackColor = System.Drawing.Color.Azure
        Appearance1.BackColor2 = System.Drawing.Color.White
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        Appearance1.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmbSampleCompany.Appearance = Appearance1
        Me.cmbSampleCompany.BackColor = System.Drawing.Color.Azure
        Appearance2.BackColor = System.Drawing.Color.Snow
        Appearance2.BackColor2 = System.Drawing.Color.DarkOrange
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.cmbSampleCompany.ButtonAppearance = Appearance2
        Me.cmbSampleCompany.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cmbSampleCompany.Enabled = False
        Me.cmbSampleCompany.HasMRUList = True
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        Me.cmbSampleCompany.ItemAppearance = Appearance3
        ValueListItem1.DataValue = "Service"
        ValueListItem1.DisplayText = "Service"
        ValueListItem2.DataValue = "Architectural"
        ValueListItem2.DisplayText = "Architectural"
        ValueListItem3.DataValue = "Accounting"
        ValueListItem3.DisplayText = "Accounting"
        ValueListItem4.DataValue = "Consulting"
        ValueListItem4.DisplayText = "Consulting"
        ValueListItem5.DataValue = "Engineering"
        ValueListItem5.DisplayText = "Engineering"
        ValueListItem6.DataValue = "Legal"
        ValueListItem6.DisplayText = "Legal"
        Me.cmbSampleCompany.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5, ValueListItem6})
        Me.cmbSampleCompany.Location = New System.Drawing.Point(131, 119)
        Me.cmbSampleCompany.Name = "cmbSampleCompany"
        Me.cmbSampleCompany.Size = New System.Drawing.Size(202, 19)
        Me.cmbSampleCompany.TabIndex = 1
        Me.cmbSampleCompany.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.cmbSampleCompany.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel5
        '
        Me.Panel5.BackgroundImage = CType(resources.GetObject("Panel5.BackgroundImage"), System.Drawing.Image)
        Me.Panel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel5.Location = New System.Drawing.Point(36, 86)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(24, 24)
        Me.Panel5.TabIndex = 6
        '
        'Panel4
        '
        Me.Panel4.BackgroundImage = CType(resources.GetObject("Panel4.BackgroundImage"), System.Drawing.Image)
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel4.Location = New System.Drawing.Point(36, 55)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(24, 24)
        Me.Panel4.TabIndex = 5
        '
        'frmOptionDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Gray
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(502, 333)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.gbDBMS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "frmOptionDlg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BillQuick 2008"
        Me.TransparencyKey = System.Drawing.Color.Gray
        Me.gbDBMS.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cmbSampleCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
