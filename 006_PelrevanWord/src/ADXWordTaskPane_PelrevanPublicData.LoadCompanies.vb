' Loads company data for the selected codes, opens one of two report templates in the first
' account report depending on how many companies came back, adjusts the stocks company panel to
' match, then binds the data. Panel changes go through Invoke on that panel.
Imports Reporting

Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' As an Async Sub, it catches every exception below and shows it instead of passing it to a
    ''' caller.
    ''' </summary>
    Private Async Sub LoadCompanies(ByVal selectedComs As List(Of String), stocksCompanyPanel As FPublicData_StocksCompany)
        Try
            Dim hyCompanyList = Await CompanyFinance.ReportLoader.LoadCompaniesAsync(selectedComs)
            Dim ReportF As Report = _accountReports(0)
            ' Strictly more than 10: 11 companies take this branch, while exactly 10 take the
            ' other.
            If hyCompanyList.Count > 10 Then
                ReportF.OpenGyrFile(IO.Path.Combine(WordAddin.AppGlobals.TargetPath, ApplicationPath.Grfs.行业指标))
                ' Pins Bar1 open and shows and selects DockContainerItem1.
                stocksCompanyPanel.Invoke(New RefreshCallback(Sub()
                                                                  With stocksCompanyPanel
                                                                      .Bar1.AutoHide = False
                                                                      .DockContainerItem1.Visible = True
                                                                      .DockContainerItem1.Selected = True
                                                                      .Refresh()
                                                                  End With
                                                              End Sub))
            Else
                ReportF.OpenGyrFile(IO.Path.Combine(WordAddin.AppGlobals.TargetPath, ApplicationPath.Grfs.行业指标_企业多时))
                stocksCompanyPanel.Invoke(New RefreshCallback(Sub()
                                                                  stocksCompanyPanel.DockContainerItem1.Visible = False
                                                              End Sub))
            End If
            ' Runs after either branch, so the data binds into whichever template was opened.
            ReportF.DataBind(hyCompanyList)
        Catch ex As Exception
            ' Shows the full exception text, including the stack trace.
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

End Class
