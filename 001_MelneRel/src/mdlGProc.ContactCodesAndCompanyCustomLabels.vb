#Region "Option Statements"

Option Explicit On

#End Region

#Region "Imports Statements"

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System
Imports System.Data
Imports System.Data.OleDb

#End Region 'Imports Statements

Partial Module mdlGProc

#Region "gp_GetClientContactCustomLabel"

    '+++
    'Purpose - To set global variable for use in any
    '          form that needs to know the Client Contact custom label
    'Input   - None
    'Returns - None
    '---

    Public Sub gp_GetClientContactCustomLabel()

        '+++ VB ProAdvisor recommends error capturing and handling
        '    in all procedures
        Dim odaCustomLabel As OleDbCommand
        ' Fills gs_ClientContact_CusLabels. Slot 0 is the caption, slot 1 the state label and slot
        ' 2 the zip label. Slots 3 to 10 hold masks for state, work phone, work fax, home phone,
        ' home fax, zip, mobile and pager, in that order. Only slots 0 to 2 are reset on each
        ' call.
        Dim odrCustomLabel As OleDbDataReader
        Try
            '+++ Initialize the command
            odaCustomLabel = New OleDbCommand

            '+++ Make sure the database connection is open
            gp_cnGlobal(True)

            '+++ To use ADO with a Microsoft Jet database, you allocate
            '    the provider-specific Command object instead of the basic
            '    ADO Command object
            With odaCustomLabel
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                ' The timeout is in seconds, taken from the registry and falling back to "90" when
                ' the setting is absent. A value that is not numeric makes CInt throw, and then
                ' nothing is loaded or defaulted.
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", _
                                                       "CommandTimeOut", "90"))
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask,cFieldType FROM CustomLabel " & _
                                    "WHERE cTableName = 'Client Contact'"
                ' The defaults below are assigned only after this call succeeds. If the query or
                ' the timeout conversion throws, the handler runs and every slot keeps whatever it
                ' held before this call.
                odrCustomLabel = .ExecuteReader
            End With
            '+++ Set up default value
            gs_ClientContact_CusLabels(0) = "Client Contact"
            gs_ClientContact_CusLabels(1) = "State"
            gs_ClientContact_CusLabels(2) = "Zip"

            With odrCustomLabel
                Do While .Read  '+++ Loop through all the different fields
                    ' Field names are matched without regard to case, and names not listed below
                    ' are skipped. If a name appears in more than one row, the last row read wins,
                    ' since each match overwrites the slot.
                    Select Case UCase(.Item("cFieldName"))
                        ' The caption must be both non-null and non-empty to replace the default.
                        ' A blank caption therefore leaves the default caption in place.
                        Case "CAPTION"
                            '+++ To accomodate setup's caption wanting to be blank
                            If Not IsDBNull(.Item("cFieldCaption")) And _
                           .Item("cFieldCaption") & "" <> "" Then
                                gs_ClientContact_CusLabels(0) = CStr(.Item("cFieldCaption"))
                            End If
                        ' Unlike CAPTION, an empty but non-null caption is copied as is, so setup
                        ' can blank this label.
                        Case "STATE LABEL"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_ClientContact_CusLabels(1) = CStr(.Item("cFieldCaption"))
                            End If
                        Case "ZIP LABEL"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_ClientContact_CusLabels(2) = CStr(.Item("cFieldCaption"))
                            End If
                        ' A mask is stored only when it is non-null and gf_isMaskValid accepts it.
                        ' Otherwise the slot keeps its previous value, because slots 3 to 10 are
                        ' never given a default here.
                        Case "STATE"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_ClientContact_CusLabels(3) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "WORK PHONE"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_ClientContact_CusLabels(4) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "WORK FAX"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_ClientContact_CusLabels(5) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "HOME PHONE"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_ClientContact_CusLabels(6) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "HOME FAX"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_ClientContact_CusLabels(7) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "ZIP"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_ClientContact_CusLabels(8) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "MOBILE"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_ClientContact_CusLabels(9) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "PAGER"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_ClientContact_CusLabels(10) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                    End Select
                Loop

                '+++ Close the reader so that Connection can be reused for insert command
                .Close()
            End With

            '+++ Clean Up
            odrCustomLabel = Nothing
            odaCustomLabel.Dispose()
            odaCustomLabel = Nothing

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)

        End Try
    End Sub

