' Lets a user override the caption, input mask and data type of chosen fields, stored as rows of
' the CustomLabel table keyed by screen (cTableName) and field (cFieldName). Construction checks
' permissions, restores the saved layout, loads every row into dsCustLab and builds the mask list
' from predefined masks plus any saved ones. The tree then shows screens with their fields, bold
' where a row exists. Selecting a field fills the editors from its row, and recHasChanged tracks
' edits. Leaving the node or saving moves those edits into the DataSet through saveChanges or
' insertRecord, and only cmdUpdate_Click and the reset paths of cmdDelete_Click write to the
' database.
Option Explicit On 

Public Class frmCustomLabel
    ''' <summary>
    ''' Starts True and is set True again after a single-row delete; cmdUpdate_Click turns the
    ''' active node's text black only while it is True and no edit is pending.
    ''' </summary>
    Private flagReset As Boolean = True
    ''' <summary>
    ''' Set by the change handlers of the caption, mask and data type editors, and read by
    ''' BeforeSelect and cmdUpdate_Click to decide whether the editors hold unsaved values for the
    ''' current field. Programmatic fills of the editors fire the same handlers, so every fill
    ''' routine must clear it afterwards.
    ''' </summary>
    Private recHasChanged As Boolean
    ''' <summary>
    ''' Full list of offered masks: the predefined set, whose index 0 is always "None(Default)",
    ''' followed by each distinct saved mask not already present. fillMaskCombo extends it, and
    ''' filterComboByMaxLength only reads it.
    ''' </summary>
    Private maskArray() As String
    ''' <summary>
    ''' The length-filtered subset last shown in the mask combo. After fillMaskCombo it refers to
    ''' the same array object as maskArray, and filterComboByMaxLength replaces it with a new array.
    ''' </summary>
    Private copiedArray() As String
    Private fs_securitySettings() As String
    ''' <summary>
    ''' Set by fp_checkSecurity; when False, maskOrLabel returns at once, so it never re-enables
    ''' editors that fp_SetSecuritySettings locked.
    ''' </summary>
    Private updateAllowed As Boolean
    ''' <summary>
    ''' One-column table holding every entry of maskArray.
    ''' </summary>
    Dim dt_Masks As DataTable
    ''' <summary>
    ''' The mask combo's data source, refilled with only the masks short enough for the selected
    ''' field.
    ''' </summary>
    Dim dt_MasksByLength As DataTable
    ''' <summary>
    ''' Set when the security check throws during construction. The form then skips all loading, and
    ''' callers can read the result through NoAccess.
    ''' </summary>
    Private _noAccess As Boolean
    ''' <summary>
    ''' In-memory copy of CustomLabel, held in table "CustomLabel". Edits, inserts and single-row
    ''' deletes go here first and reach the database only through daCustomLabel.Update.
    ''' </summary>
    Private dsCustLab As New System.Data.DataSet

    Private Shared m_vb6FormDefInstance As frmCustomLabel
    ''' <summary>
    ''' Returns one shared form and creates a new one when none exists or the last one was disposed,
    ''' so asking again after a close gives a freshly loaded instance. The setter replaces the
    ''' shared reference directly.
    ''' </summary>
    Public Shared Property DefInstance() As frmCustomLabel
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' True only while the getter runs the constructor.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmCustomLabel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmCustomLabel)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' All loading runs here, after InitializeComponent has created the controls, so the form is
    ''' populated before Load fires.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        subInitializeForm()
    End Sub
    ''' <summary>
    ''' Builds the tooltip that lists the accepted mask characters, runs the security check a second
    ''' time, and starts usage tracking when the global tracker exists; the Closed handler ends that
    ''' tracking.
    ''' </summary>
    Private Sub frmCustomLabel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim toolTipMsg As String

        toolTipMsg = "Use these characters to create custom masks:"
        toolTipMsg = toolTipMsg & vbLf & " (  - Left Parenthesis."
        toolTipMsg = toolTipMsg & vbLf & " )  - Right Parenthesis."
        toolTipMsg = toolTipMsg & vbLf & "&&&  - Ampersand: For Alpha Numeric characters."
        toolTipMsg = toolTipMsg & vbLf & " ?  - Question Mark: For Alpha characters."
        toolTipMsg = toolTipMsg & vbLf & " 9  - Number Nine: For Numeric characters."
        toolTipMsg = toolTipMsg & vbLf & " -  - Hypen."
        toolTipMsg = toolTipMsg & vbLf & " :  - Colon."

        Me.toolTipCustomLabels.SetToolTip(Me.cmbMask, toolTipMsg)
        Me.Tag = "Custom Labels"

        fp_checkSecurity()

        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub

    Public Property NoAccess() As Boolean
        Get
            NoAccess = _noAccess
        End Get
        Set(ByVal Value As Boolean)
            _noAccess = Value
        End Set
    End Property

    Private Sub subInitializeForm()
        Dim labelHasData As Boolean
        Dim childNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        Try
            ' A CustomException from fp_checkSecurity means the user may not open the screen, so
            ' the method records that and returns before any data is loaded.
            Try
                Call fp_checkSecurity()
            Catch ex As CustomException
                _noAccess = True
                Exit Sub
            End Try

            Cursor.Current = Cursors.WaitCursor
            ' A saved state of "2" is written by the Closed handler for a maximized form. Any
            ' other value restores the saved bounds, which default to a width of 378 and a height
            ' of 474 when nothing was saved.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                Me.SetBounds(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "378"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", "474"))
                Application.DoEvents()
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            ' A saved "1" docks the first toolbar at the bottom; the Closed handler writes this
            ' value from DockedPosition.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
            End If

            Call gp_cnGlobal(True) 'Establishes the connection

            ' The four commands are bound to the shared connection opened just above.
            objSelectCmd.Connection = cnGlobal
            objDeleteCmd.Connection = cnGlobal
            objInsertCmd.Connection = cnGlobal
            objUpdateCmd.Connection = cnGlobal

            ' Order matters here. The rows must be loaded before the bold pass below,
            ' createMasksTable must run before fillMaskCombo adds rows to its tables, and
            ' maskArray must hold the predefined masks before fillMaskCombo appends the saved
            ' ones.
            Call daCustomLabel.Fill(dsCustLab, "CustomLabel")
            Call createMasksTable()
            maskArray = getPreDefinedMasks()
            Call fillMaskCombo()
            Call fillDataTypeCombo()

            'set bold font if a label is changed from master
            If dsCustLab.Tables("CustomLabel").Rows.Count > 0 Then
                Me.LabelTree.TopNode.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            End If

            ' The walk goes two levels below the top node. A first-level node with no descendants
            ' is itself a field, looked up with the top node's text as its screen; otherwise each
            ' childless child is a field of the screen named by that node. Deeper nodes are not
            ' visited.
            Dim cc As Integer, cc1 As Integer
            For cc = 0 To Me.LabelTree.TopNode.Nodes.Count - 1
                childNode = Me.LabelTree.TopNode.Nodes(cc)
                If childNode.GetNodeCount(True) = 0 Then
                    labelHasData = isRecordExisting(childNode.Parent.Text, childNode.Text)
                    Call setBold(childNode, labelHasData)
                Else
                    For cc1 = 0 To childNode.Nodes.Count - 1
                        Dim chlidNode1 As Infragistics.Win.UltraWinTree.UltraTreeNode
                        chlidNode1 = childNode.Nodes(cc1)
                        If chlidNode1.GetNodeCount(True) = 0 Then
                            labelHasData = isRecordExisting(chlidNode1.Parent.Text, chlidNode1.Text)
                            Call setBold(chlidNode1, labelHasData)
                        End If
                    Next
                End If
            Next

            Application.DoEvents()

            'Set Tree Node images
            Call setNodeImages()

            ' HideSelection False keeps the selected node highlighted while focus is in the
            ' editors. Selecting and activating node 0 gives maskOrLabel an ActiveNode to read at
            ' the end of this method.
            LabelTree.HideSelection = False
            LabelTree.Nodes(0).Selected = True
            LabelTree.Focus()
            LabelTree.PerformAction(Infragistics.Win.UltraWinTree.UltraTreeAction.ActivateNode, False, False)

            ' Restores the checked state of the Expand All button that was saved when the form
            ' closed.
            CType(TB.Tools.Item("kExpand"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Expand All", "0"))

            ' clearControls and maskOrLabel fire the editors' change handlers, so recHasChanged is
            ' cleared last; otherwise the first navigation away would treat the form as edited.
            Call clearControls()
            maskOrLabel()
            recHasChanged = False

            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a new 26-element array on each call. Index 0, "None(Default)", is the no-mask entry:
    ''' every combo fill puts it first, clearControls selects it by index, and the save paths never
    ''' store it.
    ''' </summary>
    Public Function getPreDefinedMasks() As String()
        Dim masks(25) As String
        masks(0) = "None(Default)"
        masks(1) = "999-99-9999"
        masks(2) = "99-999-9999"
        masks(3) = "9-9999-9999"
        masks(4) = "999-999-999"
        masks(5) = "99-9999-999"
        masks(6) = "999.99.9999"
        masks(7) = "99.999.9999"
        masks(8) = "999.999.999"
        masks(9) = "(999)-999-9999"
        masks(10) = "(99)-999-9999"
        masks(11) = "(9)-999-9999"
        masks(12) = "9-999-9999"
        masks(13) = "999-999-9999"
        masks(14) = "9.999.9999"
        masks(15) = "9-999-9999"
        masks(16) = "999-9999"
        masks(17) = "99-9999999"
        masks(18) = "&&&"
        masks(19) = "&&-&"
        masks(20) = "??-?"
        masks(21) = "???"
        masks(22) = "?-??"
        masks(23) = "&-&&"
        masks(24) = "&-&-&"
        masks(25) = "?-?-?"

        Return masks
    End Function
    ''' <summary>
    ''' Gives the top node and first-level nodes 0 to 10 a fixed image by position, so the top node
    ''' needs at least eleven children, and reordering them shifts which image each one shows.
    ''' </summary>
    Private Sub setNodeImages()
        With Me.LabelTree.TopNode
            .Override.NodeAppearance.Image = Me.imgListMain.Images(8)
            .Nodes(0).Override.NodeAppearance.Image = Me.imgListMain.Images(9)
            .Nodes(1).Override.NodeAppearance.Image = Me.imgListMain.Images(5)
            .Nodes(2).Override.NodeAppearance.Image = Me.imgListMain.Images(6)
            .Nodes(3).Override.NodeAppearance.Image = Me.imgListMain.Images(8)
            .Nodes(4).Override.NodeAppearance.Image = Me.imgListMain.Images(7)
            .Nodes(5).Override.NodeAppearance.Image = Me.imgListMain.Images(5)
            .Nodes(6).Override.NodeAppearance.Image = Me.imgListMain.Images(11)
            .Nodes(7).Override.NodeAppearance.Image = Me.imgListMain.Images(10)
            .Nodes(8).Override.NodeAppearance.Image = Me.imgListMain.Images(12)
            .Nodes(9).Override.NodeAppearance.Image = Me.imgListMain.Images(13)
            .Nodes(10).Override.NodeAppearance.Image = Me.imgListMain.Images(14)
        End With
    End Sub
    ''' <summary>
    ''' Both tables get one string column, "Mask", which is the combo's display member. This must
    ''' run before fillMaskCombo and filterComboByMaxLength, which add rows to these tables.
    ''' </summary>
    Private Sub createMasksTable()

        dt_Masks = New DataTable("Masks")
        dt_MasksByLength = New DataTable("LengthMasks")

        dt_Masks.Columns.Add(New DataColumn("Mask", Type.GetType("System.String")))
        dt_MasksByLength.Columns.Add(New DataColumn("Mask", Type.GetType("System.String")))
    End Sub
    ''' <summary>
    ''' Reads every distinct non-empty mask saved in CustomLabel and appends to maskArray those not
    ''' already present. It then rebuilds both tables and binds the combo to the full list with
    ''' "None(Default)" selected. It runs at load and after each save, so masks typed by hand become
    ''' choices, and the IndexOf check keeps repeat calls from adding duplicates.
    ''' </summary>
    Private Sub fillMaskCombo()

        Dim firstNewMaskIdx As Integer = 0
        Dim customMasksArray() As String = Nothing
        Dim Cmd As New OleDb.OleDbCommand()
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim drow As DataRow

        Try

            Call gp_cnGlobal(True) 'Establishes the connection

            With Cmd
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                ' The timeout comes from the saved general settings and is 90 seconds when none is
                ' set.
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                .CommandText = "Select Distinct cFieldMask from CustomLabel where cFieldMask is Not Null And cFieldMask <> ''"
                dr = .ExecuteReader()
            End With

            'Loop through the DataReader
            Do While dr.Read
                ' firstNewMaskIdx counts the new masks found so far, and customMasksArray grows by
                ' one element for each.
                If Array.IndexOf(maskArray, dr.Item("cFieldMask")) = -1 Then
                    firstNewMaskIdx += 1
                    ReDim Preserve customMasksArray(firstNewMaskIdx - 1)
                    customMasksArray.SetValue(dr.Item("cFieldMask"), firstNewMaskIdx - 1)
                End If
            Loop

            'if there are new masks added then copy them to the masks array
            If customMasksArray IsNot Nothing Then
                ' Worked example: with the 26 predefined masks and 2 new saved ones,
                ' firstNewMaskIdx is 2, so the upper bound becomes 26 + 1 = 27, giving 28
                ' elements. The copy then writes the two new masks at indexes 26 and 27, after the
                ' predefined ones.
                ReDim Preserve maskArray(maskArray.Length + (firstNewMaskIdx - 1))
                System.Array.Copy(customMasksArray, 0, maskArray, maskArray.Length - customMasksArray.Length, customMasksArray.Length)
            End If

            'create a copy of the array for filtration as per the data entry
            copiedArray = maskArray

            ' Both tables are cleared first so a call after a save does not duplicate rows.
            If dt_Masks IsNot Nothing Then dt_Masks.Clear()

            If dt_MasksByLength IsNot Nothing Then dt_MasksByLength.Clear()

            Dim indx As Integer
            For indx = 0 To maskArray.Length - 1
                drow = dt_Masks.NewRow
                drow.Item(0) = maskArray(indx)
                dt_Masks.Rows.Add(drow)
            Next

            ' dt_MasksByLength starts as a full copy, so the combo shows every mask until a field
            ' selection filters it.
            For indx = 0 To dt_Masks.Rows.Count - 1
                drow = dt_MasksByLength.NewRow
                drow.Item(0) = dt_Masks.Rows(indx).Item(0)
                dt_MasksByLength.Rows.Add(drow)
            Next

            Application.DoEvents()

            cmbMask.DataSource = dt_MasksByLength
            cmbMask.DisplayMember = "Mask"
            ' Index 0 is "None(Default)" because maskArray(0) is always that entry.
            cmbMask.SelectedIndex = 0

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' The reader is closed and the command disposed whether or not the read failed; the
            ' shared connection is left open.
            If dr IsNot Nothing AndAlso dr.IsClosed = False Then dr.Close()
            If Not Cmd Is Nothing Then Cmd.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when dsCustLab holds a current row for the screen and field, and False when the
    ''' table is missing. A field name starting with "Custom" in any case is looked up with "Other"
    ''' in its place, so "Custom3" becomes "Other3" and "CustomHrs1" becomes "OtherHrs1"; the
    ''' replacement itself is case-sensitive. Select with only a filter returns current rows, so
    ''' rows marked deleted are not matched.
    ''' </summary>
    Private Function isRecordExisting(ByVal tableName As String, ByVal labelName As String) As Boolean
        If labelName.ToUpper.StartsWith("CUSTOM") Then
            labelName = labelName.Replace("Custom", "Other")
        End If

        If Not dsCustLab.Tables("CustomLabel") Is Nothing Then
            ' Both values are trimmed and quoted into the filter. The same filter shape and
            ' Custom-to-Other renaming appear in findRow, insertRecord, saveChanges,
            ' cmdDelete_Click and the apply-to-all helpers, so they must change together.
            Dim foundCustLabRows() As DataRow = dsCustLab.Tables("CustomLabel").Select("cTableName = '" & tableName.Trim & "' And cFieldName ='" & labelName.Trim & "'")
            If foundCustLabRows.Length = 0 Then
                isRecordExisting = False
                Exit Function
            Else
                isRecordExisting = True
                Exit Function
            End If
        End If
    End Function

    ''' <summary>
    ''' With b True, it bolds the node, colors it blue when it has no children, and bolds its parent
    ''' and the root, so the path to an overridden field stands out. With b False, it unbolds the
    ''' node and unbolds the parent only when no sibling is still bold. Any exception is swallowed,
    ''' which can leave the styling half applied. Both parameters are ByRef, but neither is
    ''' reassigned.
    ''' </summary>
    Private Sub setBold(ByRef node As Infragistics.Win.UltraWinTree.UltraTreeNode, ByRef b As Boolean)
        Dim nd As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim ndscoll As Infragistics.Win.UltraWinTree.TreeNodesCollection
        Dim myenum As System.Collections.IEnumerator
        Dim haveChildYes As Boolean = False

        Try
            If b = True Then

                node.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                If node.HasNodes = False Then
                    node.Override.NodeAppearance.ForeColor = Color.Blue
                End If

                If node.Parent.Override.NodeAppearance.FontData.Bold <> Infragistics.Win.DefaultableBoolean.True Then
                    node.Parent.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                End If

                If node.RootNode.Override.NodeAppearance.FontData.Bold <> Infragistics.Win.DefaultableBoolean.True Then
                    node.RootNode.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                End If
            Else

                node.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False

                Dim pnode As Infragistics.Win.UltraWinTree.UltraTreeNode
                pnode = node.Parent
                ndscoll = pnode.Nodes
                myenum = ndscoll.GetEnumerator
                ' Worked example: clearing "Fax" under a screen whose "Phone" is still bold finds
                ' Phone, so the screen stays bold; clearing its last bold field unbolds the
                ' screen. The root is not unbolded here.
                While myenum.MoveNext
                    nd = myenum.Current
                    If nd.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True Then
                        haveChildYes = True
                        Exit While
                    End If
                End While

                If haveChildYes = False Then
                    pnode.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected field's first matching row into the editors. A DBNull mask becomes
    ''' "None(Default)" at index 0 and a DBNull data type becomes empty; with no row, the editors
    ''' are cleared. It does not reset recHasChanged, so LabelTree_AfterSelect clears the flag after
    ''' calling it. Errors are swallowed.
    ''' </summary>
    Private Sub findRow()
        Dim foundCustLabRows() As DataRow
        Dim treeValue As String
        Try
            If Not dsCustLab.Tables("CustomLabel") Is Nothing Then
                treeValue = LabelTree.SelectedNodes(0).Text
                If treeValue.ToUpper.StartsWith("CUSTOM") Then
                    treeValue = treeValue.Replace("Custom", "Other")
                End If
                foundCustLabRows = dsCustLab.Tables("CustomLabel").Select("cTableName = '" & LabelTree.SelectedNodes(0).Parent.Text.Trim & "' And cFieldName ='" & treeValue & "'")

                If foundCustLabRows.Length = 0 Then
                    Call clearControls()
                    Return
                End If
                If Not IsDBNull(foundCustLabRows(0)("cFieldCaption")) Then
                    txtCaption.Text = CStr(foundCustLabRows(0).Item("cFieldCaption"))
                Else
                    txtCaption.Text = ""
                End If
                If Not IsDBNull(foundCustLabRows(0)("cFieldMask")) Then
                    cmbMask.Text = CStr(foundCustLabRows(0).Item("cFieldMask"))
                Else
                    cmbMask.Text = "None(Default)"
                    cmbMask.SelectedIndex = 0
                End If
                If Not IsDBNull(foundCustLabRows(0)("cFieldType")) Then
                    cmbDataType.Text = CStr(foundCustLabRows(0).Item("cFieldType"))
                Else
                    cmbDataType.Text = vbNullString
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds a new row for the selected field to dsCustLab only; it reaches the database on the next
    ''' daCustomLabel.Update. The key is a fresh GUID, and the data type defaults to "String" when
    ''' the combo is blank. Caption and mask are set only when given, with "None(Default)" treated
    ''' as no mask, so otherwise those columns stay unset.
    ''' </summary>
    Private Sub insertRecord()
        Try
            Dim exstTableName As String
            Dim exstLabelName As String
            Dim strCustomLabelCaption As String
            Dim strCustomMaskVal As String
            Dim strCustomDataType As String
            Dim selRow As DataRow
            exstTableName = LabelTree.SelectedNodes(0).Parent.Text.Trim
            exstLabelName = LabelTree.SelectedNodes(0).Text.Trim
            If exstLabelName.ToUpper.StartsWith("CUSTOM") Then
                exstLabelName = exstLabelName.Replace("Custom", "Other")
            End If
            strCustomLabelCaption = txtCaption.Text.Trim
            strCustomMaskVal = cmbMask.Text.Trim
            If cmbDataType.Text.Trim = "" Then
                strCustomDataType = "String"
            Else
                strCustomDataType = cmbDataType.Text.Trim
            End If
            selRow = dsCustLab.Tables("CustomLabel").NewRow
            selRow.Item("CustomLabelID") = System.Guid.NewGuid
            selRow.Item("cTableName") = exstTableName
            selRow.Item("cFieldName") = exstLabelName
            selRow.Item("cFieldtype") = strCustomDataType
            If strCustomLabelCaption <> "" Then selRow.Item("cFieldCaption") = strCustomLabelCaption
            If strCustomMaskVal <> "" Then
                If strCustomMaskVal <> "None(Default)" Then selRow.Item("cFieldMask") = strCustomMaskVal
            End If
            If strCustomDataType <> "" Then
                selRow.Item("cFieldtype") = strCustomDataType
            End If

            dsCustLab.Tables("CustomLabel").Rows.Add(selRow)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the editors into the selected field's existing row and does nothing when there is no
    ''' row, so callers choose insertRecord for that case. The editor values are read before
    ''' maskOrLabel runs, because maskOrLabel may rebind the mask combo and reset it to
    ''' "None(Default)". An override emptied of content is removed through cmdDelete_Click, which
    ''' asks for confirmation. Errors are swallowed.
    ''' </summary>
    Private Sub saveChanges()
        Dim foundCustLabRows() As DataRow
        Dim strCustomLabelCaption As String
        Dim strCustomMaskVal As String
        Dim strCustomDataType As String
        Dim treeValue As String
        Try
            If Not dsCustLab.Tables("CustomLabel") Is Nothing Then
                treeValue = LabelTree.SelectedNodes(0).Text
                If treeValue.ToUpper.StartsWith("CUSTOM") Then
                    treeValue = treeValue.Replace("Custom", "Other")
                End If
                foundCustLabRows = dsCustLab.Tables("CustomLabel").Select("cTableName = '" & LabelTree.SelectedNodes(0).Parent.Text & "' And cFieldName ='" & treeValue & "'")

                If foundCustLabRows.Length = 0 Then
                    Exit Sub
                Else
                    strCustomLabelCaption = txtCaption.Text.Trim
                    strCustomMaskVal = cmbMask.Text.Trim
                    strCustomDataType = cmbDataType.Text.Trim
                    ' Sets which editors are enabled for the active node; those enabled states
                    ' decide which emptiness rule applies below.
                    Me.maskOrLabel()
                    If txtCaption.Enabled = True Then
                        ' Worked example: a caption field saved with both caption and data type
                        ' blank has its row deleted instead of storing empty strings.
                        If strCustomLabelCaption = "" AndAlso strCustomDataType = "" Then
                            cmdDelete_Click()
                            Exit Sub
                        End If
                    End If

                    ' Caption and type are written even when empty, unlike subSaveRecord, which
                    ' skips empty values.
                    foundCustLabRows(0).Item("cFieldCaption") = strCustomLabelCaption
                    foundCustLabRows(0).Item("cFieldType") = strCustomDataType

                    ' On a mask field, a blank mask or "None(Default)" removes the row instead of
                    ' saving it.
                    If cmbMask.Enabled = True Then
                        If strCustomMaskVal = "None(Default)" OrElse strCustomMaskVal = "" Then
                            cmdDelete_Click()
                            Exit Sub
                        End If
                    End If
                    foundCustLabRows(0).Item("cFieldMask") = strCustomMaskVal
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the caption, selects "None(Default)" and empties the data type. These assignments
    ''' fire the change handlers, so recHasChanged is cleared last.
    ''' </summary>
    Private Sub clearControls()
        txtCaption.Text = ""
        cmbMask.SelectedIndex = 0
        cmbDataType.Text = vbNullString
        recHasChanged = False
    End Sub

    ''' <summary>
    ''' Runs after BeforeSelect has committed the node being left. maskOrLabel runs first so the
    ''' editors' enabled state and length limits match the new node before they are filled. A node
    ''' with descendants only clears the editors, while a field loads its row or clears.
    ''' recHasChanged is reset after each step because filling the editors sets it.
    ''' </summary>
    Private Sub LabelTree_AfterSelect(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles LabelTree.AfterSelect
        Try
            Call maskOrLabel()

            If LabelTree.SelectedNodes.Count > 0 Then
                If LabelTree.SelectedNodes(0).GetNodeCount(True) <> 0 Then
                    Call clearControls()
                    recHasChanged = False
                    Exit Sub
                End If
                If isRecordExisting(LabelTree.SelectedNodes(0).Parent.Text, LabelTree.SelectedNodes(0).Text) = True Then
                    Call findRow()
                    recHasChanged = False
                Else
                    Call clearControls()
                    recHasChanged = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Commits pending edits of the field being left before the selection moves. An existing row is
    ''' updated through saveChanges. Otherwise a row is inserted unless its only content would be
    ''' empty: an enabled caption that is blank, or an enabled mask of "None(Default)". Editor
    ''' values are captured first so subCheckIsGlobal receives what the user typed even after
    ''' saveChanges has run maskOrLabel. Errors are swallowed.
    ''' </summary>
    Private Sub LabelTree_BeforeSelect(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.BeforeSelectEventArgs) Handles LabelTree.BeforeSelect

        Try
            If LabelTree.SelectedNodes.Count > 0 Then
                If LabelTree.SelectedNodes(0).GetNodeCount(True) = 0 Then
                    If recHasChanged = True Then
                        Dim strCaption As String = txtCaption.Text.Trim
                        Dim strMask As String = cmbMask.Text.Trim
                        Dim strDataType As String = cmbDataType.Text.Trim
                        If isRecordExisting(LabelTree.SelectedNodes(0).Parent.Text, LabelTree.SelectedNodes(0).Text) = True Then
                            Call saveChanges()
                            recHasChanged = False
                        Else
                            'If get to here, then we are inserting a NEW record
                            If txtCaption.Enabled = True And txtCaption.Text.Trim = String.Empty Then
                                recHasChanged = False
                                Exit Sub
                            End If
                            If cmbMask.Enabled = True Then
                                If cmbMask.Text.Trim = "None(Default)" Then
                                    recHasChanged = False
                                    Exit Sub
                                End If
                            End If

                            Call insertRecord()
                            recHasChanged = False
                        End If

                        ' The node being left is bolded while it has a row. For State, Zip, Phone, Fax and their
                        ' labels, this may bring up the apply-to-all question.
                        If isRecordExisting(LabelTree.SelectedNodes(0).Parent.Text, LabelTree.SelectedNodes(0).Text) = True Then
                            setBold(LabelTree.SelectedNodes(0), True)
                            subCheckIsGlobal(LabelTree.SelectedNodes(0).Parent.Text, LabelTree.SelectedNodes(0).Text, strCaption, strMask, strDataType)
                        End If
                    End If
                Else
                    ' Leaving a screen or the root has nothing to commit, so the flag is simply
                    ' cleared.
                    recHasChanged = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Commits pending edits of the selected field to dsCustLab, bolds it and may ask the
    ''' apply-to-all question, then writes every pending DataSet change in one daCustomLabel.Update.
    ''' Because subCheckIsGlobal runs before Update, the rows it copies to other screens are saved
    ''' in the same call. After writing, the mask list is reloaded so newly saved masks become
    ''' choices. gp_FloodCustomLabels and the main form's custom-label methods run whether or not
    ''' anything was written.
    ''' </summary>
    Private Sub cmdUpdate_Click()
        Dim tmpnode As Infragistics.Win.UltraWinTree.UltraTreeNode

        Try
            gp_cnGlobal(True) 'Establishes the connection

            ' Unlike BeforeSelect, this path calls insertRecord without the empty-caption and
            ' "None(Default)" checks.
            If recHasChanged = True Then
                Dim strCaption As String = txtCaption.Text.Trim
                Dim strMask As String = cmbMask.Text.Trim
                Dim strDataType As String = cmbDataType.Text.Trim
                If isRecordExisting(LabelTree.SelectedNodes(0).Parent.Text, LabelTree.SelectedNodes(0).Text) = True Then
                    Call saveChanges()
                Else
                    Call insertRecord()
                End If

                If isRecordExisting(LabelTree.SelectedNodes(0).Parent.Text, LabelTree.SelectedNodes(0).Text) = True Then
                    setBold(LabelTree.SelectedNodes(0), True)
                    subCheckIsGlobal(LabelTree.SelectedNodes(0).Parent.Text, LabelTree.SelectedNodes(0).Text, strCaption, strMask, strDataType)
                End If
            End If

            ' The active node's text is set back to black only while flagReset is True and nothing
            ' is pending.
            If flagReset = True And recHasChanged = False Then
                tmpnode = LabelTree.ActiveNode
                tmpnode.Override.NodeAppearance.ForeColor = Color.Black
            End If

            ' HasChanges covers edits, inserts and rows marked deleted, so single-row deletes are
            ' also written here.
            If dsCustLab.HasChanges Then
                Call daCustomLabel.Update(dsCustLab, "CustomLabel")
                fillMaskCombo()

                recHasChanged = False
                Call gp_ShowConfirmMessage("Data Updated Successfully!", True)
                Application.DoEvents()
            End If
            Call gp_FloodCustomLabels("ALL")
            frmMain.DefInstance.fp_SetNavigatorCustomLabels()
            frmMain.DefInstance.fp_DisplayCustomLabels()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Behavior depends on the selected node. A field with a row has it deleted in dsCustLab after
    ''' confirmation, and the delete is written on the next save. The top node resets everything:
    ''' pending edits are discarded and all CustomLabel rows are deleted in the database at once.
    ''' Any other screen node first saves pending edits, then deletes that screen's rows and
    ''' reloads. Both reset paths write to the database immediately. saveChanges also calls this
    ''' method to drop emptied rows.
    ''' </summary>
    Private Sub cmdDelete_Click()

        Dim clickedOK As Boolean
        Dim foundCustLabRows() As DataRow
        Dim cc, cc1 As Integer
        Dim exstTableName As String
        Dim exstLabelName As String
        Dim cmd As OleDb.OleDbCommand = Nothing
        Dim childNode As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim chlidNode1 As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim labelHasData As Boolean

        Try
            If LabelTree.SelectedNodes.Count > 0 Then
                If LabelTree.SelectedNodes(0).GetNodeCount(True) = 0 Then
                    exstTableName = LabelTree.SelectedNodes(0).Parent.Text.Trim
                    exstLabelName = LabelTree.SelectedNodes(0).Text.Trim
                    If exstLabelName.ToUpper.StartsWith("CUSTOM") Then
                        exstLabelName = exstLabelName.Replace("Custom", "Other")
                    End If
                    foundCustLabRows = dsCustLab.Tables("CustomLabel").Select("cTableName = '" & exstTableName & "' And cFieldName ='" & exstLabelName & "'")
                    If foundCustLabRows.Length > 0 Then
                        clickedOK = (MessageBox.Show("Would you like to delete this Record?", "Custom Label", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes)
                        If clickedOK = True Then

                            ' For a row added since the last save, Delete removes it outright; for
                            ' a loaded row it marks the row deleted so Update issues the delete.
                            foundCustLabRows(0).Delete()
                            flagReset = True

                            'reset bold font if all the custom labels are deleted from database
                            If dsCustLab.Tables("CustomLabel").Select().Length = 0 Then
                                LabelTree.TopNode.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
                            End If
                            setBold(LabelTree.SelectedNodes(0), False)
                            LabelTree.SelectedNodes(0).Override.NodeAppearance.ForeColor = SystemColors.ControlText

                            Call clearControls()
                            recHasChanged = False
                        Else
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("No record exists for the selected label.", "Custom Label", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                Else
                    ' The top node is recognized by its text, so changing that text would send it
                    ' down the per-screen branch.
                    If LabelTree.SelectedNodes(0).Text.Trim = "Customizable Labels" Then
                        If dsCustLab.Tables("CustomLabel").Rows.Count > 0 Then
                            Dim r As DialogResult = MessageBox.Show("Would you like to reset all the Custom Labels?", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                            If r = DialogResult.Yes Then
                                Try
                                    Call gp_cnGlobal(True) 'Establishes the connection

                                    ' RejectChanges drops unsaved edits, Clear empties the table,
                                    ' and Reset also removes its columns, so the Fill below
                                    ' rebuilds the schema from the query as on a fresh load.
                                    dsCustLab.Tables("CustomLabel").RejectChanges()
                                    dsCustLab.Tables("CustomLabel").Clear()
                                    dsCustLab.Tables("CustomLabel").Reset()

                                    ' The delete runs directly on the shared connection instead of
                                    ' through the DataSet.
                                    cmd = New OleDb.OleDbCommand("DELETE FROM CustomLabel;", cnGlobal)
                                    cmd.ExecuteNonQuery()
                                    cmd.Dispose()

                                    daCustomLabel.Fill(dsCustLab, "CustomLabel")

                                    'reset bold font
                                    For cc = 0 To Me.LabelTree.TopNode.Nodes.Count - 1
                                        childNode = Me.LabelTree.TopNode.Nodes(cc)
                                        setBold(childNode, False)
                                        childNode.Override.NodeAppearance.ForeColor = SystemColors.ControlText
                                        For cc1 = 0 To childNode.Nodes.Count - 1
                                            setBold(childNode.Nodes(cc1), False)
                                            childNode.Nodes(cc1).Override.NodeAppearance.ForeColor = SystemColors.ControlText
                                        Next
                                    Next

                                    Application.DoEvents()
                                    Call clearControls()
                                    recHasChanged = False
                                Catch ex As Exception
                                    If cmd IsNot Nothing Then cmd.Dispose()
                                    MessageBox.Show(ex.Message, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End Try
                            End If
                        Else
                            MessageBox.Show("No record exists for the custom labels.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If

                    Else
                        Dim r1 As DialogResult = MessageBox.Show("Would you like to reset all Custom Labels for " & LabelTree.SelectedNodes(0).Text.Trim & " Screen?", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                        If r1 = DialogResult.Yes Then
                            Try
                                Call gp_cnGlobal(True) 'Establishes the connection

                                ' Pending edits elsewhere are written first, because the table is
                                ' cleared and reloaded next and anything unsaved would be lost.
                                daCustomLabel.Update(dsCustLab.Tables("CustomLabel"))
                                dsCustLab.Tables("CustomLabel").Clear()
                                dsCustLab.Tables("CustomLabel").Reset()

                                ' OleDb binds "?" placeholders by position, so the parameter name
                                ' is only a label; the value is the screen node's trimmed text.
                                cmd = New OleDb.OleDbCommand("Delete From CustomLabel Where cTableName = ?", cnGlobal)
                                cmd.Parameters.AddWithValue("cTableName", LabelTree.SelectedNodes(0).Text.Trim)
                                cmd.ExecuteNonQuery()
                                cmd.Dispose()

                                daCustomLabel.Fill(dsCustLab, "CustomLabel")

                                ' The top node stays bold when any row remains after the delete.
                                If dsCustLab.Tables("CustomLabel").Rows.Count > 0 Then
                                    setBold(Me.LabelTree.TopNode, True)
                                Else
                                    setBold(Me.LabelTree.TopNode, False)
                                End If

                                'reset bold font
                                For cc = 0 To Me.LabelTree.TopNode.Nodes.Count - 1
                                    childNode = Me.LabelTree.TopNode.Nodes(cc)
                                    If childNode.GetNodeCount(True) = 0 Then
                                        labelHasData = isRecordExisting(childNode.Parent.Text, childNode.Text)
                                        Call setBold(childNode, labelHasData)
                                        childNode.Nodes(cc1).Override.NodeAppearance.ForeColor = SystemColors.ControlText
                                    Else
                                        For cc1 = 0 To childNode.Nodes.Count - 1
                                            chlidNode1 = childNode.Nodes(cc1)
                                            If chlidNode1.GetNodeCount(True) = 0 Then
                                                labelHasData = isRecordExisting(chlidNode1.Parent.Text, chlidNode1.Text)
                                                Call setBold(chlidNode1, labelHasData)
                                                childNode.Nodes(cc1).Override.NodeAppearance.ForeColor = SystemColors.ControlText
                                            End If
                                        Next
                                    End If
                                Next

                                Application.DoEvents()
                                Call clearControls()
                                recHasChanged = False
                            Catch ex As Exception
                                If cmd IsNot Nothing Then cmd.Dispose()
                                MessageBox.Show(ex.Message, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End Try
                        End If

                    End If
                End If

            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Previews the Custom Labels report from the Company folder under the report directory; each
    ''' parameter array holds one empty element.
    ''' </summary>
    Private Sub cmdPrint_Click()
        Dim strRptPath As String
        Dim Parms() As String
        Dim ParmVals() As String

        Cursor.Current = Cursors.WaitCursor

        Try
            strRptPath = gs_ReportDir & "Company\" & "Custom Labels.rpt"

            ReDim Parms(0)
            ReDim ParmVals(0)

            Call gp_PrintReport("PV", strRptPath, "", 0, Parms, ParmVals, "", False, "", False)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Shows this form's help topic; failures are passed to gp_ExceptionHandler.
    ''' </summary>
    Private Sub cmdHelp_Click()
        Try
            gp_ShowHelp(170, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Close raises FormClosed, whose handler may offer to save, before Dispose releases the form;
    ''' errors are ignored. DefInstance checks IsDisposed, so the next request builds a new form.
    ''' </summary>
    Private Sub cmdClose_Click()

        Try
            Me.Close()
            Me.Dispose(True)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Offers to save when dsCustLab holds unsaved changes, then stores the layout that the
    ''' constructor restores. A normal window saves its bounds with state "0", a maximized one saves
    ''' only "2", and a minimized one saves nothing, keeping the earlier values. The Expand All
    ''' state and toolbar dock position are always saved. Errors are ignored.
    ''' </summary>
    Private Sub frmCustomLabel_Closed(ByVal Sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim r As DialogResult
        Try
            'I have to focus off some control for the last control
            llblHowDoI.Focus()

            ' On Yes, cmdUpdate_Click also commits the node still being edited, when recHasChanged
            ' is set, before writing.
            If dsCustLab.HasChanges() Then
                r = MessageBox.Show("Would you Like to Save Changes?", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If r = DialogResult.Yes Then
                    Call cmdUpdate_Click()
                End If
            End If


            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Expand All", CType(TB.Tools.Item("kExpand"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
            If Me.WindowState = FormWindowState.Normal Then
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
            End If

            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

            If objBQInstrumentGlobal IsNot Nothing Then
                objBQInstrumentGlobal.EndUsageTrack(Me.Name)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Programmatic text changes land here too, which is why the fill routines reset the flag after
    ''' filling.
    ''' </summary>
    Private Sub txtCaption_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaption.TextChanged
        recHasChanged = True
    End Sub
    ''' <summary>
    ''' Picks a length limit from the selected node's uppercased text. For a caption, the limit
    ''' becomes the text box MaxLength, defaulting to 10 for unlisted fields. For a mask, the
    ''' default is 95 and the combo list is cut to masks no longer than the limit. Worked example:
    ''' "Phone" gives 40, so every mask fits; "State" gives 6, leaving "None(Default)" and the eight
    ''' masks of five characters or fewer, such as "&amp;&amp;&amp;" and "?-?-?".
    ''' </summary>
    Private Sub setMaxLength(ByVal isLabel As Boolean)
        Dim labelLength As Integer = 0
        Dim nodeName As String = LabelTree.SelectedNodes(0).Text.Trim.ToUpper
        If nodeName = "CAPTION" Then
            labelLength = 15
        ElseIf nodeName = "CUSTOM1" OrElse nodeName = "CUSTOM2" OrElse nodeName = "CUSTOM3" OrElse nodeName = "CUSTOM4" OrElse nodeName = "CUSTOM5" OrElse nodeName = "CUSTOM6" OrElse nodeName = "CUSTOM7" Then
            labelLength = 15
        ElseIf nodeName = "DEDUCT1AMT" OrElse nodeName = "DEDUCT2AMT" Then
            labelLength = 9
        ElseIf nodeName = "CUSTOMHRS1" OrElse nodeName = "CUSTOMHRS2" Then
            labelLength = 11
        ElseIf nodeName = "PENSIONPERC" Then
            labelLength = 9
        ElseIf nodeName = "FLAG1" OrElse nodeName = "FLAG2" OrElse nodeName = "FLAG3" Then
            labelLength = 5
        ElseIf nodeName = "NUMERIC1" OrElse nodeName = "NUMERIC2" Then
            labelLength = 10
        ElseIf nodeName = "STATE LABEL" OrElse nodeName = "ZIP LABEL" OrElse nodeName = "DUE DATE" Then
            labelLength = 12
        ElseIf nodeName = "MAIN SERVICE TAX (MST)" OrElse nodeName = "MAIN EXPENSE TAX (MET)" Then
            labelLength = 10
        ElseIf nodeName = "STATE" OrElse nodeName = "TAX1" OrElse nodeName = "TAX2" OrElse nodeName = "TAX3" Then
            labelLength = 6
        ElseIf nodeName = "C-TIME" Then
            labelLength = 7
        ElseIf nodeName = "ZIP" Then
            labelLength = 10
        ElseIf nodeName = "FEDID" OrElse nodeName = "SSN" OrElse nodeName = "TAXID" OrElse nodeName = "EMPLOYER ID" Then
            labelLength = 15
        ElseIf nodeName = "PHONE" OrElse nodeName = "FAX" OrElse nodeName = "WORK PHONE" OrElse nodeName = "WORK FAX" OrElse nodeName = "HOME PHONE" OrElse nodeName = "HOME FAX" OrElse nodeName = "MOBILE" OrElse nodeName = "PAGER" OrElse nodeName = "MAIN CONTACT PHONE" OrElse nodeName = "MAIN CONTACT FAX" OrElse nodeName = "CONTACT PHONE" Then
            labelLength = 40
        End If
        If isLabel Then
            If labelLength = 0 Then labelLength = 10
            txtCaption.MaxLength = labelLength
        Else
            If labelLength = 0 Then labelLength = 95
            Call filterComboByMaxLength(labelLength)
            cmbMask.MaxLength = labelLength
        End If
    End Sub
    Private Enum LabelChanged
        StateLabel = 0
        ZipLabel = 1
        State = 2
        Zip = 3
        Phone = 4
        Fax = 5
    End Enum
    ''' <summary>
    ''' Enables the editors by checking, case-sensitively, where the active node's trimmed text
    ''' appears in the three lists. In neither elementHasLabel nor elementHasMask, everything is
    ''' off. In elementHasMask only, the mask combo is enabled with a length limit. In
    ''' elementHasLabel but not Custom1 to Custom7, the caption is enabled. For Custom1 to Custom7,
    ''' both caption and data type are enabled. When updates are not allowed it returns first,
    ''' keeping the read-only state.
    ''' </summary>
    Private Sub maskOrLabel()
        If updateAllowed = False Then Exit Sub

        Dim elementHasMask As String()
        Dim elementHasLabel As String()
        Dim elementHasMaskNoLabel As String()
        elementHasLabel = New String() {"Caption", "Custom1", "Custom2", "Custom3", "Custom4", "Custom5", "Custom6", "Custom7", "Custom6", "Custom7", "Due Date", "Deduct1Amt", "Deduct2Amt", "CustomHrs1", "CustomHrs2", "PensionPerc", "CliOther1", "CliOther2", "CliOther3", "CliOther4", "CliOther5", "Flag1", "Flag2", "Flag3", "Numeric1", "Numeric2", "Tax1", "Tax2", "Tax3", "State Label", "Zip Label", "C-Time", "Main Service Tax (MST)", "Main Expense Tax (MET)", "Code", "Phase"}
        elementHasMaskNoLabel = New String() {"Custom1", "Custom2", "Custom3", "Custom4", "Custom5", "Custom6", "Custom7"}
        elementHasMask = New String() {"State", "Zip", "SSN", "FedID", "TaxID", "Phone", "Fax", "Work Phone", "Work Fax", "Home Phone", "Home Fax", "Mobile", "Pager", "Contact Phone", "Main Contact Phone", "Main Contact Fax", "Employer ID"}
        Dim treeValue As String
        treeValue = LabelTree.ActiveNode.Text.Trim
        Try
            ' Worked example: "Phone" appears only in elementHasMask, so only the mask combo is
            ' enabled, with a 40-character limit; "Custom3" is in both label lists, so caption and
            ' data type are enabled with a 15-character caption.
            If Array.IndexOf(elementHasLabel, treeValue) = -1 AndAlso Array.IndexOf(elementHasMask, treeValue) = -1 Then 'Turn off
                txtCaption.Enabled = False
                cmbDataType.Enabled = False
                cmbMask.Enabled = False
                Exit Sub
            ElseIf Array.IndexOf(elementHasLabel, treeValue) = -1 Then 'Mask only
                txtCaption.Enabled = False
                cmbDataType.Enabled = False
                cmbMask.Enabled = True
                Call setMaxLength(False)
                Exit Sub
            ElseIf Array.IndexOf(elementHasMaskNoLabel, treeValue) = -1 Then 'Caption only
                txtCaption.Enabled = True
                cmbDataType.Enabled = False
                cmbMask.Enabled = False
                Call setMaxLength(True)
                Exit Sub
            ElseIf Array.IndexOf(elementHasMask, treeValue) = -1 Then 'Caption and data type
                txtCaption.Enabled = True
                cmbDataType.Enabled = True
                cmbMask.Enabled = False
                Call setMaxLength(True)
                Exit Sub
            Else
                'Never should get here, but just in case
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' gi_CustomLabelsSec(0) must be 1 to open the screen at all. Otherwise the user is told, and a
    ''' CustomException stops loading; subInitializeForm catches it. A missing or non-1 second
    ''' element gives view-only access. Worked example: {1, 0} opens read-only, and {1, 1} allows
    ''' edits.
    ''' </summary>
    Private Sub fp_checkSecurity()
        Dim SecurityAdmin As String

        'NOTE: If security is not in use or the User ID is "SUPERVISOR", the user is
        'treated as having Administrator rights.

        SecurityAdmin = mdlSecurity.gs_UserID
        ' The user ID is trimmed and uppercased, so "supervisor " also matches.
        SecurityAdmin = SecurityAdmin.Trim.ToUpper

        If gb_SecurityOn = False OrElse SecurityAdmin = "SUPERVISOR" Then
            updateAllowed = True
            Call fp_SetSecuritySettings(True)
        Else
            If gi_CustomLabelsSec(0) <> 1 Then
                MessageBox.Show("You need a higher level of permissions to access Custom Label screen.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Throw New CustomException
            ElseIf gi_CustomLabelsSec.Length < 2 OrElse gi_CustomLabelsSec(1) <> 1 Then
                updateAllowed = False
                Call fp_SetSecuritySettings(False)
            Else
                updateAllowed = True
                Call fp_SetSecuritySettings(True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' With security off or the supervisor user, nothing changes and the designer's states stand.
    ''' Otherwise, allowed updates unlock the caption and mask. Denied updates make the caption
    ''' read-only, disable the mask combo, and disable the Save and Reset tools.
    ''' </summary>
    Private Sub fp_SetSecuritySettings(ByVal allowUpdate As Boolean)

        If gb_SecurityOn = False OrElse mdlSecurity.gs_UserID.ToUpper = "SUPERVISOR" Then
            'If security is OFF, or this user is the administrator, leave everything enabled
        ElseIf allowUpdate = True Then
            txtCaption.ReadOnly = False
            cmbMask.Enabled = True
        Else
            txtCaption.ReadOnly = True
            cmbMask.Enabled = False

            With Me.TB
                .Tools.Item("kSave").SharedProps.Enabled = False
                .Tools.Item("kReset").SharedProps.Enabled = False
            End With
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds dt_MasksByLength with "None(Default)" plus every maskArray entry no longer than
    ''' length, in maskArray order, and rebinds the combo with the first entry selected. The first
    ''' pass counts matches to size copiedArray, and the second fills it. Selecting index 0 replaces
    ''' whatever mask was shown, which is why saveChanges reads the mask before maskOrLabel runs.
    ''' </summary>
    Private Sub filterComboByMaxLength(ByVal length As Integer)
        Try
            cmbMask.DataSource = Nothing
            cmbMask.Refresh()
            Dim indx As Integer
            Dim counter As Integer = 0
            Dim firstIdx As Integer = 0
            For indx = 0 To maskArray.Length - 1
                ' "None(Default)" is kept explicitly because its 13 characters exceed short limits
                ' such as 6.
                If maskArray(indx) = "None(Default)" OrElse maskArray(indx).Length <= length Then
                    firstIdx += 1
                End If
            Next

            ReDim copiedArray(firstIdx - 1)
            Dim strMask As String = String.Empty

            For indx = 0 To maskArray.Length - 1
                strMask = maskArray(indx)
                If strMask = "None(Default)" OrElse strMask.Length <= length Then
                    copiedArray(counter) = strMask
                    counter = counter + 1
                End If
            Next

            'Set datasource
            If dt_MasksByLength IsNot Nothing Then dt_MasksByLength.Clear()

            Dim drow As DataRow
            For indx = 0 To copiedArray.Length - 1
                drow = dt_MasksByLength.NewRow
                drow.Item(0) = copiedArray(indx)
                dt_MasksByLength.Rows.Add(drow)
            Next

            cmbMask.DataSource = dt_MasksByLength
            cmbMask.DisplayMember = "Mask"
            cmbMask.SelectedIndex = 0

            cmbMask.Refresh()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Picking a list item marks the current field as edited.
    ''' </summary>
    Private Sub cmbMask_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMask.SelectedValueChanged
        recHasChanged = True
    End Sub
    ''' <summary>
    ''' Typing in the combo also marks the current field as edited.
    ''' </summary>
    Private Sub cmbMask_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMask.TextChanged
        recHasChanged = True
    End Sub
    ''' <summary>
    ''' A blank combo becomes "None(Default)", which the save paths read as no mask.
    ''' </summary>
    Private Sub cmbMask_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMask.Leave
        If cmbMask.Text.Trim = String.Empty Then
            cmbMask.Text = "None(Default)"
        End If
    End Sub
    Private Sub cmbMask_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbMask.KeyPress
        'Only the mask characters and control keys are accepted
        If Char.ToString(e.KeyChar) <> "(" AndAlso Char.ToString(e.KeyChar) <> ")" AndAlso Char.ToString(e.KeyChar) <> "?" AndAlso Char.ToString(e.KeyChar) <> "&" AndAlso Char.ToString(e.KeyChar) <> "9" AndAlso Char.ToString(e.KeyChar) <> "-" AndAlso Char.ToString(e.KeyChar) <> "." AndAlso Char.ToString(e.KeyChar) <> ":" AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Handles the second toolbar, whose keys ("Delete", "Save", "Print") differ from TB's but
    ''' reach the same routines.
    ''' </summary>
    Private Sub tbrCustLabel_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbrCustLabel.ToolClick
        Dim toolKey As String
        toolKey = e.Tool.Key

        If toolKey = "Delete" Then
            Call cmdDelete_Click()
        ElseIf toolKey = "Save" Then
            Call cmdUpdate_Click()
        ElseIf toolKey = "Print" Then
            Call cmdPrint_Click()
        End If
    End Sub
    ''' <summary>
    ''' When Expand All is checked, the whole tree is expanded. When unchecked, each child of node
    ''' "kCL" is collapsed with its descendants, and "kCL" itself stays open so its children remain
    ''' visible.
    ''' </summary>
    Private Sub chkExpandAll_CheckedChanged()
        Dim treeEnum As Infragistics.Win.UltraWinTree.NodeEnumerator
        Dim singleNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        If CType(TB.Tools.Item("kExpand"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
            LabelTree.ExpandAll()
        Else
            treeEnum = LabelTree.GetNodeByKey("kCL").Nodes.GetEnumerator

            While treeEnum.MoveNext
                singleNode = treeEnum.Current
                singleNode.CollapseAll()
            End While

        End If
    End Sub
    ''' <summary>
    ''' Binds four fixed type names; insertRecord stores "String" when none is chosen.
    ''' </summary>
    Private Sub fillDataTypeCombo()
        Dim datatypesArray() As String = {"String", "Numeric", "Date", "Currency"}
        cmbDataType.DataSource = datatypesArray
    End Sub

    ''' <summary>
    ''' Choosing any data type marks the current field as edited.
    ''' </summary>
    Private Sub cmbDataType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDataType.SelectedIndexChanged
        recHasChanged = True
    End Sub
    ''' <summary>
    ''' kReset goes to cmdDelete_Click, which for a screen or the top node deletes many rows at
    ''' once.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim toolKey As String
        toolKey = e.Tool.Key

        If toolKey = "kHelp" Then
            Call cmdHelp_Click()
        ElseIf toolKey = "kPrint" Then
            Call cmdPrint_Click()
        ElseIf toolKey = "kReset" Then
            Call cmdDelete_Click()
        ElseIf toolKey = "kClose" Then
            Call cmdClose_Click()
        ElseIf toolKey = "kSave" Then
            Call cmdUpdate_Click()
        ElseIf toolKey = "kExpand" Then
            Call chkExpandAll_CheckedChanged()
        End If
    End Sub

    Private Sub llblHowDoI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles llblHowDoI.MouseDown
        ' Opens the how-do-I menu just below the link label.
        cmnuHowDoI.Show(llblHowDoI, New Point(3, 15))
    End Sub

    ''' <summary>
    ''' Both menu items share this handler. The item's text picks the help topic number, and any
    ''' other text passes 0. Errors are ignored.
    ''' </summary>
    Private Sub mnuHowdoI1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHowdoI1.Click, mnuHowdoI2.Click
        Dim idx As Short = 0
        Select Case CType(sender, MenuItem).Text
            Case "Change Field Masks" : idx = 408
            Case "Change Labels" : idx = 338
        End Select
        Try
            gp_ShowHelp(idx, Me)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only for these six names, matched exactly, it asks whether to apply the change to all
    ''' screens. On Yes, it copies the change into dsCustLab through subChangeInAll and restyles the
    ''' tree. Nothing is written here: from cmdUpdate_Click the copies go out with the Update that
    ''' follows, and from BeforeSelect they wait for the next save.
    ''' </summary>
    Private Sub subCheckIsGlobal(ByVal strTblName As String, ByVal strLblName As String, ByVal strCaption As String, ByVal strMask As String, ByVal strDataType As String)

        If strLblName = "State Label" Or strLblName = "Zip Label" Or strLblName = "State" Or strLblName = "Zip" Or strLblName = "Phone" Or strLblName = "Fax" Then
            Dim r As DialogResult = MessageBox.Show("Would you like to apply the changes in all the screens.", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If r = DialogResult.Yes Then
                Call subChangeInAll(strTblName, strLblName, strCaption, strMask, strDataType)

                'reset bold font
                Dim labelHasData As Boolean
                Dim cc, cc1 As Integer
                Dim childNode As Infragistics.Win.UltraWinTree.UltraTreeNode
                For cc = 0 To Me.LabelTree.TopNode.Nodes.Count - 1
                    childNode = Me.LabelTree.TopNode.Nodes(cc)
                    If childNode.GetNodeCount(True) = 0 Then
                        labelHasData = isRecordExisting(childNode.Parent.Text, childNode.Text)
                        Call setBold(childNode, labelHasData)
                    Else
                        For cc1 = 0 To childNode.Nodes.Count - 1
                            Dim chlidNode1 As Infragistics.Win.UltraWinTree.UltraTreeNode
                            chlidNode1 = childNode.Nodes(cc1)
                            If chlidNode1.GetNodeCount(True) = 0 Then
                                labelHasData = isRecordExisting(chlidNode1.Parent.Text, chlidNode1.Text)
                                Call setBold(chlidNode1, labelHasData)
                            End If
                        Next
                    End If
                Next

            End If
        End If
    End Sub
    ''' <summary>
    ''' For each screen in a fixed list, updates the field's row through subSaveRecord or inserts
    ''' one through subInsertRecord. The two label names copy only the caption, the other names copy
    ''' only the mask, and a data type is never passed. The list holds six screens for State, Zip
    ''' and their labels, three for Phone and four for Fax.
    ''' </summary>
    Private Sub subChangeInAll(ByRef strTblName As String, ByRef strLblName As String, ByRef strCaption As String, ByRef strMask As String, ByRef strDataType As String)

        Dim arTables() As String
        Dim tbl As String

        Select Case strLblName
            Case "State Label"
                arTables = New String() {"Project", "Employee", "Client", "Vendor", "Client Contact", "Company"}
                For Each tbl In arTables
                    If isRecordExisting(tbl, "State Label") = True Then
                        Call subSaveRecord(tbl, "State Label", strCaption, "", "")
                    Else
                        Call subInsertRecord(tbl, "State Label", strCaption, "", "")
                    End If
                Next

            Case "Zip Label"
                arTables = New String() {"Project", "Employee", "Client", "Vendor", "Client Contact", "Company"}
                For Each tbl In arTables
                    If isRecordExisting(tbl, "Zip Label") = True Then
                        Call subSaveRecord(tbl, "Zip Label", strCaption, "", "")
                    Else
                        Call subInsertRecord(tbl, "Zip Label", strCaption, "", "")
                    End If
                Next

            Case "State"
                arTables = New String() {"Project", "Employee", "Client", "Vendor", "Client Contact", "Company"}
                For Each tbl In arTables
                    If isRecordExisting(tbl, "State") = True Then
                        Call subSaveRecord(tbl, "State", "", strMask, "")
                    Else
                        Call subInsertRecord(tbl, "State", "", strMask, "")
                    End If

                Next

            Case "Zip"
                arTables = New String() {"Project", "Employee", "Client", "Vendor", "Client Contact", "Company"}
                For Each tbl In arTables
                    If isRecordExisting(tbl, "Zip") = True Then
                        Call subSaveRecord(tbl, "Zip", "", strMask, "")
                    Else
                        Call subInsertRecord(tbl, "Zip", "", strMask, "")
                    End If

                Next

            Case "Phone"
                arTables = New String() {"Employee", "Client", "Vendor"}
                For Each tbl In arTables
                    If isRecordExisting(tbl, "Phone") = True Then
                        Call subSaveRecord(tbl, "Phone", "", strMask, "")
                    Else
                        Call subInsertRecord(tbl, "Phone", "", strMask, "")
                    End If

                Next

            Case "Fax"
                arTables = New String() {"Employee", "Client", "Vendor", "Company"}
                For Each tbl In arTables
                    If isRecordExisting(tbl, "Fax") = True Then
                        Call subSaveRecord(tbl, "Fax", "", strMask, "")
                    Else
                        Call subInsertRecord(tbl, "Fax", "", strMask, "")
                    End If

                Next


        End Select

    End Sub
    ''' <summary>
    ''' Overwrites only the non-empty arguments on the first matching row, so copying a caption does
    ''' not erase the target's mask; "None(Default)" counts as empty. With no matching row, nothing
    ''' changes. Errors go to gp_ExceptionHandler.
    ''' </summary>
    Private Sub subSaveRecord(ByRef strTblName As String, ByRef strLblName As String, ByRef strCaption As String, ByRef strMask As String, ByRef strDataType As String)
        Dim foundCustLabRows() As DataRow

        If strLblName.ToUpper.StartsWith("CUSTOM") Then
            strLblName = strLblName.Replace("Custom", "Other")
        End If

        Try
            If Not dsCustLab.Tables("CustomLabel") Is Nothing Then
                foundCustLabRows = dsCustLab.Tables("CustomLabel").Select("cTableName = '" & strTblName & "' And cFieldName = '" & strLblName & "'")

                If foundCustLabRows.Length > 0 Then
                    With foundCustLabRows(0)
                        If strDataType <> "" Then .Item("cFieldtype") = strDataType
                        If strCaption <> "" Then .Item("cFieldCaption") = strCaption
                        If strMask <> "" And strMask <> "None(Default)" Then .Item("cFieldMask") = strMask
                    End With
                End If
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a row with a fresh GUID to dsCustLab. Empty arguments leave their columns unset, so
    ''' unlike insertRecord no "String" data type is filled in when none is given.
    ''' </summary>
    Private Sub subInsertRecord(ByRef strTblName As String, ByRef strLblName As String, ByRef strCaption As String, ByRef strMask As String, ByRef strDataType As String)
        Dim selRow As DataRow

        If strLblName.ToUpper.StartsWith("CUSTOM") Then
            strLblName = strLblName.Replace("Custom", "Other")
        End If

        Try
            selRow = dsCustLab.Tables("CustomLabel").NewRow
            With selRow

                .Item("CustomLabelID") = System.Guid.NewGuid
                .Item("cTableName") = strTblName
                .Item("cFieldName") = strLblName
                If strDataType <> "" Then .Item("cFieldtype") = strDataType
                If strCaption <> "" Then .Item("cFieldCaption") = strCaption
                If strMask <> "" And strMask <> "None(Default)" Then .Item("cFieldMask") = strMask
            End With
            dsCustLab.Tables("CustomLabel").Rows.Add(selRow)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

End Class
