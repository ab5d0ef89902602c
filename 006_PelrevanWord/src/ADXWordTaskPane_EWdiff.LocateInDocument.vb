' Moves the Word selection to a table or field that a report cell refers to. It also checks that a
' path exists before asking whether that workbook is open, and looks up resource strings by
' integer id.
Partial Public Class ADXWordTaskPane_EWdiff
    Inherits AddinExpress.WD.ADXWordTaskPane


    Private Sub ExportReportToWord(ByVal targetRport As Reporting.Report, ByVal mode As Byte)

        Dim curReport As Reporting.Report = targetRport
        Dim hc As Reporting.Cell = curReport.CurrentCell
        Dim nockMsg As String
        Dim nockIndex As Integer
        '内容超链接单机
        If hc.Row.Band = Reporting.Band.Detail AndAlso Len(curReport.Item(hc.RowIndex, mode).DataValue) > 0 Then
            nockMsg = curReport.Item(hc.RowIndex, mode).DataValue.ToString()
            If nockMsg.Contains(CStr(GetStringById(52314))) Then
                ' The text left after removing resource string 55846 must parse as an integer, or
                ' CInt throws; it is used as the Tables index.
                nockIndex = CInt(nockMsg.Replace(CStr(GetStringById(55846)), ""))
                ''定位激活文档到需要的位置
                WordAddin.AppGlobals.WordApp.ActiveDocument.Tables(nockIndex).Range.Select()
            ElseIf nockMsg.Contains(":") Then
                ' The number after the last colon is the field index, e.g. "a:b:3" gives 3, used
                ' as an absolute field position.
                nockIndex = CInt(Split(nockMsg, ":")(Split(nockMsg, ":").Length - 1))
                ''定位激活文档到需要的位置
                WordAddin.AppGlobals.WordApp.ActiveDocument.GoTo(Microsoft.Office.Interop.Word.WdGoToItem.wdGoToField, Microsoft.Office.Interop.Word.WdGoToDirection.wdGoToAbsolute, nockIndex).Select()
            End If
        End If
        curReport = Nothing

    End Sub

    Private Sub ValidateAndNotify( _
        ByVal text As String)
        Dim goT As Boolean
        Dim opened As Boolean
        goT = FileExists(text)
        ' A missing file shows an error notice and returns before IsWorkbookOpened is reached.
        If Not goT Then
            CToolUtils.NotisFyShow(Nothing, "不是表格", ToolTipIcon.Error, 200)
            Return
        End If
        opened = IsWorkbookOpened(text)

    End Sub

    ''' <summary>
    ''' This returns Object, so callers wrap the result in CStr.
    ''' </summary>
    Friend Shared Function GetStringById(ByVal id As Integer) As Object
        Return Global.ResourceLookup.ResourceStrings.BoxInt(id)
    End Function

End Class
