' Drives the font part of a preferences form that holds a tree of screen names and two sample
' grids. fp_AddItems binds two sample rows to both grids and renames the tree's child nodes by
' position from two name lists. fp_SetFonts_C reads the font name, size and style labels and
' applies them to the row font of gridSample1. It then copies the same three label texts into the
' field set for the screen named by the active tree node. Its Case texts match the node texts that
' fp_AddItems builds from the same literals and label arrays.
Option Strict Off
Option Explicit On
Partial Public Class frmPrefrences
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a Font only when both name and size labels are non-blank; the size text must convert
    ''' with CSng. The per-screen fields are still written afterwards, even when the labels are
    ''' blank.
    ''' </summary>
    Private Sub fp_SetFonts_C()

        Dim ldfont_Rw As Font
        Dim lso_FontDesign As Infragistics.Win.FontData

        If Trim(lblFontName1.Text) <> "" And Trim(lblFontSize1.Text) <> "" Then
            Select Case lblFontStyle1.Text
                ' "Verdana" in the style label is treated as Regular. Any style text not listed
                ' reaches Case Else, which leaves ldfont_Rw as Nothing, so the grid font is left
                ' unchanged.
                Case "Verdana", "Regular"
                    ldfont_Rw = New Font(lblFontName1.Text, CSng(lblFontSize1.Text), FontStyle.Regular)
                Case "Bold"
                    ldfont_Rw = New Font(lblFontName1.Text, CSng(lblFontSize1.Text), FontStyle.Bold)
                Case "Italic"
                    ldfont_Rw = New Font(lblFontName1.Text, CSng(lblFontSize1.Text), FontStyle.Italic)
                Case "Bold Italic"
                    ' Regular is 0, Bold is 1 and Italic is 2, so the sum is 3, the combined Bold
                    ' and Italic style.
                    ldfont_Rw = New Font(lblFontName1.Text, CSng(lblFontSize1.Text), CType((FontStyle.Regular + FontStyle.Bold + FontStyle.Italic), FontStyle))
                Case Else

            End Select

            ' The FontData of band 0's row appearance is changed in place, so the edits show
            ' directly in gridSample1; gridSample is not touched here.
            lso_FontDesign = Me.gridSample1.DisplayLayout.Bands(0).Override.RowAppearance.FontData
            If Not ldfont_Rw Is Nothing Then
                ' Both flags are set to True or False and never left at Default, so a Bold or
                ' Italic from an earlier pick is cleared when the new font lacks it.
                If ldfont_Rw.Italic Then
                    lso_FontDesign.Italic = Infragistics.Win.DefaultableBoolean.True
                Else
                    lso_FontDesign.Italic = Infragistics.Win.DefaultableBoolean.False
                End If
                If ldfont_Rw.Bold Then
                    lso_FontDesign.Bold = Infragistics.Win.DefaultableBoolean.True
                Else
                    lso_FontDesign.Bold = Infragistics.Win.DefaultableBoolean.False
                End If
                lso_FontDesign.SizeInPoints = ldfont_Rw.Size
                lso_FontDesign.Name = ldfont_Rw.Name
            End If
            ' Only drops the local reference; the grid keeps the values written above.
            lso_FontDesign = Nothing
        End If

        ' An active node is required. Select Case takes the first Case that matches, so if a
        ' custom label equals one of the literal texts, the earlier branch wins. Node texts with
        ' no Case, such as Document Management or the Contact node, store nothing. The raw label
        ' strings are stored without conversion.
        Select Case TreeUP.ActiveNode.Text
            Case "Billing Review"
                fs_FNbillrev_C = Me.lblFontName1.Text
                fs_FSZbillrev_C = Me.lblFontSize1.Text
                fs_FSTbillrev_C = Me.lblFontStyle1.Text
            Case "Billing Schedule"
                fs_FNbillsched_C = Me.lblFontName1.Text
                fs_FSZbillsched_C = Me.lblFontSize1.Text
                fs_FSTbillsched_C = Me.lblFontStyle1.Text

            Case gs_Budget_Cuslabels(0)
                fs_FNbudget_C = Me.lblFontName1.Text
                fs_FSZbudget_C = Me.lblFontSize1.Text
                fs_FSTbudget_C = Me.lblFontStyle1.Text
            Case gs_Client_CusLabels(0)
                fs_FNclient_C = Me.lblFontName1.Text
                fs_FSZclient_C = Me.lblFontSize1.Text
                fs_FSTclient_C = Me.lblFontStyle1.Text

            Case gs_Employee_CusLabels(0)
                fs_FNemployee_C = Me.lblFontName1.Text
                fs_FSZemployee_C = Me.lblFontSize1.Text
                fs_FSTemployee_C = Me.lblFontStyle1.Text

            Case gs_ExpenseLog_CusLabels(0)
                fs_FNexpenselog_C = Me.lblFontName1.Text
                fs_FSZexpenselog_C = Me.lblFontSize1.Text
                fs_FSTexpenselog_C = Me.lblFontStyle1.Text

            Case "Service Fee Schedule"
                fs_FNfeeschedule_C = Me.lblFontName1.Text
                fs_FSZfeeschedule_C = Me.lblFontSize1.Text
                fs_FSTfeeschedule_C = Me.lblFontStyle1.Text

            Case "Expense Fee Schedule"
                fs_FNExpfeeschedule_C = Me.lblFontName1.Text
                fs_FSZExpfeeschedule_C = Me.lblFontSize1.Text
                fs_FSTExpfeeschedule_C = Me.lblFontStyle1.Text

            Case "Grouping"
                fs_FNgrouping_C = Me.lblFontName1.Text
                fs_FSZgrouping_C = Me.lblFontSize1.Text
                fs_FSTgrouping_C = Me.lblFontStyle1.Text

            Case "Invoice Review"
                fs_FNinvrev_C = Me.lblFontName1.Text
                fs_FSZinvrev_C = Me.lblFontSize1.Text
                fs_FSTinvrev_C = Me.lblFontStyle1.Text

            Case "Manual Invoice"

                fs_FNmaninv_C = Me.lblFontName1.Text
                fs_FSZmaninv_C = Me.lblFontSize1.Text
                fs_FSTmaninv_C = Me.lblFontStyle1.Text

            Case "Payment"
                fs_FNpayment_C = Me.lblFontName1.Text
                fs_FSZpayment_C = Me.lblFontSize1.Text
                fs_FSTpayment_C = Me.lblFontStyle1.Text

            Case gs_Project_CusLabels(0)
                fs_FNproject_C = Me.lblFontName1.Text
                fs_FSZproject_C = Me.lblFontSize1.Text
                fs_FSTproject_C = Me.lblFontStyle1.Text

            Case "Reports"
                fs_FNreports_C = Me.lblFontName1.Text
                fs_FSZreports_C = Me.lblFontSize1.Text
                fs_FSTreports_C = Me.lblFontStyle1.Text

            Case "Find"
                fs_FNsearch_C = Me.lblFontName1.Text
                fs_FSZsearch_C = Me.lblFontSize1.Text
                fs_FSTsearch_C = Me.lblFontStyle1.Text

            Case gs_TimeEntry_CusLabels(0)
                fs_FNtimecard_C = Me.lblFontName1.Text
                fs_FSZtimecard_C = Me.lblFontSize1.Text
                fs_FSTtimecard_C = Me.lblFontStyle1.Text
            ' Compares against the label plus " Weekly", the same text fp_AddItems gives the
            ' weekly node. The plain label's Case above catches only the exact label text.
            Case gs_TimeEntry_CusLabels(0) & " Weekly"
                fs_FNCalView_C = Me.lblFontName1.Text
                fs_FSZCalView_C = Me.lblFontSize1.Text
                fs_FSTCalView_C = Me.lblFontStyle1.Text
            Case gs_Project_CusLabels(0) & " Control"
                fs_FNPctrl_C = Me.lblFontName1.Text
                fs_FSZPctrl_C = Me.lblFontSize1.Text
                fs_FSTPctrl_C = Me.lblFontStyle1.Text
            Case gs_Vendor_CusLabels(0)
                fs_FNVendor_C = Me.lblFontName1.Text
                fs_FSZVendor_C = Me.lblFontSize1.Text
                fs_FSTVendor_C = Me.lblFontStyle1.Text
            Case "Timer"
                fs_FNTimer_C = Me.lblFontName1.Text
                fs_FSZTimer_C = Me.lblFontSize1.Text
                fs_FSTTimer_C = Me.lblFontStyle1.Text
            Case gs_Estimate_Cuslabels(0)
                fs_FNEstimate_C = Me.lblFontName1.Text
                fs_FSZEstimate_C = Me.lblFontSize1.Text
                fs_FSTEstimate_C = Me.lblFontStyle1.Text
            Case "Credit Memo"
                fs_FNCM_C = Me.lblFontName1.Text
                fs_FSZCM_C = Me.lblFontSize1.Text
                fs_FSTCM_C = Me.lblFontStyle1.Text
        End Select

    End Sub

    ''' <summary>
    ''' Node texts are assigned by position, so the order of each array must match the order of
    ''' child nodes defined on the tree.
    ''' </summary>
    Private Sub fp_AddItems()

        Dim i As Integer
        ' VB upper bounds give 29 entries for the first tree root, 22 for the second and 2 sample
        ' rows.
        Dim lXNodes(28) As String
        Dim lXNodesCalView(21) As String
        Dim lXnodes_grid(1) As String


        lXNodes(0) = gs_ActivityCode_CusLabels(0)
        lXNodes(1) = "Billing Review"
        lXNodes(2) = "Billing Schedule"
        lXNodes(3) = "Invoice Review"
        lXNodes(4) = gs_Budget_Cuslabels(0)
        lXNodes(5) = gs_Estimate_Cuslabels(0)
        lXNodes(6) = gs_Client_CusLabels(0)
        lXNodes(7) = gs_Client_CusLabels(0) & " Contact"
        lXNodes(8) = gs_Employee_CusLabels(0)
        lXNodes(9) = gs_ExpenseCode_CusLabels(0)
        lXNodes(10) = gs_ExpenseLog_CusLabels(0)
        lXNodes(11) = "Service Fee Schedule"
        lXNodes(12) = "Expense Fee Schedule"
        lXNodes(13) = "Grouping"
        lXNodes(14) = "Manual Invoice"
        lXNodes(15) = "Payment"
        lXNodes(16) = gs_Project_CusLabels(0)
        lXNodes(17) = gs_Project_CusLabels(0) & " Control"
        lXNodes(18) = "Reports"
        lXNodes(19) = "Find"
        lXNodes(20) = gs_TimeEntry_CusLabels(0)
        lXNodes(21) = gs_TimeEntry_CusLabels(0) & " Weekly"
        lXNodes(22) = gs_Vendor_CusLabels(0)
        lXNodes(23) = "Timer"
        lXNodes(24) = "Document Management"
        lXNodes(25) = "Log Viewer"
        lXNodes(26) = "Currency Manager"
        lXNodes(27) = "Terms"
        lXNodes(28) = "Credit Memo"

        ' This list leaves out the activity code, contact, expense code, document management, log
        ' viewer, currency manager and terms entries from the first list, and renumbers the rest.
        lXNodesCalView(0) = "Billing Review"
        lXNodesCalView(1) = "Billing Schedule"
        lXNodesCalView(2) = "Invoice Review"
        lXNodesCalView(3) = gs_Budget_Cuslabels(0)
        lXNodesCalView(4) = gs_Estimate_Cuslabels(0)
        lXNodesCalView(5) = gs_Client_CusLabels(0)
        lXNodesCalView(6) = gs_Employee_CusLabels(0)
        lXNodesCalView(7) = gs_ExpenseLog_CusLabels(0)
        lXNodesCalView(8) = "Service Fee Schedule"
        lXNodesCalView(9) = "Expense Fee Schedule"
        lXNodesCalView(10) = "Grouping"
        lXNodesCalView(11) = "Manual Invoice"
        lXNodesCalView(12) = "Payment"
        lXNodesCalView(13) = gs_Project_CusLabels(0)
        lXNodesCalView(14) = gs_Project_CusLabels(0) & " Control"
        lXNodesCalView(15) = "Reports"
        lXNodesCalView(16) = "Find"
        lXNodesCalView(17) = gs_TimeEntry_CusLabels(0)
        lXNodesCalView(18) = gs_TimeEntry_CusLabels(0) & " Weekly"
        lXNodesCalView(19) = gs_Vendor_CusLabels(0)
        lXNodesCalView(20) = "Timer"
        lXNodesCalView(21) = "Credit Memo"

        ' These two strings are the rows the sample grids show, so a font or colour choice can be
        ' previewed on an even row and an odd row.
        lXnodes_grid(0) = "EVEN ROW (Row 0, 2, 4, 6...)"
        lXnodes_grid(1) = "ODD ROW (Row 1, 3, 5, 7....)"


        ' Both grids bind to the same array, so each grid gets two rows.
        Me.gridSample.DataSource = lXnodes_grid
        Me.gridSample1.DataSource = lXnodes_grid

        ' Rows(0) exists only because the binding above has already produced rows; selecting the
        ' first row gives the preview an active row.
        Me.gridSample.ActiveRow = Me.gridSample.Rows(0)
        Me.gridSample1.ActiveRow = Me.gridSample1.Rows(0)

        ' Runs over the child nodes that already exist under root 0. More than 29 children would
        ' index past lXNodes. With fewer children, the trailing names are simply unused.
        For i = 0 To Me.TreeUP.Nodes.Item(0).Nodes.Count - 1
            Me.TreeUP.Nodes.Item(0).Nodes.Item(i).Text = lXNodes(i)
        Next i

        ' Same positional renaming under root 1, which allows at most 22 children for
        ' lXNodesCalView.
        For i = 0 To Me.TreeUP.Nodes.Item(1).Nodes.Count - 1
            Me.TreeUP.Nodes.Item(1).Nodes.Item(i).Text = lXNodesCalView(i)
        Next
    End Sub

End Class
