' Copies the Payment and ClientGroupDetail rows of every client selected in GridProjCli from the
' cnGlobal database into the cnAR3 database. Each method loads the whole source table into the
' shared dsArchiveRestore dataset and loads an empty "Ark" table holding the archive schema. For
' each selected grid row it filters the source rows by ClientID, copies them column by column into
' new Ark rows, and inserts each row through the adapter's parameterized InsertCommand. Both
' methods report progress on msgFormObj and check the shared gb_CancelPressed flag between rows;
' on any exception they also set that flag.
Imports System.Data.OleDb

Partial Public Class frmArchiveRestore
	Inherits System.Windows.Forms.Form

#Region "Archive Payment"
	''' <summary>
	''' Archives payments for the selected clients. msgFormObj must expose Text1, pbconv and
	''' txtProg, which carry the status text, the percentage bar and the counter.
	''' </summary>
	Private Sub ff_ArchivePayment(ByRef msgFormObj As msgForm)
		Cursor.Current = Cursors.WaitCursor

		Dim lngRecordCtr As Long
		Dim strClientKey As String, strSQL As String
		Dim drClientRows() As DataRow
		Dim i As Short, intColCtr As Integer
		Dim ColName As String
		' OLE DB binds "?" placeholders by position, so the order of the Parameters.Add calls must
		' match the column list in the INSERT text. At Update time each parameter takes its value
		' from the row column named in its last argument.
		Dim sysCmd As New OleDbCommand()
		'#1st sqlcommand for inserting into Payment table
		sysCmd.CommandText = "INSERT INTO Payment(ClientID, LastUpdated, " &
							 "PayAmt, PayDate, PayEnteredBy, PayID, PayLastModifiedOn, " &
							 "PayMemo, PayMethod, PayModifiedBy, PayOldID, " &
							 "PayRef, PayRetainer, QBLinkID,SBALinkID,PTLinkID,MYOBLinkID,PayNotes) " &
							 "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?)"
		sysCmd.Parameters.Add(New OleDbParameter("ClientID", OleDbType.VarWChar, 65, "ClientID"))
		sysCmd.Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.[Date], 0, "LastUpdated"))
		' PayAmt is bound as Currency with precision 19 and scale 0, read from the Current version
		' of the row.
		sysCmd.Parameters.Add(New OleDbParameter("PayAmt", OleDbType.[Currency], 0, _
			ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "PayAmt", _
			DataRowVersion.Current, Nothing))
		sysCmd.Parameters.Add(New OleDbParameter("PayDate", OleDbType.DBDate, 0, "PayDate"))
		sysCmd.Parameters.Add(New OleDbParameter("PayEnteredBy", OleDbType.VarWChar, 65, "PayEnteredBy"))
		sysCmd.Parameters.Add(New OleDbParameter("PayID", OleDbType.Guid, 0, "PayID"))
		sysCmd.Parameters.Add(New OleDbParameter("PayLastModifiedOn", OleDbType.[Date], 0, "PayLastModifiedOn"))
		sysCmd.Parameters.Add(New OleDbParameter("PayMemo", OleDbType.VarWChar, 60, "PayMemo"))
		sysCmd.Parameters.Add(New OleDbParameter("PayMethod", OleDbType.VarWChar, 1, "PayMethod"))
		sysCmd.Parameters.Add(New OleDbParameter("PayModifiedBy", OleDbType.VarWChar, 65, "PayModifiedBy"))
		sysCmd.Parameters.Add(New OleDbParameter("PayOldID", OleDbType.Guid, 0, "PayOldID"))
		sysCmd.Parameters.Add(New OleDbParameter("PayRef", OleDbType.VarWChar, 60, "PayRef"))
		sysCmd.Parameters.Add(New OleDbParameter("PayRetainer", OleDbType.SmallInt, 2, "PayRetainer"))
		sysCmd.Parameters.Add(New OleDbParameter("QBLinkID", OleDbType.VarWChar, 36, "QBLinkID"))
		sysCmd.Parameters.Add(New OleDbParameter("SBALinkID", OleDbType.Guid, 0, "SBALinkID"))
		sysCmd.Parameters.Add(New OleDbParameter("PTLinkID", OleDbType.Integer, 0, "PTLinkID"))
		sysCmd.Parameters.Add(New OleDbParameter("MYOBLinkID", OleDbType.Integer, 0, "MYOBLinkID"))
		sysCmd.Parameters.Add(New OleDbParameter("PayNotes", OleDbType.VarWChar, 0, "PayNotes"))

		Try
			'Declare Data Adapters for Payment table
			Dim daArchivePayment As New OleDbDataAdapter("Select * from Payment where 1=2", cnAR3)
			daArchivePayment.InsertCommand = sysCmd

			daArchivePayment.TableMappings.AddRange( _
				New System.Data.Common.DataTableMapping() _
						 {New System.Data.Common.DataTableMapping( _
						 "Table", "Payment", New System.Data.Common.DataColumnMapping() _
						 {New System.Data.Common.DataColumnMapping("PayID", "PayID"), _
						 New System.Data.Common.DataColumnMapping("PayDate", "PayDate"), _
						 New System.Data.Common.DataColumnMapping("PayAmt", "PayAmt"), _
						 New System.Data.Common.DataColumnMapping("PayMethod", "PayMethod"), _
						 New System.Data.Common.DataColumnMapping("PayRef", "PayRef"), _
						 New System.Data.Common.DataColumnMapping("PayMemo", "PayMemo"), _
						 New System.Data.Common.DataColumnMapping("PayRetainer", "PayRetainer"), _
						 New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), _
						 New System.Data.Common.DataColumnMapping("PayEnteredBy", "PayEnteredBy"), _
						 New System.Data.Common.DataColumnMapping("PayModifiedBy", "PayModifiedBy"), _
						 New System.Data.Common.DataColumnMapping("PayLastModifiedOn", "PayLastModifiedOn"), _
						 New System.Data.Common.DataColumnMapping("PayOldID", "PayOldID"), _
						 New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), _
						 New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), _
						 New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), _
						 New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), _
						 New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), _
						 New System.Data.Common.DataColumnMapping("PayNotes", "PayNotes")})})

			msgFormObj.Text1.Text = "Archiving Payment Records..."
			' Lets the form repaint the new label and process a Cancel click before the long load
			' starts.
			Application.DoEvents()

			strSQL = "Select * FROM Payment"
			Dim daSource As New OleDbDataAdapter(strSQL, cnGlobal)
			' Loads every payment, not only those of the selected clients; the per-client
			' filtering happens in memory below.
			daSource.Fill(dsArchiveRestore, "Payment")
			' The insert command needs the archive connection before daArchivePayment.Update runs.
			sysCmd.Connection = cnAR3

			daArchivePayment.Fill(dsArchiveRestore, "PaymentArk")

			' When the source table is empty the whole client loop is skipped, and control goes
			' straight to cleanup.
			If dsArchiveRestore.Tables("Payment").Rows.Count > 0 Then
				For lngRecordCtr = 0 To GridProjCli.Selected.Rows.Count - 1
					'Update Progress Meter
					msgFormObj.pbconv.Value = (Int((lngRecordCtr + 1) / GridProjCli.Selected.Rows.Count * 100))
					msgFormObj.txtProg.Text = lngRecordCtr & "/" & GridProjCli.Selected.Rows.Count
					Application.DoEvents()

					'retrieve the ClientID of the selected client in the grid
					i = GridProjCli.Selected.Rows(CInt(lngRecordCtr)).Index
					' The first cell of the selected grid row is used as the ClientID to filter
					' on.
					strClientKey = GridProjCli.Selected.Rows(CInt(lngRecordCtr)).Cells(0).Text

					'Filters the dataset to find all the payment information of a particular ClientID
					drClientRows = dsArchiveRestore.Tables("Payment").Select("ClientID = '" & Replace(strClientKey, "'", "''") & "'")

					'Loop for each row of record in the filtered dataset
					For j As Short = 0 To drClientRows.Length - 1
						' Cancel is checked before each row, so rows already inserted stay in the
						' archive when the jump is taken.
						If gb_CancelPressed Then
							GoTo PaymentDone
						End If

						Application.DoEvents()

						Dim drLookUp1 As DataRow
						' The new row is built from PaymentArk, so it has the archive table's
						' columns and default values.
						drLookUp1 = Me.dsArchiveRestore.Tables("PaymentArk").NewRow()

						For intColCtr = 0 To drClientRows(j).ItemArray.Length - 1
							Application.DoEvents()
							' Names are upper-cased, but DataRow lookup by column name ignores
							' case, so they still match the mixed-case archive columns.
							ColName = drClientRows(j).Table.Columns(intColCtr).ColumnName.ToUpper
							Select Case ColName
								Case "PAYOLDID"
									' A null PayOldID is not copied, so the new row keeps
									' PaymentArk's default for that column.
									If Not IsDBNull(drClientRows(j).Item("PAYOLDID")) Then
										drLookUp1.Item("PAYOLDID") = drClientRows(j).Item("PAYOLDID")
									End If
								Case Else
									' All other columns are copied as they are, nulls included. A
									' source column missing from PaymentArk raises an error that
									' ends in the Catch block.
									drLookUp1.Item(ColName) = drClientRows(j).Item(ColName)

							End Select

						Next

						dsArchiveRestore.Tables("PaymentArk").Rows.Add(drLookUp1)
						' Update sends only rows in the Added state and then accepts them. Each
						' call therefore inserts just the row added above, one database round trip
						' per payment.
						daArchivePayment.Update(dsArchiveRestore.Tables("PaymentArk"))
					Next
				Next
			End If

