' Creates a project record for the client shown on this form and keeps one shared default instance
' of the form. The procedure first reads an optional sample project and then probes the Project
' table until the code and phase form an unused ProjectID. It then fills a new row either by
' copying the sample's columns or from the form's client fields, checkboxes and stored interest
' defaults. Finally it inserts the row through a command builder, logs the event, tells the user
' if the ID was renumbered and updates the group tables. Any failure skips the insert and shows
' one warning box.
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form is created on first read and again after it is disposed. A read while fbAllowRead
    ''' is False clears the stored form and returns Nothing, so the next allowed read builds a new
    ''' one.
    ''' </summary>
    Public Shared Property DefInstance() As frmClient
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' m_InitializingDefInstance is True only while the constructor runs here.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmClient()
                m_InitializingDefInstance = False
            End If
            If Not fbAllowRead Then
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal Value As frmClient)
            m_vb6FormDefInstance = Value
        End Set
    End Property


#Region "Function/Sub fp"


    ''' <summary>
    ''' AutoAddNewProject
    ''' </summary>
    Private Sub fp_AutoAddNewProject()
        'ADDS A NEW PROJECT FOR THE CLIENT. IF A SAMPLE PROJECT IS SELECTED ITS FIELDS ARE COPIED,
        'OTHERWISE THE CLIENT, ADDRESS AND DEFAULT SETTINGS FROM THE FORM ARE WRITTEN TO THE NEW RECORD.
        'IF THE PROJECT ID ALREADY EXISTS, THE PHASE IS NUMBERED UNTIL THE ID IS UNIQUE.
        On Error GoTo ProcError
        Dim ds As New DataSet, db As System.Data.OleDb.OleDbDataAdapter, ds_dest As System.Data.OleDb.OleDbDataAdapter
        Dim sSQL As String, dr As DataRow, blnFirstRecord As Boolean
        Dim intcount, x, intconflict As Short, cmd As OleDb.OleDbCommand, daProjectInsert As System.Data.OleDb.OleDbCommandBuilder
        Dim strSourceRecord, strTempNewProjectID, strProjectCode As String

        blnFirstRecord = False

        ' check out connection string
        gp_cnGlobal(True)

        ' A sample is copied only when its ID also returns a row. An ID with no match falls
        ' through to the defaults branch below.
        If f_strcmbProj.Trim <> "" Then 'a sample project had been selected
            strSourceRecord = "SELECT * FROM Project WHERE ProjectID=?;"
            cmd = New OleDb.OleDbCommand(strSourceRecord, cnGlobal)
            cmd.Parameters.AddWithValue("ProjectID", f_strcmbProj)
            ds_dest = New System.Data.OleDb.OleDbDataAdapter(cmd)
            ds_dest.Fill(ds, "SRCProject")
            If ds.Tables("SRCProject").Rows.Count > 0 Then
                blnFirstRecord = True ' There is a source record with data in it
            End If
        End If


        'this adds the new project record
        sSQL = "SELECT * FROM Project WHERE ProjectID = '';"

        db = New System.Data.OleDb.OleDbDataAdapter(New OleDb.OleDbCommand(sSQL, cnGlobal))
        daProjectInsert = New System.Data.OleDb.OleDbCommandBuilder(db)
        db.FillSchema(ds, SchemaType.Source, "DESTProject")
        db.MissingSchemaAction = MissingSchemaAction.Add

        'GET NEXT AVAILABLE ProjectCode from database
        intconflict = 0
        ' The original phase is kept so each retry appends a fresh counter instead of stacking
        ' digits onto an earlier attempt.
        strProjectCode = f_strProjPhase
        Do
            strTempNewProjectID = f_strProjCode & ":" & f_strProjPhase
            '----GET COUNT SERVER SIDE VIA SQL
            cmd = New OleDb.OleDbCommand("SELECT Count(ProjectID) FROM Project WHERE projectID=?", cnGlobal)
            cmd.Parameters.AddWithValue("ProjectID", Trim(strTempNewProjectID))
            ' Each pass asks the database whether the candidate ID exists. For example, code
            ' "P100" and phase "A" try "P100:A", then "P100:A1", then "P100:A2", stopping at the
            ' first count of zero.
            intcount = CShort(cmd.ExecuteScalar)
            cmd = Nothing
            '-----INCREMENT BY 1 IF FOUND ELSE JUST BREAK AND MOVE ON
            If intcount > 0 Then
                ' -1 marks that the user's ID was changed, which triggers the notice after the
                ' insert.
                intconflict = -1
                x = x + 1
                f_strProjPhase = strProjectCode & x
                ' Phases are capped at 10 characters by keeping the rightmost part. Base
                ' "ABCDEFGHIJ" with counter 1 gives "ABCDEFGHIJ1", which becomes "BCDEFGHIJ1", so
                ' the counter digits survive.
                If Len(f_strProjPhase) > 10 Then
                    f_strProjPhase = Microsoft.VisualBasic.Right(f_strProjPhase, 10)
                End If
            Else
                Exit Do
            End If
        Loop

        strTempNewProjectID = f_strProjCode & ":" & f_strProjPhase

        dr = ds.Tables("DESTProject").NewRow

        dr.Item("ProjectCode") = f_strProjCode
        ' An empty phase leaves ProjectPhase null, and the ID ends in the separator, such as
        ' "P100:".
        If f_strProjPhase <> "" Then
            dr.Item("ProjectPhase") = f_strProjPhase
        End If

        dr.Item("ProjectID") = strTempNewProjectID
        dr.Item("ProjectIsPhase") = 0

        If blnFirstRecord = True Then  ' a record exists, write this record first

            Dim Tbl_src As DataTable
            Tbl_src = ds.Tables("SRCProject")
            Dim strField As String
            ' Source and destination both come from SELECT * on Project, so index x names the same
            ' column in each table. Copying by position depends on that shared column order.
            For x = 0 To Tbl_src.Columns.Count - 1
                ' Columns skipped here keep the key values set above or stay null. These include
                ' any name starting with CALC and the cost, memo and phase details.
                If Not (UCase(Tbl_src.Columns.Item(x).ColumnName) = "PROJECTCODE") And _
                    Not (UCase(Tbl_src.Columns.Item(x).ColumnName) = "PARENTPROJECTID") And _
                    Not (UCase(Tbl_src.Columns.Item(x).ColumnName) = "PROJECTPHASE") And _
                    Not (UCase(Tbl_src.Columns.Item(x).ColumnName) = "PROJECTID") And _
                    Not (UCase(Microsoft.VisualBasic.Left(Tbl_src.Columns.Item(x).ColumnName, 4)) = "CALC") And _
                    Not (UCase(Tbl_src.Columns.Item(x).ColumnName) = "CLICONID") And _
                    Not (UCase(Tbl_src.Columns.Item(x).ColumnName) = "PHASEDESCRIPTION") And _
                    Not (UCase(Tbl_src.Columns.Item(x).ColumnName) = "PHASEPERCENT") And _
                    Not (UCase(Tbl_src.Columns.Item(x).ColumnName) = "PROJECTCOST") And _
                    Not (UCase(Tbl_src.Columns.Item(x).ColumnName) = "PROJECTISPHASE") And _
                    Not (UCase(Tbl_src.Columns.Item(x).ColumnName) = "PROJECTMEMO") Then

                    'write clients company overwriting project name if defined
                    strField = UCase(Tbl_src.Columns.Item(x).ColumnName)
                    Select Case strField
                        Case "CLIENTID"
                            dr.Item(x) = f_strCliID
                        Case "PROJECTNAME"
                            If f_strCliCo <> "" Then
                                dr.Item(x) = f_strCliCo
                            Else
                                dr.Item(x) = "Project by Auto Add"
                            End If
                        Case "PROJECTSTREET"
                            If f_strCliSt <> "" Then
                                dr.Item(x) = f_strCliSt
                            Else
                                ' Each address part takes the client's value when the form has one
                                ' and the sample's value otherwise.
                                dr.Item(x) = Tbl_src.Rows.Item(0).Item(x)
                            End If
                        Case "PROJECTCITY"
                            If f_strCliCity <> "" Then
                                dr.Item(x) = f_strCliCity
                            Else
                                dr.Item(x) = Tbl_src.Rows.Item(0).Item(x)
                            End If
                        Case "PROJECTSTATE"
                            If f_strCliState <> "" Then
                                dr.Item(x) = f_strCliState
                            Else
                                dr.Item(x) = Tbl_src.Rows.Item(0).Item(x)
                            End If
                        Case "PROJECTZIP"
                            If f_strCliZip <> "" Then
                                dr.Item(x) = f_strCliZip
                            Else
                                dr.Item(x) = Tbl_src.Rows.Item(0).Item(x)
                            End If
                        Case "PERCENTCOMPLETE"
                            dr.Item(x) = 0
                        Case "PROJECTSTARTDATE"
                            'Otherwise the new project has no time entered to initialize it and would never be assigned a value.
                            dr.Item(x) = FormatDateTime(Now, DateFormat.ShortDate)
                        Case "PROJECTSERVAMT", "PROJECTEXPAMT"
                            dr.Item(x) = 0
                        Case Else
                            ' Null sample values are not copied, so the new row keeps its own null
                            ' or default.
                            If Not IsDBNull(Tbl_src.Rows.Item(0).Item(x)) Then
                                dr.Item(x) = Tbl_src.Rows.Item(0).Item(x)
                            End If
                    End Select
                End If
            Next x
            Tbl_src = Nothing
            ' at the end of the build in version force lastupdated to now!!
            dr.Item("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)

        Else 'there is not a sample project, just write what we have PROJECT record
            dr.Item("ClientID") = f_strCliID
            dr.Item("EmployeeID") = f_strCliMgr 'the client's project manager is assigned to the new project
            If f_strCliCo <> "" Then
                If f_strCliCo.Length > 50 Then
                    ' Client company names longer than 50 characters are cut to their first 49
                    ' characters.
                    dr.Item("ProjectName") = f_strCliCo.Substring(0, 49)
                Else
                    dr.Item("ProjectName") = f_strCliCo
                End If
            Else
                dr.Item("ProjectName") = "Project by Auto Add"
            End If
            dr.Item("ProjectStatus") = "Active"
            dr.Item("ProjectConType") = "Hourly"
            dr.Item("ProjectStreet") = f_strCliSt
            dr.Item("ProjectCity") = f_strCliCity
            dr.Item("ProjectState") = f_strCliState
            dr.Item("ProjectZip") = f_strCliZip
            dr.Item("PercentComplete") = 0

            If chkJoint_Invoice.Checked = True Then
                ' Checkbox flags are stored as -1 for checked and 0 for unchecked.
                dr.Item("Joint_Invoice") = -1
            Else
                dr.Item("Joint_Invoice") = 0
            End If
            dr.Item("ProjectCost") = 0
            dr.Item("ProjectConAmt") = 0
            dr.Item("ContractLaborAmount") = 0
            dr.Item("ContractExpAmount") = 0
            dr.Item("ProjectConRetainer") = 0
            dr.Item("ProjectIRate") = 0
            dr.Item("ProjectIRateDays") = 0
            dr.Item("ProjectStartDate") = Today
            dr.Item("ProjectStatus") = "Active"
            dr.Item("ProjectStartDate") = FormatDateTime(Now, DateFormat.ShortDate)
            dr.Item("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
            'Service Tax
            If MainServiceTax.Text = "" Then
                dr.Item("MainServiceTax") = 0
            Else
                ' Non-numeric tax text makes CDbl fail, which jumps to ProcError, and no project
                ' is saved.
                dr.Item("MainServiceTax") = CDbl(MainServiceTax.Text)
            End If
            'Expense Tax
            If MainExpenseTax.Text = "" Then
                dr.Item("MainExpenseTax") = 0
            Else
                dr.Item("MainExpenseTax") = CDbl(MainExpenseTax.Text)
            End If
            If chkEmail_Invoice.Checked = True Then
                dr.Item("Email_Invoice") = -1
            Else
                dr.Item("Email_Invoice") = 0
            End If
            If chkTaxExempt.Checked = True Then
                dr.Item("NoTax") = -1
            Else
                dr.Item("NoTax") = 0
            End If
            dr.Item("AlwaysInBR") = 0
            dr.Item("UseProjectMemoOnInv") = 0
            dr.Item("ACRateSwitch") = 0
            dr.Item("Use_ACfromBudgetOnly") = 0
            dr.Item("Use_ECfromBudgetOnly") = 0
            dr.Item("Use_EmpfromBudgetOnly") = 0
            dr.Item("SkipTEEVal") = 0
            dr.Item("SkipELEVal") = 0
            dr.Item("ProjectIsPhase") = 0
            'new fields added 1230 initialize them
            dr.Item("PreventTEEL") = 0
            dr.Item("StopatLimit") = 0
            dr.Item("SeparatePhaseInvoice") = 0
            dr.Item("AutoApproveTE") = 0
            dr.Item("AutoApproveEL") = 0
            dr.Item("SendInvToContact") = 0
            dr.Item("ProjectServAmt") = 0
            dr.Item("ProjectExpAmt") = 0
            dr.Item("StopatCtrlHrs") = 0
            dr.Item("StopatCtrlExp") = 0
            dr.Item("IsPeachtreeProject") = 0

            ' From here to the handler reset, a failing statement is skipped and the row keeps the
            ' value set earlier. This covers a stored interest setting or a combo value the column
            ' cannot accept.
            On Error Resume Next
            ' Stored interest settings override the built-in defaults of 1.5 and 45 days.
            If GetRegistrySettings.gf_GetSettings("INTEREST", "RATE") <> "" Then
                dr.Item("ProjectIRate") = GetRegistrySettings.gf_GetSettings("INTEREST", "RATE") 'grab defaults according to interest rate
            Else
                dr.Item("ProjectIRate") = 1.5
            End If
            If GetRegistrySettings.gf_GetSettings("INTEREST", "DAYS") <> "" Then
                dr.Item("ProjectIRateDays") = GetRegistrySettings.gf_GetSettings("INTEREST", "DAYS") 'grab defaults according to interest rate
            Else
                dr.Item("ProjectIRateDays") = 45
            End If
            If txtMessageOnInvoice.Text.Trim <> "" Then dr.Item("MessageOnInvoice") = txtMessageOnInvoice.Text.Trim

            If cboCurrency.Text <> "" Then
                dr.Item("CurrencyID") = cboCurrency.Value
            End If
            If cboTerms.Text <> "" Then
                dr.Item("TermID") = cboTerms.Value
            End If

            ' Restoring the handler makes later failures in the insert or logging abort to the
            ' warning again.
            On Error GoTo ProcError
        End If


        ' This disables the finish update methods from propagating out
        f_blnRecurssion = True

        ' Store current row
        Dim tempRW As Infragistics.Win.UltraWinGrid.UltraGridRow
        tempRW = Me.gridClient.ActiveRow
        ' Changing ActiveRow can raise grid events, and the flag is True only for this assignment.
        Me.gridClient.ActiveRow = rw

        f_blnRecurssion = False

        ' The row joins the table only after all fields are set, and Update sends it as the
        ' builder-generated INSERT.
        ds.Tables("DESTProject").Rows.Add(dr)
        db.Update(ds.Tables("DESTProject"))
        'WRITE MESSAGE TO EVENT LOG FILE
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project~" & Chr(246) & "~New~" & Chr(246) & "~" & strTempNewProjectID.Trim)

        db = Nothing
        ds_dest = Nothing
        ds = Nothing

        ' The notice shows the renumbered ID the record was actually saved under.
        If intconflict = -1 Then
            Dim msg As String
            msg = "While automatically adding a new " & gs_Project_CusLabels(0) & " for the " & gs_Client_CusLabels(0) & ", BillQuick detected" & vbCrLf
            msg = msg & "that the " & gs_Project_CusLabels(0) & " ID you provided already exists. BillQuick has assigned a new" & vbCrLf
            msg = msg & gs_Project_CusLabels(0) & " ID " & strTempNewProjectID & " to avoid duplicate IDs." & vbCrLf
            MessageBox.Show(msg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Application.DoEvents()
        End If

        ' update group tables, using the project id for group assignment
        gp_UpdateGroupTables(strTempNewProjectID.Trim, "Project", "", False)
        Application.DoEvents()
        Exit Sub

ProcError:
        Dim strErrMsg As String
        strErrMsg = "An unknown Error occurred in frmClient_fp_AutoAddNewProject." & vbLf
        strErrMsg = strErrMsg & " Please contact software vendor.  Error Num: " & Err.Number & ""
        strErrMsg = strErrMsg & " " & vbLf & ErrorToString(Err.Number)
        ' Resume clears the error state before control reaches the message box.
        Resume lExit
lExit:
558:
        ' The handler path alone reaches this label, so normal completion leaves at the Exit Sub
        ' above it.
        MessageBox.Show(strErrMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        On Error Resume Next
        Exit Sub
    End Sub

#End Region

End Class
