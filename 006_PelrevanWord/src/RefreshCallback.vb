''' <summary>
''' The parameterless callback the panes and forms hand to Control.Invoke to run an update on the
''' UI thread.
''' </summary>
Public Delegate Sub RefreshCallback()
