Imports SqlSugar

Partial Public Class CSystem_Table
    Partial Public Class CParApplyTextList
        ''' <summary>The numbering format the row describes: the text before, the style, the separator.</summary>
        <SugarColumn(IsIgnore:=True)>
        Public ReadOnly Property FFormat As String
            Get
                Return BeforeNum & Style & Fengefu
            End Get
        End Property
    End Class
End Class
