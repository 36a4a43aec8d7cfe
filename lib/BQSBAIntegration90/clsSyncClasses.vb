Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports OfficeAccounting

' The Office Accounting sync of each record type. Every Send takes the data file (pBQ), the
' company (pSBA), the progress window, a WHERE condition on the records (pFilterString, "" for
' all) and one record's key (pLinkID, Nothing for all); every Get brings the company's list in.

Namespace BQSBAIntegration90.BQClient
''' <summary>
''' Each class here forwards to BQSBAMain with a fixed type key; gf_LinkMap turns the key into the
''' link map, and each key used matches an entry of gs_SBATypes, the list the sync settings show per
''' record type.
''' </summary>
Public Class clsBQClient
    ''' <summary>
    ''' gp_Send saves pSBA after the records go and sets BQSBAMain.CancelPressed when the user
    ''' cancels; every Send and Get overwrites that flag, so a caller running several types in a row
    ''' must check it after each call.
    ''' </summary>
    Public Sub SendClients(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Send("CLIENT", pBQ, pSBA, objProg, pFilterString, pLinkID)
    End Sub
    ''' <summary>
    ''' pFilterString and pLinkID are not passed on because gp_Get takes neither, so every record of
    ''' the type in the company's list comes in whatever they hold; unlike a Send, no Save of the
    ''' company follows.
    ''' </summary>
    Public Sub GetClients(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Get("CLIENT", pBQ, pSBA, objProg)
    End Sub
End Class
End Namespace

Namespace BQSBAIntegration90.BQProject
''' <summary>
''' pSBA must not be Nothing, as gp_Send and gp_Get read pSBA.List at once; OpenSBAConnection leaves
''' cnSBA Nothing when no company file is set or the company will not open.
''' </summary>
Public Class clsProject
    Public Sub SendProjects(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Send("PROJECT", pBQ, pSBA, objProg, pFilterString, pLinkID)
    End Sub
    ''' <summary>
    ''' Brings in the whole project list; as in every Get here, the filter and key arguments go
    ''' unused.
    ''' </summary>
    Public Sub GetProjects(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Get("PROJECT", pBQ, pSBA, objProg)
    End Sub
End Class
End Namespace

Namespace BQSBAIntegration90.BQEmployee
''' <summary>
''' One class serves two record types, "EMPLOYEE" and "VENDOR", each with its own link map, so each
''' kind is sent or brought in only by its own call.
''' </summary>
Public Class clsBQEmployee
    Public Sub SendEmployees(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Send("EMPLOYEE", pBQ, pSBA, objProg, pFilterString, pLinkID)
    End Sub
    Public Sub SendVendors(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Send("VENDOR", pBQ, pSBA, objProg, pFilterString, pLinkID)
    End Sub
    Public Sub GetEmployees(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Get("EMPLOYEE", pBQ, pSBA, objProg)
    End Sub
    Public Sub GetVendors(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Get("VENDOR", pBQ, pSBA, objProg)
    End Sub
End Class
End Namespace

Namespace BQSBAIntegration90.BQItems
''' <summary>
''' Activities and expense items are two types, "ACTIVITY" and "EXPENSEITEM", each with its own link
''' map and company list.
''' </summary>
Public Class clsBQItems
    Public Sub SendActivities(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Send("ACTIVITY", pBQ, pSBA, objProg, pFilterString, pLinkID)
    End Sub
    Public Sub SendExpenseItems(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Send("EXPENSEITEM", pBQ, pSBA, objProg, pFilterString, pLinkID)
    End Sub
    Public Sub GetActivities(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Get("ACTIVITY", pBQ, pSBA, objProg)
    End Sub
    Public Sub GetExpenseItems(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Get("EXPENSEITEM", pBQ, pSBA, objProg)
    End Sub
End Class
End Namespace

Namespace BQSBAIntegration90.BQTime
''' <summary>
''' Time goes under the key "TE", as it stands in gs_SBATypes.
''' </summary>
Public Class clsBQTime
    Public Sub SendTime(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Send("TE", pBQ, pSBA, objProg, pFilterString, pLinkID)
    End Sub
    Public Sub GetTime(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Get("TE", pBQ, pSBA, objProg)
    End Sub
End Class
End Namespace

Namespace BQSBAIntegration90.BQExpenses
''' <summary>
''' These go under "EL", not "EXPENSEITEM", which clsBQItems sends; the two are separate types with
''' separate link maps and lists.
''' </summary>
Public Class clsBQExpenses
    Public Sub SendExpenses(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Send("EL", pBQ, pSBA, objProg, pFilterString, pLinkID)
    End Sub
    Public Sub GetExpenses(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Get("EL", pBQ, pSBA, objProg)
    End Sub
End Class
End Namespace

Namespace BQSBAIntegration90.BQInvoice
Public Class clsBQInvoice
    Public Sub SendInvoices(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        ' gp_Send calls pSBA.Save whether or not the user cancelled, so whatever had been written
        ' to the company before the cancel is saved too.
        BQSBAMain.gp_Send("INVOICE", pBQ, pSBA, objProg, pFilterString, pLinkID)
    End Sub
    Public Sub GetInvoices(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Get("INVOICE", pBQ, pSBA, objProg)
    End Sub
End Class
End Namespace

Namespace BQSBAIntegration90.BQPayment
Public Class clsBQPayment
    Public Sub SendPayments(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Send("PAYMENT", pBQ, pSBA, objProg, pFilterString, pLinkID)
    End Sub
    Public Sub GetPayments(ByVal pBQ As OleDbConnection, ByVal pSBA As SBACompany, ByVal objProg As frmProgess, ByVal pFilterString As String, ByVal pLinkID As String)
        BQSBAMain.gp_Get("PAYMENT", pBQ, pSBA, objProg)
    End Sub
End Class
End Namespace