#End Region

#Region "gp_GetActivityCodeCustomLabel"

    '+++
    'Purpose - To set global variable for use in any
    '          form that needs to know the Activity Code custom label
    'Input   - None
    'Returns - None
    '---

    Public Sub gp_GetActivityCodeCustomLabel()

        '+++ VB ProAdvisor recommends error capturing and handling
        '    in all procedures
        Dim odaCustomLabel As OleDbCommand
        ' Fills gs_ActivityCode_CusLabels. Slot 0 is the caption, defaulting to "Activity", and
        ' slots 1 to 3 are the three tax captions. All four slots are reset on every call, so
        ' values from an earlier load never carry over.
        Dim odrCustomLabel As OleDbDataReader
        Try
            '+++ Initialize the command
            odaCustomLabel = New OleDbCommand

            '+++ Make sure the database connection is open
            gp_cnGlobal(True)

            '+++ To use ADO with a Microsoft Jet database, you allocate
            '    the provider-specific Command object instead of the basic
            '    ADO Command object
            With odaCustomLabel
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", _
                                                       "CommandTimeOut", "90"))
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask FROM CustomLabel " & _
                                    "WHERE cTableName = 'Activity Code'"
                odrCustomLabel = .ExecuteReader
            End With

            '+++ Set up default value
            gs_ActivityCode_CusLabels(0) = "Activity"
            gs_ActivityCode_CusLabels(1) = "Tax1"
            gs_ActivityCode_CusLabels(2) = "Tax2"
            gs_ActivityCode_CusLabels(3) = "Tax3"

            With odrCustomLabel
                Do While .Read  '+++ Loop through all the different fields
                    ' Matching here works as for client contacts. Names are upper-cased before
                    ' comparison, and the last duplicate row wins.
                    Select Case UCase(.Item("cFieldName"))
                        Case "CAPTION"
                            '+++ To accomodate setup's caption wanting to be blank
                            If Not IsDBNull(.Item("cFieldCaption")) And _
                           .Item("cFieldCaption") & "" <> "" Then
                                gs_ActivityCode_CusLabels(0) = CStr(.Item("cFieldCaption"))
                            End If
                        ' An empty but non-null caption is accepted here and blanks the tax label.
                        ' Only CAPTION falls back to its default on an empty value.
                        Case "TAX1"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_ActivityCode_CusLabels(1) = CStr(.Item("cFieldCaption"))
                            End If
                        Case "TAX2"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_ActivityCode_CusLabels(2) = CStr(.Item("cFieldCaption"))
                            End If
                        Case "TAX3"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_ActivityCode_CusLabels(3) = CStr(.Item("cFieldCaption"))
                            End If
                    End Select
                Loop

                '+++ Close the reader so that Connection can be reused for insert command
                .Close()
            End With

            '+++ Clean Up
            odrCustomLabel = Nothing
            odaCustomLabel.Dispose()
            odaCustomLabel = Nothing

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

#End Region

