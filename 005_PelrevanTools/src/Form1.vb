' Form whose button reads stored settings and shows one entry in a message box.
Imports Pelrevan.Common

Public Class Form1
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The result is indexed by key name when the message is built.
        Dim dbconfig = CDoSql.SearchSetDbToDic("SqlConnString")
        MsgBox(dbconfig("未定义的配置"))
    End Sub
End Class
