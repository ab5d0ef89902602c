' Parses one document field's code into the parts of a variable definition and rebuilds text from
' those parts. Setting FieldCodeText runs MyTextReg on the text, stores the match as VarID, then
' splits that match with FieldPartsReg groups 1 to 8 into directory, workbook, sheet, variable
' name, operation, operand, decimals and cell address. The getters of FieldCodeText, VarID,
' TheSameJdsTextDefine and ErrorStr format text from the current part properties. ExcelPath joins
' the directory and workbook, and PathExist checks that file on disk.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Imports Microsoft.Office.Interop.Word

Public Class CDocVariable
    Public Shared MyTextReg As Regex
    Private Shared FieldPartsReg As Regex
    Public Shared ReplaceCellAddress As Regex
    Shared Sub New()
        MyTextReg = New Regex("", RegexOptions.IgnoreCase)
        FieldPartsReg = New Regex("")
        ReplaceCellAddress = New Regex("")
    End Sub
    Private mFieldCodeText As String
    Private mVarID As String
    Private mValueText As String

    Public Sub New()
    End Sub

    Property FieldCodeText() As String
        Get
            ' VarID and two double-quote characters are passed as format arguments, so the result
            ' comes from the current parts and never from the stored mFieldCodeText.
            Return String.Format("", """"c, VarID, """"c)
        End Get
        Set(ByVal value As String)
            Try
                mFieldCodeText = value
                ' 开始匹配
                Dim matchText As String = MyTextReg.Match(mFieldCodeText).Value
                Me.VarID = matchText
                '将 FieldCodeText 进一步拆分为变量内容
                Me.DirName = FieldPartsReg.Match(matchText).Groups(1).Value.Replace(Chr(34), "")
                Me.WorkBookName = FieldPartsReg.Match(matchText).Groups(2).Value
                Me.WorkSheetName = FieldPartsReg.Match(matchText).Groups(3).Value
                Me.VarName = FieldPartsReg.Match(matchText).Groups(4).Value
                Me.Operation = FieldPartsReg.Match(matchText).Groups(5).Value
                Me.OperatValue = FieldPartsReg.Match(matchText).Groups(6).Value
                Me.Decimals = FieldPartsReg.Match(matchText).Groups(7).Value
                Me.CellAddress = FieldPartsReg.Match(matchText).Groups(8).Value
            Catch ex As Exception
                ' The exception is shown and swallowed, so parts assigned before the failure keep
                ' their new values.
                MessageBox.Show(ex.ToString, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Set
    End Property
    Property Field As Microsoft.Office.Interop.Word.Field
    Property VarID() As String
        Get
            Return String.Format("", DirName.Replace("", Chr(34)), WorkBookName, WorkSheetName, VarName, Operation, OperatValue, Decimals, CellAddress)
        End Get
        Set(ByVal value As String)
            mVarID = value
        End Set
    End Property
    Property DirName As String
    Property WorkBookName As String
    Property WorkSheetName As String
    Property VarName As String
    Public ReadOnly Property TheSameJdsTextDefine As String
        Get
            ' Only the first four parts are formatted, leaving out operation, operand, decimals
            ' and cell address, so this text depends only on the source location and variable
            ' name.
            Return String.Format("", DirName.Replace("", Chr(34)), WorkBookName, WorkSheetName, VarName)
        End Get
    End Property
    Property Count As Integer

    Property Value As String
    Property Operation As String

    Property OperatValue As String
    Property Decimals As String
    Property CellAddress As String

    ReadOnly Property ExcelPath As String
        Get
            ' Path.Combine returns WorkBookName alone when it is a rooted path, and throws when
            ' either part is Nothing.
            Return Path.Combine(DirName, WorkBookName)
        End Get
    End Property


    ReadOnly Property PathExist As Boolean
        Get
            ' File.Exists returns False instead of throwing for an invalid or inaccessible path.
            Return File.Exists(ExcelPath)
        End Get
    End Property

    Public ReadOnly Property ErrorStr As String
        Get
            Return String.Format("", ExcelPath, WorkSheetName, VarName)
        End Get
    End Property
    Public Property UpdateErrorResult As CUpdateErrorResult

    Property FieldIndex As String


End Class
