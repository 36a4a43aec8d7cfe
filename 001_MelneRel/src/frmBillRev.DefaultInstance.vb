' Keeps one shared frmBillRev instance, built on first read and rebuilt when the cached one is
' missing or disposed; when _NoRecords is set, the cache is cleared and callers get Nothing.
Imports System.Data.OleDb

Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#Region " Private Member Variables & Properties "

#Region " Constants "

#End Region

#Region " Variables "

#End Region

#End Region

#Region " Revision Preview Sub-Procedures "

#Region " ==== Constructors.... ==== "

    Public Shared Property DefInstance() As frmBillRev
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is True only while the constructor runs.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmBillRev()
                m_InitializingDefInstance = False
            End If
            ' Dropping the cached form here means the next read constructs a new one.
            If _NoRecords Then
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal value As frmBillRev)
            m_vb6FormDefInstance = value
        End Set
    End Property

#End Region
#End Region

#End Region

End Class
