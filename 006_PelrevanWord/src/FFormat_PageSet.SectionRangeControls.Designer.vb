Partial Class FFormat_PageSet
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents TextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents SectionNavigation As UC_Navigation
    Friend WithEvents BorderStartSection As DevComponents.Editors.IntegerInput
    Friend WithEvents BorderEndSection As DevComponents.Editors.IntegerInput
End Class
