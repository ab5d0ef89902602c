' Nested inside CMakeTemplate are two plain property holders with no logic of their own.
' CTitleInfo carries a title's text, level and Id. TableTitle pairs a table index with a previous
' title's level and text, and with a parent title's level and ID.
Imports Microsoft.VisualBasic
Imports Pelrevan.Common
Imports Scripting
Imports ADOX
Imports Pelrevan.Word.WordApi
Imports Microsoft.Office.Tools.Word.Extensions
Imports DynamicExpresso
Imports DocumentFormat
Imports NPOI.XWPF.UserModel
Imports NPOI
Imports Pelrevan.Common.CEpPlus_Update.Office_Update_Utils
Imports Microsoft.Office.Tools.Word
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Vbe.Interop
Imports Microsoft.Office.Interop.Word
Imports Office = Microsoft.Office.Core
Imports Microsoft.Office.Interop.Word.WdSaveFormat
Imports System.Web
Imports Scripting.Dictionary
Imports Microsoft.Office.Interop.Word.WdFieldType
Imports System.Reflection.Emit
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.Drawing.Color
Partial Public Class CMakeTemplate


    Public Class CTitleInfo
        Public Property TitleText As String
        ''' <summary>
        ''' Levels are Byte, so only values from 0 to 255 can be stored.
        ''' </summary>
        Public Property Titlelevel As Byte
        Public Property Id As String

    End Class


    Public Class TableTitle
        Public Property TableIndex As Integer
        Public Property TablePrevLevel As Byte
        Public Property TablePrevText As String
        Public Property ParentTitleLevel As Byte
        ''' <summary>
        ''' This is a String, the same type as CTitleInfo.Id.
        ''' </summary>
        Public Property ParentTitleID As String

    End Class

End Class
