' Loads user-defined captions, and for vendors also field types and input masks, from the
' CustomLabel table into shared module-level string arrays, one array per screen area. Each public
' procedure follows the same sequence: it prepares the shared connection with gp_cnGlobal, runs a
' text query filtered on cTableName, seeds its array with default captions, and then overwrites
' entries as rows with matching cFieldName values are read. Matching upper-cases cFieldName, so
' stored names are compared case-insensitively, and rows with other names are skipped. Option
' Strict Off permits the late-bound rdo!field lookups used throughout. The arrays must already be
' dimensioned to cover every index written here.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Module mdlGProc

    ''' <summary>
    ''' Fills gs_TimeEntry_CusLabels slots 0 to 4. Slot 0 holds the section caption, slots 1 to 3
    ''' hold the flag captions, and slot 4 holds the caption for the C-TIME field.
    ''' </summary>
    Public Sub gp_GetTimeEntryCustomLabel()
        Dim cmdTimeEntry As OleDbCommand = Nothing
        Dim rdoTS As OleDbDataReader = Nothing

        Try
            cmdTimeEntry = New OleDbCommand

            ' The shared connection is prepared before it is attached to the command. This
            ' procedure never closes cnGlobal; it only disposes its own command and reader.
            gp_cnGlobal(True)
            With cmdTimeEntry
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                'SCR 13316
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask,cFieldType FROM CustomLabel" & _
                            " WHERE cTableName = 'Time Entry'"
                rdoTS = .ExecuteReader
            End With
            'SCR 13316
            gs_TimeEntry_CusLabels(0) = "Time Entry"
            gs_TimeEntry_CusLabels(1) = "Flag1"
            gs_TimeEntry_CusLabels(2) = "Flag2"
            gs_TimeEntry_CusLabels(3) = "Flag3"

            gs_TimeEntry_CusLabels(4) = "CT" 'SCR 53685

            ' Each matching row overwrites its slot. If two rows share a cFieldName, the one read
            ' last wins.
            While rdoTS.Read
                Select Case UCase(rdoTS!cFieldName)

                    Case "CAPTION"
                        ' The section caption must be non-null and must also be non-blank to
                        ' replace the default. A blank caption keeps "Time Entry". `And` evaluates
                        ' both sides of the test.
                        If Not IsDBNull(rdoTS!cFieldCaption) And rdoTS!cFieldCaption & "" <> "" Then
                            gs_TimeEntry_CusLabels(0) = rdoTS!cFieldCaption
                        End If

                    Case "FLAG1"
                        ' Flag captions are checked only for DBNull. An empty-string caption
                        ' therefore replaces "Flag1" with "", which is not what happens for the
                        ' section caption.
                        If Not IsDBNull(rdoTS!cFieldCaption) Then
                            gs_TimeEntry_CusLabels(1) = rdoTS!cFieldCaption
                        End If

                    Case "FLAG2"
                        If Not IsDBNull(rdoTS!cFieldCaption) Then
                            gs_TimeEntry_CusLabels(2) = rdoTS!cFieldCaption
                        End If

                    Case "FLAG3"
                        If Not IsDBNull(rdoTS!cFieldCaption) Then
                            gs_TimeEntry_CusLabels(3) = rdoTS!cFieldCaption
                        End If

                    ' The cFieldName C-TIME maps to slot 4, whose default is "CT".
                    Case "C-TIME"
                        If Not IsDBNull(rdoTS!cFieldCaption) Then
                            gs_TimeEntry_CusLabels(4) = rdoTS!cFieldCaption
                        End If
                End Select
            End While

            ' Each object is closed, disposed and set to Nothing on the success path. The Finally
            ' block's IsNot Nothing checks then skip a second close and dispose.
            rdoTS.Close()
            rdoTS = Nothing
            cmdTimeEntry.Dispose()
            cmdTimeEntry = Nothing

        Catch ex As Exception
            ' The exception goes to the shared handler and this procedure does not rethrow it. A
            ' caller cannot tell that a failure happened, and the array may be only partly
            ' updated.
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' On the error path the reader and the command may still be open, so they are released
            ' here.
            If rdoTS IsNot Nothing Then rdoTS.Close()
            If cmdTimeEntry IsNot Nothing Then cmdTimeEntry.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Only slot 0 of gs_Estimate_Cuslabels, the section caption, is loaded. Its default is
    ''' "Estimate".
    ''' </summary>
    Public Sub gp_GetEstimateCustomLabel()
        Dim cmdEstimate As OleDbCommand = Nothing
        Dim rdoES As OleDbDataReader = Nothing

        Try
            'SCR 13316
            'SCR 14379 Set the default value
            cmdEstimate = New OleDbCommand

            gp_cnGlobal(True)
            With cmdEstimate
                .Connection = cnGlobal
                .CommandType = CommandType.Text

                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask FROM CustomLabel" & _
                            " WHERE cTableName = 'Estimate'"

                rdoES = .ExecuteReader
            End With
            'SCR 13316
            gs_Estimate_Cuslabels(0) = "Estimate"
            ' Only a CAPTION row has an effect here. Every other row for the Estimate table is
            ' read and ignored.
            While rdoES.Read
                Select Case UCase(rdoES!cFieldName)
                    Case "CAPTION"
                        ' A null or blank caption keeps the default "Estimate".
                        If Not IsDBNull(rdoES!cFieldCaption) And rdoES!cFieldCaption & "" <> "" Then
                            gs_Estimate_Cuslabels(0) = rdoES!cFieldCaption
                        End If

                End Select
            End While

            rdoES.Close()
            rdoES = Nothing
            cmdEstimate.Dispose()
            cmdEstimate = Nothing

        Catch ex As Exception
            ' The error is handled and not rethrown. If the error occurs after slot 0 was set, the
            ' default stays in place.
            gp_ExceptionHandler(ex, False, True)
        Finally
            If rdoES IsNot Nothing Then rdoES.Close()
            If cmdEstimate IsNot Nothing Then cmdEstimate.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the estimate loader but for the Budget table, setting only slot
    ''' 0 of gs_Budget_Cuslabels.
    ''' </summary>
    Public Sub gp_GetBudgetCustomLabel()
        Dim cmdBudget As OleDbCommand = Nothing
        Dim rdoBS As OleDbDataReader = Nothing

        Try
            cmdBudget = New OleDbCommand

            gp_cnGlobal(True)
            With cmdBudget
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                'SCR 13316
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask,cFieldType FROM CustomLabel" & _
                            " WHERE cTableName = 'Budget'"

                rdoBS = .ExecuteReader
            End With
            'SCR 13316
            gs_Budget_Cuslabels(0) = "Budget"

            While rdoBS.Read
                Select Case UCase(rdoBS!cFieldName)
                    Case "CAPTION"
                        ' A blank or null caption leaves "Budget" in place.
                        If Not IsDBNull(rdoBS!cFieldCaption) And rdoBS!cFieldCaption & "" <> "" Then
                            gs_Budget_Cuslabels(0) = rdoBS!cFieldCaption
                        End If

                End Select
            End While

            rdoBS.Close()
            rdoBS = Nothing
            cmdBudget.Dispose()
            cmdBudget = Nothing

        Catch ex As Exception
            ' Failures are reported here and the procedure returns normally.
            gp_ExceptionHandler(ex, False, True)
        Finally
            If rdoBS IsNot Nothing Then rdoBS.Close()
            If cmdBudget IsNot Nothing Then cmdBudget.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Fills gs_ExpenseLog_CusLabels slots 0 to 3, which are the section caption and three flag
    ''' captions. This is the same layout as time entry but without slot 4.
    ''' </summary>
    Public Sub gp_GetExpenseLogCustomLabel()
        Dim cmdExpenseLog As OleDbCommand = Nothing
        Dim rdoEL As OleDbDataReader = Nothing

        Try
            'scr 15935

            cmdExpenseLog = New OleDbCommand

            gp_cnGlobal(True)
            With cmdExpenseLog
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                'SCR 13316
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask,cFieldType FROM CustomLabel" & _
                            " WHERE cTableName = 'Expense Log'"

                rdoEL = .ExecuteReader
            End With
            'SCR 13316
            gs_ExpenseLog_CusLabels(0) = "Expense Log"
            gs_ExpenseLog_CusLabels(1) = "Flag1"
            gs_ExpenseLog_CusLabels(2) = "Flag2"
            gs_ExpenseLog_CusLabels(3) = "Flag3"

            While rdoEL.Read
                Select Case UCase(rdoEL!cFieldName)
                    Case "CAPTION"
                        If Not IsDBNull(rdoEL!cFieldCaption) And rdoEL!cFieldCaption & "" <> "" Then
                            gs_ExpenseLog_CusLabels(0) = rdoEL!cFieldCaption
                        End If

                    Case "FLAG1"
                        ' Only DBNull is rejected here, so an empty stored caption blanks the flag
                        ' label.
                        If Not IsDBNull(rdoEL!cFieldCaption) Then
                            gs_ExpenseLog_CusLabels(1) = rdoEL!cFieldCaption
                        End If

                    Case "FLAG2"
                        If Not IsDBNull(rdoEL!cFieldCaption) Then
                            gs_ExpenseLog_CusLabels(2) = rdoEL!cFieldCaption
                        End If

                    Case "FLAG3"
                        If Not IsDBNull(rdoEL!cFieldCaption) Then
                            gs_ExpenseLog_CusLabels(3) = rdoEL!cFieldCaption
                        End If

                End Select
            End While

            rdoEL.Close()
            rdoEL = Nothing
            cmdExpenseLog.Dispose()
            cmdExpenseLog = Nothing

        Catch ex As Exception
            ' The error is reported and the array may be left partly updated.
            gp_ExceptionHandler(ex, False, True)
        Finally
            If rdoEL IsNot Nothing Then rdoEL.Close()
            If cmdExpenseLog IsNot Nothing Then cmdExpenseLog.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Fills two vendor arrays. gs_Vendor_CusLabels slots 0 to 9 hold captions and slots 10 to 16
    ''' hold input masks. gs_Vendor_CusLabelsType slots 0 to 4 hold data types for the five OTHER
    ''' fields.
    ''' </summary>
    Public Sub gp_GetVendorCustomLabel()
        Dim cmdVendor As OleDbCommand = Nothing
        Dim rdoVR As OleDbDataReader = Nothing

        Try
            cmdVendor = New OleDbCommand

            gp_cnGlobal(True)
            With cmdVendor
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                'SCR 13316
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                'SCR 12317
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask,cFieldType FROM CustomLabel" & _
                            " WHERE cTableName = 'Vendor'" 'SCR 12317
                rdoVR = .ExecuteReader
            End With
            'SCR 13316
            gs_Vendor_CusLabels(0) = "Vendor"

            'SCR 12317
            gs_Vendor_CusLabels(1) = "Custom 1"
            gs_Vendor_CusLabels(2) = "Custom 2"
            gs_Vendor_CusLabels(3) = "Custom 3"
            gs_Vendor_CusLabels(4) = "Custom 4"
            gs_Vendor_CusLabels(5) = "Custom 5"
            gs_Vendor_CusLabels(6) = "Numeric 1"
            gs_Vendor_CusLabels(7) = "Numeric 2"
            gs_Vendor_CusLabels(8) = "State"
            gs_Vendor_CusLabels(9) = "Zip"
            'SCR 12317

            gs_Vendor_CusLabelsType(0) = "String" 'SCR 13212
            gs_Vendor_CusLabelsType(1) = "String"
            gs_Vendor_CusLabelsType(2) = "String"
            gs_Vendor_CusLabelsType(3) = "String"
            gs_Vendor_CusLabelsType(4) = "String"

            While rdoVR.Read
                Select Case UCase(rdoVR!cFieldName)
                    Case "CAPTION"
                        If Not IsDBNull(rdoVR!cFieldCaption) And rdoVR!cFieldCaption & "" <> "" Then
                            gs_Vendor_CusLabels(0) = rdoVR!cFieldCaption
                        End If
                    'SCR 12317
                    Case "OTHER1"
                        ' Caption and type are updated independently. A row whose caption is null
                        ' but whose type is set changes only the type, for example leaving "Custom
                        ' 1" with a new type.
                        If Not IsDBNull(rdoVR!cFieldCaption) Then
                            gs_Vendor_CusLabels(1) = rdoVR!cFieldCaption
                        End If

                        If Not IsDBNull(rdoVR!cFieldType) Then
                            gs_Vendor_CusLabelsType(0) = rdoVR!cFieldType
                        End If

                        'SCR 13212
                    Case "OTHER2"
                        If Not IsDBNull(rdoVR!cFieldCaption) Then
                            gs_Vendor_CusLabels(2) = rdoVR!cFieldCaption
                        End If

                        If Not IsDBNull(rdoVR!cFieldType) Then
                            gs_Vendor_CusLabelsType(1) = rdoVR!cFieldType
                        End If
                        'SCR 13212
                    Case "OTHER3"
                        If Not IsDBNull(rdoVR!cFieldCaption) Then
                            gs_Vendor_CusLabels(3) = rdoVR!cFieldCaption
                        End If

                        If Not IsDBNull(rdoVR!cFieldType) Then
                            gs_Vendor_CusLabelsType(2) = rdoVR!cFieldType
                        End If

                    Case "OTHER4"
                        If Not IsDBNull(rdoVR!cFieldCaption) Then
                            gs_Vendor_CusLabels(4) = rdoVR!cFieldCaption
                        End If

                        If Not IsDBNull(rdoVR!cFieldType) Then
                            gs_Vendor_CusLabelsType(3) = rdoVR!cFieldType
                        End If

                    Case "OTHER5"
                        If Not IsDBNull(rdoVR!cFieldCaption) Then
                            gs_Vendor_CusLabels(5) = rdoVR!cFieldCaption
                        End If

                        If Not IsDBNull(rdoVR!cFieldType) Then
                            gs_Vendor_CusLabelsType(4) = rdoVR!cFieldType
                        End If
                    ' The numeric fields have captions only. Their cFieldType is not stored.
                    Case "NUMERIC1"
                        If Not IsDBNull(rdoVR!cFieldCaption) Then
                            gs_Vendor_CusLabels(6) = rdoVR!cFieldCaption
                        End If
                    Case "NUMERIC2"
                        If Not IsDBNull(rdoVR!cFieldCaption) Then
                            gs_Vendor_CusLabels(7) = rdoVR!cFieldCaption
                        End If
                    ' STATE LABEL and STATE are distinct cFieldName values. The first supplies the
                    ' caption in slot 8, and the second supplies the mask in slot 11. ZIP LABEL
                    ' and ZIP split the same way into slots 9 and 15.
                    Case "STATE LABEL"
                        If Not IsDBNull(rdoVR!cFieldCaption) Then
                            gs_Vendor_CusLabels(8) = rdoVR!cFieldCaption
                        End If
                    Case "ZIP LABEL"
                        If Not IsDBNull(rdoVR!cFieldCaption) Then
                            gs_Vendor_CusLabels(9) = rdoVR!cFieldCaption
                        End If
                        'SCR 12317
                    Case "TAXID"
                        ' AndAlso keeps gf_isMaskValid from being called with DBNull. A mask is
                        ' stored only if it passes that check, and a rejected mask leaves slot 10
                        ' unchanged.
                        If Not IsDBNull(rdoVR!cFieldMask) AndAlso gf_isMaskValid(rdoVR!cFieldMask) Then
                            gs_Vendor_CusLabels(10) = rdoVR!cFieldMask
                        End If
                    Case "STATE"
                        If Not IsDBNull(rdoVR!cFieldMask) AndAlso gf_isMaskValid(rdoVR!cFieldMask) Then
                            gs_Vendor_CusLabels(11) = rdoVR!cFieldMask
                        End If
                    Case "PHONE"
                        If Not IsDBNull(rdoVR!cFieldMask) AndAlso gf_isMaskValid(rdoVR!cFieldMask) Then
                            gs_Vendor_CusLabels(12) = rdoVR!cFieldMask
                        End If
                    Case "FAX"
                        If Not IsDBNull(rdoVR!cFieldMask) AndAlso gf_isMaskValid(rdoVR!cFieldMask) Then
                            gs_Vendor_CusLabels(13) = rdoVR!cFieldMask
                        End If
                    Case "CONTACT PHONE"
                        If Not IsDBNull(rdoVR!cFieldMask) AndAlso gf_isMaskValid(rdoVR!cFieldMask) Then
                            gs_Vendor_CusLabels(14) = rdoVR!cFieldMask
                        End If
                    Case "ZIP"
                        If Not IsDBNull(rdoVR!cFieldMask) AndAlso gf_isMaskValid(rdoVR!cFieldMask) Then
                            gs_Vendor_CusLabels(15) = rdoVR!cFieldMask
                        End If
                    Case "MOBILE"
                        If Not IsDBNull(rdoVR!cFieldMask) AndAlso gf_isMaskValid(rdoVR!cFieldMask) Then
                            gs_Vendor_CusLabels(16) = rdoVR!cFieldMask
                        End If
                        'SCR 12317
                End Select
            End While

            ' Explicit release on success means the Finally block sees Nothing and does nothing.
            rdoVR.Close()
            rdoVR = Nothing
            cmdVendor.Dispose()
            cmdVendor = Nothing

        Catch ex As Exception
            ' The error is reported without rethrowing, and the vendor arrays may hold a mix of
            ' defaults and loaded values.
            gp_ExceptionHandler(ex, False, True)
        Finally
            If rdoVR IsNot Nothing Then rdoVR.Close()
            If cmdVendor IsNot Nothing Then cmdVendor.Dispose()
        End Try

    End Sub

End Module
