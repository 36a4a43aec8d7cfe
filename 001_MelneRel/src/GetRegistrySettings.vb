Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System.Data.OleDb

''' <summary>
''' Reads and writes the program's settings: the user's registry under HKEY_CURRENT_USER\SOFTWARE\BQE
''' (window bounds, screen preferences, grid layouts, the data file keys) and the data file's
''' BQSTable (settings shared by every user; ff_WriteSettings is the writer).
''' </summary>
Module GetRegistrySettings

    Private Const cs_RegRoot As String = "SOFTWARE\BQE\"
    Private Const cs_AppName As String = "BQ90"

    ''' <summary>
    ''' Registry value names ignore case on Windows and the callers rely on it ("Height" is written,
    ''' "height" is read). Mono keeps value names as written, so an exact miss falls back to a
    ''' search that ignores case. Returns Nothing when the key or the value is absent.
    ''' </summary>
    Private Function gf_ReadRegValue(ByVal KeyPath As String, ByVal ValueName As String) As Object
        Dim myreg As RegistryKey
        Dim lo_Value As Object = Nothing

        Try
            myreg = Registry.CurrentUser.OpenSubKey(KeyPath)
            If myreg Is Nothing Then Return Nothing
            lo_Value = myreg.GetValue(ValueName)
            If lo_Value Is Nothing Then
                For Each ls_Name As String In myreg.GetValueNames()
                    If String.Compare(ls_Name, ValueName, True) = 0 Then
                        lo_Value = myreg.GetValue(ls_Name)
                        Exit For
                    End If
                Next
            End If
            myreg.Close()
        Catch ex As Exception
            lo_Value = Nothing
        End Try

        Return lo_Value
    End Function

    ''' <summary>
    ''' Writes one string value, creating the key when it is absent.
    ''' </summary>
    Private Sub gp_WriteRegValue(ByVal KeyPath As String, ByVal ValueName As String, ByVal Value As Object)
        Dim myreg As RegistryKey

        myreg = Registry.CurrentUser.CreateSubKey(KeyPath)
        myreg.SetValue(ValueName, CStr(Value & ""))
        myreg.Close()
    End Sub

    ''' <summary>
    ''' An empty section means the application's own key, e.g. ("BQ90", "") is SOFTWARE\BQE\BQ90.
    ''' </summary>
    Private Function gf_SectionPath(ByVal AppName As String, ByVal SectionName As String) As String
        If Trim(SectionName & "") = "" Then
            Return cs_RegRoot & Trim(AppName)
        End If
        Return cs_RegRoot & Trim(AppName) & "\" & Trim(SectionName)
    End Function

