' Refreshes DOCVARIABLE-style fields in a Word main document part. A helper gathers the fields, a
' second helper fills in their values and adds failures to a shared error list, and the main
' method then writes each field code and result text back into the XML. A field that gets no value
' receives a numbered error marker instead of text. CUpdateErrorResult carries each failure, and
' SplitRunText turns a multi-line string into one cloned run per line.
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml
Imports A = DocumentFormat.OpenXml.Drawing
Imports Pelrevan.Common.CUpdatePathControl_xml


Public Class CUpdateDocVariable_xml


    Public Shared Function UpdateDocVariableMain_xml(MyMainDoc As MainDocumentPart) As List(Of CUpdateErrorResult)
        Dim MyErrList As New List(Of CUpdateErrorResult)

        Try

            ' A Nothing list makes the method return Nothing instead of an error list, so callers
            ' must handle Nothing as well as an empty list.
            Dim mylistDocVariable As List(Of CDocVariable_xml) = CDocVariableUntils_xml.BackAllDocVariableField_xml(MyMainDoc)
            If mylistDocVariable IsNot Nothing Then
                CDocVariableUntils_xml.SetDocVariableValue_XML(mylistDocVariable, MyErrList)
                ' Counts the missing values, so the markers are numbered 1, 2, 3 in list order,
                ' and the same number appears in the tag message.
                Dim err As Integer = 0
                For Each MyDocVariable As CDocVariable_xml In mylistDocVariable
                    With MyDocVariable
                        ' Complex fields keep their code in a separate element; when that element
                        ' is absent, the simple field's instruction attribute holds the code.
                        If .xml_FieldCode IsNot Nothing Then
                            .xml_FieldCode.Text = .FieldCodeText
                        Else
                            .xml_simpleField.Instruction.Value = .FieldCodeText
                        End If

                        If .Value IsNot Nothing Then
                            .xml_FieldCharValuesRun.Elements(Of Text).First.Text = .Value
                        Else
                            err += 1
                            CToolUtils.AddUpdateXMLError(False, .xml_FieldCharValuesRun, err, False)
                            .UpdateErrorResult.Tag = $"标签【{err}】无法获取到对应关键字或固定文字的值"
                        End If
                    End With
                Next
            Else
                MyErrList = Nothing
                Return MyErrList
            End If
        Catch ex As Exception
            ' The exception is shown to the user and swallowed, so the list gathered so far is
            ' still returned.
            MessageBox.Show(ex.ToString, "标签替换错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally


        End Try

        Return MyErrList

    End Function

    Private Shared Sub SplitRunText(RunText As String, MyRun As Run)
        Dim MyText As Text = MyRun.Elements(Of Text).First
        Dim Lines() As String = RunText.Split(New Char() {vbLf(0)})
        MyText.Text = Lines(0)
        ' The run must sit directly in a paragraph, or this cast fails.
        Dim MyParagraph As Paragraph = CType(MyRun.Parent, Paragraph)
        Dim LastIndex As Integer = Lines.Length - 1
        ' Each new run is inserted right after MyRun, so the lines go in from last to first to
        ' keep their order. For "a\nb\nc", MyRun keeps "a", "c" goes after it, and then "b" goes
        ' between them. The clones copy MyRun's formatting.
        For i As Integer = LastIndex To 1 Step -1
            Dim NewRun As Run = New Run
            NewRun = CType(MyRun.Clone, Run)
            NewRun.Elements(Of Text).First.Text = Lines(i)
            MyParagraph.InsertAfter(Of Run)(NewRun, MyRun)
        Next
    End Sub

End Class


Public Class CUpdateErrorResult
    Sub New()
    End Sub
    Sub New(ErrorIndex As Byte, UpdateString As String, Tag As Object, TableOrVar As Boolean)
        ErrResultIndex = ErrorIndex
        Me.UpdateString = UpdateString
        Me.Tag = Tag
        Me.TableOrVar = TableOrVar
    End Sub
    Public Property ErrResultIndex As Byte
    Public Property UpdateString As String
    Public Property Tag As Object
    Public Property TableOrVar As Boolean
End Class
