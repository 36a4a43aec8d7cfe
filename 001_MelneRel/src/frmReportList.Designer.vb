<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportList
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportList))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kGridFit As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kSelectAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kPrint1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kDelete1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAutofit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSelectAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kGridFit1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAutofit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim kBestFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim kBestFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ContextMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ContextMenu")
        Dim kPrint2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kDelete2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kSelectAll2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim kAutofit2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim kBestFit2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmReportList_Fill_Panel = New System.Windows.Forms.Panel
        Me.gridReportList = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me._frmReportList_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReportList_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReportList_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReportList_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand
        Me.daReportList = New System.Data.OleDb.OleDbDataAdapter
        Me.OpenReport = New System.Windows.Forms.OpenFileDialog
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmReportList_Fill_Panel.SuspendLayout()
        CType(Me.gridReportList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TB
        '
        Me.TB.DesignerFlags = 0
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(330, 138)
        kGridFit.InstanceProps.IsFirstInGroup = True
        kHelp.InstanceProps.IsFirstInGroup = True
        kDelete.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kGridFit, kHelp, kPrint, kDelete, kSelectAll, kClose})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.LeftOfImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'kHelp1
        '
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        kHelp1.SharedProps.AppearancesSmall.Appearance = Appearance25
        kHelp1.SharedProps.Caption = "&Help"
        kHelp1.SharedProps.Category = "Buttons"
        kHelp1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        kHelp1.SharedProps.ToolTipText = "Display Help"
        '
        'kPrint1
        '
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        kPrint1.SharedProps.AppearancesSmall.Appearance = Appearance26
        kPrint1.SharedProps.Caption = "&Print"
        kPrint1.SharedProps.Category = "Buttons"
        kPrint1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        kPrint1.SharedProps.ToolTipText = "Print"
        '
        'kDelete1
        '
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        kDelete1.SharedProps.AppearancesSmall.Appearance = Appearance27
        kDelete1.SharedProps.Caption = "&Delete"
        kDelete1.SharedProps.Category = "Buttons"
        kDelete1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        kDelete1.SharedProps.ToolTipText = "Delete"
        '
        'kClose1
        '
        Appearance32.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        kClose1.SharedProps.AppearancesSmall.Appearance = Appearance32
        kClose1.SharedProps.Caption = "&Close"
        kClose1.SharedProps.Category = "Buttons"
        kClose1.SharedProps.ToolTipText = "Close"
        '
        'kAutofit
        '
        Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        kAutofit.SharedProps.AppearancesSmall.Appearance = Appearance37
        kAutofit.SharedProps.Caption = "Auto Fit"
        kAutofit.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        kAutofit.SharedProps.ToolTipText = "Auto Fit Columns"
        '
        'kSelectAll1
        '
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        kSelectAll1.SharedProps.AppearancesSmall.Appearance = Appearance30
        kSelectAll1.SharedProps.Caption = "&Select All"
        kSelectAll1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        kSelectAll1.SharedProps.ToolTipText = "Select All"
        '
        'kGridFit1
        '
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        kGridFit1.SharedProps.AppearancesSmall.Appearance = Appearance22
        kGridFit1.SharedProps.Caption = "Layout"
        kGridFit1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        kGridFit1.SharedProps.ToolTipText = "Send Selected Record to . . ."
        kGridFit1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutofit1, kBestFit1})
        '
        'kBestFit
        '
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        kBestFit.SharedProps.AppearancesSmall.Appearance = Appearance11
        kBestFit.SharedProps.Caption = "Best Fit"
        '
        'ContextMenu
        '
        ContextMenu.SharedProps.Caption = "ContextMenu"
        kDelete2.InstanceProps.IsFirstInGroup = True
        kSelectAll2.InstanceProps.IsFirstInGroup = True
        kAutofit2.InstanceProps.IsFirstInGroup = True
        ContextMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kPrint2, kDelete2, kSelectAll2, kAutofit2, kBestFit2})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp1, kPrint1, kDelete1, kClose1, kAutofit, kSelectAll1, kGridFit1, kBestFit, ContextMenu})
        '
        'frmReportList_Fill_Panel
        '
        Me.frmReportList_Fill_Panel.Controls.Add(Me.gridReportList)
        Me.frmReportList_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmReportList_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmReportList_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmReportList_Fill_Panel.Name = "frmReportList_Fill_Panel"
        Me.frmReportList_Fill_Panel.Size = New System.Drawing.Size(609, 290)
        Me.frmReportList_Fill_Panel.TabIndex = 0
        '
        'gridReportList
        '
        Me.gridReportList.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridReportList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridReportList.Location = New System.Drawing.Point(0, 0)
        Me.gridReportList.Name = "gridReportList"
        Me.gridReportList.Size = New System.Drawing.Size(609, 290)
        Me.gridReportList.TabIndex = 2
        '
        '_frmReportList_Toolbars_Dock_Area_Left
        '
        Me._frmReportList_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportList_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportList_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmReportList_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportList_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmReportList_Toolbars_Dock_Area_Left.Name = "_frmReportList_Toolbars_Dock_Area_Left"
        Me._frmReportList_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 290)
        Me._frmReportList_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmReportList_Toolbars_Dock_Area_Right
        '
        Me._frmReportList_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportList_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportList_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmReportList_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportList_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(609, 50)
        Me._frmReportList_Toolbars_Dock_Area_Right.Name = "_frmReportList_Toolbars_Dock_Area_Right"
        Me._frmReportList_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 290)
        Me._frmReportList_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmReportList_Toolbars_Dock_Area_Top
        '
        Me._frmReportList_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportList_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportList_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmReportList_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportList_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmReportList_Toolbars_Dock_Area_Top.Name = "_frmReportList_Toolbars_Dock_Area_Top"
        Me._frmReportList_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(609, 50)
        Me._frmReportList_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmReportList_Toolbars_Dock_Area_Bottom
        '
        Me._frmReportList_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportList_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportList_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmReportList_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportList_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 340)
        Me._frmReportList_Toolbars_Dock_Area_Bottom.Name = "_frmReportList_Toolbars_Dock_Area_Bottom"
        Me._frmReportList_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(609, 0)
        Me._frmReportList_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT ReportList.* FROM ReportList WHERE isSystemReport=0 "
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = "INSERT INTO ReportList (ReportID, ReportName, ReportFileName, isSystemReport, Rep" & _
            "ortGroup, LastUpdated) VALUES (?, ?, ?, ?, ?, ?)"
        Me.OleDbInsertCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ReportID", System.Data.OleDb.OleDbType.Guid, 0, "ReportID"), New System.Data.OleDb.OleDbParameter("ReportName", System.Data.OleDb.OleDbType.VarWChar, 0, "ReportName"), New System.Data.OleDb.OleDbParameter("ReportFileName", System.Data.OleDb.OleDbType.VarWChar, 0, "ReportFileName"), New System.Data.OleDb.OleDbParameter("isSystemReport", System.Data.OleDb.OleDbType.SmallInt, 0, "isSystemReport"), New System.Data.OleDb.OleDbParameter("ReportGroup", System.Data.OleDb.OleDbType.VarWChar, 0, "ReportGroup"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated")})
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = "UPDATE ReportList SET ReportID = ?, ReportName = ?, ReportFileName = ?, isSystemR" & _
            "eport = ?, ReportGroup = ?, LastUpdated = ? WHERE ((ReportID = ?))"
        Me.OleDbUpdateCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ReportID", System.Data.OleDb.OleDbType.Guid, 0, "ReportID"), New System.Data.OleDb.OleDbParameter("ReportName", System.Data.OleDb.OleDbType.VarWChar, 0, "ReportName"), New System.Data.OleDb.OleDbParameter("ReportFileName", System.Data.OleDb.OleDbType.VarWChar, 0, "ReportFileName"), New System.Data.OleDb.OleDbParameter("isSystemReport", System.Data.OleDb.OleDbType.SmallInt, 0, "isSystemReport"), New System.Data.OleDb.OleDbParameter("ReportGroup", System.Data.OleDb.OleDbType.VarWChar, 0, "ReportGroup"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("Original_ReportID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReportID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = "DELETE FROM ReportList WHERE ((ReportID = ?))"
        Me.OleDbDeleteCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_ReportID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReportID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daReportList
        '
        Me.daReportList.DeleteCommand = Me.OleDbDeleteCommand1
        Me.daReportList.InsertCommand = Me.OleDbInsertCommand1
        Me.daReportList.SelectCommand = Me.OleDbSelectCommand1
        Me.daReportList.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ReportList", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ReportID", "ReportID"), New System.Data.Common.DataColumnMapping("ReportName", "ReportName"), New System.Data.Common.DataColumnMapping("ReportFileName", "ReportFileName"), New System.Data.Common.DataColumnMapping("isSystemReport", "isSystemReport"), New System.Data.Common.DataColumnMapping("ReportGroup", "ReportGroup"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated")})})
        Me.daReportList.UpdateCommand = Me.OleDbUpdateCommand1
        '
        'frmReportList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(609, 340)
        Me.TB.SetContextMenuUltra(Me, "ContextMenu")
        Me.Controls.Add(Me.frmReportList_Fill_Panel)
        Me.Controls.Add(Me._frmReportList_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmReportList_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmReportList_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmReportList_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(617, 374)
        Me.Name = "frmReportList"
        Me.Text = "Add Custom Report Screen"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmReportList_Fill_Panel.ResumeLayout(False)
        CType(Me.gridReportList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmReportList_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmReportList_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReportList_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReportList_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReportList_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents gridReportList As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents daReportList As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OpenReport As System.Windows.Forms.OpenFileDialog
End Class
