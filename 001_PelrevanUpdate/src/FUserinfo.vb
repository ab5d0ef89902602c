''' <summary>
''' Shows stored user details in a form that fades in: loading fills four named boxes from registry
''' values and hides the form, then once it is shown a 100 ms timer raises opacity step by step.
''' </summary>
Public Class FUserinfo
    Private timer As System.Windows.Forms.Timer = Nothing

    Private Sub FUserinfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.timer = New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, AddressOf timer_Tick
        Me.Opacity = 0
        MPublic.SoftName = CToolUtils.BackSoftName()
        Dim names As String() = {"ename", "authorizationDate", "outDate", "fenLei"}
        For Each item As String In names
            ' Mono raises TextChanged for Nothing on an empty box (.NET does not): "" keeps the empty profile's box as it is.
            Me.FlowLayoutPanel1.Controls(item).Text = If(MWriteOrReadReg.ReadRegistry(item), "")
        Next
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles authorizationDate.TextChanged
        ' Setting Text here raises TextChanged again, so the date is parsed and reformatted a
        ' second time.
        Me.authorizationDate.Text = FormatDateTime(CDate(Me.authorizationDate.Text), DateFormat.ShortDate)
    End Sub
    Private Sub timer_Tick(sender As Object, e As EventArgs)
        If Me.Opacity >= 1.0 Then
            timer.Stop()
        Else
            ' Starting from 0, full opacity comes after about five ticks, roughly half a second.
            Me.Opacity += 0.2
        End If
    End Sub
    Private Sub FUserinfo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The timer starts only once the form is on screen, so the fade-in is visible.
        timer.Start()
    End Sub
End Class
