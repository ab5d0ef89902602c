' Fetches announcements for the given stocks on a background task, then loads a report layout,
' binds the results to it and collapses its first group. Afterwards it shows a notification, or an
' error box on failure.
Imports AddinExpress.WD
Imports System.IO
Imports Pelrevan.Common.CCninfo
Imports Pelrevan.Common

Partial Public Class ADXWordTaskPane_PelrevanPublicData
Inherits AddinExpress.WD.ADXWordTaskPane

    Private Async Sub RunAnnouncementQuery(ByVal stock As List(Of String), ByVal _dates As List(Of DateTime))
        Try
            Dim _datalist As List(Of Cannouncements)
            Dim t = Task.Run(Async Function()
                                              '添加搜索公告的日期范围
                                              _datalist = Await GetAnnouncementsAsync(stock, CStr(_dates.Min), CStr(_dates.Max.AddYears(1)))
                                              Dim report As Reporting.Report = CType(FPublicDataFrm.announcementReport, Reporting.Report)
                                              ' More than one stock selects one layout file, and
                                              ' one stock or none selects the other.
                                              If stock.Count > 1 Then
                                                  report.OpenGyrFile(Path.Combine(WordAddin.AppGlobals.TargetPath, PublicFunc.bulidString(14, 151688)))
                                              Else
                                                  report.OpenGyrFile(Path.Combine(WordAddin.AppGlobals.TargetPath, PublicFunc.bulidString(14, 151752)))
                                              End If
                                              report.DataBind(_datalist)
                                              report.ExpandedGroup(0, False)
                                              report = Nothing
                                          End Function)
            ' Exceptions thrown inside the task come back out of this Await and land in the Catch
            ' below.
            Await t

            If t.IsCompleted = True Then
                Call CToolUtils.NotisFyShow(Nothing, bulidString(14, 133372), ToolTipIcon.Info, 200)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), bulidString(14, 12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
