' Designer-side part of a DotNetBar Office 2007 style form. On creation it builds two 24-entry
' lookup arrays, one of font names and one of font sizes. The constructor then lays out the
' controls through InitializeLayout. Dispose releases the component container before handing off
' to the base form.
Imports Reporting
Imports Reporting.Report
Imports Microsoft.Office.Interop

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FFormat_PageSet
    Inherits DevComponents.DotNetBar.Office2007Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Filled from localized resource strings when the instance is created, so the names come from
    ''' the resource table rather than being fixed in code.
    ''' </summary>
    Private _chineseFontNames() As String = New String() {GetResourceString(91178), GetResourceString(91186),
                                                         GetResourceString(91194), GetResourceString(91202),
                                                         GetResourceString(91210), GetResourceString(91218),
                                                         GetResourceString(91226), GetResourceString(91234),
                                                         GetResourceString(91242), GetResourceString(91250),
                                                         GetResourceString(91258), GetResourceString(91266),
                                                         GetResourceString(91274), GetResourceString(91286),
                                                         GetResourceString(91298), GetResourceString(91306),
                                                         GetResourceString(91320), GetResourceString(91330),
                                                         GetResourceString(91340), GetResourceString(91350),
                                                         GetResourceString(91360), GetResourceString(91370),
                                                         GetResourceString(91380), GetResourceString(91390)}

    ''' <summary>
    ''' The numeric literals are implicitly converted to strings. The first twelve run from 26 down
    ''' to 6.5, and the last twelve repeat them in ascending order.
    ''' </summary>
    Private _fontSizes() As String = New String() {26, 24, 22, 18, 16, 15,
                                                   14, 12, 10.5, 9, 7.5, 6.5,
                                                   6.5, 7.5, 9, 10.5, 12, 14,
                                                   15, 16, 18, 22, 24, 26}

    Private _activeCell As Reporting.Cell

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeLayout()

    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose([Disposing] As Boolean)
        Try
            ' Components are released only on an explicit dispose. The Nothing check covers a form
            ' whose container was never created.
            If [Disposing] AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still disposes its own resources even if disposing
            ' the container throws.
            MyBase.Dispose([Disposing])
        End Try
    End Sub

End Class
