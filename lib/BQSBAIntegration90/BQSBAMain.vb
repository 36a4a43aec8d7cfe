Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports LinkSync

Namespace BQSBAIntegration90

''' <summary>
''' State shared by the Office Accounting sync routines: the data file's connection (cnGlobal, on
''' gs_ConnectString), the open Office Accounting company (cnSBA) and the cancel flag of the last run.
''' </summary>
Public Class BQSBAMain
    Public Shared cnGlobal As OleDbConnection = New OleDbConnection
    Public Shared cnSBA As OfficeAccounting.SBACompany
    Public Shared CancelPressed As Boolean = False
    Public Shared bqDataProvider As String = "JET"
    Public Shared gs_ConnectString As String = ""

    Friend Const cs_Section As String = "SBA"
    Friend Const cs_LinkField As String = "SBALinkID"
    Friend Shared ReadOnly gs_SBATypes() As String = {"EMPLOYEE", "VENDOR", "CLIENT", "PROJECT", "ACTIVITY", "EXPENSEITEM", "TE", "EL", "INVOICE", "PAYMENT"}

    ''' <summary>
    ''' Sends the records of type pType (all, those of pFilter, or the one whose key is pID) to the
    ''' company pSBA and saves it; a cancel by the user sets CancelPressed.
    ''' </summary>
    Friend Shared Sub gp_Send(ByVal pType As String, ByVal pBQ As OleDbConnection, ByVal pSBA As OfficeAccounting.SBACompany, ByVal pProg As frmProgess, ByVal pFilter As String, ByVal pID As String)
        Dim lo_Map As clsLinkMap = gf_LinkMap(pType)
        CancelPressed = gf_SendRecords(pBQ, cs_Section, cs_LinkField, lo_Map, pSBA.List(lo_Map.ListName), AddressOf pSBA.NewID, pProg, pFilter, pID, "") < 0
        pSBA.Save()
    End Sub

    ''' <summary>Gets the records of type pType from the company pSBA into the data file.</summary>
    Friend Shared Sub gp_Get(ByVal pType As String, ByVal pBQ As OleDbConnection, ByVal pSBA As OfficeAccounting.SBACompany, ByVal pProg As frmProgess)
        Dim lo_Map As clsLinkMap = gf_LinkMap(pType)
        CancelPressed = gf_GetRecords(pBQ, cs_Section, cs_LinkField, lo_Map, pSBA.List(lo_Map.ListName), pProg) < 0
    End Sub
End Class

''' <summary>The progress window of a send or get (the MYOB link's own, with its Cancel button).</summary>
Public Class frmProgess
    Inherits BQMYOBIntegration90.frmProgess

    Public Sub New()
        MyBase.New()
        gf_NamedProgress(Me, "OA")
    End Sub
End Class

Namespace MakeConnections
''' <summary>Opens and closes the data file (cnGlobal) and the Office Accounting company (cnSBA).</summary>
Public Class clsConnection
    Inherits BQSBAMain

    ''' <summary>
    ''' Opens cnGlobal on gs_ConnectString; a new run starts uncancelled. pSyncSettings is True when
    ''' the caller is the sync settings. False, after telling the user, when the file won't open.
    ''' </summary>
    Public Function OpenBQConnection(ByVal pSyncSettings As Boolean) As Boolean
        CancelPressed = False
        Try
            If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
            cnGlobal.ConnectionString = gs_ConnectString
            cnGlobal.Open()
            Return True
        Catch ex As Exception
            MessageBox.Show("Unable to open the data file." & vbCrLf & ex.Message, "Office Accounting Sync", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the Office Accounting company file pFileName as cnSBA. False, after telling the user,
    ''' when no company file is set in the sync settings.
    ''' </summary>
    Public Function OpenSBAConnection(ByVal pFileName As String, ByVal pBQConn As OleDbConnection) As Boolean
        cnSBA = Nothing
        If pFileName & "" = "" Then
            MessageBox.Show("Please choose the Office Accounting company in the Sync Settings before you send or get data.", "Office Accounting Sync", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Try
            cnSBA = New OfficeAccounting.SBACompany(pFileName)
            Return True
        Catch ex As Exception
            MessageBox.Show("Unable to open the Office Accounting company." & vbCrLf & ex.Message, "Office Accounting Sync", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Sub CloseBQConnection()
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
    End Sub

    Public Sub CloseSBAConnection()
        cnSBA = Nothing
    End Sub
End Class
End Namespace

Namespace BQSyncSettings
''' <summary>
''' The Office Accounting sync settings: the company file (SBA_SBA_FILENAME, where the program reads
''' it) and, per record type, send, get and overwrite. subscribeBillQuick turns real-time sync on or
''' off (SBA_SUBSCRIBED).
''' </summary>
Public Class clsSyncSettings
    Inherits Form
    Public SBAConn As OfficeAccounting.SBACompany
    Public BQConn As OleDbConnection
    Friend View As clsSettingsView

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        View = New clsSettingsView(Me, "Office Accounting Sync Settings", BQConn.ConnectionString, BQSBAMain.cs_Section, "SBA_FILENAME", _
            "Office Accounting Company (*.sbc)|*.sbc|All Files (*.*)|*.*", BQSBAMain.gs_SBATypes)
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>pUnsubscribe False subscribes to real-time sync, True ends it.</summary>
    Public Sub subscribeBillQuick(ByVal pUnsubscribe As Boolean)
        gp_WriteSettings(BQSBAMain.cs_Section, "SUBSCRIBED", (Not pUnsubscribe).ToString, BQConn)
    End Sub
End Class
End Namespace

End Namespace

Namespace BQSBAWizard90
''' <summary>The Office Accounting set-up wizard: chooses the company and what is synced, as the sync settings do.</summary>
Public Class frmMain
    Inherits Form
    Public BQConnectionString As String
    Friend View As LinkSync.clsSettingsView

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        View = New LinkSync.clsSettingsView(Me, "Office Accounting Link Wizard", BQConnectionString, "SBA", "SBA_FILENAME", _
            "Office Accounting Company (*.sbc)|*.sbc|All Files (*.*)|*.*", BQSBAIntegration90.BQSBAMain.gs_SBATypes)
        MyBase.OnLoad(e)
    End Sub
End Class
End Namespace
