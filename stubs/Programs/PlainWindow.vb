' Shared by the plain stand-ins under stubs/Programs for the other programs 001 starts: the plain window that shows
' what the stand-in is and what it was handed. The stand-in ends when the window is closed.
Module PlainWindow

    Sub ShowHanded(ByVal pTitle As String, ByVal ParamArray pLines() As String)
        Dim f As New Form With {.Text = pTitle, .Width = 640, .Height = 200}
        f.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = pTitle & vbCrLf & String.Join(vbCrLf, pLines)})
        Application.Run(f)
    End Sub

End Module
