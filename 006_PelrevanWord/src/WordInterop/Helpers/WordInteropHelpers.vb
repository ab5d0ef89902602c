Imports Pelrevan.Word
Namespace Global.WordInteropPageSetup.Helpers

    ''' <summary>
    ''' 有关页面设置的一些工具
    ''' </summary>
    Module WordInteropHelpers

    End Module
End Namespace
