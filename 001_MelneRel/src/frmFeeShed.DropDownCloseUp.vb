' Handles the closing of three grid dropdowns. When row 0, the add-new entry, is picked, the
' handler stores which dropdown asked in CURRENT_ADDNEW_COMBO and turns grid events off. It then
' opens the add-new form through fp_ShowAddNewForm, cancels the pending cell edit and turns events
' back on. An enum names each dropdown kind, and two structures give the Win32 MINMAXINFO and
' POINT layouts.
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmFeeShed
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tags which dropdown started an add-new request, as stored in CURRENT_ADDNEW_COMBO; NONE (0)
    ''' means no request.
    ''' </summary>
    Private Enum ADDNEW_DROPDOWN
        NONE = 0
        EMP_DD = 1
        EMPGRP_DD = 2
        ACTIVITY_DD = 3
        ACTIVITYGRP_DD = 4
    End Enum

    Private Sub dropdownEmpGroup_AfterCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles dropdownEmpGroup.AfterCloseUp
        ' With no selected row the handler does nothing.
        If IsNothing(dropdownEmpGroup.SelectedRow) = False Then
            'if Add New Employee_Group.. option is selected.
            If dropdownEmpGroup.SelectedRow.Index = 0 Then
                ' Row 0 is reserved for the add-new entry, so real items sit at index 1 or later,
                ' and picking one skips this block.
                CURRENT_ADDNEW_COMBO = ADDNEW_DROPDOWN.EMPGRP_DD

                'disable grid events
                gridFS.EventManager.AllEventsEnabled = False
                fp_ShowAddNewForm(sender, True)

                ' Events are still off, so cancelling the edit drops the add-new entry from the
                ' cell without firing grid handlers.
                gridFS.PerformAction(UltraGridAction.CancelRowEdit)
                'enable grid events
                gridFS.EventManager.AllEventsEnabled = True
            End If
        End If
    End Sub

    Private Sub dropdownAC_AfterCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles dropdownAC.AfterCloseUp
        If IsNothing(dropdownAC.SelectedRow) = False Then
            'if Add New Activity...option is selected
            If dropdownAC.SelectedRow.Index = 0 Then
                CURRENT_ADDNEW_COMBO = ADDNEW_DROPDOWN.ACTIVITY_DD

                'disable grid events
                gridFS.EventManager.AllEventsEnabled = False
                ' The closed dropdown itself is passed on as sender.
                fp_ShowAddNewForm(sender, True)

                gridFS.PerformAction(UltraGridAction.CancelRowEdit)
                'enable grid events
                gridFS.EventManager.AllEventsEnabled = True
            End If
        End If
    End Sub

    Private Sub dropdownAG_AfterCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles dropdownAG.AfterCloseUp

        If IsNothing(dropdownAG.SelectedRow) = False Then
            'if the Add New Activity Group... option is selected.
            If dropdownAG.SelectedRow.Index = 0 Then

                CURRENT_ADDNEW_COMBO = ADDNEW_DROPDOWN.ACTIVITYGRP_DD
                'disable grid events
                gridFS.EventManager.AllEventsEnabled = False
                fp_ShowAddNewForm(sender, True)

                gridFS.PerformAction(UltraGridAction.CancelRowEdit)
                'enable grid events
                gridFS.EventManager.AllEventsEnabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Five points in the Win32 MINMAXINFO order; the field order must stay as is if the structure
    ''' is marshaled.
    ''' </summary>
    Private Structure MINMAXINFO
        Public ptReserved As POINTAPI
        Public ptMaxSize As POINTAPI
        Public ptMaxPosition As POINTAPI
        Public ptMinTrackSize As POINTAPI
        Public ptMaxTrackSize As POINTAPI
    End Structure

    ''' <summary>
    ''' Two 32-bit integers, matching the Win32 POINT layout.
    ''' </summary>
    Private Structure POINTAPI
        Public x As Integer
        Public y As Integer
    End Structure

End Class
