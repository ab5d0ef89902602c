' Inside the add-in, a worker numbers the table captions in the active Word document from a
' template. ApplyTableTitles first checks that the document's first table already has a title row.
' It then passes the work to a COM routine for up to 200 tables, or to an XML routine above that.
' Both routines use the same caption pattern. The status bar shows progress, and a tray notice
' reports the outcome.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Drarelin.Report
Imports Pelrevan.Tools.CConstant
Imports Pelrevan.Tools.CFileUtils
Imports Pelrevan.Tools.CStringUtils
Imports Pelrevan.Tools.CTimeUtils
Imports Pelrevan.Tools.CUtils
Imports Pelrevan.Tools.CWordUtils
Imports Pelrevan.Tools.CExcelUtils
Imports Pelrevan.Word.tablewidth
Imports SqlSugar

Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Excel

Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    Partial Friend NotInheritable Class TableTitleWorker
        ''' <summary>
        ''' Both fields must be set before ApplyTableTitles runs, and the template path reaches
        ''' either routine unchanged.
        ''' </summary>
        Public TemplateFile As String
        Public Context As AddinContext

        Friend Sub ApplyTableTitles()
            Context.WordData.Application.StatusBar = "正在创建表标题..."
            If Context.WordData.Application.ActiveDocument.Tables.Count > 0 AndAlso CWordTableUtils.IsTableTitieExist(Context.WordData.Application.ActiveDocument.Tables(1)) = True Then
                ' Tables(1) is the first table, as Word collections start at 1. A document with no
                ' tables skips the lookup and shows the error notice.
                If Context.WordData.Application.ActiveDocument.Tables.Count <= 200 Then
                    ' Reading .Result blocks until the routine finishes, so the completion notice
                    ' appears only afterwards.
                    Dim blnRet As Boolean = CMakeTemplate.SetAllTableTitleInfo_Com(Context.WordData.Application.ActiveDocument.Tables, TemplateFile, "表%1-%2 ", Nothing).Result
                Else
                    Dim blnRet As Boolean = CMakeTemplate.SetAllTableTitleInfo_Xml(Context.WordApplication, TemplateFile, "表%1-%2 ", Nothing).Result
                End If
                CToolUtils.NotisFyShow(Nothing, "表标题创建完成", System.Windows.Forms.ToolTipIcon.Info, 200)
            Else
                CToolUtils.NotisFyShow(Nothing, "请先设置第一行为表标题行", System.Windows.Forms.ToolTipIcon.[Error], 200)
            End If
            ' Cleared on both branches so the progress text does not linger.
            Context.WordData.Application.StatusBar = ""
        End Sub
    End Class

    Friend NotInheritable Class WordContext
        Public Application As Microsoft.Office.Interop.Word._Application
    End Class


End Class
