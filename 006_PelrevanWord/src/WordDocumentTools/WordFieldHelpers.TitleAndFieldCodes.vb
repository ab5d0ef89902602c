' Rewrites table titles and field codes. NormalizeTableTitle reformats the number that
' TitleNumberRegex captures, and RefreshFieldText appends a resource string after the switch that
' FieldCodeRegex captures. UpdateFieldsInRange applies that rewrite to each matching field in a
' range and returns how many it changed.
Imports Pelrevan.Word
Imports Microsoft.Office.Interop.Word


Namespace Global.WordDocumentTools
Partial Module WordFieldHelpers

    ''' <summary>
    ''' 规范表格标题中的编号
    ''' </summary>
    Public Sub NormalizeTableTitle(wordTable As Table)
        Dim title As String = wordTable.Title
        Dim numberText As String = TitleNumberRegex.Match(title).Groups(1).Value
        ' Without a match, Groups(1).Value is empty, so the title only gets a fixed suffix
        ' appended.
        If Len(numberText) > 0 Then
            ' Going through an intermediate string lets occurrences of the first string end up as
            ' the third one without being touched by the second Replace, which rewrites the third.
            Dim formattedNumber As String = numberText.Replace(GetResourceString(128908), GetResourceString(111526)).Replace(GetResourceString(13740), GetResourceString(55840)).Replace(GetResourceString(111526), GetResourceString(13740))
            wordTable.Title = String.Format(GetResourceString(128916), title.Replace(numberText, ""), formattedNumber)
        Else
            wordTable.Title = title & GetResourceString(128942)
        End If
    End Sub

    ''' <summary>
    ''' 更新域代码
    ''' </summary>
    Public Sub RefreshFieldText(docField As Field)
        Dim code As String = docField.Code.Text
        Dim switchText As String = FieldCodeRegex.Match(code).Groups(1).Value
        docField.Code.Text = docField.Code.Text.Replace(switchText, switchText & GetResourceString(129018))
    End Sub

    ''' <summary>
    ''' 更新区域中符合要求的域，返回更新的个数
    ''' </summary>
    Private Function UpdateFieldsInRange(targetRange As Range) As Integer
        Dim count As Integer
        For Each docField As Field In targetRange.Fields
            If FieldCodeRegex.IsMatch(docField.Code.Text) Then
                RefreshFieldText(docField)
                count += 1
            End If
        Next
        Return count
    End Function

End Module
End Namespace
