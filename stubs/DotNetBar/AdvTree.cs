// Stand-in for DevComponents AdvTree (AdvTree, Node, Cell, ColumnHeader and their events): a WinForms TreeView
// whose nodes draw their cells in the columns.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevComponents.DotNetBar;

namespace DevComponents.AdvTree
{
    public enum eSortDirection { None, Ascending, Descending }
    public enum eMultiSelectRule { SameParent, AnyNode }

    public class ColumnWidth
    {
        public int Absolute { get; set; } = 100;
    }

    public class ColumnHeader : Component
    {
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public string ColumnName { get; set; } = "";
        public bool Editable { get; set; } = true;
        public eSortDirection SortDirection { get; set; }
        public ColumnWidth Width { get; } = new ColumnWidth();
        public ElementStyles CellStyles { get; } = new ElementStyles();
    }

    public class ElementStyles
    {
        public ElementStyle Default { get; set; }
    }

    public class ColumnHeaderCollection : List<ColumnHeader> { }

    /// <summary>A cell of a node: the first cell is the node's own text.</summary>
    public class Cell
    {
        string _text = "";
        public Cell() { }
        internal bool IsMain;
        public Node Parent { get; internal set; }
        public string Text { get => IsMain && Parent != null ? Parent.Text : _text; set { if (IsMain && Parent != null) Parent.Text = value; else _text = value; Parent?.TreeView?.Invalidate(); } }
        public override string ToString() => Text;
    }

    public class CellCollection : IEnumerable
    {
        readonly List<Cell> _cells = new List<Cell>();
        readonly Node _owner;
        internal CellCollection(Node owner) { _owner = owner; }
        public int Count => _cells.Count;
        public Cell this[int index] => _cells[index];
        public void Add(Cell cell) { cell.Parent = _owner; _cells.Add(cell); }
        public void Clear() { var main = _cells[0]; _cells.Clear(); _cells.Add(main); }
        public IEnumerator GetEnumerator() => _cells.GetEnumerator();
    }

    /// <summary>The child nodes of a tree or node.</summary>
    public class NodeCollection : IEnumerable
    {
        readonly TreeNodeCollection _nodes;
        internal NodeCollection(TreeNodeCollection nodes) { _nodes = nodes; }
        public int Count => _nodes.Count;
        public Node this[int index] => (Node)_nodes[index];
        public int Add(Node node) { int i = _nodes.Add(node); if (node.CheckBoxVisible && node.TreeView != null) node.TreeView.CheckBoxes = true; return i; }
        public void AddRange(Node[] nodes) => _nodes.AddRange(nodes);
        public void Clear() => _nodes.Clear();
        public IEnumerator GetEnumerator() => _nodes.GetEnumerator();
    }

    public class Node : TreeNode
    {
        public Node() { Cells = new CellCollection(this); Cells.Add(new Cell { IsMain = true }); }
        public Node(string text) : this() { Text = text; }
        public CellCollection Cells { get; }
        public new NodeCollection Nodes => new NodeCollection(base.Nodes);
        public new Node Parent => base.Parent as Node;
        public new AdvTree TreeView => base.TreeView as AdvTree;
        public bool HasChildNodes => base.Nodes.Count > 0;
        public bool Expanded { get => IsExpanded; set { if (value) Expand(); else Collapse(); } }
        public Image Image { get; set; }
        public string Tooltip { get => ToolTipText; set => ToolTipText = value; }
        /// <summary>A node with a check box turns on the tree's check boxes once it is in a tree.</summary>
        public bool CheckBoxVisible { get; set; }
    }

    public class AdvTreeNodeEventArgs : EventArgs
    {
        public AdvTreeNodeEventArgs(eTreeAction action, Node node) { Action = action; Node = node; }
        public eTreeAction Action { get; }
        public Node Node { get; }
    }

    public enum eTreeAction { Code, Mouse, Keyboard, Expand, Collapse }

    public class TreeNodeMouseEventArgs : MouseEventArgs
    {
        public TreeNodeMouseEventArgs(Node node, MouseButtons button, int clicks, int delta, int x, int y) : base(button, clicks, x, y, delta) { Node = node; }
        public Node Node { get; }
    }

    public class AdvTreeCellEventArgs : EventArgs
    {
        public AdvTreeCellEventArgs(eTreeAction action, Cell cell) { Action = action; Cell = cell; }
        public eTreeAction Action { get; }
        public Cell Cell { get; }
    }

    public class NodeConnector : Component
    {
        public Color LineColor { get; set; }
    }

