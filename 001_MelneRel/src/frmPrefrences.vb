' Declares the state of a Windows Forms preferences form: a few Boolean flags, a large region of
' per-area display-setting fields, the controls the form holds, and two Shared fields. The display
' settings come in groups named by a common suffix, and each group has the same shape of four
' Color values, three Strings and one Double. Most groups have a twin whose names end in "_C" with
' the same shape. The controls are declared Friend WithEvents, so they are reachable across the
' assembly and can be wired to handlers with Handles clauses.
Imports Microsoft.Win32
Imports System.Data.SqlClient

Partial Public Class frmPrefrences
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Instance Booleans start as False in Visual Basic, so this flag reads False on every new form
    ''' until something sets it.
    ''' </summary>
    Private blnAskForSaveChanges As Boolean
    ''' <summary>
    ''' Kept as its own field, separate from fb_FormLoading below, so each of the two flags can be
    ''' set and cleared on its own; both start False.
    ''' </summary>
    Private blnFormLoadComplete As Boolean
    Private fb_FormLoading As Boolean

#Region "Preference Form Settings Start"
    ''' <summary>
    ''' This is the first of the per-area groups. Every group in this region has four Color fields,
    ''' three String fields and one Double, all sharing the group's suffix, so a new area needs all
    ''' eight declared with a matching suffix. Unassigned Color fields hold the default structure
    ''' value, which equals Color.Empty.
    ''' </summary>
    Private fs_CBODDCM, fs_CFODDCM, fs_CBEVENCM, fs_CFEVENCM As System.Drawing.Color
    ''' <summary>
    ''' String fields start as Nothing, not as text, so a reader that formats or parses them before
    ''' they are assigned has to allow for Nothing.
    ''' </summary>
    Private fs_FNCM, fs_FSZCM, fs_FSTCM As String
    ''' <summary>
    ''' Double fields start at 0.0 until assigned.
    ''' </summary>
    Private fdbl_ROWHEIGHTCM As Double
    ''' <summary>
    ''' This Boolean sits inside the settings region but is not part of any suffix group; it starts
    ''' as False.
    ''' </summary>
    Private bDisableSelectEvent As Boolean


    ''' <summary>
    ''' This is the "_C" twin of the group above. It matches that group type for type, so any field
    ''' added to one should be mirrored in the other to keep the pair the same shape.
    ''' </summary>
    Private fs_CBODDCM_C, fs_CFODDCM_C, fs_CBEVENCM_C, fs_CFEVENCM_C As System.Drawing.Color
    Private fs_FNCM_C, fs_FSZCM_C, fs_FSTCM_C As String
    Private fdbl_ROWHEIGHTCM_C As Double

    ''' <summary>
    ''' The Terms, CurMang, LogViewer, Doc, activity, clientcontact and expense groups have no "_C"
    ''' twin in this region. Code that walks the groups in pairs has to skip those seven.
    ''' </summary>
    Private fs_CBODDTerms, fs_CFODDTerms, fs_CBEVENTerms, fs_CFEVENTerms As System.Drawing.Color
    Private fs_FNTerms, fs_FSZTerms, fs_FSTTerms As String
    Private fdbl_ROWHEIGHTTerms As Double

    Private fs_CBODDCurMang, fs_CFODDCurMang, fs_CBEVENCurMang, fs_CFEVENCurMang As System.Drawing.Color
    Private fs_FNCurMang, fs_FSZCurMang, fs_FSTCurMang As String
    Private fdbl_ROWHEIGHTCurMang As Double

    Private fs_CBODDLogViewer, fs_CFODDLogViewer, fs_CBEVENLogViewer, fs_CFEVENLogViewer As System.Drawing.Color
    Private fs_FNLogViewer, fs_FSZLogViewer, fs_FSTLogViewer As String
    Private fdbl_ROWHEIGHTLogViewer As Double

    Private fs_CBODDDoc, fs_CFODDDoc, fs_CBEVENDoc, fs_CFEVENDoc As System.Drawing.Color
    Private fs_FNDoc, fs_FSZDoc, fs_FSTDoc As String
    Private fdbl_ROWHEIGHTDoc As Double

    ''' <summary>
    ''' The Timer group and its "_C" twin below keep the same eight-field layout.
    ''' </summary>
    Private fs_CBODDTimer, fs_CFODDTimer, fs_CBEVENTimer, fs_CFEVENTimer As System.Drawing.Color
    Private fs_FNTimer, fs_FSZTimer, fs_FSTTimer As String
    Private fdbl_ROWHEIGHTTimer As Double

    Private fs_CBODDTimer_C, fs_CFODDTimer_C, fs_CBEVENTimer_C, fs_CFEVENTimer_C As System.Drawing.Color
    Private fs_FNTimer_C, fs_FSZTimer_C, fs_FSTTimer_C As String
    Private fdbl_ROWHEIGHTTimer_C As Double
    ''' <summary>
    ''' At class level, Dim declares a Private field. Typed as Object, it can hold any value,
    ''' including boxed value types, and it starts as Nothing.
    ''' </summary>
    Dim lv_tempvar As Object


    ''' <summary>
    ''' The Vendor group is followed by its "_C" twin, laid out the same way.
    ''' </summary>
    Private fs_CBODDVendor, fs_CFODDVendor, fs_CBEVENVendor, fs_CFEVENVendor As System.Drawing.Color
    Private fs_FNVendor, fs_FSZVendor, fs_FSTVendor As String
    Private fdbl_ROWHEIGHTVendor As Double

    Private fs_CBODDVendor_C, fs_CFODDVendor_C, fs_CBEVENVendor_C, fs_CFEVENVendor_C As System.Drawing.Color
    Private fs_FNVendor_C, fs_FSZVendor_C, fs_FSTVendor_C As String
    Private fdbl_ROWHEIGHTVendor_C As Double

    Private fs_CBODDPctrl, fs_CFODDPctrl, fs_CBEVENPctrl, fs_CFEVENPctrl As System.Drawing.Color
    Private fs_FNPctrl, fs_FSZPctrl, fs_FSTPctrl As String
    Private fdbl_ROWHEIGHTPctrl As Double

    Private fs_CBODDPctrl_C, fs_CFODDPctrl_C, fs_CBEVENPctrl_C, fs_CFEVENPctrl_C As System.Drawing.Color
    Private fs_FNPctrl_C, fs_FSZPctrl_C, fs_FSTPctrl_C As String
    Private fdbl_ROWHEIGHTPctrl_C As Double

    Private fs_CBODDCalView, fs_CFODDCalView, fs_CBEVENCalView, fs_CFEVENCalView As System.Drawing.Color
    Private fs_FNCalView, fs_FSZCalView, fs_FSTCalView As String
    Private fdbl_ROWHEIGHTCalView As Double

    Private fs_CBODDCalView_C, fs_CFODDCalView_C, fs_CBEVENCalView_C, fs_CFEVENCalView_C As System.Drawing.Color
    Private fs_FNCalView_C, fs_FSZCalView_C, fs_FSTCalView_C As String
    Private fdbl_ROWHEIGHTCalView_C As Double

    ''' <summary>
    ''' The suffix here is lower case. Visual Basic identifiers are case-insensitive, so a new
    ''' suffix must differ by more than letter case, or its fields will clash with an existing
    ''' group.
    ''' </summary>
    Private fs_CBODDactivity, fs_CFODDactivity, fs_CBEVENactivity, fs_CFEVENactivity As System.Drawing.Color
    Private fs_FNactivity, fs_FSZactivity, fs_FSTactivity As String
    Private fdbl_ROWHEIGHTactivity As Double

    Private fs_CBODDbillrev, fs_CFODDbillrev, fs_CBEVENbillrev, fs_CFEVENbillrev As System.Drawing.Color
    Private fs_FNbillrev, fs_FSZbillrev, fs_FSTbillrev As String
    Private fdbl_ROWHEIGHTbillrev As Double

    Private fs_CBODDbillrev_C, fs_CFODDbillrev_C, fs_CBEVENbillrev_C, fs_CFEVENbillrev_C As System.Drawing.Color
    Private fs_FNbillrev_C, fs_FSZbillrev_C, fs_FSTbillrev_C As String
    Private fdbl_ROWHEIGHTbillrev_C As Double

    Private fs_CBODDbillsched, fs_CFODDbillsched, fs_CBEVENbillsched, fs_CFEVENbillsched As System.Drawing.Color
    Private fs_FNbillsched, fs_FSZbillsched, fs_FSTbillsched As String
    Private fdbl_ROWHEIGHTbillsched As Double

    Private fs_CBODDbillsched_C, fs_CFODDbillsched_C, fs_CBEVENbillsched_C, fs_CFEVENbillsched_C As System.Drawing.Color
    Private fs_FNbillsched_C, fs_FSZbillsched_C, fs_FSTbillsched_C As String
    Private fdbl_ROWHEIGHTbillsched_C As Double

    Private fs_CBODDbudget, fs_CFODDbudget, fs_CBEVENbudget, fs_CFEVENbudget As System.Drawing.Color
    Private fs_FNbudget, fs_FSZbudget, fs_FSTbudget As String
    Private fdbl_ROWHEIGHTbudget As Double

    Private fs_CBODDbudget_C, fs_CFODDbudget_C, fs_CBEVENbudget_C, fs_CFEVENbudget_C As System.Drawing.Color
    Private fs_FNbudget_C, fs_FSZbudget_C, fs_FSTbudget_C As String
    Private fdbl_ROWHEIGHTbudget_C As Double

    Private fs_CBODDEstimate, fs_CFODDEstimate, fs_CBEVENEstimate, fs_CFEVENEstimate As System.Drawing.Color
    Private fs_FNEstimate, fs_FSZEstimate, fs_FSTEstimate As String
    Private fdbl_ROWHEIGHTEstimate As Double

    Private fs_CBODDEstimate_C, fs_CFODDEstimate_C, fs_CBEVENEstimate_C, fs_CFEVENEstimate_C As System.Drawing.Color
    Private fs_FNEstimate_C, fs_FSZEstimate_C, fs_FSTEstimate_C As String
    Private fdbl_ROWHEIGHTEstimate_C As Double

    Private fs_CBODDclient, fs_CFODDclient, fs_CBEVENclient, fs_CFEVENclient As System.Drawing.Color
    Private fs_FNclient, fs_FSZclient, fs_FSTclient As String
    Private fdbl_ROWHEIGHTclient As Double

    Private fs_CBODDclient_C, fs_CFODDclient_C, fs_CBEVENclient_C, fs_CFEVENclient_C As System.Drawing.Color
    Private fs_FNclient_C, fs_FSZclient_C, fs_FSTclient_C As String
    Private fdbl_ROWHEIGHTclient_C As Double

    Private fs_CBODDclientcontact, fs_CFODDclientcontact, fs_CBEVENclientcontact, fs_CFEVENclientcontact As System.Drawing.Color
    Private fs_FNclientcontact, fs_FSZclientcontact, fs_FSTclientcontact As String
    Private fdbl_ROWHEIGHTclientcontact As Double

    ''' <summary>
    ''' The employee group and its twin follow the same four-Color, three-String, one-Double
    ''' pattern.
    ''' </summary>
    Private fs_CBODDemployee, fs_CFODDemployee, fs_CBEVENemployee, fs_CFEVENemployee As System.Drawing.Color
    Private fs_FNemployee, fs_FSZemployee, fs_FSTemployee As String
    Private fdbl_ROWHEIGHTemployee As Double

    Private fs_CBODDemployee_C, fs_CFODDemployee_C, fs_CBEVENemployee_C, fs_CFEVENemployee_C As System.Drawing.Color
    Private fs_FNemployee_C, fs_FSZemployee_C, fs_FSTemployee_C As String
    Private fdbl_ROWHEIGHTemployee_C As Double

    ''' <summary>
    ''' The expense group has no "_C" twin. The expenselog group that follows does have one, so
    ''' these are two separate groups even though their suffixes overlap.
    ''' </summary>
    Private fs_CBODDexpense, fs_CFODDexpense, fs_CBEVENexpense, fs_CFEVENexpense As System.Drawing.Color
    Private fs_FNexpense, fs_FSZexpense, fs_FSTexpense As String
    Private fdbl_ROWHEIGHTexpense As Double

    Private fs_CBODDexpenselog, fs_CFODDexpenselog, fs_CBEVENexpenselog, fs_CFEVENexpenselog As System.Drawing.Color
    Private fs_FNexpenselog, fs_FSZexpenselog, fs_FSTexpenselog As String
    Private fdbl_ROWHEIGHTexpenselog As Double

    Private fs_CBODDexpenselog_C, fs_CFODDexpenselog_C, fs_CBEVENexpenselog_C, fs_CFEVENexpenselog_C As System.Drawing.Color
    Private fs_FNexpenselog_C, fs_FSZexpenselog_C, fs_FSTexpenselog_C As String
    Private fdbl_ROWHEIGHTexpenselog_C As Double

    Private fs_CBODDfeeschedule, fs_CFODDfeeschedule, fs_CBEVENfeeschedule, fs_CFEVENfeeschedule As System.Drawing.Color
    Private fs_FNfeeschedule, fs_FSZfeeschedule, fs_FSTfeeschedule As String
    Private fdbl_ROWHEIGHTfeeschedule As Double

    Private fs_CBODDfeeschedule_C, fs_CFODDfeeschedule_C, fs_CBEVENfeeschedule_C, fs_CFEVENfeeschedule_C As System.Drawing.Color
    Private fs_FNfeeschedule_C, fs_FSZfeeschedule_C, fs_FSTfeeschedule_C As String
    Private fdbl_ROWHEIGHTfeeschedule_C As Double

    ''' <summary>
    ''' Expfeeschedule is a separate suffix from feeschedule above, with its own twin. Renaming
    ''' either group must keep the two suffixes distinct.
    ''' </summary>
    Private fs_CBODDExpfeeschedule, fs_CFODDExpfeeschedule, fs_CBEVENExpfeeschedule, fs_CFEVENExpfeeschedule As System.Drawing.Color
    Private fs_FNExpfeeschedule, fs_FSZExpfeeschedule, fs_FSTExpfeeschedule As String
    Private fdbl_ROWHEIGHTExpfeeschedule As Double

    Private fs_CBODDExpfeeschedule_C, fs_CFODDExpfeeschedule_C, fs_CBEVENExpfeeschedule_C, fs_CFEVENExpfeeschedule_C As System.Drawing.Color
    Private fs_FNExpfeeschedule_C, fs_FSZExpfeeschedule_C, fs_FSTExpfeeschedule_C As String
    Private fdbl_ROWHEIGHTExpfeeschedule_C As Double

    Private fs_CBODDgrouping, fs_CFODDgrouping, fs_CBEVENgrouping, fs_CFEVENgrouping As System.Drawing.Color
    Private fs_FNgrouping, fs_FSZgrouping, fs_FSTgrouping As String
    Private fdbl_ROWHEIGHTgrouping As Double

    Private fs_CBODDgrouping_C, fs_CFODDgrouping_C, fs_CBEVENgrouping_C, fs_CFEVENgrouping_C As System.Drawing.Color
    Private fs_FNgrouping_C, fs_FSZgrouping_C, fs_FSTgrouping_C As String
    Private fdbl_ROWHEIGHTgrouping_C As Double

    Private fs_CBODDmaninv, fs_CFODDmaninv, fs_CBEVENmaninv, fs_CFEVENmaninv As System.Drawing.Color
    Private fs_FNmaninv, fs_FSZmaninv, fs_FSTmaninv As String
    Private fdbl_ROWHEIGHTmaninv As Double

    Private fs_CBODDmaninv_C, fs_CFODDmaninv_C, fs_CBEVENmaninv_C, fs_CFEVENmaninv_C As System.Drawing.Color
    Private fs_FNmaninv_C, fs_FSZmaninv_C, fs_FSTmaninv_C As String
    Private fdbl_ROWHEIGHTmaninv_C As Double

    Private fs_CBODDinvrev, fs_CFODDinvrev, fs_CBEVENinvrev, fs_CFEVENinvrev As System.Drawing.Color
    Private fs_FNinvrev, fs_FSZinvrev, fs_FSTinvrev As String
    Private fdbl_ROWHEIGHTinvrev As Double

    Private fs_CBODDinvrev_C, fs_CFODDinvrev_C, fs_CBEVENinvrev_C, fs_CFEVENinvrev_C As System.Drawing.Color
    Private fs_FNinvrev_C, fs_FSZinvrev_C, fs_FSTinvrev_C As String
    Private fdbl_ROWHEIGHTinvrev_C As Double

    Private fs_CBODDpayment, fs_CFODDpayment, fs_CBEVENpayment, fs_CFEVENpayment As System.Drawing.Color
    Private fs_FNpayment, fs_FSZpayment, fs_FSTpayment As String
    Private fdbl_ROWHEIGHTpayment As Double

    Private fs_CBODDpayment_C, fs_CFODDpayment_C, fs_CBEVENpayment_C, fs_CFEVENpayment_C As System.Drawing.Color
    Private fs_FNpayment_C, fs_FSZpayment_C, fs_FSTpayment_C As String
    Private fdbl_ROWHEIGHTpayment_C As Double

    Private fs_CBODDproject, fs_CFODDproject, fs_CBEVENproject, fs_CFEVENproject As System.Drawing.Color
    Private fs_FNproject, fs_FSZproject, fs_FSTproject As String
    Private fdbl_ROWHEIGHTproject As Double

    Private fs_CBODDproject_C, fs_CFODDproject_C, fs_CBEVENproject_C, fs_CFEVENproject_C As System.Drawing.Color
    Private fs_FNproject_C, fs_FSZproject_C, fs_FSTproject_C As String
    Private fdbl_ROWHEIGHTproject_C As Double

    Private fs_CBODDreports, fs_CFODDreports, fs_CBEVENreports, fs_CFEVENreports As System.Drawing.Color
    Private fs_FNreports, fs_FSZreports, fs_FSTreports As String
    Private fdbl_ROWHEIGHTreports As Double

    Private fs_CBODDreports_C, fs_CFODDreports_C, fs_CBEVENreports_C, fs_CFEVENreports_C As System.Drawing.Color
    Private fs_FNreports_C, fs_FSZreports_C, fs_FSTreports_C As String
    Private fdbl_ROWHEIGHTreports_C As Double

    Private fs_CBODDsearch, fs_CFODDsearch, fs_CBEVENsearch, fs_CFEVENsearch As System.Drawing.Color
    Private fs_FNsearch, fs_FSZsearch, fs_FSTsearch As String
    Private fdbl_ROWHEIGHTsearch As Double

    Private fs_CBODDsearch_C, fs_CFODDsearch_C, fs_CBEVENsearch_C, fs_CFEVENsearch_C As System.Drawing.Color
    Private fs_FNsearch_C, fs_FSZsearch_C, fs_FSTsearch_C As String
    Private fdbl_ROWHEIGHTsearch_C As Double

    ''' <summary>
    ''' The timecard group and its twin close the settings region. Any group added after them
    ''' belongs before the #End Region line so that all settings fields stay together.
    ''' </summary>
    Private fs_CBODDtimecard, fs_CFODDtimecard, fs_CBEVENtimecard, fs_CFEVENtimecard As System.Drawing.Color
    Private fs_FNtimecard, fs_FSZtimecard, fs_FSTtimecard As String
    Private fdbl_ROWHEIGHTtimecard As Double

    Private fs_CBODDtimecard_C, fs_CFODDtimecard_C, fs_CBEVENtimecard_C, fs_CFEVENtimecard_C As System.Drawing.Color
    Private fs_FNtimecard_C, fs_FSZtimecard_C, fs_FSTtimecard_C As String
    Private fdbl_ROWHEIGHTtimecard_C As Double

