Option Strict Off
Option Explicit On

''' <summary>
''' Program-wide values: the number formats of the data file (kept in the [Global] structure and
''' read here under their short names), and state that one screen leaves for another.
''' </summary>
Module mdlGGlobal

    Public ReadOnly Property DecimalPlaces() As Integer
        Get
            Return [Global].DecimalPlaces
        End Get
    End Property

    ''' <summary>
    ''' Zero in the program's number format, e.g. "0.00"; also used as a Format pattern.
    ''' </summary>
    Public ReadOnly Property NumberFormat() As String
        Get
            Return [Global].NumberFormat
        End Get
    End Property

    ''' <summary>
    ''' Zero in the program's currency format, e.g. "$0.00".
    ''' </summary>
    Public ReadOnly Property CurrencyFormat() As String
        Get
            Return [Global].CurrencyFormat
        End Get
    End Property

    Public ReadOnly Property BQNumberFormatInfo() As System.Globalization.NumberFormatInfo
        Get
            Return [Global].BQNumberFormatInfo
        End Get
    End Property

    Public ReadOnly Property DecimalSeperator() As String
        Get
            Return [Global].DecimalSeperator
        End Get
    End Property

    ''' <summary>
    ''' Sets the number formats from the data file's MISC DECIMAL_PLACES setting (the user's
    ''' culture's currency digits when none is stored) and the user's culture. Runs when a data file
    ''' opens and after Settings saves the decimal places.
    ''' </summary>
    Public Sub gp_SetDecFormat()
        Dim ls_Places As String
        Dim lo_Format As System.Globalization.NumberFormatInfo

        lo_Format = CType(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        ls_Places = Trim(gf_GetSettings("MISC", "DECIMAL_PLACES"))
        If IsNumeric(ls_Places) AndAlso CInt(ls_Places) >= 0 AndAlso CInt(ls_Places) <= 99 Then
            [Global].DecimalPlaces = CInt(ls_Places)
        Else
            [Global].DecimalPlaces = lo_Format.CurrencyDecimalDigits
        End If

        lo_Format.CurrencyDecimalDigits = [Global].DecimalPlaces
        lo_Format.NumberDecimalDigits = [Global].DecimalPlaces
        [Global].BQNumberFormatInfo = lo_Format
        [Global].DecimalSeperator = lo_Format.NumberDecimalSeparator
        [Global].NumberFormat = "0"
        If [Global].DecimalPlaces > 0 Then
            [Global].NumberFormat = "0" & lo_Format.NumberDecimalSeparator & New String("0"c, [Global].DecimalPlaces)
        End If
        [Global].CurrencyFormat = (0D).ToString("C", lo_Format)
    End Sub

    ''' <summary>
    ''' The ID of the record just added from a drop-down's "_Add New ..." entry, for the screen that
    ''' asked for it to put into its grid.
    ''' </summary>
    Public gs_NewlyAddedRecord As String = ""

    ''' <summary>
    ''' The file of the report gp_GetMiscRep looked up last.
    ''' </summary>
    Public gs_MiscReport As String = ""

    ''' <summary>
    ''' The error caught by an On Error handler, kept while the handler reports it.
    ''' </summary>
    Public MyErrNumber As Integer
    Public MyErrDescription As String

    ''' <summary>
    ''' The memo auto-complete (BQAutoComplete90) shared by the memo boxes.
    ''' </summary>
    Public g_objAutoComp As Object

    ''' <summary>
    ''' The estimate and budget chosen on the manual invoice when its time or expense details open.
    ''' </summary>
    Public gs_TEDEstimate As String = ""
    Public gs_TEDBudget As String = ""

    ''' <summary>
    ''' The estimate screen's activity and expense queries, as last built.
    ''' </summary>
    Public gs_Activity As String = ""
    Public gs_Expense As String = ""

    ''' <summary>
    ''' The details window that a screen opened last (an ID of its own) and what to run when it
    ''' closes.
    ''' </summary>
    Public gv_CallerID As Guid
    Public gv_CloseCallBack As MethodInvoker

    ''' <summary>
    ''' The manual invoice's time/expense details have closed: the invoice comes back to the front.
    ''' </summary>
    Public Sub gp_MITimeDetailsCallBack()
        gp_ShowOpenForm("frmManInv")
    End Sub

    Public Sub gp_MIEPDetailsCallBack()
        gp_ShowOpenForm("frmManInv")
    End Sub

    Private Sub gp_ShowOpenForm(ByVal FormName As String)
        Dim lo_Form As Form = Application.OpenForms(FormName)
        If lo_Form Is Nothing Then Exit Sub
        If lo_Form.WindowState = FormWindowState.Minimized Then lo_Form.WindowState = FormWindowState.Normal
        lo_Form.BringToFront()
    End Sub

    ''' <summary>
    ''' The main window's status bar panels.
    ''' </summary>
    Public Enum StatusBarPanels
        FirstPanel = 0
    End Enum

    ''' <summary>
    ''' Whether a screen's drop-down or filter changed since its grid was last filled.
    ''' </summary>
    Public Enum OptionValues
        fCombo_Change_No = 0
        fCombo_Change_Yes = -1
    End Enum

    ''' <summary>
    ''' The time card's settings section and its smallest time increment (minutes) in BQSTable.
    ''' </summary>
    Public Const FORMTIMECARD As String = "FRMTIMECARD"
    Public Const SSTIMEINCR As String = "SSTIMEINCR"

    ''' <summary>
    ''' What gf_DeleteRecordInQB removes from QuickBooks. The client screen passes 3; 10 is the
    ''' payments' index, which has no delete there.
    ''' </summary>
    Public Enum enDeleteQBStatus
        DeleteClient = 3
        DeleteProgram = 4
        DeleteEmployeeCode = 5
        DeleteActivity = 6
        DeleteExpenseCode = 7
        DeleteClosedTasks = 8
        DeleteTaxCode = 9
        DeleteTask = 11
        DeleteInvoiceMsg = 12
        DeleteEmployee = 13
    End Enum

    ''' <summary>
    ''' The kind of a project journal entry; billed time is the kind the billing review writes (1).
    ''' </summary>
    Public Enum enumJournalType
        entTimeBilledJE = 1
    End Enum

    ''' <summary>
    ''' Positions in gi_ClientSec: the rights of the client screen in the Security tree.
    ''' </summary>
    Public Enum ClientSec
        TypeOf_Update = 1
    End Enum

    ''' <summary>
    ''' Character codes (KeyAscii) that IDs may not contain.
    ''' </summary>
    Public Enum AsciiKeys
        Quotes = 34
        Delimter = 39
        Colon = 58
    End Enum

    ''' <summary>
    ''' Help topics opened from menus. No topic of its own is known for changing the password, so it
    ''' opens the help file at its start.
    ''' </summary>
    Public Enum ModuleEnum
        alMenuChangePassword = 0
    End Enum

End Module
