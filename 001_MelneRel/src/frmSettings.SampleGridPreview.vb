Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the sample grid in the colours and font saved for the screen chosen in gridForms.
    ''' </summary>
    Private Sub fp_SetGrids()
        ' With no active row there is no screen name to read, so the sample grid keeps whatever
        ' look it already had. The two row-activate handlers also call this under On Error Resume
        ' Next.
        If gridForms.ActiveRow Is Nothing Then Exit Sub
        ' The first cell holds the screen name. Keys taken from the gs_*_CusLabels arrays are read
        ' at run time, and Select Case takes the first match, so a custom label equal to a later
        ' literal such as "Payment" gets the earlier label's settings. A name that matches no case
        ' leaves the sample unchanged. CStr raises an error if the cell holds DBNull.
        Select Case CStr(gridForms.ActiveRow.Cells(0).Value)
            Case gs_ActivityCode_CusLabels(0)
                ' Every case passes one screen's eight stored values in the same order: the EVEN
                ' pair, the ODD pair, then font name, size, style and row height. A new screen
                ' needs its own eight variables, passed in this order.
                fp_SetGridFont(fs_CBEVENactivity, fs_CFEVENactivity, fs_CBODDactivity, fs_CFODDactivity, fs_FNactivity, fs_FSZactivity, fs_FSTactivity, fdbl_ROWHEIGHTactivity)
            Case "Billing Review"
                ' Literal keys like this one do not follow the custom labels, so they stay fixed
                ' whatever labels the user sets.
                fp_SetGridFont(fs_CBEVENbillrev, fs_CFEVENbillrev, fs_CBODDbillrev, fs_CFODDbillrev, fs_FNbillrev, fs_FSZbillrev, fs_FSTbillrev, fdbl_ROWHEIGHTbillrev)
            Case "Billing Schedule"
                fp_SetGridFont(fs_CBEVENbillsched, fs_CFEVENbillsched, fs_CBODDbillsched, fs_CFODDbillsched, fs_FNbillsched, fs_FSZbillsched, fs_FSTbillsched, fdbl_ROWHEIGHTbillsched)
            Case gs_Budget_Cuslabels(0)
                fp_SetGridFont(fs_CBEVENbudget, fs_CFEVENbudget, fs_CBODDbudget, fs_CFODDbudget, fs_FNbudget, fs_FSZbudget, fs_FSTbudget, fdbl_ROWHEIGHTbudget)
            Case gs_Estimate_Cuslabels(0)
                fp_SetGridFont(fs_CBEVENEstimate, fs_CFEVENEstimate, fs_CBODDEstimate, fs_CFODDEstimate, fs_FNEstimate, fs_FSZEstimate, fs_FSTEstimate, fdbl_ROWHEIGHTEstimate)
            Case gs_Client_CusLabels(0)
                fp_SetGridFont(fs_CBEVENclient, fs_CFEVENclient, fs_CBODDclient, fs_CFODDclient, fs_FNclient, fs_FSZclient, fs_FSTclient, fdbl_ROWHEIGHTclient)
            ' This key is the client label followed by " Contact", so a label of "Client" gives
            ' "Client Contact". The text in the grid row must be built the same way, or this case
            ' never matches.
            Case gs_Client_CusLabels(0) & " Contact"
                fp_SetGridFont(fs_CBEVENclientcontact, fs_CFEVENclientcontact, fs_CBODDclientcontact, fs_CFODDclientcontact, fs_FNclientcontact, fs_FSZclientcontact, fs_FSTclientcontact, fdbl_ROWHEIGHTclientcontact)
            Case gs_Employee_CusLabels(0)
                fp_SetGridFont(fs_CBEVENemployee, fs_CFEVENemployee, fs_CBODDemployee, fs_CFODDemployee, fs_FNemployee, fs_FSZemployee, fs_FSTemployee, fdbl_ROWHEIGHTemployee)
            ' The expense-code and expense-log screens each keep a separate set, chosen by two
            ' different custom labels.
            Case gs_ExpenseCode_CusLabels(0)
                fp_SetGridFont(fs_CBEVENexpense, fs_CFEVENexpense, fs_CBODDexpense, fs_CFODDexpense, fs_FNexpense, fs_FSZexpense, fs_FSTexpense, fdbl_ROWHEIGHTexpense)
            Case gs_ExpenseLog_CusLabels(0)
                fp_SetGridFont(fs_CBEVENexpenselog, fs_CFEVENexpenselog, fs_CBODDexpenselog, fs_CFODDexpenselog, fs_FNexpenselog, fs_FSZexpenselog, fs_FSTexpenselog, fdbl_ROWHEIGHTexpenselog)
            Case "Service Fee Schedule"
                fp_SetGridFont(fs_CBEVENfeeschedule, fs_CFEVENfeeschedule, fs_CBODDfeeschedule, _
                fs_CFODDfeeschedule, fs_FNfeeschedule, fs_FSZfeeschedule, fs_FSTfeeschedule, fdbl_ROWHEIGHTfeeschedule)
            Case "Expense Fee Schedule"
                fp_SetGridFont(fs_CBEVENExpfeeschedule, fs_CFEVENExpfeeschedule, fs_CBODDExpfeeschedule, _
                fs_CFODDExpfeeschedule, fs_FNExpfeeschedule, fs_FSZExpfeeschedule, fs_FSTExpfeeschedule, fdbl_ROWHEIGHTExpfeeschedule)
            Case "Grouping"
                fp_SetGridFont(fs_CBEVENgrouping, fs_CFEVENgrouping, fs_CBODDgrouping, fs_CFODDgrouping, fs_FNgrouping, fs_FSZgrouping, fs_FSTgrouping, fdbl_ROWHEIGHTgrouping)
            Case "Invoice Review"
                fp_SetGridFont(fs_CBEVENinvrev, fs_CFEVENinvrev, fs_CBODDinvrev, fs_CFODDinvrev, fs_FNinvrev, fs_FSZinvrev, fs_FSTinvrev, fdbl_ROWHEIGHTinvrev)
            Case "Manual Invoice"
                fp_SetGridFont(fs_CBEVENmaninv, fs_CFEVENmaninv, fs_CBODDmaninv, fs_CFODDmaninv, fs_FNmaninv, fs_FSZmaninv, fs_FSTmaninv, fdbl_ROWHEIGHTmaninv)
            Case "Payment"
                fp_SetGridFont(fs_CBEVENpayment, fs_CFEVENpayment, fs_CBODDpayment, fs_CFODDpayment, fs_FNpayment, fs_FSZpayment, fs_FSTpayment, fdbl_ROWHEIGHTpayment)
            ' The project label alone picks the project set. The " Control" form further down is a
            ' separate key and has its own Pctrl set.
            Case gs_Project_CusLabels(0)
                fp_SetGridFont(fs_CBEVENproject, fs_CFEVENproject, fs_CBODDproject, fs_CFODDproject, fs_FNproject, fs_FSZproject, fs_FSTproject, fdbl_ROWHEIGHTproject)
            Case "Reports"
                fp_SetGridFont(fs_CBEVENreports, fs_CFEVENreports, fs_CBODDreports, fs_CFODDreports, fs_FNreports, fs_FSZreports, fs_FSTreports, fdbl_ROWHEIGHTreports)
            Case "Find"
                fp_SetGridFont(fs_CBEVENsearch, fs_CFEVENsearch, fs_CBODDsearch, fs_CFODDsearch, fs_FNsearch, fs_FSZsearch, fs_FSTsearch, fdbl_ROWHEIGHTsearch)
            Case gs_TimeEntry_CusLabels(0)
                fp_SetGridFont(fs_CBEVENtimecard, fs_CFEVENtimecard, fs_CBODDtimecard, fs_CFODDtimecard, fs_FNtimecard, fs_FSZtimecard, fs_FSTtimecard, fdbl_ROWHEIGHTtimecard)
            ' The weekly time-entry screen uses the CalView variables, not the timecard ones. Its
            ' key is the time-entry label followed by " Weekly".
            Case gs_TimeEntry_CusLabels(0) & " Weekly"
                fp_SetGridFont(fs_CBEVENCalView, fs_CFEVENCalView, fs_CBODDCalView, fs_CFODDCalView, fs_FNCalView, fs_FSZCalView, fs_FSTCalView, fdbl_ROWHEIGHTCalView)
            ' The project label followed by " Control" selects the Pctrl set, so a label of
            ' "Project" gives "Project Control".
            Case gs_Project_CusLabels(0) & " Control"
                fp_SetGridFont(fs_CBEVENPctrl, fs_CFEVENPctrl, fs_CBODDPctrl, fs_CFODDPctrl, fs_FNPctrl, fs_FSZPctrl, fs_FSTPctrl, fdbl_ROWHEIGHTPctrl)
            Case gs_Vendor_CusLabels(0)
                fp_SetGridFont(fs_CBEVENVendor, fs_CFEVENVendor, fs_CBODDVendor, fs_CFODDVendor, fs_FNVendor, fs_FSZVendor, fs_FSTVendor, fdbl_ROWHEIGHTVendor)
            Case "Timer"
                fp_SetGridFont(fs_CBEVENTimer, fs_CFEVENTimer, fs_CBODDTimer, fs_CFODDTimer, fs_FNTimer, fs_FSZTimer, fs_FSTTimer, fdbl_ROWHEIGHTTimer)
            ' Document Management has a case only here. fp_SetGrids_C has no case for it, so that
            ' name leaves the drop-down sample as it was.
            Case "Document Management"
                fp_SetGridFont(fs_CBEVENDoc, fs_CFEVENDoc, fs_CBODDDoc, fs_CFODDDoc, fs_FNDoc, fs_FSZDoc, fs_FSTDoc, fdbl_ROWHEIGHTDoc)
        End Select
    End Sub

    ''' <summary>
    ''' Shows the sample drop-down in the colours and font saved for the screen chosen in gridForms1.
    ''' </summary>
    Private Sub fp_SetGrids_C()
        ' This is the same guard as in fp_SetGrids, applied to the list of screens in gridForms1.
        If gridForms1.ActiveRow Is Nothing Then Exit Sub
        ' This list has 21 cases against 25 in fp_SetGrids, so activity, client contact, expense
        ' code and Document Management names change nothing here. The _C fore colour variables
        ' read below are the ones fp_SetForeColor_C writes, so a colour chosen there appears the
        ' next time this runs.
        Select Case CStr(gridForms1.ActiveRow.Cells(0).Value)
            Case "Billing Review"
                ' Each call passes the screen's _C set to fp_SetGridFont_C in the same
                ' eight-argument order that fp_SetGrids uses, kept apart from the grid set, so the
                ' drop-down look is stored separately from the grid look.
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
            ' Only the expense log has a drop-down set here. No expense-code case exists in this
            ' list.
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
            ' The weekly key maps to the _C copy of the CalView set, built from the time-entry
            ' label followed by " Weekly", as in fp_SetGrids.
            Case gs_TimeEntry_CusLabels(0) & " Weekly"
                fp_SetGridFont_C(fs_CBEVENCalView_C, fs_CFEVENCalView_C, fs_CBODDCalView_C, fs_CFODDCalView_C, fs_FNCalView_C, fs_FSZCalView_C, fs_FSTCalView_C, fdbl_ROWHEIGHTCalView_C)
            ' The " Control" key picks Pctrl_C. fp_SetForeColor_C tests the same key and writes
            ' fs_CFEVENPctrl_C and fs_CFODDPctrl_C, which this call reads.
            Case gs_Project_CusLabels(0) & " Control"
                fp_SetGridFont_C(fs_CBEVENPctrl_C, fs_CFEVENPctrl_C, fs_CBODDPctrl_C, fs_CFODDPctrl_C, fs_FNPctrl_C, fs_FSZPctrl_C, fs_FSTPctrl_C, fdbl_ROWHEIGHTPctrl_C)
            Case gs_Vendor_CusLabels(0)
                fp_SetGridFont_C(fs_CBEVENVendor_C, fs_CFEVENVendor_C, fs_CBODDVendor_C, fs_CFODDVendor_C, fs_FNVendor_C, fs_FSZVendor_C, fs_FSTVendor_C, fdbl_ROWHEIGHTVendor_C)
            Case "Timer"
                fp_SetGridFont_C(fs_CBEVENTimer_C, fs_CFEVENTimer_C, fs_CBODDTimer_C, fs_CFODDTimer_C, fs_FNTimer_C, fs_FSZTimer_C, fs_FSTTimer_C, fdbl_ROWHEIGHTTimer_C)
        End Select
    End Sub

End Class
