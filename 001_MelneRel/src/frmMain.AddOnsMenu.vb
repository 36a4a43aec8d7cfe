' Handles toolbar clicks that open three separate companion products from the add-ons menu. For
' each recognised tool key, it reads that product's install directory from the registry and asks
' the shell to open it. If that fails, it opens the product's web page instead, and any error from
' that is ignored. Keys it does not recognise are ignored.
Imports System.Deployment.Application
Imports BQActivityWiz90.frmActivityCenter
Imports BQClientWiz90.frmClientWiz
Imports BQEmployeeWiz90.frmEmployeeWiz
Imports BQExpenseWiz90.frmExpenseWiz
Imports BQEFSWiz90.frmEFSWiz
Imports BQSFSWiz90.frmSFSWiz
Imports BQUserManagment90.frmUserAdmin
Imports BQPhasedInv90.frmPhasedInvoice
Imports BQProjectWiz90.frmProjectWiz
Imports BQCompanyWiz90.frmCompanyWiz
Imports BQCCProcess90.frmCCProcess
Imports BQInvoicesToLedesExportWiz90.frmInvoicesToLedesExport
Imports BQQBWizard90.frmQBdialog
Imports System.Data.SqlClient
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Utilities Menu"

    ''' <summary>
    ''' Only the keys "keTools", "kAgent" and "kAssistant" trigger anything; adding another add-on
    ''' means adding a Case with its own registry subkey and fallback page.
    ''' </summary>
    Public Sub mnuAddOns(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' While fb_IgnoreToolClick is set, every click is dropped before any registry read or
        ' process start.
        If fb_IgnoreToolClick Then Exit Sub
        Dim ls_InstallDir As String
        Select Case e.Tool.Key
            Case "keTools"
                Try
                    ' Any exception from the registry read or from Process.Start on the returned
                    ' path falls through to the web-page fallback.
                    ls_InstallDir = GetRegistrySettings.gf_GetfromReg("Software\BRINOMEX\ET90", "InstallDir")
                    Process.Start(ls_InstallDir)
                Catch ex As Exception
                    Try
                        Process.Start(New ProcessStartInfo("http://www.vendor.example/ProductPages/eTools.htm"))
                    Catch ex2 As Exception
                    End Try
                End Try
            Case "kAgent"
                Try
                    ls_InstallDir = GetRegistrySettings.gf_GetfromReg("Software\BRINOMEX\AG90", "InstallDir")
                    Process.Start(ls_InstallDir)
                Catch ex As Exception
                    Try
                        Process.Start(New ProcessStartInfo("http://www.vendor.example/ProductPages/Agent.htm"))
                    Catch ex2 As Exception
                    End Try
                End Try
            Case "kAssistant"
                Try
                    ls_InstallDir = GetRegistrySettings.gf_GetfromReg("Software\BRINOMEX\AS08", "InstallDir")
                    Process.Start(ls_InstallDir)
                Catch ex As Exception
                    Try
                        Process.Start(New ProcessStartInfo("http://www.vendor.example/ProductPages/Assistant.htm"))
                    Catch ex2 As Exception
                    End Try
                End Try
        End Select

    End Sub

#End Region

End Class