#End Region
    ''' <summary>
    ''' Friend WithEvents lets any code in the assembly reach the control and lets methods attach to
    ''' its events through Handles clauses. Reassigning the field moves those handlers onto the new
    ''' control.
    ''' </summary>
    Friend WithEvents TurnOFFCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TurnOFFTEELCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NONMDICheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents chkTurnOffUsageTracking As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartReminder As System.Windows.Forms.CheckBox
    Friend WithEvents chkTabbedMdi As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The tree control comes from the Infragistics UltraWinTree library rather than from
    ''' System.Windows.Forms, so the project must reference that assembly to build.
    ''' </summary>
    Friend WithEvents TreeUP As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents cmbAutoFillProj As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTheme As System.Windows.Forms.ComboBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' This String field sits among the control declarations but is not a control; it starts as
    ''' Nothing.
    ''' </summary>
    Private fs_FormGotFocus As String

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The Label fields are numbered with gaps. The numbers are only names and imply no order or
    ''' count of labels on the form.
    ''' </summary>
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chkTEDescHide As System.Windows.Forms.CheckBox
    Friend WithEvents txtLocRptFiles As System.Windows.Forms.TextBox
    Friend WithEvents cmdRptDesigner As System.Windows.Forms.Button
    Friend WithEvents cmdRptFiles As System.Windows.Forms.Button
    Friend WithEvents txtLocRptDesign As System.Windows.Forms.TextBox
    Friend WithEvents chkTEMFHide As System.Windows.Forms.CheckBox
    Friend WithEvents chkTEPNHide As System.Windows.Forms.CheckBox
    Friend WithEvents chkTEPFHide As System.Windows.Forms.CheckBox
    Friend WithEvents txtACPrefix As System.Windows.Forms.TextBox
    Friend WithEvents chkSkipExitWarn As System.Windows.Forms.CheckBox
    Friend WithEvents txtECPrefix As System.Windows.Forms.TextBox
    Friend WithEvents lblBillable As System.Windows.Forms.Label
    Friend WithEvents lblBilled As System.Windows.Forms.Label
    Friend WithEvents lblNonBillable As System.Windows.Forms.Label
    ''' <summary>
    ''' These colour labels come in parallel sets: plain names and the same names with an "EL"
    ''' suffix. A change to one set's layout or handling should be mirrored in the other.
    ''' </summary>
    Friend WithEvents lblBillableColor As System.Windows.Forms.Label
    Friend WithEvents lblBilledColor As System.Windows.Forms.Label
    Friend WithEvents lblNonBillableColor As System.Windows.Forms.Label
    Friend WithEvents lblBilledColorEL As System.Windows.Forms.Label
    Friend WithEvents lblBillableEL As System.Windows.Forms.Label
    Friend WithEvents lblBillableColorEL As System.Windows.Forms.Label
    Friend WithEvents lblBilledEL As System.Windows.Forms.Label
    Friend WithEvents lblNonBillableColorEL As System.Windows.Forms.Label
    Friend WithEvents lblNonBillableEL As System.Windows.Forms.Label
    ''' <summary>
    ''' The font-related labels and the cmdFont button form one group of controls declared side by
    ''' side.
    ''' </summary>
    Friend WithEvents lblFontStyle As System.Windows.Forms.Label
    Friend WithEvents lblFG As System.Windows.Forms.Label
    Friend WithEvents lblBG As System.Windows.Forms.Label
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents lblFontName As System.Windows.Forms.Label
    Friend WithEvents cmdFont As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Being Shared, this field holds one frmPrefrences reference for the whole application rather
    ''' than one per form. Its type is the class itself, and it starts as Nothing.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmPrefrences
    ''' <summary>
    ''' This Shared Boolean is likewise a single value across all instances and starts as False.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

End Class
