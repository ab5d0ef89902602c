' Startup helpers for the add-in: one runs ReplaceSettings in the background, one awaits an
' out-of-date check and returns its text with a derived flag, and one enables or disables ribbon
' controls by runtime type.
Imports AddinExpress.MSO
Imports Pelrevan.Update

Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' 在后台刷新设置
    ''' </summary>
    ''' <remarks></remarks>
    Private Async Sub StartBackgroundInit()
        ' Task.Run moves ReplaceSettings off the calling thread, and as an Async Sub the caller
        ' cannot await its completion.
        Await Task.Run(AddressOf ReplaceSettings)
    End Sub

    ''' <summary>
    ''' 检查是否过期
    ''' </summary>
    ''' <remarks></remarks>
    Private Async Function CheckOutDateAsync() As Task(Of (String, Boolean))
        Dim checkResult As String = Await MCheckOutDate.CheckIfOutDate(MPublic.SearchCheckInfo())
        Dim isOutDate As Boolean
        ' A result of Nothing, or any string other than the compared literal, leaves isOutDate
        ' False, and only a string equal to that literal sets it True.
        If checkResult Is Nothing Or (checkResult IsNot Nothing AndAlso Not checkResult.Equals("")) Then
            isOutDate = False
        Else
            isOutDate = True
        End If
        Return (checkResult, isOutDate)
    End Function

    ''' <summary>
    ''' 设置功能区控件的可用状态
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ApplyEnabledState(controls As ADXRibbonControlCollection, isEnabled As Boolean)
        For Each control As ADXRibbonCustomControl In controls
            Dim typeName As String = control.GetType().Name
            ' The runtime type name chooses which DirectCast is used, and a name that matches no
            ' Case leaves that control unchanged.
            Select Case typeName
                Case ""
                    DirectCast(control, ADXRibbonButton).Enabled = isEnabled
                Case ""
                    DirectCast(control, ADXRibbonMenu).Enabled = isEnabled
                Case ""
                    DirectCast(control, ADXRibbonSplitButton).Enabled = isEnabled
                Case ""
                    DirectCast(control, ADXRibbonGallery).Enabled = isEnabled
                Case ""
                    DirectCast(control, ADXRibbonCheckBox).Enabled = isEnabled
            End Select
        Next
    End Sub

End Class
