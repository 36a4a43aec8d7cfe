' Loads caption, data-type and input-mask overrides for Project and Purchase Order screens from
' the CustomLabel table into shared global arrays, and saves per-form settings in the BQSTable
' parameter table. It also clamps a form's saved position and size so the window stays visible.
' Each label loader first writes built-in default captions and then lets matching database rows
' replace them, so the arrays are usable even when no rows exist. The loaders and the settings
' writer call gp_cnGlobal(True) before using cnGlobal. Option Strict Off is what lets registry
' strings and scalar results convert implicitly to Integer and Long here.
Option Strict Off
Option Explicit On


Imports Microsoft.Win32
Imports BQClientWiz90
Imports BQInstrument90.clsColorGradient
Imports BQInstrument90.clsStatusTask
Imports Infragistics.Shared
Imports Infragistics.Win
Imports Infragistics.Win.Misc


Imports System.Data.SqlClient

Partial Module mdlGProc

    ''' <summary>
    ''' Fills gs_Project_CusLabels and gs_Project_CusLabelsType with built-in defaults, then
    ''' overrides them row by row from the Project entries in CustomLabel. Callers should read those
    ''' arrays only after this has run. Rows are applied in reader order, so if the same field name
    ''' appears twice, the later row's values win.
    ''' </summary>
    Public Sub gp_GetProjectCustomLabel()
        '**********************************************************************
        ' Procedure :   gp_GetProjectCustomLabel
        ' Purpose   :   Get All Project CustomLabel update Label Value
        '               to Global Variables
        ' Inputs    :   None.
        ' Outputs   :   None.
        ' Return    :   None.
        '***********************************************************************
        Dim adoCustomLabel As OleDb.OleDbCommand
        Dim adoDataReader As OleDb.OleDbDataReader

        Try
            adoCustomLabel = New OleDb.OleDbCommand
            ' Called before the command is bound to cnGlobal, so the shared connection is in place
            ' when ExecuteReader runs.
            gp_cnGlobal(True)
            With adoCustomLabel
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                ' The timeout comes from the registry value GENERAL\CommandTimeOut, with "90"
                ' passed as the fallback, and is converted implicitly from string to Integer.
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask,cFieldType " & _
                                "FROM CustomLabel " & _
                                "WHERE cTableName = 'Project'"
                adoDataReader = .ExecuteReader
            End With

            ' Defaults are written before the loop so that any field missing from the table keeps
            ' a readable caption. Slots 10 and 11 are left alone here: they hold input masks, not
            ' captions, and only change when a valid mask row is read.
            gs_Project_CusLabels(0) = "Project"
            gs_Project_CusLabels(1) = "Custom 1"
            gs_Project_CusLabels(2) = "Custom 2"
            gs_Project_CusLabels(3) = "Custom 3"
            gs_Project_CusLabels(4) = "Custom 4"
            gs_Project_CusLabels(5) = "Custom 5"
            gs_Project_CusLabels(6) = "Custom 6"
            gs_Project_CusLabels(7) = "Custom 7"
            gs_Project_CusLabels(8) = "State"
            gs_Project_CusLabels(9) = "Zip"
            gs_Project_CusLabels(12) = "Main Service Tax"
            gs_Project_CusLabels(13) = "Main Expense Tax"
            gs_Project_CusLabels(14) = "Code"
            gs_Project_CusLabels(15) = "Phase"
            gs_Project_CusLabels(16) = "Due Date"

            ' Set Data Type in Custom Information Tab
            gs_Project_CusLabelsType(0) = "String"
            ' Type slots are offset by one from caption slots. OTHER1's caption goes to index 1
            ' but its type goes to index 0, up through OTHER7, whose caption is at index 7 and
            ' type at index 6.
            gs_Project_CusLabelsType(1) = "String"
            gs_Project_CusLabelsType(2) = "String"
            gs_Project_CusLabelsType(3) = "String"
            gs_Project_CusLabelsType(4) = "String"
            gs_Project_CusLabelsType(5) = "String"
            gs_Project_CusLabelsType(6) = "String"

            Do While adoDataReader.Read
                ' UCase makes the match on cFieldName case-insensitive. Rows whose name matches no
                ' Case are ignored.
                Select Case UCase(adoDataReader("cFieldName"))
                    Case "CAPTION"
                        ' Only the CAPTION row falls back to the default when the caption is NULL
                        ' or an empty string. The other fields only skip NULL, so a non-null empty
                        ' caption blanks out their default.
                        If Not IsDBNull(adoDataReader("cFieldCaption")) And (adoDataReader("cFieldCaption") & "") <> "" Then
                            gs_Project_CusLabels(0) = CStr(adoDataReader("cFieldCaption"))
                        Else
                            gs_Project_CusLabels(0) = "Project"
                        End If
                    Case "OTHER1"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(1) = CStr(adoDataReader("cFieldCaption"))
                        End If
                        ' The type is checked separately from the caption, so a row can change one
                        ' without the other.
                        If Not IsDBNull(adoDataReader("cFieldType")) Then
                            gs_Project_CusLabelsType(0) = CStr(adoDataReader("cFieldType"))
                        End If

                    Case "OTHER2"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(2) = CStr(adoDataReader("cFieldCaption"))
                        End If
                        If Not IsDBNull(adoDataReader("cFieldType")) Then
                            gs_Project_CusLabelsType(1) = CStr(adoDataReader("cFieldType"))
                        End If

                    Case "OTHER3"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(3) = CStr(adoDataReader("cFieldCaption"))
                        End If
                        If Not IsDBNull(adoDataReader("cFieldType")) Then
                            gs_Project_CusLabelsType(2) = CStr(adoDataReader("cFieldType"))
                        End If

                    Case "OTHER4"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(4) = CStr(adoDataReader("cFieldCaption"))
                        End If
                        If Not IsDBNull(adoDataReader("cFieldType")) Then
                            gs_Project_CusLabelsType(3) = CStr(adoDataReader("cFieldType"))
                        End If

                    Case "OTHER5"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(5) = CStr(adoDataReader("cFieldCaption"))
                        End If
                        If Not IsDBNull(adoDataReader("cFieldType")) Then
                            gs_Project_CusLabelsType(4) = CStr(adoDataReader("cFieldType"))
                        End If

                    Case "OTHER6"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(6) = CStr(adoDataReader("cFieldCaption"))
                        End If
                        If Not IsDBNull(adoDataReader("cFieldType")) Then
                            gs_Project_CusLabelsType(5) = CStr(adoDataReader("cFieldType"))
                        End If

                    Case "OTHER7"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(7) = CStr(adoDataReader("cFieldCaption"))
                        End If
                        If Not IsDBNull(adoDataReader("cFieldType")) Then
                            gs_Project_CusLabelsType(6) = CStr(adoDataReader("cFieldType"))
                        End If

                    Case "STATE LABEL"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(8) = CStr(adoDataReader("cFieldCaption"))
                        End If

                    Case "ZIP LABEL"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(9) = CStr(adoDataReader("cFieldCaption"))
                        End If

                    Case "ZIP"
                        ' ZIP and STATE rows provide masks, not captions. A mask is stored in slot
                        ' 10 or 11 only when it is non-null and gf_isMaskValid returns True;
                        ' otherwise the slot keeps whatever value it already had.
                        If Not IsDBNull(adoDataReader("cFieldMask")) Then
                            If gf_isMaskValid(CStr(adoDataReader("cFieldMask"))) = True Then
                                gs_Project_CusLabels(10) = CStr(adoDataReader("cFieldMask"))
                            End If
                        End If

                    Case "STATE"
                        If Not IsDBNull(adoDataReader("cFieldMask")) Then
                            If gf_isMaskValid(CStr(adoDataReader("cFieldMask"))) = True Then
                                gs_Project_CusLabels(11) = CStr(adoDataReader("cFieldMask"))
                            End If
                        End If

                    Case "MAIN SERVICE TAX (MST)"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(12) = CStr(adoDataReader("cFieldCaption"))
                        End If

                    Case "MAIN EXPENSE TAX (MET)"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(13) = CStr(adoDataReader("cFieldCaption"))
                        End If

                    Case "CODE"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(14) = CStr(adoDataReader("cFieldCaption"))
                        End If

                    Case "PHASE"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(15) = CStr(adoDataReader("cFieldCaption"))
                        End If

                    Case "DUE DATE"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) Then
                            gs_Project_CusLabels(16) = CStr(adoDataReader("cFieldCaption"))
                        End If

                End Select
            Loop

            ' The reader is closed before the command is disposed, which frees the shared
            ' connection for other commands.
            adoDataReader.Close()
            adoDataReader = Nothing
            adoCustomLabel.Dispose()
            adoCustomLabel = Nothing

        Catch ex As Exception

            ' On failure, the reader is closed only if it was actually opened, so an exception
            ' raised before ExecuteReader does not cause a second error here. Labels assigned
            ' before the failure stay in the arrays.
            If adoDataReader IsNot Nothing AndAlso Not adoDataReader.IsClosed Then adoDataReader.Close()
            Call gp_ExceptionHandler(ex, False, True)

        End Try

    End Sub

    ''' <summary>
    ''' Reads only the CAPTION row for Purchase Order, using the same default-then-override pattern
    ''' as the Project loader. The SELECT lists cFieldMask but only cFieldCaption is used.
    ''' </summary>
    Public Sub gp_GetPurchaseOrderCustomLabel()
        '**********************************************************************
        ' Procedure :   gp_GetPurchaseOrderCustomLabel
        ' Purpose   :   Get All Purchase Order CustomLabel update Label Value
        '               to Global Variables
        ' Inputs    :   None.
        ' Outputs   :   None.
        ' Return    :   None.
        '***********************************************************************
        Dim adoCustomLabel As OleDb.OleDbCommand = Nothing
        Dim adoDataReader As OleDb.OleDbDataReader = Nothing

        Try
            adoCustomLabel = New OleDb.OleDbCommand
            gp_cnGlobal(True)
            With adoCustomLabel
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
                .CommandText = "SELECT cFieldName,cFieldCaption,cFieldMask " & _
                                "FROM CustomLabel " & _
                                "WHERE cTableName = 'Purchase Order'"
                adoDataReader = .ExecuteReader
            End With

            ' Set before the loop so the caption is "Purchase Order" when no CAPTION row exists or
            ' its caption is NULL or empty.
            gs_PO_Cuslabels(0) = "Purchase Order"
            Do While adoDataReader.Read
                Select Case UCase(adoDataReader("cFieldName"))
                    Case "CAPTION"
                        If Not IsDBNull(adoDataReader("cFieldCaption")) And (adoDataReader("cFieldCaption") & "") <> "" Then
                            gs_PO_Cuslabels(0) = CStr(adoDataReader("cFieldCaption"))
                        End If
                End Select
            Loop

            adoDataReader.Close()
            adoDataReader = Nothing
            adoCustomLabel.Dispose()
            adoCustomLabel = Nothing

        Catch ex As Exception

            If adoDataReader IsNot Nothing AndAlso Not adoDataReader.IsClosed Then adoDataReader.Close()
            Call gp_ExceptionHandler(ex, False, True)

        End Try

    End Sub

    ''' <summary>
    ''' Returns saved bounds through the ByRef arguments. The caller applies them; this routine does
    ''' not move or resize the form. Values come from registry entries named after the form, then
    ''' are clamped against the primary screen for frmMain or against the parent form for any other
    ''' form.
    ''' </summary>
    Public Sub gp_GetSetFormBounds(ByRef myForm As System.Windows.Forms.Form, ByRef li_Left As Integer, ByRef li_Top As Integer, ByRef li_Height As Integer, ByRef li_Width As Integer, ByVal li_DefaultHeight As Integer, ByVal li_DefaultWidth As Integer)

        ' Left and Top default to 0, and Height and Width default to the values passed in.
        ' Registry strings convert to Integer implicitly.
        li_Left = GetRegistrySettings.gf_GetRegSetting("BQ90", myForm.Name, "Left", "0")
        li_Top = GetRegistrySettings.gf_GetRegSetting("BQ90", myForm.Name, "Top", "0")
        li_Height = GetRegistrySettings.gf_GetRegSetting("BQ90", myForm.Name, "Height", li_DefaultHeight)
        li_Width = GetRegistrySettings.gf_GetRegSetting("BQ90", myForm.Name, "Width", li_DefaultWidth)

        ' Only a form named exactly "frmMain" is measured against the primary screen. Every other
        ' form goes to the parent-form branch.
        If myForm.Name = "frmMain" Then
            ' If form is the main form
            If li_Left < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Left Then
                li_Left = 0
            End If
            ' The 10-pixel margin makes a window whose left edge starts in the last few pixels of
            ' the screen count as off-screen, sending it back to 0.
            If li_Left > (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Right - 10) Then
                li_Left = 0
            End If
            If li_Top < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Top Then
                li_Top = 0
            End If
            If li_Top > (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Bottom - 10) Then
                li_Top = 0
            End If
            ' A size that is too large is replaced with the form's MinimumSize rather than trimmed
            ' to fit. The matching origin is reset to 0.
            If li_Height > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - 10 Then
                li_Height = myForm.MinimumSize.Height
                li_Top = 0
            End If
            If li_Width > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 10 Then
                li_Width = myForm.MinimumSize.Width
                li_Left = 0
            End If
            ' The extent checks run after the size checks, so a size that was just reset to the
            ' minimum is re-tested. For example, on a 1920-wide screen with Left 1500 and Width
            ' 1000: the earlier checks pass, 1500+1000=2500 exceeds 1920, so Left becomes 0 and
            ' Width becomes MinimumSize.Width.
            If (li_Left + li_Width) > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Right Then
                li_Left = 0
                li_Width = myForm.MinimumSize.Width
            End If
            If (li_Top + li_Height) > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Bottom Then
                li_Top = 0
                li_Height = myForm.MinimumSize.Height
            End If
        Else
            ' If form is MDI
            If li_Left < 0 Then
                ' Child forms are clamped to 0 rather than to screen bounds. The limits that
                ' follow use the parent form's outer Width and Height, so ParentForm must be set
                ' for this branch.
                li_Left = 0
            End If
            If li_Left > (myForm.ParentForm.Width - 10) Then
                li_Left = 0
            End If
            If li_Top < 0 Then
                li_Top = 0
            End If
            If li_Top > (myForm.ParentForm.Height - 10) Then
                li_Top = 0
            End If
            If li_Height > myForm.ParentForm.Height - 10 Then
                li_Height = myForm.MinimumSize.Height
                li_Top = 0
            End If
            If li_Width > myForm.ParentForm.Width - 10 Then
                li_Width = myForm.MinimumSize.Width
                li_Left = 0
            End If
            If (li_Left + li_Width) > myForm.ParentForm.Width Then
                li_Left = 0
                li_Width = myForm.MinimumSize.Width
            End If
            ' Same pattern as the main-form branch. For example, with a parent Height of 800, Top
            ' 500 and Height 400, the total of 900 exceeds 800, so Top becomes 0 and Height
            ' becomes MinimumSize.Height.
            If (li_Top + li_Height) > myForm.ParentForm.Height Then
                li_Top = 0
                li_Height = myForm.MinimumSize.Height
            End If
        End If
    End Sub

    ''' <summary>
    ''' Upserts one named value in BQSTable. It counts rows with the same ParamName, then updates
    ''' them if any exist or inserts a new row if none do. An empty value is stored as NULL.
    ''' </summary>
    Public Function ff_WriteSettings(ByVal Form As String, ByVal item As String, ByVal value As String)
        '**********************************************************************
        ' Function  :   ff_WriteSettings
        ' Purpose   :   Writes current settings to BQSTable in database.
        ' Inputs    :   None.
        ' Outputs   :   None.
        '***********************************************************************
        Dim adoDatabase As OleDb.OleDbCommand
        Dim lngCounter As Long = 0
        Dim sSQL As String
        Dim sWhatItem As String

        gp_cnGlobal(True)
        ' The three credential-style items are compared in upper case and stored under their bare
        ' name, as is any item with an empty Form. Everything else is prefixed, so Form "frmMain"
        ' with item "Left" becomes "frmMain_Left". item must not be Nothing, because ToUpper is
        ' called on it.
        If item.ToUpper = "BQDBPASSWORD" Or item.ToUpper = "BQDBUSERID" Or item.ToUpper = "BQSAID" Or Form = "" Then
            sWhatItem = item
        Else
            sWhatItem = Form & "_" & item
        End If
        ' OleDb uses positional "?" placeholders, so parameters are bound by the order in which
        ' they are added, not by the "@" names.
        sSQL = "SELECT Count(ParamName) FROM BQSTable WHERE ParamName = ?;"
        adoDatabase = New OleDb.OleDbCommand(sSQL, cnGlobal)
        adoDatabase.Parameters.AddWithValue("@ParamName", sWhatItem)
        ' An error while cancelling the count command is passed over. Errors from the count query
        ' and from the final write go to the caller.
        lngCounter = adoDatabase.ExecuteScalar

        On Error Resume Next
        adoDatabase.Cancel()
        Err.Clear()
        On Error GoTo 0

        ' The same command object is reused for the write, so the count query's parameter is
        ' cleared before new ones are added.
        adoDatabase.Parameters.Clear()
        ' A count of 1 or more means update every row with that name. A count of 0 means insert.
        ' ExecuteScalar's result converts implicitly to Long.
        If lngCounter > 0 Then
            If value <> "" Then
                sSQL = "UPDATE BQSTable SET ParamValue = ? WHERE ParamName = ?"
                adoDatabase.Parameters.AddWithValue("@ParamValue", value)
            Else
                sSQL = "UPDATE BQSTable SET ParamValue = NULL WHERE ParamName = ?"
            End If
        Else
            If value <> "" Then
                sSQL = "INSERT INTO BQSTable (ParamValue ,ParamName) VALUES (? ,?)"
                adoDatabase.Parameters.AddWithValue("@ParamValue", value)
            Else
                sSQL = "INSERT INTO BQSTable (ParamValue ,ParamName) VALUES ( NULL ,?)"
            End If
        End If
        ' ParamName is added last because it is the final placeholder in each of the four
        ' statements. ParamValue, when present, was added first to match its earlier position.
        adoDatabase.Parameters.AddWithValue("@ParamName", sWhatItem)

        adoDatabase.CommandText = sSQL
        ' Errors from this write are not caught here, so they reach the caller.
        adoDatabase.ExecuteNonQuery()
        adoDatabase = Nothing

    End Function

End Module
