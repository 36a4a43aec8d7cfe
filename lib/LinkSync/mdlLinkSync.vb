Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Globalization
Imports BQMYOBIntegration90

Namespace LinkSync

''' <summary>
''' How one record type of the data file meets a list of the accounting program: the table, its key
''' and the rows that belong to the type, the list, the list field that carries the record's name
''' (a record not linked yet is found by it; the name is the key unless BQName says which column
''' holds it), the fields copied both ways ("Column=Field"), and the values a record got from the
''' program starts with ("Column=Value").
''' </summary>
Friend Class clsLinkMap
    Public TypeKey, BQTable, BQKey, BQName, BQWhere, ListName, NameField As String
    Public Fields(), Defaults() As String

    Public Sub New(ByVal pTypeKey As String, ByVal pBQTable As String, ByVal pBQKey As String, ByVal pBQWhere As String, ByVal pListName As String, ByVal pNameField As String, ByVal pFields As String, Optional ByVal pDefaults As String = "", Optional ByVal pBQName As String = "")
        TypeKey = pTypeKey : BQTable = pBQTable : BQKey = pBQKey : BQWhere = pBQWhere
        BQName = If(pBQName = "", pBQKey, pBQName)
        ListName = pListName : NameField = pNameField
        Fields = pFields.Split(","c)
        Defaults = If(pDefaults = "", New String() {}, pDefaults.Split(","c))
    End Sub
End Class

''' <summary>
''' Send and get of every record type, shared by the accounting links. Send reads the data file's
''' rows and writes them to the program's list, keeping the program's ID in the table's link column
''' (QBLinkID, SBALinkID, PTLinkID); a record already linked is updated, never added twice. Get does
''' the reverse. Settings live in BQSTable as Section_Key.
''' </summary>
Friend Module mdlLinkSync

    ''' <summary>The record types, in the order a "send all" or "get all" runs them.</summary>
    Friend ReadOnly gs_Types() As String = {"EMPLOYEE", "VENDOR", "CLIENT", "PROJECT", "ACTIVITY", "EXPENSEITEM", "TE", "EL", "INVOICE", "PAYMENT", "ACCOUNT"}

    ''' <summary>The record type of a data type name the program's menus pass ("Client", "ExpenseItems", "EL", ...); "" for none.</summary>
    Friend Function gf_TypeKey(ByVal pDataType As String) As String
        Select Case pDataType.ToUpper
            Case "EXPENSEITEMS" : Return "EXPENSEITEM"
            Case "EXPENSELOG" : Return "EL"
            Case "EMPLOYEE", "VENDOR", "CLIENT", "PROJECT", "ACTIVITY", "TE", "EL", "INVOICE", "PAYMENT" : Return pDataType.ToUpper
        End Select
        Return ""
    End Function

    Friend Function gf_LinkMap(ByVal pType As String) As clsLinkMap
        Select Case pType
            Case "CLIENT"
                Return New clsLinkMap(pType, "Client", "ClientID", "", "Customer", "Name", _
                    "ClientCompany=CompanyName,ClientFName=FirstName,ClientLName=LastName,ClientStreet=Street,ClientCity=City,ClientState=State,ClientZip=Zip,ClientPhone=Phone,ClientFax=Fax,ClientEmail=Email,ClientMemo=Notes", _
                    "Status=Active")
            Case "PROJECT"
                Return New clsLinkMap(pType, "Project", "ProjectID", "", "Job", "Name", _
                    "ProjectName=Description,ClientID=Customer,ProjectStatus=Status,ProjectStartDate=StartDate,ProjectMemo=Notes", _
                    "ProjectStatus=Active,ProjectIsPhase=0")
            Case "EMPLOYEE"
                Return New clsLinkMap(pType, "Employee", "EmployeeID", "(IsSub IS NULL OR IsSub = 0)", "Employee", "Name", _
                    "EmpFName=FirstName,EmpLName=LastName,EmpStreet=Street,EmpCity=City,EmpState=State,EmpZip=Zip,EmpHPhone=Phone,EmpEmail=Email,EmpMemo=Notes", _
                    "Status=Active,IsSub=0,EmpBillRate=1,EmpCostRate=1")
            Case "VENDOR"
                Return New clsLinkMap(pType, "Employee", "EmployeeID", "IsSub = -1", "Vendor", "Name", _
                    "EmpCompany=CompanyName,EmpFName=FirstName,EmpLName=LastName,EmpStreet=Street,EmpCity=City,EmpState=State,EmpZip=Zip,EmpHPhone=Phone,EmpEmail=Email,EmpMemo=Notes", _
                    "Status=Active,IsSub=-1")
            Case "ACTIVITY"
                Return New clsLinkMap(pType, "Activity", "ActivityID", "", "ServiceItem", "Name", _
                    "ActivityDescription=Description,AC_BillRate=Rate,AC_CostRate=Cost", "ActivityBillable=-1")
            Case "EXPENSEITEM"
                Return New clsLinkMap(pType, "Expense", "ExpID", "", "ChargeItem", "Name", _
                    "ExpDescription=Description,ExpCost=Cost,ExpMarkup=Markup", "ExpBillable=-1")
            Case "TE"
                Return New clsLinkMap(pType, "TimeEntry", "TEID", "", "TimeEntry", "", _
                    "TEDate=Date,EmployeeID=Employee,ProjectID=Job,ActivityID=Item,TEHours=Hours,TEBillRate=Rate,TEDescription=Description,TEMemo=Notes", _
                    "TEBill=-1")
            Case "EL"
                Return New clsLinkMap(pType, "ExpenseLog", "ELID", "", "ExpenseEntry", "", _
                    "ELDate=Date,EmployeeID=Employee,ProjectID=Job,ExpID=Item,ELUnits=Units,ELCost=Cost,ELChgAmt=Amount,ELDescription=Description,ELMemo=Notes", _
                    "ELBillable=-1")
            Case "INVOICE"
                Return New clsLinkMap(pType, "TransactionTable", "TransactionID", "TransactionInvNum <> ''", "Invoice", "", _
                    "TransactionInvNum=RefNumber,InvoiceDate=Date,ClientID=Customer,ProjectID=Job,ServiceAmt=ServiceAmount,ExpAmt=ExpenseAmount,TransactionMemo=Memo", _
                    "TransactionInvStatus=Open")
            Case "PAYMENT"
                Return New clsLinkMap(pType, "Payment", "PayID", "", "Payment", "", _
                    "ClientID=Customer,PayDate=Date,PayAmt=Amount,PayRef=RefNumber,PayMethod=Method,PayMemo=Memo")
            Case "TERMS"
                Return New clsLinkMap(pType, "TermsTable", "TermID", "", "Terms", "Name", "GraceDays=DueDays", "", "Name")
            Case "ACCOUNT"
                Return New clsLinkMap(pType, "AccountList", "AccountID", "", "Account", "Name", _
                    "AccountName=Description,AccountTypeID=AccountType,ParentAccountID=Parent,AccountDesc=Notes")
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Sends the rows of pMap's type to pList, the program's list: all of them, those of pFilter (a
    ''' WHERE condition) or, when pID is given, the one with that key. A record is found in the list
    ''' by its link, else by name, and updated unless the settings keep it. Returns how many records the
    ''' list gained, or -1 when the user cancelled; pLastLink gets the program's ID of the last record.
    ''' </summary>
    Friend Function gf_SendRecords(ByVal pConn As OleDbConnection, ByVal pSection As String, ByVal pLinkField As String, ByVal pMap As clsLinkMap, ByVal pList As DataTable, ByVal pNewID As Func(Of String, String), ByVal pProg As frmProgess, ByVal pFilter As String, ByVal pID As String, ByRef pLastLink As String) As Integer
        Dim ls_SQL As String = "SELECT * FROM " & pMap.BQTable & " WHERE 1 = 1"
        Dim dtSend As DataTable
        Dim lb_Overwrite As Boolean = gf_GetSettings(pSection, pMap.TypeKey & "_OVERWRITE", pConn, "True") = "True"
        Dim li_Added As Integer = 0
        Dim ls_Key As String = pList.PrimaryKey(0).ColumnName

        If gf_GetSettings(pSection, pMap.TypeKey & "_SEND_DONOT", pConn, "False") = "True" Then Return 0
        If pMap.BQWhere <> "" Then ls_SQL = ls_SQL & " AND " & pMap.BQWhere
        If pFilter & "" <> "" Then ls_SQL = ls_SQL & " AND (" & pFilter & ")"
        If pID & "" <> "" Then
            dtSend = gf_GetDataTable(pConn, ls_SQL & " AND " & pMap.BQKey & " = ?;", lf_ToColumn(pID, lf_ColumnType(pConn, pMap.BQTable, pMap.BQKey)))
        Else
            dtSend = gf_GetDataTable(pConn, ls_SQL & ";")
        End If
        Dim lb_HasLink As Boolean = dtSend.Columns.Contains(pLinkField)

        For i As Integer = 0 To dtSend.Rows.Count - 1
            Dim r As DataRow = dtSend.Rows(i)
            If gf_ProgressCancelled(pProg, "Sending " & pMap.ListName, i, dtSend.Rows.Count) Then Return -1
            Dim ls_Link As String = If(lb_HasLink, lf_ToText(r(pLinkField)), "")
            Dim lo_Rec As DataRow = Nothing
            If ls_Link <> "" Then lo_Rec = pList.Rows.Find(ls_Link)
            ' A record not linked (or whose table has no link column) meets the program's record by name.
            If lo_Rec Is Nothing Then lo_Rec = lf_FindByName(pList, pMap.NameField, lf_ToText(r(pMap.BQName)))
            If lo_Rec Is Nothing Then
                lo_Rec = pList.NewRow
                lo_Rec(ls_Key) = pNewID(pList.TableName)
                pList.Rows.Add(lo_Rec)
                li_Added += 1
            ElseIf Not lb_Overwrite Then
                lo_Rec = Nothing
            End If
            If lo_Rec IsNot Nothing Then
                If pMap.NameField <> "" Then lo_Rec(pMap.NameField) = lf_ToText(r(pMap.BQName))
                For Each ls_Pair As String In pMap.Fields
                    Dim ls_Part() As String = ls_Pair.Split("="c)
                    If Not pList.Columns.Contains(ls_Part(1)) Then pList.Columns.Add(ls_Part(1))
                    lo_Rec(ls_Part(1)) = lf_ToText(r(ls_Part(0)))
                Next
                pLastLink = lo_Rec(ls_Key)
                If lb_HasLink AndAlso ls_Link <> pLastLink Then
                    gf_ExecuteQuery("UPDATE " & pMap.BQTable & " SET " & pLinkField & " = ? WHERE " & pMap.BQKey & " = ?;", pConn, _
                        lf_ToColumn(pLastLink, dtSend.Columns(pLinkField).DataType), r(pMap.BQKey))
                End If
            End If
        Next
        Return li_Added
    End Function

    ''' <summary>
    ''' Brings the records of pList, the program's list, into pMap's table: a record already there
    ''' (by link, else by a name linked to nothing) is updated unless the settings keep it; a new
    ''' one is added under its name (made unique) or a new GUID, with the map's values where the
    ''' program has none. Returns how many rows the data file gained, or -1 when the user cancelled.
    ''' </summary>
    Friend Function gf_GetRecords(ByVal pConn As OleDbConnection, ByVal pSection As String, ByVal pLinkField As String, ByVal pMap As clsLinkMap, ByVal pList As DataTable, ByVal pProg As frmProgess) As Integer
        Dim dtSchema As DataTable = gf_GetDataTable(pConn, "SELECT * FROM " & pMap.BQTable & " WHERE 1 = 0;")
        Dim lb_HasLink As Boolean = dtSchema.Columns.Contains(pLinkField)
        Dim lb_Overwrite As Boolean = gf_GetSettings(pSection, pMap.TypeKey & "_OVERWRITE", pConn, "True") = "True"
        Dim ls_Key As String = pList.PrimaryKey(0).ColumnName
        Dim ls_Where As String = If(pMap.BQWhere = "", "", " AND " & pMap.BQWhere)
        Dim li_Added As Integer = 0

        If gf_GetSettings(pSection, pMap.TypeKey & "_GET_DONOT", pConn, "False") = "True" Then Return 0
        For i As Integer = 0 To pList.Rows.Count - 1
            Dim lo_Rec As DataRow = pList.Rows(i)
            If gf_ProgressCancelled(pProg, "Receiving " & pMap.ListName, i, pList.Rows.Count) Then Return -1
            Dim ls_ID As String = lo_Rec(ls_Key) & ""
            Dim lo_Link As Object = If(lb_HasLink, lf_ToColumn(ls_ID, dtSchema.Columns(pLinkField).DataType), DBNull.Value)
            Dim ls_Name As String = If(pMap.NameField = "", "", lo_Rec(pMap.NameField) & "")
            Dim lo_Found As Object = Nothing
            Dim lb_Unlinked As Boolean = False
            If lb_HasLink Then
                lo_Found = gf_ExecuteQueryScalar("SELECT " & pMap.BQKey & " FROM " & pMap.BQTable & " WHERE " & pLinkField & " = ?" & ls_Where & ";", pConn, lo_Link)
            End If
            ' Not linked yet: a record of the same name that is linked to nothing is this one.
            If lo_Found Is Nothing AndAlso ls_Name <> "" Then
                lo_Found = gf_ExecuteQueryScalar("SELECT " & pMap.BQKey & " FROM " & pMap.BQTable & " WHERE " & pMap.BQName & " = ?" & _
                    If(lb_HasLink, " AND " & pLinkField & " IS NULL", "") & ls_Where & ";", pConn, ls_Name)
                lb_Unlinked = lb_HasLink
            End If

            Dim lo_Columns As New List(Of String)
            Dim lo_Values As New List(Of Object)
            For Each ls_Pair As String In pMap.Fields
                Dim ls_Part() As String = ls_Pair.Split("="c)
                If pList.Columns.Contains(ls_Part(1)) Then
                    lo_Columns.Add(ls_Part(0))
                    lo_Values.Add(lf_ToColumn(lo_Rec(ls_Part(1)) & "", dtSchema.Columns(ls_Part(0)).DataType))
                End If
            Next
            lo_Columns.Add("LastUpdated")
            lo_Values.Add(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now))

            If lo_Found IsNot Nothing Then
                If Not lb_Overwrite AndAlso Not lb_Unlinked Then Continue For
                If Not lb_Overwrite Then
                    lo_Columns.Clear()
                    lo_Values.Clear()
                End If
                If lb_Unlinked Then
                    lo_Columns.Add(pLinkField)
                    lo_Values.Add(lo_Link)
                End If
                lo_Values.Add(lo_Found)
                gf_ExecuteQuery("UPDATE " & pMap.BQTable & " SET " & String.Join(" = ?, ", lo_Columns) & " = ? WHERE " & pMap.BQKey & " = ?;", pConn, lo_Values.ToArray)
            Else
                For Each ls_Pair As String In pMap.Defaults
                    Dim ls_Part() As String = ls_Pair.Split("="c)
                    Dim li_Index As Integer = lo_Columns.IndexOf(ls_Part(0))
                    If li_Index < 0 AndAlso dtSchema.Columns.Contains(ls_Part(0)) Then
                        lo_Columns.Add(ls_Part(0))
                        lo_Values.Add(lf_ToColumn(ls_Part(1), dtSchema.Columns(ls_Part(0)).DataType))
                    ElseIf li_Index >= 0 AndAlso IsDBNull(lo_Values(li_Index)) Then
                        lo_Values(li_Index) = lf_ToColumn(ls_Part(1), dtSchema.Columns(ls_Part(0)).DataType)
                    End If
                Next
                If lb_HasLink Then
                    lo_Columns.Add(pLinkField)
                    lo_Values.Add(lo_Link)
                End If
                lo_Columns.Add(pMap.BQKey)
                If dtSchema.Columns(pMap.BQKey).DataType Is GetType(Guid) Then
                    lo_Values.Add(Guid.NewGuid)
                    If pMap.BQName <> pMap.BQKey Then
                        lo_Columns.Add(pMap.BQName)
                        lo_Values.Add(ls_Name)
                    End If
                Else
                    If ls_Name = "" Then ls_Name = ls_ID
                    lo_Values.Add(gf_ValidateID(pMap.BQTable, pMap.BQKey, dtSchema.Columns(pMap.BQKey).MaxLength, ls_Name, pConn))
                End If
                If gf_ExecuteQuery("INSERT INTO " & pMap.BQTable & " (" & String.Join(", ", lo_Columns) & ") VALUES (" & String.Join(", ", Enumerable.Repeat("?", lo_Columns.Count)) & ");", pConn, lo_Values.ToArray) > 0 Then
                    li_Added += 1
                End If
            End If
        Next
        Return li_Added
    End Function

    ''' <summary>The record of pList whose pNameField is pName (case as the data file ignores it), or Nothing.</summary>
    Private Function lf_FindByName(ByVal pList As DataTable, ByVal pNameField As String, ByVal pName As String) As DataRow
        If pNameField = "" Then Return Nothing
        For Each r As DataRow In pList.Rows
            If String.Compare(r(pNameField) & "", pName, True) = 0 Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>A data file value as the program's lists keep it: text, dates and numbers in invariant form.</summary>
    Private Function lf_ToText(ByVal pValue As Object) As String
        If pValue Is Nothing OrElse IsDBNull(pValue) Then Return ""
        If TypeOf pValue Is Date Then Return CDate(pValue).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        If TypeOf pValue Is IFormattable Then Return DirectCast(pValue, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
        Return pValue.ToString
    End Function

    ''' <summary>The program's text pValue as a value of a data file column of type pType; "" is Null.</summary>
    Private Function lf_ToColumn(ByVal pValue As String, ByVal pType As Type) As Object
        If pValue = "" Then Return DBNull.Value
        If pType Is GetType(Guid) Then Return New Guid(pValue)
        If pType Is GetType(Date) Then Return Date.Parse(pValue, CultureInfo.InvariantCulture)
        If pType Is GetType(Boolean) Then Return pValue = "True" OrElse pValue = "-1"
        If pType Is GetType(String) Then Return pValue
        Return Convert.ChangeType(Double.Parse(pValue, CultureInfo.InvariantCulture), pType, CultureInfo.InvariantCulture)
    End Function

    Private Function lf_ColumnType(ByVal pConn As OleDbConnection, ByVal pTable As String, ByVal pColumn As String) As Type
        Return gf_GetDataTable(pConn, "SELECT " & pColumn & " FROM " & pTable & " WHERE 1 = 0;").Columns(0).DataType
    End Function

    ''' <summary>
    ''' Shows row i (from 0) of pCount on pProg, when there is one, and lets a Cancel click through.
    ''' True when the user confirms the cancel.
    ''' </summary>
    Friend Function gf_ProgressCancelled(ByVal pProg As frmProgess, ByVal pCaption As String, ByVal i As Integer, ByVal pCount As Integer) As Boolean
        If pProg Is Nothing Then Return False
        pProg.lblProgress.Text = pCaption & " " & (i + 1).ToString & " of " & pCount.ToString
        pProg.prgBar.Maximum = pCount
        pProg.prgBar.Value = i + 1
        System.Windows.Forms.Application.DoEvents()
        If pProg.CancelStatus > 0 Then
            If MessageBox.Show("Are you sure that you want to cancel?", "Alert", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then Return True
            pProg.CancelStatus = 0
        End If
        Return False
    End Function

    ''' <summary>The MYOB link's progress window, shown for the accounting program pProgram: its captions name that program.</summary>
    Friend Function gf_NamedProgress(ByVal pProg As frmProgess, ByVal pProgram As String) As frmProgess
        pProg.Text = pProg.Text.Replace("MYOB", pProgram)
        Dim lo_Controls As New Stack(Of Control)(pProg.Controls.Cast(Of Control))
        Do While lo_Controls.Count > 0
            Dim c As Control = lo_Controls.Pop()
            c.Text = c.Text.Replace("MYOB", pProgram)
            For Each lo_Child As Control In c.Controls
                lo_Controls.Push(lo_Child)
            Next
        Loop
        Return pProg
    End Function

    Friend Function gf_ExecuteQuery(ByVal pSQL As String, ByVal pConn As OleDbConnection, ByVal ParamArray pValues() As Object) As Integer
        Using lo_Command As New OleDbCommand(pSQL, pConn)
            For Each v As Object In pValues
                lo_Command.Parameters.AddWithValue("?", If(v Is Nothing, DBNull.Value, v))
            Next
            Return lo_Command.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>The first column of the first row, or Nothing when there is no row or it is Null.</summary>
    Friend Function gf_ExecuteQueryScalar(ByVal pSQL As String, ByVal pConn As OleDbConnection, ByVal ParamArray pValues() As Object) As Object
        Using lo_Command As New OleDbCommand(pSQL, pConn)
            For Each v As Object In pValues
                lo_Command.Parameters.AddWithValue("?", If(v Is Nothing, DBNull.Value, v))
            Next
            Dim lo_Value As Object = lo_Command.ExecuteScalar()
            If IsDBNull(lo_Value) Then Return Nothing
            Return lo_Value
        End Using
    End Function

    Friend Function gf_GetDataTable(ByVal pConn As OleDbConnection, ByVal pSQL As String, ByVal ParamArray pValues() As Object) As DataTable
        Dim dt As New DataTable
        Using sda As New OleDbDataAdapter(pSQL, pConn)
            For Each v As Object In pValues
                sda.SelectCommand.Parameters.AddWithValue("?", v)
            Next
            sda.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>Setting pSection_pKey from BQSTable, or pDefault when it is not set.</summary>
    Friend Function gf_GetSettings(ByVal pSection As String, ByVal pKey As String, ByVal pConn As OleDbConnection, ByVal pDefault As String) As String
        Dim lo_Value As Object = gf_ExecuteQueryScalar("SELECT ParamValue FROM BQSTable WHERE ParamName = ?;", pConn, pSection & "_" & pKey)
        If lo_Value Is Nothing Then Return pDefault
        Return CStr(lo_Value)
    End Function

    Friend Sub gp_WriteSettings(ByVal pSection As String, ByVal pKey As String, ByVal pValue As String, ByVal pConn As OleDbConnection)
        If gf_ExecuteQuery("UPDATE BQSTable SET ParamValue = ? WHERE ParamName = ?;", pConn, pValue, pSection & "_" & pKey) < 1 Then
            gf_ExecuteQuery("INSERT INTO BQSTable (ParamValue, ParamName) VALUES (?, ?);", pConn, pValue, pSection & "_" & pKey)
        End If
    End Sub

    ''' <summary>
    ''' Returns pValue, or pValue with a number added, so that it is not yet used in pField of pTable
    ''' and fits pLength.
    ''' </summary>
    Friend Function gf_ValidateID(ByVal pTable As String, ByVal pField As String, ByVal pLength As Integer, ByVal pValue As String, ByVal pConn As OleDbConnection) As String
        If pLength > 0 AndAlso pValue.Length > pLength Then pValue = pValue.Substring(0, pLength)
        Dim ls_ID As String = pValue
        Dim li_Count As Integer = 0
        Do While CInt(gf_ExecuteQueryScalar("SELECT COUNT(*) FROM " & pTable & " WHERE " & pField & " = ?;", pConn, ls_ID)) > 0
            li_Count += 1
            ls_ID = pValue
            If pLength > 0 AndAlso ls_ID.Length + li_Count.ToString.Length > pLength Then ls_ID = ls_ID.Substring(0, pLength - li_Count.ToString.Length)
            ls_ID = ls_ID & li_Count
        Loop
        Return ls_ID
    End Function

End Module
End Namespace
