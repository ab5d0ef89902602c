Imports System.Text.RegularExpressions

Partial Public Class CToolUtils

    ''' <summary>
    ''' Async Sub, so callers cannot await the lookup or catch its exceptions; the work runs on
    ''' a thread-pool thread.
    ''' </summary>
    Private Shared Async Sub StartPageLoad(ByVal sKeyWord As String)
        ' The instance carries the keyword, because Task.Run takes a parameterless method.
        Dim helpers As New ForwardingHelpers
        helpers.Text = sKeyWord
        Await Task.Run(AddressOf helpers.beu)
    End Sub

    Private Shared Async Sub StartInspection(ByVal inputText As String, ByVal command As String)
        Await Task.Run(Sub()
                           Dim pattern As Regex = _secondaryPattern
                           Dim matched As Boolean = pattern.IsMatch(inputText)
                           ' Matches(...)(0) is reached only when IsMatch succeeded, so index
                           ' 0 exists; Groups(0) is the whole first match.
                           If matched Then
                               Select Case command
                                   Case ""
                                       Process.Start(String.Format("", pattern.Matches(inputText)(0).Groups(0).Value))
                                   Case ""
                                       Process.Start(String.Format("", pattern.Matches(inputText)(0).Groups(0).Value))
                                   Case ""
                                       Process.Start(String.Format("", pattern.Matches(inputText)(0).Groups(0).Value))
                                   Case ""
                                       Process.Start(String.Format("", pattern.Matches(inputText)(0).Groups(0).Value))
                               End Select
                           End If
                           pattern = Nothing
                       End Sub)
    End Sub

    Partial Friend NotInheritable Class ForwardingStub
        ''' <summary>
        ''' Set all three fields before calling either method, which reads them at call time.
        ''' </summary>
        Public WorkbookPath As String
        Public SheetName As String
        Public TableName As String

        Friend Sub FindTableOnAdd()
            FindTableInExcelPostion(WorkbookPath, SheetName, TableName)
        End Sub

        Friend Sub FindTableOnRemove()
            FindTableInExcelPostion(WorkbookPath, SheetName, TableName)
        End Sub

    End Class

End Class
