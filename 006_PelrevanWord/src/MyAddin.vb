''' <summary>
''' The add-in's UI thread as the panes reach it from their worker threads (MyAddin.Dispatcher.Invoke).
''' </summary>
Friend Module MyAddin
    Friend ReadOnly Dispatcher As New UiDispatcher()
End Module

''' <summary>Runs an action on the UI thread: through the first open form when called from another thread.</summary>
Friend NotInheritable Class UiDispatcher
    Public Sub Invoke(ByVal action As Action)
        Dim owner As Form = If(Application.OpenForms.Count > 0, Application.OpenForms(0), Nothing)
        If owner IsNot Nothing AndAlso owner.InvokeRequired Then
            owner.Invoke(action)
        Else
            action()
        End If
    End Sub
End Class
