Partial Public Class frmDocManagement

    ''' <summary>
    ''' frmMain opens this screen with New frmDocManagement: the constructor builds the controls,
    ''' and frmDocManagement_Load then fills them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        fp_FormLoad()
    End Sub

End Class
