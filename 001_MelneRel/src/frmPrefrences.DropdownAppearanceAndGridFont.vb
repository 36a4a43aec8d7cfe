' Updates the preferences form's sample grid and per-screen grid font settings from the tree node
' the user has selected. Each screen is identified by the active TreeUP node's text. That text is
' matched either against a fixed caption or against the first entry of that screen's custom label
' array, and each match leads to the screen's own set of fields. fp_SetGrids_C passes one screen's
' stored `_C` fields to fp_SetGridFont_C and then calls fp_SetFonts_C. fp_SetFonts builds a Font
' from the name, size and style labels, copies it onto gridSample, and writes the three label
' texts back into that screen's fields. Node text that matches no case leaves every per-screen
' field untouched.
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmPrefrences
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Hands the stored `_C` settings of the active screen to fp_SetGridFont_C, then calls
    ''' fp_SetFonts_C. The early exit for a missing node sits before that call, so with no active
    ''' node fp_SetFonts_C is not reached either.
    ''' </summary>
    Private Sub fp_SetGrids_C()
        ' Several cases compare against the first custom label of a screen, so the node text they
        ' match depends on those labels. Select Case runs only the first matching Case, so if a
        ' custom label equals a later literal or another label, only the earlier branch runs. A
        ' node with no matching case changes nothing here.
        ' Before the form is shown no node may be active yet; no node's text matches then either.
        If TreeUP.ActiveNode Is Nothing Then Exit Sub
        ' The node text is read once. Each Case value is only evaluated while earlier cases fail,
        ' so a custom label array indexed by a case must have at least one element by the time
        ' that case is tried, or the indexing throws.
        Select Case TreeUP.ActiveNode.Text
            Case "Billing Review"
                ' Every call passes eight fields of one screen in the same order: the CBEVEN,
                ' CFEVEN, CBODD and CFODD fields, then name, size and style, then the row height.
                ' A new screen added here has to keep that order.
                fp_SetGridFont_C(fs_CBEVENbillrev_C, fs_CFEVENbillrev_C, fs_CBODDbillrev_C, fs_CFODDbillrev_C, fs_FNbillrev_C, fs_FSZbillrev_C, fs_FSTbillrev_C, fdbl_ROWHEIGHTbillrev_C)
            Case "Billing Schedule"
                fp_SetGridFont_C(fs_CBEVENbillsched_C, fs_CFEVENbillsched_C, fs_CBODDbillsched_C, fs_CFODDbillsched_C, fs_FNbillsched_C, fs_FSZbillsched_C, fs_FSTbillsched_C, fdbl_ROWHEIGHTbillsched_C)
            Case gs_Budget_Cuslabels(0)
                fp_SetGridFont_C(fs_CBEVENbudget_C, fs_CFEVENbudget_C, fs_CBODDbudget_C, fs_CFODDbudget_C, fs_FNbudget_C, fs_FSZbudget_C, fs_FSTbudget_C, fdbl_ROWHEIGHTbudget_C)
            Case gs_Estimate_Cuslabels(0)
                fp_SetGridFont_C(fs_CBEVENEstimate_C, fs_CFEVENEstimate_C, fs_CBODDEstimate_C, fs_CFODDEstimate_C, fs_FNEstimate_C, fs_FSZEstimate_C, fs_FSTEstimate_C, fdbl_ROWHEIGHTEstimate_C)
            Case gs_Client_CusLabels(0)
                fp_SetGridFont_C(fs_CBEVENclient_C, fs_CFEVENclient_C, fs_CBODDclient_C, fs_CFODDclient_C, fs_FNclient_C, fs_FSZclient_C, fs_FSTclient_C, fdbl_ROWHEIGHTclient_C)
            Case gs_Employee_CusLabels(0)
                fp_SetGridFont_C(fs_CBEVENemployee_C, fs_CFEVENemployee_C, fs_CBODDemployee_C, fs_CFODDemployee_C, fs_FNemployee_C, fs_FSZemployee_C, fs_FSTemployee_C, fdbl_ROWHEIGHTemployee_C)
            Case gs_ExpenseLog_CusLabels(0)
                fp_SetGridFont_C(fs_CBEVENexpenselog_C, fs_CFEVENexpenselog_C, fs_CBODDexpenselog_C, fs_CFODDexpenselog_C, fs_FNexpenselog_C, fs_FSZexpenselog_C, fs_FSTexpenselog_C, fdbl_ROWHEIGHTexpenselog_C)
            Case "Service Fee Schedule"
                fp_SetGridFont_C(fs_CBEVENfeeschedule_C, fs_CFEVENfeeschedule_C, fs_CBODDfeeschedule_C, fs_CFODDfeeschedule_C, fs_FNfeeschedule_C, fs_FSZfeeschedule_C, fs_FSTfeeschedule_C, fdbl_ROWHEIGHTfeeschedule_C)
            Case "Expense Fee Schedule"
                fp_SetGridFont_C(fs_CBEVENExpfeeschedule_C, fs_CFEVENExpfeeschedule_C, fs_CBODDExpfeeschedule_C, fs_CFODDExpfeeschedule_C, fs_FNExpfeeschedule_C, fs_FSZExpfeeschedule_C, fs_FSTExpfeeschedule_C, fdbl_ROWHEIGHTExpfeeschedule_C)
            Case "Grouping"
                fp_SetGridFont_C(fs_CBEVENgrouping_C, fs_CFEVENgrouping_C, fs_CBODDgrouping_C, fs_CFODDgrouping_C, fs_FNgrouping_C, fs_FSZgrouping_C, fs_FSTgrouping_C, fdbl_ROWHEIGHTgrouping_C)
            Case "Invoice Review"
                fp_SetGridFont_C(fs_CBEVENinvrev_C, fs_CFEVENinvrev_C, fs_CBODDinvrev_C, fs_CFODDinvrev_C, fs_FNinvrev_C, fs_FSZinvrev_C, fs_FSTinvrev_C, fdbl_ROWHEIGHTinvrev_C)
            Case "Manual Invoice"
                fp_SetGridFont_C(fs_CBEVENmaninv_C, fs_CFEVENmaninv_C, fs_CBODDmaninv_C, fs_CFODDmaninv_C, fs_FNmaninv_C, fs_FSZmaninv_C, fs_FSTmaninv_C, fdbl_ROWHEIGHTmaninv_C)
            Case "Payment"
                fp_SetGridFont_C(fs_CBEVENpayment_C, fs_CFEVENpayment_C, fs_CBODDpayment_C, fs_CFODDpayment_C, fs_FNpayment_C, fs_FSZpayment_C, fs_FSTpayment_C, fdbl_ROWHEIGHTpayment_C)
            Case gs_Project_CusLabels(0)
                fp_SetGridFont_C(fs_CBEVENproject_C, fs_CFEVENproject_C, fs_CBODDproject_C, fs_CFODDproject_C, fs_FNproject_C, fs_FSZproject_C, fs_FSTproject_C, fdbl_ROWHEIGHTproject_C)
            Case "Reports"
                fp_SetGridFont_C(fs_CBEVENreports_C, fs_CFEVENreports_C, fs_CBODDreports_C, fs_CFODDreports_C, fs_FNreports_C, fs_FSZreports_C, fs_FSTreports_C, fdbl_ROWHEIGHTreports_C)
            Case "Find"
                fp_SetGridFont_C(fs_CBEVENsearch_C, fs_CFEVENsearch_C, fs_CBODDsearch_C, fs_CFODDsearch_C, fs_FNsearch_C, fs_FSZsearch_C, fs_FSTsearch_C, fdbl_ROWHEIGHTsearch_C)
            Case gs_TimeEntry_CusLabels(0)
                fp_SetGridFont_C(fs_CBEVENtimecard_C, fs_CFEVENtimecard_C, fs_CBODDtimecard_C, fs_CFODDtimecard_C, fs_FNtimecard_C, fs_FSZtimecard_C, fs_FSTtimecard_C, fdbl_ROWHEIGHTtimecard_C)
            ' This is a composite caption. If the time-entry label were "Time", node text "Time
            ' Weekly" would match here while plain "Time" matches the case above, so the two nodes
            ' keep separate settings.
            Case gs_TimeEntry_CusLabels(0) & " Weekly"
                fp_SetGridFont_C(fs_CBEVENCalView_C, fs_CFEVENCalView_C, fs_CBODDCalView_C, fs_CFODDCalView_C, fs_FNCalView_C, fs_FSZCalView_C, fs_FSTCalView_C, fdbl_ROWHEIGHTCalView_C)
            ' This works the same way as the weekly case: the project label plus " Control"
            ' selects the Pctrl fields, while the bare project label was handled earlier.
            Case gs_Project_CusLabels(0) & " Control"
                fp_SetGridFont_C(fs_CBEVENPctrl_C, fs_CFEVENPctrl_C, fs_CBODDPctrl_C, fs_CFODDPctrl_C, fs_FNPctrl_C, fs_FSZPctrl_C, fs_FSTPctrl_C, fdbl_ROWHEIGHTPctrl_C)
            Case gs_Vendor_CusLabels(0)
                fp_SetGridFont_C(fs_CBEVENVendor_C, fs_CFEVENVendor_C, fs_CBODDVendor_C, fs_CFODDVendor_C, fs_FNVendor_C, fs_FSZVendor_C, fs_FSTVendor_C, fdbl_ROWHEIGHTVendor_C)
            Case "Timer"
                fp_SetGridFont_C(fs_CBEVENTimer_C, fs_CFEVENTimer_C, fs_CBODDTimer_C, fs_CFODDTimer_C, fs_FNTimer_C, fs_FSZTimer_C, fs_FSTTimer_C, fdbl_ROWHEIGHTTimer_C)
            Case "Credit Memo"
                fp_SetGridFont_C(fs_CBEVENCM_C, fs_CFEVENCM_C, fs_CBODDCM_C, fs_CFODDCM_C, fs_FNCM_C, fs_FSZCM_C, fs_FSTCM_C, fdbl_ROWHEIGHTCM_C)
        End Select

        ' This call runs after whichever branch ran, including when no case matched, so every
        ' active node reaches fp_SetFonts_C.
        fp_SetFonts_C()

    End Sub


    ''' <summary>
    ''' Turns the font labels into the sample grid's row font and saves the label texts into the
    ''' per-screen fields without the `_C` suffix. Its list of screens is wider than
    ''' fp_SetGrids_C's: for example, Activity code, Client Contact and Expense code appear only
    ''' here.
    ''' </summary>
    Private Sub fp_SetFonts()
        ' A VB local object starts as Nothing. lFont stays Nothing when the style text matches
        ' none of the cases below, for example an empty style, and then the grid is left as it
        ' was.
        Dim lFont As System.Drawing.Font

        ' Both name and size must be non-blank after trimming. Otherwise the grid is not touched,
        ' yet the storing Select below still runs and writes the blank texts into the fields. CSng
        ' converts the size text, so "10.5" gives 10.5 and text that is not numeric throws.
        If (Trim(lblFontName.Text) <> "") And (Trim(lblFontSize.Text) <> "") Then
            Select Case lblFontStyle.Text
                ' The caption "Verdana" is treated as a style value here and maps to Regular, the
                ' same as "Regular".
                Case "Verdana", "Regular"
                    lFont = New System.Drawing.Font(lblFontName.Text, CSng(lblFontSize.Text), FontStyle.Regular)
                Case "Bold"
                    lFont = New System.Drawing.Font(lblFontName.Text, CSng(lblFontSize.Text), FontStyle.Bold)
                Case "Italic"
                    lFont = New System.Drawing.Font(lblFontName.Text, CSng(lblFontSize.Text), FontStyle.Italic)
                ' Example: style "Bold Italic" with size "10" gives FontStyle.Bold Or
                ' FontStyle.Italic. The checks below then set both Italic and Bold to True, and
                ' SizeInPoints becomes 10.
                Case "Bold Italic"
                    lFont = New System.Drawing.Font(lblFontName.Text, CSng(lblFontSize.Text), FontStyle.Bold Or FontStyle.Italic)
            End Select

            ' Only the row appearance of band 0 in the sample grid changes. FontData flags are
            ' DefaultableBoolean, so each one is set explicitly to True or False rather than left
            ' at Default, which overrides any inherited value.
            With gridSample.DisplayLayout.Bands(0).Override.RowAppearance.FontData
                If Not lFont Is Nothing Then
                    If lFont.Italic Then
                        .Italic = DefaultableBoolean.True
                    Else
                        .Italic = DefaultableBoolean.False
                    End If

                    If lFont.Bold Then
                        .Bold = DefaultableBoolean.True
                    Else
                        .Bold = DefaultableBoolean.False
                    End If

                    ' This Font constructor measures size in points by default, so Size maps
                    ' straight onto SizeInPoints. Name is read back from the Font rather than from
                    ' the label.
                    .SizeInPoints = lFont.Size
                    .Name = lFont.Name
                End If
            End With
        End If

        ' The raw label texts are saved, not the Font. The size stays a string and the style keeps
        ' its label wording, such as "Bold Italic". This block runs whether or not a Font was
        ' built above.
        Select Case TreeUP.ActiveNode.Text
            Case gs_ActivityCode_CusLabels(0)
                fs_FNactivity = lblFontName.Text
                fs_FSZactivity = lblFontSize.Text
                fs_FSTactivity = lblFontStyle.Text
            Case "Billing Review"
                fs_FNbillrev = lblFontName.Text
                fs_FSZbillrev = lblFontSize.Text
                fs_FSTbillrev = lblFontStyle.Text
            Case "Billing Schedule"
                fs_FNbillsched = lblFontName.Text
                fs_FSZbillsched = lblFontSize.Text
                fs_FSTbillsched = lblFontStyle.Text
            Case gs_Budget_Cuslabels(0)
                fs_FNbudget = lblFontName.Text
                fs_FSZbudget = lblFontSize.Text
                fs_FSTbudget = lblFontStyle.Text
            Case gs_Client_CusLabels(0)
                fs_FNclient = lblFontName.Text
                fs_FSZclient = lblFontSize.Text
                fs_FSTclient = lblFontStyle.Text
            ' The client label plus " Contact" selects the contact fields. The bare client label
            ' has already been tried in the case before.
            Case gs_Client_CusLabels(0) & " Contact"
                fs_FNclientcontact = lblFontName.Text
                fs_FSZclientcontact = lblFontSize.Text
                fs_FSTclientcontact = lblFontStyle.Text
            Case gs_Employee_CusLabels(0)
                fs_FNemployee = lblFontName.Text
                fs_FSZemployee = lblFontSize.Text
                fs_FSTemployee = lblFontStyle.Text
            Case gs_ExpenseCode_CusLabels(0)
                fs_FNexpense = lblFontName.Text
                fs_FSZexpense = lblFontSize.Text
                fs_FSTexpense = lblFontStyle.Text
            Case gs_ExpenseLog_CusLabels(0)
                fs_FNexpenselog = lblFontName.Text
                fs_FSZexpenselog = lblFontSize.Text
                fs_FSTexpenselog = lblFontStyle.Text
            Case "Service Fee Schedule"
                fs_FNfeeschedule = lblFontName.Text
                fs_FSZfeeschedule = lblFontSize.Text
                fs_FSTfeeschedule = lblFontStyle.Text
            Case "Expense Fee Schedule"
                fs_FNExpfeeschedule = lblFontName.Text
                fs_FSZExpfeeschedule = lblFontSize.Text
                fs_FSTExpfeeschedule = lblFontStyle.Text
            Case "Grouping"
                fs_FNgrouping = lblFontName.Text
                fs_FSZgrouping = lblFontSize.Text
                fs_FSTgrouping = lblFontStyle.Text
            Case "Invoice Review"
                fs_FNinvrev = lblFontName.Text
                fs_FSZinvrev = lblFontSize.Text
                fs_FSTinvrev = lblFontStyle.Text
            Case "Manual Invoice"
                fs_FNmaninv = lblFontName.Text
                fs_FSZmaninv = lblFontSize.Text
                fs_FSTmaninv = lblFontStyle.Text
            Case "Payment"
                fs_FNpayment = lblFontName.Text
                fs_FSZpayment = lblFontSize.Text
                fs_FSTpayment = lblFontStyle.Text
            Case gs_Project_CusLabels(0)
                fs_FNproject = lblFontName.Text
                fs_FSZproject = lblFontSize.Text
                fs_FSTproject = lblFontStyle.Text
            Case "Reports"
                fs_FNreports = lblFontName.Text
                fs_FSZreports = lblFontSize.Text
                fs_FSTreports = lblFontStyle.Text
            Case "Find"
                fs_FNsearch = lblFontName.Text
                fs_FSZsearch = lblFontSize.Text
                fs_FSTsearch = lblFontStyle.Text
            Case gs_TimeEntry_CusLabels(0)
                fs_FNtimecard = lblFontName.Text
                fs_FSZtimecard = lblFontSize.Text
                fs_FSTtimecard = lblFontStyle.Text
            Case gs_TimeEntry_CusLabels(0) & " Weekly"
                fs_FNCalView = lblFontName.Text
                fs_FSZCalView = lblFontSize.Text
                fs_FSTCalView = lblFontStyle.Text
            Case gs_Project_CusLabels(0) & " Control"
                fs_FNPctrl = lblFontName.Text
                fs_FSZPctrl = lblFontSize.Text
                fs_FSTPctrl = lblFontStyle.Text
            Case gs_Vendor_CusLabels(0)
                fs_FNVendor = lblFontName.Text
                fs_FSZVendor = lblFontSize.Text
                fs_FSTVendor = lblFontStyle.Text
            Case "Timer"
                fs_FNTimer = lblFontName.Text
                fs_FSZTimer = lblFontSize.Text
                fs_FSTTimer = lblFontStyle.Text
            ' Document Management, Log Viewer, Currency Manager and Terms have no case in
            ' fp_SetGrids_C, so their fields are written only here.
            Case "Document Management"
                fs_FNDoc = lblFontName.Text
                fs_FSZDoc = lblFontSize.Text
                fs_FSTDoc = lblFontStyle.Text
            Case gs_Estimate_Cuslabels(0)
                fs_FNEstimate = lblFontName.Text
                fs_FSZEstimate = lblFontSize.Text
                fs_FSTEstimate = lblFontStyle.Text
            Case "Log Viewer"
                fs_FNLogViewer = lblFontName.Text
                fs_FSZLogViewer = lblFontSize.Text
                fs_FSTLogViewer = lblFontStyle.Text
            Case "Currency Manager"
                fs_FNCurMang = lblFontName.Text
                fs_FSZCurMang = lblFontSize.Text
                fs_FSTCurMang = lblFontStyle.Text
            Case "Terms"
                fs_FNTerms = lblFontName.Text
                fs_FSZTerms = lblFontSize.Text
                fs_FSTTerms = lblFontStyle.Text
            ' This is the last case. Node text matching none of the cases stores nothing, although
            ' the sample grid may already have been changed above.
            Case "Credit Memo"
                fs_FNCM = lblFontName.Text
                fs_FSZCM = lblFontSize.Text
                fs_FSTCM = lblFontStyle.Text
        End Select

    End Sub

End Class
