' Lets the settings form pick a grid font and background and foreground colours, keeping each
' choice as text in labels and showing it on a sample. The font button reuses the FontDialog owned
' by frmMain's default instance and writes name, size and style into labels. The colour buttons
' take a colour from gf_ColorCommonDialog, keep it as text in a label and turn it back into a
' Color with ColorTranslator.FromOle. For the background, fp_SetBackColor then reads lblBG.Text
' and applies it to gridSample's normal or alternate row appearance, and to a per-form colour
' field chosen by the active row of gridForms. Errors in the click handlers go to gp_ErrHandler,
' and the cursor is reset to the default.
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the shared font dialog and, on OK, copies the chosen font into the three font labels.
    ''' fp_SetFonts then runs whether the dialog was confirmed or cancelled.
    ''' </summary>
    Private Sub cmdFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont.Click

        On Error GoTo Err_Renamed
        Dim myDialog As FontDialog

        ' The dialog belongs to frmMain, so the options set below stay on that shared instance
        ' after this form closes.
        myDialog = frmMain.DefInstance.FontDialog
        myDialog.FontMustExist = True
        myDialog.ShowEffects = True
        myDialog.ShowHelp = False


        If myDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblFontName.Text = myDialog.Font.Name.ToString
            lblFontSize.Text = myDialog.Font.Size.ToString

            ' Bold is tested together with Italic first, so a bold italic font gets "Bold Italic"
            ' and not just "Bold".
            If myDialog.Font.Bold And myDialog.Font.Italic Then
                lblFontStyle.Text = "Bold Italic"
            ElseIf myDialog.Font.Bold Then
                lblFontStyle.Text = "Bold"
            ElseIf myDialog.Font.Italic Then
                lblFontStyle.Text = "Italic"
            Else
                lblFontStyle.Text = "Regular"
            End If

        End If

        ' Only the local reference is cleared here; the shared dialog on frmMain is not released.
        myDialog = Nothing
        fp_SetFonts()

        Exit Sub
Err_Renamed:
        ' The procedure name passed here is the one that shows up in the handler's report, so it
        ' does not have to match this method's name.
        gp_ErrHandler(Err.Number, Err.Description, "frmPreferences_cmdFont_Click", False, True)

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The chosen colour is kept as text in lblBG and also shown as a swatch in lblBGColor.
    ''' fp_SetBackColor reads lblBG.Text, so that label has to be set before it is called.
    ''' </summary>
    Private Sub cmdBG_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBG.Click
        On Error GoTo Err_Renamed
        Dim Color As Object


        ' The dialog gives Nothing on cancel, and the labels and sample stay as they were; else the
        ' colour as text (Str), " 0" for black.
        Color = gf_ColorCommonDialog(Me)

        If Not Color Is Nothing Then
            lblBG.Text = CStr(Color)
            ' The text goes back through CInt and is then read as an OLE colour, whose low byte is
            ' red. For example, " 255" gives 255, which FromOle turns into pure red; " 0" gives
            ' black.
            lblBGColor.BackColor = ColorTranslator.FromOle(CInt(Color))

            ' Any error raised inside fp_SetBackColor, which has no handler of its own, is caught
            ' by this method's Err_Renamed handler.
            fp_SetBackColor()

        End If

        Exit Sub
