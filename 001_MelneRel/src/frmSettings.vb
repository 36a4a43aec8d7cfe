' Declares the state of frmSettings, a Windows Forms window. It holds two parallel sets of
' per-view display values, the control references it exposes to the assembly, a few invoice and
' project tracking fields, and two Shared fields for one stored frmSettings reference. Every
' display group repeats one eight-field layout: four Color values, then three Strings, then one
' Double, so code that walks the groups can treat them alike. The _C set has 21 groups and the
' unsuffixed set has 25; only the unsuffixed set has Doc, activity, clientcontact and expense
' groups. No methods are declared, and the constant, function and method regions are empty.
Imports System.Security.Cryptography
Imports System.Security.Permissions
Imports ExplorerLib
Imports BQAutoComplete90.frmAutoComplete
Imports DataDynamics.SharpZipLib.Core
Imports DataDynamics.SharpZipLib.Zip


Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region " Arrays "
    ' Timer
    Dim fs_CBODDTimer_C As Color
    ''' <summary>
    ''' Dim at class level makes these fields Private, so only frmSettings, in any of its partial
    ''' declarations, can touch them. Until assigned, a Color field holds Color.Empty, whose IsEmpty
    ''' is True. It is not equal to Color.FromArgb(0, 0, 0, 0), because Color equality also compares
    ''' how the value was made, so tests for an unset colour should use IsEmpty.
    ''' </summary>
    Dim fs_CFODDTimer_C As Color
    Dim fs_CBEVENTimer_C As Color
    Dim fs_CFEVENTimer_C As Color
    ''' <summary>
    ''' String fields start as Nothing. VB's Len returns 0 for Nothing, but calling an instance
    ''' member such as Trim or Length on an unassigned field raises NullReferenceException.
    ''' </summary>
    Dim fs_FNTimer_C As String
    ''' <summary>
    ''' The FSZ value is held as text, so numeric use needs a conversion such as CSng, which parses
    ''' with the current culture. CSng("10") gives 10 everywhere, while "9.5" gives 9.5 only where
    ''' the period is the decimal separator.
    ''' </summary>
    Dim fs_FSZTimer_C As String
    Dim fs_FSTTimer_C As String
    ''' <summary>
    ''' A Double that reads 0 until assigned. If it is narrowed with CInt, halves round to the even
    ''' neighbour: 22.5 becomes 22 and 23.5 becomes 24, while 22.6 becomes 23.
    ''' </summary>
    Dim fdbl_ROWHEIGHTTimer_C As Double


    ' Estimate
    Dim fs_CBODDEstimate_C As Color
    ''' <summary>
    ''' The Estimate_C group repeats the Timer_C layout field for field; only the group word between
    ''' the prefix and the _C suffix tells the groups apart.
    ''' </summary>
    Dim fs_CFODDEstimate_C As Color
    Dim fs_CBEVENEstimate_C As Color
    Dim fs_CFEVENEstimate_C As Color
    Dim fs_FNEstimate_C As String
    Dim fs_FSZEstimate_C As String
    Dim fs_FSTEstimate_C As String
    Dim fdbl_ROWHEIGHTEstimate_C As Double

    ' Vendor
    Dim fs_CBODDVendor_C As Color
    ''' <summary>
    ''' Color is a Structure, so copying this field to or from fs_CFODDVendor copies the value
    ''' itself; changing either one afterwards leaves the other as it was.
    ''' </summary>
    Dim fs_CFODDVendor_C As Color
    Dim fs_CBEVENVendor_C As Color
    Dim fs_CFEVENVendor_C As Color
    Dim fs_FNVendor_C As String
    ''' <summary>
    ''' Strings are immutable, so an assignment between fs_FSZVendor_C and fs_FSZVendor also acts as
    ''' an independent copy: giving one a new value never alters the other.
    ''' </summary>
    Dim fs_FSZVendor_C As String
    Dim fs_FSTVendor_C As String
    Dim fdbl_ROWHEIGHTVendor_C As Double

    ' Pctrl
    Dim fs_CBODDPctrl_C As Color
    ''' <summary>
    ''' VB identifiers ignore case, so fs_CFODDpctrl and fs_CFODDPctrl name this same field. The
    ''' mixed casing of group words such as Pctrl and CalView carries no meaning to the compiler.
    ''' </summary>
    Dim fs_CFODDPctrl_C As Color
    Dim fs_CBEVENPctrl_C As Color
    Dim fs_CFEVENPctrl_C As Color
    Dim fs_FNPctrl_C As String
    Dim fs_FSZPctrl_C As String
    Dim fs_FSTPctrl_C As String
    Dim fdbl_ROWHEIGHTPctrl_C As Double

    ' CalView
    Dim fs_CBODDCalView_C As Color
    ''' <summary>
    ''' The four Color fields of each group form two pairs, CB and CF, each split into an ODD and an
    ''' EVEN field. The CalView_C group keeps that same order, as every group of both sets does.
    ''' </summary>
    Dim fs_CFODDCalView_C As Color
    Dim fs_CBEVENCalView_C As Color
    Dim fs_CFEVENCalView_C As Color
    Dim fs_FNCalView_C As String
    Dim fs_FSZCalView_C As String
    Dim fs_FSTCalView_C As String
    Dim fdbl_ROWHEIGHTCalView_C As Double

    ' billrev
    Dim fs_CBODDbillrev_C As Color
    ''' <summary>
    ''' billrev_C and the billsched_C group below share the bill prefix but are separate groups.
    ''' Each owns its own eight fields, and nothing in these declarations relates their values.
    ''' </summary>
    Dim fs_CFODDbillrev_C As Color
    Dim fs_CBEVENbillrev_C As Color
    Dim fs_CFEVENbillrev_C As Color
    Dim fs_FNbillrev_C As String
    Dim fs_FSZbillrev_C As String
    Dim fs_FSTbillrev_C As String
    Dim fdbl_ROWHEIGHTbillrev_C As Double

    ' billsched
    Dim fs_CBODDbillsched_C As Color
    ''' <summary>
    ''' Assigning Nothing to a Color field does not leave a null reference: VB stores the structure
    ''' default, so the field becomes Color.Empty again.
    ''' </summary>
    Dim fs_CFODDbillsched_C As Color
    Dim fs_CBEVENbillsched_C As Color
    Dim fs_CFEVENbillsched_C As Color
    Dim fs_FNbillsched_C As String
    Dim fs_FSZbillsched_C As String
    ''' <summary>
    ''' Like FN and FSZ, the FST field is a String. Three of the eight fields per group are
    ''' therefore text that starts as Nothing, and only the ROWHEIGHT field holds a number.
    ''' </summary>
    Dim fs_FSTbillsched_C As String
    Dim fdbl_ROWHEIGHTbillsched_C As Double

    ' budget
    Dim fs_CBODDbudget_C As Color
    ''' <summary>
    ''' Each field has its own Dim line. The order inside a group only mirrors the other groups; the
    ''' compiler does not need it, and code reaches the fields by name.
    ''' </summary>
    Dim fs_CFODDbudget_C As Color
    Dim fs_CBEVENbudget_C As Color
    Dim fs_CFEVENbudget_C As Color
    Dim fs_FNbudget_C As String
    Dim fs_FSZbudget_C As String
    Dim fs_FSTbudget_C As String
    Dim fdbl_ROWHEIGHTbudget_C As Double

    ' client
    Dim fs_CBODDclient_C As Color
    ''' <summary>
    ''' client_C pairs with the unsuffixed client group. The unsuffixed set also has clientcontact,
    ''' whose name starts with client, but there is no clientcontact_C.
    ''' </summary>
    Dim fs_CFODDclient_C As Color
    Dim fs_CBEVENclient_C As Color
    Dim fs_CFEVENclient_C As Color
    Dim fs_FNclient_C As String
    Dim fs_FSZclient_C As String
    Dim fs_FSTclient_C As String
    Dim fdbl_ROWHEIGHTclient_C As Double

    ' employee
    Dim fs_CBODDemployee_C As Color
    Dim fs_CFODDemployee_C As Color
    Dim fs_CBEVENemployee_C As Color
    Dim fs_CFEVENemployee_C As Color
    Dim fs_FNemployee_C As String
    Dim fs_FSZemployee_C As String
    Dim fs_FSTemployee_C As String
    ''' <summary>
    ''' Row-height fields are the only Double in each group. A Double assigned from a whole number
    ''' such as 20 reads back exactly, and an unassigned one reads 0.
    ''' </summary>
    Dim fdbl_ROWHEIGHTemployee_C As Double

    ' expenselog
    Dim fs_CBODDexpenselog_C As Color
    ''' <summary>
    ''' expenselog_C has its unsuffixed partner fs_CFODDexpenselog, but the shorter expense group
    ''' exists only in the unsuffixed set. A loop pairing groups by name has to leave out expense,
    ''' Doc, activity and clientcontact.
    ''' </summary>
    Dim fs_CFODDexpenselog_C As Color
    Dim fs_CBEVENexpenselog_C As Color
    Dim fs_CFEVENexpenselog_C As Color
    Dim fs_FNexpenselog_C As String
    Dim fs_FSZexpenselog_C As String
    Dim fs_FSTexpenselog_C As String
    Dim fdbl_ROWHEIGHTexpenselog_C As Double

    ' feeschedule
    Dim fs_CBODDfeeschedule_C As Color
    Dim fs_CFODDfeeschedule_C As Color
    Dim fs_CBEVENfeeschedule_C As Color
    Dim fs_CFEVENfeeschedule_C As Color
    Dim fs_FNfeeschedule_C As String
    Dim fs_FSZfeeschedule_C As String
    Dim fs_FSTfeeschedule_C As String
    Dim fdbl_ROWHEIGHTfeeschedule_C As Double


    ' ExpFeeSchedule
    Dim fs_CBODDExpfeeschedule_C As Color
    ''' <summary>
    ''' Only the Exp prefix keeps this group apart from feeschedule_C. Because VB ignores case, a
    ''' new group spelled by recasing an existing word, such as FeeSchedule, would clash with these
    ''' declarations and fail to compile.
    ''' </summary>
    Dim fs_CFODDExpfeeschedule_C As Color
    Dim fs_CBEVENExpfeeschedule_C As Color
    Dim fs_CFEVENExpfeeschedule_C As Color
    Dim fs_FNExpfeeschedule_C As String
    Dim fs_FSZExpfeeschedule_C As String
    Dim fs_FSTExpfeeschedule_C As String
    Dim fdbl_ROWHEIGHTExpfeeschedule_C As Double
    ' grouping
    Dim fs_CBODDgrouping_C As Color
    Dim fs_CFODDgrouping_C As Color
    Dim fs_CBEVENgrouping_C As Color
    Dim fs_CFEVENgrouping_C As Color
    Dim fs_FNgrouping_C As String
    Dim fs_FSZgrouping_C As String
    Dim fs_FSTgrouping_C As String
    Dim fdbl_ROWHEIGHTgrouping_C As Double

    ' invrev
    Dim fs_CBODDinvrev_C As Color
    Dim fs_CFODDinvrev_C As Color
    Dim fs_CBEVENinvrev_C As Color
    Dim fs_CFEVENinvrev_C As Color
    Dim fs_FNinvrev_C As String
    Dim fs_FSZinvrev_C As String
    Dim fs_FSTinvrev_C As String
    Dim fdbl_ROWHEIGHTinvrev_C As Double

    ' maninv
    Dim fs_CBODDmaninv_C As Color
    Dim fs_CFODDmaninv_C As Color
    Dim fs_CBEVENmaninv_C As Color
    Dim fs_CFEVENmaninv_C As Color
    Dim fs_FNmaninv_C As String
    Dim fs_FSZmaninv_C As String
    Dim fs_FSTmaninv_C As String
    Dim fdbl_ROWHEIGHTmaninv_C As Double

    ' payment
    Dim fs_CBODDpayment_C As Color
    ''' <summary>
    ''' Color.Black and Color.FromArgb(255, 0, 0, 0) draw the same colour but compare unequal,
    ''' because one is a named known colour. Compare ToArgb() results when only the colour matters.
    ''' </summary>
    Dim fs_CFODDpayment_C As Color
    Dim fs_CBEVENpayment_C As Color
    Dim fs_CFEVENpayment_C As Color
    Dim fs_FNpayment_C As String
    Dim fs_FSZpayment_C As String
    Dim fs_FSTpayment_C As String
    Dim fdbl_ROWHEIGHTpayment_C As Double

    ' project
    Dim fs_CBODDproject_C As Color
    ''' <summary>
    ''' ToArgb packs a colour into one Integer. Color.Red gives -65536 because its alpha byte sets
    ''' the sign bit, and FromArgb(-65536) restores the same channels without the known-colour name.
    ''' </summary>
    Dim fs_CFODDproject_C As Color
    Dim fs_CBEVENproject_C As Color
    Dim fs_CFEVENproject_C As Color
    Dim fs_FNproject_C As String
    Dim fs_FSZproject_C As String
    Dim fs_FSTproject_C As String
    Dim fdbl_ROWHEIGHTproject_C As Double

    ' reports
    Dim fs_CBODDreports_C As Color
    ''' <summary>
    ''' String = comparison under the default binary compare is case-sensitive, so "Abc" and "abc"
    ''' in these FN fields count as different values.
    ''' </summary>
    Dim fs_CFODDreports_C As Color
    Dim fs_CBEVENreports_C As Color
    Dim fs_CFEVENreports_C As Color
    Dim fs_FNreports_C As String
    Dim fs_FSZreports_C As String
    Dim fs_FSTreports_C As String
    ''' <summary>
    ''' Turning this Double into text follows the current culture, so 22.5 becomes "22,5" where the
    ''' comma is the decimal separator. CDbl reads it back with the same culture, so round trips
    ''' within one culture agree.
    ''' </summary>
    Dim fdbl_ROWHEIGHTreports_C As Double

    ' search
    Dim fs_CBODDsearch_C As Color
    Dim fs_CFODDsearch_C As Color
    Dim fs_CBEVENsearch_C As Color
    Dim fs_CFEVENsearch_C As Color
    Dim fs_FNsearch_C As String
    Dim fs_FSZsearch_C As String
    Dim fs_FSTsearch_C As String
    Dim fdbl_ROWHEIGHTsearch_C As Double

    ' timecard
    Dim fs_CBODDtimecard_C As Color
    ''' <summary>
    ''' timecard_C closes the _C set: 21 groups of eight fields each, 168 fields in all.
    ''' </summary>
    Dim fs_CFODDtimecard_C As Color
    Dim fs_CBEVENtimecard_C As Color
    Dim fs_CFEVENtimecard_C As Color
    Dim fs_FNtimecard_C As String
    Dim fs_FSZtimecard_C As String
    Dim fs_FSTtimecard_C As String
    Dim fdbl_ROWHEIGHTtimecard_C As Double


    ' Timer
    Dim fs_CBODDTimer As Color
    ''' <summary>
    ''' The unsuffixed set starts here with the same eight-field layout minus the _C suffix. Nothing
    ''' in the declarations links a field to its _C partner, so moving values between the sets means
    ''' naming both fields.
    ''' </summary>
    Dim fs_CFODDTimer As Color
    Dim fs_CBEVENTimer As Color
    Dim fs_CFEVENTimer As Color
    Dim fs_FNTimer As String
    ''' <summary>
    ''' As in the _C set, an unassigned FSZ string is Nothing. CSng(Nothing) returns 0 rather than
    ''' throwing, whereas CSng on text that is not a number raises InvalidCastException.
    ''' </summary>
    Dim fs_FSZTimer As String
    Dim fs_FSTTimer As String
    Dim fdbl_ROWHEIGHTTimer As Double

    ' Estimate
    Dim fs_CBODDEstimate As Color
    Dim fs_CFODDEstimate As Color
    Dim fs_CBEVENEstimate As Color
    Dim fs_CFEVENEstimate As Color
    Dim fs_FNEstimate As String
    Dim fs_FSZEstimate As String
    Dim fs_FSTEstimate As String
    Dim fdbl_ROWHEIGHTEstimate As Double

    ' Docs
    Dim fs_CBODDDoc As Color
    ''' <summary>
    ''' The heading reads Docs, but every field of this group uses Doc. It has no _C counterpart, so
    ''' whatever is stored here is the only copy this form keeps for the group.
    ''' </summary>
    Dim fs_CFODDDoc As Color
    Dim fs_CBEVENDoc As Color
    Dim fs_CFEVENDoc As Color
    Dim fs_FNDoc As String
    Dim fs_FSZDoc As String
    Dim fs_FSTDoc As String
    Dim fdbl_ROWHEIGHTDoc As Double

    ' Vendor
    Dim fs_CBODDVendor As Color
    Dim fs_CFODDVendor As Color
    Dim fs_CBEVENVendor As Color
    Dim fs_CFEVENVendor As Color
    Dim fs_FNVendor As String
    Dim fs_FSZVendor As String
    Dim fs_FSTVendor As String
    Dim fdbl_ROWHEIGHTVendor As Double

    ' Pctrl
    Dim fs_CBODDPctrl As Color
    Dim fs_CFODDPctrl As Color
    Dim fs_CBEVENPctrl As Color
    Dim fs_CFEVENPctrl As Color
    Dim fs_FNPctrl As String
    Dim fs_FSZPctrl As String
    Dim fs_FSTPctrl As String
    Dim fdbl_ROWHEIGHTPctrl As Double

    ' CalView
    Dim fs_CBODDCalView As Color
    Dim fs_CFODDCalView As Color
    Dim fs_CBEVENCalView As Color
    Dim fs_CFEVENCalView As Color
    Dim fs_FNCalView As String
    Dim fs_FSZCalView As String
    Dim fs_FSTCalView As String
    Dim fdbl_ROWHEIGHTCalView As Double

    ' activity
    Dim fs_CBODDactivity As Color
    ''' <summary>
    ''' activity is the second group with no _C partner. The groups both sets share keep the same
    ''' relative order, and the four extra groups such as this one are inserted among them.
    ''' </summary>
    Dim fs_CFODDactivity As Color
    Dim fs_CBEVENactivity As Color
    Dim fs_CFEVENactivity As Color
    Dim fs_FNactivity As String
    Dim fs_FSZactivity As String
    Dim fs_FSTactivity As String
    Dim fdbl_ROWHEIGHTactivity As Double

    ' billrev
    Dim fs_CBODDbillrev As Color
    ''' <summary>
    ''' Color.Empty.ToArgb() returns 0. An unset colour saved as an Integer and restored with
    ''' FromArgb(0) therefore comes back as transparent black, which is no longer Empty.
    ''' </summary>
    Dim fs_CFODDbillrev As Color
    Dim fs_CBEVENbillrev As Color
    Dim fs_CFEVENbillrev As Color
    Dim fs_FNbillrev As String
    Dim fs_FSZbillrev As String
    Dim fs_FSTbillrev As String
    Dim fdbl_ROWHEIGHTbillrev As Double

    ' billsched
    Dim fs_CBODDbillsched As Color
    Dim fs_CFODDbillsched As Color
    Dim fs_CBEVENbillsched As Color
    Dim fs_CFEVENbillsched As Color
    Dim fs_FNbillsched As String
    Dim fs_FSZbillsched As String
    Dim fs_FSTbillsched As String
    Dim fdbl_ROWHEIGHTbillsched As Double

    ' budget
    Dim fs_CBODDbudget As Color
    Dim fs_CFODDbudget As Color
    Dim fs_CBEVENbudget As Color
    Dim fs_CFEVENbudget As Color
    Dim fs_FNbudget As String
    Dim fs_FSZbudget As String
    Dim fs_FSTbudget As String
    Dim fdbl_ROWHEIGHTbudget As Double

    ' client
    Dim fs_CBODDclient As Color
    Dim fs_CFODDclient As Color
    Dim fs_CBEVENclient As Color
    Dim fs_CFEVENclient As Color
    Dim fs_FNclient As String
    Dim fs_FSZclient As String
    Dim fs_FSTclient As String
    Dim fdbl_ROWHEIGHTclient As Double

    ' clientcontact
    Dim fs_CBODDclientcontact As Color
    ''' <summary>
    ''' clientcontact has no _C partner. A lookup matching group names by prefix would hit both
    ''' client and clientcontact, so matching the whole word is what keeps them apart.
    ''' </summary>
    Dim fs_CFODDclientcontact As Color
    Dim fs_CBEVENclientcontact As Color
    Dim fs_CFEVENclientcontact As Color
    Dim fs_FNclientcontact As String
    Dim fs_FSZclientcontact As String
    Dim fs_FSTclientcontact As String
    Dim fdbl_ROWHEIGHTclientcontact As Double

    ' employee
    Dim fs_CBODDemployee As Color
    ''' <summary>
    ''' The unsuffixed employee group and employee_C use identical field types, so a value from one
    ''' can be assigned to the other without any conversion.
    ''' </summary>
    Dim fs_CFODDemployee As Color
    Dim fs_CBEVENemployee As Color
    Dim fs_CFEVENemployee As Color
    Dim fs_FNemployee As String
    Dim fs_FSZemployee As String
    Dim fs_FSTemployee As String
    Dim fdbl_ROWHEIGHTemployee As Double

    ' expense
    Dim fs_CBODDexpense As Color
    ''' <summary>
    ''' expense, the fourth group without a _C partner, is likewise a prefix of expenselog; expense
    ''' and expenselog each keep their own eight fields.
    ''' </summary>
    Dim fs_CFODDexpense As Color
    Dim fs_CBEVENexpense As Color
    Dim fs_CFEVENexpense As Color
    Dim fs_FNexpense As String
    Dim fs_FSZexpense As String
    Dim fs_FSTexpense As String
    Dim fdbl_ROWHEIGHTexpense As Double

    ' expenselog
    Dim fs_CBODDexpenselog As Color
    Dim fs_CFODDexpenselog As Color
    Dim fs_CBEVENexpenselog As Color
    Dim fs_CFEVENexpenselog As Color
    Dim fs_FNexpenselog As String
    Dim fs_FSZexpenselog As String
    Dim fs_FSTexpenselog As String
    Dim fdbl_ROWHEIGHTexpenselog As Double

    ' feeschedule
    Dim fs_CBODDfeeschedule As Color
    Dim fs_CFODDfeeschedule As Color
    Dim fs_CBEVENfeeschedule As Color
    Dim fs_CFEVENfeeschedule As Color
    Dim fs_FNfeeschedule As String
    Dim fs_FSZfeeschedule As String
    Dim fs_FSTfeeschedule As String
    Dim fdbl_ROWHEIGHTfeeschedule As Double


    ' ExpFeeSchedule
    Dim fs_CBODDExpfeeschedule As Color
    Dim fs_CFODDExpfeeschedule As Color
    Dim fs_CBEVENExpfeeschedule As Color
    Dim fs_CFEVENExpfeeschedule As Color
    Dim fs_FNExpfeeschedule As String
    Dim fs_FSZExpfeeschedule As String
    Dim fs_FSTExpfeeschedule As String
    Dim fdbl_ROWHEIGHTExpfeeschedule As Double

    ' grouping
    Dim fs_CBODDgrouping As Color
    Dim fs_CFODDgrouping As Color
    Dim fs_CBEVENgrouping As Color
    Dim fs_CFEVENgrouping As Color
    Dim fs_FNgrouping As String
    Dim fs_FSZgrouping As String
    Dim fs_FSTgrouping As String
    Dim fdbl_ROWHEIGHTgrouping As Double

    ' invrev
    Dim fs_CBODDinvrev As Color
    Dim fs_CFODDinvrev As Color
    Dim fs_CBEVENinvrev As Color
    Dim fs_CFEVENinvrev As Color
    Dim fs_FNinvrev As String
    Dim fs_FSZinvrev As String
    Dim fs_FSTinvrev As String
    Dim fdbl_ROWHEIGHTinvrev As Double

    ' maninv
    Dim fs_CBODDmaninv As Color
    Dim fs_CFODDmaninv As Color
    Dim fs_CBEVENmaninv As Color
    Dim fs_CFEVENmaninv As Color
    Dim fs_FNmaninv As String
    Dim fs_FSZmaninv As String
    Dim fs_FSTmaninv As String
    Dim fdbl_ROWHEIGHTmaninv As Double

    ' payment
    Dim fs_CBODDpayment As Color
    Dim fs_CFODDpayment As Color
    Dim fs_CBEVENpayment As Color
    Dim fs_CFEVENpayment As Color
    Dim fs_FNpayment As String
    Dim fs_FSZpayment As String
    Dim fs_FSTpayment As String
    Dim fdbl_ROWHEIGHTpayment As Double

    ' project
    Dim fs_CBODDproject As Color
    Dim fs_CFODDproject As Color
    Dim fs_CBEVENproject As Color
    Dim fs_CFEVENproject As Color
    Dim fs_FNproject As String
    Dim fs_FSZproject As String
    Dim fs_FSTproject As String
    Dim fdbl_ROWHEIGHTproject As Double

    ' reports
    Dim fs_CBODDreports As Color
    Dim fs_CFODDreports As Color
    Dim fs_CBEVENreports As Color
    Dim fs_CFEVENreports As Color
    Dim fs_FNreports As String
    Dim fs_FSZreports As String
    Dim fs_FSTreports As String
    Dim fdbl_ROWHEIGHTreports As Double

    ' search
    Dim fs_CBODDsearch As Color
    Dim fs_CFODDsearch As Color
    Dim fs_CBEVENsearch As Color
    Dim fs_CFEVENsearch As Color
    Dim fs_FNsearch As String
    Dim fs_FSZsearch As String
    Dim fs_FSTsearch As String
    Dim fdbl_ROWHEIGHTsearch As Double

    ' timecard
    Dim fs_CBODDtimecard As Color
    ''' <summary>
    ''' timecard closes the unsuffixed set: 25 groups of eight fields make 200 fields, 32 more than
    ''' the _C set because of the Doc, activity, clientcontact and expense groups.
    ''' </summary>
    Dim fs_CFODDtimecard As Color
    Dim fs_CBEVENtimecard As Color
    Dim fs_CFEVENtimecard As Color
    Dim fs_FNtimecard As String
    Dim fs_FSZtimecard As String
    Dim fs_FSTtimecard As String
    Dim fdbl_ROWHEIGHTtimecard As Double

