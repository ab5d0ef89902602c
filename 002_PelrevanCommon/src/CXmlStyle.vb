' Static helpers read paragraph style data from an Open XML Wordprocessing styles part: they find
' a paragraph style by id, its paragraph properties and outline level, and the id of the style it
' is based on. The two value readers return Nothing instead of throwing when something is missing.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Data.Common

#Region "实体类"
Public Class CXmlStyle
    Public Shared Function GetStyleParagraphProperties(Style As DocumentFormat.OpenXml.Wordprocessing.Style) As DocumentFormat.OpenXml.Wordprocessing.StyleParagraphProperties
        Return Style.GetFirstChild(Of DocumentFormat.OpenXml.Wordprocessing.StyleParagraphProperties)
    End Function
    Public Shared Function GetStyle(Styles As DocumentFormat.OpenXml.Wordprocessing.Styles, StyleId As String) As DocumentFormat.OpenXml.Wordprocessing.Style
        For Each xStyle As DocumentFormat.OpenXml.Wordprocessing.Style In Styles.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Style)()
            ' A style with no Type attribute is treated as a paragraph style, and styles of other
            ' types that share the id are skipped. The first match in document order wins.
            If xStyle.Type Is Nothing OrElse xStyle.Type.Value = DocumentFormat.OpenXml.Wordprocessing.StyleValues.Paragraph Then
                If xStyle.StyleId = StyleId Then
                    Return xStyle
                End If
            End If
        Next
        Return Nothing
    End Function
    Public Shared Function GetStyleOutlinelevel(StyleParagraphProperties As DocumentFormat.OpenXml.Wordprocessing.StyleParagraphProperties) As String
        Try
            ' An outline level of 0 becomes "0". The Catch returns Nothing when the properties,
            ' the OutlineLevel element or its Val is absent.
            Return CStr(StyleParagraphProperties.GetFirstChild(Of DocumentFormat.OpenXml.Wordprocessing.OutlineLevel).Val.Value)
        Catch ex As Exception
            Return Nothing
        Finally
        End Try
    End Function
    Public Shared Function GetBasedOn(Style As DocumentFormat.OpenXml.Wordprocessing.Style) As DocumentFormat.OpenXml.Wordprocessing.BasedOn
        Return Style.GetFirstChild(Of DocumentFormat.OpenXml.Wordprocessing.BasedOn)
    End Function
    Public Shared Function GetBasedOnVal(BasedOn As DocumentFormat.OpenXml.Wordprocessing.BasedOn) As String
        Try
            ' The Catch returns Nothing when BasedOn is Nothing or has no Val.
            Return BasedOn.Val.Value
        Catch ex As Exception
            Return Nothing
        Finally
        End Try
    End Function
End Class
#End Region
