Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

#Region " Auto Generated Windows Form Designer code "

#End Region

End Class
