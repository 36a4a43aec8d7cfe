' Handles voiding, archiving and closing for the payment form. ff_CopyPayment copies the selected
' payment's transaction and payment rows into the archive tables. fp_VoidPayment deletes the live
' rows and, when the sync menu caption matches, removes each linked record through
' gf_DeleteRecordInQB. The rest resets the entry fields, defines the grid's backing table, saves
' layout and column visibility to the registry on close, and formats the amount as it is typed.
' cmbPay.ActiveRow supplies the PayId for both the copy and the void.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports DAO
Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports BQ.Controls.MaskData
Imports System.Data.OleDb
Imports BQ.Win.Resources

Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    'Flag that determines the Journal Entries should be deleted or not

    Private Function ff_CopyPayment() As Boolean
        ' Returns True only when both archive updates finish. On any exception it shows the
        ' message and returns False, but rows already written to TransactionArchive by the first
        ' Update stay written.
        Dim lb_RB2 As Boolean
        Dim adpt As System.Data.OleDb.OleDbDataAdapter
        Dim cbd As System.Data.OleDb.OleDbCommandBuilder
        Dim s_cn As String
        Dim db As DataSet
        Dim adt As OleDb.OleDbDataAdapter
        Dim l_PayID As Guid
        Dim l_RecNo As Integer
        Dim entry() As Object
        Try
            'Archive the payment record into the PaymentArchive table.

            l_PayID = cmbPay.ActiveRow.Cells("PayId").Value
            'Build a SQL string to retrieve transaction records.
            'copy them to transaction archive
            s_cn = "SELECT * FROM TransactionTable " &
            "WHERE TransactionTable.PayID ='" & l_PayID.ToString() & "';"
            ' One DataSet holds both the source and the archive tables, so rows can be moved
            ' between them in memory before a single Update per archive.
            db = New DataSet
            'Create a DataAdapter.
            adt = New OleDb.OleDbDataAdapter(s_cn, gs_ConnectString)

            adt.Fill(db, "TransactionTable")
            'Build a SQL string to populate an empty transaction archive table's structure.
            s_cn = "SELECT * FROM TransactionArchive WHERE 1=2"
            ' The "1=2" query returns no rows but still carries the archive table's schema, which
            ' the command builder needs to generate an INSERT command for this adapter.
            adpt = New OleDb.OleDbDataAdapter(s_cn, gs_ConnectString)
            cbd = New OleDb.OleDbCommandBuilder(adpt)
            adt.Fill(db, "TransactionArchive")
            'Transfer records from transaction table to transaction archive.

            l_RecNo = 0
            ' Rows.Add with an ItemArray assigns values by column position, so the archive columns
            ' must line up with the source columns in order. With zero transactions the loop does
            ' nothing and Update has nothing to insert.
            For l_RecNo = 0 To db.Tables("TransactionTable").Rows.Count - 1
                entry = db.Tables("TransactionTable").Rows(l_RecNo).ItemArray
                db.Tables("TransactionArchive").Rows.Add(entry)
            Next l_RecNo

            ' Each row added in the loop is in the Added state, so Update sends one generated
            ' INSERT per row.
            adpt.Update(db, "TransactionArchive")
            'Clear table structure.
            db.Clear()
            ' db.Clear empties every table but keeps their columns, so the Payment step starts
            ' with no leftover transaction rows.
            s_cn = "SELECT * FROM Payment " &
            "WHERE Payment.PayID ='" & l_PayID.ToString() & "';"
            adt = New OleDb.OleDbDataAdapter(s_cn, gs_ConnectString)

            adt.Fill(db, "Payment")
            'Build SQL string to populate an empty Payment archive table's structure.

            s_cn = "SELECT * FROM PaymentArchive WHERE 1=2"
            adpt = New OleDb.OleDbDataAdapter(s_cn, gs_ConnectString)
            cbd = New OleDb.OleDbCommandBuilder(adpt)
            adt.Fill(db, "PaymentArchive")

            'Transfer records from payment table to paymentarchive

            For l_RecNo = 0 To db.Tables("Payment").Rows.Count - 1
                entry = db.Tables("Payment").Rows(l_RecNo).ItemArray
                db.Tables("PaymentArchive").Rows.Add(entry)
            Next l_RecNo

            adpt.Update(db, "PaymentArchive")

            ' Reached only after both Update calls return.
            lb_RB2 = True

        Catch ex As Exception

            MessageBox.Show(ex.Message)
            lb_RB2 = False

        End Try
        Return lb_RB2
    End Function

    Private Sub fp_VoidPayment()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim sql As String
        Dim i, l_Count As Short
        Dim s_QBLinkID() As String
        Dim oComm As New OleDb.OleDbCommand
        Dim rRd As OleDb.OleDbDataReader
        Dim l_PayId As Guid
        ' Opens the shared connection that both commands below run on.
        gp_cnGlobal(True)

        l_PayId = cmbPay.ActiveRow.Cells("PayId").Value
        ' Indices 0 to 100 give initial room for 101 link IDs per payment; the array grows as needed.
        ReDim s_QBLinkID(100)
        ' Stays -1 unless the reader returns at least one row, so the later check tells "no rows
        ' read" apart from "rows read, none linked".
        l_Count = -1
        'We had trouble archiving the QBLinkTable because it (and the other lookup tables) contain
        'an autonumber primary key that we don't care about, so a straight insert of 
        'all fields does not work.  Instead we will not archive QBLink information but
        'only remove it from the live database.
        If frmMain.DefInstance.MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks" Then

            ' The link IDs have to be read before TransactionTable is deleted below, because
            ' afterwards they cannot be found.
            sql = "SELECT QBLinkID FROM TransactionTable " &
                  "WHERE PayID = '" & l_PayId.ToString & "';"
            With oComm
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = sql
                .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
                rRd = .ExecuteReader

            End With
            Do While rRd.Read()
                If l_Count = -1 Then l_Count = 0
                If Not IsDBNull(rRd("QBLInkID")) Then
                    ' The array grows one slot at a time once the first 101 slots are used, e.g.
                    ' the 102nd ID (l_Count = 101) triggers ReDim Preserve to 101.
                    If l_Count > UBound(s_QBLinkID) Then ReDim Preserve s_QBLinkID(l_Count)
                    s_QBLinkID(l_Count) = Convert.ToString(rRd("QBLInkID"))
                    l_Count = l_Count + 1
                End If
            Loop

            ' The reader has to be closed before the same connection runs the DELETE commands.
            rRd.Close()

        End If

        ' Payment rows go first, then their transactions. Neither delete is wrapped in a
        ' transaction, so a failure between them leaves the payment gone and its transactions in
        ' place.
        sql =
            "DELETE FROM Payment " &
            "WHERE Payment.PayID ='" & l_PayId.ToString() & "';"
        With oComm
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = sql
            .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            .ExecuteNonQuery()

        End With

        sql = "DELETE FROM TransactionTable " &
            "WHERE TransactionTable.PayID ='" & l_PayId.ToString() & "';"
        ' Reuses the command's connection, type and timeout set just above, changing only the SQL.
        oComm.CommandText = sql
        oComm.ExecuteNonQuery()

        ' Runs only after the live rows are gone. Each non-empty link ID is passed to
        ' gf_DeleteRecordInQB with type code 10.
        If l_Count >= 0 Then
            ' The loop runs over the filled slots only. Unfilled slots hold Nothing, which VB
            ' compares equal to "", so they are skipped.
            For i = 0 To l_Count - 1
                If s_QBLinkID(i) <> "" Then
                    gf_DeleteRecordInQB(10, s_QBLinkID(i), False)
                End If
            Next

        End If
        ' Reloads the invoice list so it shows the state after the void.
        Call fp_FillInvoices()

        oComm.Dispose()

        ' From here on any error is ignored, so the cursor is always reset.
        On Error Resume Next

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub fp_NewPayment()
        ' -1 is VB's True value and flags that the form is now entering a new payment.
        fi_AddNew = -1
        cmbPay.Text = ""
        mskPayAmt.Text = ""
        cmbMethod.Text = "Check"
        cmbRef.Text = ""
        chkRetainer.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkAutoApply.CheckState = System.Windows.Forms.CheckState.Unchecked
        cmbMemo.Text = ""
        cmbProj.Text = ""
        lblProjName.Text = ""
        lblPN.Visible = False

        ' The client fields are kept when the view-by combo shows gs_Client_CusLabels(0); for any
        ' other view they are cleared.
        If cmbViewBy.Text.Trim <> gs_Client_CusLabels(0) Then
            cmbClient.Text = ""
            txtCliNotes.Text = ""
        End If

        ' Coming from bFromIR, the stored project is preselected, and the close-up handler is
        ' called by hand so its follow-up logic runs as if the user had picked it.
        If bFromIR Then
            cmbProj.Value = szProjectID
            cmbProj_AfterCloseUp(cmbProj, New EventArgs())
        End If
        ' Lets pending UI messages run first, so the project selection is settled before details
        ' are loaded.
        System.Windows.Forms.Application.DoEvents()
        Call fp_RetrievePaymentDetails()

        On Error Resume Next

        cmbClient.Focus()
        ' Cleared last, after the field resets and the detail reload, so the form starts with no
        ' pending client change.
        fi_ClientChange = 0

    End Sub

    ''' <summary>
    ''' Columns are added by name, and DataTable rejects duplicate names, so this can run only once
    ''' per f_PaymenTable. Amount columns are typed as strings; only Date (DateTime) and ApplyTo
    ''' (Boolean) have typed values.
    ''' </summary>
    Private Sub FillTable()

        'Add the Columns
        f_PaymenTable.Columns.Add("ProjectID", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Inv #", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Date", Type.GetType("System.DateTime"))
        f_PaymenTable.Columns.Add("BillAmt", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Disc", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("RetApplied", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("NetBill", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Credit", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("WriteOff", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Paid", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Bal", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("LateFeeCalc", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("AmtApplied", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("LateFeeRecd", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Row", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("ApplyTo", Type.GetType("System.Boolean"))
        f_PaymenTable.Columns.Add("Foreign", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("CurrentMultiplier", Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("CurrencyDataFormat", Type.GetType("System.String"))
    End Sub

    Private Sub frmPayment_Closed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim s As String
        Dim l_sql As String

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        Try

            ' Bounds are saved only in the normal state. A maximized form saves just State "2", so
            ' the last normal size is kept for restore, and a minimized form saves no geometry.
            If WindowState = FormWindowState.Normal Then

                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", (Me.Top))
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", (Me.Height))
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", (Me.Width))
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", (Me.Left))
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")

            ElseIf WindowState = FormWindowState.Maximized Then

                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")

            End If

            ' Register the column widths, colpos and rowheight
            GetRegistrySettings.gp_RegistrySetColWidths(Me, gridP, CShort((gridP.DisplayLayout.Bands(0).Columns.Count) - 1))
            GetRegistrySettings.gp_RegistrySetRowHeight(Me, gridP)
            GetRegistrySettings.gp_RegistrySetColPos(Me, gridP, CShort((gridP.DisplayLayout.Bands(0).Columns.Count) - 1))

            ' Appending "" turns a Nothing Text into an empty string. Empty selections are not
            ' saved, so the previous registry value survives.
            s = cmbClient.Text & ""
            If s <> "" Then GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "CMBCLIENT", s)
            s = cmbViewBy.Text & ""
            If s <> "" Then GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "CMBVIEWBY", s)
            s = cmbProj.Text & ""
            If s <> "" Then GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "CMBPROJ", s)

            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(TB.Tools("kAutoFit"), StateButtonTool).Checked)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "BF", CType(TB.Tools("kBestFit"), StateButtonTool).Checked)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "ClientStatus", CInt(chkClient.Checked))
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "ProjectStatus", CInt(chkProject.Checked))
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

            gp_ResetStatusbar()

            fp_SaveReadGridColumns(True)

            ' When the flag is set, removes ProjectJournal rows whose LinkID ends in the two
            ' characters {}.
            If (fb_DeleteJournalEntries = True) Then
                l_sql = "DELETE FROM ProjectJournal WHERE LinkID Like '%{}'"
                gf_ExecuteQuery(l_sql, Nothing)
            End If

            Me.Visible = False

            If objBQInstrumentGlobal IsNot Nothing Then
                objBQInstrumentGlobal.EndUsageTrack(Me.Name)
            End If

            If Me.WindowState = FormWindowState.Maximized Then
                ' Records that the form closed maximized before the state is forced back to Normal
                ' below.
                gi_ResizeProblem = -1
            End If

            Me.WindowState = FormWindowState.Normal

        Catch exc As Exception
            Call gp_ExceptionHandler(exc, False, True)

        Finally

            ' Runs even after an error, so the adapters and command are always released. Clearing
            ' DefInstance makes the next use of the form create a fresh instance.
            f_dsCombos.Dispose()
            f_daPayment.Dispose()
            f_daProject.Dispose()
            f_daClient.Dispose()
            f_ObjCmd.Dispose()

            frmPayment.DefInstance = Nothing

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Saves/Reads the hidden state of the grid columns to/from the registry
    ''' </summary>
    Private Sub fp_SaveReadGridColumns(ByVal doSave As Boolean)
        ' Errors are swallowed in both branches. A missing column name stops the remaining columns
        ' from being saved or restored, with no message.
        If doSave Then
            Try
                With gridP.DisplayLayout.Bands(0)

                    'save the hide/show columns status to the registry
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "ProjectID", .Columns("ProjectID").Hidden)
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "Inv #", .Columns("Inv #").Hidden)
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "Date", .Columns("Date").Hidden)
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "NetBill", .Columns("NetBill").Hidden)
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "Paid", .Columns("Paid").Hidden)
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "Bal", .Columns("Bal").Hidden)
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "LateFeeRecd", .Columns("LateFeeRecd").Hidden)
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "LateFeeCalc", .Columns("LateFeeCalc").Hidden)
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "Foreign", .Columns("Foreign").Hidden)

                    GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "ProjectJournal", .Columns("ProjectJournal").Hidden)

                End With
            Catch ex As Exception
            End Try
        Else
            Try
                With gridP.DisplayLayout.Bands(0)

                    ' Defaults apply when nothing is stored yet: the first six columns start
                    ' visible, and LateFeeRecd, LateFeeCalc, Foreign and ProjectJournal start
                    ' hidden.
                    .Columns("ProjectID").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "ProjectID", False)
                    .Columns("Inv #").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Inv #", False)
                    .Columns("Date").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Date", False)
                    .Columns("NetBill").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "NetBill", False)
                    .Columns("Paid").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Paid", False)
                    .Columns("Bal").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Bal", False)
                    .Columns("LateFeeRecd").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "LateFeeRecd", True)
                    .Columns("LateFeeCalc").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "LateFeeCalc", True)
                    .Columns("Foreign").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Foreign", True)

                    .Columns("ProjectJournal").Hidden = gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "ProjectJournal", True)

                End With
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Wired to txtCliNotesFake, not txtCliNotes. Any text change there marks the client as
    ''' changed.
    ''' </summary>
    Private Sub txtCliNotes_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtCliNotesFake.TextChanged
        fi_ClientChange = TriState.True
    End Sub

    Private Sub txtCliNotes_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtCliNotesFake.Enter
        ' Entering the fake box selects the whole text of the real notes box.
        Me.txtCliNotes.SelectionStart = 0
        Me.txtCliNotes.SelectionLength = Len(Me.txtCliNotes.Text)
    End Sub

    Private Sub mskPayAmt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskPayAmt.TextChanged
        ' Chr(0) characters in the mask text are stripped before the numeric test. Empty or
        ' non-numeric input shows as zero; e.g. "1234.5" with DecimalPlaces 2 becomes "$1,234.50"
        ' under a US culture.
        Dim amount As String = mskPayAmt.Text.Replace(Chr(0), "").Trim
        If Not IsNumeric(amount) Then
            amount = 0
        Else
            amount = mskPayAmt.Text.Replace(Chr(0), "").Trim
        End If

        lblMskAmt.Text = FormatCurrency(amount, DecimalPlaces)
    End Sub

    Private Sub chkHidePaidInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHidePaidInv.Click
        ' Reloads the grid so the paid-invoice filter takes effect at once.
        cmdRefresh_Click(False)
    End Sub
End Class 'frmPayment
