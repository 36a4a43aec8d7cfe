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
    ''' <summary>
    ''' Percent-encodes a string by chaining String.Replace calls, each swapping one listed ASCII
    ''' character for "%" plus its uppercase hex code; characters not in the chain, such as letters,
    ''' digits, "-", ".", "_", "!", "*", "(", ")", "'" and non-ASCII text, pass through unchanged.
    ''' </summary>
    Public Function MyUrlEncode(ByVal URLin As String) As String
        Dim InString As String
        InString = URLin

        ' VB compares Nothing equal to "", so a Nothing argument also takes this branch and the
        ' function returns an empty string rather than Nothing.
        If InString = "" Then
            MyUrlEncode = ""

        Else
            ' The "%" swap must run first because every later replacement inserts "%"; if it ran
            ' afterwards, "a b" would become "a%20b" and then "a%2520b".
            InString = InString.Replace("%", "%25")
            ' From here on the order is free, since replacement texts hold only "%", digits and
            ' the letters A to F, none of which a later line changes.
            InString = InString.Replace("$", "%24")
            InString = InString.Replace("&", "%26")
            InString = InString.Replace("+", "%2B")
            InString = InString.Replace(",", "%2C")
            InString = InString.Replace("/", "%2F")
            InString = InString.Replace(":", "%3A")
            InString = InString.Replace(";", "%3B")
            InString = InString.Replace("=", "%3D")
            InString = InString.Replace("?", "%3F")
            InString = InString.Replace("@", "%40")
            ' Spaces become "%20", not "+", and because "+" was already escaped to "%2B" the two
            ' stay distinguishable.
            InString = InString.Replace(" ", "%20")
            InString = InString.Replace("""", "%22")
            InString = InString.Replace("<", "%3C")
            InString = InString.Replace(">", "%3E")
            InString = InString.Replace("#", "%23")

            InString = InString.Replace("{", "%7B")
            InString = InString.Replace("}", "%7D")
            InString = InString.Replace("|", "%7C")
            InString = InString.Replace("\", "%5C")
            InString = InString.Replace("^", "%5E")
            InString = InString.Replace("~", "%7E")
            InString = InString.Replace("[", "%5B")
            InString = InString.Replace("]", "%5D")
            InString = InString.Replace("`", "%60")

            MyUrlEncode = InString
        End If


    End Function

End Class
