Partial Class frmClient
    Inherits System.Windows.Forms.Form

    Private WithEvents f_TableClient As DataTable
    Friend WithEvents chkTaxExempt As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents MaskEdMobile As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdTransactionHistory As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridClientContact As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ssDateCliSince As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents cmbCliStatus As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCliState As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblShowMemo As System.Windows.Forms.Label
    Friend WithEvents cmdChangeCltID As System.Windows.Forms.Button
    Friend WithEvents _frmClient_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmClient_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmClient_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmClient_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents TBSpell As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtMessageOnInvoice As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents frmClient_Fill_Panel_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents frmClient_Fill_Panel_Fill_Panel_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents C1Spell1 As C1.Win.C1Spell.C1Spell
    Friend WithEvents txtMemoFake As System.Windows.Forms.TextBox
    Public Sub New()

        MyBase.New()

        fs_NewProjInfo = New String(4) {}
        blnTermChanged = False
        dsClient = New DataSet()
        fi_ChkJointInvoice = 0
        fi_ChkEmailInvoice = 0
        fi_ChkTaxExempted = 0
        fbFilterSelInProgress = False
        fbAllowAddNew = True
        fbAllowUpdate = True
        fbAllowDelete = True
        fbAllowGroupRead = True
        fb_AllowSendToQB = True
        fb_RestrictAutoAdd = True
        fb_skipEmployeeControl = True
        blnAllowContacts = True
        blnCurChanged = False
        f_blnRecurssion = False
        f_dsCombos = New DataSet()
        fb_ControlPainted = False
        bMemoChanged = False
        ls_fontName = "Arial"
        li_fontsize = 10
        fntStyle = FontStyle.Regular

        'This call is required by the Windows Form Designer.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        InitializeComponent()
        subInitializeForm()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents mskCliPhone As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutoAdd As System.Windows.Forms.CheckBox
    Friend WithEvents txtProjCode As System.Windows.Forms.TextBox
    Friend WithEvents cmbProj As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtProjPhase As System.Windows.Forms.TextBox
End Class
