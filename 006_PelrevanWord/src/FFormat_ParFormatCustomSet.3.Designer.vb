Partial Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

End Class
