Partial Public Class frmPrefrences
    Inherits System.Windows.Forms.Form

#Region "Fill Controls in the Forms"
    ''' <summary>
    ''' Copies every screen's saved grid look into this form's fields: odd and even row colours, the
    ''' font name, size and FST values, and the row height, plus a "_C" compact set where one
    ''' exists. It then fills the general option controls. Any value that is missing or empty falls
    ''' back to a fixed default, so a fresh profile still gets a complete set. Each screen block
    ''' writes only its own fields and reloads ll_Color before use, so the blocks do not depend on
    ''' each other's order. The usage tracking block at the end also changes global state.
    ''' </summary>
    Private Sub fp_FillDisplayVars()
        ' Declared Object so one variable can carry registry text into run-time conversions: to
        ' Integer for FromOle, to Double for row heights and to CheckState for check boxes. Near
        ' the end it also holds Boolean or numeric defaults. Every block overwrites it before use,
        ' so no value carries over from one block to the next.
        Dim ll_Color As Object = ""
        ' Used only for the foreground reads. Like ll_Color, it is overwritten before each use.
        Dim ll_ForeColor As Object
        ' These three hold the text defaults for the font name, size and FST fields.
        Dim ls_FontName As String
        ' The size default is kept as text so it can go straight into every FSZ and FSZ_C field,
        ' which take stored text unchanged. Its numeric twin for row heights is ll_FontSize below.
        Dim ls_FontSize As String
        ' ls_Font2 is the only fallback for every FST and FST_C field in all screen blocks. It
        ' names a different face from the FN fallback, so a fresh profile ends up with two font
        ' names per screen.
        Dim ls_Font2 As String
        ' The numeric 8 is the default for every ROWHEIGHT field, so a row height defaults to the
        ' same number as the font size.
        Dim ll_FontSize As Double

        ' lo_Color is the even-row background default and lo_PaneColor is the odd-row one.
        Dim lo_Color As Drawing.Color
        ' lo_PaneColor feeds every CBODD and CBODD_C fallback below, and lo_Color feeds every
        ' CBEVEN and CBEVEN_C fallback. Both are set once by the theme test and are not changed
        ' afterwards.
        Dim lo_PaneColor As Drawing.Color
        ' Fallback for every CFODD and CFODD_C field in the method.
        Dim lo_ForeColor As Drawing.Color
        ' Fallback for every CFEVEN and CFEVEN_C field in the method.
        Dim lo_EvenForeColor As Drawing.Color

        ' The theme affects only the two background defaults. GOLDEN pairs Beige odd rows with
        ' Transparent even rows; any other theme pairs GhostWhite with White. g_CurrentTheme is
        ' read once here, so every screen below gets the same pair.
        If g_CurrentTheme = BillQuickTheme.GOLDEN Then
            ' Beige is RGB 245, 245, 220. As an OLE number it would be 14480885 (&HDCF5F5), with
            ' blue in the high byte and red in the low byte.
            lo_PaneColor = Drawing.Color.Beige
            ' Transparent has alpha 0. A stored RGB number decodes with alpha 255, so under GOLDEN
            ' a transparent even row can come only from this fallback and never from a stored
            ' value.
            lo_Color = Drawing.Color.Transparent
        Else
            ' GhostWhite is RGB 248, 248, 255, which is 16775416 (&HFFF8F8) as an OLE number.
            lo_PaneColor = Drawing.Color.GhostWhite
            ' White is RGB 255, 255, 255, or 16777215 as an OLE number. On a fresh profile with
            ' any theme other than GOLDEN, even rows are therefore plain white against faintly
            ' blue-tinted odd rows.
            lo_Color = Drawing.Color.White
        End If
        ' Odd and even text each have their own default variable, and both are black.
        lo_ForeColor = Drawing.Color.Black
        ' Neither text default depends on the theme, so a GOLDEN profile also gets black text on
        ' both kinds of row.
        lo_EvenForeColor = Drawing.Color.Black

        ' This one literal is the FN and FN_C fallback for every screen block, so changing it
        ' changes the default grid font of every screen at once.
        ls_FontName = "Microsoft Sans Serif" ' just define some font names to be safe
        ' The size default is the text "8", because the size fields are filled as text.
        ls_FontSize = CStr(8)
        ' FST fields fall back to this value, not to ls_FontName.
        ls_Font2 = "Verdana"
        ' Numeric, so it goes straight into the fdbl_ROWHEIGHT fields without the text-to-Double
        ' conversion that stored values go through.
        ll_FontSize = 8

        'Registry settings for vendors

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMVENDOR", "CBODD")
        ' An empty value means nothing is stored for the key, and the default is used instead.
        ' Only empty text counts: a stored "0" is a real colour (black) and is kept.
        If (ll_Color <> "") Then
            ' FromOle reads the number as &H00BBGGRR, so 255 gives red and 65280 gives green.
            ' ll_Color is converted to Integer at run time, so text that is not a number raises an
            ' error here instead of falling back to the default.
            fs_CBODDVendor = ColorTranslator.FromOle(ll_Color)
        Else
            ' Odd rows default to the theme's pane colour and even rows to lo_Color, which gives
            ' alternating shading on a fresh profile.
            fs_CBODDVendor = lo_PaneColor
        End If

        ' This read passes "FRMVendor", while the odd-row background read above passes
        ' "FRMVENDOR". Each section string is handed to gf_GetRegistryPrefs exactly as written,
        ' and the rest of the vendor block uses "FRMVendor".
        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "CFODD")
        ' Only the empty test chooses the branch. Stored text made only of spaces is not empty, so
        ' it goes on to the Integer conversion, which cannot read it.
        If (ll_ForeColor <> "") Then
            ' Foreground values use the same OLE number layout as the backgrounds: 0 is black and
            ' 255 is red.
            fs_CFODDVendor = ColorTranslator.FromOle(ll_ForeColor)
        Else
            ' With nothing stored, odd-row text stays black. If the odd-row background above was
            ' stored as "0", which is black, the vendor rows then show black text on black.
            fs_CFODDVendor = lo_ForeColor
        End If

        ' The even-row background falls back to lo_Color, so its default is White or Transparent
        ' depending on the theme test at the top.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "CBEVEN")
        If (ll_Color <> "") Then
            ' A stored "8421504" (&H808080) decodes to mid grey, RGB 128, 128, 128.
            fs_CBEVENVendor = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENVendor = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "CFEVEN")
        If (ll_ForeColor <> "") Then
            ' The text must fit an Integer. "4294967295" is too large for the conversion and
            ' raises an overflow error instead of falling back to black.
            fs_CFEVENVendor = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENVendor = lo_EvenForeColor
        End If

        ' The font name, size and FST values are kept as text with no conversion, so whatever is
        ' stored is passed on as it is.
        fs_FNVendor = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "FN")
        ' The vendor FN field is assigned first and tested afterwards. It briefly holds the empty
        ' result, but nothing reads it before the default replaces it.
        If fs_FNVendor = "" Then
            ' Only an exactly empty result is replaced. A stored name made of spaces is kept and
            ' passed on as the font name.
            fs_FNVendor = ls_FontName
        End If
        ' The size stays text here and is not checked as a number at this point.
        fs_FSZVendor = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "FSZ")
        ' A stored size such as "10.5", or even "ten", is kept as that exact text. Nothing in this
        ' method rounds it or checks that it is a number.
        If fs_FSZVendor = "" Then
            fs_FSZVendor = ls_FontSize
        End If
        fs_FSTVendor = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "FST")
        ' An empty FST gets "Verdana" even when the FN field above came from a stored value, so
        ' the two fields are defaulted independently of each other.
        If fs_FSTVendor = "" Then
            fs_FSTVendor = ls_Font2
        End If

        ' The row height reuses ll_Color. The text is converted to Double at run time with the
        ' current culture's number format, so "22" gives 22. Text that does not read as a number
        ' raises an error.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "ROWHEIGHT")
        ' A stored "0" is not empty, so it passes this test and gives a row height of 0. Only
        ' empty text brings in the default of 8, and negative numbers are not refused here either.
        If (ll_Color <> "") Then
            ' A stored "22" becomes 22, and "22.5" becomes 22.5 under a culture that uses a point
            ' as its decimal separator.
            fdbl_ROWHEIGHTVendor = ll_Color
        Else
            ' The default height is 8, the same number as the default font size.
            fdbl_ROWHEIGHTVendor = ll_FontSize
        End If

        'Registry settings for vendors (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMVENDOR", "CBODD_C")
        ' The compact layout reads the same keys with "_C" appended and fills separate _C fields.
        ' Its fallbacks are the fixed defaults, not the normal layout's stored values, so a
        ' profile with only normal settings still shows default compact rows.
        If (ll_Color <> "") Then
            ' A stored "65535" (&H00FFFF) decodes to yellow, red 255 and green 255, for compact
            ' odd rows.
            fs_CBODDVendor_C = ColorTranslator.FromOle(ll_Color)
        Else
            ' On a fresh profile this is the same theme colour as the normal odd rows, so the two
            ' layouts start out matching.
            fs_CBODDVendor_C = lo_PaneColor
        End If

        ' The compact foreground reads pass "FRMVendor", the same spelling as the normal
        ' foreground reads, while the compact odd-row background read above passes "FRMVENDOR".
        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "CFODD_C")
        If (ll_ForeColor <> "") Then
            fs_CFODDVendor_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDVendor_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "CBEVEN_C")
        If (ll_Color <> "") Then
            ' A stored "16777215" (&HFFFFFF) decodes to white for compact even rows, which matches
            ' the default lo_Color only under a theme other than GOLDEN.
            fs_CBEVENVendor_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENVendor_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "CFEVEN_C")
        If (ll_ForeColor <> "") Then
            fs_CFEVENVendor_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENVendor_C = lo_EvenForeColor
        End If

        ' An empty "FN_C" gives "Microsoft Sans Serif" even when the normal "FN" key holds another
        ' name. The compact font never inherits from the normal one.
        fs_FNVendor_C = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "FN_C")
        If fs_FNVendor_C = "" Then
            fs_FNVendor_C = ls_FontName
        End If
        ' The compact size is independent as well: a normal size of "12" with no "FSZ_C" stored
        ' still leaves this field at "8".
        fs_FSZVendor_C = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "FSZ_C")
        If fs_FSZVendor_C = "" Then
            fs_FSZVendor_C = ls_FontSize
        End If
        fs_FSTVendor_C = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "FST_C")
        If fs_FSTVendor_C = "" Then
            fs_FSTVendor_C = ls_Font2
        End If

        ' The compact row height also defaults to 8 through ll_FontSize, so on a fresh profile the
        ' compact and normal layouts share one height.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMVendor", "ROWHEIGHT_C")
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTVendor_C = ll_Color
        Else
            fdbl_ROWHEIGHTVendor_C = ll_FontSize
        End If

        'Registry settings for the timer

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "CBODD")
        ' The timer uses the mixed-case "frmTimer" section. As with vendors, these reads are
        ' tested without being joined with "".
        If (ll_Color <> "") Then
            ' A stored "16711680" (&HFF0000) decodes to blue, because the high byte of an OLE
            ' number holds blue.
            fs_CBODDTimer = ColorTranslator.FromOle(ll_Color)
        Else
            ' The timer's odd-row default is the same theme colour as every other screen's.
            ' Nothing in this method gives one screen a default of its own.
            fs_CBODDTimer = lo_PaneColor
        End If

        ' "frmTimer" is also the section passed to gf_GetRegSetting for LAUNCHTIMERCONTROL and
        ' AUTOSTARTTIMER near the end of the method.
        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "CFODD")
        If (ll_ForeColor <> "") Then
            fs_CFODDTimer = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDTimer = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "CBEVEN")
        If (ll_Color <> "") Then
            ' A stored "16776960" (&HFFFF00) decodes to cyan: green 255 and blue 255, with no red.
            fs_CBEVENTimer = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENTimer = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "CFEVEN")
        If (ll_ForeColor <> "") Then
            ' Decimal text is rounded to an Integer before FromOle, so "255.6" becomes 256
            ' (&H100). That decodes to RGB 0, 1, 0 rather than to red.
            fs_CFEVENTimer = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENTimer = lo_EvenForeColor
        End If

        ' Only the exact empty string triggers the default. This assign-then-test form treats an
        ' empty result the same way as the If/Else form used from the activity block onward.
        fs_FNTimer = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "FN")
        If fs_FNTimer = "" Then
            fs_FNTimer = ls_FontName
        End If
        fs_FSZTimer = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "FSZ")
        If fs_FSZTimer = "" Then
            fs_FSZTimer = ls_FontSize
        End If
        fs_FSTTimer = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "FST")
        If fs_FSTTimer = "" Then
            fs_FSTTimer = ls_Font2
        End If

        ' The timer row height is filled from its own key only. A stored FSZ of "12" does not
        ' raise the default height above 8.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "ROWHEIGHT")
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTTimer = ll_Color
        Else
            fdbl_ROWHEIGHTTimer = ll_FontSize
        End If

        'Registry settings for the timer (compact)
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "CBODD_C")
        ' Like every timer read, this one is not joined with "". The empty test therefore compares
        ' whatever object gf_GetRegistryPrefs returned with "" by late binding.
        If (ll_Color <> "") Then
            ' Hexadecimal text in VB form is accepted by the run-time Integer conversion. A stored
            ' "&HFF" gives 255, which decodes to red.
            fs_CBODDTimer_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDTimer_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "CFODD_C")
        If (ll_ForeColor <> "") Then
            fs_CFODDTimer_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDTimer_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "CBEVEN_C")
        If (ll_Color <> "") Then
            ' A stored "12632256" (&HC0C0C0) decodes to silver, RGB 192, 192, 192.
            fs_CBEVENTimer_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENTimer_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "CFEVEN_C")
        If (ll_ForeColor <> "") Then
            fs_CFEVENTimer_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENTimer_C = lo_EvenForeColor
        End If

        ' The compact timer font name is tested apart from the normal one above, so either may be
        ' stored without the other.
        fs_FNTimer_C = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "FN_C")
        If fs_FNTimer_C = "" Then
            fs_FNTimer_C = ls_FontName
        End If
        ' Each compact field is filled only from its own "_C" key. A stored normal "FSZ" never
        ' turns up here.
        fs_FSZTimer_C = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "FSZ_C")
        If fs_FSZTimer_C = "" Then
            fs_FSZTimer_C = ls_FontSize
        End If
        fs_FSTTimer_C = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "FST_C")
        If fs_FSTTimer_C = "" Then
            fs_FSTTimer_C = ls_Font2
        End If

        ' Same rule as the normal timer height: any non-empty text, "0" included, is converted and
        ' used.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmTimer", "ROWHEIGHT_C")
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTTimer_C = ll_Color
        Else
            fdbl_ROWHEIGHTTimer_C = ll_FontSize
        End If

        'Registry settings for project control

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "CBODD")
        ' Project control has both a normal and a compact set; its fields end in "Pctrl".
        If (ll_Color <> "") Then
            ' A stored "255" decodes to red, RGB 255, 0, 0, for the odd rows of this screen.
            fs_CBODDPctrl = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDPctrl = lo_PaneColor
        End If

        ' The section names in this block are all upper case, unlike "frmTimer" above. Each call
        ' passes its own literal.
        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "CFODD")
        If (ll_ForeColor <> "") Then
            ' FromOle reads a number whose top byte is &H80 as a system colour index rather than
            ' as RGB, so such a stored value follows the Windows colour scheme.
            fs_CFODDPctrl = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDPctrl = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "CBEVEN")
        If (ll_Color <> "") Then
            ' A stored "32768" (&H008000) decodes to green 128, a dark green.
            fs_CBEVENPctrl = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENPctrl = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "CFEVEN")
        If (ll_ForeColor <> "") Then
            fs_CFEVENPctrl = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENPctrl = lo_EvenForeColor
        End If

        ' A stored "Arial" is copied unchanged. The name is not checked against the installed
        ' fonts at this point.
        fs_FNPctrl = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "FN")
        If fs_FNPctrl = "" Then
            fs_FNPctrl = ls_FontName
        End If
        fs_FSZPctrl = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "FSZ")
        If fs_FSZPctrl = "" Then
            fs_FSZPctrl = ls_FontSize
        End If
        fs_FSTPctrl = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "FST")
        If fs_FSTPctrl = "" Then
            fs_FSTPctrl = ls_Font2
        End If

        ' A stored "18" gives 18. Any fraction is kept, so "18.75" gives 18.75 under a culture
        ' that uses a point as its decimal separator.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "ROWHEIGHT")
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTPctrl = ll_Color
        Else
            fdbl_ROWHEIGHTPctrl = ll_FontSize
        End If

        'Registry settings for project control (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "CBODD_C")
        ' The compact set reads the same section with "_C" keys and fills only the Pctrl_C fields,
        ' so it never overwrites the normal set that was just filled.
        If (ll_Color <> "") Then
            ' A stored "128" decodes to RGB 128, 0, 0, a dark red.
            fs_CBODDPctrl_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDPctrl_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "CFODD_C")
        If (ll_ForeColor <> "") Then
            fs_CFODDPctrl_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDPctrl_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "CBEVEN_C")
        If (ll_Color <> "") Then
            ' A stored "14474460" (&HDCDCDC) decodes to RGB 220, 220, 220, a light grey.
            fs_CBEVENPctrl_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENPctrl_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "CFEVEN_C")
        If (ll_ForeColor <> "") Then
            fs_CFEVENPctrl_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENPctrl_C = lo_EvenForeColor
        End If

        fs_FNPctrl_C = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "FN_C")
        If fs_FNPctrl_C = "" Then
            fs_FNPctrl_C = ls_FontName
        End If
        ' A compact size of "7" stays the text "7". The compact row height below comes from its
        ' own key and is not derived from this value.
        fs_FSZPctrl_C = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "FSZ_C")
        If fs_FSZPctrl_C = "" Then
            fs_FSZPctrl_C = ls_FontSize
        End If
        fs_FSTPctrl_C = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "FST_C")
        If fs_FSTPctrl_C = "" Then
            fs_FSTPctrl_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECTCTRL", "ROWHEIGHT_C")
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTPctrl_C = ll_Color
        Else
            fdbl_ROWHEIGHTPctrl_C = ll_FontSize
        End If

        'Registry settings for the calendar view

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "CBODD")
        ' The calendar view has both sets, and the same section also holds TOP_PROJECTS, read near
        ' the end.
        If (ll_Color <> "") Then
            ' A stored "16711935" (&HFF00FF) decodes to magenta, red 255 and blue 255.
            fs_CBODDCalView = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDCalView = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "CFODD")
        If (ll_ForeColor <> "") Then
            fs_CFODDCalView = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDCalView = lo_ForeColor
        End If

        ' An even-row background stored as "0" gives black rows. If no CFEVEN is stored, the text
        ' on those rows is black too.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "CBEVEN")
        If (ll_Color <> "") Then
            fs_CBEVENCalView = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENCalView = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "CFEVEN")
        If (ll_ForeColor <> "") Then
            ' Text such as "red" is not a number, so the conversion raises an error instead of
            ' falling back. Only empty text takes the default path.
            fs_CFEVENCalView = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENCalView = lo_EvenForeColor
        End If

        fs_FNCalView = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "FN")
        If fs_FNCalView = "" Then
            fs_FNCalView = ls_FontName
        End If
        fs_FSZCalView = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "FSZ")
        If fs_FSZCalView = "" Then
            fs_FSZCalView = ls_FontSize
        End If
        fs_FSTCalView = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "FST")
        If fs_FSTCalView = "" Then
            fs_FSTCalView = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "ROWHEIGHT")
        ' A stored "20" gives calendar view rows a height of 20. Nothing here ties it to the FSZ
        ' value just read.
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTCalView = ll_Color
        Else
            fdbl_ROWHEIGHTCalView = ll_FontSize
        End If

        'Registry settings for the calendar view (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "CBODD_C")
        ' A stored "8388608" (&H800000) decodes to RGB 0, 0, 128, a dark blue.
        If (ll_Color <> "") Then
            fs_CBODDCalView_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDCalView_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "CFODD_C")
        If (ll_ForeColor <> "") Then
            fs_CFODDCalView_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDCalView_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "CBEVEN_C")
        If (ll_Color <> "") Then
            ' A stored "15790320" (&HF0F0F0) decodes to RGB 240, 240, 240.
            fs_CBEVENCalView_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENCalView_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "CFEVEN_C")
        If (ll_ForeColor <> "") Then
            fs_CFEVENCalView_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENCalView_C = lo_EvenForeColor
        End If

        ' The compact calendar view font name defaults on its own and does not reuse the normal
        ' calendar view font filled above.
        fs_FNCalView_C = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "FN_C")
        If fs_FNCalView_C = "" Then
            fs_FNCalView_C = ls_FontName
        End If
        fs_FSZCalView_C = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "FSZ_C")
        If fs_FSZCalView_C = "" Then
            fs_FSZCalView_C = ls_FontSize
        End If
        fs_FSTCalView_C = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "FST_C")
        If fs_FSTCalView_C = "" Then
            fs_FSTCalView_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "ROWHEIGHT_C")
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTCalView_C = ll_Color
        Else
            fdbl_ROWHEIGHTCalView_C = ll_FontSize
        End If

        'Registry settings for activities

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMACTIVITY", "CBODD") & ""
        ' From here through the time card, each read is joined with "". A Nothing result is
        ' therefore turned into "" and takes the default path like an empty one. The activity
        ' screen has only the normal set; no compact fields are filled for it.
        If (ll_Color <> "") Then
            ' After the join with "", ll_Color holds a String, so the empty test here is a plain
            ' string comparison.
            fs_CBODDactivity = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDactivity = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMACTIVITY", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            ' Foreground text goes through the same Integer conversion as the backgrounds.
            ' "2147483647" converts, but "2147483648" is one too large and overflows.
            fs_CFODDactivity = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDactivity = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMACTIVITY", "CBEVEN") & ""
        If (ll_Color <> "") Then
            ' A stored "65280" (&H00FF00) decodes to green 255 for this screen's even rows.
            fs_CBEVENactivity = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENactivity = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMACTIVITY", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENactivity = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENactivity = lo_EvenForeColor
        End If

        ' From here on, font fields go through ll_Color and an If/Else instead of being assigned
        ' first and then tested. For text results, both forms give the same value.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMACTIVITY", "FN") & ""
        ' The tested text itself is stored in the field, so a stored "Tahoma" reaches
        ' fs_FNactivity unchanged.
        If (ll_Color <> "") Then
            fs_FNactivity = ll_Color
        Else
            fs_FNactivity = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMACTIVITY", "FSZ") & ""
        ' A size stored as " 9", with a leading space, is not empty, so it is kept as " 9", space
        ' included.
        If (ll_Color <> "") Then
            fs_FSZactivity = ll_Color
        Else
            fs_FSZactivity = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMACTIVITY", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTactivity = ll_Color
        Else
            fs_FSTactivity = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMACTIVITY", "ROWHEIGHT") & ""
        ' The row height text goes through the same run-time Double conversion as in the earlier
        ' blocks. The join with "" does not change the number it produces.
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTactivity = ll_Color
        Else
            fdbl_ROWHEIGHTactivity = ll_FontSize
        End If

        'Registry settings for billing review

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "CBODD") & ""
        ' From "FRMBILLREV" onward, the normal and compact sets are both read again, as in the
        ' blocks before the activity screen.
        If (ll_Color <> "") Then
            ' A stored "14480885" decodes to Beige, the GOLDEN odd-row default. A stored colour
            ' keeps its value under either theme, because only the fallbacks depend on
            ' g_CurrentTheme.
            fs_CBODDbillrev = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDbillrev = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDbillrev = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDbillrev = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "CBEVEN") & ""
        If (ll_Color <> "") Then
            ' A stored "16775416" decodes to GhostWhite, the odd-row default of themes other than
            ' GOLDEN, applied here to even rows.
            fs_CBEVENbillrev = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENbillrev = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENbillrev = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENbillrev = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "FN") & ""
        If (ll_Color <> "") Then
            ' Empty-name fallback for this section only. Every later FN read repeats the same test
            ' against its own key.
            fs_FNbillrev = ll_Color
        Else
            fs_FNbillrev = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZbillrev = ll_Color
        Else
            fs_FSZbillrev = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTbillrev = ll_Color
        Else
            fs_FSTbillrev = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' A stored "24" gives the rows of this screen a height of 24.
            fdbl_ROWHEIGHTbillrev = ll_Color
        Else
            fdbl_ROWHEIGHTbillrev = ll_FontSize
        End If

        'Registry settings for billing review (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' Once filled, a field gives no sign of whether its colour came from a stored value or
            ' from a fallback. A stored Beige and a defaulted Beige are the same Color.
            fs_CBODDbillrev_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDbillrev_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDbillrev_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDbillrev_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            ' A stored "4210752" (&H404040) decodes to dark grey, RGB 64, 64, 64, for compact even
            ' rows.
            fs_CBEVENbillrev_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENbillrev_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENbillrev_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENbillrev_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNbillrev_C = ll_Color
        Else
            fs_FNbillrev_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZbillrev_C = ll_Color
        Else
            fs_FSZbillrev_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTbillrev_C = ll_Color
        Else
            fs_FSTbillrev_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            ' The compact height here is set apart from fdbl_ROWHEIGHTbillrev, so the two layouts
            ' may have different row heights.
            fdbl_ROWHEIGHTbillrev_C = ll_Color
        Else
            fdbl_ROWHEIGHTbillrev_C = ll_FontSize
        End If

        'Registry settings for billing schedules

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "CBODD") & ""
        ' Every read in this block uses the "FRMBILLSCHED" section, and the fields it fills end in
        ' "billsched" or "billsched_C".
        If (ll_Color <> "") Then
            ' A stored "0" decodes to black, since 0 carries no red, green or blue.
            fs_CBODDbillsched = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDbillsched = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDbillsched = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDbillsched = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENbillsched = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENbillsched = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENbillsched = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENbillsched = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNbillsched = ll_Color
        Else
            fs_FNbillsched = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "FSZ") & ""
        ' A size of "8" stored on purpose and an empty value both give the text "8", so the field
        ' cannot show whether a size was ever saved.
        If (ll_Color <> "") Then
            fs_FSZbillsched = ll_Color
        Else
            fs_FSZbillsched = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTbillsched = ll_Color
        Else
            fs_FSTbillsched = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTbillsched = ll_Color
        Else
            fdbl_ROWHEIGHTbillsched = ll_FontSize
        End If

        'Registry settings for billing schedules (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' A stored "8421376" (&H808000) decodes to teal, RGB 0, 128, 128.
            fs_CBODDbillsched_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDbillsched_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDbillsched_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDbillsched_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENbillsched_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENbillsched_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENbillsched_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENbillsched_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNbillsched_C = ll_Color
        Else
            fs_FNbillsched_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZbillsched_C = ll_Color
        Else
            fs_FSZbillsched_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTbillsched_C = ll_Color
        Else
            fs_FSTbillsched_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLSCHED", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            ' A stored "16" gives compact rows a height of 16, independent of the normal height
            ' read above.
            fdbl_ROWHEIGHTbillsched_C = ll_Color
        Else
            fdbl_ROWHEIGHTbillsched_C = ll_FontSize
        End If

        'Registry settings for budgets

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "CBODD") & ""
        ' The budget section string is "FRMBUDG", while the fields it fills end in "budget".
        If (ll_Color <> "") Then
            ' A stored "33023" (&H0080FF) decodes to RGB 255, 128, 0, an orange.
            fs_CBODDbudget = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDbudget = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDbudget = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDbudget = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENbudget = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENbudget = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENbudget = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENbudget = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNbudget = ll_Color
        Else
            fs_FNbudget = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZbudget = ll_Color
        Else
            fs_FSZbudget = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTbudget = ll_Color
        Else
            fs_FSTbudget = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' The budget row height defaults to 8 like every other screen, through the shared
            ' ll_FontSize.
            fdbl_ROWHEIGHTbudget = ll_Color
        Else
            fdbl_ROWHEIGHTbudget = ll_FontSize
        End If

        'Registry settings for budgets (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' Text such as "#FF0000" is not a number that the run-time conversion accepts, so it
            ' raises an error. Colours are read only from decimal or "&H" number text.
            fs_CBODDbudget_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDbudget_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDbudget_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDbudget_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENbudget_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENbudget_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENbudget_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENbudget_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "FN_C") & ""
        If (ll_Color <> "") Then
            ' As in the normal budget set, the tested text itself becomes the field value. Nothing
            ' trims or changes case.
            fs_FNbudget_C = ll_Color
        Else
            fs_FNbudget_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZbudget_C = ll_Color
        Else
            fs_FSZbudget_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTbudget_C = ll_Color
        Else
            fs_FSTbudget_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBUDG", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            ' The compact budget height is converted from its own "ROWHEIGHT_C" text and keeps any
            ' fraction.
            fdbl_ROWHEIGHTbudget_C = ll_Color
        Else
            fdbl_ROWHEIGHTbudget_C = ll_FontSize
        End If

        'Registry settings for estimates

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "CBODD") & ""
        ' The estimate section is passed in mixed case, "frmEstimate", as the timer section was.
        ' The strings are used exactly as written.
        If (ll_Color <> "") Then
            ' A stored "1000" becomes &H3E8. Only the low byte holds red, so it decodes to red 232
            ' and green 3.
            fs_CBODDEstimate = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDEstimate = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            ' Nothing here compares text with background. A stored foreground equal to the stored
            ' background gives text the same colour as its row.
            fs_CFODDEstimate = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDEstimate = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENEstimate = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENEstimate = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENEstimate = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENEstimate = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "FN") & ""
        If (ll_Color <> "") Then
            ' An empty estimate FN gives "Microsoft Sans Serif". No other screen's font is
            ' consulted.
            fs_FNEstimate = ll_Color
        Else
            fs_FNEstimate = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZEstimate = ll_Color
        Else
            fs_FSZEstimate = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTEstimate = ll_Color
        Else
            fs_FSTEstimate = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' A stored "30" gives estimate rows a height of 30.
            fdbl_ROWHEIGHTEstimate = ll_Color
        Else
            fdbl_ROWHEIGHTEstimate = ll_FontSize
        End If

        'Registry settings for estimates (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "CBODD_C") & ""
        ' The compact estimate set repeats the eight reads with "_C" keys and writes only the _C
        ' fields.
        If (ll_Color <> "") Then
            ' A stored "4210752" (&H404040) decodes to dark grey, RGB 64, 64, 64, for compact odd
            ' rows.
            fs_CBODDEstimate_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDEstimate_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDEstimate_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDEstimate_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENEstimate_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENEstimate_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENEstimate_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENEstimate_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNEstimate_C = ll_Color
        Else
            fs_FNEstimate_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "FSZ_C") & ""
        If (ll_Color <> "") Then
            ' The compact size text is kept as stored, so "9" and "09" stay different strings in
            ' the field.
            fs_FSZEstimate_C = ll_Color
        Else
            fs_FSZEstimate_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTEstimate_C = ll_Color
        Else
            fs_FSTEstimate_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmEstimate", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTEstimate_C = ll_Color
        Else
            fdbl_ROWHEIGHTEstimate_C = ll_FontSize
        End If

        'Registry settings for clients

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "CBODD") & ""
        ' The client section string is "FRMCLIENT", and the fields it fills end in "client" or
        ' "client_C".
        If (ll_Color <> "") Then
            ' A stored "16744448" (&HFF8000) decodes to RGB 0, 128, 255, a light blue.
            fs_CBODDclient = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDclient = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDclient = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDclient = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENclient = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENclient = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENclient = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENclient = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "FN") & ""
        If (ll_Color <> "") Then
            ' A stored name is passed on without any check that a font of that name exists.
            fs_FNclient = ll_Color
        Else
            fs_FNclient = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZclient = ll_Color
        Else
            fs_FSZclient = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTclient = ll_Color
        Else
            fs_FSTclient = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' A stored "19.5" gives 19.5 under a culture that uses a point as its decimal
            ' separator. Nothing rounds the row height to whole numbers.
            fdbl_ROWHEIGHTclient = ll_Color
        Else
            fdbl_ROWHEIGHTclient = ll_FontSize
        End If

        'Registry settings for clients (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "CBODD_C") & ""
        ' The compact client reads use the same section with "_C" keys. The normal and compact
        ' values stay apart even when only one of them is stored.
        If (ll_Color <> "") Then
            ' A stored "-2147483643" has &H80 as its top byte, so FromOle treats it as a system
            ' colour index rather than as RGB.
            fs_CBODDclient_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDclient_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDclient_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDclient_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENclient_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENclient_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENclient_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENclient_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNclient_C = ll_Color
        Else
            fs_FNclient_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZclient_C = ll_Color
        Else
            fs_FSZclient_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTclient_C = ll_Color
        Else
            fs_FSTclient_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLIENT", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            ' Only this compact key sets the compact client height. The normal height above never
            ' flows into it.
            fdbl_ROWHEIGHTclient_C = ll_Color
        Else
            fdbl_ROWHEIGHTclient_C = ll_FontSize
        End If

        'Registry settings for client contacts

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLICON", "CBODD") & ""
        ' Client contacts have only the normal set.
        If (ll_Color <> "") Then
            ' A stored "8388736" (&H800080) decodes to RGB 128, 0, 128, a purple.
            fs_CBODDclientcontact = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDclientcontact = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLICON", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDclientcontact = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDclientcontact = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLICON", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENclientcontact = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENclientcontact = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLICON", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENclientcontact = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENclientcontact = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLICON", "FN") & ""
        If (ll_Color <> "") Then
            ' The client contact font name is taken as stored. There is no compact counterpart to
            ' fill.
            fs_FNclientcontact = ll_Color
        Else
            fs_FNclientcontact = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLICON", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZclientcontact = ll_Color
        Else
            fs_FSZclientcontact = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLICON", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTclientcontact = ll_Color
        Else
            fs_FSTclientcontact = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCLICON", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' This is the only row height filled for the client contact screen.
            fdbl_ROWHEIGHTclientcontact = ll_Color
        Else
            fdbl_ROWHEIGHTclientcontact = ll_FontSize
        End If

        'Registry settings for employees

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "CBODD") & ""
        ' The employee section string is "FRMEMP", and its fields end in "employee" or
        ' "employee_C".
        If (ll_Color <> "") Then
            ' A stored "49152" (&H00C000) decodes to RGB 0, 192, 0.
            fs_CBODDemployee = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDemployee = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDemployee = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDemployee = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENemployee = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENemployee = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENemployee = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENemployee = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNemployee = ll_Color
        Else
            fs_FNemployee = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "FSZ") & ""
        If (ll_Color <> "") Then
            ' A size of "0" is not empty, so it is kept as "0". Only empty text brings in "8".
            fs_FSZemployee = ll_Color
        Else
            fs_FSZemployee = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTemployee = ll_Color
        Else
            fs_FSTemployee = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' A stored "21" gives employee rows a height of 21.
            fdbl_ROWHEIGHTemployee = ll_Color
        Else
            fdbl_ROWHEIGHTemployee = ll_FontSize
        End If

        'Registry settings for employees (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' The compact employee odd rows fall back to the same theme colour as every other odd
            ' row in the method.
            fs_CBODDemployee_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDemployee_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDemployee_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDemployee_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENemployee_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENemployee_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENemployee_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENemployee_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNemployee_C = ll_Color
        Else
            fs_FNemployee_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "FSZ_C") & ""
        If (ll_Color <> "") Then
            ' The compact employee size is kept as text, with no range check, just like the normal
            ' one.
            fs_FSZemployee_C = ll_Color
        Else
            fs_FSZemployee_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTemployee_C = ll_Color
        Else
            fs_FSTemployee_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEMP", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTemployee_C = ll_Color
        Else
            fdbl_ROWHEIGHTemployee_C = ll_FontSize
        End If

        'Registry settings for expenses

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPENSE", "CBODD") & ""
        ' Expenses have only the normal set; the expense log below has both.
        If (ll_Color <> "") Then
            ' A stored "32896" (&H008080) decodes to RGB 128, 128, 0, an olive.
            fs_CBODDexpense = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDexpense = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPENSE", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDexpense = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDexpense = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPENSE", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENexpense = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENexpense = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPENSE", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENexpense = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENexpense = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPENSE", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNexpense = ll_Color
        Else
            fs_FNexpense = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPENSE", "FSZ") & ""
        If (ll_Color <> "") Then
            ' Stored size text is copied as it is, so a value saved under another culture's
            ' decimal separator keeps that separator.
            fs_FSZexpense = ll_Color
        Else
            fs_FSZexpense = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPENSE", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTexpense = ll_Color
        Else
            fs_FSTexpense = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPENSE", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' This is the only expense row height. Nothing here copies it from the expense log.
            fdbl_ROWHEIGHTexpense = ll_Color
        Else
            fdbl_ROWHEIGHTexpense = ll_FontSize
        End If

        'Registry settings for the expense log

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "CBODD") & ""
        ' The expense log section also holds the three status colours read near the end.
        If (ll_Color <> "") Then
            ' A stored "192" decodes to RGB 192, 0, 0.
            fs_CBODDexpenselog = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDexpenselog = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            ' This foreground uses the same OLE layout and Integer conversion as every other
            ' colour read in the method.
            fs_CFODDexpenselog = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDexpenselog = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENexpenselog = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENexpenselog = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENexpenselog = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENexpenselog = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNexpenselog = ll_Color
        Else
            fs_FNexpenselog = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZexpenselog = ll_Color
        Else
            fs_FSZexpenselog = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTexpenselog = ll_Color
        Else
            fs_FSTexpenselog = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' The expense log height comes from "FRMEXPLOG" alone. The expense section just above
            ' has its own height.
            fdbl_ROWHEIGHTexpenselog = ll_Color
        Else
            fdbl_ROWHEIGHTexpenselog = ll_FontSize
        End If

        'Registry settings for the expense log (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "CBODD_C") & ""
        ' The compact expense log set reads "_C" keys from the same "FRMEXPLOG" section.
        If (ll_Color <> "") Then
            fs_CBODDexpenselog_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDexpenselog_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDexpenselog_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDexpenselog_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENexpenselog_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENexpenselog_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENexpenselog_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENexpenselog_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "FN_C") & ""
        If (ll_Color <> "") Then
            ' A stored compact name is used even if it matches the normal name exactly. Nothing
            ' removes duplicates.
            fs_FNexpenselog_C = ll_Color
        Else
            fs_FNexpenselog_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZexpenselog_C = ll_Color
        Else
            fs_FSZexpenselog_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTexpenselog_C = ll_Color
        Else
            fs_FSTexpenselog_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTexpenselog_C = ll_Color
        Else
            fdbl_ROWHEIGHTexpenselog_C = ll_FontSize
        End If

        'Registry settings for fee schedules

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "CBODD") & ""
        ' The fee schedule section string is "FRMFEESHED", spelled differently from
        ' "FRMFEESCHEDEXP" in the next block. Each call passes its own literal.
        If (ll_Color <> "") Then
            ' A stored "13421772" (&HCCCCCC) decodes to RGB 204, 204, 204.
            fs_CBODDfeeschedule = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDfeeschedule = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDfeeschedule = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDfeeschedule = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENfeeschedule = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENfeeschedule = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENfeeschedule = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENfeeschedule = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNfeeschedule = ll_Color
        Else
            fs_FNfeeschedule = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZfeeschedule = ll_Color
        Else
            fs_FSZfeeschedule = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTfeeschedule = ll_Color
        Else
            fs_FSTfeeschedule = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' A stored "25" gives fee schedule rows a height of 25.
            fdbl_ROWHEIGHTfeeschedule = ll_Color
        Else
            fdbl_ROWHEIGHTfeeschedule = ll_FontSize
        End If

        'Registry settings for fee schedules (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' An empty compact value takes the theme pane colour. It does not copy the normal fee
            ' schedule odd-row colour read above.
            fs_CBODDfeeschedule_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDfeeschedule_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDfeeschedule_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDfeeschedule_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENfeeschedule_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENfeeschedule_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENfeeschedule_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENfeeschedule_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNfeeschedule_C = ll_Color
        Else
            fs_FNfeeschedule_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZfeeschedule_C = ll_Color
        Else
            fs_FSZfeeschedule_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTfeeschedule_C = ll_Color
        Else
            fs_FSTfeeschedule_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESHED", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTfeeschedule_C = ll_Color
        Else
            fdbl_ROWHEIGHTfeeschedule_C = ll_FontSize
        End If

        'Registry settings for expense fee schedules

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CBODD") & ""
        ' The expense fee schedule reads use "FRMFEESCHEDEXP", and their fields end in
        ' "Expfeeschedule" or "Expfeeschedule_C".
        If (ll_Color <> "") Then
            ' A stored "11184810" (&HAAAAAA) decodes to RGB 170, 170, 170.
            fs_CBODDExpfeeschedule = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDExpfeeschedule = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDExpfeeschedule = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDExpfeeschedule = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENExpfeeschedule = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENExpfeeschedule = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENExpfeeschedule = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENExpfeeschedule = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FN") & ""
        If (ll_Color <> "") Then
            ' A stored name replaces the default outright. There is no merge with the fee schedule
            ' font above.
            fs_FNExpfeeschedule = ll_Color
        Else
            fs_FNExpfeeschedule = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZExpfeeschedule = ll_Color
        Else
            fs_FSZExpfeeschedule = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTExpfeeschedule = ll_Color
        Else
            fs_FSTExpfeeschedule = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTExpfeeschedule = ll_Color
        Else
            fdbl_ROWHEIGHTExpfeeschedule = ll_FontSize
        End If

        'Registry settings for expense fee schedules (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' The compact expense fee schedule colours are read from their own "_C" keys. An empty
            ' one gets the shared theme default.
            fs_CBODDExpfeeschedule_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDExpfeeschedule_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDExpfeeschedule_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDExpfeeschedule_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENExpfeeschedule_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENExpfeeschedule_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENExpfeeschedule_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENExpfeeschedule_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNExpfeeschedule_C = ll_Color
        Else
            fs_FNExpfeeschedule_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZExpfeeschedule_C = ll_Color
        Else
            fs_FSZExpfeeschedule_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTExpfeeschedule_C = ll_Color
        Else
            fs_FSTExpfeeschedule_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMFEESCHEDEXP", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            ' A stored "0" gives a compact height of 0, since only empty text falls back to 8.
            fdbl_ROWHEIGHTExpfeeschedule_C = ll_Color
        Else
            fdbl_ROWHEIGHTExpfeeschedule_C = ll_FontSize
        End If

        'Registry settings for grouping

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "CBODD") & ""
        ' The grouping section string is "FRMGROUPING", and its fields end in "grouping" or
        ' "grouping_C".
        If (ll_Color <> "") Then
            ' A stored "6710886" (&H666666) decodes to RGB 102, 102, 102.
            fs_CBODDgrouping = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDgrouping = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDgrouping = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDgrouping = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENgrouping = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENgrouping = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENgrouping = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENgrouping = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNgrouping = ll_Color
        Else
            fs_FNgrouping = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "FSZ") & ""
        If (ll_Color <> "") Then
            ' Size text is kept as stored, so "8" and "8.0" remain different strings here.
            fs_FSZgrouping = ll_Color
        Else
            fs_FSZgrouping = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTgrouping = ll_Color
        Else
            fs_FSTgrouping = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTgrouping = ll_Color
        Else
            fdbl_ROWHEIGHTgrouping = ll_FontSize
        End If

        'Registry settings for grouping (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' The compact grouping odd rows use lo_PaneColor when empty, like every CBODD_C field.
            fs_CBODDgrouping_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDgrouping_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDgrouping_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDgrouping_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENgrouping_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENgrouping_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENgrouping_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENgrouping_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNgrouping_C = ll_Color
        Else
            fs_FNgrouping_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZgrouping_C = ll_Color
        Else
            fs_FSZgrouping_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTgrouping_C = ll_Color
        Else
            fs_FSTgrouping_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMGROUPING", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            ' The compact grouping height goes through the same run-time Double conversion as all
            ' the others.
            fdbl_ROWHEIGHTgrouping_C = ll_Color
        Else
            fdbl_ROWHEIGHTgrouping_C = ll_FontSize
        End If

        'Registry settings for invoice review

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "CBODD") & ""
        ' The section string here is "FRMINVREV", and the fields end in "invrev" or "invrev_C".
        If (ll_Color <> "") Then
            ' A stored "10066329" (&H999999) decodes to RGB 153, 153, 153.
            fs_CBODDinvrev = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDinvrev = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDinvrev = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDinvrev = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENinvrev = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENinvrev = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENinvrev = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENinvrev = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNinvrev = ll_Color
        Else
            fs_FNinvrev = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "FSZ") & ""
        If (ll_Color <> "") Then
            ' Only empty text is replaced by "8". Any other stored size passes through untouched.
            fs_FSZinvrev = ll_Color
        Else
            fs_FSZinvrev = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTinvrev = ll_Color
        Else
            fs_FSTinvrev = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' A stored "17" gives rows a height of 17 for this section.
            fdbl_ROWHEIGHTinvrev = ll_Color
        Else
            fdbl_ROWHEIGHTinvrev = ll_FontSize
        End If

        'Registry settings for invoice review (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' An empty compact odd-row value takes the theme default, not the normal "FRMINVREV"
            ' value read above.
            fs_CBODDinvrev_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDinvrev_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDinvrev_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDinvrev_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENinvrev_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENinvrev_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENinvrev_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENinvrev_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNinvrev_C = ll_Color
        Else
            fs_FNinvrev_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZinvrev_C = ll_Color
        Else
            fs_FSZinvrev_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTinvrev_C = ll_Color
        Else
            fs_FSTinvrev_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMINVREV", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTinvrev_C = ll_Color
        Else
            fdbl_ROWHEIGHTinvrev_C = ll_FontSize
        End If

        'Registry settings for manual invoices

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "CBODD") & ""
        ' The manual invoice section string is "FRMMANINV", and its fields end in "maninv" or
        ' "maninv_C".
        If (ll_Color <> "") Then
            ' A stored "3355443" (&H333333) decodes to RGB 51, 51, 51.
            fs_CBODDmaninv = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDmaninv = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDmaninv = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDmaninv = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENmaninv = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENmaninv = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENmaninv = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENmaninv = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "FN") & ""
        If (ll_Color <> "") Then
            ' A stored name is copied without trimming, so trailing spaces stay part of it.
            fs_FNmaninv = ll_Color
        Else
            fs_FNmaninv = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZmaninv = ll_Color
        Else
            fs_FSZmaninv = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTmaninv = ll_Color
        Else
            fs_FSTmaninv = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTmaninv = ll_Color
        Else
            fdbl_ROWHEIGHTmaninv = ll_FontSize
        End If

        'Registry settings for manual invoices (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' The compact "FRMMANINV" colours fall back to the same four theme and text defaults
            ' as every other screen.
            fs_CBODDmaninv_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDmaninv_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDmaninv_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDmaninv_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENmaninv_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENmaninv_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENmaninv_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENmaninv_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNmaninv_C = ll_Color
        Else
            fs_FNmaninv_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZmaninv_C = ll_Color
        Else
            fs_FSZmaninv_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTmaninv_C = ll_Color
        Else
            fs_FSTmaninv_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMMANINV", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            ' A stored "15" gives compact rows a height of 15.
            fdbl_ROWHEIGHTmaninv_C = ll_Color
        Else
            fdbl_ROWHEIGHTmaninv_C = ll_FontSize
        End If

        'Registry settings for payments

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "CBODD") & ""
        ' The payment section string is "FRMPAYMENT", and its fields end in "payment" or
        ' "payment_C".
        If (ll_Color <> "") Then
            ' A stored "15658734" (&HEEEEEE) decodes to RGB 238, 238, 238.
            fs_CBODDpayment = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDpayment = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDpayment = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDpayment = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENpayment = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENpayment = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENpayment = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENpayment = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNpayment = ll_Color
        Else
            fs_FNpayment = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZpayment = ll_Color
        Else
            fs_FSZpayment = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTpayment = ll_Color
        Else
            fs_FSTpayment = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' Stored height text that is not a number raises a conversion error here instead of
            ' falling back to 8.
            fdbl_ROWHEIGHTpayment = ll_Color
        Else
            fdbl_ROWHEIGHTpayment = ll_FontSize
        End If

        'Registry settings for payments (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' The compact payment set reads "_C" keys only. The normal payment fields above are
            ' left as they are.
            fs_CBODDpayment_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDpayment_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDpayment_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDpayment_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENpayment_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENpayment_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENpayment_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENpayment_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNpayment_C = ll_Color
        Else
            fs_FNpayment_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZpayment_C = ll_Color
        Else
            fs_FSZpayment_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTpayment_C = ll_Color
        Else
            fs_FSTpayment_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPAYMENT", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTpayment_C = ll_Color
        Else
            fdbl_ROWHEIGHTpayment_C = ll_FontSize
        End If

        'Registry settings for projects

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "CBODD") & ""
        ' The project section string is "FRMPROJECT", distinct from "FRMPROJECTCTRL" used earlier
        ' for the Pctrl fields.
        If (ll_Color <> "") Then
            ' A stored "16448250" (&HFAFAFA) decodes to RGB 250, 250, 250.
            fs_CBODDproject = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDproject = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDproject = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDproject = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENproject = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENproject = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENproject = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENproject = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNproject = ll_Color
        Else
            fs_FNproject = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZproject = ll_Color
        Else
            fs_FSZproject = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTproject = ll_Color
        Else
            fs_FSTproject = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' A stored "26" gives project rows a height of 26.
            fdbl_ROWHEIGHTproject = ll_Color
        Else
            fdbl_ROWHEIGHTproject = ll_FontSize
        End If

        'Registry settings for projects (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' The compact project odd rows default to lo_PaneColor, the same as the normal ones.
            fs_CBODDproject_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDproject_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDproject_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDproject_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENproject_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENproject_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENproject_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENproject_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNproject_C = ll_Color
        Else
            fs_FNproject_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZproject_C = ll_Color
        Else
            fs_FSZproject_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTproject_C = ll_Color
        Else
            fs_FSTproject_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMPROJECT", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTproject_C = ll_Color
        Else
            fdbl_ROWHEIGHTproject_C = ll_FontSize
        End If

        'Registry settings for reports

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "CBODD") & ""
        ' The reports section string is "FRMREPORTS", and its fields end in "reports" or
        ' "reports_C".
        If (ll_Color <> "") Then
            ' A stored "14737632" (&HE0E0E0) decodes to RGB 224, 224, 224.
            fs_CBODDreports = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDreports = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDreports = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDreports = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENreports = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENreports = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENreports = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENreports = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNreports = ll_Color
        Else
            fs_FNreports = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZreports = ll_Color
        Else
            fs_FSZreports = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTreports = ll_Color
        Else
            fs_FSTreports = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' The reports height is converted from stored text like every other row height and
            ' keeps any fraction.
            fdbl_ROWHEIGHTreports = ll_Color
        Else
            fdbl_ROWHEIGHTreports = ll_FontSize
        End If

        'Registry settings for reports (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' An empty compact reports value takes the theme pane colour.
            fs_CBODDreports_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDreports_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDreports_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDreports_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENreports_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENreports_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENreports_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENreports_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNreports_C = ll_Color
        Else
            fs_FNreports_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZreports_C = ll_Color
        Else
            fs_FSZreports_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTreports_C = ll_Color
        Else
            fs_FSTreports_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMREPORTS", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTreports_C = ll_Color
        Else
            fdbl_ROWHEIGHTreports_C = ll_FontSize
        End If

        'Registry settings for search

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "CBODD") & ""
        ' The search section string is "FRMSEARCH", and its fields end in "search" or "search_C".
        If (ll_Color <> "") Then
            ' A stored "8454143" (&H80FFFF) decodes to RGB 255, 255, 128, a light yellow.
            fs_CBODDsearch = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDsearch = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDsearch = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDsearch = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENsearch = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENsearch = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENsearch = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENsearch = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "FN") & ""
        If (ll_Color <> "") Then
            fs_FNsearch = ll_Color
        Else
            fs_FNsearch = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZsearch = ll_Color
        Else
            fs_FSZsearch = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTsearch = ll_Color
        Else
            fs_FSTsearch = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' A stored "23" gives search rows a height of 23.
            fdbl_ROWHEIGHTsearch = ll_Color
        Else
            fdbl_ROWHEIGHTsearch = ll_FontSize
        End If

        'Registry settings for search (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' Compact search colours are converted the same way as the normal ones, so a
            ' non-numeric stored value raises the same error.
            fs_CBODDsearch_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDsearch_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDsearch_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDsearch_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENsearch_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENsearch_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENsearch_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENsearch_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNsearch_C = ll_Color
        Else
            fs_FNsearch_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZsearch_C = ll_Color
        Else
            fs_FSZsearch_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTsearch_C = ll_Color
        Else
            fs_FSTsearch_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMSEARCH", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTsearch_C = ll_Color
        Else
            fdbl_ROWHEIGHTsearch_C = ll_FontSize
        End If

        'Registry settings for the time card

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "CBODD") & ""
        ' The time card section also holds the hide switches and status colours read near the end.
        If (ll_Color <> "") Then
            ' A stored "16777088" (&HFFFF80) decodes to RGB 128, 255, 255, a light cyan.
            fs_CBODDtimecard = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDtimecard = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "CFODD") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDtimecard = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDtimecard = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "CBEVEN") & ""
        If (ll_Color <> "") Then
            fs_CBEVENtimecard = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENtimecard = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "CFEVEN") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENtimecard = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENtimecard = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "FN") & ""
        If (ll_Color <> "") Then
            ' Only the grid font fields of the time card are filled here. Its hide switches and
            ' status colours are read later from the same section.
            fs_FNtimecard = ll_Color
        Else
            fs_FNtimecard = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "FSZ") & ""
        If (ll_Color <> "") Then
            fs_FSZtimecard = ll_Color
        Else
            fs_FSZtimecard = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "FST") & ""
        If (ll_Color <> "") Then
            fs_FSTtimecard = ll_Color
        Else
            fs_FSTtimecard = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "ROWHEIGHT") & ""
        If (ll_Color <> "") Then
            ' A stored "20" gives time card rows a height of 20.
            fdbl_ROWHEIGHTtimecard = ll_Color
        Else
            fdbl_ROWHEIGHTtimecard = ll_FontSize
        End If

        'Registry settings for the time card (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "CBODD_C") & ""
        If (ll_Color <> "") Then
            ' The compact time card colours read "_C" keys from "FRMTIMECARD" and use the shared
            ' defaults when empty.
            fs_CBODDtimecard_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDtimecard_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDtimecard_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDtimecard_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENtimecard_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENtimecard_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENtimecard_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENtimecard_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "FN_C") & ""
        If (ll_Color <> "") Then
            fs_FNtimecard_C = ll_Color
        Else
            fs_FNtimecard_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZtimecard_C = ll_Color
        Else
            fs_FSZtimecard_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTtimecard_C = ll_Color
        Else
            fs_FSTtimecard_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            fdbl_ROWHEIGHTtimecard_C = ll_Color
        Else
            fdbl_ROWHEIGHTtimecard_C = ll_FontSize
        End If

        'Registry settings for credit memos (compact)

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "CBODD_C") & ""
        ' The credit memo compact set is read before its normal set. The two fill separate fields,
        ' so the order has no effect.
        If (ll_Color <> "") Then
            ' A stored "8454016" (&H80FF80) decodes to RGB 128, 255, 128, a light green.
            fs_CBODDCM_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDCM_C = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "CFODD_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFODDCM_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDCM_C = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "CBEVEN_C") & ""
        If (ll_Color <> "") Then
            fs_CBEVENCM_C = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENCM_C = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "CFEVEN_C") & ""
        If (ll_ForeColor <> "") Then
            fs_CFEVENCM_C = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENCM_C = lo_EvenForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "FN_C") & ""
        If (ll_Color <> "") Then
            ' The compact credit memo font name is taken through ll_Color, like the other joined
            ' reads before it.
            fs_FNCM_C = ll_Color
        Else
            fs_FNCM_C = ls_FontName
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "FSZ_C") & ""
        If (ll_Color <> "") Then
            fs_FSZCM_C = ll_Color
        Else
            fs_FSZCM_C = ls_FontSize
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "FST_C") & ""
        If (ll_Color <> "") Then
            fs_FSTCM_C = ll_Color
        Else
            fs_FSTCM_C = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "ROWHEIGHT_C") & ""
        If (ll_Color <> "") Then
            ' A stored "14" gives compact credit memo rows a height of 14.
            fdbl_ROWHEIGHTCM_C = ll_Color
        Else
            fdbl_ROWHEIGHTCM_C = ll_FontSize
        End If

        'Registry settings for credit memos

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "CBODD")
        ' The normal credit memo reads, and those for the screens after it, are not joined with
        ' "".
        If (ll_Color <> "") Then
            ' A stored "16744576" (&HFF8080) decodes to RGB 128, 128, 255.
            fs_CBODDCM = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDCM = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "CFODD")
        If (ll_ForeColor <> "") Then
            fs_CFODDCM = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDCM = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "CBEVEN")
        If (ll_Color <> "") Then
            fs_CBEVENCM = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENCM = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "CFEVEN")
        If (ll_ForeColor <> "") Then
            fs_CFEVENCM = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENCM = lo_EvenForeColor
        End If

        ' From here to the document management block, font fields go back to the assign-then-test
        ' form.
        fs_FNCM = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "FN")
        If fs_FNCM = "" Then
            fs_FNCM = ls_FontName
        End If
        fs_FSZCM = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "FSZ")
        If fs_FSZCM = "" Then
            fs_FSZCM = ls_FontSize
        End If
        fs_FSTCM = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "FST")
        If fs_FSTCM = "" Then
            fs_FSTCM = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCreditMemo", "ROWHEIGHT")

        If (ll_Color <> "") Then
            ' A stored "0" gives a height of 0 here too. The run-time conversion does not refuse
            ' it.
            fdbl_ROWHEIGHTCM = ll_Color
        Else
            fdbl_ROWHEIGHTCM = ll_FontSize
        End If

        'Registry settings for terms

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmTerms", "CBODD")
        ' Terms have only the normal set.
        If (ll_Color <> "") Then
            ' A stored "8421631" (&H8080FF) decodes to RGB 255, 128, 128, a light red.
            fs_CBODDTerms = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDTerms = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmTerms", "CFODD")
        If (ll_ForeColor <> "") Then
            fs_CFODDTerms = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDTerms = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmTerms", "CBEVEN")
        If (ll_Color <> "") Then
            fs_CBEVENTerms = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENTerms = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmTerms", "CFEVEN")
        If (ll_ForeColor <> "") Then
            fs_CFEVENTerms = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENTerms = lo_EvenForeColor
        End If

        fs_FNTerms = GetRegistrySettings.gf_GetRegistryPrefs("frmTerms", "FN")
        ' Only an exactly empty name is replaced with the default font.
        If fs_FNTerms = "" Then
            fs_FNTerms = ls_FontName
        End If
        fs_FSZTerms = GetRegistrySettings.gf_GetRegistryPrefs("frmTerms", "FSZ")
        If fs_FSZTerms = "" Then
            fs_FSZTerms = ls_FontSize
        End If
        fs_FSTTerms = GetRegistrySettings.gf_GetRegistryPrefs("frmTerms", "FST")
        If fs_FSTTerms = "" Then
            fs_FSTTerms = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmTerms", "ROWHEIGHT")
        If (ll_Color <> "") Then
            ' A stored "16" gives terms rows a height of 16.
            fdbl_ROWHEIGHTTerms = ll_Color
        Else
            fdbl_ROWHEIGHTTerms = ll_FontSize
        End If

        'Registry settings for the currency multiplier

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCurrencyMultiplier", "CBODD")
        ' The currency multiplier has only the normal set; its fields end in "CurMang".
        If (ll_Color <> "") Then
            ' A stored "12648447" (&HC0FFFF) decodes to RGB 255, 255, 192.
            fs_CBODDCurMang = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDCurMang = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmCurrencyMultiplier", "CFODD")
        If (ll_ForeColor <> "") Then
            fs_CFODDCurMang = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDCurMang = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCurrencyMultiplier", "CBEVEN")
        If (ll_Color <> "") Then
            fs_CBEVENCurMang = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENCurMang = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmCurrencyMultiplier", "CFEVEN")
        If (ll_ForeColor <> "") Then
            fs_CFEVENCurMang = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENCurMang = lo_EvenForeColor
        End If

        fs_FNCurMang = GetRegistrySettings.gf_GetRegistryPrefs("frmCurrencyMultiplier", "FN")
        ' A stored name is kept as it is. An empty one gets "Microsoft Sans Serif".
        If fs_FNCurMang = "" Then
            fs_FNCurMang = ls_FontName
        End If
        fs_FSZCurMang = GetRegistrySettings.gf_GetRegistryPrefs("frmCurrencyMultiplier", "FSZ")
        If fs_FSZCurMang = "" Then
            fs_FSZCurMang = ls_FontSize
        End If
        fs_FSTCurMang = GetRegistrySettings.gf_GetRegistryPrefs("frmCurrencyMultiplier", "FST")
        If fs_FSTCurMang = "" Then
            fs_FSTCurMang = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmCurrencyMultiplier", "ROWHEIGHT")
        If (ll_Color <> "") Then
            ' The height for this screen is converted from its own "ROWHEIGHT" text in
            ' "frmCurrencyMultiplier".
            fdbl_ROWHEIGHTCurMang = ll_Color
        Else
            fdbl_ROWHEIGHTCurMang = ll_FontSize
        End If

        ' For frmLogviewer

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmLogViewer", "CBODD")
        ' The log viewer has only the normal set.
        If (ll_Color <> "") Then
            ' A stored "16777152" (&HFFFFC0) decodes to RGB 192, 255, 255.
            fs_CBODDLogViewer = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDLogViewer = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmLogViewer", "CFODD")
        If (ll_ForeColor <> "") Then
            fs_CFODDLogViewer = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDLogViewer = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmLogViewer", "CBEVEN")
        If (ll_Color <> "") Then
            fs_CBEVENLogViewer = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENLogViewer = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmLogViewer", "CFEVEN")
        If (ll_ForeColor <> "") Then
            fs_CFEVENLogViewer = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENLogViewer = lo_EvenForeColor
        End If

        fs_FNLogViewer = GetRegistrySettings.gf_GetRegistryPrefs("frmLogViewer", "FN")
        ' An empty log viewer name gets the shared default font.
        If fs_FNLogViewer = "" Then
            fs_FNLogViewer = ls_FontName
        End If
        fs_FSZLogViewer = GetRegistrySettings.gf_GetRegistryPrefs("frmLogViewer", "FSZ")
        If fs_FSZLogViewer = "" Then
            fs_FSZLogViewer = ls_FontSize
        End If
        fs_FSTLogViewer = GetRegistrySettings.gf_GetRegistryPrefs("frmLogViewer", "FST")
        If fs_FSTLogViewer = "" Then
            fs_FSTLogViewer = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmLogViewer", "ROWHEIGHT")

        If (ll_Color <> "") Then
            ' A stored "18" gives log viewer rows a height of 18.
            fdbl_ROWHEIGHTLogViewer = ll_Color
        Else
            fdbl_ROWHEIGHTLogViewer = ll_FontSize
        End If

        ' For frmDocManagement

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmDocManagement", "CBODD")
        ' Document management has only the normal set; its fields end in "Doc".
        If (ll_Color <> "") Then
            ' A stored "12632319" (&HC0C0FF) decodes to RGB 255, 192, 192.
            fs_CBODDDoc = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBODDDoc = lo_PaneColor
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmDocManagement", "CFODD")
        If (ll_ForeColor <> "") Then
            fs_CFODDDoc = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFODDDoc = lo_ForeColor
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmDocManagement", "CBEVEN")
        If (ll_Color <> "") Then
            fs_CBEVENDoc = ColorTranslator.FromOle(ll_Color)
        Else
            fs_CBEVENDoc = lo_Color
        End If

        ll_ForeColor = GetRegistrySettings.gf_GetRegistryPrefs("frmDocManagement", "CFEVEN")
        If (ll_ForeColor <> "") Then
            fs_CFEVENDoc = ColorTranslator.FromOle(ll_ForeColor)
        Else
            fs_CFEVENDoc = lo_EvenForeColor
        End If

        fs_FNDoc = GetRegistrySettings.gf_GetRegistryPrefs("frmDocManagement", "FN")
        ' The document management font name takes the same fallback as every other screen.
        If fs_FNDoc = "" Then
            fs_FNDoc = ls_FontName
        End If
        fs_FSZDoc = GetRegistrySettings.gf_GetRegistryPrefs("frmDocManagement", "FSZ")
        If fs_FSZDoc = "" Then
            fs_FSZDoc = ls_FontSize
        End If
        fs_FSTDoc = GetRegistrySettings.gf_GetRegistryPrefs("frmDocManagement", "FST")
        If fs_FSTDoc = "" Then
            fs_FSTDoc = ls_Font2
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("frmDocManagement", "ROWHEIGHT")

        If (ll_Color <> "") Then
            ' This is the last row height in the method. All the ROWHEIGHT fields have been filled
            ' by this point.
            fdbl_ROWHEIGHTDoc = ll_Color
        Else
            fdbl_ROWHEIGHTDoc = ll_FontSize
        End If

        ' From here on, values feed controls on this form instead of fields. The four time card
        ' hide switches are stored in the time card's section, and each missing value clears its
        ' box.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "TEDESCHIDE") & ""
        ' A stored "1" checks the description hide box. The conversion to CheckState runs only
        ' when the text is not empty.
        If ll_Color <> "" Then
            ' Stored text is converted to a CheckState at run time: "0" is Unchecked, "1" is
            ' Checked and "2" is Indeterminate. Text that is not a number fails to convert. A
            ' number outside 0 to 2 is refused by the CheckState setter.
            chkTEDescHide.CheckState = ll_Color
        Else
            ' Setting CheckState to Unchecked also makes Checked False, so code that reads either
            ' property sees the box as off.
            chkTEDescHide.CheckState = CheckState.Unchecked
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "TEPNHIDE") & ""
        If ll_Color <> "" Then
            ' A stored "2" puts this box in the indeterminate state, where its Checked property
            ' still reads True.
            chkTEPNHide.CheckState = ll_Color
        Else
            chkTEPNHide.CheckState = CheckState.Unchecked
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "TEMFHIDE") & ""
        If ll_Color <> "" Then
            ' The four hide keys are separate, so storing one of them leaves the other three boxes
            ' at their own stored or cleared states.
            chkTEMFHide.CheckState = ll_Color
        Else
            chkTEMFHide.CheckState = CheckState.Unchecked
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "TEPFHIDE") & ""
        If ll_Color <> "" Then
            ' Like the other hide switches, a value outside 0 to 2 stops the method here, and the
            ' reads after it do not run.
            chkTEPFHide.CheckState = ll_Color
        Else
            chkTEPFHide.CheckState = CheckState.Unchecked
        End If

        ' SKIP_EXIT_WARNING and the GENERAL switches that follow use the same text-to-CheckState
        ' conversion as the hide switches.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "SKIP_EXIT_WARNING") & ""
        If ll_Color <> "" Then
            ' A stored "1" checks the exit warning box. With nothing stored it starts unchecked.
            chkSkipExitWarn.CheckState = ll_Color
        Else
            chkSkipExitWarn.CheckState = CheckState.Unchecked
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "START_REMINDER") & ""
        If ll_Color <> "" Then
            ' Only "1" keeps the reminder checked. Every other stored text, "2" included, is
            ' rewritten to "0", so this box can never load as indeterminate.
            If ll_Color <> "1" Then
                ' The rewrite happens before the conversion, so even non-numeric text such as
                ' "yes" becomes "0" and cannot raise a conversion error on this box.
                ll_Color = "0"
            End If
            ' At this point ll_Color is exactly "1" or "0", so the box ends up Checked or
            ' Unchecked.
            chkStartReminder.CheckState = ll_Color
        Else
            chkStartReminder.CheckState = CheckState.Unchecked
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "FOLDER_LOC") & ""
        If ll_Color <> "" Then
            ' A stored path is shown exactly as saved. Any braces in a stored template are left as
            ' they are.
            txtAutoFolder.Text = ll_Color
        Else
            ' With nothing stored, the path defaults to the user's Documents folder plus a
            ' template whose braces stay as literal text. If Documents is D:\Docs, the box shows
            ' D:\Docs\Client Files\{CLIENTCOMPANY}\{PROJECTNAME}.
            txtAutoFolder.Text = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\Client Files\{CLIENTCOMPANY}\{PROJECTNAME}"
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "CUSTOM_FOLDER_LOC") & ""
        If ll_Color <> "" Then
            ' A stored custom location goes into the box unchanged. Nothing here checks that the
            ' folder exists.
            txtCustInvLoc.Text = ll_Color
        Else
            ' The box is cleared rather than left alone, so an unset value always shows as an
            ' empty box.
            txtCustInvLoc.Text = ""
        End If

        ' This read is not joined with "" before the empty test. The last argument passed to
        ' gf_GetRegSetting is "1" here and "0" for auto-start below.
        ll_Color = GetRegistrySettings.gf_GetRegSetting("BQ90", "frmTimer", "LAUNCHTIMERCONTROL", "1")
        ' These two timer switches are read through gf_GetRegSetting with "BQ90" as its first
        ' argument, unlike the GENERAL switches read through gf_GetRegistryPrefs.
        If (ll_Color <> "") Then
            ' A returned "1" checks the launch box. Text that is not empty and is not a number
            ' from 0 to 2 raises an error, as in the other CheckState assignments.
            chkLanchTC.CheckState = ll_Color
        Else
            chkLanchTC.CheckState = CheckState.Unchecked
        End If

        ' Same conversion to CheckState as the launch switch. An empty result clears the box.
        ll_Color = GetRegistrySettings.gf_GetRegSetting("BQ90", "frmTimer", "AUTOSTARTTIMER", "0")
        If (ll_Color <> "") Then
            ' A returned "1" checks the auto-start box, and "0" clears it.
            chkAutoStartTimer.CheckState = ll_Color
        Else
            chkAutoStartTimer.CheckState = CheckState.Unchecked
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "UPDATE_FOLDER") & ""
        If ll_Color <> "" Then
            ' A stored update folder is shown unchanged, with no check that it exists.
            txtAutoUpdate.Text = ll_Color
        Else
            ' Cleared when nothing is stored; no default folder is supplied.
            txtAutoUpdate.Text = ""
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "THEME") & ""
        If ll_Color <> "" Then
            ' There is no else branch, so when nothing is stored cmbTheme keeps the text it
            ' already had. The row colour defaults at the top come from g_CurrentTheme, not from
            ' this stored value.
            cmbTheme.Text = ll_Color
        End If


        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "ON/OFF_NAVIGATOR") & ""
        ' The navigator switch comes from the GENERAL section, like the exit warning and reminder
        ' switches above.
        If ll_Color <> "" Then
            ' A stored "1" checks the box and a missing value clears it. The key name contains a
            ' slash and must be kept exactly as written.
            CheckNavOnOff.CheckState = ll_Color
        Else
            CheckNavOnOff.CheckState = CheckState.Unchecked
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "ON/OFF_AUTOUPDATE") & ""
        ' Same rule as the navigator switch. The key name also contains a slash.
        If ll_Color <> "" Then
            ' A stored "2" would put the auto update box into the indeterminate state, where
            ' Checked reads True.
            CheckAutoUpd.CheckState = ll_Color
        Else
            CheckAutoUpd.CheckState = CheckState.Unchecked
        End If

        ' The label text carries the OLE colour number as text, and the swatch shows that colour.
        ' Each branch sets both, so the number and the swatch always come from the same value.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "BILLABLE") & ""
        ' This BILLABLE key is read from the time card section. The expense log key of the same
        ' name is read separately below.
        If ll_Color <> "" Then
            ' The label takes the stored text as it is, but the swatch converts it. A non-numeric
            ' value therefore raises a conversion error after the label has already been set.
            lblBillable.Text = ll_Color
            ' A stored "255" shows "255" in the label and a red swatch.
            lblBillableColor.BackColor = ColorTranslator.FromOle(ll_Color)
        Else
            lblBillableColor.BackColor = Drawing.Color.Black
            ' ToOle(Color.Black) is 0, so the label reads "0". This branch sets the swatch before
            ' the text, unlike the blocks below; the order makes no difference to the result.
            lblBillable.Text = ColorTranslator.ToOle(Drawing.Color.Black)
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "BILLED") & ""
        If ll_Color <> "" Then
            ' A stored "65280" shows "65280" in the label and a green swatch.
            lblBilled.Text = ll_Color
            lblBilledColor.BackColor = ColorTranslator.FromOle(ll_Color)
        Else
            ' OLE colours pack red in the low byte and blue in the high byte (&H00BBGGRR). Blue is
            ' therefore 16711680, or &HFF0000.
            lblBilled.Text = ColorTranslator.ToOle(Drawing.Color.Blue)
            lblBilledColor.BackColor = Drawing.Color.Blue
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", "NONBILLABLE") & ""
        If ll_Color <> "" Then
            ' The label text is whatever was stored, so a hex value like "&HFF" shows as "&HFF"
            ' while the swatch turns red.
            lblNonBillable.Text = ll_Color
            lblNonBillableColor.BackColor = ColorTranslator.FromOle(ll_Color)
        Else
            ' Red sits in the low byte, so its OLE number is 255.
            lblNonBillable.Text = ColorTranslator.ToOle(Drawing.Color.Red)
            lblNonBillableColor.BackColor = Drawing.Color.Red
        End If

        ' Expense log status colors
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "BILLABLE") & ""
        ' The expense log keeps its own copy of the three status colours, with the same defaults
        ' as the time card: black, blue and red. Changing one screen's stored values does not
        ' change the other's.
        If ll_Color <> "" Then
            ' A stored "16711680" shows "16711680" in the label and a blue swatch.
            lblBillableEL.Text = ll_Color
            lblBillableColorEL.BackColor = ColorTranslator.FromOle(ll_Color)
        Else
            lblBillableEL.Text = ColorTranslator.ToOle(Drawing.Color.Black)
            lblBillableColorEL.BackColor = Drawing.Color.Black
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "BILLED") & ""
        If ll_Color <> "" Then
            ' As with the time card labels, the text is set before the swatch conversion runs.
            lblBilledEL.Text = ll_Color
            lblBilledColorEL.BackColor = ColorTranslator.FromOle(ll_Color)
        Else
            lblBilledEL.Text = ColorTranslator.ToOle(Drawing.Color.Blue)
            lblBilledColorEL.BackColor = Drawing.Color.Blue
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", "NONBILLABLE") & ""
        If ll_Color <> "" Then
            ' Each expense log swatch is set only from "FRMEXPLOG". The time card values above are
            ' not reused.
            lblNonBillableEL.Text = ll_Color
            lblNonBillableColorEL.BackColor = ColorTranslator.FromOle(ll_Color)
        Else
            lblNonBillableEL.Text = ColorTranslator.ToOle(Drawing.Color.Red)
            lblNonBillableColorEL.BackColor = Drawing.Color.Red
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("", "Reports") & ""
        ' This value is read with an empty section name. There is no else branch, so when nothing
        ' is stored the box keeps the text it already had.
        If ll_Color <> "" Then
            ' A stored path is shown unchanged.
            txtLocRptFiles.Text = ll_Color
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("", "ReportDesigner") & ""
        ' As with the report files path, nothing stored leaves the current text in place.
        If ll_Color <> "" Then
            ' The designer path is shown as stored, with no check that the file exists.
            txtLocRptDesign.Text = ll_Color
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "ACPREFIX") & ""
        If ll_Color <> "" Then
            ' A stored prefix is shown exactly as saved, spaces included.
            txtACPrefix.Text = ll_Color
        Else
            ' Both prefixes are cleared when unset; no default prefix is supplied.
            txtACPrefix.Text = ""
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "ECPREFIX") & ""
        If ll_Color <> "" Then
            ' A stored prefix is shown exactly as saved. An empty value clears the box.
            txtECPrefix.Text = ll_Color
        Else
            txtECPrefix.Text = ""
        End If

        ' When gi_AllowQBDelete is 0, the stored choice is not read at all and the box is forced
        ' off and disabled. The other branch never sets Enabled, so there the box keeps whatever
        ' Enabled state it already had.
        If gi_AllowQBDelete = 0 Then
            ' The box is cleared before it is disabled, so a disabled box always shows unchecked.
            chkQBDelete.CheckState = CheckState.Unchecked
            chkQBDelete.Enabled = False
        Else
            ' This result is not joined with "", and the test below is against "0" rather than
            ' against empty. An empty result therefore counts as on and checks the box.
            ll_Color = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "ALLOW_QB_DELETE", "0")
            ' A returned "1" checks the box and "0" clears it. Any other returned text, even
            ' "false", is not "0" and so checks it.
            If ll_Color <> "0" Then
                chkQBDelete.CheckState = CheckState.Checked
            Else
                chkQBDelete.CheckState = CheckState.Unchecked
            End If
        End If

        ' Same test as the delete switch: only "0" clears the box, so an empty result checks it.
        ll_Color = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "HIDE_EXP_BAR", "0")
        ' Compared as text, "00" is not "0", so a returned "00" checks the expense bar box.
        If ll_Color <> "0" Then
            ChkHideExpBar.CheckState = CheckState.Checked
        Else
            ChkHideExpBar.CheckState = CheckState.Unchecked
        End If

        ' The value goes into the box exactly as stored; it is not inverted even though the key
        ' name ends in OFF.
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "CMB_AUTO_MATCH_OFF") & ""
        If ll_Color <> "" Then
            ' A stored "1" checks the auto-match box.
            chkAutoMatch.CheckState = ll_Color
        Else
            chkAutoMatch.CheckState = CheckState.Unchecked
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "TURN_OFF_SOUND") & ""
        ' Blank or spaces-only text is replaced by the Boolean False, which also changes what
        ' ll_Color holds from text to Boolean. Other text is compared as a Boolean: "True" or a
        ' non-zero number checks the box, and "False" or "0" clears it. Any other word raises a
        ' conversion error.
        If ll_Color.ToString.Trim.Length = 0 Then ll_Color = False
        ' By now ll_Color is either text or False, and the comparison with False converts the text
        ' to Boolean.
        If ll_Color = False Then
            TurnOFFCheckBox.Checked = False
        Else
            TurnOFFCheckBox.Checked = True
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMBILLREV", "ON/OFF_TE/EL_NOTIFICATION") & ""
        ' Blank becomes 0, and the text is then compared as a number. "0" leaves the box unchecked
        ' and any other number checks it. This key is stored in the billing review section, not in
        ' GENERAL.
        If ll_Color.ToString.Trim.Length = 0 Then ll_Color = 0
        ' The comparison with 0 converts text to a number, so "0.0" also reads as zero and leaves
        ' the box unchecked.
        If ll_Color = 0 Then
            TurnOFFTEELCheckBox.Checked = False
        Else
            TurnOFFTEELCheckBox.Checked = True
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "NON_MDI_SCREENS") & ""
        ' Same rule as the sound switch: blank becomes False, so the box starts unchecked.
        If ll_Color.ToString.Trim.Length = 0 Then ll_Color = False
        ' A stored "True" or "1" checks the box, and "False" or "0" clears it.
        If ll_Color = False Then
            NONMDICheckBox.Checked = False
        Else
            NONMDICheckBox.Checked = True
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "TABBED_MDI_SCREENS") & ""
        ' Unlike the switches above, a blank value becomes True here, so tabbed screens start
        ' checked on a fresh profile. Only a stored value that reads as False clears the box.
        If ll_Color.ToString.Trim.Length = 0 Then ll_Color = True
        ' A stored "0" or "False" clears the tabbed box. Any other value that reads as a Boolean,
        ' or a blank one, leaves it checked.
        If ll_Color = False Then
            chkTabbedMdi.Checked = False
        Else
            chkTabbedMdi.Checked = True
        End If

        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("FRMCALVIEW", "TOP_PROJECTS") & ""
        If ll_Color = "" Then
            ' With nothing stored, the box shows "10". A stored value is placed into the text
            ' unchanged. The key lives in the calendar view section.
            cmbAutoFillProj.Text = "10"
        Else
            ' A stored value such as "25" is placed in the box unchanged and is not checked as a
            ' number here.
            cmbAutoFillProj.Text = ll_Color
        End If

        ' Turn off usage tracking
        ll_Color = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "TURN_OFF_USAGE_TRACKING") & ""
        ' Blank text becomes the number 0. Any other text is compared as a number, so "0" leaves
        ' tracking on and any other number turns it off. Text that does not read as a number
        ' raises a conversion error here.
        If ll_Color.ToString.Trim.Length = 0 Then ll_Color = 0
        ' Loading this screen already acts on the stored choice. It sets the global tracking flag
        ' and creates or drops the shared tracker object before the user saves anything, so
        ' opening the screen and then cancelling still applies the stored value.
        If ll_Color = 0 Then
            ' The box is cleared and the global flag set to False together, so the two agree when
            ' this branch ends.
            chkTurnOffUsageTracking.Checked = False
            gb_IsUsageTrackingOFF = False
            ' The tracker is created only when none exists. Reopening preferences therefore keeps
            ' the running instance instead of replacing it.
            If objBQInstrumentGlobal Is Nothing Then
                ' A new tracker is created only in this branch, and only when the global reference
                ' is empty.
                objBQInstrumentGlobal = New BQInstrument90.clsInstrument
            End If
        Else
            ' The box and the global flag are both set to True before the tracker reference is
            ' cleared.
            chkTurnOffUsageTracking.Checked = True
            gb_IsUsageTrackingOFF = True
            ' With tracking off, the global reference is set to Nothing. The guard makes a repeat
            ' load with tracking off do nothing further.
            If objBQInstrumentGlobal IsNot Nothing Then
                ' Only the global reference is cleared here. Nothing else about the tracker is
                ' called before it is dropped.
                objBQInstrumentGlobal = Nothing
            End If
        End If

    End Sub

#End Region

End Class
