' Helpers for the main form and its data layer: grid sorting and drawing filters for Infragistics
' controls, window placement and path shortening for display, and database routines that record
' user activity, pick invoice templates and copy report permissions. The database routines double
' single quotes in their string arguments before splicing them into SQL text, then branch on
' gs_DataProvider. When it is "SQL" they use quoted GUID and date strings and server functions;
' otherwise they use the {guid {...}} and #date# literal forms with dates formatted by MakeUSDATE.
' Failures are caught locally and turned into a default return value or passed to
' gp_ExceptionHandler.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinToolbars
Imports BQToolbar
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors
Imports BQMain
Imports BQExplorerBar

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Shared
Imports System.IO
Imports System.Data.OleDb
Partial Module mdlGProc


    ''' <summary>
    ''' Field names and order follow the Win32 CHOOSECOLOR structure used by the common colour
    ''' dialog; rgbResult holds the chosen colour as a COLORREF integer.
    ''' </summary>
    Public Structure CHOOSECOLOR
        Dim lStructSize As Integer
        Dim hWndOwner As Integer
        Dim hInstance As Integer
        Dim rgbResult As Integer
        Dim lpCustColors As String
        Dim flags As Integer
        Dim lCustData As Integer
        Dim lpfnHook As Integer
        Dim lpTemplateName As String
    End Structure

    ''' <summary>
    ''' Compares two UltraGridCell objects by their values converted to Integer, so an integer grid
    ''' column sorts numerically. Both arguments must be UltraGridCell, or the casts throw
    ''' InvalidCastException.
    ''' </summary>
    Public Class intSortComparer
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim xI As Object
            Dim comp As Integer
            xI = CType(x, UltraGridCell).Value
            Dim yI As Object
            yI = CType(y, UltraGridCell).Value

            ' When both cells are DBNull the result is 0; otherwise a DBNull cell sorts first.
            If IsDBNull(xI) Then
                comp = If(IsDBNull(yI), 0, -1)
            ElseIf IsDBNull(yI) Then
                comp = 1
            Else
                ' A numeric comparison puts 3 before 10 (result -1), where a text comparison would
                ' put "10" first. Values that cannot convert to Integer throw here.
                comp = CType(xI, Integer).CompareTo(CType(yI, Integer))
            End If

            Compare = comp
        End Function
    End Class

    ''' <summary>
    ''' Ensures the EmployeeControl table has a row linking the current user (gs_UserID) to the
    ''' given ID. pTable selects the ControlType code: Project 1, Activity 2, Expense 3. Any other
    ''' pTable value writes nothing.
    ''' </summary>
    Public Sub gp_UpdateEmployeeControlTable(ByVal pID As String, ByVal pTable As String, Optional ByVal pType As String = "", Optional ByVal DoAll As Boolean = False)
        Dim FoundLine_Renamed As String
        Dim strSQL As String

        ' A blank ID ends the call unless DoAll is set, and a blank table name always ends it.
        If pID.Trim = "" And DoAll = False Then Exit Sub
        If pTable.Trim = "" Then Exit Sub

        ' Doubling quotes keeps the SQL literal closed: an ID of AB'C becomes AB''C.
        pID = Replace(pID, "'", "''")
        Dim sUserID As String = Replace(gs_UserID, "'", "''")

        Try


            ' A pType of "DELETE" returns before any query runs, so such a call changes nothing.
            Select Case pType
                Case "DELETE"

                    Return
            End Select

            Select Case pTable

                Case "Activity"
                    ' This is check-then-insert. A count of "0", or an empty scalar result, means
                    ' no row exists yet. Any other count leaves the table as it is, so repeated
                    ' calls in sequence add no second row.
                    strSQL = "SELECT COUNT(*) FROM EmployeeControl WHERE EmployeeID = '" & sUserID & "' AND ControlType =2 AND ControlID='" & pID & "';"
                    FoundLine_Renamed = gf_ExecuteQueryScalar(strSQL, Nothing)
                    If FoundLine_Renamed = "0" Or FoundLine_Renamed = "" Then
                        'Add new record
                        strSQL = "INSERT INTO EmployeeControl(EmployeeControlID, EmployeeID, ControlType, ControlID, LastUpdated)"
                        ' The SQL provider gets the GUID and the UTC time as quoted text. The
                        ' other provider gets a {guid {...}} literal and a #...# date built by
                        ' MakeUSDATE.
                        If gs_DataProvider.ToUpper = "SQL" Then
                            strSQL = strSQL & " VALUES ('{" & Guid.NewGuid.ToString & "}','" & sUserID & "',2,'" & pID & "','" & CStr(System.DateTime.UtcNow) & "');"
                        Else
                            strSQL = strSQL & " VALUES ({guid {" & Guid.NewGuid.ToString & "}},'" & sUserID & "',2,'" & pID & "',#" & MakeUSDATE(System.DateTime.UtcNow) & "#);"
                        End If
                        gf_ExecuteQuery(strSQL, Nothing)
                    End If

                Case "Expense"

                    ' This branch follows the same pattern as the Activity branch, with
                    ' ControlType 3.
                    strSQL = "SELECT COUNT(*) FROM EmployeeControl WHERE EmployeeID = '" & sUserID & "' AND ControlType =3 AND ControlID='" & pID & "';"
                    FoundLine_Renamed = gf_ExecuteQueryScalar(strSQL, Nothing)
                    If FoundLine_Renamed = "0" Or FoundLine_Renamed = "" Then
                        'Add new record
                        strSQL = "INSERT INTO EmployeeControl(EmployeeControlID, EmployeeID, ControlType, ControlID, LastUpdated)"
                        If gs_DataProvider.ToUpper = "SQL" Then
                            strSQL = strSQL & " VALUES ('{" & Guid.NewGuid.ToString & "}','" & sUserID & "',3,'" & pID & "','" & CStr(System.DateTime.UtcNow) & "');"
                        Else
                            strSQL = strSQL & " VALUES ({guid {" & Guid.NewGuid.ToString & "}},'" & sUserID & "',3,'" & pID & "',#" & MakeUSDATE(System.DateTime.UtcNow) & "#);"
                        End If
                        gf_ExecuteQuery(strSQL, Nothing)
                    End If

                Case "Project"

                    ' This branch follows the same pattern as the Activity branch, with
                    ' ControlType 1.
                    strSQL = "SELECT COUNT(*) FROM EmployeeControl WHERE EmployeeID = '" & sUserID & "' AND ControlType =1 AND ControlID='" & pID & "';"
                    FoundLine_Renamed = gf_ExecuteQueryScalar(strSQL, Nothing)
                    If FoundLine_Renamed = "0" Or FoundLine_Renamed = "" Then
                        'Add new record
                        strSQL = "INSERT INTO EmployeeControl(EmployeeControlID, EmployeeID, ControlType, ControlID, LastUpdated)"
                        If gs_DataProvider.ToUpper = "SQL" Then
                            strSQL = strSQL & " VALUES ('{" & Guid.NewGuid.ToString & "}','" & sUserID & "',1,'" & pID & "','" & CStr(System.DateTime.UtcNow) & "');"
                        Else
                            strSQL = strSQL & " VALUES ({guid {" & Guid.NewGuid.ToString & "}},'" & sUserID & "',1,'" & pID & "',#" & MakeUSDATE(System.DateTime.UtcNow) & "#);"
                        End If
                        gf_ExecuteQuery(strSQL, Nothing)
                    End If

            End Select


        Catch ex As Exception
            ' Errors go to gp_ExceptionHandler instead of being thrown to the caller.
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shortens a path for display by keeping its first three characters, then "...", then a tail
    ''' of at most pLength - 6 characters that starts at a backslash when one exists. Example: with
    ''' pLength 20 and a 40-character path, pSearch is 14 and the search for "\" starts at index 26.
    ''' If a backslash is found at 30, the result is 3 + 3 + 10 = 16 characters. With no backslash,
    ''' the tail is the last 14 characters, giving 20.
    ''' </summary>
    Public Function GetCompactPath(ByVal pFilePath As String, ByVal pLength As Short) As String
        Dim p As Short
        Dim pSearch As Short
        Try
            Select Case pFilePath.Length

                Case Is <= pLength

                    Return pFilePath

                Case Else
                    ' If pLength is below 6, pSearch is negative and the start index passes the
                    ' string's end. IndexOf then throws, and the catch returns the path unchanged.
                    pSearch = pLength - 6
                    p = pFilePath.IndexOf("\", pFilePath.Length - pSearch)
                    If p >= 0 Then
                        pFilePath = pFilePath.Substring(0, 3) & "..." & pFilePath.Substring(p)
                    Else
                        pFilePath = pFilePath.Substring(0, 3) & "..." & pFilePath.Substring(pFilePath.Length - pSearch)
                    End If
                    Return pFilePath
            End Select
        Catch ex As Exception
            Return pFilePath
        End Try
    End Function

    ''' <summary>
    ''' Computes a top-left position that centres a pWidth by pHeight window in frmMain's client
    ''' area, raised by 100 and clamped at zero. Example: a 1000x800 client and a 400x300 window
    ''' give left 300 and top 250, which becomes 150. If the dock is visible with a 200-wide docking
    ''' area, left becomes 200.
    ''' </summary>
    Public Sub gp_GetDefaultXY(ByVal pWidth As Integer, ByVal pHeight As Integer, ByRef defLeft As Integer, ByRef defTop As Integer)
        Dim varBottom As Integer
        Dim varRight As Integer

        Try
            varRight = frmMain.DefInstance.ClientSize.Width
            varBottom = frmMain.DefInstance.ClientSize.Height

            ' "/" yields a Double, which is rounded when assigned to the Integer under Option
            ' Strict Off. (1001 - 400) / 2 = 300.5 rounds to 300 under banker's rounding.
            defLeft = ((varRight) - (pWidth)) / 2
            defTop = ((varBottom) - (pHeight)) / 2

            defTop = defTop - 100

            ' When the docked pane is showing, the window shifts left by half the docking area's
            ' width.
            If frmMain.DefInstance.DockfrmMain.Visible = True Then
                defLeft = defLeft - (frmMain.DefInstance.WindowDockingArea1.Width / 2)
            End If

            If defLeft < 0 Then defLeft = 0
            If defTop < 0 Then defTop = 0

        Catch ex As Exception
            ' Any exception places the window at the origin.
            defTop = 0
            defLeft = 0
        End Try
    End Sub

    Public Function gf_GetInvoiceTemplate(ByVal pProjectID As String, ByVal pInvNum As String) As String
        'Purpose: I get the invoice template used by this Project
        'Inputs: Project ID, Invoice Num
        'Assumptions: None
        'Returns: Filename
        'Effects: None

        Dim sName As String
        Dim sPCT As String
        Dim strSQL As String

        Dim strJoint As String
        Dim strManual As String
        Dim strNormal As String

        ' The default path: when every lookup below finds nothing special, the result is the
        ' hourly template.
        sName = gs_HourlyInvDef

        pProjectID = Replace(pProjectID, "'", "''")
        pInvNum = Replace(pInvNum, "'", "''")

        Try

            'look first for Joint Representation billing
            strSQL = "SELECT TransactionJointInv FROM TransactionTable WHERE (PayID IS NULL) AND (ProjectID = '" & pProjectID & "') "
            strSQL = strSQL & "AND (TransactionInvNum = '" & pInvNum & "');"
            ' The flag is read from the TransactionTable row for this project and invoice number
            ' that has no PayID. It counts only when the scalar text is "-1", the text form of a
            ' true Boolean. These transaction queries pass Nothing as the connection, while the
            ' Project lookups pass cnGlobal.
            strJoint = gf_ExecuteQueryScalar(strSQL, Nothing)

            If strJoint = "-1" Then
                strSQL = "SELECT ProjectJointInvFile FROM Project WHERE (ProjectJointInvType = 'Custom') AND "
                strSQL = strSQL & "(ProjectID = '" & pProjectID & "');"
                ' The column is returned only when the project's joint invoice type is 'Custom'.
                ' An empty result falls back to the global joint default.
                sName = gf_ExecuteQueryScalar(strSQL, cnGlobal)

                If sName <> "" Then
                    Return sName
                Else
                    Return gs_JointInvDef
                End If

            End If

            'now look for Manual Invoice
            strSQL = "SELECT TransactionManInv FROM TransactionTable WHERE (PayID IS NULL) AND (ProjectID = '" & pProjectID & "') "
            strSQL = strSQL & "AND (TransactionInvNum = '" & pInvNum & "');"
            strManual = gf_ExecuteQueryScalar(strSQL, Nothing)

            ' The manual-invoice flag is checked only when the joint flag was not "-1", so a joint
            ' invoice never reaches this test.
            If strManual = "-1" Then
                strSQL = "SELECT ProjectMIFile FROM Project WHERE (ProjectMIType = 'Custom') AND "
                strSQL = strSQL & "(ProjectID = '" & pProjectID & "');"
                sName = gf_ExecuteQueryScalar(strSQL, cnGlobal)

                If sName <> "" Then
                    Return sName
                Else
                    Return gs_ManualInvDef
                End If

            End If

            'now look for normal billing
            strSQL = "SELECT ProjectInvoiceFile FROM Project WHERE (ProjectInvoiceType = 'Custom') AND "
            strSQL = strSQL & "(ProjectID = '" & pProjectID & "');"
            strNormal = gf_ExecuteQueryScalar(strSQL, cnGlobal)

            ' A custom normal template takes priority over every contract-type default below.
            If strNormal <> "" Then
                Return strNormal
            End If

            'normal billing, check contract type
            strSQL = "SELECT ProjectConType FROM Project WHERE ProjectID = '" & pProjectID & "';"
            sPCT = gf_ExecuteQueryScalar(strSQL, cnGlobal)

            If sPCT = "" Then
                Return gs_HourlyInvDef
            Else
                ' Contract types are matched without regard to case. For example, "Recurring with
                ' cap" maps to gs_RecurringInvDef, and an unknown type falls back to the hourly
                ' default.
                Select Case sPCT.ToUpper

                    Case "HOURLY"

                        Return gs_HourlyInvDef

                    Case "HOURLY NOT TO EXCEED"
                        Return gs_HnteInvDef

                    Case "FIXED"

                        Return gs_fixedInvDef

                    Case "RECURRING", "RECURRING WITH CAP"

                        Return gs_RecurringInvDef

                    Case "PERCENTAGE"

                        Return gs_PercentageInvDef

                    Case "OVERHEAD"

                        Return gs_OverheadInvDef

                    Case "MARKETING"

                        Return gs_MarketingInvDef

                    Case Else

                        Return gs_HourlyInvDef

                End Select
            End If

        Catch ex As Exception
            ' A failed query also yields the hourly default instead of an exception.
            Return gs_HourlyInvDef
        End Try

    End Function
    ''' <summary>
    ''' Runs a main-menu command from code by fetching the tool named pToolName from frmMain's
    ''' MainMenu. It then calls the handler for pMenuName with a new ToolClickEventArgs, just as a
    ''' click would. The menu name is matched without regard to case, an unknown name does nothing,
    ''' and exceptions are swallowed.
    ''' </summary>
    Public Function gf_LoadMenuItem(ByVal pMenuName As String, ByVal pToolName As String) As Boolean

        Dim tool As ToolBase
        Try
            With frmMain.DefInstance

                tool = .MainMenu.Tools.Item(pToolName)

                Select Case pMenuName.ToLower

                    Case "file"
                        .mnuFile(.MainMenu, New ToolClickEventArgs(tool, Nothing))

                    Case "edit"
                        .mnuEdit(.MainMenu, New ToolClickEventArgs(tool, Nothing))

                    Case "view"
                        .mnuView(.MainMenu, New ToolClickEventArgs(tool, Nothing))

                    Case "project"
                        .mnuProjects(.MainMenu, New ToolClickEventArgs(tool, Nothing))

                    Case "timeexpense"
                        .mnuTimeExp(.MainMenu, New ToolClickEventArgs(tool, Nothing))

                    Case "billing"
                        .mnuBilling(.MainMenu, New ToolClickEventArgs(tool, Nothing))

                    Case "reports"
                        .mnuReports(.MainMenu, New ToolClickEventArgs(tool, Nothing))

                    Case "settings"
                        .mnuSettings(.MainMenu, New ToolClickEventArgs(tool, Nothing))

                    Case "utilities"
                        .mnuUtilities(.MainMenu, New ToolClickEventArgs(tool, Nothing))

                    Case "quickbooks"
                        .mnuQB(.MainMenu, New ToolClickEventArgs(tool, Nothing))

                End Select

            End With

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Replaces pEmpTo's ReportControl rows with copies of pEmpFrom's rows, each with a new
    ''' ReportControlID. It returns True at once when either employee is blank or both are the same
    ''' employee, ignoring case.
    ''' </summary>
    Public Function gf_CopyReportSecurity(ByVal pEmpFrom As String, ByVal pEmpTo As String) As Boolean

        Dim strSQL As String
        Dim rsTemp As OleDbDataReader
        Dim SQLCmd As OleDbCommand

        Try
            If pEmpFrom = "" Or pEmpTo.Trim = "" Or pEmpFrom.ToUpper = pEmpTo.ToUpper Then Return True

            pEmpFrom = Replace(pEmpFrom, "'", "''")
            pEmpTo = Replace(pEmpTo, "'", "''")

            If gs_DataProvider.ToUpper = "SQL" Then
                'first, delete any existing security settings for pEmpTo
                strSQL = "DELETE FROM ReportControl WHERE ReportControl.EmployeeiD = '" & pEmpTo & "';"
                gf_ExecuteQuery(strSQL, cnGlobal)

                ' On the SQL provider, one INSERT...SELECT copies every matching row on the
                ' server. It keeps each source LastUpdated and takes new IDs from NewID().
                strSQL = "INSERT INTO ReportControl ( ReportID, EmployeeID, LastUpdated, ReportControlID ) "
                strSQL = strSQL & "SELECT ReportControl.ReportID, '" & pEmpTo & "' AS EmpID, ReportControl.LastUpdated, NewID() AS myGUid "
                strSQL = strSQL & "FROM ReportControl "
                strSQL = strSQL & "WHERE EmployeeID = '" & pEmpFrom & "';"

                gf_ExecuteQuery(strSQL, cnGlobal)

                Return True
            Else
                ' On the other provider, rows are read one at a time and inserted one by one. Each
                ' copy is stamped with the current UTC time instead of the source's LastUpdated.
                Try
                    'first, delete any existing security settings for pEmpTo
                    strSQL = "DELETE FROM ReportControl WHERE ReportControl.EmployeeiD = '" & pEmpTo & "';"
                    gf_ExecuteQuery(strSQL, cnGlobal)

                    strSQL = "SELECT * FROM ReportControl WHERE EmployeeID = '" & pEmpFrom & "';"
                    SQLCmd = New OleDbCommand(strSQL, cnGlobal)
                    rsTemp = SQLCmd.ExecuteReader()

                    SQLCmd.Dispose()
                    Do While rsTemp.Read
                        strSQL = "INSERT INTO ReportControl ( ReportID, EmployeeID, LastUpdated, ReportControlID ) VALUES("
                        ' ReportID is written back as a {guid {...}} literal, so the value read as
                        ' text must be a GUID.
                        strSQL = strSQL & "{guid {" & rsTemp("ReportID").ToString & "}}, "
                        strSQL = strSQL & "'" & pEmpTo & "', "
                        strSQL = strSQL & "#" & MakeUSDATE(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "#, "
                        strSQL = strSQL & "{guid {" & System.Guid.NewGuid.ToString & "}});"
                        gf_ExecuteQuery(strSQL, cnGlobal)
                    Loop

                    rsTemp.Close()

                    Return True
                Catch ex As Exception
                    ' On failure the reader is closed if it is still open, and False is returned.
                    If rsTemp.IsClosed = False Then
                        rsTemp.Close()
                    End If
                    Return False
                End Try
            End If

        Catch ex As Exception
            Return False
        End Try

        'return true
        Return True

    End Function
    ''' <summary>
    ''' Formats a date with a literal T between the date and a 24-hour time, for example
    ''' yyyy-MM-ddT00:00:00 at midnight. The result has no fraction or zone offset. If formatting
    ''' fails, it returns today's date, whose time part is midnight.
    ''' </summary>
    Public Function gf_ConvertDateToISOFormat(ByVal vDate As Date) As String
        Try
            Dim strDate As String
            strDate = VB.Format(vDate, "yyyy-MM-ddTHH:mm:ss")
            Return strDate
        Catch ex As Exception
            Return VB.Format(Today, "yyyy-MM-ddTHH:mm:ss")
        End Try
    End Function
    ''' <summary>
    ''' A draw filter for UltraGrid cells. It suppresses each cell's background and default borders
    ''' and draws only a raised right edge, so columns appear separated by vertical lines. Elements
    ''' other than cells draw normally.
    ''' </summary>
    Public Class NoRowBorders_DrawFilter
        Implements Infragistics.Win.IUIElementDrawFilter

        Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
            ' We want to filter before drawing the element's border and before drawing its background. 
            If TypeOf drawParams.Element Is CellUIElement Then
                ' DrawPhase is a flags enumeration, and the two values are distinct bits, so
                ' adding them combines them the same way Or would.
                Return DrawPhase.BeforeDrawElement + DrawPhase.BeforeDrawBorders
            Else
                ' Nothing converts to zero phases, so DrawElement is never called for elements
                ' other than cells.
                Return Nothing
            End If
        End Function

        Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
            Dim cell As CellUIElement

            Select Case drawPhase
                Case Infragistics.Win.DrawPhase.BeforeDrawElement

                    ' Return true to skip drawing the element's background. 
                    Return True

                Case Infragistics.Win.DrawPhase.BeforeDrawBorders

                    ' This cast holds because GetPhasesToFilter requests these phases only for
                    ' CellUIElement.
                    cell = CType(drawParams.Element, CellUIElement)

                    ' Instead of trying to figure out which borders to draw, just draw a raised right border on all cells and leave it at 
                    ' that. The result is a border on the right side of every cell. 
                    drawParams.DrawBorders(Infragistics.Win.UIElementBorderStyle.Raised, Border3DSide.Right, Rectangle.Inflate(cell.Rect, 0, 1))

                    ' Return true to skip default drawing of the borders for this element. 
                    Return True

            End Select

            ' Return false for all other draw phases, to retain the default drawing behavior for them. 
            Return False
        End Function
    End Class
    ''' <summary>
    ''' A draw filter that asks for the BeforeDrawFocus phase of every element. Its DrawElement
    ''' returns True, which skips the default drawing for that phase, so the control shows no focus
    ''' rectangle.
    ''' </summary>
    Public Class NoFocusRect
        Implements Infragistics.Win.IUIElementDrawFilter

        Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, _
        ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
            Dim blnDraw As Boolean = True
            Return blnDraw
        End Function

        Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
            Dim phases As Infragistics.Win.DrawPhase = Infragistics.Win.DrawPhase.BeforeDrawFocus
            Return phases
        End Function
    End Class


End Module
