Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Namespace BQClient
''' <summary>
''' Moves clients between the data file's Client table (cnGlobal) and MYOB's customer cards
''' (myODBCConn). Client.MYOBLinkID holds the card's CustomerID (the same number as its
''' CardRecordID). CheckID, when given, is a ClientID for the send and a CustomerID for the get, and
''' turns off progress, cancel, the do-not setting, the filter and the timestamp.
''' </summary>
Public Class clsBQClient
    Inherits BQMYOBMain

    ''' <summary>
    ''' Sends clients to Import_Customer_Cards. A client whose card still exists is sent again only
    ''' to update the card (never, with overwrite "1"); a new card's CustomerID is written back.
    ''' </summary>
    Public Sub SendClients(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim dtSend As DataTable
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sClientID As String
        Dim sCoLastName, sFirstName, sCardID As String
        Dim i As Integer

        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Clients"
                Application.DoEvents()
                If gf_GetSettings("MYOB", "CLIENT_SEND_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            sOverWrite = gf_GetSettings("MYOB", "CLIENT_SEND_OVERWRITE", cnGlobal, "3")

            sSQL = "SELECT * FROM Client"
            If CheckID = "" Then
                sFilter = gf_BuildSendFilterString("CLIENT", cnGlobal, bqDataProvider)
                If sFilter <> "" Then sSQL = sSQL & " WHERE (" & sFilter & ")"
                dtSend = gf_GetDataTable(cnGlobal, sSQL & ";", 0, 10, 500000, True)
            Else
                dtSend = gf_GetDataTable(cnGlobal, sSQL & " WHERE ClientID = ?;", 0, 10, 500000, True, CheckID)
            End If
            If dtSend Is Nothing Then Exit Sub

            For i = 0 To dtSend.Rows.Count - 1
                If CheckID = "" Then
                    If gf_ProgressCancelled(objProg, "Sending Clients", i, dtSend.Rows.Count) Then Exit Sub
                End If
                sClientID = dtSend.Rows(i).Item("ClientID") & ""
                sMYOBLinkID = dtSend.Rows(i).Item("MYOBLinkID") & ""
                ' A link whose card is gone counts as no link.
                If sMYOBLinkID <> "" AndAlso Not gf_FindLinkinMYOB(myODBCConn, "Customers", sMYOBLinkID, "CustomerID", "NUMBER") Then sMYOBLinkID = ""
                If sMYOBLinkID <> "" And sOverWrite = "1" Then Continue For
                sCardID = gf_MYOBNumber(myODBCConn, "Cards", "CardRecordID", sMYOBLinkID, "CardIdentification", 15, sClientID)
                If sCardID = "" Then Continue For

                ' A company card is named by the company; a person's card by surname and first name.
                If (dtSend.Rows(i).Item("ClientCompany") & "").Trim <> "" Then
                    sCoLastName = dtSend.Rows(i).Item("ClientCompany") & ""
                    sFirstName = ""
                Else
                    sCoLastName = dtSend.Rows(i).Item("ClientLName") & ""
                    sFirstName = dtSend.Rows(i).Item("ClientFName") & ""
                End If
                If sCoLastName.Trim = "" Then sCoLastName = sClientID

                sSQL = "INSERT INTO Import_Customer_Cards(CoLastName,FirstName,CardID,Phone1,Email,Notes) VALUES (?,?,?,?,?,?);"
                If gf_ExecuteQueryODBC(sSQL, myODBCConn, CheckIt(sCoLastName, 50), CheckIt(sFirstName, 20), sCardID, _
                        CheckIt(dtSend.Rows(i).Item("ClientPhone") & "", 21), CheckIt(dtSend.Rows(i).Item("ClientEmail") & "", 255), _
                        dtSend.Rows(i).Item("ClientMemo") & "") Then
                    If sMYOBLinkID = "" Then
                        ' The new card is taken to be the one with the highest CustomerID.
                        sMYOBLinkID = gf_ExecuteQueryScalarODBC("SELECT MAX(CustomerID) FROM Customers;", myODBCConn)
                        If sMYOBLinkID <> "" Then
                            gf_ExecuteQuery("UPDATE Client SET MYOBLinkID = ? WHERE ClientID = ?;", cnGlobal, CLng(sMYOBLinkID), sClientID)
                        End If
                    End If
                End If
            Next

            If CheckID = "" Then
                gf_TimeStampSync("MYOB_CLIENT_LASTSEND", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring Clients:" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Brings MYOB customers into Client. A new customer becomes a client whose ClientID is its Card
    ''' ID (its name when it has none), made unique; a linked one is updated unless overwrite is "1".
    ''' </summary>
    Public Sub GetClients(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim dtReceive As DataTable
        Dim sSQL, sFilter, sOverWrite, sMYOBLinkID, sClientID As String
        Dim sLName, sFName, sCompany As String
        Dim i As Integer

        Try
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Clients"
                Application.DoEvents()
                If gf_GetSettings("MYOB", "CLIENT_GET_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            sOverWrite = gf_GetSettings("MYOB", "CLIENT_GET_OVERWRITE", cnGlobal, "2")

            sSQL = "SELECT * FROM Customers"
            If CheckID = "" Then
                sFilter = gf_BuildGetFilterString("CLIENT", cnGlobal)
                If sFilter <> "" Then sSQL = sSQL & " WHERE (" & sFilter & ")"
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & ";", 0, 10, 500000, True)
            Else
                If Not IsNumeric(CheckID) Then Exit Sub
                dtReceive = gf_GetDataTableMYOB(myODBCConn, sSQL & " WHERE CustomerID = ?;", 0, 10, 500000, True, CLng(CheckID))
            End If
            If dtReceive Is Nothing Then Exit Sub

            For i = 0 To dtReceive.Rows.Count - 1
                If CheckID = "" Then
                    If gf_ProgressCancelled(objProg, "Receiving Clients", i, dtReceive.Rows.Count) Then Exit Sub
                End If
                sMYOBLinkID = dtReceive.Rows(i).Item("CustomerID") & ""
                If dtReceive.Rows(i).Item("IsIndividual") & "" = "Y" Then
                    sLName = dtReceive.Rows(i).Item("LastName") & ""
                    sFName = dtReceive.Rows(i).Item("FirstName") & ""
                    sCompany = ""
                Else
                    sLName = ""
                    sFName = ""
                    sCompany = dtReceive.Rows(i).Item("Name") & ""
                End If

                If gf_FindLinkinBQ(cnGlobal, "Client", sMYOBLinkID, "MYOBLinkID", "NUMBER") Then
                    If sOverWrite = "1" Then Continue For
                    sSQL = "UPDATE Client SET ClientLName=?,ClientFName=?,ClientCompany=?,ClientPhone=?,ClientEmail=?,ClientMemo=?,LastUpdated=? WHERE MYOBLinkID=?;"
                    gf_ExecuteQuery(sSQL, cnGlobal, CheckIt(sLName, 45), CheckIt(sFName, 45), CheckIt(sCompany, 55), _
                        CheckIt(dtReceive.Rows(i).Item("Phone1") & "", 25), CheckIt(dtReceive.Rows(i).Item("Email") & "", 150), _
                        dtReceive.Rows(i).Item("Notes") & "", gf_NowUTC(), CLng(sMYOBLinkID))
                Else
                    sClientID = (dtReceive.Rows(i).Item("CardIdentification") & "").Trim
                    If sClientID = "" Or sClientID = "*None" Then sClientID = (dtReceive.Rows(i).Item("Name") & "").Trim
                    sClientID = gf_ValidateID("Client", "ClientID", 65, CheckIt(sClientID, 65), cnGlobal)
                    sSQL = "INSERT INTO Client(ClientID,ClientLName,ClientFName,ClientCompany,ClientPhone,ClientEmail,ClientMemo,Status,LastUpdated,MYOBLinkID) VALUES (?,?,?,?,?,?,?,?,?,?);"
                    gf_ExecuteQuery(sSQL, cnGlobal, sClientID, CheckIt(sLName, 45), CheckIt(sFName, 45), CheckIt(sCompany, 55), _
                        CheckIt(dtReceive.Rows(i).Item("Phone1") & "", 25), CheckIt(dtReceive.Rows(i).Item("Email") & "", 150), _
                        dtReceive.Rows(i).Item("Notes") & "", "Active", gf_NowUTC(), CLng(sMYOBLinkID))
                End If
            Next

            If CheckID = "" Then
                gf_TimeStampSync("MYOB_CLIENT_LASTGET", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring Clients:" & vbNewLine & ex.Message)
        End Try
    End Sub

End Class
End Namespace