#Region "Registry values"

    ''' <summary>
    ''' Reads KeyName from SOFTWARE\BQE\AppName\SectionName, or DefaultValue when it is not stored.
    ''' </summary>
    Public Function gf_GetRegSetting(ByVal AppName As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String) As String
        Dim lo_Value As Object

        lo_Value = gf_ReadRegValue(gf_SectionPath(AppName, SectionName), Trim(KeyName))
        If lo_Value Is Nothing Then
            Return DefaultValue
        End If
        Return Trim(CStr(lo_Value))
    End Function

    ''' <summary>
    ''' Writes KeyName under SOFTWARE\BQE\AppName\SectionName. Value is ByRef as the callers expect
    ''' and is left unchanged.
    ''' </summary>
    Public Sub gf_SaveRegSetting(ByVal AppName As String, ByVal SectionName As String, ByVal KeyName As String, ByRef Value As Object)
        Try
            gp_WriteRegValue(gf_SectionPath(AppName, SectionName), Trim(KeyName), Value)
        Catch ex As Exception
            'A preference that cannot be stored is not worth stopping the screen for.
        End Try
    End Sub

    ''' <summary>
    ''' Reads a screen preference written by gp_SetRegistryPrefs (SOFTWARE\BQE\BQ90\FORM); "" when
    ''' none is stored.
    ''' </summary>
    Public Function gf_GetRegistryPrefs(ByVal Form As String, ByVal valtype As String) As String
        Dim lo_Value As Object

        lo_Value = gf_ReadRegValue(gf_SectionPath(cs_AppName, UCase(Trim(Form))), valtype)
        If lo_Value Is Nothing Then
            Return ""
        End If
        Return CStr(lo_Value)
    End Function

    ''' <summary>
    ''' Writes one preference for a screen under SOFTWARE\BQE\BQ90\FORM (the form name trimmed and
    ''' upper-cased), overwriting a value of the same name.
    ''' </summary>
    Public Sub gp_SetRegistryPrefs(ByVal Form As String, ByVal valtype As String, ByVal pref As String)
        gp_WriteRegValue(gf_SectionPath(cs_AppName, UCase(Trim(Form))), valtype, pref)
    End Sub

    ''' <summary>
    ''' Reads TheKey from HKEY_CURRENT_USER\BufferString, e.g. ("software\BQE\BQ90", "Database");
    ''' "" when it is not stored.
    ''' </summary>
    Public Function gf_GetfromReg(ByVal BufferString As String, ByVal TheKey As String) As String
        Dim lo_Value As Object

        lo_Value = gf_ReadRegValue(BufferString, TheKey)
        If lo_Value Is Nothing Then
            Return ""
        End If
        Return CStr(lo_Value)
    End Function

    ''' <summary>
    ''' Writes TheKey under HKEY_CURRENT_USER\BufferString, creating the key when it is absent.
    ''' </summary>
    Public Sub gp_WritetoReg(ByVal BufferString As String, ByVal TheKey As String, ByVal TheKeyValue As String)
        gp_WriteRegValue(BufferString, TheKey, TheKeyValue)
    End Sub

    ''' <summary>
    ''' A screen's remembered item (sort column, sort order, last filter values) as saved with
    ''' gf_SaveRegSetting("BQ90", frmName, Item, ...); "" when nothing is stored.
    ''' </summary>
    Public Function gf_RegistryRetrieveItem(ByVal frmName As String, ByVal Item As String) As Object
        Return gf_GetRegSetting(cs_AppName, frmName, Item, "")
    End Function

#End Region

