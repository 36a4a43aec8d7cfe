' Applies the foreground colour held in lblFG to the sample grid and stores it in the matching
' per-module colour field. The active row of gridSample decides which set is changed. Row 0
' updates the band's normal row appearance and the fs_CFEVEN fields. Row 1 updates the alternate
' row appearance and the fs_CFODD fields. The active node of TreeUP picks the module, so both the
' grid's active row and the tree's active node must be set before the call.
Imports System
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Partial Public Class frmPrefrences

    Inherits System.Windows.Forms.Form

    'START TO SET MODULE WISE FORCE COLOR PROPERTIES'


#Region "Grid Forecolor"
    ''' <summary>
    ''' Reads lblFG.Text as an OLE colour integer and converts it with ColorTranslator.FromOle. OLE
    ''' colours store blue-green-red, so for example "255" gives pure red and "16711680" gives pure
    ''' blue. If the text is not numeric, CInt raises an exception before any field changes. If
    ''' ActiveRow or ActiveNode is Nothing, the first property access fails.
    ''' </summary>
    Private Sub fp_SetForeColor()
        ' Only row indexes 0 and 1 are handled. Any other active row leaves both the grid and
        ' every stored field unchanged.
        If gridSample.ActiveRow.Index = 0 Then
            ' The sample grid is recoloured before the module match. So when the node text matches
            ' no Case, the preview still changes but no module field records the colour.
            gridSample.DisplayLayout.Bands(0).Override.RowAppearance.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
            ' Cases are tested from the top and the first match wins. If a custom label from a gs_
            ' array equals a fixed literal further down, such as "Payment", only the earlier field
            ' is set. The literal's own field is left alone.
            Select Case TreeUP.ActiveNode.Text
                Case gs_ActivityCode_CusLabels(0)
                    fs_CFEVENactivity = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Billing Review"
                    fs_CFEVENbillrev = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Billing Schedule"
                    fs_CFEVENbillsched = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                ' Module names that users can rename come from element 0 of the gs_ label arrays.
                ' Tree text must therefore match the current custom label, not a fixed name.
                Case gs_Budget_Cuslabels(0)
                    fs_CFEVENbudget = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_Client_CusLabels(0)
                    fs_CFEVENclient = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                ' Composite names are built from the custom label plus a suffix. For example, if
                ' gs_Client_CusLabels(0) is "Customer", the node text must be exactly "Customer
                ' Contact" to reach the client-contact field.
                Case gs_Client_CusLabels(0) & " Contact"
                    fs_CFEVENclientcontact = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_Employee_CusLabels(0)
                    fs_CFEVENemployee = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_ExpenseCode_CusLabels(0)
                    fs_CFEVENexpense = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_ExpenseLog_CusLabels(0)
                    fs_CFEVENexpenselog = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Service Fee Schedule"
                    fs_CFEVENfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Expense Fee Schedule"
                    fs_CFEVENExpfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Grouping"
                    fs_CFEVENgrouping = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Invoice Review"
                    fs_CFEVENinvrev = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Manual Invoice"
                    fs_CFEVENmaninv = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Payment"
                    fs_CFEVENpayment = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_Project_CusLabels(0)
                    fs_CFEVENproject = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Reports"
                    fs_CFEVENreports = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Find"
                    fs_CFEVENsearch = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_TimeEntry_CusLabels(0)
                    fs_CFEVENtimecard = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                ' The weekly time-entry view stores its colour in the CalView field, not in a
                ' field named after time entry.
                Case gs_TimeEntry_CusLabels(0) & " Weekly"
                    fs_CFEVENCalView = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_Vendor_CusLabels(0)
                    fs_CFEVENVendor = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                ' Project Control comes after the plain project label, but the strings differ by
                ' the " Control" suffix. A node named with the bare label never reaches this Case.
                Case gs_Project_CusLabels(0) & " Control"
                    fs_CFEVENPctrl = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Timer"
                    fs_CFEVENTimer = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Document Management"
                    fs_CFEVENDoc = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Log Viewer"
                    fs_CFEVENLogViewer = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Currency Manager"
                    fs_CFEVENCurMang = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Terms"
                    fs_CFEVENTerms = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Credit Memo"
                    fs_CFEVENCM = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
            End Select
        ElseIf gridSample.ActiveRow.Index = 1 Then
            ' Alternate rows use RowAlternateAppearance. The colour is again converted from
            ' lblFG.Text, so both branches read the same source value.
            gridSample.DisplayLayout.Bands(0).Override.RowAlternateAppearance.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
            ' This Case list mirrors the even-row list one for one. When a module is added or
            ' renamed, change both lists, or one row style will silently stop being saved for it.
            Select Case TreeUP.ActiveNode.Text
                Case gs_ActivityCode_CusLabels(0)
                    fs_CFODDactivity = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Billing Review"
                    fs_CFODDbillrev = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Billing Schedule"
                    fs_CFODDbillsched = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_Budget_Cuslabels(0)
                    fs_CFODDbudget = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_Client_CusLabels(0)
                    fs_CFODDclient = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_Client_CusLabels(0) & " Contact"
                    fs_CFODDclientcontact = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_Employee_CusLabels(0)
                    fs_CFODDemployee = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_ExpenseCode_CusLabels(0)
                    fs_CFODDexpense = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_ExpenseLog_CusLabels(0)
                    fs_CFODDexpenselog = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Service Fee Schedule"
                    fs_CFODDfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Expense Fee Schedule"
                    fs_CFODDExpfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Grouping"
                    fs_CFODDgrouping = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Invoice Review"
                    fs_CFODDinvrev = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Manual Invoice"
                    fs_CFODDmaninv = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Payment"
                    fs_CFODDpayment = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_Project_CusLabels(0)
                    fs_CFODDproject = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Reports"
                    fs_CFODDreports = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Find"
                    fs_CFODDsearch = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_TimeEntry_CusLabels(0)
                    fs_CFODDtimecard = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_TimeEntry_CusLabels(0) & " Weekly"
                    fs_CFODDCalView = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case gs_Vendor_CusLabels(0)
                    fs_CFODDVendor = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                ' Same suffix rule as the even-row branch. The node text must be the project
                ' custom label followed by " Control".
                Case gs_Project_CusLabels(0) & " Control"
                    fs_CFODDPctrl = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Timer"
                    fs_CFODDTimer = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Document Management"
                    fs_CFODDDoc = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Log Viewer"
                    fs_CFODDLogViewer = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Currency Manager"
                    fs_CFODDCurMang = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                Case "Terms"
                    fs_CFODDTerms = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
                ' An unmatched node falls past this last Case without error. The grid preview
                ' keeps the new colour, but no fs_CFODD field is updated.
                Case "Credit Memo"
                    fs_CFODDCM = System.Drawing.ColorTranslator.FromOle(CInt(lblFG.Text))
            End Select
        End If
    End Sub
#End Region

End Class
