Imports System.Collections.ObjectModel
Imports Pelrevan.Common
Imports Reporting

' Helpers and small types the PelrevanPublicData pane calls, in the style of
' ADXWordTaskPane_EWdiff.TableComparison.vb and of the closure classes in ADXWordTaskPane_PelrevanPublicData.IndustryNodeClick.vb.
Partial Public Class ADXWordTaskPane_PelrevanPublicData

    ' Created by InitializeControls; the only entry of ContextMenuStrip1.
    Friend WithEvents CninfoMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>The menu image of the resource table; Nothing until the images are supplied.</summary>
    Friend Shared Function GetResolvedObject() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' The editor type of the cells that pick from a CellDataSource list: a drop-down list.
    ''' </summary>
    Friend Shared Function GetTypeHandleFromToken(ByVal token As Integer) As RuntimeTypeHandle
        Return GetType(System.Windows.Forms.ComboBox).TypeHandle
    End Function

    Friend Shared Function ToType(ByVal handle As RuntimeTypeHandle) As Type
        Return Type.GetTypeFromHandle(handle)
    End Function

    ''' <summary>Template file names of the report grids (hidden in this build).</summary>
    Friend NotInheritable Class ApplicationPath
        Friend NotInheritable Class Grfs
            Friend Const 行业指标 As String = ""
            Friend Const 行业指标_企业多时 As String = ""
        End Class
    End Class

    ' The search text lists the checked entries; an entry starts with its code.
    Private Shared ReadOnly EntrySeparators As Char() = {","c, ";"c, "，"c, "；"c, " "c, ControlChars.Cr, ControlChars.Lf}

    ''' <summary>True when an entry of text starts with code.</summary>
    Friend Shared Function CompareValues(ByVal text As Object, ByVal code As Object) As Boolean
        Return CStr(text).Split(EntrySeparators, StringSplitOptions.RemoveEmptyEntries).Any(Function(x) x.StartsWith(CStr(code)))
    End Function

    Friend Shared Function MatchesLikePattern(ByVal text As Object, ByVal code As Object) As Boolean
        Return CompareValues(text, code)
    End Function

    ''' <summary>text without the entries that start with code.</summary>
    Friend Shared Function CombineValues(ByVal text As Object, ByVal code As Object) As String
        Return String.Join(",", CStr(text).Split(EntrySeparators, StringSplitOptions.RemoveEmptyEntries).Where(Function(x) Not x.StartsWith(CStr(code))))
    End Function

    Friend Shared Function GetIndexedItem(ByVal text As Object, ByVal code As Object) As String
        Return CombineValues(text, code)
    End Function

    Friend Shared Function GetHelperItem(ByVal range As Object) As Object
        Return DirectCast(range, CompanyFinance.ReportLoader.DateRange).GetEarliestYear
    End Function

    Friend Shared Function GetHelperCollection(ByVal range As Object) As Object
        Return DirectCast(range, CompanyFinance.ReportLoader.DateRange).GetLatestYear
    End Function

    Friend Shared Function GetWrappedObject(ByVal range As Object) As Object
        Return DirectCast(range, CompanyFinance.ReportLoader.DateRange).GetYearSpan
    End Function

    Friend Shared Function GetSqliteConnectionString() As String
        Return Pelrevan.Tools.CSqlconfig.Sqlite_SettingConnstr
    End Function

    ''' <summary>
    ''' Binds report to table updateTable of the SQLite database connectionString, ordered by orderField,
    ''' as CToolUtils.BindObjtoReport binds: Tag keeps the connection string that SaveSqlitToDatabase reads.
    ''' </summary>
    Friend Shared Sub BindReportData(ByVal report As Object, ByVal connectionString As Object, ByVal updateTable As Object, ByVal orderField As Object)
        CToolUtils.BindObjtoReport(DirectCast(report, Report), CStr(connectionString), String.Format("SELECT * FROM [{0}] ORDER BY [{1}]", updateTable, orderField), CStr(updateTable))
    End Sub

    Friend Shared Function GetDbConnection(ByVal client As Object, ByVal configId As Object) As Object
        Return client.GetConnection(configId)
    End Function

    Friend Shared Function GetReportCellDataSource(ByVal report As Object) As Object
        Return DirectCast(report, Report).CellDataSource
    End Function

    Friend Shared Sub DeleteReportRows(ByVal report As Object)
        DirectCast(report, Report).DeleteRows()
    End Sub

    Friend Shared Sub SetPanelExpanded(ByVal panel As Object, ByVal expanded As Boolean)
        DirectCast(panel, DevComponents.DotNetBar.ExpandablePanel).Expanded = expanded
    End Sub

    Friend Shared Function GetAppSettings() As Object
        Return My.Settings
    End Function

    Friend Shared Function IsTaskPaneShown(ByVal settings As Object) As Boolean
        Return DirectCast(settings, My.MySettings).TaskPane_PelrevanPublicDataShown
    End Function

    Friend Shared Sub SetFormVisible(ByVal form As Object, ByVal visible As Boolean)
        DirectCast(form, AddinExpress.Extensions.ADXForm).Visible = visible
    End Sub

    Friend Shared Sub SetReportVisible(ByVal name As Object, ByVal visible As Boolean)
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(name, visible)
    End Sub

    ''' <summary>Shows the newest announcements, one table per report kind.</summary>
    Private Sub 加载最新发布(ByVal tables As Dictionary(Of Byte, DataTable))
        Dim binder As New GroupTableBinder()
        binder._owner = Me
        binder.TablesByKey = tables
        binder.BindTables()
    End Sub

    ''' <summary>
    ''' Carries the tables of one search into the UI thread: each table goes to the report of its
    ''' key (the order of _accountReports). The column names are group|name; the number of groups
    ''' decides the header layout.
    ''' </summary>
    Friend NotInheritable Class GroupTableBinder
        Public _owner As ADXWordTaskPane_PelrevanPublicData
        Public TablesByKey As Dictionary(Of Byte, DataTable)

        Friend Sub BindTables()
            For Each pair As KeyValuePair(Of Byte, DataTable) In TablesByKey
                If pair.Key >= _owner._accountReports.Length Then Continue For
                Dim groups As Integer = (From col As DataColumn In pair.Value.Columns Skip 1 Select col.ColumnName.Split("|"c)(0)).Distinct().Count()
                _owner.WriteReportSection(groups, pair.Value, 0, _owner._accountReports(pair.Key), pair.Key)
            Next
        End Sub
    End Class

    ''' <summary>The industry node clicked in the tree.</summary>
    Friend NotInheritable Class NodeHolder
        Public CurrentNode As DevComponents.AdvTree.Node

        Public Sub New(ByVal other As NodeHolder)
            If other IsNot Nothing Then
                CurrentNode = other.CurrentNode
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Loads the listed companies of the industry node: a company's tradeType is the node's tag
    ''' (major and middle category).
    ''' </summary>
    Friend NotInheritable Class CompanyLoader
        Public Holder As NodeHolder
        Public Companies As New List(Of CHangyeData.CCompany)

        Public Sub New(ByVal other As CompanyLoader)
            If other IsNot Nothing Then
                Holder = other.Holder
            End If
        End Sub

        Friend Sub LoadCompanies()
            Dim tradeType As String = CStr(Holder.CurrentNode.Tag)
            Companies = DirectCast(WordAddin.AppGlobals.ActiveSession, SqlSugar.SqlSugarClient).Queryable(Of CHangyeData.CCompany)().Where(Function(c) c.tradeType = tradeType).ToList()
        End Sub
    End Class

End Class