#End Region

    ' Styles
#Region " Structures "

    ''' <summary>
    ''' A single String rather than a collection, so it holds one value at a time. Each assignment
    ''' replaces the last, and the field is Nothing until the first.
    ''' </summary>
    Dim fs_FormGotFocus As String

#End Region


    ''' <summary>
    ''' Held as a String, unlike the Integer fields next to it, so relational operators order it as
    ''' text: under the default binary comparison "10" &lt; "9" is True.
    ''' </summary>
    Dim fi_CurrentInvNum As String
    ''' <summary>
    ''' An Integer starting at 0 rather than a Boolean, so it can hold more than two states. CBool
    ''' maps every nonzero value, such as 2 or -1, to True and only 0 to False.
    ''' </summary>
    Dim fi_InvNumChanged As Integer

    ''' <summary>
    ''' Also an Integer starting at 0. In VB, CInt(True) is -1, so a Boolean stored here reads back
    ''' as -1 or 0, not 1 or 0.
    ''' </summary>
    Dim fi_LastProjectIDChanged As Integer


    ''' <summary>
    ''' Text form of a project identifier, Nothing until assigned. It is a separate value from the
    ''' Text of txtLastProjectID, so each must be set on its own.
    ''' </summary>
    Dim f_strCurrentProjID As String

    ''' <summary>
    ''' A plain field of type frmInvSelection, Nothing until assigned. It is not WithEvents, so that
    ''' form's events cannot be caught here with Handles clauses; AddHandler would be needed.
    ''' </summary>
    Dim fInvSelSS As frmInvSelection


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Friend WithEvents makes each control reachable from anywhere in the assembly and lets
    ''' methods bind its events with Handles. Assigning a new control to such a field moves those
    ''' handlers from the old instance to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents chkHNCEI2 As System.Windows.Forms.CheckBox
    Friend WithEvents WUDReverseCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ToMemo2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label129 As System.Windows.Forms.Label
    ''' <summary>
    ''' The EL date limits are plain TextBoxes, so their values arrive as text. txtTEDateLimitFro
    ''' and txtTEDateLimit further down form the matching TE pair.
    ''' </summary>
    Friend WithEvents txtELDateLimitFro As System.Windows.Forms.TextBox
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents txtELDateLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    ''' <summary>
    ''' The CC controls parallel the PayPal ones declared later: an email box, a web link box, a
    ''' show-on-invoices check and an UltraComboEditor currency list. The CC side adds account ID
    ''' and password boxes.
    ''' </summary>
    Friend WithEvents txtCCAccountEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents txtCCWebLink As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents chkShowCCOnInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCCCurrency As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents txtCCAccountID As System.Windows.Forms.TextBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents txtCCAccountPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents lblccSignup As System.Windows.Forms.Label
    Friend WithEvents chkBillingThrough As System.Windows.Forms.CheckBox
    Friend WithEvents chkMemoOnJournal As System.Windows.Forms.CheckBox
    Friend WithEvents chkMemoOnInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoApplyRetainer As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoidInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreprintStatement As System.Windows.Forms.CheckBox
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents UltraComboEditor1 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents UltraComboEditor2 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' WinForms clears a checked radio button only when a sibling in the same parent container is
    ''' checked. Which of RadioButton1 to RadioButton7 exclude each other depends on their parents,
    ''' not on this declaration order.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents txtStandardHrsPerWeek As System.Windows.Forms.TextBox
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents txtStandardHrsPerDay As System.Windows.Forms.TextBox
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    ''' <summary>
    ''' A Boolean field placed among the controls but not itself a control. It is not WithEvents and
    ''' starts as False.
    ''' </summary>
    Dim blnInitialLogAction As Boolean

    ''' <summary>
    ''' A Private IContainer. In the Windows Forms designer pattern it collects non-control
    ''' components so they can be disposed together with the form; it is Nothing until created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The font and colour controls come in two sets. This set is lblFontStyle, lblFG, lblBG,
    ''' lblFontSize, lblFontName, cmdFont, gridForms, gridSample, cmdBG, cmdFG, lblBGColor and
    ''' lblFGColor, and the same twelve names with a 1 suffix appear further down.
    ''' </summary>
    Friend WithEvents lblFontStyle As System.Windows.Forms.Label
    Friend WithEvents lblFG As System.Windows.Forms.Label
    Friend WithEvents lblBG As System.Windows.Forms.Label
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents lblFontName As System.Windows.Forms.Label
    Friend WithEvents cmdFont As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gridForms As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gridSample As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdBG As System.Windows.Forms.Button
    Friend WithEvents cmdFG As System.Windows.Forms.Button
    Friend WithEvents lblBGColor As System.Windows.Forms.Label
    Friend WithEvents lblFGColor As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    ''' <summary>
    ''' DI and DS controls come in TextBox and Button pairs sharing a suffix: Fix, Hr, HNTE, Mrk,
    ''' OH, Pr, Re, RNTE and Man. The DI side adds txtDIJoint, paired with cmdJoint rather than a
    ''' cmdDIJoint. The DS side adds txtDSRetainer and cmdDSRetainer further down.
    ''' </summary>
    Friend WithEvents txtDIFix As System.Windows.Forms.TextBox
    Friend WithEvents cmdDIHr As System.Windows.Forms.Button
    Friend WithEvents cmdDIHNTE As System.Windows.Forms.Button
    Friend WithEvents cmdDIMrk As System.Windows.Forms.Button
    Friend WithEvents txtDIMrk As System.Windows.Forms.TextBox
    Friend WithEvents cmdDIOH As System.Windows.Forms.Button
    Friend WithEvents txtDIOH As System.Windows.Forms.TextBox
    Friend WithEvents txtDIPr As System.Windows.Forms.TextBox
    Friend WithEvents cmdDIPr As System.Windows.Forms.Button
    Friend WithEvents cmdDIRe As System.Windows.Forms.Button
    Friend WithEvents txtDIRe As System.Windows.Forms.TextBox
    Friend WithEvents cmdDIRNTE As System.Windows.Forms.Button
    Friend WithEvents txtDIRNTE As System.Windows.Forms.TextBox
    Friend WithEvents cmdDIMan As System.Windows.Forms.Button
    Friend WithEvents txtDIMan As System.Windows.Forms.TextBox
    Friend WithEvents txtDIJoint As System.Windows.Forms.TextBox
    Friend WithEvents cmdJoint As System.Windows.Forms.Button
    Friend WithEvents txtDSHr As System.Windows.Forms.TextBox
    Friend WithEvents cmdDSRNTE As System.Windows.Forms.Button
    Friend WithEvents cmdDSHNTE As System.Windows.Forms.Button
    Friend WithEvents cmdDSMan As System.Windows.Forms.Button
    Friend WithEvents txtDSOH As System.Windows.Forms.TextBox
    Friend WithEvents txtDSHNTE As System.Windows.Forms.TextBox
    Friend WithEvents txtDSRNTE As System.Windows.Forms.TextBox
    Friend WithEvents cmdDSFix As System.Windows.Forms.Button
    Friend WithEvents txtDSPr As System.Windows.Forms.TextBox
    Friend WithEvents cmdDSPr As System.Windows.Forms.Button
    Friend WithEvents cmdDSOH As System.Windows.Forms.Button
    Friend WithEvents cmdDSRe As System.Windows.Forms.Button
    Friend WithEvents cmdDSMrk As System.Windows.Forms.Button
    Friend WithEvents txtDSRe As System.Windows.Forms.TextBox
    Friend WithEvents txtDSMrk As System.Windows.Forms.TextBox
    Friend WithEvents cmdDSHr As System.Windows.Forms.Button
    Friend WithEvents txtDSMan As System.Windows.Forms.TextBox
    Friend WithEvents txtDSFix As System.Windows.Forms.TextBox
    Friend WithEvents cmdDIFix As System.Windows.Forms.Button
    ''' <summary>
    ''' Each schedule set has the same option shape: Exit, Daily, Never, Weekly and Monthly radio
    ''' buttons with a WeeklyOn ComboBox and a DayOn NumericUpDown. The QB, MYOB, PT and SBA sets
    ''' also have a Startup option; this unprefixed set does not.
    ''' </summary>
    Friend WithEvents optExit As System.Windows.Forms.RadioButton
    Friend WithEvents optDaily As System.Windows.Forms.RadioButton
    Friend WithEvents optNever As System.Windows.Forms.RadioButton
    Friend WithEvents optWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents optMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents cmdGo As System.Windows.Forms.Button
    Friend WithEvents txtIR As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A DateTimePicker Value is a DateTime that includes a time of day, so comparing the two
    ''' fiscal-year values with = also compares their times.
    ''' </summary>
    Friend WithEvents ssDateFYBegin As System.Windows.Forms.DateTimePicker
    Friend WithEvents ssDateFYEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtIRDays As System.Windows.Forms.TextBox
    Friend WithEvents optApply2Nonblank As System.Windows.Forms.RadioButton
    Friend WithEvents optApply2Blank As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The three tax amounts are TextBoxes declared in the order 2, 1, 3. Declaration order has no
    ''' effect on tab order or layout, which come from each control's TabIndex and position
    ''' properties.
    ''' </summary>
    Friend WithEvents txtTax2Amt As System.Windows.Forms.TextBox
    Friend WithEvents txtTax1Amt As System.Windows.Forms.TextBox
    Friend WithEvents txtTax3Amt As System.Windows.Forms.TextBox
    Friend WithEvents txtTETime As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoPost As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSkipTeEval As System.Windows.Forms.CheckBox
    Friend WithEvents cmdChange As System.Windows.Forms.Button
    ''' <summary>
    ''' txtLastInvNum and chkAutoInvoiceNum mirror txtLastProjectID and chkAutoProjectID in name and
    ''' control type, a TextBox paired with a CheckBox.
    ''' </summary>
    Friend WithEvents txtLastInvNum As System.Windows.Forms.TextBox
    Friend WithEvents txtOldPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtNewPwd1 As System.Windows.Forms.TextBox
    Friend WithEvents txtNewPwd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDIHr As System.Windows.Forms.TextBox
    Friend WithEvents txtDIHNTE As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoPostEL As System.Windows.Forms.CheckBox
    Friend WithEvents Frame5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' cmbDayOn is a NumericUpDown despite the cmb prefix, as are txtAutoRuns and the QB, MYOB, PT
    ''' and SBA DayOn controls. Its Value is a Decimal, and setting it outside Minimum to Maximum
    ''' raises ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents cmbDayOn As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdbackupdir As System.Windows.Forms.Button
    Friend WithEvents txtAutoRuns As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents txtLocbackupdir As System.Windows.Forms.TextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents chkTETax1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTETax2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTETax3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkELTax2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkELTax3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkELTax1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtMET As System.Windows.Forms.TextBox
    Friend WithEvents txtMST As System.Windows.Forms.TextBox
    Friend WithEvents cmdApplyTaxes As System.Windows.Forms.Button
    ''' <summary>
    ''' cmbWeeklyOn and cmbWeekBeginDay are ComboBoxes. When nothing is chosen, SelectedIndex is -1
    ''' and SelectedItem is Nothing, so readers must handle an empty choice.
    ''' </summary>
    Friend WithEvents cmbWeeklyOn As System.Windows.Forms.ComboBox
    Friend WithEvents cmbWeekBeginDay As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLogEvents As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoProjectID As System.Windows.Forms.CheckBox
    Friend WithEvents txtLastProjectID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSSTimeIncr As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtTEDateLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents chkMemoFont As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' cmbFontSize, like cmbFontList declared later, is a plain ComboBox whose Text is a String, so
    ''' a chosen size reaches other code as text.
    ''' </summary>
    Friend WithEvents cmbFontSize As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' ToolTipSYS is one ToolTip component that can serve every control; tip text is set per
    ''' control with SetToolTip rather than through a property on the control.
    ''' </summary>
    Friend WithEvents ToolTipSYS As System.Windows.Forms.ToolTip
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents cmbQBWeeklyOn As System.Windows.Forms.ComboBox
    Friend WithEvents cmbQBDayOn As System.Windows.Forms.NumericUpDown
    Friend WithEvents optQBExit As System.Windows.Forms.RadioButton
    Friend WithEvents optQBDaily As System.Windows.Forms.RadioButton
    Friend WithEvents optQBNever As System.Windows.Forms.RadioButton
    Friend WithEvents optQBWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents optQBMonthly As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' There are two UltraToolbarsManager fields, MnuSet here and TB further down; each is a
    ''' separate manager with its own tools and events.
    ''' </summary>
    Friend WithEvents MnuSet As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents chkAutoInvoiceNum As System.Windows.Forms.CheckBox
    Friend WithEvents optQBStartup As System.Windows.Forms.RadioButton
    Friend WithEvents cmdCreate As System.Windows.Forms.Button
    Friend WithEvents txtAutoFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents ChkHideLocation As System.Windows.Forms.CheckBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents cmdAATE As System.Windows.Forms.Button
    Friend WithEvents cmdAAEL As System.Windows.Forms.Button
    Friend WithEvents cmdSkipTEEval As System.Windows.Forms.Button
    Friend WithEvents chkQBDelete As System.Windows.Forms.CheckBox
    Friend WithEvents txtMinInvAmt As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents txtAgingPr As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents chkbho As System.Windows.Forms.CheckBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    ''' <summary>
    ''' cmdDecimal and cmdFilter are UltraComboEditor lists rather than buttons, despite the cmd
    ''' prefix, so their choice is read from the editor's value, not from a Click.
    ''' </summary>
    Friend WithEvents cmdDecimal As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cmdFilter As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents chkAutoComplete As System.Windows.Forms.CheckBox
    'new Settings tab
    Friend WithEvents tabSettings As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents lblFontStyle1 As System.Windows.Forms.Label
    Friend WithEvents lblFG1 As System.Windows.Forms.Label
    Friend WithEvents lblBG1 As System.Windows.Forms.Label
    Friend WithEvents lblFontSize1 As System.Windows.Forms.Label
    Friend WithEvents lblFontName1 As System.Windows.Forms.Label
    Friend WithEvents cmdFont1 As System.Windows.Forms.Button
    Friend WithEvents gridForms1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridSample1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents cmdBG1 As System.Windows.Forms.Button
    Friend WithEvents cmdFG1 As System.Windows.Forms.Button
    Friend WithEvents lblBGColor1 As System.Windows.Forms.Label
    Friend WithEvents lblFGColor1 As System.Windows.Forms.Label
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmSettings_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmSettings_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSettings_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSettings_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSettings_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cmbFontList As System.Windows.Forms.ComboBox
    Friend WithEvents UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents lblPayPal As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents txtPayPalAccountEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtPayPalWebLink As System.Windows.Forms.TextBox
    Friend WithEvents chkShowPayPalOnInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents cmbPayPalCurrency As Infragistics.Win.UltraWinEditors.UltraComboEditor
    ''' <summary>
    ''' chkContractAmounttax, chkIgnoreOT and chkOTRates are independent CheckBoxes, so any
    ''' combination, including both OT boxes checked, can be set at once.
    ''' </summary>
    Friend WithEvents chkContractAmounttax As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreOT As System.Windows.Forms.CheckBox
    Friend WithEvents chkOTRates As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowNegativeTE As System.Windows.Forms.CheckBox
    Friend WithEvents txtLogLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents btnLogLocation As System.Windows.Forms.Button
    Friend WithEvents UltraTabPageControl9 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkHNCEI As System.Windows.Forms.CheckBox
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' optSBAWeekly is declared apart from the other SBA options at the end of the block.
    ''' Declaration order does not decide which radio buttons exclude each other.
    ''' </summary>
    Friend WithEvents optSBAWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents optMYOBStartup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbMYOBWeeklyOn As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMYOBDayOn As System.Windows.Forms.NumericUpDown
    Friend WithEvents optMYOBExit As System.Windows.Forms.RadioButton
    Friend WithEvents optMYOBDaily As System.Windows.Forms.RadioButton
    Friend WithEvents optMYOBNever As System.Windows.Forms.RadioButton
    Friend WithEvents optMYOBWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents optMYOBMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents optPTStartup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPTWeeklyOn As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPTDayOn As System.Windows.Forms.NumericUpDown
    Friend WithEvents optPTExit As System.Windows.Forms.RadioButton
    Friend WithEvents optPTDaily As System.Windows.Forms.RadioButton
    Friend WithEvents optPTNever As System.Windows.Forms.RadioButton
    Friend WithEvents optPTWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents optPTMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents optSBAStartup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSBAWeeklyOn As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSBADayOn As System.Windows.Forms.NumericUpDown
    Friend WithEvents optSBAExit As System.Windows.Forms.RadioButton
    Friend WithEvents optSBADaily As System.Windows.Forms.RadioButton
    Friend WithEvents optSBANever As System.Windows.Forms.RadioButton
    Friend WithEvents optSBAMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents txtDSRetainer As System.Windows.Forms.TextBox
    Friend WithEvents cmdDSRetainer As System.Windows.Forms.Button
    ''' <summary>
    ''' lnkHelp is a LinkLabel and cmHelp is a ContextMenu with eight MenuItem fields numbered 1 to
    ''' 6, 8 and 17. The order of items in the menu comes from how they are added, not from these
    ''' numbers.
    ''' </summary>
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents cmHelp As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents UltraTabPageControl10 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents lblCustomizable As System.Windows.Forms.Label
    ''' <summary>
    ''' The four cmbDefaultAC fields use UltraCombo from the grid library, which drops down a
    ''' multi-column grid, unlike the UltraComboEditor lists elsewhere on this form.
    ''' </summary>
    Friend WithEvents cmbDefaultACVAC As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbDefaultACSICK As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbDefaultACHOL As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbDefaultACCOMP As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtTEDateLimitFro As System.Windows.Forms.TextBox
    ''' <summary>
    ''' chkAllowZeroTE and chkAllowNegativeTE are separate CheckBoxes, so both can be checked at
    ''' once; nothing in these declarations makes one depend on the other.
    ''' </summary>
    Friend WithEvents chkAllowZeroTE As System.Windows.Forms.CheckBox
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    ''' <summary>
    ''' MET and MST controls come in matching sets: txtMET with txtMETCeiling, lblMETAT and
    ''' lblMETCT, and txtMST with txtMSTCeiling, lblMSTAT and lblMSTCT. The ceilings are plain
    ''' TextBoxes holding text.
    ''' </summary>
    Friend WithEvents lblMETAT As System.Windows.Forms.Label
    Friend WithEvents lblMSTAT As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents txtMETCeiling As System.Windows.Forms.TextBox
    Friend WithEvents lblMETCT As System.Windows.Forms.Label
    Friend WithEvents lblMSTCT As System.Windows.Forms.Label
    Friend WithEvents txtMSTCeiling As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label

#End Region

    ''' <summary>
    ''' Shared, so one copy exists for the whole frmSettings type rather than one per window. It
    ''' holds at most one frmSettings reference at a time and is Nothing until assigned.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmSettings
    ''' <summary>
    ''' A Shared Boolean starting as False. Like the field above, it is one value for the whole
    ''' type, so a change made through any instance is seen by all.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

#Region " Enumerated Constants "
#End Region

#Region " Public Functions "
#End Region

#Region " Form Functions "
#End Region

#Region " Internal Methods "
#End Region

End Class
