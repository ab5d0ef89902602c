' Handles a Word table formatting form. The apply button gathers the formatting options into a
' CTableFormatProperty, finds the tables to work on, and runs CSetTableFormat over each one inside
' a single custom undo record, with screen updating and alerts turned off during the loop. The
' other handlers keep the dialog consistent: the line spacing rule changes the unit label, a
' master checkbox drives the checkboxes in four panels, and two alignment checkboxes exclude each
' other. Closing the form writes the control values to My.Settings and then calls SaveFormLayout,
' which the apply button also calls first.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Tools.CTempletLibrary
Imports Pelrevan.Tools
Imports Pelrevan.Common
Imports Pelrevan.Common.CBackParaProporty
Imports Pelrevan.Common.CFFproperty
Imports System.Reflection
Imports Drarelin.Library.Report
Imports Pelrevan.Common.CTable
Imports Pelrevan.Update
Imports System.Xml.Serialization
Imports DevComponents.AdvTree
Imports Drarelin.Report
Imports WordAddin

Partial Public Class FFormat_TableFormat
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub ApplyTableFormat(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' Saving first means the font names and panel states are stored even if formatting
            ' fails later.
            SaveFormLayout()
            Dim paras As New CTableFormatProperty
            ' This call fills paras before it is inspected, and SetFormat later reads it through
            ' MyCTableFormatProperty.
            CToolUtils.SetCTableFormatSetProperty(paras)
            '判断是否有属性开启
            Dim ptyNames = paras.GetType.GetProperties.Where(Function(x)
                                                                 Return x.PropertyType Is GetType(Boolean) AndAlso x.GetValue(paras)
                                                             End Function).Select(Function(x)
                                                                                      Return x.Name
                                                                                  End Function).ToList
            Dim openCount As Byte = ptyNames.Count

            ' Item2 of the returned tuple holds the tables. Nothing ends the handler without a
            ' message, and the Finally block still restores alerts.
            Dim tTup = CBackOpenWordObjects.BackTables(WordApplication.ActiveDocument, WordApplication.Selection)
            Dim tables As Tables = tTup.Item2
            If tables Is Nothing Then Exit Sub
            Dim count As Integer = tables.Count
            If openCount > 0 AndAlso count > 0 Then
                ' A single table is formatted without asking. With more than one, the user must
                ' confirm, and No exits before anything is changed.
                If count = 1 Then
                Else
                    If MessageBox.Show(Me, "未选择表格，是否继续操作全部" & tables.Count & "个表格？", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Else
                        Exit Sub
                    End If
                End If
                UpdateAppAndDisplayAlerts(False, WordApplication)
                Dim cst As New CSetTableFormat
                cst.MyCTableFormatProperty = paras
                ' The bookmark added next and removed after the loop brackets the work, and the
                ' custom undo record lets one Undo revert every table.
                WordApplication.UndoRecord.StartCustomRecord("表格格式化")
                CBackOpenWordObjects.AddPelrevanOldSelectBM()
                Dim i As Integer
                For Each yy As Table In tables
                    i = i + 1
                    ' DoEvents lets the form and the status bar text repaint between tables, so a
                    ' run over five tables shows 1/5, 2/5 and so on.
                    System.Windows.Forms.Application.DoEvents()
                    WordApplication.StatusBar = String.Format("正在处理表格{0}/{1}", i, count)
                    ' Tables for which IsSetTableFormat(1, yy) returns True are skipped. The same
                    ' cst object is reused for each table by swapping WordTable.
                    If Not CWordTableUtils.IsSetTableFormat(1, yy) Then
                        cst.WordTable = yy
                        cst.SetFormat()
                    End If
                Next
                CBackOpenWordObjects.DeletePelrevanOldSelectBM()
                WordApplication.UndoRecord.EndCustomRecord()

                ' The completion notice appears only when several tables were processed.
                If count > 1 Then
                    CToolUtils.NotisFyShow(Nothing, "格式化表格完成", ToolTipIcon.Info, 200)
                End If
            Else
                CToolUtils.NotisFyShow(Nothing, "未选择指定内容不执行，请开启表格格式设置项目", ToolTipIcon.Warning, 200)
            End If
            ' The Finally block also restores these, and the Catch shows the exception message in
            ' an error box.
            UpdateAppAndDisplayAlerts(True, WordApplication)
        Catch ex As Exception
            UpdateAppAndDisplayAlerts(True, WordApplication)
            DevComponents.DotNetBar.MessageBoxEx.Show(ex.Message, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            UpdateAppAndDisplayAlerts(True, WordApplication)
            WordApplication.StatusBar = ""
        End Try
    End Sub

    Private Sub RefreshColumnState(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineSpacingRule.SelectedIndexChanged
        Dim cbx As System.Windows.Forms.ComboBox = Me.LineSpacingRule
        ' Indices 3 and 4 are measured in points, so selecting index 3 shows "设置值(磅)". Every other
        ' index shows the multiple label.
        Dim c As Boolean = cbx.SelectedIndex = 3 Or cbx.SelectedIndex = 4
        If c Then
            Me.RuleValue.Text = "设置值(磅)"
        Else
            Me.RuleValue.Text = "设置值(倍)"
        End If
        cbx = Nothing
    End Sub

    Private Sub ApplyPanelLayouts(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Dim cbxs As New List(Of System.Windows.Forms.TableLayoutPanel) From {TableLayoutPanel1, TableLayoutPanel3, TableLayoutPanel4, TableLayoutPanel5}
        For Each tabLayout In cbxs
            For Each cbx As Object In tabLayout.Controls
                ' Controls are matched by their ToString text containing "checkbox", and Checked
                ' is set late-bound, so any matching control in the four panels follows CheckBox1.
                If cbx.ToString().ToLower().Contains("checkbox") Then
                    cbx.Checked = CheckBox1.Checked
                End If
            Next
        Next
    End Sub

    Private Sub SaveSettings(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        Dim myset As My.MySettings
        myset = My.Settings
        myset.ChineseFontName = Me.ChineseFontTextBox.Text
        myset.EnglishFontName = Me.EnglishFontTextBox.Text
        myset.TableFontSize = CSng(Me.FontSize.Value)
        myset.TableRowHeight = CSng(Me.RowsHeight.Value)
        myset.NewTableBottomPadding = CSng(Me.BottomPadding.Value)
        ' Stored inverted: the setting is True when the checkbox is cleared.
        myset.NewTableDisableLineHeightGrid = Not Me.DisableLineHeightGrid.Checked
        myset.NewTableLeftPadding = CSng(Me.LeftPadding.Value)
        myset.NewTableLineSpacingExactly = CInt(Me.LineSpacingExatrly.Value)
        ' CByte throws OverflowException for a SelectedIndex of -1 (no selection) or a value above
        ' 255, which stops the save before Save runs.
        myset.NewTableLineSpacingRule = CByte(Me.LineSpacingRule.SelectedIndex)
        myset.NewTableRightPadding = CSng(Me.RightPadding.Value)
        myset.NewTableSpaceAfter = CByte(Me.SpaceAfter.Value)
        myset.NewTableSpaceAfterChar = CByte(Me.SpaceAfterChar.SelectedIndex)
        myset.NewTableSpaceBefore = CByte(Me.SpaceBefore.Value)
        myset.NewTableSpaceBeforeChar = CByte(Me.SpaceBeforeChar.SelectedIndex)
        myset.NewTableTopPadding = CSng(Me.TopPadding.Value)

        myset.TableFormatFirstColumn = CByte(Me.FirstColumn.SelectedIndex)
        myset.TableFormatLastColumn = CByte(Me.LastColumn.SelectedIndex)
        myset.TableFormatOtherColumn = CByte(Me.OtherColumn.SelectedIndex)
        myset.TableFormatTotalTextCellPosition = CByte(Me.TotalTextCell.SelectedIndex)
        myset.TableFormatNumberCell = CByte(Me.NumberComboBox.SelectedIndex)
        myset.TableFormatTextCell = CByte(Me.TextAliComboBox.SelectedIndex)
        myset.TableFormatTotalTextCell = CByte(Me.TotalTextComboBox.SelectedIndex)
        myset.TableTitleBold = Me.SetTitleBold.Checked
        myset.Save()
        myset = Nothing
        SaveFormLayout()
    End Sub

    Private Sub SaveFormLayout()
        Dim myset As My.MySettings
        myset = My.Settings
        myset.ChineseFontName = Me.ChineseFontTextBox.Text
        myset.EnglishFontName = Me.EnglishFontTextBox.Text
        myset.Save()
        myset = Nothing
        ' Each panel's control states are stored under their own key, and only the first panel
        ' names the two font text boxes.
        Pelrevan.Tools.CToolUtils.SaveFrmSet("Lue", TableLayoutPanel1, New List(Of String) From {"ChineseFontTextBox", "EnglishFontTextBox"})
        Pelrevan.Tools.CToolUtils.SaveFrmSet("Rud", TableLayoutPanel3, Nothing)
        Pelrevan.Tools.CToolUtils.SaveFrmSet("Rue", TableLayoutPanel4, Nothing)
        Pelrevan.Tools.CToolUtils.SaveFrmSet("Lud", TableLayoutPanel5, Nothing)
    End Sub

    Private Sub ToggleTableControls(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetCellAliCheckBox.Click
        ' Click is raised by user input rather than by setting Checked in code, so clearing the
        ' partner here does not fire the partner's handler.
        Dim c As Boolean = Me.PostionAliCheckBox.Checked
        If c Then
            Me.PostionAliCheckBox.Checked = False
        End If
    End Sub

    Private Sub RefreshTableOptions(ByVal sender As Object, ByVal e As System.EventArgs) Handles PostionAliCheckBox.Click
        ' Mirror of ToggleTableControls, so at most one of the two alignment options stays checked
        ' after a click.
        Dim c As Boolean = Me.SetCellAliCheckBox.Checked
        If c Then
            Me.SetCellAliCheckBox.Checked = False
        End If
    End Sub

End Class
