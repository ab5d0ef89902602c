Imports Microsoft.Office.Interop.Word
Imports WordAddin
Partial Public Class BookmarkUpdate
    ''' <summary>
    ''' 变量名称
    ''' </summary>
    Public Property VarName As String
    ''' <summary>
    ''' 书签名称
    ''' </summary>
    Public Property BookmarkName As String
    ''' <summary>
    ''' 修改前的内容
    ''' </summary>
    Public Property Before As String
    ''' <summary>
    ''' 修改后的内容
    ''' </summary>
    Public Property After As String
    ''' <summary>
    ''' 是否修改了
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Change As Boolean
        Get
            ' Throws if Before is Nothing.
            Return Not Before.Equals(After)
        End Get
    End Property
    ''' <summary>
    ''' 是否修改失败(用于手动修改失败后重新修改)
    ''' </summary>
    ''' <returns></returns>
    Public Property Fail As Boolean

    Public ReadOnly Property BookMarkExist As Boolean
        Get
            ' Checked live against whichever document is active.
            Return WordAddin.AppGlobals.WordApp.ActiveDocument.Bookmarks.Exists(BookmarkName)
        End Get
    End Property
    ''' <summary>
    ''' 结束序号
    ''' </summary>
    ''' <returns></returns>
    Public Property EndOutLinelevel As Byte
    ''' <summary>
    ''' 是否同时改变(新增、删除)章节
    ''' </summary>
    ''' <returns></returns>
    Public Property AbsoluteOrRelative As Boolean
    ''' <summary>
    ''' 变量名称
    ''' ,书签名称
    ''' ,到哪个序号结束
    ''' ,是否同时改变章节
    ''' </summary>
    ''' <param name="VarName"></param>
    Sub New(VarName As String)
        BookMarkDefault()
        Me.VarName = VarName
        ' Fields: 0 is unused here, 1 the bookmark suffix, 2 the end level, 3 the flag; fewer than
        ' four fields throws. Example: "A|3|2|True" gives ZJ3, 2, True.
        Dim strs() As String = Split(VarName, "|")
        BookmarkName = String.Format("ZJ{0}", strs(1))
        ' CByte throws on non-numeric text or values outside 0 to 255.
        EndOutLinelevel = CByte(strs(2))
        AbsoluteOrRelative = CBool(strs(3))
    End Sub
End Class
