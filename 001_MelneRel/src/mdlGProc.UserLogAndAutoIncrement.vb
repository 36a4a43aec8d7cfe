Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.IO

Partial Module mdlGProc
	
	''' <summary>
	''' Filters typed characters for numeric text boxes. Backspace (character code 8) and digits,
	''' comma, period and minus get through. Setting e.Handled to True drops any other key before it
	''' reaches the control. The filter checks single keys only, so text such as "1-2.3,4" can still
	''' be typed.
	''' </summary>
	Public Sub gp_DoNumKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
		
		' Backspace has an empty branch so that it stays allowed. Without it, the Else branch
		' would swallow it and the user could not delete characters.
		If Asc(e.KeyChar) = 8 Then
			
		ElseIf Char.IsNumber(e.KeyChar) Or Char.IsDigit(e.KeyChar) Or e.KeyChar = "," Or e.KeyChar = "." Or e.KeyChar = "-" Then 
			
		Else
			e.Handled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Runs in one of two modes. When ShowProgress is False, the response body is read as text and
	''' returned. When it is True, the body is streamed into BQUpdate.exe with a progress window,
	''' and "Done" is returned, even after a cancel. If any exception occurs, a message box shows it
	''' and the function returns Nothing. pTimeOut is in milliseconds and, being a Short, cannot
	''' exceed 32767.
	''' </summary>
	Public Function gf_GetWebDoc(ByVal URL As String, Optional ByVal UseProxy As Boolean = False, Optional ByVal ProxyAddress As String = "", Optional ByVal ProxyPort As Integer = 0, Optional ByVal UserName As String = "", Optional ByVal PassWord As String = "", Optional ByVal Domain As String = "", Optional ByVal ShowProgress As Boolean = False, Optional ByVal pTimeOut As Short = 2000) As String
		'This is to read info from Web Pages
		
		Dim BinaryBytes() As Byte
		Dim OffSet As Integer
		Dim Request As System.Net.WebRequest
		Dim response As System.Net.WebResponse
		Dim everything As String
		Dim objProxy As System.Net.WebProxy
		
		Dim BinaryStream As FileStream
		Dim msgB As msgForm
		Dim strInStreamReader As System.IO.Stream
		
		Try
			' The download buffer holds 1000 bytes, matching the count passed to each Read below.
			BinaryBytes = New Byte((1000) - 1) {}
			
			' The update server is answered by its stand-in on this machine (frmUpdate.gf_StandInURL).
			Request = System.Net.WebRequest.Create(frmUpdate.gf_StandInURL(URL))
			
			' Proxy credentials include the domain only when one is given, so an empty Domain
			' gives a plain user and password credential.
			If UseProxy = True Then
				objProxy = New System.Net.WebProxy(ProxyAddress, ProxyPort)

				If Domain <> "" Then
					objProxy.Credentials = New System.Net.NetworkCredential(UserName, PassWord, Domain)
				Else
					objProxy.Credentials = New System.Net.NetworkCredential(UserName, PassWord)
				End If
				Request.Proxy = objProxy
				
			End If
			
			Request.Method = "GET"
			'- Increased this from 500 because webpage didn't load completely
			Request.Timeout = pTimeOut
			' GetResponse blocks until the server answers or the timeout set above runs out. A
			' timeout or HTTP error goes straight to the Catch block.
			response = Request.GetResponse
			
			' RunUpdate is set to "0" before the download starts and only set to "1" after a
			' complete download. An interrupted or cancelled download therefore never leaves the
			' flag set.
			If ShowProgress Then
				'-- Save settings in the registry
				gf_SaveRegSetting("BQ90", "GENERAL", "RunUpdate", "0")
				
				'- Save the file to disk
				If gs_AutoUpdateFolder <> "" Then
					' The target is the update folder when it is set and exists. Otherwise the
					' file goes to AppPath. FileMode.Create overwrites any earlier BQUpdate.exe.
					If Directory.Exists(gs_AutoUpdateFolder) Then
						BinaryStream = New FileStream((gs_AutoUpdateFolder & "\BQUpdate.exe"), FileMode.Create)
					Else
						BinaryStream = New FileStream((AppPath & "\BQUpdate.exe"), FileMode.Create)
					End If
				Else
					BinaryStream = New FileStream((AppPath & "\BQUpdate.exe"), FileMode.Create)
				End If
				
				strInStreamReader = response.GetResponseStream
				msgB = New msgForm
				msgB.cmdCancel.Visible = True
				' In the tabbed or non-MDI layouts the progress window gets its own taskbar
				' button. In the other layout it becomes an MDI child of the main form.
				If gb_TabMdi Then
					msgB.ShowInTaskbar = True
				ElseIf gb_NonMdi Then 
					msgB.ShowInTaskbar = True
				Else
					msgB.MdiParent = frmMain.DefInstance
				End If
				msgB.Text1.Visible = False
				msgB.pbconv.Visible = False
				msgB.Text2.Text = "Downloading Update:"
				msgB.Show()
					
				' ContentLength is -1 when the server sends no length. In that case the bar keeps
				' its existing Maximum, and the clamping below stops Value from passing it.
				If response.ContentLength > 0 Then msgB.pbProg.Maximum = CInt(response.ContentLength)
				gb_CancelPressed = False
				
				' Read returns 0 only at the end of the stream. The last pass therefore writes
				' zero bytes and then leaves the loop.
				Do 
					OffSet = strInStreamReader.Read(BinaryBytes, 0, 1000)
					BinaryStream.Write(BinaryBytes, 0, OffSet)
					
					' Value is capped at Maximum because the received bytes can exceed the bar's
					' range when the length was unknown.
					If (msgB.pbProg.Value + OffSet) <= msgB.pbProg.Maximum Then
						msgB.pbProg.Value += OffSet
					Else
						msgB.pbProg.Value = msgB.pbProg.Maximum
					End If
					' Shows sizes in kilobytes, with CInt rounding. For example, 512000 of 1024000
					' bytes displays "500kb of 1000kb".
					msgB.txtProg.Text = CStr(CInt(msgB.pbProg.Value / 1024)) & "kb of " & CStr(CInt(response.ContentLength / 1024)) & "kb"
					' DoEvents lets the window repaint and lets its Cancel button set
					' gb_CancelPressed during the loop.
					System.Windows.Forms.Application.DoEvents()
					
					' The flag is reset before the jump so the next download does not start out
					' cancelled.
					If gb_CancelPressed Then
						gb_CancelPressed = False
						GoTo Cancel_File
					End If
				Loop While OffSet <> 0
				
				msgB.pbProg.Value = msgB.pbProg.Maximum
				' When the file was saved in the update folder, it is copied over the AppPath
				' copy. RunUpdate becomes "1" only if CopyFile returns nonzero. A file saved
				' straight to AppPath sets the flag directly.
				If gs_AutoUpdateFolder <> "" And Directory.Exists(gs_AutoUpdateFolder) Then
					If File.Exists(gs_AutoUpdateFolder & "\BQUpdate.exe") Then
						If CopyFile(gs_AutoUpdateFolder & "\BQUpdate.exe", AppPath & "\BQUpdate.exe", 0) <> 0 Then
							'-- Save settings in the registry
							gf_SaveRegSetting("BQ90", "GENERAL", "RunUpdate", "1")
						End If
					End If
				Else
					'-- Save settings in the registry
					gf_SaveRegSetting("BQ90", "GENERAL", "RunUpdate", "1")
				End If
				MsgBox("Download completed successfully!", MsgBoxStyle.Information, "Message")
' A cancel lands here and skips both the RunUpdate "1" write and the success message. The partly
' written file stays on disk.
Cancel_File: 
				strInStreamReader.Close()
				BinaryStream.Close()
				msgB.Close()
				msgB = Nothing
				everything = "Done"
			Else
				' Text mode reads the whole body at once with StreamReader's default encoding
				' detection.
				Dim strmr As New StreamReader(response.GetResponseStream)
				everything = strmr.ReadToEnd()
				strmr.Close()
			End If
			gf_GetWebDoc = everything
		Catch ex As Exception
			' Only the objects created before the failure are closed, because the others are still
			' Nothing.
			If Not strInStreamReader Is Nothing Then strInStreamReader.Close()
			If Not BinaryStream Is Nothing Then BinaryStream.Close()
			If Not msgB Is Nothing Then msgB.Close()
			MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Message")
			
		End Try

    End Function
	
	'Logging out all the time the user logs on and off
	Public Function gf_UserLog(ByVal EmpID As String, ByVal fAction As String) As Integer
		
		' Keeps one row per signed-in machine in BQUsers, keyed by product code in Misc1 and
		' machine name in Misc2. It uses that table to enforce the paid license count. The return
		' is -1 on success or when no connection string exists. It is 0 for a blank employee, a
		' refused logon or an unknown action.
		Dim lrec_rs As System.Data.OleDb.OleDbDataAdapter
		Dim i As Integer
		Dim ls_ComputerName As String
		Dim ls_LogMSG As String
		Dim ls_SQL As String
		Dim lda_DelCommand As System.Data.OleDb.OleDbDataAdapter
		Dim ldtm_CleanUpDate As Date
		
		
		If EmpID.Trim = "" Then
			gf_UserLog = 0
			Exit Function
		End If
		' A missing connection string also returns -1, so callers carry on as if the logging had
		' succeeded.
		If gs_ConnectString = "" Then
			gf_UserLog = -1
			Exit Function
		End If
		
		ls_ComputerName = Environment.MachineName
		ls_ComputerName = gf_CleanString(ls_ComputerName)
		
		Select Case fAction.ToUpper
			Case "LOGON"
				' This first limit compares users marked for the product against purchased
				' licenses. It refuses only when a license key is present, and exits with the
				' default return of 0.
				If gl_BQUsers > gvi_NumOfPaidUsers Then
					If gs_LicKey <> "" Then
						ls_LogMSG = " Number of purchased licenses = " & CStr(gvi_NumOfPaidUsers) & vbLf
						ls_LogMSG = ls_LogMSG & " Number of " & gs_Employee_CusLabels(0) & " Marked as BillQuick Users = " & gl_BQUsers & vbLf
						
						ls_LogMSG = ls_LogMSG & " If you would like to purchase additional licenses, please call " & vbLf
						ls_LogMSG = ls_LogMSG & " Sample Vendor Inc. at 555-0100.  " & vbLf
						MsgBox(ls_LogMSG, MsgBoxStyle.Exclamation, "Maximum licenses in use")
						Exit Function
					End If
				End If
				
				Call gp_cnGlobal(True)
				lrec_rs = New System.Data.OleDb.OleDbDataAdapter
				' Deletes this machine's own row first, so logging on again from the same computer
				' does not count against the limit twice.
				If (ls_ComputerName <> "") Then
					lrec_rs.SelectCommand = New System.Data.OleDb.OleDbCommand
					
					ls_SQL = "DELETE FROM BQUsers WHERE (BQUsers.Misc1=?) AND (BQUsers.Misc2=?);"
					
					With lrec_rs.SelectCommand
						.Connection = cnGlobal
						.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
						.CommandType = CommandType.Text
						.CommandText = ls_SQL
						.Parameters.AddWithValue("@Misc1", If(gs_ProdCode, String.Empty))
						.Parameters.AddWithValue("@Misc2", ls_ComputerName)
						.ExecuteNonQuery()
					End With
				End If

				Select Case UCase(gs_DataProvider)
					Case "MYSQL"
						i = MySQLExecuteScalar("SELECT Misc1 FROM BQUsers WHERE Misc1 = '" & Replace(gs_ProdCode, "'", "''") & "';")
					Case Else
						lrec_rs.SelectCommand.Parameters.Clear()
						lrec_rs.SelectCommand.Parameters.AddWithValue("@Misc1", If(gs_ProdCode, String.Empty))
						lrec_rs.SelectCommand.CommandText = "SELECT COUNT(Misc1) FROM BQUsers WHERE Misc1 = ?;"
						i = lrec_rs.SelectCommand.ExecuteScalar()
				End Select
				
				' Example: with 5 paid licenses, 5 rows from other machines refuse the logon,
				' while 4 rows let this one insert the fifth.
				If i >= gvi_NumOfPaidUsers Then
					ls_LogMSG = " Number of purchased licenses = " & CStr(gvi_NumOfPaidUsers) & vbLf
					ls_LogMSG = ls_LogMSG & " Number of users currently logged in = " & CStr(i) & vbLf
					
					
					ls_LogMSG = ls_LogMSG & " If you would like to purchase additional licenses, please call " & vbLf
					ls_LogMSG = ls_LogMSG & " Sample Vendor Inc. at 555-0100.  " & vbLf
					MsgBox(ls_LogMSG, MsgBoxStyle.Exclamation, "Maximum licenses in use")
					lrec_rs = Nothing
					gf_UserLog = 0
					Exit Function
				Else
					Dim ls_ldtm_Fmt As String
					
					ls_ldtm_Fmt = gf_GetDecimalDate(Now)
					
					
					' The SQL provider gets the login time as an ISO string literal. Other
					' providers get the value from gf_GetDecimalDate inlined into the statement.
					' Each row also gets a new braced GUID as UserID.
					If gs_DataProvider = "SQL" Then
						ls_SQL = "INSERT INTO BQUsers (Misc1,Misc2,LoginTime,EmployeeID, UserID) VALUES(?,?,'" & gf_ConvertDateToISOFormat(Now) & "',?,'{" & System.Guid.NewGuid.ToString & "}');"
					Else
						ls_SQL = "INSERT INTO BQUsers (Misc1,Misc2,LoginTime,EmployeeID, UserID) VALUES(?,?," & ls_ldtm_Fmt & ",?,'{" & System.Guid.NewGuid.ToString & "}');"
					End If
					
					' The parameter order must match the placeholders in the statement: product
					' code, machine name, then the upper-cased employee ID.
					lrec_rs.SelectCommand.Parameters.Clear()
					lrec_rs.SelectCommand.Parameters.AddWithValue("@Misc1", If(gs_ProdCode, String.Empty))
					lrec_rs.SelectCommand.Parameters.AddWithValue("@Misc2", ls_ComputerName)
					lrec_rs.SelectCommand.Parameters.AddWithValue("@EmployeeID", EmpID.ToUpper)
					lrec_rs.SelectCommand.CommandText = ls_SQL
					lrec_rs.SelectCommand.ExecuteNonQuery()
					
					gf_UserLog = -1
				End If
				
			' Removes only this machine's row for the product, which frees one license.
			Case "LOGOFF"
				Call gp_cnGlobal(True)
				lrec_rs = New System.Data.OleDb.OleDbDataAdapter
				lrec_rs.SelectCommand = New System.Data.OleDb.OleDbCommand
				
				ls_SQL = "DELETE FROM BQUsers WHERE Misc1=? AND Misc2 = ?;"
				With lrec_rs.SelectCommand
					.Connection = cnGlobal
					.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
					.CommandType = CommandType.Text
					.CommandText = ls_SQL
					.Parameters.AddWithValue("@Misc1", If(gs_ProdCode, String.Empty))
					.Parameters.AddWithValue("@Misc2", If(ls_ComputerName, String.Empty))
					.ExecuteNonQuery()
				End With
				
				Try
					' Also removes rows whose login time is more than two days old, such as
					' sessions that never logged off. Errors in this cleanup are ignored, so
					' logoff still returns -1.
					ldtm_CleanUpDate = DateAdd(DateInterval.Day, -2, Now)
					If gs_DataProvider = "SQL" Then
						ls_SQL = "DELETE FROM BQUsers WHERE LoginTime < '" & gf_ConvertDateToISOFormat(ldtm_CleanUpDate) & "';"
					Else
						ls_SQL = "DELETE FROM BQUsers WHERE LoginTime < #" & MakeUSDATE(ldtm_CleanUpDate) & "#;"
					End If
					With lrec_rs.SelectCommand
						.Parameters.Clear()
						.CommandText = ls_SQL
						.ExecuteNonQuery()
					End With
				Catch ex As Exception
					
				End Try
				gf_UserLog = -1
			' Clears every row for the product code from all machines, which frees all licenses at
			' once.
			Case "RESET"
				Call gp_cnGlobal(True)
				lda_DelCommand = New System.Data.OleDb.OleDbDataAdapter
				lda_DelCommand.SelectCommand = New System.Data.OleDb.OleDbCommand
				
				ls_SQL = "DELETE FROM BQUsers WHERE Misc1 = ?;"
				With lda_DelCommand.SelectCommand
					.Connection = cnGlobal
					.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
					.CommandType = CommandType.Text
					.CommandText = ls_SQL
					.Parameters.AddWithValue("@Misc1", If(gs_ProdCode, String.Empty))
					.ExecuteNonQuery()
				End With
				
				gf_UserLog = -1
		End Select
		
	End Function
	
    ''' <summary>
    ''' Lets arrow keys move between cells of an Infragistics grid that is in edit mode. The grid is
    ''' late-bound, and On Error Resume Next skips any member that fails. Up and Down always move.
    ''' Left and Right move only when the whole text is selected or the caret sits at the matching
    ''' edge.
    ''' </summary>
    Public Sub gp_GridNavigation(ByRef objGrid As Object, ByRef e As System.Windows.Forms.KeyEventArgs)

        Dim lb_NoMove As Boolean

        On Error Resume Next
        ' Returns unless the grid is in edit mode. Outside edit mode the grid's own arrow handling
        ' applies.
        If Not (objGrid.CurrentState And Infragistics.Win.UltraWinGrid.UltraGridState.EditModeActivated) = Infragistics.Win.UltraWinGrid.UltraGridState.EditModeActivated Then Exit Sub

        lb_NoMove = True
        ' An open dropdown keeps the arrow keys so they can move through its list.
        If objGrid.ActiveCell.DroppedDown = True Then Exit Sub

        If e.KeyCode <> Keys.Left And e.KeyCode <> Keys.Right And e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down Then Exit Sub

        If Not objGrid.ActiveCell Is Nothing Then
            ' Example: in cell text "abc" with SelStart 3 and SelLength 0, Right moves to the next
            ' cell. With SelStart 1, the caret moves inside the text instead.
            If objGrid.ActiveCell.SelLength = objGrid.ActiveCell.Text.Length Then lb_NoMove = False

            If e.KeyCode = Keys.Left Then
                If (objGrid.ActiveCell.SelStart = 0) And (objGrid.ActiveCell.SelLength = 0) Then
                    lb_NoMove = False
                End If
            End If

            If e.KeyCode = Keys.Right Then
                If (objGrid.ActiveCell.SelStart = objGrid.ActiveCell.Text.Length) And (objGrid.ActiveCell.SelLength = 0) Then
                    lb_NoMove = False
                End If
            End If
        End If

        ' Each move leaves edit mode, navigates, and re-enters edit mode, so the new cell opens
        ' for typing. Setting e.Handled stops the grid from also applying the key.
        If e.KeyCode = Keys.Left And lb_NoMove = False Then
            e.Handled = True
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.PrevCellByTab, False, False)
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
        ElseIf e.KeyCode = Keys.Right And lb_NoMove = False Then
            e.Handled = True
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.NextCellByTab, False, False)
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)

        ElseIf e.KeyCode = Keys.Up Then
            e.Handled = True
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.AboveCell, False, False)
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
        ElseIf e.KeyCode = Keys.Down Then
            e.Handled = True
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.BelowCell, False, False)
            objGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
        End If


    End Sub
	
	''' <summary>
	''' Produces the next number for a module. DRAFT numbers come from a stored counter. For other
	''' modules, the digits inside the first {} pair of passedValue are stepped up or down by one.
	''' On any failure the input is returned unchanged.
	''' </summary>
	Public Function gf_AutoIncrement(ByVal passedValue As String, ByVal ParamName As String, ByVal ReducebyOne As Boolean, ByVal moduleName As String) As String
		On Error Resume Next
		
		Dim position2 As Integer
		Dim position1 As Integer
		Dim offset As Integer
		Dim newNumber As String
		Dim newValue As String
		Dim checkValue As String
		Dim parStr As String
		Dim iNumber As Integer
		Dim beforeStr As String
		Dim afterStr As String
		Dim newDraftNum As String
		Dim newInvTableName As String
		Dim sql As String


        ' Draft numbers ignore passedValue. They continue from the LASTDRAFTINVNUM setting, which
        ' starts at 1000 when empty.
        If moduleName = "DRAFT" Then
            newDraftNum = "1000"

            Dim prevSetting As String = "LASTDRAFTINVNUM"

            newDraftNum = gf_GetSettings("GENERAL", prevSetting)

            If newDraftNum = "" Then
                newDraftNum = "1000"
            End If

            ' Example: a stored value of "1005" gives 1006. If "<1006>" already exists in
            ' TransactionTable, the loop moves on and returns 1007.
            newDraftNum = CStr(CInt(newDraftNum) + 1)

            While True
                sql = "SELECT Count(TransactionInvNum) FROM TransactionTable WHERE TransactionInvNum = " & "'<" & newDraftNum & ">';"
                checkValue = gf_ExecuteQueryScalar(sql)
                If checkValue <> "" And checkValue <> "0" Then
                    newDraftNum = CStr(CInt(newDraftNum) + 1)
                Else
                    Exit While
                End If
            End While

            ' The new value is saved so that the next draft starts after it.
            ff_WriteSettings("GENERAL", "LASTDRAFTINVNUM", newDraftNum)

            gf_AutoIncrement = newDraftNum

            Exit Function
        End If

        ' passedValue is the default result, returned for blank input, missing braces, or an error
        ' skipped by On Error Resume Next.
        gf_AutoIncrement = passedValue

