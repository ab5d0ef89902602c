' On load, fills both font text boxes through CToolUtils.LoadFont, then awaits
' CToolUtils.InitionalFrm for four table layout panels, each with its own key string.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports DevComponents.DotNetBar.Metro.ColorTables
Imports Microsoft.Office.Interop

Partial Public Class FFormat_TableFormat
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Async Sub LoadFontsAsync(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CToolUtils.LoadFont(Me.ChineseFontTextBox, "")
        CToolUtils.LoadFont(Me.EnglishFontTextBox, "")

        ' Each call is awaited before the next starts, so the panels are initialised one at a time
        ' in this order.
        Await Pelrevan.Tools.CToolUtils.InitionalFrm("Lue", Me.TableLayoutPanel1)
        Await Pelrevan.Tools.CToolUtils.InitionalFrm("Rud", Me.TableLayoutPanel3)
        Await Pelrevan.Tools.CToolUtils.InitionalFrm("Rue", Me.TableLayoutPanel4)
        Await Pelrevan.Tools.CToolUtils.InitionalFrm("Lud", Me.TableLayoutPanel5)
    End Sub
End Class
