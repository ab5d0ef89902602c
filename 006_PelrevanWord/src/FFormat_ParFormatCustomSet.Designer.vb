Partial Class FFormat_ParFormatCustomSet
  Inherits DevComponents.DotNetBar.Office2007Form

  'Windows Form 设计器所必需的
  Private _components As System.ComponentModel.IContainer
  Private FormatKeys As String() = New String() {"", "", "", "", "", "", "", "", "", "", "", "", CStr(6.5), CStr(7.5), CStr(9), CStr(10.5), CStr(12), CStr(14), CStr(15), CStr(16), CStr(18), CStr(22), CStr(24), CStr(26)}
  Private FormatLabels As String() = New String() {CStr(26), CStr(24), CStr(22), CStr(18), CStr(16), CStr(15), CStr(14), CStr(12), CStr(10.5), CStr(9), CStr(7.5), CStr(6.5), CStr(6.5), CStr(7.5), CStr(9), CStr(10.5), CStr(12), CStr(14), CStr(15), CStr(16), CStr(18), CStr(22), CStr(24), CStr(26)}
  Private _emptyPrefixItems As String() = New String() {"", "", CStr(-1)}
  Private _initializing As Boolean = True
  Private _isLoaded As Boolean = True

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try

      If disposing AndAlso _components IsNot Nothing Then
        _components.Dispose()

      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

End Class
