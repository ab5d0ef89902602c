' Handles clicks from four ribbon buttons by switching on the clicked button's caption. "开" loads
' the page-break tables in the background, sets which dependent buttons are enabled, and selects
' the first table. The other captions pass a fixed index to NavigateBreakPage.
Imports AddinExpress.MSO
Imports WordAddin

Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    Private Async Sub OnBreakPageButtonClick(ByVal Sender As Object, ByVal RibbonControl As AddinExpress.MSO.IRibbonControl, ByVal Pressed As Boolean) Handles PrevBreakTable.Click, NextBreakTable.Click, SearchBreakTable.Click, LastBreakTable.Click
        Dim button As ADXRibbonButton = CType(Sender, ADXRibbonButton)
        Select Case button.Caption
            Case "开"
                Dim bNoTables As Boolean = WordApp.ActiveDocument.Tables.Count = 0
                ' With zero tables, nothing is loaded, and the buttons and status bar keep their
                ' current state.
                If Not bNoTables Then
                    BreakPageTables = Await CBackOpenWordObjects.BackBreakPageTables()

                    ' A Nothing result disables all three dependent buttons.
                    If BreakPageTables Is Nothing Then
                        GetOwnerButton().Enabled = False
                        GetHelpButton3().Enabled = False
                        GetPrintButton3().Enabled = False
                    Else
                        GetOwnerButton().Enabled = True
                        ' With a count of 1, only the owner button turns on, because these two
                        ' need at least two tables.
                        GetHelpButton3().Enabled = BreakPageTables.Count > 1
                        GetPrintButton3().Enabled = BreakPageTables.Count > 1
                        BreakPageTables.First().WordTable.Select()
                        ' Resets Counter to 0 to match the first table, which is now selected.
                        Counter = 0
                    End If
                    WordApp.StatusBar = ""
                End If
            Case "分解全文"
                ' The captions map to indices 0, 1 and 2.
                NavigateBreakPage(0)
            Case "合并全文"
                NavigateBreakPage(1)
            Case "分解"
                NavigateBreakPage(2)
        End Select
    End Sub
End Class
