' Describes one document section's page numbering on top of inherited page setup. It keeps an
' active start/end pair and an adjusted pair, and renders each pair as display text. Orientation
' is also offered as a text label that maps to and from the numeric Orientation.
Imports Pelrevan.Word.CReportFormat

Public Class CSectionPageInfo
    Inherits CPageSetup
    Public Property SectionIndex As Integer  '节次
    Public Property ActiveStartPageNum As Integer  '节次起始页码
    Public Property ActiveEndPageNum As Integer  '节结束页码
    Public Property AdjustedEndPageNum As Integer  '修正后节结束页码
    Public Property AdjustedStartPageNum As Integer  '修正后节起始页码
    Public Property StartingNumber As Integer '起始编号
    Public Property notRestartNumberingAtSection As Boolean  '不重新编号
    Public Property LinkToPrevious As Boolean
    Public ReadOnly Property AdjustedPageNumRange As String
        Get
            ' A one-page section shows a single number: 5 and 5 give "5", while 5 and 7 give
            ' "5-7".
            If AdjustedStartPageNum = AdjustedEndPageNum Then
                Return AdjustedStartPageNum
            Else
                Return String.Format("{0}-{1}", AdjustedStartPageNum, AdjustedEndPageNum)
            End If
        End Get
    End Property
    Public ReadOnly Property ActivePageNumRange As String
        Get
            If ActiveStartPageNum = ActiveEndPageNum Then
                Return ActiveStartPageNum
            Else
                Return String.Format("{0}-{1}", ActiveStartPageNum, ActiveEndPageNum)
            End If
        End Get
    End Property
    Public Property Str_Orientation As String
        Get
            If Orientation = 0 Then
                Return "纵向"
            Else
                Return "横向"
            End If
        End Get
        Set(value As String)
            ' Accepts the getter's own 纵向 or 横向, or numeric text.
            If value = "纵向" Then
                Me.Orientation = 0
            ElseIf value = "横向" Then
                ' An existing nonzero orientation is kept; only 0 becomes 1.
                If Me.Orientation = 0 Then Me.Orientation = 1
            Else
                ' Other text must convert to a byte from 0 to 255, or CByte throws.
                Me.Orientation = CByte(value)
            End If
        End Set
    End Property
End Class
