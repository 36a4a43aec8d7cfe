Option Strict Off
Option Explicit On
Imports System.Data.OleDb

''' <summary>
''' The logged-in user and the per-module privilege strings kept in SecurityTable (EmployeeID,
''' ModuleID, Settings). A Settings string is "|"-separated flags, "1" allowed and "0" denied;
''' module 0 (Main) starts with the encrypted password, and SUPERVISOR's module 0 has the
''' "security on" flag after it.
''' </summary>
Module mdlSecurity

    Public gs_UserID As String = "SUPERVISOR"

    ''' <summary>
    ''' Module ids: the position of each module in the Security screen's tree, which is also
    ''' SecurityTable.ModuleID.
    ''' </summary>
    Public Const gi_module_main As Integer = 0
    Public Const gi_module_activity As Integer = 1
    Public Const gi_module_billingschedule As Integer = 2
    Public Const gi_module_archiveRestore As Integer = 3
    Public Const gi_module_billReview As Integer = 4
    Public Const gi_module_budget As Integer = 5
    Public Const gi_module_client As Integer = 6
    Public Const gi_module_company As Integer = 7
    Public Const gi_module_timeentry As Integer = 8
    Public Const gi_module_employee As Integer = 9
    Public Const gi_module_explog As Integer = 10
    Public Const gi_module_feesched As Integer = 11
    Public Const gi_module_feeschedexp As Integer = 12
    Public Const gi_module_invoicespayments As Integer = 13
    Public Const gi_module_payment As Integer = 14
    Public Const gi_module_preferences As Integer = 15
    Public Const gi_module_project As Integer = 16
    Public Const gi_module_reportsstandard As Integer = 17
    Public Const gi_module_reportscustom As Integer = 18
    Public Const gi_module_reports As Integer = 19
    Public Const gi_module_settings As Integer = 20
    Public Const gi_module_expensecode As Integer = 21
    Public Const gi_module_utilities As Integer = 22
    Public Const gi_module_timer As Integer = 23
    Public Const gi_module_import As Integer = 24
    Public Const gi_module_export As Integer = 25
    Public Const gi_module_reminder As Integer = 26
    Public Const gi_module_search As Integer = 27
    Public Const gi_module_security As Integer = 28
    Public Const gi_module_vendor As Integer = 29
    Public Const gi_module_CustomLabels As Integer = 30
    Public Const gi_module_ProjectControl As Integer = 31
    Public Const gi_module_Quickbooks As Integer = 32
    Public Const gi_module_Estimate As Integer = 33
    Public Const gi_module_DocManagement As Integer = 34
    Public Const gi_module_LogView As Integer = 35
    Public Const gi_module_CurrencyMultiplier As Integer = 36
    Public Const gi_module_Message As Integer = 37
    Public Const gi_module_terms As Integer = 38
    Public Const gi_module_retainerhistory As Integer = 39
    Public Const gi_module_AutoComplete As Integer = 40
    Public Const gi_module_CreditMemo As Integer = 41
    Public Const gi_module_ProjectJournal As Integer = 42
    Public Const gi_module_Navigator As Integer = 43
    Public Const gi_module_PurchaseOrder As Integer = 44
    Public Const gi_module_ChartOfAccounts As Integer = 45
    Public Const gi_module_VendorBill As Integer = 46

    Public Const BQ_NUM_MODULES As Integer = 47

    ''' <summary>
    ''' Number of privilege flags of each module, in module id order (the rights listed under each
    ''' module in the Security screen; Main has one per entry of gi_MainSec).
    ''' </summary>
    Private ReadOnly fi_ModuleFlags() As Integer = {47, 12, 6, 3, 13, 9, 16, 2, 23, 13, 23, 7, 7, 12, 11, 2, 15, 12, 4, 4, 4, 12, 8, 9, 2, 2, 2, 15, 6, 5, 2, 4, 6, 9, 5, 3, 5, 2, 5, 2, 1, 6, 5, 8, 7, 5, 6}

    ''' <summary>
    ''' Encrypts ("E") or decrypts ("D") Src with Key. Encryption starts from a random seed, so the
    ''' same text encrypts differently each time; DoEncrypt/DoDecrypt retry until the result reads
    ''' back.
    ''' </summary>
    Function gf_crypt(ByVal Action As String, ByVal Key As String, ByVal Src As String)
        'WILL PERFORM BLINKY ENCRYPTION OR DECRYPTION
        Dim X As Short
        Dim C As Short
        Dim kPos As Short
        Dim prev As Short
        Dim lnKey As Short
        Dim Dest As String

        Dest = ""
        lnKey = Key.Length
        kPos = 0

        Select Case Action
            Case "E"
                Randomize()
                X = (Rnd() * 10000) Mod 255 + 1
                Dest = Hex(X)
                For C = 1 To Len(Src)
                    prev = (Asc(Mid(Src, C, 1)) + X) Mod 255
                    If kPos < lnKey Then
                        kPos = kPos + 1
                    Else
                        kPos = 1
                    End If
                    prev = prev Xor Asc(Mid(Key, kPos, 1))
                    Dest = Dest + Hex(prev)
                    X = prev
                Next C
            Case "D"
                X = Val("&H" + Left(Src, 2))
                For C = 3 To Len(Src) Step 2
                    prev = Val("&H" + Trim(Mid(Src, C, 2)))
                    If kPos < lnKey Then
                        kPos = kPos + 1
                    Else
                        kPos = 1
                    End If
                    Dim ptr As Short
                    ptr = prev Xor Asc(Mid(Key, kPos, 1))
                    If ptr <= X Then
                        ptr = 255 + ptr - X
                    Else
                        ptr = ptr - X
                    End If
                    Dest = Dest + Chr(ptr)
                    X = prev
                Next C
        End Select

        Return Dest
    End Function

    ''' <summary>
    ''' Reads a user's Settings for one module. Returns 0 and the string in Settings when the row
    ''' exists, 1 when it does not, -1 with the error in ErrText when the table cannot be read.
    ''' </summary>
    Public Function gf_getSecuritySettings(ByVal ModuleID As Integer, ByVal UserID As String, ByRef Settings As String, ByRef ErrText As String) As Integer
        Dim cmdSec As OleDbCommand
        Dim lo_Value As Object

        Try
            gp_cnGlobal(True)
            cmdSec = New OleDbCommand("SELECT Settings FROM SecurityTable WHERE EmployeeID = ? AND ModuleID = ?;", cnGlobal)
            cmdSec.Parameters.AddWithValue("@EmployeeID", Trim(UserID & ""))
            cmdSec.Parameters.AddWithValue("@ModuleID", ModuleID)
            lo_Value = cmdSec.ExecuteScalar()
            cmdSec.Dispose()
        Catch ex As Exception
            ErrText = ex.Message
            Return -1
        End Try

        If lo_Value Is Nothing Then
            Return 1
        End If
        Settings = lo_Value & ""
        Return 0
    End Function

    ''' <summary>
    ''' Stores a user's Settings for one module, adding the row when there is none. Returns 0, or
    ''' -1 with the error in ErrText.
    ''' </summary>
    Public Function gf_setSecuritySettings(ByVal ModuleID As Integer, ByVal UserID As String, ByVal Settings As String, ByRef ErrText As String) As Integer
        Dim cmdSec As OleDbCommand
        Dim ls_Found As String = ""

        Try
            If gf_getSecuritySettings(ModuleID, UserID, ls_Found, ErrText) = 0 Then
                cmdSec = New OleDbCommand("UPDATE SecurityTable SET Settings = ? WHERE EmployeeID = ? AND ModuleID = ?;", cnGlobal)
                cmdSec.Parameters.AddWithValue("@Settings", Settings)
                cmdSec.Parameters.AddWithValue("@EmployeeID", Trim(UserID & ""))
            Else
                cmdSec = New OleDbCommand("INSERT INTO SecurityTable (Settings, EmployeeID, ModuleID) VALUES (?, ?, ?);", cnGlobal)
                cmdSec.Parameters.AddWithValue("@Settings", Settings)
                cmdSec.Parameters.AddWithValue("@EmployeeID", Trim(UserID & ""))
            End If
            cmdSec.Parameters.AddWithValue("@ModuleID", ModuleID)
            cmdSec.ExecuteNonQuery()
            cmdSec.Dispose()
        Catch ex As Exception
            ErrText = ex.Message
            Return -1
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' The Settings a module has when nothing is stored: AccessType "S" allows every right, "H"
    ''' (hidden) denies every right. Module 0 starts with an empty password, and SUPERVISOR's
    ''' module 0 then has security off.
    ''' </summary>
    Public Function gf_getDefaultSecuritySettings(ByVal UserID As String, ByVal AccessType As String, ByVal ModuleID As Integer) As String
        Dim ls_Flag As String = IIf(UCase(AccessType) = "S", "1|", "0|")
        Dim ls_Settings As String = ""
        Dim i As Integer

        If ModuleID = gi_module_main Then
            ls_Settings = "|"
            If UCase(Trim(UserID & "")) = "SUPERVISOR" Then
                ls_Settings = ls_Settings & "0|"
            End If
        End If
        If ModuleID >= 0 And ModuleID < BQ_NUM_MODULES Then
            For i = 1 To fi_ModuleFlags(ModuleID)
                ls_Settings = ls_Settings & ls_Flag
            Next
        End If
        Return ls_Settings
    End Function

End Module
