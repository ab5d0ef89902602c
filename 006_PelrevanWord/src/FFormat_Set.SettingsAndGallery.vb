' Settings form for formatting options. On load it restores saved values from My.Settings and
' selects the first gallery entry, which fills Report1 with the file names that
' GalleryModule.ListMatchingFiles returns for the path chosen by ResolveSettingsPath. Saving
' copies the option controls back into My.Settings, persists them, stores the layout through
' CToolUtils.SaveFrmSet and closes the form.
Imports Pelrevan.Tools
Imports Microsoft.Office.Interop
Imports Pelrevan.Common
Imports DevComponents.DotNetBar.Controls
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Excel

Partial Public Class FFormat_Set
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
        Pelrevan.Tools.CToolUtils.InitionalFrm("Pelrevan.Word.FFormat_Set", TableLayoutPanel2)
        '读取配置文件
        Dim MySet As My.MySettings = My.Settings
        LastRowFirstColTextBox.Text = MySet.LastRowFirstColText
        BottomBorderDifCheckBox.Checked = MySet.SetBottomBorderDif
        AddThousandNoEndwith.Text = MySet.AddThousandNoEndwith
        ' The saved paragraph style index is kept in a field rather than applied to SelectParStyle
        ' here.
        _savedStyleIndex = MySet.SelectParStyle
        MySet = Nothing
        ' Changing the selected index raises SelectedIndexChanged, so ImportPageFormats runs and
        ' fills Report1.
        GallerySelect.SelectedIndex = 0
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Dim MySet As My.MySettings = My.Settings
        ' CInt(True) is -1 in VB, so the sum is -2 when both boxes are checked, 0 when neither is,
        ' and -1 when exactly one is. Only -1 fails the Mod 2 = 0 test, so style 2 means both or
        ' neither were checked.
        Dim isSame As Boolean = (CInt(SelectZongxiangPage.Checked) + CInt(SelectHengxiangPage.Checked)) Mod 2 = 0
        If isSame Then
            MySet.TableSelectPageOrientationStyle = 2
        Else
            Dim isZongxiang As Boolean = SelectZongxiangPage.Checked
            If isZongxiang Then
                MySet.TableSelectPageOrientationStyle = 0
            Else
                MySet.TableSelectPageOrientationStyle = 1
            End If
        End If
        MySet.SelectContainsFirstAndLast = SelectContainsFirstAndLast.Checked
        MySet.ParaAdd00 = ParaAdd00.Checked
        MySet.ParaRound2 = ParaRound2.Checked
        MySet.TableAdd00 = TableAdd00.Checked
        MySet.TableRound2 = TableRound2.Checked
        MySet.AddThousandNoEndwith = AddThousandNoEndwith.Text
        ' SelectedIndex must fit in a Byte, so an index of -1 raises OverflowException before Save
        ' is reached.
        MySet.SelectParStyle = CByte(SelectParStyle.SelectedIndex)
        MySet.FormatSetSplitBasicRow = SplitBasicRow.Checked
        MySet.FormatSetMergeCellIsBlank = MergeCellIsBlank.Checked
        MySet.LastRowFirstColText = LastRowFirstColTextBox.Text
        MySet.SetBottomBorderDif = BottomBorderDifCheckBox.Checked
        ' Only this call persists the values; the assignments above change the in-memory settings
        ' only.
        MySet.Save()
        MySet = Nothing
        Pelrevan.Tools.CToolUtils.SaveFrmSet("", TableLayoutPanel2, Nothing)
        Me.Close()
    End Sub

    Private Sub InitializeFormState(sender As Object, e As EventArgs) Handles SetFormatPaiChuxiang.Click
        ApplyHelperFlag("", True)
        Me.Close()
        QueryHelperFlag("", True)
        Me.Dispose()
    End Sub

    Private Sub ImportPageFormats(sender As Object, e As EventArgs) Handles GallerySelect.SelectedIndexChanged
        Try
            Dim DataPath As String = ResolveSettingsPath()
            Dim mlist As List(Of String) = HelperHost.GalleryModule.ListMatchingFiles(DataPath)
            If mlist IsNot Nothing Then
                ' Each name is wrapped in an anonymous object with a vFn property, which gives the
                ' grid a property to bind as a column.
                Dim FNlist As IEnumerable(Of Object) = mlist.Select(Function(vFn) New With {vFn}).ToList
                Report1.DataSource = FNlist
            Else
                ' When no list comes back, existing rows are removed and the data source is
                ' detached, so stale names do not remain.
                Report1.ClearRows()
                Report1.DataSource = Nothing
            End If
        Catch ex As Exception
            ' Errors are shown in a message box and are not rethrown, so the event handler returns
            ' normally.
            MessageBox.Show(ex.Message, "搜索预处理文件:", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Function ResolveSettingsPath() As String
        Dim path As String = Nothing
        ' Indices outside 0 to 2, including -1, leave the path as Nothing.
        Select Case GallerySelect.SelectedIndex
            Case 0
                path = ""
            Case 1
                path = ""
            Case 2
                path = ""
        End Select
        Return path
    End Function

    Private Function BuildRowDictionary() As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        With Report1
            If .RowCount > 1 Then
                ' Row 0 is skipped. Column 0 marks a row, column 1 gives the key and column 2
                ' gives the value.
                For rowIndex As Integer = 1 To .RowCount - 1
                    ' Abs accepts both 1 and -1, so a True cell value, which CInt turns into -1,
                    ' also counts as marked.
                    If Math.Abs(CInt(.Item(rowIndex, 0).Value)) = 1 Then
                        ' A duplicate key in column 1 makes Dictionary.Add throw
                        ' ArgumentException.
                        result.Add(CStr(.Item(rowIndex, 1).Value), CStr(.Item(rowIndex, 2).Value))
                    End If
                Next
            End If
        End With
        ' Callers get Nothing rather than an empty dictionary when no row is marked.
        If result.Count > 0 Then
            Return result
        Else
            Return Nothing
        End If
    End Function

    Private Sub ShowMergeResult(mode As Byte)
        ' Modes 0 and 1 pass different addin data to InvokeHelper; any other mode does nothing.
        Select Case mode
            Case 0
                InvokeHelper(GetAddinValue(GetCurrentAddin()), "", GetSharedObject())
            Case 1
                InvokeHelper(GetAddinName(GetCurrentAddin()), "", GetSharedState())
        End Select
    End Sub

    Private Sub OnBottomBorderChanged(sender As Object, e As EventArgs) Handles BottomBorderDifCheckBox.CheckedChanged
        ' The last-row text can be edited only while the bottom-border option is checked.
        LastRowFirstColTextBox.Enabled = BottomBorderDifCheckBox.Checked
    End Sub
End Class
