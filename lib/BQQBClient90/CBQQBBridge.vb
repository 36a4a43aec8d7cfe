Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports LinkSync

Namespace BQQBClient90

''' <summary>
''' The QuickBooks lists; each number is the one the program's menus and its own enTables give the
''' same list.
''' </summary>
Public Enum enTables
    tblEmployeeCode = 0
    tblEmployee = 0
    tblVendor = 1
    tblClient = 2
    tblProject = 3
    tblActivityCode = 4
    tblExpenseCode = 5
    tblAccount = 6
    tblExpenseLog = 7
    tblTimeEntry = 8
    tblInvoice = 9
    tblPayment = 10
    tblBill = 11
    tblEstimate = 12
    tblAll = 13
    tblCreditMemo = 14
    tblTerms = 15
    tblDraft = 16
    tblClosedTasks = 17
    tblprojecttask = 18
    tblinvoicemsg = 19
    tblProject_FT = 20
End Enum

''' <summary>
''' The bridge between the data file (ConnectString) and the QuickBooks company named in the sync
''' settings (BQSTable QB_COMPANYFILE). ConnectToQB(True) connects, SendDataToQB / GetDataFromQB move
''' one list (or all) each way, keeping the QuickBooks ListID in the tables' QBLinkID, and
''' DeleteQBRecord removes a record's QuickBooks counterpart. PassedID with UsePreferencesBQ off
''' limits a send to that record; NewQBLinkID then holds its ListID.
''' </summary>
Public Class CBQQBBridge
    Public ConnectString As String = ""
    Public UseBQSTable As Boolean = True
    Public BQSettingsPath As String = ""
    Public IsQBSingleMode As Boolean
    Public IsSilentMode As Boolean
    Public UsePreferencesBQ As Boolean = True
    Public HelpFilePath As String = ""
    Public HelpID As Integer
    Public PassedID As String = ""
    Public NewQBLinkID As String = ""
    Public LeaveMsgBoxOpen As Boolean
    Public NoProgressBar As Boolean

    Friend Const cs_Section As String = "QB"
    Private Const cs_LinkField As String = "QBLinkID"
    Private ms_CompanyFile As String = ""
    Private mo_Progress As BQMYOBIntegration90.frmProgess

    ''' <summary>
    ''' pConnect True connects to the QuickBooks company of the sync settings: False, after telling
    ''' the user unless silent, when none is set or the data file won't open. pConnect False
    ''' disconnects and always gives True.
    ''' </summary>
    Public Function ConnectToQB(ByVal pConnect As Boolean) As Boolean
        ms_CompanyFile = ""
        If Not pConnect Then
            CloseProgressScreen()
            Return True
        End If
        Try
            Using cn As New OleDbConnection(ConnectString)
                cn.Open()
                ms_CompanyFile = gf_GetSettings(cs_Section, "COMPANYFILE", cn, "")
            End Using
        Catch ex As Exception
            If Not IsSilentMode Then MessageBox.Show("Unable to open the data file." & vbCrLf & ex.Message, "QuickBooks", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        If ms_CompanyFile = "" AndAlso Not IsSilentMode Then
            MessageBox.Show("Please choose the QuickBooks company file in the QuickBooks Sync Settings.", "QuickBooks", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Return ms_CompanyFile <> ""
    End Function

    ''' <summary>Sends list pTable (tblAll: every list) to QuickBooks. False for a list the link doesn't send, or a cancel.</summary>
    Public Function SendDataToQB(ByVal pTable As enTables) As Boolean
        Return Run(pTable, True)
    End Function

    ''' <summary>Gets list pTable (tblAll: every list) from QuickBooks into the data file.</summary>
    Public Function GetDataFromQB(ByVal pTable As enTables) As Boolean
        Return Run(pTable, False)
    End Function

    ''' <summary>Removes from QuickBooks the record of list pTable that record pID of the data file is linked to (or named alike).</summary>
    Public Function DeleteQBRecord(ByVal pTable As enTables, ByVal pID As String) As Boolean
        Dim ls_Type As String = lf_TypeKey(pTable)
        If ms_CompanyFile = "" OrElse ls_Type = "" OrElse ls_Type = "ALL" Then Return False
        Dim lo_Map As clsLinkMap = gf_LinkMap(ls_Type)
        Dim lo_Company As New QuickBooks.QBCompanyFile(ms_CompanyFile)
        Dim lo_List As DataTable = lo_Company.List(lo_Map.ListName)
        Dim lo_Rec As DataRow = Nothing
        Using cn As New OleDbConnection(ConnectString)
            cn.Open()
            Dim lo_Link As Object = gf_ExecuteQueryScalar("SELECT " & cs_LinkField & " FROM " & lo_Map.BQTable & " WHERE " & lo_Map.BQKey & " = ?;", cn, pID)
            If lo_Link IsNot Nothing Then lo_Rec = lo_List.Rows.Find(CStr(lo_Link))
            If lo_Rec Is Nothing Then lo_Rec = lo_List.Select("Name = '" & pID.Replace("'", "''") & "'").FirstOrDefault
            If lo_Rec Is Nothing Then Return False
            lo_Rec.Delete()
            lo_Company.Save()
            gf_ExecuteQuery("UPDATE " & lo_Map.BQTable & " SET " & cs_LinkField & " = NULL WHERE " & lo_Map.BQKey & " = ?;", cn, pID)
        End Using
        Return True
    End Function

    ''' <summary>
    ''' True turns real-time sync with QuickBooks on (QB_SUBSCRIBED in the settings), False off; without a
    ''' ConnectString, on the data file the program has open (its registry entry, as BQConnection90 reads it).
    ''' </summary>
    Public Sub SubscribeToQBEvents(ByVal pSubscribe As Boolean)
        If ConnectString = "" Then BQConnection90.GetDBConnectString("BQ90", "", ConnectString, "", "", "")
        Using cn As New OleDbConnection(ConnectString)
            cn.Open()
            gp_WriteSettings(cs_Section, "SUBSCRIBED", pSubscribe.ToString, cn)
        End Using
    End Sub

    ''' <summary>Closes the progress window a send left open (LeaveMsgBoxOpen).</summary>
    Public Sub CloseProgressScreen()
        If mo_Progress IsNot Nothing Then mo_Progress.Close()
        mo_Progress = Nothing
    End Sub

    Private Function lf_TypeKey(ByVal pTable As enTables) As String
        Select Case pTable
            Case enTables.tblEmployeeCode : Return "EMPLOYEE"
            Case enTables.tblVendor : Return "VENDOR"
            Case enTables.tblClient : Return "CLIENT"
            Case enTables.tblProject : Return "PROJECT"
            Case enTables.tblActivityCode : Return "ACTIVITY"
            Case enTables.tblExpenseCode : Return "EXPENSEITEM"
            Case enTables.tblAccount : Return "ACCOUNT"
            Case enTables.tblExpenseLog : Return "EL"
            Case enTables.tblTimeEntry : Return "TE"
            Case enTables.tblInvoice : Return "INVOICE"
            Case enTables.tblPayment : Return "PAYMENT"
            Case enTables.tblTerms : Return "TERMS"
            Case enTables.tblAll : Return "ALL"
        End Select
        Return ""
    End Function

    Private Function Run(ByVal pTable As enTables, ByVal pSend As Boolean) As Boolean
        Dim ls_Type As String = lf_TypeKey(pTable)
        If ms_CompanyFile = "" OrElse ls_Type = "" Then Return False
        Dim ls_Types() As String = If(ls_Type = "ALL", gs_Types, New String() {ls_Type})
        Dim ls_ID As String = If(UsePreferencesBQ, "", PassedID & "")
        Dim lo_Company As New QuickBooks.QBCompanyFile(ms_CompanyFile)
        Dim li_Result As Integer = 0

        If Not NoProgressBar AndAlso mo_Progress Is Nothing Then
            mo_Progress = gf_NamedProgress(New BQMYOBIntegration90.frmProgess, "QuickBooks")
            mo_Progress.Show()
        End If
        Try
            Using cn As New OleDbConnection(ConnectString)
                cn.Open()
                For Each ls_One As String In ls_Types
                    Dim lo_Map As clsLinkMap = gf_LinkMap(ls_One)
                    Dim lo_List As DataTable = lo_Company.List(lo_Map.ListName)
                    If pSend Then
                        li_Result = gf_SendRecords(cn, cs_Section, cs_LinkField, lo_Map, lo_List, AddressOf lo_Company.NewListID, mo_Progress, "", ls_ID, NewQBLinkID)
                    Else
                        li_Result = gf_GetRecords(cn, cs_Section, cs_LinkField, lo_Map, lo_List, mo_Progress)
                    End If
                    If li_Result < 0 Then Exit For
                Next
                If pSend Then lo_Company.Save()
            End Using
        Finally
            If Not LeaveMsgBoxOpen Then CloseProgressScreen()
        End Try
        Return li_Result >= 0
    End Function
End Class
End Namespace

Namespace BQQBClient90Net
''' <summary>Opens the QuickBooks sync settings on the data file of ConnectionString.</summary>
Public Class clsMain
    Public ConnectionString As String = ""
    Public HelpFilePath As String = ""
    Public HelpId As String = ""

    Public Sub ShowSyncSetting()
        Using frm As New Form
            Dim lo_View As New LinkSync.clsSettingsView(frm, "QuickBooks Sync Settings", ConnectionString, "QB", "COMPANYFILE", _
                "QuickBooks Company (*.qbw)|*.qbw|All Files (*.*)|*.*", LinkSync.mdlLinkSync.gs_Types)
            frm.ShowDialog()
        End Using
    End Sub
End Class
End Namespace

Namespace BQQBWizard90
''' <summary>The QuickBooks set-up wizard: chooses the company and what is synced, as the sync settings do.</summary>
Public Class frmMain
    Inherits Form
    Public ConnectionString As String = ""
    Friend View As LinkSync.clsSettingsView

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        View = New LinkSync.clsSettingsView(Me, "QuickBooks Link Wizard", ConnectionString, "QB", "COMPANYFILE", _
            "QuickBooks Company (*.qbw)|*.qbw|All Files (*.*)|*.*", LinkSync.mdlLinkSync.gs_Types)
        MyBase.OnLoad(e)
    End Sub
End Class
End Namespace

Namespace QBLink90
Public Class QBVars
    Public Enum QBConnecitonMode
        QBSingle = 0
        QBMulti = 1
    End Enum
End Class

''' <summary>
''' The QuickBooks link as a window of its own: the caller sets the data file and the mode, then
''' start() shows the lists with Send and Get, each run through the bridge.
''' </summary>
Public Class clsLink
    Public Shared ConnectionMode As QBVars.QBConnecitonMode = QBVars.QBConnecitonMode.QBMulti
    Public Shared Provider As String = ""
    Public Shared Database As String = ""
    Public Shared ConnectionString As String = ""
    Public Shared HelpFile As String = ""
    Public Shared HelpIndex As Integer
    Public Shared ApplicationID As String = ""
    Public Shared ApplicationName As String = ""
    Public Shared SettingPath As String = ""
    Public Shared UseBQSTable As Boolean = True

    Public Shared Sub start()
        Dim frm As New Form With {.Text = ApplicationName, .ClientSize = New Size(300, 300), .StartPosition = FormStartPosition.CenterScreen}
        Dim lstTypes As New ListBox With {.Bounds = New Rectangle(10, 10, 280, 245)}
        lstTypes.Items.AddRange([Enum].GetNames(GetType(BQQBClient90.enTables)).Where(Function(n) n <> "tblEmployee").ToArray)
        Dim cmdSend As New Button With {.Text = "Send", .Bounds = New Rectangle(130, 265, 75, 25)}
        Dim cmdGet As New Button With {.Text = "Get", .Bounds = New Rectangle(215, 265, 75, 25)}
        Dim lp_Run = Sub(pSend As Boolean)
                         If lstTypes.SelectedItem Is Nothing Then Exit Sub
                         Dim lo_Bridge As New BQQBClient90.CBQQBBridge With {.ConnectString = ConnectionString, .UseBQSTable = UseBQSTable, .BQSettingsPath = SettingPath, _
                             .IsQBSingleMode = (ConnectionMode = QBVars.QBConnecitonMode.QBSingle), .HelpFilePath = HelpFile, .HelpID = HelpIndex}
                         If Not lo_Bridge.ConnectToQB(True) Then Exit Sub
                         Dim lo_Table As BQQBClient90.enTables = [Enum].Parse(GetType(BQQBClient90.enTables), lstTypes.SelectedItem)
                         Dim lb_Done As Boolean = If(pSend, lo_Bridge.SendDataToQB(lo_Table), lo_Bridge.GetDataFromQB(lo_Table))
                         lo_Bridge.ConnectToQB(False)
                         MessageBox.Show(If(lb_Done, "Task completed!", "The task was not done."), ApplicationName)
                     End Sub
        AddHandler cmdSend.Click, Sub() lp_Run(True)
        AddHandler cmdGet.Click, Sub() lp_Run(False)
        frm.Controls.AddRange(New Control() {lstTypes, cmdSend, cmdGet})
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
End Namespace
