Option Strict Off
Option Explicit On

Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form
#Region "FillDisplayVars"
    ''' <summary>
    ''' Copies every stored option into this form's fields and controls. Each grid screen gets four
    ''' colours, three font keys and a row height, and every grid field is always assigned. Empty
    ''' keys fall back to defaults taken from gridSample or fixed below. The rest of the method
    ''' fills billing, tax, time-entry, reminder, caption, backup and payment controls. Controls
    ''' without an Else branch keep their designer value when nothing is stored.
    ''' </summary>
    Private Sub fp_FillDisplayVars()

        ' Despite its general name, this local is read only by the CFODD fallbacks. It is set to
        ' Black once and never reassigned, so the odd-row foreground of every plain and _C grid
        ' defaults to Black.
        Dim l_Color As System.Drawing.Color
        ' Read only by the CBODD fallbacks. Changing its value here changes the odd-row background
        ' default for every plain and _C screen at once.
        Dim l_Color_Default As System.Drawing.Color
        ' Read only by the FN fallbacks. It is a plain string copy of gridSample's font name, so
        ' later changes to gridSample do not reach it.
        Dim l_fontName_Default As String
        Dim l_fontName_DefaultMemo As String
        ' Declared as String rather than Single because the fs_FSZ* fields it feeds are compared
        ' with "" and hold the size as text.
        Dim l_fontSize_Default As String
        ' Declared as Double to match the fdbl_ROWHEIGHT* fields. Each of those fields gets either
        ' CDbl of a stored value or this number.
        Dim l_RowHeight_Default As Double
        ' Read only by the CBEVEN fallbacks, so even rows on a screen with no stored colours get a
        ' GhostWhite background against White odd rows.
        Dim l_CC_Color As System.Drawing.Color
        ' Read only by the CFEVEN fallbacks. It holds the same colour as l_Color but is a separate
        ' local, so the even-row and odd-row text defaults can be changed one without the other.
        Dim l_CF_Color As System.Drawing.Color


        ' These four locals are the built-in colour scheme used whenever a colour key is empty.
        ' CBODD falls back to White, CFODD and CFEVEN to Black, and CBEVEN to GhostWhite. Changing
        ' one of them changes the default for every screen at once, including the _C keys.
        l_Color_Default = System.Drawing.Color.White
        ' Both l_CF_Color and l_Color are set to Black. As a result, a screen with nothing stored
        ' shows the same text colour on odd and even rows.
        l_CF_Color = System.Drawing.Color.Black
        l_CC_Color = System.Drawing.Color.GhostWhite
        l_Color = System.Drawing.Color.Black
        ' The font name and size defaults follow gridSample's font as it stands when this method
        ' runs. gridSample must already exist, and anything that changes its font beforehand
        ' changes every screen's default.
        l_fontName_Default = gridSample.Font.Name
        ' The size is kept as text. CStr formats with the current culture, so a size of 8.25
        ' becomes "8.25" or "8,25" depending on regional settings. Whatever parses these strings
        ' later must use the same culture.
        l_fontSize_Default = CStr(gridSample.Font.Size)
        ' This default is used only for the FST keys; the FN keys fall back to gridSample's font
        ' name instead.
        l_fontName_DefaultMemo = "Verdana"
        ' Every row height defaults to band 0's DefaultRowHeight on gridSample, so that grid needs
        ' at least one band by the time this runs.
        l_RowHeight_Default = gridSample.DisplayLayout.Bands(0).Override.DefaultRowHeight

        ' The call runs once, with True, before the first settings read. Whatever it sets up is
        ' therefore in place for every gf_GetSettings and gf_GetRegistryPrefs call below.
        Call gp_cnGlobal(True)

        ' This is declared as Object so it can hold whatever gf_GetSettings or gf_GetRegistryPrefs
        ' returns. Under Option Strict Off, the comparisons and conversions below are late-bound
        ' and checked only at run time.
        Dim vntData_Fac_Format As Object

        'Timer
        vntData_Fac_Format = gf_GetSettings("FRMTIMER", "CBODD")
        ' FRMTIMER feeds the *Timer fields. In a VB string comparison Nothing equals "", so an
        ' absent key takes the Else branch just like an empty one.
        If vntData_Fac_Format <> "" Then
            ' The stored value is an OLE colour number in which the low byte is red. For example,
            ' 255 gives pure red and 16711680 (&HFF0000) gives pure blue, and FromOle also maps
            ' OLE system-colour values to system colours. CInt must succeed: non-numeric text
            ' throws InvalidCastException, which leaves this method and skips every setting after
            ' it.
            fs_CBODDTimer = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            ' A stored "0" is not empty, so it takes the If branch instead of this one. FromOle(0)
            ' gives R 0, G 0, B 0, so the odd rows turn black rather than White.
            fs_CBODDTimer = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMER", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDTimer = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            ' Both foreground colours fall back to Black. A grid whose only stored colour is CBODD
            ' = 0 therefore shows black text on a black odd row.
            fs_CFODDTimer = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMER", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENTimer = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            ' The even-row background falls back to GhostWhite, not to the White used for odd
            ' rows. This is what keeps the default striping visible.
            fs_CBEVENTimer = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMER", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENTimer = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            ' A stored "12632256" (&HC0C0C0) would instead give R 192, G 192, B 192, a mid grey.
            fs_CFEVENTimer = l_CF_Color
        End If

        ' The font keys are assigned first and tested afterwards. Only an empty result is
        ' replaced, so a stored font name that is not installed passes through unchanged.
        fs_FNTimer = gf_GetSettings("FRMTIMER", "FN")

        ' The test only catches an empty value. A value made only of spaces is not empty, so it is
        ' kept as the font name without trimming.
        If fs_FNTimer = "" Then
            fs_FNTimer = l_fontName_Default
        End If
        ' No numeric check is made on the size. A stored "abc" is kept as the size text and
        ' reaches whatever later turns it into a number.
        fs_FSZTimer = gf_GetSettings("FRMTIMER", "FSZ")

        If fs_FSZTimer = "" Then
            ' For example, with gridSample at 8.25 points under a culture that uses a full stop,
            ' the field holds "8.25".
            fs_FSZTimer = l_fontSize_Default
        End If
        fs_FSTTimer = gf_GetSettings("FRMTIMER", "FST")

        If fs_FSTTimer = "" Then
            ' FST falls back to "Verdana", not to gridSample's font.
            fs_FSTTimer = l_fontName_DefaultMemo
        End If


        ' The row height read goes through the shared Object variable. The font keys above are
        ' instead assigned straight to their fields.
        vntData_Fac_Format = gf_GetSettings("FRMTIMER", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' CDbl parses with the current culture, so the stored height must use that culture's
            ' decimal separator. Non-numeric text throws InvalidCastException here.
            fdbl_ROWHEIGHTTimer = CDbl(vntData_Fac_Format)
        Else
            ' An absent key gives the DefaultRowHeight captured before any reads. A stored "0" or
            ' "-5" is not empty, so it passes through CDbl unchanged as 0.0 or -5.0.
            fdbl_ROWHEIGHTTimer = l_RowHeight_Default
        End If

        'DocTimer
        vntData_Fac_Format = gf_GetSettings("FRMDOCMANAGEMENT", "CBODD")
        ' FRMDOCMANAGEMENT feeds the *Doc fields with the same fallbacks as the Timer block.
        If vntData_Fac_Format <> "" Then
            ' The Doc fields are filled independently of the Timer fields. A colour stored for
            ' FRMTIMER never reaches these fields.
            fs_CBODDDoc = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDDoc = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMDOCMANAGEMENT", "CFODD")
        If vntData_Fac_Format <> "" Then
            ' For example, a stored CFODD of "65280" (&H00FF00) gives R 0, G 255, B 0, so odd-row
            ' text turns green.
            fs_CFODDDoc = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDDoc = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMDOCMANAGEMENT", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' With no Doc colours stored at all, this grid alternates White and GhostWhite
            ' backgrounds with Black text on both, the same as every other screen.
            fs_CBEVENDoc = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENDoc = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMDOCMANAGEMENT", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENDoc = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENDoc = l_CF_Color
        End If

        ' The FN result is stored first and tested afterwards. If the read gives Nothing, the
        ' field briefly holds Nothing, and the = "" test below still replaces it.
        fs_FNDoc = gf_GetSettings("FRMDOCMANAGEMENT", "FN")

        If fs_FNDoc = "" Then
            fs_FNDoc = l_fontName_Default
        End If
        fs_FSZDoc = gf_GetSettings("FRMDOCMANAGEMENT", "FSZ")

        If fs_FSZDoc = "" Then
            fs_FSZDoc = l_fontSize_Default
        End If
        ' An empty FST falls back to "Verdana" even when FN above holds a stored font. The two
        ' keys never borrow from each other.
        fs_FSTDoc = gf_GetSettings("FRMDOCMANAGEMENT", "FST")

        If fs_FSTDoc = "" Then
            fs_FSTDoc = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMDOCMANAGEMENT", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' A stored "22" becomes 22.0. Text such as "22px" throws InvalidCastException, and
            ' every assignment after this line is then skipped.
            fdbl_ROWHEIGHTDoc = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTDoc = l_RowHeight_Default
        End If

        'Vendor
        vntData_Fac_Format = gf_GetSettings("FRMVENDOR", "CBODD")
        ' These keys feed the *Vendor fields.
        If vntData_Fac_Format <> "" Then
            ' This first Vendor read passes the section as FRMVENDOR. The remaining Vendor reads,
            ' here and in the _C block, pass it as FRMVendor.
            fs_CBODDVendor = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDVendor = l_Color_Default
        End If
        ' The section name is spelled FRMVendor from here on. These reads find the FRMVENDOR
        ' section only if gf_GetSettings matches section names regardless of case.
        vntData_Fac_Format = gf_GetSettings("FRMVendor", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDVendor = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDVendor = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMVendor", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENVendor = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENVendor = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMVendor", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "16777215" (&HFFFFFF) gives R 255, G 255, B 255. Against the White odd-row
            ' default, the even-row text would then match the odd-row background.
            fs_CFEVENVendor = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENVendor = l_CF_Color
        End If

        ' The Vendor font fields use the same three fallbacks: gridSample's name for FN, its size
        ' text for FSZ and "Verdana" for FST.
        fs_FNVendor = gf_GetSettings("FRMVendor", "FN")

        If fs_FNVendor = "" Then
            fs_FNVendor = l_fontName_Default
        End If
        fs_FSZVendor = gf_GetSettings("FRMVendor", "FSZ")

        If fs_FSZVendor = "" Then
            fs_FSZVendor = l_fontSize_Default
        End If
        fs_FSTVendor = gf_GetSettings("FRMVendor", "FST")

        If fs_FSTVendor = "" Then
            fs_FSTVendor = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMVendor", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' Each screen's row height is read separately. Storing ROWHEIGHT only for FRMTIMER
            ' leaves this field at band 0's default height.
            fdbl_ROWHEIGHTVendor = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTVendor = l_RowHeight_Default
        End If

        'ProjectControl
        vntData_Fac_Format = gf_GetSettings("FRMPROJECTCTRL", "CBODD")
        ' FRMPROJECTCTRL feeds the *Pctrl fields.
        If vntData_Fac_Format <> "" Then
            ' The project-control fields begin the same colour, font and row-height sequence. Each
            ' of the four colours has its own fallback local.
            fs_CBODDPctrl = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDPctrl = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECTCTRL", "CFODD")
        If vntData_Fac_Format <> "" Then
            ' CInt rounds a fractional number rather than rejecting it. A stored "255.5" rounds to
            ' 256 (&H100), which gives R 0, G 1, B 0, a near-black green.
            fs_CFODDPctrl = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDPctrl = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECTCTRL", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENPctrl = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENPctrl = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECTCTRL", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENPctrl = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENPctrl = l_CF_Color
        End If

        ' The font name is never checked against the installed fonts. A name that is not installed
        ' is stored here as it stands.
        fs_FNPctrl = gf_GetSettings("FRMPROJECTCTRL", "FN")

        If fs_FNPctrl = "" Then
            fs_FNPctrl = l_fontName_Default
        End If
        fs_FSZPctrl = gf_GetSettings("FRMPROJECTCTRL", "FSZ")

        If fs_FSZPctrl = "" Then
            fs_FSZPctrl = l_fontSize_Default
        End If
        fs_FSTPctrl = gf_GetSettings("FRMPROJECTCTRL", "FST")

        If fs_FSTPctrl = "" Then
            fs_FSTPctrl = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMPROJECTCTRL", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The value comes from the FRMPROJECTCTRL section only. The _C key for the same screen
            ' is read into fdbl_ROWHEIGHTPctrl_C further down.
            fdbl_ROWHEIGHTPctrl = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTPctrl = l_RowHeight_Default
        End If

        'CalView
        vntData_Fac_Format = gf_GetSettings("FRMCALVIEW", "CBODD")
        ' FRMCALVIEW feeds the *CalView fields.
        If vntData_Fac_Format <> "" Then
            ' The CalView fields follow the same four-colour, three-font, one-height shape. Any
            ' failing CInt or CDbl in this block leaves the method and stops all later reads.
            fs_CBODDCalView = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDCalView = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCALVIEW", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDCalView = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDCalView = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCALVIEW", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "65535" (&H00FFFF) gives R 255, G 255, B 0, so even rows turn yellow.
            fs_CBEVENCalView = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENCalView = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCALVIEW", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENCalView = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENCalView = l_CF_Color
        End If

        ' Nothing here ties FN to FSZ. A stored font name with an absent size gets gridSample's
        ' size text.
        fs_FNCalView = gf_GetSettings("FRMCALVIEW", "FN")

        If fs_FNCalView = "" Then
            fs_FNCalView = l_fontName_Default
        End If
        fs_FSZCalView = gf_GetSettings("FRMCALVIEW", "FSZ")

        If fs_FSZCalView = "" Then
            fs_FSZCalView = l_fontSize_Default
        End If
        fs_FSTCalView = gf_GetSettings("FRMCALVIEW", "FST")

        If fs_FSTCalView = "" Then
            fs_FSTCalView = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMCALVIEW", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The row height is not checked against any range. A very large stored number is kept
            ' as it stands.
            fdbl_ROWHEIGHTCalView = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTCalView = l_RowHeight_Default
        End If

        'Activity
        vntData_Fac_Format = gf_GetSettings("FRMACTIVITY", "CBODD")
        ' FRMACTIVITY feeds the *activity fields.
        If vntData_Fac_Format <> "" Then
            ' The activity screen's fields take their values in the same order: odd background,
            ' odd text, even background, even text.
            fs_CBODDactivity = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDactivity = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMACTIVITY", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDactivity = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDactivity = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMACTIVITY", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "16776960" (&HFFFF00) gives R 0, G 255, B 255, a cyan even-row background.
            fs_CBEVENactivity = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENactivity = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMACTIVITY", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENactivity = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENactivity = l_CF_Color
        End If

        ' The fallback name is captured from gridSample before any reads. Setting the FRMACTIVITY
        ' font keys has no effect on the other screens' defaults.
        fs_FNactivity = gf_GetSettings("FRMACTIVITY", "FN")

        If fs_FNactivity = "" Then
            fs_FNactivity = l_fontName_Default
        End If
        fs_FSZactivity = gf_GetSettings("FRMACTIVITY", "FSZ")

        If fs_FSZactivity = "" Then
            fs_FSZactivity = l_fontSize_Default
        End If
        fs_FSTactivity = gf_GetSettings("FRMACTIVITY", "FST")

        If fs_FSTactivity = "" Then
            fs_FSTactivity = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMACTIVITY", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' A stored value such as "1E2" also parses through CDbl, giving 100.0.
            fdbl_ROWHEIGHTactivity = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTactivity = l_RowHeight_Default
        End If

        'BillRev
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "CBODD")
        ' FRMBILLREV feeds the *billrev fields. The same section also holds MINAMT,
        ' AUTO_COMPLETED, USEMEMO2, BILLINGTHROUGH, AUTOAPPLYRETAINER and CONTRACT_AMOUNT_TAX,
        ' which are read further down.
        If vntData_Fac_Format <> "" Then
            ' The bill-review colours come first. The section's other keys, MINAMT among them, are
            ' read only after this screen's row height.
            fs_CBODDbillrev = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDbillrev = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "CFODD")
        If vntData_Fac_Format <> "" Then
            ' The stored text must be a whole or fractional number that CInt can convert. Hex text
            ' such as "&HFF" also converts, because CInt accepts VB hex literals, giving 255 and
            ' thus red.
            fs_CFODDbillrev = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDbillrev = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENbillrev = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENbillrev = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENbillrev = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENbillrev = l_CF_Color
        End If

        ' FN, FSZ and FST each get their own read. A failing read in one does not stop the others,
        ' unless it throws.
        fs_FNbillrev = gf_GetSettings("FRMBILLREV", "FN")

        If fs_FNbillrev = "" Then
            fs_FNbillrev = l_fontName_Default
        End If
        fs_FSZbillrev = gf_GetSettings("FRMBILLREV", "FSZ")

        If fs_FSZbillrev = "" Then
            fs_FSZbillrev = l_fontSize_Default
        End If
        fs_FSTbillrev = gf_GetSettings("FRMBILLREV", "FST")

        If fs_FSTbillrev = "" Then
            fs_FSTbillrev = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' This height and the fdbl_ROWHEIGHTbillrev_C value read later come from two different
            ' keys, ROWHEIGHT and ROWHEIGHT_C.
            fdbl_ROWHEIGHTbillrev = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTbillrev = l_RowHeight_Default
        End If

        ' MINAMT is copied into the box as text without parsing, and "0.00" is shown when nothing
        ' is stored.
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "MINAMT")
        If vntData_Fac_Format <> "" Then
            ' The box receives the Object as stored. A value such as "25" is shown as "25", not
            ' reformatted to "25.00".
            Me.txtMinInvAmt.Text = vntData_Fac_Format
        Else
            ' The literal "0.00" is independent of the culture, so it keeps a full stop even where
            ' the decimal separator is a comma.
            Me.txtMinInvAmt.Text = "0.00"
        End If

        'Aging Percentage
        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "AGING")
        ' AGING lives in the FRMREPORTS section. It is copied unparsed, with "30" when absent.
        If vntData_Fac_Format <> "" Then
            ' A stored "45" is shown as "45". No range check is made, so "0" or "150" is also
            ' accepted.
            Me.txtAgingPr.Text = vntData_Fac_Format
        Else
            ' "30" is shown whenever AGING is empty or absent in FRMREPORTS.
            Me.txtAgingPr.Text = "30"
        End If

        'BillSched
        vntData_Fac_Format = gf_GetSettings("FRMBILLSCHED", "CBODD")
        ' FRMBILLSCHED feeds the *billsched fields.
        If vntData_Fac_Format <> "" Then
            ' The bill-schedule fields start here. This block reads FRMBILLSCHED only and shares
            ' nothing with FRMBILLREV above.
            fs_CBODDbillsched = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDbillsched = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLSCHED", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDbillsched = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDbillsched = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLSCHED", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "8421504" (&H808080) gives R 128, G 128, B 128, a darker grey even-row
            ' background.
            fs_CBEVENbillsched = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENbillsched = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLSCHED", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENbillsched = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENbillsched = l_CF_Color
        End If

        ' The empty-string fallback works even if gf_GetSettings returns Nothing, because the
        ' field is compared with "" and VB treats the two as equal.
        fs_FNbillsched = gf_GetSettings("FRMBILLSCHED", "FN")

        If fs_FNbillsched = "" Then
            fs_FNbillsched = l_fontName_Default
        End If
        fs_FSZbillsched = gf_GetSettings("FRMBILLSCHED", "FSZ")

        If fs_FSZbillsched = "" Then
            fs_FSZbillsched = l_fontSize_Default
        End If
        fs_FSTbillsched = gf_GetSettings("FRMBILLSCHED", "FST")

        If fs_FSTbillsched = "" Then
            fs_FSTbillsched = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMBILLSCHED", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The converted text is passed through CStr first, so gf_ConvertDecimalInToTime always
            ' receives a String.
            fdbl_ROWHEIGHTbillsched = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTbillsched = l_RowHeight_Default
        End If

        'Budget
        vntData_Fac_Format = gf_GetSettings("FRMBUDG", "CBODD")
        ' FRMBUDG feeds the *budget fields.
        If vntData_Fac_Format <> "" Then
            ' The budget fields follow the same sequence. A failing conversion here leaves the
            ' Estimate and later fields as they were before this method ran.
            fs_CBODDbudget = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDbudget = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBUDG", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDbudget = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDbudget = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBUDG", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "16711935" (&HFF00FF) gives R 255, G 0, B 255, a magenta even-row
            ' background.
            fs_CBEVENbudget = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENbudget = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBUDG", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENbudget = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENbudget = l_CF_Color
        End If

        ' A value of "Arial " with a trailing space is not empty and is kept with the space.
        fs_FNbudget = gf_GetSettings("FRMBUDG", "FN")

        If fs_FNbudget = "" Then
            fs_FNbudget = l_fontName_Default
        End If
        fs_FSZbudget = gf_GetSettings("FRMBUDG", "FSZ")

        If fs_FSZbudget = "" Then
            fs_FSZbudget = l_fontSize_Default
        End If
        fs_FSTbudget = gf_GetSettings("FRMBUDG", "FST")

        If fs_FSTbudget = "" Then
            fs_FSTbudget = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMBUDG", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The row-height default is a single Double captured once, so every screen without a
            ' stored height gets exactly the same value.
            fdbl_ROWHEIGHTbudget = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTbudget = l_RowHeight_Default
        End If

        'Estimate
        vntData_Fac_Format = gf_GetSettings("frmEstimate", "CBODD")
        ' frmEstimate feeds the *Estimate fields.
        If vntData_Fac_Format <> "" Then
            ' The section is passed as frmEstimate, in mixed case, for the plain keys and for the
            ' _C keys below.
            fs_CBODDEstimate = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDEstimate = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("frmEstimate", "CFODD")
        If vntData_Fac_Format <> "" Then
            ' The odd-row text colour for Estimate comes from CFODD alone. The FRMBILLREV or
            ' FRMBUDG values are never consulted.
            fs_CFODDEstimate = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDEstimate = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("frmEstimate", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENEstimate = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENEstimate = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("frmEstimate", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENEstimate = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENEstimate = l_CF_Color
        End If

        ' When FN is absent, fs_FNEstimate gets gridSample's font name rather than the "Verdana"
        ' used for FST.
        fs_FNEstimate = gf_GetSettings("frmEstimate", "FN")

        If fs_FNEstimate = "" Then
            fs_FNEstimate = l_fontName_Default
        End If
        fs_FSZEstimate = gf_GetSettings("frmEstimate", "FSZ")

        If fs_FSZEstimate = "" Then
            fs_FSZEstimate = l_fontSize_Default
        End If
        fs_FSTEstimate = gf_GetSettings("frmEstimate", "FST")

        If fs_FSTEstimate = "" Then
            fs_FSTEstimate = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("frmEstimate", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The stored number must convert with CDbl under the current culture; a failure here
            ' raises InvalidCastException out of the method.
            fdbl_ROWHEIGHTEstimate = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTEstimate = l_RowHeight_Default
        End If

        'Client
        vntData_Fac_Format = gf_GetSettings("FRMCLIENT", "CBODD")
        ' FRMCLIENT feeds the *client fields.
        If vntData_Fac_Format <> "" Then
            ' The client fields are read next. Client contact has its own FRMCLICON section and
            ' fields.
            fs_CBODDclient = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDclient = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCLIENT", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDclient = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDclient = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCLIENT", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENclient = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENclient = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCLIENT", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "0" here gives black even-row text, which on the GhostWhite default
            ' even-row background stays readable.
            fs_CFEVENclient = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENclient = l_CF_Color
        End If

        ' The client font fields follow the same fallbacks. A blank FSZ gets gridSample's size
        ' text, not a fixed number.
        fs_FNclient = gf_GetSettings("FRMCLIENT", "FN")

        If fs_FNclient = "" Then
            fs_FNclient = l_fontName_Default
        End If
        fs_FSZclient = gf_GetSettings("FRMCLIENT", "FSZ")

        If fs_FSZclient = "" Then
            fs_FSZclient = l_fontSize_Default
        End If
        fs_FSTclient = gf_GetSettings("FRMCLIENT", "FST")

        If fs_FSTclient = "" Then
            fs_FSTclient = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMCLIENT", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' With no stored value, the client grid and every other grid share band 0's default
            ' row height.
            fdbl_ROWHEIGHTclient = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTclient = l_RowHeight_Default
        End If

        'ClientContact
        vntData_Fac_Format = gf_GetSettings("FRMCLICON", "CBODD")
        ' FRMCLICON feeds the *clientcontact fields.
        If vntData_Fac_Format <> "" Then
            ' FRMCLICON feeds the client-contact fields independently of FRMCLIENT. Storing
            ' colours for one screen does not change the other.
            fs_CBODDclientcontact = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDclientcontact = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCLICON", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDclientcontact = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDclientcontact = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCLICON", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENclientcontact = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENclientcontact = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCLICON", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            ' FromOle also maps OLE system-colour values, so a stored system-colour number gives a
            ' system colour here rather than fixed RGB values.
            fs_CFEVENclientcontact = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENclientcontact = l_CF_Color
        End If

        ' The contact font name falls back to gridSample's font name.
        fs_FNclientcontact = gf_GetSettings("FRMCLICON", "FN")

        If fs_FNclientcontact = "" Then
            fs_FNclientcontact = l_fontName_Default
        End If
        fs_FSZclientcontact = gf_GetSettings("FRMCLICON", "FSZ")

        If fs_FSZclientcontact = "" Then
            fs_FSZclientcontact = l_fontSize_Default
        End If
        fs_FSTclientcontact = gf_GetSettings("FRMCLICON", "FST")

        If fs_FSTclientcontact = "" Then
            fs_FSTclientcontact = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMCLICON", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' A blank-looking stored value such as " " is not empty and goes to CDbl, which throws
            ' InvalidCastException.
            fdbl_ROWHEIGHTclientcontact = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTclientcontact = l_RowHeight_Default
        End If

        'Employee
        vntData_Fac_Format = gf_GetSettings("FRMEMP", "CBODD")
        ' FRMEMP feeds the *employee fields. The same section holds STDWEEKHRS and STDDAYHRS, read
        ' right after the row height.
        If vntData_Fac_Format <> "" Then
            ' The employee colours come before STDWEEKHRS and STDDAYHRS, so a failing colour
            ' conversion means neither hours box is filled.
            fs_CBODDemployee = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDemployee = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEMP", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDemployee = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDemployee = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEMP", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' The even-row background is converted from its own key. The odd-row value just read
            ' has no effect on it.
            fs_CBEVENemployee = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENemployee = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEMP", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENemployee = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENemployee = l_CF_Color
        End If

        ' FN is assigned straight from the read, with no type check beyond the string comparison
        ' below.
        fs_FNemployee = gf_GetSettings("FRMEMP", "FN")

        If fs_FNemployee = "" Then
            fs_FNemployee = l_fontName_Default
        End If
        fs_FSZemployee = gf_GetSettings("FRMEMP", "FSZ")

        If fs_FSZemployee = "" Then
            fs_FSZemployee = l_fontSize_Default
        End If
        fs_FSTemployee = gf_GetSettings("FRMEMP", "FST")

        If fs_FSTemployee = "" Then
            fs_FSTemployee = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMEMP", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The employee row height is read before the standard hours. If it throws, both hours
            ' boxes keep their designer text.
            fdbl_ROWHEIGHTemployee = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTemployee = l_RowHeight_Default
        End If

        ' STDWEEKHRS is copied as text. A stored "37.5" is shown unchanged, with no check that it
        ' is a number.
        vntData_Fac_Format = gf_GetSettings("FRMEMP", "STDWEEKHRS")
        If vntData_Fac_Format <> "" Then
            ' This box shows "0" when nothing is stored, whereas STDDAYHRS below is left blank.
            ' Code that reads the two boxes must accept both an empty and a numeric value.
            txtStandardHrsPerWeek.Text = CStr(vntData_Fac_Format)
        Else
            txtStandardHrsPerWeek.Text = "0"
        End If

        vntData_Fac_Format = gf_GetSettings("FRMEMP", "STDDAYHRS")
        If vntData_Fac_Format <> "" Then
            ' A stored "7.5" appears as "7.5". Nothing here checks it against STDWEEKHRS, so a day
            ' value larger than the week value is accepted.
            txtStandardHrsPerDay.Text = CStr(vntData_Fac_Format)
        Else
            ' The explicit empty assignment clears any designer text in the box.
            txtStandardHrsPerDay.Text = ""
        End If

        'Expense
        vntData_Fac_Format = gf_GetSettings("FRMEXPENSE", "CBODD")
        ' FRMEXPENSE feeds the *expense fields.
        If vntData_Fac_Format <> "" Then
            ' The expense colours are read from FRMEXPENSE. The expense-log fields further down
            ' use FRMEXPLOG instead.
            fs_CBODDexpense = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDexpense = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPENSE", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDexpense = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDexpense = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPENSE", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENexpense = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENexpense = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPENSE", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "-1" is not empty and converts through CInt. FromOle then takes the OLE
            ' system-colour path or the RGB path, depending on that value's high byte.
            fs_CFEVENexpense = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENexpense = l_CF_Color
        End If

        ' The expense font fields keep whatever text is stored, with fallbacks only for empty
        ' values.
        fs_FNexpense = gf_GetSettings("FRMEXPENSE", "FN")

        If fs_FNexpense = "" Then
            fs_FNexpense = l_fontName_Default
        End If
        fs_FSZexpense = gf_GetSettings("FRMEXPENSE", "FSZ")

        If fs_FSZexpense = "" Then
            fs_FSZexpense = l_fontSize_Default
        End If
        fs_FSTexpense = gf_GetSettings("FRMEXPENSE", "FST")

        If fs_FSTexpense = "" Then
            fs_FSTexpense = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMEXPENSE", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The height is a Double, so a fractional stored value such as "19.5" stays
            ' fractional.
            fdbl_ROWHEIGHTexpense = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTexpense = l_RowHeight_Default
        End If

        'ExpenseLog
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "CBODD")
        ' FRMEXPLOG feeds the *expenselog fields. The section also holds ELDATELIMIT,
        ' ELDATELIMITFORWARD, AUTOPOST and the TAX*HIDE keys, read further down.
        If vntData_Fac_Format <> "" Then
            ' The expense-log colours start here. ELDATELIMIT, AUTOPOST and the TAX*HIDE keys in
            ' the same section are read much later, after the _C blocks.
            fs_CBODDexpenselog = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDexpenselog = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDexpenselog = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDexpenselog = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' This even-row background comes from FRMEXPLOG alone, separate from the FRMEXPENSE
            ' value above.
            fs_CBEVENexpenselog = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENexpenselog = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENexpenselog = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENexpenselog = l_CF_Color
        End If

        ' An empty expense-log FN falls back to gridSample's font name captured at the start.
        fs_FNexpenselog = gf_GetSettings("FRMEXPLOG", "FN")

        If fs_FNexpenselog = "" Then
            fs_FNexpenselog = l_fontName_Default
        End If
        fs_FSZexpenselog = gf_GetSettings("FRMEXPLOG", "FSZ")

        If fs_FSZexpenselog = "" Then
            fs_FSZexpenselog = l_fontSize_Default
        End If
        fs_FSTexpenselog = gf_GetSettings("FRMEXPLOG", "FST")

        If fs_FSTexpenselog = "" Then
            fs_FSTexpenselog = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The expense-log row height is read separately from the _C row height for the same
            ' section.
            fdbl_ROWHEIGHTexpenselog = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTexpenselog = l_RowHeight_Default
        End If

        'Feeschedule
        vntData_Fac_Format = gf_GetSettings("FRMFEESHED", "CBODD")
        ' FRMFEESHED feeds the *feeschedule fields.
        If vntData_Fac_Format <> "" Then
            ' The fee-schedule fields are read from FRMFEESHED. The expense fee-schedule fields
            ' below are read from FRMFEESCHEDEXP through another function.
            fs_CBODDfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDfeeschedule = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMFEESHED", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDfeeschedule = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMFEESHED", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENfeeschedule = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMFEESHED", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "0" gives black even-row text.
            fs_CFEVENfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENfeeschedule = l_CF_Color
        End If

        ' When FN is empty, fs_FNfeeschedule gets gridSample's font name. FST falls back to
        ' "Verdana".
        fs_FNfeeschedule = gf_GetSettings("FRMFEESHED", "FN")

        If fs_FNfeeschedule = "" Then
            fs_FNfeeschedule = l_fontName_Default
        End If
        fs_FSZfeeschedule = gf_GetSettings("FRMFEESHED", "FSZ")

        If fs_FSZfeeschedule = "" Then
            fs_FSZfeeschedule = l_fontSize_Default
        End If
        fs_FSTfeeschedule = gf_GetSettings("FRMFEESHED", "FST")

        If fs_FSTfeeschedule = "" Then
            fs_FSTfeeschedule = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMFEESHED", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The height uses the same parsing as every other ROWHEIGHT key. An unparsable value
            ' throws before the FRMFEESCHEDEXP block runs.
            fdbl_ROWHEIGHTfeeschedule = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTfeeschedule = l_RowHeight_Default
        End If



        'Expense
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CBODD") & ""
        ' FRMFEESCHEDEXP feeds the *Expfeeschedule fields and is read through gf_GetRegistryPrefs,
        ' not gf_GetSettings. Appending "" turns a Nothing result into "", so the empty tests and
        ' CStr calls below always see a string.
        If vntData_Fac_Format <> "" Then
            ' The appended "" makes the result a String. The <> "" test therefore compares strings
            ' even when the function returns a number or Nothing.
            fs_CBODDExpfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDExpfeeschedule = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CFODD") & ""
        If vntData_Fac_Format <> "" Then
            ' The odd-row text colour here uses the same Black fallback as the gf_GetSettings
            ' blocks.
            fs_CFODDExpfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDExpfeeschedule = l_Color
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CBEVEN") & ""
        If vntData_Fac_Format <> "" Then
            ' A stored "12632256" gives R 192, G 192, B 192, as on the other screens.
            fs_CBEVENExpfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENExpfeeschedule = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CFEVEN") & ""
        If vntData_Fac_Format <> "" Then
            fs_CFEVENExpfeeschedule = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENExpfeeschedule = l_CF_Color
        End If
        ' The font name is tested before it is assigned. fs_FNExpfeeschedule never briefly holds
        ' Nothing, unlike the font fields read straight from gf_GetSettings.
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FN") & ""
        If vntData_Fac_Format <> "" Then
            ' Unlike the other screens, the font keys here use the same If/Else shape as the
            ' colours. The fallbacks are the same.
            fs_FNExpfeeschedule = CStr(vntData_Fac_Format)
        Else
            fs_FNExpfeeschedule = l_fontName_Default
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FSZ") & ""
        If vntData_Fac_Format <> "" Then
            ' The size text is stored without parsing, just as in the gf_GetSettings blocks.
            fs_FSZExpfeeschedule = CStr(vntData_Fac_Format)
        Else
            fs_FSZExpfeeschedule = l_fontSize_Default
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FST") & ""
        If vntData_Fac_Format <> "" Then
            ' An empty FST falls back to "Verdana", the same as on the other screens.
            fs_FSTExpfeeschedule = CStr(vntData_Fac_Format)
        Else
            fs_FSTExpfeeschedule = l_fontName_DefaultMemo
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "ROWHEIGHT") & ""
        If vntData_Fac_Format <> "" Then
            ' CDbl receives a String here, because of the appended "". Culture rules apply exactly
            ' as for the other ROWHEIGHT keys.
            fdbl_ROWHEIGHTExpfeeschedule = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTExpfeeschedule = l_RowHeight_Default
        End If

        'grouping
        vntData_Fac_Format = gf_GetSettings("FRMGROUPING", "CBODD")
        ' FRMGROUPING feeds the *grouping fields.
        If vntData_Fac_Format <> "" Then
            ' The grouping fields come from FRMGROUPING, through gf_GetSettings again.
            fs_CBODDgrouping = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDgrouping = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMGROUPING", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDgrouping = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDgrouping = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMGROUPING", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "16776960" gives R 0, G 255, B 255, a cyan even-row background.
            fs_CBEVENgrouping = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENgrouping = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMGROUPING", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENgrouping = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENgrouping = l_CF_Color
        End If

        ' The grouping font name is kept even if it contains only spaces.
        fs_FNgrouping = gf_GetSettings("FRMGROUPING", "FN")

        If fs_FNgrouping = "" Then
            fs_FNgrouping = l_fontName_Default
        End If
        fs_FSZgrouping = gf_GetSettings("FRMGROUPING", "FSZ")

        If fs_FSZgrouping = "" Then
            fs_FSZgrouping = l_fontSize_Default
        End If
        fs_FSTgrouping = gf_GetSettings("FRMGROUPING", "FST")

        If fs_FSTgrouping = "" Then
            fs_FSTgrouping = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMGROUPING", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' A stored "15" gives a 15.0 row height.
            fdbl_ROWHEIGHTgrouping = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTgrouping = l_RowHeight_Default
        End If

        'invrev
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "CBODD")
        ' FRMINVREV feeds the *invrev fields. It also holds REVERSE_WUD, VOIDINVOICES and
        ' PREPRINTSTATEMENT, read further down.
        If vntData_Fac_Format <> "" Then
            ' The invoice-review colours come before REVERSE_WUD, VOIDINVOICES and
            ' PREPRINTSTATEMENT, which are read much later in the method.
            fs_CBODDinvrev = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDinvrev = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDinvrev = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDinvrev = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "65535" gives R 255, G 255, B 0, a yellow even-row background.
            fs_CBEVENinvrev = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENinvrev = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENinvrev = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENinvrev = l_CF_Color
        End If

        ' An empty invoice-review FN falls back to gridSample's font name.
        fs_FNinvrev = gf_GetSettings("FRMINVREV", "FN")

        If fs_FNinvrev = "" Then
            fs_FNinvrev = l_fontName_Default
        End If
        fs_FSZinvrev = gf_GetSettings("FRMINVREV", "FSZ")

        If fs_FSZinvrev = "" Then
            fs_FSZinvrev = l_fontSize_Default
        End If
        fs_FSTinvrev = gf_GetSettings("FRMINVREV", "FST")

        If fs_FSTinvrev = "" Then
            fs_FSTinvrev = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' This row height comes from ROWHEIGHT. The _C variant for the same screen is read
            ' into fdbl_ROWHEIGHTinvrev_C later.
            fdbl_ROWHEIGHTinvrev = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTinvrev = l_RowHeight_Default
        End If

        'MANINVOICE
        vntData_Fac_Format = gf_GetSettings("FRMMANINV", "CBODD")
        ' FRMMANINV feeds the *maninv fields.
        If vntData_Fac_Format <> "" Then
            ' The manual-invoice fields come from FRMMANINV.
            fs_CBODDmaninv = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDmaninv = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMMANINV", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDmaninv = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDmaninv = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMMANINV", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "8421504" gives R 128, G 128, B 128.
            fs_CBEVENmaninv = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENmaninv = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMMANINV", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENmaninv = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENmaninv = l_CF_Color
        End If

        ' The manual-invoice font keys follow the same fallbacks as every gf_GetSettings block.
        fs_FNmaninv = gf_GetSettings("FRMMANINV", "FN")

        If fs_FNmaninv = "" Then
            fs_FNmaninv = l_fontName_Default
        End If
        fs_FSZmaninv = gf_GetSettings("FRMMANINV", "FSZ")

        If fs_FSZmaninv = "" Then
            fs_FSZmaninv = l_fontSize_Default
        End If
        fs_FSTmaninv = gf_GetSettings("FRMMANINV", "FST")

        If fs_FSTmaninv = "" Then
            fs_FSTmaninv = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMMANINV", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' A stored "0" gives a row height of 0.0, because only an empty value reaches the
            ' default.
            fdbl_ROWHEIGHTmaninv = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTmaninv = l_RowHeight_Default
        End If

        'payhist
        vntData_Fac_Format = gf_GetSettings("FRMPAYMENT", "CBODD")
        ' FRMPAYMENT feeds the *payment fields.
        If vntData_Fac_Format <> "" Then
            ' The payment fields come from FRMPAYMENT.
            fs_CBODDpayment = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDpayment = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPAYMENT", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDpayment = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDpayment = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPAYMENT", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "16711935" gives R 255, G 0, B 255, magenta.
            fs_CBEVENpayment = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENpayment = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPAYMENT", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENpayment = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENpayment = l_CF_Color
        End If

        ' When empty, the payment font name falls back to gridSample's font name.
        fs_FNpayment = gf_GetSettings("FRMPAYMENT", "FN")

        If fs_FNpayment = "" Then
            fs_FNpayment = l_fontName_Default
        End If
        fs_FSZpayment = gf_GetSettings("FRMPAYMENT", "FSZ")

        If fs_FSZpayment = "" Then
            fs_FSZpayment = l_fontSize_Default
        End If
        fs_FSTpayment = gf_GetSettings("FRMPAYMENT", "FST")

        If fs_FSTpayment = "" Then
            fs_FSTpayment = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMPAYMENT", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The payment row height is parsed with CDbl in the current culture.
            fdbl_ROWHEIGHTpayment = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTpayment = l_RowHeight_Default
        End If

        'projectlist
        vntData_Fac_Format = gf_GetSettings("FRMPROJECT", "CBODD")
        ' FRMPROJECT feeds the *project fields.
        If vntData_Fac_Format <> "" Then
            ' The project-list fields come from FRMPROJECT, a different section from
            ' FRMPROJECTCTRL above.
            fs_CBODDproject = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDproject = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECT", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDproject = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDproject = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECT", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "16777215" gives R 255, G 255, B 255, white, so even rows match the White
            ' odd-row default.
            fs_CBEVENproject = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENproject = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECT", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENproject = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENproject = l_CF_Color
        End If

        ' An empty FN falls back to gridSample's font name.
        fs_FNproject = gf_GetSettings("FRMPROJECT", "FN")

        If fs_FNproject = "" Then
            fs_FNproject = l_fontName_Default
        End If
        fs_FSZproject = gf_GetSettings("FRMPROJECT", "FSZ")

        If fs_FSZproject = "" Then
            fs_FSZproject = l_fontSize_Default
        End If
        fs_FSTproject = gf_GetSettings("FRMPROJECT", "FST")

        If fs_FSTproject = "" Then
            fs_FSTproject = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMPROJECT", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The project-list row height is independent of the project-control one.
            fdbl_ROWHEIGHTproject = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTproject = l_RowHeight_Default
        End If

        'REPORTS
        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "CBODD")
        ' FRMREPORTS feeds the *reports fields, in the same section that holds AGING.
        If vntData_Fac_Format <> "" Then
            ' FRMREPORTS is read again here for grid colours, after its AGING key was read further
            ' up.
            fs_CBODDreports = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDreports = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDreports = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDreports = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "0" gives a black even-row background.
            fs_CBEVENreports = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENreports = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENreports = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENreports = l_CF_Color
        End If

        ' An empty reports FN falls back to gridSample's font name.
        fs_FNreports = gf_GetSettings("FRMREPORTS", "FN")

        If fs_FNreports = "" Then
            fs_FNreports = l_fontName_Default
        End If
        fs_FSZreports = gf_GetSettings("FRMREPORTS", "FSZ")

        If fs_FSZreports = "" Then
            fs_FSZreports = l_fontSize_Default
        End If
        fs_FSTreports = gf_GetSettings("FRMREPORTS", "FST")

        If fs_FSTreports = "" Then
            fs_FSTreports = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The reports row height uses the same CDbl parsing as the other screens.
            fdbl_ROWHEIGHTreports = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTreports = l_RowHeight_Default
        End If

        'SEARCH
        vntData_Fac_Format = gf_GetSettings("FRMSEARCH", "CBODD")
        ' FRMSEARCH feeds the *search fields.
        If vntData_Fac_Format <> "" Then
            ' The search fields come from FRMSEARCH.
            fs_CBODDsearch = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDsearch = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMSEARCH", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDsearch = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDsearch = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMSEARCH", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "12632256" gives a grey even-row background of R 192, G 192, B 192.
            fs_CBEVENsearch = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENsearch = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMSEARCH", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENsearch = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENsearch = l_CF_Color
        End If

        ' An empty search FN falls back to gridSample's font name.
        fs_FNsearch = gf_GetSettings("FRMSEARCH", "FN")

        If fs_FNsearch = "" Then
            fs_FNsearch = l_fontName_Default
        End If
        fs_FSZsearch = gf_GetSettings("FRMSEARCH", "FSZ")

        If fs_FSZsearch = "" Then
            fs_FSZsearch = l_fontSize_Default
        End If
        fs_FSTsearch = gf_GetSettings("FRMSEARCH", "FST")

        If fs_FSTsearch = "" Then
            fs_FSTsearch = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMSEARCH", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The search row height uses the same parsing as the others.
            fdbl_ROWHEIGHTsearch = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTsearch = l_RowHeight_Default
        End If

        'TimeCard
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "CBODD")
        ' FRMTIMECARD feeds the *timecard fields. The section also holds TIMEINCR, B_HOURS_ONLY,
        ' IGNORE_OT, the date limits, SSTIMEINCR, SKIP_EVAL, AUTOPOST and the TAX*HIDE keys.
        If vntData_Fac_Format <> "" Then
            ' The timecard colours come first. A conversion failure here means none of the _C
            ' blocks, tax boxes or checkboxes below are filled.
            fs_CBODDtimecard = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDtimecard = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "CFODD")
        If vntData_Fac_Format <> "" Then
            fs_CFODDtimecard = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDtimecard = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "CBEVEN")
        If vntData_Fac_Format <> "" Then
            ' A stored "65280" gives a green even-row background, R 0, G 255, B 0.
            fs_CBEVENtimecard = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENtimecard = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "CFEVEN")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENtimecard = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENtimecard = l_CF_Color
        End If

        ' An empty timecard FN falls back to gridSample's font name.
        fs_FNtimecard = gf_GetSettings("FRMTIMECARD", "FN")

        If fs_FNtimecard = "" Then
            fs_FNtimecard = l_fontName_Default
        End If
        fs_FSZtimecard = gf_GetSettings("FRMTIMECARD", "FSZ")

        If fs_FSZtimecard = "" Then
            fs_FSZtimecard = l_fontSize_Default
        End If
        fs_FSTtimecard = gf_GetSettings("FRMTIMECARD", "FST")

        If fs_FSTtimecard = "" Then
            fs_FSTtimecard = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "ROWHEIGHT")
        If vntData_Fac_Format <> "" Then
            ' The plain timecard row height. The _C height is read into its own field much later.
            fdbl_ROWHEIGHTtimecard = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTtimecard = l_RowHeight_Default
        End If

        'Timer _C
        vntData_Fac_Format = gf_GetSettings("FRMTIMER", "CBODD_C")
        ' The _C keys sit in the same sections as the plain keys, with "_C" appended to each key
        ' name, and use the same built-in fallbacks. Each *_C field is independent of its plain
        ' counterpart. A missing _C key falls back to the built-in default, never to the value
        ' just read for the plain key.
        If vntData_Fac_Format <> "" Then
            ' If CBODD_C is empty, this field gets White even when fs_CBODDTimer above was set
            ' from a stored colour.
            fs_CBODDTimer_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDTimer_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMER", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDTimer_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            ' CFODD_C falls back to Black, matching the plain CFODD default.
            fs_CFODDTimer_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMER", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENTimer_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENTimer_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMER", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENTimer_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENTimer_C = l_CF_Color
        End If

        ' The _C font name falls back to gridSample's font name, not to fs_FNTimer.
        fs_FNTimer_C = gf_GetSettings("FRMTIMER", "FN_C")

        If fs_FNTimer_C = "" Then
            fs_FNTimer_C = l_fontName_Default
        End If
        fs_FSZTimer_C = gf_GetSettings("FRMTIMER", "FSZ_C")

        If fs_FSZTimer_C = "" Then
            fs_FSZTimer_C = l_fontSize_Default
        End If
        fs_FSTTimer_C = gf_GetSettings("FRMTIMER", "FST_C")

        If fs_FSTTimer_C = "" Then
            fs_FSTTimer_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMTIMER", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            ' The _C row height falls back to band 0's default height, not to fdbl_ROWHEIGHTTimer.
            fdbl_ROWHEIGHTTimer_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTTimer_C = l_RowHeight_Default
        End If

        'Vendor _C
        vntData_Fac_Format = gf_GetSettings("FRMVENDOR", "CBODD_C")
        ' These keys feed the *Vendor_C fields.
        If vntData_Fac_Format <> "" Then
            ' Like the plain Vendor block, this first read uses FRMVENDOR and the rest use
            ' FRMVendor.
            fs_CBODDVendor_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDVendor_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMVendor", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDVendor_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDVendor_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMVendor", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENVendor_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENVendor_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMVendor", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENVendor_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENVendor_C = l_CF_Color
        End If

        ' The Vendor _C font name is tested separately from fs_FNVendor.
        fs_FNVendor_C = gf_GetSettings("FRMVendor", "FN_C")

        If fs_FNVendor_C = "" Then
            fs_FNVendor_C = l_fontName_Default
        End If
        fs_FSZVendor_C = gf_GetSettings("FRMVendor", "FSZ_C")

        If fs_FSZVendor_C = "" Then
            fs_FSZVendor_C = l_fontSize_Default
        End If
        fs_FSTVendor_C = gf_GetSettings("FRMVendor", "FST_C")

        If fs_FSTVendor_C = "" Then
            fs_FSTVendor_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMVendor", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTVendor_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTVendor_C = l_RowHeight_Default
        End If

        'ProjectControl _C
        vntData_Fac_Format = gf_GetSettings("FRMPROJECTCTRL", "CBODD_C")
        ' FRMPROJECTCTRL _C keys feed the *Pctrl_C fields.
        If vntData_Fac_Format <> "" Then
            ' The project-control _C colours start here, all with the shared built-in fallbacks.
            fs_CBODDPctrl_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDPctrl_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECTCTRL", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDPctrl_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDPctrl_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECTCTRL", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENPctrl_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENPctrl_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECTCTRL", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENPctrl_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENPctrl_C = l_CF_Color
        End If

        fs_FNPctrl_C = gf_GetSettings("FRMPROJECTCTRL", "FN_C")

        If fs_FNPctrl_C = "" Then
            fs_FNPctrl_C = l_fontName_Default
        End If
        fs_FSZPctrl_C = gf_GetSettings("FRMPROJECTCTRL", "FSZ_C")

        If fs_FSZPctrl_C = "" Then
            fs_FSZPctrl_C = l_fontSize_Default
        End If
        fs_FSTPctrl_C = gf_GetSettings("FRMPROJECTCTRL", "FST_C")

        If fs_FSTPctrl_C = "" Then
            fs_FSTPctrl_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMPROJECTCTRL", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            ' A stored ROWHEIGHT_C of "0" gives 0.0. Only an empty value reaches the default.
            fdbl_ROWHEIGHTPctrl_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTPctrl_C = l_RowHeight_Default
        End If

        'CalView _C
        vntData_Fac_Format = gf_GetSettings("FRMCALVIEW", "CBODD_C")
        ' FRMCALVIEW _C keys feed the *CalView_C fields.
        If vntData_Fac_Format <> "" Then
            ' The CalView _C colours start here.
            fs_CBODDCalView_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDCalView_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCALVIEW", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDCalView_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDCalView_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCALVIEW", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENCalView_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENCalView_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCALVIEW", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENCalView_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENCalView_C = l_CF_Color
        End If

        ' An empty CalView _C FN falls back to gridSample's font name.
        fs_FNCalView_C = gf_GetSettings("FRMCALVIEW", "FN_C")

        If fs_FNCalView_C = "" Then
            fs_FNCalView_C = l_fontName_Default
        End If
        fs_FSZCalView_C = gf_GetSettings("FRMCALVIEW", "FSZ_C")

        If fs_FSZCalView_C = "" Then
            fs_FSZCalView_C = l_fontSize_Default
        End If
        fs_FSTCalView_C = gf_GetSettings("FRMCALVIEW", "FST_C")

        If fs_FSTCalView_C = "" Then
            fs_FSTCalView_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMCALVIEW", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTCalView_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTCalView_C = l_RowHeight_Default
        End If

        'BillRev _C
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "CBODD_C")
        ' FRMBILLREV _C keys feed the *billrev_C fields.
        If vntData_Fac_Format <> "" Then
            ' The bill-review _C colours start here.
            fs_CBODDbillrev_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDbillrev_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDbillrev_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDbillrev_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENbillrev_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENbillrev_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENbillrev_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENbillrev_C = l_CF_Color
        End If

        fs_FNbillrev_C = gf_GetSettings("FRMBILLREV", "FN_C")

        If fs_FNbillrev_C = "" Then
            fs_FNbillrev_C = l_fontName_Default
        End If
        fs_FSZbillrev_C = gf_GetSettings("FRMBILLREV", "FSZ_C")

        If fs_FSZbillrev_C = "" Then
            fs_FSZbillrev_C = l_fontSize_Default
        End If
        fs_FSTbillrev_C = gf_GetSettings("FRMBILLREV", "FST_C")

        If fs_FSTbillrev_C = "" Then
            fs_FSTbillrev_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            ' The bill-review _C row height is kept separate from fdbl_ROWHEIGHTbillrev.
            fdbl_ROWHEIGHTbillrev_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTbillrev_C = l_RowHeight_Default
        End If

        'BillSched _C
        vntData_Fac_Format = gf_GetSettings("FRMBILLSCHED", "CBODD_C")
        ' FRMBILLSCHED _C keys feed the *billsched_C fields.
        If vntData_Fac_Format <> "" Then
            ' The bill-schedule _C colours start here.
            fs_CBODDbillsched_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDbillsched_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLSCHED", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDbillsched_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDbillsched_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLSCHED", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENbillsched_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENbillsched_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLSCHED", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENbillsched_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENbillsched_C = l_CF_Color
        End If

        fs_FNbillsched_C = gf_GetSettings("FRMBILLSCHED", "FN_C")

        If fs_FNbillsched_C = "" Then
            fs_FNbillsched_C = l_fontName_Default
        End If
        fs_FSZbillsched_C = gf_GetSettings("FRMBILLSCHED", "FSZ_C")

        If fs_FSZbillsched_C = "" Then
            fs_FSZbillsched_C = l_fontSize_Default
        End If
        fs_FSTbillsched_C = gf_GetSettings("FRMBILLSCHED", "FST_C")

        If fs_FSTbillsched_C = "" Then
            fs_FSTbillsched_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMBILLSCHED", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTbillsched_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTbillsched_C = l_RowHeight_Default
        End If

        'Budget _C
        vntData_Fac_Format = gf_GetSettings("FRMBUDG", "CBODD_C")
        ' FRMBUDG _C keys feed the *budget_C fields.
        If vntData_Fac_Format <> "" Then
            ' The budget _C colours start here.
            fs_CBODDbudget_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDbudget_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBUDG", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDbudget_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDbudget_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBUDG", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENbudget_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENbudget_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBUDG", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENbudget_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENbudget_C = l_CF_Color
        End If

        fs_FNbudget_C = gf_GetSettings("FRMBUDG", "FN_C")

        If fs_FNbudget_C = "" Then
            fs_FNbudget_C = l_fontName_Default
        End If
        fs_FSZbudget_C = gf_GetSettings("FRMBUDG", "FSZ_C")

        If fs_FSZbudget_C = "" Then
            fs_FSZbudget_C = l_fontSize_Default
        End If
        fs_FSTbudget_C = gf_GetSettings("FRMBUDG", "FST_C")

        If fs_FSTbudget_C = "" Then
            fs_FSTbudget_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMBUDG", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTbudget_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTbudget_C = l_RowHeight_Default
        End If

        'Estimate _C
        vntData_Fac_Format = gf_GetSettings("frmEstimate", "CBODD_C")
        ' frmEstimate _C keys feed the *Estimate_C fields.
        If vntData_Fac_Format <> "" Then
            ' The Estimate _C keys use the mixed-case section name frmEstimate, like the plain
            ' block.
            fs_CBODDEstimate_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDEstimate_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("frmEstimate", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDEstimate_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDEstimate_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("frmEstimate", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENEstimate_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENEstimate_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("frmEstimate", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENEstimate_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENEstimate_C = l_CF_Color
        End If

        fs_FNEstimate_C = gf_GetSettings("frmEstimate", "FN_C")

        If fs_FNEstimate_C = "" Then
            fs_FNEstimate_C = l_fontName_Default
        End If
        fs_FSZEstimate_C = gf_GetSettings("frmEstimate", "FSZ_C")

        If fs_FSZEstimate_C = "" Then
            fs_FSZEstimate_C = l_fontSize_Default
        End If
        fs_FSTEstimate_C = gf_GetSettings("frmEstimate", "FST_C")

        If fs_FSTEstimate_C = "" Then
            fs_FSTEstimate_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("frmEstimate", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTEstimate_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTEstimate_C = l_RowHeight_Default
        End If

        'Client _C
        vntData_Fac_Format = gf_GetSettings("FRMCLIENT", "CBODD_C")
        ' FRMCLIENT _C keys feed the *client_C fields.
        If vntData_Fac_Format <> "" Then
            ' The client _C colours start here. Client contact has no _C block in this method.
            fs_CBODDclient_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDclient_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCLIENT", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDclient_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDclient_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCLIENT", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENclient_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENclient_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMCLIENT", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENclient_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENclient_C = l_CF_Color
        End If

        fs_FNclient_C = gf_GetSettings("FRMCLIENT", "FN_C")

        If fs_FNclient_C = "" Then
            fs_FNclient_C = l_fontName_Default
        End If
        fs_FSZclient_C = gf_GetSettings("FRMCLIENT", "FSZ_C")

        If fs_FSZclient_C = "" Then
            fs_FSZclient_C = l_fontSize_Default
        End If
        fs_FSTclient_C = gf_GetSettings("FRMCLIENT", "FST_C")

        If fs_FSTclient_C = "" Then
            fs_FSTclient_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMCLIENT", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTclient_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTclient_C = l_RowHeight_Default
        End If

        'Employee _C
        vntData_Fac_Format = gf_GetSettings("FRMEMP", "CBODD_C")
        ' FRMEMP _C keys feed the *employee_C fields.
        If vntData_Fac_Format <> "" Then
            ' The employee _C colours start here. STDWEEKHRS and STDDAYHRS have no _C
            ' counterparts.
            fs_CBODDemployee_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDemployee_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEMP", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDemployee_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDemployee_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEMP", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENemployee_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENemployee_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEMP", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENemployee_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENemployee_C = l_CF_Color
        End If

        fs_FNemployee_C = gf_GetSettings("FRMEMP", "FN_C")

        If fs_FNemployee_C = "" Then
            fs_FNemployee_C = l_fontName_Default
        End If
        fs_FSZemployee_C = gf_GetSettings("FRMEMP", "FSZ_C")

        If fs_FSZemployee_C = "" Then
            fs_FSZemployee_C = l_fontSize_Default
        End If
        fs_FSTemployee_C = gf_GetSettings("FRMEMP", "FST_C")

        If fs_FSTemployee_C = "" Then
            fs_FSTemployee_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMEMP", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTemployee_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTemployee_C = l_RowHeight_Default
        End If

        'ExpenseLog _C
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "CBODD_C")
        ' FRMEXPLOG _C keys feed the *expenselog_C fields.
        If vntData_Fac_Format <> "" Then
            ' The expense-log _C colours start here.
            fs_CBODDexpenselog_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDexpenselog_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDexpenselog_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDexpenselog_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENexpenselog_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENexpenselog_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENexpenselog_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENexpenselog_C = l_CF_Color
        End If

        fs_FNexpenselog_C = gf_GetSettings("FRMEXPLOG", "FN_C")

        If fs_FNexpenselog_C = "" Then
            fs_FNexpenselog_C = l_fontName_Default
        End If
        fs_FSZexpenselog_C = gf_GetSettings("FRMEXPLOG", "FSZ_C")

        If fs_FSZexpenselog_C = "" Then
            fs_FSZexpenselog_C = l_fontSize_Default
        End If
        fs_FSTexpenselog_C = gf_GetSettings("FRMEXPLOG", "FST_C")

        If fs_FSTexpenselog_C = "" Then
            fs_FSTexpenselog_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTexpenselog_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTexpenselog_C = l_RowHeight_Default
        End If

        'Feeschedule _C
        vntData_Fac_Format = gf_GetSettings("FRMFEESHED", "CBODD_C")
        ' FRMFEESHED _C keys feed the *feeschedule_C fields.
        If vntData_Fac_Format <> "" Then
            ' The fee-schedule _C colours start here.
            fs_CBODDfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDfeeschedule_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMFEESHED", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDfeeschedule_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMFEESHED", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENfeeschedule_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMFEESHED", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENfeeschedule_C = l_CF_Color
        End If

        fs_FNfeeschedule_C = gf_GetSettings("FRMFEESHED", "FN_C")

        If fs_FNfeeschedule_C = "" Then
            fs_FNfeeschedule_C = l_fontName_Default
        End If
        fs_FSZfeeschedule_C = gf_GetSettings("FRMFEESHED", "FSZ_C")

        If fs_FSZfeeschedule_C = "" Then
            fs_FSZfeeschedule_C = l_fontSize_Default
        End If
        fs_FSTfeeschedule_C = gf_GetSettings("FRMFEESHED", "FST_C")

        If fs_FSTfeeschedule_C = "" Then
            fs_FSTfeeschedule_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMFEESHED", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTfeeschedule_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTfeeschedule_C = l_RowHeight_Default
        End If

        'Expense _C
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CBODD_C") & ""
        ' This block uses the same gf_GetRegistryPrefs read and "" append as the plain
        ' FRMFEESCHEDEXP block, with _C key names.
        If vntData_Fac_Format <> "" Then
            ' The appended "" makes this value a String before the empty test, so a Nothing result
            ' takes the White fallback.
            fs_CBODDExpfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDExpfeeschedule_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CFODD_C") & ""
        If vntData_Fac_Format <> "" Then
            fs_CFODDExpfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDExpfeeschedule_C = l_Color
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CBEVEN_C") & ""
        If vntData_Fac_Format <> "" Then
            fs_CBEVENExpfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENExpfeeschedule_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CFEVEN_C") & ""
        If vntData_Fac_Format <> "" Then
            fs_CFEVENExpfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENExpfeeschedule_C = l_CF_Color
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FN_C") & ""
        If vntData_Fac_Format <> "" Then
            ' The _C font name is tested before it is assigned, as in the plain FRMFEESCHEDEXP
            ' block.
            fs_FNExpfeeschedule_C = CStr(vntData_Fac_Format)
        Else
            fs_FNExpfeeschedule_C = l_fontName_Default
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FSZ_C") & ""
        If vntData_Fac_Format <> "" Then
            fs_FSZExpfeeschedule_C = CStr(vntData_Fac_Format)
        Else
            fs_FSZExpfeeschedule_C = l_fontSize_Default
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FST_C") & ""
        If vntData_Fac_Format <> "" Then
            fs_FSTExpfeeschedule_C = CStr(vntData_Fac_Format)
        Else
            fs_FSTExpfeeschedule_C = l_fontName_DefaultMemo
        End If
        vntData_Fac_Format = gf_GetRegistryPrefs("FRMFEESCHEDEXP", "ROWHEIGHT_C") & ""
        If vntData_Fac_Format <> "" Then
            ' CDbl receives the string form of the stored value, with the same culture rules as
            ' the other row heights.
            fdbl_ROWHEIGHTExpfeeschedule_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTExpfeeschedule_C = l_RowHeight_Default
        End If

        'grouping _C
        vntData_Fac_Format = gf_GetSettings("FRMGROUPING", "CBODD_C")
        ' FRMGROUPING _C keys feed the *grouping_C fields.
        If vntData_Fac_Format <> "" Then
            ' The grouping _C colours start here.
            fs_CBODDgrouping_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDgrouping_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMGROUPING", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDgrouping_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDgrouping_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMGROUPING", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENgrouping_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENgrouping_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMGROUPING", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENgrouping_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENgrouping_C = l_CF_Color
        End If

        fs_FNgrouping_C = gf_GetSettings("FRMGROUPING", "FN_C")

        If fs_FNgrouping_C = "" Then
            fs_FNgrouping_C = l_fontName_Default
        End If
        fs_FSZgrouping_C = gf_GetSettings("FRMGROUPING", "FSZ_C")

        If fs_FSZgrouping_C = "" Then
            fs_FSZgrouping_C = l_fontSize_Default
        End If
        fs_FSTgrouping_C = gf_GetSettings("FRMGROUPING", "FST_C")

        If fs_FSTgrouping_C = "" Then
            fs_FSTgrouping_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMGROUPING", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTgrouping_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTgrouping_C = l_RowHeight_Default
        End If

        'invrev _C
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "CBODD_C")
        ' FRMINVREV _C keys feed the *invrev_C fields.
        If vntData_Fac_Format <> "" Then
            ' The invoice-review _C colours start here.
            fs_CBODDinvrev_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDinvrev_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDinvrev_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDinvrev_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENinvrev_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENinvrev_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENinvrev_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENinvrev_C = l_CF_Color
        End If

        fs_FNinvrev_C = gf_GetSettings("FRMINVREV", "FN_C")

        If fs_FNinvrev_C = "" Then
            fs_FNinvrev_C = l_fontName_Default
        End If
        fs_FSZinvrev_C = gf_GetSettings("FRMINVREV", "FSZ_C")

        If fs_FSZinvrev_C = "" Then
            fs_FSZinvrev_C = l_fontSize_Default
        End If
        fs_FSTinvrev_C = gf_GetSettings("FRMINVREV", "FST_C")

        If fs_FSTinvrev_C = "" Then
            fs_FSTinvrev_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTinvrev_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTinvrev_C = l_RowHeight_Default
        End If

        'MANINVOICE _C
        vntData_Fac_Format = gf_GetSettings("FRMMANINV", "CBODD_C")
        ' FRMMANINV _C keys feed the *maninv_C fields.
        If vntData_Fac_Format <> "" Then
            ' The manual-invoice _C colours start here.
            fs_CBODDmaninv_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDmaninv_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMMANINV", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDmaninv_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDmaninv_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMMANINV", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENmaninv_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENmaninv_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMMANINV", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENmaninv_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENmaninv_C = l_CF_Color
        End If

        fs_FNmaninv_C = gf_GetSettings("FRMMANINV", "FN_C")

        If fs_FNmaninv_C = "" Then
            fs_FNmaninv_C = l_fontName_Default
        End If
        fs_FSZmaninv_C = gf_GetSettings("FRMMANINV", "FSZ_C")

        If fs_FSZmaninv_C = "" Then
            fs_FSZmaninv_C = l_fontSize_Default
        End If
        fs_FSTmaninv_C = gf_GetSettings("FRMMANINV", "FST_C")

        If fs_FSTmaninv_C = "" Then
            fs_FSTmaninv_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMMANINV", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTmaninv_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTmaninv_C = l_RowHeight_Default
        End If

        'payhist _C
        vntData_Fac_Format = gf_GetSettings("FRMPAYMENT", "CBODD_C")
        ' FRMPAYMENT _C keys feed the *payment_C fields.
        If vntData_Fac_Format <> "" Then
            ' The payment _C colours start here.
            fs_CBODDpayment_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDpayment_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPAYMENT", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDpayment_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDpayment_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPAYMENT", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENpayment_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENpayment_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPAYMENT", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENpayment_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENpayment_C = l_CF_Color
        End If

        fs_FNpayment_C = gf_GetSettings("FRMPAYMENT", "FN_C")

        If fs_FNpayment_C = "" Then
            fs_FNpayment_C = l_fontName_Default
        End If
        fs_FSZpayment_C = gf_GetSettings("FRMPAYMENT", "FSZ_C")

        If fs_FSZpayment_C = "" Then
            fs_FSZpayment_C = l_fontSize_Default
        End If
        fs_FSTpayment_C = gf_GetSettings("FRMPAYMENT", "FST_C")

        If fs_FSTpayment_C = "" Then
            fs_FSTpayment_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMPAYMENT", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTpayment_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTpayment_C = l_RowHeight_Default
        End If

        'projectlist _C
        vntData_Fac_Format = gf_GetSettings("FRMPROJECT", "CBODD_C")
        ' FRMPROJECT _C keys feed the *project_C fields.
        If vntData_Fac_Format <> "" Then
            ' The project-list _C colours start here.
            fs_CBODDproject_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDproject_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECT", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDproject_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDproject_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECT", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENproject_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENproject_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMPROJECT", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENproject_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENproject_C = l_CF_Color
        End If

        fs_FNproject_C = gf_GetSettings("FRMPROJECT", "FN_C")

        If fs_FNproject_C = "" Then
            fs_FNproject_C = l_fontName_Default
        End If
        fs_FSZproject_C = gf_GetSettings("FRMPROJECT", "FSZ_C")

        If fs_FSZproject_C = "" Then
            fs_FSZproject_C = l_fontSize_Default
        End If
        fs_FSTproject_C = gf_GetSettings("FRMPROJECT", "FST_C")

        If fs_FSTproject_C = "" Then
            fs_FSTproject_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMPROJECT", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTproject_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTproject_C = l_RowHeight_Default
        End If

        'REPORTS _C
        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "CBODD_C")
        ' FRMREPORTS _C keys feed the *reports_C fields.
        If vntData_Fac_Format <> "" Then
            ' The reports _C colours start here.
            fs_CBODDreports_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDreports_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDreports_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDreports_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENreports_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENreports_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENreports_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENreports_C = l_CF_Color
        End If

        fs_FNreports_C = gf_GetSettings("FRMREPORTS", "FN_C")

        If fs_FNreports_C = "" Then
            fs_FNreports_C = l_fontName_Default
        End If
        fs_FSZreports_C = gf_GetSettings("FRMREPORTS", "FSZ_C")

        If fs_FSZreports_C = "" Then
            fs_FSZreports_C = l_fontSize_Default
        End If
        fs_FSTreports_C = gf_GetSettings("FRMREPORTS", "FST_C")

        If fs_FSTreports_C = "" Then
            fs_FSTreports_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMREPORTS", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTreports_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTreports_C = l_RowHeight_Default
        End If

        'SEARCH _C
        vntData_Fac_Format = gf_GetSettings("FRMSEARCH", "CBODD_C")
        ' FRMSEARCH _C keys feed the *search_C fields.
        If vntData_Fac_Format <> "" Then
            ' The search _C colours start here.
            fs_CBODDsearch_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDsearch_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMSEARCH", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDsearch_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDsearch_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMSEARCH", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENsearch_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENsearch_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMSEARCH", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENsearch_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENsearch_C = l_CF_Color
        End If

        fs_FNsearch_C = gf_GetSettings("FRMSEARCH", "FN_C")

        If fs_FNsearch_C = "" Then
            fs_FNsearch_C = l_fontName_Default
        End If
        fs_FSZsearch_C = gf_GetSettings("FRMSEARCH", "FSZ_C")

        If fs_FSZsearch_C = "" Then
            fs_FSZsearch_C = l_fontSize_Default
        End If
        fs_FSTsearch_C = gf_GetSettings("FRMSEARCH", "FST_C")

        If fs_FSTsearch_C = "" Then
            fs_FSTsearch_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMSEARCH", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            fdbl_ROWHEIGHTsearch_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTsearch_C = l_RowHeight_Default
        End If

        'TimeCard _C
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "CBODD_C")
        ' FRMTIMECARD _C keys feed the *timecard_C fields.
        If vntData_Fac_Format <> "" Then
            ' The timecard _C colours start here. This is the last _C block before the tax,
            ' checkbox and text settings.
            fs_CBODDtimecard_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBODDtimecard_C = l_Color_Default
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "CFODD_C")
        If vntData_Fac_Format <> "" Then
            fs_CFODDtimecard_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFODDtimecard_C = l_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "CBEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CBEVENtimecard_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CBEVENtimecard_C = l_CC_Color
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "CFEVEN_C")
        If vntData_Fac_Format <> "" Then
            fs_CFEVENtimecard_C = System.Drawing.ColorTranslator.FromOle(CInt(vntData_Fac_Format))
        Else
            fs_CFEVENtimecard_C = l_CF_Color
        End If

        fs_FNtimecard_C = gf_GetSettings("FRMTIMECARD", "FN_C")

        If fs_FNtimecard_C = "" Then
            fs_FNtimecard_C = l_fontName_Default
        End If
        fs_FSZtimecard_C = gf_GetSettings("FRMTIMECARD", "FSZ_C")

        If fs_FSZtimecard_C = "" Then
            fs_FSZtimecard_C = l_fontSize_Default
        End If
        fs_FSTtimecard_C = gf_GetSettings("FRMTIMECARD", "FST_C")

        If fs_FSTtimecard_C = "" Then
            fs_FSTtimecard_C = l_fontName_DefaultMemo
        End If


        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "ROWHEIGHT_C")
        If vntData_Fac_Format <> "" Then
            ' This is the last grid field assigned. Every conversion above must have succeeded for
            ' execution to reach the tax settings below.
            fdbl_ROWHEIGHTtimecard_C = CDbl(vntData_Fac_Format)
        Else
            fdbl_ROWHEIGHTtimecard_C = l_RowHeight_Default
        End If

        'taxes
        vntData_Fac_Format = gf_GetSettings("TAXES", "TAX1AMT")
        ' There is no Else branch, so when a tax amount is absent the box keeps its designer text.
        ' A stored value is copied without parsing.
        If vntData_Fac_Format <> "" Then

            ' A stored "8.25" is shown as "8.25". The box holds text, and nothing here checks that
            ' it is a number.
            txtTax1Amt.Text = CStr(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("TAXES", "TAX2AMT")
        If vntData_Fac_Format <> "" Then

            ' The second tax amount follows the same no-default rule.
            txtTax2Amt.Text = CStr(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("TAXES", "TAX3AMT")
        If vntData_Fac_Format <> "" Then

            ' The third tax amount follows the same no-default rule.
            txtTax3Amt.Text = CStr(vntData_Fac_Format)

        End If
        ' TIMEINCR is read from FRMTIMECARD, the same section as the timecard grid keys above.
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "TIMEINCR")

        ' Only a non-empty TIMEINCR reaches the box, and it goes through gf_ConvertDecimalInToTime
        ' first. The box therefore shows that function's result, not the stored text.
        If vntData_Fac_Format <> "" Then

            Me.txtTETime.Text = gf_ConvertDecimalInToTime(CStr(vntData_Fac_Format))

        End If

        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "B_HOURS_ONLY")
        ' Only the exact text "1" checks this box; "True", "-1" or any other value unchecks it.
        ' SKIP_EVAL and the AUTOPOST keys further down use "-1" and "0" instead, so the two
        ' encodings must not be swapped when these keys are written.
        If (vntData_Fac_Format = "1") Then
            ' Comparison is by exact text, so " 1" with a leading space does not match and
            ' unchecks the box.
            Me.chkbho.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            Me.chkbho.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        'cmdDecimal
        vntData_Fac_Format = gf_GetSettings("MISC", "DECIMAL_PLACES")
        ' The stored text is shown as is; when nothing is stored the control keeps its designer
        ' text.
        If vntData_Fac_Format <> "" Then
            ' The stored decimal-places text becomes the control's caption. It is not checked as a
            ' number.
            cmdDecimal.Text = CStr(vntData_Fac_Format)
        End If
        vntData_Fac_Format = gf_GetSettings("MISC", "APPLY_FILTERS")
        ' APPLY_FILTERS follows the same rule as DECIMAL_PLACES above.
        If vntData_Fac_Format <> "" Then
            ' The filter setting's stored text becomes this control's caption as it stands.
            cmdFilter.Text = CStr(vntData_Fac_Format)
        End If
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "AUTO_COMPLETED")
        ' This uses the same "1"-only rule as B_HOURS_ONLY.
        If (vntData_Fac_Format = "1") Then
            ' A stored "1" checks the box; an empty or absent value unchecks it.
            chkAutoComplete.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkAutoComplete.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "REVERSE_WUD")
        ' The test is inverted. Only "0" unchecks the box; an absent key or any other value leaves
        ' it checked, so this option defaults to on.
        If (vntData_Fac_Format = "0") Then
            ' A stored "false" or "no" is not "0", so the box stays checked.
            WUDReverseCheckBox.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            WUDReverseCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        ' No "" is appended to this read, so the ToString call below requires gf_GetSettings to
        ' return a non-Nothing value.
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "VOIDINVOICES")
        ' OrElse evaluates the length test first, so an empty or blank value never reaches the
        ' Boolean comparison, where converting "" to Boolean would throw. Otherwise the text is
        ' converted to Boolean and compared with False. "False" or "0" unchecks the box, "True" or
        ' any non-zero number checks it, and other text throws InvalidCastException.
        If vntData_Fac_Format.ToString.Trim.Length = 0 OrElse vntData_Fac_Format = False Then
            ' A stored "0" converts to False, so it matches and unchecks the box. A stored "-1"
            ' converts to True, so the Else branch checks it.
            chkVoidInvoice.Checked = False
        Else
            chkVoidInvoice.Checked = True
        End If
        vntData_Fac_Format = gf_GetSettings("FRMINVREV", "PREPRINTSTATEMENT")
        ' PREPRINTSTATEMENT uses the same blank-or-False test, so it defaults to unchecked.
        If vntData_Fac_Format.ToString.Trim.Length = 0 OrElse vntData_Fac_Format = False Then
            ' A stored "True" checks the box. A stored "abc" throws InvalidCastException in the
            ' Boolean comparison.
            chkPreprintStatement.Checked = False
        Else
            chkPreprintStatement.Checked = True
        End If
        ' Appending "" turns a Nothing result into an empty string before ToString and Trim are
        ' applied.
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "USEMEMO2") & ""
        If vntData_Fac_Format.ToString.Trim.Length = 0 OrElse vntData_Fac_Format = False Then
            ' A value of only spaces trims to length 0 and unchecks the box without reaching the
            ' Boolean comparison.
            ToMemo2CheckBox.Checked = False
        Else
            ToMemo2CheckBox.Checked = True
        End If

        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "BILLINGTHROUGH") & ""
        ' BILLINGTHROUGH uses the same blank-or-False test as USEMEMO2.
        If vntData_Fac_Format.ToString.Trim.Length = 0 OrElse vntData_Fac_Format = False Then
            ' A stored "5" converts to True and checks the box, because any non-zero number counts
            ' as True.
            chkBillingThrough.Checked = False
        Else
            chkBillingThrough.Checked = True
        End If

        vntData_Fac_Format = gf_GetSettings("FRMTIMECARDMEMO", "MEMOONINVOICES") & ""
        ' The default is reversed here. An empty or blank value, or one that converts to True,
        ' checks the box, so memos on invoices stay on unless a value that converts to False is
        ' stored.
        If vntData_Fac_Format.ToString.Trim.Length = 0 OrElse vntData_Fac_Format = True Then
            ' Here "0" converts to False, fails the = True test and unchecks the box. An empty
            ' value checks it.
            chkMemoOnInvoice.Checked = True
        Else
            chkMemoOnInvoice.Checked = False
        End If

        vntData_Fac_Format = gf_GetSettings("FRMTIMECARDMEMO", "MEMOONJOURNAL") & ""
        ' Unlike MEMOONINVOICES, MEMOONJOURNAL defaults to unchecked when nothing is stored.
        If vntData_Fac_Format.ToString.Trim.Length = 0 OrElse vntData_Fac_Format = False Then
            ' A stored "1" converts to True and checks the journal box.
            chkMemoOnJournal.Checked = False
        Else
            chkMemoOnJournal.Checked = True
        End If


        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "AUTOAPPLYRETAINER") & ""
        ' AUTOAPPLYRETAINER defaults to unchecked, by the same test.
        If vntData_Fac_Format.ToString.Trim.Length = 0 OrElse vntData_Fac_Format = False Then
            ' A stored "False" matches and unchecks the box. "True" takes the Else branch and
            ' checks it.
            chkAutoApplyRetainer.Checked = False
        Else
            chkAutoApplyRetainer.Checked = True
        End If

        'contractAmount
        vntData_Fac_Format = gf_GetSettings("FRMBILLREV", "CONTRACT_AMOUNT_TAX")
        ' CONTRACT_AMOUNT_TAX follows the same "1"-only rule.
        If (vntData_Fac_Format = "1") Then
            ' A stored "True" is not "1", so the box is unchecked.
            chkContractAmounttax.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkContractAmounttax.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        'IgnoreOT
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "IGNORE_OT")
        ' IGNORE_OT follows the same "1"-only rule; anything else unchecks.
        If (vntData_Fac_Format = "1") Then
            ' A stored "0", an empty value and any text other than "1" all leave the box
            ' unchecked.
            Me.chkIgnoreOT.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            Me.chkIgnoreOT.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        'chkOTRates
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "USE_OTRATES_FOR_CTIME")
        ' USE_OTRATES_FOR_CTIME follows the same "1"-only rule.
        If (vntData_Fac_Format = "1") Then
            ' Exactly "1" checks the box; anything else unchecks it.
            chkOTRates.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkOTRates.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        'chkAllowNegativeTE
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "ALLOW_NEGATIVE_ENTRY")
        ' Negative and zero-hour entry are unchecked unless exactly "1" is stored.
        If (vntData_Fac_Format = "1") Then
            ' Exactly "1" allows negative entries; anything else unchecks the box.
            chkAllowNegativeTE.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkAllowNegativeTE.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "ALLOW_ZEROHOUR_ENTRY")
        If (vntData_Fac_Format = "1") Then
            ' Zero-hour entry is checked only for an exact "1".
            chkAllowZeroTE.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkAllowZeroTE.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        'chkHNCEI
        vntData_Fac_Format = gf_GetSettings("MISC", "HIDE_NO_CHARGE_TIMEENTRIES")
        ' The two HIDE_NO_CHARGE keys in MISC follow the same "1"-only rule.
        If (vntData_Fac_Format = "1") Then
            ' The time-entry hide option is checked only for an exact "1".
            chkHNCEI.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkHNCEI.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        vntData_Fac_Format = gf_GetSettings("MISC", "HIDE_NO_CHARGE_EXPENTRIES")
        If (vntData_Fac_Format = "1") Then
            ' The expense-entry hide option is read from its own MISC key, independently of the
            ' time-entry one.
            chkHNCEI2.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkHNCEI2.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        'ELDateLimit
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "ELDATELIMIT")
        ' There is no Else branch: without a stored limit the designer text stays. The value is
        ' copied unparsed.
        If vntData_Fac_Format <> "" Then
            ' A stored "30" is shown as "30". No check is made that it is a number.
            Me.txtELDateLimit.Text = CStr(vntData_Fac_Format)
        End If

        'ELDateLimitForward
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "ELDATELIMITFORWARD")
        ' ELDATELIMITFORWARD follows the same no-default rule as ELDATELIMIT.
        If (vntData_Fac_Format <> "") Then
            ' The forward limit lives in FRMEXPLOG, like ELDATELIMIT.
            Me.txtELDateLimitFro.Text = CStr(vntData_Fac_Format)
        End If
        '    default activities are held here
        vntData_Fac_Format = gf_GetSettings("ACTIVITY", "VAC")
        ' When nothing is stored, the four default activity codes are set as literal text.
        If (vntData_Fac_Format <> "") Then
            ' The stored code becomes the combo's text, whether or not it appears in the combo's
            ' list.
            Me.cmbDefaultACVAC.Text = CStr(vntData_Fac_Format)
        Else
            ' The literal fallback is set as text, so it appears even if the list holds no such
            ' item.
            Me.cmbDefaultACVAC.Text = "GEN:VAC"
        End If
        vntData_Fac_Format = gf_GetSettings("ACTIVITY", "SICK")
        If (vntData_Fac_Format <> "") Then
            ' The sick-leave default follows the same rule.
            Me.cmbDefaultACSICK.Text = CStr(vntData_Fac_Format)
        Else
            Me.cmbDefaultACSICK.Text = "GEN:SICK"
        End If
        vntData_Fac_Format = gf_GetSettings("ACTIVITY", "HOL")
        If (vntData_Fac_Format <> "") Then
            ' The holiday default follows the same rule.
            Me.cmbDefaultACHOL.Text = CStr(vntData_Fac_Format)
        Else
            Me.cmbDefaultACHOL.Text = "GEN:HOL"
        End If
        vntData_Fac_Format = gf_GetSettings("ACTIVITY", "COMP")
        If (vntData_Fac_Format <> "") Then
            ' The comp-time default follows the same rule.
            Me.cmbDefaultACCOMP.Text = CStr(vntData_Fac_Format)
        Else
            Me.cmbDefaultACCOMP.Text = "GEN:COMP"
        End If
        'TEDateLimitForward
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "TEDATELIMITFORWARD")
        ' TEDATELIMITFORWARD, TEDATELIMIT and the two TAXES ceilings keep their designer text when
        ' absent.
        If (vntData_Fac_Format <> "") Then
            ' The forward limit is copied unparsed into the box.
            Me.txtTEDateLimitFro.Text = CStr(vntData_Fac_Format)
        End If

        'InvRevCeiling
        vntData_Fac_Format = gf_GetSettings("TAXES", "MSTCEILING")
        If (vntData_Fac_Format <> "") Then
            ' The first ceiling is copied unparsed.
            Me.txtMSTCeiling.Text = CStr(vntData_Fac_Format)
        End If
        vntData_Fac_Format = gf_GetSettings("TAXES", "METCEILING")
        If (vntData_Fac_Format <> "") Then
            ' The second ceiling follows the same no-default rule.
            Me.txtMETCeiling.Text = CStr(vntData_Fac_Format)
        End If
        'TEDateLimit
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "TEDATELIMIT")
        If (vntData_Fac_Format <> "") Then
            ' The backward limit is copied unparsed.
            Me.txtTEDateLimit.Text = CStr(vntData_Fac_Format)
        End If

        'SSTIMEINCR
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "SSTIMEINCR")
        If (vntData_Fac_Format <> "") Then
            ' A stored "6" is shown as "6". No check is made that it is a number.
            Me.txtSSTimeIncr.Text = CStr(vntData_Fac_Format)
        Else
            ' SSTIMEINCR defaults to "15" when absent. A stored value is copied unparsed.
            Me.txtSSTimeIncr.Text = "15"
        End If
        'Skip Evaluation time entry
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "SKIP_EVAL")
        If (vntData_Fac_Format <> "") Then

            ' Only "-1" and "0" are recognised here; "-1" is how VB writes True as a number. Any
            ' other non-empty value, "1" included, leaves the box in its designer state.
            Select Case vntData_Fac_Format
                ' The Select compares the Object with each string. "-1" matches the first Case, so
                ' the box is checked.
                Case "-1"
                    Me.ChkSkipTeEval.CheckState = System.Windows.Forms.CheckState.Checked
                ' A stored "0" unchecks the box. A stored "True" matches neither Case and leaves
                ' the designer state.
                Case "0"
                    Me.ChkSkipTeEval.CheckState = System.Windows.Forms.CheckState.Unchecked
            End Select
        End If

        'Autopost Timecard
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "AUTOPOST")
        If (vntData_Fac_Format <> "") Then
            ' Timecard AUTOPOST uses the same "-1"/"0" encoding as SKIP_EVAL.
            Select Case vntData_Fac_Format
                Case "-1"
                    ' Timecard auto-post is checked for "-1" and unchecked for "0". Any other
                    ' non-empty value leaves it as it was.
                    Me.chkAutoPost.CheckState = System.Windows.Forms.CheckState.Checked
                Case "0"
                    Me.chkAutoPost.CheckState = System.Windows.Forms.CheckState.Unchecked
            End Select
        End If

        'Autopost Expenselog
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "AUTOPOST")
        If (vntData_Fac_Format <> "") Then
            ' Expense-log AUTOPOST lives in FRMEXPLOG and uses the same "-1"/"0" encoding.
            Select Case vntData_Fac_Format
                Case "-1"
                    ' The expense-log auto-post box is set only for "-1" or "0".
                    Me.chkAutoPostEL.CheckState = System.Windows.Forms.CheckState.Checked
                Case "0"
                    Me.chkAutoPostEL.CheckState = System.Windows.Forms.CheckState.Unchecked
            End Select
        End If
        ''''      REPORTS SETTINGS
        '    DEFAULT INV CAPTION

        vntData_Fac_Format = gf_GetSettings("REPORTS", "FIXEDINV")
        ' When a caption is absent, it comes from its own gs_*Def global, gs_fixedInvDef here.
        ' Whatever those globals hold at this moment is what the boxes show.
        If (vntData_Fac_Format <> "") Then
            ' A stored caption is copied as it stands, spaces included.
            Me.txtDIFix.Text = CStr(vntData_Fac_Format) & ""
        Else
            ' The fallback comes from gs_fixedInvDef as it is now. If that global is empty, the
            ' box is left empty.
            Me.txtDIFix.Text = gs_fixedInvDef
        End If


        'HourlyInv
        vntData_Fac_Format = gf_GetSettings("REPORTS", "HOURLYINV")
        If (vntData_Fac_Format <> "") Then

            Me.txtDIHr.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent HOURLYINV falls back to gs_HourlyInvDef.
            Me.txtDIHr.Text = gs_HourlyInvDef
        End If

        'HnteInv
        vntData_Fac_Format = gf_GetSettings("REPORTS", "HNTEINV")
        If (vntData_Fac_Format <> "") Then

            Me.txtDIHNTE.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent HNTEINV falls back to gs_HnteInvDef.
            Me.txtDIHNTE.Text = gs_HnteInvDef
        End If
        'MarketingInv
        vntData_Fac_Format = gf_GetSettings("REPORTS", "MARKETINGINV")
        If (vntData_Fac_Format <> "") Then

            Me.txtDIMrk.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent MARKETINGINV falls back to gs_MarketingInvDef.
            Me.txtDIMrk.Text = gs_MarketingInvDef
        End If
        'OverheadInv
        vntData_Fac_Format = gf_GetSettings("REPORTS", "OVERHEADINV")
        If (vntData_Fac_Format <> "") Then

            Me.txtDIOH.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent OVERHEADINV falls back to gs_OverheadInvDef.
            Me.txtDIOH.Text = gs_OverheadInvDef
        End If
        'PercentageInv
        vntData_Fac_Format = gf_GetSettings("REPORTS", "PERCENTAGEINV")
        If (vntData_Fac_Format <> "") Then

            Me.txtDIPr.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent PERCENTAGEINV falls back to gs_PercentageInvDef.
            Me.txtDIPr.Text = gs_PercentageInvDef
        End If
        'RecurringInv

        vntData_Fac_Format = gf_GetSettings("REPORTS", "RECURRINGINV")
        If (vntData_Fac_Format <> "") Then

            Me.txtDIRe.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent RECURRINGINV falls back to gs_RecurringInvDef.
            Me.txtDIRe.Text = gs_RecurringInvDef
        End If

        'RnteInv
        vntData_Fac_Format = gf_GetSettings("REPORTS", "RNTEINV")
        If (vntData_Fac_Format <> "") Then
            Me.txtDIRNTE.Text = CStr(vntData_Fac_Format) & ""
        Else
            ' An absent RNTEINV falls back to gs_RnteInvDef.
            Me.txtDIRNTE.Text = gs_RnteInvDef
        End If

        'ManualInv
        vntData_Fac_Format = gf_GetSettings("REPORTS", "MANUALINV")
        If (vntData_Fac_Format <> "") Then

            Me.txtDIMan.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent MANUALINV falls back to gs_ManualInvDef.
            Me.txtDIMan.Text = gs_ManualInvDef
        End If

        'JointInv
        vntData_Fac_Format = gf_GetSettings("REPORTS", "JOINTINV")

        If (vntData_Fac_Format <> "") Then

            Me.txtDIJoint.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent JOINTINV falls back to gs_JointInvDef. This is the last invoice caption.
            Me.txtDIJoint.Text = gs_JointInvDef
        End If

        '    DEFAULT STA CAPTION
        'FixedSt
        vntData_Fac_Format = gf_GetSettings("REPORTS", "FIXEDST")
        ' The statement captions follow the same pattern, with the gs_*StaDef globals as
        ' fallbacks.
        If (vntData_Fac_Format <> "") Then

            Me.txtDSFix.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' The fixed statement caption falls back to gs_fixedStaDef.
            Me.txtDSFix.Text = gs_fixedStaDef
        End If

        'HourlySt
        vntData_Fac_Format = gf_GetSettings("REPORTS", "HOURLYST")

        If (vntData_Fac_Format <> "") Then

            Me.txtDSHr.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent HOURLYST falls back to gs_HourlyStaDef.
            Me.txtDSHr.Text = gs_HourlyStaDef
        End If

        'HnteSt
        vntData_Fac_Format = gf_GetSettings("REPORTS", "HNTEST")

        If (vntData_Fac_Format <> "") Then

            Me.txtDSHNTE.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent HNTEST falls back to gs_HNTEStaDef.
            Me.txtDSHNTE.Text = gs_HNTEStaDef
        End If


        'marketingst
        vntData_Fac_Format = gf_GetSettings("REPORTS", "MARKETINGST")

        If (vntData_Fac_Format <> "") Then

            Me.txtDSMrk.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent MARKETINGST falls back to gs_MarketingStaDef.
            Me.txtDSMrk.Text = gs_MarketingStaDef
        End If

        'OverheadSt
        vntData_Fac_Format = gf_GetSettings("REPORTS", "OVERHEADST")

        If (vntData_Fac_Format <> "") Then

            Me.txtDSOH.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent OVERHEADST falls back to gs_OverheadStaDef.
            Me.txtDSOH.Text = gs_OverheadStaDef
        End If


        'PercentageSt
        vntData_Fac_Format = gf_GetSettings("REPORTS", "PERCENTAGEST")

        If (vntData_Fac_Format <> "") Then

            Me.txtDSPr.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent PERCENTAGEST falls back to gs_PercentageStaDef.
            Me.txtDSPr.Text = gs_PercentageStaDef
        End If

        'RecurringSt
        vntData_Fac_Format = gf_GetSettings("REPORTS", "RECURRINGST")

        If (vntData_Fac_Format <> "") Then

            Me.txtDSRe.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent RECURRINGST falls back to gs_RecurringStaDef.
            Me.txtDSRe.Text = gs_RecurringStaDef
        End If

        'rntest RecurringSt

        vntData_Fac_Format = gf_GetSettings("REPORTS", "RNTEST")

        If (vntData_Fac_Format <> "") Then

            Me.txtDSRNTE.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent RNTEST falls back to gs_RNTEStaDef.
            Me.txtDSRNTE.Text = gs_RNTEStaDef
        End If


        'manual st


        vntData_Fac_Format = gf_GetSettings("REPORTS", "MANUALST")

        If (vntData_Fac_Format <> "") Then

            Me.txtDSMan.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' An absent MANUALST falls back to gs_ManualStaDef.
            Me.txtDSMan.Text = gs_ManualStaDef
        End If
        '        Retainer Invpice
        vntData_Fac_Format = gf_GetSettings("REPORTS", "RETAINERINVOICE")

        ' RETAINERINVOICE is stored under REPORTS but shown in txtDSRetainer. It falls back to
        ' gs_RetainerInvoiceDefault.
        If (vntData_Fac_Format <> "") Then

            Me.txtDSRetainer.Text = CStr(vntData_Fac_Format) & ""

        Else
            ' The retainer caption uses gs_RetainerInvoiceDefault, whose name does not follow the
            ' *StaDef pattern of the globals above.
            Me.txtDSRetainer.Text = gs_RetainerInvoiceDefault
        End If


        'reminder
        vntData_Fac_Format = gf_GetSettings("REMINDER", "EXIT") & ""
        ' CBool("") would throw InvalidCastException, so an empty value is replaced with "False"
        ' first. Stored text must still convert to Boolean: "True", "False" or a number, where 0
        ' is False.
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The flags are read and set one by one in this order. Nothing here forces exactly one of
        ' them to be True.
        Me.optExit.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER", "DAILY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' A stored "-1" converts to True and checks optDaily. A stored "0" converts to False.
        Me.optDaily.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER", "WEEKLY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' A stored "yes" throws InvalidCastException here, and the reminder controls after this
        ' line are not set.
        Me.optWeekly.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER", "MONTHLY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' An empty MONTHLY becomes "False" first, so optMonthly is unchecked.
        Me.optMonthly.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER", "NEVER") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' NEVER is read and set after the other REMINDER flags.
        Me.optNever.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER", "WEEKLYON") & ""
        ' There is no default, so an absent WEEKLYON clears the combo's text; DAYON below behaves
        ' the same.
        Me.cmbWeeklyOn.Text = CStr(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER", "DAYON") & ""
        ' An absent DAYON also empties this combo's text.
        Me.cmbDayOn.Text = CStr(vntData_Fac_Format)
        'Quickbooks Reminder
        vntData_Fac_Format = gf_GetSettings("REMINDERQB", "EXIT") & ""
        ' The REMINDERQB, REMINDER_SBA, REMINDER_PT and REMINDER_MYOB blocks repeat the REMINDER
        ' pattern in their own sections. They add a STARTUP flag, and the same "False"
        ' substitution keeps CBool from seeing an empty string.
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' An absent EXIT in REMINDERQB becomes "False" and unchecks optQBExit.
        Me.optQBExit.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDERQB", "STARTUP") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' STARTUP exists in REMINDERQB but not in the plain REMINDER section.
        Me.optQBStartup.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDERQB", "DAILY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' A stored "1" converts to True and checks optQBDaily.
        Me.optQBDaily.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDERQB", "WEEKLY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The weekly flag uses the same "False" substitution.
        Me.optQBWeekly.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDERQB", "MONTHLY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The monthly flag uses the same "False" substitution.
        Me.optQBMonthly.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDERQB", "NEVER") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' NEVER is the last REMINDERQB flag set.
        Me.optQBNever.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDERQB", "WEEKLYON") & ""
        ' As with REMINDER, an absent WEEKLYON or DAYON leaves the combo text empty.
        Me.cmbQBWeeklyOn.Text = CStr(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDERQB", "DAYON") & ""
        ' An absent DAYON leaves cmbQBDayOn empty.
        Me.cmbQBDayOn.Text = CStr(vntData_Fac_Format)

        'sba Reminder
        vntData_Fac_Format = gf_GetSettings("REMINDER_SBA", "EXIT") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The REMINDER_SBA flags start here, with the same CBool rule.
        Me.optSBAExit.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER_SBA", "STARTUP") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' An empty STARTUP becomes "False" and unchecks optSBAStartup.
        Me.optSBAStartup.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_SBA", "DAILY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' A stored "True" checks optSBADaily.
        Me.optSBADaily.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER_SBA", "WEEKLY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The weekly flag follows the same rule.
        Me.optSBAWeekly.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_SBA", "MONTHLY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The monthly flag follows the same rule.
        Me.optSBAMonthly.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_SBA", "NEVER") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' NEVER is the last REMINDER_SBA flag set.
        Me.optSBANever.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_SBA", "WEEKLYON") & ""
        ' An absent WEEKLYON empties this combo's text.
        Me.cmbSBAWeeklyOn.Text = CStr(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_SBA", "DAYON") & ""
        ' An absent DAYON empties this combo's text.
        Me.cmbSBADayOn.Text = CStr(vntData_Fac_Format)


        'pt Reminder
        vntData_Fac_Format = gf_GetSettings("REMINDER_PT", "EXIT") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The REMINDER_PT flags start here, with the same CBool rule.
        Me.optPTExit.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER_PT", "STARTUP") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' An empty STARTUP becomes "False".
        Me.optPTStartup.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_PT", "DAILY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' A stored "0" unchecks optPTDaily.
        Me.optPTDaily.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER_PT", "WEEKLY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The weekly flag follows the same rule.
        Me.optPTWeekly.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_PT", "MONTHLY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The monthly flag follows the same rule.
        Me.optPTMonthly.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_PT", "NEVER") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' NEVER is the last REMINDER_PT flag set.
        Me.optPTNever.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_PT", "WEEKLYON") & ""
        ' An absent WEEKLYON empties this combo's text.
        Me.cmbPTWeeklyOn.Text = CStr(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_PT", "DAYON") & ""
        ' An absent DAYON empties this combo's text.
        Me.cmbPTDayOn.Text = CStr(vntData_Fac_Format)


        'myob Reminder
        vntData_Fac_Format = gf_GetSettings("REMINDER_MYOB", "EXIT") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The REMINDER_MYOB flags start here, with the same CBool rule.
        Me.optMYOBExit.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER_MYOB", "STARTUP") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' An empty STARTUP becomes "False".
        Me.optMYOBStartup.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_MYOB", "DAILY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' A stored "-1" checks optMYOBDaily.
        Me.optMYOBDaily.Checked = CBool(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("REMINDER_MYOB", "WEEKLY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The weekly flag follows the same rule.
        Me.optMYOBWeekly.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_MYOB", "MONTHLY") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' The monthly flag follows the same rule.
        Me.optMYOBMonthly.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_MYOB", "NEVER") & ""
        If (vntData_Fac_Format = "") Then vntData_Fac_Format = "False"
        ' NEVER is the last REMINDER_MYOB flag set.
        Me.optMYOBNever.Checked = CBool(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_MYOB", "WEEKLYON") & ""
        ' An absent WEEKLYON empties this combo's text.
        Me.cmbMYOBWeeklyOn.Text = CStr(vntData_Fac_Format)


        vntData_Fac_Format = gf_GetSettings("REMINDER_MYOB", "DAYON") & ""
        ' An absent DAYON empties this combo's text.
        Me.cmbMYOBDayOn.Text = CStr(vntData_Fac_Format)

        'INTEREST
        vntData_Fac_Format = gf_GetSettings("INTEREST", "RATE") & ""
        ' The interest rate and days have no default, so absent values leave these boxes empty.
        ' They are copied unparsed.
        Me.txtIR.Text = CStr(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("INTEREST", "DAYS") & ""
        ' A stored "30" is shown as "30". No check is made that it is a number.
        Me.txtIRDays.Text = CStr(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("WEEK", "WEEKBEGINDAY") & ""

        ' The week start is shown as stored, and "SUNDAY" is used when absent.
        If vntData_Fac_Format <> "" Then

            ' A stored "MONDAY" is shown as the combo text even if the list spells it differently.
            Me.cmbWeekBeginDay.Text = CStr(vntData_Fac_Format)

        Else
            Me.cmbWeekBeginDay.Text = "SUNDAY"

        End If

        ' The Catch only handles an exception raised by the read or the assignment. An absent
        ' FYBEGIN simply skips the If and leaves the designer date in place.
        Try
            vntData_Fac_Format = gf_GetSettings("DATE", "FYBEGIN") & ""
            If vntData_Fac_Format <> "" Then
                ' If the control's Text setter throws on the stored string, the Catch below puts
                ' in 1 January of the current year instead.
                Me.ssDateFYBegin.Text = CStr(vntData_Fac_Format)
            End If
        Catch ex As Exception
            ' This fallback is 1 January of the current year. "01/01/" reads the same whether the
            ' culture puts the day or the month first.
            Me.ssDateFYBegin.Text = "01/01/" & CStr(Now.Year)
        End Try

        ' FYEND follows the same rule: an absent key keeps the designer date, and only an
        ' exception reaches the fallback.
        Try
            vntData_Fac_Format = gf_GetSettings("DATE", "FYEND") & ""
            If vntData_Fac_Format <> "" Then
                ' If the Text setter throws on the stored string, the Catch computes the last day
                ' of the current year.
                Me.ssDateFYEnd.Text = CStr(vntData_Fac_Format)
            End If
        Catch ex As Exception
            ' This fallback is the last day of the current year: 1 January of year Y+1 minus one
            ' day gives 31 December of Y. The "01/01/" prefix parses the same under day-first and
            ' month-first cultures.
            Me.ssDateFYEnd.Text = DateAdd(DateInterval.Day, -1, CDate("01/01/" & CStr(Now.Year + 1))).ToShortDateString()
        End Try

        ' No "" is appended to this read; the concatenation happens on the next line instead.
        vntData_Fac_Format = gf_GetSettings("MISC", "BACKUPDIR_LOC")

        ' Appending "" keeps a Nothing from CStr out of the text box. An empty result is then
        ' replaced by gs_directory.
        Me.txtLocbackupdir.Text = CStr(vntData_Fac_Format) & ""

        ' The default is taken from gs_directory as it is now. If that is empty too, the box stays
        ' empty.
        If Me.txtLocbackupdir.Text = "" Then Me.txtLocbackupdir.Text = gs_directory

        vntData_Fac_Format = gf_GetSettings("MISC", "LOGDIR_LOCATION")

        ' The concatenation turns a Nothing read into "", so the test on the next line catches it.
        Me.txtLogLocation.Text = CStr(vntData_Fac_Format) & ""

        ' The log location defaults to the application's startup folder.
        If Me.txtLogLocation.Text = "" Then Me.txtLogLocation.Text = System.Windows.Forms.Application.StartupPath.ToString.Trim

        ' No Else branch: an absent AUTO_RUNS leaves the box's designer text.
        vntData_Fac_Format = gf_GetSettings("MISC", "AUTO_RUNS")
        If vntData_Fac_Format <> "" Then
            Me.txtAutoRuns.Text = CStr(vntData_Fac_Format) & ""
        End If


        vntData_Fac_Format = gf_GetSettings("MISC", "LOG_EVENTS")

        ' Trim treats Nothing as "", so a blank or whitespace-only value skips the assignment and
        ' leaves the designer state.
        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' Under Option Strict Off the integer is converted to a CheckState, where 0 is
            ' unchecked, 1 checked and 2 indeterminate. WinForms rejects any other value with
            ' InvalidEnumArgumentException.
            Me.chkLogEvents.CheckState = CInt(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("MISC", "AUTO_RUNS")
        If vntData_Fac_Format <> "" Then
            Me.txtAutoRuns.Text = CStr(vntData_Fac_Format) & ""
        End If

        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "TAX1HIDE")

        ' CBool accepts "True", "False" or a number, where 0 is False and anything else True;
        ' other text throws InvalidCastException. A blank value skips the assignment, and the same
        ' holds for each TAX*HIDE key below.
        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A stored "0" unchecks chkTETax1, "-1" checks it, and "maybe" throws.
            Me.chkTETax1.Checked = CBool(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "TAX2HIDE")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' The second timecard tax flag follows the same CBool rule.
            Me.chkTETax2.Checked = CBool(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("FRMTIMECARD", "TAX3HIDE")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' The third timecard tax flag follows the same CBool rule.
            Me.chkTETax3.Checked = CBool(vntData_Fac_Format)

        End If
        ' The expense-log TAX*HIDE keys live in FRMEXPLOG and drive the chkELTax boxes, by the
        ' same rule as the timecard ones.
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "TAX1HIDE")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A stored "True" checks chkELTax1.
            Me.chkELTax1.Checked = CBool(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "TAX2HIDE")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' The second expense-log tax flag follows the same rule.
            Me.chkELTax2.Checked = CBool(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("FRMEXPLOG", "TAX3HIDE")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' The third expense-log tax flag follows the same rule.
            Me.chkELTax3.Checked = CBool(vntData_Fac_Format)

        End If


        vntData_Fac_Format = gf_GetSettings("OTHER2", "HIDEDBLOC")

        ' HIDEDBLOC in OTHER2 uses the same CBool rule; blank leaves the designer state.
        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A stored "1" converts to True and checks the box.
            Me.ChkHideLocation.Checked = CBool(vntData_Fac_Format)
        End If

        ' From here to the end, every key is read with an empty section argument.
        vntData_Fac_Format = gf_GetSettings("", "AUTO_PROJECTID")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' The integer-to-CheckState conversion follows the same 0, 1, 2 rule as LOG_EVENTS.
            Me.chkAutoProjectID.CheckState = CInt(vntData_Fac_Format)

        End If

        vntData_Fac_Format = gf_GetSettings("", "LAST_PROJECTID")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' The box gets the stored ID only when it is non-blank, but the global below gets it
            ' either way.
            Me.txtLastProjectID.Text = CStr(vntData_Fac_Format)
        End If
        ' This assignment sits outside the If, so gs_LastProjectID is overwritten on every load
        ' with whatever was read, even an empty value.
        gs_LastProjectID = CStr(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("", "MEMO_FONT")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' FindStringExact returns -1 when the stored name is not in the list. Setting
            ' SelectedIndex to -1 clears the selection rather than falling back to Arial.
            Me.cmbFontList.SelectedIndex = cmbFontList.FindStringExact(CStr(vntData_Fac_Format))

        Else
            ' gs_MemoFont below still receives the raw stored value, which is empty in this
            ' branch, not "Arial".
            cmbFontList.Text = "Arial"
        End If
        gs_MemoFont = CStr(vntData_Fac_Format)

        vntData_Fac_Format = gf_GetSettings("", "MEMO_FONT_SIZE")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A stored size not in the list gives -1 and clears the selection.
            Me.cmbFontSize.SelectedIndex = cmbFontSize.FindStringExact(CStr(vntData_Fac_Format))
        Else

            ' Index 2 is the third entry. The list must hold at least three sizes, or the setter
            ' throws ArgumentOutOfRangeException.
            cmbFontSize.SelectedIndex = 2
        End If
        ' As with gs_MemoFont, this global gets the raw stored value, which is empty when the
        ' combo fell back to index 2.
        gs_MemoFontSize = CStr(vntData_Fac_Format)
        vntData_Fac_Format = gf_GetSettings("", "ALLOW_CHANGE_MEMO_FONT")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' ALLOW_CHANGE_MEMO_FONT, ALLOW_QB_DELETE and the SHOW_*_ON_INVOICES keys all convert
            ' an integer to a CheckState and follow the same 0, 1, 2 rule.
            Me.chkMemoFont.CheckState = CInt(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("", "ALLOW_QB_DELETE")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A stored "1" checks the box, "0" unchecks it and "2" makes it indeterminate.
            Me.chkQBDelete.CheckState = CInt(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("", "SHOW_PAYPAL_ON_INVOICES")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' The same 0, 1, 2 mapping applies.
            Me.chkShowPayPalOnInvoices.CheckState = CInt(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("", "PAYPAL_WEBSITE_LINK")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A non-blank stored link replaces the box text. A blank one leaves the designer text,
            ' which the global below then copies.
            Me.txtPayPalWebLink.Text = CStr(vntData_Fac_Format)

        End If
        ' This global is taken from the text box, so when nothing is stored it gets the box's
        ' designer text. gs_PayPalAccountEmail below works the same way.
        gs_PayPalWebLink = Me.txtPayPalWebLink.Text
        vntData_Fac_Format = gf_GetSettings("", "PAYPAL_ACCOUNT_EMAIL")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A non-blank stored address replaces the box text; a blank one leaves the designer
            ' text.
            Me.txtPayPalAccountEmail.Text = CStr(vntData_Fac_Format)

        End If
        gs_PayPalAccountEmail = Me.txtPayPalAccountEmail.Text
        vntData_Fac_Format = gf_GetSettings("", "PAYPAL_CURRENCY_TYPE")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' The Object is passed to Value unchanged, so the combo receives the stored value as
            ' read.
            Me.cmbPayPalCurrency.Value = vntData_Fac_Format

        End If
        ' This global is read back from the combo's Value, so it reflects what the combo holds
        ' after the assignment rather than the raw stored text.
        gs_PayPalCurrencyType = CStr(Me.cmbPayPalCurrency.Value)
        vntData_Fac_Format = gf_GetSettings("", "SHOW_CC_ON_INVOICES")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' The same 0, 1, 2 CheckState mapping applies.
            Me.chkShowCCOnInvoices.CheckState = CInt(vntData_Fac_Format)

        End If
        vntData_Fac_Format = gf_GetSettings("", "CC_WEBSITE_LINK")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A non-blank stored link replaces the box text.
            Me.txtCCWebLink.Text = CStr(vntData_Fac_Format)

        End If
        ' The CC globals are taken from the raw stored value, not from the text boxes, so they are
        ' empty when nothing is stored even if a box shows designer text.
        gs_CCWebLink = CStr(vntData_Fac_Format)
        vntData_Fac_Format = gf_GetSettings("", "CC_ACCOUNT_EMAIL")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A non-blank stored address replaces the box text, but gs_CCAccountEmail on the next
            ' line copies the raw value either way.
            Me.txtCCAccountEmail.Text = CStr(vntData_Fac_Format)

        End If
        gs_CCAccountEmail = CStr(vntData_Fac_Format)
        vntData_Fac_Format = gf_GetSettings("", "CC_ACCOUNT_ID")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A non-blank stored ID replaces the box text; the global below copies the raw value.
            Me.txtCCAccountID.Text = CStr(vntData_Fac_Format)

        End If
        gs_CCAccountID = CStr(vntData_Fac_Format)
        vntData_Fac_Format = gf_GetSettings("", "CC_CURRENCY_TYPE")

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' The Object is passed to Value as read, but gs_CCCurrencyType below copies the raw
            ' value rather than reading the combo back as the PayPal currency does.
            Me.cmbCCCurrency.Value = vntData_Fac_Format

        End If
        gs_CCCurrencyType = CStr(vntData_Fac_Format)
        ' DoDecrypt runs before the blank test, so the test applies to its output. The text box
        ' and gs_CCAccountPWD both receive the decrypted text.
        vntData_Fac_Format = DoDecrypt(gf_GetSettings("", "CC_ACCOUNT_PWD"))

        If Trim(CStr(vntData_Fac_Format)) <> "" Then

            ' A blank decrypted value leaves the box's existing text.
            Me.txtCCAccountPwd.Text = CStr(vntData_Fac_Format)

        End If
        ' This global is set even when the text box was left unchanged.
        gs_CCAccountPWD = CStr(vntData_Fac_Format)

    End Sub
#End Region

End Class
