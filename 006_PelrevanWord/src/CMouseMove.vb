' Drives repeated scrolling from a WinForms Timer by sending synthetic mouse events through
' user32. The constructor attaches a Tick handler to the given timer. Each tick sends one event
' carrying ScrollChangeValue while State is 1. Any other State stops and disables the timer. The
' caller must start the timer and set its interval.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Public Class CMouseMove
    <DllImport("user32.dll")>
    Private Shared Sub mouse_event(dwFlags As Integer, dx As Integer, dy As Integer, dwData As Integer, dwExtraInfo As Integer)
    End Sub
    Private m_Timer1 As Timer
    ''' <summary>
    ''' 定时器
    ''' </summary>
    Property Timer1 As Timer
        Get
            Return m_Timer1
        End Get
        Set(value As Timer)
            m_Timer1 = value
        End Set
    End Property
    ''' <summary>
    ''' Only the value 1 keeps scrolling; any other value ends it at the next tick.
    ''' </summary>
    Private m_State As Integer
    ''' <summary>
    ''' 滚动条状态 1向上 2向下
    ''' </summary>
    Property State As Integer
        Get
            Return m_State
        End Get
        Set(value As Integer)
            m_State = value
        End Set
    End Property
    Private m_ZanTing As Boolean
    ''' <summary>
    ''' 是否暂停中
    ''' </summary>
    Property ZanTing As Boolean
        Get
            Return m_ZanTing
        End Get
        Set(value As Boolean)
            m_ZanTing = value
        End Set
    End Property
    Private m_ScrollChangeValue As Integer
    ''' <summary>
    ''' 每次滚动距离
    ''' </summary>
    Property ScrollChangeValue As Integer
        Get
            Return m_ScrollChangeValue
        End Get
        Set(value As Integer)
            m_ScrollChangeValue = value
        End Set
    End Property
    Private m_Interval As Integer
    ''' <summary>
    ''' 时间间隔ms
    ''' </summary>
    Property Interval As Integer
        Get
            Return m_Interval
        End Get
        Set(value As Integer)
            m_Interval = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here removes the Tick handler, so it stays attached to the timer.
    ''' </summary>
    Sub New(Timer1 As Timer)
        Me.Timer1 = Timer1
        AddHandler Me.Timer1.Tick, AddressOf CMouseMove_Tick
    End Sub
    Private Sub CMouseMove_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This local hides the ZanTing property. It is True only when State equals 1, so a State
        ' of 2 or 0 also stops the timer.
        Dim ZanTing As Boolean = Me.State = 1
        If Not ZanTing Then
            Timer1.Stop()
            Timer1.Enabled = False
            Return
        End If
        ' dx and dy are zero, so the pointer does not move; ScrollChangeValue is passed as the
        ' event's data amount.
        mouse_event(2048, 0, 0, Me.ScrollChangeValue, 0)
    End Sub
End Class
