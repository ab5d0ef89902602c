' Sets up the template form's inputs and the borders on an Excel sheet's named ranges. Choosing a
' file, either through the text box's custom button or by picking an entry in the list box,
' updates TextBoxX1. Its TextChanged handler then lists matching files from that file's folder
' into both report lists. The shown and checkbox handlers keep the hints and defaults in step with
' the DantiChb choice. ApplyRangeBorders stands alone and works only through Excel interop on the
' worksheet it is given.
Imports Microsoft.Office.Interop.Excel

Imports Drarelin.Library
Imports DevComponents.DotNetBar
Imports Drarelin.Report.Common
Imports DevComponents.DotNetBar.Controls
Imports System.Security.Cryptography
Imports Newtonsoft.Json.Converters
Imports DynamicExpresso
Imports HtmlAgilityPack
Imports Pelrevan.Windows.Forms.Core
Imports Pelrevan.Windows.Forms

Imports NPOI.HSSF.UserModel
Imports System.IO
Imports NPOI.XSSF.UserModel
Imports NPOI.HSSF.Util


Partial Public Class FMakeTemplate_Elrazo
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' 给名称中含有指定文本的区域加边框
    ''' </summary>
    ''' <param name="ws"></param>
    ''' <remarks></remarks>
    Private Sub ApplyRangeBorders(ByVal ws As Microsoft.Office.Interop.Excel.Worksheet)
        Dim isfound As Boolean
        Dim rangeStr As Microsoft.Office.Interop.Excel.Range
        Dim edge1 As Microsoft.Office.Interop.Excel.Border
        Dim edge2 As Microsoft.Office.Interop.Excel.Border
        Dim edge3 As Microsoft.Office.Interop.Excel.Border
        Dim edge4 As Microsoft.Office.Interop.Excel.Border
        Dim edge5 As Microsoft.Office.Interop.Excel.Border
        Dim edge6 As Microsoft.Office.Interop.Excel.Border
        ' Walks the names in the sheet's own Names collection and matches each by substring
        ' against a looked-up resource text, so several ranges can share one marker.
        For Each name As Microsoft.Office.Interop.Excel.Name In ws.Names
            isfound = name.Name.Contains(LookupResource(79886))
            If isfound = True Then
                ' RefersToRange resolves the name to its cells, and all six borders below are
                ' styled on that one Range object.
                rangeStr = name.RefersToRange
                ' Each edge gets a continuous line with ColorIndex 0 and TintAndShade 0, and the
                ' same three settings repeat for the four outer edges and the two inside edges.
                edge1 = rangeStr.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                edge1.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                edge1.ColorIndex = 0
                edge1.TintAndShade = 0
                edge2 = rangeStr.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                edge2.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                edge2.ColorIndex = 0
                edge2.TintAndShade = 0
                edge3 = rangeStr.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                edge3.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                edge3.ColorIndex = 0
                edge3.TintAndShade = 0
                edge4 = rangeStr.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                edge4.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                edge4.ColorIndex = 0
                edge4.TintAndShade = 0
                ' The inside horizontal and vertical borders only show up when the range spans
                ' more than one row or column.
                edge5 = rangeStr.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                edge5.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                edge5.ColorIndex = 0
                edge5.TintAndShade = 0
                edge6 = rangeStr.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                edge6.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                edge6.ColorIndex = 0
                edge6.TintAndShade = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' 根据单体或合并选项设置提示和默认值
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown, DantiChb.CheckedChanged
        ' This handler runs on Shown and on every DantiChb toggle, so it reads HeBingChb each time
        ' rather than only once at startup.
        hebingreport.Enabled = HeBingChb.Checked
        ' When DantiChb is checked, the label hint and the combo default come from one pair of
        ' resources, and otherwise from the other pair.
        If DantiChb.Checked Then
            LabelX6.Text = LookupResource(110608)
            fuzhuCBoxEx.Text = LookupResource(111816)
        Else
            LabelX6.Text = LookupResource(111830)
            fuzhuCBoxEx.Text = LookupResource(111452)
        End If
    End Sub

    ''' <summary>
    ''' 选择主文件打开文件选择文件存在显示文件输出路径
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BrowseForFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxX1.ButtonCustomClick
        Dim path As String
        ' A Nothing result means the dialog produced no path, and in that case the sender is left
        ' unchanged.
        path = CToolUtils.OpenFileDialoge(LookupResource(111850), LookupResource(13026), Nothing)
        If path IsNot Nothing Then
            ' The path is written through late binding to a property of the sender whose name
            ' comes from a resource, so any control wired to this handler must expose that
            ' property.
            CallByName(sender, LookupResource(48036), CallType.Set, path)
        End If
    End Sub

    ''' <summary>
    ''' 点击列表显示所选项
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnTextBoxMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListBoxAdv1.MouseUp
        If ListBoxAdv1.SelectedItem IsNot Nothing Then
            ' Setting the text raises TextChanged, which reloads both report lists from the chosen
            ' file's folder.
            TextBoxX1.Text = ListBoxAdv1.SelectedItem.ToString()
        End If
    End Sub


    Private Sub OnNoOpEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' 根据所选文件所在文件夹加载报表列表
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LoadReportItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxX1.TextChanged
        Dim files() As String
        Dim path As String
        Dim ch As Boolean
        ' The folder of the typed path is used, not the path itself. Text with no folder part
        ' yields no existing directory, so the method returns early.
        path = IO.Path.GetDirectoryName(TextBoxX1.Text)
        ch = Directory.Exists(path)
        If ch = False Then
            Return
        End If
        ' Files that match the resource pattern are filtered by IsNotContainingText and mapped
        ' through GetFileNameOnly, and the same array then feeds both lists.
        files = Directory.GetFiles(path, LookupResource(111880)).Where(AddressOf IsNotContainingText).Select(AddressOf GetFileNameOnly).ToArray()
        ' Each list is cleared before the new items are added, so repeated text changes do not
        ' pile up duplicate entries.
        mugongsiReport.Items.Clear()
        mugongsiReport.Items.AddRange(files)
        hebingreport.Items.Clear()
        hebingreport.Items.AddRange(files)
    End Sub

End Class
