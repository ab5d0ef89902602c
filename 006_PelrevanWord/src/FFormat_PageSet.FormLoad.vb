' Sets up the page-setup form on load. It reads the active Word document's section count and the
' section holding the selection's active end, and uses them to bound and prefill the start/end
' section pickers and the tip text. It then fills the font and separator lists, wires the
' navigation buttons, and initializes two layout panels from one XML file. Any failure is shown in
' an error box.
Imports DevComponents.Editors
Imports DevComponents.Editors.IntegerInput
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Windows
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Pelrevan.Word.CSupplier
Imports MSWord = Microsoft.Office.Interop.Word

Partial Public Class FFormat_PageSet
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "页面设置"
    Private Async Sub OnPageSetLoad(sender As Object, e As EventArgs) Handles Me.Load
        Dim sectionCount As Integer
        Dim currentPage As Integer
        Try
            sectionCount = WordAddin.AppGlobals.WordApp.ActiveDocument.Sections.Count
            ' This is a section number, so the defaults run from the selection's section to the
            ' last one: with 5 sections and the cursor in section 2, start is 2 and end is 5.
            currentPage = CInt(WordAddin.AppGlobals.WordApp.Selection.Information(MSWord.WdInformation.wdActiveEndSectionNumber))
            ' Tip.Text needs {0} and {1} placeholders for the section count and the current
            ' section.
            Me.Tip.Text = String.Format(Me.Tip.Text, sectionCount, currentPage)
            ' The maximums are set before the values so the defaults stay within range.
            Me.StartSection.MaxValue = sectionCount
            Me.BorderStartSection.MaxValue = sectionCount
            Me.EndSection.MaxValue = sectionCount
            Me.BorderEndSection.MaxValue = sectionCount
            Me.StartSection.Value = currentPage
            Me.EndSection.Value = sectionCount
            Me.BorderStartSection.Value = currentPage
            Me.BorderEndSection.Value = sectionCount
            Call CToolUtils.LoadFont(Me.ChineseFontName, "")
            Call CToolUtils.LoadFont(Me.EnglishFontName, "")
            Me.FontSize.Items.AddRange(Me._chineseFontNames)
            Me.SplitChar.Items.AddRange(Split(My.Settings.PageStartSet_SplitChars, "", -1, CompareMethod.Binary).Select(Function(s) s).ToArray())
            Dim navigation As UC_Navigation = Me.SectionNavigation
            AddHandler navigation.FirstButton.Click, AddressOf Me.OnFirstPageClick
            AddHandler navigation.PrevButton.Click, AddressOf Me.OnLastPageClick
            AddHandler navigation.NextButton.Click, AddressOf Me.OnCurrentPageClick
            AddHandler navigation.LastButton.Click, AddressOf Me.OnNoPageClick
            navigation = Nothing
            ' The second panel is initialized only after the first one finishes.
            Await Pelrevan.Tools.CToolUtils.InitionalFrm("FFormat_PageSetting.xml", Me.TableLayoutPanel1)
            Await Pelrevan.Tools.CToolUtils.InitionalFrm("FFormat_PageSetting.xml", Me.TableLayoutPanel5)
        Catch ex As Exception
            ' Because the handler is Async Sub, errors from the awaited calls are also caught
            ' here.
            Call MessageBox.Show(ex.ToString, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

    End Sub

#End Region
End Class
