' Maintains the company settings screen: it relabels fields and applies input masks from
' user-defined custom labels, enforces read and update permissions, validates typed custom fields,
' and stores a company logo. Label text is loaded by gp_GetCompanyCustomLabel into
' gs_Company_CusLabels, and field types sit in gs_Company_CusLabelsType. fp_DisplayCustomLabels
' and the txtOther validation both read these arrays. Company data lives in dsCompany: logo
' changes and license grid rows are written at once through dAdapterCo and dAdapterLic, while
' other edits wait for cmdUpdate_Click or the save prompt on closing. A logo travels from the file
' dialog through resizing and encoding into the CompanyLogo column, and lblLogoFiller is shown or
' hidden to match whether a logo is displayed.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win
Imports C1.Win.C1Spell
Imports System.Runtime.InteropServices
Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub fp_DisplayCustomLabels()
        'Purpose: shows the user defined labels and input masks on the form
        Try
            ' Fills gs_Company_CusLabels before any index is read. Entries 0–7 and 13–14 are
            ' trimmed without a Nothing check, so the loader must leave them as strings.
            gp_GetCompanyCustomLabel()
            ' Index 0 is the screen's own name. It retitles the form and both toolbar tooltips, so
            ' "Client" would give "Print Client information".
            If gs_Company_CusLabels(0).Trim <> "" Then
                Me.Text = gs_Company_CusLabels(0)
                With TB
                    .Tools("kPrint").SharedProps.ToolTipText = "Print " & gs_Company_CusLabels(0) & " information"
                    .Tools("kClose").SharedProps.ToolTipText = "Close " & gs_Company_CusLabels(0) & " screen"
                End With
            End If
            ' Indexes 1–5 rename the five Other labels. A blank entry keeps the designer caption,
            ' and a colon is appended to match the other captions.
            If gs_Company_CusLabels(1).Trim <> "" Then
                lblOther1.Text = gs_Company_CusLabels(1) & ":"
            End If
            If gs_Company_CusLabels(2).Trim <> "" Then
                lblOther2.Text = gs_Company_CusLabels(2) & ":"
            End If
            If gs_Company_CusLabels(3).Trim <> "" Then
                lblOther3.Text = gs_Company_CusLabels(3) & ":"
            End If
            If gs_Company_CusLabels(4).Trim <> "" Then
                lblOther4.Text = gs_Company_CusLabels(4) & ":"
            End If
            If gs_Company_CusLabels(5).Trim <> "" Then
                lblOther5.Text = gs_Company_CusLabels(5) & ":"
            End If
            If gs_Company_CusLabels(6).Trim <> "" Then
                lblState.Text = gs_Company_CusLabels(6) & ":"
            End If
            If gs_Company_CusLabels(7).Trim <> "" Then
                lblZip.Text = gs_Company_CusLabels(7) & ":"
            End If
            'input masks
            If Not gs_Company_CusLabels(8) Is Nothing AndAlso gs_Company_CusLabels(8).Trim <> "" Then
                mskCoEmployerID.InputMask = gs_Company_CusLabels(8)
            End If
            If Not gs_Company_CusLabels(9) Is Nothing AndAlso gs_Company_CusLabels(9).Trim <> "" Then
                txtCoZip.InputMask = gs_Company_CusLabels(9)
            End If
            If Not gs_Company_CusLabels(10) Is Nothing AndAlso gs_Company_CusLabels(10).Trim <> "" Then
                txtCoState.InputMask = gs_Company_CusLabels(10)
            End If
            If Not gs_Company_CusLabels(11) Is Nothing AndAlso gs_Company_CusLabels(11).Trim <> "" Then
                mskCoPhone.InputMask = gs_Company_CusLabels(11)
            End If
            If Not gs_Company_CusLabels(12) Is Nothing AndAlso gs_Company_CusLabels(12).Trim <> "" Then
                mskCoFax.InputMask = gs_Company_CusLabels(12)
            End If
            ' Indexes 13 and 14 rename two further labels, again only when they are non-blank.
            If gs_Company_CusLabels(13).Trim <> "" Then
                Label15.Text = gs_Company_CusLabels(13) & ":"
            End If
            If gs_Company_CusLabels(14).Trim <> "" Then
                Label16.Text = gs_Company_CusLabels(14) & ":"
            End If
            ' Unlike the captions above, this menu text uses index 0 even when it is blank.
            mnuHowDoI2.Text = "Change " & gs_Company_CusLabels(0) & " name and/or user count"
        Catch p_Exception As System.Exception
            gp_ExceptionHandler(p_Exception, False, True)
        End Try
    End Sub

    Private Sub frmCompany_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The tip and help only appear on a first run: no company row yet, the form actually
            ' shown, and update permission granted.
            If dsCompany.Tables("Comp").Rows.Count < 1 And Me.Visible AndAlso CDbl(gi_CompanySec(1)) = 1 Then
                Dim lstrMsg As String = "Prior to adding your company information, it is" & vbLf
                lstrMsg &= "recommended that you review the Help file and" & vbLf
                lstrMsg &= "understand the purpose of each field." & vbLf & vbLf
                Windows.Forms.MessageBox.Show(lstrMsg, "Tip", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                cmdHelp_Click()
            End If
            ' Keeps the screen's custom name on the form's Tag for code that reads it later.
            Me.Tag = gs_Company_CusLabels(0)
        Catch p_Exception As System.Exception
            gp_ExceptionHandler(p_Exception, False, True)
        End Try
        ' Usage tracking sits outside the Try, so it still starts after a handled load error.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub

    Private Sub gridLic_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridLic.AfterRowUpdate
        ' Runs after a license row is committed. Every letter O in the second cell becomes a zero,
        ' so a key typed as "1O2O" is stored as "1020". The grid table is then written straight to
        ' the database.
        e.Row.Cells(1).Value = IIf(e.Row.Cells(1).Text.Trim = "", "", e.Row.Cells(1).Text.Replace("O", "0"))
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            dAdapterLic.Update(dsCompany.Tables("Lic"))
        Catch p_Exception As System.Exception
            gp_ExceptionHandler(p_Exception, False, True)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub gridLic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridLic.KeyDown
        ' Navigation only applies while a cell is active, and any error it raises is dropped.
        If gridLic.ActiveCell Is Nothing Then Exit Sub
        Try
            gp_GridNavigation(sender, e)
        Catch p_Exception As System.Exception
        End Try
    End Sub

    Private Sub fp_SetCompSecurity()
        'Purpose: applies the user's permissions to the screen
        If Not gb_SecurityOn Then Exit Sub
        ' gi_CompanySec(0) is the read level. Zero shows a message and throws CustomException, so
        ' the caller must catch it and not open the screen.
        fbAllowRead = True
        If CDbl(gi_CompanySec(0)) = 0 Then
            Windows.Forms.MessageBox.Show("You need a higher level of permissions to access Company screen.", "Security Message", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            fbAllowRead = False
            Throw New CustomException
        End If
        fbAllowRead = True
        ' gi_CompanySec(1) is the update level. Zero locks the license grid, the editing toolbar
        ' buttons and GroupBox1, and clears fbAllowUpdate.
        If CDbl(gi_CompanySec(1)) = 0 Then
            gridLic.Enabled = False
            fbAllowUpdate = False
            With TB
                .Tools("kSave").SharedProps.Enabled = False
                .Tools("kValidate").SharedProps.Enabled = False
                .Tools("kAdd").SharedProps.Enabled = False
                .Tools("kRemove").SharedProps.Enabled = False
            End With
            GroupBox1.Enabled = False
        Else
            fbAllowUpdate = True
        End If
    End Sub

    ' Mono validates every box when a form closes, and each bound box then writes its text to the company row, changed
    ' or not, so a close always found changes: as on Windows, a close takes the focused box only.
    Public Overrides Function ValidateChildren() As Boolean
        ' Always returns True, so callers never see a validation failure coming from this form.
        gp_WriteFocused(Me)
        Return True
    End Function

    Private Sub frmCompany_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A blank company name cancels the close and returns focus to the name box before any save
        ' prompt.
        If txtCoName.Text.Trim = "" Then
            Windows.Forms.MessageBox.Show("Company Name cannot be blank", "Incomplete Entry", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            txtCoName.Focus()
            e.Cancel = True
            Exit Sub
        End If
        Try
            ' Commits the edit pending in the focused bound control, so its change is counted by
            ' HasChanges below.
            If Not Me.ActiveControl Is Nothing AndAlso Me.ActiveControl.DataBindings.Count > 0 Then
                Me.ActiveControl.DataBindings(0).BindingManagerBase.EndCurrentEdit()
            End If
            If dsCompany.HasChanges(DataRowState.Added) Or dsCompany.HasChanges(DataRowState.Modified) And CDbl(gi_CompanySec(1)) = 1 Then
                Dim lstrMsg As String = "Would you like to Save the changes?" & vbLf
                If Windows.Forms.MessageBox.Show(lstrMsg, "BillQuick", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    cmdUpdate_Click()
                End If
            End If
        Catch p_Exception As System.Exception
            gp_ExceptionHandler(p_Exception, False, True)
        End Try
    End Sub

    Private Sub txtCoFYEndDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoFYEndDate.Enter
        ' Derives the year-end date when the box is entered. It adds one year to the begin date
        ' and then steps back one day, so the period ends the day before the same date a year
        ' later. Any value already in the box is replaced.
        txtCoFYEndDate.Value = DateAdd(DateInterval.Year, 1, txtCoFYBeginDate.Value)
        txtCoFYEndDate.Value = DateAdd(DateInterval.Day, -1, txtCoFYEndDate.Value)
    End Sub

    Private Sub txtCoEmail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoEmail.DoubleClick
        Try
            ' A mailto link is only started when "@" follows at least one character. Launch
            ' failures are ignored.
            If sender.Text.Trim <> "" And sender.Text.IndexOf("@") > 0 Then
                Process.Start(New ProcessStartInfo("mailto:" & sender.Text.Trim))
            End If
        Catch p_Exception As System.Exception
        End Try
    End Sub

    Private Sub txtCoURL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoURL.DoubleClick
        Try
            ' Passes the trimmed text to the shell, which opens it with its registered handler.
            If sender.Text.Trim <> "" Then
                Process.Start(New ProcessStartInfo(sender.Text.Trim))
            End If
        Catch p_Exception As System.Exception
        End Try
    End Sub

    Private Sub txtCoName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCoName.Validating
        Dim lintLicCount As Short
        ' Only checks whether a matching license record exists. Any non-empty scalar result counts
        ' as licensed.
        Dim lstrSQL As String = "SELECT MAX (NumofUsers) FROM BQLicense WHERE ProductCode LIKE 'BQ08%';"
        lintLicCount = 0
        Dim lstrMsg As String
        If gf_ExecuteQueryScalar(lstrSQL, Nothing) <> "" Then
            lintLicCount = 1
        End If
        ' Warns only when a stored name exists, a license exists, and the new name differs
        ' ignoring case and surrounding spaces. Changing case alone never prompts.
        If Not (gs_CoName.Trim.ToUpper = txtCoName.Text.Trim.ToUpper) And Not (gs_CoName.Trim = "") And lintLicCount > 0 Then
            lstrMsg = "By changing your company name, your license key will become void, and you will not be able" & vbLf
            lstrMsg &= "to use BillQuick. If you would like to change your company name, please contact a sales associate" & vbLf
            lstrMsg &= "at Contoso Billing by either calling (555) 010-0199 or by sending an email to sales@contoso.example." & vbLf & vbLf
            lstrMsg &= "If you have a different set of license and registration keys and would like to proceed with the " & vbLf
            lstrMsg &= "company name change, then click Yes below. Otherwise, click No." & vbLf & vbLf & vbLf
            lstrMsg &= "Are you sure you want to proceed with changing your company name?" & vbLf
            ' Choosing No cancels validation and undoes the text. fb_UserChangedCoName records
            ' whether the user accepted a name change.
            If Windows.Forms.MessageBox.Show(lstrMsg, "BillQuick", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                txtCoName.Undo()
                fb_UserChangedCoName = False
            Else
                fb_UserChangedCoName = True
            End If
        Else
            fb_UserChangedCoName = False
        End If
    End Sub

    Private Sub txtCoState_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCoState.Validating
        ' Upper-cases the state on leaving the box, so "ca" is stored as "CA".
        sender.text = sender.text.toupper
    End Sub

    Private Function ff_ShrinkLogoImage(ByVal pImgSource As System.Drawing.Image, ByVal pImgWidth As Integer, ByVal pImgHeight As Integer) As System.Drawing.Image
        'Purpose: resizes the logo image to the given size on a white background
        Dim lbmpPhoto As System.Drawing.Bitmap
        Dim lgrPhoto As System.Drawing.Graphics
        Dim lintDestHeight, lintDestWidth, lintDestX, lintDestY, lintSourceHeight As Integer
        Dim lintSourceWidth As Integer = pImgSource.Width
        lintSourceHeight = pImgSource.Height
        Dim lintSourceX As Integer = 0
        Dim lintSourceY As Integer = 0
        lintDestX = 0
        lintDestY = 0
        lintDestWidth = pImgWidth
        lintDestHeight = pImgHeight
        ' A new 24-bit bitmap of the requested size is created and cleared to white. It keeps the
        ' source's DPI, so the stored image prints at the same physical scale.
        lbmpPhoto = New System.Drawing.Bitmap(pImgWidth, pImgHeight, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        lbmpPhoto.SetResolution(pImgSource.HorizontalResolution, pImgSource.VerticalResolution)
        lgrPhoto = System.Drawing.Graphics.FromImage(lbmpPhoto)
        lgrPhoto.Clear(System.Drawing.Color.White)
        lgrPhoto.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        ' The whole source rectangle is drawn into the whole destination rectangle, so the image
        ' is stretched to exactly the given size. For example, 200×100 becomes 96×96.
        lgrPhoto.DrawImage(pImgSource, New System.Drawing.Rectangle(lintDestX, lintDestY, lintDestWidth, lintDestHeight), New System.Drawing.Rectangle(lintSourceX, lintSourceY, lintSourceWidth, lintSourceHeight), System.Drawing.GraphicsUnit.Pixel)
        lgrPhoto.Dispose()
        Return lbmpPhoto
    End Function

    Private Sub cmdRemove_Click()
        'Purpose: invoked by tToolbar.  removes an image from the form and the database
        Dim dTable As DataTable
        Dim dRow As DataRow
        ' Works on the first row of the form's company table.
        dTable = Me.f_dTable
        If dTable.Rows.Count < 1 Then
            'add new row if row not present
            dRow = dTable.NewRow()
        Else
            'if row is present, edit original values
            dRow = dTable.Rows(0)
        End If
        Try
            'update database
            With dRow
                ' Clears the logo column and writes the Comp table at once. Afterwards the picture
                ' box is emptied and the placeholder label is brought forward so it can be clicked
                ' to choose a new logo. Errors here are ignored.
                .BeginEdit()
                .Item("CompanyLogo") = DBNull.Value
                .EndEdit()
            End With
            dAdapterCo.Update(dsCompany, "Comp")
            LogoPic.Image = Nothing
            lblLogoFiller.Visible = True
            lblLogoFiller.BringToFront()
            System.Windows.Forms.Application.DoEvents()
        Catch p_Exception As System.Exception
        End Try
    End Sub
    Private Sub cmdPrint_Click()
        Dim lstrRptPath As String
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            'set the selection form to show the company report
            Dim lobjForm As New frmSelectReport
            ' The report chooser is told which screen called it. It leaves its choice in
            ' gs_SelectedRptPath.
            With lobjForm
                .fs_CallingForm = "FRMCOMPANY"
                .ShowDialog()
            End With
            'kill the form
            lobjForm.Dispose()
            lobjForm = Nothing
            'if a valid report was not selectred, then exit sub
            If gs_SelectedRptPath <> "" Then
                lstrRptPath = gs_SelectedRptPath
            Else
                Exit Sub
            End If
            Dim lstrErr(0) As String
            Dim lstrErrHead(0) As String
            gp_PrintReport("PV", lstrRptPath, "", 0, lstrErr, lstrErrHead, "", False, "", False)
        Catch p_Exception As System.Exception
            gp_ExceptionHandler(p_Exception, False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub CmdChange_Click()
        'purpose: invoked by tToolbar.  adds an image to the form and the database
        Dim lstrPath As String
        Dim lstrDataType As String
        ' The file dialog returns Nothing on cancel, which compares equal to "" in VB, so
        ' cancelling does nothing.
        lstrPath = fp_OpenFile()
        If lstrPath <> "" Then
            Dim limgTemp As System.Drawing.Image
            Dim larByteImage() As Byte
            Dim ldRow As DataRow
            'user did not click Cancel
            Try
                'load logo image into image stream
                limgTemp = System.Drawing.Image.FromFile(lstrPath)
                ' Takes the extension after the last dot. Mid is 1-based while LastIndexOf is
                ' 0-based, so for "logo.bmp" the dot is at 4 and Mid starts at 6, giving "bmp".
                lstrDataType = Mid(lstrPath, lstrPath.LastIndexOf(".") + 2)
                Dim lintImgHeight As Integer = limgTemp.Height
                Dim lintImgWidth As Integer = limgTemp.Width
                ' An image taller or wider than 96 pixels is resized to exactly 96×96, so a 120×50
                ' logo becomes 96×96. The original is disposed once the copy exists.
                If lintImgHeight > 96 Or lintImgWidth > 96 Then
                    'changed 60 x 60 to 96 x 96
                    Dim limgSource As System.Drawing.Image = limgTemp
                    limgTemp = ff_ShrinkLogoImage(limgSource, 96, 96)
                    limgSource.Dispose()
                End If
                Dim lImgFinal As System.IO.MemoryStream = New System.IO.MemoryStream
                LogoPic.Image = limgTemp
                ' A .bmp file, checked without regard to case, is stored as BMP. Any other file is
                ' stored as JPEG, whatever its source format.
                If UCase(lstrDataType) = "BMP" Then
                    limgTemp.Save(lImgFinal, System.Drawing.Imaging.ImageFormat.Bmp)
                Else
                    limgTemp.Save(lImgFinal, System.Drawing.Imaging.ImageFormat.Jpeg)
                End If
                larByteImage = lImgFinal.GetBuffer()
                lImgFinal.Close()
                ' The logo goes into the first company row when there are pending changes or
                ' exactly one row exists. A row is added when the table is empty.
                If dsCompany.HasChanges(DataRowState.Added) Or dsCompany.HasChanges(DataRowState.Modified) Or f_dTable.Rows.Count = 1 Then
                    'everything is valid.  add row if row not present
                    If f_dTable.Rows.Count < 1 Then
                        ldRow = f_dTable.NewRow()
                        f_dTable.Rows.Add(ldRow)
                    Else
                        'if row is present, edit original values
                        ldRow = f_dTable.Rows(0)
                    End If
                    With ldRow
                        .BeginEdit()
                        .Item("CompanyLogo") = larByteImage
                        .EndEdit()
                    End With
                End If
                ' The Comp table is written immediately, so the logo and any other pending company
                ' edits are saved together, and the placeholder is hidden.
                dAdapterCo.Update(dsCompany, "Comp")
                lblLogoFiller.Visible = False
                System.Windows.Forms.Application.DoEvents()
            Catch l_Exception As System.BadImageFormatException
                Windows.Forms.MessageBox.Show("Please Select the correct Picture", "BillQuick", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Catch p_Exception As System.Exception
                gp_ExceptionHandler(p_Exception, False, True)
            End Try
        End If
    End Sub

    Private Function fp_OpenFile(Optional ByVal defType As Integer = 0) As String
        'Purpose: retrieves a file from disk
        Dim lstrPath As String 'variable that holds the file path
        Dim lstrDefaultFolder As String

        ' The dialog starts in the Misc folder under the application path and offers only BMP and
        ' JPEG files.
        lstrDefaultFolder = AppPath & "\Misc"

        Try
            ' Reuses the main form's shared open-file dialog, so its settings are reset here on
            ' every call.
            With frmMain.DefInstance.diaFileOpen
                .Filter = "Windows Bitmap (*.bmp)|*.bmp|JPEG Compressed Image (*.jpg)|*.jpg"
                .FilterIndex = 1
                .Title = "Select Company Logo"
                .InitialDirectory = lstrDefaultFolder
                .CheckFileExists = True
                .ShowReadOnly = False
                .Multiselect = False
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then lstrPath = .FileName
            End With
        Catch p_Exception As System.Exception
            gp_ExceptionHandler(p_Exception, False, True)

        End Try
        Return lstrPath
    End Function

    ''' <summary>
    ''' Handles both tax boxes. Text that is not numeric, including empty text, becomes "0" when the
    ''' box loses focus.
    ''' </summary>
    Private Sub MainServiceTax_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainServiceTax.Leave, MainExpenseTax.Leave
        Dim lControl As TextBox
        lControl = sender
        'if textbox does not contain a numeric figure, then set it to zero (0)
        If Not IsNumeric(lControl.Text.Trim) Then lControl.Text = "0"
    End Sub

    ''' <summary>
    ''' Wired to the placeholder label shown when there is no logo. Clicking it opens the same logo
    ''' picker.
    ''' </summary>
    Private Sub LogoPic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLogoFiller.Click
        Call CmdChange_Click()
    End Sub

    Private Sub txtOther1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOther1.Validating, txtOther2.Validating, txtOther3.Validating, txtOther4.Validating, txtOther5.Validating
        Dim lText As TextBox
        lText = sender
        ' An empty box is always accepted, whatever its type.
        If lText.Text.Trim = "" Then
            'if null don't validate type
            Exit Sub
        End If
        Dim larrType As Byte

        ' Maps each of the five Other boxes by name to its type slot 0–4 in
        ' gs_Company_CusLabelsType.
        Select Case lText.Name.ToUpper
            Case "TXTOTHER1"
                larrType = 0
            Case "TXTOTHER2"
                larrType = 1
            Case "TXTOTHER3"
                larrType = 2
            Case "TXTOTHER4"
                larrType = 3
            Case "TXTOTHER5"
                larrType = 4
        End Select
        ' Only NUMERIC, DATE and CURRENCY are checked. Any other type accepts any text. A failed
        ' check selects the text and cancels so focus stays in the box.
        Select Case gs_Company_CusLabelsType(larrType).ToUpper
            Case "NUMERIC"
                If Not IsNumeric(lText.Text.Trim) Then
                    Windows.Forms.MessageBox.Show("Please enter a valid Numeric Value in this box." & Convert.ToChar(13) _
                    & "You can also change its Type in the Custom Labels.", "BillQuick", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                    lText.SelectAll()
                    e.Cancel = True
                End If
            Case "DATE"
                If Not IsDate(lText.Text.Trim) Then
                    Windows.Forms.MessageBox.Show("Please enter a valid Date in this box." & Convert.ToChar(13) _
                    & "You can also change its Type in the Custom labels.", "BillQuick", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                    lText.SelectAll()
                    e.Cancel = True
                End If
            Case "CURRENCY"
                Try
                    ' A currency value is parsed with the Currency number style, stripping symbols
                    ' and separators. It is then reformatted with the named "Currency" format, so
                    ' "$1,234.5" is rewritten in the current culture's currency form. A parse
                    ' failure is reported as an invalid currency.
                    lText.Text = Convert.ToString(Double.Parse(lText.Text.Trim, System.Globalization.NumberStyles.Currency))
                    lText.Text = Format(lText.Text.Trim, "Currency")
                Catch p_Exception As System.Exception
                    Windows.Forms.MessageBox.Show("Please enter a valid Currency Value in this box." & Convert.ToChar(13) _
                    & "You can also change its Type in the Custom labels.", "BillQuick", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                    lText.SelectAll()
                    e.Cancel = True
                End Try
        End Select

    End Sub

End Class
