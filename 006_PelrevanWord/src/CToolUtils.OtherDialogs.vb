' The CToolUtils members the other dialogs (FCommon_HaveOpenExcellist, FOther_Set) call and no
' file declares: tool properties kept as user settings.
Partial Public Class CToolUtils

    ''' <summary>The user setting of that name; Nothing when no such setting exists.</summary>
    Public Shared Function ReadProperties(name As String) As String
        Try
            Return CStr(My.Settings(name))
        Catch ex As System.Configuration.SettingsPropertyNotFoundException
            Return Nothing
        End Try
    End Function

    Public Shared Sub SetProperties(name As String, value As String)
        My.Settings(name) = value
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' With write True binds the shortcut key to styleName and returns it; with False returns the
    ''' style bound to the key ("" when none). The bindings are "key TAB style" lines of the
    ''' ShortKeyStyles setting.
    ''' </summary>
    Public Shared Function WriteAndReadShortKeyFromPro(key As String, write As Boolean, styleName As String) As String
        Dim bindings As New Dictionary(Of String, String)
        For Each line As String In Split(My.Settings.ShortKeyStyles, vbLf)
            Dim parts As String() = Split(line, vbTab)
            If parts.Length = 2 Then bindings(parts(0)) = parts(1)
        Next
        If Not write Then
            Dim bound As String = Nothing
            Return If(bindings.TryGetValue(key, bound), bound, "")
        End If
        bindings(key) = styleName
        My.Settings.ShortKeyStyles = String.Join(vbLf, bindings.Select(Function(kv) kv.Key & vbTab & kv.Value))
        My.Settings.Save()
        Return styleName
    End Function
End Class
