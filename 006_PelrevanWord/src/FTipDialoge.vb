''' <summary>A modal tip that closes itself after the given number of seconds.</summary>
Public Class FTipDialoge
    Inherits Form

    ''' <summary>
    ''' Started only in OnShown and stopped by its own Tick handler, so it fires once per showing;
    ''' Dispose releases it together with the form.
    ''' </summary>
    Private ReadOnly _timer As New Timer()

    Public Sub New(ByVal TipLabel As String, Optional ByVal ElapsedSecond As Byte = 2)
        Dim label As New Label With {.Text = TipLabel, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        Controls.Add(label)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        TopMost = True
        Size = New Size(320, 120)
        ' Interval is in milliseconds, and Math.Max lifts an ElapsedSecond of 0 to 1 second: 0
        ' gives 1000 ms, and the default of 2 gives 2000 ms.
        _timer.Interval = Math.Max(1, CInt(ElapsedSecond)) * 1000
        AddHandler _timer.Tick, Sub()
                                    _timer.Stop()
                                    Close()
                                End Sub
    End Sub

    ''' <summary>
    ''' Starting the timer here instead of in the constructor counts the delay from when the form
    ''' first appears.
    ''' </summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        _timer.Start()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then _timer.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
