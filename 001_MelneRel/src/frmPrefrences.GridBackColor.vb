' Lets the user pick a background colour for the sample grid on the preferences form and keeps
' that choice for the screen chosen in the tree. cmdBG_Click opens the colour dialog, writes the
' chosen value into lblBG and the lblBGColor swatch, and then calls fp_SetBackColor.
' fp_SetBackColor reads the value back from lblBG.Text, so the label is the only link between the
' two methods and must be set first. The active sample row (0 or 1) decides whether the even-row
' or the alternate-row appearance changes, and the active tree node's text decides which fs_CBEVEN
' or fs_CBODD field stores the colour.
Partial Public Class frmPrefrences
    Inherits System.Windows.Forms.Form

    'W.r.t Task#20100802
#Region "Row Color DataMember"
#End Region

    ''' <summary>
    ''' Runs the colour dialog and applies the result; after it, the form is marked as having
    ''' unsaved changes.
    ''' </summary>
    Private Sub cmdBG_Click(ByVal sender As System.Object,
                            ByVal e As System.EventArgs) Handles cmdBG.Click
        ' Any runtime error in this handler or in fp_SetBackColor jumps to ER. That includes a
        ' failed number conversion, or a null ActiveRow or ActiveNode.
        On Error GoTo ER
        Dim lnganswer As Object
        ' The result is Nothing on cancel, else the colour as text, " 0" for black.
        lnganswer = gf_ColorCommonDialog(Me)
        ' On cancel the label, swatch and stored fields stay as they were, but the lines after the
        ' If still run.
        If Not lnganswer Is Nothing Then
            ' The label holds the OLE colour number as text because fp_SetBackColor reads it from
            ' there.
            Me.lblBG.Text = lnganswer
            ' FromOle reads the number as blue-green-red with red in the low byte, so "255" gives
            ' pure red and " 0" gives black.
            Me.lblBGColor.BackColor = ColorTranslator.FromOle(lnganswer)
            ' Must come after the label is set, since fp_SetBackColor converts lblBG.Text rather
            ' than taking the colour as an argument.
            fp_SetBackColor()
        End If
        'W.r.t Task#20100802
        blnAskForSaveChanges = True
        ' Moves focus back to the tree on both the chosen and the cancelled path.
        Me.TreeUP.Select()
        ' Stops normal flow from falling into the error block below.
        Exit Sub
