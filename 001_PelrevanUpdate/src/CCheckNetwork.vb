' Tells the update check whether any network interface is up, using
' NetworkInterface.GetIsNetworkAvailable. This says nothing about whether the update source can be
' reached.
Imports System.Runtime.InteropServices

Public Class CCheckNetwork
    <DllImport("wininet.dll", EntryPoint:="InternetGetConnectedState")>
    Public Shared Function InternetGetConnectedState(ByRef conState As Integer, reader As Integer) As Boolean '检查是否能连上网络
    End Function

    '检查网络状态
    Public Shared ReadOnly Property IsNetworkConnected As Boolean
        Get
            Dim state As Integer = 0
            Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
        End Get
    End Property
End Class
