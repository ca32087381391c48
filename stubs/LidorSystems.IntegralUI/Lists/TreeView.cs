// Stand-in for the commercial IntegralUI tree control library: the tree control.
// A plain working tree: one row per shown node with its caption, children indented under a +/- glyph that
// expands or collapses them, and each node's Control hosted on its row (after the caption) so the user can edit it.
// The rows are drawn on ContentPanel, which scrolls when they don't fit.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using LidorSystems.IntegralUI.Lists.Style;

namespace LidorSystems.IntegralUI.Lists
{
    public class TreeView : Control, ISupportInitialize
    {
        private const int Indent = 16;
        private const int GlyphSize = 9;
        private const int ControlGap = 4;

        private readonly ContentPanelControl contentPanel;
        private readonly List<Row> rows = new List<Row>();
        private readonly HashSet<Control> hostedControls = new HashSet<Control>();
        private readonly ToolTip toolTip = new ToolTip();
        private int paintSuspended;
        private int updateSuspended;
        private bool initializing;
        private bool layoutPending;
        private TreeNode hoverNode;

        public TreeView()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
                ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            BackColor = SystemColors.Window;
            Nodes = new TreeNodeCollection(null, this);

            contentPanel = new ContentPanelControl();
            contentPanel.Location = new Point(2, 2);
            contentPanel.AutoScroll = true;
            contentPanel.Paint += ContentPanel_Paint;
            contentPanel.MouseDown += ContentPanel_MouseDown;
            contentPanel.MouseDoubleClick += ContentPanel_MouseDoubleClick;
            contentPanel.MouseMove += ContentPanel_MouseMove;
            contentPanel.MouseLeave += ContentPanel_MouseLeave;
            Controls.Add(contentPanel);
        }

        #region Properties

        /// <summary>
        /// The top-level nodes.
        /// </summary>
        public TreeNodeCollection Nodes { get; }

        /// <summary>
        /// The inner panel the rows are drawn on and the node controls are hosted in. Its Location is the margin
        /// kept on every side between it and the tree's border.
        /// </summary>
        public Panel ContentPanel
        {
            get { return contentPanel; }
        }

        /// <summary>
        /// FormatStyle, NormalNodeStyle, NodeFormatStyle, ItemHighlightType and WatermarkImage are
        /// only stored in this stub, and its drawing reads nothing from them but HoverNodeStyle's
        /// BorderColor, unlike IntegralUI, whose tree draws its border, nodes, highlight and
        /// watermark from these settings.
        /// </summary>
        public TreeViewFormatStyle FormatStyle { get; set; }

        /// <summary>
        /// The style of the node under the mouse; a non-empty BorderColor outlines it.
        /// </summary>
        public ListItemColorStyle HoverNodeStyle { get; set; }

        public ListItemColorStyle NormalNodeStyle { get; set; }

        public ListItemFormatStyle NodeFormatStyle { get; set; }

        public ListItemHighlightType ItemHighlightType { get; set; }

        /// <summary>
        /// Whether the caption of the node under the mouse is shown as a tool tip.
        /// </summary>
        public bool ShowToolTips { get; set; }

        public LidorSystems.IntegralUI.Style.WatermarkImage WatermarkImage { get; set; }

        #endregion

        #region Public methods

        /// <summary>
        /// Stops drawing the rows until the matching ResumePaint.
        /// </summary>
        public void SuspendPaint()
        {
            paintSuspended++;
        }

        public void ResumePaint()
        {
            if (paintSuspended > 0)
                paintSuspended--;
            if (paintSuspended == 0)
                contentPanel.Invalidate();
        }

        /// <summary>
        /// Defers laying out the rows after node changes until the matching ResumeUpdate.
        /// </summary>
        public void SuspendUpdate()
        {
            updateSuspended++;
        }

        public void ResumeUpdate()
        {
            if (updateSuspended > 0)
                updateSuspended--;
            if (updateSuspended == 0 && layoutPending)
                UpdateRows();
        }

        public void ExpandAll()
        {
            SetExpanded(Nodes, true);
            UpdateRows();
        }

        public void CollapseAll()
        {
            SetExpanded(Nodes, false);
            UpdateRows();
        }

        public void BeginInit()
        {
            initializing = true;
        }

        public void EndInit()
        {
            initializing = false;
            UpdateRows();
        }

        #endregion

        #region Node notifications

        /// <summary>
        /// A node's caption, control or children changed.
        /// </summary>
        internal void NodeChanged()
        {
            UpdateRows();
        }

