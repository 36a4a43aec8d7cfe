' Plain stand-in for BQTSWiz90.exe, the Timeslips conversion wizard that 001 starts from the File menu and the
' explorer bar's Wizards: it is handed nothing, shows a plain window and converts nothing.
Module BQTSWiz90

    Sub Main()
        ShowHanded("Timeslips Conversion Wizard")
    End Sub

End Module
