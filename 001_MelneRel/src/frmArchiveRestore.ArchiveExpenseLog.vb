' Copies expense rows that belong to the clients or projects selected in GridProjCli from the live
' database (cnGlobal) into the archive database (cnAR3), and reports progress on the message form
' passed in. All candidate rows are loaded into the shared dataset table ExpenceLogClient, and an
' empty copy of the archive ExpenseLog table is loaded as ExpenseLogArk. For each selected grid
' row, the candidates are filtered in memory and each match is copied column by column into
' ExpenseLogArk. Each copied row is written at once through a data adapter whose insert command
' uses positional OleDb parameters. The shared flag gb_CancelPressed is read between rows to stop
' early and is set when an exception occurs, and both dataset tables are cleared at the end in
' every case.
#Region " Imports "

Imports MelneRel.mdlGGlobal
Imports System.Data.OleDb
Imports System.Math
Imports System.Convert
Imports System.Runtime.InteropServices
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

#End Region

Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form


#Region " Declare Variables "

#Region " Archive Variables "

#End Region
#End Region

#Region "  "

    ''' <summary>
    ''' ls_ProjCliArchive chooses the mode: the exact text "Client" filters by a ClientID taken from
    ''' a join with Project, and any other value filters by ProjectID. msgFormObj must already
    ''' expose Text1, pbconv and txtProg, which this method updates; it is passed ByRef but never
    ''' reassigned here.
    ''' </summary>
    Private Sub ff_ArchiveExpenseLog(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)

        Dim llCount As Long
        Dim lsClientName As String
        Dim lsProjName As String

        Dim lsSelText As String

        ' The wait cursor stays until the Finally block resets it, even when an exception ends the
        ' copy.
        Cursor.Current = Cursors.WaitCursor

        Dim i As Integer
        Dim lsColumnName As String
        Dim lvChkBoxVal As Object

        Dim cmdInsExObj As New OleDbCommand
        ' OleDb binds ? placeholders by position, not by name, so the 41 parameters below must be
        ' added in exactly the order of the 41 columns listed here; adding a column means changing
        ' the column list, a placeholder and a parameter together.
        cmdInsExObj.CommandText = "INSERT INTO ExpenseLog(ELBillable, ELBilled, ELChgAmt, ELCost, ELDate, ELDescription, ELFlag1, ELFlag2, ELFlag3, ELID, ELMarkup, ELMemo, ELMemoFlag, ELPaid, ELPosted, ELTax1, ELTax2, ELTax3, ELTaxFlag, ELUnits, EmployeeID, ExpID, IsProduct, isSub, LastUpdated, ProjectID, QBLinkID, Reimbursable, TransactionID, TransNumOld,ApprovedBy,ApprovalStatus,WUD,SBALinkID,PTLinkID,MYOBLinkID,DatePaid,ShowMemoOnInvoice,ShowMemoOnJournal,VendorBillID,ExpType) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? , ? , ? ,? , ?, ?, ?, ?, ?, ?, ?, ?)"
        ' The last argument of each parameter is its source column, which tells the adapter during
        ' Update which column of the new DataRow supplies the value.
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELBillable", OleDbType.SmallInt, 2, "ELBillable"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELBilled", OleDbType.VarWChar, 1, "ELBilled"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELChgAmt", OleDbType.[Currency], 0, ParameterDirection.Input, False, CType(19, [Byte]), CType(0, [Byte]), "ELChgAmt", DataRowVersion.Current, Nothing))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELCost", OleDbType.[Currency], 0, ParameterDirection.Input, False, CType(19, [Byte]), CType(0, [Byte]), "ELCost", DataRowVersion.Current, Nothing))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELDate", OleDbType.DBDate, 0, "ELDate"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELDescription", OleDbType.VarWChar, 100, "ELDescription"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELFlag1", OleDbType.SmallInt, 2, "ELFlag1"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELFlag2", OleDbType.SmallInt, 2, "ELFlag2"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELFlag3", OleDbType.SmallInt, 2, "ELFlag3"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELID", OleDbType.Guid, 0, "ELID"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELMarkup", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(15, [Byte]), CType(0, [Byte]), "ELMarkup", DataRowVersion.Current, Nothing))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELMemo", OleDbType.VarWChar, 0, "ELMemo"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELMemoFlag", OleDbType.SmallInt, 2, "ELMemoFlag"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELPaid", OleDbType.SmallInt, 2, "ELPaid"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELPosted", OleDbType.SmallInt, 2, "ELPosted"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELTax1", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(15, [Byte]), CType(0, [Byte]), "ELTax1", DataRowVersion.Current, Nothing))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELTax2", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(15, [Byte]), CType(0, [Byte]), "ELTax2", DataRowVersion.Current, Nothing))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELTax3", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(15, [Byte]), CType(0, [Byte]), "ELTax3", DataRowVersion.Current, Nothing))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELTaxFlag", OleDbType.SmallInt, 2, "ELTaxFlag"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ELUnits", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(5, [Byte]), CType(0, [Byte]), "ELUnits", DataRowVersion.Current, Nothing))
        cmdInsExObj.Parameters.Add(New OleDbParameter("EmployeeID", OleDbType.VarWChar, 65, "EmployeeID"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ExpID", OleDbType.VarWChar, 31, "ExpID"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("IsProduct", OleDbType.SmallInt, 2, "IsProduct"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("isSub", OleDbType.SmallInt, 2, "isSub"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.[Date], 0, "LastUpdated"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ProjectID", OleDbType.VarWChar, 65, "ProjectID"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("QBLinkID", OleDbType.VarWChar, 36, "QBLinkID"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("Reimbursable", OleDbType.SmallInt, 2, "Reimbursable"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("TransactionID", OleDbType.Guid, 0, "TransactionID"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("TransNumOld", OleDbType.Guid, 0, "TransNumOld"))

        cmdInsExObj.Parameters.Add(New OleDbParameter("ApprovedBy", OleDbType.VarWChar, 65, "ApprovedBy"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ApprovalStatus", OleDbType.SmallInt, 2, "ApprovalStatus"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("WUD", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(15, [Byte]), CType(0, [Byte]), "WUD", DataRowVersion.Current, Nothing))
        cmdInsExObj.Parameters.Add(New OleDbParameter("SBALinkID", OleDbType.Guid, 0, "SBALinkID"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("PTLinkID", OleDbType.VarWChar, 20, "PTLinkID"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("MYOBLinkID", OleDbType.Integer, 0, "MYOBLinkID"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("DatePaid", OleDbType.DBDate, 0, "DatePaid"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ShowMemoOnInvoice", OleDbType.SmallInt, 2, "ShowMemoOnInvoice"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ShowMemoOnJournal", OleDbType.SmallInt, 2, "ShowMemoOnJournal"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("VendorBillID", OleDbType.Guid, 0, "VendorBillID"))
        cmdInsExObj.Parameters.Add(New OleDbParameter("ExpType", OleDbType.SmallInt, 2, "ExpType"))

        msgFormObj.Text1.Text = "Archiving Expense Records..."

        ' DoEvents lets the form repaint the new status text before the long load starts.
        Application.DoEvents()

        Try
            '*** Archive Expense records first

            Dim daExpenseLog As New OleDbDataAdapter("Select * from ExpenseLog where 1=2", cnAR3)

            ' The select above can never match a row, because 1=2 is never true, so Fill on this
            ' adapter only brings in the archive table's columns; its real job is to run the
            ' insert command on Update.
            daExpenseLog.InsertCommand = cmdInsExObj
            daExpenseLog.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ExpenseLog", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ELBillable", "ELBillable"), New System.Data.Common.DataColumnMapping("ELBilled", "ELBilled"), New System.Data.Common.DataColumnMapping("ELChgAmt", "ELChgAmt"), New System.Data.Common.DataColumnMapping("ELCost", "ELCost"), New System.Data.Common.DataColumnMapping("ELDate", "ELDate"), New System.Data.Common.DataColumnMapping("ELDescription", "ELDescription"), New System.Data.Common.DataColumnMapping("ELFlag1", "ELFlag1"), New System.Data.Common.DataColumnMapping("ELFlag2", "ELFlag2"), New System.Data.Common.DataColumnMapping("ELFlag3", "ELFlag3"), New System.Data.Common.DataColumnMapping("ELID", "ELID"), New System.Data.Common.DataColumnMapping("ELMarkup", "ELMarkup"), New System.Data.Common.DataColumnMapping("ELMemo", "ELMemo"), New System.Data.Common.DataColumnMapping("ELMemoFlag", "ELMemoFlag"), New System.Data.Common.DataColumnMapping("ELPaid", "ELPaid"), New System.Data.Common.DataColumnMapping("ELPosted", "ELPosted"), New System.Data.Common.DataColumnMapping("ELTax1", "ELTax1"), New System.Data.Common.DataColumnMapping("ELTax2", "ELTax2"), New System.Data.Common.DataColumnMapping("ELTax3", "ELTax3"), New System.Data.Common.DataColumnMapping("ELTaxFlag", "ELTaxFlag"), New System.Data.Common.DataColumnMapping("ELUnits", "ELUnits"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ExpID", "ExpID"), New System.Data.Common.DataColumnMapping("IsProduct", "IsProduct"), New System.Data.Common.DataColumnMapping("isSub", "isSub"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("Reimbursable", "Reimbursable"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld"), New System.Data.Common.DataColumnMapping("ApprovedBy", "ApprovedBy"), New System.Data.Common.DataColumnMapping("ApprovalStatus", "ApprovalStatus"), New System.Data.Common.DataColumnMapping("WUD", "WUD"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("DatePaid", "DatePaid"), New System.Data.Common.DataColumnMapping("ShowMemoOnInvoice", "ShowMemoOnInvoice"), New System.Data.Common.DataColumnMapping("ShowMemoOnJournal", "ShowMemoOnJournal"), New System.Data.Common.DataColumnMapping("VendorBillID", "VendorBillID"), New System.Data.Common.DataColumnMapping("ExpType", "ExpType")})})

            Dim lsSQL As String

            ' Client mode needs the join because ClientID is not an ExpenseLog column; the RIGHT
            ' JOIN keeps expense rows without a matching project, with a null ClientID that no
            ' client filter will match.
            If ls_ProjCliArchive = "Client" Then
                lsSQL = "SELECT ExpenseLog.*, Project.ClientID "
                lsSQL = lsSQL & "FROM Project RIGHT JOIN ExpenseLog ON Project.ProjectID = ExpenseLog.ProjectID;"
            Else
                ' Every expense row is loaded here. The check box of each selected row picks
                ' its own ELBilled filter in the loop below.
                lsSQL = "Select * From ExpenseLog"
            End If
            lvChkBoxVal = Nothing
            ' Candidate rows come from the live connection cnGlobal, whereas the archive adapter
            ' and the insert command use cnAR3.
            Dim daHandholdSource As OleDbDataAdapter = New OleDbDataAdapter(lsSQL, cnGlobal)
            daHandholdSource.Fill(dsArchiveRestore, "ExpenceLogClient")

            ' The insert command has to be attached to the archive connection before any Update
            ' call, because it is the connection the inserts are written on.
            cmdInsExObj.Connection = cnAR3
            ' ExpenseLogArk receives the archive schema with no rows, so NewRow later yields rows
            ' whose columns match the insert parameters.
            daExpenseLog.Fill(dsArchiveRestore, "ExpenseLogArk")

            ' With no candidate rows at all, the selection loop is skipped and nothing is
            ' archived.
            If dsArchiveRestore.Tables("ExpenceLogClient").Rows.Count > 0 Then

                For llCount = 0 To GridProjCli.Selected.Rows.Count - 1
                    ' The percentage counts the current row as finished: with 3 selected rows the
                    ' bar reads Int(1/3*100) = 33, then 66, then 100 on the last row.
                    msgFormObj.pbconv.Value = CInt(Int(((llCount + 1) / GridProjCli.Selected.Rows.Count) * 100))
                    ' The text uses the zero-based counter, so with 3 rows it shows 0/3, 1/3, 2/3
                    ' and never 3/3.
                    msgFormObj.txtProg.Text = CStr(llCount) & "/" & CStr(GridProjCli.Selected.Rows.Count)
                    Application.DoEvents()

                    Dim liProjIndex As Short = GridProjCli.Selected.Rows(llCount).Index

                    If ls_ProjCliArchive = "Client" Then
                        ' Cell 0 holds the key text that the filter compares with ClientID or
                        ' ProjectID.
                        lsClientName = GridProjCli.Selected.Rows(llCount).Cells(0).Text
                    Else
                        lsProjName = GridProjCli.Selected.Rows(llCount).Cells(0).Text
                    End If

                    If ls_ProjCliArchive = "Client" Then
                        ' Doubling single quotes keeps a key such as A'B from ending the string
                        ' literal in the DataTable.Select expression, where it becomes 'A''B';
                        ' rows that have a VendorBillID are left out in both modes.
                        lsSelText = "ClientID = '" & Replace(lsClientName, "'", "''") & "' AND VendorBillID IS NULL"
                    Else
                        lsSelText = "ProjectID = '" & Replace(lsProjName, "'", "''") & "' AND VendorBillID IS NULL"
                        ' Only Project mode reads the colCheck cell; its value is turned into text
                        ' and upper-cased before the comparison, so a Boolean True and the text
                        ' "true" both count as ticked.
                        lvChkBoxVal = GridProjCli.Selected.Rows(llCount).Cells("colCheck").Value()
                        If lvChkBoxVal IsNot Nothing AndAlso CType(lvChkBoxVal, String).ToUpper = "TRUE" Then
                            ' A ticked check box copies only rows with ELBilled 'P'. An unticked or
                            ' empty one copies every expense row, as the live file loses them all.
                            lsSelText = lsSelText & " AND ELBilled = 'P'"
                        End If
                        lvChkBoxVal = Nothing
                    End If


                    Dim dr() As DataRow
                    ' Select runs on the in-memory table, so the filter makes no further database
                    ' round trip; a key with no matching rows gives an empty array, and the inner
                    ' loop then does nothing.
                    dr = _
                        dsArchiveRestore.Tables("ExpenceLogClient").Select(lsSelText)

                    Dim liDRCount As Integer
                    ' The loop runs over every match for this selected row.
                    For liDRCount = 0 To dr.Length - 1
                        ' Cancel is checked before each copied row, so rows already written by
                        ' earlier Update calls stay in the archive.
                        If gb_CancelPressed = True Then
                            GoTo ExitArchive
                        End If

                        Application.DoEvents()
                        ' NewRow only creates a detached row with the archive columns; it joins
                        ' the table at Rows.Add.
                        Dim NewRowArk As DataRow = dsArchiveRestore.Tables("ExpenseLogArk").NewRow()
                        For i = 0 To dr(liDRCount).ItemArray.Length - 1
                            Application.DoEvents()
                            ' Columns are matched by name, not by position, because the
                            ' Client-mode source adds ClientID after the ExpenseLog columns;
                            ' DataColumnCollection lookups ignore case when only one column
                            ' matches, so the upper-cased name still finds its column.
                            lsColumnName = dr(liDRCount).Table.Columns.Item(i).ColumnName.ToUpper
                            Select Case lsColumnName
                                ' ClientID exists only in the joined Client-mode rows and has no
                                ' archive column, so it is skipped rather than assigned.
                                Case "CLIENTID"
                                    Continue For
                                Case "ELID"
                                    ' ELID is rebuilt as a Guid from its text form, so the archive
                                    ' row holds a Guid whatever type the source provider returned;
                                    ' text that is not a valid GUID throws here and ends the whole
                                    ' copy in the Catch.
                                    Dim lElIDTemp As Guid = New Guid(dr(liDRCount).Item(lsColumnName).ToString())
                                    NewRowArk.Item("ELID") = lElIDTemp
                                    lElIDTemp = Nothing
                                Case Else
                                    ' Every other value, including DBNull, is copied unchanged; a
                                    ' source column that the archive table lacks throws here.
                                    NewRowArk.Item(lsColumnName) = dr(liDRCount).Item(lsColumnName)
                            End Select
                        Next i
                        ' Update runs the insert for each row added since the last call and then
                        ' accepts the changes, so each call sends only the row just added, while
                        ' all copied rows stay in memory until Finally clears them.
                        dsArchiveRestore.Tables("ExpenseLogArk").Rows.Add(NewRowArk)
                        '** Comitting Changes
                        daExpenseLog.Update(dsArchiveRestore.Tables("ExpenseLogArk"))
                    Next liDRCount
                Next llCount
            End If
' This point is reached after cancel and after a normal finish. An exception goes straight to the
' handler; the Finally block clears the tables, disposes the command and resets the cursor either way.
ExitArchive:
            daHandholdSource.Dispose()
            daExpenseLog.Dispose()
        Catch ex As System.Exception
            ' The exception is reported through the shared handler and not rethrown, so the caller
            ' gets a normal return.
            gp_ExceptionHandler(ex, False, True)
            ' Setting the shared cancel flag makes an error look the same as a user cancel to any
            ' code that reads gb_CancelPressed after this method returns.
            gb_CancelPressed = True
        Finally
            ' The null checks matter because an exception before the Fill calls leaves these
            ' tables absent from the dataset; Clear removes only rows, so the schema stays in
            ' dsArchiveRestore for the next call.
            If dsArchiveRestore.Tables("ExpenceLogClient") IsNot Nothing Then
                dsArchiveRestore.Tables("ExpenceLogClient").Clear()
            End If
            If dsArchiveRestore.Tables("ExpenseLogArk") IsNot Nothing Then
                dsArchiveRestore.Tables("ExpenseLogArk").Clear()
            End If
            ' The command is disposed on every path, including after an exception.
            cmdInsExObj.Dispose()
            Cursor.Current = Cursors.Default
        End Try
        '*** End Expense Archive

    End Sub

#End Region

End Class