        /// <summary>
        /// A node was selected or deselected: a selected node deselects the others.
        /// </summary>
        internal void NodeSelected(TreeNode node)
        {
            if (node.Selected)
                Deselect(Nodes, node);
            InvalidateRows();
        }

        private static void Deselect(TreeNodeCollection nodes, TreeNode keep)
        {
            foreach (TreeNode node in nodes)
            {
                if (node != keep && node.Selected)
                    node.Selected = false;
                Deselect(node.Nodes, keep);
            }
        }

        private static void SetExpanded(TreeNodeCollection nodes, bool expanded)
        {
            foreach (TreeNode node in nodes)
            {
                node.Expanded = expanded;
                SetExpanded(node.Nodes, expanded);
            }
        }

        #endregion

        #region Layout

        private sealed class Row
        {
            public TreeNode Node;
            public int Depth;
            public int Top;
            public int Height;
            public int TextLeft;
            public string Caption;
        }

        /// <summary>
        /// Builds the list of shown rows, hosts the nodes' controls and places those on shown rows.
        /// </summary>
        private void UpdateRows()
        {
            if (initializing || updateSuspended > 0 || IsDisposed)
            {
                layoutPending = true;
                return;
            }
            layoutPending = false;

            rows.Clear();
            var controls = new HashSet<Control>();
            int top = 0;
            int width = 0;
            AddRows(Nodes, 0, true, ref top, ref width, controls);

            // Controls of nodes that left the tree (or were replaced) are taken out; new ones are put in.
            foreach (Control old in new List<Control>(hostedControls))
            {
                if (!controls.Contains(old))
                {
                    hostedControls.Remove(old);
                    if (old.Parent == contentPanel)
                        contentPanel.Controls.Remove(old);
                }
            }

            contentPanel.SuspendLayout();
            Point scroll = contentPanel.AutoScrollPosition;
            var shown = new HashSet<Control>();
            foreach (Row row in rows)
            {
                Control control = row.Node.Control;
                if (control == null)
                    continue;
                int left = row.TextLeft + TextRenderer.MeasureText(row.Caption, Font).Width + ControlGap;
                control.Location = new Point(left + scroll.X, row.Top + (row.Height - control.Height) / 2 + scroll.Y);
                shown.Add(control);
            }
            foreach (Control control in controls)
            {
                if (!hostedControls.Contains(control))
                {
                    hostedControls.Add(control);
                    contentPanel.Controls.Add(control);
                }
                control.Visible = shown.Contains(control);
            }
            contentPanel.AutoScrollMinSize = new Size(width, top);
            contentPanel.ResumeLayout();
            InvalidateRows();
        }

        private void AddRows(TreeNodeCollection nodes, int depth, bool visible, ref int top, ref int width,
            HashSet<Control> controls)
        {
            int textHeight = Font.Height + 6;
            foreach (TreeNode node in nodes)
            {
                if (node.Control != null)
                    controls.Add(node.Control);
                if (visible)
                {
                    var row = new Row
                    {
                        Node = node,
                        Depth = depth,
                        Top = top,
                        Height = node.Control != null ? Math.Max(textHeight, node.Control.Height + 4) : textHeight,
                        TextLeft = depth * Indent + Indent + 2,
                        Caption = Caption(node.Text)
                    };
                    rows.Add(row);
                    top += row.Height;
                    int right = row.TextLeft + TextRenderer.MeasureText(row.Caption, Font).Width;
                    if (node.Control != null)
                        right += ControlGap + node.Control.Width;
                    width = Math.Max(width, right + 2);
                }
                AddRows(node.Nodes, depth + 1, visible && node.Expanded, ref top, ref width, controls);
            }
        }

        /// <summary>
        /// The caption as drawn: inline markup such as &lt;u&gt; is left out.
        /// </summary>
        private static string Caption(string text)
        {
            return text.IndexOf('<') < 0 ? text : Regex.Replace(text, "<[^<>]*>", string.Empty);
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            // The content panel keeps the margin of its Location on every side.
            Point margin = contentPanel.Location;
            contentPanel.Size = new Size(Math.Max(0, ClientSize.Width - 2 * margin.X),
                Math.Max(0, ClientSize.Height - 2 * margin.Y));
            base.OnLayout(levent);
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            UpdateRows();
        }

        #endregion

        #region Drawing and mouse

