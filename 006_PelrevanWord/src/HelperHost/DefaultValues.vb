' The image source the rebuilt designers of the UpdateResult, DanZhiList and TableTitleInfo panes
' reach as DefaultValues.DataSource: the add-in's menu images, whose files are gone, as blank
' placeholders like those of My/Resources.vb.
Friend NotInheritable Class DefaultValues

    Friend Shared ReadOnly Property DataSource As New ImageSource()

    Friend NotInheritable Class ImageSource

        Friend Function GetMenuImage() As System.Drawing.Image
            Return New System.Drawing.Bitmap(16, 16)
        End Function

        Friend ReadOnly Property ExcelLocate As System.Drawing.Image
            Get
                Return New System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property _Collapse_can__44990 As System.Drawing.Image
            Get
                Return New System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property RefreshImage As System.Drawing.Image
            Get
                Return New System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property FieldTableImage As System.Drawing.Image
            Get
                Return New System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property 自定义 As System.Drawing.Image
            Get
                Return New System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property NotSetImage As System.Drawing.Image
            Get
                Return New System.Drawing.Bitmap(16, 16)
            End Get
        End Property

    End Class

End Class