' INV numbers jump back here until an unused number is found.
NextTry:
        If passedValue.Trim = "" Then
            Exit Function
        End If

        position1 = -1
        position2 = -1
        offset = 0
        position1 = passedValue.IndexOf("{")

        If position1 >= 0 Then
            position2 = passedValue.IndexOf("}", position1)
            If position2 > 0 And position2 > position1 Then
                beforeStr = passedValue.Substring(0, position1)
                ' Only the first {} pair is used. Any text before and after it is kept as written.
                parStr = passedValue.Substring(position1 + 1, position2 - position1 - 1)
                afterStr = passedValue.Substring(position2 + 1)

                ' The original digit count is kept so leading zeros can be restored after the
                ' arithmetic.
                offset = parStr.Length

                If ReducebyOne Then
                    iNumber = CInt(parStr) - 1
                Else
                    iNumber = CInt(parStr) + 1
                End If
                ' accounts for leading zeros
                newNumber = CStr(iNumber)
                ' Example: "INV-{0099}" gives 100, which pads to "0100". The result is
                ' "INV-{0100}", and the brace-free "INV-0100" is used for the lookup.
                If newNumber.Length < offset Then
                    newNumber = Space(offset - newNumber.Length) & newNumber
                    newNumber = newNumber.Replace(" ", "0")
                End If

                gf_AutoIncrement = beforeStr & "{" & newNumber & "}" & afterStr
                newValue = beforeStr & newNumber & afterStr

                ' When increasing an INV or INV_NEXT number, an existing invoice with that number
                ' makes the search step again. For example, "INV-0100" already in use leads to
                ' "INV-{0101}".
                If (moduleName = "INV" Or moduleName = "INV_NEXT") And Not ReducebyOne Then
                    newInvTableName = String.Empty
                    newInvTableName = gf_ExecuteQueryScalar("SELECT TransactionInvNum FROM TransactionTable WHERE TransactionInvNum ='" & newValue.Replace("'", "''") & "';")
                    If newInvTableName <> "" Then
                        passedValue = gf_AutoIncrement
                        GoTo NextTry
                    End If
                End If

            Else
                gf_AutoIncrement = passedValue
                Exit Function
            End If
        Else
            gf_AutoIncrement = passedValue
            Exit Function
        End If

		' INV and PROJ results are passed to gp_UpdateInvoiceNum with their braces. INV_NEXT and
		' other modules are returned without that call.
		If moduleName = "INV" Or moduleName = "PROJ" Then
            gp_UpdateInvoiceNum(moduleName, gf_AutoIncrement)
        End If

	End Function
	
End Module
