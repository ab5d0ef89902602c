Imports Reporting

' Helpers the ShareVBA pane calls unqualified, in the style of ADXWordTaskPane_EWdiff.TableComparison.vb: each
' takes its argument as Object and casts it, so another type throws InvalidCastException.
Partial Public Class ADXWordTaskPane_ShareVBA

    ''' <summary>The row of the current cell of Report1, or -1 when no cell is current.</summary>
    Private Function GetSelectedRowIndex() As Integer
        Dim cell As Cell = Report1.CurrentCell
        Return If(cell Is Nothing, -1, cell.RowIndex)
    End Function

    Friend Shared Function GetCellAt(ByVal report As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return DirectCast(report, Report)(row, col)
    End Function

    Friend Shared Function GetCellValue(ByVal cell As Object) As Object
        Return DirectCast(cell, Cell).Value
    End Function

    Friend Shared Function GetCellColumnIndex(ByVal cell As Object) As Integer
        Return DirectCast(cell, Cell).ColumnIndex
    End Function

    Friend Shared Function GetEventCell(ByVal e As Object) As Object
        Return DirectCast(e, CellEventArgs).Cell
    End Function

    ''' <summary>Writes the grid's changes to table updateTable of the SQLite database connectionString.</summary>
    Friend Shared Sub SaveReportToSqlite(ByVal report As Object, ByVal updateTable As Object, ByVal selectionSql As Object, ByVal connectionString As Object)
        With DirectCast(report, Report)
            .UpdateTable = CStr(updateTable)
            .SelectionSQL = CStr(selectionSql)
            .ConnectionString = CStr(connectionString)
            .SaveToSqlite()
        End With
    End Sub

    ''' <summary>The ribbon gallery that lists the shared macros.</summary>
    Friend Shared Function GetAddinHost(ByVal addin As Object) As Object
        Return DirectCast(addin, Addin).VBAShareGallery
    End Function

    ''' <summary>Refills the macro gallery from the saved list.</summary>
    Friend Shared Sub HandleError(ByVal gallery As Object)
        HelperHost.GalleryModule.BuildButtonsAsync(gallery)
    End Sub

    ''' <summary>Removes the VBA module moduleName from the document doc.</summary>
    Friend Shared Sub DeleteMacroModule(ByVal doc As Object, ByVal moduleName As Object)
        Dim components As Object = doc.VBProject.VBComponents
        components.Remove(components.Item(CStr(moduleName)))
    End Sub

    Friend Shared Sub SetReportDataSource(ByVal report As Object, ByVal source As Object)
        DirectCast(report, Report).DataSource = source
    End Sub

    Friend Shared Sub BindReportData(ByVal report As Object)
        DirectCast(report, Report).DataBind()
    End Sub

    Friend Shared Function GetAppSettings() As Object
        Return My.Settings
    End Function

    Friend Shared Function IsTaskPaneShown(ByVal settings As Object) As Boolean
        Return DirectCast(settings, My.MySettings).TaskPane_ShareVBAShown
    End Function

    Friend Shared Sub SetFormVisible(ByVal form As Object, ByVal visible As Boolean)
        DirectCast(form, AddinExpress.Extensions.ADXForm).Visible = visible
    End Sub

    Friend Shared Sub SetReportOption1(ByVal report As Object, ByVal value As Boolean)
        DirectCast(report, Report).ReadOnly = value
    End Sub

    Friend Shared Sub SetReportOption2(ByVal report As Object, ByVal value As Boolean)
        DirectCast(report, Report).ShowSeriesHeader = value
    End Sub

    Friend Shared Sub SetStyleManager2(ByVal pane As Object, ByVal manager As Object)
        DirectCast(pane, ADXWordTaskPane_ShareVBA).StyleManager2 = DirectCast(manager, DevComponents.DotNetBar.StyleManager)
    End Sub

    Friend Shared Sub BeginReportInit(ByVal report As Object)
        DirectCast(report, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    ' Button images of the resource table; Nothing until the images are supplied.
    Friend Shared Function GetHelperState() As Image
        Return Nothing
    End Function

    Friend Shared Function GetHelperObject() As Image
        Return Nothing
    End Function

    Friend Shared Function GetHelperList() As Image
        Return Nothing
    End Function

End Class
