' Reads a border grid and a shading grid from the dialog, then applies the result to every table
' in Tables, all inside one Word custom undo record. Screen updating and alerts are switched off
' first through AppUpdateAndDisplayAlerts(False). Both settings objects are filled by reflection,
' so grid rows must line up with the order GetProperties returns.
Imports Microsoft.Office.Interop.Word
Imports System.Reflection
Imports Reporting
Imports DevComponents.DotNetBar

Partial Public Class FFormat_TableBorderSet
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles BorderButton.Click
        Dim oLinearBackColor As WdColor = CToolUtils.GetWordColor(Color.Red)
        Dim oBorder As CWordTableBorder
        Dim oShading As CTableShading

        CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApplication)
        Dim vba11 = WordAddin.AppGlobals.WordApplication.UndoRecord
        ' Every table change until EndCustomRecord forms one undoable step.
        vba11.StartCustomRecord(CStr(ResourceLookup.ResourceStrings.BoxInt(141594)))

        oBorder = New CWordTableBorder()
        Dim oBorderStyle As CBorder = Nothing
        Dim Style As Byte = 0
        Dim oDataGridView As DataGridView = Me.DataGridView1
        Dim ptys = oBorder.GetType().GetProperties()
        For Each propertyiterm As PropertyInfo In ptys
            ' Style is the grid row, starting at 0. For example, the third property reads row 2,
            ' and its column 3 checkbox decides whether that side gets a border.
            Dim bIsChecked As Boolean = CBool(oDataGridView(3, Style).Value)
            If bIsChecked Then
                ' Columns 1 and 2 supply the two border strings. The color is always the red set
                ' above.
                oBorderStyle = New CBorder(oLinearBackColor, CStr(oDataGridView(1, Style).Value), CStr(oDataGridView(2, Style).Value))
            Else
                oBorderStyle = Nothing
            End If
            ''border map to CBorder
            oBorder.GetType().GetProperty(propertyiterm.Name).SetValue(oBorder, oBorderStyle)
            Style = CByte(Style + 1)
        Next
        oDataGridView = Nothing

        oShading = New CTableShading()
        ' Shading properties read from row 1 onward, so row 0 of Report1 is never read.
        Style = 1
        Dim units As Report = Me.Report1
        Dim CurrentRowShadingProps = oShading.GetType().GetProperties()
        For Each propertyiterm As PropertyInfo In CurrentRowShadingProps
            Dim bIsChecked1 As Boolean = CBool(units(Style, 2).Value)
            If bIsChecked1 Then
                oShading.GetType().GetProperty(propertyiterm.Name).SetValue(oShading, CToolUtils.GetWordColor(units(Style, 1).BackColor))
            Else
                oShading.GetType().GetProperty(propertyiterm.Name).SetValue(oShading, Nothing)
            End If
            Style = CByte(Style + 1)
        Next
        units = Nothing

        ' Style is reused as a 1-based counter for the progress text.
        Style = 0
        CToolUtils.InitionalComBordeReg()
        For Each oTable As Table In Me.Tables
            Style = CByte(Style + 1)
            Me.TipLabel.Text = String.Format(CStr(ResourceLookup.ResourceStrings.BoxInt(141612)), Style, Me.Tables.Count)
            ' Tables for which IsSetTableFormat(0, table) is True are left unchanged.
            If Not CWordTableUtils.IsSetTableFormat(0, oTable) Then
                CToolUtils.SetTableBorderStyle(oTable, oBorder, oShading)
            End If
        Next
        vba11.EndCustomRecord()
    End Sub
End Class
