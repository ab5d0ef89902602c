Namespace Global.WordAutomation
    ''' <summary>Start-up hook the helper module runs before its first use.</summary>
    Friend NotInheritable Class StartupHelper
        Friend NotInheritable Class Bootstrapper
            ''' <summary>There is nothing to set up.</summary>
            Friend Shared Sub Run2()
            End Sub
        End Class
    End Class
End Namespace
