Partial Class FTableAndSinglevalue_Set
    Inherits DevComponents.DotNetBar.Office2007Form

End Class
