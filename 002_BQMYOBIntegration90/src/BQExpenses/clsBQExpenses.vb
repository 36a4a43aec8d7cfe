Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Namespace BQExpenses
''' <summary>
''' Moves expense codes between the data file's Expense table (cnGlobal) and MYOB's items that are
''' bought (myODBCConn). Expense.MYOBLinkID holds the MYOB ItemID; the code itself is MYOB's
''' ItemNumber. CheckID, when given, is an ExpID for the send and an ItemID for the get, and turns
''' off progress, cancel, the do-not setting, the filter and the timestamp.
''' </summary>
Public Class clsBQExpenses
    Inherits BQMYOBMain

    ''' <summary>
    ''' Sends expense codes to Import_Items as items bought (and sold, when billable) with the
    ''' expense account, income account and tax code of the sync settings. The expense account is
    ''' required: without it the run stops with a message. A new item's ID is written back; a
    ''' linked one is sent again only to update it (never, with overwrite "1").
    ''' </summary>
    Public Sub SendExpenses(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim dtSend As DataTable
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sExpID, sItemNumber, sExpenseAccount, sIncomeAccount, sTaxCode As String
        Dim bBillable As Boolean
        Dim i As Integer

        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Expenses"
                Application.DoEvents()
                If gf_GetSettings("MYOB", "EXPENSEITEM_SEND_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            sOverWrite = gf_GetSettings("MYOB", "EXPENSEITEM_SEND_OVERWRITE", cnGlobal, "3")
            sExpenseAccount = gf_GetSettings("MYOB", "EXPENSEITEM_SEND_EXPENSE_ACCOUNT", cnGlobal, "")
            sIncomeAccount = gf_GetSettings("MYOB", "EXPENSEITEM_SEND_EXP_ACCOUNT", cnGlobal, "")
            sTaxCode = gf_GetSettings("MYOB", "EXPENSEITEM_SEND_TAX_CODE", cnGlobal, "")

            sSQL = "SELECT * FROM Expense"
            If CheckID = "" Then
                sFilter = gf_BuildSendFilterString("EXPENSEITEM", cnGlobal, bqDataProvider)
                If sFilter <> "" Then sSQL = sSQL & " WHERE (" & sFilter & ")"
                dtSend = gf_GetDataTable(cnGlobal, sSQL & ";", 0, 10, 500000, True)
            Else
                dtSend = gf_GetDataTable(cnGlobal, sSQL & " WHERE ExpID = ?;", 0, 10, 500000, True, CheckID)
            End If
            If dtSend Is Nothing Then Exit Sub

            For i = 0 To dtSend.Rows.Count - 1
                If CheckID = "" Then
                    If gf_ProgressCancelled(objProg, "Sending Expenses", i, dtSend.Rows.Count) Then Exit Sub
                End If
                If sExpenseAccount = "" Then
                    MessageBox.Show("You need to specify an Expense Account For Transferring Expenses in the Sync Settings Form!", "WELLEZA--MYOB Sync", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit For
                End If
                sExpID = dtSend.Rows(i).Item("ExpID") & ""
                sMYOBLinkID = dtSend.Rows(i).Item("MYOBLinkID") & ""
                If sMYOBLinkID <> "" AndAlso Not gf_FindLinkinMYOB(myODBCConn, "Items", sMYOBLinkID, "ItemID", "NUMBER") Then sMYOBLinkID = ""
                If sMYOBLinkID <> "" And sOverWrite = "1" Then Continue For
                sItemNumber = gf_MYOBNumber(myODBCConn, "Items", "ItemID", sMYOBLinkID, "ItemNumber", 30, sExpID)
                If sItemNumber = "" Then Continue For

                bBillable = (dtSend.Rows(i).Item("ExpBillable") & "") <> "" AndAlso (dtSend.Rows(i).Item("ExpBillable") & "") <> "0"

                sSQL = "INSERT INTO Import_Items(ItemNumber,ItemName,Description,Buy,Sell,ExpenseAccount,IncomeAccount,StandardCost,TaxCodeWhenBought,Inactive) VALUES (?,?,?,?,?,?,?,?,?,?);"
                If gf_ExecuteQueryODBC(sSQL, myODBCConn, sItemNumber, CheckIt(dtSend.Rows(i).Item("ExpDescription") & "", 30), _
                        dtSend.Rows(i).Item("Exp_Memo") & "", "B", IIf(bBillable, "S", ""), sExpenseAccount, IIf(bBillable, sIncomeAccount, ""), _
                        dtSend.Rows(i).Item("ExpCost"), sTaxCode, IIf((dtSend.Rows(i).Item("isInActive") & "") = "-1", "Y", "N")) Then
                    If sMYOBLinkID = "" Then
                        ' The new item is taken to be the one with the highest ItemID.
                        sMYOBLinkID = gf_ExecuteQueryScalarODBC("SELECT MAX(ItemID) FROM Items;", myODBCConn)
                        If sMYOBLinkID <> "" Then
                            gf_ExecuteQuery("UPDATE Expense SET MYOBLinkID = ? WHERE ExpID = ?;", cnGlobal, CLng(sMYOBLinkID), sExpID)
                        End If
                    End If
                End If
            Next

            If CheckID = "" Then
                gf_TimeStampSync("MYOB_EXPENSEITEM_LASTSEND", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring Expenses:" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Brings the MYOB items that are bought into Expense. A new one becomes a code named by its
    ''' item number, made unique, billable when the item is also sold; a linked one is updated
    ''' unless overwrite is "1".
    ''' </summary>
    Public Sub GetExpenses(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim dtReceive As DataTable
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sExpID As String
        Dim iBillable As Integer
        Dim i As Integer

        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Expenses"
                Application.DoEvents()
                If gf_GetSettings("MYOB", "EXPENSEITEM_GET_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            sOverWrite = gf_GetSettings("MYOB", "EXPENSEITEM_GET_OVERWRITE", cnGlobal, "2")

            sSQL = "SELECT * FROM Items WHERE ItemIsBought = 'Y'"
            If CheckID = "" Then
                sFilter = gf_BuildGetFilterString("EXPENSEITEM", cnGlobal)
                If sFilter <> "" Then sSQL = sSQL & " AND (" & sFilter & ")"
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & ";", 0, 10, 500000, True)
            Else
                If Not IsNumeric(CheckID) Then Exit Sub
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & " AND ItemID = ?;", 0, 10, 500000, True, CLng(CheckID))
            End If
            If dtReceive Is Nothing Then Exit Sub

            For i = 0 To dtReceive.Rows.Count - 1
                If CheckID = "" Then
                    If gf_ProgressCancelled(objProg, "Receiving Expenses", i, dtReceive.Rows.Count) Then Exit Sub
                End If
                sMYOBLinkID = dtReceive.Rows(i).Item("ItemID") & ""
                iBillable = IIf((dtReceive.Rows(i).Item("ItemIsSold") & "") = "Y", -1, 0)

                If gf_FindLinkinBQ(cnGlobal, "Expense", sMYOBLinkID, "MYOBLinkID", "NUMBER") Then
                    If sOverWrite = "1" Then Continue For
                    sSQL = "UPDATE Expense SET ExpDescription=?,Exp_Memo=?,ExpCost=?,ExpBillable=?,LastUpdated=? WHERE MYOBLinkID=?;"
                    gf_ExecuteQuery(sSQL, cnGlobal, dtReceive.Rows(i).Item("ItemName") & "", dtReceive.Rows(i).Item("ItemDescription") & "", _
                        dtReceive.Rows(i).Item("StandardCost"), iBillable, gf_NowUTC(), CLng(sMYOBLinkID))
                Else
                    sExpID = gf_ValidateID("Expense", "ExpID", 31, CheckIt(dtReceive.Rows(i).Item("ItemNumber") & "", 31), cnGlobal)
                    sSQL = "INSERT INTO Expense(ExpID,ExpDescription,Exp_Memo,ExpCost,ExpBillable,isInActive,LastUpdated,MYOBLinkID) VALUES (?,?,?,?,?,?,?,?);"
                    gf_ExecuteQuery(sSQL, cnGlobal, sExpID, dtReceive.Rows(i).Item("ItemName") & "", dtReceive.Rows(i).Item("ItemDescription") & "", _
                        dtReceive.Rows(i).Item("StandardCost"), iBillable, IIf((dtReceive.Rows(i).Item("IsInactive") & "") = "Y", -1, 0), gf_NowUTC(), CLng(sMYOBLinkID))
                End If
            Next

            If CheckID = "" Then
                gf_TimeStampSync("MYOB_EXPENSEITEM_LASTGET", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring Expenses:" & vbNewLine & ex.Message)
        End Try
    End Sub

End Class
End Namespace
