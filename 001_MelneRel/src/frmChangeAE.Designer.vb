<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeAE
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApply")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApply")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangeAE))
        Me.pnlChange = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkExpAccID = New System.Windows.Forms.CheckBox
        Me.chkIncAccID = New System.Windows.Forms.CheckBox
        Me.ChkInactive1 = New System.Windows.Forms.CheckBox
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.cmbChangeIncAccID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbChangeExpAccID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkRemb = New System.Windows.Forms.CheckBox
        Me.txtTax2 = New System.Windows.Forms.TextBox
        Me.txtTax3 = New System.Windows.Forms.TextBox
        Me.chkTx3 = New System.Windows.Forms.CheckBox
        Me.chktx2 = New System.Windows.Forms.CheckBox
        Me.txtTax1 = New System.Windows.Forms.TextBox
        Me.chkTx1 = New System.Windows.Forms.CheckBox
        Me.chkReimb = New System.Windows.Forms.CheckBox
        Me.txtCost = New System.Windows.Forms.TextBox
        Me.chkCost = New System.Windows.Forms.CheckBox
        Me.txtMU = New System.Windows.Forms.TextBox
        Me.chkMU = New System.Windows.Forms.CheckBox
        Me.chkBillable2 = New System.Windows.Forms.CheckBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.chkDescription = New System.Windows.Forms.CheckBox
        Me.chkBillable3 = New System.Windows.Forms.CheckBox
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkExpAccIDActivity = New System.Windows.Forms.CheckBox
        Me.chkIncAccIDActivity = New System.Windows.Forms.CheckBox
        Me.chkInactive3 = New System.Windows.Forms.CheckBox
        Me.cmbChangeACTIncAccID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkInactive2 = New System.Windows.Forms.CheckBox
        Me.cmbChangeACTExpAccID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.txTax3 = New System.Windows.Forms.TextBox
        Me.Txtax2 = New System.Windows.Forms.TextBox
        Me.txtMinHrs = New System.Windows.Forms.TextBox
        Me.chkMinHrs2 = New System.Windows.Forms.CheckBox
        Me.txtCostRate = New System.Windows.Forms.TextBox
        Me.txtBillRate = New System.Windows.Forms.TextBox
        Me.chkBillrate2 = New System.Windows.Forms.CheckBox
        Me.chkBill = New System.Windows.Forms.CheckBox
        Me.ChkAcDescription = New System.Windows.Forms.CheckBox
        Me.txTAx1 = New System.Windows.Forms.TextBox
        Me.cHkTax1 = New System.Windows.Forms.CheckBox
        Me.chkTax2 = New System.Windows.Forms.CheckBox
        Me.ChkTax3 = New System.Windows.Forms.CheckBox
        Me.chkBill1 = New System.Windows.Forms.CheckBox
        Me.chkCostRate2 = New System.Windows.Forms.CheckBox
        Me.TPChange = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmChangeAE_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmChangeAE_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmChangeAE_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmChangeAE_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmChangeAE_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnlChange.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbChangeIncAccID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbChangeExpAccID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.cmbChangeACTIncAccID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbChangeACTExpAccID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmChangeAE_Fill_Panel.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlChange
        '
        Me.pnlChange.BackColor = System.Drawing.Color.Transparent
        Me.pnlChange.Controls.Add(Me.GroupBox1)
        Me.pnlChange.Location = New System.Drawing.Point(2, 0)
        Me.pnlChange.Name = "pnlChange"
        Me.pnlChange.Size = New System.Drawing.Size(534, 194)
        Me.pnlChange.TabIndex = 20
        Me.pnlChange.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.chkExpAccID)
        Me.GroupBox1.Controls.Add(Me.chkIncAccID)
        Me.GroupBox1.Controls.Add(Me.ChkInactive1)
        Me.GroupBox1.Controls.Add(Me.chkInactive)
        Me.GroupBox1.Controls.Add(Me.cmbChangeIncAccID)
        Me.GroupBox1.Controls.Add(Me.cmbChangeExpAccID)
        Me.GroupBox1.Controls.Add(Me.chkRemb)
        Me.GroupBox1.Controls.Add(Me.txtTax2)
        Me.GroupBox1.Controls.Add(Me.txtTax3)
        Me.GroupBox1.Controls.Add(Me.chkTx3)
        Me.GroupBox1.Controls.Add(Me.chktx2)
        Me.GroupBox1.Controls.Add(Me.txtTax1)
        Me.GroupBox1.Controls.Add(Me.chkTx1)
        Me.GroupBox1.Controls.Add(Me.chkReimb)
        Me.GroupBox1.Controls.Add(Me.txtCost)
        Me.GroupBox1.Controls.Add(Me.chkCost)
        Me.GroupBox1.Controls.Add(Me.txtMU)
        Me.GroupBox1.Controls.Add(Me.chkMU)
        Me.GroupBox1.Controls.Add(Me.chkBillable2)
        Me.GroupBox1.Controls.Add(Me.txtDescription)
        Me.GroupBox1.Controls.Add(Me.chkDescription)
        Me.GroupBox1.Controls.Add(Me.chkBillable3)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(532, 191)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Change Expenses:"
        '
        'chkExpAccID
        '
        Me.chkExpAccID.AutoSize = True
        Me.chkExpAccID.BackColor = System.Drawing.Color.Transparent
        Me.chkExpAccID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExpAccID.ForeColor = System.Drawing.Color.Black
        Me.chkExpAccID.Location = New System.Drawing.Point(226, 55)
        Me.chkExpAccID.Name = "chkExpAccID"
        Me.chkExpAccID.Size = New System.Drawing.Size(119, 17)
        Me.chkExpAccID.TabIndex = 27
        Me.chkExpAccID.Text = "Expense Account ="
        Me.chkExpAccID.UseVisualStyleBackColor = False
        '
        'chkIncAccID
        '
        Me.chkIncAccID.AutoSize = True
        Me.chkIncAccID.BackColor = System.Drawing.Color.Transparent
        Me.chkIncAccID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncAccID.ForeColor = System.Drawing.Color.Black
        Me.chkIncAccID.Location = New System.Drawing.Point(226, 25)
        Me.chkIncAccID.Name = "chkIncAccID"
        Me.chkIncAccID.Size = New System.Drawing.Size(116, 17)
        Me.chkIncAccID.TabIndex = 26
        Me.chkIncAccID.Text = "Income Account  ="
        Me.chkIncAccID.UseVisualStyleBackColor = False
        '
        'ChkInactive1
        '
        Me.ChkInactive1.Location = New System.Drawing.Point(337, 163)
        Me.ChkInactive1.Name = "ChkInactive1"
        Me.ChkInactive1.Size = New System.Drawing.Size(48, 16)
        Me.ChkInactive1.TabIndex = 17
        Me.ChkInactive1.Text = "True"
        '
        'chkInactive
        '
        Me.chkInactive.Location = New System.Drawing.Point(226, 163)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(104, 18)
        Me.chkInactive.TabIndex = 16
        Me.chkInactive.Text = "Inactive ="
        '
        'cmbChangeIncAccID
        '
        Me.cmbChangeIncAccID.AutoSize = False
        Me.cmbChangeIncAccID.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbChangeIncAccID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbChangeIncAccID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbChangeIncAccID.Location = New System.Drawing.Point(351, 25)
        Me.cmbChangeIncAccID.Name = "cmbChangeIncAccID"
        Me.cmbChangeIncAccID.Size = New System.Drawing.Size(162, 20)
        Me.cmbChangeIncAccID.TabIndex = 5
        Me.cmbChangeIncAccID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbChangeExpAccID
        '
        Me.cmbChangeExpAccID.AutoSize = False
        Me.cmbChangeExpAccID.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbChangeExpAccID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbChangeExpAccID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbChangeExpAccID.Location = New System.Drawing.Point(351, 53)
        Me.cmbChangeExpAccID.Name = "cmbChangeExpAccID"
        Me.cmbChangeExpAccID.Size = New System.Drawing.Size(162, 20)
        Me.cmbChangeExpAccID.TabIndex = 7
        Me.cmbChangeExpAccID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkRemb
        '
        Me.chkRemb.Location = New System.Drawing.Point(337, 111)
        Me.chkRemb.Name = "chkRemb"
        Me.chkRemb.Size = New System.Drawing.Size(48, 20)
        Me.chkRemb.TabIndex = 13
        Me.chkRemb.Text = "True"
        '
        'txtTax2
        '
        Me.txtTax2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax2.Location = New System.Drawing.Point(129, 113)
        Me.txtTax2.Name = "txtTax2"
        Me.txtTax2.Size = New System.Drawing.Size(59, 20)
        Me.txtTax2.TabIndex = 7
        '
        'txtTax3
        '
        Me.txtTax3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax3.Location = New System.Drawing.Point(129, 143)
        Me.txtTax3.Name = "txtTax3"
        Me.txtTax3.Size = New System.Drawing.Size(59, 20)
        Me.txtTax3.TabIndex = 9
        '
        'chkTx3
        '
        Me.chkTx3.BackColor = System.Drawing.Color.Transparent
        Me.chkTx3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTx3.ForeColor = System.Drawing.Color.Black
        Me.chkTx3.Location = New System.Drawing.Point(29, 144)
        Me.chkTx3.Name = "chkTx3"
        Me.chkTx3.Size = New System.Drawing.Size(96, 18)
        Me.chkTx3.TabIndex = 8
        Me.chkTx3.Text = "Tax 3 ="
        Me.chkTx3.UseVisualStyleBackColor = False
        '
        'chktx2
        '
        Me.chktx2.BackColor = System.Drawing.Color.Transparent
        Me.chktx2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktx2.ForeColor = System.Drawing.Color.Black
        Me.chktx2.Location = New System.Drawing.Point(29, 114)
        Me.chktx2.Name = "chktx2"
        Me.chktx2.Size = New System.Drawing.Size(96, 18)
        Me.chktx2.TabIndex = 6
        Me.chktx2.Text = "Tax 2 ="
        Me.chktx2.UseVisualStyleBackColor = False
        '
        'txtTax1
        '
        Me.txtTax1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax1.Location = New System.Drawing.Point(129, 83)
        Me.txtTax1.Name = "txtTax1"
        Me.txtTax1.Size = New System.Drawing.Size(59, 20)
        Me.txtTax1.TabIndex = 5
        '
        'chkTx1
        '
        Me.chkTx1.BackColor = System.Drawing.Color.Transparent
        Me.chkTx1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTx1.ForeColor = System.Drawing.Color.Black
        Me.chkTx1.Location = New System.Drawing.Point(29, 84)
        Me.chkTx1.Name = "chkTx1"
        Me.chkTx1.Size = New System.Drawing.Size(96, 18)
        Me.chkTx1.TabIndex = 4
        Me.chkTx1.Text = "Tax 1 ="
        Me.chkTx1.UseVisualStyleBackColor = False
        '
        'chkReimb
        '
        Me.chkReimb.BackColor = System.Drawing.Color.Transparent
        Me.chkReimb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReimb.ForeColor = System.Drawing.Color.Black
        Me.chkReimb.Location = New System.Drawing.Point(226, 111)
        Me.chkReimb.Name = "chkReimb"
        Me.chkReimb.Size = New System.Drawing.Size(104, 18)
        Me.chkReimb.TabIndex = 12
        Me.chkReimb.Text = "Reimbursable ="
        Me.chkReimb.UseVisualStyleBackColor = False
        '
        'txtCost
        '
        Me.txtCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCost.Location = New System.Drawing.Point(129, 23)
        Me.txtCost.Name = "txtCost"
        Me.txtCost.Size = New System.Drawing.Size(59, 20)
        Me.txtCost.TabIndex = 1
        '
        'chkCost
        '
        Me.chkCost.BackColor = System.Drawing.Color.Transparent
        Me.chkCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCost.ForeColor = System.Drawing.Color.Black
        Me.chkCost.Location = New System.Drawing.Point(29, 24)
        Me.chkCost.Name = "chkCost"
        Me.chkCost.Size = New System.Drawing.Size(96, 18)
        Me.chkCost.TabIndex = 0
        Me.chkCost.Text = "Cost ="
        Me.chkCost.UseVisualStyleBackColor = False
        '
        'txtMU
        '
        Me.txtMU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMU.Location = New System.Drawing.Point(129, 53)
        Me.txtMU.Name = "txtMU"
        Me.txtMU.Size = New System.Drawing.Size(59, 20)
        Me.txtMU.TabIndex = 3
        '
        'chkMU
        '
        Me.chkMU.BackColor = System.Drawing.Color.Transparent
        Me.chkMU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMU.ForeColor = System.Drawing.Color.Black
        Me.chkMU.Location = New System.Drawing.Point(29, 54)
        Me.chkMU.Name = "chkMU"
        Me.chkMU.Size = New System.Drawing.Size(96, 18)
        Me.chkMU.TabIndex = 2
        Me.chkMU.Text = "Markup % ="
        Me.chkMU.UseVisualStyleBackColor = False
        '
        'chkBillable2
        '
        Me.chkBillable2.BackColor = System.Drawing.Color.Transparent
        Me.chkBillable2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBillable2.ForeColor = System.Drawing.Color.Black
        Me.chkBillable2.Location = New System.Drawing.Point(226, 137)
        Me.chkBillable2.Name = "chkBillable2"
        Me.chkBillable2.Size = New System.Drawing.Size(104, 18)
        Me.chkBillable2.TabIndex = 14
        Me.chkBillable2.Text = "Billable ="
        Me.chkBillable2.UseVisualStyleBackColor = False
        '
        'txtDescription
        '
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescription.Location = New System.Drawing.Point(351, 83)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(162, 20)
        Me.txtDescription.TabIndex = 3
        '
        'chkDescription
        '
        Me.chkDescription.BackColor = System.Drawing.Color.Transparent
        Me.chkDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDescription.ForeColor = System.Drawing.Color.Black
        Me.chkDescription.Location = New System.Drawing.Point(226, 85)
        Me.chkDescription.Name = "chkDescription"
        Me.chkDescription.Size = New System.Drawing.Size(80, 18)
        Me.chkDescription.TabIndex = 2
        Me.chkDescription.Text = "Description"
        Me.chkDescription.UseVisualStyleBackColor = False
        '
        'chkBillable3
        '
        Me.chkBillable3.Location = New System.Drawing.Point(337, 137)
        Me.chkBillable3.Name = "chkBillable3"
        Me.chkBillable3.Size = New System.Drawing.Size(48, 20)
        Me.chkBillable3.TabIndex = 15
        Me.chkBillable3.Text = "True"
        '
        'txtDesc
        '
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesc.Location = New System.Drawing.Point(349, 112)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(160, 20)
        Me.txtDesc.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(4, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(508, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "The values entered will be assigned to the selected rows. Only the checked items will be updated."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Location = New System.Drawing.Point(2, 241)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(534, 197)
        Me.Panel1.TabIndex = 23
        Me.Panel1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.chkExpAccIDActivity)
        Me.GroupBox2.Controls.Add(Me.chkIncAccIDActivity)
        Me.GroupBox2.Controls.Add(Me.chkInactive3)
        Me.GroupBox2.Controls.Add(Me.cmbChangeACTIncAccID)
        Me.GroupBox2.Controls.Add(Me.chkInactive2)
        Me.GroupBox2.Controls.Add(Me.cmbChangeACTExpAccID)
        Me.GroupBox2.Controls.Add(Me.txTax3)
        Me.GroupBox2.Controls.Add(Me.Txtax2)
        Me.GroupBox2.Controls.Add(Me.txtMinHrs)
        Me.GroupBox2.Controls.Add(Me.chkMinHrs2)
        Me.GroupBox2.Controls.Add(Me.txtCostRate)
        Me.GroupBox2.Controls.Add(Me.txtBillRate)
        Me.GroupBox2.Controls.Add(Me.chkBillrate2)
        Me.GroupBox2.Controls.Add(Me.chkBill)
        Me.GroupBox2.Controls.Add(Me.ChkAcDescription)
        Me.GroupBox2.Controls.Add(Me.txTAx1)
        Me.GroupBox2.Controls.Add(Me.cHkTax1)
        Me.GroupBox2.Controls.Add(Me.chkTax2)
        Me.GroupBox2.Controls.Add(Me.ChkTax3)
        Me.GroupBox2.Controls.Add(Me.chkBill1)
        Me.GroupBox2.Controls.Add(Me.chkCostRate2)
        Me.GroupBox2.Controls.Add(Me.txtDesc)
        Me.GroupBox2.Location = New System.Drawing.Point(1, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(532, 192)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Change Acitivities:"
        '
        'chkExpAccIDActivity
        '
        Me.chkExpAccIDActivity.AutoSize = True
        Me.chkExpAccIDActivity.BackColor = System.Drawing.Color.Transparent
        Me.chkExpAccIDActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExpAccIDActivity.ForeColor = System.Drawing.Color.Black
        Me.chkExpAccIDActivity.Location = New System.Drawing.Point(225, 60)
        Me.chkExpAccIDActivity.Name = "chkExpAccIDActivity"
        Me.chkExpAccIDActivity.Size = New System.Drawing.Size(119, 17)
        Me.chkExpAccIDActivity.TabIndex = 12
        Me.chkExpAccIDActivity.Text = "Expense Account ="
        Me.chkExpAccIDActivity.UseVisualStyleBackColor = False
        '
        'chkIncAccIDActivity
        '
        Me.chkIncAccIDActivity.AutoSize = True
        Me.chkIncAccIDActivity.BackColor = System.Drawing.Color.Transparent
        Me.chkIncAccIDActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncAccIDActivity.ForeColor = System.Drawing.Color.Black
        Me.chkIncAccIDActivity.Location = New System.Drawing.Point(225, 35)
        Me.chkIncAccIDActivity.Name = "chkIncAccIDActivity"
        Me.chkIncAccIDActivity.Size = New System.Drawing.Size(116, 17)
        Me.chkIncAccIDActivity.TabIndex = 10
        Me.chkIncAccIDActivity.Text = "Income Account  ="
        Me.chkIncAccIDActivity.UseVisualStyleBackColor = False
        '
        'chkInactive3
        '
        Me.chkInactive3.BackColor = System.Drawing.Color.Transparent
        Me.chkInactive3.Location = New System.Drawing.Point(136, 158)
        Me.chkInactive3.Name = "chkInactive3"
        Me.chkInactive3.Size = New System.Drawing.Size(48, 16)
        Me.chkInactive3.TabIndex = 11
        Me.chkInactive3.Text = "True"
        Me.chkInactive3.UseVisualStyleBackColor = False
        '
        'cmbChangeACTIncAccID
        '
        Me.cmbChangeACTIncAccID.AutoSize = False
        Me.cmbChangeACTIncAccID.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbChangeACTIncAccID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbChangeACTIncAccID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbChangeACTIncAccID.Location = New System.Drawing.Point(350, 35)
        Me.cmbChangeACTIncAccID.Name = "cmbChangeACTIncAccID"
        Me.cmbChangeACTIncAccID.Size = New System.Drawing.Size(162, 20)
        Me.cmbChangeACTIncAccID.TabIndex = 11
        Me.cmbChangeACTIncAccID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkInactive2
        '
        Me.chkInactive2.BackColor = System.Drawing.Color.Transparent
        Me.chkInactive2.Location = New System.Drawing.Point(48, 156)
        Me.chkInactive2.Name = "chkInactive2"
        Me.chkInactive2.Size = New System.Drawing.Size(80, 18)
        Me.chkInactive2.TabIndex = 10
        Me.chkInactive2.Text = "Inactive ="
        Me.chkInactive2.UseVisualStyleBackColor = False
        '
        'cmbChangeACTExpAccID
        '
        Me.cmbChangeACTExpAccID.AutoSize = False
        Me.cmbChangeACTExpAccID.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbChangeACTExpAccID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbChangeACTExpAccID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbChangeACTExpAccID.Location = New System.Drawing.Point(350, 61)
        Me.cmbChangeACTExpAccID.Name = "cmbChangeACTExpAccID"
        Me.cmbChangeACTExpAccID.Size = New System.Drawing.Size(162, 20)
        Me.cmbChangeACTExpAccID.TabIndex = 13
        Me.cmbChangeACTExpAccID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'txTax3
        '
        Me.txTax3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txTax3.Location = New System.Drawing.Point(136, 130)
        Me.txTax3.Name = "txTax3"
        Me.txTax3.Size = New System.Drawing.Size(48, 20)
        Me.txTax3.TabIndex = 9
        '
        'Txtax2
        '
        Me.Txtax2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txtax2.Location = New System.Drawing.Point(136, 106)
        Me.Txtax2.Name = "Txtax2"
        Me.Txtax2.Size = New System.Drawing.Size(48, 20)
        Me.Txtax2.TabIndex = 7
        '
        'txtMinHrs
        '
        Me.txtMinHrs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinHrs.Location = New System.Drawing.Point(350, 87)
        Me.txtMinHrs.Name = "txtMinHrs"
        Me.txtMinHrs.Size = New System.Drawing.Size(160, 20)
        Me.txtMinHrs.TabIndex = 15
        '
        'chkMinHrs2
        '
        Me.chkMinHrs2.BackColor = System.Drawing.Color.Transparent
        Me.chkMinHrs2.ForeColor = System.Drawing.Color.Black
        Me.chkMinHrs2.Location = New System.Drawing.Point(225, 87)
        Me.chkMinHrs2.Name = "chkMinHrs2"
        Me.chkMinHrs2.Size = New System.Drawing.Size(108, 20)
        Me.chkMinHrs2.TabIndex = 14
        Me.chkMinHrs2.Text = "Minimum Hours"
        Me.chkMinHrs2.UseVisualStyleBackColor = False
        '
        'txtCostRate
        '
        Me.txtCostRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCostRate.Location = New System.Drawing.Point(136, 34)
        Me.txtCostRate.Name = "txtCostRate"
        Me.txtCostRate.Size = New System.Drawing.Size(48, 20)
        Me.txtCostRate.TabIndex = 1
        '
        'txtBillRate
        '
        Me.txtBillRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBillRate.Location = New System.Drawing.Point(136, 58)
        Me.txtBillRate.Name = "txtBillRate"
        Me.txtBillRate.Size = New System.Drawing.Size(48, 20)
        Me.txtBillRate.TabIndex = 3
        '
        'chkBillrate2
        '
        Me.chkBillrate2.BackColor = System.Drawing.Color.Transparent
        Me.chkBillrate2.ForeColor = System.Drawing.Color.Black
        Me.chkBillrate2.Location = New System.Drawing.Point(48, 58)
        Me.chkBillrate2.Name = "chkBillrate2"
        Me.chkBillrate2.Size = New System.Drawing.Size(82, 16)
        Me.chkBillrate2.TabIndex = 2
        Me.chkBillrate2.Text = "Bill Rate ="
        Me.chkBillrate2.UseVisualStyleBackColor = False
        '
        'chkBill
        '
        Me.chkBill.BackColor = System.Drawing.Color.Transparent
        Me.chkBill.ForeColor = System.Drawing.Color.Black
        Me.chkBill.Location = New System.Drawing.Point(225, 138)
        Me.chkBill.Name = "chkBill"
        Me.chkBill.Size = New System.Drawing.Size(70, 20)
        Me.chkBill.TabIndex = 18
        Me.chkBill.Text = "Billable ="
        Me.chkBill.UseVisualStyleBackColor = False
        '
        'ChkAcDescription
        '
        Me.ChkAcDescription.BackColor = System.Drawing.Color.Transparent
        Me.ChkAcDescription.ForeColor = System.Drawing.Color.Black
        Me.ChkAcDescription.Location = New System.Drawing.Point(225, 112)
        Me.ChkAcDescription.Name = "ChkAcDescription"
        Me.ChkAcDescription.Size = New System.Drawing.Size(108, 20)
        Me.ChkAcDescription.TabIndex = 16
        Me.ChkAcDescription.Text = "Description"
        Me.ChkAcDescription.UseVisualStyleBackColor = False
        '
        'txTAx1
        '
        Me.txTAx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txTAx1.Location = New System.Drawing.Point(136, 82)
        Me.txTAx1.Name = "txTAx1"
        Me.txTAx1.Size = New System.Drawing.Size(48, 20)
        Me.txTAx1.TabIndex = 5
        '
        'cHkTax1
        '
        Me.cHkTax1.BackColor = System.Drawing.Color.Transparent
        Me.cHkTax1.ForeColor = System.Drawing.Color.Black
        Me.cHkTax1.Location = New System.Drawing.Point(48, 82)
        Me.cHkTax1.Name = "cHkTax1"
        Me.cHkTax1.Size = New System.Drawing.Size(73, 20)
        Me.cHkTax1.TabIndex = 4
        Me.cHkTax1.Text = "Tax 1 ="
        Me.cHkTax1.UseVisualStyleBackColor = False
        '
        'chkTax2
        '
        Me.chkTax2.BackColor = System.Drawing.Color.Transparent
        Me.chkTax2.ForeColor = System.Drawing.Color.Black
        Me.chkTax2.Location = New System.Drawing.Point(48, 106)
        Me.chkTax2.Name = "chkTax2"
        Me.chkTax2.Size = New System.Drawing.Size(73, 20)
        Me.chkTax2.TabIndex = 6
        Me.chkTax2.Text = "Tax 2 ="
        Me.chkTax2.UseVisualStyleBackColor = False
        '
        'ChkTax3
        '
        Me.ChkTax3.BackColor = System.Drawing.Color.Transparent
        Me.ChkTax3.ForeColor = System.Drawing.Color.Black
        Me.ChkTax3.Location = New System.Drawing.Point(48, 130)
        Me.ChkTax3.Name = "ChkTax3"
        Me.ChkTax3.Size = New System.Drawing.Size(73, 20)
        Me.ChkTax3.TabIndex = 8
        Me.ChkTax3.Text = "Tax 3 ="
        Me.ChkTax3.UseVisualStyleBackColor = False
        '
        'chkBill1
        '
        Me.chkBill1.BackColor = System.Drawing.Color.Transparent
        Me.chkBill1.Location = New System.Drawing.Point(339, 139)
        Me.chkBill1.Name = "chkBill1"
        Me.chkBill1.Size = New System.Drawing.Size(48, 20)
        Me.chkBill1.TabIndex = 19
        Me.chkBill1.Text = "True"
        Me.chkBill1.UseVisualStyleBackColor = False
        '
        'chkCostRate2
        '
        Me.chkCostRate2.BackColor = System.Drawing.Color.Transparent
        Me.chkCostRate2.ForeColor = System.Drawing.Color.Black
        Me.chkCostRate2.Location = New System.Drawing.Point(48, 34)
        Me.chkCostRate2.Name = "chkCostRate2"
        Me.chkCostRate2.Size = New System.Drawing.Size(88, 16)
        Me.chkCostRate2.TabIndex = 0
        Me.chkCostRate2.Text = "Cost Rate ="
        Me.chkCostRate2.UseVisualStyleBackColor = False
        '
        'frmChangeAE_Fill_Panel
        '
        Me.frmChangeAE_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmChangeAE_Fill_Panel.Controls.Add(Me.pnlChange)
        Me.frmChangeAE_Fill_Panel.Controls.Add(Me.Label2)
        Me.frmChangeAE_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmChangeAE_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmChangeAE_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmChangeAE_Fill_Panel.Name = "frmChangeAE_Fill_Panel"
        Me.frmChangeAE_Fill_Panel.Size = New System.Drawing.Size(538, 196)
        Me.frmChangeAE_Fill_Panel.TabIndex = 0
        '
        '_frmChangeAE_Toolbars_Dock_Area_Left
        '
        Me._frmChangeAE_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChangeAE_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChangeAE_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmChangeAE_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChangeAE_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmChangeAE_Toolbars_Dock_Area_Left.Name = "_frmChangeAE_Toolbars_Dock_Area_Left"
        Me._frmChangeAE_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 196)
        Me._frmChangeAE_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool4.SharedProps.Caption = "&Help"
        ButtonTool4.SharedProps.Category = "Buttons"
        ButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool4.SharedProps.ToolTipText = "Help for Change"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool5.SharedProps.Caption = "&Apply"
        ButtonTool5.SharedProps.Category = "Buttons"
        ButtonTool5.SharedProps.ToolTipText = " Apply the Specified Values"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool6.SharedProps.Caption = "&Cancel"
        ButtonTool6.SharedProps.ToolTipText = "Cancels the Change"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool6})
        '
        '_frmChangeAE_Toolbars_Dock_Area_Right
        '
        Me._frmChangeAE_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChangeAE_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChangeAE_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmChangeAE_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChangeAE_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(538, 50)
        Me._frmChangeAE_Toolbars_Dock_Area_Right.Name = "_frmChangeAE_Toolbars_Dock_Area_Right"
        Me._frmChangeAE_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 196)
        Me._frmChangeAE_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmChangeAE_Toolbars_Dock_Area_Top
        '
        Me._frmChangeAE_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChangeAE_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChangeAE_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmChangeAE_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChangeAE_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmChangeAE_Toolbars_Dock_Area_Top.Name = "_frmChangeAE_Toolbars_Dock_Area_Top"
        Me._frmChangeAE_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(538, 50)
        Me._frmChangeAE_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmChangeAE_Toolbars_Dock_Area_Bottom
        '
        Me._frmChangeAE_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChangeAE_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChangeAE_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmChangeAE_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChangeAE_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 246)
        Me._frmChangeAE_Toolbars_Dock_Area_Bottom.Name = "_frmChangeAE_Toolbars_Dock_Area_Bottom"
        Me._frmChangeAE_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(538, 0)
        Me._frmChangeAE_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmChangeAE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(538, 246)
        Me.Controls.Add(Me.frmChangeAE_Fill_Panel)
        Me.Controls.Add(Me._frmChangeAE_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmChangeAE_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmChangeAE_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmChangeAE_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangeAE"
        Me.ShowInTaskbar = False
        Me.Text = "Change"
        Me.pnlChange.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cmbChangeIncAccID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbChangeExpAccID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.cmbChangeACTIncAccID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbChangeACTExpAccID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmChangeAE_Fill_Panel.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlChange As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTx3 As System.Windows.Forms.CheckBox
    Friend WithEvents txtTax3 As System.Windows.Forms.TextBox
    Friend WithEvents chktx2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtTax2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTax1 As System.Windows.Forms.TextBox
    Friend WithEvents chkTx1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkReimb As System.Windows.Forms.CheckBox
    Friend WithEvents txtCost As System.Windows.Forms.TextBox
    Friend WithEvents chkCost As System.Windows.Forms.CheckBox
    Friend WithEvents txtMU As System.Windows.Forms.TextBox
    Friend WithEvents chkMU As System.Windows.Forms.CheckBox
    Friend WithEvents chkBillable2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents chkDescription As System.Windows.Forms.CheckBox
    Friend WithEvents chkBillable3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRemb As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TPChange As System.Windows.Forms.ToolTip
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents ChkInactive1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInactive3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInactive2 As System.Windows.Forms.CheckBox
    Friend WithEvents txTax3 As System.Windows.Forms.TextBox
    Friend WithEvents Txtax2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMinHrs As System.Windows.Forms.TextBox
    Friend WithEvents chkMinHrs2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtCostRate As System.Windows.Forms.TextBox
    Friend WithEvents txtBillRate As System.Windows.Forms.TextBox
    Friend WithEvents chkBillrate2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBill As System.Windows.Forms.CheckBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents ChkAcDescription As System.Windows.Forms.CheckBox
    Friend WithEvents txTAx1 As System.Windows.Forms.TextBox
    Friend WithEvents cHkTax1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTax3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBill1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCostRate2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmChangeAE_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmChangeAE_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChangeAE_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChangeAE_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cmbChangeExpAccID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbChangeIncAccID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbChangeACTIncAccID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbChangeACTExpAccID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkIncAccID As System.Windows.Forms.CheckBox
    Friend WithEvents chkExpAccID As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncAccIDActivity As System.Windows.Forms.CheckBox
    Friend WithEvents chkExpAccIDActivity As System.Windows.Forms.CheckBox
    Friend WithEvents _frmChangeAE_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
