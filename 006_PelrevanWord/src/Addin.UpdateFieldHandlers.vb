' Ribbon click handlers that refresh Word content and report the outcome: one updates document
' variables, the other updates all tables. Each awaits its update, then passes the result and the
' bookmark task pane to ShowShowUpdateResultFormMain.
Imports System
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports WordTableUpdate

Imports VB = Microsoft.VisualBasic
Imports Pelrevan.Word.MainMenu

Partial Public Class Addin
    Inherits ADXAddinModule

    ''' <summary>
    ''' Two ribbon buttons share this handler, so both run the same document-variable update.
    ''' </summary>
    Private Async Sub OnUpdateDocVariablesClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles Updatedocvariable.Click, UpdateDanzhi_Field.Click

        Dim def = Await CDocVariableUtils_COM.UpdateDocVariableMain()

        ShowShowUpdateResultFormMain(def, UctlTabBookmark)
    End Sub


#Region "更新域"
    Private Async Sub OnUpdateSingleValueClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles UpdateCurrentTB.Click, RefreshTable_Table.Click

        Try
            ' This runs before the table update starts.
            RemoveTableCalculateEvent()

            Dim taskPane As ADXWordTaskPane = UctlTabBookmark

            Dim def = Await TableUpdater.UpdateAllTablesAsync(My.Settings.AddTableSet_UpdateSinglevalue, False)

            ShowShowUpdateResultFormMain(def, taskPane)
        Catch ex As Exception
            ' Any failure, including one from the awaited update, is shown as the full exception
            ' text.
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
#End Region
End Class