        private void InvalidateRows()
        {
            if (paintSuspended == 0)
                contentPanel.Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            using (var pen = new Pen(SystemColors.ControlDark))
                e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1);
        }

        private void ContentPanel_Paint(object sender, PaintEventArgs e)
        {
            if (paintSuspended > 0)
                return;
            Graphics g = e.Graphics;
            Point scroll = contentPanel.AutoScrollPosition;
            int width = Math.Max(contentPanel.ClientSize.Width, contentPanel.AutoScrollMinSize.Width);
            foreach (Row row in rows)
            {
                var bounds = new Rectangle(scroll.X, row.Top + scroll.Y, width - 1, row.Height - 1);
                if (!bounds.IntersectsWith(e.ClipRectangle))
                    continue;

                Color textColor = ForeColor;
                if (row.Node.Selected)
                {
                    using (var brush = new SolidBrush(SystemColors.Highlight))
                        g.FillRectangle(brush, bounds);
                    textColor = SystemColors.HighlightText;
                }
                if (row.Node == hoverNode && HoverNodeStyle != null && !HoverNodeStyle.BorderColor.IsEmpty)
                {
                    using (var pen = new Pen(HoverNodeStyle.BorderColor))
                        g.DrawRectangle(pen, bounds);
                }

                if (row.Node.Nodes.Count > 0)
                {
                    Rectangle glyph = GlyphBounds(row);
                    glyph.Offset(scroll);
                    g.FillRectangle(SystemBrushes.Window, glyph);
                    g.DrawRectangle(SystemPens.ControlDarkDark, glyph);
                    int midX = glyph.Left + GlyphSize / 2;
                    int midY = glyph.Top + GlyphSize / 2;
                    g.DrawLine(SystemPens.ControlText, glyph.Left + 2, midY, glyph.Right - 2, midY);
                    if (!row.Node.Expanded)
                        g.DrawLine(SystemPens.ControlText, midX, glyph.Top + 2, midX, glyph.Bottom - 2);
                }

                var textBounds = new Rectangle(row.TextLeft + scroll.X, row.Top + scroll.Y,
                    Math.Max(0, width - row.TextLeft), row.Height);
                TextRenderer.DrawText(g, row.Caption, Font, textBounds, textColor,
                    TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.NoPrefix);
            }
        }

        private static Rectangle GlyphBounds(Row row)
        {
            return new Rectangle(row.Depth * Indent + (Indent - GlyphSize) / 2, row.Top + (row.Height - GlyphSize) / 2,
                GlyphSize, GlyphSize);
        }

        /// <summary>
        /// The row at a point of the content panel, or null.
        /// </summary>
        private Row RowAt(Point location)
        {
            int y = location.Y - contentPanel.AutoScrollPosition.Y;
            foreach (Row row in rows)
            {
                if (y >= row.Top && y < row.Top + row.Height)
                    return row;
            }
            return null;
        }

        private void ContentPanel_MouseDown(object sender, MouseEventArgs e)
        {
            contentPanel.Focus();
            Row row = RowAt(e.Location);
            if (row == null || e.Button != MouseButtons.Left)
                return;
            Rectangle glyph = GlyphBounds(row);
            glyph.Inflate(3, 3);
            glyph.Offset(contentPanel.AutoScrollPosition);
            if (row.Node.Nodes.Count > 0 && glyph.Contains(e.Location))
                Toggle(row.Node);
            else
                row.Node.Selected = true;
        }

        private void ContentPanel_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            Row row = RowAt(e.Location);
            if (row != null && row.Node.Nodes.Count > 0 && e.X - contentPanel.AutoScrollPosition.X >= row.TextLeft)
                Toggle(row.Node);
        }

        private void Toggle(TreeNode node)
        {
            node.Expanded = !node.Expanded;
            UpdateRows();
        }

        private void ContentPanel_MouseMove(object sender, MouseEventArgs e)
        {
            Row row = RowAt(e.Location);
            TreeNode node = row?.Node;
            if (node == hoverNode)
                return;
            hoverNode = node;
            InvalidateRows();
            if (ShowToolTips)
                toolTip.SetToolTip(contentPanel, row?.Caption);
        }

        private void ContentPanel_MouseLeave(object sender, EventArgs e)
        {
            if (hoverNode == null)
                return;
            hoverNode = null;
            InvalidateRows();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                toolTip.Dispose();
            base.Dispose(disposing);
        }

        #endregion

        /// <summary>
        /// The content panel: double buffered, and able to take the transparent back colour the app gives it.
        /// </summary>
        private sealed class ContentPanelControl : Panel
        {
            public ContentPanelControl()
            {
                SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer |
                    ControlStyles.AllPaintingInWmPaint | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            }
        }
    }
}
