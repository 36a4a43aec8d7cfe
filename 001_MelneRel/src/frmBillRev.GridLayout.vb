' Sets up how the bill-review grid looks and behaves each time it raises InitializeLayout. For
' every column in the top band it sets a caption, width, alignment, tooltip, chooser caption and
' whether the cell can be edited. Some captions are built from the gs_*_CusLabels arrays rather
' than fixed text. Two columns are locked or left editable depending on entries in
' gi_BillReviewSec, and one unbound button column is added. Once the columns are set, the color
' scheme, the saved per-form preferences and the footer summaries are applied in that order, each
' working on the grid whose columns were just configured.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when gridBR's layout is initialized. Every column is looked up by its string key, so
    ''' each key named here must exist in band 0, apart from "ProjectJournal", which this method
    ''' adds itself. Renaming a field in the bound data means changing the key here as well.
    ''' </summary>
    Private Sub gridBR_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridBR.InitializeLayout

        ' Makes row-selector images draw with the override's alpha level instead of fully opaque.
        e.Layout.Override.RowSelectorAppearance.ImageAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        ' All of the following settings apply to band 0, the grid's top-level band. Any child band
        ' keeps its default layout.
        With e.Layout.Bands(0)
            ' The narrow "J" column is left editable and shaded light yellow. Across this method
            ' that shading mostly marks cells the user can type into, but TaxAmt is shaded and
            ' still locked.
            .Columns("G").Header.Caption = "J"
            .Columns("G").Width = 25
            .Columns("G").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("G").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("G").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("G").CellAppearance.BackColor = System.Drawing.Color.LightYellow
            ' According to its tooltip, rows given the same value in this column are grouped into
            ' one joint invoice. The grouping itself is not done here; this only labels the
            ' column.
            .Columns("G").Header.ToolTipText = "Assign same value to rows to create a Joint Invoice"
            .Columns("G").ColumnChooserCaption = "Joint Invoice Tag"

            .Columns("Inv").Header.Caption = "Inv #"
            .Columns("Inv").Width = 50
            .Columns("Inv").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Inv").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Inv").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("Inv").CellAppearance.BackColor = System.Drawing.Color.LightYellow
            ' Limits typing in the invoice-number cell to 21 characters. Longer values already in
            ' the data are not trimmed by this setting.
            .Columns("Inv").MaxLength = 21
            .Columns("Inv").Header.ToolTipText = "Invoice Number"
            .Columns("Inv").ColumnChooserCaption = "Invoice Number"

            ' DueDate and most of the columns below are set to NoEdit, so they show data but do
            ' not take input. Only the shaded columns, plus PercentComplete, accept edits.
            .Columns("DueDate").Header.Caption = "Due Date"
            .Columns("DueDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            .Columns("ProjectPONum").Header.Caption = "P.O. #"
            .Columns("ProjectPONum").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ProjectPONum").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectPONum").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectPONum").Width = 60
            .Columns("ProjectPONum").Header.ToolTipText = "Purchase Order Number"
            .Columns("ProjectPONum").ColumnChooserCaption = "Purchase Order Number"

            .Columns("ProjectID").Header.Caption = "ID"
            .Columns("ProjectID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ProjectID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectID").Width = 130

            .Columns("Description").Header.Caption = "Name"
            .Columns("Description").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("Description").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("Description").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("Description").Hidden = False
            .Columns("Description").Width = 120

            ' ContractType is locked twice in a row. The second assignment sets the same NoEdit
            ' value, so the cell's behavior is the same as with one.
            .Columns("ContractType").Header.Caption = "Type"
            .Columns("ContractType").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            .Columns("ContractType").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ContractType").Header.ToolTipText = "Contract Type"
            .Columns("ContractType").ColumnChooserCaption = "Contract Type"

            .Columns("ContractAmount").Header.Caption = "Amount"
            .Columns("ContractAmount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ContractAmount").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ContractAmount").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ContractAmount").Header.ToolTipText = "Contract Amount"

            .Columns("AmtBilled").Header.Caption = "Billed"
            .Columns("AmtBilled").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtBilled").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtBilled").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            ' AmtBilled is hidden by default. It stays in the band and can still be shown through
            ' the column chooser, unlike a removed column.
            .Columns("AmtBilled").Hidden = True
            .Columns("AmtBilled").Width = 65

            .Columns("AmtPaid").Header.Caption = "Paid"
            .Columns("AmtPaid").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtPaid").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtPaid").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("AmtPaid").Hidden = False
            .Columns("AmtPaid").Width = 65

            .Columns("AmtOwed").Header.Caption = "Owed"
            .Columns("AmtOwed").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtOwed").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtOwed").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("AmtOwed").Hidden = False
            .Columns("AmtOwed").Width = 65

            .Columns("Hrs").Header.Caption = "Hrs"
            .Columns("Hrs").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Hrs").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Hrs").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("Hrs").Width = 48
            .Columns("Hrs").Header.ToolTipText = "Billable Hours"
            .Columns("Hrs").ColumnChooserCaption = "Billable Hours"

            .Columns("AmtBillable").Header.Caption = "Billable"
            .Columns("AmtBillable").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtBillable").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtBillable").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("AmtBillable").Width = 65
            .Columns("AmtBillable").Header.ToolTipText = "Value of Billable Hours"

            ' The Exp header is taken from the first entry of the expense-code label array, so it
            ' follows whatever that label is set to, while its chooser caption stays fixed text.
            .Columns("Exp").Header.Caption = gs_ExpenseCode_CusLabels(0)
            .Columns("Exp").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Exp").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Exp").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("Exp").Width = 65
            .Columns("Exp").Header.ToolTipText = "Value of Billable Expenses"
            .Columns("Exp").ColumnChooserCaption = "Billable Expenses"

            .Columns("Discount").Header.Caption = "Disc"
            .Columns("Discount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Discount").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Discount").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("Discount").CellAppearance.BackColor = System.Drawing.Color.LightYellow
            .Columns("Discount").Width = 50
            ' Caps the discount entry at 28 characters. This limits typed text only; it does not
            ' check the numeric range.
            .Columns("Discount").MaxLength = 28
            .Columns("Discount").Header.ToolTipText = "User Applied Discount"
            .Columns("Discount").ColumnChooserCaption = "Discount"

            ' When entry 10 of gi_BillReviewSec is 0, Discount is locked. Any other value skips
            ' this line, and the column keeps its default activation, so the user can edit it. For
            ' example, 0 gives a read-only discount, while 1 or -1 leaves it editable.
            If gi_BillReviewSec(10) = 0 Then
                .Columns("Discount").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            End If

            .Columns("Retainer").Header.Caption = "Ret"
            .Columns("Retainer").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Retainer").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Retainer").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("Retainer").CellAppearance.BackColor = System.Drawing.Color.LightYellow
            .Columns("Retainer").Width = 50
            .Columns("Retainer").Header.ToolTipText = "Retainer Applied towards this Invoice"
            .Columns("Retainer").ColumnChooserCaption = "Retainer"

            ' Retainer is gated the same way by entry 9 of gi_BillReviewSec: 0 locks the column,
            ' and any other value leaves it open for editing.
            If gi_BillReviewSec(9) = 0 Then
                .Columns("Retainer").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            End If

            ' AmtNextDue is shown as "Net Bill" and is never set to NoEdit here, so the amount to
            ' invoice can be changed directly in the grid.
            .Columns("AmtNextDue").Header.Caption = "Net Bill"
            .Columns("AmtNextDue").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtNextDue").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtNextDue").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("AmtNextDue").CellAppearance.BackColor = System.Drawing.Color.LightYellow
            .Columns("AmtNextDue").Width = 85
            .Columns("AmtNextDue").Header.ToolTipText = "Amount Due for this Invoice"

            ' The "B" column marks which rows get processed, per its tooltip. Like the other
            ' shaded columns, it is left editable so the user can tick it.
            .Columns("Bill").Header.Caption = "B"
            .Columns("Bill").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Bill").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Bill").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("Bill").CellAppearance.BackColor = System.Drawing.Color.LightYellow
            .Columns("Bill").Width = 20
            .Columns("Bill").Header.ToolTipText = "Checked rows will be Processed"

            ' Joint carries per-row data but is hidden. The visible joint grouping is entered
            ' through the "J" column above.
            .Columns("Joint").Header.Caption = "Joint"
            .Columns("Joint").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Joint").Hidden = True

            ' The caption is the client label plus " ID". For example, a label of "Customer" gives
            ' the header "Customer ID".
            .Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) & " ID"
            .Columns("ClientID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ClientID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("ClientID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("ClientID").Hidden = False
            .Columns("ClientID").Width = 130

            .Columns("ProjMgr").Header.Caption = "Manager"
            .Columns("ProjMgr").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ProjMgr").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("ProjMgr").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("ProjMgr").Hidden = False
            .Columns("ProjMgr").Width = 65

            ' These bookkeeping columns stay in the band so their values remain available in each
            ' row, but they are hidden from view.
            .Columns("Row").Hidden = True
            .Columns("BillSched").Hidden = True
            .Columns("BSDCounter").Hidden = True

            .Columns("Memo").Hidden = True
            .Columns("Memo2").Hidden = True

            ' RetPaid's tooltip uses the project label, so "Project" gives "Project Retainer
            ' Paid". The column starts hidden and locked.
            .Columns("RetPaid").Header.Caption = "Ret Paid"
            .Columns("RetPaid").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("RetPaid").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("RetPaid").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("RetPaid").Hidden = True
            .Columns("RetPaid").Header.ToolTipText = gs_Project_CusLabels(0) & " Retainer Paid"
            .Columns("RetPaid").ColumnChooserCaption = "Retainer Paid"

            ' RetApply is hidden but not set to NoEdit, so it keeps the band's default activation
            ' if the user shows it.
            .Columns("RetApply").Header.Caption = "Ret Apply"
            .Columns("RetApply").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("RetApply").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("RetApply").Hidden = True
            .Columns("RetApply").Header.ToolTipText = "Total Retainer Applied"

            ' The header takes only the first character of the project label: "Project" gives "Ret
            ' Avail(P)". Substring(0, 1) throws ArgumentOutOfRangeException if the label is empty,
            ' and a Nothing label fails too, so this line needs a label with at least one
            ' character.
            .Columns("RetAvail").Header.Caption = "Ret Avail(" & gs_Project_CusLabels(0).Substring(0, 1) & ")"
            .Columns("RetAvail").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("RetAvail").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("RetAvail").ColumnChooserCaption = "Retainer Available(" & gs_Project_CusLabels(0).Substring(0, 1) & ")"
            .Columns("RetAvail").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("RetAvail").Header.ToolTipText = gs_Project_CusLabels(0) & " Retainer Available"

            ' This is the client counterpart of RetAvail. With labels "Project" and "Client", the
            ' two headers read "Ret Avail(P)" and "Ret Avail(C)", which keeps them apart in a
            ' narrow header. The same non-empty-label rule applies.
            .Columns("ClientRetAvail").Header.Caption = "Ret Avail(" & gs_Client_CusLabels(0).Substring(0, 1) & ")"
            .Columns("ClientRetAvail").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ClientRetAvail").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ClientRetAvail").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ClientRetAvail").Header.ToolTipText = gs_Client_CusLabels(0) & " Retainer Available"
            .Columns("ClientRetAvail").ColumnChooserCaption = "Retainer Available(" & gs_Client_CusLabels(0).Substring(0, 1) & ")"

            ' ServiceAmt and ExpAmt show the service and expense parts of this invoice side by
            ' side. Both are read-only and 65 pixels wide.
            .Columns("ServiceAmt").Header.Caption = "Serv Amt"
            .Columns("ServiceAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ServiceAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ServiceAmt").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ServiceAmt").Width = 65
            .Columns("ServiceAmt").Header.ToolTipText = "Service Amount Portion for this Invoice"
            .Columns("ServiceAmt").ColumnChooserCaption = "Service Amount"

            .Columns("ExpAmt").Header.Caption = gs_ExpenseCode_CusLabels(0) & " Amt"
            .Columns("ExpAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExpAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExpAmt").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ExpAmt").Width = 65
            .Columns("ExpAmt").Header.ToolTipText = "Expense Amount Portion for this Invoice"

            ' The per-invoice tax portions start hidden but are still included in the summaries
            ' set at the end of this method.
            .Columns("ServiceTaxAmt").Header.Caption = "Service Tax"
            .Columns("ServiceTaxAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ServiceTaxAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ServiceTaxAmt").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ServiceTaxAmt").Hidden = True
            .Columns("ServiceTaxAmt").Width = 65
            .Columns("ServiceTaxAmt").Header.ToolTipText = "Service Tax Amount Portion for this Invoice"

            .Columns("ExpTaxAmt").Header.Caption = gs_ExpenseCode_CusLabels(0) & " Tax"
            .Columns("ExpTaxAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExpTaxAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExpTaxAmt").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ExpTaxAmt").Hidden = True
            .Columns("ExpTaxAmt").Width = 65
            .Columns("ExpTaxAmt").Header.ToolTipText = "Expense Tax Amount Portion for this Invoice"

            .Columns("ProjJointFlag").Hidden = True

            ' InvDate shows a drop-down calendar editor and is shaded and left editable, so the
            ' invoice date can be picked per row.
            .Columns("InvDate").Header.Caption = "Inv Date"
            .Columns("InvDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("InvDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("InvDate").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownCalendar
            .Columns("InvDate").Width = 85
            .Columns("InvDate").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("InvDate").CellAppearance.BackColor = System.Drawing.Color.LightYellow
            .Columns("InvDate").Hidden = False
            .Columns("InvDate").ColumnChooserCaption = "Invoice Date"

            ' The header uses the client-contact label, while the tooltip is built from the client
            ' label plus " Contact ID". The two can read differently if those labels differ.
            .Columns("CliConID").Header.Caption = gs_ClientContact_CusLabels(0) & " ID"
            .Columns("CliConID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("CliConID").Hidden = False
            .Columns("CliConID").Width = 65
            .Columns("CliConID").Header.ToolTipText = gs_Client_CusLabels(0) & " Contact ID"


            ' The captions for the two main tax columns come from entries 13 and 14 of the company
            ' label array instead of fixed text. Both columns are shaded and left editable.
            .Columns("MainServiceTaxAmt").Header.Caption = gs_Company_CusLabels(13)
            .Columns("MainServiceTaxAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("MainServiceTaxAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("MainServiceTaxAmt").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("MainServiceTaxAmt").CellAppearance.BackColor = System.Drawing.Color.LightYellow
            .Columns("MainServiceTaxAmt").Header.ToolTipText = "Main Service Tax Amount"
            .Columns("MainServiceTaxAmt").Hidden = False
            .Columns("MainServiceTaxAmt").Width = 65

            .Columns("MainExpenseTaxAmt").Header.Caption = gs_Company_CusLabels(14)
            .Columns("MainExpenseTaxAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("MainExpenseTaxAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("MainExpenseTaxAmt").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("MainExpenseTaxAmt").CellAppearance.BackColor = System.Drawing.Color.LightYellow

            .Columns("MainExpenseTaxAmt").Hidden = False

            .Columns("MainExpenseTaxAmt").Width = 65
            .Columns("MainExpenseTaxAmt").Header.ToolTipText = "Main Expense Tax Amount"

            .Columns("PercentComplete").Header.Caption = "% Complete"
            ' PercentComplete is explicitly set to AllowEdit. It is one of the few
            ' unshaded-by-default choices made editable on purpose, and input is capped at 10
            ' characters.
            .Columns("PercentComplete").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns("PercentComplete").Width = 75
            .Columns("PercentComplete").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("PercentComplete").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("PercentComplete").CellAppearance.BackColor = System.Drawing.Color.LightYellow

            .Columns("PercentComplete").MaxLength = 10
            .Columns("PercentComplete").Header.ToolTipText = "Percent Complete as recorded in " & gs_Project_CusLabels(0) & " screen"
            .Columns("PercentComplete").ColumnChooserCaption = "Percent Complete"


            ' TotalLabour and TotalExpense show the value of all recorded time and expense
            ' entries. These are separate from the Billable and Exp columns, which hold the
            ' amounts for this invoice.
            .Columns("TotalLabour").Header.Caption = "Total Serv"
            .Columns("TotalLabour").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("TotalLabour").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("TotalLabour").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("TotalLabour").Hidden = False
            .Columns("TotalLabour").Width = 75
            .Columns("TotalLabour").Header.ToolTipText = "Value of all Time Entries recorded"
            .Columns("TotalLabour").ColumnChooserCaption = "Total Service"

            .Columns("TotalExpense").Header.Caption = "Total " & gs_ExpenseCode_CusLabels(0)
            .Columns("TotalExpense").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("TotalExpense").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("TotalExpense").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            ' HeaderClickAction is a band-wide override, not a property of TotalExpense. SortMulti
            ' lets header clicks sort the rows by more than one column. The same value is assigned
            ' again further down, which changes nothing.
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .Columns("TotalExpense").Hidden = False
            .Columns("TotalExpense").Width = 75
            .Columns("TotalExpense").Header.ToolTipText = "Value of all Expense Entries recorded"
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            ' This and the other "BilledtoDate" columns start hidden. They use the "c" currency
            ' format, with BQNumberFormatInfo supplying the symbol and separators instead of the
            ' current culture.
            .Columns("ServiceAmtBilledtoDate").Header.Caption = "Service Billed"
            .Columns("ServiceAmtBilledtoDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ServiceAmtBilledtoDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ServiceAmtBilledtoDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ServiceAmtBilledtoDate").Hidden = True
            .Columns("ServiceAmtBilledtoDate").Width = 75
            .Columns("ServiceAmtBilledtoDate").Format = "c"
            .Columns("ServiceAmtBilledtoDate").FormatInfo = [Global].BQNumberFormatInfo

            .Columns("ExpAmtBilledtoDate").Header.Caption = gs_ExpenseCode_CusLabels(0) & " Billed"
            .Columns("ExpAmtBilledtoDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExpAmtBilledtoDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExpAmtBilledtoDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .Columns("ExpAmtBilledtoDate").Hidden = True
            .Columns("ExpAmtBilledtoDate").Width = 75
            .Columns("ExpAmtBilledtoDate").Format = "c"
            .Columns("ExpAmtBilledtoDate").FormatInfo = [Global].BQNumberFormatInfo

            .Columns("ServiceTaxAmtBilledtoDate").Header.Caption = "Service Tax Billed"
            .Columns("ServiceTaxAmtBilledtoDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ServiceTaxAmtBilledtoDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ServiceTaxAmtBilledtoDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ServiceTaxAmtBilledtoDate").Hidden = True
            .Columns("ServiceTaxAmtBilledtoDate").Width = 75
            .Columns("ServiceTaxAmtBilledtoDate").Format = "c"
            .Columns("ServiceTaxAmtBilledtoDate").FormatInfo = [Global].BQNumberFormatInfo

            .Columns("ExpTaxAmtBilledToDate").Header.Caption = "Exp Tax Billed"
            .Columns("ExpTaxAmtBilledToDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExpTaxAmtBilledToDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExpTaxAmtBilledToDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ExpTaxAmtBilledToDate").Hidden = True
            .Columns("ExpTaxAmtBilledToDate").Width = 75
            .Columns("ExpTaxAmtBilledToDate").Format = "c"
            .Columns("ExpTaxAmtBilledToDate").FormatInfo = [Global].BQNumberFormatInfo

            ' MSTBilledToDate and METBilledToDate follow the same pattern: read-only, hidden, 75
            ' pixels wide and formatted as currency with BQNumberFormatInfo.
            .Columns("MSTBilledToDate").Header.Caption = "MST Billed"
            .Columns("MSTBilledToDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("MSTBilledToDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("MSTBilledToDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("MSTBilledToDate").Hidden = True
            .Columns("MSTBilledToDate").Width = 75
            .Columns("MSTBilledToDate").Format = "c"
            .Columns("MSTBilledToDate").FormatInfo = [Global].BQNumberFormatInfo

            .Columns("METBilledToDate").Header.Caption = "MET Billed"
            .Columns("METBilledToDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("METBilledToDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("METBilledToDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("METBilledToDate").Hidden = True
            .Columns("METBilledToDate").Width = 75
            .Columns("METBilledToDate").Format = "c"
            .Columns("METBilledToDate").FormatInfo = [Global].BQNumberFormatInfo


            ' Adds an unbound column that the data source does not supply. Because it is added
            ' before the preference and summary calls below, those calls see it as part of the
            ' band.
            .Columns.Add("ProjectJournal", "Journal")

            .Columns("ProjectJournal").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectJournal").Width = 45
            .Columns("ProjectJournal").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ProjectJournal").Header.ToolTipText = "Click on button to make Journal entry."
            ' The Button style draws a button in each cell. A click raises the grid's cell-button
            ' event rather than entering edit mode, and NoEdit keeps the cell text itself
            ' read-only.
            .Columns("ProjectJournal").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button

            ' TaxAmt gets no caption, so it keeps its default header. It is shaded like an input
            ' column but locked with NoEdit.
            .Columns("TaxAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("TaxAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("TaxAmt").CellAppearance.BackColor2 = System.Drawing.Color.LightYellow
            .Columns("TaxAmt").CellAppearance.BackColor = System.Drawing.Color.LightYellow
            .Columns("TaxAmt").Width = 45
            .Columns("TaxAmt").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("TaxAmt").Format = "c"
            .Columns("TaxAmt").FormatInfo = [Global].BQNumberFormatInfo

            ' ExtraAmount is hidden but is still listed in both summary lists below, so its total
            ' can be computed even when the column is not displayed.
            .Columns("ExtraAmount").Header.Caption = "Extra"
            .Columns("ExtraAmount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExtraAmount").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExtraAmount").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ExtraAmount").Hidden = True
            .Columns("ExtraAmount").Width = 75
            .Columns("ExtraAmount").Format = "c"
            .Columns("ExtraAmount").FormatInfo = [Global].BQNumberFormatInfo

            .Columns("ExtraAmountBilledtoDate").Header.Caption = "Extra Billed"
            .Columns("ExtraAmountBilledtoDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExtraAmountBilledtoDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("ExtraAmountBilledtoDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ExtraAmountBilledtoDate").Hidden = True
            .Columns("ExtraAmountBilledtoDate").Width = 75
            .Columns("ExtraAmountBilledtoDate").Format = "c"
            .Columns("ExtraAmountBilledtoDate").FormatInfo = [Global].BQNumberFormatInfo

        End With

        ' Called once all column settings are done. The grid is passed as sender, the control that
        ' raised this event.
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        ' Saved layout preferences are keyed by this form's Name. The column count is read now,
        ' after the Add above, so it includes ProjectJournal; for example, if the data supplies N
        ' columns, N + 1 is passed.
        Call GetRegistrySettings.gp_GetPreferences(Me.Name, CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid), CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid).DisplayLayout.Bands(0).Columns.Count, False, False)

        Dim s_Sum As String


        ' This is a comma-separated list of column keys with no spaces. Each entry must match a
        ' key in band 0 exactly.
        s_Sum = "Hrs,AmtBillable,Exp,AmtNextDue,MainServiceTaxAmt,MainExpenseTaxAmt,ServiceTaxAmt,ExpTaxAmt,ExtraAmount"

        ' The first list includes Hrs, but the second list leaves Hrs out and otherwise names the
        ' same columns. gridBR is the same grid as sender, since this handler handles only
        ' gridBR.InitializeLayout.
        mdlGProc.gp_SetGridSummary(s_Sum, gridBR, False, "AmtBillable,Exp,AmtNextDue,ServiceTaxAmt,ExpTaxAmt,MainServiceTaxAmt,MainExpenseTaxAmt,ExtraAmount")
    End Sub


End Class
