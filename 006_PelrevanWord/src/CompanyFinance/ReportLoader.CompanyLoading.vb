' Resolves serial numbers to company records on a background task and returns, in input order,
' only those that pass IsValidCompany.
Imports Pelrevan.Word
Imports Pelrevan.Common

Namespace Global.CompanyFinance
Partial Module ReportLoader
    Public Async Function LoadCompaniesAsync(ByVal serialNumbers As List(Of String)) As Task(Of List(Of CHangyeData.CCompany))
        Dim companies As List(Of CHangyeData.CCompany)
        Await Task.Run(
            Sub()
                Dim query = (From m In serialNumbers
                             Select m
                        ).ToList
                Dim result As New List(Of CHangyeData.CCompany)

                For i As Integer = 0 To query.Count - 1
                    ' An empty or null serial is passed to FindCompany as Nothing on the first
                    ' attempt.
                    Dim filter = If(String.IsNullOrEmpty(query(i)), Nothing, query(i))
                    Dim com = FindCompany(filter)
                    If IsValidCompany(com) Then
                        result.Add(com)
                    Else
                        ' The retry passes the serial exactly as given, so an empty serial is
                        ' tried as an empty string rather than Nothing.
                        Dim filter2 = query(i)
                        com = FindCompany(filter2)
                        If IsValidCompany(com) Then
                            result.Add(com)
                        End If
                    End If
                Next
                ' The result is assigned inside the lambda and read only after the Await
                ' completes, so serials with no valid match make the list shorter.
                companies = result
            End Sub
        )
        Return companies
    End Function
End Module
End Namespace
