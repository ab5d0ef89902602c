/*
 * Unit tests for the Drarelin library: formula parsing, FormulaElement date comparison, the
 * GeneralUtilities helpers, and HtmlLabel sizing and painting on a shown form. The tests share no
 * state, except that the culture test changes the thread culture and restores it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Drarelin.Library;
using Drarelin.Library.Formula;
using Xunit;

public class FormulaParserTests
{
    [Fact]
    public void StartSplitsFormulaIntoVariablesOperatorsAndNumbers()
    {
        // The ten element kinds follow the tokens in order: A1, +, unary -, 2, *, (, B2, -, 3.5,
        // ). The minus after "+" must come out as Negative, and the one between B2 and 3.5 as
        // Minus.
        List<FormulaElement> elements = new Parser().Start("[A1] + -2 * ([B2] - 3.5)");

        Assert.Equal(new[] { ElementDataType.Variable, ElementDataType.Operator, ElementDataType.Operator, ElementDataType.Double,
                             ElementDataType.Operator, ElementDataType.Operator, ElementDataType.Variable, ElementDataType.Operator,
                             ElementDataType.Double, ElementDataType.Operator },
                     elements.Select(e => e.DataType).ToArray());
        Assert.Equal("A1", elements[0].Expression);
        Assert.Equal(Operator.Plus, elements[1].Operator);
        Assert.Equal(Operator.Negative, elements[2].Operator);
        Assert.Equal(Operator.Minus, elements[7].Operator);
        Assert.Equal(3.5, Convert.ToDouble(elements[8].Value));
    }

    [Fact]
    public void GetVariableNameListSkipsBracketsInsideStrings()
    {
        // Names come back in order with duplicates kept, and brackets inside the quoted string are
        // skipped.
        Assert.Equal(new[] { "Sales", "Cost", "Sales" }, new Parser().GetVariableNameList("[Sales] - [Cost] + \"[not]\" * [Sales]"));
    }

    [Fact]
    public void ParserRejectsSingleEqualsAndUnclosedBracket()
    {
        Assert.Throws<NotSupportedException>(() => new Parser().Start("[A] = 1"));
        // Assert.Throws matches the exact type, so this passes only if the parser throws
        // System.Exception itself and not a subclass.
        Assert.Throws<Exception>(() => new Parser().Start("[A + 1"));
    }

    [Fact]
    public void StartReadsDecimalPointInACommaDecimalCulture()
    {
        var culture = System.Threading.Thread.CurrentThread.CurrentCulture;
        try
        {
            // de-DE writes decimals with a comma, so this checks that "1.5" is still read with a
            // point.
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
            List<FormulaElement> elements = new Parser().Start("[A] * 1.5");

            Assert.Equal(1.5, Convert.ToDouble(elements[2].Value));
        }
        finally
        {
            System.Threading.Thread.CurrentThread.CurrentCulture = culture;
        }
    }

    [Fact]
    public void DateTimeElementsDifferingInMillisecondsCompareAndCastExactly()
    {
        var earlier = new DateTime(2024, 3, 1, 10, 0, 0, 100);
        var later = earlier.AddMilliseconds(500);
        FormulaElement a = new FormulaElement(earlier), b = new FormulaElement(later);

        // The operators return a FormulaElement whose Value holds the bool. The times differ by
        // only 500 ms, so a comparison that dropped milliseconds would call them equal.
        Assert.Equal(true, (b > a).Value);
        Assert.Equal(false, (a >= b).Value);
        Assert.Equal(false, (a == b).Value);
        Assert.Equal(later, (DateTime)b);
    }
}

public class GeneralUtilitiesTests
{
    private class Item { public string Name { get; set; } public int? Count { get; set; } }

    [Fact]
    public void ColumnNamesAndChineseRounding()
    {
        // Column letters count in base 26 with no zero digit. 27 = 26×1+1 gives "AA", and 53 =
        // 26×2+1 gives "BA".
        Assert.Equal("A", GeneralUtilities.GetColumnName(1));
        Assert.Equal("AA", GeneralUtilities.GetColumnName(27));
        Assert.Equal("BA", GeneralUtilities.GetColumnName(53));
        Assert.Equal(string.Empty, GeneralUtilities.GetColumnName(-1));
        // Halves round away from zero: 2.5 gives 3 where Math.Round's default would give 2, and
        // -0.125 gives -0.13.
        Assert.Equal(3, GeneralUtilities.RoundChina(2.5, 0));
        Assert.Equal(-0.13, GeneralUtilities.RoundChina(-0.125, 2));
    }

    [Fact]
    public void ListBecomesDataTableWithNullsAsDBNull()
    {
        var list = new List<Item> { new Item { Name = "a", Count = 1 }, new Item { Name = "b", Count = null } };

        DataTable table = GeneralUtilities.GetDataTableFromDataSource(list, null);

        // A nullable int property becomes an int column and null is stored as DBNull. An empty
        // list yields null, not an empty table.
        Assert.Equal(typeof(int), table.Columns["Count"].DataType);
        Assert.Equal(2, table.Rows.Count);
        Assert.Equal(DBNull.Value, table.Rows[1]["Count"]);
        Assert.Null(GeneralUtilities.GetDataTableFromDataSource(new List<Item>(), null));
    }

    private class Tagged { public string Name { get; set; } public List<string> Tags { get; set; } }

    [Fact]
    public void ListWithACollectionPropertyBecomesDataTable()
    {
        var tags = new List<string> { "x", "y" };

        DataTable table = GeneralUtilities.GetDataTableFromDataSource(new List<Tagged> { new Tagged { Name = "a", Tags = tags } }, null);

        // The collection property goes into the cell as the same list instance.
        Assert.Same(tags, table.Rows[0]["Tags"]);
    }

    [Fact]
    public void NumberChecks()
    {
        // IsNumber goes by the value's type, so the string "1" fails. CheckNumericOnly goes by
        // characters, so 25 digits pass although no long holds them.
        Assert.True(GeneralUtilities.IsNumber(1.5m));
        Assert.False(GeneralUtilities.IsNumber("1"));
        Assert.True(GeneralUtilities.CheckNumericOnly("1234567890123456789012345"));
        Assert.False(GeneralUtilities.CheckNumericOnly("12a"));
        Assert.True(GeneralUtilities.CellValueEquals(DBNull.Value, null));
    }
}

public class HtmlLabelTests
{
    [Fact]
    public void HtmlLabelSizesItselfToItsTextInAForm()
    {
        using (var form = new Form())
        {
            var label = new HtmlLabel { AutoSize = true };
            form.Controls.Add(label);
            form.Show();

            label.Text = "<b>Total</b><br>second line";
            Size oneLine = new HtmlLabel { AutoSize = true, Text = "Total" }.Size;

            Assert.True(label.Size.Height > oneLine.Height);
            using (var bitmap = new Bitmap(label.Width, label.Height))
            {
                label.DrawToBitmap(bitmap, new Rectangle(Point.Empty, label.Size));
                // The scan stops at the first pixel whose red channel is below 128, taken as proof
                // that dark text was drawn.
                bool painted = false;
                for (int x = 0; x < bitmap.Width && !painted; x++)
                    for (int y = 0; y < bitmap.Height && !painted; y++)
                        painted = bitmap.GetPixel(x, y).R < 128;
                Assert.True(painted);
            }
        }
    }
}
