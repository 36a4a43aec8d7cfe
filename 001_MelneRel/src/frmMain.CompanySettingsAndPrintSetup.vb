' Opens the company settings window and lets the user choose the printer held in BillQuickPrinter.
' fp_SettingsCompany shows the frmCompany instance either as an MDI child or as a taskbar window,
' depending on gb_NonMdi; fp_FilePrintSetup binds the print dialog to BillQuickPrinter and keeps
' an accepted, valid choice.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinTree

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	Friend WithEvents PrtDialog As System.Windows.Forms.PrintDialog

	Private Shared Function GetStateButtonTool(ByVal tool As Infragistics.Win.UltraWinToolbars.ToolBase) As Infragistics.Win.UltraWinToolbars.StateButtonTool
		Dim btn As Infragistics.Win.UltraWinToolbars.StateButtonTool
		' CType throws InvalidCastException when the tool is not a StateButtonTool.
		btn = CType(tool, Infragistics.Win.UltraWinToolbars.StateButtonTool)

		Return btn
	End Function
	Private Sub fp_SettingsCompany()
		Dim lform_temp As frmCompany
		Me.Refresh()
		lform_temp = frmCompany.DefInstance
        If lform_temp Is Nothing Then
            Exit Sub
        End If
		' Outside non-MDI mode the form is docked inside this window; otherwise it gets its own
		' taskbar entry.
		If Not mdlMain.gb_NonMdi Then
			lform_temp.MdiParent = Me
		Else
			lform_temp.ShowInTaskbar = True
		End If
		lform_temp.Show()
		lform_temp.BringToFront()


	End Sub

	Private Sub fp_FilePrintSetup()
        On Error GoTo HandleErr

        PrtDialog.Document = BillQuickPrinter
       
TryAgain:
        Dim answer As DialogResult = PrtDialog.ShowDialog

        If answer = Windows.Forms.DialogResult.OK Then
            ' Cancel or invalid settings leave the previous BillQuickPrinter and gb_UserPrinter
            ' unchanged.
            If PrtDialog.Document.PrinterSettings.IsValid Then
                BillQuickPrinter = PrtDialog.Document
                mdlGDecl.gb_UserPrinter = True
            End If
        End If
        Exit Sub
HandleErr:
        ' On error 5, the dialog is given a new PrintDocument and shown again; other errors only
        ' produce a message.
        If Err.Number = 5 Then
            Err.Clear()
            PrtDialog.Document = New System.Drawing.Printing.PrintDocument
            Resume TryAgain
        End If

        MsgBox("Error: " & Err.Number & vbCrLf & Err.Description, MsgBoxStyle.Information, "Message")

    End Sub

End Class
