Partial Class frmClient
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim PopupMenuTool34 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpTimeCard")
        Dim ButtonTool400 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim ButtonTool401 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool402 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim ButtonTool403 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim ButtonTool404 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool405 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool406 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Show More Contacts")
        Dim ButtonTool407 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to QuickBooks")
        Dim ButtonTool408 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Excel")
        Dim ButtonTool409 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExporttoCSVfile")
        Dim ButtonTool410 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clone")
        Dim ButtonTool411 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Group")
        Dim ButtonTool412 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool413 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClient))
        Dim ButtonTool414 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool415 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clone")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool416 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Group")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool417 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool418 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool419 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to QuickBooks")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool420 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Show More Contacts")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool421 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool422 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool423 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Excel")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool424 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool425 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExporttoCSVfile")
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        PopupMenuTool34.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[False]
        PopupMenuTool34.SharedProps.Caption = "popUpTimeCard"
        ButtonTool403.InstanceProps.IsFirstInGroup = True
        ButtonTool404.InstanceProps.IsFirstInGroup = True
        ButtonTool406.InstanceProps.IsFirstInGroup = True
        ButtonTool408.InstanceProps.IsFirstInGroup = True
        ButtonTool410.InstanceProps.IsFirstInGroup = True
        ButtonTool411.InstanceProps.IsFirstInGroup = True
        ButtonTool412.InstanceProps.IsFirstInGroup = True
        PopupMenuTool34.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool400, ButtonTool401, ButtonTool402, ButtonTool403, ButtonTool404, ButtonTool405, ButtonTool406, ButtonTool407, ButtonTool408, ButtonTool409, ButtonTool410, ButtonTool411, ButtonTool412})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool413.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool413.SharedProps.Caption = "&New"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool414.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool414.SharedProps.Caption = "Sa&ve"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool415.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool415.SharedProps.Caption = "C&lone"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool416.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool416.SharedProps.Caption = "&Group"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool417.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool417.SharedProps.Caption = "&Print   "
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool418.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool418.SharedProps.Caption = "&Delete"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool419.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool419.SharedProps.Caption = "Send to &QuickBooks"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool420.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool420.SharedProps.Caption = "Show &More Contacts"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool421.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool421.SharedProps.Caption = "Ca&ncel"
        ButtonTool421.SharedProps.Visible = False
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool422.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool422.SharedProps.Caption = "Find"
        ButtonTool422.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool423.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool423.SharedProps.Caption = "Export to Excel"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool424.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool424.SharedProps.Caption = "Open"
        Appearance100.Image = CType(resources.GetObject("Appearance100.Image"), Object)
        ButtonTool425.SharedProps.AppearancesSmall.Appearance = Appearance100
        ButtonTool425.SharedProps.Caption = "Export to CSV file"
        Me.tbrClient.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool34, ButtonTool413, ButtonTool414, ButtonTool415, ButtonTool416, ButtonTool417, ButtonTool418, ButtonTool419, ButtonTool420, ButtonTool421, ButtonTool422, ButtonTool423, ButtonTool424, ButtonTool425})
        Me.tbrClient.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(827, 566)
        Me.Controls.Add(Me.frmClient_Fill_Panel)
        Me.Controls.Add(Me._frmClient_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmClient_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmClient_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmClient_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(835, 600)
        Me.Name = "frmClient"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "Client"
        Me.Text = "Client"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtCliState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCliStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ssDateCliSince, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboClientMgr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.gridClientContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTerms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.cmbDate1b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDate1a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDate1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        CType(Me.grdTransactionHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TBFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmClient_Fill_Panel.ResumeLayout(False)
        Me.frmClient_Fill_Panel_Fill_Panel.ResumeLayout(False)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.ResumeLayout(False)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.PerformLayout()
        CType(Me.ssTabClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ssTabClient.ResumeLayout(False)
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbrClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
