<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomLabel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents imgListMain As System.Windows.Forms.ImageList
    Friend WithEvents LabelTree As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomLabel))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode1 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode2 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode3 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode4 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode5 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode6 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode7 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode8 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode9 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode10 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode11 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode12 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode13 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override1 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode14 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override2 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode15 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override3 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode16 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override4 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode17 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode18 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode19 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode20 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode21 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode22 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode23 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode24 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode25 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode26 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode27 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode28 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode29 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode30 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode31 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode32 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode33 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode34 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode35 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode36 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode37 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode38 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode39 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode40 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode41 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode42 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode43 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode44 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode45 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode46 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode47 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode48 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode49 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode50 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override5 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode51 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override6 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode52 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override7 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode53 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override8 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode54 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override9 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode55 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override10 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode56 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override11 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode57 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override12 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode58 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override13 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode59 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode60 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode61 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode62 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode63 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode64 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode65 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode66 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode67 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode68 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode69 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode70 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode71 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode72 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode73 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode74 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode75 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode76 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode77 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode78 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode79 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode80 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode81 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode82 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode83 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override14 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode84 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override15 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode85 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override16 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode86 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override17 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode87 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override18 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode88 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode89 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode90 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode91 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode92 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode93 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override19 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode94 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override20 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode95 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override21 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode96 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override22 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode97 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override23 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode98 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override24 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode99 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override25 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode100 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override26 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode101 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode102 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode103 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode104 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode105 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode106 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode107 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode108 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode109 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode110 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode111 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode112 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode113 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode114 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode115 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode116 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode117 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode118 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode119 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode120 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override27 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode121 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override28 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode122 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override29 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode123 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override30 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTreeNode124 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode125 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode126 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode127 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode128 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode129 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode130 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode131 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim UltraTreeNode132 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override31 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("popupCustLabel")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpCustomLabel")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpCustomLabel")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kExpand", "")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReset")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReset")
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kExpand", "")
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panelTop = New System.Windows.Forms.Panel
        Me.cmbDataType = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbMask = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCaption = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.imgListMain = New System.Windows.Forms.ImageList(Me.components)
        Me.LabelTree = New Infragistics.Win.UltraWinTree.UltraTree
        Me.Label3 = New System.Windows.Forms.Label
        Me.toolTipCustomLabels = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbrCustLabel = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.daCustomLabel = New System.Data.OleDb.OleDbDataAdapter
        Me.objDeleteCmd = New System.Data.OleDb.OleDbCommand
        Me.objInsertCmd = New System.Data.OleDb.OleDbCommand
        Me.objSelectCmd = New System.Data.OleDb.OleDbCommand
        Me.objUpdateCmd = New System.Data.OleDb.OleDbCommand
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmCustomLabel_Fill_Panel = New System.Windows.Forms.Panel
        Me.llblHowDoI = New System.Windows.Forms.LinkLabel
        Me._frmCustomLabel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCustomLabel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCustomLabel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCustomLabel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmnuHowDoI = New System.Windows.Forms.ContextMenu
        Me.mnuHowdoI1 = New System.Windows.Forms.MenuItem
        Me.mnuHowdoI2 = New System.Windows.Forms.MenuItem
        Me.panelTop.SuspendLayout()
        CType(Me.LabelTree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbrCustLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmCustomLabel_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelTop
        '
        Me.panelTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTop.Controls.Add(Me.cmbDataType)
        Me.panelTop.Controls.Add(Me.Label4)
        Me.panelTop.Controls.Add(Me.cmbMask)
        Me.panelTop.Controls.Add(Me.Label2)
        Me.panelTop.Controls.Add(Me.txtCaption)
        Me.panelTop.Controls.Add(Me.Label1)
        Me.panelTop.Location = New System.Drawing.Point(1, 296)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.Size = New System.Drawing.Size(368, 89)
        Me.panelTop.TabIndex = 3
        '
        'cmbDataType
        '
        Me.cmbDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataType.Location = New System.Drawing.Point(148, 36)
        Me.cmbDataType.Name = "cmbDataType"
        Me.cmbDataType.Size = New System.Drawing.Size(212, 21)
        Me.cmbDataType.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(81, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 14)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Data Type:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbMask
        '
        Me.cmbMask.Location = New System.Drawing.Point(148, 62)
        Me.cmbMask.Name = "cmbMask"
        Me.cmbMask.Size = New System.Drawing.Size(212, 21)
        Me.cmbMask.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(81, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 18)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Mask: "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCaption
        '
        Me.txtCaption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCaption.Location = New System.Drawing.Point(148, 8)
        Me.txtCaption.MaxLength = 10
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.Size = New System.Drawing.Size(212, 20)
        Me.txtCaption.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(81, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Caption: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'imgListMain
        '
        Me.imgListMain.ImageStream = CType(resources.GetObject("imgListMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListMain.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListMain.Images.SetKeyName(0, "")
        Me.imgListMain.Images.SetKeyName(1, "")
        Me.imgListMain.Images.SetKeyName(2, "")
        Me.imgListMain.Images.SetKeyName(3, "")
        Me.imgListMain.Images.SetKeyName(4, "")
        Me.imgListMain.Images.SetKeyName(5, "")
        Me.imgListMain.Images.SetKeyName(6, "")
        Me.imgListMain.Images.SetKeyName(7, "")
        Me.imgListMain.Images.SetKeyName(8, "")
        Me.imgListMain.Images.SetKeyName(9, "")
        Me.imgListMain.Images.SetKeyName(10, "")
        Me.imgListMain.Images.SetKeyName(11, "")
        Me.imgListMain.Images.SetKeyName(12, "")
        Me.imgListMain.Images.SetKeyName(13, "")
        Me.imgListMain.Images.SetKeyName(14, "")
        Me.imgListMain.Images.SetKeyName(15, "")
        '
        'LabelTree
        '
        Me.LabelTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.BackColor2 = System.Drawing.Color.WhiteSmoke
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.BackwardDiagonal
        Me.LabelTree.Appearance = Appearance1
        Me.LabelTree.HideSelection = False
        Me.LabelTree.ImageList = Me.imgListMain
        Me.LabelTree.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.LabelTree.Location = New System.Drawing.Point(150, 26)
        Me.LabelTree.Name = "LabelTree"
        Me.LabelTree.NodeConnectorColor = System.Drawing.Color.Black
        Me.LabelTree.NodeConnectorStyle = Infragistics.Win.UltraWinTree.NodeConnectorStyle.Solid
        UltraTreeNode1.CheckedState = System.Windows.Forms.CheckState.Checked
        UltraTreeNode1.Key = "kCL"
        UltraTreeNode2.CheckedState = System.Windows.Forms.CheckState.Checked
        UltraTreeNode3.Text = "Caption"
        UltraTreeNode4.Text = "Custom1"
        UltraTreeNode5.Text = "Custom2"
        UltraTreeNode6.Text = "Custom3"
        UltraTreeNode7.Text = "Custom4"
        UltraTreeNode8.Text = "Custom5"
        UltraTreeNode9.Text = "Custom6"
        UltraTreeNode10.Text = "Custom7"
        UltraTreeNode11.Text = "State Label"
        UltraTreeNode12.Text = "Zip Label"
        Appearance2.ForeColor = System.Drawing.Color.Black
        Override1.ExpandedNodeAppearance = Appearance2
        UltraTreeNode13.Override = Override1
        UltraTreeNode13.Text = "Zip"
        Appearance3.ForeColor = System.Drawing.Color.Black
        Override2.ExpandedNodeAppearance = Appearance3
        UltraTreeNode14.Override = Override2
        UltraTreeNode14.Text = "State"
        Appearance4.ForeColor = System.Drawing.Color.Black
        Override3.NodeAppearance = Appearance4
        UltraTreeNode15.Override = Override3
        UltraTreeNode15.Text = "Main Service Tax (MST)"
        UltraTreeNode15.Visible = False
        Appearance5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Override4.NodeAppearance = Appearance5
        UltraTreeNode16.Override = Override4
        UltraTreeNode16.Text = "Main Expense Tax (MET)"
        UltraTreeNode16.Visible = False
        UltraTreeNode17.Text = "Code"
        UltraTreeNode18.Text = "Phase"
        UltraTreeNode19.Text = "Due Date"
        UltraTreeNode2.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode3, UltraTreeNode4, UltraTreeNode5, UltraTreeNode6, UltraTreeNode7, UltraTreeNode8, UltraTreeNode9, UltraTreeNode10, UltraTreeNode11, UltraTreeNode12, UltraTreeNode13, UltraTreeNode14, UltraTreeNode15, UltraTreeNode16, UltraTreeNode17, UltraTreeNode18, UltraTreeNode19})
        UltraTreeNode2.Text = "Project"
        UltraTreeNode21.Text = "Caption"
        UltraTreeNode22.Text = "Custom1"
        UltraTreeNode23.Text = "Custom2"
        UltraTreeNode24.Text = "Custom3"
        UltraTreeNode25.Text = "Custom4"
        UltraTreeNode26.Text = "Custom5"
        UltraTreeNode27.Text = "Deduct1Amt"
        UltraTreeNode28.Text = "Deduct2Amt"
        UltraTreeNode29.Text = "CustomHrs1"
        UltraTreeNode30.Text = "CustomHrs2"
        UltraTreeNode31.Text = "State Label"
        UltraTreeNode32.Text = "Zip Label"
        UltraTreeNode33.Text = "PensionPerc"
        UltraTreeNode34.Text = "SSN"
        UltraTreeNode35.Text = "State"
        UltraTreeNode36.Text = "Phone"
        UltraTreeNode37.Text = "Fax"
        UltraTreeNode38.Text = "Contact Phone"
        UltraTreeNode39.Text = "Zip"
        UltraTreeNode40.Key = "kEmpMobNo"
        UltraTreeNode40.Text = "Mobile"
        UltraTreeNode20.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode21, UltraTreeNode22, UltraTreeNode23, UltraTreeNode24, UltraTreeNode25, UltraTreeNode26, UltraTreeNode27, UltraTreeNode28, UltraTreeNode29, UltraTreeNode30, UltraTreeNode31, UltraTreeNode32, UltraTreeNode33, UltraTreeNode34, UltraTreeNode35, UltraTreeNode36, UltraTreeNode37, UltraTreeNode38, UltraTreeNode39, UltraTreeNode40})
        UltraTreeNode20.Text = "Employee"
        UltraTreeNode42.Text = "Caption"
        UltraTreeNode43.Text = "Custom1"
        UltraTreeNode44.Text = "Custom2"
        UltraTreeNode45.Text = "Custom3"
        UltraTreeNode46.Text = "Custom4"
        UltraTreeNode47.Text = "Custom5"
        UltraTreeNode48.Text = "State Label"
        UltraTreeNode49.Text = "Zip Label"
        Appearance6.ForeColor = System.Drawing.Color.Black
        Override5.ExpandedNodeAppearance = Appearance6
        UltraTreeNode50.Override = Override5
        UltraTreeNode50.Text = "FedID"
        Appearance7.ForeColor = System.Drawing.Color.Black
        Override6.ExpandedNodeAppearance = Appearance7
        UltraTreeNode51.Override = Override6
        UltraTreeNode51.Text = "State"
        Appearance8.ForeColor = System.Drawing.Color.Black
        Override7.ExpandedNodeAppearance = Appearance8
        Appearance9.BackColor = System.Drawing.Color.White
        Appearance9.ForeColor = System.Drawing.Color.Black
        Override7.NodeAppearance = Appearance9
        UltraTreeNode52.Override = Override7
        UltraTreeNode52.Text = "Zip"
        Appearance10.ForeColor = System.Drawing.Color.Black
        Override8.ExpandedNodeAppearance = Appearance10
        Appearance11.ForeColor = System.Drawing.Color.Black
        Override8.NodeAppearance = Appearance11
        UltraTreeNode53.Override = Override8
        UltraTreeNode53.Text = "Phone"
        Appearance12.ForeColor = System.Drawing.Color.Black
        Override9.ExpandedNodeAppearance = Appearance12
        Appearance13.ForeColor = System.Drawing.Color.Black
        Override9.NodeAppearance = Appearance13
        UltraTreeNode54.Override = Override9
        UltraTreeNode54.Text = "Fax"
        Appearance14.ForeColor = System.Drawing.Color.Black
        Override10.NodeAppearance = Appearance14
        UltraTreeNode55.Override = Override10
        UltraTreeNode55.Text = "Main Contact Phone"
        Appearance15.ForeColor = System.Drawing.Color.Black
        Override11.NodeAppearance = Appearance15
        UltraTreeNode56.Override = Override11
        UltraTreeNode56.Text = "Main Contact Fax"
        Appearance16.ForeColor = System.Drawing.Color.Black
        Override12.NodeAppearance = Appearance16
        UltraTreeNode57.Override = Override12
        UltraTreeNode57.Text = "Main Service Tax (MST)"
        UltraTreeNode57.Visible = False
        Appearance17.ForeColor = System.Drawing.Color.Black
        Override13.NodeAppearance = Appearance17
        UltraTreeNode58.Override = Override13
        UltraTreeNode58.Text = "Main Expense Tax (MET)"
        UltraTreeNode58.Visible = False
        UltraTreeNode59.Key = "kCliMobNo"
        UltraTreeNode59.Text = "Mobile"
        UltraTreeNode41.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode42, UltraTreeNode43, UltraTreeNode44, UltraTreeNode45, UltraTreeNode46, UltraTreeNode47, UltraTreeNode48, UltraTreeNode49, UltraTreeNode50, UltraTreeNode51, UltraTreeNode52, UltraTreeNode53, UltraTreeNode54, UltraTreeNode55, UltraTreeNode56, UltraTreeNode57, UltraTreeNode58, UltraTreeNode59})
        UltraTreeNode41.Text = "Client"
        UltraTreeNode61.CheckedState = System.Windows.Forms.CheckState.Checked
        UltraTreeNode61.Text = "Caption"
        UltraTreeNode62.Text = "Flag1"
        UltraTreeNode63.Text = "Flag2"
        UltraTreeNode64.Text = "Flag3"
        UltraTreeNode65.Text = "C-Time"
        UltraTreeNode60.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode61, UltraTreeNode62, UltraTreeNode63, UltraTreeNode64, UltraTreeNode65})
        UltraTreeNode60.Text = "Time Entry"
        UltraTreeNode67.CheckedState = System.Windows.Forms.CheckState.Checked
        UltraTreeNode67.Text = "Caption"
        UltraTreeNode68.Text = "Flag1"
        UltraTreeNode69.Text = "Flag2"
        UltraTreeNode70.Text = "Flag3"
        UltraTreeNode66.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode67, UltraTreeNode68, UltraTreeNode69, UltraTreeNode70})
        UltraTreeNode66.Text = "Expense Log"
        UltraTreeNode72.Text = "Caption"
        UltraTreeNode73.Text = "Custom1"
        UltraTreeNode74.Text = "Custom2"
        UltraTreeNode75.Text = "Custom3"
        UltraTreeNode76.Text = "Custom4"
        UltraTreeNode77.Text = "Custom5"
        UltraTreeNode78.Text = "Numeric1"
        UltraTreeNode79.Text = "Numeric2"
        UltraTreeNode80.Text = "State Label"
        UltraTreeNode81.Text = "Zip Label"
        UltraTreeNode82.Text = "TaxID"
        Appearance18.ForeColor = System.Drawing.Color.Black
        Override14.ExpandedNodeAppearance = Appearance18
        Appearance19.ForeColor = System.Drawing.Color.Black
        Override14.NodeAppearance = Appearance19
        UltraTreeNode83.Override = Override14
        UltraTreeNode83.Text = "State"
        Appearance20.ForeColor = System.Drawing.Color.Black
        Override15.ExpandedNodeAppearance = Appearance20
        Appearance21.ForeColor = System.Drawing.Color.Black
        Override15.NodeAppearance = Appearance21
        UltraTreeNode84.Override = Override15
        UltraTreeNode84.Text = "Phone"
        Appearance22.ForeColor = System.Drawing.Color.Black
        Override16.ExpandedNodeAppearance = Appearance22
        Appearance23.ForeColor = System.Drawing.Color.Black
        Override16.NodeAppearance = Appearance23
        UltraTreeNode85.Override = Override16
        UltraTreeNode85.Text = "Fax"
        Appearance24.ForeColor = System.Drawing.Color.Black
        Override17.ExpandedNodeAppearance = Appearance24
        Appearance25.ForeColor = System.Drawing.Color.Black
        Override17.NodeAppearance = Appearance25
        UltraTreeNode86.Override = Override17
        UltraTreeNode86.Text = "Contact Phone"
        Appearance26.ForeColor = System.Drawing.Color.Black
        Override18.ExpandedNodeAppearance = Appearance26
        Appearance27.ForeColor = System.Drawing.Color.Black
        Override18.NodeAppearance = Appearance27
        UltraTreeNode87.Override = Override18
        UltraTreeNode87.Text = "Zip"
        UltraTreeNode88.Key = "kVenMobile"
        UltraTreeNode88.Text = "Mobile"
        UltraTreeNode71.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode72, UltraTreeNode73, UltraTreeNode74, UltraTreeNode75, UltraTreeNode76, UltraTreeNode77, UltraTreeNode78, UltraTreeNode79, UltraTreeNode80, UltraTreeNode81, UltraTreeNode82, UltraTreeNode83, UltraTreeNode84, UltraTreeNode85, UltraTreeNode86, UltraTreeNode87, UltraTreeNode88})
        UltraTreeNode71.Text = "Vendor"
        UltraTreeNode90.Text = "Caption"
        UltraTreeNode91.Text = "State Label"
        UltraTreeNode92.Text = "Zip Label"
        Appearance28.ForeColor = System.Drawing.Color.Black
        Override19.ExpandedNodeAppearance = Appearance28
        Appearance29.ForeColor = System.Drawing.Color.Black
        Override19.NodeAppearance = Appearance29
        UltraTreeNode93.Override = Override19
        UltraTreeNode93.Text = "State"
        Appearance30.ForeColor = System.Drawing.Color.Black
        Override20.ExpandedNodeAppearance = Appearance30
        Appearance31.ForeColor = System.Drawing.Color.Black
        Override20.NodeAppearance = Appearance31
        UltraTreeNode94.Override = Override20
        UltraTreeNode94.Text = "Work Phone"
        Appearance32.ForeColor = System.Drawing.Color.Black
        Override21.ExpandedNodeAppearance = Appearance32
        Appearance33.ForeColor = System.Drawing.Color.Black
        Override21.NodeAppearance = Appearance33
        UltraTreeNode95.Override = Override21
        UltraTreeNode95.Text = "Work Fax"
        Appearance34.ForeColor = System.Drawing.Color.Black
        Override22.ExpandedNodeAppearance = Appearance34
        Appearance35.ForeColor = System.Drawing.Color.Black
        Override22.NodeAppearance = Appearance35
        UltraTreeNode96.Override = Override22
        UltraTreeNode96.Text = "Home Phone"
        Appearance36.ForeColor = System.Drawing.Color.Black
        Override23.ExpandedNodeAppearance = Appearance36
        Appearance37.ForeColor = System.Drawing.Color.Black
        Override23.NodeAppearance = Appearance37
        UltraTreeNode97.Override = Override23
        UltraTreeNode97.Text = "Home Fax"
        Appearance38.ForeColor = System.Drawing.Color.Black
        Override24.ExpandedNodeAppearance = Appearance38
        Appearance39.ForeColor = System.Drawing.Color.Black
        Override24.NodeAppearance = Appearance39
        UltraTreeNode98.Override = Override24
        UltraTreeNode98.Text = "Zip"
        Appearance40.ForeColor = System.Drawing.SystemColors.ControlText
        Override25.ExpandedNodeAppearance = Appearance40
        Appearance41.ForeColor = System.Drawing.Color.Black
        Appearance41.ForeColorDisabled = System.Drawing.Color.Black
        Override25.NodeAppearance = Appearance41
        UltraTreeNode99.Override = Override25
        UltraTreeNode99.Text = "Mobile"
        Appearance42.ForeColor = System.Drawing.Color.Black
        Override26.ExpandedNodeAppearance = Appearance42
        Appearance43.ForeColor = System.Drawing.Color.Black
        Override26.NodeAppearance = Appearance43
        UltraTreeNode100.Override = Override26
        UltraTreeNode100.Text = "Pager"
        UltraTreeNode89.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode90, UltraTreeNode91, UltraTreeNode92, UltraTreeNode93, UltraTreeNode94, UltraTreeNode95, UltraTreeNode96, UltraTreeNode97, UltraTreeNode98, UltraTreeNode99, UltraTreeNode100})
        UltraTreeNode89.Text = "Client Contact"
        UltraTreeNode102.Text = "Caption"
        UltraTreeNode103.Text = "Tax1"
        UltraTreeNode104.Text = "Tax2"
        UltraTreeNode105.Text = "Tax3"
        UltraTreeNode101.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode102, UltraTreeNode103, UltraTreeNode104, UltraTreeNode105})
        UltraTreeNode101.Text = "Activity Code"
        UltraTreeNode107.Text = "Caption"
        UltraTreeNode108.Text = "Tax1"
        UltraTreeNode109.Text = "Tax2"
        UltraTreeNode110.Text = "Tax3"
        UltraTreeNode106.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode107, UltraTreeNode108, UltraTreeNode109, UltraTreeNode110})
        UltraTreeNode106.Text = "Expense Code"
        UltraTreeNode112.Text = "Caption"
        UltraTreeNode113.Text = "Custom1"
        UltraTreeNode114.Text = "Custom2"
        UltraTreeNode115.Text = "Custom3"
        UltraTreeNode116.Text = "Custom4"
        UltraTreeNode117.Text = "Custom5"
        UltraTreeNode118.Text = "State Label"
        UltraTreeNode119.Text = "Zip Label"
        Appearance44.ForeColor = System.Drawing.Color.Black
        Override27.ExpandedNodeAppearance = Appearance44
        UltraTreeNode120.Override = Override27
        UltraTreeNode120.Text = "Employer ID"
        Appearance45.ForeColor = System.Drawing.Color.Black
        Override28.ExpandedNodeAppearance = Appearance45
        UltraTreeNode121.Override = Override28
        UltraTreeNode121.Text = "Zip"
        Appearance46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Override29.ExpandedNodeAppearance = Appearance46
        Appearance47.ForeColor = System.Drawing.Color.Black
        Override29.NodeAppearance = Appearance47
        UltraTreeNode122.Override = Override29
        UltraTreeNode122.Text = "State"
        Appearance48.ForeColor = System.Drawing.Color.Black
        Override30.ExpandedNodeAppearance = Appearance48
        Appearance49.ForeColor = System.Drawing.Color.Black
        Override30.NodeAppearance = Appearance49
        UltraTreeNode123.Override = Override30
        UltraTreeNode123.Text = "Fax"
        UltraTreeNode124.Text = "Phone"
        UltraTreeNode125.Text = "Main Service Tax (MST)"
        UltraTreeNode126.Text = "Main Expense Tax (MET)"
        UltraTreeNode111.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode112, UltraTreeNode113, UltraTreeNode114, UltraTreeNode115, UltraTreeNode116, UltraTreeNode117, UltraTreeNode118, UltraTreeNode119, UltraTreeNode120, UltraTreeNode121, UltraTreeNode122, UltraTreeNode123, UltraTreeNode124, UltraTreeNode125, UltraTreeNode126})
        UltraTreeNode111.Text = "Company"
        UltraTreeNode128.Text = "Caption"
        UltraTreeNode127.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode128})
        UltraTreeNode127.Text = "Budget"
        UltraTreeNode130.Text = "Caption"
        UltraTreeNode129.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode130})
        UltraTreeNode129.Text = "Estimate"
        UltraTreeNode131.Key = "kPO"
        UltraTreeNode132.Key = "kPOCaption"
        UltraTreeNode132.Text = "Caption"
        UltraTreeNode131.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode132})
        UltraTreeNode131.Text = "Purchase Order"
        UltraTreeNode1.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode2, UltraTreeNode20, UltraTreeNode41, UltraTreeNode60, UltraTreeNode66, UltraTreeNode71, UltraTreeNode89, UltraTreeNode101, UltraTreeNode106, UltraTreeNode111, UltraTreeNode127, UltraTreeNode129, UltraTreeNode131})
        UltraTreeNode1.Text = "Customizable Labels"
        Me.LabelTree.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode1})
        Override31.SelectionType = Infragistics.Win.UltraWinTree.SelectType.Single
        Me.LabelTree.Override = Override31
        Me.LabelTree.Size = New System.Drawing.Size(216, 263)
        Me.LabelTree.TabIndex = 0
        Me.LabelTree.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label3.Location = New System.Drawing.Point(0, -7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 297)
        Me.Label3.TabIndex = 6
        '
        'toolTipCustomLabels
        '
        Me.toolTipCustomLabels.AutoPopDelay = 15000
        Me.toolTipCustomLabels.InitialDelay = 500
        Me.toolTipCustomLabels.ReshowDelay = 100
        '
        'tbrCustLabel
        '
        Me.tbrCustLabel.DesignerFlags = 1
        Me.tbrCustLabel.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1})
        UltraToolbar1.Text = "popupCustLabel"
        UltraToolbar1.Visible = False
        Me.tbrCustLabel.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool2.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[False]
        PopupMenuTool2.SharedProps.Caption = "popUpCustomLabel"
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        Appearance50.Image = CType(resources.GetObject("Appearance50.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance50
        ButtonTool4.SharedProps.Caption = "Sa&ve"
        Appearance51.Image = CType(resources.GetObject("Appearance51.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance51
        ButtonTool5.SharedProps.Caption = "&Print   "
        Appearance52.Image = CType(resources.GetObject("Appearance52.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance52
        ButtonTool6.SharedProps.Caption = "&Reset"
        Me.tbrCustLabel.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, ButtonTool4, ButtonTool5, ButtonTool6})
        '
        'daCustomLabel
        '
        Me.daCustomLabel.DeleteCommand = Me.objDeleteCmd
        Me.daCustomLabel.InsertCommand = Me.objInsertCmd
        Me.daCustomLabel.SelectCommand = Me.objSelectCmd
        Me.daCustomLabel.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "CustomLabel", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("cFieldCaption", "cFieldCaption"), New System.Data.Common.DataColumnMapping("cFieldMask", "cFieldMask"), New System.Data.Common.DataColumnMapping("cFieldName", "cFieldName"), New System.Data.Common.DataColumnMapping("cFieldType", "cFieldType"), New System.Data.Common.DataColumnMapping("cTableName", "cTableName"), New System.Data.Common.DataColumnMapping("CustomLabelID", "CustomLabelID")})})
        Me.daCustomLabel.UpdateCommand = Me.objUpdateCmd
        '
        'objDeleteCmd
        '
        Me.objDeleteCmd.CommandText = resources.GetString("objDeleteCmd.CommandText")
        Me.objDeleteCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_CustomLabelID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomLabelID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldCaption", System.Data.OleDb.OleDbType.VarWChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldCaption", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldCaption1", System.Data.OleDb.OleDbType.VarWChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldCaption", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldMask", System.Data.OleDb.OleDbType.VarWChar, 95, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldMask", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldMask1", System.Data.OleDb.OleDbType.VarWChar, 95, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldMask", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldName", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldName1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldType", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldType", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldType1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldType", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cTableName", System.Data.OleDb.OleDbType.VarWChar, 35, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cTableName", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cTableName1", System.Data.OleDb.OleDbType.VarWChar, 35, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cTableName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'objInsertCmd
        '
        Me.objInsertCmd.CommandText = "INSERT INTO CustomLabel(cFieldCaption, cFieldMask, cFieldName, cFieldType, cTabl" & _
            "eName, CustomLabelID) VALUES (?, ?, ?, ?, ?, ?)"
        Me.objInsertCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("cFieldCaption", System.Data.OleDb.OleDbType.VarWChar, 30, "cFieldCaption"), New System.Data.OleDb.OleDbParameter("cFieldMask", System.Data.OleDb.OleDbType.VarWChar, 95, "cFieldMask"), New System.Data.OleDb.OleDbParameter("cFieldName", System.Data.OleDb.OleDbType.VarWChar, 50, "cFieldName"), New System.Data.OleDb.OleDbParameter("cFieldType", System.Data.OleDb.OleDbType.VarWChar, 50, "cFieldType"), New System.Data.OleDb.OleDbParameter("cTableName", System.Data.OleDb.OleDbType.VarWChar, 35, "cTableName"), New System.Data.OleDb.OleDbParameter("CustomLabelID", System.Data.OleDb.OleDbType.[Guid], 0, "CustomLabelID")})
        '
        'objSelectCmd
        '
        Me.objSelectCmd.CommandText = "SELECT cFieldCaption, cFieldMask, cFieldName, cFieldType, cTableName, CustomLabel" & _
            "ID FROM CustomLabel"
        '
        'objUpdateCmd
        '
        Me.objUpdateCmd.CommandText = resources.GetString("objUpdateCmd.CommandText")
        Me.objUpdateCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("cFieldCaption", System.Data.OleDb.OleDbType.VarWChar, 30, "cFieldCaption"), New System.Data.OleDb.OleDbParameter("cFieldMask", System.Data.OleDb.OleDbType.VarWChar, 95, "cFieldMask"), New System.Data.OleDb.OleDbParameter("cFieldName", System.Data.OleDb.OleDbType.VarWChar, 50, "cFieldName"), New System.Data.OleDb.OleDbParameter("cFieldType", System.Data.OleDb.OleDbType.VarWChar, 50, "cFieldType"), New System.Data.OleDb.OleDbParameter("cTableName", System.Data.OleDb.OleDbType.VarWChar, 35, "cTableName"), New System.Data.OleDb.OleDbParameter("CustomLabelID", System.Data.OleDb.OleDbType.[Guid], 0, "CustomLabelID"), New System.Data.OleDb.OleDbParameter("Original_CustomLabelID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomLabelID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldCaption", System.Data.OleDb.OleDbType.VarWChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldCaption", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldCaption1", System.Data.OleDb.OleDbType.VarWChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldCaption", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldMask", System.Data.OleDb.OleDbType.VarWChar, 95, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldMask", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldMask1", System.Data.OleDb.OleDbType.VarWChar, 95, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldMask", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldName", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldName1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldType", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldType", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cFieldType1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cFieldType", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cTableName", System.Data.OleDb.OleDbType.VarWChar, 35, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cTableName", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_cTableName1", System.Data.OleDb.OleDbType.VarWChar, 35, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "cTableName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, StateButtonTool1, ButtonTool9, ButtonTool10, ButtonTool11})
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        UltraToolbar2.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Appearance53.Image = CType(resources.GetObject("Appearance53.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance53
        ButtonTool12.SharedProps.Caption = "&Help"
        ButtonTool12.SharedProps.Category = "Buttons"
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance54.Image = CType(resources.GetObject("Appearance54.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance54
        ButtonTool13.SharedProps.Caption = "&Print"
        ButtonTool13.SharedProps.Category = "Buttons"
        Appearance55.Image = CType(resources.GetObject("Appearance55.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance55
        ButtonTool14.SharedProps.Caption = "Sa&ve"
        ButtonTool14.SharedProps.Category = "Buttons"
        Appearance56.Image = CType(resources.GetObject("Appearance56.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance56
        ButtonTool15.SharedProps.Caption = "&Close"
        ButtonTool15.SharedProps.Category = "Buttons"
        Appearance57.Image = CType(resources.GetObject("Appearance57.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance57
        ButtonTool16.SharedProps.Caption = "&Reset"
        ButtonTool16.SharedProps.Category = "Buttons"
        Appearance58.Image = CType(resources.GetObject("Appearance58.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance58
        StateButtonTool2.SharedProps.Caption = "E&xpand Tree"
        StateButtonTool2.SharedProps.Category = "Buttons"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, StateButtonTool2})
        '
        'frmCustomLabel_Fill_Panel
        '
        Me.frmCustomLabel_Fill_Panel.Controls.Add(Me.llblHowDoI)
        Me.frmCustomLabel_Fill_Panel.Controls.Add(Me.Label3)
        Me.frmCustomLabel_Fill_Panel.Controls.Add(Me.LabelTree)
        Me.frmCustomLabel_Fill_Panel.Controls.Add(Me.panelTop)
        Me.frmCustomLabel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmCustomLabel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmCustomLabel_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmCustomLabel_Fill_Panel.Name = "frmCustomLabel_Fill_Panel"
        Me.frmCustomLabel_Fill_Panel.Size = New System.Drawing.Size(370, 390)
        Me.frmCustomLabel_Fill_Panel.TabIndex = 0
        '
        'llblHowDoI
        '
        Me.llblHowDoI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llblHowDoI.Image = CType(resources.GetObject("llblHowDoI.Image"), System.Drawing.Image)
        Me.llblHowDoI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.llblHowDoI.Location = New System.Drawing.Point(278, 4)
        Me.llblHowDoI.Name = "llblHowDoI"
        Me.llblHowDoI.Size = New System.Drawing.Size(82, 16)
        Me.llblHowDoI.TabIndex = 7
        Me.llblHowDoI.TabStop = True
        Me.llblHowDoI.Text = "How do I?"
        Me.llblHowDoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_frmCustomLabel_Toolbars_Dock_Area_Left
        '
        Me._frmCustomLabel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCustomLabel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCustomLabel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmCustomLabel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCustomLabel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmCustomLabel_Toolbars_Dock_Area_Left.Name = "_frmCustomLabel_Toolbars_Dock_Area_Left"
        Me._frmCustomLabel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 390)
        Me._frmCustomLabel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmCustomLabel_Toolbars_Dock_Area_Right
        '
        Me._frmCustomLabel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCustomLabel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCustomLabel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmCustomLabel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCustomLabel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(370, 50)
        Me._frmCustomLabel_Toolbars_Dock_Area_Right.Name = "_frmCustomLabel_Toolbars_Dock_Area_Right"
        Me._frmCustomLabel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 390)
        Me._frmCustomLabel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmCustomLabel_Toolbars_Dock_Area_Top
        '
        Me._frmCustomLabel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCustomLabel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCustomLabel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmCustomLabel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCustomLabel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmCustomLabel_Toolbars_Dock_Area_Top.Name = "_frmCustomLabel_Toolbars_Dock_Area_Top"
        Me._frmCustomLabel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(370, 50)
        Me._frmCustomLabel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmCustomLabel_Toolbars_Dock_Area_Bottom
        '
        Me._frmCustomLabel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCustomLabel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCustomLabel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmCustomLabel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCustomLabel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 440)
        Me._frmCustomLabel_Toolbars_Dock_Area_Bottom.Name = "_frmCustomLabel_Toolbars_Dock_Area_Bottom"
        Me._frmCustomLabel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(370, 0)
        Me._frmCustomLabel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmnuHowDoI
        '
        Me.cmnuHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHowdoI1, Me.mnuHowdoI2})
        '
        'mnuHowdoI1
        '
        Me.mnuHowdoI1.Index = 0
        Me.mnuHowdoI1.Text = "Change Field Masks"
        '
        'mnuHowdoI2
        '
        Me.mnuHowdoI2.Index = 1
        Me.mnuHowdoI2.Text = "Change Labels"
        '
        'frmCustomLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(370, 440)
        Me.tbrCustLabel.SetContextMenuUltra(Me, "popUpCustomLabel")
        Me.Controls.Add(Me.frmCustomLabel_Fill_Panel)
        Me.Controls.Add(Me._frmCustomLabel_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmCustomLabel_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmCustomLabel_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmCustomLabel_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(378, 474)
        Me.Name = "frmCustomLabel"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Custom Labels"
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        CType(Me.LabelTree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbrCustLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmCustomLabel_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelTop As System.Windows.Forms.Panel
    Friend WithEvents cmbMask As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents toolTipCustomLabels As System.Windows.Forms.ToolTip
    Friend WithEvents tbrCustLabel As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbDataType As System.Windows.Forms.ComboBox
    Friend WithEvents objSelectCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents objInsertCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents objUpdateCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents objDeleteCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents daCustomLabel As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmCustomLabel_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmCustomLabel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCustomLabel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCustomLabel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCustomLabel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents llblHowDoI As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuHowDoI As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuHowdoI2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowdoI1 As System.Windows.Forms.MenuItem
End Class
