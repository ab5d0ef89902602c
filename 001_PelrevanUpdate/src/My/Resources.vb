' The form images of 001's resources are gone; RegisterImage is a blank placeholder.
Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly Property RegisterImage As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(1, 1)
            End Get
        End Property
    End Module
End Namespace
