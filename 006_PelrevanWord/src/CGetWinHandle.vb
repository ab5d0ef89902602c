' Wraps a window handle received as an Integer in an IWin32Window so WinForms calls that take an
' owner window can use it.
Imports System.Windows.Forms

Public Class CGetWinHandle
    Implements IWin32Window

    ''' <summary>
    ''' 代表要与之建立模式关系指定窗体的窗口句柄
    ''' </summary>
    Private m_handle As IntPtr
    Public ReadOnly Property Handle() As IntPtr Implements System.Windows.Forms.IWin32Window.Handle
        Get
            Return m_handle
        End Get
    End Property

    ''' <summary>
    ''' 类的方法，用来保存窗体要与之建立模式关系的指定窗体的窗口句柄
    ''' </summary>
    Public Sub New(ByVal handle As Integer)
        ' The Integer is widened to a pointer-sized IntPtr.
        m_handle = New IntPtr(handle)
    End Sub
End Class
