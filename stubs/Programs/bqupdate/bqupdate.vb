' Plain stand-in for bqupdate.exe, the installer of a downloaded update that 001 runs at exit: it is handed nothing,
' shows a plain window and installs nothing.
Module bqupdate

    Sub Main()
        ShowHanded("Update")
    End Sub

End Module
