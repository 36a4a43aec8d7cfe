' Applies the colour held in lblBG1 to whichever sample row is selected in gridSample1, then
' records it in the form-level colour field for the form currently selected in gridForms1. Sample
' row 0 stands for the plain row look (the EVEN fields) and row 1 for the alternate row look (the
' ODD fields). The routine reads both grids' active rows and the label text every time it runs, so
' all three must be set first.
Option Explicit On

Imports System
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first sample row drives the band's RowAppearance and the second drives
    ''' RowAlternateAppearance, so the preview grid shows the result at once while the chosen field
    ''' keeps it for later use. Any other active index falls through both cases and changes nothing.
    ''' </summary>
    Private Sub fp_SetBackColor_C()
        ' ActiveRow must not be Nothing here, and the same holds for gridForms1 below; an
        ' unselected grid raises a null reference error before any colour is applied.
        Select Case Me.gridSample1.ActiveRow.Index
            Case 0
                ' lblBG1.Text must hold an integer OLE colour, which CInt converts before FromOle;
                ' non-numeric text throws before the preview or any field is touched. For example,
                ' text "255" gives pure red, since OLE packs colours as blue-green-red with red in
                ' the low byte.
                gridSample1.DisplayLayout.Bands(0).Override.RowAppearance.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                ' The first cell of the selected form row is matched against fixed captions and
                ' against custom label captions; Select Case takes only the first match, so a
                ' custom label equal to an earlier caption sends the colour to that earlier field.
                ' A name matching no case still updates the preview but stores nothing.
                Select Case Me.gridForms1.ActiveRow.Cells(0).Value
                    Case "Billing Review"
                        fs_CBEVENbillrev_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Billing Schedule"
                        fs_CBEVENbillsched_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    ' Budget, client, employee, expense log, project, time entry, vendor and
                    ' estimate rows are matched by element 0 of their custom label arrays, so
                    ' renaming those labels keeps the match working.
                    Case gs_Budget_Cuslabels(0)
                        fs_CBEVENbudget_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Client_CusLabels(0)
                        fs_CBEVENclient_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Employee_CusLabels(0)
                        fs_CBEVENemployee_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_ExpenseLog_CusLabels(0)
                        fs_CBEVENexpenselog_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Service Fee Schedule"
                        fs_CBEVENfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Expense Fee Schedule"
                        fs_CBEVENExpfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Grouping"
                        fs_CBEVENgrouping_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Invoice Review"
                        fs_CBEVENinvrev_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Manual Invoice"
                        fs_CBEVENmaninv_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Payment"
                        fs_CBEVENpayment_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Project_CusLabels(0)
                        fs_CBEVENproject_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Reports"
                        fs_CBEVENreports_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Find"
                        fs_CBEVENsearch_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_TimeEntry_CusLabels(0)
                        fs_CBEVENtimecard_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    ' Composite captions are built as the time entry label plus " Weekly", and
                    ' below as the project label plus " Control", so they stay distinct from the
                    ' plain label cases above them.
                    Case gs_TimeEntry_CusLabels(0) & " Weekly"
                        fs_CBEVENCalView_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Project_CusLabels(0) & " Control"
                        fs_CBEVENPctrl_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Vendor_CusLabels(0)
                        fs_CBEVENVendor_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Estimate_Cuslabels(0)
                        fs_CBEVENEstimate_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Timer"
                        fs_CBEVENTimer_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                End Select
            ' This branch mirrors the one above row for row, writing the ODD fields where that
            ' branch writes the EVEN fields; adding a form means adding a case in both branches.
            Case 1
                ' Only the alternate-row look of band 0 in the preview changes here; the plain-row
                ' colour already set stays as it was.
                gridSample1.DisplayLayout.Bands(0).Override.RowAlternateAppearance.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                Select Case Me.gridForms1.ActiveRow.Cells(0).Value
                    Case "Billing Review"
                        fs_CBODDbillrev_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Billing Schedule"
                        fs_CBODDbillsched_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Budget_Cuslabels(0)
                        fs_CBODDbudget_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Client_CusLabels(0)
                        fs_CBODDclient_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Employee_CusLabels(0)
                        fs_CBODDemployee_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_ExpenseLog_CusLabels(0)
                        fs_CBODDexpenselog_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Service Fee Schedule"
                        fs_CBODDfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Expense Fee Schedule"
                        fs_CBODDExpfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Grouping"
                        fs_CBODDgrouping_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Invoice Review"
                        fs_CBODDinvrev_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Manual Invoice"
                        fs_CBODDmaninv_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Payment"
                        fs_CBODDpayment_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Project_CusLabels(0)
                        fs_CBODDproject_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Reports"
                        fs_CBODDreports_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case "Find"
                        fs_CBODDsearch_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_TimeEntry_CusLabels(0)
                        fs_CBODDtimecard_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_TimeEntry_CusLabels(0) & " Weekly"
                        fs_CBODDCalView_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Project_CusLabels(0) & " Control"
                        fs_CBODDPctrl_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Vendor_CusLabels(0)
                        fs_CBODDVendor_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    Case gs_Estimate_Cuslabels(0)
                        fs_CBODDEstimate_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                    ' The Timer case ends this list, so it pairs with the Timer case at the end of
                    ' the EVEN list; keep both lists in the same order when editing.
                    Case "Timer"
                        fs_CBODDTimer_C = System.Drawing.ColorTranslator.FromOle(CInt(Me.lblBG1.Text))
                End Select
        End Select
    End Sub


End Class
