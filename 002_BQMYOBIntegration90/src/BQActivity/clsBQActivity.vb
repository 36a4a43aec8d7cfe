Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Namespace BQActivity
''' <summary>
''' Moves activity codes between the data file's Activity table (cnGlobal) and MYOB's activities
''' (myODBCConn). Activity.MYOBLinkID holds the MYOB ActivityID; the code itself is MYOB's
''' ActivityNumber. CheckID, when given, is an ActivityID of the side read, and turns off progress,
''' cancel, the do-not setting, the filter and the timestamp.
''' </summary>
Public Class clsBQActivity
    Inherits BQMYOBMain

    ''' <summary>
    ''' Sends activity codes to Import_Activities as hourly activities, chargeable when billable,
    ''' with the income account and tax code of the sync settings. A billable code needs the income
    ''' account: without it the run stops with a message. A new activity's ID is written back; a
    ''' linked one is sent again only to update it (never, with overwrite "1").
    ''' </summary>
    Public Sub SendActivity(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim dtSend As DataTable
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sActivityID, sActivityNumber, sIncomeAccount, sTaxCode As String
        Dim bBillable As Boolean
        Dim i As Integer

        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Activities"
                Application.DoEvents()
                If gf_GetSettings("MYOB", "ACTIVITY_SEND_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            sOverWrite = gf_GetSettings("MYOB", "ACTIVITY_SEND_OVERWRITE", cnGlobal, "3")
            sIncomeAccount = gf_GetSettings("MYOB", "ACTIVITY_SEND_INCOME_ACCOUNT", cnGlobal, "")
            sTaxCode = gf_GetSettings("MYOB", "ACTIVITY_SEND_TAX_CODE", cnGlobal, "")

            sSQL = "SELECT * FROM Activity"
            If CheckID = "" Then
                sFilter = gf_BuildSendFilterString("ACTIVITY", cnGlobal, bqDataProvider)
                If sFilter <> "" Then sSQL = sSQL & " WHERE (" & sFilter & ")"
                dtSend = gf_GetDataTable(cnGlobal, sSQL & ";", 0, 10, 500000, True)
            Else
                dtSend = gf_GetDataTable(cnGlobal, sSQL & " WHERE ActivityID = ?;", 0, 10, 500000, True, CheckID)
            End If
            If dtSend Is Nothing Then Exit Sub

            For i = 0 To dtSend.Rows.Count - 1
                If CheckID = "" Then
                    If gf_ProgressCancelled(objProg, "Sending Activities", i, dtSend.Rows.Count) Then Exit Sub
                End If
                sActivityID = dtSend.Rows(i).Item("ActivityID") & ""
                sMYOBLinkID = dtSend.Rows(i).Item("MYOBLinkID") & ""
                If sMYOBLinkID <> "" AndAlso Not gf_FindLinkinMYOB(myODBCConn, "Activities", sMYOBLinkID, "ActivityID", "NUMBER") Then sMYOBLinkID = ""
                If sMYOBLinkID <> "" And sOverWrite = "1" Then Continue For
                sActivityNumber = gf_MYOBNumber(myODBCConn, "Activities", "ActivityID", sMYOBLinkID, "ActivityNumber", 30, sActivityID)
                If sActivityNumber = "" Then Continue For

                bBillable = (dtSend.Rows(i).Item("ActivityBillable") & "") <> "" AndAlso (dtSend.Rows(i).Item("ActivityBillable") & "") <> "0"
                If bBillable And sIncomeAccount = "" Then
                    MessageBox.Show("You need to specify an Income Account For Transferring Activities in the Sync Settings Form!", "WELLEZA--MYOB Sync", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit For
                End If

                sSQL = "INSERT INTO Import_Activities(ActivityID,ActivityName,Description,ActivityType,UnitOfMeasure,Status,Rate,IncomeAccount,TaxCode,Inactive) VALUES (?,?,?,?,?,?,?,?,?,?);"
                If gf_ExecuteQueryODBC(sSQL, myODBCConn, sActivityNumber, CheckIt(dtSend.Rows(i).Item("ActivityDescription") & "", 30), _
                        dtSend.Rows(i).Item("ActivityDescription") & "", "H", "Hour", IIf(bBillable, "C", "N"), dtSend.Rows(i).Item("AC_BillRate"), _
                        IIf(bBillable, sIncomeAccount, ""), sTaxCode, IIf((dtSend.Rows(i).Item("IsInActive") & "") = "-1", "Y", "N")) Then
                    If sMYOBLinkID = "" Then
                        ' The new activity is taken to be the one with the highest ActivityID.
                        sMYOBLinkID = gf_ExecuteQueryScalarODBC("SELECT MAX(ActivityID) FROM Activities;", myODBCConn)
                        If sMYOBLinkID <> "" Then
                            gf_ExecuteQuery("UPDATE Activity SET MYOBLinkID = ? WHERE ActivityID = ?;", cnGlobal, CLng(sMYOBLinkID), sActivityID)
                        End If
                    End If
                End If
            Next

            If CheckID = "" Then
                gf_TimeStampSync("MYOB_ACTIVITY_LASTSEND", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring Activities:" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Brings MYOB activities into Activity. A new one becomes a code named by its activity
    ''' number, made unique, billable when chargeable; a linked one is updated unless overwrite is
    ''' "1".
    ''' </summary>
    Public Sub GetActivity(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim dtReceive As DataTable
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sActivityID, sDescription As String
        Dim iBillable As Integer
        Dim i As Integer

        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Activities"
                Application.DoEvents()
                If gf_GetSettings("MYOB", "ACTIVITY_GET_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            sOverWrite = gf_GetSettings("MYOB", "ACTIVITY_GET_OVERWRITE", cnGlobal, "2")

            sSQL = "SELECT * FROM Activities"
            If CheckID = "" Then
                sFilter = gf_BuildGetFilterString("ACTIVITY", cnGlobal)
                If sFilter <> "" Then sSQL = sSQL & " WHERE (" & sFilter & ")"
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & ";", 0, 10, 500000, True)
            Else
                If Not IsNumeric(CheckID) Then Exit Sub
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & " WHERE ActivityID = ?;", 0, 10, 500000, True, CLng(CheckID))
            End If
            If dtReceive Is Nothing Then Exit Sub

            For i = 0 To dtReceive.Rows.Count - 1
                If CheckID = "" Then
                    If gf_ProgressCancelled(objProg, "Receiving Activities", i, dtReceive.Rows.Count) Then Exit Sub
                End If
                sMYOBLinkID = dtReceive.Rows(i).Item("ActivityID") & ""
                sDescription = dtReceive.Rows(i).Item("ActivityName") & ""
                If sDescription = "" Then sDescription = dtReceive.Rows(i).Item("ActivityDescription") & ""
                iBillable = IIf((dtReceive.Rows(i).Item("IsChargeable") & "") = "Y", -1, 0)

                If gf_FindLinkinBQ(cnGlobal, "Activity", sMYOBLinkID, "MYOBLinkID", "NUMBER") Then
                    If sOverWrite = "1" Then Continue For
                    sSQL = "UPDATE Activity SET ActivityDescription=?,AC_BillRate=?,ActivityBillable=?,LastUpdated=? WHERE MYOBLinkID=?;"
                    gf_ExecuteQuery(sSQL, cnGlobal, sDescription, dtReceive.Rows(i).Item("Rate"), iBillable, gf_NowUTC(), CLng(sMYOBLinkID))
                Else
                    sActivityID = gf_ValidateID("Activity", "ActivityID", 31, CheckIt(dtReceive.Rows(i).Item("ActivityNumber") & "", 31), cnGlobal)
                    sSQL = "INSERT INTO Activity(ActivityID,ActivityDescription,AC_BillRate,ActivityBillable,IsInActive,LastUpdated,MYOBLinkID) VALUES (?,?,?,?,?,?,?);"
                    gf_ExecuteQuery(sSQL, cnGlobal, sActivityID, sDescription, dtReceive.Rows(i).Item("Rate"), iBillable, _
                        IIf((dtReceive.Rows(i).Item("IsInactive") & "") = "Y", -1, 0), gf_NowUTC(), CLng(sMYOBLinkID))
                End If
            Next

            If CheckID = "" Then
                gf_TimeStampSync("MYOB_ACTIVITY_LASTGET", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring Activities:" & vbNewLine & ex.Message)
        End Try
    End Sub

End Class
End Namespace
