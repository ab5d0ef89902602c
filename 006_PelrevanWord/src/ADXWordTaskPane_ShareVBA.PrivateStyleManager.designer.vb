Imports System

Imports AddinExpress
Imports AddinExpress.WD
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports DevComponents.DotNetBar.Controls
Imports System.Runtime.CompilerServices

Partial Public Class ADXWordTaskPane_ShareVBA
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private WithEvents StyleManager2 As DevComponents.DotNetBar.StyleManager
End Class
