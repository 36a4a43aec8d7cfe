' Gathers the row colors, font settings and row heights for each screen, plus a set of general
' options, and passes each one to fp_SetRegistryPrefs as a section name, a key name and a string
' value. Colors go through ColorTranslator.ToOle as integers, font values go in as they are, and
' row heights go through CStr. Most screens get a second set of keys ending in _C, fed by matching
' fields that end in _C. The values come from form-level fields and from controls on this form, so
' those must already hold the user's choices when fp_SetDisplayVars runs. Several options are also
' copied into global variables, and one changes the main form's docked area at once, so they take
' effect without being read back.
Partial Public Class frmPrefrences
    Inherits System.Windows.Forms.Form
#Region "Set Display Colors and fonts"
    ''' <summary>
    ''' Makes one fp_SetRegistryPrefs call per setting, in a fixed order: first one block per
    ''' screen, then the general options. Within a screen block, the base eight keys are CBODD,
    ''' CBEVEN, CFODD, CFEVEN, FN, FSZ, FST and ROWHEIGHT. Where a _C block follows, it repeats the
    ''' same eight names with _C appended, so both appearances are kept side by side in one section.
    ''' Nothing here checks whether a call succeeded, so a failure inside fp_SetRegistryPrefs is not
    ''' caught in this method.
    ''' </summary>
    Private Sub fp_SetDisplayVars()


        'create key for each colour and save to registry.
        'Credit memo
        fp_SetRegistryPrefs("frmCreditMemo", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDCM)))
        ' The frmCreditMemo section is fed from fields ending in CM for the base keys and CM_C for
        ' the _C keys. ColorTranslator.ToOle turns a Color into an OLE integer with red in the low
        ' byte, so Color.Red gives 255 and Color.Blue gives 16711680. CStr then stores those as
        ' "255" and "16711680".
        fp_SetRegistryPrefs("frmCreditMemo", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENCM)))
        fp_SetRegistryPrefs("frmCreditMemo", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDCM)))
        fp_SetRegistryPrefs("frmCreditMemo", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENCM)))
        ' Font name, size and style are passed without any conversion, unlike the colors and row
        ' height around them. Whatever text form these fields hold is the form that gets stored.
        fp_SetRegistryPrefs("frmCreditMemo", "FN", fs_FNCM)
        fp_SetRegistryPrefs("frmCreditMemo", "FSZ", fs_FSZCM)
        fp_SetRegistryPrefs("frmCreditMemo", "FST", fs_FSTCM)
        ' CStr formats the Double row height using the current culture. A height of 22.5 can
        ' therefore be stored as "22.5" or "22,5", and code that reads it back has to parse it the
        ' same way.
        fp_SetRegistryPrefs("frmCreditMemo", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTCM))
        ' The _C keys sit in the same frmCreditMemo section as the base keys, under different
        ' names. Changing a _C field affects only these eight keys and leaves the base eight
        ' untouched.
        fp_SetRegistryPrefs("frmCreditMemo", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDCM_C)))
        fp_SetRegistryPrefs("frmCreditMemo", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENCM_C)))
        fp_SetRegistryPrefs("frmCreditMemo", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDCM_C)))
        fp_SetRegistryPrefs("frmCreditMemo", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENCM_C)))
        fp_SetRegistryPrefs("frmCreditMemo", "FN_C", fs_FNCM_C)
        fp_SetRegistryPrefs("frmCreditMemo", "FSZ_C", fs_FSZCM_C)
        fp_SetRegistryPrefs("frmCreditMemo", "FST_C", fs_FSTCM_C)
        fp_SetRegistryPrefs("frmCreditMemo", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTCM_C))

        'Terms
        fp_SetRegistryPrefs("frmTerms", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDTerms)))
        ' The frmTerms section gets only the base eight keys, taken from fields ending in Terms.
        ' No _C set is written for this screen.
        fp_SetRegistryPrefs("frmTerms", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENTerms)))
        fp_SetRegistryPrefs("frmTerms", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDTerms)))
        fp_SetRegistryPrefs("frmTerms", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENTerms)))
        fp_SetRegistryPrefs("frmTerms", "FN", fs_FNTerms)
        fp_SetRegistryPrefs("frmTerms", "FSZ", fs_FSZTerms)
        fp_SetRegistryPrefs("frmTerms", "FST", fs_FSTTerms)
        fp_SetRegistryPrefs("frmTerms", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTTerms))
        'currency multiplier
        fp_SetRegistryPrefs("frmCurrencyMultiplier", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDCurMang)))
        ' The frmCurrencyMultiplier section is fed from fields ending in CurMang. Only the base
        ' set is written, with no _C keys.
        fp_SetRegistryPrefs("frmCurrencyMultiplier", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENCurMang)))
        fp_SetRegistryPrefs("frmCurrencyMultiplier", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDCurMang)))
        fp_SetRegistryPrefs("frmCurrencyMultiplier", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENCurMang)))
        fp_SetRegistryPrefs("frmCurrencyMultiplier", "FN", fs_FNCurMang)
        fp_SetRegistryPrefs("frmCurrencyMultiplier", "FSZ", fs_FSZCurMang)
        fp_SetRegistryPrefs("frmCurrencyMultiplier", "FST", fs_FSTCurMang)
        fp_SetRegistryPrefs("frmCurrencyMultiplier", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTCurMang))
        'log viewer
        fp_SetRegistryPrefs("frmLogViewer", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDLogViewer)))
        ' The frmLogViewer section gets the base eight keys from fields ending in LogViewer. There
        ' is no _C set.
        fp_SetRegistryPrefs("frmLogViewer", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENLogViewer)))
        fp_SetRegistryPrefs("frmLogViewer", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDLogViewer)))
        fp_SetRegistryPrefs("frmLogViewer", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENLogViewer)))
        fp_SetRegistryPrefs("frmLogViewer", "FN", fs_FNLogViewer)
        fp_SetRegistryPrefs("frmLogViewer", "FSZ", fs_FSZLogViewer)
        fp_SetRegistryPrefs("frmLogViewer", "FST", fs_FSTLogViewer)
        fp_SetRegistryPrefs("frmLogViewer", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTLogViewer))
        'document
        fp_SetRegistryPrefs("frmDocManagement", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDDoc)))
        ' The frmDocManagement section is fed from fields ending in Doc. Only the base set is
        ' written.
        fp_SetRegistryPrefs("frmDocManagement", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENDoc)))
        fp_SetRegistryPrefs("frmDocManagement", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDDoc)))
        fp_SetRegistryPrefs("frmDocManagement", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENDoc)))
        fp_SetRegistryPrefs("frmDocManagement", "FN", fs_FNDoc)
        fp_SetRegistryPrefs("frmDocManagement", "FSZ", fs_FSZDoc)
        fp_SetRegistryPrefs("frmDocManagement", "FST", fs_FSTDoc)
        fp_SetRegistryPrefs("frmDocManagement", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTDoc))

        'timer control
        fp_SetRegistryPrefs("frmTimer", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDTimer)))
        ' The frmTimer section gets its base set from fields ending in Timer. Later in this method
        ' it also receives the LAUNCHTIMERCONTROL and AUTOSTARTTIMER check states.
        fp_SetRegistryPrefs("frmTimer", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENTimer)))
        fp_SetRegistryPrefs("frmTimer", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDTimer)))
        fp_SetRegistryPrefs("frmTimer", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENTimer)))
        fp_SetRegistryPrefs("frmTimer", "FN", fs_FNTimer)
        fp_SetRegistryPrefs("frmTimer", "FSZ", fs_FSZTimer)
        fp_SetRegistryPrefs("frmTimer", "FST", fs_FSTTimer)
        fp_SetRegistryPrefs("frmTimer", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTTimer))
        'change color for completed timers
        fp_SetRegistryPrefs("frmTimer", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDTimer_C)))
        ' This is the _C set for frmTimer, fed from fields ending in Timer_C. It uses the same
        ' eight key names with the suffix.
        fp_SetRegistryPrefs("frmTimer", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENTimer_C)))
        fp_SetRegistryPrefs("frmTimer", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDTimer_C)))
        fp_SetRegistryPrefs("frmTimer", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENTimer_C)))
        fp_SetRegistryPrefs("frmTimer", "FN_C", fs_FNTimer_C)
        fp_SetRegistryPrefs("frmTimer", "FSZ_C", fs_FSZTimer_C)
        fp_SetRegistryPrefs("frmTimer", "FST_C", fs_FSTTimer_C)
        fp_SetRegistryPrefs("frmTimer", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTTimer_C))

        'Vendor
        fp_SetRegistryPrefs("FRMVENDOR", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDVendor)))
        ' From here on the section names are written in upper case, while the earlier ones are
        ' mixed case. Code that reads these values back should use the exact same strings.
        ' FRMVENDOR takes fields ending in Vendor.
        fp_SetRegistryPrefs("FRMVENDOR", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENVendor)))
        fp_SetRegistryPrefs("FRMVENDOR", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDVendor)))
        fp_SetRegistryPrefs("FRMVENDOR", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENVendor)))
        fp_SetRegistryPrefs("FRMVENDOR", "FN", fs_FNVendor)
        fp_SetRegistryPrefs("FRMVENDOR", "FSZ", fs_FSZVendor)
        fp_SetRegistryPrefs("FRMVENDOR", "FST", fs_FSTVendor)
        fp_SetRegistryPrefs("FRMVENDOR", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTVendor))
        'change color for inactive
        fp_SetRegistryPrefs("FRMVENDOR", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDVendor_C)))
        ' This is the _C set for FRMVENDOR, taken from fields ending in Vendor_C.
        fp_SetRegistryPrefs("FRMVENDOR", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENVendor_C)))
        fp_SetRegistryPrefs("FRMVENDOR", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDVendor_C)))
        fp_SetRegistryPrefs("FRMVENDOR", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENVendor_C)))
        fp_SetRegistryPrefs("FRMVENDOR", "FN_C", fs_FNVendor_C)
        fp_SetRegistryPrefs("FRMVENDOR", "FSZ_C", fs_FSZVendor_C)
        fp_SetRegistryPrefs("FRMVENDOR", "FST_C", fs_FSTVendor_C)
        fp_SetRegistryPrefs("FRMVENDOR", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTVendor_C))

        'calendar view
        fp_SetRegistryPrefs("FRMCALVIEW", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDCalView)))
        ' FRMCALVIEW takes fields ending in CalView. The same section also receives TOP_PROJECTS
        ' further down, from the cmbAutoFillProj combo box.
        fp_SetRegistryPrefs("FRMCALVIEW", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENCalView)))
        fp_SetRegistryPrefs("FRMCALVIEW", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDCalView)))
        fp_SetRegistryPrefs("FRMCALVIEW", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENCalView)))
        fp_SetRegistryPrefs("FRMCALVIEW", "FN", fs_FNCalView)
        fp_SetRegistryPrefs("FRMCALVIEW", "FSZ", fs_FSZCalView)
        fp_SetRegistryPrefs("FRMCALVIEW", "FST", fs_FSTCalView)
        fp_SetRegistryPrefs("FRMCALVIEW", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTCalView))
        'change color for inactive
        fp_SetRegistryPrefs("FRMCALVIEW", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDCalView_C)))
        ' This is the _C set for FRMCALVIEW, fed from fields ending in CalView_C.
        fp_SetRegistryPrefs("FRMCALVIEW", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENCalView_C)))
        fp_SetRegistryPrefs("FRMCALVIEW", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDCalView_C)))
        fp_SetRegistryPrefs("FRMCALVIEW", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENCalView_C)))
        fp_SetRegistryPrefs("FRMCALVIEW", "FN_C", fs_FNCalView_C)
        fp_SetRegistryPrefs("FRMCALVIEW", "FSZ_C", fs_FSZCalView_C)
        fp_SetRegistryPrefs("FRMCALVIEW", "FST_C", fs_FSTCalView_C)
        fp_SetRegistryPrefs("FRMCALVIEW", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTCalView_C))

        'project control
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDPctrl)))
        ' FRMPROJECTCTRL is fed from fields ending in Pctrl. It is a separate section from
        ' FRMPROJECT further below, so the two screens keep separate appearance settings.
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENPctrl)))
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDPctrl)))
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENPctrl)))
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "FN", fs_FNPctrl)
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "FSZ", fs_FSZPctrl)
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "FST", fs_FSTPctrl)
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTPctrl))
        'change color for inactive
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDPctrl_C)))
        ' This is the _C set for FRMPROJECTCTRL, from fields ending in Pctrl_C.
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENPctrl_C)))
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDPctrl_C)))
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENPctrl_C)))
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "FN_C", fs_FNPctrl_C)
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "FSZ_C", fs_FSZPctrl_C)
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "FST_C", fs_FSTPctrl_C)
        fp_SetRegistryPrefs("FRMPROJECTCTRL", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTPctrl_C))

        'activity
        fp_SetRegistryPrefs("FRMACTIVITY", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDactivity)))
        ' FRMACTIVITY gets only the base eight keys, from fields ending in activity.
        fp_SetRegistryPrefs("FRMACTIVITY", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENactivity)))
        fp_SetRegistryPrefs("FRMACTIVITY", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDactivity)))
        fp_SetRegistryPrefs("FRMACTIVITY", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENactivity)))
        fp_SetRegistryPrefs("FRMACTIVITY", "FN", fs_FNactivity)
        fp_SetRegistryPrefs("FRMACTIVITY", "FSZ", fs_FSZactivity)
        fp_SetRegistryPrefs("FRMACTIVITY", "FST", fs_FSTactivity)
        fp_SetRegistryPrefs("FRMACTIVITY", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTactivity))

        'billing review
        fp_SetRegistryPrefs("FRMBILLREV", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDbillrev)))
        ' FRMBILLREV is fed from fields ending in billrev. Later in this method, the same section
        ' also receives the ON/OFF_TE/EL_NOTIFICATION flag.
        fp_SetRegistryPrefs("FRMBILLREV", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENbillrev)))
        fp_SetRegistryPrefs("FRMBILLREV", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDbillrev)))
        fp_SetRegistryPrefs("FRMBILLREV", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENbillrev)))
        fp_SetRegistryPrefs("FRMBILLREV", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENbillrev)))
        fp_SetRegistryPrefs("FRMBILLREV", "FN", fs_FNbillrev)
        fp_SetRegistryPrefs("FRMBILLREV", "FSZ", fs_FSZbillrev)
        fp_SetRegistryPrefs("FRMBILLREV", "FST", fs_FSTbillrev)
        fp_SetRegistryPrefs("FRMBILLREV", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTbillrev))
        'change color for inactive
        fp_SetRegistryPrefs("FRMBILLREV", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDbillrev_C)))
        ' This is the _C set for FRMBILLREV, from fields ending in billrev_C.
        fp_SetRegistryPrefs("FRMBILLREV", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENbillrev_C)))
        fp_SetRegistryPrefs("FRMBILLREV", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDbillrev_C)))
        fp_SetRegistryPrefs("FRMBILLREV", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENbillrev_C)))
        fp_SetRegistryPrefs("FRMBILLREV", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENbillrev_C)))
        fp_SetRegistryPrefs("FRMBILLREV", "FN_C", fs_FNbillrev_C)
        fp_SetRegistryPrefs("FRMBILLREV", "FSZ_C", fs_FSZbillrev_C)
        fp_SetRegistryPrefs("FRMBILLREV", "FST_C", fs_FSTbillrev_C)
        fp_SetRegistryPrefs("FRMBILLREV", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTbillrev_C))

        'billing schedule
        fp_SetRegistryPrefs("FRMBILLSCHED", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDbillsched))) 'background color for odd rows
        ' FRMBILLSCHED is fed from fields ending in billsched. The inline comments name each key's
        ' role, and the same roles apply to the same key names in every other section.
        fp_SetRegistryPrefs("FRMBILLSCHED", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENbillsched))) 'background color for even rows
        fp_SetRegistryPrefs("FRMBILLSCHED", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDbillsched))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMBILLSCHED", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENbillsched))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMBILLSCHED", "FN", fs_FNbillsched) 'font name
        fp_SetRegistryPrefs("FRMBILLSCHED", "FSZ", fs_FSZbillsched) 'font size
        fp_SetRegistryPrefs("FRMBILLSCHED", "FST", fs_FSTbillsched) 'font style
        fp_SetRegistryPrefs("FRMBILLSCHED", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTbillsched))
        'change color for inactive
        fp_SetRegistryPrefs("FRMBILLSCHED", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDbillsched_C))) 'background color for odd rows
        ' This is the _C set for FRMBILLSCHED. It mirrors the base keys, using fields ending in
        ' billsched_C.
        fp_SetRegistryPrefs("FRMBILLSCHED", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENbillsched_C))) 'background color for even rows
        fp_SetRegistryPrefs("FRMBILLSCHED", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDbillsched_C))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMBILLSCHED", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENbillsched_C))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMBILLSCHED", "FN_C", fs_FNbillsched_C) 'font name
        fp_SetRegistryPrefs("FRMBILLSCHED", "FSZ_C", fs_FSZbillsched_C) 'font size
        fp_SetRegistryPrefs("FRMBILLSCHED", "FST_C", fs_FSTbillsched_C) 'font style
        fp_SetRegistryPrefs("FRMBILLSCHED", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTbillsched_C))

        'budget screen
        fp_SetRegistryPrefs("FRMBUDG", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDbudget)))
        ' The FRMBUDG section name differs from the field suffix, budget. The two strings are
        ' unrelated, so renaming one does not require renaming the other, but the section string
        ' must match what the reading code expects.
        fp_SetRegistryPrefs("FRMBUDG", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENbudget)))
        fp_SetRegistryPrefs("FRMBUDG", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDbudget)))
        fp_SetRegistryPrefs("FRMBUDG", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENbudget)))
        fp_SetRegistryPrefs("FRMBUDG", "FN", fs_FNbudget)
        fp_SetRegistryPrefs("FRMBUDG", "FSZ", fs_FSZbudget)
        fp_SetRegistryPrefs("FRMBUDG", "FST", fs_FSTbudget)
        fp_SetRegistryPrefs("FRMBUDG", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTbudget))
        'change color for inactive
        fp_SetRegistryPrefs("FRMBUDG", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDbudget_C)))
        ' This is the _C set for FRMBUDG, from fields ending in budget_C.
        fp_SetRegistryPrefs("FRMBUDG", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENbudget_C)))
        fp_SetRegistryPrefs("FRMBUDG", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDbudget_C)))
        fp_SetRegistryPrefs("FRMBUDG", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENbudget_C)))
        fp_SetRegistryPrefs("FRMBUDG", "FN_C", fs_FNbudget_C)
        fp_SetRegistryPrefs("FRMBUDG", "FSZ_C", fs_FSZbudget_C)
        fp_SetRegistryPrefs("FRMBUDG", "FST_C", fs_FSTbudget_C)
        fp_SetRegistryPrefs("FRMBUDG", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTbudget_C))

        'Estimate screen
        fp_SetRegistryPrefs("FRMESTIMATE", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDEstimate)))
        ' FRMESTIMATE is fed from fields ending in Estimate.
        fp_SetRegistryPrefs("FRMESTIMATE", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENEstimate)))
        fp_SetRegistryPrefs("FRMESTIMATE", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDEstimate)))
        fp_SetRegistryPrefs("FRMESTIMATE", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENEstimate)))
        fp_SetRegistryPrefs("FRMESTIMATE", "FN", fs_FNEstimate)
        fp_SetRegistryPrefs("FRMESTIMATE", "FSZ", fs_FSZEstimate)
        fp_SetRegistryPrefs("FRMESTIMATE", "FST", fs_FSTEstimate)
        fp_SetRegistryPrefs("FRMESTIMATE", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTEstimate))
        'change color for inactive
        fp_SetRegistryPrefs("FRMESTIMATE", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDEstimate_C)))
        ' This is the _C set for FRMESTIMATE, from fields ending in Estimate_C.
        fp_SetRegistryPrefs("FRMESTIMATE", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENEstimate_C)))
        fp_SetRegistryPrefs("FRMESTIMATE", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDEstimate_C)))
        fp_SetRegistryPrefs("FRMESTIMATE", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENEstimate_C)))
        fp_SetRegistryPrefs("FRMESTIMATE", "FN_C", fs_FNEstimate_C)
        fp_SetRegistryPrefs("FRMESTIMATE", "FSZ_C", fs_FSZEstimate_C)
        fp_SetRegistryPrefs("FRMESTIMATE", "FST_C", fs_FSTEstimate_C)
        fp_SetRegistryPrefs("FRMESTIMATE", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTEstimate_C))

        'client 
        fp_SetRegistryPrefs("FRMCLIENT", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDclient))) 'background color for odd rows
        ' FRMCLIENT is fed from fields ending in client.
        fp_SetRegistryPrefs("FRMCLIENT", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENclient))) 'background color for even rows
        fp_SetRegistryPrefs("FRMCLIENT", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDclient))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMCLIENT", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENclient))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMCLIENT", "FN", fs_FNclient) 'font name
        fp_SetRegistryPrefs("FRMCLIENT", "FSZ", fs_FSZclient) 'font size
        fp_SetRegistryPrefs("FRMCLIENT", "FST", fs_FSTclient) 'font style
        fp_SetRegistryPrefs("FRMCLIENT", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTclient))
        'change color for inactive
        fp_SetRegistryPrefs("FRMCLIENT", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDclient_C))) 'background color for odd rows
        ' This is the _C set for FRMCLIENT, from fields ending in client_C.
        fp_SetRegistryPrefs("FRMCLIENT", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENclient_C))) 'background color for even rows
        fp_SetRegistryPrefs("FRMCLIENT", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDclient_C))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMCLIENT", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENclient_C))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMCLIENT", "FN_C", fs_FNclient_C) 'font name
        fp_SetRegistryPrefs("FRMCLIENT", "FSZ_C", fs_FSZclient_C) 'font size
        fp_SetRegistryPrefs("FRMCLIENT", "FST_C", fs_FSTclient_C) 'font style
        fp_SetRegistryPrefs("FRMCLIENT", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTclient_C))

        'client - contact 
        fp_SetRegistryPrefs("FRMCLICON", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDclientcontact))) 'background color for odd rows
        ' FRMCLICON is fed from fields ending in clientcontact. It has only the base set, with no
        ' _C keys.
        fp_SetRegistryPrefs("FRMCLICON", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENclientcontact))) 'background color for even rows
        fp_SetRegistryPrefs("FRMCLICON", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDclientcontact))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMCLICON", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENclientcontact))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMCLICON", "FN", fs_FNclientcontact) 'font name
        fp_SetRegistryPrefs("FRMCLICON", "FSZ", fs_FSZclientcontact) 'font size
        fp_SetRegistryPrefs("FRMCLICON", "FST", fs_FSTclientcontact) 'font style
        fp_SetRegistryPrefs("FRMCLICON", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTclientcontact))

        'employee 
        fp_SetRegistryPrefs("FRMEMP", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDemployee))) 'background color for odd rows
        ' FRMEMP is fed from fields ending in employee.
        fp_SetRegistryPrefs("FRMEMP", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENemployee))) 'background color for even rows
        fp_SetRegistryPrefs("FRMEMP", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDemployee))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMEMP", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENemployee))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMEMP", "FN", fs_FNemployee) 'font name
        fp_SetRegistryPrefs("FRMEMP", "FSZ", fs_FSZemployee) 'font size
        fp_SetRegistryPrefs("FRMEMP", "FST", fs_FSTemployee) 'font style
        fp_SetRegistryPrefs("FRMEMP", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTemployee))
        'change color for inactive
        fp_SetRegistryPrefs("FRMEMP", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDemployee_C))) 'background color for odd rows
        ' This is the _C set for FRMEMP, from fields ending in employee_C.
        fp_SetRegistryPrefs("FRMEMP", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENemployee_C))) 'background color for even rows
        fp_SetRegistryPrefs("FRMEMP", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDemployee_C))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMEMP", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENemployee_C))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMEMP", "FN_C", fs_FNemployee_C) 'font name
        fp_SetRegistryPrefs("FRMEMP", "FSZ_C", fs_FSZemployee_C) 'font size
        fp_SetRegistryPrefs("FRMEMP", "FST_C", fs_FSTemployee_C) 'font style
        fp_SetRegistryPrefs("FRMEMP", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTemployee_C))

        'Expense
        fp_SetRegistryPrefs("FRMEXPENSE", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDexpense))) 'background color for odd rows
        ' FRMEXPENSE is fed from fields ending in expense. It has only the base set.
        fp_SetRegistryPrefs("FRMEXPENSE", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENexpense))) 'background color for even rows
        fp_SetRegistryPrefs("FRMEXPENSE", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDexpense))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMEXPENSE", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENexpense))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMEXPENSE", "FN", fs_FNexpense) 'font name
        fp_SetRegistryPrefs("FRMEXPENSE", "FSZ", fs_FSZexpense) 'font size
        fp_SetRegistryPrefs("FRMEXPENSE", "FST", fs_FSTexpense) 'font style
        fp_SetRegistryPrefs("FRMEXPENSE", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTexpense))

        'Expense Log
        fp_SetRegistryPrefs("FRMEXPLOG", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDexpenselog)))
        ' FRMEXPLOG is fed from fields ending in expenselog. The same section later receives
        ' BILLABLE, BILLED and NONBILLABLE label texts, but only when those labels are not empty.
        fp_SetRegistryPrefs("FRMEXPLOG", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENexpenselog)))
        fp_SetRegistryPrefs("FRMEXPLOG", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDexpenselog)))
        fp_SetRegistryPrefs("FRMEXPLOG", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENexpenselog)))
        fp_SetRegistryPrefs("FRMEXPLOG", "FN", fs_FNexpenselog)
        fp_SetRegistryPrefs("FRMEXPLOG", "FSZ", fs_FSZexpenselog)
        fp_SetRegistryPrefs("FRMEXPLOG", "FST", fs_FSTexpenselog)
        fp_SetRegistryPrefs("FRMEXPLOG", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTexpenselog))
        'change color for inactive
        fp_SetRegistryPrefs("FRMEXPLOG", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDexpenselog_C)))
        ' This is the _C set for FRMEXPLOG, from fields ending in expenselog_C.
        fp_SetRegistryPrefs("FRMEXPLOG", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENexpenselog_C)))
        fp_SetRegistryPrefs("FRMEXPLOG", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDexpenselog_C)))
        fp_SetRegistryPrefs("FRMEXPLOG", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENexpenselog_C)))
        fp_SetRegistryPrefs("FRMEXPLOG", "FN_C", fs_FNexpenselog_C)
        fp_SetRegistryPrefs("FRMEXPLOG", "FSZ_C", fs_FSZexpenselog_C)
        fp_SetRegistryPrefs("FRMEXPLOG", "FST_C", fs_FSTexpenselog_C)
        fp_SetRegistryPrefs("FRMEXPLOG", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTexpenselog_C))
        'Fee schedule
        fp_SetRegistryPrefs("FRMFEESHED", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDfeeschedule)))
        ' FRMFEESHED is fed from fields ending in feeschedule. It is distinct from FRMFEESCHEDEXP
        ' just below, which uses the Expfeeschedule fields.
        fp_SetRegistryPrefs("FRMFEESHED", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENfeeschedule)))
        fp_SetRegistryPrefs("FRMFEESHED", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDfeeschedule)))
        fp_SetRegistryPrefs("FRMFEESHED", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENfeeschedule)))
        fp_SetRegistryPrefs("FRMFEESHED", "FN", fs_FNfeeschedule)
        fp_SetRegistryPrefs("FRMFEESHED", "FSZ", fs_FSZfeeschedule)
        fp_SetRegistryPrefs("FRMFEESHED", "FST", fs_FSTfeeschedule)
        fp_SetRegistryPrefs("FRMFEESHED", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTfeeschedule))
        'change color for inactive
        fp_SetRegistryPrefs("FRMFEESHED", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDfeeschedule_C)))
        ' This is the _C set for FRMFEESHED, from fields ending in feeschedule_C.
        fp_SetRegistryPrefs("FRMFEESHED", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENfeeschedule_C)))
        fp_SetRegistryPrefs("FRMFEESHED", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDfeeschedule_C)))
        fp_SetRegistryPrefs("FRMFEESHED", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENfeeschedule_C)))
        fp_SetRegistryPrefs("FRMFEESHED", "FN_C", fs_FNfeeschedule_C)
        fp_SetRegistryPrefs("FRMFEESHED", "FSZ_C", fs_FSZfeeschedule_C)
        fp_SetRegistryPrefs("FRMFEESHED", "FST_C", fs_FSTfeeschedule_C)
        fp_SetRegistryPrefs("FRMFEESHED", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTfeeschedule_C))
        'expense fee schedule
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDExpfeeschedule)))
        ' FRMFEESCHEDEXP is fed from fields ending in Expfeeschedule.
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENExpfeeschedule)))
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDExpfeeschedule)))
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENExpfeeschedule)))
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "FN", fs_FNExpfeeschedule)
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "FSZ", fs_FSZExpfeeschedule)
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "FST", fs_FSTExpfeeschedule)
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTExpfeeschedule))
        'change color for inactive
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDExpfeeschedule_C)))
        ' This is the _C set for FRMFEESCHEDEXP, from fields ending in Expfeeschedule_C.
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENExpfeeschedule_C)))
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDExpfeeschedule_C)))
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENExpfeeschedule_C)))
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "FN_C", fs_FNExpfeeschedule_C)
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "FSZ_C", fs_FSZExpfeeschedule_C)
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "FST_C", fs_FSTExpfeeschedule_C)
        fp_SetRegistryPrefs("FRMFEESCHEDEXP", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTExpfeeschedule_C))
        'grouping
        fp_SetRegistryPrefs("FRMGROUPING", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDgrouping))) 'background color for odd rows
        ' FRMGROUPING is fed from fields ending in grouping.
        fp_SetRegistryPrefs("FRMGROUPING", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENgrouping))) 'background color for even rows
        fp_SetRegistryPrefs("FRMGROUPING", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDgrouping))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMGROUPING", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENgrouping))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMGROUPING", "FN", fs_FNgrouping) 'font name
        fp_SetRegistryPrefs("FRMGROUPING", "FSZ", fs_FSZgrouping) 'font size
        fp_SetRegistryPrefs("FRMGROUPING", "FST", fs_FSTgrouping) 'font style
        fp_SetRegistryPrefs("FRMGROUPING", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTgrouping))
        'change color for inactive
        fp_SetRegistryPrefs("FRMGROUPING", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDgrouping_C))) 'background color for odd rows
        ' This is the _C set for FRMGROUPING, from fields ending in grouping_C.
        fp_SetRegistryPrefs("FRMGROUPING", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENgrouping_C))) 'background color for even rows
        fp_SetRegistryPrefs("FRMGROUPING", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDgrouping_C))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMGROUPING", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENgrouping_C))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMGROUPING", "FN_C", fs_FNgrouping_C) 'font name
        fp_SetRegistryPrefs("FRMGROUPING", "FSZ_C", fs_FSZgrouping_C) 'font size
        fp_SetRegistryPrefs("FRMGROUPING", "FST_C", fs_FSTgrouping_C) 'font style
        fp_SetRegistryPrefs("FRMGROUPING", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTgrouping_C))

        'invoice review
        fp_SetRegistryPrefs("FRMINVREV", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDinvrev))) 'background color for odd rows
        ' FRMINVREV is fed from fields ending in invrev.
        fp_SetRegistryPrefs("FRMINVREV", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENinvrev))) 'background color for even rows
        fp_SetRegistryPrefs("FRMINVREV", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDinvrev))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMINVREV", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENinvrev))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMINVREV", "FN", fs_FNinvrev) 'font name
        fp_SetRegistryPrefs("FRMINVREV", "FSZ", fs_FSZinvrev) 'font size
        fp_SetRegistryPrefs("FRMINVREV", "FST", fs_FSTinvrev) 'font style
        fp_SetRegistryPrefs("FRMINVREV", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTinvrev))
        'change color for inactive
        fp_SetRegistryPrefs("FRMINVREV", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDinvrev_C))) 'background color for odd rows
        ' This is the _C set for FRMINVREV, from fields ending in invrev_C.
        fp_SetRegistryPrefs("FRMINVREV", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENinvrev_C))) 'background color for even rows
        fp_SetRegistryPrefs("FRMINVREV", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDinvrev_C))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMINVREV", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENinvrev_C))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMINVREV", "FN_C", fs_FNinvrev_C) 'font name
        fp_SetRegistryPrefs("FRMINVREV", "FSZ_C", fs_FSZinvrev_C) 'font size
        fp_SetRegistryPrefs("FRMINVREV", "FST_C", fs_FSTinvrev_C) 'font style
        fp_SetRegistryPrefs("FRMINVREV", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTinvrev_C))

        'manual invoice
        fp_SetRegistryPrefs("FRMMANINV", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDmaninv))) 'background color for odd rows
        ' FRMMANINV is fed from fields ending in maninv.
        fp_SetRegistryPrefs("FRMMANINV", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENmaninv))) 'background color for even rows
        fp_SetRegistryPrefs("FRMMANINV", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDmaninv))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMMANINV", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENmaninv))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMMANINV", "FN", fs_FNmaninv) 'font name
        fp_SetRegistryPrefs("FRMMANINV", "FSZ", fs_FSZmaninv) 'font size
        fp_SetRegistryPrefs("FRMMANINV", "FST", fs_FSTmaninv) 'font style
        fp_SetRegistryPrefs("FRMMANINV", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTmaninv))
        'change color for inactive
        fp_SetRegistryPrefs("FRMMANINV", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDmaninv_C))) 'background color for odd rows
        ' This is the _C set for FRMMANINV, from fields ending in maninv_C.
        fp_SetRegistryPrefs("FRMMANINV", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENmaninv_C))) 'background color for even rows
        fp_SetRegistryPrefs("FRMMANINV", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDmaninv_C))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMMANINV", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENmaninv_C))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMMANINV", "FN_C", fs_FNmaninv_C) 'font name
        fp_SetRegistryPrefs("FRMMANINV", "FSZ_C", fs_FSZmaninv_C) 'font size
        fp_SetRegistryPrefs("FRMMANINV", "FST_C", fs_FSTmaninv_C) 'font style
        fp_SetRegistryPrefs("FRMMANINV", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTmaninv_C))

        'payment
        fp_SetRegistryPrefs("FRMPAYMENT", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDpayment))) 'background color for odd rows
        ' FRMPAYMENT is fed from fields ending in payment.
        fp_SetRegistryPrefs("FRMPAYMENT", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENpayment))) 'background color for even rows
        fp_SetRegistryPrefs("FRMPAYMENT", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDpayment))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMPAYMENT", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENpayment))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMPAYMENT", "FN", fs_FNpayment) 'font name
        fp_SetRegistryPrefs("FRMPAYMENT", "FSZ", fs_FSZpayment) 'font size
        fp_SetRegistryPrefs("FRMPAYMENT", "FST", fs_FSTpayment) 'font style
        fp_SetRegistryPrefs("FRMPAYMENT", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTpayment))
        'change color for inactive
        fp_SetRegistryPrefs("FRMPAYMENT", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDpayment_C))) 'background color for odd rows
        ' This is the _C set for FRMPAYMENT, from fields ending in payment_C.
        fp_SetRegistryPrefs("FRMPAYMENT", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENpayment_C))) 'background color for even rows
        fp_SetRegistryPrefs("FRMPAYMENT", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDpayment_C))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMPAYMENT", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENpayment_C))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMPAYMENT", "FN_C", fs_FNpayment_C) 'font name
        fp_SetRegistryPrefs("FRMPAYMENT", "FSZ_C", fs_FSZpayment_C) 'font size
        fp_SetRegistryPrefs("FRMPAYMENT", "FST_C", fs_FSTpayment_C) 'font style
        fp_SetRegistryPrefs("FRMPAYMENT", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTpayment_C))

        'project
        fp_SetRegistryPrefs("FRMPROJECT", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDproject)))
        ' FRMPROJECT is fed from fields ending in project. It is kept apart from FRMPROJECTCTRL
        ' above.
        fp_SetRegistryPrefs("FRMPROJECT", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENproject)))
        fp_SetRegistryPrefs("FRMPROJECT", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDproject)))
        fp_SetRegistryPrefs("FRMPROJECT", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENproject)))
        fp_SetRegistryPrefs("FRMPROJECT", "FN", fs_FNproject)
        fp_SetRegistryPrefs("FRMPROJECT", "FSZ", fs_FSZproject)
        fp_SetRegistryPrefs("FRMPROJECT", "FST", fs_FSTproject)
        fp_SetRegistryPrefs("FRMPROJECT", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTproject))
        'change color for inactive
        fp_SetRegistryPrefs("FRMPROJECT", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDproject_C)))
        ' This is the _C set for FRMPROJECT, from fields ending in project_C.
        fp_SetRegistryPrefs("FRMPROJECT", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENproject_C)))
        fp_SetRegistryPrefs("FRMPROJECT", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDproject_C)))
        fp_SetRegistryPrefs("FRMPROJECT", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENproject_C)))
        fp_SetRegistryPrefs("FRMPROJECT", "FN_C", fs_FNproject_C)
        fp_SetRegistryPrefs("FRMPROJECT", "FSZ_C", fs_FSZproject_C)
        fp_SetRegistryPrefs("FRMPROJECT", "FST_C", fs_FSTproject_C)
        fp_SetRegistryPrefs("FRMPROJECT", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTproject_C))
        'reports
        fp_SetRegistryPrefs("FRMREPORTS", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDreports))) 'background color for odd rows
        ' FRMREPORTS is fed from fields ending in reports.
        fp_SetRegistryPrefs("FRMREPORTS", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENreports))) 'background color for even rows
        fp_SetRegistryPrefs("FRMREPORTS", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDreports))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMREPORTS", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENreports))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMREPORTS", "FN", fs_FNreports) 'font name
        fp_SetRegistryPrefs("FRMREPORTS", "FSZ", fs_FSZreports) 'font size
        fp_SetRegistryPrefs("FRMREPORTS", "FST", fs_FSTreports) 'font style
        fp_SetRegistryPrefs("FRMREPORTS", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTreports))
        'change color for inactive
        fp_SetRegistryPrefs("FRMREPORTS", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDreports_C))) 'background color for odd rows
        ' This is the _C set for FRMREPORTS, from fields ending in reports_C.
        fp_SetRegistryPrefs("FRMREPORTS", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENreports_C))) 'background color for even rows
        fp_SetRegistryPrefs("FRMREPORTS", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDreports_C))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMREPORTS", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENreports_C))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMREPORTS", "FN_C", fs_FNreports_C) 'font name
        fp_SetRegistryPrefs("FRMREPORTS", "FSZ_C", fs_FSZreports_C) 'font size
        fp_SetRegistryPrefs("FRMREPORTS", "FST_C", fs_FSTreports_C) 'font style
        fp_SetRegistryPrefs("FRMREPORTS", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTreports_C))

        'search
        fp_SetRegistryPrefs("FRMSEARCH", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDsearch))) 'background color for odd rows
        ' FRMSEARCH is fed from fields ending in search.
        fp_SetRegistryPrefs("FRMSEARCH", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENsearch))) 'background color for even rows
        fp_SetRegistryPrefs("FRMSEARCH", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDsearch))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMSEARCH", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENsearch))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMSEARCH", "FN", fs_FNsearch) 'font name
        fp_SetRegistryPrefs("FRMSEARCH", "FSZ", fs_FSZsearch) 'font size
        fp_SetRegistryPrefs("FRMSEARCH", "FST", fs_FSTsearch) 'font style
        fp_SetRegistryPrefs("FRMSEARCH", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTsearch))
        'change color for inactive
        fp_SetRegistryPrefs("FRMSEARCH", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDsearch_C))) 'background color for odd rows
        ' This is the _C set for FRMSEARCH, from fields ending in search_C.
        fp_SetRegistryPrefs("FRMSEARCH", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENsearch_C))) 'background color for even rows
        fp_SetRegistryPrefs("FRMSEARCH", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDsearch_C))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMSEARCH", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENsearch_C))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMSEARCH", "FN_C", fs_FNsearch_C) 'font name
        fp_SetRegistryPrefs("FRMSEARCH", "FSZ_C", fs_FSZsearch_C) 'font size
        fp_SetRegistryPrefs("FRMSEARCH", "FST_C", fs_FSTsearch_C) 'font style
        fp_SetRegistryPrefs("FRMSEARCH", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTsearch_C))

        'timecard
        fp_SetRegistryPrefs("FRMTIMECARD", "CBODD", CStr(ColorTranslator.ToOle(fs_CBODDtimecard))) 'background color for odd rows
        ' FRMTIMECARD is fed from fields ending in timecard. Besides the colors and fonts, this
        ' section also gets the three label texts and the four hide flags that follow.
        fp_SetRegistryPrefs("FRMTIMECARD", "CBEVEN", CStr(ColorTranslator.ToOle(fs_CBEVENtimecard))) 'background color for even rows
        fp_SetRegistryPrefs("FRMTIMECARD", "CFODD", CStr(ColorTranslator.ToOle(fs_CFODDtimecard))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMTIMECARD", "CFEVEN", CStr(ColorTranslator.ToOle(fs_CFEVENtimecard))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMTIMECARD", "FN", fs_FNtimecard) 'font name
        fp_SetRegistryPrefs("FRMTIMECARD", "FSZ", fs_FSZtimecard) 'font size
        fp_SetRegistryPrefs("FRMTIMECARD", "FST", fs_FSTtimecard) 'font style
        fp_SetRegistryPrefs("FRMTIMECARD", "ROWHEIGHT", CStr(fdbl_ROWHEIGHTtimecard))
        'change color for inactive
        fp_SetRegistryPrefs("FRMTIMECARD", "CBODD_C", CStr(ColorTranslator.ToOle(fs_CBODDtimecard_C))) 'background color for odd rows
        ' This is the _C set for FRMTIMECARD, from fields ending in timecard_C.
        fp_SetRegistryPrefs("FRMTIMECARD", "CBEVEN_C", CStr(ColorTranslator.ToOle(fs_CBEVENtimecard_C))) 'background color for even rows
        fp_SetRegistryPrefs("FRMTIMECARD", "CFODD_C", CStr(ColorTranslator.ToOle(fs_CFODDtimecard_C))) 'foreground color for odd rows
        fp_SetRegistryPrefs("FRMTIMECARD", "CFEVEN_C", CStr(ColorTranslator.ToOle(fs_CFEVENtimecard_C))) 'foreground color for even rows
        fp_SetRegistryPrefs("FRMTIMECARD", "FN_C", fs_FNtimecard_C) 'font name
        fp_SetRegistryPrefs("FRMTIMECARD", "FSZ_C", fs_FSZtimecard_C) 'font size
        fp_SetRegistryPrefs("FRMTIMECARD", "FST_C", fs_FSTtimecard_C) 'font style
        fp_SetRegistryPrefs("FRMTIMECARD", "ROWHEIGHT_C", CStr(fdbl_ROWHEIGHTtimecard_C))

        'billable label
        Dim lsBillableLabel As String = lblBillable.Text & ""
        ' Appending "" turns a Nothing Text into "", so the comparison never meets a null. An
        ' empty label makes no call at all, so this method leaves whatever the section already
        ' holds for BILLABLE untouched.
        If lsBillableLabel <> "" Then
            fp_SetRegistryPrefs("FRMTIMECARD", "BILLABLE", lsBillableLabel)
        End If

        ' BILLED follows the same rule as BILLABLE: empty text is skipped rather than stored.
        Dim lsBilledLabel As String = lblBilled.Text & ""
        If lsBilledLabel <> "" Then
            fp_SetRegistryPrefs("FRMTIMECARD", "BILLED", lsBilledLabel)
        End If

        ' NONBILLABLE follows the same rule. If a label is blanked, its key is not cleared by this
        ' method.
        Dim lsNonBillableLabel As String = lblNonBillable.Text & ""
        If lsNonBillableLabel <> "" Then
            fp_SetRegistryPrefs("FRMTIMECARD", "NONBILLABLE", lsNonBillableLabel)
        End If

        'hide/show time description
        fp_SetRegistryPrefs("FRMTIMECARD", "TEDESCHIDE", CStr(chkTEDescHide.CheckState))

        'hide/show time pn
        fp_SetRegistryPrefs("FRMTIMECARD", "TEPNHIDE", CStr(chkTEPNHide.CheckState))

        'hide/show expense mf
        fp_SetRegistryPrefs("FRMTIMECARD", "TEMFHIDE", CStr(chkTEMFHide.CheckState))
        'hide/show expense pf
        fp_SetRegistryPrefs("FRMTIMECARD", "TEPFHIDE", CStr(chkTEPFHide.CheckState))

        'skip exit warning
        fp_SetRegistryPrefs("GENERAL", "SKIP_EXIT_WARNING", CStr(chkSkipExitWarn.CheckState))
        ' The stored value is CStr of the CheckState enum, which gives "0" for Unchecked, "1" for
        ' Checked and "2" for Indeterminate. The global keeps only "1" for Checked and maps both
        ' other states to "0".
        If chkSkipExitWarn.CheckState = CheckState.Checked Then
            gs_SkipExitWarn = "1"
        Else
            gs_SkipExitWarn = "0"
        End If
        'turning off sound on or off
        fp_SetRegistryPrefs("GENERAL", "TURN_OFF_SOUND", CStr(TurnOFFCheckBox.Checked))
        'turning off TE /EL notifiaction or not
        fp_SetRegistryPrefs("FRMBILLREV", "ON/OFF_TE/EL_NOTIFICATION", CStr(TurnOFFTEELCheckBox.Checked And -1))

        'turning off NON-MDI forms or not
        fp_SetRegistryPrefs("GENERAL", "NON_MDI_SCREENS", CStr(NONMDICheckBox.Checked))
        'Turning off Tabbed-MDI forms or not 
        fp_SetRegistryPrefs("GENERAL", "TABBED_MDI_SCREENS", CStr(chkTabbedMdi.Checked))

        ' The combo box text is stored with no check, so an empty selection is written as an empty
        ' value.
        fp_SetRegistryPrefs("FRMCALVIEW", "TOP_PROJECTS", cmbAutoFillProj.Text)

        ' Checked And -1 turns the Boolean into an Integer, giving "-1" when checked and "0" when
        ' not; the TE/EL notification key above uses the same form. TURN_OFF_SOUND,
        ' NON_MDI_SCREENS and TABBED_MDI_SCREENS store CStr of a Boolean, "True" or "False". The
        ' CheckState keys store "0", "1" or "2". Code that reads these back must parse each key in
        ' its own format.
        fp_SetRegistryPrefs("GENERAL", "TURN_OFF_USAGE_TRACKING", CStr(chkTurnOffUsageTracking.Checked And -1))
        ' This mirrors the saved usage-tracking choice into gb_IsUsageTrackingOFF, so the current
        ' session follows it at once.
        If chkTurnOffUsageTracking.Checked = False Then
            gb_IsUsageTrackingOFF = False
        Else
            gb_IsUsageTrackingOFF = True
        End If

        'turning off Navigator or not
        fp_SetRegistryPrefs("GENERAL", "ON/OFF_NAVIGATOR", CStr(CheckNavOnOff.CheckState))

        'Launch the TimerControl
        fp_SetRegistryPrefs("frmTimer", "LAUNCHTIMERCONTROL", CStr(chkLanchTC.CheckState))
        ' This goes into the frmTimer section next to LAUNCHTIMERCONTROL, stored as a CheckState
        ' number like the other check boxes.
        fp_SetRegistryPrefs("frmTimer", "AUTOSTARTTIMER", CStr(chkAutoStartTimer.CheckState))

        'turning off Automatic upadate or not
        fp_SetRegistryPrefs("GENERAL", "ON/OFF_AUTOUPDATE", CStr(CheckAutoUpd.CheckState))

        'the start the reminder
        fp_SetRegistryPrefs("GENERAL", "START_REMINDER", CStr(chkStartReminder.CheckState))

        'Expense log 
        'billable label
        Dim lsBillableLabelEL As String = lblBillableEL.Text & ""
        ' These are the expense-log counterparts of the time-card labels, written to FRMEXPLOG
        ' under the same three key names. Empty text is skipped here too.
        If lsBillableLabelEL <> "" Then
            fp_SetRegistryPrefs("FRMEXPLOG", "BILLABLE", lsBillableLabelEL)
        End If
        Dim lsBilledLabelEL As String = lblBilledEL.Text & ""
        ' When lblBilledEL is empty, no call is made and the FRMEXPLOG BILLED key is left as it
        ' was.
        If lsBilledLabelEL <> "" Then
            fp_SetRegistryPrefs("FRMEXPLOG", "BILLED", lsBilledLabelEL)
        End If
        Dim lsNonBillableLabelEL As String = lblNonBillableEL.Text & ""
        ' When lblNonBillableEL is empty, no call is made and the FRMEXPLOG NONBILLABLE key is
        ' left as it was.
        If lsNonBillableLabelEL <> "" Then
            fp_SetRegistryPrefs("FRMEXPLOG", "NONBILLABLE", lsNonBillableLabelEL)
        End If

        ' Unlike the labels, the prefixes are stored even when empty. Both the saved value and
        ' gs_ACPrefix become "" in that case.
        Dim ls_ACPrefix As String = txtACPrefix.Text & ""
        fp_SetRegistryPrefs("GENERAL", "ACPREFIX", ls_ACPrefix)
        gs_ACPrefix = ls_ACPrefix
        ' gs_ECPrefix is updated straight after saving, so later code in this session sees the new
        ' prefix without reading it back.
        Dim ls_ECPrefix As String = txtECPrefix.Text & ""
        fp_SetRegistryPrefs("GENERAL", "ECPREFIX", ls_ECPrefix)
        gs_ECPrefix = ls_ECPrefix
        'report file location
        Dim lsRptFilesPath As String = txtLocRptFiles.Text & ""
        ' A blank or all-space path is replaced by AppPath & "\Reports", and that default is what
        ' gets saved. An empty box therefore still writes a value.
        If Trim(lsRptFilesPath) = "" Then
            lsRptFilesPath = AppPath & "\Reports"
        End If
        ' After the fallback above this test passes, because the path can no longer be empty.
        If lsRptFilesPath <> "" Then
            ' Trim here is the VB Trim, which removes spaces only; it does not remove Chr(0). That
            ' is why trailing null characters need the separate loop below.
            gs_ReportDir = Trim(lsRptFilesPath)
            Dim asLastChar As String = Trim(gs_ReportDir).Substring(Trim(gs_ReportDir).Length - 1, 1)
            ' Asc of 0 means the last character is a null character. The loop strips nulls one at
            ' a time from the end, so "C:\Rpt" followed by two Chr(0) becomes "C:\Rpt".
            If Asc(asLastChar) = 0 Then
                Do While Asc(asLastChar) = 0
                    gs_ReportDir = Trim(gs_ReportDir).Substring(0, Trim(gs_ReportDir).Length - 1)
                    asLastChar = Trim(gs_ReportDir).Substring(Trim(gs_ReportDir).Length - 1, 1)
                Loop
            End If
            ' The report path is saved under an empty section name with key Reports, and it is
            ' saved before the backslash is added. Moving the next line above this call would
            ' store the trailing separator too.
            fp_SetRegistryPrefs("", "Reports", gs_ReportDir)
            ' The global always ends with a separator while the stored value does not. For
            ' example, a text of "C:\Rpt " is stored as "C:\Rpt" and held in gs_ReportDir as
            ' "C:\Rpt\".
            gs_ReportDir = Trim(gs_ReportDir) & "\"
        End If
        'report design location
        Dim lsRptDesignPath As String = txtLocRptDesign.Text & ""
        ' There is no fallback for the designer path. An empty box leaves both gs_ReportDesigner
        ' and its saved value unchanged, and no backslash is appended.
        If lsRptDesignPath <> "" Then
            gs_ReportDesigner = Trim(lsRptDesignPath)

            ' This repeats the trailing-null strip used for the report folder, for the same
            ' reason: Trim leaves Chr(0) in place.
            Dim asLastChar As String = Trim(gs_ReportDesigner).Substring(Trim(gs_ReportDesigner).Length - 1, 1)
            If Asc(asLastChar) = 0 Then
                Do While Asc(asLastChar) = 0
                    gs_ReportDesigner = Trim(gs_ReportDesigner).Substring(0, Trim(gs_ReportDesigner).Length - 1)
                    asLastChar = Trim(gs_ReportDesigner).Substring(Trim(gs_ReportDesigner).Length - 1, 1)
                Loop
            End If
            ' The designer path is stored under the empty section name, like Reports, with key
            ' ReportDesigner.
            fp_SetRegistryPrefs("", "ReportDesigner", gs_ReportDesigner)

        End If

        ' The CheckState number is stored, while gi_AllowQBDeletePrefs becomes 1 only when the box
        ' is Checked. An Indeterminate box is stored as "2" but treated as 0 in memory.
        fp_SetRegistryPrefs("GENERAL", "ALLOW_QB_DELETE", CStr(chkQBDelete.CheckState))
        If chkQBDelete.CheckState = CheckState.Checked Then
            gi_AllowQBDeletePrefs = 1
        Else
            gi_AllowQBDeletePrefs = 0
        End If

        'hide expense bar
        fp_SetRegistryPrefs("GENERAL", "HIDE_EXP_BAR", CStr(ChkHideExpBar.CheckState))
        ' This applies at once to the main form's docked area through frmMain.DefInstance, in
        ' addition to saving the setting.
        If ChkHideExpBar.CheckState = CheckState.Checked Then
            frmMain.DefInstance.DockfrmMain.Visible = False 'for hiding the Explorer bar from mainform
        Else
            frmMain.DefInstance.DockfrmMain.Visible = True
        End If


        ' This is stored as a CheckState number and mirrored into gi_AutoMatchOff as 1 for Checked
        ' and 0 for any other state.
        fp_SetRegistryPrefs("GENERAL", "CMB_AUTO_MATCH_OFF", CStr(chkAutoMatch.CheckState))
        If chkAutoMatch.CheckState = CheckState.Checked Then
            gi_AutoMatchOff = 1
        Else
            gi_AutoMatchOff = 0
        End If
        'folder location
        fp_SetRegistryPrefs("GENERAL", "FOLDER_LOC", txtAutoFolder.Text.Trim)
        ' The custom invoice folder is stored trimmed and possibly empty.
        fp_SetRegistryPrefs("GENERAL", "CUSTOM_FOLDER_LOC", txtCustInvLoc.Text.Trim)
        Dim lscustinvPath As String = txtCustInvLoc.Text.Trim & ""
        ' When the folder is blank, only the in-memory gs_InvoiceDir falls back to AppPath &
        ' "\Invoices" and the empty value stays saved. The report folder is handled the other way,
        ' with its fallback written to storage.
        If Trim(lscustinvPath) = "" Then
            lscustinvPath = AppPath & "\Invoices"
        End If
        ' No trailing backslash is added here, unlike gs_ReportDir. Code that joins a file name to
        ' gs_InvoiceDir must supply the separator itself.
        gs_InvoiceDir = lscustinvPath

        'update folder location
        fp_SetRegistryPrefs("GENERAL", "UPDATE_FOLDER", txtAutoUpdate.Text.Trim)
        ' The update folder is saved and mirrored trimmed, with no fallback, so an empty box
        ' leaves gs_AutoUpdateFolder empty.
        gs_AutoUpdateFolder = txtAutoUpdate.Text.Trim
        'Theme
        fp_SetRegistryPrefs("GENERAL", "Theme", cmbTheme.Text)

    End Sub

#End Region
End Class
