Partial Class FTableAndSingleValue_TableModifySetting
    Inherits DevComponents.DotNetBar.Office2007Form

End Class
