' Shared get-or-create helpers for Open XML Wordprocessing elements. Each one looks for a direct
' child of the requested type, appends a new one when none exists, and then reads the child back
' from the parent. AddRuns returns all runs, while the others return the first matching child.
' Callers can chain them, for example by taking a paragraph's runs and then each run's properties.
' Only AddUnderline and AddParagraphMarkRunProperties catch exceptions.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing
Public Class CXmlWRAMElement
    ''' <summary>
    ''' 检查是否存在下划线，如果不存在，添加双下划线 w:u w:val="double"
    ''' </summary>
    ''' <param name="Parent"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AddUnderline(ByVal Parent As OpenXmlElement) As Underline
        ' On any exception, such as a Nothing parent, the error is shown and the function falls
        ' through without a Return, so the caller gets Nothing.
        Try
            Dim Underline As Underline
            ' An existing underline of any style is kept unchanged; only a missing one is created
            ' with the double style.
            If Parent.Elements(Of Underline)().Count = 0 Then
                Underline = New Underline() With {
                    .Val = UnderlineValues.[Double]
                }
                Parent.AppendChild(Underline)
            End If
            ' Reading back through Elements makes both branches return the same object; if several
            ' underlines exist, only the first is returned.
            Underline = Parent.Elements(Of Underline)().First()
            Return Underline
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user, with the
            ' caption taken from AppErrInfo.
            MessageBox.Show(ex.ToString, AppErrInfo(3558), MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' 无论是否发生异常，都会执行的代码
        End Try

    End Function
    ''' <summary>
    ''' 检查段落标记运行属性，如果不存在则添加
    ''' </summary>
    ''' <param name="ParagraphProperties"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AddParagraphMarkRunProperties(ByVal ParagraphProperties As ParagraphProperties) As ParagraphMarkRunProperties
        Try
            Dim ParagraphMarkRunProperties As ParagraphMarkRunProperties
            ' Existing mark run properties are reused rather than replaced, so settings already on
            ' them survive.
            If ParagraphProperties.Elements(Of ParagraphMarkRunProperties)().Count = 0 Then
                ParagraphMarkRunProperties = New ParagraphMarkRunProperties()
                ParagraphProperties.AppendChild(ParagraphMarkRunProperties)
            End If
            ParagraphMarkRunProperties = ParagraphProperties.Elements(Of ParagraphMarkRunProperties)().First()
            Return ParagraphMarkRunProperties
        Catch ex As Exception
            MessageBox.Show(ex.ToString, AppErrInfo(3558), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' 无论是否发生异常，都会执行的代码
        End Try
    End Function
    ''' <summary>
    ''' 检查段落运行符，如果没有就New Run追加到段落后面，有则遍历所有段落运行符
    ''' </summary>
    ''' <param name="Paragraph"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AddRuns(ByVal Paragraph As Paragraph) As IEnumerable(Of Run)
        ' This method has no Try block, so a Nothing paragraph raises to the caller, and an empty
        ' paragraph gets one empty Run.
        If Paragraph.Elements(Of Run)().Count = 0 Then
            Paragraph.AppendChild(New Run())
        End If
        ' Elements yields only direct Run children; runs nested inside other containers, such as
        ' hyperlinks, are not included.
        Dim Runs As IEnumerable(Of Run) = Paragraph.Elements(Of Run)()
        Return Runs
    End Function
    ''' <summary>
    ''' 选中段落运行所有运行属性
    ''' </summary>
    ''' <param name="Run"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AddRunProperties(ByVal Run As Run) As RunProperties
        If Run.Elements(Of RunProperties)().Count = 0 Then
            Dim RunProperties = New RunProperties()
            Run.AppendChild(RunProperties)
        End If

        ' This cannot be Nothing after the append above, and an existing RunProperties is returned
        ' as is.
        Dim RunProperties1 = Run.Elements(Of RunProperties)().FirstOrDefault()
        Return RunProperties1
    End Function
End Class
