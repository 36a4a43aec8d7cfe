''' <summary>
''' The progress box of the long jobs (archive and restore, updates, downloads, mail folders):
''' Text1 and pbconv show the step, Pnl2 holds Text2 and txtProg for the record count, pbProg
''' the records or bytes done. Cancel raises gb_CancelPressed, which the jobs test between records.
''' </summary>
Public Class msgForm

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As msgForm
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Returns the single shared instance of this form. A new one is created when there is none or
    ''' the last one was disposed.
    ''' </summary>
    Public Shared Property DefInstance() As msgForm
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New msgForm()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As msgForm)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        gb_CancelPressed = True
    End Sub

End Class
