' Loads formatting choices for the paragraph-format form and starts or saves their application.
' Toggling the auto-load check box first applies the paragraph format, then refills the combo box
' from stored rows and reloads the second report grid. The apply button chooses title or paragraph
' formatting from the selected tab and runs it asynchronously. Title styles are read from the
' active Word document, and the batch method either writes the first grid's rows to the database
' or saves the second grid.
Imports WordAddin
Imports System.Text.RegularExpressions

Imports DynamicExpresso
Imports SqlSugar

Imports Pelrevan.Common.Common
Imports Pelrevan.Tools

Imports WordInterop = Microsoft.Office.Interop.Word

Partial Public Class FFormat_ParFormatApply
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub AutoLoadWordStyle_CheckedChanged(a As Object, b As EventArgs) Handles AutoLoadWordStyle.CheckedChanged
        Try
            ' Called directly on the UI thread, unlike the button handler's asynchronous call, so
            ' the refill below waits until it returns.
            ApplyParagraphFormat(False)
            Dim FFStyle = (From v In CType(SqlClient, SqlSugarClient).GetConnection("").Queryable(Of CSystem_Table.CParApplyTextList)() Where Not v.Style.Equals("")).Select("").ToList
            ' Items are replaced, not appended.
            Me.ComboBox1.Items.Clear()
            Me.ComboBox1.Items.AddRange(FFStyle.Select(Function(v) v.FFormat).ToArray)
            With CType(Me.Report2, Reporting.Report)
                .LoadFullDoc(GetSqliteSettingConnectionString(), "代码", "ParApplyValue")
            End With

        Catch ex As Exception
            ' Any failure, including one from the apply step, shows an error box and skips the
            ' remaining steps.
            MessageBox.Show(ex.Message, Cap_Tip, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally

        End Try
    End Sub

    Private Function GetTitleApply_FromDoc() As List(Of CSystem_Table.ParApply_FromTitleApplyStyle)
        Dim Result As New List(Of CSystem_Table.ParApply_FromTitleApplyStyle)
        Dim R = New Regex(_Cap_TitleTextStyle)
        For Each _Style As WordInterop.Style In WordApp.ActiveDocument.Styles
            Dim StyleName = _Style.NameLocal
            ' Only paragraph and paragraph-only styles are considered; every other style type is
            ' ignored.
            If _Style.Type = WordInterop.WdStyleType.wdStyleTypeParagraph Or
               _Style.Type = WordInterop.WdStyleType.wdStyleTypeParagraphOnly Then
                If R.IsMatch(StyleName) Then
                    ' The first capture group of the title pattern becomes the level text, and
                    ' SetCheck starts at 0 for every match.
                    Result.Add(New CSystem_Table.ParApply_FromTitleApplyStyle With {
                               .StyleName = StyleName,
                               .TitleLevel = R.Match(StyleName).Groups(1).Value,
                               .SetCheck = 0})
                End If
            End If
        Next
        Return Result
    End Function

    Private Sub ButtonX1_Click(a As Object, b As EventArgs) Handles ButtonX1.Click
        Dim IsTitlePage As Boolean = Me.TabControl1.SelectedIndex = 0
        If IsTitlePage Then
            Dim TitleApply As New ApplyDelegate(AddressOf ApplyTitleFormat)
            ' BeginInvoke runs the method on a thread-pool thread with no callback, so the click
            ' returns at once and nothing waits for completion.
            TitleApply.BeginInvoke(Nothing, Nothing)
        Else
            Dim ParApply As New ApplyDelegate(AddressOf ApplyParagraphFormat)
            ParApply.BeginInvoke(Nothing, Nothing)
        End If
    End Sub

    Private Sub BatchApplyFixedFFormat(Optional ParFormat_Level As Byte = 0)
        ' Level 0, the default, takes the grid-to-database path; any other value only saves
        ' Report2.
        Dim IsCode As Boolean = ParFormat_Level = 0
        If IsCode Then
            With CType(Me.Report1, Reporting.Report)
                Dim SqlList As New List(Of String)
                ' Row 0 is skipped, so only rows 1 and later are written.
                For i As Integer = 1 To .RowCount - 1
                    ' Single quotes in each cell are doubled so they stay literal inside SQL
                    ' string literals; the cells are passed in the column order 2, 0, 1.
                    SqlList.Add(String.Format("",
                                              Convert.ToString(.Cell(i, 2).Value).Replace("'", "''"),
                                              Convert.ToString(.Cell(i, 0).Value).Replace("'", "''"),
                                              Convert.ToString(.Cell(i, 1).Value).Replace("'", "''")))
                Next
                CDoSql.BatchExeSqlListToDB(SqlList, 1)
            End With
        Else
            Me.Report2.Save()
        End If
    End Sub

End Class
