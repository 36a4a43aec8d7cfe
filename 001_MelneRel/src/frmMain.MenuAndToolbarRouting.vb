' Dispatches every click on the MainMenu toolbar manager to the matching menu handler method in
' frmMain. A tool that belongs to a menu is routed by its owning menu's key, and the handler gets
' the original event so it can inspect e.Tool itself. A toolbar button with no owning menu is
' routed first by its numeric Tag and then by its own key. For a key match, the equivalent menu
' tool is fetched from MainMenu.Tools and passed to the handler, so the handler runs as if that
' menu item had been clicked. While a click is handled, a wait cursor and a status message are
' shown, and both are reset when the handler returns or throws.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Enums_NameSpace.BillQuick_Enum
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub MainMenu_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles MainMenu.ToolClick
        Try
            ' When this flag is set, the click is dropped before the cursor or status bar is
            ' touched, so nothing has to be restored.
            If fb_IgnoreToolClick = True Then Exit Sub
            ' Stays Nothing unless one of the toolbar key cases below assigns it, and the check
            ' after dispatch relies on that.
            Dim ob As ToolBase
            Cursor.Current = Cursors.WaitCursor
            ' The first status bar item shows this text until the normal end of the method clears
            ' it.
            frmMain.DefInstance.sbFrmMain.Items(0).Text = " Loading please wait..."

            ' Tools placed on a menu have an OwningMenu. Standalone toolbar buttons have none and
            ' take the Else branch.
            If Not e.Tool.OwningMenu Is Nothing Then
                ' The menu key is lowercased, so its casing in the designer does not matter. A key
                ' not listed here matches no case, and the click does nothing beyond the cursor
                ' and status change.
                Select Case e.Tool.OwningMenu.Key.ToLower
                    ' The File menu and its New, Open and Open Sample submenus all share one
                    ' handler, as does "open1" further down.
                    Case "mnufile", "mnufilenew", "mnufileopen", "mnufileopensample"
                        mnuFile(sender, e)
                    Case "mnuedit"
                        mnuEdit(sender, e)
                    Case "mnuview"
                        mnuView(sender, e)
                    Case "wizards"
                        mnuWizards(sender, e)
                    Case "mnuprojects"
                        mnuProjects(sender, e)
                    Case "mnutimeexpense"
                        mnuTimeExp(sender, e)
                    Case "mnubilling"
                        mnuBilling(sender, e)
                    Case "mnureports"
                        mnuReports(sender, e)
                    Case "mnumemorizedreports"
                        mnuMemorizedReports(sender, e)
                    Case "mnuaging"
                        mnuAging(sender, e)
                    ' The billing and payment report submenus both go to mnuBillingReports, so
                    ' that handler must tell them apart by e.Tool.
                    Case "mnubillings"
                        mnuBillingReports(sender, e)
                    Case "mnupayment"
                        mnuBillingReports(sender, e)
                    Case "mnuclient"
                        mnuClientReports(sender, e)
                    Case "mnucompany"
                        mnuCompanyReports(sender, e)
                    Case "mnuemployee"
                        mnuEmployeeReports(sender, e)
                    Case "mnuproject"
                        mnuProjectReports(sender, e)
                    Case "mnusettings"
                        mnuSettings(sender, e)
                    ' The utilities menu, the repair database menu and "mnuchange" all share
                    ' mnuUtilities.
                    Case "mnusettingsutils", "menurepairdb"
                        mnuUtilities(sender, e)
                    Case "mnuchange"
                        mnuUtilities(sender, e)
                    ' Each accounting integration groups its submenu keys (send, get, sync,
                    ' settings, about) under one handler per integration.
                    Case "menuqb", "mnuqbsend", "mnuqbget", "mnuqbsync"
                        mnuQB(sender, e)
                    Case "mnuexportinvtoledes"
                        mnuExportInvToLedes(sender, e)
                    Case "mnusba", "mnusbasyncsettings", "mnusendtosba", "mnugetfromsba", "mnusyncwithsba", "mnusubscribesba", "mnuaboutsba"
                        mnuSBA(sender, e)
                    Case "mnupt", "mnuptsyncsettings", "mnusendtopt", "mnugetfrompt", "mnusyncwithpt", "mnuptabout"
                        mnuPT(sender, e)
                    Case "mnumyob", "mnumyobsyncsettings", "mnusendtomyob", "mnugetfrommyob", "mnumyobabout"
                        mnuMYOB(sender, e)
                    Case "keyaccounts"
                        mnuPO(sender, e)
                    Case "mnuqbrpt"
                        mnuQBReports(sender, e)
                    Case "mnuhelp"
                        mnuHelp(sender, e)
                    Case "mnuactivity"
                        mnuActivity(sender, e)
                    Case "mnuanalysis"
                        mnuAnalysis(sender, e)
                    Case "open1"
                        mnuFile(sender, e)
                    Case "kaddons"
                        mnuAddOns(sender, e)
                End Select
            Else
                ' Tag is an Object, and with Option Strict Off it is compared to these integers by
                ' late binding. A Tag from 1 to 6 picks a top-level handler, and any other Tag
                ' matches no case.
                Select Case CType(e.Tool, ToolBase).Tag
                    Case 1
                        mnuFile(sender, e)
                    Case 2
                        mnuEdit(sender, e)
                    Case 3
                        mnuView(sender, e)
                    Case 4
                        mnuProjects(sender, e)
                    Case 5
                        mnuTimeExp(sender, e)
                    Case 6
                        mnuBilling(sender, e)
                End Select
                ' This second Select runs whether or not the Tag matched, so a button with both a
                ' Tag from 1 to 6 and a listed key reaches two handlers. These keys are compared
                ' case-sensitively, so "KDocMng", "KEstimate" and "KRetainer" must keep their
                ' capital K.
                Select Case e.Tool.Key
                    Case "kFind"
                        ' Each case swaps the button for the menu tool with the given key and
                        ' calls the handler with MainMenu as sender. The ToolClickEventArgs
                        ' carries no list item, so handlers reached this way must not depend on
                        ' one.
                        ob = MainMenu.Tools("mnuEditFind")
                        mnuFile(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kAC"
                        ob = MainMenu.Tools("mnuViewActivity")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kEC"
                        ob = MainMenu.Tools("mnuViewExpense")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kCompany"
                        ob = MainMenu.Tools("mnuSettingsCompany")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kEmp"
                        ob = MainMenu.Tools("mnuViewEmployee")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))


                    Case "kVendor"
                        ob = MainMenu.Tools("mnuVendors")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kClient"
                        ob = MainMenu.Tools("mnuViewClient")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kProj"
                        ob = MainMenu.Tools("mnuProjectsReview")
                        mnuProjects(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kProjCtrl"
                        ob = MainMenu.Tools("mnuProjectControl")
                        mnuProjects(MainMenu, New ToolClickEventArgs(ob, Nothing))
                    Case "KDocMng"
                        ob = MainMenu.Tools("mnuDocManagement")
                        mnuProjects(MainMenu, New ToolClickEventArgs(ob, Nothing))
                    Case "kFS"
                        ob = MainMenu.Tools("mnuViewFee")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kFSExp"
                        ob = MainMenu.Tools("mnuViewFeeExp")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))


                    Case "kBudget"
                        ob = MainMenu.Tools("mnuProjectsBudget")
                        mnuProjects(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "KEstimate"
                        ob = MainMenu.Tools("mnuProjectsEstimate")
                        mnuProjects(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kBS"
                        ob = MainMenu.Tools("mnuBillingSchedule")
                        mnuBilling(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kTE"
                        ob = MainMenu.Tools("mnuSheetView")
                        mnuTimeExp(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kEL"
                        ob = MainMenu.Tools("mnuProjectsExpense")
                        mnuTimeExp(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kTimer"
                        ob = MainMenu.Tools("mnuViewTimer")
                        mnuTimeExp(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kCalView"
                        ob = MainMenu.Tools("mnuCalendarView")
                        mnuTimeExp(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kSimpleTC"
                        ' Unlike the other cases, this looks up a tool under the button's own key
                        ' rather than a separate menu key.
                        ob = MainMenu.Tools("kSimpleTC")
                        mnuTimeExp(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kBR"
                        ob = MainMenu.Tools("mnuBillingReview")
                        mnuBilling(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kMI"
                        ob = MainMenu.Tools("mnuBillingManInv")
                        mnuBilling(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kIR"
                        ob = MainMenu.Tools("mnuBillingInvoiceReview")
                        mnuBilling(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kPayment"
                        ob = MainMenu.Tools("mnuBillingApply")
                        mnuBilling(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "KRetainer"
                        ob = MainMenu.Tools("mnuRetainerH")
                        mnuBilling(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kRpts"
                        ob = MainMenu.Tools("mnuMoreReports")
                        mnuReports(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kSecurity"
                        ob = MainMenu.Tools("mnuSecurity")
                        mnuFile(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kPrefs"
                        ob = MainMenu.Tools("mnuSettingsPreferences")
                        mnuSettings(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kSet"
                        ob = MainMenu.Tools("mnuSettingsSystem")
                        mnuSettings(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kCustLabel"
                        ob = MainMenu.Tools("mnuCustomLabel")
                        mnuSettings(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kReminder"
                        ob = MainMenu.Tools("mnuViewReminders")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kChange"
                        ob = MainMenu.Tools("mnuChangeActivityID")
                        mnuUtilities(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kNav"
                        ob = MainMenu.Tools("mnuViewNavigator")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kOnline"
                        ob = MainMenu.Tools("mnuHelpBillQuickWeb")
                        mnuView(MainMenu, New ToolClickEventArgs(ob, Nothing))

                    Case "kHelp"
                        ob = MainMenu.Tools("mnuHelpContents")
                        mnuHelp(MainMenu, New ToolClickEventArgs(ob, Nothing))

                End Select
            End If
            ' Pending window messages are pumped only after a toolbar key case ran, letting
            ' whatever the handler opened process its messages before the cursor is reset. The
            ' owning-menu path and the Tag-only path skip this step.
            If Not ob Is Nothing Then Application.DoEvents()
            Cursor.Current = Cursors.Default
            ' The status text is cleared only on normal completion.
            frmMain.DefInstance.sbFrmMain.Items(0).Text = ""
        Catch ex As Exception
            ' Only the cursor is restored here, so after an exception the status bar still shows
            ' the loading message.
            Cursor.Current = Cursors.Default
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

End Class
