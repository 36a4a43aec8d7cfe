Partial Class frmLogViewer
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents frmLogViewer_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmLogViewer_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmLogViewer_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmLogViewer_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmLogViewer_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents utbMain As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents dateTo As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dateFrom As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents cmbTimeFrame As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cmbViewBy As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblUserModuleAction As System.Windows.Forms.Label
    Friend WithEvents lblPeriodType As System.Windows.Forms.Label
    Friend WithEvents cmbUser As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbModule As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cmbAction As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents TabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents grdLog As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem16 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim SearchTextTool As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim PreferenceTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim AutofitTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim PreferenceTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim PreferenceTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim PreferenceTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim PreferenceTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim PreferenceTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim PreferenceTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim PreferenceTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PreferenceTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PreferenceTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PreferenceTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim SearchTextTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim AutofitTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PreferenceTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PreferenceTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PreferenceTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Tab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogViewer))
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dateTo = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.dateFrom = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.cmbTimeFrame = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.lblFrom = New System.Windows.Forms.Label
        Me.lblPeriodType = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.grdLog = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.cmbAction = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.cmbModule = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.cmbUser = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbViewBy = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblUserModuleAction = New System.Windows.Forms.Label
        Me.utbMain = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmLogViewer_Fill_Panel = New System.Windows.Forms.Panel
        Me.TabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me._frmLogViewer_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmLogViewer_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmLogViewer_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmLogViewer_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabPageControl1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dateTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTimeFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbModule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbViewBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utbMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmLogViewer_Fill_Panel.SuspendLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.Panel1)
        Me.UltraTabPageControl1.Controls.Add(Me.grdLog)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbAction)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbModule)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbUser)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbViewBy)
        Me.UltraTabPageControl1.Controls.Add(Me.Label1)
        Me.UltraTabPageControl1.Controls.Add(Me.lblUserModuleAction)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(668, 398)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.dateTo)
        Me.Panel1.Controls.Add(Me.dateFrom)
        Me.Panel1.Controls.Add(Me.cmbTimeFrame)
        Me.Panel1.Controls.Add(Me.lblFrom)
        Me.Panel1.Controls.Add(Me.lblPeriodType)
        Me.Panel1.Controls.Add(Me.lblTo)
        Me.Panel1.Location = New System.Drawing.Point(336, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(296, 48)
        Me.Panel1.TabIndex = 4
        '
        'dateTo
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Me.dateTo.Appearance = Appearance1
        Me.dateTo.BackColor = System.Drawing.Color.White
        Me.dateTo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dateTo.FormatString = "MM/dd/yyyy"
        Me.dateTo.Location = New System.Drawing.Point(200, 24)
        Me.dateTo.Name = "dateTo"
        Me.dateTo.Nullable = False
        Me.dateTo.Size = New System.Drawing.Size(86, 21)
        Me.dateTo.TabIndex = 2
        Me.dateTo.Visible = False
        '
        'dateFrom
        '
        Appearance2.BackColor = System.Drawing.Color.White
        Me.dateFrom.Appearance = Appearance2
        Me.dateFrom.BackColor = System.Drawing.Color.White
        Me.dateFrom.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dateFrom.FormatString = "MM/dd/yyyy"
        Me.dateFrom.Location = New System.Drawing.Point(104, 24)
        Me.dateFrom.Name = "dateFrom"
        Me.dateFrom.Nullable = False
        Me.dateFrom.Size = New System.Drawing.Size(86, 21)
        Me.dateFrom.TabIndex = 1
        '
        'cmbTimeFrame
        '
        Me.cmbTimeFrame.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbTimeFrame.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem1.DataValue = "ValueListItem0"
        ValueListItem1.DisplayText = "Month"
        ValueListItem2.DataValue = "ValueListItem1"
        ValueListItem2.DisplayText = "Week"
        ValueListItem3.DataValue = "ValueListItem2"
        ValueListItem3.DisplayText = "Day"
        ValueListItem4.DataValue = "ValueListItem3"
        ValueListItem4.DisplayText = "Year"
        ValueListItem5.DataValue = "ValueListItem5"
        ValueListItem5.DisplayText = "Custom"
        Me.cmbTimeFrame.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5})
        Me.cmbTimeFrame.Location = New System.Drawing.Point(8, 24)
        Me.cmbTimeFrame.Name = "cmbTimeFrame"
        Me.cmbTimeFrame.Size = New System.Drawing.Size(80, 19)
        Me.cmbTimeFrame.TabIndex = 0
        Me.cmbTimeFrame.Text = "Month"
        Me.cmbTimeFrame.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblFrom
        '
        Me.lblFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrom.ForeColor = System.Drawing.Color.Black
        Me.lblFrom.Location = New System.Drawing.Point(104, 8)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(80, 16)
        Me.lblFrom.TabIndex = 21
        Me.lblFrom.Text = "Period Incl:"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPeriodType
        '
        Me.lblPeriodType.BackColor = System.Drawing.Color.Transparent
        Me.lblPeriodType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodType.ForeColor = System.Drawing.Color.Black
        Me.lblPeriodType.Location = New System.Drawing.Point(8, 8)
        Me.lblPeriodType.Name = "lblPeriodType"
        Me.lblPeriodType.Size = New System.Drawing.Size(76, 16)
        Me.lblPeriodType.TabIndex = 20
        Me.lblPeriodType.Text = "Period:"
        Me.lblPeriodType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.ForeColor = System.Drawing.Color.Black
        Me.lblTo.Location = New System.Drawing.Point(197, 8)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(80, 16)
        Me.lblTo.TabIndex = 22
        Me.lblTo.Text = "To:"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTo.Visible = False
        '
        'grdLog
        '
        Me.grdLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdLog.Cursor = System.Windows.Forms.Cursors.Default
        Appearance3.BackColor = System.Drawing.SystemColors.Window
        Appearance3.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdLog.DisplayLayout.Appearance = Appearance3
        Me.grdLog.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdLog.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdLog.DisplayLayout.EmptyRowSettings.ShowEmptyRows = True
        Me.grdLog.DisplayLayout.EmptyRowSettings.Style = Infragistics.Win.UltraWinGrid.EmptyRowStyle.ExtendFirstCell
        Appearance4.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance4.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance4.BorderColor = System.Drawing.SystemColors.Window
        Me.grdLog.DisplayLayout.GroupByBox.Appearance = Appearance4
        Appearance5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdLog.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance5
        Me.grdLog.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdLog.DisplayLayout.GroupByBox.Hidden = True
        Appearance6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance6.BackColor2 = System.Drawing.SystemColors.Control
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance6.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdLog.DisplayLayout.GroupByBox.PromptAppearance = Appearance6
        Me.grdLog.DisplayLayout.MaxColScrollRegions = 1
        Me.grdLog.DisplayLayout.MaxRowScrollRegions = 1
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Appearance7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdLog.DisplayLayout.Override.ActiveCellAppearance = Appearance7
        Me.grdLog.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdLog.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance8.BackColor = System.Drawing.SystemColors.Window
        Me.grdLog.DisplayLayout.Override.CardAreaAppearance = Appearance8
        Appearance9.BorderColor = System.Drawing.Color.Silver
        Appearance9.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdLog.DisplayLayout.Override.CellAppearance = Appearance9
        Me.grdLog.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdLog.DisplayLayout.Override.CellPadding = 0
        Appearance10.BackColor = System.Drawing.SystemColors.Control
        Appearance10.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance10.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance10.BorderColor = System.Drawing.SystemColors.Window
        Me.grdLog.DisplayLayout.Override.GroupByRowAppearance = Appearance10
        Appearance11.TextHAlignAsString = "Left"
        Me.grdLog.DisplayLayout.Override.HeaderAppearance = Appearance11
        Me.grdLog.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdLog.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.XPThemed
        Appearance12.BackColor = System.Drawing.SystemColors.Window
        Appearance12.BorderColor = System.Drawing.Color.Silver
        Me.grdLog.DisplayLayout.Override.RowAppearance = Appearance12
        Me.grdLog.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance13.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdLog.DisplayLayout.Override.TemplateAddRowAppearance = Appearance13
        Me.grdLog.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdLog.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdLog.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdLog.Location = New System.Drawing.Point(0, 64)
        Me.grdLog.Name = "grdLog"
        Me.grdLog.Size = New System.Drawing.Size(668, 336)
        Me.grdLog.TabIndex = 5
        Me.grdLog.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'cmbAction
        '
        Me.cmbAction.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbAction.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem6.DataValue = "ValueListItem3"
        ValueListItem6.DisplayText = "New"
        ValueListItem7.DataValue = "ValueListItem0"
        ValueListItem7.DisplayText = "Modify"
        ValueListItem8.DataValue = "ValueListItem1"
        ValueListItem8.DisplayText = "Delete"
        ValueListItem9.DataValue = "ValueListItem3"
        ValueListItem9.DisplayText = "Bill"
        ValueListItem10.DataValue = "ValueListItem4"
        ValueListItem10.DisplayText = "Reverse"
        ValueListItem11.DataValue = "ValueListItem5"
        ValueListItem11.DisplayText = "Started"
        ValueListItem12.DataValue = "ValueListItem6"
        ValueListItem12.DisplayText = "Stopped"
        Me.cmbAction.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem10, ValueListItem11, ValueListItem12})
        Me.cmbAction.Location = New System.Drawing.Point(112, 32)
        Me.cmbAction.Name = "cmbAction"
        Me.cmbAction.Size = New System.Drawing.Size(216, 19)
        Me.cmbAction.TabIndex = 3
        Me.cmbAction.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        Me.cmbAction.Visible = False
        '
        'cmbModule
        '
        Me.cmbModule.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbModule.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cmbModule.Location = New System.Drawing.Point(112, 32)
        Me.cmbModule.Name = "cmbModule"
        Me.cmbModule.Size = New System.Drawing.Size(216, 19)
        Me.cmbModule.TabIndex = 2
        Me.cmbModule.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        Me.cmbModule.Visible = False
        '
        'cmbUser
        '
        Me.cmbUser.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbUser.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbUser.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUser.Location = New System.Drawing.Point(112, 32)
        Me.cmbUser.Name = "cmbUser"
        Me.cmbUser.Size = New System.Drawing.Size(216, 20)
        Me.cmbUser.TabIndex = 1
        Me.cmbUser.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        Me.cmbUser.Visible = False
        '
        'cmbViewBy
        '
        Me.cmbViewBy.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbViewBy.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem13.DataValue = "ValueListItem3"
        ValueListItem13.DisplayText = "None"
        ValueListItem14.DataValue = "ValueListItem0"
        ValueListItem14.DisplayText = "User"
        ValueListItem15.DataValue = "ValueListItem1"
        ValueListItem15.DisplayText = "Module"
        ValueListItem16.DataValue = "ValueListItem2"
        ValueListItem16.DisplayText = "Action"
        Me.cmbViewBy.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem13, ValueListItem14, ValueListItem15, ValueListItem16})
        Me.cmbViewBy.Location = New System.Drawing.Point(5, 32)
        Me.cmbViewBy.Name = "cmbViewBy"
        Me.cmbViewBy.Size = New System.Drawing.Size(96, 19)
        Me.cmbViewBy.TabIndex = 0
        Me.cmbViewBy.Text = "None"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "View By:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserModuleAction
        '
        Me.lblUserModuleAction.BackColor = System.Drawing.Color.Transparent
        Me.lblUserModuleAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserModuleAction.ForeColor = System.Drawing.Color.Black
        Me.lblUserModuleAction.Location = New System.Drawing.Point(112, 16)
        Me.lblUserModuleAction.Name = "lblUserModuleAction"
        Me.lblUserModuleAction.Size = New System.Drawing.Size(136, 16)
        Me.lblUserModuleAction.TabIndex = 19
        Me.lblUserModuleAction.Text = "None/User/Module/Action"
        Me.lblUserModuleAction.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUserModuleAction.Visible = False
        '
        'utbMain
        '
        Me.utbMain.DesignerFlags = 1
        Me.utbMain.DockWithinContainer = Me
        Me.utbMain.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.utbMain.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.utbMain.MdiMergeable = False
        Me.utbMain.ShowFullMenusDelay = 500
        Me.utbMain.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        SearchTextTool.InstanceProps.Width = 156
        AutofitTool5.InstanceProps.IsFirstInGroup = True
        PreferenceTool9.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SearchTextTool, PreferenceTool10, AutofitTool5, PreferenceTool9, PreferenceTool1, PreferenceTool4, PreferenceTool6, PreferenceTool8, PreferenceTool11})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.utbMain.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.utbMain.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        PreferenceTool7.SharedProps.AppearancesSmall.Appearance = Appearance14
        PreferenceTool7.SharedProps.Caption = "&Help"
        PreferenceTool7.SharedProps.Category = "Buttons"
        PreferenceTool7.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        PreferenceTool7.SharedProps.ToolTipText = "Display Help"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        PreferenceTool3.SharedProps.AppearancesSmall.Appearance = Appearance15
        PreferenceTool3.SharedProps.Caption = "&Print"
        PreferenceTool3.SharedProps.Category = "Buttons"
        PreferenceTool3.SharedProps.ToolTipText = "Print"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        PreferenceTool5.SharedProps.AppearancesSmall.Appearance = Appearance16
        PreferenceTool5.SharedProps.Caption = "&Delete"
        PreferenceTool5.SharedProps.Category = "Buttons"
        PreferenceTool5.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Del
        PreferenceTool5.SharedProps.ToolTipText = "Delete"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        PreferenceTool12.SharedProps.AppearancesSmall.Appearance = Appearance17
        PreferenceTool12.SharedProps.Caption = "&Close"
        PreferenceTool12.SharedProps.Category = "Buttons"
        PreferenceTool12.SharedProps.ToolTipText = "Close"
        SearchTextTool1.SharedProps.Category = "Search"
        SearchTextTool1.Text = "Search"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        AutofitTool2.SharedProps.AppearancesSmall.Appearance = Appearance18
        AutofitTool2.SharedProps.Caption = "Auto Fit"
        AutofitTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        AutofitTool2.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        PreferenceTool13.SharedProps.AppearancesSmall.Appearance = Appearance19
        PreferenceTool13.SharedProps.ToolTipText = "Find"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        PreferenceTool14.SharedProps.AppearancesSmall.Appearance = Appearance20
        PreferenceTool14.SharedProps.Caption = "&Refresh"
        PreferenceTool14.SharedProps.Category = "Buttons"
        PreferenceTool14.SharedProps.ToolTipText = "Refresh"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        PreferenceTool15.SharedProps.AppearancesSmall.Appearance = Appearance21
        PreferenceTool15.SharedProps.Caption = "&Select All"
        PreferenceTool15.SharedProps.Category = "Buttons"
        PreferenceTool15.SharedProps.ToolTipText = "Select All Rows"
        Me.utbMain.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PreferenceTool7, PreferenceTool3, PreferenceTool5, PreferenceTool12, SearchTextTool1, AutofitTool2, PreferenceTool13, PreferenceTool14, PreferenceTool15})
        '
        'frmLogViewer_Fill_Panel
        '
        Me.frmLogViewer_Fill_Panel.Controls.Add(Me.TabControl1)
        Me.frmLogViewer_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmLogViewer_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmLogViewer_Fill_Panel.Location = New System.Drawing.Point(0, 75)
        Me.frmLogViewer_Fill_Panel.Name = "frmLogViewer_Fill_Panel"
        Me.frmLogViewer_Fill_Panel.Size = New System.Drawing.Size(672, 399)
        Me.frmLogViewer_Fill_Panel.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.TabControl1.Location = New System.Drawing.Point(0, -23)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TabControl1.Size = New System.Drawing.Size(672, 424)
        Me.TabControl1.TabIndex = 0
        Tab1.TabPage = Me.UltraTabPageControl1
        Tab1.Text = "tab1"
        Me.TabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {Tab1})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(668, 398)
        '
        '_frmLogViewer_Toolbars_Dock_Area_Left
        '
        Me._frmLogViewer_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmLogViewer_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmLogViewer_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmLogViewer_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmLogViewer_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 75)
        Me._frmLogViewer_Toolbars_Dock_Area_Left.Name = "_frmLogViewer_Toolbars_Dock_Area_Left"
        Me._frmLogViewer_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 399)
        Me._frmLogViewer_Toolbars_Dock_Area_Left.ToolbarsManager = Me.utbMain
        '
        '_frmLogViewer_Toolbars_Dock_Area_Right
        '
        Me._frmLogViewer_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmLogViewer_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmLogViewer_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmLogViewer_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmLogViewer_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(672, 75)
        Me._frmLogViewer_Toolbars_Dock_Area_Right.Name = "_frmLogViewer_Toolbars_Dock_Area_Right"
        Me._frmLogViewer_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 399)
        Me._frmLogViewer_Toolbars_Dock_Area_Right.ToolbarsManager = Me.utbMain
        '
        '_frmLogViewer_Toolbars_Dock_Area_Top
        '
        Me._frmLogViewer_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmLogViewer_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmLogViewer_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmLogViewer_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmLogViewer_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmLogViewer_Toolbars_Dock_Area_Top.Name = "_frmLogViewer_Toolbars_Dock_Area_Top"
        Me._frmLogViewer_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(672, 75)
        Me._frmLogViewer_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbMain
        '
        '_frmLogViewer_Toolbars_Dock_Area_Bottom
        '
        Me._frmLogViewer_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmLogViewer_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmLogViewer_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmLogViewer_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmLogViewer_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 474)
        Me._frmLogViewer_Toolbars_Dock_Area_Bottom.Name = "_frmLogViewer_Toolbars_Dock_Area_Bottom"
        Me._frmLogViewer_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(672, 0)
        Me._frmLogViewer_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.utbMain
        '
        'frmLogViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 474)
        Me.Controls.Add(Me.frmLogViewer_Fill_Panel)
        Me.Controls.Add(Me._frmLogViewer_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmLogViewer_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmLogViewer_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmLogViewer_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(680, 508)
        Me.Name = "frmLogViewer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Log Viewer"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dateTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTimeFrame, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbModule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbViewBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utbMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmLogViewer_Fill_Panel.ResumeLayout(False)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
