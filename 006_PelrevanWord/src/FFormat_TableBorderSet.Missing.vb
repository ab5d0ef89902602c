Imports System.Reflection
Imports Microsoft.Office.Interop.Word

' The members of FFormat_TableBorderSet that its code calls and no file declared.
Partial Public Class FFormat_TableBorderSet
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>The tables of the selection, or of the document when none is selected.</summary>
    Private ReadOnly Property Tables As Tables
        Get
            Dim app As Application = WordAddin.AppGlobals.WordApplication
            Return CBackOpenWordObjects.BackTables(app.ActiveDocument, app.Selection).Item2
        End Get
    End Property

    Private Function GetNotifyIcon() As NotifyIcon
        Return NotifyIcon1
    End Function

    ''' <summary>
    ''' Sets the borders ticked in the grid (style and width per edge) in the given colour, and the
    ''' shading ticked in Report1, on every table not marked as formatted. -9999999 stands for no
    ''' colour chosen, which gives Word's automatic colour.
    ''' </summary>
    Private Sub SetTableBorder(app As Object, tables As Object, color As WdColor)
        Dim lineColor As WdColor = If(color = CType(-9999999, WdColor), WdColor.wdColorAutomatic, color)
        Dim oBorder As New CWordTableBorder()
        Dim row As Integer = 0
        For Each p As PropertyInfo In oBorder.GetType().GetProperties()
            If CBool(DataGridView1(3, row).Value) Then
                p.SetValue(oBorder, New CBorder(lineColor, CStr(DataGridView1(1, row).Value), CStr(DataGridView1(2, row).Value)))
            End If
            row += 1
        Next
        Dim oShading As New CTableShading()
        row = 1
        For Each p As PropertyInfo In oShading.GetType().GetProperties()
            If CBool(Report1(row, 2).Value) Then p.SetValue(oShading, CToolUtils.GetWordColor(Report1(row, 1).BackColor))
            row += 1
        Next
        CToolUtils.InitionalComBordeReg()
        For Each oTable As Table In DirectCast(tables, Tables)
            If Not CWordTableUtils.IsSetTableFormat(0, oTable) Then CToolUtils.SetTableBorderStyle(oTable, oBorder, oShading)
        Next
    End Sub
End Class
