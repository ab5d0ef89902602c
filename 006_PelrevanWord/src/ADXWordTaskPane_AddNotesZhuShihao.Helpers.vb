Imports Pelrevan.Common.CTitleOutLinelevel

' Helpers and small types the AddNotesZhuShihao pane calls, in the style of the nested classes
' of ADXWordTaskPane_AddNotesZhuShihao.CrossReferences.vb and .AddNotesWorker.vb.
Partial Public Class ADXWordTaskPane_AddNotesZhuShihao

    ''' <summary>The menu image of the resource table; Nothing until the images are supplied.</summary>
    Friend Shared Function GetSharedInstance() As Image
        Return Nothing
    End Function

    ''' <summary>Writes the grid's changes back to the table it was loaded from.</summary>
    Friend Shared Sub SaveReportToSqlite(ByVal report As Object)
        DirectCast(report, Reporting.Report).SaveToSqlite()
    End Sub

    Friend Shared Function GetSqliteConnectionString() As String
        Return Pelrevan.Tools.CSqlconfig.Sqlite_SettingConnstr
    End Function

    ''' <summary>
    ''' Stores whether the pane is open. The pane reads the flag back from TaskPaneShown before it
    ''' shows, so that is where the value goes.
    ''' </summary>
    Friend Shared Sub SetStringListValue(ByVal name As Object, ByVal value As Boolean)
        My.Settings.TaskPaneShown = value
        My.Settings.Save()
    End Sub

    ''' <summary>Shows an error met while reading the notes workbook.</summary>
    Friend Shared Sub ED(ByVal message As String)
        MessageBox.Show(message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Partial Private Class NoteEntry
        Public Sub New()
        End Sub

        Public Sub New(ByVal title As String, ByVal body As String)
            Me.Title = title
            Me.Body = body
        End Sub

        ''' <summary>
        ''' The report row kept for the note item t in the note relations; Nothing when t has no
        ''' relation with a row.
        ''' </summary>
        Public Shared Function gxbh(ByVal t As String) As String
            Return WordAddin.AppGlobals.SqlClient.GetConnection("SystemConfig").Queryable(Of CSystem_Table.CAddNoteSpecialItemRelation)().
                Where(Function(x) x.NotesItem = t AndAlso x.ReportRowID IsNot Nothing).ToList().Select(Function(x) x.ReportRowID).FirstOrDefault()
        End Function
    End Class

    ''' <summary>
    ''' The item being placed (its text and worksheet row) and the tests that find its rule and
    ''' its note heading.
    ''' </summary>
    Friend NotInheritable Class NoteFilterState
        Public Helpers As AddNotesWorker
        Public Keyword As String
        Public ItemIndex As Integer

        Public Sub New(ByVal other As NoteFilterState)
            If other IsNot Nothing Then
                Helpers = other.Helpers
                Keyword = other.Keyword
                ItemIndex = other.ItemIndex
            End If
        End Sub

        ''' <summary>A rule for the item; a rule that names a report row applies to that row only.</summary>
        Friend Function MatchesNoteItem(ByVal relation As CSystem_Table.CAddNoteSpecialItemRelation) As Boolean
            Return relation.ReportItem = Keyword AndAlso (String.IsNullOrEmpty(relation.ReportRowID) OrElse relation.ReportRowID = CStr(ItemIndex))
        End Function

        ''' <summary>A heading whose text is the item.</summary>
        Friend Function IsNoteTitleMatch(ByVal node As CXmlDocMapTree) As Boolean
            Return node.RngText IsNot Nothing AndAlso Trim(node.RngText) = Keyword
        End Function

        ''' <summary>A heading whose text holds the item.</summary>
        Friend Function IsNoteRowMatch(ByVal node As CXmlDocMapTree) As Boolean
            Return node.RngText IsNot Nothing AndAlso node.RngText.Contains(Keyword)
        End Function

        ''' <summary>The heading the rule names for the item.</summary>
        Friend Function IsParentMatch(ByVal node As CXmlDocMapTree) As Boolean
            Return IsNoteTitleMatch(node)
        End Function
    End Class

End Class
