' Handles the main form's toolbar clicks for Ledes invoice export and for QuickBooks
' synchronization, picking an action from the clicked tool's key. Most branches first apply gates:
' the paid-user count in gvi_NumOfPaidUsers and a permission slot in gi_QuickBooksSec. A refused
' branch shows a message and stops. A branch that passes either configures an external component
' with the main form's global connection string, database folder, provider and help path and then
' starts it, or asks Yes/No and passes an entity index to SendDataToQB or GetDataFromQB. Toggle
' items save their checked state to registry settings, and the real-time sync toggle also creates
' or releases the shared g_objBQQB bridge, so the unsubscribe path works on the bridge that an
' earlier subscribe left behind.
Option Strict Off
Option Explicit On

#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System
Imports BQQBClient90Net
Imports System.Windows.Forms
Imports BQQBWizard90
Imports BQInstrument90

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Section - Declarations"

#End Region

#Region "Main Menu Handlers - Ledes"

    'Handles the click event of the ledes export menu items - Standard/XML/About  
    Sub mnuExportInvToLedes(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)


        ' The tool key chooses the action, and a key that matches no Case does nothing. Both
        ' export keys share one branch and are told apart later by the format check.
        Select Case e.Tool.Key

            Case "mnuLedes1998Format", "mnuLedes2KXML"

                ' The edition gate uses the paid-user count. A count of 1 gets the first message,
                ' and any other value below 5 (for example 3, and also 0) gets the second. Only a
                ' count of 5 or more reaches the wizard.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                Else

                    ' A new wizard object is created on each click, so no wizard state carries
                    ' over from one export to the next.
                    Dim fclsLedessMainWiz As BQInvoicesToLedesExportWiz90.frmBilllQuickInvoicesToLedesExportMainWiz

                    'set object....
                    fclsLedessMainWiz = New BQInvoicesToLedesExportWiz90.frmBilllQuickInvoicesToLedesExportMainWiz


                    'set connection settings
                    fclsLedessMainWiz.gs_ConnectString = gs_ConnectString
                    ' The connection string, database folder and provider are copied from the main
                    ' form's globals before StartWizard, so the wizard has them in place when it
                    ' runs.
                    fclsLedessMainWiz.gs_DBDir = gs_DBDir
                    fclsLedessMainWiz.gs_DataProvider = gs_DataProvider

                    ' Only the XML key selects XML output. The other key that reaches this point
                    ' is the 1998 item, and it gets FLEF.
                    If e.Tool.Key = "mnuLedes2KXML" Then
                        fclsLedessMainWiz.ExportTo = BQInvoicesToLedesExportWiz90.frmBilllQuickInvoicesToLedesExportMainWiz.ExportFormat.XML
                    Else
                        fclsLedessMainWiz.ExportTo = BQInvoicesToLedesExportWiz90.frmBilllQuickInvoicesToLedesExportMainWiz.ExportFormat.FLEF
                    End If

                    'start
                    fclsLedessMainWiz.StartWizard()

                    'dispose of the object
                    fclsLedessMainWiz = Nothing

                End If

            ' Builds a fixed notice with vbCrLf line breaks and shows it in an information box. No
            ' edition or permission gate applies to this item.
            Case "mnuAboutLedes"

                Dim s As String

                s = "Ledes(R) is a registered trademark of Ledes Organization. To" & vbCrLf
                s = s & "obtain more information about Ledes(R)," & vbCrLf
                s = s & "please visit their web site at:" & vbCrLf & vbCrLf & "http://www.ledes.org" & vbCrLf

                MsgBox(s, MsgBoxStyle.Information, "About Ledes")

        End Select

    End Sub

#End Region

