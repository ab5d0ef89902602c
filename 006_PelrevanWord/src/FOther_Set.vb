''' <summary>
''' Lets the user set the company-information search site and bind styles of the active Word
''' document to shortcut keys. On load, the style names are read into a list that the search box
''' filters. Choosing a key in KeyItem shows the style bound to it, and double-clicking a style
''' writes that binding through CToolUtils.WriteAndReadShortKeyFromPro. A successful binding sets
''' _selectOldIndex, which the Closed handler checks before pressing the add-in's SecondCheckBox.
''' Saving stores the search site and, when key bindings are enabled in settings, calls the add-in's
''' CreateAndDelShortKey before closing.
''' </summary>
Public Class FOther_Set

#Region "声明"
    ''' <summary>
    ''' Becomes True only after a binding is written, and stays True for the life of the form.
    ''' </summary>
    Dim _selectOldIndex As Boolean
    ''' <summary>
    ''' The full unfiltered style list, kept so that an empty search can restore it as the data
    ''' source.
    ''' </summary>
    Private companyhiss As List(Of String)


#End Region

#Region "事件"
    Private Async Sub FOther_Set_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CompanySearchItem.Text = My.Settings.CompanyInfoSearchWeb
        companyhiss = Await GetStyleNamesAsync()
        ListBoxAdv1.DataSource = companyhiss
        ' Setting the index raises KeyItem_SelectedIndexChanged, so the label shows the style
        ' already bound to the first key. It comes after the style list, whose reading resets the
        ' label.
        KeyItem.SelectedIndex = 0

    End Sub
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX1.Click

        My.Settings.CompanyInfoSearchWeb = CompanySearchItem.Text
        My.Settings.Save()

        ' The add-in's CreateAndDelShortKey is called only when this setting is on, so with it off
        ' the saved bindings are not passed on there.
        Dim sc As Boolean = My.Settings.KeyBindingsBoolean

        If sc Then
            Call Addin.CurrentInstance.CreateAndDelShortKey(True)
        End If
        Me.Close()

    End Sub
    Private Sub ListBoxAdv1_ItemDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxAdv1.ItemDoubleClick

        Try
            Dim flag As Boolean = ListBoxAdv1.SelectedIndex > -1
            If flag = True Then
                Dim name As String = ListBoxAdv1.SelectedItem.ToString()
                ' Passing True with the style name writes the binding for the current key, while
                ' the label update below shows the new style without reading it back.
                Call CToolUtils.WriteAndReadShortKeyFromPro(KeyItem.Text.Replace("", "").Replace("  //", CStr(10)), True, name)
                _selectOldIndex = True
                LabelX2.Text = name
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Private Sub KeyItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyItem.SelectedIndexChanged

        ' Passing False with an empty name reads the current binding, and the label shows whatever
        ' the call returns.
        LabelX2.Text = CToolUtils.WriteAndReadShortKeyFromPro(KeyItem.Text.Replace("", "").Replace("  //", CStr(10)), False, "")

    End Sub
    Private Sub FOther_Set_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed


        If _selectOldIndex Then
            Addin.CurrentInstance.SecondCheckBox.Pressed = True
        End If

    End Sub
    Private Sub SearchStylText_ButtonCustomClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchStylText.ButtonCustomClick

        LabelX2.Text = ""
        Dim flag As Boolean = Len(SearchStylText.Text) > 0
        If flag Then

            Dim list As IEnumerable(Of String) = Me.companyhiss.FindAll(New Predicate(Of String)(AddressOf Me.MatchesSearchText))
            Dim flag2 As Boolean = Not list Is Nothing
            If flag2 Then
                ListBoxAdv1.DataSource = list
            End If

        Else
            ListBoxAdv1.DataSource = companyhiss
        End If
        LabelX2.Text = "快捷键："

    End Sub
    Private Sub SearchStylText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SearchStylText.KeyDown


        Dim isEnter As Boolean = e.KeyCode = Keys.Enter
        If isEnter Then
            ' Enter runs the same filter as the search button, which ignores its sender and event
            ' arguments.
            Call Me.SearchStylText_ButtonCustomClick(Nothing, Nothing)
        End If

    End Sub
    Private Sub ClearOldRightCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearOldRightCommand.Click


        Dim array As String() = New String() {"OldCommandBar", "MoZiWindowsMenu200116", "MoZiWindowsMenu", "MoZi"}

        Dim i As Integer = 0
        While i < array.Length
            ' Each command bar is looked up by name in Word's CommandBars collection.
            Dim mycommand As Microsoft.Office.Core.CommandBar = CType(WordAddin.AppGlobals.WordApplication.CommandBars(array(i)), Microsoft.Office.Core.CommandBar)
            Call DeleteCommandBarControls(mycommand, CStr(String.Format("{0}_{1}", array(i).Replace(".docx", ""))))
            i += 1

        End While

    End Sub
#End Region

    Private Sub DeleteCommandBarControls(ByVal bar As Microsoft.Office.Core.CommandBar, ByVal caption As String)
        For Each value As Object In bar.Controls
            ' Caption is read late-bound on an Object, and only controls whose caption matches
            ' exactly are deleted.
            If value.Caption = caption Then
                value.Delete()

            End If
        Next

    End Sub
    Private Async Function GetStyleNamesAsync() As Task(Of List(Of String))

        Dim styleNames As New List(Of String)
        ' The work is scheduled on the current synchronization context, so it runs on the UI
        ' thread, where both the Word objects and LabelX2 are touched.
        Await Task.Factory.StartNew(Sub()
                           LabelX2.Text = ""
                           For Each style As Microsoft.Office.Interop.Word.Style In WordAddin.AppGlobals.WordApplication.ActiveDocument.Styles
                               styleNames.Add(style.NameLocal)
                           Next
                           LabelX2.Text = "快捷键："
                       End Sub, Threading.CancellationToken.None, TaskCreationOptions.None, TaskScheduler.FromCurrentSynchronizationContext())
        Return styleNames

    End Function
    Private Function MatchesSearchText(ByVal x As String) As Boolean

        ' The match is a case-sensitive substring test, so "Head" matches "Heading 1" but not
        ' "heading 1".
        Return x.Contains(Me.SearchStylText.Text)

    End Function

End Class
