Namespace BQClient
    ''' <summary>
    ''' Copies the clients of a Wind2 or Deltek FMS database into the Client table of the data file, one
    ''' INSERT per client. Projects and invoices find their client by its CCLIENTID.
    ''' </summary>
    Public Class clsBQClient
        ''''<param name="BQConn">OLEDBConnection for the data file</param>
        ''''<param name="W2Conn">OLEDBConnection for Deltek Wind database</param>
        ''''<param name="objProg">Referance to Progress Form</param>
        ''''<remarks>This method inserts the clients into table Client</remarks>
        Public Sub GetClients(ByRef BQConn As OleDb.OleDbConnection, ByRef W2Conn As OleDb.OleDbConnection, ByRef objProg As frmProgess)
            Dim rsTemp As DataTable
            Dim sSQL As String = ""
            Dim ClientID As String = ""
            Try
                objProg.lblProgress.Text = "Processing Clients"
                System.Windows.Forms.Application.DoEvents()
                Dim Start As Date = Now
                Dim nRow As Integer
                Dim nRows As Integer
                Dim Values(10) As String

                rsTemp = gf_GetDataTable(W2Conn, "SELECT * FROM bmclt;", 0, 5000, 800000, True)
                nRows = rsTemp.Rows.Count
                objProg.prgBar.Maximum = nRows
                For nRow = 0 To nRows - 1
                    Try
                        If objProg.CancelStatus > 0 Then
                            If MsgBox("Are you sure you want to cancel?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                                CancelPressed = True
                                Exit Sub
                            Else
                                objProg.CancelStatus = 0
                            End If
                        End If
                        objProg.lblProgress.Text = "Processing Clients " & gf_CalcTimeLeft(Start, nRow, nRows)
                        objProg.prgBar.Value = nRow
                        System.Windows.Forms.Application.DoEvents()

                        ClientID = (rsTemp.Rows(nRow).Item("CCLIENTID") & "").Trim
                        ' Name, address, phone, fax and email: the card and its first address in the
                        ' card file (Non-SQL), else the client's firm and its address.
                        Dim atemp As OleDb.OleDbCommand
                        If thisDBType = DBType.Wind2NonSQL Then
                            sSQL = "SELECT sycard.CCRDNAME, syaddr.CADDR1, syaddr.CADDR2, syaddr.CCITY, syaddr.CSTATE, syaddr.CZIP, syaddr.CCOUNTRY, syaddr.CPHONE, syaddr.CFAX, syaddr.CEMAIL "
                            sSQL &= "FROM sycard LEFT JOIN syaddr ON sycard.csyatp1_id = syaddr.syaddr_id WHERE sycard.sycard_id=?"
                            atemp = New OleDb.OleDbCommand(sSQL, cnCardFile)
                            atemp.Parameters.AddWithValue("?", rsTemp.Rows(nRow).Item("SYCARD_ID"))
                        Else
                            sSQL = "SELECT SyFirm.CName AS CCRDNAME, syfrmAd.CADDR1, syfrmAd.CADDR2, syfrmAd.CCITY, syfrmAd.CSTATE, syfrmAd.CZIP, syfrmAd.CCOUNTRY, SyFirm.cPhone AS CPHONE, SyFirm.cFax AS CFAX, SyFirm.cEmailAddr AS CEMAIL "
                            sSQL &= "FROM SyFirm LEFT JOIN syfrmAd ON SyFirm.SyFirm_ID = syfrmAd.SyFirm_ID WHERE SyFirm.SyFirm_ID=?"
                            atemp = New OleDb.OleDbCommand(sSQL, cnW2)
                            atemp.Parameters.AddWithValue("?", rsTemp.Rows(nRow).Item("SyFirm_ID"))
                        End If
                        Dim Fields() As String = {"CCRDNAME", "CADDR1", "CADDR2", "CCITY", "CSTATE", "CZIP", "CCOUNTRY", "CPHONE", "CFAX", "CEMAIL"}
                        Dim Sizes() As Short = {55, 55, 55, 45, 3, 10, 35, 25, 25, 150}
                        Array.Clear(Values, 0, Values.Length)
                        Dim count As OleDb.OleDbDataReader = atemp.ExecuteReader
                        ' The first card row wins; with none the client keeps an empty address.
                        If count.Read = True Then
                            For f As Integer = 0 To Fields.Length - 1
                                Values(f) = gf_TrimToFieldSize((count.Item(Fields(f)) & "").Trim, Sizes(f))
                            Next
                        End If
                        atemp.Dispose()
                        count.Close()
                        ' Zip, phone and fax are stored as digits, as for employees and vendors.
                        Values(5) = gf_CleanPhoneNumber(Values(5) & "")
                        Values(7) = gf_CleanPhoneNumber(Values(7) & "")
                        Values(8) = gf_CleanPhoneNumber(Values(8) & "")
                        Values(10) = "Active"

                        ClientID = gf_ValidateID("Client", "ClientID", 65, ClientID, BQConn)
                        sSQL = "INSERT INTO Client(ClientID,ClientCompany,ClientStreet,ClientStreet2,ClientCity,ClientState,ClientZip,"
                        sSQL &= "ClientCountry,ClientPhone,ClientFax,ClientEmail,Status,LastUpdated) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Dim cmdInsert As New OleDb.OleDbCommand(sSQL, BQConn)
                        cmdInsert.Parameters.AddWithValue("?", ClientID)
                        For f As Integer = 0 To Values.Length - 1
                            cmdInsert.Parameters.AddWithValue("?", IIf(Values(f) = "", DBNull.Value, Values(f)))
                        Next
                        cmdInsert.Parameters.AddWithValue("?", System.TimeZone.CurrentTimeZone.ToUniversalTime(Now))
                        cmdInsert.ExecuteNonQuery()
                        cmdInsert.Dispose()
                    Catch ex As Exception
                        ' A failure on one client is logged and the loop moves on to the next one.
                        WriteToLogFile("Error While sending Client " & ClientID & " To BillQuick " & vbCrLf & ex.Message & vbCrLf & "SQL Statement " & sSQL)
                    End Try
                    sSQL = ""
                Next
            Catch ex As Exception
                WriteToLogFile("Error While sending Client ...." & ex.Message & vbCrLf & ex.Source)
            End Try
        End Sub
    End Class
End Namespace
