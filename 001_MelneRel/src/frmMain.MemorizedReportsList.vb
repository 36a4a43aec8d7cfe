' Rebuilds the memorized-reports popup menu from the Query table, and keeps a shared flag in step
' with whether the tabbed MDI manager is enabled. fp_AddMemorizedReports first empties the popup,
' then adds one button per query row, sorted by name, with the QueryID as the key and the
' QueryName as the caption.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	Friend WithEvents MainTabbedCtr As Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager

	Friend Sub fp_AddMemorizedReports()

		On Error GoTo ErrHandler

		Dim rs As DataTable
		Dim ls_Sql As String

		Dim lbtn_QueryTool As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim li_Index As Integer

		' Each tool is removed from both the popup and the toolbar's shared tool collection, so
		' every call starts the rebuild from an empty menu.
		Do While CType(MainMenu.Tools("mnuMemorizedReports"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).Tools.Count > 0

			Dim lbtn_Tool As Infragistics.Win.UltraWinToolbars.ToolBase

			lbtn_Tool = CType(MainMenu.Tools("mnuMemorizedReports"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).Tools.Item(0)

			CType(MainMenu.Tools("mnuMemorizedReports"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).Tools.Remove(lbtn_Tool)
			MainMenu.Tools.Remove(MainMenu.Tools(lbtn_Tool.Key))
		Loop

		ls_Sql = "SELECT QueryID, QueryName FROM Query ORDER BY QueryName;"
		rs = gf_GetDataTable(ls_Sql, cnGlobal)

		If Not rs Is Nothing Then

			For li_Index = 0 To rs.Rows.Count - 1

				lbtn_QueryTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(rs.Rows(li_Index)("QueryID").ToString)
				' Appending an empty string turns a null QueryName into an empty caption.
				lbtn_QueryTool.SharedProps.Caption = rs.Rows(li_Index)("QueryName") & ""

				MainMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {lbtn_QueryTool})
				CType(MainMenu.Tools("mnuMemorizedReports"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {CType(lbtn_QueryTool, Infragistics.Win.UltraWinToolbars.ToolBase)})
			Next

		End If

		Exit Sub

ErrHandler:
		' An error partway through leaves the menu only partly rebuilt.
		MsgBox(Err.Description, MsgBoxStyle.Exclamation)

	End Sub

	Private Sub MainTabbedCtr_PropertyChanged(ByVal sender As Object, ByVal e As Infragistics.Win.PropertyChangedEventArgs) Handles MainTabbedCtr.PropertyChanged

		' Every property change copies the manager's Enabled state into gb_TabMdi.
		If Me.MainTabbedCtr.Enabled = True Then
			gb_TabMdi = True
		Else
			gb_TabMdi = False
		End If

	End Sub

End Class
