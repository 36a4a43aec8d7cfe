' Loads the preferences form and previews each screen's stored grid appearance. fp_FormLoad runs
' tooltips and security first and closes the form if either raises a CustomException. It then
' restores the saved position, fills the controls, selects the first tree node and calls
' fp_SetGrids. fp_SetGrids reads the caption of the tree's active node and passes that screen's
' stored colours, font and row height to fp_SetGridFont, which repaints gridSample and copies the
' values into the colour and font labels. fp_SetGridFont_C does the same for gridSample1 and its
' labels ending in 1, and DefInstance hands out one shared form instance.
#Region "Imports"
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
#End Region
Partial Public Class frmPrefrences
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns one shared form, building a new one when none exists or the last one was disposed.
    ''' When fbAllowRead is False, the instance just obtained is disposed and Nothing is returned,
    ''' so callers must check for Nothing before using the result.
    ''' </summary>
    Public Shared Property DefInstance() As frmPrefrences
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' m_InitializingDefInstance is True only while the constructor runs inside this
                ' property, so code that reads it can tell the form is being built through
                ' DefInstance.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmPrefrences()
                m_InitializingDefInstance = False
            End If
            If Not fbAllowRead Then
                m_vb6FormDefInstance.Dispose()
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal value As frmPrefrences)
            ' The setter replaces the shared instance without any checks; assigning Nothing makes
            ' the next Get build a fresh form.
            m_vb6FormDefInstance = value
        End Set
    End Property

#Region "Form Events"

    ''' <summary>
    ''' Security runs before anything is filled, so a user it rejects never reaches the registry
    ''' reads or grid setup below.
    ''' </summary>
    Private Sub fp_FormLoad()
        Try
            Try
                fp_AssignToolTipsUserPref()
                fp_SetPrefSecurity()
            Catch ex As CustomException
                ' Only a CustomException from these two calls closes the form, and Exit Sub skips
                ' the rest of loading; any other exception from them falls through to the outer
                ' Catch instead.
                Me.Close()
                Exit Sub
            End Try

            ' The position is read per form Name through the registry helper, with "0" passed as
            ' the fallback argument for both coordinates.
            Me.Top = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")
            Me.Left = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")

            gp_SetTabs(Me.TabControl1)
            Me.TabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.VisualStudio2005

            ' The fill steps must come before fp_SetGrids, which returns without painting if
            ' TreeUP has no active node yet.
            fp_AddItems()
            fp_FillDisplayVars()
            fp_SetGrids()
            ' Custom Fields
            fp_SetGrids_C()


            '' Set BckColor for Custom Invoice and Auto PDF Location.
            txtAutoFolder.BackColor = Color.White
            txtCustInvLoc.BackColor = Color.White

            ' Selects the first child of the first root node, so the tree must already hold at
            ' least one root with one child; otherwise the indexer throws and the outer Catch
            ' reports it.
            TreeUP.Nodes(0).Nodes(0).Selected = True
            ' Only a stored "1" docks the first toolbar at the top; any other value leaves the
            ' toolbar where the designer placed it.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", _
            "0") = "1" Then

                Me.TB.Toolbars(0).DockedPosition = DockedPosition.Top
            End If
        Catch ex As Exception
            ' The default cursor is restored after the error is reported, and the form stays open
            ' in whatever state loading reached.
            gp_ExceptionHandler(ex, False, True)
            Cursor.Current = Cursors.Default

        End Try

    End Sub

#End Region

#Region "Grid Formatting"

    ''' <summary>
    ''' Takes even-row back and fore colours, odd-row back and fore colours, font name, size, style
    ''' text and row height. For example, with the second sample row active (Index 1), lblBG and
    ''' lblFG show the OLE values of CBODD and CFODD, so the labels describe whichever sample row is
    ''' active.
    ''' </summary>
    Private Sub fp_SetGridFont(ByVal CBEVEN As Color, ByVal CFEVEN As Color, _
    ByVal CBODD As Color, ByVal CFODD As Color, _
    ByVal FntName As String, ByVal FntSize As Integer, _
    ByVal FntStyle As String, ByVal RowHeight As Integer)


        ' gridSample must have an active row or this line throws. Index 0 is the even-row sample
        ' and 1 the odd one; any other index leaves the labels unchanged while the grid below is
        ' still repainted.
        Select Case gridSample.ActiveRow.Index
            Case 0
                ' ColorTranslator.ToOle gives the Win32 COLORREF integer, so pure red becomes 255,
                ' and that number is what the label shows.
                lblFG.Text = ColorTranslator.ToOle(CFEVEN)
                lblBG.Text = ColorTranslator.ToOle(CBEVEN)
                lblFGColor.BackColor = CFEVEN
                lblBGColor.BackColor = CBEVEN
            Case 1
                lblBG.Text = ColorTranslator.ToOle(CBODD)
                lblFG.Text = ColorTranslator.ToOle(CFODD)
                lblBGColor.BackColor = CBODD
                lblFGColor.BackColor = CFODD
        End Select
        ' The alternate-row appearance carries the odd colours and the normal row appearance the
        ' even ones, so the preview alternates the two pairs.
        gridSample.DisplayLayout.Override.RowAlternateAppearance.BackColor = CBODD
        gridSample.DisplayLayout.Override.RowAlternateAppearance.ForeColor = CFODD
        gridSample.DisplayLayout.Override.RowAppearance.ForeColor = CFEVEN
        gridSample.DisplayLayout.Override.RowAppearance.BackColor = CBEVEN

        lblFontName.Text = FntName
        lblFontSize.Text = CStr(FntSize)
        lblFontStyle.Text = FntStyle
        Dim objFnt As Font
        ' A style of "Verdana" or "Regular" maps to regular. Any other unmatched style leaves objFnt as
        ' Nothing, so the sample keeps its previous font while the labels already show the new
        ' values.
        Select Case FntStyle
            Case "Verdana", "Regular"
                objFnt = New Font(FntName, FntSize, FontStyle.Regular)
            Case "Bold"
                objFnt = New Font(FntName, FntSize, FontStyle.Bold)
            Case "Italic"
                objFnt = New Font(FntName, FntSize, FontStyle.Italic)
            Case "Bold Italic"
                objFnt = New Font(FntName, FntSize, FontStyle.Bold Or FontStyle.Italic)
        End Select
        ' Only band 0's font changes, and only when a Font was built. Bold and italic are written
        ' as explicit True or False so a style from a previous node does not linger.
        With gridSample.DisplayLayout.Bands(0).Override.RowAppearance.FontData
            If Not objFnt Is Nothing Then
                If objFnt.Italic Then
                    .Italic = DefaultableBoolean.True
                Else
                    .Italic = DefaultableBoolean.False
                End If
                If objFnt.Bold Then
                    .Bold = DefaultableBoolean.True
                Else
                    .Bold = DefaultableBoolean.False
                End If
                .SizeInPoints = objFnt.Size
                .Name = objFnt.Name
            End If
        End With
        ' The Font serves only to hold the values copied above, which are plain name, size and
        ' flags, so it is disposed straight away.
        If Not objFnt Is Nothing Then objFnt.Dispose()


        ' The row height is applied even when the style text was not recognised and the font was
        ' left unchanged.
        gridSample.DisplayLayout.Bands(0).Override.DefaultRowHeight = RowHeight
    End Sub
    ' Custom Fields
    Private Sub fp_SetGridFont_C(ByVal CBEVEN As Color, ByVal CFEVEN As Color, _
   ByVal CBODD As Color, ByVal CFODD As Color, _
   ByVal FntName As String, ByVal FntSize As Integer, _
   ByVal FntStyle As String, ByVal RowHeight As Integer)


        ' This mirrors fp_SetGridFont for the custom-field preview, using gridSample1 and the
        ' labels ending in 1. The active-row requirement, the style mapping and the rule that an
        ' unknown style keeps the old font all apply the same way here.
        Select Case gridSample1.ActiveRow.Index
            Case 0
                lblFG1.Text = ColorTranslator.ToOle(CFEVEN)
                lblBG1.Text = ColorTranslator.ToOle(CBEVEN)
                lblFGColor1.BackColor = CFEVEN
                lblBGColor1.BackColor = CBEVEN
            Case 1
                lblBG1.Text = ColorTranslator.ToOle(CBODD)
                lblFG1.Text = ColorTranslator.ToOle(CFODD)
                lblBGColor1.BackColor = CBODD
                lblFGColor1.BackColor = CFODD
        End Select
        ' Odd colours go to the alternate rows and even colours to the normal rows, exactly as in
        ' the standard preview.
        gridSample1.DisplayLayout.Override.RowAlternateAppearance.BackColor = CBODD
        gridSample1.DisplayLayout.Override.RowAlternateAppearance.ForeColor = CFODD
        gridSample1.DisplayLayout.Override.RowAppearance.ForeColor = CFEVEN
        gridSample1.DisplayLayout.Override.RowAppearance.BackColor = CBEVEN

        lblFontName1.Text = FntName
        lblFontSize1.Text = CStr(FntSize)
        lblFontStyle1.Text = FntStyle
        Dim objFnt As Font
        Select Case FntStyle
            ' The stored default "Verdana" and the font dialog's "Regular" both give a regular font.
            Case "Verdana", "Regular"
                objFnt = New Font(FntName, FntSize, FontStyle.Regular)
            Case "Bold"
                objFnt = New Font(FntName, FntSize, FontStyle.Bold)
            Case "Italic"
                objFnt = New Font(FntName, FntSize, FontStyle.Italic)
            Case "Bold Italic"
                objFnt = New Font(FntName, FntSize, FontStyle.Bold Or FontStyle.Italic)
        End Select
        With gridSample1.DisplayLayout.Bands(0).Override.RowAppearance.FontData
            If Not objFnt Is Nothing Then
                If objFnt.Italic Then
                    .Italic = DefaultableBoolean.True
                Else
                    .Italic = DefaultableBoolean.False
                End If
                If objFnt.Bold Then
                    .Bold = DefaultableBoolean.True
                Else
                    .Bold = DefaultableBoolean.False
                End If
                .SizeInPoints = objFnt.Size
                .Name = objFnt.Name
            End If
        End With
        ' Only the copied values stay on the grid, so the temporary Font is released here.
        If Not objFnt Is Nothing Then objFnt.Dispose()


        gridSample1.DisplayLayout.Bands(0).Override.DefaultRowHeight = RowHeight
    End Sub
    
    ''' <summary>
    ''' Maps the active node's caption to that screen's set of eight stored preview values. Several
    ''' captions come from element 0 of the custom label arrays, some with " Contact", " Weekly" or
    ''' " Control" appended, so changing a label changes which text matches here.
    ''' </summary>
    Private Sub fp_SetGrids()
        Dim n As UltraTreeNode
        n = TreeUP.ActiveNode
        ' Before the form is shown no node may be active yet; no node's text matches then either.
        If n Is Nothing Then Exit Sub

        ' Select Case runs only the first matching Case, so if two labels resolve to the same text
        ' only the earlier branch applies. A caption that matches nothing leaves the sample grid
        ' as it was.
        Select Case n.Text
            Case gs_ActivityCode_CusLabels(0)
                fp_SetGridFont(fs_CBEVENactivity, fs_CFEVENactivity, fs_CBODDactivity, fs_CFODDactivity, fs_FNactivity, fs_FSZactivity, fs_FSTactivity, fdbl_ROWHEIGHTactivity)
            Case "Billing Review"
                fp_SetGridFont(fs_CBEVENbillrev, fs_CFEVENbillrev, fs_CBODDbillrev, fs_CFODDbillrev, fs_FNbillrev, fs_FSZbillrev, fs_FSTbillrev, fdbl_ROWHEIGHTbillrev)
            Case "Billing Schedule"
                fp_SetGridFont(fs_CBEVENbillsched, fs_CFEVENbillsched, fs_CBODDbillsched, fs_CFODDbillsched, fs_FNbillsched, fs_FSZbillsched, fs_FSTbillsched, fdbl_ROWHEIGHTbillsched)
            Case gs_Budget_Cuslabels(0)
                fp_SetGridFont(fs_CBEVENbudget, fs_CFEVENbudget, fs_CBODDbudget, fs_CFODDbudget, fs_FNbudget, fs_FSZbudget, fs_FSTbudget, fdbl_ROWHEIGHTbudget)
            Case gs_Estimate_Cuslabels(0)
                fp_SetGridFont(fs_CBEVENEstimate, fs_CFEVENEstimate, fs_CBODDEstimate, fs_CFODDEstimate, fs_FNEstimate, fs_FSZEstimate, fs_FSTEstimate, fdbl_ROWHEIGHTEstimate)
            Case gs_Client_CusLabels(0)
                fp_SetGridFont(fs_CBEVENclient, fs_CFEVENclient, fs_CBODDclient, fs_CFODDclient, fs_FNclient, fs_FSZclient, fs_FSTclient, fdbl_ROWHEIGHTclient)
            ' This caption is built from the same client label plus " Contact", so it stays
            ' distinct from the plain client node above.
            Case gs_Client_CusLabels(0) & " Contact"
                fp_SetGridFont(fs_CBEVENclientcontact, fs_CFEVENclientcontact, fs_CBODDclientcontact, fs_CFODDclientcontact, fs_FNclientcontact, fs_FSZclientcontact, fs_FSTclientcontact, fdbl_ROWHEIGHTclientcontact)
            Case gs_Employee_CusLabels(0)
                fp_SetGridFont(fs_CBEVENemployee, fs_CFEVENemployee, fs_CBODDemployee, fs_CFODDemployee, fs_FNemployee, fs_FSZemployee, fs_FSTemployee, fdbl_ROWHEIGHTemployee)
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
            Case gs_Project_CusLabels(0)
                fp_SetGridFont(fs_CBEVENproject, fs_CFEVENproject, fs_CBODDproject, fs_CFODDproject, fs_FNproject, fs_FSZproject, fs_FSTproject, fdbl_ROWHEIGHTproject)
            Case "Reports"
                fp_SetGridFont(fs_CBEVENreports, fs_CFEVENreports, fs_CBODDreports, fs_CFODDreports, fs_FNreports, fs_FSZreports, fs_FSTreports, fdbl_ROWHEIGHTreports)
            Case "Find"
                fp_SetGridFont(fs_CBEVENsearch, fs_CFEVENsearch, fs_CBODDsearch, fs_CFODDsearch, fs_FNsearch, fs_FSZsearch, fs_FSTsearch, fdbl_ROWHEIGHTsearch)
            Case gs_TimeEntry_CusLabels(0)
                fp_SetGridFont(fs_CBEVENtimecard, fs_CFEVENtimecard, fs_CBODDtimecard, fs_CFODDtimecard, fs_FNtimecard, fs_FSZtimecard, fs_FSTtimecard, fdbl_ROWHEIGHTtimecard)
            ' The weekly time-entry node uses the CalView set of values, not the timecard set used
            ' by the plain time-entry caption.
            Case gs_TimeEntry_CusLabels(0) & " Weekly"
                fp_SetGridFont(fs_CBEVENCalView, fs_CFEVENCalView, fs_CBODDCalView, fs_CFODDCalView, fs_FNCalView, fs_FSZCalView, fs_FSTCalView, fdbl_ROWHEIGHTCalView)
            Case gs_Project_CusLabels(0) & " Control"
                fp_SetGridFont(fs_CBEVENPctrl, fs_CFEVENPctrl, fs_CBODDPctrl, fs_CFODDPctrl, fs_FNPctrl, fs_FSZPctrl, fs_FSTPctrl, fdbl_ROWHEIGHTPctrl)
            Case gs_Vendor_CusLabels(0)
                fp_SetGridFont(fs_CBEVENVendor, fs_CFEVENVendor, fs_CBODDVendor, fs_CFODDVendor, fs_FNVendor, fs_FSZVendor, fs_FSTVendor, fdbl_ROWHEIGHTVendor)
            Case "Timer"
                fp_SetGridFont(fs_CBEVENTimer, fs_CFEVENTimer, fs_CBODDTimer, fs_CFODDTimer, fs_FNTimer, fs_FSZTimer, fs_FSTTimer, fdbl_ROWHEIGHTTimer)
            Case "Document Management"
                fp_SetGridFont(fs_CBEVENDoc, fs_CFEVENDoc, fs_CBODDDoc, fs_CFODDDoc, fs_FNDoc, fs_FSZDoc, fs_FSTDoc, fdbl_ROWHEIGHTDoc)
            Case "Log Viewer"
                fp_SetGridFont(fs_CBEVENLogViewer, fs_CFEVENLogViewer, fs_CBODDLogViewer, fs_CFODDLogViewer, fs_FNLogViewer, fs_FSZLogViewer, fs_FSTLogViewer, fdbl_ROWHEIGHTLogViewer)
            Case "Currency Manager"
                fp_SetGridFont(fs_CBEVENCurMang, fs_CFEVENCurMang, fs_CBODDCurMang, fs_CFODDCurMang, fs_FNCurMang, fs_FSZCurMang, fs_FSTCurMang, fdbl_ROWHEIGHTCurMang)
            Case "Terms"
                fp_SetGridFont(fs_CBEVENTerms, fs_CFEVENTerms, fs_CBODDTerms, fs_CFODDTerms, fs_FNTerms, fs_FSZTerms, fs_FSTTerms, fdbl_ROWHEIGHTTerms)
            Case "Credit Memo"
                fp_SetGridFont(fs_CBEVENCM, fs_CFEVENCM, fs_CBODDCM, fs_CFODDCM, fs_FNCM, fs_FSZCM, fs_FSTCM, fdbl_ROWHEIGHTCM)
        End Select
        ' fp_SetFonts runs after every branch, including when no caption matched and nothing was
        ' repainted.
        Me.fp_SetFonts()
    End Sub
#End Region

End Class
