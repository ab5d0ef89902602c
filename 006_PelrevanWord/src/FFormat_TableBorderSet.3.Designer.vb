Partial Class FFormat_TableBorderSet
    Inherits DevComponents.DotNetBar.Office2007Form

End Class
