Imports Pelrevan.Common
Imports MSWord = Microsoft.Office.Interop.Word

' The CDocVariableUtils_COM member its own update and the table update call and no file declares.
Partial Public Class CDocVariableUtils_COM

    ''' <summary>
    ''' Writes to each field the value of its Excel cell, read the way the XML update reads it
    ''' (SetDocVariableValue_XML): the field code is rewritten from its parts and the result takes
    ''' the value after the field's operation and decimals. A missing file or cell adds an error to
    ''' ErrorList and leaves the field unchanged. WholeDocument and Rng only tell where the list
    ''' came from.
    ''' </summary>
    Public Shared Sub UpdateDocVariableValue(ByVal VarList As List(Of CDocVariable), ByVal WholeDocument As Boolean, ByVal Rng As MSWord.Range, ByRef ErrorList As List(Of CUpdateErrorResult))
        If VarList Is Nothing Then Return
        If ErrorList Is Nothing Then ErrorList = New List(Of CUpdateErrorResult)
        ' Fields naming the same file, sheet and name read the cell once.
        Dim cache As New Dictionary(Of String, (value As String, path As String, CUpdateErrorResult As CUpdateErrorResult))
        For Each item As CDocVariable In VarList
            With item
                If Not IO.File.Exists(.ExcelPath) Then
                    ErrorList.Add(New CUpdateErrorResult(CUpdateErrorResult.ErrType.文件不存在, .ErrorStr, .Field, False))
                    Continue For
                End If
                Dim key As String = String.Join("|", .ExcelPath, .WorkSheetName, .VarName)
                If Not cache.ContainsKey(key) Then cache.Add(key, CDocVariableUntils_xml.GetOneDocVariableValue(item, True))
                Dim read = cache(key)
                If read.value Is Nothing Then
                    ErrorList.Add(New CUpdateErrorResult(read.CUpdateErrorResult.ErrResultIndex, .ErrorStr, .Field, False))
                    Continue For
                End If
                .Value = CDocVariableUntils_xml.CalculateFromatCellValue(read.value, .Operation, .OperatValue, .Decimals)
                .CellAddress = read.path
                .Field.Code.Text = .FieldCodeText
                .Field.Result.Text = .Value
                UpdatedCount += 1
            End With
        Next
    End Sub
End Class
