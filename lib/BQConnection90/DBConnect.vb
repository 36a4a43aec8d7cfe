' BQConnection90: the product's data file lookup, written in Visual Basic in place of the native
' BQConnection90.dll that 001 (mdlGDecl) and 003 (GlbProc) declared. It reads what the callers
' write to HKCU\Software\<vendor>\<product> just before each call and builds the connection string.
Imports Microsoft.Win32

Public Module DBConnect

    ' 001 writes the vendor key as BQE, 003 as BRINOMEX; both are searched, in this order. The
    ' vendor name is also the key of the passwords that the product stores encrypted.
    Private ReadOnly VendorKeys() As String = {"BQE", "BRINOMEX"}

    ''' <summary>
    ''' Returns 0 and the connection string when a data file (or server database) is configured and
    ''' the file exists. 5002: the product has no key; 5003: the key names no data file or server;
    ''' 5004: unknown provider; -2147467259 (what Jet reports for a file it cannot open): the file
    ''' is missing. strRegKeySearched gets the product name, as the callers read it back.
    ''' </summary>
    Public Function GetDBConnectString(ByVal strAppTitle As String, ByVal strAppPath As String, ByRef strConnectionString As String, ByRef strDBFilePath As String, ByRef strErrMsg As String, ByRef strRegKeySearched As String) As Integer
        Dim sProduct As String = (strAppTitle & "").Trim
        If sProduct = "" Then sProduct = "BQ90"
        strConnectionString = ""
        strDBFilePath = ""
        strErrMsg = ""
        strRegKeySearched = sProduct

        Dim key As RegistryKey = Nothing
        Dim sVendor As String = ""
        For Each sVendor In VendorKeys
            key = Registry.CurrentUser.OpenSubKey("Software\" & sVendor & "\" & sProduct)
            If key IsNot Nothing Then Exit For
        Next
        If key Is Nothing Then
            strErrMsg = "No data file is set up for " & sProduct
            Return 5002
        End If

        Try
            Dim sProvider As String = fp_Value(key, "DataProvider").ToUpper
            Select Case sProvider
                Case "JET", ""
                    Dim sFile As String = fp_Value(key, "Database")
                    If sFile = "" Then
                        strErrMsg = "No data file is set up for " & sProduct
                        Return 5003
                    End If
                    strDBFilePath = sFile
                    If Not IO.File.Exists(sFile) Then
                        strErrMsg = "Could not find file '" & sFile & "'."
                        Return -2147467259
                    End If
                    ' The database password: the one saved beside the file (<file>.PWD, written
                    ' when it is changed), else "admin", the password every new file gets.
                    Dim sPwd As String = "admin"
                    Dim sPwdFile As String = sFile.Substring(0, sFile.Length - 3) & "PWD"
                    If IO.File.Exists(sPwdFile) Then sPwd = fp_Decrypt(sVendor, IO.File.ReadAllLines(sPwdFile)(0).Trim)
                    strConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sFile & ";Jet OLEDB:Database Password=" & sPwd & ";"

                Case "SQL", "MSDE", "MYSQL"
                    Dim sServer As String = fp_Value(key, "DataSource")
                    Dim sCatalog As String = fp_Value(key, "InitialCatalog")
                    If sServer = "" Or sCatalog = "" Then
                        strErrMsg = "No database server is set up for " & sProduct
                        Return 5003
                    End If
                    strDBFilePath = sCatalog
                    Dim sUser As String = fp_Value(key, "SQLsaID")
                    Dim sPwd As String = fp_Decrypt(sVendor, fp_Value(key, "SQLsaPwd"))
                    If sProvider = "MYSQL" Then
                        strConnectionString = "Provider=MySQLProv;Location=" & sServer & ";Data Source=" & sCatalog & ";User ID=" & sUser & ";Password=" & sPwd & ";option=3;port=3306;"
                    ElseIf fp_Value(key, "UseWinAuth") = "1" Then
                        strConnectionString = "Provider=SQLOLEDB;Data Source=" & sServer & ";Initial Catalog=" & sCatalog & ";Integrated Security = SSPI;"
                    Else
                        strConnectionString = "Provider=SQLOLEDB;Data Source=" & sServer & ";Initial Catalog=" & sCatalog & ";User ID=" & sUser & ";Password=" & sPwd & ";"
                    End If

                Case Else
                    strErrMsg = "Unknown data provider " & sProvider & " for " & sProduct
                    Return 5004
            End Select
        Finally
            key.Close()
        End Try
        Return 0
    End Function

    Private Function fp_Value(ByVal key As RegistryKey, ByVal sName As String) As String
        Return (CStr(key.GetValue(sName, "")) & "").Trim
    End Function

    ' Reverses the product's DoEncrypt/gf_crypt("E", key, ...): the first two hex digits seed the
    ' chain, each next pair is one character xor-ed with the key.
    Private Function fp_Decrypt(ByVal sKey As String, ByVal sSrc As String) As String
        Dim sDest As String = ""
        If sSrc.Length < 2 Then Return sDest
        Dim iPrev As Integer = CInt("&H" & sSrc.Substring(0, 2))
        Dim iKeyPos As Integer = 0
        For i As Integer = 2 To sSrc.Length - 1 Step 2
            Dim iCur As Integer = CInt("&H" & sSrc.Substring(i, Math.Min(2, sSrc.Length - i)))
            Dim iChr As Integer = iCur Xor AscW(sKey(iKeyPos))
            iKeyPos = (iKeyPos + 1) Mod sKey.Length
            If iChr <= iPrev Then iChr = 255 + iChr - iPrev Else iChr = iChr - iPrev
            sDest &= ChrW(iChr)
            iPrev = iCur
        Next
        Return sDest
    End Function
End Module
