Option Strict Off
Option Explicit On

''' <summary>
''' Shows the rows a send screen has selected. The send screens set Grid_data.DataSource, the
''' caption and the window state through DefInstance.
''' </summary>
Public Class frmViewGrid
    Private Shared m_vb6FormDefInstance As frmViewGrid
    ''' <summary>
    ''' The shared instance is built on first use and rebuilt once the previous form has been
    ''' disposed.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmViewGrid
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frmViewGrid()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property
End Class
