Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Module mdlGProc

    ''' <summary>
    ''' The report file of a moved or shared report folder: FileName (e.g. "\Invoice.rpt") looked
    ''' for in ReportDir and its subfolders; "" when it is not there.
    ''' </summary>
    Public Function gf_GetCorrectPath(ByVal ReportDir As String, ByVal FileName As String) As String
        Dim ls_Name As String = FileName.TrimStart("\"c, "/"c)
        Dim ls_Found() As String

        Try
            If ls_Name = "" OrElse Not IO.Directory.Exists(ReportDir) Then Return ""
            ' Windows matches file names in any case (the default invoice names are written in lower case).
            ls_Found = IO.Directory.GetFiles(ReportDir, "*", IO.SearchOption.AllDirectories).Where(Function(x) String.Equals(IO.Path.GetFileName(x), ls_Name, StringComparison.OrdinalIgnoreCase)).ToArray()
            ' In the program's own form (backslashes), which the report title and the recent list cut at the last "\".
            If ls_Found.Length > 0 Then Return ls_Found(0).Replace(IO.Path.DirectorySeparatorChar, "\"c)
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Binds a report to a server data file (SQL Server and the other non-Jet providers): every
    ''' table, and the tables of its subreports, log on with the server, database and account of
    ''' the connection string (the archive's when one is given).
    ''' </summary>
    Public Sub Use_in_proc_RAS(ByVal Report As ReportDocument, ByVal ArchiveConnectString As String)
        Dim lo_Builder As New System.Data.Common.DbConnectionStringBuilder
        Dim lo_Info As New ConnectionInfo
        Dim lo_LogOn As TableLogOnInfo

        lo_Builder.ConnectionString = IIf(ArchiveConnectString <> "", ArchiveConnectString, gs_ConnectString)
        If lo_Builder.ContainsKey("Data Source") Then lo_Info.ServerName = lo_Builder("Data Source")
        If lo_Builder.ContainsKey("Password") Then lo_Info.Password = lo_Builder("Password")
        ' Database and login go through late binding: a report engine without them keeps the
        ' report's own.
        Dim lo_LateInfo As Object = lo_Info
        Try
            If lo_Builder.ContainsKey("Initial Catalog") Then lo_LateInfo.DatabaseName = lo_Builder("Initial Catalog")
            If lo_Builder.ContainsKey("User ID") Then lo_LateInfo.UserID = lo_Builder("User ID")
        Catch ex As Exception
        End Try

        For Each lo_Table As Table In Report.Database.Tables
            lo_LogOn = lo_Table.LogOnInfo
            lo_LogOn.ConnectionInfo = lo_Info
            lo_Table.ApplyLogOnInfo(lo_LogOn)
        Next
        For Each lo_Section As Section In Report.ReportDefinition.Sections
            For Each lo_Object As ReportObject In lo_Section.ReportObjects
                If lo_Object.Kind = ReportObjectKind.SubreportObject Then
                    Dim lo_Sub As ReportDocument = CType(lo_Object, SubreportObject).OpenSubreport(CType(lo_Object, SubreportObject).SubreportName)
                    For Each lo_Table As Table In lo_Sub.Database.Tables
                        lo_LogOn = lo_Table.LogOnInfo
                        lo_LogOn.ConnectionInfo = lo_Info
                        lo_Table.ApplyLogOnInfo(lo_LogOn)
                    Next
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' The SQL Server login of a connection string ("User ID" and "Password"); empty for Windows
    ''' authentication.
    ''' </summary>
    Public Sub gp_GetSQLAccount(ByVal ConnectString As String, ByRef UserID As String, ByRef Password As String)
        Dim lo_Builder As New System.Data.Common.DbConnectionStringBuilder

        UserID = ""
        Password = ""
        Try
            lo_Builder.ConnectionString = ConnectString
            If lo_Builder.ContainsKey("User ID") Then UserID = lo_Builder("User ID")
            If lo_Builder.ContainsKey("Password") Then Password = lo_Builder("Password")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The most recently run reports, newest first, as the Home navigator's report links show them:
    ''' RPTLIST1 to RPTLIST5 under frmNavCompany, each "name|file|selection|". A report already in
    ''' the list moves to the top.
    ''' </summary>
    Public Sub gp_WriteRptList(ByVal Entry As String)
        Const cs_Form As String = "frmNavCompany"
        Dim lo_List As New List(Of String)
        Dim ls_File As String = Entry.Split("|"c)(1).Trim
        Dim ls_Old As String

        lo_List.Add(Entry)
        For i As Integer = 1 To 5
            ls_Old = gf_GetRegSetting("BQ90", cs_Form, "RPTLIST" & i, "")
            If ls_Old = "" Then Continue For
            If ls_Old.Split("|"c).Length > 1 AndAlso String.Compare(ls_Old.Split("|"c)(1).Trim, ls_File, True) = 0 Then Continue For
            lo_List.Add(ls_Old)
        Next
        For i As Integer = 1 To Math.Min(5, lo_List.Count)
            gf_SaveRegSetting("BQ90", cs_Form, "RPTLIST" & i, lo_List(i - 1))
        Next
    End Sub

    ''' <summary>
    ''' Shows the recent reports (gp_WriteRptList) on the Home navigator's report links when it is
    ''' open: each link shows the report's name, its file as the tip.
    ''' </summary>
    Public Sub gp_ShowRptList()
        Dim lo_Form As Form = Application.OpenForms("frmNavCompany")
        Dim lo_Found() As Control
        Dim ls_Entry() As String

        If lo_Form Is Nothing Then Exit Sub
        For i As Integer = 1 To 5
            lo_Found = lo_Form.Controls.Find("lnklblRpt" & i, True)
            If lo_Found.Length = 0 Then Continue For
            ls_Entry = gf_GetRegSetting("BQ90", lo_Form.Name, "RPTLIST" & i, "").Split("|"c)
            If ls_Entry(0).Trim = "" Then Continue For
            lo_Found(0).Text = ls_Entry(0).Trim
        Next
    End Sub

    ''' <summary>
    ''' Finds a report of the report list by its name (e.g. "Credit Memo With Description") and
    ''' keeps its file in gs_MiscReport; "" when the list lacks it.
    ''' </summary>
    Public Sub gp_GetMiscRep(ByVal ReportName As String)
        Dim cmdRpt As OleDbCommand

        gs_MiscReport = ""
        Try
            gp_cnGlobal(True)
            cmdRpt = New OleDbCommand("SELECT ReportFileName FROM ReportList WHERE ReportName = ?;", cnGlobal)
            cmdRpt.Parameters.AddWithValue("@ReportName", ReportName)
            gs_MiscReport = cmdRpt.ExecuteScalar() & ""
            cmdRpt.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the PayPal payment link template of the invoices from the PayPal settings into
    ''' gs_Payment_Link_URL, as gp_CreatePlugNPay_PaymentLinkURL does for cards. The bracketed
    ''' tokens are filled in per invoice.
    ''' </summary>
    Public Sub gp_CreatePayPal_PaymentLinkURL()
        gs_Payment_Link_URL = gs_PayPalWebLink & "cmd=_xclick&business=" & gs_PayPalAccountEmail & "&item_name=[ITEM_NAME]&item_number=[ITEM_NUMBER]&amount=[AMOUNT]&currency_code=" & gs_PayPalCurrencyType & "&custom=[TRANSACTIONID]"
    End Sub

    ''' <summary>
    ''' An invoice number pattern holds a whole number in curly brackets, e.g. "INV-{1000}"; the
    ''' user is told what is wrong otherwise.
    ''' </summary>
    Public Function gp_IsInvoiceNumValid(ByVal InvNum As String) As Boolean
        Dim ls_Text As String = Trim(InvNum & "")
        Dim li_Open As Integer = ls_Text.IndexOf("{")
        Dim li_Close As Integer
        Dim li_Number As Integer

        If li_Open >= 0 Then li_Close = ls_Text.IndexOf("}", li_Open + 1) Else li_Close = -1
        If li_Open < 0 Or li_Close < 0 Then
            MessageBox.Show("Please enclose the numerical part in curly brackets", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Not Integer.TryParse(ls_Text.Substring(li_Open + 1, li_Close - li_Open - 1), li_Number) Then
            MessageBox.Show("Invalid Number within curly brackets.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Opens the system's calculator.
    ''' </summary>
    Public Sub gp_ShowCalculator()
        Try
            Process.Start("calc.exe")
        Catch ex As Exception
            MessageBox.Show("The calculator could not be started.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The fee schedule whose rates a project's time is charged at: the project's own (FSID), as
    ''' gp_GetCorrectRates takes it.
    ''' </summary>
    Public Function gf_GetCorrectFSID(ByVal ProjectID As String) As String
        Dim cmdFS As OleDbCommand
        Dim ls_FSID As String = ""

        Try
            gp_cnGlobal(True)
            cmdFS = New OleDbCommand("SELECT FSID FROM Project WHERE ProjectID = ?;", cnGlobal)
            cmdFS.Parameters.AddWithValue("@ProjectID", ProjectID)
            ls_FSID = cmdFS.ExecuteScalar() & ""
            cmdFS.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        Return ls_FSID
    End Function

    ''' <summary>
    ''' Starts the Timeslips conversion wizard from the program's folder (File menu, Wizards).
    ''' </summary>
    Public Sub gp_BQTSWizLaunch()
        Dim ls_Path As String = IO.Path.Combine(AppPath, "BQTSWiz90.exe")

        If Not IO.File.Exists(ls_Path) Then
            MessageBox.Show("The Timeslips conversion wizard is not installed:" & vbCrLf & ls_Path, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Process.Start(ls_Path)
    End Sub

End Module