#Region "Main Menu Handlers - QuickBooks"

    ''' <summary>
    ''' Handles every QuickBooks menu item. The objects declared here are local to one click. Only
    ''' g_objBQQB, the registry values and the ff_WriteSettings values outlive the handler.
    ''' </summary>
    Sub mnuQB(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Dim fclsClient As BQQBClient90Net.clsMain
        Dim fclsQBBQQB1 As BQQBClient90.CBQQBBridge
        Dim fclsQBBQQB As BQQBWizard90.frmMain
        Dim s As String

        Dim lb_Value As Boolean
        Dim li_Ret As Integer
        Dim fb_SingleMode As Boolean

        ' Clears the first status-bar panel on every click, before any gate runs, so text from an
        ' earlier action is gone even when a branch exits early.
        DefInstance.sbFrmMain.Items(0).Text = ""

        Select Case e.Tool.Key

            ' The settings dialog is gated only by permission slot 0. The user-count limit is not
            ' checked for this item.
            Case "mnuQBSettings"

                If e.Tool.Key = "mnuQBSettings" Then
                    If gi_QuickBooksSec(0) = 0 Then
                        MessageBox.Show("You need a higher level of permissions to access this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
                ' The client object is created only after the permission check passes, so a
                ' refused user never instantiates it.
                fclsClient = New BQQBClient90Net.clsMain

                Try
                    ' The wait cursor is set inside the Try, so the Finally block restores the
                    ' default cursor even if ShowSyncSetting throws.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    fclsClient.ConnectionString = gs_ConnectString
                    fclsClient.HelpFilePath = gsHelpFilePath
                    fclsClient.HelpId = "212"

                    fclsClient.ShowSyncSetting()

                Catch ex As Exception
                    ' The failure is shown together with the exception text. Control then goes
                    ' through Finally and the handler returns normally.
                    MessageBox.Show("Unable to open the sync settings." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    fclsClient = Nothing
                    Windows.Forms.Cursor.Current = Cursors.Default
                    ' DoEvents lets the form process pending messages after the dialog closes, so
                    ' the cursor reset and repaint take effect at once.
                    System.Windows.Forms.Application.DoEvents()
                End Try


            ' The real-time sync toggle is refused for a single paid user. It is skipped silently
            ' whenever fb_QBMsgOff is True.
            Case "mnuSubscribe" ' Subscribe/Unsubscribe to Time, Client, Project, Phased Invoice events
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show("This feature is not available in BillQuick Lite", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Not fb_QBMsgOff Then
                    Try
                        ' This temporary bridge is used only to change the event subscription and
                        ' is released in Finally. The long-lived connection is a separate object.
                        fclsQBBQQB1 = New BQQBClient90.CBQQBBridge


                        ' The button's Checked state chooses the direction: checked subscribes and
                        ' unchecked unsubscribes. The caption and the registry value follow the
                        ' same choice.
                        If GetStateButtonTool(e.Tool).Checked() Then ' Time Sheet mode - Auto add events for client, project, time, phased invoice to BQQB queue and
                            ' update the QuickBooks url for UI command - Import/Export/Add.
                            fclsQBBQQB1.SubscribeToQBEvents(True)
                            DirectCast(MainMenu.Tools.Item("mnuSubscribe").SharedProps, Infragistics.Win.UltraWinToolbars.ToolPropsBase).Caption = "Real-Tim&e Synchronization with QuickBooks"

                            ' The choice is stored as QB_MNUSUBSCRIBE under BQ90\GENERAL, using
                            ' the same key in both branches.
                            GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "QB_MNUSUBSCRIBE", True)
                            ' A second bridge is stored in the shared g_objBQQB and stays
                            ' connected after this handler returns. When QBFileModeSingle is
                            ' unset, its mode defaults to "1", which is single mode.
                            g_objBQQB = New BQQBClient90.CBQQBBridge
                            g_objBQQB.IsQBSingleMode = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "QBFileModeSingle", "1"))
                            g_objBQQB.ConnectString = gs_ConnectString
                            ' The mode and the connection string are assigned before
                            ' ConnectToQB(True), so the connection is opened with both already
                            ' set.
                            g_objBQQB.ConnectToQB((True))
                        Else ' Unsubcribe 
                            fclsQBBQQB1.SubscribeToQBEvents(False)
                            DirectCast(MainMenu.Tools.Item("mnuSubscribe").SharedProps, Infragistics.Win.UltraWinToolbars.ToolPropsBase).Caption = "Real-Tim&e Sync With QuickBooks"
                            GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "QB_MNUSUBSCRIBE", False)
                            ' Disconnects the shared bridge that an earlier subscribe created,
                            ' then drops the reference.
                            g_objBQQB.ConnectToQB((False))
                            g_objBQQB = Nothing
                        End If

                    Catch e_QBBQQB As Exception
                        ' Steps that ran before the failing call are not undone. If ConnectToQB
                        ' fails, for example, the caption and the registry value have already been
                        ' switched.
                        MessageBox.Show("Unable to change real-time synchronization." & vbCrLf & e_QBBQQB.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        fclsQBBQQB1 = Nothing


                    End Try


                End If

            ' The wizard item is gated first by the paid-user count and then by permission slot 4.
            Case "MnuBQQBWiz" 'QBBQQB Wizard
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show("This feature is not available in BillQuick Lite.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If e.Tool.Key = "MnuBQQBWiz" Then
                    If gi_QuickBooksSec(4) = 0 Then
                        MessageBox.Show("You need a higher level of permissions to access this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
                Try
                    ' The form is created inside the Try, so a failure during construction or
                    ' while the dialog runs reaches the Catch.
                    fclsQBBQQB = New BQQBWizard90.frmMain
                    fclsQBBQQB.ConnectionString = gs_ConnectString

                    fclsQBBQQB.ShowDialog()
                Catch
                    ' The bare Catch discards the exception and shows only a fixed text.
                    MessageBox.Show("Error in BQQB Wizard", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    ' The form is disposed only if it was created. If New threw, the variable is
                    ' still Nothing and nothing is disposed.
                    If fclsQBBQQB IsNot Nothing Then fclsQBBQQB.Dispose()
                    fclsQBBQQB = Nothing
                End Try

            ' Single-mode linking uses the same gates as the wizard: a single paid user is
            ' refused, and so is a zero in permission slot 4.
            Case "MnuBQQBSM"

                'Instantiation of BQQB Single Mode Object...
                
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show("This feature is not available in BillQuick Lite.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gi_QuickBooksSec(4) = 0 Then
                    MessageBox.Show("You need a higher level of permissions to access this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ' Sets the link properties through the class name before start(). The provider is
                ' upper-cased first.
                QBLink90.clsLink.Provider = gs_DataProvider.ToUpper
                QBLink90.clsLink.Database = gs_DBDir
                QBLink90.clsLink.ConnectionString = gs_ConnectString
                QBLink90.clsLink.HelpFile = gsHelpFilePath
                QBLink90.clsLink.HelpIndex = 310
                QBLink90.clsLink.ApplicationID = "BQCLIENT"
                QBLink90.clsLink.ApplicationName = "BillQuick<->QuickBooks by Contoso Ltd."
                ' The settings file path is built from Application.StartupPath, so it points to
                ' the executable's folder.
                QBLink90.clsLink.SettingPath = Application.StartupPath & "\Sample_Datafile2008.bqs"
                QBLink90.clsLink.UseBQSTable = True
                ' Here an unset QBFileModeSingle defaults to "0". So with no stored value this
                ' branch picks QBMulti, while the subscribe branch picks single mode.
                Dim fb_Ret As Boolean = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "QBFileModeSingle", "0"))
                If fb_Ret Then
                    QBLink90.clsLink.ConnectionMode = QBLink90.QBVars.QBConnecitonMode.QBSingle
                Else
                    QBLink90.clsLink.ConnectionMode = QBLink90.QBVars.QBConnecitonMode.QBMulti
                End If

                ' start() is called outside any Try, so an exception from it propagates out of the
                ' handler.
                QBLink90.clsLink.start()

           ' The send parent item only checks permission slot 1. When the check passes, this
           ' branch does nothing more.
           Case "mnuQBSend"

                If e.Tool.Key = "mnuQBSend" Then
                    If gi_QuickBooksSec(1) = 0 Then
                        MessageBox.Show("You need a higher level of permissions to access this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If


           ' The get parent item only checks permission slot 2. As with the send item, passing the
           ' check leads to no further action.
           Case "mnuQBGet"

                If e.Tool.Key = "mnuQBGet" Then
                    If gi_QuickBooksSec(2) = 0 Then
                        MessageBox.Show("You need a higher level of permissions to access this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If

           ' The report item checks the paid-user count and then permission slot 5, and nothing
           ' follows when both pass.
           Case "MnuQBRpt"

                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show("This feature is not available in BillQuick Lite.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If e.Tool.Key = "MnuQBRpt" Then
                    If gi_QuickBooksSec(5) = 0 Then
                        MessageBox.Show("You need a higher level of permissions to access this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If

            ' Each send item asks for confirmation with No as the default button. The comparison
            ' with 6 is DialogResult.Yes, so only a Yes answer sends. The first argument picks the
            ' entity, and the other arguments are the same for every send. These items have no
            ' user-count or permission check here.
            Case "mnuQBSendEmployee"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Employee
                    SendDataToQB(0, "", False, False)
                End If

            Case "MnuQBSendVendors"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Vendors
                    SendDataToQB(1, "", False, False)
                End If

            Case "mnuQBSendClients"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Clients
                    SendDataToQB(2, "", False, False)
                End If

            ' The entity indices do not follow menu order. Projects use 3, activities 4, expense
            ' codes 5 and accounts 6.
            Case "mnuQBSendProjects"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Projects
                    SendDataToQB(3, "", False, False)
                End If

            Case "mnuQBSendAccounts"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Accounts
                    SendDataToQB(6, "", False, False)
                End If

            Case "mnuQBSendActivity"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Activities
                    SendDataToQB(4, "", False, False)
                End If

            Case "mnuQBSendExpense"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Expense Code
                    SendDataToQB(5, "", False, False)
                End If

            Case "mnuQBSendPrjExpense"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Project Expense
                    SendDataToQB(7, "", False, False)
                End If

            Case "mnuQBSendTimeEntries"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Time Entries
                    SendDataToQB(8, "", False, False)
                End If

            Case "mnuQBSendInvoice"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Invoices
                    SendDataToQB(9, "", False, False)
                End If

            Case "mnuQBSendPayment"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' Payment
                    SendDataToQB(10, "", False, False)
                End If

            Case "mnuQBSendVendorBills"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                       MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    ' VendorBills
                    SendDataToQB(11, "", False, False)
                End If

            ' Send-all passes 13. No send item uses 12, which appears only on the get side.
            Case "mnuQBSendAll"
                If MessageBox.Show("Are you sure you want to send data to QuickBooks?", "BillQuick", _
                       MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    'send all Objhects to QB
                    SendDataToQB(13, "", False, False)
                End If

            ' The get items mirror the send items. GetDataFromQB takes only the entity index, each
            ' entity keeps the same number it has on the send side, and the same Yes check
            ' applies.
            Case "mnuQBGetFEmployee"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                       MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(0)
                End If

            Case "mnuQBGetVendors"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                   MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(1)
                End If

            Case "mnuQBGetFCustomers"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(2)
                End If

            Case "mnuQBGetFJobs"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(3)
                End If

            Case "mnuQBGetFAccounts"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                                  MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(6)
                End If

            Case "mnuQBGetFActivity"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                  MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(4)
                End If

            Case "mnuQBGetFExpCodes"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                   MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(5)
                End If

            Case "mnuQBGetFJobExp"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                   MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(7)
                End If


            Case "mnuQBGetFTimeEntries"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(8)
                End If


            Case "mnuQBGetFInvoice"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(9)
                End If

            Case "mnuQBGetFPayments"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(10)
                End If

            Case "mnuQBGetFVendorBills"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(11)
                End If

            ' Estimates use index 12, and they exist only as a get item.
            Case "mnuQBGetFEstimates"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(12)
                End If


            ' Get-all passes 13, matching send-all.
            Case "mnuQBGetFAll"
                If MessageBox.Show("Are you sure you want to get data from QuickBooks?", "BillQuick", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                    GetDataFromQB(13)
                End If

            ' Shows a fixed multi-line notice in an information box. No gate applies.
            Case "mnuAboutQB"

                s = "QuickBooks(R) is a registered trademark of Intiut Inc. To" & vbCrLf
                s = s & "obtain more information about QuickBooks or other Intuit" & vbCrLf
                s = s & "products, please visit their web site at:" & vbCrLf & vbCrLf & "http://www.Intuit.com" & vbCrLf
                MsgBox(s, MsgBoxStyle.Information, "About QuickBooks")

            ' The single-mode toggle saves its checked state to QBFileModeSingle. The subscribe
            ' and link branches read that value the next time they run. The toggle is skipped when
            ' fb_QBMsgOff is True.
            Case "mnuSingleMode"

                If Not fb_QBMsgOff Then
                    fb_SingleMode = GetStateButtonTool(e.Tool).Checked()
                    If fb_SingleMode = True Then
                        GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "QBFileModeSingle", True)
                    Else
                        GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "QBFileModeSingle", False)
                    End If

                End If

            ' The delete toggle stores its value twice: through ff_WriteSettings under
            ' FRMMAIN/QB_DELETE as the text of the Boolean ("True" or "False"), and in the
            ' registry under QB_DELETE. Both If branches write the same two keys and differ only
            ' in the value. The toggle is skipped when fb_QBMsgOff is True.
            Case "MnuQbDelete" ' Delete from QB.

                If Not fb_QBMsgOff Then
                    lb_Value = GetStateButtonTool(e.Tool).Checked()

                 
                    If lb_Value Then
                        li_Ret = ff_WriteSettings("FRMMAIN", "QB_DELETE", CStr(lb_Value))
                        GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "QB_DELETE", True)

                    Else
                        li_Ret = ff_WriteSettings("FRMMAIN", "QB_DELETE", CStr(lb_Value))
                        GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "QB_DELETE", False)

                    End If


                End If

        End Select

    End Sub

#End Region

End Class
