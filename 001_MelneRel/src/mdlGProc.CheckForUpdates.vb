Option Strict Off
Option Explicit On

Imports System.IO

Partial Module mdlGProc

    ''' <summary>
    ''' Compares a published version list with this program's file version, and then does one of
    ''' three things depending on MessageOnly: copies the update from the auto-update folder,
    ''' downloads it, or shows the details in frmUpdate. Under On Error Resume Next a failing
    ''' statement is skipped and the next one runs, so no error reaches the caller.
    ''' </summary>
    Sub gp_GetUpdates(Optional ByVal MessageOnly As Boolean = False)
        On Error Resume Next
        Dim l_File As String
        Dim llongResult As Long
        Dim lForm As frmUpdate
        Dim arrParts() As String

        Dim lstr_Major As String
        Dim lstr_Minor As String
        Dim lstr_Build As String
        Dim lstr_UMajor As String
        Dim lstr_UMinor As String
        Dim lstr_UBuild As String
        Dim lstr_ULog As String
        Dim lstr_Args As String
        Dim lstr_URLLink As String
        Dim lstr_Update As String
        Dim lstr_LongVersion As String
        Dim lstr_LongUpdate As String
        Dim lstr_strWhats1 As String
        Dim lstr_strWhats2 As String
        Dim lstr_strWhats3 As String
        Dim lstr_engineMods As String
        Dim l_bolCopiedVersion As Boolean
        Dim lstr_Temp As String
        Dim lstr_Message As String

        l_File = ""
        lstr_Message = ""

        l_bolCopiedVersion = False

        ' When an auto-update folder is set, the text list is read from that folder only if
        ' BQUpdate.exe is there. Otherwise the list is downloaded and a copy is written into the
        ' folder.
        If gs_AutoUpdateFolder <> "" Then
            If System.IO.File.Exists(gs_AutoUpdateFolder & "\BQUpdate.exe") Then
                Dim objReader As New StreamReader(gs_AutoUpdateFolder & "\BQ2008Updates_97.txt")
                l_File = objReader.ReadToEnd()
                objReader.Close()
                l_bolCopiedVersion = True
            Else
                l_File = gf_GetWebDoc("http://updates.example/UserService/BQ2008Updates_97.txt", False, "", 0, "", "", "", False, 2000)
                Dim objWriter As New StreamWriter(gs_AutoUpdateFolder & "\BQ2008Updates_97.txt")
                objWriter.Write(l_File)
                objWriter.Close()
            End If
        Else
            l_File = gf_GetWebDoc("http://updates.example/UserService/BQ2008Updates_97.txt", False, "", 0, "", "", "", False, 2000)
            l_bolCopiedVersion = False
        End If

        ' The loop runs at most twice. If a folder copy shows no newer version, a fresh download
        ' replaces it and is checked again. If a downloaded list shows none, the loop ends.
        Do While True
            ' Dropping LF and splitting on CR gives one part per text line for both CRLF and CR
            ' files. The values sit at the odd positions 1 to 23, and the even positions are not
            ' read here.
            l_File = l_File.Replace(vbLf, "")
            arrParts = l_File.Split(vbCr)
            ' With fewer than 24 parts, an index past the end fails. That assignment is skipped
            ' and its variable stays Nothing.
            If UBound(arrParts) > 0 Then
                lstr_UMajor = arrParts(1)
                lstr_UMinor = arrParts(3)
                lstr_UBuild = arrParts(5)
                lstr_URLLink = arrParts(7)
                lstr_Update = arrParts(9)
                lstr_strWhats1 = arrParts(11)
                lstr_strWhats2 = arrParts(13)
                lstr_engineMods = arrParts(15)
                lstr_ULog = arrParts(17)
                lstr_Temp = arrParts(19)
                lstr_Args = arrParts(21)

                lstr_strWhats3 = arrParts(23)
            End If
            ' The local major, minor and build numbers come from the running assembly's file
            ' version and are held as strings.
            lstr_Major = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart
            lstr_Minor = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart
            lstr_Build = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileBuildPart

            Dim lbolNewer As Boolean = False
            ' The parts are compared in order: major, then minor, then build. For example, local
            ' 9.0.5 against list 9.1.0 gives True because 1 > 0, while list 9.0.5 gives False. If
            ' CInt cannot convert a part, the statement is skipped and lbolNewer stays False.
            lbolNewer = CInt(lstr_UMajor) > CInt(lstr_Major) OrElse (CInt(lstr_UMajor) = CInt(lstr_Major) AndAlso (CInt(lstr_UMinor) > CInt(lstr_Minor) OrElse (CInt(lstr_UMinor) = CInt(lstr_Minor) AndAlso CInt(lstr_UBuild) > CInt(lstr_Build))))
            If lbolNewer Then
                ' When position 9 holds "1", nothing is copied, downloaded or shown, yet the sub
                ' still exits before the up-to-date notice.
                If lstr_Update <> "1" Then

                    l_File = ""
                    If MessageOnly = False Then

                        ' Without MessageOnly, the source of the list decides the action. For a
                        ' folder copy, BQUpdate.exe is copied beside the program, and the
                        ' RunUpdate registry flag is set to "1" when CopyFile returns nonzero. For
                        ' a downloaded list, the link at position 7 is fetched instead.
                        If l_bolCopiedVersion Then
                            llongResult = CopyFile(gs_AutoUpdateFolder & "\BQUpdate.exe", Application.StartupPath & "\BQUpdate.exe", 0)
                            If llongResult Then
                                GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "RunUpdate", "1")
                                MsgBox("Download from Network completed successfully!", MsgBoxStyle.Information, "Message")
                            End If
                        Else
                            l_File = gf_GetWebDoc(lstr_URLLink, False, "", 0, "", "", "", True, 4000)
                        End If
                    Else

                        lstr_LongUpdate = lstr_UMajor & "." & lstr_UMinor & "." & lstr_UBuild
                        lstr_LongVersion = lstr_Major & "." & lstr_Minor & "." & lstr_Build

                        ' The message is RTF so that frmUpdate's text box can show bold, sized and
                        ' underlined parts. The what's-new text comes from positions 19, 21 and
                        ' 23, and the download link from position 7.
                        lstr_Message = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Arial;}{\f1\fnil Arial;}}"
                        lstr_Message = lstr_Message & "\viewkind4\uc1\pard\b\fs24 There is a free BillQuick update available. \b0\fs20 We recommend "
                        lstr_Message = lstr_Message & "that you download it now. Updates are provided to you via Internet by Fabrikam Corp., "
                        lstr_Message = lstr_Message & "based on the most requested features and known problems.\par"
                        lstr_Message = lstr_Message & "\par"
                        lstr_Message = lstr_Message & "Your Current Version is\b\fs24  \fs20 " & lstr_LongVersion & "\par"
                        lstr_Message = lstr_Message & "\fs24 Upgrade Version available = " & lstr_LongUpdate & "\b0\i\f1\par"
                        lstr_Message = lstr_Message & "\b\i0\f0\par"
                        lstr_Message = lstr_Message & "\ul What is new in this Version?\par"
                        lstr_Message = lstr_Message & "\ulnone\b0\fs20 " & lstr_Temp & "\par"
                        lstr_Message = lstr_Message & "\par"
                        lstr_Message = lstr_Message & "\ulnone\b0\fs20 " & lstr_Args & "\par"
                        lstr_Message = lstr_Message & "\par"
                        lstr_Message = lstr_Message & "\ulnone\b0\fs20 " & lstr_strWhats3 & "\par"
                        lstr_Message = lstr_Message & "\par"
                        lstr_Message = lstr_Message & "\b For detailed list of changes, click on the log file below.\par"
                        lstr_Message = lstr_Message & "\par "
                        lstr_Message = lstr_Message & "To download directly from our web site use this link: \par "
                        lstr_Message = lstr_Message & lstr_URLLink & " \par"
                        lstr_Message = lstr_Message & "}"

                        lForm = New frmUpdate
                        lForm.txtMessage.Rtf = lstr_Message
                        ' The tag holds the log location from position 17, for the form's link
                        ' label.
                        lForm.lblLink.Tag = lstr_ULog
                        lForm.Show()
                        lForm.BringToFront()
                    End If
                End If
                ' Every newer-version path ends here, so the notice below appears only when no
                ' newer version was found.
                Exit Sub
            Else
                If l_bolCopiedVersion Then
                    l_File = gf_GetWebDoc("http://updates.example/UserService/BQ2008Updates_97.txt", False, "", 0, "", "", "", False, 2000)
                    l_bolCopiedVersion = False
                Else
                    Exit Do
                End If
            End If
        Loop

        ' The notice needs a list that is not Nothing, and it is never shown when MessageOnly is
        ' True.
        If MessageOnly = False And Not l_File Is Nothing Then

            MsgBox("You are using the latest version of BillQuick 2008.", MsgBoxStyle.Information, "Message")
        End If

    End Sub

End Module
