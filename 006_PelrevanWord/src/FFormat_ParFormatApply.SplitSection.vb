' Provides predicates that test the TitleLevel text of title-style and text-style records, and a
' runner that fills the parent form's report grid. The runner reads its two public fields:
' _parentForm supplies the grid, status tip, auto-load checkbox and document reader, and
' _skipApply chooses the data source. When _skipApply is False the grid is bound to a database
' query result. When it is True the grid is bound to title-apply records read from the current
' document.
Imports DevComponents.DotNetBar.SuperGrid
Imports System.Windows.Forms
Imports Word = Microsoft.Office.Interop.Word
Imports Pelrevan.Tools

Partial Public Class FFormat_ParFormatApply
    Inherits DevComponents.DotNetBar.Office2007Form

    Partial Friend NotInheritable Class PredicateCache

        Friend Function MatchesHeadingStyleA(ByVal x As CSystem_Table.ParApply_FromTitleApplyStyle) As Boolean
            Return x.TitleLevel = "STRING_12354"
        End Function

        Friend Function MatchesHeadingStyleB(ByVal x As CSystem_Table.ParApply_FromTitleApplyStyle) As Boolean
            Return x.TitleLevel = "STRING_39394"
        End Function

        Friend Function MatchesHeadingStyleC(ByVal x As CSystem_Table.ParApply_FromTitleApplyStyle) As Boolean
            Return x.TitleLevel = "STRING_12354"
        End Function

        Friend Function MatchesHeadingStyleD(ByVal x As CSystem_Table.ParApply_FromTitleApplyStyle) As Boolean
            Return x.TitleLevel = "STRING_12354"
        End Function

        Friend Function MatchesHeadingStyleE(ByVal x As CSystem_Table.ParApply_FromTitleApplyStyle) As Boolean
            Return x.TitleLevel = "STRING_39394"
        End Function

        Friend Function MatchesHeadingStyleF(ByVal x As CSystem_Table.ParApply_FromTitleApplyStyle) As Boolean
            Return x.TitleLevel = "STRING_39394"
        End Function

        ''' <summary>
        ''' AndAlso short-circuits, so CDbl runs only on text IsNumeric accepts. For example "3"
        ''' gives True, "12" gives False, and "abc" gives False without a conversion error.
        ''' Fractional or negative text such as "2.5" or "-1" also passes.
        ''' </summary>
        Friend Function IsNumericLevelUpToNine(ByVal x As CSystem_Table.ParApply_FromTitleApplyStyle) As Boolean
            Return IsNumeric(x.TitleLevel) AndAlso CDbl(x.TitleLevel) <= 9
        End Function

        ''' <summary>
        ''' Returns TitleLevel unchanged, so it can serve as a selector or key where a function
        ''' value is expected.
        ''' </summary>
        Friend Function GetTitleLevelText(ByVal x As CSystem_Table.ParApply_FromTitleApplyStyle) As String
            Return x.TitleLevel
        End Function

        ''' <summary>
        ''' These text-style predicates apply the same equality test to CParApply_FromTextToStyle
        ''' records.
        ''' </summary>
        Friend Function MatchesTextStyleA(ByVal x As CSystem_Table.CParApply_FromTextToStyle) As Boolean
            Return x.TitleLevel = "STRING_12354"
        End Function

        Friend Function MatchesTextStyleB(ByVal x As CSystem_Table.CParApply_FromTextToStyle) As Boolean
            Return x.TitleLevel = "STRING_12354"
        End Function

        Friend Function MatchesTextStyleC(ByVal x As CSystem_Table.CParApply_FromTextToStyle) As Boolean
            Return x.TitleLevel = "STRING_12354"
        End Function

        Friend Function MatchesTextStyleD(ByVal x As CSystem_Table.CParApply_FromTextToStyle) As Boolean
            Return x.TitleLevel = "STRING_12354"
        End Function

        Friend Function MatchesTextStyleE(ByVal x As CSystem_Table.CParApply_FromTextToStyle) As Boolean
            Return x.TitleLevel = "STRING_12354"
        End Function

    End Class


    ''' <summary>
    ''' Both fields must be set before ApplyParagraphFormat is called, because every branch
    ''' dereferences _parentForm.
    ''' </summary>
    Friend NotInheritable Class ParagraphApplyRunner
        Public _skipApply As Boolean
        Public _parentForm As FFormat_ParFormatApply

        Friend Sub ApplyParagraphFormat()
            If Not _skipApply Then
                Dim aGrid As Reporting.Report = _parentForm.Report1
                ' The layout file is opened before the data is assigned, so binding applies to
                ' that layout.
                aGrid.OpenGyrFile(System.IO.Path.Combine(WordAddin.AppGlobals.ProcessedPath, "STRING_140332"))
                aGrid.DataSource = CDoSql.QueryDbToDT("STRING_140390", 1)
                aGrid.DataBind()
                ' This clears only the local variable. The report itself stays owned by the form.
                aGrid = Nothing
            Else
                _parentForm.Tip.Text = "STRING_140502"
                ' The tip text set above is visible while the document is read and is cleared at
                ' the end of this branch.
                Dim aApplyStyleList As List(Of CSystem_Table.ParApply_FromTitleApplyStyle) = _parentForm.GetTitleApply_FromDoc()
                Dim aGrid As Reporting.Report = _parentForm.Report1
                ' With no records, the grid keeps whatever it held. The user gets an error notice,
                ' and auto-load is switched off.
                If aApplyStyleList.Count > 0 Then
                    aGrid.OpenGyrFile(System.IO.Path.Combine(WordAddin.AppGlobals.ProcessedPath, "STRING_140332"))
                    aGrid.DataBind(aApplyStyleList)
                Else
                    CToolUtils.NotisFyShow(Nothing, "STRING_140520", ToolTipIcon.Error, 200)
                    _parentForm.AutoLoadWordStyle.Checked = False
                End If
                aGrid = Nothing
                _parentForm.Tip.Text = ""
            End If
        End Sub
    End Class

End Class
