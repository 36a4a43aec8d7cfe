Imports Infragistics.Win.UltraWinToolbars
''' <summary>
''' Layout helpers shared by the designers of the plain list screens written for the program's
''' missing screens (projects, employees, vendors, codes, groups and their dialogs).
''' </summary>
Friend Module mdlScreenTools

    ''' <summary>
    ''' Adds one tool per "key|caption" to the manager and an instance of it to the toolbar.
    ''' kSearch is a text box (its caption unused), kFilters a state button, every other key a button.
    ''' </summary>
    Friend Sub gp_AddTools(ByVal pTB As UltraToolbarsManager, ByVal pBar As UltraToolbar, ByVal ParamArray pTools() As String)
        For Each lsTool As String In pTools
            Dim lsPart() As String = lsTool.Split("|"c)
            Dim loRoot As ToolBase = fp_NewTool(lsPart(0))
            ' A text box shows its text, not a caption.
            If Not TypeOf loRoot Is TextBoxTool Then loRoot.SharedProps.Caption = lsPart(1)
            pTB.Tools.Add(loRoot)
            pBar.Tools.Add(fp_NewTool(lsPart(0)))
        Next
    End Sub

    Private Function fp_NewTool(ByVal pKey As String) As ToolBase
        Select Case pKey
            Case "kSearch"
                Return New TextBoxTool(pKey)
            Case "kFilters"
                Return New StateButtonTool(pKey, "")
            Case Else
                Return New ButtonTool(pKey)
        End Select
    End Function

    ''' <summary>Puts a caption label and its control on row pRow of a page.</summary>
    Friend Sub gp_AddField(ByVal pParent As Control, ByVal pLabel As Label, ByVal pCaption As String, ByVal pControl As Control, ByVal pRow As Integer)
        pLabel.Text = pCaption
        pLabel.Location = New Point(8, 14 + pRow * 28)
        pLabel.Size = New Size(110, 20)
        pControl.Location = New Point(120, 12 + pRow * 28)
        pControl.Width = 220
        pControl.TabIndex = pRow
        pParent.Controls.Add(pLabel)
        pParent.Controls.Add(pControl)
    End Sub

    ''' <summary>Shows only the named columns of a band, in that order.</summary>
    Friend Sub gp_ShowColumns(ByVal pBand As Infragistics.Win.UltraWinGrid.UltraGridBand, ByVal ParamArray pKeys() As String)
        For Each loCol As Infragistics.Win.UltraWinGrid.UltraGridColumn In pBand.Columns
            Dim liPos As Integer = Array.IndexOf(pKeys, loCol.Key)
            loCol.Hidden = (liPos < 0)
            If liPos >= 0 Then loCol.Header.VisiblePosition = liPos
        Next
    End Sub

    ''' <summary>True when pTable has a row whose pColumn is pID.</summary>
    Friend Function gf_IDExists(ByVal pTable As String, ByVal pColumn As String, ByVal pID As String) As Boolean
        gp_cnGlobal(True)
        Using cmd As New System.Data.OleDb.OleDbCommand("SELECT COUNT(*) FROM " & pTable & " WHERE " & pColumn & " = ?", cnGlobal)
            cmd.Parameters.AddWithValue("@ID", pID)
            Return CInt(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>Runs a statement whose only value is the ID in its one parameter.</summary>
    Friend Function gf_ExecuteWithID(ByVal pSQL As String, ByVal pID As String) As Integer
        gp_cnGlobal(True)
        Using cmd As New System.Data.OleDb.OleDbCommand(pSQL, cnGlobal)
            cmd.Parameters.AddWithValue("@ID", pID)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' The condition " AND pColumn IN (?, ...)" for the IDs that the filter screen saved for
    ''' pCaller (its list pGrid, when its box pCheckBox is ticked); the IDs go into pValues.
    ''' </summary>
    Friend Function gf_FilterIn(ByVal pCaller As String, ByVal pCheckBox As String, ByVal pGrid As String, ByVal pColumn As String, ByVal pValues As List(Of String)) As String
        If CStr(GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", pCaller, pCheckBox, False)) <> "True" Then Return ""
        Dim lsSaved As String = CStr(GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", pCaller & "\Filters", pGrid, "")) & ""
        If lsSaved.Trim = "" Then Return ""
        Dim lsMarks As New List(Of String)
        For Each lsID As String In lsSaved.Split(Chr(246))
            pValues.Add(lsID.Trim)
            lsMarks.Add("?")
        Next
        Return " AND " & pColumn & " IN (" & String.Join(", ", lsMarks.ToArray) & ")"
    End Function

    ''' <summary>Opens the filter screen for the calling list screen, as the client screen does.</summary>
    Friend Sub gp_ShowFilter(ByVal pCaller As Form, ByVal pTB As UltraToolbarsManager)
        pTB.Tools("kSetFilter").SharedProps.Enabled = False
        gstrCallerFormName = pCaller.Name
        Dim FrmObj As frmFilter = New frmFilter
        If gb_NonMdi Then
            FrmObj.ShowInTaskbar = True
        Else
            FrmObj.MdiParent = frmMain.DefInstance
        End If
        FrmObj.Show()
        FrmObj.BringToFront()
        pTB.Tools("kSetFilter").SharedProps.Enabled = True
    End Sub

    ''' <summary>
    ''' Binds a control's property to a column. Each change goes to the row at once: a toolbar click
    ''' takes no focus, so no validation would carry the last edit over before a save.
    ''' </summary>
    Friend Sub gp_Bind(ByVal pControl As Control, ByVal pProperty As String, ByVal pSource As Object, ByVal pColumn As String)
        pControl.DataBindings.Add(pProperty, pSource, pColumn, True, DataSourceUpdateMode.OnPropertyChanged, "")
    End Sub

End Module
