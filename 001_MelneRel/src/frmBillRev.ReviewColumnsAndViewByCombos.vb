Imports Microsoft.VisualBasic
Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

#Region "Class Level Variables"

#End Region

    ''' <summary>
    ''' Run this once per table. Adding a column name a second time throws DuplicateNameException,
    ''' and f_dtBillingReview must already hold a DataTable before this is called.
    ''' </summary>
    Private Sub fp_CreateDataStructure()
        ' Creates the datastructure for the Billing Review data that is shown on the grid.

        ' Columns, top-bottom in the data structure
        ' Columns/properties of the BR grid.
        f_dtBillingReview.Columns.Add("G", Type.GetType("System.String")) ' Field for collapse/expand groups
        f_dtBillingReview.Columns.Add("Inv", Type.GetType("System.String")) ' Last InvNum billed
        f_dtBillingReview.Columns.Add("ProjectPONum", Type.GetType("System.String")) ' Project or PO Num (not used)
        f_dtBillingReview.Columns.Add("ProjectID", Type.GetType("System.String")) ' ProjectID/ClientMatter
        f_dtBillingReview.Columns.Add("Description", Type.GetType("System.String")) ' Project Description
        f_dtBillingReview.Columns.Add("ContractType", Type.GetType("System.String")) ' Contract Type
        f_dtBillingReview.Columns.Add("ContractAmount", Type.GetType("System.Double")) ' Contract Amount
        f_dtBillingReview.Columns.Add("DueDate", Type.GetType("System.String")) ' Payment due date
        f_dtBillingReview.Columns.Add("AmtBilled", Type.GetType("System.Double")) ' Total completed invoices.
        f_dtBillingReview.Columns.Add("AmtPaid", Type.GetType("System.Double")) ' Total payments + write-offs on invoices
        ' This is a plain stored value, not a DataColumn expression, so the table does not keep it
        ' in step when AmtBilled or AmtPaid changes.
        f_dtBillingReview.Columns.Add("AmtOwed", Type.GetType("System.Double")) ' AmtBilled - AmtPaid
        f_dtBillingReview.Columns.Add("Hrs", Type.GetType("System.Single")) ' Hrs outstanding
        f_dtBillingReview.Columns.Add("AmtBillable", Type.GetType("System.Double")) ' Amt outstanding 
        f_dtBillingReview.Columns.Add("Exp", Type.GetType("System.Double")) ' Expenses outstanding
        f_dtBillingReview.Columns.Add("RetPaid", Type.GetType("System.Double")) ' Retainer paid
        f_dtBillingReview.Columns.Add("RetApply", Type.GetType("System.Double")) ' Retainer applied
        f_dtBillingReview.Columns.Add("RetAvail", Type.GetType("System.Double")) ' Retainer avail to apply
        f_dtBillingReview.Columns.Add("ClientRetAvail", Type.GetType("System.Double")) ' Client retainer avail (to apply) 
        f_dtBillingReview.Columns.Add("Discount", Type.GetType("System.String")) ' Discount using preset discount fields
        f_dtBillingReview.Columns.Add("Retainer", Type.GetType("System.String"))
        f_dtBillingReview.Columns.Add("AmtNextDue", Type.GetType("System.Double")) ' Amt Next Due
        ' A new row holds DBNull here until a value is set, so read it with a null check before
        ' treating it as True or False.
        f_dtBillingReview.Columns.Add("Bill", Type.GetType("System.Boolean")) ' If should include for billing in Final Bill
        f_dtBillingReview.Columns.Add("Joint", Type.GetType("System.Boolean")) ' True if is a joint project
        f_dtBillingReview.Columns.Add("ClientID", Type.GetType("System.String")) ' ClientID
        f_dtBillingReview.Columns.Add("ProjMgr", Type.GetType("System.String")) ' Project manager
        f_dtBillingReview.Columns.Add("Row", Type.GetType("System.String")) ' View By row
        f_dtBillingReview.Columns.Add("BillSched", Type.GetType("System.Boolean")) ' Bill schedular flag

        f_dtBillingReview.Columns.Add("BSDCounter", Type.GetType("System.String")) ' Last Bill Schedule Counter

        f_dtBillingReview.Columns.Add("Memo", Type.GetType("System.String"))
        f_dtBillingReview.Columns.Add("Memo2", Type.GetType("System.String"))
        
        'Following Fields are for new columns adding to list, Sub-total or Grand-total can be added
        f_dtBillingReview.Columns.Add("ServiceAmt", Type.GetType("System.Double")) ' Total Service Amt
        f_dtBillingReview.Columns.Add("ExpAmt", Type.GetType("System.Double")) ' Total Expense Amt
        f_dtBillingReview.Columns.Add("ServiceTaxAmt", Type.GetType("System.Double")) ' Total ServiceTax Amt
        f_dtBillingReview.Columns.Add("ExpTaxAmt", Type.GetType("System.Double")) ' Total ExpenseTax Amt


        f_dtBillingReview.Columns.Add("ProjJointFlag", Type.GetType("System.Boolean")) '  Project joint flag
        f_dtBillingReview.Columns.Add("InvDate", Type.GetType("System.String")) ' Latest invoice date
        f_dtBillingReview.Columns.Add("CliConID", Type.GetType("System.String")) '  Client contact id
        'new fields for Main srvTax and MainexpTax

        f_dtBillingReview.Columns.Add("MainServiceTaxAmt", Type.GetType("System.Double")) 'main service tax%
        f_dtBillingReview.Columns.Add("MainExpenseTaxAmt", Type.GetType("System.Double")) 'main expense tax%
        f_dtBillingReview.Columns.Add("PercentComplete", Type.GetType("System.Double")) 'percent complete
        f_dtBillingReview.Columns.Add("TotalLabour", Type.GetType("System.Double")) 'total labour
        f_dtBillingReview.Columns.Add("TotalExpense", Type.GetType("System.Double")) 'total expense

        'New fields for service and tax bill to date
        f_dtBillingReview.Columns.Add("ServiceAmtBilledtoDate", Type.GetType("System.Double")) ' Total Service Bill to Date
        f_dtBillingReview.Columns.Add("ExpAmtBilledtoDate", Type.GetType("System.Double")) ' Total Expense Bill to Date
        f_dtBillingReview.Columns.Add("ServiceTaxAmtBilledtoDate", Type.GetType("System.Double")) ' Total ServiceTax Bill to Date
        'Fields for Main Service and Expense Bill To Date
        f_dtBillingReview.Columns.Add("MSTBilledToDate", Type.GetType("System.Double")) ' Main Service Bill to Date
        f_dtBillingReview.Columns.Add("METBilledToDate", Type.GetType("System.Double")) ' Main Expense Bill to Date

        f_dtBillingReview.Columns.Add("ExpTaxAmtBilledToDate", Type.GetType("System.Double")) ' Total ExpenseTax Bill to Date
        ' TaxAmt, ExtraAmount and the BilledtoDate columns get no Format or FormatInfo here, so
        ' the grid shows them without currency formatting.
        f_dtBillingReview.Columns.Add("TaxAmt", Type.GetType("System.Double")) ' Tax Amount
        f_dtBillingReview.Columns.Add("ExtraAmount", Type.GetType("System.Double")) ' extra Amount
        f_dtBillingReview.Columns.Add("ExtraAmountBilledToDate", Type.GetType("System.Double")) ' extra bill to date Amount


        ' Bind only after every column is added, because the grid builds its band columns from the
        ' table at bind time. The Columns("...") lookups below find only names that were added
        ' above, so a renamed or removed column has to be changed in both places.
        gridBR.DataSource = f_dtBillingReview

        ' "c" takes its currency symbol and decimals from the FormatInfo set below, so changing
        ' BQNumberFormatInfo changes every amount column at once.
        gridBR.DisplayLayout.Bands(0).Columns("ContractAmount").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("AmtBilled").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("AmtPaid").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("AmtOwed").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("AmtBillable").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("Exp").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("ClientRetAvail").Format = "c"


        ' new fields added percent available to bill, total labour and total expense and formating
        gridBR.DisplayLayout.Bands(0).Columns("PercentComplete").Format = "n"
        gridBR.DisplayLayout.Bands(0).Columns("Retainer").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("AmtNextDue").Format = "c"

        gridBR.DisplayLayout.Bands(0).Columns("RetPaid").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("RetApply").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("RetAvail").Format = "c"
        'Formatting new fields
        gridBR.DisplayLayout.Bands(0).Columns("ServiceAmt").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("ExpAmt").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("ServiceTaxAmt").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("ExpTaxAmt").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("MainServiceTaxAmt").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("MainExpenseTaxAmt").Format = "c"

        gridBR.DisplayLayout.Bands(0).Columns("TotalLabour").Format = "c"
        gridBR.DisplayLayout.Bands(0).Columns("TotalExpense").Format = "c"

        'Format info for the amount columns
        gridBR.DisplayLayout.Bands(0).Columns("ContractAmount").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("AmtBilled").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("AmtPaid").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("AmtOwed").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("AmtBillable").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("Exp").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("ClientRetAvail").FormatInfo = BQNumberFormatInfo

        ' new fields added percent available to bill, total labour and total expense and formating
        gridBR.DisplayLayout.Bands(0).Columns("PercentComplete").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("Retainer").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("AmtNextDue").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("RetPaid").FormatInfo = BQNumberFormatInfo


        gridBR.DisplayLayout.Bands(0).Columns("RetApply").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("RetAvail").FormatInfo = BQNumberFormatInfo
        'Formatting new fields
        gridBR.DisplayLayout.Bands(0).Columns("ServiceAmt").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("ExpAmt").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("ServiceTaxAmt").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("ExpTaxAmt").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("MainServiceTaxAmt").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("MainExpenseTaxAmt").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("TotalLabour").FormatInfo = BQNumberFormatInfo
        gridBR.DisplayLayout.Bands(0).Columns("TotalExpense").FormatInfo = BQNumberFormatInfo

    End Sub

    Private Sub fp_FillCombos()
        ' Fills combos with data.

        Dim arr1(7) As String
        Dim arr2(7) As String

        ' Entries 0 to 6 are built from the user-defined client and project labels, so their text
        ' varies with each setup. If the project label is "Matter", entry 3 reads "Matter
        ' Manager". Only "Contract Type" is fixed text.
        arr1(0) = gs_Client_CusLabels(0)
        arr1(1) = gs_Project_CusLabels(0)
        arr1(2) = gs_Client_CusLabels(0) & " Manager"
        arr1(3) = gs_Project_CusLabels(0) & " Manager"
        arr1(4) = gs_Client_CusLabels(0) & " Group"
        arr1(5) = gs_Project_CusLabels(0) & " Group"
        arr1(6) = gs_Project_CusLabels(0) & " Manager Group"
        arr1(7) = "Contract Type"

        ' Binding a string array gives a one-column band, which is why the code below styles
        ' Columns(0) only.
        Me.cmbViewBy.DataSource = arr1
        With Me.cmbViewBy.DisplayLayout.Bands(0).Columns(0)
            ' Matching the combo width lets the single column fill the dropdown.
            .Width = Me.cmbViewBy.Width
            .Header.Caption = "View By"
        End With
        ' Entry 5 is "Last 2 Month" while entry 6 is "Last 3 Months". Any code that compares the
        ' selected text must use these exact strings.
        arr2(0) = "All"
        arr2(1) = "This Month"
        arr2(2) = "Last Month"
        arr2(3) = "As of Last Month"
        arr2(4) = "This Year to Date"
        arr2(5) = "Last 2 Month"
        arr2(6) = "Last 3 Months"
        arr2(7) = "Custom"

        Me.cmbPeriod.DataSource = arr2
        With Me.cmbPeriod.DisplayLayout.Bands(0).Columns(0)
            .Width = Me.cmbPeriod.Width
            .Header.Caption = "Period"
        End With

    End Sub

End Class
