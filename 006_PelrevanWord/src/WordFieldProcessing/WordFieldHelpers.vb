' Scans the fields and bookmarks of the active Word document and builds the text used for
' document-map entries. One case-insensitive Regex is built from a resource pattern and kept in
' FieldPattern; FindFieldsMatchingBookmarks and GetDefinPos both match field code against it.
' BuildDocMapNode makes the nodes that FormatDocMapEntries joins into display strings.
' GoToBookmark moves the selection to a named bookmark. Two of the functions catch their own
' errors, show them in a message box and return Nothing.
Option Strict Off
Imports Pelrevan.Word
Imports Microsoft.Office.Interop
Imports System.Text
Imports System.Text.RegularExpressions


Namespace Global.WordFieldProcessing
Module WordFieldHelpers
    ''' <summary>
    ''' 章节号
    ''' </summary>
    Public FieldPattern As Object

    ''' <summary>
    ''' The module constructor runs once, before any member of the module is first used, so
    ''' FieldPattern is always set before the scanning functions cast it to Regex.
    ''' </summary>
    Sub New()
        FieldPattern = New System.Text.RegularExpressions.Regex(My.Resources.msg130878, RegexOptions.IgnoreCase)
    End Sub

    ''' <summary>
    ''' Collects the name of each bookmark in the active document whose name contains a resource
    ''' substring, and returns an empty list when there are none.
    ''' </summary>
    Private Function getAllBookmarks() As List(Of String)
        Dim str As New List(Of String)
        Dim bms As Word.Bookmarks = WordAddin.AppGlobals.WordApp.ActiveDocument.Bookmarks

        For Each bm As Word.Bookmark In bms
            If bm.Name.Contains(My.Resources.msg130960) Then str.Add(bm.Name)
        Next
        Return str
    End Function

    ''' <summary>
    ''' 查询章节号
    ''' </summary>
    Public Function FindFieldsMatchingBookmarks(lst As List(Of BookmarkUpdate)) As List(Of BookmarkUpdate)

        Try
            Dim outList As New List(Of BookmarkUpdate)
            With outList
                ' For each field, the regex match on its code becomes the key. The second piece of
                ' that match, split on a resource separator, is formatted into a bookmark name.
                ' The field is kept only when lst has an entry with that bookmark name whose
                ' VarName differs from the match, and the field's current result text is saved as
                ' Before.
                For Each myfield As Word.Field In WordAddin.AppGlobals.WordApp.ActiveDocument.Fields
                    Dim text As String = myfield.Code.Text
                    If DirectCast(FieldPattern, Regex).IsMatch(text) Then
                        text = DirectCast(FieldPattern, Regex).Match(text).Value
                        If lst.Find(Function(x)
                                        Return x.BookmarkName.Equals(String.Format(My.Resources.msg83074, Split(text, My.Resources.msg55860)(1))) And Not x.VarName.Equals(text)
                                    End Function) IsNot Nothing Then
                            .Add(New BookmarkUpdate(text) With {.Before = myfield.Result.Text})
                        End If
                    End If
                Next
            End With
            Return outList
        Catch ex As Exception
            ' Any exception is shown in an error box owned by the active window, and Nothing is
            ' returned instead of a partial list, so callers must handle Nothing.
            MessageBox.Show(New CGetWinHandle(CToolUtils.GetActiveWindow()), ex.ToString(), My.Resources.msg12134, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 生成目录树单元
    ''' </summary>
    Public Function BuildDocMapNode(style As Byte, Listnum As Object, RngText As Object) As CSystem_Table.CDocMapTree
        Dim result As New CSystem_Table.CDocMapTree
        With result
            ' Style 0 keeps only the number, 1 only the text, and 2 or 3 keep both, each passed
            ' through ReplaceHideChar. Any other value sets neither property.
            Select Case style
                Case 0
                    .Listnum = CStringUtils.ReplaceHideChar(Listnum)
                    .RngText = ""
                Case 2, 3
                    .Listnum = CStringUtils.ReplaceHideChar(Listnum)
                    .RngText = CStringUtils.ReplaceHideChar(RngText)
                Case 1
                    .Listnum = ""
                    .RngText = CStringUtils.ReplaceHideChar(RngText)
            End Select
        End With
        Return result
    End Function

    ''' <summary>
    ''' 生成目录列表
    ''' </summary>
    Public Function FormatDocMapEntries(SOURCE As Dictionary(Of Byte, CSystem_Table.CDocMapTree), startLevel As Byte, splitStr As Object, showTitle As Boolean, showNum As Boolean) As List(Of String)
        Try
            Dim paraNumList As New List(Of String)
            ' Codes 8220 and 8221 are the Unicode left and right double quotation marks that wrap
            ' the entries.
            Dim leftChar As Char = Convert.ToChar(8220)
            Dim rightChar As Char = Convert.ToChar(8221)
            Dim ResultList As New List(Of String)
            ' A startLevel of 2 or less yields one string per entry. A startLevel of 3 yields a
            ' single string. Higher levels fall through and return an empty list.
            Select Case startLevel
                Case Is <= 2
                    If showTitle AndAlso showNum Then
                        For Each keyValuepair As KeyValuePair(Of Byte, CSystem_Table.CDocMapTree) In SOURCE
                            paraNumList.Add(String.Format(My.Resources.msg131072, New Object() {leftChar, keyValuepair.Value.Listnum, keyValuepair.Value.RngText, rightChar}))
                        Next
                    Else
                        For Each keyValuepair As KeyValuePair(Of Byte, CSystem_Table.CDocMapTree) In SOURCE
                            paraNumList.Add(String.Format(My.Resources.msg105888, keyValuepair.Value.Listnum, keyValuepair.Value.RngText))
                        Next
                    End If
                    Dim Str As String = ""
                    Dim i As Integer = 0
                    ' Str is rebuilt from the new entry, splitStr and the previous Str, so each
                    ' result holds all entries so far. For three entries, the first result is
                    ' built from one entry and the third from all three. The Reverse below then
                    ' puts the three-entry string first.
                    For Each var As String In paraNumList
                        If i = 0 Then
                            Str = String.Format(My.Resources.msg56388, var)
                        Else
                            Str = String.Format(My.Resources.msg78688, var, splitStr, Str)
                        End If
                        ' With the title but no numbers, the cleaned string is wrapped in the
                        ' quotation marks. Otherwise it goes through msg56388.
                        If showTitle AndAlso Not showNum Then
                            ResultList.Add(String.Format(My.Resources.msg78688, leftChar, CStringUtils.ReplaceReg.Replace(Str, ""), rightChar))
                        Else
                            ResultList.Add(String.Format(My.Resources.msg56388, CStringUtils.ReplaceReg.Replace(Str, "")))
                        End If
                        i += 1
                    Next
                    ResultList.Reverse()
                Case 3
                    ' Last of the reversed sequence is the first entry in SOURCE's enumeration
                    ' order, and it supplies the number and text. For keys 1, 2 and 3, key 1 gives
                    ' str and strNum becomes Listnum of 3 followed by Listnum of 2. An empty
                    ' SOURCE makes Last throw, which the Catch turns into Nothing.
                    Dim reversedSource = SOURCE.Reverse()
                    Dim minLevel = reversedSource.Last
                    Dim str As String = String.Format(My.Resources.msg105888, minLevel.Value.Listnum, minLevel.Value.RngText)
                    Dim strNum As New StringBuilder
                    Dim ret As String
                    If showTitle AndAlso showNum Then
                        For Each keyValuepair As KeyValuePair(Of Byte, CSystem_Table.CDocMapTree) In reversedSource.Where(Function(x) Not x.Key.Equals(minLevel.Key))
                            strNum.Append(keyValuepair.Value.Listnum)
                        Next
                        ret = String.Format(My.Resources.msg131100, New Object() {leftChar, strNum.ToString(), rightChar, splitStr, leftChar, str, rightChar})
                    Else
                        For Each keyValuepair As KeyValuePair(Of Byte, CSystem_Table.CDocMapTree) In reversedSource.Where(Function(x) Not x.Key.Equals(minLevel.Key))
                            strNum.Append(keyValuepair.Value.Listnum)
                        Next
                        ret = String.Format(My.Resources.msg78688, strNum.ToString(), splitStr, str)
                    End If
                    ' ReplaceReg runs before the optional quoting, so the quotation marks added
                    ' afterwards are never stripped.
                    ret = CStringUtils.ReplaceReg.Replace(ret, "")
                    If showTitle AndAlso Not showNum Then
                        ret = String.Format(My.Resources.msg78688, leftChar, ret, rightChar)
                    End If
                    ResultList.Add(ret)
            End Select
            Return ResultList
        Catch ex As Exception
            ' The error box is shown without an owner window, and Nothing is returned.
            MessageBox.Show(ex.ToString(), My.Resources.msg12134, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Returns the start and end positions of the code of each field whose match equals Str, joined
    ''' by a resource separator. Str must hold a String for the DirectCast to succeed. When no field
    ''' matches, the result is Nothing rather than an empty list.
    ''' </summary>
    Public Function GetDefinPos(ByVal Str As Object) As List(Of String)
        Dim document As Word.Document = WordAddin.AppGlobals.WordApp.ActiveDocument
        Dim lst As New List(Of String)
        With document
            For Each myfield As Word.Field In .Fields
                Dim text As String = myfield.Code.Text
                If DirectCast(FieldPattern, Regex).IsMatch(text) AndAlso DirectCast(FieldPattern, Regex).Match(text).Value.Equals(DirectCast(Str, String)) Then
                    lst.Add(myfield.Code.Start & My.Resources.msg13740 & myfield.Code.End)
                End If
            Next
        End With
        If lst.Count > 0 Then
            Return lst
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' The selection moves only if a bookmark named Str exists. Otherwise nothing happens.
    ''' </summary>
    Public Sub GoToBookmark(Str As Object)
        Dim exists As Boolean
        With CType(WordAddin.AppGlobals.WordApp.ActiveDocument, Word.Document)
            exists = .Bookmarks.Exists(Str)
            If exists Then
                .Application.Selection.GoTo(What:=Word.WdGoToItem.wdGoToBookmark, Name:=Str)
            End If
        End With
    End Sub

End Module
End Namespace
