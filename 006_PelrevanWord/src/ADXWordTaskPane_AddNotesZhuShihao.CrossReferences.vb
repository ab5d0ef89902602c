' Gathers cross-reference entries from Excel workbook names that contain "_Hlk" and turns them
' into title/body pairs for the task pane. LoadNotesAsync hands LoadComboItems to a background
' task. LoadContext holds the workbook, the owning pane and the result list that LoadNamedNotes
' fills. A hidden workbook is closed instead of read.
Imports System.Runtime.InteropServices
Imports AddinExpress.WD
Imports DynamicExpresso
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Common
Imports System.Threading
Imports Pelrevan.Tools

Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits ADXWordTaskPane

#Region "交叉引用"
    Partial Private Class NoteEntry
        Public Property Title As String
        Public Property Body As String
    End Class

    ''' <summary>
    ''' Async Sub, so the caller continues at once while LoadComboItems runs on a thread-pool task.
    ''' </summary>
    Private Async Sub LoadNotesAsync()
        Await System.Threading.Tasks.Task.Run(AddressOf LoadComboItems)
    End Sub

    Private NotInheritable Class LoadContext
        Public ActiveWorkbook As Microsoft.Office.Interop.Excel.Workbook
        Public OwnerPane As ADXWordTaskPane_AddNotesZhuShihao
        Public NoteList As List(Of NoteEntry)

        ''' <summary>
        ''' Copies only the workbook and the list reference, so both contexts share one list; a
        ''' Nothing source leaves every field unset.
        ''' </summary>
        Public Sub New(other As LoadContext)
            If other Is Nothing Then
                Return
            End If
            ActiveWorkbook = other.ActiveWorkbook
            NoteList = other.NoteList
        End Sub

        ''' <summary>
        ''' 加载交叉引用
        ''' </summary>
        ''' <remarks></remarks>
        Friend Sub LoadNamedNotes()
            ' Visibility of the first window decides between reading names and closing the
            ' workbook.
            Dim isVisible As Boolean = ActiveWorkbook.Windows(1).Visible
            If isVisible Then
                Dim oApp As Microsoft.Office.Interop.Excel.Application = OwnerPane.CurrentWorkbook.Application
                oApp.AskToUpdateLinks = False
                oApp.ScreenUpdating = True
                oApp.DisplayAlerts = False
                oApp = Nothing

                NoteList = New List(Of NoteEntry)()

                For Each oName As Microsoft.Office.Interop.Excel.Name In ActiveWorkbook.Names
                    If oName.NameLocal.Contains("_Hlk") Then
                        Dim entry = New NoteEntry()
                        entry.Title = oName.NameLocal
                        ' Replace strips every "=", not just the leading one: "=Sheet1!$A$1"
                        ' becomes "Sheet1!$A$1".
                        entry.Body = oName.RefersToLocal.ToString().Replace("=", "")

                        NoteList.Add(entry)

                        ' Stops after the sixteenth match, so the list never holds more than 16
                        ' entries.
                        If NoteList.Count = 16 Then
                            Exit For
                        End If
                    End If
                Next

                ' An empty result is reported as Nothing rather than an empty list.
                If NoteList.Count = 0 Then
                    NoteList = Nothing
                End If
            Else
                ' Shows the workbook path, closes the workbook without saving and clears the
                ' pane's reference to it.
                CToolUtils.NotisFyShow(Nothing, String.Format("{0}", OwnerPane.WorkbookPath), System.Windows.Forms.ToolTipIcon.Info, 200)
                OwnerPane.CurrentWorkbook.Close(False, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                OwnerPane.CurrentWorkbook = Nothing
            End If
        End Sub
    End Class
#End Region
End Class
