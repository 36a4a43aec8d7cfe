' Plain stand-in for crw32.exe, the report designer that 001 starts from Design Reports: it shows the arguments it
' was started with and designs nothing.
Module crw32

    Sub Main()
        ShowHanded("Report Designer", "Arguments: " & Command())
    End Sub

End Module
