' Handles the client contact screen: it sets up the client picker, keeps the contact grid scrolled
' and expandable, and reloads the contact table when a grid row is activated. It also fills the
' state, department and title lists from existing contact values, and runs the New, Cancel and
' Delete actions. These actions share dsCliCon, f_crmgCliCon, f_blnAddRow and the enabled state of
' the TB tools. cmdNew_Click adds a pending row and locks the grid. btnCancel_Click or a save must
' then undo that locking. subSaveChanges must call EndCurrentEdit before it checks HasChanges.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmCliCon
	Inherits System.Windows.Forms.Form

#Region " Vars "

#End Region

#Region " Events"

	Private Sub cmbClient_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClient.InitializeLayout
		Dim lint_Ctr As Integer
		Dim lstr_Label As String


		With e.Layout
			'turn off autofit....code will resize
			.ScrollBounds = ScrollBounds.ScrollToLastItem
			With .Bands(0)
				.Columns("ClientID").Header.Caption = "ID"
				.Columns("ClientFName").Header.Caption = "First Name"
				.Columns("ClientLName").Header.Caption = "Last Name"
				' The first custom company label replaces the default caption unless it is empty.
				' An empty label falls back to "Company".
				If gs_Company_CusLabels(0) <> String.Empty Then
					lstr_Label = gs_Company_CusLabels(0)
				Else
					lstr_Label = "Company"
				End If
				.Columns("ClientCompany").Header.Caption = lstr_Label
				' Only the four captioned columns stay visible. Every other column in band 0 is
				' hidden, so any column added to the source later starts hidden.
				For lint_Ctr = 0 To .Columns.Count - 1
					If .Columns(lint_Ctr).Key = "ClientID" Or .Columns(lint_Ctr).Key = "ClientFName" Or .Columns(lint_Ctr).Key = "ClientLName" Or .Columns(lint_Ctr).Key = "ClientCompany" Then
					Else
						.Columns(lint_Ctr).Hidden = True
					End If
				Next lint_Ctr
			End With

		End With

		'resize column widths
		Call gp_SetGridlayout(e, False)

		' Row 0 of the combo is styled with the "_Add New ..." text.
		Call gp_SetFirstRowStyle(sender, 0, "_Add New ...")

		'set appearance
		Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

	End Sub

	Private Sub grdCliCon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdCliCon.KeyDown
		Try
			'when using arrows, scroll so cell is in view...
			If e.KeyCode = Keys.Right Then
				' Right arrow brings the last-name cell into view and Left arrow brings the ID
				' cell into view. With no active row, the exception goes to the handler.
				grdCliCon.ActiveRowScrollRegion.ScrollCellIntoView(grdCliCon.ActiveRow.Cells("CliConLName"), grdCliCon.ActiveColScrollRegion)
			ElseIf e.KeyCode = Keys.Left Then
				grdCliCon.ActiveRowScrollRegion.ScrollCellIntoView(grdCliCon.ActiveRow.Cells("CliConID"), grdCliCon.ActiveColScrollRegion)
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, False, True)
		End Try
	End Sub

	Private Sub subScrollToTop(ByRef grid As UltraGrid)
		' An empty grid has no Rows(0), so scrolling is skipped.
		If grid.Rows.Count > 0 Then
			grid.ActiveRowScrollRegion.ScrollRowIntoView(grid.Rows(0))
		End If
	End Sub

	Private Sub grdCliCon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCliCon.DoubleClick
		Try
			' A row with a parent is a child row. Its first cell is sent to the project form's
			' search box, and txtIDSearch_Validating loads that record. Top-level rows only toggle
			' their expansion.
			If Not grdCliCon.ActiveRow.ParentRow Is Nothing Then
				' The grid stays disabled while the project form is opened. The Catch block
				' re-enables it as well, so an error does not leave it locked.
				grdCliCon.Enabled = False

				Dim lfrm_Proj As frmProject
				lfrm_Proj = frmProject.DefInstance
				If Not lfrm_Proj Is Nothing Then
					With lfrm_Proj
						.MdiParent = frmMain.DefInstance
						.Show()
						CType(.TB.Tools("kSearch"), TextBoxTool).Text = grdCliCon.ActiveRow.Cells(0).Text.Trim
						.txtIDSearch_Validating()
						.BringToFront()
					End With
				End If
				grdCliCon.Enabled = True
			ElseIf grdCliCon.ActiveRow.HasChild Then
				'allow expand/contract of rows
				If grdCliCon.ActiveRow.IsExpanded Then
					grdCliCon.ActiveRow.CollapseAll()
				Else
					grdCliCon.ActiveRow.ExpandAll()
				End If
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, False, True)
			grdCliCon.Enabled = True
		End Try
	End Sub

	Private Sub subUpdateClientTbl()
		' Each value has its single quotes doubled so the text stays inside the literal. For
		' example, O'Neil becomes 'O''Neil'. Only the Client row whose ID matches _Client is
		' updated.
		strSQL = "UPDATE Client " & _
					"SET ClientMainSalt = '" & Replace(cboSalt.Text, "'", "''") & "', " & _
						"ClientFName = '" & Replace(txtFName.Text, "'", "''") & "', " & _
						"ClientMI = '" & Replace(txtMI.Text, "'", "''") & "', " & _
						"ClientLName = '" & Replace(txtLName.Text, "'", "''") & "', " & _
						"ClientCompany = '" & Replace(txtCompany.Text, "'", "''") & "', " & _
						"ClientStreet = '" & Replace(txtStreet1.Text, "'", "''") & "', " & _
						"ClientStreet2 = '" & Replace(txtStreet2.Text, "'", "''") & "', " & _
						"ClientCity = '" & Replace(txtCity.Text, "'", "''") & "', " & _
						"ClientState = '" & Replace(cboState.Text, "'", "''") & "', " & _
						"ClientZip = '" & Replace(txtZip.Text, "'", "''") & "', " & _
						"ClientMainPhone = '" & Replace(txtWTel.Text, "'", "''") & "', " & _
						"ClientMainFax = '" & Replace(txtWFax.Text, "'", "''") & "', " & _
						"ClientMainExt = '" & Replace(txtExt.Text, "'", "''") & "' " & _
						"WHERE (ClientID = '" & Replace(_Client, "'", "''") & "');"
		gf_ExecuteQuery(strSQL, Nothing)
	End Sub

	Private Sub grdCliCon_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCliCon.AfterRowActivate
		' A top-level row supplies its own first cell as the search ID. A child row supplies its
		' parent's first cell, so activating a child loads its parent contact. Appending "" turns
		' the cell text into a string.
		If grdCliCon.ActiveRow.ParentRow Is Nothing Then
			CType(TB.Tools("kSearch"), TextBoxTool).Text = grdCliCon.ActiveRow.Cells(0).Text & ""
		Else
			CType(TB.Tools("kSearch"), TextBoxTool).Text = grdCliCon.ActiveRow.ParentRow.Cells(0).Text & ""
		End If

		'refresh table
		adCliCon.SelectCommand.CommandText = "SELECT ClientContact.* FROM ClientContact where CliConID = '" & Replace(CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim, "'", "''") & "';"
		' The table is cleared before Fill, so it holds only the rows for the current ID and not
		' an accumulation of earlier ones.
		If Not dsCliCon.Tables("tblCliCon") Is Nothing Then
			dsCliCon.Tables("tblCliCon").Clear()
		End If
		adCliCon.Fill(dsCliCon, "tblCliCon")
	End Sub

	Private Sub subFillStateCombo()
		Dim cmdCliConState As OleDb.OleDbCommand
		Dim dtrCliConState As OleDb.OleDbDataReader

		Try
			' Only distinct, non-empty states already used by contacts are offered. The list is
			' rebuilt from scratch on each call.
			cmdCliConState = New OleDb.OleDbCommand("SELECT Distinct(CliConState) FROM ClientContact " & _
												"where CliConState IS NOT NULL AND CliConState <> ''", cnGlobal)
			dtrCliConState = cmdCliConState.ExecuteReader
			cboState.Items.Clear()
			Do While dtrCliConState.Read
				cboState.Items.Add(dtrCliConState.Item("CliConState"))
			Loop
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			' The reader and command are released even when the query fails, so the shared
			' connection is free for the next command.
			If Not dtrCliConState Is Nothing Then dtrCliConState.Close()
			dtrCliConState = Nothing
			If Not cmdCliConState Is Nothing Then cmdCliConState.Dispose()
			cmdCliConState = Nothing
		End Try
	End Sub

	Private Sub fp_FillUnboundcombos()
		Dim lstr_Query As String
		Dim cmd_SQL As OleDb.OleDbCommand
		Dim dtr_SQL As OleDb.OleDbDataReader
		Try
			' One command object serves both lookups. The department reader is closed before the
			' title query runs, because an OleDb connection allows only one open reader at a time.
			lstr_Query = "SELECT DISTINCT CliConDept FROM ClientContact " & _
				"Where CliConDept Is Not Null and  " & _
				"CliConDept <> '';"
			cmd_SQL = New OleDb.OleDbCommand(lstr_Query, cnGlobal)
			dtr_SQL = cmd_SQL.ExecuteReader
			txtDepartment.Items.Clear()
			While dtr_SQL.Read
				txtDepartment.Items.Add(dtr_SQL.Item(0))
			End While
			dtr_SQL.Close()
			'title
			lstr_Query = "Select distinct CliConTitle From ClientContact " & _
				"Where CliConTitle Is Not Null and " & _
				"CliConTitle <> ''"
			cmd_SQL.CommandText = lstr_Query
			dtr_SQL = cmd_SQL.ExecuteReader
			txtTitle.Items.Clear()
			While dtr_SQL.Read
				txtTitle.Items.Add(dtr_SQL.Item(0))
			End While
			dtr_SQL.Close()
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, False, True)
			MessageBox.Show(ex.StackTrace)
		Finally
			' This close only matters when an exception leaves a reader open partway through
			' reading.
			If Not dtr_SQL Is Nothing AndAlso dtr_SQL.IsClosed = False Then
				dtr_SQL.Close()
			End If
			If Not cmd_SQL Is Nothing Then cmd_SQL.Dispose()
		End Try
	End Sub

	Private Sub subSaveChanges()
		' EndCurrentEdit commits any pending edit into the dataset. Without it, HasChanges would
		' miss edits still held in the bound controls.
		f_crmgCliCon.EndCurrentEdit()
		If dsCliCon.HasChanges Then
			If MessageBox.Show("Do you want to Save the changes?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
				btnSave_Click()
			Else
				' Answering No discards changes across the whole dataset, not just the current
				' row.
				dsCliCon.RejectChanges()
			End If
		End If
	End Sub

#End Region

#Region " toolbar buttons"
	Private Sub fp_SortFromRegistry()
		Dim strRecordSort As String
		Dim strRecordSource As String

		Cursor.Current = Cursors.WaitCursor

		Dim vntResponse As Object

		Try
			' The registry is read again for the value after the DBNull check. Without a stored
			' sort order the sort defaults to ascending, and any other value than "ASC" gives
			' descending.
			vntResponse = GetRegistrySettings.gf_RegistryRetrieveItem(Me.Name, "RECORDSOURCE")
			If Not IsDBNull(vntResponse) Then
				strRecordSource = GetRegistrySettings.gf_RegistryRetrieveItem(Me.Name, "RECORDSOURCE")
				If Not IsDBNull(GetRegistrySettings.gf_RegistryRetrieveItem(Me.Name, "RECORDSORT")) Then
					strRecordSort = GetRegistrySettings.gf_RegistryRetrieveItem(Me.Name, "RECORDSORT")
				End If

				If strRecordSort = "" Then strRecordSort = "ASC"

				With Me.grdCliCon.DisplayLayout.Bands(0)
					If strRecordSort.ToUpper = "ASC" Then
						.Columns.Item(strRecordSource).SortIndicator = SortIndicator.Ascending
					Else
						.Columns.Item(strRecordSource).SortIndicator = SortIndicator.Descending
					End If
				End With
			End If
		Catch ex As System.Exception
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub
	Private Sub btnCancel_Click()
		Cursor.Current = Cursors.WaitCursor
		Try
			'cancel changes
			f_crmgCliCon.CancelCurrentEdit()
			dsCliCon.Tables("tblCliCon").RejectChanges()

			grdCliCon.Enabled = True
			With TB
				.Tools("kSearch").SharedProps.Enabled = True
				.Tools("kCancel").SharedProps.Enabled = False
				.Tools("kNew").SharedProps.Enabled = True
				.Tools("kDelete").SharedProps.Enabled = blnCanDelete
				' kClone is enabled only when rows remain. This method never disables it.
				If dsCliCon.Tables("tblCliCon").Rows.Count > 0 Then
					.Tools("kClone").SharedProps.Enabled = True
				End If
				.Tools("kSave").SharedProps.Enabled = blnCanSave
			End With

			'set fields to disabled...
			txtCliConID.ReadOnly = True
			' With the binding set to Never, text typed into the read-only ID box is not written
			' back to the row.
			txtCliConID.DataBindings(0).DataSourceUpdateMode = DataSourceUpdateMode.Never
			txtCliConID.BackColor = Color.WhiteSmoke
			txtCliConID.BorderStyle = BorderStyle.None
			chkMainCon.Enabled = True
			cmbClient.Enabled = True

			f_blnAddRow = False
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			Cursor.Current = Cursors.Default
		End Try

	End Sub

	Private Sub cmdDelete_Click()
		Dim lstr_CliCon As String
		Dim lstr_Prompt As String
		Dim lint_Ans As Short
		Dim cmdDelProj As OleDb.OleDbCommand
		Dim lrows_CliCon As DataRow()
		'perform required edit checks
		If grdCliCon.Rows.Count <= 0 Then
			Exit Sub
		End If

		If Not grdCliCon.DisplayLayout.ActiveRow Is Nothing Then
			' A child row carries a parent, so it is refused with the associated-projects message.
			' A top-level row with children is refused for the same reason.
			If Not grdCliCon.DisplayLayout.ActiveRow.ParentRow Is Nothing Then
				lstr_Prompt = "Cannot Delete this " & gs_ClientContact_CusLabels(0) & ". There are " & vbLf
				lstr_Prompt = lstr_Prompt & gs_Project_CusLabels(0) & "s associated with this " & gs_ClientContact_CusLabels(0) & "."
				MessageBox.Show(lstr_Prompt, "Delete Unsuccessful", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Exit Sub
			End If
			If grdCliCon.DisplayLayout.ActiveRow.HasChild Then
				lstr_CliCon = "Cannot Delete this " & gs_ClientContact_CusLabels(0) & ". There are " & vbLf
				lstr_CliCon = lstr_CliCon & gs_Project_CusLabels(0) & "s associated with this " & gs_ClientContact_CusLabels(0) & "."
				MessageBox.Show(lstr_CliCon, "Delete Unsuccessful", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Exit Sub
			End If
		End If

		' Button2 makes No the default answer.
		If MessageBox.Show("Are you sure you want to delete this record?", "Delete Confirmation", _
				MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
			Try
				strSQL = "DELETE FROM ClientContact WHERE CliConID = '" & Replace(txtCliConID.Text.Trim, "'", "''") & "'"
				cmdDelProj = New OleDb.OleDbCommand(strSQL, cnGlobal)
				' The row is deleted in the database by the ID in txtCliConID. The local table is
				' touched only when at least one row was affected.
				lint_Ans = cmdDelProj.ExecuteNonQuery
				If lint_Ans > 0 Then
					lrows_CliCon = dsCliCon.Tables("tblCliCon").Select("CliConID='" & Replace(txtCliConID.Text.Trim, "'", "''") & "'")
					If lrows_CliCon.Length > 0 Then
						'delete first row only
						lrows_CliCon(0).Delete()
						'accept change
						dsCliCon.Tables("tblCliCon").AcceptChanges()
					End If
					' The log entry holds the user, entity name, action and ID. The fields are
					' separated by "~" around Chr(246).
					WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Client Contact~" & Chr(246) & "~Delete~" & Chr(246) & "~" & txtCliConID.Text.Trim)
					subPopulateGrid()
					'goto row top
					With grdCliCon
						' After the refill, the first row is activated and selected. If the grid
						' is empty, kClone is disabled because there is nothing to clone.
						If 0 < .Rows.Count Then
							.Rows(0).Activated = True
							.Rows(0).Selected = True
						Else
							TB.Tools("kClone").SharedProps.Enabled = False
						End If
					End With
				End If
				' The state list is refreshed even when no row was deleted.
				subFillStateCombo()
			Catch ex As System.Exception
				gp_ExceptionHandler(ex, False, True)
			Finally
				cmdDelProj = Nothing
			End Try
		End If
	End Sub

	Public Sub cmdNew_Click()
		'add new row
		'focus first text field
		If blnInAddNewMode Then Exit Sub
		' The flag blocks re-entry while a call is in progress. Finally clears it, so later clicks
		' work again.
		blnInAddNewMode = True

		Cursor.Current = Cursors.WaitCursor

		Try
			f_blnAddRow = True
			' AddNew leaves a pending row. Until btnCancel_Click or a save finishes it, the grid
			' stays disabled and only kCancel and kSave are enabled.
			f_crmgCliCon.AddNew()
			grdCliCon.Enabled = False

			With TB
				.Tools("kClone").SharedProps.Enabled = False
				.Tools("kDelete").SharedProps.Enabled = False
				.Tools("kCancel").SharedProps.Enabled = True
				.Tools("kSave").SharedProps.Enabled = True
				.Tools("kNew").SharedProps.Enabled = False
				.Tools("kSearch").SharedProps.Enabled = False
			End With

			'set fields to enabled...
			txtCliConID.ReadOnly = False
			' OnValidation lets the typed ID flow into the new row when the box is validated.
			txtCliConID.DataBindings(0).DataSourceUpdateMode = DataSourceUpdateMode.OnValidation
			txtCliConID.BackColor = SystemColors.Window
			txtCliConID.BorderStyle = BorderStyle.FixedSingle
			chkMainCon.Enabled = False
			cmbClient.Enabled = False
			' The address fields are copied from the _Client row, one scalar query per field. If a
			' query fails, it and the fields after it stay unfilled, but the new row is kept.
			Try
				'prepopulate from client
				txtCompany.Text = gf_ExecuteQueryScalar("SELECT ClientCompany FROM Client WHERE ClientID = '" & Replace(_Client, "'", "''") & "';", Nothing)
				txtStreet1.Text = gf_ExecuteQueryScalar("SELECT ClientStreet FROM Client WHERE ClientID = '" & Replace(_Client, "'", "''") & "';", Nothing)
				txtStreet2.Text = gf_ExecuteQueryScalar("SELECT ClientStreet2 FROM Client WHERE ClientID = '" & Replace(_Client, "'", "''") & "';", Nothing)
				txtCity.Text = gf_ExecuteQueryScalar("SELECT ClientCity FROM Client WHERE ClientID = '" & Replace(_Client, "'", "''") & "';", Nothing)
				cboState.Text = gf_ExecuteQueryScalar("SELECT ClientState FROM Client WHERE ClientID = '" & Replace(_Client, "'", "''") & "';", Nothing)
				txtZip.Text = gf_ExecuteQueryScalar("SELECT ClientZip FROM Client WHERE ClientID = '" & Replace(_Client, "'", "''") & "';", Nothing)
			Catch exPrefill As System.Exception
				'let pass
			End Try
			txtCliConID.Focus()
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			Cursor.Current = Cursors.Default
			blnInAddNewMode = False
		End Try
	End Sub

#End Region

	''' <summary>
	''' Returns True after warning the user when another contact already has the given ID. If the
	''' query finds no row, ExecuteScalar gives Nothing and Nothing &lt;&gt; "" is False in VB, so
	''' the result is False. When an exception is handled, the function ends without Return, so
	''' callers also get False.
	''' </summary>
	Private Function IsDuplicateCliConID(ByVal ID As String) As Boolean
		Dim lcmd_client As OleDb.OleDbCommand
		Dim lstr_result As String
		Dim lstr_prompt As String

		Cursor.Current = Cursors.WaitCursor
		Try
			' The call to gp_cnGlobal with True comes before the query runs on cnGlobal.
			gp_cnGlobal(True)
			lcmd_client = New OleDb.OleDbCommand("SELECT ClientID FROM ClientContact " & _
				"WHERE CliConID = '" & Replace(ID, "'", "''") & "';", cnGlobal)
			lstr_result = lcmd_client.ExecuteScalar
			If lstr_result <> "" Then
				lstr_prompt = "You have entered a duplicate " & gs_ClientContact_CusLabels(0) & " ID." & vbLf
				lstr_prompt = lstr_prompt & gs_ClientContact_CusLabels(0) & " ID must be a unique value. The same Contact ID is" & vbCrLf & "already assigned to the " & _
					gs_Client_CusLabels(0) & " [" & lstr_result & "]"
				MessageBox.Show(lstr_prompt, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Return True
			Else
				Return False
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			' The command is disposed and the cursor reset on every path, including the early
			' Return statements.
			If Not lcmd_client Is Nothing Then lcmd_client.Dispose()
			lcmd_client = Nothing
			Cursor.Current = Cursors.Default
		End Try
	End Function

End Class
