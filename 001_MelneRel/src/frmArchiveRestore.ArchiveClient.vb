' Copies the clients selected in GridProjCli from the Client table on cnGlobal into the Client
' table on cnAR3, as an archive step driven from the message form. The whole source table is
' loaded into dsArchiveRestore as "Client1". Each selected grid row's first cell is used as a
' ClientID to pick matching rows, and every column is copied into a new row of the empty
' "ClientArk" table. Each row is then pushed through the adapter's parameterised insert. When an
' insert fails, Chck_overwrite decides: when set, the archived copy is deleted and the insert
' retried, otherwise the client is skipped. Progress goes to msgFormObj, and the shared
' gb_CancelPressed flag both stops copying and is set on any unhandled error.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports System.Data.OleDb
Imports System.Security.Permissions
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Shared
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.Misc

#Region "frmArchiveRestore"
Partial Public Class frmArchiveRestore
   Inherits System.Windows.Forms.Form
#Region "Archive Client Records"
#Region "Constants"
#End Region
#Region "Client Archive"
    ''' <summary>
    ''' msgFormObj must expose Text1, pbconv and txtProg, which are updated as the run proceeds;
    ''' only its controls are written, never the reference itself.
    ''' </summary>
    Private Sub ff_ArchiveClient(ByRef msgFormObj As msgForm)
        Dim drNew As System.Data.DataRow
        Dim coNum As Integer
        Dim i As Long
        Dim lIdx As Short
        Dim str_Deli As String
        Dim str_Inv As String
        Dim str_col_Name As String

        ' The wait cursor set here is put back in the outer Finally, so it is restored on both
        ' success and error.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchiveRestore))
        Dim InsertCmd, dCmnd As OleDbCommand
        Dim daArchive As System.Data.OleDb.OleDbDataAdapter
        InsertCmd = New OleDbCommand()
        dCmnd = New OleDbCommand()

        ' OLE DB binds "?" placeholders by position, not by name, so the Parameters.Add calls
        ' below must stay in exactly the same order as this column list; adding a column means
        ' adding both a name here and a parameter at the matching place.
        InsertCmd.CommandText = "INSERT INTO Client(ClientCity, ClientCompany, ClientCountry, ClientEmail, ClientFax, ClientFedID, ClientFName, ClientID, ClientLName, ClientMainExt, ClientMainFax, ClientMainPhone, ClientMainSalt, ClientMemo, ClientMI, ClientOther1, ClientOther2, ClientOther3, ClientOther4, ClientOther5, ClientPhone, ClientSince, ClientState, ClientStreet, ClientStreet2, ClientURL, ClientZip, Email_Invoice, Joint_Invoice, LastUpdated, MainExpenseTax, MainServiceTax, QBLinkID, Status,EmployeeID,UseAddr,SBALinkID,PTLinkID,MYOBLinkID,TermID,CurrencyID,MobileNumber,NoTax,MessageOnInvoice) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?, ?)"
        ' Each parameter's last argument is its SourceColumn, which is how Update reads the value
        ' from the DataRow being inserted; the sizes cap string lengths sent to the database.
        InsertCmd.Parameters.Add(New OleDbParameter("ClientCity", OleDbType.VarWChar, 45, "ClientCity"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientCompany", OleDbType.VarWChar, 55, "ClientCompany"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientCountry", OleDbType.VarWChar, 35, "ClientCountry"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientEmail", OleDbType.VarWChar, 150, "ClientEmail"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientFax", OleDbType.VarWChar, 25, "ClientFax"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientFedID", OleDbType.VarWChar, 9, "ClientFedID"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientFName", OleDbType.VarWChar, 45, "ClientFName"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientID", OleDbType.VarWChar, 65, "ClientID"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientLName", OleDbType.VarWChar, 45, "ClientLName"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientMainExt", OleDbType.VarWChar, 5, "ClientMainExt"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientMainFax", OleDbType.VarWChar, 25, "ClientMainFax"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientMainPhone", OleDbType.VarWChar, 25, "ClientMainPhone"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientMainSalt", OleDbType.VarWChar, 4, "ClientMainSalt"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientMemo", OleDbType.VarWChar, 0, "ClientMemo"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientMI", OleDbType.VarWChar, 1, "ClientMI"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientOther1", OleDbType.VarWChar, 50, "ClientOther1"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientOther2", OleDbType.VarWChar, 50, "ClientOther2"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientOther3", OleDbType.VarWChar, 50, "ClientOther3"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientOther4", OleDbType.VarWChar, 50, "ClientOther4"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientOther5", OleDbType.VarWChar, 50, "ClientOther5"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientPhone", OleDbType.VarWChar, 25, "ClientPhone"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientSince", OleDbType.DBDate, 0, "ClientSince"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientState", OleDbType.VarWChar, 3, "ClientState"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientStreet", OleDbType.VarWChar, 55, "ClientStreet"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientStreet2", OleDbType.VarWChar, 55, "ClientStreet2"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientURL", OleDbType.VarWChar, 75, "ClientURL"))
        InsertCmd.Parameters.Add(New OleDbParameter("ClientZip", OleDbType.VarWChar, 10, "ClientZip"))
        InsertCmd.Parameters.Add(New OleDbParameter("Email_Invoice", OleDbType.SmallInt, 2, "Email_Invoice"))
        InsertCmd.Parameters.Add(New OleDbParameter("Joint_Invoice", OleDbType.SmallInt, 2, "Joint_Invoice"))
        InsertCmd.Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.Date, 0, "LastUpdated"))
        ' This overload sets precision 15 and scale 0 explicitly and reads the row's Current
        ' version, which for a newly added row is the value copied in below.
        InsertCmd.Parameters.Add(New OleDbParameter("MainExpenseTax", OleDbType.Double, 0, ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "MainExpenseTax", DataRowVersion.Current, Nothing))
        InsertCmd.Parameters.Add(New OleDbParameter("MainServiceTax", OleDbType.Double, 0, ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "MainServiceTax", DataRowVersion.Current, Nothing))
        InsertCmd.Parameters.Add(New OleDbParameter("QBLinkID", OleDbType.VarWChar, 36, "QBLinkID"))
        InsertCmd.Parameters.Add(New OleDbParameter("Status", OleDbType.VarWChar, 15, "Status"))
        InsertCmd.Parameters.Add(New OleDbParameter("EmployeeID", OleDbType.VarWChar, 65, "EmployeeID"))
        InsertCmd.Parameters.Add(New OleDbParameter("UseAddr", OleDbType.SmallInt, 0, "UseAddr"))
        InsertCmd.Parameters.Add(New OleDbParameter("SBALinkID", OleDbType.Guid, 0, "SBALinkID"))
        InsertCmd.Parameters.Add(New OleDbParameter("PTLinkID", OleDbType.Guid, 0, "PTLinkID"))
        InsertCmd.Parameters.Add(New OleDbParameter("MYOBLinkID", OleDbType.Integer, 0, "MYOBLinkID"))
        InsertCmd.Parameters.Add(New OleDbParameter("TermID", OleDbType.Guid, 0, "TermID"))
        InsertCmd.Parameters.Add(New OleDbParameter("CurrencyID", OleDbType.Guid, 0, "CurrencyID"))
        InsertCmd.Parameters.Add(New OleDbParameter("MobileNumber", OleDbType.VarWChar, 25, "MobileNumber"))
        InsertCmd.Parameters.Add(New OleDbParameter("NoTax", OleDbType.SmallInt, 0, "NoTax"))
        InsertCmd.Parameters.Add(New OleDbParameter("MessageOnInvoice", OleDbType.VarWChar, 255, "MessageOnInvoice"))

        ' The condition 1=2 matches no rows, so filling from this query only gives "ClientArk" the
        ' archive table's columns with no data, ready for new rows.
        daArchive = New System.Data.OleDb.OleDbDataAdapter("Select * from Client where 1=2", cnAR3)

        Try
            Dim sqlstring2 As String
            ' With the InsertCommand set, Update sends every row in the Added state through
            ' InsertCmd and marks it Unchanged on success.
            daArchive.InsertCommand = InsertCmd
            With daArchive
                .TableMappings.AddRange(New System.Data.Common.DataTableMapping() _
        {New System.Data.Common.DataTableMapping("Table", "Client", New System.Data.Common.DataColumnMapping() _
        {New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), _
        New System.Data.Common.DataColumnMapping("ClientFedID", "ClientFedID"), New System.Data.Common.DataColumnMapping("ClientCompany", "ClientCompany"), _
        New System.Data.Common.DataColumnMapping("ClientStreet", "ClientStreet"), New System.Data.Common.DataColumnMapping("ClientStreet2", "ClientStreet2"), _
        New System.Data.Common.DataColumnMapping("ClientCity", "ClientCity"), New System.Data.Common.DataColumnMapping("ClientState", "ClientState"), _
        New System.Data.Common.DataColumnMapping("ClientZip", "ClientZip"), New System.Data.Common.DataColumnMapping("ClientMemo", "ClientMemo"), _
        New System.Data.Common.DataColumnMapping("ClientLName", "ClientLName"), New System.Data.Common.DataColumnMapping("ClientFName", "ClientFName"), _
        New System.Data.Common.DataColumnMapping("ClientMI", "ClientMI"), New System.Data.Common.DataColumnMapping("ClientSince", "ClientSince"), _
        New System.Data.Common.DataColumnMapping("ClientMainPhone", "ClientMainPhone"), New System.Data.Common.DataColumnMapping("ClientMainExt", "ClientMainExt"), _
        New System.Data.Common.DataColumnMapping("ClientMainFax", "ClientMainFax"), New System.Data.Common.DataColumnMapping("ClientMainSalt", "ClientMainSalt"), _
        New System.Data.Common.DataColumnMapping("MainServiceTax", "MainServiceTax"), New System.Data.Common.DataColumnMapping("MainExpenseTax", "MainExpenseTax"), _
        New System.Data.Common.DataColumnMapping("Joint_Invoice", "Joint_Invoice"), New System.Data.Common.DataColumnMapping("Email_Invoice", "Email_Invoice"), _
        New System.Data.Common.DataColumnMapping("ClientOther3", "ClientOther3"), New System.Data.Common.DataColumnMapping("ClientOther4", "ClientOther4"), _
        New System.Data.Common.DataColumnMapping("ClientOther5", "ClientOther5"), New System.Data.Common.DataColumnMapping("ClientPhone", "ClientPhone"), _
        New System.Data.Common.DataColumnMapping("ClientFax", "ClientFax"), New System.Data.Common.DataColumnMapping("ClientEmail", "ClientEmail"), _
        New System.Data.Common.DataColumnMapping("ClientURL", "ClientURL"), New System.Data.Common.DataColumnMapping("ClientOther1", "ClientOther1"), _
        New System.Data.Common.DataColumnMapping("ClientOther2", "ClientOther2"), New System.Data.Common.DataColumnMapping("Status", "Status"), _
        New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("ClientCountry", "ClientCountry"), _
        New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("UseAddr", "UseAddr"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("TermID", "TermID"), New System.Data.Common.DataColumnMapping("CurrencyID", "CurrencyID"), New System.Data.Common.DataColumnMapping("MobileNumber", "MobileNumber"), New System.Data.Common.DataColumnMapping("NoTax", "NoTax"), New System.Data.Common.DataColumnMapping("MessageOnInvoice", "MessageOnInvoice")})})

            End With
            msgFormObj.Text1.Text = "Archiving Client Records..."
            ' DoEvents here and inside the loops lets the message form repaint and lets a cancel
            ' click set gb_CancelPressed while the copy runs.
            System.Windows.Forms.Application.DoEvents()
            sqlstring2 = "Select * From Client"
            Dim daClosedInv As New System.Data.OleDb.OleDbDataAdapter(sqlstring2, cnGlobal)
            Dim ClosedInvas As Long
            Dim ClosedInvRow As Short
            Dim delCmnd As OleDbCommand
            Dim delCount As Integer
            ' The entire source Client table is read once and then filtered in memory per selected
            ' client. Fill appends to an existing table without a key, which is why both tables
            ' are cleared in the outer Finally before the next call.
            daClosedInv.Fill(dsArchiveRestore, "Client1")
            ' The adapter opens and closes cnAR3 itself for Fill and Update when it is closed.
            InsertCmd.Connection = cnAR3
            daArchive.Fill(dsArchiveRestore, "ClientArk")
            ' With an empty source table nothing is copied, and the progress controls are left
            ' untouched.
            If dsArchiveRestore.Tables("Client1").Rows.Count > 0 Then
               For i = 0 To GridProjCli.Selected.Rows.Count - 1
                  ' Percentage of selected rows done, counting the current one. With 3 rows
                  ' selected, i = 0 gives Int(1/3*100) = 33 and i = 2 gives 100.
                  msgFormObj.pbconv.Value = CInt(Int((i + 1) / GridProjCli.Selected.Rows.Count * 100))
                  ' The counter shows the zero-based index, so with 3 selected rows the first pass
                  ' reads "0/3".
                  msgFormObj.txtProg.Text = CStr(i) & "/" & CStr(GridProjCli.Selected.Rows.Count)
                  System.Windows.Forms.Application.DoEvents()
                  lIdx = GridProjCli.Selected.Rows(CInt(i)).Index
                  str_Inv = GridProjCli.Selected.Rows(CInt(i)).Cells(0).Text
                  ' Single quotes are doubled for the DataTable filter expression, so a ClientID
                  ' of O'Neil becomes 'O''Neil'. A duplicate ClientID in the source returns
                  ' several rows, and each is inserted in turn.
                  Dim ClosedInvRows() As System.Data.DataRow = dsArchiveRestore.Tables("Client1").Select("ClientID = '" & Replace(str_Inv, "'", "''") & "'")
                  For ClosedInvRow = 0 To ClosedInvRows.Length - 1    ' Drow count
                     ' Exit For only leaves this inner loop. After a cancel, the outer loop still
                     ' runs and updates progress, but each later client copies nothing.
                     If gb_CancelPressed Then Exit For
                     System.Windows.Forms.Application.DoEvents()
                     drNew = dsArchiveRestore.Tables("ClientArk").NewRow()
                     For coNum = 0 To ClosedInvRows(ClosedInvRow).ItemArray.Length() - 1    ' col count
                        System.Windows.Forms.Application.DoEvents()
                        ' DataRow lookup by column name ignores case, so the upper-cased name
                        ' still finds the matching column in both tables. A source column missing
                        ' from "ClientArk" throws outside the inner Try and ends the whole run
                        ' through the outer Catch.
                        str_col_Name = ClosedInvRows(ClosedInvRow).Table.Columns(coNum).ColumnName.ToUpper
                        drNew.Item(str_col_Name) = ClosedInvRows(ClosedInvRow).Item(str_col_Name)
                     Next
                     Try
                        ' Rows from earlier iterations are already Unchanged after their own
                        ' Update, so each call sends only the row just added.
                        dsArchiveRestore.Tables("ClientArk").Rows.Add(drNew)
                        daArchive.Update(dsArchiveRestore.Tables("ClientArk"))

                     Catch ex As Exception
                        ' Any insert failure lands here, not just a duplicate key. Removing the
                        ' still-Added row stops later Update calls from re-sending it, so the
                        ' client is silently skipped and the existing archive record is kept.
                        If Chck_overwrite.Checked = False Then
                           If drNew.RowState <> DataRowState.Detached Then dsArchiveRestore.Tables("ClientArk").Rows.Remove(drNew)
                        End If
                        ' In overwrite mode the failed row is left in the Added state on purpose.
                        ' After the archived client is deleted, the Update below re-sends it, and
                        ' a second failure escapes to the outer Catch.
                        If Chck_overwrite.Checked = True Then

                           System.Windows.Forms.Application.DoEvents()
                           sqlstring2 = "DELETE FROM Client "
                           sqlstring2 = sqlstring2 & " WHERE ClientID = ?;"
                           delCmnd = New OleDbCommand(sqlstring2, cnAR3)
                           ' ExecuteNonQuery needs an open connection, unlike the adapter calls.
                           ' The Finally closes it again so the following Update finds cnAR3 in
                           ' the state it expects; this assumes the connection is closed on entry.
                           cnAR3.Open()
                           Try
                              ' The value bound is the grid cell text, the same ClientID used to
                              ' select the source rows.
                              delCmnd.Parameters.AddWithValue("ClientID", str_Inv)

                              delCount = delCmnd.ExecuteNonQuery()
                           Finally
                              delCmnd.Dispose()
                              cnAR3.Close()
                           End Try
                           daArchive.Update(dsArchiveRestore.Tables("ClientArk"))
                        End If
                     End Try

                  Next
               Next i
            End If

            ' These disposals run only when no exception reached the outer Catch.
            daClosedInv.Dispose()
            daArchive.Dispose()

            InsertCmd.Dispose()
            Catch Exc As Exception
          ' After reporting through the shared handler, the run sets gb_CancelPressed, the same
          ' flag the row loop checks.
          mdlGProc.gp_ExceptionHandler(Exc, False, True)
          gb_CancelPressed = True
        Finally
            ' Clearing both tables, on success or failure, keeps the next Fill from appending
            ' duplicate source rows. Without it, Select would return each client more than once.
            If Not dsArchiveRestore.Tables("Client1") Is Nothing Then
                dsArchiveRestore.Tables("Client1").Clear()
            End If
            If Not dsArchiveRestore.Tables("ClientArk") Is Nothing Then
                dsArchiveRestore.Tables("ClientArk").Clear()
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
   End Sub
#End Region
#End Region
End Class
#End Region
