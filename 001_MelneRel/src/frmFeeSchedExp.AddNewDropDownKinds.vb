' Adds to frmFeeSchedExp a private enum listing the kinds of add-new dropdown.
#Region " frmFeeSchedExp "

Partial Public Class frmFeeSchedExp
    Inherits System.Windows.Forms.Form


#Region "Private Enum"
    Private Enum ADDNEW_DROPDOWN
        ''' <summary>
        ''' Zero, so an unset ADDNEW_DROPDOWN defaults to NONE.
        ''' </summary>
        NONE = 0
        EMP_DD
        EMPGRP_DD
        EXPENSE_DD
        EXPENSEGRP_DD
    End Enum
#End Region

End Class
#End Region
