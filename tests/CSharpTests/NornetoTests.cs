/*
 * Tests that show Norneto WinForms controls on a form, drive them by calling each control's
 * protected WndProc with mouse and key messages, and then read back their state and events. xUnit
 * builds a new instance for each test, so every test gets its own form and Dispose frees it
 * afterwards. Tests that click or type first call ShowForm, so the controls are painted and laid
 * out.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;
using N = Norneto.Windows.Forms;

// WinForms and GDI+ under Mono draw from one thread at a time: test classes showing controls must
// not run in parallel with each other.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// The 004 controls as 006's forms use them: shown on a form, clicked through the control's own
/// window messages (WM_LBUTTONDOWN / WM_LBUTTONUP), read back.
/// </summary>
public class NornetoControlTests : IDisposable
{
    /// <summary>
    /// The form is disposed with all the controls added to it when xUnit disposes the test
    /// instance.
    /// </summary>
    private readonly Form form = new Form { ClientSize = new Size(400, 300) };

    public void Dispose()
    {
        form.Dispose();
    }

    private void ShowForm()
    {
        // Refresh paints synchronously, and DoEvents then handles the queued messages. This
        // settles layout and painting before a test measures or clicks.
        form.Show();
        form.Refresh();
        Application.DoEvents();
    }

    private static void Send(Control control, int msg, IntPtr wParam, IntPtr lParam)
    {
        // Invoking WndProc through reflection delivers the message at once on this thread instead
        // of queuing it, so state can be asserted right after Send returns. Reading control.Handle
        // creates the handle if it does not exist yet.
        MethodInfo wndProc = typeof(Control).GetMethod("WndProc", BindingFlags.NonPublic | BindingFlags.Instance);
        wndProc.Invoke(control, new object[] { Message.Create(control.Handle, msg, wParam, lParam) });
    }

    private static void Click(Control control, Point p)
    {
        // lParam holds y in the high word and x in the low word: (75, 12) becomes 12 << 16 | 75 =
        // 786507. wParam 1 on the down message marks the left button as held.
        IntPtr at = (IntPtr)((p.Y << 16) | p.X);
        Send(control, 0x201, (IntPtr)1, at);
        Send(control, 0x202, IntPtr.Zero, at);
        Application.DoEvents();
    }

    private static void Click(Control control)
    {
        // For the 150×24 check box the centre is (75, 12).
        Click(control, new Point(control.Width / 2, control.Height / 2));
    }

    [Fact]
    public void CheckBoxClickChecksAndUnchecks()
    {
        var box = new N.CheckBox { Text = "Update titles", Size = new Size(150, 24) };
        int changes = 0;
        box.CheckedChanged += (s, e) => changes++;
        form.Controls.Add(box);
        ShowForm();

        Click(box);
        Assert.True(box.Checked);
        Click(box);
        Assert.False(box.Checked);
        // Each click toggles once and raises CheckedChanged once, so two clicks give two events
        // and leave the box unchecked.
        Assert.Equal(2, changes);
    }

    [Fact]
    public void SwitchButtonClickAndSpaceEachToggleOnce()
    {
        var button = new N.SwitchButton { Size = new Size(80, 30) };
        form.Controls.Add(button);
        ShowForm();
        // The click turns the switch on. The Space down/up pair below must toggle it once, back to
        // off, not once per message.
        Click(button);
        Assert.True(button.SwitchStatus);
        Send(button, 0x100, (IntPtr)Keys.Space, IntPtr.Zero);   // WM_KEYDOWN, WM_KEYUP of Space
        Send(button, 0x101, (IntPtr)Keys.Space, IntPtr.Zero);
        Assert.False(button.SwitchStatus);
    }

    [Fact]
    public void KeyOnButtonAndCheckBoxRaisesKeyDownAndKeyUpOnce()
    {
        var button = new N.Button { Text = "OK", Location = new Point(10, 10) };
        var box = new N.CheckBox { Text = "Update titles", Location = new Point(10, 60), Size = new Size(150, 24) };
        form.Controls.AddRange(new Control[] { button, box });
        ShowForm();

        // Handlers are attached inside the loop, so each control's counts start at zero. One down
        // message and one up message must raise exactly one event each.
        foreach (Control control in new Control[] { button, box })
        {
            int downs = 0, ups = 0;
            control.KeyDown += (s, e) => downs++;
            control.KeyUp += (s, e) => ups++;
            Send(control, 0x100, (IntPtr)Keys.A, IntPtr.Zero);
            Send(control, 0x101, (IntPtr)Keys.A, IntPtr.Zero);
            Assert.Equal(1, downs);
            Assert.Equal(1, ups);
        }
    }

    [Fact]
    public void CheckBoxHeldSpaceTogglesOnce()
    {
        var box = new N.CheckBox { Text = "Update titles", Size = new Size(150, 24) };
        form.Controls.Add(box);
        ShowForm();

        Send(box, 0x100, (IntPtr)Keys.Space, IntPtr.Zero);   // key-down, auto-repeated, then key-up
        Send(box, 0x100, (IntPtr)Keys.Space, IntPtr.Zero);
        Send(box, 0x101, (IntPtr)Keys.Space, IntPtr.Zero);
        // Two key-downs and one key-up must toggle once. Toggling on every key-down would leave
        // the box unchecked.
        Assert.True(box.Checked);
    }

    [Fact]
    public void RadioButtonsInGroupBoxKeepOneChecked()
    {
        var group = new N.GroupBox { Text = "Range", Size = new Size(200, 120) };
        var all = new N.RadioButton { Text = "All", Location = new Point(10, 30), Checked = true };
        var current = new N.RadioButton { Text = "Current", Location = new Point(10, 60) };
        group.Controls.AddRange(new Control[] { all, current });
        form.Controls.Add(group);
        ShowForm();

        // Both radio buttons sit in the same group box, so checking either one by a click must
        // clear the other.
        Click(current);
        Assert.True(current.Checked);
        Assert.False(all.Checked);
        Click(all);
        Assert.True(all.Checked);
        Assert.False(current.Checked);
    }

    [Fact]
    public void TabControlHeaderClickShowsThatPage()
    {
        var tabs = new N.TabControl { Size = new Size(380, 260) };
        var first = new N.TabPage { Title = "Border" };
        var second = new N.TabPage { Title = "Shading" };
        tabs.TabPages.AddRange(new[] { first, second });
        form.Controls.Add(tabs);
        ShowForm();
        first.Selected = true;
        Application.DoEvents();

        // y is the middle of the header strip, just below the padding edge. x is the first column
        // from the left that hits the second tab, plus 5 to land inside it. First throws, failing
        // the test, if no column hits that tab.
        int y = tabs.PaddingEdgesSize + tabs.ItemHeight / 2;
        int x = Enumerable.Range(0, tabs.Width).First(i => tabs.TabPageFromPoint(new Point(i, y)) == second) + 5;
        Click(tabs, new Point(x, y));

        Assert.Same(second, tabs.SelectedTab);
        // The clicked page must become visible and Selected, and the previous page must lose both.
        Assert.True(((Control)second).Visible && second.Selected);
        Assert.False(((Control)first).Visible || first.Selected);
    }

    [Fact]
    public void RemovingTabsKeepsTheSelectedTabOrSelectsTheKeptOne()
    {
        var tabs = new N.TabControl { Size = new Size(380, 260) };
        var first = new N.TabPage { Title = "Border" };
        var second = new N.TabPage { Title = "Shading" };
        var third = new N.TabPage { Title = "Width" };
        tabs.TabPages.AddRange(new[] { first, second, third });
        form.Controls.Add(tabs);
        ShowForm();
        tabs.SelectTab(third);

        // Removing an unselected tab keeps the current selection. RemoveOtherTab then removes
        // every tab except second, which becomes selected.
        tabs.RemoveTab(first);
        Assert.Same(third, tabs.SelectedTab);
        tabs.RemoveOtherTab(second);
        Assert.Same(second, tabs.SelectedTab);
    }

    [Fact]
    public void TabPageMarkedSelectedInDesignerCodeIsShownAtEndInit()
    {
        var tabs = new N.TabControl();
        var first = new N.TabPage();
        var second = new N.TabPage();
        ((System.ComponentModel.ISupportInitialize)tabs).BeginInit();
        tabs.TabPages.AddRange(new[] { first, second });
        // Selected is set between BeginInit and EndInit, as designer code does. The test expects
        // the selection to be applied at EndInit, without any form being shown.
        second.Selected = true;
        ((System.ComponentModel.ISupportInitialize)tabs).EndInit();

        Assert.Equal(1, tabs.SelectedIndex);
    }

    [Fact]
    public void NumericUpDownUpButtonStepsAndStopsAtMaximum()
    {
        var number = new N.NumericUpDown { Size = new Size(120, 26), Maximum = 3, Value = 2 };
        int changes = 0;
        number.ValueChanged += (s, e) => changes++;
        form.Controls.Add(number);
        ShowForm();

        // This point is at the control's right edge near the top, where the up button is hit.
        Point upButton = new Point(number.Width - 5, 4);
        Click(number, upButton);
        Assert.Equal(3m, number.Value);
        // A click at Maximum leaves the value at 3 and raises no ValueChanged, so only one change
        // is counted. The inner editor, Controls[0], shows the value.
        Click(number, upButton);
        Assert.Equal(3m, number.Value);
        Assert.Equal(1, changes);
        Assert.Equal("3", number.Controls[0].Text);
    }

    [Fact]
    public void NumericUpDownTypedTextIsClampedAndNonNumbersRefused()
    {
        var number = new N.NumericUpDown { Minimum = 1, Maximum = 10, Value = 2 };
        form.Controls.Add(number);
        ShowForm();
        Control editor = number.Controls[0];
        Action<int, char> send = (msg, key) =>
        {
            Send(editor, msg, (IntPtr)key, IntPtr.Zero);
            Application.DoEvents();
        };

        // Messages go to the inner editor. DoEvents after each message lets the control react
        // before the next assertion.
        editor.Text = "";
        send(0x102, 'x');          // WM_CHAR: a letter is refused, a digit typed
        send(0x102, '7');
        Assert.Equal("7", editor.Text);
        send(0x100, (char)Keys.Enter);
        Assert.Equal(7m, number.Value);
        // 25 is above Maximum 10, so Enter clamps the value and rewrites the editor text as "10".
        editor.Text = "25";
        send(0x100, (char)Keys.Enter);   // WM_KEYDOWN Enter takes the typed value
        Assert.Equal(10m, number.Value);
        Assert.Equal("10", editor.Text);
    }

    [Fact]
    public void MultiSelectComboBoxTakesNewValuesAfterAnEmptyOne()
    {
        var combo = new N.ComboBox { SelectionMode = N.ListBoxSelectionMode.MultiSimple };
        combo.ListBox.Items.Add(new N.ListBoxItem("a"));
        form.Controls.Add(combo);
        ShowForm();
        combo.Values = new System.Collections.Generic.List<object> { DBNull.Value }; // an empty field: kept as null
        combo.Values = new System.Collections.Generic.List<object> { "a" };
        // The assignment after the DBNull one must still replace the values.
        Assert.Equal(new object[] { "a" }, combo.Values);
    }

    [Fact]
    public void ListBoxItemTurnedIntoATitleTakesTheTitleHeight()
    {
        var list = new N.ListBox { Dock = DockStyle.Fill, ItemHeight = 20, TitleHeight = 40 };
        list.Items.Add(new N.ListBoxItem("a"));
        list.Items.Add(new N.ListBoxItem("b"));
        form.Controls.Add(list);
        ShowForm();
        list.Items[0].Style = N.ListBoxItemStyle.TitleItem;
        // Item 0 is restyled after the list is shown. Because of TitleHeight 40, item 1 must then
        // start at 40 instead of ItemHeight 20.
        Assert.Equal(new[] { 0, 40 }, new[] { list.GetItemRectangle(0).Top, list.GetItemRectangle(1).Top });
    }

    [Fact]
    public void TreeViewClickOnParentRowExpandsIt()
    {
        var tree = new N.TreeView { Size = new Size(300, 200) };
        TreeNode chapter = tree.Nodes.Add("Chapter 1");
        chapter.Nodes.Add("1.1 Scope");
        form.Controls.Add(tree);
        ShowForm();

        Rectangle row = chapter.Bounds;
        // A click in the middle of the parent's row must both expand the node and select it.
        Click(tree, new Point(row.Left + row.Width / 2, row.Top + row.Height / 2));

        Assert.True(chapter.IsExpanded);
        Assert.Same(chapter, tree.SelectedNode);
    }
}
