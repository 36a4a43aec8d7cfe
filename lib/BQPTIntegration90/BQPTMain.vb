Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports LinkSync

Namespace BQPTIntegration90

''' <summary>
''' The Peachtree link: sends the data file's records of one type to the Peachtree company named in
''' the sync settings (BQSTable PT_COMPANYFILE) and gets them back. The caller sets the data file's
''' connection string (BQConnection) first; CancelPressed tells it the user cancelled a run.
''' </summary>
Public Class BQPTMain
    Public Shared bqDataProvider As String = "JET"
    Public Shared BQConnection As String = ""
    Public Shared CancelPressed As Boolean = False

    Private Const cs_Section As String = "PT"
    Private Const cs_LinkField As String = "PTLinkID"
    Friend Shared ReadOnly gs_PTTypes() As String = {"EMPLOYEE", "VENDOR", "CLIENT", "PROJECT", "ACTIVITY", "EXPENSEITEM", "TE", "EL", "INVOICE", "PAYMENT"}

    ''' <summary>Sends the records of pDataType ("Client", "Project", "TE", ...) to Peachtree.</summary>
    Public Sub SendData(ByVal pDataType As String)
        Run(pDataType, True)
    End Sub

    ''' <summary>Gets the records of pDataType from Peachtree into the data file.</summary>
    Public Sub GetData(ByVal pDataType As String)
        Run(pDataType, False)
    End Sub

    Public Sub ShowSyncSettings()
        Using frm As New Form
            Dim lo_View As New clsSettingsView(frm, "Peachtree Sync Settings", BQConnection, cs_Section, "COMPANYFILE", "Peachtree Company (*.ptc)|*.ptc|All Files (*.*)|*.*", gs_PTTypes)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub Run(ByVal pDataType As String, ByVal pSend As Boolean)
        Dim ls_Type As String = gf_TypeKey(pDataType)
        Dim lo_Progress As BQMYOBIntegration90.frmProgess = Nothing
        CancelPressed = False
        If ls_Type = "" Then Exit Sub

        Using cn As New OleDbConnection(BQConnection)
            cn.Open()
            Dim ls_File As String = gf_GetSettings(cs_Section, "COMPANYFILE", cn, "")
            If ls_File = "" Then
                MessageBox.Show("Please set up the Peachtree Sync Settings before you send or get data.", "Peachtree Sync", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim lo_Company As New Peachtree.PTCompany(ls_File)
            Dim lo_Map As clsLinkMap = gf_LinkMap(ls_Type)
            Dim lo_List As DataTable = lo_Company.List(lo_Map.ListName)
            Dim li_Result As Integer
            Try
                lo_Progress = gf_NamedProgress(New BQMYOBIntegration90.frmProgess, "Peachtree")
                lo_Progress.Show()
                If pSend Then
                    li_Result = gf_SendRecords(cn, cs_Section, cs_LinkField, lo_Map, lo_List, AddressOf lo_Company.NewID, lo_Progress, "", "", "")
                    lo_Company.Save()
                Else
                    li_Result = gf_GetRecords(cn, cs_Section, cs_LinkField, lo_Map, lo_List, lo_Progress)
                End If
                CancelPressed = li_Result < 0
            Finally
                lo_Progress.Close()
            End Try
        End Using
    End Sub
End Class
End Namespace
