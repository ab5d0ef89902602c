' Reports network availability through the .NET NetworkInterface check, and also declares the
' wininet InternetGetConnectedState call, which the property does not use.
Imports System.Runtime.InteropServices

Public Class CCheckNetwork
  Public Shared ReadOnly Property IsNetworkConnected() As Boolean
    Get
      Dim state As Integer = 0
      Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Get
  End Property

  <DllImport("wininet.dll", EntryPoint:="InternetGetConnectedState")>
  Public Shared Function InternetGetConnectedState(<Out()> ByRef conState As Integer, ByVal reader As Integer) As Boolean
  End Function
End Class
