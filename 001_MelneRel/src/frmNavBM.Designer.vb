Partial Class frmNavBM
    Inherits System.Windows.Forms.Form

    Friend WithEvents lnk6 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk5 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblEmptyChart As System.Windows.Forms.Label
    Friend WithEvents lblBudget As System.Windows.Forms.Label
    Friend WithEvents lblSFS As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeControl As System.Windows.Forms.Label
    Friend WithEvents pnlBM1a As System.Windows.Forms.Panel
    Friend WithEvents pnlBM1b As System.Windows.Forms.Panel
    Friend WithEvents pnlBM1c As System.Windows.Forms.Panel
    Friend WithEvents ImgEstimate As System.Windows.Forms.Panel
    Friend WithEvents imgClient As System.Windows.Forms.Panel
    Friend WithEvents ImgClientGroup As System.Windows.Forms.Panel
    Friend WithEvents ImgProject As System.Windows.Forms.Panel
    Friend WithEvents ImgBudget As System.Windows.Forms.Panel
    Friend WithEvents ImgProjectGroup As System.Windows.Forms.Panel
    Friend WithEvents ImgSFS As System.Windows.Forms.Panel
    Friend WithEvents ImgEFS As System.Windows.Forms.Panel
    Friend WithEvents ImgProjectControl As System.Windows.Forms.Panel
    Friend WithEvents ImgDM As System.Windows.Forms.Panel
    Friend WithEvents ImgFind As System.Windows.Forms.Panel
    Friend WithEvents ImgChange As System.Windows.Forms.Panel
    Friend WithEvents ImgReports As System.Windows.Forms.Panel
    Friend WithEvents lblCustomize As System.Windows.Forms.Label
    Friend WithEvents ImgCustomize As System.Windows.Forms.Panel
    Friend WithEvents lblYear As System.Windows.Forms.Label
End Class
