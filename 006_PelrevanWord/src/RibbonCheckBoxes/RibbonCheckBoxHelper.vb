' Treats an Add-in Express ribbon menu as a group of check boxes. It can find the first visible
' pressed item, set pressed states by caption, and show or hide items by their 1-based position.
' Each method casts its Object argument to ADXRibbonMenu and each control to ADXRibbonCheckBox.
Imports Pelrevan.Word
Imports AddinExpress.MSO

Namespace Global.RibbonCheckBoxes
    Module RibbonCheckBoxHelper
        ''' <summary>
        ''' 返回菜单中第一个可见且已选中的项
        ''' </summary>
        ''' <param name="menu"></param>
        ''' <returns></returns>
        Public Function FindVisibleCheckBox(menu As Object) As ADXRibbonCheckBox
            ' Items are scanned in menu order, so the earliest visible pressed item wins, and
            ' Nothing comes back when none qualify.
            For Each c As ADXRibbonCheckBox In DirectCast(menu, ADXRibbonMenu).Controls
                With c
                    If .Visible AndAlso .Pressed Then
                        Return c
                    End If
                End With
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' 按标题设置菜单下所有项的选中状态
        ''' </summary>
        ''' <param name="menu"></param>
        ''' <param name="menuKey"></param>
        ''' <param name="value"></param>
        Public Sub SetCheckBoxesByCaption(menu As Object, menuKey As Object, value As Boolean)
            For Each c As ADXRibbonCheckBox In DirectCast(menu, ADXRibbonMenu).Controls
                With c
                    ' The item whose caption matches gets the opposite of value, so with value
                    ' False only the named item ends up pressed.
                    If Not .Caption.Equals(DirectCast(menuKey, String)) Then
                        .Pressed = value
                    Else
                        .Pressed = Not value
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' 按序号设置菜单项是否可见
        ''' </summary>
        ''' <param name="menu"></param>
        ''' <param name="keys"></param>
        ''' <param name="value"></param>
        Public Sub SetVisibleForCodes(menu As Object, keys As Object, value As Boolean)
            Dim code As Byte
            For Each c As ADXRibbonCheckBox In DirectCast(menu, ADXRibbonMenu).Controls
                With c
                    ' code starts at 0 and is raised before the test, so positions are 1-based:
                    ' keys {2, 3} selects the second and third items.
                    code = CByte(code + 1)
                    If Array.IndexOf(DirectCast(keys, Byte()), code) > -1 Then
                        .Visible = value
                        ' Every item whose visibility is set is also unpressed, so an item hidden
                        ' here does not stay selected.
                        .Pressed = False
                    End If
                End With
            Next
        End Sub
    End Module
End Namespace
