''' <summary>
''' The memo window of a time or expense entry (and of a billing review row, which has two memos):
''' the caller fills txtMemo (and txtMemo2) and names itself in gs_MemoCall; OK writes the memo
''' back to the active row of that caller.
''' </summary>
Public Class frmTimeCardMemo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backs DefInstance; IsLoaded reads it directly, so checking whether the window is open never
    ''' creates a form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmTimeCardMemo

    Friend WithEvents txtMemo As System.Windows.Forms.RichTextBox
    Friend WithEvents txtMemo2 As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    Public Shared Property DefInstance() As frmTimeCardMemo
        Get
            ' A missing or disposed instance is replaced by a new one, so callers of DefInstance
            ' always get a form they can fill and show.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frmTimeCardMemo()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmTimeCardMemo)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>True while the memo window is open.</summary>
    Public Shared Function IsLoaded() As Boolean
        Return m_vb6FormDefInstance IsNot Nothing AndAlso Not m_vb6FormDefInstance.IsDisposed AndAlso m_vb6FormDefInstance.Visible
    End Function

    Public Sub New()
        MyBase.New()
        Me.txtMemo = New System.Windows.Forms.RichTextBox()
        Me.txtMemo2 = New System.Windows.Forms.RichTextBox()
        Me.pnlButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemo2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtMemo2.Height = 100
        Me.cmdOK.Text = "&OK"
        Me.cmdCancel.Text = "&Cancel"
        Me.pnlButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Height = 32
        ' With right-to-left flow, the first control added sits rightmost, so Cancel ends up at
        ' the right edge and OK to its left.
        Me.pnlButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdOK})
        ' Docking is laid out from the last control added to the first, so the button panel takes
        ' the very bottom, txtMemo2 sits above it and txtMemo fills what remains.
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.txtMemo2)
        Me.Controls.Add(Me.pnlButtons)
        Me.AcceptButton = Nothing
        ' Escape presses Cancel, while no key is tied to OK.
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(420, 300)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmTimeCardMemo"
        Me.Text = "Memo"
    End Sub

    Private Sub frmTimeCardMemo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only the billing review has a second memo; retainer payments take one memo for all.
        txtMemo2.Visible = (gs_MemoCall = "FRMBILLREV")
    End Sub

    ''' <summary>Writes the memo back to the active row of the screen that opened this window.</summary>
    Friend Sub fp_SaveMemo()
        ' A blank or whitespace-only memo is stored as an empty string, not as the RTF markup of
        ' an empty box. That keeps the memo flags below at 0: "  " gives "" and flag 0.
        Dim lsMemo As String = IIf(txtMemo.Text.Trim = "", "", txtMemo.Rtf)
        Dim loCell As Infragistics.Win.UltraWinGrid.UltraGridRow = Nothing
        Dim lsColumn As String = "TEMemo"
        ' Each caller maps to the active row of its grid and to the memo column there; TEMemo is
        ' used unless a case names another.
        Select Case gs_MemoCall
            Case "FRMTIMECARD"
                loCell = frmTimeCard.DefInstance.gridTE.ActiveRow
            Case "FRMEXPLOG"
                loCell = frmExpLog.DefInstance.gridEl.ActiveRow : lsColumn = "ELMemo"
            Case "MIED"
                loCell = CType(Application.OpenForms("frmMIED"), frmMIED).gridChgED.ActiveRow : lsColumn = "ELMemo"
            Case "MITD"
                loCell = CType(Application.OpenForms("frmMITD"), frmMITD).gridChgTD.ActiveRow
            Case "IRTIMEENTRYEDIT"
                loCell = CType(Application.OpenForms("frmIRTD"), frmIRTD).gridTD.ActiveRow
            Case "IREXPLOGEDIT"
                loCell = CType(Application.OpenForms("frmIRTD"), frmIRTD).gridED.ActiveRow : lsColumn = "ELMemo"
            Case "FRMBILLREV"
                loCell = CType(Application.OpenForms("frmBillRev"), frmBillRev).gridBR.ActiveRow : lsColumn = "Memo"
                ' The second memo follows the same blank-to-empty rule before the first memo is
                ' written by the shared steps below.
                If loCell IsNot Nothing Then loCell.Cells("Memo2").Value = IIf(txtMemo2.Text.Trim = "", "", txtMemo2.Rtf)
            ' Retainer history writes straight to the database and leaves loCell as Nothing, so
            ' the method ends at the check below. gl_TransID is placed into the IN list as text,
            ' and every matched transaction gets the same memo.
            Case "RETHIS"
                gp_cnGlobal(True)
                Using cmd As New System.Data.OleDb.OleDbCommand("UPDATE TransactionTable SET TransactionMemo = ? WHERE TransactionID IN (" & gl_TransID & ");", cnGlobal)
                    cmd.Parameters.AddWithValue("@Memo", lsMemo)
                    cmd.ExecuteNonQuery()
                End Using
        End Select
        ' Reached with no row when the caller has no active row or gs_MemoCall matches no case,
        ' and then no grid is changed.
        If loCell Is Nothing Then Exit Sub
        loCell.Cells(lsColumn).Value = lsMemo
        ' The flag columns exist only in some bands. They get -1 when a memo is present and 0 when
        ' it is empty.
        If loCell.Band.Columns.Exists("TEMemoExists") Then loCell.Cells("TEMemoExists").Value = IIf(lsMemo = "", 0, -1)
        If loCell.Band.Columns.Exists("ELMemoFlag") Then loCell.Cells("ELMemoFlag").Value = IIf(lsMemo = "", 0, -1)
        ' Update commits the edited cells of the row.
        loCell.Update()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Save errors are reported, and the window closes whether or not the save succeeded.
        Try
            fp_SaveMemo()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closes without writing anything back.
        Me.Close()
    End Sub

End Class
