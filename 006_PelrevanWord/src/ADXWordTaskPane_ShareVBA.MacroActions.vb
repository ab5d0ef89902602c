' Drives a Word task pane that lists macro records in the Report1 grid, shows the selected
' record's code in RichTextBox1, and lets the user save it, import it or run it against a document
' picked in ListBoxAdv1. The _paneState byte, set from SelectStyle, decides where the code comes
' from. In state 0 it is read from a UTF-8 file under the processed folder; in any other state it
' comes from column 4 of the grid. Saving writes an SQL row and writes the editor text to a file.
' Import and run first check that the chosen document's extension fits the row's type, then pass
' the editor text to MDoMacro, while search filters the cached _dataTable and rebinds the grid.
Imports System.IO
Imports System.Text
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Reporting

Partial Public Class ADXWordTaskPane_ShareVBA
    Inherits AddinExpress.WD.ADXWordTaskPane

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Index 0 puts the pane in file mode, where saving is disabled; any other index reloads data
    ''' with the flag True and enables SaveToLocal.
    ''' </summary>
    Private Sub RefreshStyleState(sender As Object, e As EventArgs) Handles SelectStyle.SelectedIndexChanged
        _paneState = CByte(SelectStyle.SelectedIndex)
        LoadReportData(_paneState <> 0)
        SaveToLocal.Enabled = _paneState <> 0
    End Sub

    ''' <summary>
    ''' Loads the clicked row's code into the editor; row indices of 0 or below are ignored
    ''' entirely.
    ''' </summary>
    Private Sub HandleCellEdit(sender As Object, e As CellEventArgs) Handles Report1.CellClick
        Try
            Dim activeReport As Report = Report1
            Dim row As Integer = GetSelectedRowIndex()
            If row > 0 Then
                If _paneState = 0 Then
                    Dim reportName As String = CStr(GetCellValue(GetCellAt(activeReport, row, 1)))
                    Dim macroName As String = CStr(GetCellValue(GetCellAt(activeReport, row, 3)))
                    ' The file name is built from columns 1 and 3 of the row through a format
                    ' resource, inside a resource-named subfolder of ProcessedPath.
                    Dim filePath As String = Path.Combine(WordAddin.AppGlobals.ProcessedPath, CStr(GetResourceObject(63452)), String.Format(CStr(GetResourceObject(63462)), reportName, macroName))
                    If File.Exists(filePath) Then
                        RichTextBox1.Text = File.ReadAllText(filePath, Encoding.UTF8)
                    Else
                        ' A missing file shows a message that includes the looked-up path instead
                        ' of raising an error.
                        RichTextBox1.Text = String.Format(CStr(GetResourceObject(63488)), filePath)
                    End If
                    ' A click in column 0 also saves the grid through SaveReportToSqlite and then
                    ' calls HandleError with the add-in host.
                    If GetCellColumnIndex(GetEventCell(e)) = 0 Then
                        SaveReportToSqlite(Report1, GetResourceObject(63514), GetResourceObject(63532), WordAddin.AppGlobals.FormattedMessage)
                        HandleError(GetAddinHost(GetCurrentAddin()))
                    End If
                Else
                    ' Outside state 0 the code is held in the grid itself, in column 4.
                    RichTextBox1.Text = CStr(GetCellValue(GetCellAt(activeReport, row, 4)))
                End If
            End If
            activeReport = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), CStr(GetResourceObject(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub ClearListItems(sender As Object, e As EventArgs)
        ListBoxAdv1.Items.Clear()
        ReloadPaneAsync()
    End Sub

    Private Sub SaveReportToDatabase(sender As Object, e As EventArgs) Handles SaveToLocal.Click
        Try
            Dim row As Integer = GetSelectedRowIndex()
            ' Nothing is saved when no valid row is selected or the editor is empty.
            If row > 0 AndAlso Not String.IsNullOrEmpty(RichTextBox1.Text) Then
                Dim activeReport As Report = Report1
                Dim sqlList As New List(Of String)
                Dim templateFile As String = CStr(GetCellValue(GetCellAt(activeReport, row, 2)))
                ' Columns 0, 2, 3, 1 and 5 fill the SQL format resource in that order; each one
                ' goes through EscapeSql so that a quote inside a value cannot end the literal.
                sqlList.Add(String.Format(CStr(GetResourceObject(63620)), EscapeSql(GetCellValue(GetCellAt(activeReport, row, 0))), EscapeSql(templateFile), EscapeSql(GetCellValue(GetCellAt(activeReport, row, 3))), EscapeSql(GetCellValue(GetCellAt(activeReport, row, 1))), EscapeSql(GetCellValue(GetCellAt(activeReport, row, 5)))))
                CDoSql.BatchExeSqlListToDB(sqlList, 1)
                ' This runs after the database batch, so a failing batch skips the file write and
                ' ends in the catch; here the file name uses columns 0 and 2.
                File.WriteAllText(Path.Combine(WordAddin.AppGlobals.ProcessedPath, CStr(GetResourceObject(63452)), String.Format(CStr(GetResourceObject(63462)), GetCellValue(GetCellAt(activeReport, row, 0)), templateFile)), RichTextBox1.Text)
                activeReport = Nothing
                CToolUtils.NotisFyShow(Nothing, CStr(GetResourceObject(63844)), ToolTipIcon.Info, 200)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), CStr(GetResourceObject(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles every single quote, so it's becomes it''s; a Nothing value becomes an empty string
    ''' through Convert.ToString.
    ''' </summary>
    Private Shared Function EscapeSql(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub ConfirmAndImport(sender As Object, e As EventArgs) Handles importToVBE.Click
        If GetSelectedRowIndex() > 0 Then
            ' The selected document must exist and its extension must match the type in column 1;
            ' otherwise an error box is shown and nothing is imported.
            If ListBoxAdv1.SelectedItem Is Nothing OrElse Not IsSameText(ListBoxAdv1.SelectedItem.ToString(), CStr(GetCellValue(GetCellAt(Report1, GetSelectedRowIndex(), 1)))) Then
                MessageBox.Show(CStr(GetResourceObject(63858)), CStr(GetResourceObject(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return
            End If
            Dim fileName As String = ListBoxAdv1.SelectedItem.ToString()
            If MessageBox.Show(String.Format(CStr(GetResourceObject(63910)), fileName), CStr(GetResourceObject(12134)), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim code As String = RichTextBox1.Text
                ' The editor text is written to a module and imported into the named document; the
                ' module name shown to the user is read from the returned dictionary under a
                ' resource key.
                Dim moduleResult As Dictionary(Of String, String) = MDoMacro.WriteStrToBasandImport(code, fileName)
                Dim result As String = Nothing
                If moduleResult IsNot Nothing Then result = moduleResult(CStr(GetResourceObject(13294)))
                If result IsNot Nothing Then
                    MessageBox.Show(String.Format(CStr(GetResourceObject(63946)), fileName, result), CStr(GetResourceObject(12134)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Else
                    ' A Nothing result from the import leads to this generic message.
                    MessageBox.Show(CStr(GetResourceObject(64024)), CStr(GetResourceObject(12134)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            End If
        End If
    End Sub

    Private Sub RunSelectedMacro(sender As Object, e As EventArgs) Handles DoMarco.Click
        If GetSelectedRowIndex() > 0 Then
            Dim column As Integer
            ' The type column depends on the chosen style: the style whose text equals resource
            ' 63064 uses column 1, and any other style uses column 0.
            If SelectStyle.Text = CStr(GetResourceObject(63064)) Then
                column = 1
            Else
                column = 0
            End If
            If ListBoxAdv1.SelectedItem Is Nothing OrElse Not IsSameText(ListBoxAdv1.SelectedItem.ToString(), CStr(GetCellValue(GetCellAt(Report1, GetSelectedRowIndex(), column)))) Then
                MessageBox.Show(CStr(GetResourceObject(63858)), CStr(GetResourceObject(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return
            End If
            Dim fileName As String = ListBoxAdv1.SelectedItem.ToString()
            If MessageBox.Show(String.Format(CStr(GetResourceObject(64068)), fileName), CStr(GetResourceObject(12134)), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim code As String = RichTextBox1.Text
                Dim result As Dictionary(Of String, String) = MDoMacro.WriteStrToBasandImport(code, fileName)
                If result IsNot Nothing Then
                    Dim moduleInfo As Dictionary(Of String, String) = result
                    ' Runs the freshly imported module's macro, then deletes that module so the
                    ' injected code does not stay in the document; a Nothing import result skips
                    ' both steps without any message.
                    MDoMacro.RunAppMacro(fileName, moduleInfo(CStr(GetResourceObject(13294))), New Object() {}, New Object)
                    DeleteMacroModule(GetObject(fileName), moduleInfo(CStr(GetResourceObject(13294))))
                    CToolUtils.NotisFyShow(Nothing, String.Format(CStr(GetResourceObject(13318)), moduleInfo(CStr(GetResourceObject(13294))), fileName), ToolTipIcon.Info, 200)
                    moduleInfo = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses one of two expected type strings by whether the lowercased extension contains a
    ''' resource substring, then compares it ordinally with the lowercased type; expected itself is
    ''' not lowercased.
    ''' </summary>
    Private Function IsSameText(fileName As String, fileType As String) As Boolean
        Dim expected As String
        If Path.GetExtension(fileName).ToLower().Contains(CStr(GetResourceObject(64100))) Then
            expected = CStr(GetResourceObject(64110))
        Else
            expected = CStr(GetResourceObject(64124))
        End If
        Return String.Equals(expected, fileType.ToLower())
    End Function

    Private Sub FillReportTable(sender As Object, e As EventArgs) Handles SearchText.ButtonCustomClick
        If _dataTable IsNot Nothing Then
            Dim activeReport As Report = Report1
            If SearchText.Text.Length > 0 Then
                ' The escaped search text fills both placeholders of the filter resource.
                Dim filter As String = String.Format(CStr(GetResourceObject(64136)), EscapeSql(SearchText.Text), EscapeSql(SearchText.Text))
                Dim rows As DataRow() = _dataTable.Select(filter)
                If rows.Length > 0 Then
                    SetReportDataSource(activeReport, rows.CopyToDataTable())
                Else
                    ' Clone yields an empty table with the same columns, because CopyToDataTable
                    ' throws when given no rows.
                    SetReportDataSource(activeReport, _dataTable.Clone())
                End If
            Else
                ' An empty search box restores the full cached table.
                SetReportDataSource(activeReport, _dataTable)
            End If
            BindReportData(activeReport)
            activeReport = Nothing
        End If
    End Sub

    Private Sub OnBeforeTaskPaneShow(sender As Object, e As ADXBeforeTaskPaneShowEventArgs) Handles MyBase.ADXBeforeTaskPaneShow
        ' The pane's visibility follows the task-pane setting read from the app settings before
        ' each show.
        SetFormVisible(Me, IsTaskPaneShown(GetAppSettings()))
    End Sub

    ''' <summary>
    ''' Appends running instances found for two resource-defined types to whatever the list already
    ''' holds; duplicates are not removed.
    ''' </summary>
    Private Sub LoadOpenDocuments()
        Dim files As New List(Of String)
        files.AddRange(CopenFilesList.GetRunningInstances(CStr(GetResourceObject(64100))))
        files.AddRange(CopenFilesList.GetRunningInstances(CStr(GetResourceObject(64226))))
        For Each fileName As String In files
            ListBoxAdv1.Items.Add(fileName)
        Next
    End Sub
End Class