#Region "gp_GetExpenseCodeCustomLabel"

    '+++
    'Purpose - To set global variable for use in any
    '          form that needs to know the Expense Code custom label
    'Input   - None
    'Returns - None
    '---

    Public Sub gp_GetExpenseCodeCustomLabel()

        '+++ VB ProAdvisor recommends error capturing and handling
        '    in all procedures
        Dim odaCustomLabel As OleDbCommand
        ' Fills gs_ExpenseCode_CusLabels with the same layout and rules as the activity code
        ' labels. Slot 0 defaults to "Expense", and slots 1 to 3 are the tax captions, all reset
        ' on every call.
        Dim odrCustomLabel As OleDbDataReader
        Try
            '+++ Initialize the command
            odaCustomLabel = New OleDbCommand

            '+++ Make sure the database connection is open
            gp_cnGlobal(True)

            '+++ To use ADO with a Microsoft Jet database, you allocate
            '    the provider-specific Command object instead of the basic
            '    ADO Command object
            With odaCustomLabel
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", _
                                                        "CommandTimeOut", "90"))
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask FROM CustomLabel " & _
                                    "WHERE cTableName = 'Expense Code'"
                odrCustomLabel = .ExecuteReader
            End With

            '+++ Set up default value
            gs_ExpenseCode_CusLabels(0) = "Expense"
            gs_ExpenseCode_CusLabels(1) = "Tax1"
            gs_ExpenseCode_CusLabels(2) = "Tax2"
            gs_ExpenseCode_CusLabels(3) = "Tax3"

            With odrCustomLabel
                Do While .Read  '+++ Loop through all the different fields
                    ' Matching follows the same upper-cased comparison, and unknown names are
                    ' ignored.
                    Select Case UCase(.Item("cFieldName"))
                        Case "CAPTION"
                            '+++ To accomodate setup's caption wanting to be blank
                            If Not IsDBNull(.Item("cFieldCaption")) And _
                           .Item("cFieldCaption") & "" <> "" Then
                                gs_ExpenseCode_CusLabels(0) = CStr(.Item("cFieldCaption"))
                            End If
                        ' As with activity codes, a non-null empty caption replaces the default
                        ' tax label.
                        Case "TAX1"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_ExpenseCode_CusLabels(1) = CStr(.Item("cFieldCaption"))
                            End If
                        Case "TAX2"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_ExpenseCode_CusLabels(2) = CStr(.Item("cFieldCaption"))
                            End If
                        Case "TAX3"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_ExpenseCode_CusLabels(3) = CStr(.Item("cFieldCaption"))
                            End If
                    End Select
                Loop

                '+++ Close the reader so that Connection can be reused for insert command
                .Close()
            End With

            '+++ Clean Up
            odrCustomLabel = Nothing
            odaCustomLabel.Dispose()
            odaCustomLabel = Nothing

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

#End Region

