' Identifies which product is installed beside the application and reads version data from XML.
' BackSoftName decides by looking for marker files in MPublic.MyAppPath. SoftVersion loads the
' same XML source that CheckUpdateMain uses for the first product name.
Imports System.IO
Imports System.Xml

Public Class CToolUtils
    Public Shared Function BackSoftName() As String
        Dim strAppName As String
        Dim files As New List(Of String)
        files.Add(Path.Combine(MPublic.MyAppPath, GetResourceString(366)))
        files.Add(Path.Combine(MPublic.MyAppPath, GetResourceString(400)))
        files.Add(Path.Combine(MPublic.MyAppPath, GetResourceString(420)))
        files.Add(Path.Combine(MPublic.MyAppPath, GetResourceString(440)))
        ' Or does not short-circuit, so both File.Exists checks always run.
        Dim ischeck = File.Exists(files(0)) Or File.Exists(files(1))
        If ischeck Then
            strAppName = GetResourceString(476)
        End If
        ' This pair is checked after the first, so when files from both pairs exist the second
        ' name wins. When none exist, strAppName stays unassigned and Nothing is returned.
        Dim hasCode = File.Exists(files(2)) Or File.Exists(files(3))
        If hasCode Then
            strAppName = GetResourceString(488)
        End If
        Return strAppName
    End Function
    '2.获取软件的当前版本号
    Public Shared Function SoftVersion() As Dictionary(Of String, String)
        Dim VersionInfo As Dictionary(Of String, String) = New Dictionary(Of String, String)()
        Dim doc As XmlDocument = New XmlDocument()
        doc.Load(GetResourceString(502))
        Dim sel As XmlNodeList = doc.SelectSingleNode(GetResourceString(584)).ChildNodes
        For Each node As XmlNode In sel
            ' Dictionary.Add throws on a repeated key, so every child element of the selected node
            ' needs a distinct name.
            VersionInfo.Add(node.Name, node.InnerText)
        Next
        Return VersionInfo
    End Function

    Friend Shared Function GetResourceString(index As Integer) As String
        Return MessageCatalog.ResourceStrings.QYckCMcPOI(index)
    End Function

End Class
