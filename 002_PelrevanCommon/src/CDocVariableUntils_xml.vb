' Finds DOCVARIABLE fields in a Word package's body, headers and footers, reshapes each into one
' field-code element and one result run, and fills them from named cells in Excel workbooks.
' BackAllDocVariableField_xml walks the parts and merges the output of the complex-field and
' simple-field scanners. The complex-field scanner edits the document tree as it goes by deleting
' the extra runs. SetDocVariableValue_XML resolves each variable's workbook, sheet and name
' through GetOneDocVariableValue and caches each lookup. That lookup reads from a running Excel
' instance over COM when the workbook is open, and from the file through NPOI otherwise.
' CalculateFromatCellValue applies the variable's arithmetic and rounding to the raw cell text
' before it is stored on the variable.
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Public Class CDocVariableUntils_xml
 
    ''' <summary>
    ''' Collects variables from each header part, then each footer part, then the body, and the
    ''' returned list keeps that order. Complex fields are tagged with the part kind through the
    ''' second argument; simple fields are not.
    ''' </summary>
    Public Shared Function BackAllDocVariableField_xml(MyMainDoc As DocumentFormat.OpenXml.Packaging.MainDocumentPart) As List(Of CDocVariable_xml)
        Dim p_List As New List(Of CDocVariable_xml)
        With MyMainDoc
            For Each header In .HeaderParts
                p_List.AddRange(BackOneDocVariableField_xml_field(header.Header, "headerPart"))
                p_List.AddRange(BackOneDocVariableField_xml_simpleField(header.Header))
            Next
            For Each footer In .FooterParts
                p_List.AddRange(BackOneDocVariableField_xml_field(footer.Footer, "footerPart"))
                p_List.AddRange(BackOneDocVariableField_xml_simpleField(footer.Footer))
            Next
            p_List.AddRange(BackOneDocVariableField_xml_field(.Document.Body, "DocumentPart"))
            p_List.AddRange(BackOneDocVariableField_xml_simpleField(.Document.Body))

        End With
        Return p_List

    End Function
    ''' <summary>
    ''' c is late-bound and cast to OpenXmlElement; n is the part label appended to "DOCVARIABLE" to
    ''' form FieldIndex. Each matched field is collapsed in place: extra field-code runs and extra
    ''' result runs are removed, so later updates write into one FieldCode and one Text. Any
    ''' exception, such as a missing sibling run, is shown in a message box, and an empty list is
    ''' returned for the whole part.
    ''' </summary>
    Private Shared Function BackOneDocVariableField_xml_field(c, n) As List(Of CDocVariable_xml)
        Try
            Dim p_List As New List(Of CDocVariable_xml)
            ' Takes Begin markers only; ToList snapshots them before the loop starts changing the
            ' tree.
            Dim MyFieldChar = (From p As FieldChar In CType(c, OpenXmlElement).Descendants(Of FieldChar)() Where p.FieldCharType.Value = FieldCharValues.Begin).ToList
            Dim I As Int32 = 0
            Dim index As Int32 = 0
            For Each myFieldchar0 In MyFieldChar
                Dim sb0 As New System.Text.StringBuilder
                Dim sb1 As New System.Text.StringBuilder
                Dim myList1 As New List(Of Run)
                ' These are the Begin marker's run and its paragraph; the later removals are done
                ' on this paragraph.
                Dim pr0 As Run = myFieldchar0.Parent
                Dim Parentpr0 As Paragraph = pr0.Parent
                Dim pr1 As Run = pr0.NextSibling(Of Run)
                Dim fieldCode0 As FieldCode = pr1.Elements(Of FieldCode)().FirstOrDefault
                Dim myFieldCode0 As FieldCode
                Dim myFieldCharValuesRun0 As Run = Nothing
                ' Only the first code run is tested for the keyword, so a field whose
                ' "DOCVARIABLE" is split across runs is not picked up.
                If fieldCode0.Text.Contains("DOCVARIABLE") Then
                    ' Walks sibling runs up to the End marker and appends every FieldCode text to
                    ' sb0. The first code element is kept and later code runs are queued for
                    ' removal. The run after the Separate marker is remembered as the start of the
                    ' displayed result.
                    While True
                        If fieldCode0 IsNot Nothing Then
                            sb0.Append(fieldCode0.Text)
                            If I = 0 Then
                                myFieldCode0 = fieldCode0
                            Else
                                myList1.Add(fieldCode0.Parent)
                            End If
                            I += 1
                        End If
                        pr1 = pr1.NextSibling(Of Run)
                        fieldCode0 = pr1.Elements(Of FieldCode)().FirstOrDefault
                        Dim FieldChar0 As FieldChar = pr1.Elements(Of FieldChar)().FirstOrDefault
                        If FieldChar0 IsNot Nothing Then
                            If FieldChar0.FieldCharType.Value = FieldCharValues.Separate Then
                                Dim r As Run = FieldChar0.Parent
                                myFieldCharValuesRun0 = r.NextSibling(Of Run)
                            ElseIf FieldChar0.FieldCharType.Value = FieldCharValues.[End] Then
                                I = 0
                                Exit While
                            End If
                        End If
                    End While
                    index += 1
                    ' Needs both a regex match on the code with the keyword removed and a result
                    ' section, so a field without a Separate marker is not returned.
                    If CDocVariable.MyTextReg.IsMatch(sb0.ToString.Replace("DOCVARIABLE", "")) AndAlso myFieldCharValuesRun0 IsNot Nothing Then
                        ' If the first result run holds no Text, an empty-text run is inserted
                        ' before it, so there is a Text element to write the value into.
                        If myFieldCharValuesRun0.Elements(Of Text)().FirstOrDefault Is Nothing Then
                            myFieldCharValuesRun0 = myFieldCharValuesRun0.InsertBeforeSelf(New Run(New Text("")))
                        End If
                        ' Gathers the following runs that carry Text into sb1 and stops at the
                        ' first run without one, typically the End marker run. For example, result
                        ' runs "1," and "234" leave "1,234" in the first run, and the second run
                        ' is queued for removal.
                        Dim myNextru0 As Run = myFieldCharValuesRun0.NextSibling(Of Run)
                        sb1.Append(myFieldCharValuesRun0.Elements(Of Text)().FirstOrDefault.Text)
                        While myNextru0 IsNot Nothing
                            If myNextru0.Elements(Of Text)().FirstOrDefault Is Nothing Then
                                Exit While
                            End If
                            myList1.Add(myNextru0)
                            sb1.Append(myNextru0.Elements(Of Text)().FirstOrDefault.Text)
                            myNextru0 = myNextru0.NextSibling(Of Run)
                        End While
                        myFieldCharValuesRun0.Elements(Of Text)().First.Text = sb1.ToString
                        Dim cdocVariable0 As New CDocVariable_xml
                        With cdocVariable0
                            .FieldCodeText = sb0.ToString.Replace("DOCVARIABLE", "")
                            .xml_FieldCode = myFieldCode0
                            .xml_FieldCharValuesRun = myFieldCharValuesRun0
                            ' With n = "footerPart", FieldIndex becomes "DOCVARIABLEfooterPart".
                            .FieldIndex = String.Format("DOCVARIABLE{0}", n)
                        End With
                        p_List.Add(cdocVariable0)
                        ' Removal waits until after the walk so that sibling navigation above is
                        ' not disturbed.
                        For Each item In myList1
                            Parentpr0.RemoveChild(item)
                        Next
                        myList1 = Nothing
                    End If
                End If
            Next
            Return p_List
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "提醒", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return New List(Of CDocVariable_xml)


    End Function
    ''' <summary>
    ''' Handles fldSimple fields, whose instruction sits in one attribute, so nothing is merged or
    ''' removed. c is late-bound.
    ''' </summary>
    Private Shared Function BackOneDocVariableField_xml_simpleField(c) As List(Of CDocVariable_xml)
        Dim p_documents = CType(c.Descendants(Of SimpleField)(), IEnumerable(Of SimpleField)) _
                         .Where(Function(s) CDocVariable.MyTextReg.IsMatch(s.Instruction.Value.Replace("DOCVARIABLE", ""))) _
                         .Select(Function(s) s) _
                         .ToList()
        If p_documents Is Nothing Then Return Nothing
        Dim myList As New List(Of CDocVariable_xml)
        For Each simpleField In p_documents
            Dim myCDocVariable_xml As New CDocVariable_xml() With {.FieldCodeText = simpleField.Instruction.Value.Replace("DOCVARIABLE", ""),
             .xml_simpleField = simpleField}
            ' Uses the field's first descendant run as the result run. When the field shows
            ' nothing, it appends a run with empty Text so callers get a run to write to.
            myCDocVariable_xml.xml_FieldCharValuesRun = If(simpleField.Descendants(Of Run).FirstOrDefault(), simpleField.AppendChild(New Run(New Text(""))))
            myList.Add(myCDocVariable_xml)

        Next
        Return myList

    End Function

    ''' <summary>
    ''' Returns the cell text, its address without dollar signs and, on the failure paths, an error
    ''' result of the 书签不存在 kind. Callers treat a Nothing value as failure. ComOrXml decides whether
    ''' the error carries myCDocVariable.Field.
    ''' </summary>
    Public Shared Function GetOneDocVariableValue(ByVal myCDocVariable As CDocVariable, ComOrXml As Boolean) As (value As String, path As String, CUpdateErrorResult As CUpdateErrorResult)
        ' Under Resume Next a failing call is skipped and leaves its target unset, which is why
        ' results are checked for Nothing rather than caught.
        On Error Resume Next
        Dim myCUpdateErrorResult As CUpdateErrorResult = Nothing


        Dim pExcel As String = myCDocVariable.ExcelPath
        Dim pSheet As String = myCDocVariable.WorkSheetName
        Dim pName As String = myCDocVariable.VarName
        Dim myCValue As String = Nothing
        Dim myCAddress As String = Nothing
        Dim pwb As Excel.Workbook
        Dim psht As Excel.Worksheet
        ' An open workbook is read through the running Excel instance, so unsaved edits are seen;
        ' otherwise the file on disk is read with NPOI.
        If CToolUtils.isOpened(pExcel) Then
            pwb = GetObject(pExcel)
            psht = pwb.Sheets(pSheet)
            If psht Is Nothing Then
                GoTo err
            End If
            If CToolUtils.IsExcelNameExist(psht, pName, False) Then
                Dim prg As Excel.Range = psht.Range(pName)
                ' Address(0,0) gives a relative A1 address such as "B3", and Text is the cell's
                ' displayed, formatted text.
                myCAddress = prg.Address(0, 0, Excel.XlReferenceStyle.xlA1)
                myCValue = prg.Text.ToString.Replace(":空白", "")
            Else
                GoTo err
            End If
        Else
            Dim p_ISheet As NPOI.SS.UserModel.ISheet = CNpoiExcelReaderHelper.GetISheet(pExcel, pSheet).Item2
            If p_ISheet Is Nothing Then
                GoTo err
            End If
            Dim p_IName As NPOI.SS.UserModel.IName = CNpoiExcelReaderHelper.GetIName(p_ISheet, pName)
            If p_IName Is Nothing OrElse p_IName.RefersToFormula.Contains("#REF!") Then
                GoTo err
            End If
            ' The name's formula has the form Sheet!$B$3, and the part after "!" becomes the cell
            ' reference. A missing row yields Nothing through the null-conditional call.
            Dim p_address As String = p_IName.RefersToFormula.Split("!"c)(1)
            Dim myCellReference As New NPOI.SS.Util.CellReference(p_address)
            Dim rr As NPOI.SS.UserModel.ICell = p_ISheet.GetRow(myCellReference.Row)?.GetCell(myCellReference.Col)
            myCValue = CExcelAreaToList_NPOI.FormatCellValue(rr).Replace(":空白", "")
            ' Err keeps the last error raised since Resume Next, so this check also catches
            ' failures in the NPOI calls above, not only in the formatting call.
            If Err.Number <> 0 Then myCValue = Nothing : GoTo err
            If Len(myCValue) = 0 Then
                ' An empty cell becomes "0" through implicit conversion, so a blank but existing
                ' cell is not treated as a failure.
                myCValue = 0
            End If
            myCAddress = p_address.Replace("$", "")

        End If


        GoTo finish
' Both failure paths arrive here with myCValue still Nothing.
err:
        If ComOrXml = True Then
            myCUpdateErrorResult = New CUpdateErrorResult(CUpdateErrorResult.ErrType.书签不存在, myCDocVariable.ErrorStr, myCDocVariable.Field, False)
        Else

            myCUpdateErrorResult = New CUpdateErrorResult(CUpdateErrorResult.ErrType.书签不存在, myCDocVariable.ErrorStr, Nothing, False)
        End If
finish:
        GetOneDocVariableValue = (myCValue, myCAddress, myCUpdateErrorResult)

    End Function

    ''' <summary>
    ''' Fills Value and CellAddress on each variable in place and appends errors to
    ''' CUpdateErrorResultList. It returns the same list, or Nothing if an exception is caught.
    ''' Lookups are cached per workbook, sheet and name, so repeated variables read Excel once.
    ''' </summary>
    Public Shared Function SetDocVariableValue_XML(ByRef CDocVariablelist As List(Of CDocVariable_xml), ByRef CUpdateErrorResultList As List(Of CUpdateErrorResult)) As List(Of CDocVariable_xml)
        Try
            Dim CellValueDic As New Dictionary(Of String, (String, String, CUpdateErrorResult))
            For Each pCDocVariable_xml In CDocVariablelist
                With pCDocVariable_xml
                    Dim pExcel As String = .ExcelPath
                    Dim pSheet As String = .WorkSheetName
                    Dim pName As String = .VarName
                    ' The cache key looks like "Path=a.xlsx-WorkSheetName=S1-VarName=Rev".
                    Dim myindex As String = String.Format("Path={0}-WorkSheetName={1}-VarName={2}", pExcel, pSheet, pName)
                    Dim myCValue As String
                    If IO.File.Exists(pExcel) Then

                        ' A cache hit reuses the raw value but applies this variable's own
                        ' operation and decimals, so two variables on the same cell can show
                        ' different results.
                        If CellValueDic.ContainsKey(myindex) Then

                            If CellValueDic(myindex).Item1 IsNot Nothing Then

                                .Value = CalculateFromatCellValue(CellValueDic(myindex).Item1, .Operation, .OperatValue, .Decimals)
                                .CellAddress = CellValueDic(myindex).Item2
                            Else
                                ' A cached failure gets a fresh error result with the cached kind
                                ' but this variable's ErrorStr, so each failing variable is
                                ' reported on its own.
                                .UpdateErrorResult = New CUpdateErrorResult(CellValueDic(myindex).Item3.ErrResultIndex, .ErrorStr, Nothing, False)
                                CUpdateErrorResultList.Add(.UpdateErrorResult)
                            End If
                        Else

                            ' Passing ComOrXml as False keeps the error result free of a Word
                            ' field reference.
                            Dim p_tuple As (value As String, path As String, CUpdateErrorResult As CUpdateErrorResult) = GetOneDocVariableValue(pCDocVariable_xml, False)
                            myCValue = p_tuple.value

                            If myCValue IsNot Nothing Then
                                .Value = CalculateFromatCellValue(myCValue, .Operation, .OperatValue, .Decimals)
                                .CellAddress = p_tuple.path
                            Else
                                '失败信息存放在获取数据公式内部
                                .UpdateErrorResult = p_tuple.CUpdateErrorResult
                                CUpdateErrorResultList.Add(.UpdateErrorResult)
                            End If
                            ' Failures are cached too, so a missing name is looked up only once.
                            CellValueDic.Add(myindex, (myCValue, p_tuple.path, p_tuple.CUpdateErrorResult))
                        End If
                    Else
                        ' The file check runs before the cache and its result is not cached, so
                        ' each variable on a missing path adds its own 文件不存在 error.
                        .UpdateErrorResult = New CUpdateErrorResult(CUpdateErrorResult.ErrType.文件不存在, .ErrorStr, Nothing, False)
                        CUpdateErrorResultList.Add(.UpdateErrorResult)
                    End If

                End With


            Next
            Return CDocVariablelist
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "提醒", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Empty input becomes the placeholder, and other input is trimmed. Arithmetic runs only when
    ''' the trimmed value is numeric and an operation is given; otherwise the value is returned as
    ''' it is.
    ''' </summary>
    Public Shared Function CalculateFromatCellValue(ByVal CellValue As String, ByVal Operation As String, ByVal Operatvalue As String, ByVal Decimals As String) As String
        Dim K As String
        If CellValue.Length = 0 Then
            CellValue = "[value-if-empty]"
        Else
            CellValue = Trim(CellValue)
        End If
        If IsNumeric(CellValue) AndAlso Len(Operation) > 0 Then
            Select Case Operation
                Case "除"
                    ' Val reads the leading number of the operand and of Decimals, giving 0 for
                    ' text. For example, "1234.567" with 除, "1000" and "2" gives 1.234567, rounded
                    ' to "1.23". Math.Round accepts 0 to 15 places.
                    K = System.Math.Round(CDbl(CellValue) / Val(Operatvalue), CInt(Val(Decimals)))
                Case "乘"
                    K = System.Math.Round(CDbl(CellValue) * Val(Operatvalue), CInt(Val(Decimals)))
                Case "加"
                    K = System.Math.Round(CDbl(CellValue) + Val(Operatvalue), CInt(Val(Decimals)))
                Case "减"
                    K = System.Math.Round(CDbl(CellValue) - Val(Operatvalue), CInt(Val(Decimals)))
                Case "[power]"
                    K = System.Math.Round(CDbl(CellValue) ^ Val(Operatvalue), CInt(Val(Decimals)))
                Case "[concatenate]"
                    ' Concatenation appends the operand text without rounding.
                    K = CellValue & Operatvalue
            End Select
            ' When the format marker is present, FormatNumber adds digit grouping at Decimals
            ' places. Concatenated values are returned as built.
            If CellValue.Contains("[format-marker]") AndAlso Operation <> "[concatenate]" Then
                CalculateFromatCellValue = FormatNumber(K, CInt(Val(Decimals))).ToString
            Else
                CalculateFromatCellValue = K.ToString
            End If
        Else
            CalculateFromatCellValue = CellValue
        End If

    End Function
End Class
