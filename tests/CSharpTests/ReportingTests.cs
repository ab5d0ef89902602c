/*
 * Tests for the Reporting control, built from one layout: a header row and a detail template bound
 * to a three-row table, optionally grouped by Kind. They cover binding, double-click hit testing,
 * group collapse, Excel export read back through NPOI, and a refused database update.
 */
using System;
using System.Data;
using System.IO;
using System.Windows.Forms;
using NPOI.XSSF.UserModel;
using Reporting;
using Xunit;

public class ReportingTests
{
    private sealed class TestReport : Report
    {
        /// <summary>
        /// Raises the protected double-click handler with a left-button double click at the given
        /// point.
        /// </summary>
        public void DoubleClickAt(int x, int y) => OnMouseDoubleClick(new MouseEventArgs(MouseButtons.Left, 2, x, y, 0));
    }

    // Columns Kind/Name/Qty, one header row and one detail row template, all rows 20 high.
    private static TestReport NewReport(bool grouped = false)
    {
        var r = new TestReport { Size = new System.Drawing.Size(300, 300) };
        r.Columns.AddRange(new[] { new Column { Width = 60 }, new Column { Width = 60 }, new Column { Width = 60 } });
        var header = new Row { Height = 20 };
        header.Cells.AddRange(new[] { new Cell { Value = "Kind" }, new Cell { Value = "Name" }, new Cell { Value = "Qty" } });
        r.HeaderRows.AddRange(new[] { header });
        var detail = new Row { Height = 20 };
        detail.Cells.AddRange(new[] { new Cell { DataField = "Kind" }, new Cell { DataField = "Name" }, new Cell { DataField = "Qty" } });
        r.DetailRows.AddRange(new[] { detail });
        if (grouped)
        {
            var g = new Row { Height = 20 };
            // Each group header shows its Kind and a count of Name values: 2 for x and 1 for y.
            g.Cells.AddRange(new[] { new Cell { FormulaExpression = "[Kind]" }, new Cell { FormulaExpression = "Count([Name])" }, new Cell() });
            r.GroupHeaderRows.AddRange(new[] { g });
            r.GroupInfos.Add(new GroupInfo { GroupExpression = "[Kind]", IncludeGroupHeader = true });
        }
        var t = new DataTable();
        t.Columns.Add("Kind"); t.Columns.Add("Name"); t.Columns.Add("Qty", typeof(int));
        t.Rows.Add("x", "a", 5); t.Rows.Add("x", "b", 7); t.Rows.Add("y", "c", 9);
        r.DataSource = t;
        r.DataBind();
        return r;
    }

    [Fact]
    public void DataBindFillsDetailRowsFromDataFields()
    {
        var r = NewReport();
        // One header row plus three detail rows gives 4. Row 0 is the header, so "b" is in row 2
        // and Qty 9 is in row 3, kept as an int.
        Assert.Equal(4, r.RowCount);
        Assert.Equal("Name", r[0, 1].Value);
        Assert.Equal("b", r[2, 1].Value);
        Assert.Equal(9, r.Cells(3, 2).Value);
        Assert.Equal(Band.Detail, r.Rows[3].Band);
    }

    [Fact]
    public void DoubleClickOnDetailCellRaisesCellDoubleClickButNotOnHeader()
    {
        var r = NewReport();
        Cell hit = null;
        r.CellDoubleClick += (s, e) => hit = e.Cell;
        // Rows are 20 high and columns 60 wide. (70, 10) therefore hits header row 0, column 1,
        // and (70, 45) hits detail row 2, column 1.
        r.DoubleClickAt(70, 10);
        Assert.Null(hit);
        r.DoubleClickAt(70, 45);
        Assert.Same(r[2, 1], hit);
        Assert.Same(hit, r.CurrentCell);
    }

    [Fact]
    public void CollapsedGroupsHideTheirDetailRows()
    {
        var r = NewReport(grouped: true);
        Assert.Equal(2, r.GroupNodes.Count);
        Assert.Equal(2, r.GroupNodes[0].Cells[1].Value);
        Cell hit = null;
        r.CellDoubleClick += (s, e) => hit = e.Cell;
        r.ExpandedGroup(0, false);
        // With x collapsed, screen rows are the header (0–20), x's group header (20–40) and y's
        // group header (40–60).
        r.DoubleClickAt(10, 45);   // third screen row: the second group header once the first group is collapsed
        Assert.Equal(Band.GroupHeader, hit.OwningRow.Band);
        Assert.Equal("y", hit.Value);
    }

    [Fact]
    public void SaveToExcelWritesTheRowsToASheet()
    {
        var r = NewReport();
        // The path is unique to this run, and the finally block deletes the file even if an
        // assertion fails.
        string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xlsx");
        try
        {
            r.SaveToExcel(path, "List", ExportFileMode.Overlay);
            using (var fs = File.OpenRead(path))
            {
                var sheet = new XSSFWorkbook(fs).GetSheet("List");
                // Sheet row 0 holds the header and rows 1 and 2 hold the first two data rows, with
                // Qty kept numeric.
                Assert.Equal("Qty", sheet.GetRow(0).GetCell(2).StringCellValue);
                Assert.Equal("a", sheet.GetRow(1).GetCell(1).StringCellValue);
                Assert.Equal(7, sheet.GetRow(2).GetCell(2).NumericCellValue);
            }
        }
        finally { File.Delete(path); }
    }

    [Fact]
    public void UpdateDatabaseWithoutUpdateTableIsRefused()
    {
        var r = NewReport();
        r.ConnectionString = "Data Source=:memory:";
        // A connection string alone is not enough: with no update table set, UpdateDatabase
        // throws.
        Assert.Throws<InvalidOperationException>(() => r.UpdateDatabase(null, 30));
    }
}
