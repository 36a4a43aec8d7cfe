' Plain stand-in for BQConvert90.exe, the converter that 001 starts for a data file of an older version: it converts
' nothing. It shows the file and provider to convert that 001 left under software\BQE\BQ90 and answers
' ConversionResult = "Failed" there, so 001 shows its own failure message once the window is closed.
Module BQConvert90

    Sub Main()
        Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("software\BQE\BQ90")
            k.SetValue("ConversionResult", "Failed")
            k.Flush()
            ShowHanded("Database Conversion", "FiletoConvert: " & k.GetValue("FiletoConvert"), "DataProvider: " & k.GetValue("DataProvider"))
        End Using
    End Sub

End Module
