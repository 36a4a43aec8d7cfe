Imports System.Data.OleDb
''' <summary>
''' Imports activity codes from the bank in Activity.cdb beside the program: the ticked codes
''' that the data file does not have yet become activities.
''' </summary>
Partial Public Class frmACImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The one shared copy of the screen that DefInstance hands out.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmACImport
    ''' <summary>
    ''' True only while the DefInstance getter is running the constructor.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' The bank's rows, in the same order as the items of lstCodes. A checked index in the list is
    ''' therefore also the row index that cmdImport_Click reads.
    ''' </summary>
    Private f_dtBank As DataTable

    Public Shared Property DefInstance() As frmACImport
        Get
            ' A form that has been closed is disposed, so the next request builds a fresh one
            ' instead of returning the dead form.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmACImport()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmACImport)
            ' Assigning Nothing makes the next Get build a new form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>Lists the codes of the bank.</summary>
    Private Sub frmACImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' When a custom activity label is set, it replaces the designer caption.
        If gs_ActivityCode_CusLabels(0) IsNot Nothing AndAlso gs_ActivityCode_CusLabels(0).Trim <> "" Then Me.Text = "Import " & gs_ActivityCode_CusLabels(0) & " Codes"
        Try
            ' The bank is a separate Jet file in the program's folder. The Using block closes it
            ' as soon as the table is filled, so the file is not held open while the user chooses.
            Using cnBank As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppPath & "\Activity.cdb")
                cnBank.Open()
                f_dtBank = New DataTable()
                ' The ORDER BY fixes the list order, which is also the row order of f_dtBank.
                Using da As New OleDbDataAdapter("SELECT Code, Sub, ActivityDescription, Billable FROM ActivityBank ORDER BY Code, Sub", cnBank)
                    da.Fill(f_dtBank)
                End Using
            End Using
            lstCodes.Items.Clear()
            For Each lRow As DataRow In f_dtBank.Rows
                ' Code "ADM" with sub "01" is shown as "ADM:01  description". An empty or NULL sub
                ' concatenates as "", giving "ADM:  description".
                lstCodes.Items.Add(lRow("Code") & ":" & lRow("Sub") & "  " & lRow("ActivityDescription"))
            Next
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        ' Ticking or unticking Select All sets every item to the same state, overriding single
        ' ticks.
        For i As Integer = 0 To lstCodes.Items.Count - 1
            lstCodes.SetItemChecked(i, chkSelectAll.Checked)
        Next
    End Sub

    ''' <summary>Adds the ticked codes that are new as active activities; codes already there stay as they are.</summary>
    Private Sub cmdImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        ' Nothing ticked means no connection is opened and nothing is written.
        If lstCodes.CheckedIndices.Count = 0 Then
            MessageBox.Show("Please select the codes to import.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim liAdded As Integer
        Try
            Cursor.Current = Cursors.WaitCursor
            gp_cnGlobal(True)
            For Each liIndex As Integer In lstCodes.CheckedIndices
                Dim lRow As DataRow = f_dtBank.Rows(liIndex)
                ' The ID is built exactly as the list shows it. For example, code "ADM" and sub
                ' "01" give "ADM:01", and an empty sub gives "ADM:".
                Dim lsID As String = lRow("Code") & ":" & lRow("Sub")
                ' Codes already in the data file are skipped and left untouched, so liAdded counts
                ' only rows actually inserted.
                If mdlScreenTools.gf_IDExists("Activity", "ActivityID", lsID) Then Continue For
                ' OleDb binds "?" markers by position, not by name. The parameters below must stay
                ' in the column order of this statement. IsInActive is written as the literal 0.
                Using cmd As New OleDbCommand("INSERT INTO Activity (ActivityID, ActivityCode, ActivitySub, ActivityDescription, ActivityBillable, IsInActive, LastUpdated) VALUES (?, ?, ?, ?, ?, 0, ?)", cnGlobal)
                    cmd.Parameters.AddWithValue("@ActivityID", lsID)
                    cmd.Parameters.AddWithValue("@Code", lRow("Code") & "")
                    ' An empty sub is stored as NULL rather than as an empty string.
                    cmd.Parameters.AddWithValue("@Sub", IIf(lRow("Sub") & "" = "", DBNull.Value, lRow("Sub") & ""))
                    cmd.Parameters.AddWithValue("@Description", lRow("ActivityDescription") & "")
                    ' -1 is the Jet value of True.
                    cmd.Parameters.AddWithValue("@Billable", IIf(CBool(lRow("Billable")), -1, 0))
                    ' LastUpdated is stored in universal time, not local time.
                    cmd.Parameters.AddWithValue("@LastUpdated", TimeZone.CurrentTimeZone.ToUniversalTime(Now))
                    cmd.ExecuteNonQuery()
                End Using
                ' Runs once per inserted code, with its new ID.
                gp_UpdateGroupTables(lsID, "Activity")
                liAdded += 1
            Next
            ' The log line holds the user, table, action and the number added, joined by the same
            ' separator throughout.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Activity~" & Chr(246) & "~Import~" & Chr(246) & "~" & liAdded)
            Cursor.Current = Cursors.Default
            ' The count can be 0 when every ticked code already existed.
            MessageBox.Show(liAdded & " code(s) imported.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' An open activity screen shows the new codes.
            If frmMain.DefInstance.IsLoaded("frmActivity") Then frmActivity.DefInstance.fp_PopulateGrid()
        Catch ex As Exception
            ' Inserts made before the failure remain in the data file. Only the cursor is reset
            ' here.
            Cursor.Current = Cursors.Default
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Only closes the screen. Ticked codes that were not imported are simply dropped.
        Me.Close()
    End Sub

End Class