' Reached either after the loops finish or through the cancel jump.
PaymentDone:
			'clean up
			daSource.Dispose()
			daArchivePayment.Dispose()
			sysCmd.Dispose()

			' Clear removes the rows but keeps the tables in the dataset. The next run's Fill then
			' adds to the existing tables instead of finding stale data.
			If dsArchiveRestore.Tables("Payment") IsNot Nothing Then
				dsArchiveRestore.Tables("Payment").Clear()
			End If

			If dsArchiveRestore.Tables("PaymentArk") IsNot Nothing Then
				dsArchiveRestore.Tables("PaymentArk").Clear()
			End If

			Cursor.Current = Cursors.Default

		Catch ex As System.Exception
			' Both working tables are emptied on failure as well, so no partial data remains in
			' the shared dataset.
			If dsArchiveRestore.Tables("Payment") IsNot Nothing Then dsArchiveRestore.Tables("Payment").Clear()
			If dsArchiveRestore.Tables("PaymentArk") IsNot Nothing Then dsArchiveRestore.Tables("PaymentArk").Clear()
			gp_ExceptionHandler(ex, False, True)
			' Setting the flag makes the same cancel checks used in the loops stop further work.
			gb_CancelPressed = True
		End Try


	End Sub
#End Region

#Region "Archive Client Group Detail records"
	''' <summary>
	''' Archives ClientGroupDetail rows for the selected clients, following the same load, filter,
	''' copy and insert steps as ff_ArchivePayment, without special column handling.
	''' </summary>
	Private Sub ff_ArchiveClientGroupDetail(ByRef msgFormObj As msgForm)
		Cursor.Current = Cursors.WaitCursor

		Dim lngRecordCtr As Long
		Dim strProjectKey As String, strSQL As String
		Dim drClientRows() As DataRow
		Dim i As Short, intColCtr As Integer
		Dim ColName As String
		Dim sysCmd As New OleDbCommand()
		Dim daProjectDetail As OleDbDataAdapter
		'#1st sqlcommand for inserting into ClientGroupDetail table
		sysCmd.CommandText = "INSERT INTO ClientGroupDetail(CGDetailID, CGID, " & _
				"ClientID, LastUpdated) VALUES (?, ?, ?, ?)"
		sysCmd.Parameters.Add(New OleDbParameter("CGDetailID", OleDbType.Guid, 0, "CGDetailID"))
		sysCmd.Parameters.Add(New OleDbParameter("CGID", OleDbType.VarWChar, 15, "CGID"))
		sysCmd.Parameters.Add(New OleDbParameter("ClientID", OleDbType.VarWChar, 65, "ClientID"))
		sysCmd.Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.[Date], 0, "LastUpdated"))

		Try
			'Declare an archive adapter for Client Group Detail
			daProjectDetail = New OleDbDataAdapter("Select * from ClientGroupDetail where 1=2", cnAR3)
			daProjectDetail.InsertCommand = sysCmd
			daProjectDetail.TableMappings.AddRange( _
				New System.Data.Common.DataTableMapping() _
						 {New System.Data.Common.DataTableMapping( _
						 "Table", "ClientGroupDetail", New System.Data.Common.DataColumnMapping() _
						 {New System.Data.Common.DataColumnMapping("CGDetailID", "CGDetailID"), _
						 New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), _
						 New System.Data.Common.DataColumnMapping("CGID", "CGID"), _
						 New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated")})})

			msgFormObj.Text1.Text = "Archiving Client Group Detail Records..."
			Application.DoEvents()

			strSQL = "Select * FROM ClientGroupDetail"
			Dim daSource As New OleDbDataAdapter(strSQL, cnGlobal)
			' Loads all client group detail rows from the source database for in-memory filtering.
			daSource.Fill(dsArchiveRestore, "ClientGroupDetail")
			sysCmd.Connection = cnAR3

			' Builds the empty archive table whose NewRow supplies target rows.
			daProjectDetail.Fill(dsArchiveRestore, "ClientGroupDetailArk")

			If dsArchiveRestore.Tables("ClientGroupDetail").Rows.Count > 0 Then
				For lngRecordCtr = 0 To GridProjCli.Selected.Rows.Count - 1
					'Update Progress Meter
					msgFormObj.pbconv.Value = (Int((lngRecordCtr + 1) / GridProjCli.Selected.Rows.Count * 100))
					msgFormObj.txtProg.Text = lngRecordCtr & "/" & GridProjCli.Selected.Rows.Count
					Application.DoEvents()

					'retrieve the ClientID of the selected client in the grid
					i = GridProjCli.Selected.Rows(CInt(lngRecordCtr)).Index
					' Whatever text is in the first cell becomes the ClientID filter value.
					strProjectKey = GridProjCli.Selected.Rows(CInt(lngRecordCtr)).Cells(0).Text
					'Filters the dataset to find all the client group detail records of a particular ClientID
					drClientRows = dsArchiveRestore.Tables("ClientGroupDetail").Select("ClientID = '" & Replace(strProjectKey, "'", "''") & "'")

					'Loop for each row of record in the filtered dataset
					For j As Short = 0 To drClientRows.Length - 1
						' The cancel flag is checked before each detail row is copied.
						If gb_CancelPressed Then
							GoTo ClientGroupDetailDone
						End If

						Application.DoEvents()

						Dim drLookUp1 As DataRow
						drLookUp1 = Me.dsArchiveRestore.Tables("ClientGroupDetailArk").NewRow()

						For intColCtr = 0 To drClientRows(j).ItemArray.Length - 1
							Application.DoEvents()
							ColName = drClientRows(j).Table.Columns(intColCtr).ColumnName.ToUpper
							' Every column, nulls included, is copied by name. A source column
							' that is absent from the archive table throws.
							drLookUp1.Item(ColName) = drClientRows(j).Item(ColName)
						Next

						dsArchiveRestore.Tables("ClientGroupDetailArk").Rows.Add(drLookUp1)
						' Each call inserts only the newly added row, because earlier rows were
						' accepted by previous Update calls.
						daProjectDetail.Update(dsArchiveRestore.Tables("ClientGroupDetailArk"))
						' The cursor returns to default after the first inserted row, so the wait
						' cursor shows only until then.
						Cursor.Current = Cursors.Default
					Next
				Next
			End If

' Reached after the loops finish or when the cancel flag is seen.
ClientGroupDetailDone:
			'clean up
			daSource.Dispose()
			daProjectDetail.Dispose()

			If dsArchiveRestore.Tables("ClientGroupDetail") IsNot Nothing Then
				dsArchiveRestore.Tables("ClientGroupDetail").Clear()
			End If

			If dsArchiveRestore.Tables("ClientGroupDetailArk") IsNot Nothing Then
				' The archive staging table is emptied, but its schema stays in dsArchiveRestore
				' for the next run.
				dsArchiveRestore.Tables("ClientGroupDetailArk").Clear()
			End If

		Catch ex As System.Exception
			If dsArchiveRestore.Tables("ClientGroupDetail") IsNot Nothing Then dsArchiveRestore.Tables("ClientGroupDetail").Clear()
			If dsArchiveRestore.Tables("ClientGroupDetailArk") IsNot Nothing Then dsArchiveRestore.Tables("ClientGroupDetailArk").Clear()
			gp_ExceptionHandler(ex, True, True)
			' Setting gb_CancelPressed after an error makes the same flag the loops check read as
			' cancelled.
			gb_CancelPressed = True
		End Try

	End Sub

#End Region

End Class
