' Shared helpers: a sound player switched off by a registry preference, trimming that strips every
' character code up to 32, a folder picker, a colour dialog wrapper, and default settings for a
' spell checker and an Infragistics grid. The helpers share no state, and each can be called on
' its own.
Option Strict Off
Option Explicit On
Imports System.Windows
Imports System.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports C1.Win.C1Spell
Imports Infragistics.Win.UltraWinGrid

Partial Module mdlGProc

	Public Sub gp_playSound(ByRef sndFile As String)
		
		Dim lret As Short
		Dim strindic As String
		Dim flag As Short
		' Appending an empty string turns a missing setting into text. A blank value then counts
		' as False, so sound stays on.
		strindic = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "TURN_OFF_SOUND") & ""
		If strindic.Trim.Length = 0 Then
			strindic = CStr(False)
		End If
		If Not CBool(strindic) Then
			flag = SND_ASYNC
			lret = sndPlaySound(sndFile, flag)
		End If
	End Sub

	Public Function MyTrim(inString As String) As String
		' Runs the left trim first, so " \tab\r\n" becomes "ab". Empty input, or input made only
		' of spaces and control characters, gives Nothing rather than an empty string.
		MyTrim = MyRTrim(MyLTrim(inString))
	End Function

	Public Function MyRTrim(ByVal inString As String) As String
		Dim newLen As Long ' newLengths of string to trim
		newLen = Len(inString) ' get current length of string
		If newLen > 0 Then ' if not null or 0 length
			' Walks back from the end while the code is 32 or less, so tabs and line breaks are
			' cut as well as spaces.
			Do While Asc(Mid(inString, newLen, 1)) <= 32
				newLen = newLen - 1
				If newLen = 0 Then Exit Function
			Loop
			MyRTrim = Left(inString, newLen)
		End If
	End Function

	Public Function MyLTrim(ByVal inString As String) As String
		Dim newLen As Long
		newLen = Len(inString)
		If newLen > 0 Then
			Dim i As Long
			i = 1
			While Asc(Mid(inString, i, 1)) <= 32
				i = i + 1
				If i > newLen Then Exit Function
			End While
			MyLTrim = Mid(inString, i)
		End If
	End Function

	Public Function fnBrowseForFolderNew(sPrompt As String) As String
		Try
			Dim oFolderDialog As System.Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
			With oFolderDialog
				.Description = sPrompt
				.ShowNewFolderButton = True
			End With

			Dim sSelectedFolder As String = ""
			Dim dlgresult As System.Windows.Forms.DialogResult = oFolderDialog.ShowDialog

			If dlgresult = System.Windows.Forms.DialogResult.OK Then
				sSelectedFolder = oFolderDialog.SelectedPath
			End If
			' Cancelling gives an empty string. Any exception leaves the function returning
			' Nothing.
			Return sSelectedFolder
		Catch ex As Exception
		End Try
	End Function
	
	Public Function gf_ColorCommonDialog(ByRef FormName As System.Windows.Forms.Form) As Object
		' Str puts a space before non-negative numbers, so callers get text such as " 255".
		Dim lret As Short
		Dim cc As CHOOSECOLOR
		Dim custClr(16) As Integer
		'set the structure size
		cc.lStructSize = Len(cc)

		'Set the owner window
		cc.hWndOwner = FormName.Handle.ToInt32

		cc.flags = 2

		cc.lpCustColors = New String(Chr(0), 16 * 4)

		'Show the 'Select Color'-dialog
		lret = CHOOSECOLOR_Renamed(cc)

		'lret = 0 if the user pressed cancel,
		'Else the rgb-value (Long) is returned
		If lret <> 0 Then gf_ColorCommonDialog = Str(cc.rgbResult)


	End Function

	Public Sub gp_SetSpellCheckDefaults(ByRef pC1Spell As C1Spell)
		pC1Spell.CustomDictFilesCount = 1
		pC1Spell.CustomDictFiles(0) = AppPath & "\CustDict.txt"
		pC1Spell.UnderlineStyle = C1.Win.C1Spell.UnderlineStyleEnum.Colored
		pC1Spell.UnderlineColor = System.Drawing.Color.Blue
		pC1Spell.TypingErrorAction = TypingErrorActionEnum.Never
	End Sub

	Public Sub gp_SetGridlayout(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs, Optional ByVal pAutoFit As Boolean = False)
		' Makes the grid read-only, with whole-row selection and single-column sorting. pAutoFit
		' also sizes the columns to fill the grid.
		With e.Layout.Override
			.AllowDelete = Infragistics.Win.DefaultableBoolean.False
			.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
			.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
			.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
			.HeaderClickAction = HeaderClickAction.SortSingle
			.RowSelectors = Infragistics.Win.DefaultableBoolean.False
		End With
		If pAutoFit Then
			e.Layout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
		End If
	End Sub

End Module
