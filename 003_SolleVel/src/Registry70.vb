''' <summary>
''' Reads one string setting for the current user from the registry path SOFTWARE\BRINOMEX\ plus the
''' application and section names, and returns the caller's default when the key or the value is
''' absent.
''' </summary>
Module Registry70
    'REFERENCED VARIABLES
    'Registry access constants
    Public Const KEY_ALL_ACCESS As Integer = &H20000 Or &H3F
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const ERROR_SUCCESS As Long = 0

    Function gf_GetRegSetting(ByVal AppName As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String)
        Dim sKeyval As String
        Dim theKey As String
        Dim strTest As String
        Dim strTemp As String
        Dim myreg As Microsoft.Win32.RegistryKey
        Dim tMP As String

        theKey = Trim(KeyName)
        strTest = "SOFTWARE\BRINOMEX\" & AppName & "\" & Trim(SectionName)
        myreg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strTest)
        ' A missing subkey returns DefaultValue as given, but the lookup below trims even the
        ' default, so " x " comes back here as " x " and there as "x".
        If myreg Is Nothing Then
            strTemp = DefaultValue
            Return strTemp
        Else
            sKeyval = myreg.GetValue(theKey, DefaultValue)
            tMP = Trim(sKeyval)
            strTemp = tMP
        End If

        If Not myreg Is Nothing Then
            myreg.Close()
        End If

        Return strTemp
    End Function
End Module
