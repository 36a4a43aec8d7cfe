' Routes the report commands on the main form's toolbar to the windows that run them. mnuReports
' reads the clicked tool's key and opens the matching window. Each window opened here is a single
' shared instance, either frmReports.DefInstance, frmRptFilter.DefInstance or frmReportList. Each
' one is made an MDI child of this form or a stand-alone taskbar window according to gb_NonMdi,
' then shown and brought forward. Some branches first check gvi_NumOfPaidUsers and stop with a
' message when the licence tier is too low.
#Region "References"
Imports System
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabBar
Imports Infragistics.Win.UltraWinTabs
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.Misc
Imports Infragistics.Win.Printing
Imports C1.Win.C1Spell
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared

Imports BQ.ActivityWizard 'Activity Wizard
Imports BQ.EmployeeWizard 'Employee Wizard
Imports BQ.ClientWizard 'Client Wizard
Imports BQ.QBClient
Imports BQ.ProjectWizard 'Project Wizard
Imports BQ.ExpenseWizard
Imports BQExportToLedesWiz90
Imports BQ.SBA.Integration



#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Public Method"

#Region "MDI Bar Code"
    ''' <summary>
    ''' Handles report tool clicks. It does nothing while fb_IgnoreToolClick is set, and keys that
    ''' match no Case are ignored.
    ''' </summary>
    Public Sub mnuReports(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)


        'Used to disable adding client process when the other procs are muted and popup is thrown.
        If fb_IgnoreToolClick Then Exit Sub

        Dim sKey As String = e.Tool.Key
        Select Case sKey
            Case "mnuReportsStandard"
                Me.Refresh()
                ' DefInstance hands back one shared form, so repeated clicks bring up the same
                ' window instead of opening another.
                Dim frmRptViewFilter As frmReports = frmReports.DefInstance
                ' When gb_NonMdi is False the window is docked inside this MDI parent; otherwise
                ' it floats on its own with a taskbar button.
                If gb_NonMdi = False Then
                    frmReports.DefInstance.MdiParent = Me
                Else
                    frmReports.DefInstance.ShowInTaskbar = True
                End If

                frmRptViewFilter.Show() '8.5.1 Change to Show() to resolve Modality issue
                frmRptViewFilter.BringToFront()

            Case "mnuReportsDesign"
                ' A paid-user count of exactly 1 blocks the report designer; any other count
                ' launches it through fp_LaunchCRW.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.ApplicationModal, "Message")
                Else
                    fp_LaunchCRW()
                End If

            Case "mnuAgingReport"
                ' The shared filter form is set up only through its properties, and
                ' fp_formActivate is called last, once every setting is in place and the form is
                ' shown.
                Dim wrkReportFilter As frmRptFilter = frmRptFilter.DefInstance
                Dim sSQL As String

                ' The path is joined to gs_ReportDir with no separator added, so gs_ReportDir must
                ' already end in a backslash.
                wrkReportFilter.fs_ReportName = gs_ReportDir + "Aging\Aging Report.rpt"
                wrkReportFilter.blnClientsVisible = True
                wrkReportFilter.blnProjectsVisible = False
                wrkReportFilter.blnBillableVisible = False
                wrkReportFilter.blnBilledVisible = False
                wrkReportFilter.blnApprovedVisible = False        '6.5
                wrkReportFilter.blnOTVisible = False
                ' This report uses two date ranges and two combo filters, with the third filter
                ' hidden. Each caption is the text shown when no value is chosen, and each field
                ' is the table column it filters on.
                wrkReportFilter.dateVisible1 = True
                wrkReportFilter.dateVisible2 = True
                wrkReportFilter.filterVisible1 = True
                wrkReportFilter.filterVisible2 = True
                wrkReportFilter.filterVisible3 = False
                wrkReportFilter.dateCaption1 = "All Invoice Dates"
                wrkReportFilter.dateField1 = "TransactionTable.InvoiceDate"
                wrkReportFilter.dateCaption2 = "All Transaction Dates"
                wrkReportFilter.dateField2 = "TransactionTable.TransactionDate"
                ' The caption is the first custom client label plus "s", so a label of "Customer"
                ' gives "All Customers".
                wrkReportFilter.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                wrkReportFilter.filterField1 = "Client.ClientID"
                wrkReportFilter.comboField1 = "ClientID"
                sSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName " & _
                "FROM Client " & _
                "ORDER BY ClientID;"
                ' rsSQL1 fills the first combo with every client, sorted by ID, and comboField1
                ' names the column taken from each row.
                wrkReportFilter.rsSQL1 = sSQL
                wrkReportFilter.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                wrkReportFilter.filterField2 = "Project.ProjectID"
                wrkReportFilter.comboField2 = "ProjectID"
                sSQL = "SELECT ProjectID, ProjectName " & _
                "FROM Project " & _
                "ORDER BY ProjectID;"
                wrkReportFilter.rsSQL2 = sSQL
                If sSQL = "" Then Exit Sub
                If gb_NonMdi = False Then
                    frmRptFilter.DefInstance.MdiParent = Me
                Else
                    frmRptFilter.DefInstance.ShowInTaskbar = True
                End If

                wrkReportFilter.Show()
                wrkReportFilter.BringToFront()
                wrkReportFilter.fp_formActivate()
                ' This only clears the local variable. The form itself stays alive through
                ' DefInstance.
                wrkReportFilter = Nothing
            Case "mnuMoreReports"

                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.ApplicationModal, "Message")
                    Exit Sub
                End If
                ' kRpts is disabled while the window is attached and shown, and it is re-enabled
                ' at the end of this branch.
                MainMenu.Tools("kRpts").SharedProps.Enabled = False
                Me.Refresh()
                Dim frmRptViewFilter As frmReports = frmReports.DefInstance
                ' Showing the form is skipped if DefInstance returns Nothing, but kRpts is still
                ' re-enabled afterwards.
                If Not frmRptViewFilter Is Nothing Then
                    If gb_NonMdi = False Then
                        frmRptViewFilter.MdiParent = Me
                    Else
                        frmRptViewFilter.ShowInTaskbar = True
                    End If

                    frmRptViewFilter.Show()            '8.5.5 - adds stuff to modal window list

                    frmRptViewFilter.BringToFront()
                End If
                MainMenu.Tools("kRpts").SharedProps.Enabled = True

            Case "kReportList"
                ' Licence tiers are checked in order. A count of 1 gets the first message, counts
                ' 2 to 4 get the second (3 users, for example, stop here), and 5 or more go on to
                ' open the list.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.ApplicationModal, "Message")
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.ApplicationModal, "Message")
                    Exit Sub
                End If
                MainMenu.Tools("kReportList").SharedProps.Enabled = False
                If gb_NonMdi = False Then
                    ' This branch uses frmReportList directly rather than through DefInstance.
                    frmReportList.MdiParent = Me
                Else
                    frmReportList.ShowInTaskbar = True
                End If
                frmReportList.Show()
                ' A minimized list is restored to normal size; otherwise the visible list is
                ' raised above the other windows.
                If frmReportList.WindowState = FormWindowState.Minimized Then
                    frmReportList.WindowState = FormWindowState.Normal
                ElseIf frmReportList.Visible = True Then
                    frmReportList.BringToFront()
                End If
                Me.Refresh()
                MainMenu.Tools("kReportList").SharedProps.Enabled = True


        End Select


    End Sub


#End Region

#End Region


End Class
