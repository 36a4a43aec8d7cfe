' Lets the user edit, per application screen, the grid row colors and row font, and keeps two
' parallel editors: one on the unsuffixed controls (gridForms, gridSample, lblFontName…) and one
' on the "1"-suffixed controls that fill the _C fields. fp_SetGridFont loads one screen's stored
' colors, font and row height into the labels and the sample grid. fp_SetFonts then reads those
' same labels back, restyles the sample rows and copies the text into the fields of the screen
' selected in the screen list. The font labels are the shared state between the two, so they must
' be filled before fp_SetFonts runs, and the screen list needs an active row.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmSettings
Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the font labels to the sample grid and saves name, size and style for the screen
    ''' selected in gridForms. The style text is stored exactly as shown; "Regular" and the older
    ''' "Verdana" both stand for the plain style.
    ''' </summary>
    Private Sub fp_SetFonts()

        Dim ALLfont As Font = Nothing
        Dim Vf As Infragistics.Win.FontData

        ' Name and size must both be non-blank after trimming, or the preview is left alone. The
        ' Select Case further down still runs in that case and stores whatever the labels hold,
        ' blanks included.
        If Trim(lblFontName.Text) <> "" And Trim(lblFontSize.Text) <> "" Then

            Select Case lblFontStyle.Text

                ' "Regular", or "Verdana" as older settings store it, builds a
                ' regular font. Any other style text leaves ALLfont Nothing, and the preview keeps
                ' its previous font while the label values are still stored below.
                Case "Verdana", "Regular"
                    ' The size label must hold text that CSng can convert, for example "10" gives
                    ' 10.0 and "9.5" gives 9.5 in a culture that uses the period as its decimal
                    ' separator; other text throws before anything is stored.
                    ALLfont = New Drawing.Font(lblFontName.Text, CSng(lblFontSize.Text), FontStyle.Regular)
                Case "Bold"
                    ALLfont = New Drawing.Font(lblFontName.Text, CSng(lblFontSize.Text), FontStyle.Bold)
                Case "Italic"
                    ALLfont = New Drawing.Font(lblFontName.Text, CSng(lblFontSize.Text), FontStyle.Italic)
                Case "Bold Italic"
                    ALLfont = New Drawing.Font(lblFontName.Text, CSng(lblFontSize.Text), FontStyle.Bold Or FontStyle.Italic)

            End Select

            ' FontData is the live object inside band 0's RowAppearance, so setting its properties
            ' restyles the sample rows at once. RowAlternateAppearance gets no font settings here.
            Vf = gridSample.DisplayLayout.Bands(0).Override.RowAppearance.FontData
            If ALLfont IsNot Nothing Then
                ' Both flags are written as explicit True or False rather than left at Default, so
                ' going from "Bold" to "Regular" clears the bold that an earlier call set.
                If ALLfont.Italic Then
                    Vf.Italic = Infragistics.Win.DefaultableBoolean.True
                Else
                    Vf.Italic = Infragistics.Win.DefaultableBoolean.False
                End If

                If ALLfont.Bold Then
                    Vf.Bold = Infragistics.Win.DefaultableBoolean.True
                Else
                    Vf.Bold = Infragistics.Win.DefaultableBoolean.False
                End If

                ' Only the size number and the name string are copied into the grid, so disposing
                ' ALLfont afterward does not affect the grid. Font.Name gives the family that was
                ' actually created, which can differ from the label text when that family is not
                ' installed.
                Vf.SizeInPoints = ALLfont.Size
                Vf.Name = ALLfont.Name
            End If
            ' This clears only the local variable; the FontData still belongs to the grid's
            ' appearance.
            Vf = Nothing
            If ALLfont IsNot Nothing Then
                ALLfont.Dispose()
            End If
        End If

        ' Cell 0 of the row selected in gridForms decides which screen's three fields get the
        ' label text, stored as text exactly as shown (size "10", not a number). Select Case takes
        ' the first match, so if a custom label equals a fixed caption such as "Payment", the
        ' earlier case receives the values.
        Select Case gridForms.ActiveRow.Cells(0).Value

            ' Custom-label cases compare against element 0 of each label array at call time, so a
            ' renamed screen still matches as long as gridForms shows the same text.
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

            ' This matches only on exact text. With a client label of "Customer", the row
            ' "Customer Contact" lands here and not in the client case above.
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

            Case gs_Estimate_Cuslabels(0)
                fs_FNEstimate = lblFontName.Text
                fs_FSZEstimate = lblFontSize.Text
                fs_FSTEstimate = lblFontStyle.Text

            Case "Timer"

                fs_FNTimer = lblFontName.Text
                fs_FSZTimer = lblFontSize.Text
                fs_FSTTimer = lblFontStyle.Text
            ' A row whose text matches no case stores nothing and raises no error.
            Case "Document Management"
                fs_FNDoc = lblFontName.Text
                fs_FSZDoc = lblFontSize.Text
                fs_FSTDoc = lblFontStyle.Text
        End Select

    End Sub

    ''' <summary>
    ''' Runs the same steps as fp_SetFonts on the "1"-suffixed labels, gridSample1 and gridForms1,
    ''' and writes the _C fields. Its case list has no activity, expense code, client contact or
    ''' document management rows, so selecting such a row in gridForms1 updates only the preview.
    ''' </summary>
    Private Sub fp_SetFonts_C()

        Dim ALLfont As Font = Nothing
        Dim Vf As Infragistics.Win.FontData

        ' As in the first editor, a blank name or size skips the preview but still lets the
        ' labels' text be stored below.
        If Trim(lblFontName1.Text) <> "" And Trim(lblFontSize1.Text) <> "" Then

            Select Case lblFontStyle1.Text

                Case "Verdana", "Regular"
                    ALLfont = New Drawing.Font(lblFontName1.Text, CSng(lblFontSize1.Text), FontStyle.Regular)
                Case "Bold"
                    ALLfont = New Drawing.Font(lblFontName1.Text, CSng(lblFontSize1.Text), FontStyle.Bold)
                Case "Italic"
                    ALLfont = New Drawing.Font(lblFontName1.Text, CSng(lblFontSize1.Text), FontStyle.Italic)
                Case "Bold Italic"
                    ALLfont = New Drawing.Font(lblFontName1.Text, CSng(lblFontSize1.Text), FontStyle.Bold Or FontStyle.Italic)

            End Select

            ' The preview goes to gridSample1 band 0 only, so the first editor's sample grid is
            ' never touched from here.
            Vf = gridSample1.DisplayLayout.Bands(0).Override.RowAppearance.FontData
            If ALLfont IsNot Nothing Then
                If ALLfont.Italic Then
                    Vf.Italic = Infragistics.Win.DefaultableBoolean.True
                Else
                    Vf.Italic = Infragistics.Win.DefaultableBoolean.False
                End If

                If ALLfont.Bold Then
                    Vf.Bold = Infragistics.Win.DefaultableBoolean.True
                Else
                    Vf.Bold = Infragistics.Win.DefaultableBoolean.False
                End If

                Vf.SizeInPoints = ALLfont.Size
                Vf.Name = ALLfont.Name
            End If
            Vf = Nothing
            If ALLfont IsNot Nothing Then
                ALLfont.Dispose()
            End If
        End If

        ' gridForms1 must have an active row. Its cell 0 text picks the _C field set in the same
        ' first-match way as in fp_SetFonts.
        Select Case gridForms1.ActiveRow.Cells(0).Value

            Case "Billing Review"

                fs_FNbillrev_C = lblFontName1.Text
                fs_FSZbillrev_C = lblFontSize1.Text
                fs_FSTbillrev_C = lblFontStyle1.Text

            Case "Billing Schedule"

                fs_FNbillsched_C = lblFontName1.Text
                fs_FSZbillsched_C = lblFontSize1.Text
                fs_FSTbillsched_C = lblFontStyle1.Text

            Case gs_Budget_Cuslabels(0)

                fs_FNbudget_C = lblFontName1.Text
                fs_FSZbudget_C = lblFontSize1.Text
                fs_FSTbudget_C = lblFontStyle1.Text

            Case gs_Client_CusLabels(0)

                fs_FNclient_C = lblFontName1.Text
                fs_FSZclient_C = lblFontSize1.Text
                fs_FSTclient_C = lblFontStyle1.Text

            Case gs_Employee_CusLabels(0)

                fs_FNemployee_C = lblFontName1.Text
                fs_FSZemployee_C = lblFontSize1.Text
                fs_FSTemployee_C = lblFontStyle1.Text

            Case gs_ExpenseLog_CusLabels(0)

                fs_FNexpenselog_C = lblFontName1.Text
                fs_FSZexpenselog_C = lblFontSize1.Text
                fs_FSTexpenselog_C = lblFontStyle1.Text

            Case "Service Fee Schedule"

                fs_FNfeeschedule_C = lblFontName1.Text
                fs_FSZfeeschedule_C = lblFontSize1.Text
                fs_FSTfeeschedule_C = lblFontStyle1.Text

            Case "Expense Fee Schedule"

                fs_FNExpfeeschedule_C = lblFontName1.Text
                fs_FSZExpfeeschedule_C = lblFontSize1.Text
                fs_FSTExpfeeschedule_C = lblFontStyle1.Text

            Case "Grouping"

                fs_FNgrouping_C = lblFontName1.Text
                fs_FSZgrouping_C = lblFontSize1.Text
                fs_FSTgrouping_C = lblFontStyle1.Text

            Case "Invoice Review"

                fs_FNinvrev_C = lblFontName1.Text
                fs_FSZinvrev_C = lblFontSize1.Text
                fs_FSTinvrev_C = lblFontStyle1.Text

            Case "Manual Invoice"

                fs_FNmaninv_C = lblFontName1.Text
                fs_FSZmaninv_C = lblFontSize1.Text
                fs_FSTmaninv_C = lblFontStyle1.Text

            Case "Payment"

                fs_FNpayment_C = lblFontName1.Text
                fs_FSZpayment_C = lblFontSize1.Text
                fs_FSTpayment_C = lblFontStyle1.Text

            Case gs_Project_CusLabels(0)

                fs_FNproject_C = lblFontName1.Text
                fs_FSZproject_C = lblFontSize1.Text
                fs_FSTproject_C = lblFontStyle1.Text

            Case "Reports"

                fs_FNreports_C = lblFontName1.Text
                fs_FSZreports_C = lblFontSize1.Text
                fs_FSTreports_C = lblFontStyle1.Text

            Case "Find"

                fs_FNsearch_C = lblFontName1.Text
                fs_FSZsearch_C = lblFontSize1.Text
                fs_FSTsearch_C = lblFontStyle1.Text

            Case gs_TimeEntry_CusLabels(0)

                fs_FNtimecard_C = lblFontName1.Text
                fs_FSZtimecard_C = lblFontSize1.Text
                fs_FSTtimecard_C = lblFontStyle1.Text

            Case gs_TimeEntry_CusLabels(0) & " Weekly"

                fs_FNCalView_C = lblFontName1.Text
                fs_FSZCalView_C = lblFontSize1.Text
                fs_FSTCalView_C = lblFontStyle1.Text

            Case gs_Project_CusLabels(0) & " Control"

                fs_FNPctrl_C = lblFontName1.Text
                fs_FSZPctrl_C = lblFontSize1.Text
                fs_FSTPctrl_C = lblFontStyle1.Text

            Case gs_Vendor_CusLabels(0)

                fs_FNVendor_C = lblFontName1.Text
                fs_FSZVendor_C = lblFontSize1.Text
                fs_FSTVendor_C = lblFontStyle1.Text

            Case gs_Estimate_Cuslabels(0)
                fs_FNEstimate_C = lblFontName1.Text
                fs_FSZEstimate_C = lblFontSize1.Text
                fs_FSTEstimate_C = lblFontStyle1.Text

            Case "Timer"

                fs_FNTimer_C = lblFontName1.Text
                fs_FSZTimer_C = lblFontSize1.Text
                fs_FSTTimer_C = lblFontStyle1.Text

        End Select

    End Sub

    ''' <summary>
    ''' Loads one screen's stored look into the first editor. The EVEN pair goes to the grid's
    ''' normal row appearance, the ODD pair to its alternate-row appearance, and the font name, size
    ''' and style go to both the labels and the sample rows, followed by the row height. fp_SetFonts
    ''' later reads the labels written here.
    ''' </summary>
    Private Sub fp_SetGridFont(ByVal CBEVEN As System.Drawing.Color, ByVal CFEVEN As System.Drawing.Color, ByVal CBODD As System.Drawing.Color, ByVal CFODD As System.Drawing.Color, _
                                ByVal FntName As String, ByVal FntSize As Integer, ByVal FntStyle As String, ByVal RowHeight As Integer)

        ' The color labels show the pair for the sample row that is selected: index 0 shows the
        ' even colors and index 1 the odd colors. Any other index leaves the color labels as they
        ' were.
        Select Case gridSample.ActiveRow.Index
            Case 0
                ' ToOle gives the OLE integer, which holds the blue, green and red bytes in that
                ' order from high to low. Color.Red becomes 255 and Color.Blue becomes 16711680,
                ' stored as decimal text.
                lblFG.Text = CStr(ColorTranslator.ToOle(CFEVEN))
                lblBG.Text = CStr(ColorTranslator.ToOle(CBEVEN))
                lblFGColor.BackColor = CFEVEN
                lblBGColor.BackColor = CBEVEN
            Case 1
                lblBG.Text = CStr(ColorTranslator.ToOle(CBODD))
                lblFG.Text = CStr(ColorTranslator.ToOle(CFODD))
                lblBGColor.BackColor = CBODD
                lblFGColor.BackColor = CFODD
        End Select

        ' The sample grid's colors are set whatever row is active, so both row kinds always show
        ' the passed colors.
        gridSample.DisplayLayout.Bands(0).Override.RowAlternateAppearance.BackColor = CBODD
        gridSample.DisplayLayout.Bands(0).Override.RowAlternateAppearance.ForeColor = CFODD
        gridSample.DisplayLayout.Bands(0).Override.RowAppearance.ForeColor = CFEVEN
        gridSample.DisplayLayout.Bands(0).Override.RowAppearance.BackColor = CBEVEN

        ' The labels are written before the font is built so that a later fp_SetFonts call reads
        ' exactly these values back. An integer size of 10 becomes "10".
        lblFontName.Text = FntName
        lblFontSize.Text = CStr(FntSize)
        lblFontStyle.Text = FntStyle

        Dim ALLfont As Font = Nothing
        Select Case FntStyle
            Case "Verdana", "Regular"
                ' FntSize is already an Integer, so CInt leaves it unchanged, and it widens to the
                ' Single em size in points. A FntStyle outside the four cases leaves ALLfont
                ' Nothing, and the sample keeps its earlier font.
                ALLfont = New Drawing.Font(FntName, CInt(FntSize), FontStyle.Regular)
            Case "Bold"
                ALLfont = New Drawing.Font(FntName, CInt(FntSize), FontStyle.Bold)
            Case "Italic"
                ALLfont = New Drawing.Font(FntName, CInt(FntSize), FontStyle.Italic)
            Case "Bold Italic"
                ALLfont = New Drawing.Font(FntName, CInt(FntSize), FontStyle.Bold Or FontStyle.Italic)
        End Select

        Dim Vf As Infragistics.Win.FontData
        Vf = gridSample.DisplayLayout.Bands(0).Override.RowAppearance.FontData
        If ALLfont IsNot Nothing Then
            If ALLfont.Italic Then
                Vf.Italic = Infragistics.Win.DefaultableBoolean.True
            Else
                Vf.Italic = Infragistics.Win.DefaultableBoolean.False
            End If
            If ALLfont.Bold Then
                Vf.Bold = Infragistics.Win.DefaultableBoolean.True
            Else
                Vf.Bold = Infragistics.Win.DefaultableBoolean.False
            End If
            Vf.SizeInPoints = ALLfont.Size
            Vf.Name = ALLfont.Name
        End If
        Vf = Nothing

        ' The row height is applied even when no font was built, so it takes effect independently
        ' of the style text.
        gridSample.DisplayLayout.Bands(0).Override.DefaultRowHeight = RowHeight

        ' The grid keeps only the copied name, size and flags, so the Font object can be released
        ' here.
        If ALLfont IsNot Nothing Then
            ALLfont.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Does the same work as fp_SetGridFont for the second editor: gridSample1 and the "1"-suffixed
    ''' labels. That is where fp_SetFonts_C later reads the font values back.
    ''' </summary>
    Private Sub fp_SetGridFont_C(ByVal CBEVEN As System.Drawing.Color, ByVal CFEVEN As System.Drawing.Color, ByVal CBODD As System.Drawing.Color, ByVal CFODD As System.Drawing.Color, _
                                ByVal FntName As String, ByVal FntSize As Integer, ByVal FntStyle As String, ByVal RowHeight As Integer)


        ' As above, row 0 of gridSample1 selects the even pair for display and row 1 the odd pair.
        Select Case gridSample1.ActiveRow.Index
            Case 0
                lblFG1.Text = CStr(ColorTranslator.ToOle(CFEVEN))
                lblBG1.Text = CStr(ColorTranslator.ToOle(CBEVEN))
                lblFGColor1.BackColor = CFEVEN
                lblBGColor1.BackColor = CBEVEN
            Case 1
                lblBG1.Text = CStr(ColorTranslator.ToOle(CBODD))
                lblFG1.Text = CStr(ColorTranslator.ToOle(CFODD))
                lblBGColor1.BackColor = CBODD
                lblFGColor1.BackColor = CFODD
        End Select

        gridSample1.DisplayLayout.Bands(0).Override.RowAlternateAppearance.BackColor = CBODD
        gridSample1.DisplayLayout.Bands(0).Override.RowAlternateAppearance.ForeColor = CFODD
        gridSample1.DisplayLayout.Bands(0).Override.RowAppearance.ForeColor = CFEVEN
        gridSample1.DisplayLayout.Bands(0).Override.RowAppearance.BackColor = CBEVEN

        lblFontName1.Text = FntName
        lblFontSize1.Text = CStr(FntSize)
        lblFontStyle1.Text = FntStyle

        Dim ALLfont As Font = Nothing
        Select Case FntStyle
            Case "Verdana", "Regular"
                ALLfont = New Drawing.Font(FntName, CInt(FntSize), FontStyle.Regular)
            Case "Bold"
                ALLfont = New Drawing.Font(FntName, CInt(FntSize), FontStyle.Bold)
            Case "Italic"
                ALLfont = New Drawing.Font(FntName, CInt(FntSize), FontStyle.Italic)
            Case "Bold Italic"
                ALLfont = New Drawing.Font(FntName, CInt(FntSize), FontStyle.Bold Or FontStyle.Italic)
        End Select

        Dim Vf As Infragistics.Win.FontData
        Vf = gridSample1.DisplayLayout.Bands(0).Override.RowAppearance.FontData
        If ALLfont IsNot Nothing Then
            If ALLfont.Italic Then
                Vf.Italic = Infragistics.Win.DefaultableBoolean.True
            Else
                Vf.Italic = Infragistics.Win.DefaultableBoolean.False
            End If
            If ALLfont.Bold Then
                Vf.Bold = Infragistics.Win.DefaultableBoolean.True
            Else
                Vf.Bold = Infragistics.Win.DefaultableBoolean.False
            End If
            Vf.SizeInPoints = ALLfont.Size
            Vf.Name = ALLfont.Name
        End If
        Vf = Nothing

        ' The row height for the second sample grid is set whether or not the style text produced
        ' a font.
        gridSample1.DisplayLayout.Bands(0).Override.DefaultRowHeight = RowHeight

        If ALLfont IsNot Nothing Then
            ALLfont.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' gridForms is the read-only list of screen names whose selected row drives fp_SetFonts. It
    ''' cannot be edited, added to, deleted from or have its columns resized.
    ''' </summary>
    Private Sub gridForms_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridForms.InitializeLayout

        ' The color scheme is applied first, so the Override settings that follow take precedence
        ' wherever they set the same property.
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        e.Layout.Override.AllowAddNew = AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
        e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        ' Clicking any cell selects the whole row, which sets the ActiveRow that fp_SetFonts
        ' reads.
        e.Layout.Override.CellClickAction = CellClickAction.RowSelect
        e.Layout.Bands(0).Columns(0).Width = 175
        e.Layout.Bands(0).Columns(0).Header.Caption = "BillQuick Grid Names"

    End Sub

    ''' <summary>
    ''' gridSample is the read-only preview whose band 0 row appearances fp_SetGridFont and
    ''' fp_SetFonts restyle.
    ''' </summary>
    Private Sub gridSample_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridSample.InitializeLayout

        gp_SetColorScheme(sender, True, False, True, True, 10, 0)

        e.Layout.Override.AllowAddNew = AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
        e.Layout.Bands(0).Columns(0).Width = 170
        e.Layout.Bands(0).Columns(0).Header.Caption = "Sample Grid Colors"
        ' ResizeAllColumns scales the columns to fill the grid's width, so the width of 170 set
        ' above acts as a starting proportion rather than a fixed size.
        e.Layout.AutoFitStyle = AutoFitStyle.ResizeAllColumns

    End Sub

End Class
