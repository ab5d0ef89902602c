' Restores and saves the values of a parent control's child controls as name/value settings.
' InitionalFrm reads a dictionary keyed by control name, finds each child by that name, and writes
' the value into a property chosen from the child's type text. SaveFrmSet walks the children,
' reads one property per recognised type, and writes them all as CSettings rows in a single call.
' Both show any exception in an error dialog instead of throwing it.
Imports SqlSugar
Imports System.Windows.Forms
Imports Pelrevan.Common

Public Class CToolUtils


    ''' <summary>
    ''' キーでコントロールの設定をロードして変数にはめ込む
    ''' </summary>
    ''' <param name="WhereSearch">検索キー</param>
    ''' <param name="ControlParent">親コントロール</param>
    Public Shared Async Function InitionalFrm(WhereSearch As String, ControlParent As Control) As Task(Of Boolean)

        ' The whole load runs on a worker thread that the caller awaits, and the function returns
        ' True whether or not loading failed.
        Await Task.Run(
        Sub()
            Try

                '設定の読み込み
                Dim a As Dictionary(Of String, Object) = CDoSql.SearchSetDbToDic(WhereSearch & CPARAM.DB_SETTING)
                Dim b() As String = {"checkbox", "textbox", "datetimepicker",
                                     "combobox", "radiobutton"}
                '設定の読み込み
                For Each p As KeyValuePair(Of String, Object) In a
                    Dim i As Byte = 0
                    ' Controls(key) returns Nothing for an unknown name, so the ToString call
                    ' below throws. The Catch then shows the error, and the remaining entries are
                    ' not applied.
                    Dim oSender As Object = ControlParent.Controls(p.Key)
                    For Each s As String In b
                        '設定したコントロールの情報を見つけ出す
                        If oSender.ToString.ToLower.Contains(s) Then
                            ' i is the position in b of the first entry found in the lowercased
                            ' ToString text. A value of 0 or 4 sets Checked, 1 sets Text, 2 sets
                            ' Value, and 3 sets the combo value.
                            Select Case i
                                Case 0, 4
                                    oSender.Checked = CBool(p.Value)
                                Case 1
                                    oSender.Text = CStr(p.Value)
                                Case 2
                                    oSender.Value = CDbl(p.Value)
                                Case 3
                                    ' For example, a stored "3" sets SelectedValue to 3.0, while a
                                    ' non-numeric value is written to Text instead.
                                    If IsNumeric(p.Value) Then
                                        oSender.SelectedValue = CDbl(p.Value)
                                    Else
                                        oSender.Text = p.Value
                                    End If
                            End Select
                            Exit For
                        End If
                        i += 1
                    Next
                Next
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub)
        Return True
    End Function

    ''' <summary>
    ''' 現在保持している変数の値をUpdateValueToSettingDBにて保存します。
    ''' </summary>
    ''' <param name="Style">この部分　CPARAM.ComboBox_"この部分"
    ''' 、もしくはCPARAM.DB + データベース名 + "の部分")</param>
    Public Shared Async Sub SaveFrmSet(Style As String, ControlParent As Control, Optional ComboboxSaveText As List(Of String) = Nothing)

        Dim cName As String
        Dim b() As String = {CPARAM.Column_textbox, CPARAM.Column_datalookupcombobox,
                            CPARAM.Column_datetimepicker, CPARAM.Column_checkbox}
        Dim lResult As List(Of CSettings) = New List(Of CSettings)

        Try
            For Each d As Object In ControlParent.Controls
                cName = d.ToString.ToLower
                ' Children whose Name contains "_nosave" in any letter case are never saved.
                If Not d.Name.ToString.ToLower.Contains("_nosave") Then
                    ' The first constant in b that appears in the lowercased ToString text picks
                    ' the branch, and children matching none are skipped.
                    Dim Class_Name As String = b.FirstOrDefault(Function(s) cName.Contains(s))
                    If Class_Name IsNot Nothing Then
                        Select Case Class_Name
                            Case CPARAM.Column_textbox
                                lResult.Add(New CSettings With {.Style = Style, .SetName = CStr(d.Name), .Value = CStr(d.Checked)})
                            Case CPARAM.Column_datalookupcombobox
                                lResult.Add(New CSettings With {.Style = Style, .SetName = CStr(d.Name), .Value = CStr(d.Text)})
                            Case CPARAM.Column_datetimepicker
                                lResult.Add(New CSettings With {.Style = Style, .SetName = CStr(d.Name), .Value = CStr(d.Value)})
                            Case CPARAM.Column_checkbox
                                ' Without a list, every control in this branch saves
                                ' SelectedValue. With a list, only the controls named in it are
                                ' saved, using Text, and the rest are dropped.
                                If ComboboxSaveText Is Nothing Then
                                    lResult.Add(New CSettings With {.Style = Style, .SetName = CStr(d.Name), .Value = CStr(d.SelectedValue)})
                                ElseIf ComboboxSaveText.Contains(d.Name.ToString) Then
                                    lResult.Add(New CSettings With {.Style = Style, .SetName = CStr(d.Name), .Value = CStr(d.Text)})
                                End If
                        End Select
                    End If
                End If
            Next
            ' Nothing is written until the loop finishes, so an exception while reading any
            ' control saves none of them.
            CDoSql.UpdateValueToSettingDB(lResult)
        Catch ex As Exception

            MessageBox.Show(ex.ToString, "エラー",
                             MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

End Class
