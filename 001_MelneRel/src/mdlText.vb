Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The memo boxes' formatting toolbar (TBSpell): its buttons act on the RichTextBox's selection
''' and follow it as the caret moves.
''' </summary>
Module mdlText

    ''' <summary>
    ''' A formatting tool was clicked: kBold, kItalics, kUnderline and kStrikeout set the style as
    ''' their button shows it, kFontList and kFontSize the font, kLeft/kCenter/kRight the
    ''' alignment, kBullet the bullets, and kCut/kCopy/kPaste/kUndo/kRedo edit the memo. The form's
    ''' style, font name and size are kept up to date (ByRef).
    ''' </summary>
    Public Sub gp_SpellCheckToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs, ByVal pRtb As RichTextBox, ByVal pTB As UltraToolbarsManager, ByRef fntStyle As FontStyle, ByRef ls_fontName As String, ByRef li_fontsize As Short)
        Try
            Select Case e.Tool.Key
                Case "kBold"
                    fntStyle = gf_SetStyleBit(fntStyle, FontStyle.Bold, gf_ToolChecked(pTB, "kBold"))
                Case "kItalics"
                    fntStyle = gf_SetStyleBit(fntStyle, FontStyle.Italic, gf_ToolChecked(pTB, "kItalics"))
                Case "kUnderline"
                    fntStyle = gf_SetStyleBit(fntStyle, FontStyle.Underline, gf_ToolChecked(pTB, "kUnderline"))
                Case "kStrikeout"
                    fntStyle = gf_SetStyleBit(fntStyle, FontStyle.Strikeout, gf_ToolChecked(pTB, "kStrikeout"))
                Case "kFontList"
                    If CType(pTB.Tools("kFontList"), ComboBoxTool).Value & "" <> "" Then ls_fontName = CType(pTB.Tools("kFontList"), ComboBoxTool).Value
                Case "kFontSize"
                    If IsNumeric(CType(pTB.Tools("kFontSize"), ComboBoxTool).Value) Then li_fontsize = CShort(CType(pTB.Tools("kFontSize"), ComboBoxTool).Value)
                Case "kLeft"
                    pRtb.SelectionAlignment = HorizontalAlignment.Left
                    Exit Sub
                Case "kCenter"
                    pRtb.SelectionAlignment = HorizontalAlignment.Center
                    Exit Sub
                Case "kRight"
                    pRtb.SelectionAlignment = HorizontalAlignment.Right
                    Exit Sub
                Case "kBullet"
                    pRtb.SelectionBullet = Not pRtb.SelectionBullet
                    Exit Sub
                Case "kCut"
                    pRtb.Cut()
                    Exit Sub
                Case "kCopy"
                    pRtb.Copy()
                    Exit Sub
                Case "kPaste"
                    pRtb.Paste()
                    Exit Sub
                Case "kUndo"
                    pRtb.Undo()
                    Exit Sub
                Case "kRedo"
                    pRtb.Redo()
                    Exit Sub
                Case Else
                    Exit Sub
            End Select

            If li_fontsize <= 0 Then li_fontsize = 10
            If ls_fontName = "" Then ls_fontName = pRtb.Font.Name
            pRtb.SelectionFont = New Font(ls_fontName, li_fontsize, fntStyle)
            pRtb.Focus()
        Catch ex As Exception
            'A font the system lacks leaves the memo as it is.
        End Try
    End Sub

    ''' <summary>
    ''' The caret or selection moved: the style buttons and the font boxes show the selection's
    ''' font. A selection of mixed fonts leaves them as they are.
    ''' </summary>
    Public Sub gp_RTBSelectionChanged(ByVal sender As Object, ByVal e As EventArgs, ByVal pRtb As RichTextBox, ByVal pTB As UltraToolbarsManager)
        Dim lo_Font As Font = pRtb.SelectionFont

        If lo_Font Is Nothing Then Exit Sub
        Try
            pTB.EventManager.AllEventsEnabled = False
            gp_SetToolChecked(pTB, "kBold", lo_Font.Bold)
            gp_SetToolChecked(pTB, "kItalics", lo_Font.Italic)
            gp_SetToolChecked(pTB, "kUnderline", lo_Font.Underline)
            gp_SetToolChecked(pTB, "kStrikeout", lo_Font.Strikeout)
            CType(pTB.Tools("kFontList"), ComboBoxTool).Value = lo_Font.Name
            CType(pTB.Tools("kFontSize"), ComboBoxTool).Value = CStr(CInt(lo_Font.SizeInPoints))
        Catch ex As Exception
        Finally
            pTB.EventManager.AllEventsEnabled = True
        End Try
    End Sub

    Private Function gf_SetStyleBit(ByVal pStyle As FontStyle, ByVal pBit As FontStyle, ByVal pb_On As Boolean) As FontStyle
        If pb_On Then Return pStyle Or pBit
        Return pStyle And Not pBit
    End Function

    Private Function gf_ToolChecked(ByVal pTB As UltraToolbarsManager, ByVal ToolKey As String) As Boolean
        Return CType(pTB.Tools(ToolKey), StateButtonTool).Checked
    End Function

    Private Sub gp_SetToolChecked(ByVal pTB As UltraToolbarsManager, ByVal ToolKey As String, ByVal pb_Checked As Boolean)
        ' A toolbar without this button is passed over.
        Try
            CType(pTB.Tools(ToolKey), StateButtonTool).Checked = pb_Checked
        Catch ex As Exception
        End Try
    End Sub

End Module
