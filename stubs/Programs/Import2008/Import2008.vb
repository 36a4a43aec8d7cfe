' Plain stand-in for Import2008.exe, the import/export program that 001 starts from Utilities › Import/Export: it
' shows the data file and provider 001 keeps under software\BQE\BQ90, and imports or exports nothing.
Module Import2008

    Sub Main()
        Const ls_Key As String = "HKEY_CURRENT_USER\software\BQE\BQ90"
        ShowHanded("Import/Export", "Database: " & Microsoft.Win32.Registry.GetValue(ls_Key, "Database", ""), "DataProvider: " & Microsoft.Win32.Registry.GetValue(ls_Key, "DataProvider", ""))
    End Sub

End Module
