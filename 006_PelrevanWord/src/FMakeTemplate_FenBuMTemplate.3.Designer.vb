Partial Class FMakeTemplate_FenBuMTemplate
    Inherits DevComponents.DotNetBar.Office2007Form

End Class
