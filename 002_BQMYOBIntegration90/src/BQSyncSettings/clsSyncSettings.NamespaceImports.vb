Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports BQMYOBIntegration90.clsUtilities
Imports BQMYOBIntegration90.clsPublicVariables
Imports BQMYOBIntegration90.clsBQApplicationSetting

Namespace BQSyncSettings
Partial Public Class clsSyncSettings
    Inherits System.Windows.Forms.Form

End Class
End Namespace
