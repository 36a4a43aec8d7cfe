' Plain stand-in for QuickUpdate2008.exe, the quick update program that 001 starts from Utilities › Quick Update:
' it shows the connection string and provider 001 left for it under BQ90\QU08, and updates nothing.
Module QuickUpdate2008

    Sub Main()
        Const ls_Key As String = "HKEY_CURRENT_USER\SOFTWARE\BQE\BQ90\QU08"
        ShowHanded("Quick Update", "ConnectionString: " & Microsoft.Win32.Registry.GetValue(ls_Key, "ConnectionString", ""), "DataProvider: " & Microsoft.Win32.Registry.GetValue(ls_Key, "DataProvider", ""))
    End Sub

End Module
