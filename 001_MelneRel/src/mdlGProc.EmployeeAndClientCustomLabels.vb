' Loads the employee and client display captions, custom field types and input masks from the
' CustomLabel table into shared module-level arrays for other code to read. Each routine prepares
' the shared connection with gp_cnGlobal, reads only the rows whose cTableName matches its entity,
' writes default captions, and then overwrites fixed array slots for each recognised cFieldName.
' The slot positions form a fixed layout, so adding or moving a field means changing every reader
' of these arrays. Errors go to gp_ExceptionHandler, and the Finally blocks release the reader and
' command on both paths.
Partial Module mdlGProc


#Region "Labels"
    ''' <summary>
    ''' Fills gs_Employee_CusLabels with captions in slots 0 to 12 and masks in slots 13 to 19, and
    ''' fills gs_Employee_CusLabelsType slots 0 to 4 with the types of the five custom fields.
    ''' </summary>
    Public Sub gp_GetEmployeeCustomLabel()

        Dim cmLabel As OleDb.OleDbCommand = Nothing
        Dim drLabel As OleDb.OleDbDataReader = Nothing

        Try

            cmLabel = New OleDb.OleDbCommand

            ' cnGlobal is bound to the command right after this call, so the call has to come
            ' first.
            gp_cnGlobal(True)
            With cmLabel
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                ' The registry value comes back as a string and is converted implicitly to the
                ' Integer timeout, with 90 seconds when the setting is absent. A non-numeric
                ' setting makes the conversion throw, and control goes to the Catch block.
                .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask,cFieldType FROM CustomLabel " & _
                    "WHERE cTableName = 'Employee'"
                drLabel = .ExecuteReader
            End With

            ' The defaults are written after ExecuteReader, so if the query throws they are not
            ' written and the arrays keep whatever they held before. A field with no row in the
            ' table keeps its default caption.
            gs_Employee_CusLabels(0) = "Employee"
            gs_Employee_CusLabels(1) = "Custom 1"
            gs_Employee_CusLabels(2) = "Custom 2"
            gs_Employee_CusLabels(3) = "Custom 3"
            gs_Employee_CusLabels(4) = "Custom 4"
            gs_Employee_CusLabels(5) = "Custom 5"
            gs_Employee_CusLabels(6) = "Ded Amt 1"
            gs_Employee_CusLabels(7) = "Ded Amt 2"
            gs_Employee_CusLabels(8) = "Other Hours 1"
            gs_Employee_CusLabels(9) = "Other Hours 2"
            gs_Employee_CusLabels(10) = "State"
            gs_Employee_CusLabels(11) = "Zip"
            gs_Employee_CusLabels(12) = "Pension"
            ' Type slots are offset by one from caption slots: custom field n has its caption in
            ' slot n and its type in slot n-1. For example, an OTHER3 row writes its caption to
            ' slot 3 and its type to slot 2. Only these five fields have a type.
            gs_Employee_CusLabelsType(0) = "String"
            gs_Employee_CusLabelsType(1) = "String"
            gs_Employee_CusLabelsType(2) = "String"
            gs_Employee_CusLabelsType(3) = "String"
            gs_Employee_CusLabelsType(4) = "String"



            ' When several rows have the same field name, the last row read wins because each one
            ' overwrites the same slot. Rows whose name matches no Case are skipped.
            While drLabel.Read

                ' UCase makes the match ignore case, so "other1" and "Other1" both reach the
                ' OTHER1 branch.
                Select Case UCase(drLabel("cFieldName"))
                    Case "CAPTION"
                        ' Only the entity caption rejects an empty string, so the screen title
                        ' never goes blank. The non-short-circuit And is harmless here because
                        ' concatenating DBNull with "" gives "".
                        If Not (IsDBNull(drLabel("cFieldCaption"))) And drLabel("cFieldCaption") & "" <> "" Then
                            gs_Employee_CusLabels(0) = drLabel("cFieldCaption")
                        End If

                    Case "OTHER1"

                        ' Unlike CAPTION, this branch accepts an empty string, so a stored blank
                        ' caption replaces the "Custom 1" default with nothing.
                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(1) = drLabel("cFieldCaption")
                        End If
                        If Not (IsDBNull(drLabel("cFieldType"))) Then
                            gs_Employee_CusLabelsType(0) = drLabel("cFieldType")
                        End If

                    Case "OTHER2"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(2) = drLabel("cFieldCaption")
                        End If
                        If Not (IsDBNull(drLabel("cFieldType"))) Then
                            gs_Employee_CusLabelsType(1) = drLabel("cFieldType")
                        End If

                    Case "OTHER3"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(3) = drLabel("cFieldCaption")
                        End If
                        If Not (IsDBNull(drLabel("cFieldType"))) Then
                            gs_Employee_CusLabelsType(2) = drLabel("cFieldType")
                        End If

                    Case "OTHER4"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(4) = drLabel("cFieldCaption")
                        End If
                        If Not (IsDBNull(drLabel("cFieldType"))) Then
                            gs_Employee_CusLabelsType(3) = drLabel("cFieldType")
                        End If

                    Case "OTHER5"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(5) = drLabel("cFieldCaption")
                        End If
                        If Not (IsDBNull(drLabel("cFieldType"))) Then
                            gs_Employee_CusLabelsType(4) = drLabel("cFieldType")
                        End If

                    ' The deduction, other-hours, state, zip and pension entries only change a
                    ' caption and have no type slot.
                    Case "DEDUCT1AMT"
                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(6) = drLabel("cFieldCaption")
                        End If

                    Case "DEDUCT2AMT"
                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(7) = drLabel("cFieldCaption")
                        End If

                    Case "OTHERHRS1"
                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(8) = drLabel("cFieldCaption")
                        End If

                    Case "OTHERHRS2"
                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(9) = drLabel("cFieldCaption")
                        End If

                    Case "STATE LABEL"
                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(10) = drLabel("cFieldCaption")
                        End If

                    Case "ZIP LABEL"
                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(11) = drLabel("cFieldCaption")
                        End If

                    Case "PENSIONPERC"
                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Employee_CusLabels(12) = drLabel("cFieldCaption")
                        End If


                    Case "SSN"

                        ' Masks share the caption array but have no defaults, so slots 13 to 19
                        ' keep their earlier contents unless a row supplies a mask. AndAlso keeps
                        ' a DBNull value away from gf_isMaskValid, and a mask that fails
                        ' validation is ignored.
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Employee_CusLabels(13) = drLabel("cFieldMask")
                        End If

                    Case "STATE"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Employee_CusLabels(14) = drLabel("cFieldMask")
                        End If

                    Case "PHONE"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Employee_CusLabels(15) = drLabel("cFieldMask")
                        End If

                    Case "FAX"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Employee_CusLabels(16) = drLabel("cFieldMask")
                        End If

                    Case "CONTACT PHONE"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Employee_CusLabels(17) = drLabel("cFieldMask")
                        End If

                    Case "ZIP"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Employee_CusLabels(18) = drLabel("cFieldMask")
                        End If
                    ' MOBILE fills slot 19, the last mask slot used for employees.
                    Case "MOBILE"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Employee_CusLabels(19) = drLabel("cFieldMask")
                        End If


                End Select

            End While
            ' The reader is closed on the normal path, and drLabel is set to Nothing so the
            ' Finally block does not close it a second time.
            drLabel.Close()
            drLabel = Nothing

            ' The command is disposed and cleared for the same reason. The shared connection is
            ' left open for other callers.
            cmLabel.Dispose()
            cmLabel = Nothing
        Catch ex As Exception
            ' Errors are handed to the shared handler and not rethrown, so the caller goes on with
            ' whatever the arrays held when the error occurred.
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' This cleanup only runs when an exception left the reader or command still assigned.
            If drLabel IsNot Nothing Then drLabel.Close()
            If cmLabel IsNot Nothing Then cmLabel.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fills gs_Client_CusLabels and gs_Client_CusLabelsType from the Client rows, using the same
    ''' steps as the employee routine but a different slot layout.
    ''' </summary>
    Public Sub gp_GetClientCustomLabel()

        Dim cmLabel As OleDb.OleDbCommand = Nothing
        Dim drLabel As OleDb.OleDbDataReader = Nothing

        Try

            cmLabel = New OleDb.OleDbCommand

            gp_cnGlobal(True)
            With cmLabel
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask,cFieldType FROM CustomLabel " & _
                    "WHERE cTableName = 'Client'"
                drLabel = .ExecuteReader
            End With

            ' The client layout is 0 caption, 1 to 5 custom captions, 6 and 7 state and zip
            ' captions, 8 to 14 masks, 15 and 16 tax captions, and 17 the mobile mask. Only the
            ' caption slots get defaults, and the tax captions sit between the two groups of mask
            ' slots.
            gs_Client_CusLabels(0) = "Client"
            gs_Client_CusLabels(1) = "Custom 1"
            gs_Client_CusLabels(2) = "Custom 2"
            gs_Client_CusLabels(3) = "Custom 3"
            gs_Client_CusLabels(4) = "Custom 4"
            gs_Client_CusLabels(5) = "Custom 5"
            gs_Client_CusLabels(6) = "State"
            gs_Client_CusLabels(7) = "Zip"
            gs_Client_CusLabels(15) = "Main Service Tax"
            gs_Client_CusLabels(16) = "Main Expense Tax"
            ' As for employees, custom field n keeps its type in slot n-1 of
            ' gs_Client_CusLabelsType.
            gs_Client_CusLabelsType(0) = "String"
            gs_Client_CusLabelsType(1) = "String"
            gs_Client_CusLabelsType(2) = "String"
            gs_Client_CusLabelsType(3) = "String"
            gs_Client_CusLabelsType(4) = "String"

            While drLabel.Read

                Select Case UCase(drLabel("cFieldName"))
                    Case "CAPTION"
                        ' A null or empty caption keeps the default "Client" title. The other
                        ' caption branches accept blanks.
                        If Not (IsDBNull(drLabel("cFieldCaption"))) And drLabel("cFieldCaption") & "" <> "" Then
                            gs_Client_CusLabels(0) = drLabel("cFieldCaption")
                        End If

                    Case "OTHER1"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Client_CusLabels(1) = drLabel("cFieldCaption")
                        End If
                        If Not (IsDBNull(drLabel("cFieldType"))) Then
                            gs_Client_CusLabelsType(0) = drLabel("cFieldType")
                        End If
                    Case "OTHER2"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Client_CusLabels(2) = drLabel("cFieldCaption")
                        End If
                        If Not (IsDBNull(drLabel("cFieldType"))) Then
                            gs_Client_CusLabelsType(1) = drLabel("cFieldType")
                        End If
                    Case "OTHER3"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Client_CusLabels(3) = drLabel("cFieldCaption")
                        End If
                        If Not (IsDBNull(drLabel("cFieldType"))) Then
                            gs_Client_CusLabelsType(2) = drLabel("cFieldType")
                        End If

                    Case "OTHER4"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Client_CusLabels(4) = drLabel("cFieldCaption")
                        End If
                        If Not (IsDBNull(drLabel("cFieldType"))) Then
                            gs_Client_CusLabelsType(3) = drLabel("cFieldType")
                        End If

                    Case "OTHER5"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Client_CusLabels(5) = drLabel("cFieldCaption")
                        End If
                        If Not (IsDBNull(drLabel("cFieldType"))) Then
                            gs_Client_CusLabelsType(4) = drLabel("cFieldType")
                        End If

                    Case "STATE LABEL"
                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Client_CusLabels(6) = drLabel("cFieldCaption")
                        End If

                    Case "ZIP LABEL"
                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Client_CusLabels(7) = drLabel("cFieldCaption")
                        End If

                    ' A mask is stored only when gf_isMaskValid accepts it, and an invalid FEDID
                    ' mask leaves slot 8 unchanged.
                    Case "FEDID"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Client_CusLabels(8) = drLabel("cFieldMask")
                        End If
                    Case "STATE"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Client_CusLabels(9) = drLabel("cFieldMask")
                        End If
                    Case "ZIP"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Client_CusLabels(10) = drLabel("cFieldMask")
                        End If
                    Case "PHONE"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Client_CusLabels(11) = drLabel("cFieldMask")
                        End If

                    Case "FAX"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Client_CusLabels(12) = drLabel("cFieldMask")
                        End If

                    ' Client phone masks are keyed by "MAIN CONTACT ..." names, while the employee
                    ' routine uses "CONTACT PHONE".
                    Case "MAIN CONTACT PHONE"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Client_CusLabels(13) = drLabel("cFieldMask")
                        End If


                    Case "MAIN CONTACT FAX"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Client_CusLabels(14) = drLabel("cFieldMask")
                        End If

                    ' The mobile mask goes to slot 17, past the tax captions in 15 and 16, so
                    ' those caption slots are not overwritten.
                    Case "MAIN CONTACT MOBILE"
                        If Not (IsDBNull(drLabel("cFieldMask"))) AndAlso gf_isMaskValid(drLabel("cFieldMask")) Then
                            gs_Client_CusLabels(17) = drLabel("cFieldMask")
                        End If

                    ' Because of UCase, the stored cFieldName must spell out the parenthesised
                    ' text, in any letter case, to match this label.
                    Case "MAIN SERVICE TAX (MST)"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Client_CusLabels(15) = drLabel("cFieldCaption")
                        End If

                    ' An empty stored caption here also blanks the "Main Expense Tax" default,
                    ' because only DBNull is rejected.
                    Case "MAIN EXPENSE TAX (MET)"

                        If Not (IsDBNull(drLabel("cFieldCaption"))) Then
                            gs_Client_CusLabels(16) = drLabel("cFieldCaption")
                        End If

                End Select

            End While
            ' The same close-and-clear pattern as the employee routine keeps the Finally block
            ' from releasing the reader and command twice.
            drLabel.Close()
            drLabel = Nothing

            cmLabel.Dispose()
            cmLabel = Nothing
        Catch ex As Exception
            ' The exception is handled and not rethrown, so the client arrays may be only partly
            ' updated when a read fails part way through.
            gp_ExceptionHandler(ex, False, True)
        Finally
            If drLabel IsNot Nothing Then drLabel.Close()
            If cmLabel IsNot Nothing Then cmLabel.Dispose()
        End Try


    End Sub
#End Region

End Module