#Region "gp_GetCompanyCustomLabel"

    '+++
    'Purpose - To set global variable for use in any
    '          form that needs to know the Company custom label
    'Input   - None
    'Returns - None
    '---

    Public Sub gp_GetCompanyCustomLabel()

        '+++ VB ProAdvisor recommends error capturing and handling
        '    in all procedures

        Dim odaCustomLabel As OleDbCommand
        ' Fills the company settings. Slot 0 is the caption and slots 1 to 5 are the custom field
        ' captions. Slots 6 and 7 are the state and zip labels. Slots 8 to 12 are masks for
        ' employer id, zip, state, phone and fax. Slots 13 and 14 are the service and expense tax
        ' captions. Slots 8 to 12 get no default, so a missing or rejected mask leaves the
        ' previous value in place.
        Dim odrCustomLabel As OleDbDataReader
        Try
            '+++ Initialize the command
            odaCustomLabel = New OleDbCommand
            '+++ Make sure the database connection is open
            gp_cnGlobal(True)
            '+++ To use ADO with a Microsoft Jet database, you allocate
            '    the provider-specific Command object instead of the basic
            '    ADO Command object
            With odaCustomLabel
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", _
                                        "CommandTimeOut", "90"))
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask,cFieldType FROM CustomLabel " _
                               & "WHERE cTableName = 'Company'"
                odrCustomLabel = .ExecuteReader
            End With
            '+++ Set up default value
            gs_Company_CusLabels(0) = "Company"
            ' The custom captions start as "Custom 1" through "Custom 5". A non-null OTHERn
            ' caption replaces them even when it is empty.
            gs_Company_CusLabels(1) = "Custom 1"
            gs_Company_CusLabels(2) = "Custom 2"
            gs_Company_CusLabels(3) = "Custom 3"
            gs_Company_CusLabels(4) = "Custom 4"
            gs_Company_CusLabels(5) = "Custom 5"
            gs_Company_CusLabels(6) = "State"
            gs_Company_CusLabels(7) = "Zip"
            gs_Company_CusLabels(13) = "Main Service Tax"
            gs_Company_CusLabels(14) = "Main Expense Tax"
            ' Each type index is one less than its caption index. For example, OTHER3 writes
            ' caption slot 3 and type slot 2. Only type slots 0 to 4 are used, and each starts as
            ' "String".
            gs_Company_CusLabelsType(0) = "String"
            gs_Company_CusLabelsType(1) = "String"
            gs_Company_CusLabelsType(2) = "String"
            gs_Company_CusLabelsType(3) = "String"
            gs_Company_CusLabelsType(4) = "String"
            gs_Company_CusLabels(13) = "Main Service Tax"
            gs_Company_CusLabels(14) = "Main Expense Tax"
            With odrCustomLabel
                Do While .Read  '+++ Loop through all the different fields
                    ' The reader holds cnGlobal until the Close below. Any other command on that
                    ' connection must wait until the loop finishes.
                    Select Case UCase(.Item("cFieldName"))
                        Case "CAPTION"
                            '+++ To accomodate setup's caption wanting to be blank
                            If Not IsDBNull(.Item("cFieldCaption")) And _
                           .Item("cFieldCaption") & "" <> "" Then
                                gs_Company_CusLabels(0) = CStr(.Item("cFieldCaption"))
                            End If
                        Case "OTHER1"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_Company_CusLabels(1) = CStr(.Item("cFieldCaption"))
                            End If
                            ' The caption and the type are checked separately. A row with a null
                            ' caption can still set the type, and a row with a null type can still
                            ' set the caption.
                            If Not IsDBNull(.Item("cFieldType")) Then
                                gs_Company_CusLabelsType(0) = CStr(.Item("cFieldType"))
                            End If
                        Case "OTHER2"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_Company_CusLabels(2) = CStr(.Item("cFieldCaption"))
                            End If
                            If Not IsDBNull(.Item("cFieldType")) Then
                                gs_Company_CusLabelsType(1) = CStr(.Item("cFieldType"))
                            End If
                        Case "OTHER3"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_Company_CusLabels(3) = CStr(.Item("cFieldCaption"))
                            End If
                            If Not IsDBNull(.Item("cFieldType")) Then
                                gs_Company_CusLabelsType(2) = CStr(.Item("cFieldType"))
                            End If
                        Case "OTHER4"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_Company_CusLabels(4) = CStr(.Item("cFieldCaption"))
                            End If
                            If Not IsDBNull(.Item("cFieldType")) Then
                                gs_Company_CusLabelsType(3) = CStr(.Item("cFieldType"))
                            End If
                        Case "OTHER5"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_Company_CusLabels(5) = CStr(.Item("cFieldCaption"))
                            End If
                            If Not IsDBNull(.Item("cFieldType")) Then
                                gs_Company_CusLabelsType(4) = CStr(.Item("cFieldType"))
                            End If
                        ' An empty but non-null caption is accepted here as well, so the state and
                        ' zip labels can be blanked from setup.
                        Case "STATE LABEL"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_Company_CusLabels(6) = CStr(.Item("cFieldCaption"))
                            End If
                        Case "ZIP LABEL"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_Company_CusLabels(7) = CStr(.Item("cFieldCaption"))
                            End If
                        ' These mask slots follow the same rule as the client contact masks. A
                        ' mask is stored only when it is non-null and gf_isMaskValid accepts it.
                        Case "EMPLOYER ID"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_Company_CusLabels(8) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "ZIP"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_Company_CusLabels(9) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "STATE"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_Company_CusLabels(10) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "PHONE"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_Company_CusLabels(11) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        Case "FAX"
                            If Not IsDBNull(.Item("cFieldMask")) Then
                                If gf_isMaskValid(CStr(.Item("cFieldMask"))) Then
                                    gs_Company_CusLabels(12) = CStr(.Item("cFieldMask"))
                                End If
                            End If
                        ' The name must match the whole upper-cased text, including the
                        ' parenthesised abbreviation. For example, "Main Service Tax" alone falls
                        ' through and keeps the default.
                        Case "MAIN SERVICE TAX (MST)"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_Company_CusLabels(13) = CStr(.Item("cFieldCaption"))
                            End If
                        Case "MAIN EXPENSE TAX (MET)"
                            If Not IsDBNull(.Item("cFieldCaption")) Then
                                gs_Company_CusLabels(14) = CStr(.Item("cFieldCaption"))
                            End If

                    End Select
                Loop


                ' Close the reader so that Connection can be reused for insert command
                .Close()
            End With

            ' Clean Up
            odrCustomLabel = Nothing
            odaCustomLabel.Dispose()
            odaCustomLabel = Nothing

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

#End Region

End Module
