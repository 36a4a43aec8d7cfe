Partial Public Class frmDocManagement

    ''' <summary>
    ''' frmMain opens this screen with New frmDocManagement: the constructor builds the controls and
    ''' loads the lists, filters, folder settings and Outlook's folders (fp_FormLoad), as the sibling
    ''' screens do; frmDocManagement_Load then selects the first client.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        fp_FormLoad()
    End Sub

End Class
