Partial Public Class UpdateMainForm
    ''' <summary>
    ''' .NET scales a TableLayoutPanel's absolute rows and columns with the form (AutoScaleMode.Dpi,
    ''' designed at 120 dpi); Mono scales the form only, so the button row ended below the client area.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        If Type.GetType("Mono.Runtime") Is Nothing Then Return ' .NET's TableLayoutPanel does it itself
        For Each row As RowStyle In TableLayoutPanel1.RowStyles
            If row.SizeType = SizeType.Absolute Then row.Height *= factor.Height
        Next
        For Each col As ColumnStyle In TableLayoutPanel1.ColumnStyles
            If col.SizeType = SizeType.Absolute Then col.Width *= factor.Width
        Next
    End Sub
End Class
