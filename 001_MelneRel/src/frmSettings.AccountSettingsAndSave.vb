' Changes the database password and saves the general settings of this form. The password change
' checks the current password against the one held in memory. It then confirms that the new one
' round-trips through gf_crypt and changes it either on the server through sp_password or in the
' database file through DAO. After that it stores the encrypted form in the registry and in the
' settings store, plus a side file in the file case, and last updates the in-memory connect string
' and password. Saving fills in and formats the numeric boxes, writes any changed invoice and
' project counters, and logs the change.
Option Strict Off
Option Explicit On
Imports System.IO
Partial Public Class frmSettings

	Inherits System.Windows.Forms.Form

#Region "Account Settings"
    Private Sub cmdChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChange.Click
        Dim sNewPwdRev As String
        Dim sNewPwdValidate As String, sNewPwdEnc As String
        Dim eMsg As String
        Dim lcnt As Integer
        Dim cmdcreate As OleDb.OleDbCommand
        Dim parm1, parm2 As OleDb.OleDbParameter
        Dim sEncryptedPwd As String
        Dim result As Integer
        On Error GoTo PROC_ERR
        Dim DB As DAO.Database
        ' The current password is compared ignoring case and surrounding spaces, unlike the
        ' new-password check that follows.
        If txtOldPwd.Text.Trim.ToUpper <> gs_DBPwd.ToUpper Then
            eMsg = " The Current password you have entered is not correct" & vbLf
            MessageBox.Show(eMsg, "Incorrect Password", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Both entries must match exactly, including case, and the text of the first box is the one applied.
        If txtNewPwd1.Text.Trim <> txtNewPwd2.Text.Trim Then
            eMsg = " The new password in both input boxes are not matching." & vbLf
            MessageBox.Show(eMsg, "Mismatch Password", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If
        sNewPwdRev = Trim(txtNewPwd1.Text)

        ' Encrypts, then checks that decrypting gives the same text back. After 101 mismatches it
        ' shows a message and stops before the password is changed anywhere.
        Do

            ' sNewPwdEnc from the pass whose decryption matched is the value saved to the registry
            ' and settings further down.
            sNewPwdEnc = gf_crypt("E", "BQE", sNewPwdRev)

            sNewPwdValidate = gf_crypt("D", "BQE", sNewPwdEnc)

            If sNewPwdValidate = sNewPwdRev Then
                Exit Do
            Else
                lcnt = lcnt + 1
                If lcnt > 100 Then
                    MessageBox.Show("Error encrypting the password", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Loop
        ' The SQL path uses the shared connection, which gp_cnGlobal(True) prepares before the
        ' command is built on it.
        If UCase(gs_DataProvider) = "SQL" Then
            gp_cnGlobal(True)
            cmdcreate = New OleDb.OleDbCommand("sp_password", cnGlobal)
            cmdcreate.CommandType = CommandType.StoredProcedure
            parm1 = cmdcreate.Parameters.AddWithValue("@old", gs_DBPwd)
            parm1.Direction = ParameterDirection.Input
            parm2 = cmdcreate.Parameters.AddWithValue("@new", txtNewPwd1.Text.Trim)
            parm2.Direction = ParameterDirection.Input
            result = cmdcreate.ExecuteNonQuery()
            ' This setting name is written again at 78 and 100 with sNewPwdEnc, the gf_crypt
            ' value, rather than this DoEncrypt value.
            sEncryptedPwd = DoEncrypt(txtNewPwd1.Text.Trim)
            ff_WriteSettings("", "BQDBPassword", sEncryptedPwd)

        Else
            ' The shared connection is closed before the database file is opened exclusively
            ' below.
            If cnGlobal.State = ConnectionState.Open Then
                cnGlobal.Close()
            End If
            Dim DBE As New DAO.DBEngine
            ' The second argument opens the file exclusively and the third leaves it writable,
            ' both of which NewPassword needs; the old password is still required to open it.
            DB = DBE.OpenDatabase(gs_DBDir, True, False, ";pwd=" & gs_DBPwd)
            DB.NewPassword(gs_DBPwd, txtNewPwd1.Text.Trim)
            DB.Close()
            DB = Nothing
        End If

        GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "PWD", sNewPwdEnc)
        If UCase(gs_DataProvider) = "SQL" Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", "", "SQLSaPwd", sNewPwdEnc)
            ff_WriteSettings("", "BQDBPASSWORD", sNewPwdEnc)
            Dim arrSub() As String
            Dim s As String

            ' Takes the user name from the connect string segment containing "User ID=". For
            ' example "User ID=sa" gives "sa". If several segments match, the last wins; if none
            ' match, s stays Nothing and that is what gets saved.
            arrSub = gs_ConnectString.Split(";")
            For i As Integer = 0 To arrSub.Length - 1

                If arrSub(i).Contains("User ID=") Then
                    s = arrSub(i).Replace("User ID=", "")

                End If

            Next

            GetRegistrySettings.gf_SaveRegSetting("BQ90", "", "SQLSaID", s)
            ff_WriteSettings("", "BQSAID", s)
            ff_WriteSettings("", "BQDBUSERID", s)
        End If

        ' For example, ";Password=abc;" becomes ";Password=xyz;" when the new password is xyz;
        ' this needs gs_DBPwd to still hold the old value, so it runs before the next line.
        gs_ConnectString = gs_ConnectString.Replace("Password=" & gs_DBPwd, "Password=" & sNewPwdRev)

        gs_DBPwd = sNewPwdRev
        ff_WriteSettings("", "BQDBPASSWORD", sNewPwdEnc)
        If UCase(gs_DataProvider) <> "SQL" Then
            Dim myFileName As String
            ' Replaces the last three characters of the database path with PWD, so C:\Data\bq.mdb
            ' gives C:\Data\bq.PWD; CreateText overwrites any existing file.
            myFileName = gs_DBDir.Substring(0, gs_DBDir.Length - 3) & "PWD"
            Dim myFile As System.IO.FileInfo = New System.IO.FileInfo(myFileName)
            Dim sw As System.IO.StreamWriter = myFile.CreateText()
            sw.WriteLine(sNewPwdEnc)
            sw.Close()
        End If
        eMsg = "Database Password was changed successfully!  " & vbCrLf & vbCrLf
        eMsg = eMsg & "IMPORTANT INFORMATION:" & vbCrLf
        eMsg = eMsg & "It is highly recommended that you save a copy  " & vbCrLf
        eMsg = eMsg & "of your new password in a safe place. If you  " & vbCrLf
        eMsg = eMsg & "forget your password, you will NOT be able to  " & vbCrLf
        eMsg = eMsg & "access your data file. " & vbCrLf & vbCrLf
        MessageBox.Show(eMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Exit Sub

' Reached as well when the DAO open or NewPassword fails, so DB is closed here if it was opened;
' settings written before the failure are kept.
PROC_ERR:
        Cursor.Current = Cursors.Default
        If Not DB Is Nothing Then DB.Close()
        gp_ErrHandler(Err.Number, ErrorToString(), "cmdChange_Click", False, True)
    End Sub
    ''' <summary>
    ''' Copies the trimmed folder choice into the backup directory box; an empty result leaves the
    ''' box as it was.
    ''' </summary>
    Private Sub cmdbackupdir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdbackupdir.Click
        On Error GoTo PROC_ERR
        Dim sDestFolder As String
        sDestFolder = Space(512)
        sDestFolder = fnBrowseForFolderNew("Select Report Folder")
        If MyTrim(sDestFolder) <> "" Then
            txtLocbackupdir.Text = MyTrim(sDestFolder)
        End If
PROC_EXIT:
        Exit Sub
PROC_ERR:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmSettings_cmdbackupdir_Click", False, True)
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The invoice number is checked before error handling starts, and only when its box has focus;
    ''' a failed check returns without saving anything.
    ''' </summary>
    Private Sub cmdUpdate_Click()

        If Me.ActiveControl Is txtLastInvNum Then
            If Not gp_IsInvoiceNumValid(txtLastInvNum.Text) Then Exit Sub
        End If

        On Error GoTo PROC_ERR

        ' Blank ceilings become 0 so FormatCurrency always gets a number. Non-numeric rates and
        ' ceilings are also reset to 0, but blank rate boxes stay blank. For example, "abc" in
        ' txtMETCeiling becomes "0" and is then formatted with [Global].DecimalPlaces decimals.
        If txtMETCeiling.Text.Trim = "" Then
            txtMETCeiling.Text = "0"
        End If
        If txtMSTCeiling.Text.Trim = "" Then
            txtMSTCeiling.Text = "0"
        End If


        If txtMET.Text.ToString.Trim <> "" Then
            If Not IsNumeric(Trim(txtMET.Text)) Then
                txtMET.Text = "0"
            End If
        End If
        If txtMST.Text.ToString.Trim <> "" Then
            If Not IsNumeric(Trim(txtMST.Text)) Then
                txtMST.Text = "0"
            End If
        End If

        If txtMETCeiling.Text.ToString.Trim <> "" Then
            If Not IsNumeric(Trim(txtMETCeiling.Text)) Then
                txtMETCeiling.Text = "0"
            End If
        End If
        If txtMSTCeiling.Text.ToString.Trim <> "" Then
            If Not IsNumeric(Trim(txtMSTCeiling.Text)) Then
                txtMSTCeiling.Text = "0"
            End If
        End If

        txtMSTCeiling.Text = FormatCurrency(txtMSTCeiling.Text, [Global].DecimalPlaces)
        txtMETCeiling.Text = FormatCurrency(txtMETCeiling.Text, [Global].DecimalPlaces)

        ' The minimum invoice amount gets the same treatment: blank or non-numeric text becomes 0
        ' before formatting.
        If txtMinInvAmt.Text.ToString.Trim.Length = 0 Then
            txtMinInvAmt.Text = "0"
        Else
            If Not IsNumeric(Trim(txtMinInvAmt.Text)) Then
                txtMinInvAmt.Text = "0"
            End If
        End If

        txtMinInvAmt.Text = FormatCurrency(txtMinInvAmt.Text, [Global].DecimalPlaces)
        Cursor.Current = Cursors.WaitCursor
        lp_LogEnabledDisabled()
        fp_SetDisplayVars(False)
        ' Each counter is written only when its change flag is set, and the flag is cleared
        ' afterwards so a later save does not write it again.
        If fi_InvNumChanged = True Then
            gs_LastInvNum = Trim$(txtLastInvNum.Text)
            gp_UpdateInvoiceNum("INV", gs_LastInvNum)
            fi_InvNumChanged = False
        End If
        gp_GetDefInvNames()
        If fi_LastProjectIDChanged = True Then
            gs_LastProjectID = Trim$(txtLastProjectID.Text)
            gp_UpdateInvoiceNum("PROJ", gs_LastProjectID)

            fi_LastProjectIDChanged = False
        End If
        ' The log line joins user, area, action and text with "~", Chr(246), "~" between fields.
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Settings~" & Chr(246) & "~Modify~" & Chr(246) & "~Global Settings changed")
        Cursor.Current = Cursors.Default
        gp_ShowConfirmMessage("Changes saved successfully!", True)
        Exit Sub
PROC_ERR:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmSettings_cmdUpdate_Click", False, True)
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
#End Region

End Class
