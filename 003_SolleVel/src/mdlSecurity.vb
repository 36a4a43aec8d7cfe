''' <summary>
''' Scrambles or restores text with a repeating key: "E" writes a random seed byte and then one hex
''' byte per character, "D" reads those pairs back, and any other Action returns an empty string.
''' </summary>
Module mdlSecurity

    Public gs_UserID As String = "SUPERVISOR"

    Public Const APP_TITLE = "BRINOMEX"

    Function gf_crypt(ByVal Action As String, ByVal Key As String, ByVal Src As String)
        'WILL PERFORM BLINKY ENCRYPTION OR DECRYPTION
        Dim X As Short
        Dim C As Short
        Dim kPos As Short
        Dim prev As Short
        Dim lnKey As Short
        Dim Dest As String

        Dest = ""
        lnKey = Key.Length
        kPos = 0

        Select Case Action
            Case "E"
                Randomize()
                X = (Rnd() * 10000) Mod 255 + 1
                Dest = Hex(X)
                For C = 1 To Len(Src)
                    ' Each byte is the character plus the previous output byte (the seed at
                    ' first), modulo 255, then XORed with a key character; e.g. 'A' (65) with
                    ' X=200 gives 10 before the XOR.
                    prev = (Asc(Mid(Src, C, 1)) + X) Mod 255
                    ' The key position cycles 1 to lnKey, so a three-character key is used at
                    ' positions 1,2,3,1 and so on.
                    If kPos < lnKey Then
                        kPos = kPos + 1
                    Else
                        kPos = 1
                    End If
                    prev = prev Xor Asc(Mid(Key, kPos, 1))
                    Dest = Dest + Hex(prev)
                    X = prev
                Next C
            Case "D"
                X = Val("&H" + Left(Src, 2))
                For C = 3 To Len(Src) Step 2
                    prev = Val("&H" + Trim(Mid(Src, C, 2)))
                    If kPos < lnKey Then
                        kPos = kPos + 1
                    Else
                        kPos = 1
                    End If
                    Dim ptr As Short
                    ptr = prev Xor Asc(Mid(Key, kPos, 1))
                    ' Undoes the addition; continuing the example, 10 with X=200 gives 255+10-200
                    ' = 65.
                    If ptr <= X Then
                        ptr = 255 + ptr - X
                    Else
                        ptr = ptr - X
                    End If
                    Dest = Dest + Chr(ptr)
                    X = prev
                Next C
        End Select

        Return Dest
    End Function
End Module
