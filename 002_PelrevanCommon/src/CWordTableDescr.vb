' Parses a Word table's description into two byte flags, kept with the table and its name, and
' formats them back into localized text.
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Word

Public Class CWordTableDescr
    'N+数字，表示表格无边框，无底纹
    'T+数字，表示表格无格式
    Public Sub New(ByVal Table As Table, ByVal TableName As String)
        Me.TableName = TableName
        Me.mDescr = Table.Descr
        Dim Reg As Regex = CToolUtils.TableDescrReg
        ' Len returns 0 for Nothing, so a missing, empty or non-matching description leaves both
        ' flags at 0.
        If Len(Me.mDescr) > 0 AndAlso Reg.IsMatch(Me.mDescr) Then
            Dim ms = Reg.Match(Me.mDescr)
            ' CByte throws if a captured group is not a whole number from 0 to 255.
            Me.NoBorderAndShape = CByte(ms.Groups(1).Value)
            Me.NoTableFormat = CByte(ms.Groups(2).Value)
        End If
        Reg = Nothing
        Me.Table = Table
    End Sub

    Private mDescr As String
    Private mTable As Table

    Public Property TableName As String
    Public Property NoBorderAndShape As Byte
    Public Property NoTableFormat As Byte
    Public Property Desc As String
        Get
            ' Rebuilt from the two flags on each read, not from mDescr.
            Return String.Format(LocalRes.PDFTableDescr, Me.NoBorderAndShape, Me.NoTableFormat)
        End Get
        Set(value As String)
            mDescr = value
        End Set
    End Property

    Public Property FirstCellParid As String
    Public Property Table As Table
        Get
            Return mTable
        End Get
        Set(value As Table)
            mTable = value
        End Set
    End Property
End Class
