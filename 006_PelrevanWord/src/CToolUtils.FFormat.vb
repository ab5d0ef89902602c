Partial Public Class CToolUtils
    ''' <summary>
    ''' LoadFont for the WinForms combo boxes of the format dialogs; the other overload takes the
    ''' Norneto combo box its file imports.
    ''' </summary>
    Public Shared Sub LoadFont(ByVal MyCombox As System.Windows.Forms.ComboBox, Optional ByVal DefaultFont As String = "宋体")
        MyCombox.DisplayMember = "[DisplayMember]"
        MyCombox.DataSource = New System.Drawing.Text.InstalledFontCollection().Families
        MyCombox.Text = DefaultFont
    End Sub
End Class