#Region "Data file settings (BQSTable)"

    ''' <summary>
    ''' Reads a setting from BQSTable in the data file. The name is built as ff_WriteSettings builds
    ''' it: Form_Item, or the bare item for an empty form and the three login keys. Returns "" when
    ''' the setting is not stored, is NULL, or the data file cannot be read.
    ''' </summary>
    Public Function gf_GetSettings(ByVal Form As String, ByVal item As String) As String
        Dim adoDatabase As OleDbCommand
        Dim lo_Value As Object
        Dim sWhatItem As String

        If item.ToUpper = "BQDBPASSWORD" Or item.ToUpper = "BQDBUSERID" Or item.ToUpper = "BQSAID" Or Form = "" Then
            sWhatItem = item
        Else
            sWhatItem = Form & "_" & item
        End If

        Try
            gp_cnGlobal(True)
            adoDatabase = New OleDbCommand("SELECT ParamValue FROM BQSTable WHERE ParamName = ?;", cnGlobal)
            adoDatabase.Parameters.AddWithValue("@ParamName", sWhatItem)
            lo_Value = adoDatabase.ExecuteScalar()
            adoDatabase.Dispose()
        Catch ex As Exception
            lo_Value = Nothing
        End Try

        If lo_Value Is Nothing OrElse IsDBNull(lo_Value) Then
            Return ""
        End If
        Return CStr(lo_Value)
    End Function

#End Region

#Region "Grid layout and display preferences"

    ''' <summary>
    ''' Where a grid's layout is kept: SOFTWARE\BQE\BQ90\FormName\GridName. Clearing a screen's
    ''' preferences (its FormName key) clears its layouts too.
    ''' </summary>
    Private Function gf_GridSection(ByVal FormName As String, ByVal pGrid As Object) As String
        Return Trim(FormName) & "\" & pGrid.Name
    End Function

    ''' <summary>
    ''' The last column index to save or restore: the callers pass either the column count or the
    ''' last index, so it is bounded by band 0's columns.
    ''' </summary>
    Private Function gf_LastColumn(ByVal pGrid As Object, ByVal ColCount As Integer) As Integer
        Dim li_Last As Integer = pGrid.DisplayLayout.Bands(0).Columns.Count - 1
        If ColCount < li_Last Then li_Last = ColCount
        Return li_Last
    End Function

    ''' <summary>
    ''' Saves the width of each of band 0's columns, by column key.
    ''' </summary>
    Public Sub gp_RegistrySetColWidths(ByVal pForm As Object, ByVal pGrid As Object, ByVal ColCount As Integer)
        Dim i As Integer
        Try
            With pGrid.DisplayLayout.Bands(0)
                For i = 0 To gf_LastColumn(pGrid, ColCount)
                    gf_SaveRegSetting(cs_AppName, gf_GridSection(pForm.Name, pGrid), .Columns(i).Key & "_Width", .Columns(i).Width)
                Next
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the position of each of band 0's columns, by column key.
    ''' </summary>
    Public Sub gp_RegistrySetColPos(ByVal pForm As Object, ByVal pGrid As Object, ByVal ColCount As Integer)
        Dim i As Integer
        Try
            With pGrid.DisplayLayout.Bands(0)
                For i = 0 To gf_LastColumn(pGrid, ColCount)
                    gf_SaveRegSetting(cs_AppName, gf_GridSection(pForm.Name, pGrid), .Columns(i).Key & "_Pos", .Columns(i).Header.VisiblePosition)
                Next
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves band 0's row height.
    ''' </summary>
    Public Sub gp_RegistrySetRowHeight(ByVal pForm As Object, ByVal pGrid As Object)
        Try
            gf_SaveRegSetting(cs_AppName, gf_GridSection(pForm.Name, pGrid), "RowHeight", pGrid.DisplayLayout.Bands(0).Override.DefaultRowHeight)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub gp_RegistrySetColWidthsTWO(ByVal pForm As Object, ByVal pGrid1 As Object, ByVal ColCount1 As Integer, ByVal pGrid2 As Object, ByVal ColCount2 As Integer)
        gp_RegistrySetColWidths(pForm, pGrid1, ColCount1)
        gp_RegistrySetColWidths(pForm, pGrid2, ColCount2)
    End Sub

    Public Sub gp_RegistrySetColPosTWO(ByVal pForm As Object, ByVal pGrid1 As Object, ByVal ColCount1 As Integer, ByVal pGrid2 As Object, ByVal ColCount2 As Integer)
        gp_RegistrySetColPos(pForm, pGrid1, ColCount1)
        gp_RegistrySetColPos(pForm, pGrid2, ColCount2)
    End Sub

    Public Sub gp_RegistrySetRowHeightTWO(ByVal pForm As Object, ByVal pGrid1 As Object, ByVal pGrid2 As Object)
        gp_RegistrySetRowHeight(pForm, pGrid1)
        gp_RegistrySetRowHeight(pForm, pGrid2)
    End Sub

    ''' <summary>
    ''' Restores what gp_RegistrySetColWidths, gp_RegistrySetColPos and gp_RegistrySetRowHeight
    ''' saved. Positions are applied from the lowest up so that each column lands where it was.
    ''' </summary>
    Friend Sub gp_RestoreGridLayout(ByVal FormName As String, ByVal pGrid As Object, ByVal ColCount As Integer)
        Dim i As Integer
        Dim ls_Section As String = gf_GridSection(FormName, pGrid)
        Dim ls_Value As String
        Dim lo_Positions As New SortedList(Of Integer, Object)

        With pGrid.DisplayLayout.Bands(0)
            For i = 0 To gf_LastColumn(pGrid, ColCount)
                ls_Value = gf_GetRegSetting(cs_AppName, ls_Section, .Columns(i).Key & "_Width", "")
                If IsNumeric(ls_Value) Then .Columns(i).Width = CInt(ls_Value)
                ls_Value = gf_GetRegSetting(cs_AppName, ls_Section, .Columns(i).Key & "_Pos", "")
                If IsNumeric(ls_Value) AndAlso Not lo_Positions.ContainsKey(CInt(ls_Value)) Then
                    lo_Positions.Add(CInt(ls_Value), .Columns(i))
                End If
            Next
            For Each lo_Pos As KeyValuePair(Of Integer, Object) In lo_Positions
                lo_Pos.Value.Header.VisiblePosition = lo_Pos.Key
            Next
            ls_Value = gf_GetRegSetting(cs_AppName, ls_Section, "RowHeight", "")
            If IsNumeric(ls_Value) Then .Override.DefaultRowHeight = CInt(ls_Value)
        End With
    End Sub

    ''' <summary>
    ''' One display preference of a screen: the user's own (registry, set in Preferences) before the
    ''' company's (BQSTable, set in Settings).
    ''' </summary>
    Private Function gf_GetDisplayPref(ByVal FormName As String, ByVal Item As String) As String
        Dim ls_Value As String

        ls_Value = Trim(gf_GetRegistryPrefs(FormName, Item))
        If ls_Value = "" Then
            ls_Value = Trim(gf_GetSettings(UCase(Trim(FormName)), Item))
        End If
        Return ls_Value
    End Function

    ''' <summary>
    ''' Applies a screen's display preferences to a grid or drop-down as the Preferences sample
    ''' shows them: CBODD/CFODD colour the odd (alternate) rows, CBEVEN/CFEVEN the even rows, FN,
    ''' FSZ and FST give the row font (FST is the style: Bold, Italic or Bold Italic) and ROWHEIGHT
    ''' the row height. The compact set is the same keys ending in "_C". Unset keys leave the grid
    ''' as it is.
    ''' </summary>
    Friend Sub gp_ApplyDisplayPrefs(ByVal FormName As String, ByVal pGrid As Object, ByVal pb_Compact As Boolean)
        Dim ls_Suffix As String = IIf(pb_Compact, "_C", "")
        Dim ls_Value As String
        Dim ls_FontStyle As String

        With pGrid.DisplayLayout
            ls_Value = gf_GetDisplayPref(FormName, "CBODD" & ls_Suffix)
            If IsNumeric(ls_Value) Then .Override.RowAlternateAppearance.BackColor = ColorTranslator.FromOle(CInt(ls_Value))
            ls_Value = gf_GetDisplayPref(FormName, "CFODD" & ls_Suffix)
            If IsNumeric(ls_Value) Then .Override.RowAlternateAppearance.ForeColor = ColorTranslator.FromOle(CInt(ls_Value))
            ls_Value = gf_GetDisplayPref(FormName, "CBEVEN" & ls_Suffix)
            If IsNumeric(ls_Value) Then .Override.RowAppearance.BackColor = ColorTranslator.FromOle(CInt(ls_Value))
            ls_Value = gf_GetDisplayPref(FormName, "CFEVEN" & ls_Suffix)
            If IsNumeric(ls_Value) Then .Override.RowAppearance.ForeColor = ColorTranslator.FromOle(CInt(ls_Value))

            With .Bands(0).Override.RowAppearance.FontData
                ls_Value = gf_GetDisplayPref(FormName, "FN" & ls_Suffix)
                If ls_Value <> "" Then .Name = ls_Value
                ls_Value = gf_GetDisplayPref(FormName, "FSZ" & ls_Suffix)
                If IsNumeric(ls_Value) Then .SizeInPoints = CSng(ls_Value)
                ls_FontStyle = gf_GetDisplayPref(FormName, "FST" & ls_Suffix)
                If ls_FontStyle <> "" Then
                    .Bold = IIf(ls_FontStyle.IndexOf("Bold", StringComparison.OrdinalIgnoreCase) >= 0, Infragistics.Win.DefaultableBoolean.True, Infragistics.Win.DefaultableBoolean.False)
                    .Italic = IIf(ls_FontStyle.IndexOf("Italic", StringComparison.OrdinalIgnoreCase) >= 0, Infragistics.Win.DefaultableBoolean.True, Infragistics.Win.DefaultableBoolean.False)
                End If
            End With

            ls_Value = gf_GetDisplayPref(FormName, "ROWHEIGHT" & ls_Suffix)
            If IsNumeric(ls_Value) Then .Bands(0).Override.DefaultRowHeight = CInt(CDbl(ls_Value))
        End With
    End Sub

    ''' <summary>
    ''' Prepares a screen's grid: its display preferences, then the column widths, positions and row
    ''' height saved when the screen last closed. pb_Compact takes the compact ("_C") preferences;
    ''' pb_PrefsOnly skips the saved layout.
    ''' </summary>
    Public Sub gp_GetPreferences(ByVal FormName As String, ByVal pGrid As Object, ByVal ColCount As Integer, Optional ByVal pb_Compact As Boolean = False, Optional ByVal pb_PrefsOnly As Boolean = False)
        Try
            gp_ApplyDisplayPrefs(FormName, pGrid, pb_Compact)
            If Not pb_PrefsOnly Then
                gp_RestoreGridLayout(FormName, pGrid, ColCount)
            End If
        Catch ex As Exception
            'The grid keeps its designer layout when a stored value does not fit it.
        End Try
    End Sub

#End Region

End Module