ER:
        ' Passes the error number and message to the shared handler, labelled with this handler's
        ' name.
        gp_ErrHandler(Err.Number, ErrorToString(), "frmPreferences_cmdBG_Click", False, True)
        ' Resets the pointer in case the error left a wait cursor showing.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Applies lblBG's colour to the sample grid and copies it into the field for the selected
    ''' screen and row parity. Only ActiveRow indexes 0 and 1 do anything; any other row index
    ''' changes nothing.
    ''' </summary>
    Private Sub fp_SetBackColor()
        ' Row 0 of the sample grid stands for even rows and row 1 for odd rows.
        Select Case Me.gridSample.ActiveRow.Index
            Case 0 'even
                ' Changes the base row appearance of the grid's first band, so the preview updates
                ' at once.
                Me.gridSample.DisplayLayout.Bands(0).Override.RowAppearance.BackColor() =
                    ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                ' Node text is compared with fixed captions and with element 0 of the custom label
                ' arrays, so renamed labels still match. A Select Case takes the first matching
                ' Case, so a custom label equal to a later caption never reaches that later
                ' branch. Text that matches no Case changes only the preview and stores nothing.
                Select Case Me.TreeUP.ActiveNode.Text
                    Case gs_ActivityCode_CusLabels(0)
                        fs_CBEVENactivity = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Billing Review"
                        fs_CBEVENbillrev = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Billing Schedule"
                        fs_CBEVENbillsched = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Budget_Cuslabels(0)
                        fs_CBEVENbudget = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Client_CusLabels(0)
                        fs_CBEVENclient = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    ' This caption is built from the client label, for example "Client" & "
                    ' Contact" gives "Client Contact".
                    Case gs_Client_CusLabels(0) & " Contact"
                        fs_CBEVENclientcontact = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Employee_CusLabels(0)
                        fs_CBEVENemployee = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_ExpenseCode_CusLabels(0)
                        fs_CBEVENexpense = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_ExpenseLog_CusLabels(0)
                        fs_CBEVENexpenselog = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Service Fee Schedule"
                        fs_CBEVENfeeschedule = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Expense Fee Schedule"
                        fs_CBEVENExpfeeschedule = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Grouping"
                        fs_CBEVENgrouping = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Invoice Review"
                        fs_CBEVENinvrev = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Manual Invoice"
                        fs_CBEVENmaninv = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Payment"
                        fs_CBEVENpayment = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Project_CusLabels(0)
                        fs_CBEVENproject = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Reports"
                        fs_CBEVENreports = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Find"
                        fs_CBEVENsearch = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_TimeEntry_CusLabels(0)
                        fs_CBEVENtimecard = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    ' The weekly view caption is the time entry label followed by " Weekly".
                    Case gs_TimeEntry_CusLabels(0) & " Weekly"
                        fs_CBEVENCalView = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    ' The control screen caption is the project label followed by " Control".
                    Case gs_Project_CusLabels(0) & " Control"
                        fs_CBEVENPctrl = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Vendor_CusLabels(0)
                        fs_CBEVENVendor = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Timer"
                        fs_CBEVENTimer = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Document Management"
                        fs_CBEVENDoc = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Estimate_Cuslabels(0)
                        fs_CBEVENEstimate = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Log Viewer"
                        fs_CBEVENLogViewer = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Currency Manager"
                        fs_CBEVENCurMang = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Terms"
                        fs_CBEVENTerms = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Credit Memo"
                        fs_CBEVENCM = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                End Select

            ' The odd branch repeats the even branch case by case, so a screen added to one list
            ' needs a matching entry in the other.
            Case 1 'odd
                ' The alternate appearance colours every second row, which is what the odd sample
                ' row previews.
                Me.gridSample.DisplayLayout.Bands(0).Override.RowAlternateAppearance.BackColor() =
                    ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                ' The same caption matching as the even branch, but it writes the fs_CBODD fields.
                Select Case Me.TreeUP.ActiveNode.Text
                    Case gs_ActivityCode_CusLabels(0)
                        ' CInt ignores leading spaces, so a label text such as " 0" still converts
                        ' to 0 before FromOle.
                        fs_CBODDactivity = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Billing Review"
                        fs_CBODDbillrev = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Billing Schedule"
                        fs_CBODDbillsched = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Budget_Cuslabels(0)
                        fs_CBODDbudget = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Client_CusLabels(0)
                        fs_CBODDclient = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Client_CusLabels(0) & " Contact"
                        fs_CBODDclientcontact = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Employee_CusLabels(0)
                        fs_CBODDemployee = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_ExpenseCode_CusLabels(0)
                        fs_CBODDexpense = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_ExpenseLog_CusLabels(0)
                        fs_CBODDexpenselog = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Service Fee Schedule"
                        fs_CBODDfeeschedule = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Expense Fee Schedule"
                        fs_CBODDExpfeeschedule = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Grouping"
                        fs_CBODDgrouping = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Invoice Review"
                        fs_CBODDinvrev = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Manual Invoice"
                        fs_CBODDmaninv = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Payment"
                        fs_CBODDpayment = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Project_CusLabels(0)
                        fs_CBODDproject = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Reports"
                        fs_CBODDreports = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Find"
                        fs_CBODDsearch = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_TimeEntry_CusLabels(0)
                        fs_CBODDtimecard = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_TimeEntry_CusLabels(0) & " Weekly"
                        fs_CBODDCalView = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Project_CusLabels(0) & " Control"
                        fs_CBODDPctrl = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Vendor_CusLabels(0)
                        fs_CBODDVendor = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Timer"
                        fs_CBODDTimer = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Document Management"
                        fs_CBODDDoc = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case gs_Estimate_Cuslabels(0)
                        fs_CBODDEstimate = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Log Viewer"
                        fs_CBODDLogViewer = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Currency Manager"
                        fs_CBODDCurMang = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Terms"
                        fs_CBODDTerms = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                    Case "Credit Memo"
                        ' Falling past this Case leaves every fs_CBODD field unchanged for
                        ' captions that are not listed.
                        fs_CBODDCM = ColorTranslator.FromOle(CInt(Me.lblBG.Text))
                End Select
        End Select

    End Sub
End Class
