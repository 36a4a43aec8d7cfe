' Applies the foreground color chosen on the settings form to one of two sample row styles, and
' records it for whichever form is selected in the form list. The color comes from lblFG's text,
' read as an OLE color number. It is written to gridSample's band layout, so the preview updates
' at once, and to a class-level field for that form. The active row in gridSample chooses between
' the normal and the alternate row style, and the active row in gridForms chooses which field
' receives the color.
#Region "Namespaces"
Imports System
Imports System.Math
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Threading
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.UltraWinStatusBar
Imports BQCCProcess90.clsccprocess
#End Region
Partial Class frmSettings
    Inherits System.Windows.Forms.Form






    ''' <summary>
    ''' Each assignment converts lblFG.Text with CInt and then ColorTranslator.FromOle, which reads
    ''' the number as 0x00BBGGRR. For example, text "255" gives 0x0000FF, which is pure red.
    ''' Non-numeric text makes the first CInt throw, before the preview or any field changes.
    ''' </summary>
    Private Sub fp_SetForeColor()
        With gridSample
            ' Only index 0 and index 1 are handled; any other active row changes nothing. Both
            ' gridSample and gridForms need an active row here, or reading its members throws.
            Select Case .ActiveRow.Index
                Case 0

                    ' Row 0 drives the band's regular row appearance, so the preview repaints
                    ' non-alternate rows before the stored field is updated below.
                    .DisplayLayout.Bands(0).Override.RowAppearance.ForeColor = ColorTranslator.FromOle(CInt(lblFG.Text))


                    ' The first cell of the selected gridForms row holds the form's caption.
                    ' Select Case tests the cases in order and runs only the first match, so if a
                    ' custom label equals a fixed caption such as "Payment", the earlier case
                    ' wins. A caption that matches no case stores nothing, even though the preview
                    ' has already changed.
                    Select Case gridForms.ActiveRow.Cells(0).Value

                        ' Captions taken from element 0 of the custom label arrays follow the
                        ' names the user has configured, while the quoted captions are fixed text.
                        Case gs_ActivityCode_CusLabels(0)
                            fs_CFEVENactivity = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Billing Review"
                            fs_CFEVENbillrev = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Billing Schedule"
                            fs_CFEVENbillsched = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Budget_Cuslabels(0)
                            fs_CFEVENbudget = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Client_CusLabels(0)
                            fs_CFEVENclient = ColorTranslator.FromOle(CInt(lblFG.Text))
                        ' This caption is built from the client label, so a client label of
                        ' "Customer" matches the row "Customer Contact".
                        Case gs_Client_CusLabels(0) & " Contact"
                            fs_CFEVENclientcontact = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Employee_CusLabels(0)
                            fs_CFEVENemployee = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_ExpenseCode_CusLabels(0)
                            fs_CFEVENexpense = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_ExpenseLog_CusLabels(0)
                            fs_CFEVENexpenselog = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Service Fee Schedule"
                            fs_CFEVENfeeschedule = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Expense Fee Schedule"
                            fs_CFEVENExpfeeschedule = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Grouping"
                            fs_CFEVENgrouping = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Invoice Review"
                            fs_CFEVENinvrev = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Manual Invoice"
                            fs_CFEVENmaninv = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Payment"
                            fs_CFEVENpayment = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Project_CusLabels(0)
                            fs_CFEVENproject = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Reports"
                            fs_CFEVENreports = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Find"
                            fs_CFEVENsearch = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_TimeEntry_CusLabels(0)
                            fs_CFEVENtimecard = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Vendor_CusLabels(0)
                            fs_CFEVENVendor = ColorTranslator.FromOle(CInt(lblFG.Text))
                        ' This caption is built from the project label, so a project label of
                        ' "Job" matches the row "Job Control".
                        Case gs_Project_CusLabels(0) & " Control"
                            fs_CFEVENPctrl = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Estimate_Cuslabels(0)
                            fs_CFEVENEstimate = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Timer"
                            fs_CFEVENTimer = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Document Management"
                            fs_CFEVENDoc = ColorTranslator.FromOle(CInt(lblFG.Text))
                    End Select

                ' Row 1 repeats the block above, but it targets the alternate row appearance and a
                ' parallel set of fields.
                Case 1
                    .DisplayLayout.Bands(0).Override.RowAlternateAppearance.ForeColor = ColorTranslator.FromOle(CInt(lblFG.Text))


                    ' The captions must match the row 0 block case for case. A form added to only
                    ' one block gets only one of its two colors stored.
                    Select Case gridForms.ActiveRow.Cells(0).Value

                        Case gs_ActivityCode_CusLabels(0)
                            fs_CFODDactivity = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Billing Review"
                            fs_CFODDbillrev = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Billing Schedule"
                            fs_CFODDbillsched = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Budget_Cuslabels(0)
                            fs_CFODDbudget = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Client_CusLabels(0)
                            fs_CFODDclient = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Client_CusLabels(0) & " Contact"
                            fs_CFODDclientcontact = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Employee_CusLabels(0)
                            fs_CFODDemployee = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_ExpenseCode_CusLabels(0)
                            fs_CFODDexpense = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_ExpenseLog_CusLabels(0)
                            fs_CFODDexpenselog = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Service Fee Schedule"
                            fs_CFODDfeeschedule = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Expense Fee Schedule"
                            fs_CFODDExpfeeschedule = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Grouping"
                            fs_CFODDgrouping = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Invoice Review"
                            fs_CFODDinvrev = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Manual Invoice"
                            fs_CFODDmaninv = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Payment"
                            fs_CFODDpayment = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Project_CusLabels(0)
                            fs_CFODDproject = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Reports"
                            fs_CFODDreports = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Find"
                            fs_CFODDsearch = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_TimeEntry_CusLabels(0)
                            fs_CFODDtimecard = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Vendor_CusLabels(0)
                            fs_CFODDVendor = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Project_CusLabels(0) & " Control"
                            fs_CFODDPctrl = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case gs_Estimate_Cuslabels(0)
                            fs_CFODDEstimate = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Timer"
                            fs_CFODDTimer = ColorTranslator.FromOle(CInt(lblFG.Text))
                        Case "Document Management"
                            ' This is the last case; a form whose caption does not appear in this
                            ' list keeps its previous alternate foreground color.
                            fs_CFODDDoc = ColorTranslator.FromOle(CInt(lblFG.Text))
                    End Select
            End Select
        End With
    End Sub
End Class
