Partial Public Class frmSecurity
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSecurity))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTreeNode1 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode2 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode3 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode4 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode5 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode6 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode7 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode8 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode9 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode10 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode11 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode12 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode13 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode14 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode15 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode16 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode17 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode18 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode19 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode20 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode21 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode22 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode23 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode24 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode25 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode26 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode27 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode28 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode29 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode30 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode31 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode32 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode33 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode34 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode35 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode36 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode37 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode38 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode39 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode40 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode41 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode42 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode43 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode44 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode45 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode46 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode47 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode48 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode49 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode50 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode51 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode52 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode53 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode54 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode55 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode56 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode57 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode58 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode59 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode60 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode61 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode62 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode63 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode64 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode65 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode66 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode67 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode68 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode69 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode70 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode71 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode72 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode73 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode74 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode75 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode76 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode77 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode78 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode79 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode80 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode81 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode82 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode83 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode84 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode85 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode86 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode87 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode88 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode89 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode90 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode91 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode92 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode93 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode94 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode95 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode96 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode97 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode98 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode99 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode100 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode101 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode102 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode103 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode104 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode105 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode106 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode107 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode108 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode109 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode110 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode111 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode112 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode113 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode114 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode115 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode116 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode117 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode118 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode119 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode120 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode121 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode122 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode123 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode124 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode125 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode126 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode127 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode128 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode129 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode130 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode131 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode132 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode133 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode134 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode135 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode136 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode137 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode138 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode139 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode140 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode141 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode142 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode143 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode144 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode145 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode146 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode147 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode148 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode149 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode150 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode151 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode152 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode153 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode154 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode155 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode156 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode157 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode158 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode159 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode160 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode161 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode162 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode163 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode164 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode165 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode166 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode167 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode168 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode169 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode170 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode171 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode172 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode173 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode174 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode175 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode176 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode177 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode178 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode179 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode180 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode181 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode182 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode183 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode184 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode185 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode186 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode187 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode188 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode189 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode190 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode191 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode192 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode193 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode194 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode195 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode196 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode197 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode198 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode199 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode200 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode201 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode202 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode203 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode204 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode205 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode206 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode207 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode208 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode209 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode210 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode211 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode212 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode213 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode214 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode215 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode216 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode217 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode218 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode219 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode220 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode221 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode222 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode223 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode224 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode225 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode226 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode227 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode228 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode229 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode230 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode231 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode232 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode233 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode234 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode235 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode236 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode237 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode238 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode239 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode240 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode241 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode242 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode243 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode244 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode245 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode246 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode247 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode248 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode249 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode250 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode251 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode252 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode253 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode254 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode255 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode256 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode257 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode258 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode259 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode260 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode261 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode262 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode263 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode264 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode265 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode266 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode267 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode268 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode269 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode270 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode271 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode272 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode273 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode274 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode275 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode276 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode277 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode278 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode279 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode280 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode281 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode282 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode283 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode284 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode285 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode286 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode287 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode288 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode289 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode290 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode291 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode292 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode293 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode294 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode295 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode296 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode297 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode298 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode299 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode300 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode301 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode302 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode303 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode304 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode305 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode306 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode307 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode308 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode309 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode310 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode311 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode312 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode313 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode314 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode315 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode316 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode317 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode318 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode319 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode320 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode321 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode322 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode323 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode324 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode325 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode326 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode327 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode328 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode329 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode330 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode331 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode332 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode333 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode334 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode335 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode336 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode337 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode338 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode339 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode340 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode341 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode342 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode343 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode344 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode345 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode346 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode347 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode348 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode349 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode350 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode351 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode352 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode353 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode354 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode355 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode356 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode357 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode358 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode359 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode360 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode361 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode362 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode363 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode364 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode365 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode366 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode367 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode368 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode369 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode370 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode371 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode372 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode373 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode374 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode375 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode376 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode377 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode378 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode379 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode380 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode381 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode382 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode383 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode384 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode385 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode386 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode387 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode388 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode389 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode390 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode391 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode392 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode393 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode394 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode395 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode396 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode397 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode398 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode399 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode400 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode401 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode402 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode403 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode404 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode405 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode406 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode407 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode408 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode409 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode410 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode411 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode412 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode413 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode414 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode415 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode416 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode417 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode418 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode419 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode420 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode421 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode422 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode423 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode424 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode425 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode426 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode427 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode428 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode429 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode430 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode431 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode432 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode433 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim UltraTreeNode434 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode()
        Dim Override1 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNSS")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kCopyTo", "")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnSelect")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReset")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReset")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNSS")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnSelect")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kCopyTo", "")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("kHowDoI")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReportSecurity")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("TBPopUP")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNSS")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kCopyTo", "")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReportSecurity")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnSelect")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReset")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lnkEmployeeControl = New System.Windows.Forms.LinkLabel()
        Me.cmHowDoI = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.lnkReportSecurity = New System.Windows.Forms.LinkLabel()
        Me.gridDescription = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Label5 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.gridMod = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbView = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbEmpId = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.chkSecurityOn = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdPwd = New System.Windows.Forms.Button()
        Me.txtPwd2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lnkHelpHowDoI = New System.Windows.Forms.LinkLabel()
        Me.lnkEmpControlOn = New System.Windows.Forms.LinkLabel()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.trvSecurity = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.f_daSecurity = New System.Data.OleDb.OleDbDataAdapter()
        Me.f_cmdSecurityDel = New System.Data.OleDb.OleDbCommand()
        Me.f_cmdSecurityIns = New System.Data.OleDb.OleDbCommand()
        Me.f_cmdSecuritySel = New System.Data.OleDb.OleDbCommand()
        Me.f_cmdSecurityUpd = New System.Data.OleDb.OleDbCommand()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCopyToDesc = New System.Windows.Forms.Label()
        Me.cmbApplyEmp = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbApplyTitle = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbApplyEmpGrp = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.optApplyToEmp = New System.Windows.Forms.RadioButton()
        Me.optApplyToGrp = New System.Windows.Forms.RadioButton()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.CmbApplyDept = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.optApplyToTitle = New System.Windows.Forms.RadioButton()
        Me.optApplyToDept = New System.Windows.Forms.RadioButton()
        Me.toolTipSecurity = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmSecurity_Fill_Panel = New System.Windows.Forms.Panel()
        Me.TabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me._frmSecurity_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmSecurity_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmSecurity_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmSecurity_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.gridDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridMod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.cmbView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmpId, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.trvSecurity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbApplyEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbApplyTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbApplyEmpGrp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbApplyDept, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmSecurity_Fill_Panel.SuspendLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.Label7)
        Me.UltraTabPageControl1.Controls.Add(Me.lnkEmployeeControl)
        Me.UltraTabPageControl1.Controls.Add(Me.lnkReportSecurity)
        Me.UltraTabPageControl1.Controls.Add(Me.gridDescription)
        Me.UltraTabPageControl1.Controls.Add(Me.Label5)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel1)
        Me.UltraTabPageControl1.Controls.Add(Me.gridMod)
        Me.UltraTabPageControl1.Controls.Add(Me.Panel2)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(647, 364)
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(2, 323)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(644, 2)
        Me.Label7.TabIndex = 18
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkEmployeeControl
        '
        Me.lnkEmployeeControl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkEmployeeControl.BackColor = System.Drawing.Color.Transparent
        Me.lnkEmployeeControl.ContextMenu = Me.cmHowDoI
        Me.lnkEmployeeControl.Image = CType(resources.GetObject("lnkEmployeeControl.Image"), System.Drawing.Image)
        Me.lnkEmployeeControl.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkEmployeeControl.Location = New System.Drawing.Point(240, 335)
        Me.lnkEmployeeControl.Name = "lnkEmployeeControl"
        Me.lnkEmployeeControl.Size = New System.Drawing.Size(151, 24)
        Me.lnkEmployeeControl.TabIndex = 17
        Me.lnkEmployeeControl.TabStop = True
        Me.lnkEmployeeControl.Text = "Employee Control"
        Me.lnkEmployeeControl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmHowDoI
        '
        Me.cmHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Get Started in BillQuick"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "Use Grids"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "Setup BillQuick Users"
        '
        'lnkReportSecurity
        '
        Me.lnkReportSecurity.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkReportSecurity.BackColor = System.Drawing.Color.Transparent
        Me.lnkReportSecurity.ContextMenu = Me.cmHowDoI
        Me.lnkReportSecurity.Image = CType(resources.GetObject("lnkReportSecurity.Image"), System.Drawing.Image)
        Me.lnkReportSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkReportSecurity.Location = New System.Drawing.Point(7, 335)
        Me.lnkReportSecurity.Name = "lnkReportSecurity"
        Me.lnkReportSecurity.Size = New System.Drawing.Size(219, 24)
        Me.lnkReportSecurity.TabIndex = 16
        Me.lnkReportSecurity.TabStop = True
        Me.lnkReportSecurity.Text = "Assign Report Level Security"
        Me.lnkReportSecurity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gridDescription
        '
        Me.gridDescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridDescription.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.gridDescription.Location = New System.Drawing.Point(247, 98)
        Me.gridDescription.Name = "gridDescription"
        Me.gridDescription.Size = New System.Drawing.Size(395, 217)
        Me.gridDescription.TabIndex = 5
        Me.gridDescription.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        Me.gridDescription.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.BackColor2 = System.Drawing.SystemColors.ControlLightLight
        Appearance1.BackHatchStyle = Infragistics.Win.BackHatchStyle.NarrowHorizontal
        Appearance1.FontData.BoldAsString = "False"
        Appearance1.ForeColor = System.Drawing.Color.Blue
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.Label5.Appearance = Appearance1
        Me.Label5.Location = New System.Drawing.Point(248, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(393, 22)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Security Module"
        '
        'UltraLabel1
        '
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlLightLight
        Appearance2.BackHatchStyle = Infragistics.Win.BackHatchStyle.NarrowHorizontal
        Appearance2.FontData.BoldAsString = "False"
        Appearance2.ForeColor = System.Drawing.Color.Blue
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance2
        Me.UltraLabel1.Location = New System.Drawing.Point(4, 73)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(228, 22)
        Me.UltraLabel1.TabIndex = 6
        Me.UltraLabel1.Text = "Security Module"
        '
        'gridMod
        '
        Me.gridMod.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gridMod.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.gridMod.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.gridMod.Location = New System.Drawing.Point(4, 98)
        Me.gridMod.Name = "gridMod"
        Me.gridMod.Size = New System.Drawing.Size(228, 217)
        Me.gridMod.TabIndex = 4
        Me.gridMod.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        Me.gridMod.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.cmbView)
        Me.Panel2.Controls.Add(Me.cmbEmpId)
        Me.Panel2.Controls.Add(Me.chkSecurityOn)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.cmdPwd)
        Me.Panel2.Controls.Add(Me.txtPwd2)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtPwd)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.lnkHelpHowDoI)
        Me.Panel2.Controls.Add(Me.lnkEmpControlOn)
        Me.Panel2.Location = New System.Drawing.Point(0, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(648, 68)
        Me.Panel2.TabIndex = 11
        Me.Panel2.Tag = "1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(255, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 14)
        Me.Label3.TabIndex = 525
        Me.Label3.Text = "Show:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbView
        '
        Me.cmbView.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbView.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Appearance3.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.cmbView.DisplayLayout.Override.RowAlternateAppearance = Appearance3
        Me.cmbView.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbView.Location = New System.Drawing.Point(255, 27)
        Me.cmbView.Name = "cmbView"
        Me.cmbView.Size = New System.Drawing.Size(127, 20)
        Me.cmbView.TabIndex = 524
        Me.cmbView.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbEmpId
        '
        Me.cmbEmpId.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbEmpId.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEmpId.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbEmpId.Location = New System.Drawing.Point(10, 27)
        Me.cmbEmpId.Name = "cmbEmpId"
        Me.cmbEmpId.Size = New System.Drawing.Size(228, 20)
        Me.cmbEmpId.TabIndex = 1
        Me.cmbEmpId.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkSecurityOn
        '
        Me.chkSecurityOn.Location = New System.Drawing.Point(146, 7)
        Me.chkSecurityOn.Name = "chkSecurityOn"
        Me.chkSecurityOn.Size = New System.Drawing.Size(92, 20)
        Me.chkSecurityOn.TabIndex = 10
        Me.chkSecurityOn.Text = "Security On"
        Me.chkSecurityOn.Visible = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 14)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Employee ID:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPwd
        '
        Me.cmdPwd.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdPwd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPwd.Image = CType(resources.GetObject("cmdPwd.Image"), System.Drawing.Image)
        Me.cmdPwd.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPwd.Location = New System.Drawing.Point(587, 21)
        Me.cmdPwd.Name = "cmdPwd"
        Me.cmdPwd.Size = New System.Drawing.Size(52, 44)
        Me.cmdPwd.TabIndex = 21
        Me.cmdPwd.Text = "Chan&ge"
        Me.cmdPwd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPwd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.toolTipSecurity.SetToolTip(Me.cmdPwd, "Save Password")
        '
        'txtPwd2
        '
        Me.txtPwd2.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.txtPwd2.Location = New System.Drawing.Point(489, 27)
        Me.txtPwd2.Name = "txtPwd2"
        Me.txtPwd2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd2.Size = New System.Drawing.Size(94, 20)
        Me.txtPwd2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.Label2.Location = New System.Drawing.Point(489, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 12)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "ReType:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPwd
        '
        Me.txtPwd.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.txtPwd.Location = New System.Drawing.Point(388, 27)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(94, 20)
        Me.txtPwd.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.Label4.Location = New System.Drawing.Point(388, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Password:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkHelpHowDoI
        '
        Me.lnkHelpHowDoI.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.lnkHelpHowDoI.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelpHowDoI.ContextMenu = Me.cmHowDoI
        Me.lnkHelpHowDoI.Image = CType(resources.GetObject("lnkHelpHowDoI.Image"), System.Drawing.Image)
        Me.lnkHelpHowDoI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelpHowDoI.Location = New System.Drawing.Point(564, 2)
        Me.lnkHelpHowDoI.Name = "lnkHelpHowDoI"
        Me.lnkHelpHowDoI.Size = New System.Drawing.Size(78, 18)
        Me.lnkHelpHowDoI.TabIndex = 15
        Me.lnkHelpHowDoI.TabStop = True
        Me.lnkHelpHowDoI.Text = "How Do I"
        Me.lnkHelpHowDoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkEmpControlOn
        '
        Me.lnkEmpControlOn.ActiveLinkColor = System.Drawing.Color.RoyalBlue
        Me.lnkEmpControlOn.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.lnkEmpControlOn.BackColor = System.Drawing.Color.Transparent
        Me.lnkEmpControlOn.ContextMenu = Me.cmHowDoI
        Me.lnkEmpControlOn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkEmpControlOn.LinkColor = System.Drawing.Color.RoyalBlue
        Me.lnkEmpControlOn.Location = New System.Drawing.Point(8, 47)
        Me.lnkEmpControlOn.Name = "lnkEmpControlOn"
        Me.lnkEmpControlOn.Size = New System.Drawing.Size(249, 19)
        Me.lnkEmpControlOn.TabIndex = 526
        Me.lnkEmpControlOn.TabStop = True
        Me.lnkEmpControlOn.Tag = "0"
        Me.lnkEmpControlOn.Text = "Turn On Employee Control (One Click)"
        Me.lnkEmpControlOn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkEmpControlOn.VisitedLinkColor = System.Drawing.Color.RoyalBlue
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox3)
        Me.UltraTabPageControl2.Controls.Add(Me.trvSecurity)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(647, 364)
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(320, 367)
        Me.GroupBox3.TabIndex = 21
        Me.GroupBox3.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(302, 216)
        Me.Label6.TabIndex = 81
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'trvSecurity
        '
        Me.trvSecurity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance4.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance4.BackColor2 = System.Drawing.Color.White
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.trvSecurity.Appearance = Appearance4
        Me.trvSecurity.HideSelection = False
        Me.trvSecurity.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.trvSecurity.Location = New System.Drawing.Point(332, 0)
        Me.trvSecurity.Name = "trvSecurity"
        Me.trvSecurity.NodeConnectorColor = System.Drawing.SystemColors.ControlDark
        UltraTreeNode3.Key = "Activity Screen"
        UltraTreeNode3.Text = "Activity Screen"
        UltraTreeNode4.Key = "Billing Schedule"
        UltraTreeNode4.Text = "Billing Schedule"
        UltraTreeNode5.Key = "Archive Restore"
        UltraTreeNode5.Text = "Archive Restore"
        UltraTreeNode6.Key = "Billing Function"
        UltraTreeNode6.Text = "Billing Function"
        UltraTreeNode7.Key = "Budget Screen"
        UltraTreeNode7.Text = "Budget Screen"
        UltraTreeNode8.Key = "Client Screen"
        UltraTreeNode8.Text = "Client Screen"
        UltraTreeNode9.Key = "Company Information"
        UltraTreeNode9.Text = "Company Information"
        UltraTreeNode10.Key = "Time Entry"
        UltraTreeNode10.Text = "Time Entry"
        UltraTreeNode11.Key = "Employee Screen"
        UltraTreeNode11.Text = "Employee Screen"
        UltraTreeNode12.Key = "Expense Log"
        UltraTreeNode12.Text = "Expense Log"
        UltraTreeNode13.Key = "Service Fee Schedule"
        UltraTreeNode13.Text = "Service Fee Schedule"
        UltraTreeNode14.Key = "Expense Fee Schedule"
        UltraTreeNode14.Text = "Expense Fee Schedule"
        UltraTreeNode15.Key = "Invoice Review"
        UltraTreeNode15.Text = "Invoice Review"
        UltraTreeNode16.Key = "Payment Screen"
        UltraTreeNode16.Text = "Payment Screen"
        UltraTreeNode17.Key = "User Preferences"
        UltraTreeNode17.Text = "User Preferences"
        UltraTreeNode18.Key = "Project Screen"
        UltraTreeNode18.Text = "Project Screen"
        UltraTreeNode19.Key = "Standard Reports"
        UltraTreeNode19.Text = "Standard Reports"
        UltraTreeNode20.Key = "Custom Reports"
        UltraTreeNode20.Text = "Custom Reports"
        UltraTreeNode21.Key = "More Reports"
        UltraTreeNode21.Text = "More Reports"
        UltraTreeNode22.Key = "Global Settings"
        UltraTreeNode22.Text = "Global Settings"
        UltraTreeNode23.Key = "Expense Code Screen"
        UltraTreeNode23.Text = "Expense Code Screen"
        UltraTreeNode24.Key = "Utilities Menu"
        UltraTreeNode24.Text = "Utilities Menu"
        UltraTreeNode25.Key = "Timer"
        UltraTreeNode25.Text = "Timer"
        UltraTreeNode26.Key = "Import"
        UltraTreeNode26.Text = "Import"
        UltraTreeNode27.Key = "Export"
        UltraTreeNode27.Text = "Export"
        UltraTreeNode28.Key = "Reminder Screen"
        UltraTreeNode28.Text = "Reminder Screen"
        UltraTreeNode29.Key = "Search Screen"
        UltraTreeNode29.Text = "Search Screen"
        UltraTreeNode30.Key = "Security"
        UltraTreeNode30.Text = "Security"
        UltraTreeNode31.Key = "Vendor Screen"
        UltraTreeNode31.Text = "Vendor Screen"
        UltraTreeNode32.Key = "Custom Labels"
        UltraTreeNode32.Text = "Custom Labels"
        UltraTreeNode33.Key = "Project Control"
        UltraTreeNode33.Text = "Project Control"
        UltraTreeNode34.Key = "Integration"
        UltraTreeNode34.Text = "Integration"
        UltraTreeNode35.Key = "Estimates"
        UltraTreeNode35.Text = "Estimates"
        UltraTreeNode36.Key = "Document Management"
        UltraTreeNode36.Text = "Document Management"
        UltraTreeNode37.Key = "Log Viewer"
        UltraTreeNode37.Text = "Log Viewer"
        UltraTreeNode38.Key = "Currency Multiplier"
        UltraTreeNode38.Text = "Currency Multiplier"
        UltraTreeNode39.Key = "Message"
        UltraTreeNode39.Text = "Message"
        UltraTreeNode40.Key = "Terms"
        UltraTreeNode40.Text = "Terms"
        UltraTreeNode41.Key = "Retainer History"
        UltraTreeNode41.Text = "Retainer History"
        UltraTreeNode42.Key = "Auto Complete"
        UltraTreeNode42.Text = "Auto Complete"
        UltraTreeNode43.Key = "Credit Memo"
        UltraTreeNode43.Text = "Credit Memo"
        UltraTreeNode44.Key = "Project Journal"
        UltraTreeNode44.Text = "Project Journal"
        UltraTreeNode45.Key = "Navigator"
        UltraTreeNode45.Text = "Navigator"
        UltraTreeNode46.Key = "PurchaseOrder"
        UltraTreeNode46.Text = "Purchase Order"
        UltraTreeNode47.Key = "ChartofAccounts"
        UltraTreeNode47.Text = "Chart of Accounts"
        UltraTreeNode48.Key = "VendorBill"
        UltraTreeNode48.Text = "Vendor Bill"
        UltraTreeNode2.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode3, UltraTreeNode4, UltraTreeNode5, UltraTreeNode6, UltraTreeNode7, UltraTreeNode8, UltraTreeNode9, UltraTreeNode10, UltraTreeNode11, UltraTreeNode12, UltraTreeNode13, UltraTreeNode14, UltraTreeNode15, UltraTreeNode16, UltraTreeNode17, UltraTreeNode18, UltraTreeNode19, UltraTreeNode20, UltraTreeNode21, UltraTreeNode22, UltraTreeNode23, UltraTreeNode24, UltraTreeNode25, UltraTreeNode26, UltraTreeNode27, UltraTreeNode28, UltraTreeNode29, UltraTreeNode30, UltraTreeNode31, UltraTreeNode32, UltraTreeNode33, UltraTreeNode34, UltraTreeNode35, UltraTreeNode36, UltraTreeNode37, UltraTreeNode38, UltraTreeNode39, UltraTreeNode40, UltraTreeNode41, UltraTreeNode42, UltraTreeNode43, UltraTreeNode44, UltraTreeNode45, UltraTreeNode46, UltraTreeNode47, UltraTreeNode48})
        UltraTreeNode2.Text = "Main"
        UltraTreeNode2.Visible = True
        UltraTreeNode49.Key = "kActivityNode"
        UltraTreeNode50.Text = "Allow Read"
        UltraTreeNode51.Text = "Allow Update"
        UltraTreeNode52.Text = "Allow Delete"
        UltraTreeNode53.Text = "Allow Add New"
        UltraTreeNode54.Text = "Allow Print"
        UltraTreeNode55.Key = "Activity Group Read"
        UltraTreeNode55.Text = "Activity Group Read"
        UltraTreeNode56.Key = "Activity Group Update"
        UltraTreeNode56.Text = "Activity Group Update"
        UltraTreeNode57.Text = "Allow Group Delete"
        UltraTreeNode58.Key = "Activity Group Add New"
        UltraTreeNode58.Text = "Activity Group Add New"
        UltraTreeNode59.Text = "Allow Group Print"
        UltraTreeNode60.Text = "Access to Bill Rate and Cost Rate"
        UltraTreeNode61.Text = "Skip Employee Control"
        UltraTreeNode49.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode50, UltraTreeNode51, UltraTreeNode52, UltraTreeNode53, UltraTreeNode54, UltraTreeNode55, UltraTreeNode56, UltraTreeNode57, UltraTreeNode58, UltraTreeNode59, UltraTreeNode60, UltraTreeNode61})
        UltraTreeNode49.Text = "Activity Screen"
        UltraTreeNode63.Text = "Allow Read"
        UltraTreeNode64.Text = "Allow Update"
        UltraTreeNode65.Text = "Allow Delete"
        UltraTreeNode66.Text = "Allow Add New"
        UltraTreeNode67.Key = "Allow Read, Update, Delete for all Employee data"
        UltraTreeNode67.Text = "Allow Read, Update, Delete for all Employee data"
        UltraTreeNode68.Text = "Skip Employee Control"
        UltraTreeNode62.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode63, UltraTreeNode64, UltraTreeNode65, UltraTreeNode66, UltraTreeNode67, UltraTreeNode68})
        UltraTreeNode62.Text = "Billing Schedule"
        UltraTreeNode70.Text = "Allow Read"
        UltraTreeNode71.Text = "Allow Archive"
        UltraTreeNode72.Text = "Allow Restore"
        UltraTreeNode69.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode70, UltraTreeNode71, UltraTreeNode72})
        UltraTreeNode69.Text = "Archive-Restore"
        UltraTreeNode74.Text = "Allow Read"
        UltraTreeNode75.Text = "Allow Update"
        UltraTreeNode76.Text = "Allow to Bill"
        UltraTreeNode77.Text = "View Time Details"
        UltraTreeNode78.Key = "Allow Billing of Other Manager's Projects"
        UltraTreeNode78.Text = "Allow Billing of Other Manager's Projects"
        UltraTreeNode79.Key = "View Expense Details"
        UltraTreeNode79.Text = "View Expense Details"
        UltraTreeNode80.Text = "Update / Clear Memo"
        UltraTreeNode81.Text = "Allow Print / Process"
        UltraTreeNode82.Text = "Allow Print BR Report"
        UltraTreeNode83.Text = "Allow Apply Retainer"
        UltraTreeNode84.Text = "Allow Apply Disc"
        UltraTreeNode85.Text = "Allow to Create Draft Invoices"
        UltraTreeNode86.Text = "Skip Employee Control"
        UltraTreeNode73.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode74, UltraTreeNode75, UltraTreeNode76, UltraTreeNode77, UltraTreeNode78, UltraTreeNode79, UltraTreeNode80, UltraTreeNode81, UltraTreeNode82, UltraTreeNode83, UltraTreeNode84, UltraTreeNode85, UltraTreeNode86})
        UltraTreeNode73.Text = "Billing Functions"
        UltraTreeNode87.Key = "kBudgetNode"
        UltraTreeNode88.Text = "Allow Read"
        UltraTreeNode89.Text = "Allow Update"
        UltraTreeNode90.Key = "Allow Delete Budget"
        UltraTreeNode90.Text = "Allow Delete Budget"
        UltraTreeNode91.Text = "Allow Add New"
        UltraTreeNode92.Key = "Delete Budget Row"
        UltraTreeNode92.Text = "Delete Budget Row"
        UltraTreeNode93.Key = "Allow Read, Update, Delete When Employee is Manager"
        UltraTreeNode93.Text = "Allow Read, Update, Delete When Employee is Manager"
        UltraTreeNode94.Text = "Allow Print"
        UltraTreeNode95.Key = "Allow Update Approved Budgets "
        UltraTreeNode95.Text = "Allow Update Approved Budgets "
        UltraTreeNode96.Text = "Skip Employee Control"
        UltraTreeNode87.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode88, UltraTreeNode89, UltraTreeNode90, UltraTreeNode91, UltraTreeNode92, UltraTreeNode93, UltraTreeNode94, UltraTreeNode95, UltraTreeNode96})
        UltraTreeNode87.Text = "Budget Screen"
        UltraTreeNode97.Key = "kClientNode"
        UltraTreeNode98.Text = "Allow Read"
        UltraTreeNode99.Text = "Allow Update"
        UltraTreeNode100.Text = "Allow Delete"
        UltraTreeNode101.Text = "Allow Add New"
        UltraTreeNode102.Key = "Allow Client Group Read"
        UltraTreeNode102.Text = "Allow Client Group Read"
        UltraTreeNode103.Key = "Allow Client Group Update"
        UltraTreeNode103.Text = "Allow Client Group Update"
        UltraTreeNode104.Key = "Allow Client Group Delete"
        UltraTreeNode104.Text = "Allow Client Group Delete"
        UltraTreeNode105.Key = "Allow Client Group New"
        UltraTreeNode105.Text = "Allow Client Group New"
        UltraTreeNode106.Key = "Allow Client Contact Read"
        UltraTreeNode106.Text = "Allow Client Contact Read"
        UltraTreeNode107.Key = "Allow Client Contact Update"
        UltraTreeNode107.Text = "Allow Client Contact Update"
        UltraTreeNode108.Key = "Allow Client Contact Delete"
        UltraTreeNode108.Text = "Allow Client Contact Delete"
        UltraTreeNode109.Key = "Allow Client Contact New"
        UltraTreeNode109.Text = "Allow Client Contact New"
        UltraTreeNode110.Key = "Allow Access to Act Tab"
        UltraTreeNode110.Text = "Allow Access to Act Tab"
        UltraTreeNode111.Key = "Allow Auto Add Project"
        UltraTreeNode111.Text = "Allow Auto Add Project"
        UltraTreeNode112.Text = "Allow Access to Transaction History"
        UltraTreeNode113.Text = "Skip Employee Control"
        UltraTreeNode97.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode98, UltraTreeNode99, UltraTreeNode100, UltraTreeNode101, UltraTreeNode102, UltraTreeNode103, UltraTreeNode104, UltraTreeNode105, UltraTreeNode106, UltraTreeNode107, UltraTreeNode108, UltraTreeNode109, UltraTreeNode110, UltraTreeNode111, UltraTreeNode112, UltraTreeNode113})
        UltraTreeNode97.Text = "Client Screen"
        UltraTreeNode114.Key = "kCompanyNode"
        UltraTreeNode115.Text = "Allow Read"
        UltraTreeNode116.Text = "Allow Update"
        UltraTreeNode114.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode115, UltraTreeNode116})
        UltraTreeNode114.Text = "Company Information"
        UltraTreeNode117.Key = "kTimeEntryNode"
        UltraTreeNode118.Text = "Allow Read"
        UltraTreeNode119.Text = "Allow Update"
        UltraTreeNode120.Text = "Allow Delete"
        UltraTreeNode121.Text = "Allow Add New"
        UltraTreeNode122.Key = "Allow TE Read, Update, Delete for all Employee data"
        UltraTreeNode122.Text = "Allow Read, Update, Delete for all Employee data"
        UltraTreeNode123.Enabled = False
        UltraTreeNode123.Key = "Disable Sending Time Entries to Excel"
        UltraTreeNode123.Text = "Disable Sending Time Entries to Excel"
        UltraTreeNode124.Key = "Allow to Approve Time Entry"
        UltraTreeNode124.Text = "Allow to Approve Time Entry"
        UltraTreeNode125.Text = "Allow Change Billable/Non-Billable"
        UltraTreeNode126.Text = "Allow Change Feature"
        UltraTreeNode127.Text = "Show Amount Spent During Entry"
        UltraTreeNode128.Text = "Allow Print"
        UltraTreeNode129.Text = "Allow Copy & Paste"
        UltraTreeNode130.Text = "Allow Adjust Date beyond System Setting restriction"
        UltraTreeNode131.Key = "Allow Edit Billed Time Entries"
        UltraTreeNode131.Text = "Allow Edit Billed Time Entries "
        UltraTreeNode132.Text = "Allow Edit Memo"
        UltraTreeNode133.Text = "Show Bill Rate and Cost Rates"
        UltraTreeNode134.Key = "Allow Edit Approved Time Entries"
        UltraTreeNode134.Text = "Allow Edit Approved Time Entries"
        UltraTreeNode135.Key = "Allow Edit Activity Description"
        UltraTreeNode135.Text = "Allow Edit Activity Description"
        UltraTreeNode136.Key = "Allow Read, Update, Delete for all Employee Manager data"
        UltraTreeNode136.Text = "Allow Read, Update, Delete for all Employee Manager data"
        UltraTreeNode137.Key = "Allow Time Entry as Over Time"
        UltraTreeNode137.Text = "Allow Time Entry as Over Time"
        UltraTreeNode138.Text = "Show Submit options when submitting Time"
        UltraTreeNode139.Text = "Allow Approve My time entries"
        UltraTreeNode140.Text = "Skip Employee Control"
        UltraTreeNode117.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode118, UltraTreeNode119, UltraTreeNode120, UltraTreeNode121, UltraTreeNode122, UltraTreeNode123, UltraTreeNode124, UltraTreeNode125, UltraTreeNode126, UltraTreeNode127, UltraTreeNode128, UltraTreeNode129, UltraTreeNode130, UltraTreeNode131, UltraTreeNode132, UltraTreeNode133, UltraTreeNode134, UltraTreeNode135, UltraTreeNode136, UltraTreeNode137, UltraTreeNode138, UltraTreeNode139, UltraTreeNode140})
        UltraTreeNode117.Text = "Time Entry"
        UltraTreeNode141.Key = "kEmpNode"
        UltraTreeNode142.Text = "Allow Read"
        UltraTreeNode143.Text = "Allow Update"
        UltraTreeNode144.Text = "Allow Delete"
        UltraTreeNode145.Text = "Allow Add New"
        UltraTreeNode146.Key = "Allow Emp Read, Update, Delete for all Employee data"
        UltraTreeNode146.Text = "Allow Read, Update, Delete for all Employee data"
        UltraTreeNode147.Key = "Allow Emp Group Read"
        UltraTreeNode147.Text = "Allow Emp Group Read"
        UltraTreeNode148.Key = "Allow Emp Group Update"
        UltraTreeNode148.Text = "Allow Emp Group Update"
        UltraTreeNode149.Key = "Allow Emp Group Delete"
        UltraTreeNode149.Text = "Allow Emp Group Delete"
        UltraTreeNode150.Key = "Allow Emp Group New"
        UltraTreeNode150.Text = "Allow Emp Group New"
        UltraTreeNode151.Key = "Allow Emp Group Print"
        UltraTreeNode151.Text = "Allow Emp Group Print"
        UltraTreeNode152.Text = "Show Reminders"
        UltraTreeNode153.Key = "Allow Read Rate"
        UltraTreeNode153.Text = "Allow Read Rate"
        UltraTreeNode154.Key = "Allow Read, Update, Delete for  Emp who I manage"
        UltraTreeNode154.Text = "Allow Read, Update, Delete for  Emp who I manage"
        UltraTreeNode141.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode142, UltraTreeNode143, UltraTreeNode144, UltraTreeNode145, UltraTreeNode146, UltraTreeNode147, UltraTreeNode148, UltraTreeNode149, UltraTreeNode150, UltraTreeNode151, UltraTreeNode152, UltraTreeNode153, UltraTreeNode154})
        UltraTreeNode141.Text = "Employee Screen"
        UltraTreeNode155.Key = "kELNode"
        UltraTreeNode156.Text = "Allow Read"
        UltraTreeNode157.Text = "Allow Update"
        UltraTreeNode158.Text = "Allow Delete"
        UltraTreeNode159.Text = "Allow Add New"
        UltraTreeNode160.Key = "Allow EL Read, Update, Delete for all Employee data"
        UltraTreeNode160.Text = "Allow Read, Update, Delete for all Employee data"
        UltraTreeNode161.Key = "Approve When Employee is Manager"
        UltraTreeNode161.Text = "Approve When Employee is Manager"
        UltraTreeNode162.Key = "Allow Approve Expense Entries"
        UltraTreeNode162.Text = "Allow Approve Expense Entries"
        UltraTreeNode163.Text = "Allow Change Billable/Non-Billable"
        UltraTreeNode164.Text = "Allow Change Feature"
        UltraTreeNode165.Text = "Allow to Reimburse"
        UltraTreeNode166.Text = "Allow to Mark Paid"
        UltraTreeNode167.Text = "Allow Copy & Paste"
        UltraTreeNode168.Text = "Show Amount Spent during Entry"
        UltraTreeNode169.Text = "Allow Adjust Date beyond System Setting restriction"
        UltraTreeNode170.Key = "Allow Edit Billed Expense Entries"
        UltraTreeNode170.Text = "Allow Edit Billed Expense Entries"
        UltraTreeNode171.Key = "Allow Edit Approved Expense Entry"
        UltraTreeNode171.Text = "Allow Edit Approved Expense Entry"
        UltraTreeNode172.Text = "Allow to Edit Memos"
        UltraTreeNode173.Text = "Allow Print"
        UltraTreeNode174.Key = "Allow EL Edit Activity Description"
        UltraTreeNode174.Text = "Allow Edit Expense Description"
        UltraTreeNode175.Key = "Allow EL Read, Update, Delete for all Employee Manager data"
        UltraTreeNode175.Text = "Allow Read, Update, Delete for all Employee Manager data"
        UltraTreeNode176.Text = "Show Submit options when submitting Expense"
        UltraTreeNode177.Text = "Allow Approve My expense entries"
        UltraTreeNode178.Text = "Skip Employee Control"
        UltraTreeNode155.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode156, UltraTreeNode157, UltraTreeNode158, UltraTreeNode159, UltraTreeNode160, UltraTreeNode161, UltraTreeNode162, UltraTreeNode163, UltraTreeNode164, UltraTreeNode165, UltraTreeNode166, UltraTreeNode167, UltraTreeNode168, UltraTreeNode169, UltraTreeNode170, UltraTreeNode171, UltraTreeNode172, UltraTreeNode173, UltraTreeNode174, UltraTreeNode175, UltraTreeNode176, UltraTreeNode177, UltraTreeNode178})
        UltraTreeNode155.Text = "Expense Log"
        UltraTreeNode180.Text = "Allow Read"
        UltraTreeNode181.Text = "Allow Update"
        UltraTreeNode182.Text = "Allow Delete SFS"
        UltraTreeNode183.Text = "Allow Add New"
        UltraTreeNode184.Text = "Delete SFS Row"
        UltraTreeNode185.Text = "Allow Print"
        UltraTreeNode186.Text = "Skip Employee Control"
        UltraTreeNode179.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode180, UltraTreeNode181, UltraTreeNode182, UltraTreeNode183, UltraTreeNode184, UltraTreeNode185, UltraTreeNode186})
        UltraTreeNode179.Text = "Service Fee Schedule"
        UltraTreeNode188.Text = "Allow Read"
        UltraTreeNode189.Text = "Allow Update"
        UltraTreeNode190.Text = "Allow Delete EFS"
        UltraTreeNode191.Text = "Allow Add New"
        UltraTreeNode192.Text = "Delete EFS Row"
        UltraTreeNode193.Text = "Allow Print"
        UltraTreeNode194.Text = "Skip Employee Control"
        UltraTreeNode187.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode188, UltraTreeNode189, UltraTreeNode190, UltraTreeNode191, UltraTreeNode192, UltraTreeNode193, UltraTreeNode194})
        UltraTreeNode187.Text = "Expense Fee Schedule"
        UltraTreeNode195.CheckedState = System.Windows.Forms.CheckState.Checked
        UltraTreeNode196.Text = "Allow Read"
        UltraTreeNode197.Text = "Allow Update"
        UltraTreeNode198.Text = "Allow to Reverse Invoices"
        UltraTreeNode199.Text = "Allow to Print /Prev Inv's"
        UltraTreeNode200.Text = "Allow Edit Memo"
        UltraTreeNode201.Key = "Allow IR Read, Update, Delete for all Employee data"
        UltraTreeNode201.Text = "Allow Read, Update, Delete for all Employee data"
        UltraTreeNode202.Text = "Allow Email Invoices"
        UltraTreeNode203.Text = "Allow Print Statements"
        UltraTreeNode204.Text = "Allow Change Inv Num"
        UltraTreeNode205.Text = "Allow Editing of Description and Memo fields for Billed Entries"
        UltraTreeNode206.Text = "Allow Change Invoice Date"
        UltraTreeNode207.Text = "Skip Employee Control"
        UltraTreeNode195.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode196, UltraTreeNode197, UltraTreeNode198, UltraTreeNode199, UltraTreeNode200, UltraTreeNode201, UltraTreeNode202, UltraTreeNode203, UltraTreeNode204, UltraTreeNode205, UltraTreeNode206, UltraTreeNode207})
        UltraTreeNode195.Text = "Invoice Review"
        UltraTreeNode209.Text = "Allow Read"
        UltraTreeNode210.Text = "Allow Update"
        UltraTreeNode211.Text = "Allow Delete"
        UltraTreeNode212.Text = "Allow Add New"
        UltraTreeNode213.Key = "Allow Pay Read, Update, Delete for all Employee data"
        UltraTreeNode213.Text = "Allow Read, Update, Delete for all Employee data"
        UltraTreeNode214.Text = "Access to Prev Payment"
        UltraTreeNode215.Text = "Allow Print"
        UltraTreeNode216.Text = "Allow Download Credit Card Payments"
        UltraTreeNode217.Text = "Allow Apply Payments via Credit Card"
        UltraTreeNode218.Text = "Allow Credit Card Processing"
        UltraTreeNode219.Text = "Skip Employee Control"
        UltraTreeNode208.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode209, UltraTreeNode210, UltraTreeNode211, UltraTreeNode212, UltraTreeNode213, UltraTreeNode214, UltraTreeNode215, UltraTreeNode216, UltraTreeNode217, UltraTreeNode218, UltraTreeNode219})
        UltraTreeNode208.Text = "Payment Screen"
        UltraTreeNode221.Text = "Allow Read"
        UltraTreeNode222.Text = "Allow Update"
        UltraTreeNode220.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode221, UltraTreeNode222})
        UltraTreeNode220.Text = "User Preferences"
        UltraTreeNode223.Key = "kProjectNode"
        UltraTreeNode224.Text = "Allow Read"
        UltraTreeNode225.Text = "Allow Update"
        UltraTreeNode226.Text = "Allow Delete"
        UltraTreeNode227.Text = "Allow Add New"
        UltraTreeNode228.Key = "Allow Proj Read, Update, Delete for all Employee data"
        UltraTreeNode228.Text = "Allow Read, Update, Delete for all Employee data"
        UltraTreeNode229.Key = "Allow Project Group Read"
        UltraTreeNode229.Text = "Allow Project Group Read"
        UltraTreeNode230.Key = "Allow Project Group Update"
        UltraTreeNode230.Text = "Allow Project Group Update"
        UltraTreeNode231.Key = "Allow Project Group Delete"
        UltraTreeNode231.Text = "Allow Project Group Delete"
        UltraTreeNode232.Key = "Allow Project Group Add New"
        UltraTreeNode232.Text = "Allow Project Group Add New"
        UltraTreeNode233.Text = "Allow to View Accounts"
        UltraTreeNode234.Text = "Allow to Set Billing Info"
        UltraTreeNode235.Text = "Allow to Set Details Tab"
        UltraTreeNode236.Key = "Allow merg"
        UltraTreeNode236.Text = "Allow merge "
        UltraTreeNode237.Text = "Allow Access to Transaction History"
        UltraTreeNode238.Text = "Skip Employee Control"
        UltraTreeNode223.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode224, UltraTreeNode225, UltraTreeNode226, UltraTreeNode227, UltraTreeNode228, UltraTreeNode229, UltraTreeNode230, UltraTreeNode231, UltraTreeNode232, UltraTreeNode233, UltraTreeNode234, UltraTreeNode235, UltraTreeNode236, UltraTreeNode237, UltraTreeNode238})
        UltraTreeNode223.Text = "Project Screen"
        UltraTreeNode240.Text = "Allow Read"
        UltraTreeNode241.Text = "Aging Report"
        UltraTreeNode242.Key = "Activity Reports"
        UltraTreeNode242.Text = "Activity Reports"
        UltraTreeNode243.Key = "Expense Code Report"
        UltraTreeNode243.Text = "Expense Code Report"
        UltraTreeNode244.Text = "Billing Reports"
        UltraTreeNode245.Key = "Client Reports"
        UltraTreeNode245.Text = "Client Reports"
        UltraTreeNode246.Key = "Company Reports"
        UltraTreeNode246.Text = "Company Reports"
        UltraTreeNode247.Key = "Employee Reports"
        UltraTreeNode247.Text = "Employee Reports"
        UltraTreeNode248.Key = "Project Reports"
        UltraTreeNode248.Text = "Project Reports"
        UltraTreeNode249.Key = "Payment Reports"
        UltraTreeNode249.Text = "Payment Reports"
        UltraTreeNode250.Text = "Analysis Reports"
        UltraTreeNode251.Text = "Recent Reports (Navigator)"
        UltraTreeNode239.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode240, UltraTreeNode241, UltraTreeNode242, UltraTreeNode243, UltraTreeNode244, UltraTreeNode245, UltraTreeNode246, UltraTreeNode247, UltraTreeNode248, UltraTreeNode249, UltraTreeNode250, UltraTreeNode251})
        UltraTreeNode239.Text = "Standard Reports"
        UltraTreeNode253.Text = "Allow Read "
        UltraTreeNode254.Text = "Allow Update"
        UltraTreeNode255.Text = "Allow Delete"
        UltraTreeNode256.Text = "Allow Add New"
        UltraTreeNode252.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode253, UltraTreeNode254, UltraTreeNode255, UltraTreeNode256})
        UltraTreeNode252.Text = "Custom Reports"
        UltraTreeNode258.Text = "Allow Read"
        UltraTreeNode259.Text = "Allow Update"
        UltraTreeNode260.Text = "Allow Delete"
        UltraTreeNode261.Text = "Allow Add New"
        UltraTreeNode257.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode258, UltraTreeNode259, UltraTreeNode260, UltraTreeNode261})
        UltraTreeNode257.Text = "More Reports"
        UltraTreeNode263.Text = "Allow Read"
        UltraTreeNode264.Text = "Allow Update"
        UltraTreeNode265.Text = "Allow Delete"
        UltraTreeNode266.Text = "Allow to Change Password"
        UltraTreeNode262.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode263, UltraTreeNode264, UltraTreeNode265, UltraTreeNode266})
        UltraTreeNode262.Text = "Global Settings"
        UltraTreeNode267.Key = "kECNode"
        UltraTreeNode268.Text = "Allow Read"
        UltraTreeNode269.Text = "Allow Update"
        UltraTreeNode270.Text = "Allow Delete"
        UltraTreeNode271.Text = "Allow Add New"
        UltraTreeNode272.Text = "Allow Print"
        UltraTreeNode273.Key = "EC Activity Group Read"
        UltraTreeNode273.Text = "Expense Group Read"
        UltraTreeNode274.Key = "EC Activity Group Update"
        UltraTreeNode274.Text = "Expense Group Update"
        UltraTreeNode275.Key = "EC Allow Group Delete"
        UltraTreeNode275.Text = "Allow Group Delete"
        UltraTreeNode276.Key = "EC Activity Group Add New"
        UltraTreeNode276.Text = "Expense Group Add New"
        UltraTreeNode277.Text = "Allow Group Print"
        UltraTreeNode278.Text = "Access to Cost Rate and Markup"
        UltraTreeNode279.Text = "Skip Employee Control"
        UltraTreeNode267.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode268, UltraTreeNode269, UltraTreeNode270, UltraTreeNode271, UltraTreeNode272, UltraTreeNode273, UltraTreeNode274, UltraTreeNode275, UltraTreeNode276, UltraTreeNode277, UltraTreeNode278, UltraTreeNode279})
        UltraTreeNode267.Text = "Expense Code Screen"
        UltraTreeNode281.Text = "Allow Repair Compact"
        UltraTreeNode282.Key = "Allow to Repair Time Entry Table"
        UltraTreeNode282.Text = "Allow to Repair Time Entry Table"
        UltraTreeNode283.Key = "Allow to Repair Expense Log Table"
        UltraTreeNode283.Text = "Allow to Repair Expense Log Table"
        UltraTreeNode284.Text = "Allow Recalc Acc Summ"
        UltraTreeNode285.Text = "Allow Change ID Codes"
        UltraTreeNode286.Text = "Allow Backup"
        UltraTreeNode287.Text = "Allow QuickUpdate"
        UltraTreeNode288.Text = "Allow Import Industry Codes"
        UltraTreeNode280.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode281, UltraTreeNode282, UltraTreeNode283, UltraTreeNode284, UltraTreeNode285, UltraTreeNode286, UltraTreeNode287, UltraTreeNode288})
        UltraTreeNode280.Text = "Utilities Menu"
        UltraTreeNode290.Text = "Allow to Run Timer"
        UltraTreeNode291.Text = "Allow to Log"
        UltraTreeNode292.Text = "Allow multiple timers"
        UltraTreeNode293.Key = "Allow Timer Read, Update, Delete for all Employee data"
        UltraTreeNode293.Text = "Allow Read, Update, Delete for all Employee data"
        UltraTreeNode294.Text = "Allow to Change Billable/NonBillable"
        UltraTreeNode295.Text = "Allow adjust Time"
        UltraTreeNode296.Text = "Allow Adjust Date beyond System Setting restriction"
        UltraTreeNode297.Key = "kTmrBhrs"
        UltraTreeNode297.Text = "Hide B-Hours"
        UltraTreeNode298.Text = "Skip Employee Control"
        UltraTreeNode289.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode290, UltraTreeNode291, UltraTreeNode292, UltraTreeNode293, UltraTreeNode294, UltraTreeNode295, UltraTreeNode296, UltraTreeNode297, UltraTreeNode298})
        UltraTreeNode289.Text = "Timer"
        UltraTreeNode300.Text = "Allow Import"
        UltraTreeNode301.Text = "Skip Employee Control"
        UltraTreeNode299.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode300, UltraTreeNode301})
        UltraTreeNode299.Text = "Import"
        UltraTreeNode303.Text = "Allow Export"
        UltraTreeNode304.Text = "Skip Employee Control"
        UltraTreeNode302.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode303, UltraTreeNode304})
        UltraTreeNode302.Text = "Export"
        UltraTreeNode306.Text = "Allow Read"
        UltraTreeNode307.Text = "Allow Remove"
        UltraTreeNode305.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode306, UltraTreeNode307})
        UltraTreeNode305.Text = "Reminder"
        UltraTreeNode309.Text = "Allow Read"
        UltraTreeNode310.Key = "Allow Activity"
        UltraTreeNode310.Text = "Allow Activity"
        UltraTreeNode311.Key = "Allow Budget"
        UltraTreeNode311.Text = "Allow Budget"
        UltraTreeNode312.Key = "Allow Client"
        UltraTreeNode312.Text = "Allow Client"
        UltraTreeNode313.Key = "Allow Client Contact"
        UltraTreeNode313.Text = "Allow Client Contact"
        UltraTreeNode314.Key = "Allow Employee"
        UltraTreeNode314.Text = "Allow Employee"
        UltraTreeNode315.Key = "Allow Expense"
        UltraTreeNode315.Text = "Allow Expense"
        UltraTreeNode316.Key = "Allow Expense Log"
        UltraTreeNode316.Text = "Allow Expense Log"
        UltraTreeNode317.Text = "Allow Fee Schedule"
        UltraTreeNode318.Key = "Allow Payment"
        UltraTreeNode318.Text = "Allow Payment"
        UltraTreeNode319.Key = "Allow Project"
        UltraTreeNode319.Text = "Allow Project"
        UltraTreeNode320.Key = "Allow Time Entry"
        UltraTreeNode320.Text = "Allow Time Entry"
        UltraTreeNode321.Key = "Allow Transaction"
        UltraTreeNode321.Text = "Allow Transaction"
        UltraTreeNode322.Key = "Allow Estimate"
        UltraTreeNode322.Text = "Allow Estimate"
        UltraTreeNode323.Text = "Allow Vendor"
        UltraTreeNode308.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode309, UltraTreeNode310, UltraTreeNode311, UltraTreeNode312, UltraTreeNode313, UltraTreeNode314, UltraTreeNode315, UltraTreeNode316, UltraTreeNode317, UltraTreeNode318, UltraTreeNode319, UltraTreeNode320, UltraTreeNode321, UltraTreeNode322, UltraTreeNode323})
        UltraTreeNode308.Text = "Find Screen"
        UltraTreeNode324.Key = "kSecurityNode"
        UltraTreeNode325.Text = "Allow Read"
        UltraTreeNode326.Text = "Allow Update"
        UltraTreeNode327.Text = "Allow Change Password (this screen)"
        UltraTreeNode328.Text = "Allow Turn Security on/off"
        UltraTreeNode329.Text = "Allow for Self Only"
        UltraTreeNode330.Text = "Allow Change Password (Edit Menu)"
        UltraTreeNode324.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode325, UltraTreeNode326, UltraTreeNode327, UltraTreeNode328, UltraTreeNode329, UltraTreeNode330})
        UltraTreeNode324.Text = "Security"
        UltraTreeNode331.Key = "kVendorNode"
        UltraTreeNode332.Text = "Allow Read"
        UltraTreeNode333.Text = "Allow Update"
        UltraTreeNode334.Text = "Allow Delete"
        UltraTreeNode335.Text = "Allow Add New"
        UltraTreeNode336.Key = "Allow Vendor Read, Update, Delete for all Employee data"
        UltraTreeNode336.Text = "Allow Read, Update, Delete for all Employee data"
        UltraTreeNode331.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode332, UltraTreeNode333, UltraTreeNode334, UltraTreeNode335, UltraTreeNode336})
        UltraTreeNode331.Text = "Vendor Screen"
        UltraTreeNode338.Text = "Allow Read"
        UltraTreeNode339.Text = "Allow Update"
        UltraTreeNode337.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode338, UltraTreeNode339})
        UltraTreeNode337.Text = "Custom Labels"
        UltraTreeNode340.Key = "kProjectControlNode"
        UltraTreeNode341.Text = "Allow Read"
        UltraTreeNode342.Text = "Allow Update"
        UltraTreeNode343.Text = "Allow Add New"
        UltraTreeNode344.Key = "Allow to view all projects"
        UltraTreeNode344.Text = "Allow to view all projects"
        UltraTreeNode340.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode341, UltraTreeNode342, UltraTreeNode343, UltraTreeNode344})
        UltraTreeNode340.Text = "Project Control"
        UltraTreeNode346.Text = "Allow Sync Settings"
        UltraTreeNode347.Text = "Allow Send"
        UltraTreeNode348.Text = "Allow Get"
        UltraTreeNode349.Text = "Allow Sync"
        UltraTreeNode350.Text = "Allow Wizard"
        UltraTreeNode351.Text = "Allow Access to Sync Reports"
        UltraTreeNode345.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode346, UltraTreeNode347, UltraTreeNode348, UltraTreeNode349, UltraTreeNode350, UltraTreeNode351})
        UltraTreeNode345.Text = "Integration"
        UltraTreeNode352.Key = "kEstimateNode"
        UltraTreeNode353.Text = "Allow Read"
        UltraTreeNode354.Text = "Allow Update"
        UltraTreeNode355.Key = "Allow Delete Estimate"
        UltraTreeNode355.Text = "Allow Delete Estimate"
        UltraTreeNode356.Text = "Allow Add New"
        UltraTreeNode357.Key = "Delete Estimate Row"
        UltraTreeNode357.Text = "Delete Estimate Row"
        UltraTreeNode358.Key = "Allow Estimate Read, Update, Delete When Employee is Manager"
        UltraTreeNode358.Text = "Allow Read, Update, Delete When Employee is Manager"
        UltraTreeNode359.Text = "Allow Print"
        UltraTreeNode360.Key = "Allow Update Approved Estimates"
        UltraTreeNode360.Text = "Allow Update Approved Estimates"
        UltraTreeNode361.Text = "Skip Employee Control"
        UltraTreeNode352.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode353, UltraTreeNode354, UltraTreeNode355, UltraTreeNode356, UltraTreeNode357, UltraTreeNode358, UltraTreeNode359, UltraTreeNode360, UltraTreeNode361})
        UltraTreeNode352.Text = "Estimates"
        UltraTreeNode362.Key = "DocManagement"
        UltraTreeNode363.Text = "Allow Read"
        UltraTreeNode364.Text = "Allow Create Folder"
        UltraTreeNode365.Text = "Allow View Files"
        UltraTreeNode366.Text = "Allow View Email"
        UltraTreeNode367.Text = "Skip Employee Control"
        UltraTreeNode362.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode363, UltraTreeNode364, UltraTreeNode365, UltraTreeNode366, UltraTreeNode367})
        UltraTreeNode362.Text = "Document Management"
        UltraTreeNode368.Key = "kLogViewer"
        UltraTreeNode369.Text = "Allow Read"
        UltraTreeNode370.Text = "Allow Delete"
        UltraTreeNode371.Text = "Allow Print"
        UltraTreeNode368.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode369, UltraTreeNode370, UltraTreeNode371})
        UltraTreeNode368.Text = "Log Viewer"
        UltraTreeNode372.Key = "kCurrencyMultiplier"
        UltraTreeNode373.Text = "Allow Read"
        UltraTreeNode374.Text = "Allow Update"
        UltraTreeNode375.Text = "Allow Delete"
        UltraTreeNode376.Text = "Allow Add New"
        UltraTreeNode377.Text = "Allow Print"
        UltraTreeNode372.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode373, UltraTreeNode374, UltraTreeNode375, UltraTreeNode376, UltraTreeNode377})
        UltraTreeNode372.Text = "Currency Multiplier"
        UltraTreeNode378.Key = "kMessage"
        UltraTreeNode379.Text = "Allow Read"
        UltraTreeNode380.Text = "Allow Send Mail"
        UltraTreeNode378.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode379, UltraTreeNode380})
        UltraTreeNode378.Text = "Message"
        UltraTreeNode381.Key = "kTerms"
        UltraTreeNode382.Text = "Allow Read"
        UltraTreeNode383.Text = "Allow Update"
        UltraTreeNode384.Text = "Allow Delete"
        UltraTreeNode385.Text = "Allow Add New"
        UltraTreeNode386.Text = "Allow Print"
        UltraTreeNode381.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode382, UltraTreeNode383, UltraTreeNode384, UltraTreeNode385, UltraTreeNode386})
        UltraTreeNode381.Text = "Terms"
        UltraTreeNode387.Key = "kRetainer History"
        UltraTreeNode388.Key = "Allow Delete Retainer Invoice"
        UltraTreeNode388.Text = "Allow Delete Retainer Invoice"
        UltraTreeNode389.Text = "Skip Employee Control"
        UltraTreeNode387.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode388, UltraTreeNode389})
        UltraTreeNode387.Text = "Retainer History"
        UltraTreeNode390.Key = "kAutoComplete"
        UltraTreeNode391.Text = "Allow Read"
        UltraTreeNode390.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode391})
        UltraTreeNode390.Text = "Auto Complete"
        UltraTreeNode392.Key = "kCredit Memo"
        UltraTreeNode393.Text = "Allow Read"
        UltraTreeNode394.Text = "Allow Update"
        UltraTreeNode395.Text = "Allow Delete"
        UltraTreeNode396.Text = "Allow Print"
        UltraTreeNode397.Key = "Allow Create New Credit Memo"
        UltraTreeNode397.Text = "Allow Create New Credit Memo"
        UltraTreeNode398.Text = "Skip Employee Control"
        UltraTreeNode392.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode393, UltraTreeNode394, UltraTreeNode395, UltraTreeNode396, UltraTreeNode397, UltraTreeNode398})
        UltraTreeNode392.Text = "Credit Memo"
        UltraTreeNode399.Key = "kProject Journal"
        UltraTreeNode400.Text = "Allow Read"
        UltraTreeNode401.Text = "Allow Update"
        UltraTreeNode402.Text = "Allow Delete"
        UltraTreeNode403.Text = "Allow Print"
        UltraTreeNode404.Text = "Allow Add New"
        UltraTreeNode399.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode400, UltraTreeNode401, UltraTreeNode402, UltraTreeNode403, UltraTreeNode404})
        UltraTreeNode399.Text = "Project Journal"
        UltraTreeNode405.Key = "kNavigators"
        UltraTreeNode406.Text = "Allow Access to Company Navigator"
        UltraTreeNode407.Text = "Allow Access to Billing Navigator"
        UltraTreeNode408.Text = "Allow Access to Time and Expense Navigator"
        UltraTreeNode409.Text = "Allow Access to Management Navigator"
        UltraTreeNode410.Text = "Show Charts on Company Navigator"
        UltraTreeNode411.Text = "Show Charts on Billing Navigator"
        UltraTreeNode412.Text = "Show Charts on Time and Expense Navigator"
        UltraTreeNode413.Text = "Show Charts on Management Navigator"
        UltraTreeNode405.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode406, UltraTreeNode407, UltraTreeNode408, UltraTreeNode409, UltraTreeNode410, UltraTreeNode411, UltraTreeNode412, UltraTreeNode413})
        UltraTreeNode405.Text = "Navigators"
        UltraTreeNode414.Key = "kPurchaseOrder"
        UltraTreeNode415.Text = "Allow Read"
        UltraTreeNode416.Text = "Allow Update"
        UltraTreeNode417.Text = "Allow Add New"
        UltraTreeNode418.Text = "Allow Delete"
        UltraTreeNode419.Text = "Allow Print"
        UltraTreeNode420.Text = "Allow Receive Items"
        UltraTreeNode421.Text = "Skip Employee Control"
        UltraTreeNode414.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode415, UltraTreeNode416, UltraTreeNode417, UltraTreeNode418, UltraTreeNode419, UltraTreeNode420, UltraTreeNode421})
        UltraTreeNode414.Text = "Purchase Order"
        UltraTreeNode422.Key = "kChartofAccounts"
        UltraTreeNode423.Text = "Allow Read"
        UltraTreeNode424.Text = "Allow Update"
        UltraTreeNode425.Text = "Allow Add New"
        UltraTreeNode426.Text = "Allow Delete"
        UltraTreeNode427.Text = "Allow Print"
        UltraTreeNode422.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode423, UltraTreeNode424, UltraTreeNode425, UltraTreeNode426, UltraTreeNode427})
        UltraTreeNode422.Text = "Chart of Accounts"
        UltraTreeNode428.Key = "kVendorBill"
        UltraTreeNode429.Text = "Allow Read"
        UltraTreeNode430.Text = "Allow Update"
        UltraTreeNode431.Text = "Allow Add New"
        UltraTreeNode432.Text = "Allow Delete"
        UltraTreeNode433.Text = "Allow Print"
        UltraTreeNode434.Text = "Skip Employee Control"
        UltraTreeNode428.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode429, UltraTreeNode430, UltraTreeNode431, UltraTreeNode432, UltraTreeNode433, UltraTreeNode434})
        UltraTreeNode428.Text = "Vendor Bill"
        UltraTreeNode1.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode2, UltraTreeNode49, UltraTreeNode62, UltraTreeNode69, UltraTreeNode73, UltraTreeNode87, UltraTreeNode97, UltraTreeNode114, UltraTreeNode117, UltraTreeNode141, UltraTreeNode155, UltraTreeNode179, UltraTreeNode187, UltraTreeNode195, UltraTreeNode208, UltraTreeNode220, UltraTreeNode223, UltraTreeNode239, UltraTreeNode252, UltraTreeNode257, UltraTreeNode262, UltraTreeNode267, UltraTreeNode280, UltraTreeNode289, UltraTreeNode299, UltraTreeNode302, UltraTreeNode305, UltraTreeNode308, UltraTreeNode324, UltraTreeNode331, UltraTreeNode337, UltraTreeNode340, UltraTreeNode345, UltraTreeNode352, UltraTreeNode362, UltraTreeNode368, UltraTreeNode372, UltraTreeNode378, UltraTreeNode381, UltraTreeNode387, UltraTreeNode390, UltraTreeNode392, UltraTreeNode399, UltraTreeNode405, UltraTreeNode414, UltraTreeNode422, UltraTreeNode428})
        UltraTreeNode1.Text = "Modules"
        Me.trvSecurity.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {UltraTreeNode1})
        Override1.NodeStyle = Infragistics.Win.UltraWinTree.NodeStyle.Standard
        Override1.SelectionType = Infragistics.Win.UltraWinTree.SelectType.None
        Me.trvSecurity.Override = Override1
        Me.trvSecurity.Size = New System.Drawing.Size(300, 371)
        Me.trvSecurity.TabIndex = 20
        '
        'f_daSecurity
        '
        Me.f_daSecurity.DeleteCommand = Me.f_cmdSecurityDel
        Me.f_daSecurity.InsertCommand = Me.f_cmdSecurityIns
        Me.f_daSecurity.SelectCommand = Me.f_cmdSecuritySel
        Me.f_daSecurity.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SecurityTable", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModuleID", "ModuleID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("Settings", "Settings")})})
        Me.f_daSecurity.UpdateCommand = Me.f_cmdSecurityUpd
        '
        'f_cmdSecurityDel
        '
        Me.f_cmdSecurityDel.CommandText = "DELETE FROM SecurityTable WHERE (EmployeeID = ?) AND (ModuleID = ?)"
        Me.f_cmdSecurityDel.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_ModuleID", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "ModuleID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'f_cmdSecurityIns
        '
        Me.f_cmdSecurityIns.CommandText = "INSERT INTO SecurityTable(EmployeeID, ModuleID, Settings) VALUES (?, ?, ?)"
        Me.f_cmdSecurityIns.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ModuleID", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "ModuleID", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("Settings", System.Data.OleDb.OleDbType.VarWChar, 255, "Settings")})
        '
        'f_cmdSecurityUpd
        '
        Me.f_cmdSecurityUpd.CommandText = "UPDATE SecurityTable SET EmployeeID = ?, ModuleID = ?, Settings = ? WHERE (Emplo" & _
        "yeeID = ?) AND (ModuleID = ?)"
        Me.f_cmdSecurityUpd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ModuleID", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "ModuleID", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("Settings", System.Data.OleDb.OleDbType.VarWChar, 255, "Settings"), New System.Data.OleDb.OleDbParameter("Original_EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_ModuleID", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "ModuleID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.lblCopyToDesc)
        Me.GroupBox1.Controls.Add(Me.cmbApplyEmp)
        Me.GroupBox1.Controls.Add(Me.cmbApplyTitle)
        Me.GroupBox1.Controls.Add(Me.cmbApplyEmpGrp)
        Me.GroupBox1.Controls.Add(Me.optApplyToEmp)
        Me.GroupBox1.Controls.Add(Me.optApplyToGrp)
        Me.GroupBox1.Controls.Add(Me.cmdSave)
        Me.GroupBox1.Controls.Add(Me.CmbApplyDept)
        Me.GroupBox1.Controls.Add(Me.optApplyToTitle)
        Me.GroupBox1.Controls.Add(Me.optApplyToDept)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 162)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(646, 202)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Copy To: "
        '
        'lblCopyToDesc
        '
        Me.lblCopyToDesc.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyToDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyToDesc.ForeColor = System.Drawing.Color.Black
        Me.lblCopyToDesc.Location = New System.Drawing.Point(24, 16)
        Me.lblCopyToDesc.Name = "lblCopyToDesc"
        Me.lblCopyToDesc.Size = New System.Drawing.Size(605, 64)
        Me.lblCopyToDesc.TabIndex = 20
        Me.lblCopyToDesc.Text = resources.GetString("lblCopyToDesc.Text")
        '
        'cmbApplyEmp
        '
        Me.cmbApplyEmp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbApplyEmp.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbApplyEmp.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbApplyEmp.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbApplyEmp.Location = New System.Drawing.Point(314, 83)
        Me.cmbApplyEmp.Name = "cmbApplyEmp"
        Me.cmbApplyEmp.Size = New System.Drawing.Size(245, 20)
        Me.cmbApplyEmp.TabIndex = 5
        Me.cmbApplyEmp.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbApplyTitle
        '
        Me.cmbApplyTitle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbApplyTitle.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbApplyTitle.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbApplyTitle.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbApplyTitle.Enabled = False
        Me.cmbApplyTitle.Location = New System.Drawing.Point(314, 131)
        Me.cmbApplyTitle.Name = "cmbApplyTitle"
        Me.cmbApplyTitle.Size = New System.Drawing.Size(245, 20)
        Me.cmbApplyTitle.TabIndex = 16
        Me.cmbApplyTitle.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbApplyEmpGrp
        '
        Me.cmbApplyEmpGrp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbApplyEmpGrp.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbApplyEmpGrp.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbApplyEmpGrp.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbApplyEmpGrp.Enabled = False
        Me.cmbApplyEmpGrp.Location = New System.Drawing.Point(314, 107)
        Me.cmbApplyEmpGrp.Name = "cmbApplyEmpGrp"
        Me.cmbApplyEmpGrp.Size = New System.Drawing.Size(245, 20)
        Me.cmbApplyEmpGrp.TabIndex = 14
        Me.cmbApplyEmpGrp.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'optApplyToEmp
        '
        Me.optApplyToEmp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optApplyToEmp.Checked = True
        Me.optApplyToEmp.Location = New System.Drawing.Point(16, 83)
        Me.optApplyToEmp.Name = "optApplyToEmp"
        Me.optApplyToEmp.Size = New System.Drawing.Size(295, 19)
        Me.optApplyToEmp.TabIndex = 80
        Me.optApplyToEmp.TabStop = True
        Me.optApplyToEmp.Text = "Copy to a Specific Employee:"
        '
        'optApplyToGrp
        '
        Me.optApplyToGrp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optApplyToGrp.Location = New System.Drawing.Point(16, 107)
        Me.optApplyToGrp.Name = "optApplyToGrp"
        Me.optApplyToGrp.Size = New System.Drawing.Size(295, 19)
        Me.optApplyToGrp.TabIndex = 13
        Me.optApplyToGrp.Text = "Copy to an Employee Group:"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(568, 144)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(70, 32)
        Me.cmdSave.TabIndex = 19
        Me.cmdSave.Text = "Cop&y"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.toolTipSecurity.SetToolTip(Me.cmdSave, "Copy the Security Settings to Selected Employees")
        '
        'CmbApplyDept
        '
        Me.CmbApplyDept.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmbApplyDept.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.CmbApplyDept.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.CmbApplyDept.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.CmbApplyDept.Enabled = False
        Me.CmbApplyDept.Location = New System.Drawing.Point(314, 155)
        Me.CmbApplyDept.Name = "CmbApplyDept"
        Me.CmbApplyDept.Size = New System.Drawing.Size(245, 20)
        Me.CmbApplyDept.TabIndex = 18
        Me.CmbApplyDept.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'optApplyToTitle
        '
        Me.optApplyToTitle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optApplyToTitle.Location = New System.Drawing.Point(16, 131)
        Me.optApplyToTitle.Name = "optApplyToTitle"
        Me.optApplyToTitle.Size = New System.Drawing.Size(295, 19)
        Me.optApplyToTitle.TabIndex = 15
        Me.optApplyToTitle.Text = "Copy to Employees with the following Title:"
        '
        'optApplyToDept
        '
        Me.optApplyToDept.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optApplyToDept.Location = New System.Drawing.Point(16, 155)
        Me.optApplyToDept.Name = "optApplyToDept"
        Me.optApplyToDept.Size = New System.Drawing.Size(295, 19)
        Me.optApplyToDept.TabIndex = 17
        Me.optApplyToDept.Text = "Copy to the Employees in the following Department:"
        '
        'frmSecurity_Fill_Panel
        '
        Me.frmSecurity_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        Me.frmSecurity_Fill_Panel.Controls.Add(Me.TabControl1)
        Me.frmSecurity_Fill_Panel.Controls.Add(Me.GroupBox1)
        Me.frmSecurity_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmSecurity_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmSecurity_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmSecurity_Fill_Panel.Name = "frmSecurity_Fill_Panel"
        Me.frmSecurity_Fill_Panel.Size = New System.Drawing.Size(652, 366)
        Me.frmSecurity_Fill_Panel.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.TabControl1.Location = New System.Drawing.Point(1, -24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TabControl1.Size = New System.Drawing.Size(651, 390)
        Me.TabControl1.TabIndex = 12
        UltraTab1.Key = "Standard"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Standard"
        UltraTab2.Key = "Custom"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Custom"
        Me.TabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(647, 364)
        '
        '_frmSecurity_Toolbars_Dock_Area_Left
        '
        Me._frmSecurity_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSecurity_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSecurity_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmSecurity_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSecurity_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmSecurity_Toolbars_Dock_Area_Left.Name = "_frmSecurity_Toolbars_Dock_Area_Left"
        Me._frmSecurity_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 366)
        Me._frmSecurity_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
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
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(355, 94)
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, StateButtonTool1, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool9.SharedProps.Caption = "&Help"
        ButtonTool9.SharedProps.Category = "Buttons"
        ButtonTool9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool9.SharedProps.ToolTipText = "Display Help"
        Appearance13.Image = resources.GetObject("Appearance13.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool10.SharedProps.Caption = "&Print"
        ButtonTool10.SharedProps.Category = "Buttons"
        ButtonTool10.SharedProps.ToolTipText = "Print Security Reports"
        Appearance14.Image = resources.GetObject("Appearance14.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool11.SharedProps.Caption = "&Reset"
        ButtonTool11.SharedProps.Category = "Buttons"
        ButtonTool11.SharedProps.ToolTipText = "Reset Security"
        Appearance15.Image = resources.GetObject("Appearance15.Image")
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool12.SharedProps.Caption = "Sa&ve"
        ButtonTool12.SharedProps.Category = "Buttons"
        ButtonTool12.SharedProps.ToolTipText = "Save Settings"
        Appearance16.Image = resources.GetObject("Appearance16.Image")
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool13.SharedProps.Caption = "&NSS"
        ButtonTool13.SharedProps.Category = "Buttons"
        ButtonTool13.SharedProps.ToolTipText = "Load/Save Named Security Settings"
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool14.SharedProps.Caption = "&Select All"
        ButtonTool14.SharedProps.Category = "Buttons"
        ButtonTool14.SharedProps.ToolTipText = "Assign All Security Items"
        Appearance18.Image = resources.GetObject("Appearance18.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool15.SharedProps.Caption = "&UnSelect"
        ButtonTool15.SharedProps.Category = "Buttons"
        ButtonTool15.SharedProps.ToolTipText = "UnSelect All Security Items"
        Appearance19.Image = resources.GetObject("Appearance19.Image")
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool16.SharedProps.Caption = "&Close"
        ButtonTool16.SharedProps.Category = "Buttons"
        ButtonTool16.SharedProps.ToolTipText = "Close Security Screen"
        Appearance20.Image = resources.GetObject("Appearance20.Image")
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance20
        StateButtonTool2.SharedProps.Caption = "Cop&y To"
        Appearance21.ForeColor = System.Drawing.Color.Blue
        LabelTool1.SharedProps.AppearancesSmall.AppearanceOnToolbar = Appearance21
        LabelTool1.SharedProps.Caption = "How Do I?"
        Appearance32.Image = resources.GetObject("Appearance32.Image")
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance32
        ButtonTool17.SharedProps.Caption = "Report Permissions"
        PopupMenuTool1.SharedProps.Caption = "TBPopUP"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool18, ButtonTool19, ButtonTool20, StateButtonTool3, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, StateButtonTool2, LabelTool1, ButtonTool17, PopupMenuTool1})
        '
        '_frmSecurity_Toolbars_Dock_Area_Right
        '
        Me._frmSecurity_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSecurity_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSecurity_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmSecurity_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSecurity_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(652, 50)
        Me._frmSecurity_Toolbars_Dock_Area_Right.Name = "_frmSecurity_Toolbars_Dock_Area_Right"
        Me._frmSecurity_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 366)
        Me._frmSecurity_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmSecurity_Toolbars_Dock_Area_Top
        '
        Me._frmSecurity_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSecurity_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSecurity_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmSecurity_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSecurity_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmSecurity_Toolbars_Dock_Area_Top.Name = "_frmSecurity_Toolbars_Dock_Area_Top"
        Me._frmSecurity_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(652, 50)
        Me._frmSecurity_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmSecurity_Toolbars_Dock_Area_Bottom
        '
        Me._frmSecurity_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSecurity_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSecurity_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmSecurity_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSecurity_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 416)
        Me._frmSecurity_Toolbars_Dock_Area_Bottom.Name = "_frmSecurity_Toolbars_Dock_Area_Bottom"
        Me._frmSecurity_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(652, 0)
        Me._frmSecurity_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmSecurity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(652, 416)
        Me.TB.SetContextMenuUltra(Me, "TBPopUP")
        Me.Controls.Add(Me.frmSecurity_Fill_Panel)
        Me.Controls.Add(Me._frmSecurity_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmSecurity_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmSecurity_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmSecurity_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(660, 450)
        Me.Name = "frmSecurity"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Security"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.gridDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridMod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.cmbView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmpId, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.trvSecurity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cmbApplyEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbApplyTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbApplyEmpGrp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbApplyDept, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmSecurity_Fill_Panel.ResumeLayout(False)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