Err_Renamed:
        gp_ErrHandler(Err.Number, Err.Description, "frmPreferences_cmdBG_Click", False, True)

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Works like cmdBG_Click, but for the foreground label, the swatch and fp_SetForeColor.
    ''' </summary>
    Private Sub cmdFG_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFG.Click
        On Error GoTo Err_Renamed
        Dim Color As Object

        ' Only a cancel (Nothing) is treated as no choice; black (" 0") is kept, as in cmdBG_Click.
        Color = gf_ColorCommonDialog(Me)

        If Not Color Is Nothing Then
            lblFG.Text = CStr(Color)
            lblFGColor.BackColor = ColorTranslator.FromOle(CInt(Color))

            ' lblFG has already been updated by the time this call runs, just as lblBG is before
            ' fp_SetBackColor.
            fp_SetForeColor()

        End If

        Exit Sub
Err_Renamed:
        gp_ErrHandler(Err.Number, Err.Description, "frmPreferences_cmdFG_Click", False, True)
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Applies lblBG.Text to one of the two row styles of band 0 in the sample grid. Sample row 0
    ''' stands for the normal row and row 1 for the alternate row; any other active row index leaves
    ''' everything unchanged. The colour is also saved in the matching EVEN or ODD field for the
    ''' form selected in gridForms.
    ''' </summary>
    Private Sub fp_SetBackColor()

        With gridSample

            ' gridSample must have an active row here, because reading .Index on Nothing raises an
            ' error that lands in the caller's handler.
            Select Case .ActiveRow.Index
                Case 0
                    .DisplayLayout.Bands(0).Override.RowAppearance.BackColor = ColorTranslator.FromOle(CInt(lblBG.Text))

                    ' The first cell of the active gridForms row names the form. Cases are checked
                    ' in order and the first match wins, so if a custom label happens to equal a
                    ' later literal such as "Grouping", the earlier label case takes it. A name
                    ' that matches no case only changes the sample grid.
                    Select Case gridForms.ActiveRow.Cells(0).Value
                        Case gs_ActivityCode_CusLabels(0)
                            fs_CBEVENactivity = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Billing Review"
                            fs_CBEVENbillrev = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Billing Schedule"
                            fs_CBEVENbillsched = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Budget_Cuslabels(0)
                            fs_CBEVENbudget = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Client_CusLabels(0)
                            fs_CBEVENclient = ColorTranslator.FromOle(CInt(lblBG.Text))
                        ' These combined labels are built at run time. If the client label is
                        ' "Client", for instance, this case matches "Client Contact".
                        Case gs_Client_CusLabels(0) & " Contact"
                            fs_CBEVENclientcontact = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Employee_CusLabels(0)
                            fs_CBEVENemployee = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_ExpenseCode_CusLabels(0)
                            fs_CBEVENexpense = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_ExpenseLog_CusLabels(0)
                            fs_CBEVENexpenselog = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Service Fee Schedule"
                            fs_CBEVENfeeschedule = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Expense Fee Schedule"
                            fs_CBEVENExpfeeschedule = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Grouping"
                            fs_CBEVENgrouping = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Invoice Review"
                            fs_CBEVENinvrev = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Manual Invoice"
                            fs_CBEVENmaninv = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Payment"
                            fs_CBEVENpayment = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Project_CusLabels(0)
                            fs_CBEVENproject = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Reports"
                            fs_CBEVENreports = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Find"
                            fs_CBEVENsearch = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_TimeEntry_CusLabels(0)
                            fs_CBEVENtimecard = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_TimeEntry_CusLabels(0) + " Weekly"
                            fs_CBEVENCalView = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Project_CusLabels(0) + " Control"
                            fs_CBEVENPctrl = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Vendor_CusLabels(0)
                            fs_CBEVENVendor = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Estimate_Cuslabels(0)
                            fs_CBEVENEstimate = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Timer"
                            fs_CBEVENTimer = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Document Management"
                            fs_CBEVENDoc = ColorTranslator.FromOle(CInt(lblBG.Text))
                    End Select

                Case 1
                    ' Row 1 of the sample grid drives the alternate-row appearance, and the colour
                    ' goes into the ODD fields, which mirror the EVEN cases above one for one.
                    .DisplayLayout.Bands(0).Override.RowAlternateAppearance.BackColor = ColorTranslator.FromOle(CInt(lblBG.Text))

                    ' This case list must stay in step with the one in Case 0, or a form would get
                    ' only one of its two row colours saved.
                    Select Case gridForms.ActiveRow.Cells(0).Value
                        Case gs_ActivityCode_CusLabels(0)
                            fs_CBODDactivity = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Billing Review"
                            fs_CBODDbillrev = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Billing Schedule"
                            fs_CBODDbillsched = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Budget_Cuslabels(0)
                            fs_CBODDbudget = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Client_CusLabels(0)
                            fs_CBODDclient = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Client_CusLabels(0) & " Contact"
                            fs_CBODDclientcontact = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Employee_CusLabels(0)
                            fs_CBODDemployee = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_ExpenseCode_CusLabels(0)
                            fs_CBODDexpense = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_ExpenseLog_CusLabels(0)
                            fs_CBODDexpenselog = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Service Fee Schedule"
                            fs_CBODDfeeschedule = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Expense Fee Schedule"
                            fs_CBODDExpfeeschedule = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Grouping"
                            fs_CBODDgrouping = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Invoice Review"
                            fs_CBODDinvrev = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Manual Invoice"
                            fs_CBODDmaninv = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Payment"
                            fs_CBODDpayment = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Project_CusLabels(0)
                            fs_CBODDproject = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Reports"
                            fs_CBODDreports = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Find"
                            fs_CBODDsearch = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_TimeEntry_CusLabels(0)
                            fs_CBODDtimecard = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_TimeEntry_CusLabels(0) + " Weekly"
                            fs_CBODDCalView = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Project_CusLabels(0) + " Control"
                            fs_CBODDPctrl = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Vendor_CusLabels(0)
                            fs_CBODDVendor = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case gs_Estimate_Cuslabels(0)
                            fs_CBODDEstimate = ColorTranslator.FromOle(CInt(lblBG.Text))
                        Case "Timer"
                            fs_CBODDTimer = ColorTranslator.FromOle(CInt(lblBG.Text))
                        ' The last case here, like its EVEN counterpart above, is a fixed literal,
                        ' so it matches only that exact text in gridForms.
                        Case "Document Management"
                            fs_CBODDDoc = ColorTranslator.FromOle(CInt(lblBG.Text))
                    End Select
            End Select
        End With
    End Sub

End Class
