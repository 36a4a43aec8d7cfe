''' <summary>
''' Works out which product edition, and how many paid users, a company is licensed for, and checks
''' and saves registration keys. gf_CheckLicensing and gf_ValidateLicenseKey get a key, either from
''' the BQLicense table or as an argument. They call IsLicKeyOk with rising user counts until it
''' returns 0, then record the result in the shared globals gs_ProdCode, gs_ProdFlavor, gs_ProdName,
''' gs_LicKey and gvi_NumOfPaidUsers. gf_ValidateLicenseKey reads gs_ProdAppendChars, which
''' gf_CheckLicensing sets, so that value must already be in place. The time-lock and registration
''' checks hand back integer codes.
''' </summary>
Module TimeLockRegLic
    Public gs_ProdCode As String
    Public gs_ProdFlavor As String
    Public gs_ProdName As String
    Public gs_ProdAppendChars As String

    Public gs_SourceTag As String


    Public Function gf_CheckTimeLock(ByVal pls_CoName As String, ByVal pls_ProdCode As String, ByVal pls_ProdName As String, ByVal pls_ProdAppendChar As String) As Integer
        Dim l_rc As Integer = -1
        Dim lo_TL As New BQTimeLock90Net.BQTimeLock

        ' The time-lock component's result is returned unchanged; besides the arguments, it also
        ' receives the shared help file path, source tag and connection string.
        l_rc = lo_TL.CheckTimeLock(pls_CoName, pls_ProdCode, pls_ProdAppendChar, pls_ProdName, gsHelpFilePath, 45, 0, gs_SourceTag, gs_ConnectString)

        lo_TL = Nothing

        gf_CheckTimeLock = l_rc

    End Function

    Public Function gf_CheckLicensing(ByVal pls_CoName As String, ByVal pls_PrimaryProdCode As String, ByVal pls_PrimaryProdName As String, ByVal pls_ProdAppendChar As String) As Integer
        gs_LicKey = ""
        ' Kept globally because every IsLicKeyOk call here, and later gf_ValidateLicenseKey, read
        ' the append characters from this field.
        gs_ProdAppendChars = pls_ProdAppendChar

        Dim li_licCheck As Short
        Dim li_rc As Integer
        Dim li_UnpaidUsers As Short
        Dim ls_Sql As String

        Dim ls_ProdCodeE As String
        Dim ls_ProdCodeP As String
        Dim ls_ProdCodeB As String
        Dim ls_ProdCodeS As String


        ' For a primary code "ABC" these give "ABCE", "ABCP", "ABCB" and "ABCL", tried below in
        ' that order, so the first edition whose key passes wins even if a lower edition also has
        ' a key.
        ls_ProdCodeE = pls_PrimaryProdCode & "E"
        ls_ProdCodeP = pls_PrimaryProdCode & "P"
        ls_ProdCodeB = pls_PrimaryProdCode & "B"
        ls_ProdCodeS = pls_PrimaryProdCode & "L"


        ' 999 means no key has been tested yet; it reaches the final check unchanged only if no
        ' edition had a stored key.
        li_licCheck = 999
        li_UnpaidUsers = 0

        ' Single quotes are doubled so the code stays a valid SQL string literal.
        ls_Sql = "SELECT LicKey FROM BQLicense WHERE ProductCode = '" & Replace(ls_ProdCodeE, "'", "''") & "';"

        gs_LicKey = gf_ExecuteQueryScalar(ls_Sql, Nothing)

        If gs_LicKey <> "" Then
            li_UnpaidUsers = 1
            ' The key is tried with each user count from 1 to 500; if IsLicKeyOk first returns 0
            ' at 5, then 5 paid users are recorded.
            Do While li_UnpaidUsers <= 500
                li_licCheck = IsLicKeyOk(gs_LicKey, CStr(li_UnpaidUsers), pls_CoName, ls_ProdCodeE, gs_ProdAppendChars)
                If li_licCheck = 0 Then
                    gvi_NumOfPaidUsers = li_UnpaidUsers
                    gs_ProdFlavor = "ENT"
                    gs_ProdCode = ls_ProdCodeE
                    gs_ProdName = pls_PrimaryProdName & " Enterprise"
                    li_rc = 0
                    ' Exit Function without assigning gf_CheckLicensing leaves the Integer return
                    ' value at its default 0, which reads as success.
                    Exit Function
                End If
                li_UnpaidUsers = li_UnpaidUsers + 1
            Loop
        End If

        ls_Sql = "SELECT LicKey FROM BQLicense WHERE ProductCode = '" & Replace(ls_ProdCodeP, "'", "''") & "';"
        gs_LicKey = gf_ExecuteQueryScalar(ls_Sql, Nothing)
        If gs_LicKey <> "" Then
            li_UnpaidUsers = 1
            Do While li_UnpaidUsers <= 500
                li_licCheck = IsLicKeyOk(gs_LicKey, CStr(li_UnpaidUsers), pls_CoName, ls_ProdCodeP, gs_ProdAppendChars)
                If li_licCheck = 0 Then
                    gvi_NumOfPaidUsers = li_UnpaidUsers
                    gs_ProdFlavor = "PRO"
                    gs_ProdCode = ls_ProdCodeP
                    gs_ProdName = pls_PrimaryProdName & " Pro"
                    li_rc = 0
                    Exit Function
                End If
                li_UnpaidUsers = li_UnpaidUsers + 1
            Loop
        End If

        ls_Sql = "SELECT LicKey FROM BQLicense WHERE ProductCode = '" & Replace(ls_ProdCodeB, "'", "''") & "';"
        gs_LicKey = gf_ExecuteQueryScalar(ls_Sql, Nothing)
        If gs_LicKey <> "" Then
            li_UnpaidUsers = 1
            Do While li_UnpaidUsers <= 500
                li_licCheck = IsLicKeyOk(gs_LicKey, CStr(li_UnpaidUsers), pls_CoName, ls_ProdCodeB, gs_ProdAppendChars)
                If li_licCheck = 0 Then
                    gvi_NumOfPaidUsers = li_UnpaidUsers
                    gs_ProdFlavor = "BAS"
                    gs_ProdCode = ls_ProdCodeB
                    gs_ProdName = pls_PrimaryProdName & " Basic"
                    li_rc = 0
                    Exit Function
                End If
                li_UnpaidUsers = li_UnpaidUsers + 1
            Loop
        End If

        ls_Sql = "SELECT LicKey FROM BQLicense WHERE ProductCode = '" & Replace(ls_ProdCodeS, "'", "''") & "';"
        gs_LicKey = gf_ExecuteQueryScalar(ls_Sql, Nothing)
        If gs_LicKey <> "" Then
            ' The Lite edition is checked for exactly one user rather than a range of counts.
            li_licCheck = IsLicKeyOk(gs_LicKey, CStr(1), pls_CoName, ls_ProdCodeS, gs_ProdAppendChars)
            If li_licCheck = 0 Then
                gvi_NumOfPaidUsers = 1
                gs_ProdFlavor = "LITE"
                gs_ProdCode = ls_ProdCodeS
                gs_ProdName = pls_PrimaryProdName & " Lite"
                li_rc = 0
                Exit Function
            End If
        End If

        ' Reached only when no edition passed: the globals fall back to the Enterprise code with
        ' zero paid users and the plain product name, and 1 is returned.
        If li_licCheck <> 0 Then
            gvi_NumOfPaidUsers = 0
            gs_ProdFlavor = "ENT"
            gs_ProdCode = pls_PrimaryProdCode & "E"
            gs_ProdName = pls_PrimaryProdName
            li_rc = 1
        Else
            li_rc = 0
        End If

        gf_CheckLicensing = li_rc

    End Function

    Public Function gf_ValidateAndSaveRegKey(ByVal pls_RegistrationKeys As String, ByVal pls_CoName As String, ByVal pls_ProdCode As String, ByVal pls_ProdAppendChar As String) As Integer
        'validate the key with co name and product code

        Dim li_rc As Integer

        ' The result is 0 when the key is valid and written, 1 when it is valid but writing fails,
        ' and -1 when validation fails.
        li_rc = IsRegKeyOK(pls_RegistrationKeys, pls_CoName, pls_ProdCode, pls_ProdAppendChar)
        If li_rc = 0 Then
            li_rc = gf_WriteRegKey(pls_RegistrationKeys, pls_ProdCode, pls_ProdAppendChar)
            If li_rc = 0 Then
                gf_ValidateAndSaveRegKey = 0 '0 means OK
            Else
                gf_ValidateAndSaveRegKey = 1
            End If
        Else
            'Registration key is invalid
            gf_ValidateAndSaveRegKey = -1
        End If

    End Function

    Public Function gf_ValidateLicenseKey(ByVal pls_CoName As String, ByVal pls_ProdCode As String, ByVal pls_ProdName As String, ByVal pls_ProdAppendChar As String, ByVal pls_LicenseKey As String) As Boolean
        Dim li_UnpaidUsers As Short
        Dim ls_Sql As String
        Dim li_rc As Integer
        Dim ls_Code As String

        ' An empty key argument means the stored key for this exact product code is used; either
        ' way gs_LicKey is overwritten.
        If pls_LicenseKey = "" Then
            ls_Sql = "SELECT LicKey FROM BQLicense WHERE ProductCode = '" & Replace(pls_ProdCode, "'", "''") & "';"
            gs_LicKey = gf_ExecuteQueryScalar(ls_Sql, Nothing)
        Else
            gs_LicKey = pls_LicenseKey
        End If

        If gs_LicKey <> "" Then
            ' Unlike gf_CheckLicensing, counting starts at 0, so a key that passes for zero users
            ' is accepted here.
            li_UnpaidUsers = 0
            Do While li_UnpaidUsers <= 500
                ' The append characters come from gs_ProdAppendChars, not pls_ProdAppendChar, so
                ' that global must already hold the right value.
                li_rc = IsLicKeyOk(gs_LicKey, CStr(li_UnpaidUsers), pls_CoName, pls_ProdCode, gs_ProdAppendChars)
                If li_rc = 0 Then
                    gvi_NumOfPaidUsers = li_UnpaidUsers
                    gs_ProdCode = pls_ProdCode
                    gs_ProdName = pls_ProdName
                    ' The flavor follows the code's last letter, e.g. "ABCP" gives "PRO"; any
                    ' other letter leaves gs_ProdFlavor as it was.
                    ls_Code = gs_ProdCode.Substring(gs_ProdCode.Length - 1, 1)
                    Select Case ls_Code.ToUpper
                        Case "E" : gs_ProdFlavor = "ENT"
                        Case "P" : gs_ProdFlavor = "PRO"
                        Case "B" : gs_ProdFlavor = "BAS"
                        Case "L" : gs_ProdFlavor = "LITE"
                    End Select
                    Return True
                End If
                li_UnpaidUsers = li_UnpaidUsers + 1
            Loop

        End If

        'not valied product
        Return False

    End Function

End Module
