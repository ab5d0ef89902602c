' Adds the Open XML field code, field-character run and simple field that a parsed variable came
' from.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Public Class CDocVariable_xml
    Inherits CDocVariable
    Public Sub New()
        MyBase.New
    End Sub

    Property xml_FieldCode As FieldCode
    Property xml_FieldCharValuesRun As Run
    Property xml_simpleField As SimpleField
End Class
