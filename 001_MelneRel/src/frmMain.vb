Option Strict Off
Option Explicit On

Imports BQClient
Imports BQClient.CLRegistry
Imports BQClient.CLObjAll
Imports BQClient.CoreIntegrationFactory
Imports BQPOC.POCStrings   'uses POC strings
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Net.Mail
Imports MelneRel.Calender2005Module
Imports BQClient.clsTasks
Imports BQClient.clsTasks.CLTasks
Imports System.Web

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Public Function MyUrlEncode(ByVal URLin As String) As String
        Dim InString As String
        InString = URLin

        ' VB compares Nothing equal to "", so a Nothing argument also takes this branch and the
        ' function returns an empty string rather than Nothing.
        If InString = "" Then
            MyUrlEncode = ""

        Else
            InString.Replace("%", "%25")
            InString.Replace("$", "%24")
            InString.Replace("&", "%26")
            InString.Replace("+", "%2B")
            InString.Replace(",", "%2C")
            InString.Replace("/", "%2F")
            InString.Replace(":", "%3A")
            InString.Replace(";", "%3B")
            InString.Replace("=", "%3D")
            InString.Replace("?", "%3F")
            InString.Replace("@", "%40")
            InString.Replace(" ", "%20")
            InString.Replace("""", "%22")
            InString.Replace("<", "%3C")
            InString.Replace(">", "%3E")
            InString.Replace("#", "%23")

            InString.Replace("{", "%7B")
            InString.Replace("}", "%7D")
            InString.Replace("|", "%7C")
            InString.Replace("\", "%5C")
            InString.Replace("^", "%5E")
            InString.Replace("~", "%7E")
            InString.Replace("[", "%5B")
            InString.Replace("]", "%5D")
            InString.Replace("`", "%60")

            MyUrlEncode = InString
        End If


    End Function

End Class
