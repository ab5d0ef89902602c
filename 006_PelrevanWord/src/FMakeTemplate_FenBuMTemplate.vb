' Runs a multi-step form in which clicking a step item swaps the panel shown in MainPanel and
' highlights that item. On load, saved user settings fill the option controls and the first panel
' is shown. Step clicks prefill path boxes from the recent paths and flag any path whose file is
' absent. On close, the control values are written back to My.Settings and saved, so the next load
' restores them.
Imports DevComponents.DotNetBar
Imports Pelrevan.Tools
Imports System.IO

Partial Public Class FMakeTemplate_FenBuMTemplate
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim set_FenBuTMP_fzg_setting As My.MySettings

        ' Shows the first step panel before the settings are applied, so a highlighted step exists
        ' from the start.
        Me.ShowStepPanel(CType(Me.Panel1Frm, System.Windows.Forms.Panel), CType(Me.StepItem1, DevComponents.DotNetBar.StepItem))
        set_FenBuTMP_fzg_setting = My.Settings
        Me.TitleBackColor.BackColor = set_FenBuTMP_fzg_setting.MakeTpColor
        ' The drop-down choices come from splitting one stored list setting, and the next line
        ' restores the last chosen text.
        Me.ZeroShow.Items.AddRange(Split(My.Settings.ZeroShowTextList, "", -1, CompareMethod.Binary))
        Me.ZeroShow.Text = set_FenBuTMP_fzg_setting.ZeroShowText
        Me.TitleOption.Checked = set_FenBuTMP_fzg_setting.TitleFlag
        Me.AddSum.Checked = set_FenBuTMP_fzg_setting.AddSumFormula
        Me.AddColor.Checked = set_FenBuTMP_fzg_setting.TotalRowColorFlag
        ' Clears only this local reference; My.Settings itself keeps its values.
        set_FenBuTMP_fzg_setting = Nothing
    End Sub


    Private Sub RefreshStepStates(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StepItem1.Click, StepItem2.Click, StepItem3.Click
        Dim pl As System.Windows.Forms.Panel = Nothing

        ' A property of the clicked step item, read by late binding, chooses which panel is shown
        ' and which fields are prefilled.
        Select Case CallByName(sender, "", CallType.Get)
            Case ""
                pl = CType(Me.Panel1Frm, System.Windows.Forms.Panel)
            Case ""
                Me.TwoExcelPath.Text = My.Settings.RecentExcelPath
                Me.AreaText.Text = ""
                ' The warning indicator shows when the remembered Excel file no longer exists, for
                ' example after it was moved.
                Me.TwoExcelPathExist.Visible = Not File.Exists(Me.TwoExcelPath.Text)
                pl = CType(Me.Panel2Frm, System.Windows.Forms.Panel)
            Case ""
                Me.WordPath.Text = My.Settings.RecentWordPath
                Me.ExcelPath.Text = My.Settings.RecentExcelPath
                Me.WordPathExist.Visible = Not File.Exists(Me.WordPath.Text)
                Me.ExcelPathExist.Visible = Not File.Exists(Me.ExcelPath.Text)
                pl = CType(Me.Panel3Frm, System.Windows.Forms.Panel)
        End Select

        Me.ShowStepPanel(pl, CType(sender, DevComponents.DotNetBar.StepItem))
    End Sub


    ''' <summary>
    ''' Clears the previous item's highlight and colours the new one. Each panel is added to
    ''' MainPanel and docked only once, then reused through BringToFront. Any exception is shown in
    ''' a message box instead of ending the click handler.
    ''' </summary>
    Private Sub ShowStepPanel(ByVal pl As System.Windows.Forms.Panel, ByVal item As DevComponents.DotNetBar.StepItem)
        Try
            If Me._currentStepItem IsNot Nothing Then
                Me._currentStepItem.BackColors = Nothing
            End If
            item.BackColors = New System.Drawing.Color() {System.Drawing.Color.DodgerBlue}
            If Not Me.MainPanel.Controls.Contains(pl) Then
                Me.MainPanel.Controls.Add(pl)
                pl.Dock = System.Windows.Forms.DockStyle.Fill
                pl.Visible = True
            End If
            pl.BringToFront()
            ' Remembered so the next call can reset this item's highlight.
            Me._currentStepItem = item
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' The Excel path is saved from ExcelPath, the third step's box, not from TwoExcelPath. The
    ''' sheet name is saved here but not read back by this form.
    ''' </summary>
    Private Sub SaveSettings(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.FormClosed
        Dim set_FenBuTMP_fzg_setting As My.MySettings
        set_FenBuTMP_fzg_setting = My.Settings
        set_FenBuTMP_fzg_setting.MakeTpColor = Me.TitleBackColor.BackColor
        set_FenBuTMP_fzg_setting.TitleFlag = Me.TitleOption.Checked
        set_FenBuTMP_fzg_setting.TotalRowColorFlag = Me.AddColor.Checked
        set_FenBuTMP_fzg_setting.AddSumFormula = Me.AddSum.Checked
        set_FenBuTMP_fzg_setting.ZeroShowText = Me.ZeroShow.Text
        set_FenBuTMP_fzg_setting.RecentWordPath = Me.WordPath.Text
        set_FenBuTMP_fzg_setting.RecentExcelPath = Me.ExcelPath.Text
        set_FenBuTMP_fzg_setting.RecentSheetName = Me.SheetName.Text

        ' Save persists the values so the next load and the step prefills see them.
        set_FenBuTMP_fzg_setting.Save()
        set_FenBuTMP_fzg_setting = Nothing
    End Sub


    Private Sub BrowseForFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StepOneWordPath.ButtonCustomClick
        Dim filePath As String
        filePath = CToolUtils.OpenFileDialoge("", "", Nothing)
        ' A Nothing result leaves the current path unchanged.
        If filePath IsNot Nothing Then
            Me.StepOneWordPath.Text = filePath
        End If
    End Sub

End Class
