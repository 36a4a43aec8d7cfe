Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports C1.Win.C1Spell
Imports MelneRel.MessageLog
Imports BQQBClient90Net
Imports QBLink90.QBLink
Partial Public Class frmManInv
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents lblClient As Infragistics.Win.Misc.UltraLabel
	''' <summary>
	''' The Short format governs the display, so the MM/dd/yyyy CustomFormat takes effect only if
	''' Format is switched to Custom. DateFrom and DateTo are set up the same way.
	''' </summary>
	Public WithEvents dateMI As System.Windows.Forms.DateTimePicker
	Public WithEvents cmbProj As Infragistics.Win.UltraWinGrid.UltraCombo
    ''' <summary>
    ''' ExpandedSize equals the designed Size of 674x113, so expanding restores exactly this layout.
    ''' It holds the previous-invoice, estimate and budget combos, the period dates, the refresh
    ''' button and the display checkboxes.
    ''' </summary>
    Public WithEvents grpOptions As Infragistics.Win.Misc.UltraExpandableGroupBox
    Public WithEvents chkGroupbyItem As System.Windows.Forms.CheckBox
    Public WithEvents chkNonBilllableItems As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Label19 and Label16 have no text and are 2 pixels high with a Fixed3D border, so each draws
    ''' as a divider line beside its heading.
    ''' </summary>
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents chkShowDates As System.Windows.Forms.CheckBox
    Public WithEvents lblFrom As System.Windows.Forms.Label
    ''' <summary>
    ''' The ampersand in "&amp;Refresh" gives the button the Alt+R access key.
    ''' </summary>
    Public WithEvents cmdAutoFill As System.Windows.Forms.Button
	Public WithEvents DateFrom As System.Windows.Forms.DateTimePicker
    Public WithEvents lblto As System.Windows.Forms.Label
    Public WithEvents DateTo As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Anchored bottom, left and right, with its children anchored bottom-right, so the totals row
    ''' stays pinned to the lower right corner as the form resizes. LightYellow boxes take input;
    ''' the other boxes only display values.
    ''' </summary>
    Public WithEvents panelTotals As System.Windows.Forms.Panel
    Public WithEvents txtExpAmt As System.Windows.Forms.TextBox
    Public WithEvents txtServiceAmt As System.Windows.Forms.TextBox
    Public WithEvents txtClientRetainer As System.Windows.Forms.TextBox
    Public WithEvents lblClientRetainer As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' Placed below the bottom edge of the 111-pixel totals panel, along with txtExpTaxAmt and
    ''' Label18. They are not visible but can still hold values.
    ''' </summary>
    Public WithEvents txtServiceTaxAmt As System.Windows.Forms.TextBox
    Public WithEvents txtExpTaxAmt As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only and skipped by Tab. Despite the lbl prefix, this and the next three boxes are
    ''' display-only TextBoxes.
    ''' </summary>
    Public WithEvents lblSubTotal As System.Windows.Forms.TextBox
    Public WithEvents lblTaxTot As System.Windows.Forms.TextBox
    Public WithEvents lblBalDue As System.Windows.Forms.TextBox
    Public WithEvents txtRetAva As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
	''' <summary>
	''' Anchored on all four sides, so it absorbs resizing. It runs from y 216 to y 382, ending just
	''' above panelTotals at y 383.
	''' </summary>
	Public WithEvents gridManInv As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' Spans y 289 to 381, which lies inside the grid's area.
    ''' </summary>
    Public WithEvents pnlMemo As System.Windows.Forms.Panel
	Public WithEvents pnlMemo_Fill_Panel As System.Windows.Forms.Panel
	''' <summary>
	''' AcceptsTab makes Tab insert a tab character instead of moving focus.
	''' </summary>
	Public WithEvents txtMemo As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' The left, right and bottom memo dock areas have zero size because toolbar docking is only
    ''' allowed at the top.
    ''' </summary>
    Public WithEvents _pnlMemo_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	''' <summary>
	''' Docks within pnlMemo rather than the form, so its toolbar sits above the memo only.
	''' </summary>
	Public WithEvents TBSpell As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	''' <summary>
	''' Holds 22 images. The TBSpell appearances pick icons by index, so reordering the image stream
	''' changes which icon each button shows.
	''' </summary>
	Public WithEvents ImageList2 As System.Windows.Forms.ImageList
    Public WithEvents _pnlMemo_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Public WithEvents _pnlMemo_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Public WithEvents _pnlMemo_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Public WithEvents ManInvTP As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The grid and ddItems use the context-menu key "POpUPIR", which must match this manager's
    ''' popup tool key exactly.
    ''' </summary>
    Public WithEvents PopUpMI As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Public WithEvents C1Spell1 As C1.Win.C1Spell.C1Spell
	''' <summary>
	''' Docks to the form and uses 24x24 icons. Help is bound to F1, and Clone starts disabled.
	''' </summary>
	Public WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Public WithEvents frmManInv_Fill_Panel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Added to the form rather than the fill panel, so it sits at y 53 just below the 50-pixel top
    ''' toolbar area.
    ''' </summary>
    Public WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Holds five items; the "-" at index 2 renders as a separator.
    ''' </summary>
    Public WithEvents cmHelp As System.Windows.Forms.ContextMenu
    Public WithEvents _frmManInv_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Public WithEvents _frmManInv_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Public WithEvents _frmManInv_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Public WithEvents _frmManInv_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("kTB")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim FontListTool1 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim FontListTool2 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("PopUpMI")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("POpUPIR")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("POpUPIR")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clone")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print/Prc")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Time Detail")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exp Detail")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Process")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kJournal")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManInv))
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clone")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print/Prc")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Time Detail")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exp Detail")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Process")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kJournal")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GridFit")
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kMemo", "")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kJournal")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClone")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPP")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTD")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kED")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kProcess")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClone")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kProcess")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPP")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTD")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kED")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kMemo", "")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kJournal")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GridFit")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.Label2 = New System.Windows.Forms.Label
        Me.frameHeader = New System.Windows.Forms.Panel
        Me.lnkEditInv = New System.Windows.Forms.LinkLabel
        Me.lblClient = New Infragistics.Win.Misc.UltraLabel
        Me.txtInv = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblCreateRetInv = New System.Windows.Forms.LinkLabel
        Me.Label61 = New System.Windows.Forms.Label
        Me.lblChangeAddress = New System.Windows.Forms.LinkLabel
        Me.dateMI = New System.Windows.Forms.DateTimePicker
        Me.cmbProj = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbInv = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblEstimate = New System.Windows.Forms.Label
        Me.lblBudget = New System.Windows.Forms.Label
        Me.cmbEstimate = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label36 = New System.Windows.Forms.Label
        Me.cmbBudget = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.grpOptions = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.UltraExpandableGroupBoxPanel1 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.chkGroupbyItem = New System.Windows.Forms.CheckBox
        Me.chkNonBilllableItems = New System.Windows.Forms.CheckBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkShowDates = New System.Windows.Forms.CheckBox
        Me.lblFrom = New System.Windows.Forms.Label
        Me.cmdAutoFill = New System.Windows.Forms.Button
        Me.DateFrom = New System.Windows.Forms.DateTimePicker
        Me.lblto = New System.Windows.Forms.Label
        Me.DateTo = New System.Windows.Forms.DateTimePicker
        Me.chkShowPercentDone = New System.Windows.Forms.CheckBox
        Me.panelTotals = New System.Windows.Forms.Panel
        Me.txtExpAmt = New System.Windows.Forms.TextBox
        Me.txtServiceAmt = New System.Windows.Forms.TextBox
        Me.txtClientRetainer = New System.Windows.Forms.TextBox
        Me.lblClientRetainer = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.mskRetainer = New System.Windows.Forms.TextBox
        Me.mskMisc = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.mskDisc = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.mskPaidToday = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtServiceTaxAmt = New System.Windows.Forms.TextBox
        Me.txtExpTaxAmt = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblSubTotal = New System.Windows.Forms.TextBox
        Me.lblTaxTot = New System.Windows.Forms.TextBox
        Me.lblTotal = New System.Windows.Forms.TextBox
        Me.lblBalDue = New System.Windows.Forms.TextBox
        Me.txtRetAva = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ddItems = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.gridManInv = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.f_daTransaction = New System.Data.OleDb.OleDbDataAdapter
        Me.f_DelTransCmd = New System.Data.OleDb.OleDbCommand
        Me.f_InsTransCmd = New System.Data.OleDb.OleDbCommand
        Me.f_SelTransCmd = New System.Data.OleDb.OleDbCommand
        Me.f_UpdTransCmd = New System.Data.OleDb.OleDbCommand
        Me.pnlMemo = New System.Windows.Forms.Panel
        Me.pnlMemo_Fill_Panel = New System.Windows.Forms.Panel
        Me.txtMemo = New System.Windows.Forms.RichTextBox
        Me._pnlMemo_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TBSpell = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me._pnlMemo_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlMemo_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlMemo_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ManInvTP = New System.Windows.Forms.ToolTip(Me.components)
        Me.PopUpMI = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.C1Spell1 = New C1.Win.C1Spell.C1Spell
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmManInv_Fill_Panel = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.cmHelp = New System.Windows.Forms.ContextMenu
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me._frmManInv_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmManInv_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmManInv_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmManInv_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.frameHeader.SuspendLayout()
        CType(Me.txtInv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbInv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEstimate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOptions.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel1.SuspendLayout()
        Me.panelTotals.SuspendLayout()
        CType(Me.ddItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridManInv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMemo.SuspendLayout()
        Me.pnlMemo_Fill_Panel.SuspendLayout()
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopUpMI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmManInv_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(5, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(191, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Project:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frameHeader
        '
        Me.frameHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frameHeader.BackColor = System.Drawing.Color.Transparent
        Me.frameHeader.Controls.Add(Me.lblClient)
        Me.frameHeader.Controls.Add(Me.lnkEditInv)
        Me.frameHeader.Controls.Add(Me.txtInv)
        Me.frameHeader.Controls.Add(Me.lblCreateRetInv)
        Me.frameHeader.Controls.Add(Me.Label61)
        Me.frameHeader.Controls.Add(Me.lblChangeAddress)
        Me.frameHeader.Controls.Add(Me.Label2)
        Me.frameHeader.Controls.Add(Me.dateMI)
        Me.frameHeader.Controls.Add(Me.cmbProj)
        Me.frameHeader.Controls.Add(Me.Label14)
        Me.frameHeader.Location = New System.Drawing.Point(0, 0)
        Me.frameHeader.Name = "frameHeader"
        Me.frameHeader.Size = New System.Drawing.Size(682, 109)
        Me.frameHeader.TabIndex = 0
        '
        'lnkEditInv
        '
        Me.lnkEditInv.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkEditInv.LinkColor = System.Drawing.Color.DodgerBlue
        Me.lnkEditInv.Location = New System.Drawing.Point(7, 56)
        Me.lnkEditInv.Name = "lnkEditInv"
        Me.lnkEditInv.Size = New System.Drawing.Size(144, 16)
        Me.lnkEditInv.TabIndex = 515
        Me.lnkEditInv.TabStop = True
        Me.lnkEditInv.Text = "Edit an Existing Invoice"
        '
        'lblClient
        '
        Appearance1.BorderColor = System.Drawing.Color.SlateGray
        Me.lblClient.Appearance = Appearance1
        Me.lblClient.BorderStyleOuter = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.lblClient.Location = New System.Drawing.Point(214, 23)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(281, 77)
        Me.lblClient.TabIndex = 514
        '
        'txtInv
        '
        Me.txtInv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance12.BackColor = System.Drawing.Color.White
        Me.txtInv.Appearance = Appearance12
        Me.txtInv.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtInv.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.txtInv.Location = New System.Drawing.Point(515, 30)
        Me.txtInv.Name = "txtInv"
        Me.txtInv.Size = New System.Drawing.Size(162, 22)
        Me.txtInv.TabIndex = 511
        '
        'lblCreateRetInv
        '
        Me.lblCreateRetInv.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCreateRetInv.LinkColor = System.Drawing.Color.DodgerBlue
        Me.lblCreateRetInv.Location = New System.Drawing.Point(5, 79)
        Me.lblCreateRetInv.Name = "lblCreateRetInv"
        Me.lblCreateRetInv.Size = New System.Drawing.Size(128, 16)
        Me.lblCreateRetInv.TabIndex = 510
        Me.lblCreateRetInv.TabStop = True
        Me.lblCreateRetInv.Text = "Create Retainer Invoice"
        '
        'Label61
        '
        Me.Label61.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.Label61.Location = New System.Drawing.Point(512, 9)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(102, 19)
        Me.Label61.TabIndex = 7
        Me.Label61.Text = "Invoice Number:"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblChangeAddress
        '
        Me.lblChangeAddress.LinkColor = System.Drawing.Color.DodgerBlue
        Me.lblChangeAddress.Location = New System.Drawing.Point(212, 7)
        Me.lblChangeAddress.Name = "lblChangeAddress"
        Me.lblChangeAddress.Size = New System.Drawing.Size(91, 14)
        Me.lblChangeAddress.TabIndex = 2
        Me.lblChangeAddress.TabStop = True
        Me.lblChangeAddress.Text = "Billing Address:"
        Me.ManInvTP.SetToolTip(Me.lblChangeAddress, "Click here to change billing address")
        Me.lblChangeAddress.Visible = False
        '
        'dateMI
        '
        Me.dateMI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dateMI.CustomFormat = "MM/dd/yyyy"
        Me.dateMI.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dateMI.ImeMode = System.Windows.Forms.ImeMode.HangulFull
        Me.dateMI.Location = New System.Drawing.Point(515, 76)
        Me.dateMI.Name = "dateMI"
        Me.dateMI.Size = New System.Drawing.Size(162, 20)
        Me.dateMI.TabIndex = 1
        '
        'cmbProj
        '
        Me.cmbProj.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbProj.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmbProj.Location = New System.Drawing.Point(6, 24)
        Me.cmbProj.Name = "cmbProj"
        Me.cmbProj.Size = New System.Drawing.Size(199, 22)
        Me.cmbProj.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(512, 59)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 16)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Invoice Date:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbInv
        '
        Me.cmbInv.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbInv.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmbInv.Location = New System.Drawing.Point(242, 44)
        Me.cmbInv.Name = "cmbInv"
        Me.cmbInv.Size = New System.Drawing.Size(108, 22)
        Me.cmbInv.TabIndex = 2
        '
        'lblEstimate
        '
        Me.lblEstimate.BackColor = System.Drawing.Color.Transparent
        Me.lblEstimate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstimate.Location = New System.Drawing.Point(3, 25)
        Me.lblEstimate.Name = "lblEstimate"
        Me.lblEstimate.Size = New System.Drawing.Size(94, 19)
        Me.lblEstimate.TabIndex = 36
        Me.lblEstimate.Text = "Estimate"
        Me.lblEstimate.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblBudget
        '
        Me.lblBudget.BackColor = System.Drawing.Color.Transparent
        Me.lblBudget.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBudget.Location = New System.Drawing.Point(126, 25)
        Me.lblBudget.Name = "lblBudget"
        Me.lblBudget.Size = New System.Drawing.Size(94, 19)
        Me.lblBudget.TabIndex = 37
        Me.lblBudget.Text = "Budget"
        Me.lblBudget.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmbEstimate
        '
        Me.cmbEstimate.AllowDrop = True
        Me.cmbEstimate.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEstimate.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmbEstimate.Location = New System.Drawing.Point(6, 44)
        Me.cmbEstimate.Name = "cmbEstimate"
        Me.cmbEstimate.Size = New System.Drawing.Size(108, 22)
        Me.cmbEstimate.TabIndex = 0
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(247, 25)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(93, 19)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Previous Invoice"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmbBudget
        '
        Me.cmbBudget.AllowDrop = True
        Me.cmbBudget.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbBudget.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmbBudget.Location = New System.Drawing.Point(124, 44)
        Me.cmbBudget.Name = "cmbBudget"
        Me.cmbBudget.Size = New System.Drawing.Size(108, 22)
        Me.cmbBudget.TabIndex = 1
        '
        'grpOptions
        '
        Me.grpOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOptions.Controls.Add(Me.UltraExpandableGroupBoxPanel1)
        Me.grpOptions.ExpandedSize = New System.Drawing.Size(674, 113)
        Me.grpOptions.Location = New System.Drawing.Point(3, 101)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(674, 113)
        Me.grpOptions.TabIndex = 512
        Me.grpOptions.Text = "Build Options"
        Me.grpOptions.UseAppStyling = False
        '
        'UltraExpandableGroupBoxPanel1
        '
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.chkGroupbyItem)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.chkNonBilllableItems)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.Label19)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.Label16)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.Label12)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.Label1)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.cmbInv)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.chkShowDates)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.lblEstimate)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.lblBudget)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.lblFrom)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.cmbEstimate)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.cmdAutoFill)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.Label36)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.DateFrom)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.cmbBudget)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.lblto)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.DateTo)
        Me.UltraExpandableGroupBoxPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraExpandableGroupBoxPanel1.Location = New System.Drawing.Point(3, 19)
        Me.UltraExpandableGroupBoxPanel1.Name = "UltraExpandableGroupBoxPanel1"
        Me.UltraExpandableGroupBoxPanel1.Size = New System.Drawing.Size(668, 91)
        Me.UltraExpandableGroupBoxPanel1.TabIndex = 0
        '
        'chkGroupbyItem
        '
        Me.chkGroupbyItem.BackColor = System.Drawing.Color.Transparent
        Me.chkGroupbyItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGroupbyItem.Location = New System.Drawing.Point(603, 68)
        Me.chkGroupbyItem.Name = "chkGroupbyItem"
        Me.chkGroupbyItem.Size = New System.Drawing.Size(61, 20)
        Me.chkGroupbyItem.TabIndex = 42
        Me.chkGroupbyItem.Text = "Group"
        Me.ManInvTP.SetToolTip(Me.chkGroupbyItem, "Group Time and Expense by Item")
        Me.chkGroupbyItem.UseVisualStyleBackColor = False
        '
        'chkNonBilllableItems
        '
        Me.chkNonBilllableItems.BackColor = System.Drawing.Color.Transparent
        Me.chkNonBilllableItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNonBilllableItems.Location = New System.Drawing.Point(466, 68)
        Me.chkNonBilllableItems.Name = "chkNonBilllableItems"
        Me.chkNonBilllableItems.Size = New System.Drawing.Size(127, 20)
        Me.chkNonBilllableItems.TabIndex = 4
        Me.chkNonBilllableItems.Text = "Show Non-Billable"
        Me.chkNonBilllableItems.UseVisualStyleBackColor = False
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label19.Location = New System.Drawing.Point(465, 14)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(130, 2)
        Me.Label19.TabIndex = 41
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label16.Location = New System.Drawing.Point(66, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(150, 2)
        Me.Label16.TabIndex = 40
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label12.Location = New System.Drawing.Point(365, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 14)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "Time and Expense:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 14)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Load From:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkShowDates
        '
        Me.chkShowDates.BackColor = System.Drawing.Color.Transparent
        Me.chkShowDates.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowDates.Location = New System.Drawing.Point(369, 68)
        Me.chkShowDates.Name = "chkShowDates"
        Me.chkShowDates.Size = New System.Drawing.Size(95, 20)
        Me.chkShowDates.TabIndex = 3
        Me.chkShowDates.Text = "Show Dates"
        Me.chkShowDates.UseVisualStyleBackColor = False
        '
        'lblFrom
        '
        Me.lblFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrom.ForeColor = System.Drawing.Color.Black
        Me.lblFrom.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFrom.Location = New System.Drawing.Point(369, 28)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(81, 14)
        Me.lblFrom.TabIndex = 10
        Me.lblFrom.Text = "Period From:"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAutoFill
        '
        Me.cmdAutoFill.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAutoFill.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAutoFill.Location = New System.Drawing.Point(556, 41)
        Me.cmdAutoFill.Name = "cmdAutoFill"
        Me.cmdAutoFill.Size = New System.Drawing.Size(59, 22)
        Me.cmdAutoFill.TabIndex = 2
        Me.cmdAutoFill.Text = "&Refresh"
        Me.cmdAutoFill.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ManInvTP.SetToolTip(Me.cmdAutoFill, "Click to Load Time and Expense data")
        Me.cmdAutoFill.UseVisualStyleBackColor = False
        '
        'DateFrom
        '
        Me.DateFrom.CustomFormat = "MM/dd/yyyy"
        Me.DateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateFrom.ImeMode = System.Windows.Forms.ImeMode.HangulFull
        Me.DateFrom.Location = New System.Drawing.Point(369, 44)
        Me.DateFrom.Name = "DateFrom"
        Me.DateFrom.Size = New System.Drawing.Size(83, 20)
        Me.DateFrom.TabIndex = 0
        '
        'lblto
        '
        Me.lblto.BackColor = System.Drawing.Color.Transparent
        Me.lblto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblto.ForeColor = System.Drawing.Color.Black
        Me.lblto.Location = New System.Drawing.Point(459, 29)
        Me.lblto.Name = "lblto"
        Me.lblto.Size = New System.Drawing.Size(74, 14)
        Me.lblto.TabIndex = 12
        Me.lblto.Text = "Period To: "
        Me.lblto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTo
        '
        Me.DateTo.CustomFormat = "MM/dd/yyyy"
        Me.DateTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTo.ImeMode = System.Windows.Forms.ImeMode.HangulFull
        Me.DateTo.Location = New System.Drawing.Point(467, 44)
        Me.DateTo.Name = "DateTo"
        Me.DateTo.Size = New System.Drawing.Size(84, 20)
        Me.DateTo.TabIndex = 1
        '
        'chkShowPercentDone
        '
        Me.chkShowPercentDone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowPercentDone.Location = New System.Drawing.Point(4, 4)
        Me.chkShowPercentDone.Name = "chkShowPercentDone"
        Me.chkShowPercentDone.Size = New System.Drawing.Size(100, 20)
        Me.chkShowPercentDone.TabIndex = 3
        Me.chkShowPercentDone.Text = "Show %Done"
        '
        'panelTotals
        '
        Me.panelTotals.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTotals.BackColor = System.Drawing.Color.FromArgb(240, 246, 254)
        Me.panelTotals.Controls.Add(Me.chkShowPercentDone)
        Me.panelTotals.Controls.Add(Me.txtExpAmt)
        Me.panelTotals.Controls.Add(Me.txtServiceAmt)
        Me.panelTotals.Controls.Add(Me.txtClientRetainer)
        Me.panelTotals.Controls.Add(Me.lblClientRetainer)
        Me.panelTotals.Controls.Add(Me.Label10)
        Me.panelTotals.Controls.Add(Me.mskRetainer)
        Me.panelTotals.Controls.Add(Me.mskMisc)
        Me.panelTotals.Controls.Add(Me.Label5)
        Me.panelTotals.Controls.Add(Me.Label7)
        Me.panelTotals.Controls.Add(Me.Label11)
        Me.panelTotals.Controls.Add(Me.Label8)
        Me.panelTotals.Controls.Add(Me.Label9)
        Me.panelTotals.Controls.Add(Me.Label4)
        Me.panelTotals.Controls.Add(Me.mskDisc)
        Me.panelTotals.Controls.Add(Me.Label6)
        Me.panelTotals.Controls.Add(Me.mskPaidToday)
        Me.panelTotals.Controls.Add(Me.Label15)
        Me.panelTotals.Controls.Add(Me.Label17)
        Me.panelTotals.Controls.Add(Me.Label18)
        Me.panelTotals.Controls.Add(Me.txtServiceTaxAmt)
        Me.panelTotals.Controls.Add(Me.txtExpTaxAmt)
        Me.panelTotals.Controls.Add(Me.Label3)
        Me.panelTotals.Controls.Add(Me.lblSubTotal)
        Me.panelTotals.Controls.Add(Me.lblTaxTot)
        Me.panelTotals.Controls.Add(Me.lblTotal)
        Me.panelTotals.Controls.Add(Me.lblBalDue)
        Me.panelTotals.Controls.Add(Me.txtRetAva)
        Me.panelTotals.Controls.Add(Me.Label13)
        Me.panelTotals.ImeMode = System.Windows.Forms.ImeMode.HangulFull
        Me.panelTotals.Location = New System.Drawing.Point(2, 383)
        Me.panelTotals.Name = "panelTotals"
        Me.panelTotals.Size = New System.Drawing.Size(678, 111)
        Me.panelTotals.TabIndex = 2
        '
        'txtExpAmt
        '
        Me.txtExpAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExpAmt.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtExpAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpAmt.Location = New System.Drawing.Point(378, 73)
        Me.txtExpAmt.Name = "txtExpAmt"
        Me.txtExpAmt.ReadOnly = True
        Me.txtExpAmt.Size = New System.Drawing.Size(77, 20)
        Me.txtExpAmt.TabIndex = 21
        Me.txtExpAmt.TabStop = False
        Me.txtExpAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtServiceAmt
        '
        Me.txtServiceAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServiceAmt.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtServiceAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServiceAmt.Location = New System.Drawing.Point(294, 73)
        Me.txtServiceAmt.Name = "txtServiceAmt"
        Me.txtServiceAmt.ReadOnly = True
        Me.txtServiceAmt.Size = New System.Drawing.Size(76, 20)
        Me.txtServiceAmt.TabIndex = 17
        Me.txtServiceAmt.TabStop = False
        Me.txtServiceAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtClientRetainer
        '
        Me.txtClientRetainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClientRetainer.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtClientRetainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientRetainer.Location = New System.Drawing.Point(208, 73)
        Me.txtClientRetainer.Name = "txtClientRetainer"
        Me.txtClientRetainer.ReadOnly = True
        Me.txtClientRetainer.Size = New System.Drawing.Size(77, 20)
        Me.txtClientRetainer.TabIndex = 25
        Me.txtClientRetainer.TabStop = False
        Me.txtClientRetainer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblClientRetainer
        '
        Me.lblClientRetainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClientRetainer.BackColor = System.Drawing.Color.Transparent
        Me.lblClientRetainer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientRetainer.ForeColor = System.Drawing.Color.Black
        Me.lblClientRetainer.Location = New System.Drawing.Point(208, 57)
        Me.lblClientRetainer.Name = "lblClientRetainer"
        Me.lblClientRetainer.Size = New System.Drawing.Size(80, 16)
        Me.lblClientRetainer.TabIndex = 26
        Me.lblClientRetainer.Text = "Client Retainer"
        Me.lblClientRetainer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label10.Location = New System.Drawing.Point(582, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 12)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Total"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mskRetainer
        '
        Me.mskRetainer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskRetainer.BackColor = System.Drawing.Color.LightYellow
        Me.mskRetainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskRetainer.Location = New System.Drawing.Point(464, 28)
        Me.mskRetainer.Name = "mskRetainer"
        Me.mskRetainer.Size = New System.Drawing.Size(76, 20)
        Me.mskRetainer.TabIndex = 9
        Me.mskRetainer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mskMisc
        '
        Me.mskMisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskMisc.BackColor = System.Drawing.Color.LightYellow
        Me.mskMisc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskMisc.Location = New System.Drawing.Point(294, 28)
        Me.mskMisc.Name = "mskMisc"
        Me.mskMisc.Size = New System.Drawing.Size(76, 20)
        Me.mskMisc.TabIndex = 7
        Me.mskMisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label5.Location = New System.Drawing.Point(122, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 11)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "SubTotal"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label7.Location = New System.Drawing.Point(208, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 11)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "(+)Tax"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label11.Location = New System.Drawing.Point(291, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 11)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "(+) Misc Amount:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label8.Location = New System.Drawing.Point(378, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 11)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "(-) Discount"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(550, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(22, 16)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = " = "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label4.Location = New System.Drawing.Point(469, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "(-)Paid Today"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mskDisc
        '
        Me.mskDisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskDisc.BackColor = System.Drawing.Color.LightYellow
        Me.mskDisc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskDisc.Location = New System.Drawing.Point(378, 28)
        Me.mskDisc.Name = "mskDisc"
        Me.mskDisc.Size = New System.Drawing.Size(77, 20)
        Me.mskDisc.TabIndex = 8
        Me.mskDisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(469, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Amount Due"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mskPaidToday
        '
        Me.mskPaidToday.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskPaidToday.BackColor = System.Drawing.Color.LightYellow
        Me.mskPaidToday.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskPaidToday.Location = New System.Drawing.Point(585, 56)
        Me.mskPaidToday.Name = "mskPaidToday"
        Me.mskPaidToday.Size = New System.Drawing.Size(87, 20)
        Me.mskPaidToday.TabIndex = 10
        Me.mskPaidToday.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(294, 57)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(86, 16)
        Me.Label15.TabIndex = 16
        Me.Label15.Text = "Service Amount"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(378, 57)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 16)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "Exp Amt"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(200, 120)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 16)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "Exp Tax"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServiceTaxAmt
        '
        Me.txtServiceTaxAmt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtServiceTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServiceTaxAmt.Location = New System.Drawing.Point(302, 128)
        Me.txtServiceTaxAmt.Name = "txtServiceTaxAmt"
        Me.txtServiceTaxAmt.Size = New System.Drawing.Size(74, 20)
        Me.txtServiceTaxAmt.TabIndex = 19
        '
        'txtExpTaxAmt
        '
        Me.txtExpTaxAmt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtExpTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpTaxAmt.Location = New System.Drawing.Point(202, 126)
        Me.txtExpTaxAmt.Name = "txtExpTaxAmt"
        Me.txtExpTaxAmt.Size = New System.Drawing.Size(74, 20)
        Me.txtExpTaxAmt.TabIndex = 23
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label3.Location = New System.Drawing.Point(464, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 11)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "(-)Retainer"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubTotal.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblSubTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSubTotal.Location = New System.Drawing.Point(124, 28)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.ReadOnly = True
        Me.lblSubTotal.Size = New System.Drawing.Size(76, 20)
        Me.lblSubTotal.TabIndex = 15
        Me.lblSubTotal.TabStop = False
        Me.lblSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTaxTot
        '
        Me.lblTaxTot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTaxTot.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTaxTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxTot.Location = New System.Drawing.Point(208, 28)
        Me.lblTaxTot.Name = "lblTaxTot"
        Me.lblTaxTot.ReadOnly = True
        Me.lblTaxTot.Size = New System.Drawing.Size(77, 20)
        Me.lblTaxTot.TabIndex = 16
        Me.lblTaxTot.TabStop = False
        Me.lblTaxTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.Location = New System.Drawing.Point(585, 28)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.ReadOnly = True
        Me.lblTotal.Size = New System.Drawing.Size(87, 20)
        Me.lblTotal.TabIndex = 20
        Me.lblTotal.TabStop = False
        Me.lblTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblBalDue
        '
        Me.lblBalDue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBalDue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblBalDue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBalDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalDue.Location = New System.Drawing.Point(585, 80)
        Me.lblBalDue.Name = "lblBalDue"
        Me.lblBalDue.ReadOnly = True
        Me.lblBalDue.Size = New System.Drawing.Size(87, 20)
        Me.lblBalDue.TabIndex = 22
        Me.lblBalDue.TabStop = False
        Me.lblBalDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRetAva
        '
        Me.txtRetAva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRetAva.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtRetAva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRetAva.Location = New System.Drawing.Point(122, 73)
        Me.txtRetAva.Name = "txtRetAva"
        Me.txtRetAva.ReadOnly = True
        Me.txtRetAva.Size = New System.Drawing.Size(77, 20)
        Me.txtRetAva.TabIndex = 19
        Me.txtRetAva.TabStop = False
        Me.txtRetAva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(122, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(86, 16)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Project Retainer"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ddItems
        '
        Me.PopUpMI.SetContextMenuUltra(Me.ddItems, "POpUPIR")
        Me.ddItems.Location = New System.Drawing.Point(142, 270)
        Me.ddItems.Name = "ddItems"
        Me.ddItems.Size = New System.Drawing.Size(100, 72)
        Me.ddItems.TabIndex = 36
        Me.ddItems.Text = "UltraDropDown1"
        Me.ddItems.Visible = False
        '
        'gridManInv
        '
        Me.gridManInv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PopUpMI.SetContextMenuUltra(Me.gridManInv, "POpUPIR")
        Me.gridManInv.Location = New System.Drawing.Point(1, 216)
        Me.gridManInv.Name = "gridManInv"
        Me.gridManInv.Size = New System.Drawing.Size(679, 166)
        Me.gridManInv.TabIndex = 6
        '
        'f_daTransaction
        '
        Me.f_daTransaction.DeleteCommand = Me.f_DelTransCmd
        Me.f_daTransaction.InsertCommand = Me.f_InsTransCmd
        Me.f_daTransaction.SelectCommand = Me.f_SelTransCmd
        Me.f_daTransaction.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TransactionTable", New System.Data.Common.DataColumnMapping() { _
            New System.Data.Common.DataColumnMapping("calcAmtBillabletoDate", "calcAmtBillabletoDate"), _
            New System.Data.Common.DataColumnMapping("calcAmtBilledtoDate", "calcAmtBilledtoDate"), _
            New System.Data.Common.DataColumnMapping("calcAmtCreditedtoDate", "calcAmtCreditedtoDate"), _
            New System.Data.Common.DataColumnMapping("calcAmtOwedtoDate", "calcAmtOwedtoDate"), _
            New System.Data.Common.DataColumnMapping("calcAmtPaidtoDate", "calcAmtPaidtoDate"), _
            New System.Data.Common.DataColumnMapping("calcAmtWriteOfftoDate", "calcAmtWriteOfftoDate"), _
            New System.Data.Common.DataColumnMapping("calcHoursWorked", "calcHoursWorked"), _
            New System.Data.Common.DataColumnMapping("calcLastBillAmt", "calcLastBillAmt"), _
            New System.Data.Common.DataColumnMapping("calcLastBillDate", "calcLastBillDate"), _
            New System.Data.Common.DataColumnMapping("calcLastBillInvNum", "calcLastBillInvNum"), _
            New System.Data.Common.DataColumnMapping("calcLastBillPayAmt", "calcLastBillPayAmt"), _
            New System.Data.Common.DataColumnMapping("calcTotRetAmtApplied", "calcTotRetAmtApplied"), _
            New System.Data.Common.DataColumnMapping("PayID", "PayID"), _
            New System.Data.Common.DataColumnMapping("PayOldID", "PayOldID"), _
            New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), _
            New System.Data.Common.DataColumnMapping("TransactionDate", "TransactionDate"), _
            New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), _
            New System.Data.Common.DataColumnMapping("TransactionInvBillAmt", "TransactionInvBillAmt"), _
            New System.Data.Common.DataColumnMapping("TransactionInvDateFrom", "TransactionInvDateFrom"), _
            New System.Data.Common.DataColumnMapping("TransactionInvDateTo", "TransactionInvDateTo"), _
            New System.Data.Common.DataColumnMapping("TransactionInvDiscount", "TransactionInvDiscount"), _
            New System.Data.Common.DataColumnMapping("TransactionInvLateFeeCalc", "TransactionInvLateFeeCalc"), _
            New System.Data.Common.DataColumnMapping("TransactionInvNum", "TransactionInvNum"), _
            New System.Data.Common.DataColumnMapping("TransactionInvPPNum", "TransactionInvPPNum"), _
            New System.Data.Common.DataColumnMapping("InvRetainerAmtApplied", "InvRetainerAmtApplied"), _
            New System.Data.Common.DataColumnMapping("TransactionInvSendBillFlag", "TransactionInvSendBillFlag"), _
            New System.Data.Common.DataColumnMapping("InvSendStatementFlag", "InvSendStatementFlag"), _
            New System.Data.Common.DataColumnMapping("TransactionInvStatus", "TransactionInvStatus"), _
            New System.Data.Common.DataColumnMapping("TransactionJointInv", "TransactionJointInv"), _
            New System.Data.Common.DataColumnMapping("TransactionManInv", "TransactionManInv"), _
            New System.Data.Common.DataColumnMapping("TransactionManInvMiscAmt", "TransactionManInvMiscAmt"), _
            New System.Data.Common.DataColumnMapping("TransactionManInvPaidToday", "TransactionManInvPaidToday"), _
            New System.Data.Common.DataColumnMapping("TransactionMemo", "TransactionMemo"), _
            New System.Data.Common.DataColumnMapping("TransactionMemo2", "TransactionMemo2"), _
            New System.Data.Common.DataColumnMapping("TransactionPayAmtApplied", "TransactionPayAmtApplied"), _
            New System.Data.Common.DataColumnMapping("TransactionPayLateFeeRecd", "TransactionPayLateFeeRecd"), _
            New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld"), _
            New System.Data.Common.DataColumnMapping("ServiceTaxAmt", "ServiceTaxAmt"), _
            New System.Data.Common.DataColumnMapping("ExpTaxAmt", "ExpTaxAmt"), _
            New System.Data.Common.DataColumnMapping("ServiceAmt", "ServiceAmt"), _
            New System.Data.Common.DataColumnMapping("ExpAmt", "ExpAmt"), _
            New System.Data.Common.DataColumnMapping("MainServiceTaxAmt", "MainServiceTaxAmt"), _
            New System.Data.Common.DataColumnMapping("MainExpenseTaxAmt", "MainExpenseTaxAmt"), _
            New System.Data.Common.DataColumnMapping("InvoiceDate", "InvoiceDate"), _
            New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), _
            New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), _
            New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), _
            New System.Data.Common.DataColumnMapping("SelectionFlag", "SelectionFlag"), _
            New System.Data.Common.DataColumnMapping("Other1", "Other1"), _
            New System.Data.Common.DataColumnMapping("Other2", "Other2"), _
            New System.Data.Common.DataColumnMapping("Other3", "Other3"), _
            New System.Data.Common.DataColumnMapping("Other4", "Other4"), _
            New System.Data.Common.DataColumnMapping("Other5", "Other5"), _
            New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), _
            New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), _
            New System.Data.Common.DataColumnMapping("ProductAmt", "ProductAmt"), _
            New System.Data.Common.DataColumnMapping("ProductTaxAmt", "ProductTaxAmt"), _
            New System.Data.Common.DataColumnMapping("SubConsultantAmt", "SubConsultantAmt"), _
            New System.Data.Common.DataColumnMapping("SubConsultantTaxAmt", "SubConsultantTaxAmt"), _
            New System.Data.Common.DataColumnMapping("calcServiceAmtBilledtoDate", "calcServiceAmtBilledtoDate"), _
            New System.Data.Common.DataColumnMapping("calcExpAmtBilledtoDate", "calcExpAmtBilledtoDate"), _
            New System.Data.Common.DataColumnMapping("calcSubAmtBilledtoDate", "calcSubAmtBilledtoDate"), _
            New System.Data.Common.DataColumnMapping("calcProductAmtBilledtoDate", "calcProductAmtBilledtoDate"), _
            New System.Data.Common.DataColumnMapping("LateFeeAmt", "LateFeeAmt"), _
            New System.Data.Common.DataColumnMapping("LateFeeDate", "LateFeeDate"), _
            New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), _
            New System.Data.Common.DataColumnMapping("IsDraft", "IsDraft"), _
            New System.Data.Common.DataColumnMapping("VendorServiceAmt", "VendorServiceAmt"), _
            New System.Data.Common.DataColumnMapping("VendorServiceTaxAmt", "VendorServiceTaxAmt"), _
            New System.Data.Common.DataColumnMapping("VendorExpenseAmt", "VendorExpenseAmt"), _
            New System.Data.Common.DataColumnMapping("VendorExpenseTaxAmt", "VendorExpenseTaxAmt"), _
            New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), _
            New System.Data.Common.DataColumnMapping("CRA", "CRA"), _
            New System.Data.Common.DataColumnMapping("PRA", "PRA"), _
            New System.Data.Common.DataColumnMapping("PTTransactionID", "PTTransactionID"), _
            New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), _
            New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), _
            New System.Data.Common.DataColumnMapping("CurrentMultiplier", "CurrentMultiplier"), _
            New System.Data.Common.DataColumnMapping("TermID", "TermID"), _
            New System.Data.Common.DataColumnMapping("CurrencyDataFormat", "CurrencyDataFormat"), _
            New System.Data.Common.DataColumnMapping("UsedWUD", "UsedWUD"), _
            New System.Data.Common.DataColumnMapping("calcServiceTaxAmtBilledtoDate", "calcServiceTaxAmtBilledtoDate"), _
            New System.Data.Common.DataColumnMapping("calcMSTBilledToDate", "calcMSTBilledToDate"), _
            New System.Data.Common.DataColumnMapping("calcMETBilledToDate", "calcMETBilledToDate"), _
            New System.Data.Common.DataColumnMapping("calcExpTaxAmtBilledToDate", "calcExpTaxAmtBilledToDate"), _
            New System.Data.Common.DataColumnMapping("ExtraAmount", "ExtraAmount"), _
            New System.Data.Common.DataColumnMapping("calcExtraAmountBilledToDate", "calcExtraAmountBilledToDate"), _
            New System.Data.Common.DataColumnMapping("MessageOnInvoice", "MessageOnInvoice")})})
        Me.f_daTransaction.UpdateCommand = Me.f_UpdTransCmd
        '
        'f_DelTransCmd
        '
        Me.f_DelTransCmd.CommandText = "DELETE FROM TransactionTable WHERE ((TransactionID = ?))"
        Me.f_DelTransCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 1024, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransactionID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'f_InsTransCmd
        '
        Me.f_InsTransCmd.CommandText = resources.GetString("f_InsTransCmd.CommandText")
        Me.f_InsTransCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() { _
            New System.Data.OleDb.OleDbParameter("calcAmtBillabletoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtBillabletoDate"), _
            New System.Data.OleDb.OleDbParameter("calcAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcAmtCreditedtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtCreditedtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcAmtOwedtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtOwedtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcAmtPaidtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtPaidtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcAmtWriteOfftoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtWriteOfftoDate"), _
            New System.Data.OleDb.OleDbParameter("calcHoursWorked", System.Data.OleDb.OleDbType.Double, 0, "calcHoursWorked"), _
            New System.Data.OleDb.OleDbParameter("calcLastBillAmt", System.Data.OleDb.OleDbType.Currency, 0, "calcLastBillAmt"), _
            New System.Data.OleDb.OleDbParameter("calcLastBillDate", System.Data.OleDb.OleDbType.Date, 0, "calcLastBillDate"), _
            New System.Data.OleDb.OleDbParameter("calcLastBillInvNum", System.Data.OleDb.OleDbType.VarWChar, 0, "calcLastBillInvNum"), _
            New System.Data.OleDb.OleDbParameter("calcLastBillPayAmt", System.Data.OleDb.OleDbType.Currency, 0, "calcLastBillPayAmt"), _
            New System.Data.OleDb.OleDbParameter("calcTotRetAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "calcTotRetAmtApplied"), _
            New System.Data.OleDb.OleDbParameter("PayID", System.Data.OleDb.OleDbType.Guid, 0, "PayID"), _
            New System.Data.OleDb.OleDbParameter("PayOldID", System.Data.OleDb.OleDbType.Guid, 0, "PayOldID"), _
            New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), _
            New System.Data.OleDb.OleDbParameter("TransactionDate", System.Data.OleDb.OleDbType.Date, 0, "TransactionDate"), _
            New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 0, "TransactionID"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvBillAmt", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvBillAmt"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvDateFrom", System.Data.OleDb.OleDbType.Date, 0, "TransactionInvDateFrom"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvDateTo", System.Data.OleDb.OleDbType.Date, 0, "TransactionInvDateTo"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvDiscount", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvDiscount"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvLateFeeCalc", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvLateFeeCalc"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvNum", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvNum"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvPPNum", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionInvPPNum"), _
            New System.Data.OleDb.OleDbParameter("InvRetainerAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "InvRetainerAmtApplied"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvSendBillFlag", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvSendBillFlag"), _
            New System.Data.OleDb.OleDbParameter("InvSendStatementFlag", System.Data.OleDb.OleDbType.VarWChar, 0, "InvSendStatementFlag"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvStatus", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvStatus"), _
            New System.Data.OleDb.OleDbParameter("TransactionJointInv", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionJointInv"), _
            New System.Data.OleDb.OleDbParameter("TransactionManInv", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionManInv"), _
            New System.Data.OleDb.OleDbParameter("TransactionManInvMiscAmt", System.Data.OleDb.OleDbType.Currency, 0, "TransactionManInvMiscAmt"), _
            New System.Data.OleDb.OleDbParameter("TransactionManInvPaidToday", System.Data.OleDb.OleDbType.Currency, 0, "TransactionManInvPaidToday"), _
            New System.Data.OleDb.OleDbParameter("TransactionMemo", System.Data.OleDb.OleDbType.LongVarWChar, 0, "TransactionMemo"), _
            New System.Data.OleDb.OleDbParameter("TransactionMemo2", System.Data.OleDb.OleDbType.LongVarWChar, 0, "TransactionMemo2"), _
            New System.Data.OleDb.OleDbParameter("TransactionPayAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "TransactionPayAmtApplied"), _
            New System.Data.OleDb.OleDbParameter("TransactionPayLateFeeRecd", System.Data.OleDb.OleDbType.Currency, 0, "TransactionPayLateFeeRecd"), _
            New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.Guid, 0, "TransNumOld"), _
            New System.Data.OleDb.OleDbParameter("ServiceTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ServiceTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("ExpTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ExpTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("ServiceAmt", System.Data.OleDb.OleDbType.Currency, 0, "ServiceAmt"), _
            New System.Data.OleDb.OleDbParameter("ExpAmt", System.Data.OleDb.OleDbType.Currency, 0, "ExpAmt"), _
            New System.Data.OleDb.OleDbParameter("MainServiceTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "MainServiceTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("MainExpenseTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "MainExpenseTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("InvoiceDate", System.Data.OleDb.OleDbType.Date, 0, "InvoiceDate"), _
            New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), _
            New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 0, "CliConID"), _
            New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.Single, 0, "PercentComplete"), _
            New System.Data.OleDb.OleDbParameter("SelectionFlag", System.Data.OleDb.OleDbType.SmallInt, 0, "SelectionFlag"), _
            New System.Data.OleDb.OleDbParameter("Other1", System.Data.OleDb.OleDbType.VarWChar, 0, "Other1"), _
            New System.Data.OleDb.OleDbParameter("Other2", System.Data.OleDb.OleDbType.VarWChar, 0, "Other2"), _
            New System.Data.OleDb.OleDbParameter("Other3", System.Data.OleDb.OleDbType.VarWChar, 0, "Other3"), _
            New System.Data.OleDb.OleDbParameter("Other4", System.Data.OleDb.OleDbType.VarWChar, 0, "Other4"), _
            New System.Data.OleDb.OleDbParameter("Other5", System.Data.OleDb.OleDbType.VarWChar, 0, "Other5"), _
            New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.Date, 0, "LastUpdated"), _
            New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), _
            New System.Data.OleDb.OleDbParameter("ProductAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProductAmt"), _
            New System.Data.OleDb.OleDbParameter("ProductTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProductTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("SubConsultantAmt", System.Data.OleDb.OleDbType.Currency, 0, "SubConsultantAmt"), _
            New System.Data.OleDb.OleDbParameter("SubConsultantTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "SubConsultantTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("calcServiceAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcServiceAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcExpAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExpAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcSubAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcSubAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcProductAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcProductAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("LateFeeAmt", System.Data.OleDb.OleDbType.Currency, 0, "LateFeeAmt"), _
            New System.Data.OleDb.OleDbParameter("LateFeeDate", System.Data.OleDb.OleDbType.Date, 0, "LateFeeDate"), _
            New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), _
            New System.Data.OleDb.OleDbParameter("IsDraft", System.Data.OleDb.OleDbType.SmallInt, 0, "IsDraft"), _
            New System.Data.OleDb.OleDbParameter("VendorServiceAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorServiceAmt"), _
            New System.Data.OleDb.OleDbParameter("VendorServiceTaxAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorServiceTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("VendorExpenseAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorExpenseAmt"), _
            New System.Data.OleDb.OleDbParameter("VendorExpenseTaxAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorExpenseTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Guid, 0, "SBALinkID"), _
            New System.Data.OleDb.OleDbParameter("CRA", System.Data.OleDb.OleDbType.Currency, 0, "CRA"), _
            New System.Data.OleDb.OleDbParameter("PRA", System.Data.OleDb.OleDbType.Currency, 0, "PRA"), _
            New System.Data.OleDb.OleDbParameter("PTTransactionID", System.Data.OleDb.OleDbType.Integer, 0, "PTTransactionID"), _
            New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.Guid, 0, "PTLinkID"), _
            New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.Integer, 0, "MYOBLinkID"), _
            New System.Data.OleDb.OleDbParameter("CurrentMultiplier", System.Data.OleDb.OleDbType.Single, 0, "CurrentMultiplier"), _
            New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"), _
            New System.Data.OleDb.OleDbParameter("CurrencyDataFormat", System.Data.OleDb.OleDbType.VarWChar, 0, "CurrencyDataFormat"), _
            New System.Data.OleDb.OleDbParameter("UsedWUD", System.Data.OleDb.OleDbType.SmallInt, 0, "UsedWUD"), _
            New System.Data.OleDb.OleDbParameter("calcServiceTaxAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcServiceTaxAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcMSTBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcMSTBilledToDate"), _
            New System.Data.OleDb.OleDbParameter("calcMETBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcMETBilledToDate"), _
            New System.Data.OleDb.OleDbParameter("calcExpTaxAmtBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExpTaxAmtBilledToDate"), _
            New System.Data.OleDb.OleDbParameter("ExtraAmount", System.Data.OleDb.OleDbType.Currency, 0, "ExtraAmount"), _
            New System.Data.OleDb.OleDbParameter("calcExtraAmountBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExtraAmountBilledToDate"), _
            New System.Data.OleDb.OleDbParameter("MessageOnInvoice", System.Data.OleDb.OleDbType.VarWChar, 0, "MessageOnInvoice")})
        '
        'f_SelTransCmd
        '
        Me.f_SelTransCmd.CommandText = "SELECT  TransactionTable.* FROM TransactionTable"
        '
        'f_UpdTransCmd
        '
        Me.f_UpdTransCmd.CommandText = resources.GetString("f_UpdTransCmd.CommandText")
        Me.f_UpdTransCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() { _
            New System.Data.OleDb.OleDbParameter("calcAmtBillabletoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtBillabletoDate"), _
            New System.Data.OleDb.OleDbParameter("calcAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcAmtCreditedtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtCreditedtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcAmtOwedtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtOwedtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcAmtPaidtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtPaidtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcAmtWriteOfftoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtWriteOfftoDate"), _
            New System.Data.OleDb.OleDbParameter("calcHoursWorked", System.Data.OleDb.OleDbType.Double, 0, "calcHoursWorked"), _
            New System.Data.OleDb.OleDbParameter("calcLastBillAmt", System.Data.OleDb.OleDbType.Currency, 0, "calcLastBillAmt"), _
            New System.Data.OleDb.OleDbParameter("calcLastBillDate", System.Data.OleDb.OleDbType.Date, 0, "calcLastBillDate"), _
            New System.Data.OleDb.OleDbParameter("calcLastBillInvNum", System.Data.OleDb.OleDbType.VarWChar, 0, "calcLastBillInvNum"), _
            New System.Data.OleDb.OleDbParameter("calcLastBillPayAmt", System.Data.OleDb.OleDbType.Currency, 0, "calcLastBillPayAmt"), _
            New System.Data.OleDb.OleDbParameter("calcTotRetAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "calcTotRetAmtApplied"), _
            New System.Data.OleDb.OleDbParameter("PayID", System.Data.OleDb.OleDbType.Guid, 0, "PayID"), _
            New System.Data.OleDb.OleDbParameter("PayOldID", System.Data.OleDb.OleDbType.Guid, 0, "PayOldID"), _
            New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), _
            New System.Data.OleDb.OleDbParameter("TransactionDate", System.Data.OleDb.OleDbType.Date, 0, "TransactionDate"), _
            New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 0, "TransactionID"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvBillAmt", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvBillAmt"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvDateFrom", System.Data.OleDb.OleDbType.Date, 0, "TransactionInvDateFrom"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvDateTo", System.Data.OleDb.OleDbType.Date, 0, "TransactionInvDateTo"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvDiscount", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvDiscount"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvLateFeeCalc", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvLateFeeCalc"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvNum", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvNum"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvPPNum", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionInvPPNum"), _
            New System.Data.OleDb.OleDbParameter("InvRetainerAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "InvRetainerAmtApplied"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvSendBillFlag", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvSendBillFlag"), _
            New System.Data.OleDb.OleDbParameter("InvSendStatementFlag", System.Data.OleDb.OleDbType.VarWChar, 0, "InvSendStatementFlag"), _
            New System.Data.OleDb.OleDbParameter("TransactionInvStatus", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvStatus"), _
            New System.Data.OleDb.OleDbParameter("TransactionJointInv", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionJointInv"), _
            New System.Data.OleDb.OleDbParameter("TransactionManInv", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionManInv"), _
            New System.Data.OleDb.OleDbParameter("TransactionManInvMiscAmt", System.Data.OleDb.OleDbType.Currency, 0, "TransactionManInvMiscAmt"), _
            New System.Data.OleDb.OleDbParameter("TransactionManInvPaidToday", System.Data.OleDb.OleDbType.Currency, 0, "TransactionManInvPaidToday"), _
            New System.Data.OleDb.OleDbParameter("TransactionMemo", System.Data.OleDb.OleDbType.LongVarWChar, 0, "TransactionMemo"), _
            New System.Data.OleDb.OleDbParameter("TransactionMemo2", System.Data.OleDb.OleDbType.LongVarWChar, 0, "TransactionMemo2"), _
            New System.Data.OleDb.OleDbParameter("TransactionPayAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "TransactionPayAmtApplied"), _
            New System.Data.OleDb.OleDbParameter("TransactionPayLateFeeRecd", System.Data.OleDb.OleDbType.Currency, 0, "TransactionPayLateFeeRecd"), _
            New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.Guid, 0, "TransNumOld"), _
            New System.Data.OleDb.OleDbParameter("ServiceTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ServiceTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("ExpTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ExpTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("ServiceAmt", System.Data.OleDb.OleDbType.Currency, 0, "ServiceAmt"), _
            New System.Data.OleDb.OleDbParameter("ExpAmt", System.Data.OleDb.OleDbType.Currency, 0, "ExpAmt"), _
            New System.Data.OleDb.OleDbParameter("MainServiceTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "MainServiceTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("MainExpenseTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "MainExpenseTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("InvoiceDate", System.Data.OleDb.OleDbType.Date, 0, "InvoiceDate"), _
            New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), _
            New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 0, "CliConID"), _
            New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.Single, 0, "PercentComplete"), _
            New System.Data.OleDb.OleDbParameter("SelectionFlag", System.Data.OleDb.OleDbType.SmallInt, 0, "SelectionFlag"), _
            New System.Data.OleDb.OleDbParameter("Other1", System.Data.OleDb.OleDbType.VarWChar, 0, "Other1"), _
            New System.Data.OleDb.OleDbParameter("Other2", System.Data.OleDb.OleDbType.VarWChar, 0, "Other2"), _
            New System.Data.OleDb.OleDbParameter("Other3", System.Data.OleDb.OleDbType.VarWChar, 0, "Other3"), _
            New System.Data.OleDb.OleDbParameter("Other4", System.Data.OleDb.OleDbType.VarWChar, 0, "Other4"), _
            New System.Data.OleDb.OleDbParameter("Other5", System.Data.OleDb.OleDbType.VarWChar, 0, "Other5"), _
            New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.Date, 0, "LastUpdated"), _
            New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), _
            New System.Data.OleDb.OleDbParameter("ProductAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProductAmt"), _
            New System.Data.OleDb.OleDbParameter("ProductTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProductTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("SubConsultantAmt", System.Data.OleDb.OleDbType.Currency, 0, "SubConsultantAmt"), _
            New System.Data.OleDb.OleDbParameter("SubConsultantTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "SubConsultantTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("calcServiceAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcServiceAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcExpAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExpAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcSubAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcSubAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcProductAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcProductAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("LateFeeAmt", System.Data.OleDb.OleDbType.Currency, 0, "LateFeeAmt"), _
            New System.Data.OleDb.OleDbParameter("LateFeeDate", System.Data.OleDb.OleDbType.Date, 0, "LateFeeDate"), _
            New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), _
            New System.Data.OleDb.OleDbParameter("IsDraft", System.Data.OleDb.OleDbType.SmallInt, 0, "IsDraft"), _
            New System.Data.OleDb.OleDbParameter("VendorServiceAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorServiceAmt"), _
            New System.Data.OleDb.OleDbParameter("VendorServiceTaxAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorServiceTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("VendorExpenseAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorExpenseAmt"), _
            New System.Data.OleDb.OleDbParameter("VendorExpenseTaxAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorExpenseTaxAmt"), _
            New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Guid, 0, "SBALinkID"), _
            New System.Data.OleDb.OleDbParameter("CRA", System.Data.OleDb.OleDbType.Currency, 0, "CRA"), _
            New System.Data.OleDb.OleDbParameter("PRA", System.Data.OleDb.OleDbType.Currency, 0, "PRA"), _
            New System.Data.OleDb.OleDbParameter("PTTransactionID", System.Data.OleDb.OleDbType.Integer, 0, "PTTransactionID"), _
            New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.Guid, 0, "PTLinkID"), _
            New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.Integer, 0, "MYOBLinkID"), _
            New System.Data.OleDb.OleDbParameter("CurrentMultiplier", System.Data.OleDb.OleDbType.Single, 0, "CurrentMultiplier"), _
            New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"), _
            New System.Data.OleDb.OleDbParameter("CurrencyDataFormat", System.Data.OleDb.OleDbType.VarWChar, 0, "CurrencyDataFormat"), _
            New System.Data.OleDb.OleDbParameter("UsedWUD", System.Data.OleDb.OleDbType.SmallInt, 0, "UsedWUD"), _
            New System.Data.OleDb.OleDbParameter("calcServiceTaxAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcServiceTaxAmtBilledtoDate"), _
            New System.Data.OleDb.OleDbParameter("calcMSTBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcMSTBilledToDate"), _
            New System.Data.OleDb.OleDbParameter("calcMETBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcMETBilledToDate"), _
            New System.Data.OleDb.OleDbParameter("calcExpTaxAmtBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExpTaxAmtBilledToDate"), _
            New System.Data.OleDb.OleDbParameter("ExtraAmount", System.Data.OleDb.OleDbType.Currency, 0, "ExtraAmount"), _
            New System.Data.OleDb.OleDbParameter("calcExtraAmountBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExtraAmountBilledToDate"), _
            New System.Data.OleDb.OleDbParameter("MessageOnInvoice", System.Data.OleDb.OleDbType.VarWChar, 0, "MessageOnInvoice"), _
            New System.Data.OleDb.OleDbParameter("Original_TransactionID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransactionID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'pnlMemo
        '
        Me.pnlMemo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMemo.BackColor = System.Drawing.Color.White
        Me.pnlMemo.Controls.Add(Me.pnlMemo_Fill_Panel)
        Me.pnlMemo.Controls.Add(Me._pnlMemo_Toolbars_Dock_Area_Left)
        Me.pnlMemo.Controls.Add(Me._pnlMemo_Toolbars_Dock_Area_Right)
        Me.pnlMemo.Controls.Add(Me._pnlMemo_Toolbars_Dock_Area_Top)
        Me.pnlMemo.Controls.Add(Me._pnlMemo_Toolbars_Dock_Area_Bottom)
        Me.pnlMemo.Location = New System.Drawing.Point(6, 289)
        Me.pnlMemo.Name = "pnlMemo"
        Me.pnlMemo.Size = New System.Drawing.Size(671, 92)
        Me.pnlMemo.TabIndex = 12
        '
        'pnlMemo_Fill_Panel
        '
        Me.pnlMemo_Fill_Panel.Controls.Add(Me.txtMemo)
        Me.pnlMemo_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlMemo_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMemo_Fill_Panel.Location = New System.Drawing.Point(0, 26)
        Me.pnlMemo_Fill_Panel.Name = "pnlMemo_Fill_Panel"
        Me.pnlMemo_Fill_Panel.Size = New System.Drawing.Size(671, 66)
        Me.pnlMemo_Fill_Panel.TabIndex = 0
        '
        'txtMemo
        '
        Me.txtMemo.AcceptsTab = True
        Me.txtMemo.AutoWordSelection = True
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemo.Location = New System.Drawing.Point(0, 0)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(671, 66)
        Me.txtMemo.TabIndex = 12
        Me.txtMemo.Text = ""
        '
        '_pnlMemo_Toolbars_Dock_Area_Left
        '
        Me._pnlMemo_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlMemo_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._pnlMemo_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._pnlMemo_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlMemo_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 26)
        Me._pnlMemo_Toolbars_Dock_Area_Left.Name = "_pnlMemo_Toolbars_Dock_Area_Left"
        Me._pnlMemo_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 66)
        Me._pnlMemo_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBSpell
        '
        'TBSpell
        '
        Me.TBSpell.DesignerFlags = 1
        Me.TBSpell.DockWithinContainer = Me.pnlMemo
        Me.TBSpell.ImageListSmall = Me.ImageList2
        Me.TBSpell.MdiMergeable = False
        Me.TBSpell.ShowFullMenusDelay = 500
        Me.TBSpell.Style = CType(5, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        ButtonTool18.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool22.InstanceProps.IsFirstInGroup = True
        ComboBoxTool1.InstanceProps.Width = 45
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, StateButtonTool1, StateButtonTool7, StateButtonTool8, StateButtonTool9, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool24, FontListTool1, ButtonTool25, ComboBoxTool1})
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "TB"
        Me.TBSpell.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Appearance13.Image = 0
        StateButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance13
        StateButtonTool10.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        StateButtonTool10.SharedProps.ToolTipText = "Bold"
        Appearance14.Image = 5
        StateButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance14
        StateButtonTool11.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        StateButtonTool11.SharedProps.ToolTipText = "Italics"
        Appearance15.Image = 15
        StateButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance15
        StateButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        StateButtonTool12.SharedProps.ToolTipText = "Underline"
        Appearance16.Image = 13
        StateButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance16
        StateButtonTool13.SharedProps.ToolTipText = "Strikeout"
        Appearance17.FontData.Name = "Arial"
        FontListTool2.EditAppearance = Appearance17
        ValueListItem1.DataValue = "8"
        ValueListItem1.DisplayText = ""
        ValueListItem2.DataValue = "10"
        ValueListItem2.DisplayText = ""
        ValueListItem3.DataValue = "12"
        ValueListItem3.DisplayText = ""
        ValueListItem4.DataValue = "14"
        ValueListItem4.DisplayText = ""
        ValueListItem5.DataValue = "16"
        ValueListItem5.DisplayText = ""
        ValueListItem6.DataValue = "18"
        ValueListItem6.DisplayText = ""
        ValueListItem7.DataValue = "20"
        ValueListItem7.DisplayText = ""
        ValueListItem8.DataValue = "22"
        ValueListItem8.DisplayText = ""
        ValueListItem9.DataValue = "24"
        ValueListItem9.DisplayText = ""
        ValueListItem10.DataValue = "26"
        ValueListItem10.DisplayText = ""
        ValueListItem11.DataValue = "28"
        ValueListItem11.DisplayText = ""
        ValueListItem12.DataValue = "30"
        ValueListItem12.DisplayText = ""
        ValueList1.ValueListItems.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5, ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem10, ValueListItem11, ValueListItem12})
        ComboBoxTool2.ValueList = ValueList1
        Appearance18.Image = 12
        ButtonTool26.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool26.SharedProps.ToolTipText = "Spell Check"
        Appearance19.Image = 2
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool27.SharedProps.ToolTipText = "Cut"
        Appearance20.Image = 1
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool28.SharedProps.ToolTipText = "Copy"
        Appearance21.Image = 7
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool29.SharedProps.ToolTipText = "Paste"
        Appearance22.Image = 14
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance22
        ButtonTool30.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        ButtonTool30.SharedProps.ToolTipText = "Undo"
        Appearance23.Image = 9
        ButtonTool31.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool31.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        ButtonTool31.SharedProps.ToolTipText = "Redo"
        Appearance24.Image = 17
        ButtonTool32.SharedProps.AppearancesSmall.Appearance = Appearance24
        ButtonTool32.SharedProps.ToolTipText = "Left"
        Appearance25.Image = 18
        ButtonTool33.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool33.SharedProps.ToolTipText = "Center"
        Appearance26.Image = 19
        ButtonTool35.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool35.SharedProps.ToolTipText = "Right"
        Appearance41.Image = 20
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance41
        ButtonTool36.SharedProps.ToolTipText = "Bulleted List"
        Me.TBSpell.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool10, StateButtonTool11, StateButtonTool12, StateButtonTool13, FontListTool2, ComboBoxTool2, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool35, ButtonTool36})
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        Me.ImageList2.Images.SetKeyName(4, "")
        Me.ImageList2.Images.SetKeyName(5, "")
        Me.ImageList2.Images.SetKeyName(6, "")
        Me.ImageList2.Images.SetKeyName(7, "")
        Me.ImageList2.Images.SetKeyName(8, "")
        Me.ImageList2.Images.SetKeyName(9, "")
        Me.ImageList2.Images.SetKeyName(10, "")
        Me.ImageList2.Images.SetKeyName(11, "")
        Me.ImageList2.Images.SetKeyName(12, "")
        Me.ImageList2.Images.SetKeyName(13, "")
        Me.ImageList2.Images.SetKeyName(14, "")
        Me.ImageList2.Images.SetKeyName(15, "")
        Me.ImageList2.Images.SetKeyName(16, "")
        Me.ImageList2.Images.SetKeyName(17, "")
        Me.ImageList2.Images.SetKeyName(18, "")
        Me.ImageList2.Images.SetKeyName(19, "")
        Me.ImageList2.Images.SetKeyName(20, "")
        Me.ImageList2.Images.SetKeyName(21, "")
        '
        '_pnlMemo_Toolbars_Dock_Area_Right
        '
        Me._pnlMemo_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlMemo_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._pnlMemo_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._pnlMemo_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlMemo_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(671, 26)
        Me._pnlMemo_Toolbars_Dock_Area_Right.Name = "_pnlMemo_Toolbars_Dock_Area_Right"
        Me._pnlMemo_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 66)
        Me._pnlMemo_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBSpell
        '
        '_pnlMemo_Toolbars_Dock_Area_Top
        '
        Me._pnlMemo_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlMemo_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._pnlMemo_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._pnlMemo_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlMemo_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._pnlMemo_Toolbars_Dock_Area_Top.Name = "_pnlMemo_Toolbars_Dock_Area_Top"
        Me._pnlMemo_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(671, 26)
        Me._pnlMemo_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBSpell
        '
        '_pnlMemo_Toolbars_Dock_Area_Bottom
        '
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 92)
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.Name = "_pnlMemo_Toolbars_Dock_Area_Bottom"
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(671, 0)
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBSpell
        '
        'PopUpMI
        '
        Me.PopUpMI.DesignerFlags = 1
        Me.PopUpMI.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.PopUpMI.ShowFullMenusDelay = 500
        Me.PopUpMI.Style = CType(5, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1})
        UltraToolbar1.Text = "PopUpMI"
        UltraToolbar1.Visible = False
        Me.PopUpMI.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool2.SharedProps.Caption = "POpUPIR"
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool12, ButtonTool23, ButtonTool34, ButtonTool45, ButtonTool56, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool2})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool3.SharedProps.Caption = "&Print"
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool4.SharedProps.Caption = "C&lone"
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool5.SharedProps.Caption = "Print/P&rc"
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool6.SharedProps.Caption = "Ti&me Detail"
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool7.SharedProps.Caption = "E&xp Detail"
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool8.SharedProps.Caption = "Pr&ocess"
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool9.SharedProps.Caption = "&New"
        Appearance9.Image = resources.GetObject("Appearance9.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool10.SharedProps.Caption = "Export to Excel"
        Appearance10.Image = resources.GetObject("Appearance10.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool11.SharedProps.Caption = "&Delete"
        Appearance11.Image = resources.GetObject("Appearance11.Image")
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool13.SharedProps.Caption = "&Journal"
        Me.PopUpMI.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool13})
        '
        'C1Spell1
        '
        Me.C1Spell1.CustomDictFiles = Nothing
        Me.C1Spell1.DialogChangedWord = ""
        Me.C1Spell1.DialogProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C1Spell1.DialogProp.Location = New System.Drawing.Point(0, 0)
        Me.C1Spell1.DialogProp.Title = "Spelling Check"
        Me.C1Spell1.IntegerTag = 0
        Me.C1Spell1.MainDictFile = ""
        Me.C1Spell1.Tag = ""
        Me.C1Spell1.UnderlineColor = System.Drawing.Color.Red
        '
        'TB
        '
        Me.TB.DesignerFlags = 0
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = CType(5, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedRow = 0
        UltraToolbar3.FloatingSize = New System.Drawing.Size(948, 32)
        PopupMenuTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool38.InstanceProps.IsFirstInGroup = True
        ButtonTool40.InstanceProps.IsFirstInGroup = True
        ButtonTool42.InstanceProps.IsFirstInGroup = True
        ButtonTool44.InstanceProps.IsFirstInGroup = True
        ButtonTool46.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool3, StateButtonTool14, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool46, ButtonTool47})
        UltraToolbar3.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar3.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar3.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar3})
        Me.TB.ToolbarSettings.ToolDisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        Appearance27.Image = resources.GetObject("Appearance27.Image")
        ButtonTool48.SharedProps.AppearancesSmall.Appearance = Appearance27
        ButtonTool48.SharedProps.Caption = "&Help"
        ButtonTool48.SharedProps.Category = "Buttons"
        ButtonTool48.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance28.Image = resources.GetObject("Appearance28.Image")
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = Appearance28
        ButtonTool49.SharedProps.Caption = "&Print"
        ButtonTool49.SharedProps.Category = "Buttons"
        Appearance29.Image = resources.GetObject("Appearance29.Image")
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance29
        ButtonTool50.SharedProps.Caption = "C&lone"
        ButtonTool50.SharedProps.Category = "Buttons"
        ButtonTool50.SharedProps.Enabled = False
        Appearance30.Image = resources.GetObject("Appearance30.Image")
        ButtonTool51.SharedProps.AppearancesSmall.Appearance = Appearance30
        ButtonTool51.SharedProps.Caption = "Pr&ocess"
        ButtonTool51.SharedProps.Category = "Buttons"
        Appearance31.Image = resources.GetObject("Appearance31.Image")
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance31
        ButtonTool52.SharedProps.Caption = "Prin&t/Process"
        ButtonTool52.SharedProps.Category = "Buttons"
        Appearance32.Image = resources.GetObject("Appearance32.Image")
        ButtonTool53.SharedProps.AppearancesSmall.Appearance = Appearance32
        ButtonTool53.SharedProps.Caption = "Ti&me..."
        ButtonTool53.SharedProps.Category = "Buttons"
        ButtonTool53.SharedProps.ToolTipText = "Time Entry Details"
        Appearance33.Image = resources.GetObject("Appearance33.Image")
        ButtonTool54.SharedProps.AppearancesSmall.Appearance = Appearance33
        ButtonTool54.SharedProps.Caption = "&New"
        ButtonTool54.SharedProps.Category = "Buttons"
        Appearance34.Image = resources.GetObject("Appearance34.Image")
        ButtonTool55.SharedProps.AppearancesSmall.Appearance = Appearance34
        ButtonTool55.SharedProps.Caption = "&Close"
        ButtonTool55.SharedProps.Category = "Buttons"
        Appearance35.Image = resources.GetObject("Appearance35.Image")
        ButtonTool57.SharedProps.AppearancesSmall.Appearance = Appearance35
        ButtonTool57.SharedProps.Caption = "E&xp..."
        ButtonTool57.SharedProps.ToolTipText = "Expense Log Details"
        Appearance36.Image = resources.GetObject("Appearance36.Image")
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance36
        StateButtonTool2.SharedProps.Caption = "Auto Fit"
        StateButtonTool2.SharedProps.DisplayStyle = CType(1, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        StateButtonTool2.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance37.Image = resources.GetObject("Appearance37.Image")
        StateButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance37
        StateButtonTool3.SharedProps.Caption = "Memo"
        StateButtonTool3.SharedProps.ToolTipText = "Show Memo"
        Appearance38.Image = resources.GetObject("Appearance38.Image")
        ButtonTool58.SharedProps.AppearancesSmall.Appearance = Appearance38
        ButtonTool58.SharedProps.Caption = "&Journal"
        Appearance39.Image = resources.GetObject("Appearance39.Image")
        PopupMenuTool4.SharedProps.AppearancesSmall.Appearance = Appearance39
        PopupMenuTool4.SharedProps.Caption = "Layout"
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool4, StateButtonTool5})
        Appearance40.Image = resources.GetObject("Appearance40.Image")
        StateButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance40
        StateButtonTool6.SharedProps.Caption = "Best Fit"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool57, StateButtonTool2, StateButtonTool3, ButtonTool58, PopupMenuTool4, StateButtonTool6})
        '
        'frmManInv_Fill_Panel
        '
        Me.frmManInv_Fill_Panel.Controls.Add(Me.gridManInv)
        Me.frmManInv_Fill_Panel.Controls.Add(Me.grpOptions)
        Me.frmManInv_Fill_Panel.Controls.Add(Me.pnlMemo)
        Me.frmManInv_Fill_Panel.Controls.Add(Me.panelTotals)
        Me.frmManInv_Fill_Panel.Controls.Add(Me.frameHeader)
        Me.frmManInv_Fill_Panel.Controls.Add(Me.ddItems)
        Me.frmManInv_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmManInv_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmManInv_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmManInv_Fill_Panel.Name = "frmManInv_Fill_Panel"
        Me.frmManInv_Fill_Panel.Size = New System.Drawing.Size(682, 496)
        Me.frmManInv_Fill_Panel.TabIndex = 0
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.Image = CType(resources.GetObject("lnkHelp.Image"), System.Drawing.Image)
        Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelp.LinkColor = System.Drawing.Color.DodgerBlue
        Me.lnkHelp.Location = New System.Drawing.Point(602, 53)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(75, 18)
        Me.lnkHelp.TabIndex = 31
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "How Do I?"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmHelp
        '
        Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem17, Me.MenuItem4, Me.MenuItem14, Me.MenuItem3, Me.MenuItem8})
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 0
        Me.MenuItem17.Text = "Enter Historical Accounts"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "Create an Invoice from Budget/Estimate"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 2
        Me.MenuItem14.Text = "-"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        Me.MenuItem3.Text = "Use Calendars"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 4
        Me.MenuItem8.Text = "Use Grids"
        '
        '_frmManInv_Toolbars_Dock_Area_Left
        '
        Me._frmManInv_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmManInv_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmManInv_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmManInv_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmManInv_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmManInv_Toolbars_Dock_Area_Left.Name = "_frmManInv_Toolbars_Dock_Area_Left"
        Me._frmManInv_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 496)
        Me._frmManInv_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmManInv_Toolbars_Dock_Area_Right
        '
        Me._frmManInv_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmManInv_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmManInv_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmManInv_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmManInv_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(682, 50)
        Me._frmManInv_Toolbars_Dock_Area_Right.Name = "_frmManInv_Toolbars_Dock_Area_Right"
        Me._frmManInv_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 496)
        Me._frmManInv_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmManInv_Toolbars_Dock_Area_Top
        '
        Me._frmManInv_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmManInv_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmManInv_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmManInv_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmManInv_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmManInv_Toolbars_Dock_Area_Top.Name = "_frmManInv_Toolbars_Dock_Area_Top"
        Me._frmManInv_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(682, 50)
        Me._frmManInv_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmManInv_Toolbars_Dock_Area_Bottom
        '
        Me._frmManInv_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmManInv_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmManInv_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmManInv_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmManInv_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 546)
        Me._frmManInv_Toolbars_Dock_Area_Bottom.Name = "_frmManInv_Toolbars_Dock_Area_Bottom"
        Me._frmManInv_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(682, 0)
        Me._frmManInv_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmManInv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(240, 246, 254)
        Me.ClientSize = New System.Drawing.Size(682, 546)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.frmManInv_Fill_Panel)
        Me.Controls.Add(Me._frmManInv_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmManInv_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmManInv_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmManInv_Toolbars_Dock_Area_Bottom)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(690, 580)
        Me.Name = "frmManInv"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Manual Invoice"
        Me.frameHeader.ResumeLayout(False)
        Me.frameHeader.PerformLayout()
        CType(Me.txtInv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbInv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEstimate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBudget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOptions.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.PerformLayout()
        Me.panelTotals.ResumeLayout(False)
        Me.panelTotals.PerformLayout()
        CType(Me.ddItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridManInv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMemo.ResumeLayout(False)
        Me.pnlMemo_Fill_Panel.ResumeLayout(False)
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopUpMI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmManInv_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
