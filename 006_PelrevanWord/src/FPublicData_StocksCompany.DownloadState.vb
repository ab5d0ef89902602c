Imports Pelrevan.Tools
Imports DevComponents.DotNetBar
Imports Reporting
Imports System.ComponentModel
Partial Public Class FPublicData_StocksCompany
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend NotInheritable Class DownloadCompletionState
        ''' <summary>
        ''' Must be set before any download completes.
        ''' </summary>
        Public TargetCell As Cell

        Friend Sub OnDownloadFileCompleted(sender As Object, e As AsyncCompletedEventArgs)
            ' Downloads started without a user state mark the cell only when they succeed.
            If e.UserState IsNot Nothing OrElse (e.Error Is Nothing AndAlso Not e.Cancelled) Then
                TargetCell.Value = 1
            End If
        End Sub
    End Class
End Class
