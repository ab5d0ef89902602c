' Applies a new path to the active Word document's tables or document-variable fields, in one of
' three modes chosen by a byte. The work runs as a task on the caller's synchronization context,
' and any exception it throws is shown in a message box. Modes 0 and 1 pass NewPath's text to the
' CChangePath helpers in different argument positions. Mode 2 hands off to ApplyPathChange.
Imports Pelrevan.Common
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.IO

Imports Norneto.Windows.Forms
Imports Pelrevan.Tools

Partial Public Class FTableAndSingleValue_AdvanceChangePath
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' applyToAll selects the document's tables over the DocVariable fields from BackFields. A mode
    ''' above 2 matches no case and changes nothing.
    ''' </summary>
    Private Async Sub StartPathChange(applyToAll As Boolean, mode As Byte)
        ' Set inside the task and read after the Await. It stays unassigned in mode 2 and when the
        ' task returns early.
        Dim remark As String

        ' The change runs on the UI thread, which owns the form's controls and Word's objects.
        Dim change As Task = Task.Factory.StartNew(
            Sub()
                Me.Text = ""

                Select Case mode
                    Case 0
                        ' A Return here ends only the task, so the code after the Await still
                        ' runs, including the notification.
                        If Not Directory.Exists(NewPath.Text) Then
                            Return
                        End If

                        If applyToAll Then
                            ' Documents with 50 or more tables use the XML-based routine instead
                            ' of the per-table one.
                            If WordAddin.AppGlobals.WordApp.ActiveDocument.Tables.Count >= 50 Then
                                CChangePath.Xml_ChangeTablePathMain(NewPath.Text, Nothing, Nothing)
                            Else
                                CChangePath.ChangeTablePathMain(
                                    WordAddin.AppGlobals.WordApp.ActiveDocument.Tables,
                                    NewPath.Text, Nothing, Nothing)
                            End If
                            remark = ""
                        Else
                            Dim fields As List(Of Microsoft.Office.Interop.Word.Field) =
                                CBackOpenWordObjects.BackFields(True, True,
                                    Microsoft.Office.Interop.Word.WdFieldType.wdFieldDocVariable).Item1
                            CChangePath.ChangeFieldPathMain(fields, NewPath.Text, Nothing, Nothing)
                            remark = ""
                        End If

                    Case 1
                        ' Mode 1 needs only non-empty text, which goes in the third argument
                        ' instead of the first.
                        If Len(NewPath.Text) = 0 Then
                            Return
                        End If

                        If applyToAll Then
                            ' The test here is strictly more than 50, so exactly 50 tables takes
                            ' the per-table routine in this mode but the XML routine in mode 0.
                            If WordAddin.AppGlobals.WordApp.ActiveDocument.Tables.Count > 50 Then
                                CChangePath.Xml_ChangeTablePathMain(Nothing, Nothing, NewPath.Text)
                            Else
                                CChangePath.ChangeTablePathMain(
                                    WordAddin.AppGlobals.WordApp.ActiveDocument.Tables,
                                    Nothing, Nothing, NewPath.Text)
                            End If
                            remark = ""
                        Else
                            Dim fields As List(Of Microsoft.Office.Interop.Word.Field) =
                                CBackOpenWordObjects.BackFields(True, True,
                                    Microsoft.Office.Interop.Word.WdFieldType.wdFieldDocVariable).Item1
                            CChangePath.ChangeFieldPathMain(fields, Nothing, Nothing, NewPath.Text)
                            remark = ""
                        End If

                    Case 2
                        ApplyPathChange(applyToAll)
                End Select
            End Sub, Threading.CancellationToken.None, TaskCreationOptions.None, TaskScheduler.FromCurrentSynchronizationContext()
        )
        ' A failed change, such as one with no document open, is shown like a failed browse.
        Try
            Await change
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Me.Text = ""

        If mode < 2 Then
            CToolUtils.NotisFyShow(Nothing, remark, ToolTipIcon.Info, 200)
        End If
    End Sub

End Class
