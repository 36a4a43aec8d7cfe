''' <summary>
''' Lets the user choose to create a new database, open an existing one or open a sample, along with
''' the database engine, and then closes itself. The shared CheckedChanged handler keeps the
''' controls consistent with the chosen mode. The OK handler turns the checked combination into one
''' of the integer codes below. Callers read OkPressed, SelectedOption and SelectedSampleDatafile
''' once the form has closed, and Cancel leaves OkPressed False.
''' </summary>
Public Class frmOptionDlg
    Private _OkPressed As Boolean
    Private _SelectedOption As Integer
    Private _SelectedSampleDatafile As String

    Public Const newAccess As Integer = 1
    Public Const newMSDE As Integer = 2
    Public Const newSQL As Integer = 3
    Public Const newMySQL As Integer = 4
    Public Const newOracle As Integer = 5

    Public Const openAccess As Integer = 6
    Public Const openMSDE As Integer = 7
    Public Const openSQL As Integer = 8
    Public Const openMySQL As Integer = 9
    Public Const openOracle As Integer = 10
    Public Const openSample As Integer = 11

    Public ReadOnly Property OkPressed() As Boolean
        Get
            Return _OkPressed
        End Get
    End Property
    Public ReadOnly Property SelectedOption() As Integer
        Get
            Return _SelectedOption
        End Get
    End Property

    Public ReadOnly Property SelectedSampleDatafile() As String
        Get
            Return _SelectedSampleDatafile
        End Get
    End Property

    Private Sub frmOptionDlg2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Checking the sample button here lets the shared handler set the starting state: sample
        ' combo enabled at its first entry, and the engine group disabled.
        optSample.Checked = True
    End Sub

    ''' <summary>
    ''' Each change fires this handler for both the button turning off and the one turning on, so it
    ''' rebuilds the whole state from the current Checked values rather than from sender.
    ''' </summary>
    Private Sub optNew_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNew.CheckedChanged, optOpen.CheckedChanged, optSample.CheckedChanged
        If optSample.Checked = True Then
            With Me.cmbSampleCompany
                .Enabled = True
                .SelectedIndex = 0
            End With
            ' In sample mode the engine is forced to Access and its group is locked, so the engine
            ' cannot vary.
            Me.optAccess.Checked = True
            gbDBMS.Enabled = False
        Else
            Me.cmbSampleCompany.Enabled = False
            gbDBMS.Enabled = True
        End If

        ' All three colours are reset first, so only the currently checked mode stays highlighted
        ' in Firebrick.
        Me.optNew.ForeColor = Color.Black
        Me.optOpen.ForeColor = Color.Black
        Me.optSample.ForeColor = Color.Black

        If Me.optNew.Checked = True Then
            Me.optNew.ForeColor = Color.Firebrick
        ElseIf Me.optOpen.Checked = True Then
            Me.optOpen.ForeColor = Color.Firebrick
        ElseIf Me.optSample.Checked = True Then
            Me.optSample.ForeColor = Color.Firebrick
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' For example, New with SQL checked gives newSQL (3), and Open with MSDE gives openMSDE
        ' (7). If no listed engine button is checked, _SelectedOption keeps its earlier value.
        If Me.optNew.Checked = True Then
            If Me.optAccess.Checked = True Then
                Me._SelectedOption = newAccess
            ElseIf Me.optMSDE.Checked = True Then
                Me._SelectedOption = newMSDE
            ElseIf Me.optSQL.Checked = True Then
                Me._SelectedOption = newSQL
            End If
        ElseIf Me.optOpen.Checked = True Then
            If Me.optAccess.Checked = True Then
                Me._SelectedOption = openAccess
            ElseIf Me.optMSDE.Checked = True Then
                Me._SelectedOption = openMSDE
            ElseIf Me.optSQL.Checked = True Then
                Me._SelectedOption = openSQL
            End If
        Else
            Me._SelectedOption = openSample
            ' The sample file is stored only in this branch; the other branches leave the field
            ' unchanged.
            Me._SelectedSampleDatafile = CType(Me.cmbSampleCompany.Value, String)
        End If
        Me._OkPressed = True
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Try
            gp_ShowHelp(113, Me)
        Catch ex As Exception
            ' Help failures go to the shared exception handler instead of escaping the click
            ' event.
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Clearing the flag here means an instance reused after an earlier OK still reports False
        ' when cancelled.
        Me._OkPressed = False
        Me.Close()
    End Sub
End Class
