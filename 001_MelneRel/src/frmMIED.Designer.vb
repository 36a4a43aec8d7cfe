<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMIED
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("popUpMIED")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpMIED")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpMIED")
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilterBySelection", "")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exclude All")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Mark Billed")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to Excel")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMIED))
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exclude All")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Mark Billed")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to Excel")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilterBySelection", "")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMarkBilled")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kXAll")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEdit")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEditMemo")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClone")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGroup")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMarkBilled")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kXAll")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEdit")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEditMemo")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit2", "")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool15 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit2", "")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool16 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit2", "")
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool17 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit2", "")
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Me.gridED = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.pnlChgTE = New System.Windows.Forms.Panel
        Me.pnlChgTE_Fill_Panel = New System.Windows.Forms.Panel
        Me.dropdownProj = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.lblELEdit = New System.Windows.Forms.Label
        Me.gridChgED = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.MIEDToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmMIED_Fill_Panel = New System.Windows.Forms.Panel
        Me.tbrMIED = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.lblCurrentNetChgAmt = New System.Windows.Forms.Label
        Me.lblOrgNetChgAmt = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMIED_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMIED_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMIED_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMIED_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.gridED, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChgTE.SuspendLayout()
        Me.pnlChgTE_Fill_Panel.SuspendLayout()
        CType(Me.dropdownProj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridChgED, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmMIED_Fill_Panel.SuspendLayout()
        CType(Me.tbrMIED, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridED
        '
        Me.tbrMIED.SetContextMenuUltra(Me.gridED, "popUpMIED")
        Me.gridED.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Appearance6.BackColor2 = System.Drawing.Color.WhiteSmoke
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.gridED.DisplayLayout.Appearance = Appearance6
        Me.gridED.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.gridED.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Appearance12.TextHAlignAsString = "Left"
        Appearance12.TextVAlignAsString = "Middle"
        Me.gridED.DisplayLayout.Override.HeaderAppearance = Appearance12
        Me.gridED.DisplayLayout.Override.NullText = ""
        Appearance9.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.gridED.DisplayLayout.Override.RowAlternateAppearance = Appearance9
        Appearance10.ImageAlpha = Infragistics.Win.Alpha.Opaque
        Me.gridED.DisplayLayout.Override.RowSelectorAppearance = Appearance10
        Me.gridED.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridED.Location = New System.Drawing.Point(0, 25)
        Me.gridED.Name = "gridED"
        Me.gridED.Size = New System.Drawing.Size(640, 215)
        Me.gridED.TabIndex = 1
        Me.gridED.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'pnlChgTE
        '
        Me.pnlChgTE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChgTE.Controls.Add(Me.pnlChgTE_Fill_Panel)
        Me.pnlChgTE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChgTE.Location = New System.Drawing.Point(0, 25)
        Me.pnlChgTE.Name = "pnlChgTE"
        Me.pnlChgTE.Size = New System.Drawing.Size(640, 215)
        Me.pnlChgTE.TabIndex = 14
        Me.pnlChgTE.Visible = False
        '
        'pnlChgTE_Fill_Panel
        '
        Me.pnlChgTE_Fill_Panel.Controls.Add(Me.dropdownProj)
        Me.pnlChgTE_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlChgTE_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChgTE_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.pnlChgTE_Fill_Panel.Name = "pnlChgTE_Fill_Panel"
        Me.pnlChgTE_Fill_Panel.Size = New System.Drawing.Size(638, 213)
        Me.pnlChgTE_Fill_Panel.TabIndex = 0
        '
        'dropdownProj
        '
        Me.dropdownProj.Cursor = System.Windows.Forms.Cursors.Hand
        Appearance7.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.dropdownProj.DisplayLayout.Override.RowAlternateAppearance = Appearance7
        Me.dropdownProj.Location = New System.Drawing.Point(197, 167)
        Me.dropdownProj.Name = "dropdownProj"
        Me.dropdownProj.Size = New System.Drawing.Size(108, 42)
        Me.dropdownProj.TabIndex = 15
        Me.dropdownProj.Visible = False
        '
        'lblELEdit
        '
        Me.lblELEdit.BackColor = System.Drawing.Color.Transparent
        Me.lblELEdit.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblELEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblELEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblELEdit.Location = New System.Drawing.Point(0, 50)
        Me.lblELEdit.Name = "lblELEdit"
        Me.lblELEdit.Size = New System.Drawing.Size(640, 21)
        Me.lblELEdit.TabIndex = 17
        Me.lblELEdit.Text = "  Expense Entries - [Edit Mode]"
        Me.lblELEdit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridChgED
        '
        Me.gridChgED.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gridChgED.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.gridChgED.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.gridChgED.DisplayLayout.MaxRowScrollRegions = 100
        Appearance8.TextHAlignAsString = "Left"
        Me.gridChgED.DisplayLayout.Override.ActiveCardCaptionAppearance = Appearance8
        Me.gridChgED.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Appearance11.TextHAlignAsString = "Left"
        Me.gridChgED.DisplayLayout.Override.CardAreaAppearance = Appearance11
        Appearance13.TextHAlignAsString = "Left"
        Me.gridChgED.DisplayLayout.Override.CardCaptionAppearance = Appearance13
        Appearance14.TextHAlignAsString = "Left"
        Me.gridChgED.DisplayLayout.Override.HeaderAppearance = Appearance14
        Me.gridChgED.DisplayLayout.Override.NullText = ""
        Appearance15.BackColor = System.Drawing.Color.White
        Appearance15.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance15.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.gridChgED.DisplayLayout.Override.RowAlternateAppearance = Appearance15
        Me.gridChgED.Location = New System.Drawing.Point(0, 21)
        Me.gridChgED.Name = "gridChgED"
        Me.gridChgED.Size = New System.Drawing.Size(640, 219)
        Me.gridChgED.TabIndex = 13
        '
        'frmMIED_Fill_Panel
        '
        Me.frmMIED_Fill_Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.frmMIED_Fill_Panel.Controls.Add(Me.gridED)
        Me.frmMIED_Fill_Panel.Controls.Add(Me.pnlChgTE)
        Me.frmMIED_Fill_Panel.Controls.Add(Me.gridChgED)
        Me.frmMIED_Fill_Panel.Controls.Add(Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.frmMIED_Fill_Panel.Controls.Add(Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.frmMIED_Fill_Panel.Controls.Add(Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.frmMIED_Fill_Panel.Controls.Add(Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.frmMIED_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmMIED_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmMIED_Fill_Panel.Name = "frmMIED_Fill_Panel"
        Me.frmMIED_Fill_Panel.Size = New System.Drawing.Size(640, 240)
        Me.frmMIED_Fill_Panel.TabIndex = 0
        '
        'tbrMIED
        '
        Me.tbrMIED.DesignerFlags = 1
        Me.tbrMIED.DockWithinContainer = Me.frmMIED_Fill_Panel
        Me.tbrMIED.ShowFullMenusDelay = 500
        Me.tbrMIED.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2000
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool4})
        UltraToolbar1.Text = "popUpMIED"
        UltraToolbar1.Visible = False
        Me.tbrMIED.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool3.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[False]
        PopupMenuTool3.SharedProps.Caption = "popUpMIED"
        StateButtonTool10.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.Text
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool10, ButtonTool4, ButtonTool5, ButtonTool7, ButtonTool8, ButtonTool9})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool10.SharedProps.Caption = "&Edit"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool13.SharedProps.Caption = "E&xclude All"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool14.SharedProps.Caption = "&Mark Billed"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool15.SharedProps.Caption = "&Print   "
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool6.SharedProps.Caption = "Send to Excel"
        StateButtonTool11.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.Text
        StateButtonTool11.SharedProps.Caption = "Filter by Selection"
        Me.tbrMIED.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool3, ButtonTool10, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool6, StateButtonTool11})
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlBottom.Controls.Add(Me.lblCurrentNetChgAmt)
        Me.pnlBottom.Controls.Add(Me.lblOrgNetChgAmt)
        Me.pnlBottom.Controls.Add(Me.Label1)
        Me.pnlBottom.Controls.Add(Me.Label2)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 290)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(640, 54)
        Me.pnlBottom.TabIndex = 22
        '
        'lblCurrentNetChgAmt
        '
        Me.lblCurrentNetChgAmt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCurrentNetChgAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentNetChgAmt.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentNetChgAmt.Location = New System.Drawing.Point(204, 3)
        Me.lblCurrentNetChgAmt.Name = "lblCurrentNetChgAmt"
        Me.lblCurrentNetChgAmt.Size = New System.Drawing.Size(87, 18)
        Me.lblCurrentNetChgAmt.TabIndex = 60
        Me.lblCurrentNetChgAmt.Text = "$0.00"
        Me.lblCurrentNetChgAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrgNetChgAmt
        '
        Me.lblOrgNetChgAmt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblOrgNetChgAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgNetChgAmt.ForeColor = System.Drawing.Color.Black
        Me.lblOrgNetChgAmt.Location = New System.Drawing.Point(204, 27)
        Me.lblOrgNetChgAmt.Name = "lblOrgNetChgAmt"
        Me.lblOrgNetChgAmt.Size = New System.Drawing.Size(87, 18)
        Me.lblOrgNetChgAmt.TabIndex = 59
        Me.lblOrgNetChgAmt.Text = "$0.00"
        Me.lblOrgNetChgAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(4, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 14)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "Net Chg Amount Before Changes: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(4, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(194, 14)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Net Chg Amount  After Changes: "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_frmMIED_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 25)
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmMIED_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 215)
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tbrMIED
        '
        '_frmMIED_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(640, 25)
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmMIED_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 215)
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tbrMIED
        '
        '_frmMIED_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmMIED_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(640, 25)
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tbrMIED
        '
        '_frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 240)
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(640, 0)
        Me._frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tbrMIED
        '
        '_frmMIED_Toolbars_Dock_Area_Left
        '
        Me._frmMIED_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMIED_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMIED_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMIED_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMIED_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmMIED_Toolbars_Dock_Area_Left.Name = "_frmMIED_Toolbars_Dock_Area_Left"
        Me._frmMIED_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 294)
        Me._frmMIED_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 0
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2000
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool19.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, ButtonTool33, ButtonTool3, ButtonTool11, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21})
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Inset
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool1.SharedProps.Caption = "Help"
        ButtonTool1.SharedProps.Category = "Buttons"
        ButtonTool1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool2.SharedProps.Caption = "Print"
        ButtonTool2.SharedProps.Category = "Buttons"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool12.SharedProps.Caption = "Clone"
        ButtonTool12.SharedProps.Category = "Buttons"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool22.SharedProps.Caption = "Save"
        ButtonTool22.SharedProps.Category = "Buttons"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool23.SharedProps.Caption = "Delete"
        ButtonTool23.SharedProps.Category = "Buttons"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool24.SharedProps.Caption = "Group"
        ButtonTool24.SharedProps.Category = "Buttons"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance22
        ButtonTool25.SharedProps.Caption = "New"
        ButtonTool25.SharedProps.Category = "Buttons"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool26.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool26.SharedProps.Caption = "Close"
        ButtonTool26.SharedProps.Category = "Buttons"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        StateButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance24
        StateButtonTool1.SharedProps.Caption = "Auto Fit"
        StateButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool1.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool27.SharedProps.Caption = "Cancel"
        ButtonTool27.SharedProps.Enabled = False
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool28.SharedProps.Caption = "Mark Billed"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance27
        ButtonTool29.SharedProps.Caption = "Exclude All"
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance28
        ButtonTool30.SharedProps.Caption = "Edit"
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool31.SharedProps.AppearancesSmall.Appearance = Appearance29
        ButtonTool31.SharedProps.Caption = "Edit Memo"
        ButtonTool31.SharedProps.Enabled = False
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        ButtonTool32.SharedProps.AppearancesSmall.Appearance = Appearance30
        ButtonTool32.SharedProps.Caption = "OK"
        ButtonTool32.SharedProps.Enabled = False
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance31
        StateButtonTool2.SharedProps.Caption = "Auto Fit"
        StateButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool2.SharedProps.ToolTipText = "Auto Fit Columns"
        StateButtonTool2.SharedProps.Visible = False
        Appearance32.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        StateButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance32
        StateButtonTool12.SharedProps.Caption = "Best Fit"
        Appearance33.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        StateButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance33
        StateButtonTool15.SharedProps.Caption = "Best Fit"
        StateButtonTool15.SharedProps.Visible = False
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        PopupMenuTool1.SharedProps.AppearancesSmall.Appearance = Appearance34
        PopupMenuTool1.SharedProps.Caption = "Layout"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool16, StateButtonTool14, StateButtonTool17, StateButtonTool13})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool12, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, StateButtonTool1, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, StateButtonTool2, StateButtonTool12, StateButtonTool15, PopupMenuTool1})
        '
        '_frmMIED_Toolbars_Dock_Area_Right
        '
        Me._frmMIED_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMIED_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMIED_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMIED_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMIED_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(640, 50)
        Me._frmMIED_Toolbars_Dock_Area_Right.Name = "_frmMIED_Toolbars_Dock_Area_Right"
        Me._frmMIED_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 294)
        Me._frmMIED_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmMIED_Toolbars_Dock_Area_Top
        '
        Me._frmMIED_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMIED_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMIED_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMIED_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMIED_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMIED_Toolbars_Dock_Area_Top.Name = "_frmMIED_Toolbars_Dock_Area_Top"
        Me._frmMIED_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(640, 50)
        Me._frmMIED_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmMIED_Toolbars_Dock_Area_Bottom
        '
        Me._frmMIED_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMIED_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMIED_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMIED_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMIED_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 344)
        Me._frmMIED_Toolbars_Dock_Area_Bottom.Name = "_frmMIED_Toolbars_Dock_Area_Bottom"
        Me._frmMIED_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(640, 0)
        Me._frmMIED_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmMIED
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(640, 344)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.lblELEdit)
        Me.Controls.Add(Me.frmMIED_Fill_Panel)
        Me.Controls.Add(Me._frmMIED_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMIED_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMIED_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMIED_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(648, 378)
        Me.Name = "frmMIED"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Expense Details"
        CType(Me.gridED, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChgTE.ResumeLayout(False)
        Me.pnlChgTE_Fill_Panel.ResumeLayout(False)
        CType(Me.dropdownProj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridChgED, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmMIED_Fill_Panel.ResumeLayout(False)
        CType(Me.tbrMIED, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridED As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents pnlChgTE As System.Windows.Forms.Panel
    Friend WithEvents gridChgED As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents dropdownProj As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents MIEDToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents frmMIED_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents pnlChgTE_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmMIED_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMIED_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMIED_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMIED_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents tbrMIED As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents lblCurrentNetChgAmt As System.Windows.Forms.Label
    Friend WithEvents lblOrgNetChgAmt As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents _frmMIED_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMIED_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMIED_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMIED_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lblELEdit As System.Windows.Forms.Label
#End Region
End Class
