' Saves pending edits to a source file that is open in Word or Excel, then copies that file into
' the add-in's processed folder. Each CopyFileContext instance carries the source path, the
' resulting target path and a workbook-open flag. Execute2 first saves the active Word document or
' the open workbook, depending on the document name, and only then copies the file.
Imports System.IO
Imports MsWord = Microsoft.Office.Interop.Word
Imports MsExcel = Microsoft.Office.Interop.Excel

Partial Public Class CToolUtils

    Friend NotInheritable Class CopyFileContext
        Public _documentName As String
        Public _isWorkbookOpen As Boolean
        Public _filePath As String
        Public _targetPath As String

        ''' <summary>
        ''' Copies every field from another context; passing Nothing leaves all fields at their
        ''' defaults (Nothing or False).
        ''' </summary>
        Public Sub New(ByVal other As CopyFileContext)
            If other Is Nothing Then
                Return
            End If
            _documentName = other._documentName
            _isWorkbookOpen = other._isWorkbookOpen
            _filePath = other._filePath
            _targetPath = other._targetPath
        End Sub

        ''' <summary>
        ''' _documentName must be set before calling, because ToUpper is called on it directly.
        ''' </summary>
        Friend Sub Execute2()
            Dim sType As String = _documentName.ToUpper()

            If sType = "" Then
                Dim oApp As MsWord.Application = CType(WordAddin.AppGlobals.WordApplication, MsWord.Application)
                oApp.DisplayAlerts = MsWord.WdAlertLevel.wdAlertsNone
                Dim oDoc As MsWord.Document = oApp.ActiveDocument
                Dim sFullName As String = oDoc.FullName
                ' An active document with no file on disk cannot be saved or copied, so the method
                ' sets the flag to False and exits before the copy.
                If Not File.Exists(sFullName) Then
                    oApp.DisplayAlerts = MsWord.WdAlertLevel.wdAlertsAll
                    CToolUtils.NotisFyShow(Nothing, "", System.Windows.Forms.ToolTipIcon.Error, 200)
                    _isWorkbookOpen = False
                    Return
                End If
                Try
                    oDoc.Save()
                Finally
                    oApp.DisplayAlerts = MsWord.WdAlertLevel.wdAlertsAll
                End Try
                oApp = Nothing
            ElseIf sType = "" Then
                If Global.Pelrevan.Common.CToolUtils.isOpened(_filePath) Then
                    Dim oWorkbook As MsExcel.Workbook = CType(GetObject(_filePath), MsExcel.Workbook)
                    ' The workbook is saved only when it has unsaved changes, with alerts turned
                    ' off while it saves.
                    If Not oWorkbook.Saved Then
                        oWorkbook.Application.DisplayAlerts = False
                        oWorkbook.Save()
                        oWorkbook.Application.DisplayAlerts = True
                    End If
                End If
            End If

            ' The target keeps the source file name, and File.Copy with True overwrites any
            ' earlier copy in the processed folder.
            _targetPath = Path.Combine(WordAddin.AppGlobals.ProcessedPath, "", Path.GetFileName(_filePath))
            File.Copy(_filePath, _targetPath, True)
        End Sub
    End Class

End Class
