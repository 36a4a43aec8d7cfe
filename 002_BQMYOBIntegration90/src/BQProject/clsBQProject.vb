Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports BQMYOBIntegration90.BQClient

Namespace BQProject
''' <summary>
''' Moves projects between the data file's Project table (cnGlobal) and MYOB's jobs (myODBCConn).
''' Project.MYOBLinkID holds the JobID. CheckID, when given, is a ProjectID for the send and a
''' JobID for the get, and turns off progress, cancel, the do-not setting, the filter and the
''' timestamp.
''' </summary>
Public Class clsBQProject
    Inherits BQMYOBMain

    ''' <summary>
    ''' Sends projects to Import_Jobs, each linked to its client's customer card (the client is sent
    ''' first when it has no live card). A new job's JobID is written back; a linked job is sent
    ''' again only to update it (never, with overwrite "1").
    ''' </summary>
    Public Sub SendProjects(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim dtSend As DataTable
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sProjectID, sClientID, sCustomerID As String
        Dim sCoLastName, sFirstName, sJobNumber As String
        Dim objClient As clsBQClient
        Dim i As Integer

        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Projects"
                Application.DoEvents()
                If gf_GetSettings("MYOB", "PROJECT_SEND_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            sOverWrite = gf_GetSettings("MYOB", "PROJECT_SEND_OVERWRITE", cnGlobal, "3")

            sSQL = "SELECT * FROM Project"
            If CheckID = "" Then
                sFilter = gf_BuildSendFilterString("PROJECT", cnGlobal, bqDataProvider)
                If sFilter <> "" Then sSQL = sSQL & " WHERE (" & sFilter & ")"
                dtSend = gf_GetDataTable(cnGlobal, sSQL & ";", 0, 10, 500000, True)
            Else
                dtSend = gf_GetDataTable(cnGlobal, sSQL & " WHERE ProjectID = ?;", 0, 10, 500000, True, CheckID)
            End If
            If dtSend Is Nothing Then Exit Sub

            For i = 0 To dtSend.Rows.Count - 1
                If CheckID = "" Then
                    If gf_ProgressCancelled(objProg, "Sending Projects", i, dtSend.Rows.Count) Then Exit Sub
                End If
                sProjectID = dtSend.Rows(i).Item("ProjectID") & ""
                sMYOBLinkID = dtSend.Rows(i).Item("MYOBLinkID") & ""
                If sMYOBLinkID <> "" AndAlso Not gf_FindLinkinMYOB(myODBCConn, "Jobs", sMYOBLinkID, "JobID", "NUMBER") Then sMYOBLinkID = ""
                If sMYOBLinkID <> "" And sOverWrite = "1" Then Continue For
                sJobNumber = gf_MYOBNumber(myODBCConn, "Jobs", "JobID", sMYOBLinkID, "JobNumber", 15, sProjectID)
                If sJobNumber = "" Then Continue For

                ' The job's customer: the client's card, sent first when it has none.
                sClientID = dtSend.Rows(i).Item("ClientID") & ""
                sCoLastName = ""
                sFirstName = ""
                If sClientID <> "" Then
                    sSQL = "SELECT MYOBLinkID FROM Client WHERE ClientID = ?;"
                    sCustomerID = gf_ExecuteQueryScalar(sSQL, cnGlobal, sClientID)
                    If sCustomerID = "" OrElse Not gf_FindLinkinMYOB(myODBCConn, "Customers", sCustomerID, "CustomerID", "NUMBER") Then
                        objProg.lblProgress.Text = "Processing Linked Customer/Client..."
                        objClient = New clsBQClient
                        objClient.SendClients(objProg, sClientID)
                        objClient = Nothing
                        sCustomerID = gf_ExecuteQueryScalar(sSQL, cnGlobal, sClientID)
                    End If
                    gf_GetCardNames(myODBCConn, sCustomerID, sCoLastName, sFirstName)
                End If

                sSQL = "INSERT INTO Import_Jobs(JobNumber,JobName,Description,StartDate,CustomerCoLastName,CustomerFirstName) VALUES (?,?,?,?,?,?);"
                If gf_ExecuteQueryODBC(sSQL, myODBCConn, sJobNumber, CheckIt(dtSend.Rows(i).Item("ProjectName") & "", 30), _
                        dtSend.Rows(i).Item("ProjectMemo") & "", dtSend.Rows(i).Item("ProjectStartDate"), sCoLastName, sFirstName) Then
                    If sMYOBLinkID = "" Then
                        ' The new job is taken to be the one with the highest JobID.
                        sMYOBLinkID = gf_ExecuteQueryScalarODBC("SELECT MAX(JobID) FROM Jobs;", myODBCConn)
                        If sMYOBLinkID <> "" Then
                            gf_ExecuteQuery("UPDATE Project SET MYOBLinkID = ? WHERE ProjectID = ?;", cnGlobal, CLng(sMYOBLinkID), sProjectID)
                        End If
                    End If
                End If
            Next

            If CheckID = "" Then
                gf_TimeStampSync("MYOB_PROJECT_LASTSEND", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring Projects:" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Brings MYOB jobs into Project. A new job becomes a project whose ProjectID is its job number,
    ''' made unique, for the client linked to the job's customer (got first when missing); a linked
    ''' one is updated unless overwrite is "1".
    ''' </summary>
    Public Sub GetProjects(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim dtReceive As DataTable
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sProjectID, sCustomerID, sClientID As String
        Dim objClient As clsBQClient
        Dim i As Integer

        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Projects"
                Application.DoEvents()
                If gf_GetSettings("MYOB", "PROJECT_GET_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            sOverWrite = gf_GetSettings("MYOB", "PROJECT_GET_OVERWRITE", cnGlobal, "2")

            sSQL = "SELECT * FROM Jobs"
            If CheckID = "" Then
                sFilter = gf_BuildGetFilterString("PROJECT", cnGlobal)
                If sFilter <> "" Then sSQL = sSQL & " WHERE (" & sFilter & ")"
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & ";", 0, 10, 500000, True)
            Else
                If Not IsNumeric(CheckID) Then Exit Sub
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & " WHERE JobID = ?;", 0, 10, 500000, True, CLng(CheckID))
            End If
            If dtReceive Is Nothing Then Exit Sub

            For i = 0 To dtReceive.Rows.Count - 1
                If CheckID = "" Then
                    If gf_ProgressCancelled(objProg, "Receiving Projects", i, dtReceive.Rows.Count) Then Exit Sub
                End If
                sMYOBLinkID = dtReceive.Rows(i).Item("JobID") & ""

                ' The customer's client, got from MYOB first when it is not linked yet.
                sClientID = ""
                sCustomerID = dtReceive.Rows(i).Item("CustomerID") & ""
                If sCustomerID <> "" And sCustomerID <> "0" Then
                    If Not gf_FindLinkinBQ(cnGlobal, "Client", sCustomerID, "MYOBLinkID", "NUMBER") Then
                        objProg.lblProgress.Text = "Processing Linked Customer/Client..."
                        objClient = New clsBQClient
                        objClient.GetClients(objProg, sCustomerID)
                        objClient = Nothing
                    End If
                    sClientID = gf_ExecuteQueryScalar("SELECT ClientID FROM Client WHERE MYOBLinkID = ?;", cnGlobal, CLng(sCustomerID))
                End If

                If gf_FindLinkinBQ(cnGlobal, "Project", sMYOBLinkID, "MYOBLinkID", "NUMBER") Then
                    If sOverWrite = "1" Then Continue For
                    sSQL = "UPDATE Project SET ProjectName=?,ClientID=?,ProjectMemo=?,LastUpdated=? WHERE MYOBLinkID=?;"
                    gf_ExecuteQuery(sSQL, cnGlobal, CheckIt(dtReceive.Rows(i).Item("JobName") & "", 50), sClientID, _
                        dtReceive.Rows(i).Item("Description") & "", gf_NowUTC(), CLng(sMYOBLinkID))
                Else
                    sProjectID = gf_ValidateID("Project", "ProjectID", 65, CheckIt(dtReceive.Rows(i).Item("JobNumber") & "", 65), cnGlobal)
                    sSQL = "INSERT INTO Project(ProjectID,ProjectName,ClientID,ProjectMemo,ProjectStatus,LastUpdated,MYOBLinkID) VALUES (?,?,?,?,?,?,?);"
                    gf_ExecuteQuery(sSQL, cnGlobal, sProjectID, CheckIt(dtReceive.Rows(i).Item("JobName") & "", 50), sClientID, _
                        dtReceive.Rows(i).Item("Description") & "", "Active", gf_NowUTC(), CLng(sMYOBLinkID))
                End If
            Next

            If CheckID = "" Then
                gf_TimeStampSync("MYOB_PROJECT_LASTGET", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring Projects:" & vbNewLine & ex.Message)
        End Try
    End Sub

End Class
End Namespace
