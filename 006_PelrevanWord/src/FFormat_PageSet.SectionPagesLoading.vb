' On tab selection, reads each section of the active Word document off the UI thread into a list
' of section page records, then binds that list to Report1. Start values are chained, each derived
' from the section before it.
#Region "Imports"

Imports System.Data.Common
Imports System.Data.SQLite
Imports System.Threading.Tasks

Imports DevComponents.DotNetBar
Imports Norneto.Windows.Forms.Application
Imports DocumentFormat.OpenXml
Imports Microsoft.Office.Interop

#End Region

Partial Public Class FFormat_PageSet
    Inherits DevComponents.DotNetBar.Office2007Form


#Region "RIBBON TAB RIBBONTABITEM7"

#Region "页眉页脚"

#Region "连续多节"


    Private Async Sub Button8_Click(sender As Object, e As EventArgs) Handles TabControl1.Selected

        ' Await resumes on the form's thread, so DataBind runs there.
        Dim sectionPages = Await LoadSectionPagesAsync()
        Report1.DataBind(sectionPages)

    End Sub


    Private Async Function LoadSectionPagesAsync() As Task(Of List(Of CSectionPageInfo))
        Dim sectionPages As New List(Of CSectionPageInfo)

        Await Task.Run(Sub()
                           Dim doc As Microsoft.Office.Interop.Word.Document = WordAddin.AppGlobals.WordApp.ActiveDocument
                           For Each section As Microsoft.Office.Interop.Word.Section In doc.Sections
                               sectionPages.Add(CPageNumberSet.LoadSectionInfo(section))
                           Next
                           doc = Nothing

                           ' The first section anchors the chain: its active start is page 1 and
                           ' its adjusted start is its own starting number.
                           sectionPages.First().ActiveStartPageNum = 1
                           sectionPages.First().AdjustedStartPageNum = sectionPages.First().StartingNumber

                           If sectionPages.Count > 1 Then
                               ' Runs in order because each entry reads the previous one's already
                               ' updated values; e.g. previous active end 8 gives active start 9,
                               ' and a continuing section after adjusted end 5 gets adjusted start
                               ' 6, while a restarting one uses its own starting number.
                               For index As Integer = 1 To sectionPages.Count - 1
                                   Dim pageInfo As CSectionPageInfo = sectionPages(index)
                                   pageInfo.StartingNumber = If(pageInfo.notRestartNumberingAtSection, sectionPages(index - 1).StartingNumber, pageInfo.StartingNumber)
                                   pageInfo.ActiveStartPageNum = sectionPages(index - 1).ActiveEndPageNum + 1
                                   pageInfo.AdjustedStartPageNum = If(pageInfo.notRestartNumberingAtSection, sectionPages(index - 1).AdjustedEndPageNum + 1, pageInfo.StartingNumber)
                                   pageInfo = Nothing
                               Next
                           End If
                       End Sub)

        Return sectionPages
    End Function


#End Region

#End Region

#End Region

End Class
