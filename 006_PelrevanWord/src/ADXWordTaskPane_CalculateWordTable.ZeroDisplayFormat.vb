' Sets the number format of a spreadsheet range from input text under the workbook set lock. Two
' fixed marker strings each produce a format that joins a bracketed prefix, a run of zeros
' RepeatCount long and the configured style name. Any other text gives an empty format.
Option Infer Off

Imports AddinExpress.WD
Imports SpreadsheetGear
Imports SpreadsheetGear.Drawing
Imports SpreadsheetGear.Windows.Forms

Partial Public Class ADXWordTaskPane_CalculateWordTable
    Inherits AddinExpress.WD.ADXWordTaskPane


#Region "设置0显示结果"

    ''' <summary>
    ''' 设置0为空格
    ''' </summary>
    Private Async Sub CalculateTableAsync(ByVal Range As IRange, ByVal InputText As String, ByVal RepeatCount As Byte)
        ' Empty input becomes "0", which matches neither marker, so it takes the Case Else branch.
        Dim bIsZero As Boolean = (Len(InputText) = 0)
        If bIsZero Then
            InputText = "0"
        End If
        Dim StyleName As String = If(My.Settings.TableCalculate_Set_Zerostyle = "", "", My.Settings.TableCalculate_Set_Zerostyle)
        Dim View As WorkbookView = Me.WorkbookView
        ' The lock is taken before the format is assigned and released right after it.
        View.ActiveWorkbookSet.GetLock()
        Dim PendingText As String = InputText
        Dim FormatText As String
        Select Case PendingText
            Case "-钢联"
                ' The zero run is written once and followed by the configured style name.
                FormatText = String.Format("[$-1]{0}{1}", StrDup(RepeatCount, "0"), StyleName)
            Case "-太钢"
                ' For example, a RepeatCount of 3 and an empty style setting give "[$-0]000".
                FormatText = String.Format("[$-0]{0}{1}", StrDup(RepeatCount, "0"), StyleName)
            Case Else
                FormatText = ""
        End Select
        Range.NumberFormat = FormatText
        View.ActiveWorkbookSet.ReleaseLock()
        View = Nothing
    End Sub
#End Region

End Class
