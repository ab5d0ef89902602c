''' <summary>
''' Holds the three banded colors used to shade a table, defaulting the header, middle rows and
''' footer to named entries of Xml_Constant.LineDefColor.
''' </summary>
Public Class CTableShading_Xml

    Sub New()
        HeaderColor = Pelrevan.Common.Xml_Constant.LineDefColor.Good_54_B90F815
        MidRowsColor = Pelrevan.Common.Xml_Constant.LineDefColor.N_217
        FooterColor = Pelrevan.Common.Xml_Constant.LineDefColor.Zero_1B6F87B53
    End Sub

    Public Property HeaderColor As String

    Public Property MidRowsColor As String

    Public Property FooterColor As String


End Class