    /// <summary>A tree with columns: cell i of a node is drawn at the left of column i.</summary>
    public class AdvTree : TreeView, ISupportInitialize
    {
        public void BeginInit() => BeginUpdate();
        public void EndInit() => EndUpdate();
        public AdvTree() { DrawMode = TreeViewDrawMode.OwnerDrawText; HideSelection = false; FullRowSelect = false; }
        public ColumnHeaderCollection Columns { get; } = new ColumnHeaderCollection();
        public new NodeCollection Nodes => new NodeCollection(base.Nodes);
        public new Node SelectedNode { get => base.SelectedNode as Node; set => base.SelectedNode = value; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public List<ElementStyle> Styles { get; } = new List<ElementStyle>();
        public ElementStyle NodeStyle { get; set; }
        public NodeConnector NodesConnector { get; set; }
        public string LicenseKey { get; set; }
        public bool DragDropEnabled { get; set; }
        public bool MultiSelect { get; set; }
        public eMultiSelectRule MultiSelectRule { get; set; }
        public Color ExpandBackColor { get; set; }
        public Color ExpandBorderColor { get; set; }
        public Size ExpandButtonSize { get; set; }
        public Color TileGroupLineColor { get; set; }

        public event EventHandler<AdvTreeNodeEventArgs> AfterNodeSelect;
        public event EventHandler<TreeNodeMouseEventArgs> NodeClick;
        public event EventHandler<TreeNodeMouseEventArgs> NodeDoubleClick;
        public new event EventHandler<TreeNodeMouseEventArgs> NodeMouseDoubleClick;
        public new event EventHandler<AdvTreeCellEventArgs> AfterCheck;

        public Node FindNodeByName(string name)
        {
            var found = base.Nodes.Find(name, true);
            return found.Length > 0 ? found[0] as Node : null;
        }

        protected override void OnAfterSelect(TreeViewEventArgs e)
        {
            base.OnAfterSelect(e);
            var a = e.Action == TreeViewAction.ByMouse ? eTreeAction.Mouse : e.Action == TreeViewAction.ByKeyboard ? eTreeAction.Keyboard : eTreeAction.Code;
            AfterNodeSelect?.Invoke(this, new AdvTreeNodeEventArgs(a, e.Node as Node));
        }

        protected override void OnNodeMouseClick(TreeNodeMouseClickEventArgs e)
        {
            base.OnNodeMouseClick(e);
            NodeClick?.Invoke(this, new TreeNodeMouseEventArgs(e.Node as Node, e.Button, e.Clicks, 0, e.X, e.Y));
        }

        protected override void OnNodeMouseDoubleClick(TreeNodeMouseClickEventArgs e)
        {
            base.OnNodeMouseDoubleClick(e);
            var args = new TreeNodeMouseEventArgs(e.Node as Node, e.Button, e.Clicks, 0, e.X, e.Y);
            NodeDoubleClick?.Invoke(this, args);
            NodeMouseDoubleClick?.Invoke(this, args);
        }

        protected override void OnAfterCheck(TreeViewEventArgs e)
        {
            base.OnAfterCheck(e);
            if (e.Node is Node n) AfterCheck?.Invoke(this, new AdvTreeCellEventArgs(e.Action == TreeViewAction.ByMouse ? eTreeAction.Mouse : eTreeAction.Code, n.Cells[0]));
        }

        protected override void OnDrawNode(DrawTreeNodeEventArgs e)
        {
            var node = e.Node as Node;
            if (node == null || Columns.Count < 2 || e.Bounds.IsEmpty) { e.DrawDefault = true; return; }
            bool sel = (e.State & TreeNodeStates.Selected) != 0;
            var fore = sel ? SystemColors.HighlightText : ForeColor;
            int right = Columns[0].Width.Absolute;
            var first = new Rectangle(e.Bounds.X, e.Bounds.Y, Math.Max(right - e.Bounds.X, 20), e.Bounds.Height);
            if (sel) e.Graphics.FillRectangle(SystemBrushes.Highlight, first);
            TextRenderer.DrawText(e.Graphics, node.Text, Font, first, fore, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            int x = Math.Max(right, first.Right);
            for (int i = 1; i < Columns.Count && i < node.Cells.Count; i++)
            {
                var r = new Rectangle(x, e.Bounds.Y, Columns[i].Width.Absolute, e.Bounds.Height);
                TextRenderer.DrawText(e.Graphics, node.Cells[i].Text, Font, r, ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                x += Columns[i].Width.Absolute;
            }
        }
    }
}
