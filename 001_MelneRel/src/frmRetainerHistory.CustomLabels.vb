' Builds the retainer history form's captions by joining the first client or project custom label
' with fixed text.
Partial Public Class frmRetainerHistory
    Inherits System.Windows.Forms.Form

    Private Sub subSetCusLabels()
        ' Only element 0 of each label array is used, and a plural is formed by appending "s"; for
        ' example, "Matter" gives "Show Active Matters Only".
        chkActiveOnly.Text = "Show Active " & gs_Client_CusLabels(0) & "s Only"

        lblClientRetPaid.Text = gs_Client_CusLabels(0) & " Retainer Paid:"
        lblClientRetApp.Text = gs_Client_CusLabels(0) & " Retainer Applied:"
        lblClientRetAval.Text = gs_Client_CusLabels(0) & " Retainer Available:"

        lblProjectRetPaid.Text = gs_Project_CusLabels(0) & " Retainer Paid:"
        lblProjectRetApp.Text = gs_Project_CusLabels(0) & " Retainer Applied:"
        lblProjectRetAval.Text = gs_Project_CusLabels(0) & " Retainer Available:"

        lblClientID.Text = gs_Client_CusLabels(0) & " ID:"
        lblProjectID.Text = gs_Project_CusLabels(0) & " ID:"

        ' The button caption is the plural label plus "...", for example "Matters...".
        cmdClientIDShow.Text = gs_Client_CusLabels(0) & "s..."
    End Sub

End Class
