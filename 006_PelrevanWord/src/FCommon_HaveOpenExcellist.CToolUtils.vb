Partial Public Class FCommon_HaveOpenExcellist
    ''' <summary>
    ''' Opens the remembered workbook in Excel and shows the list of open workbooks, so it can be
    ''' picked at once. AddTableOrOneValue chooses the list's mode as the constructor does.
    ''' </summary>
    Friend Shared Sub ShowDialogFunc(ByVal FilePath As String, Optional ByVal AddTableOrOneValue As Boolean = False)
        CExcelOpenUtils.GetExcelWorkBook(FilePath, True, True)
        Using frm As New FCommon_HaveOpenExcellist(AddTableOrOneValue)
            frm.ShowDialog()
        End Using
    End Sub
End Class

''' <summary>The list of open workbooks in the mode for child-sum tables.</summary>
Friend NotInheritable Class FCommon_HaveOpenExcellistS
    Friend Shared Sub ShowDialogFunc(ByVal FilePath As String)
        FCommon_HaveOpenExcellist.ShowDialogFunc(FilePath, True)
    End Sub
End Class
