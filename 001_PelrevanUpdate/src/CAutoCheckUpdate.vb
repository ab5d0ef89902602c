' Checks in the background whether a different version of the installed product is published, and
' offers to start the updater. CheckUpdateMain runs only when a network interface is available. It
' identifies the product through CToolUtils.BackSoftName and reads the local version from the
' registry. It then runs an XML lookup through the UpdateWorker delegate with BeginInvoke. The
' remote version comes back through the captured RemoteVersion variable, which the completion
' callback compares with the local one before prompting.
Imports System.IO
Imports System.Xml

Public Class CAutoCheckUpdate

    Public Shared Sub CheckUpdateMain()
        Try
            If CCheckNetwork.IsNetworkConnected Then
                MPublic.SoftName = CToolUtils.BackSoftName()
                Dim RemoteVersion As String
                Dim LocalVersion As String
                LocalVersion = MWriteOrReadReg.ReadRegistry(GetResourceString(338))
                ' RemoteVersion is captured by the lambda, so the value assigned inside is the one
                ' the callback reads later. It stays Nothing if the product matches neither name
                ' or no node matches.
                Dim addtoqueue = New UpdateWorker(Sub()
                                                      Dim doc As XmlDocument
                                                      Dim sel As XmlNodeList
                                                      doc = New XmlDocument()
                                                      Dim dic As Dictionary(Of String, String) = New Dictionary(Of String, String)
                                                      Dim str As String = MPublic.SoftName
                                                      ' The XML source is chosen by the product name; a
                                                      ' name matching neither resource returns early
                                                      ' without loading anything.
                                                      If str = GetResourceString(476) Then
                                                          doc.Load(GetResourceString(502))
                                                      ElseIf str = GetResourceString(488) Then
                                                          doc.Load(GetResourceString(5440))
                                                      Else
                                                          Return
                                                      End If
                                                      sel = doc.SelectSingleNode(GetResourceString(584)).ChildNodes
                                                      For Each node As XmlNode In sel
                                                          ' Names are lowercased before comparing. If several
                                                          ' children match, the last one's text is kept.
                                                          If (node.Name.ToLower().Equals(GetResourceString(5532))) Then
                                                              RemoteVersion = node.InnerText
                                                          End If
                                                      Next
                                                  End Sub)
                ' The lambda is passed as the AsyncCallback, so it runs only after the worker
                ' finishes and off the calling thread. Exceptions thrown in either lambda never
                ' reach the Catch below.
                addtoqueue.BeginInvoke(Sub()
                                           Dim hasUpdate As Boolean
                                           Dim choice As MsgBoxResult
                                           ' Any textual difference counts as an update, so an
                                           ' older remote version also triggers the prompt.
                                           hasUpdate = RemoteVersion IsNot Nothing AndAlso Not LocalVersion.Equals(RemoteVersion)
                                           If hasUpdate Then
                                               ' Question (32) plus AbortRetryIgnore (2) plus
                                               ' OkCancel (1) gives 35, which is Question with
                                               ' YesNoCancel (3). That is why the results tested
                                               ' are Cancel and Yes, and No does nothing.
                                               choice = MsgBox(String.Format(GetResourceString(5564), LocalVersion, RemoteVersion) & GetResourceString(5626),
                                                               MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, GetResourceString(5688))
                                               If (choice = MsgBoxResult.Cancel) Then
                                                   MWriteOrReadReg.WriteRegistry(GetResourceString(4828), GetResourceString(5752))
                                               Else
                                                   If (choice = MsgBoxResult.Yes) Then
                                                       Process.Start(GetResourceString(5700), Path.Combine(MPublic.MyAppPath, GetResourceString(5728)))
                                                   End If
                                               End If
                                           End If
                                       End Sub, Nothing)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, GetResourceString(356), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Delegate Sub UpdateWorker()

    Friend Shared Function GetResourceString(index As Integer) As String
        Return MessageCatalog.ResourceStrings.QYckCMcPOI(index)
    End Function

End Class
