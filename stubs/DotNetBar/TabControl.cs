// Stand-in for the DevComponents DotNetBar tab control (TabControl, TabItem, TabControlPanel).
// A Windows Forms ToolStrip carries one button per tab; choosing a tab shows its attached panel,
// hides the others and raises SelectedTabChanged.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public class TabControl : Control, ISupportInitialize
    {
        readonly ItemCollection<TabItem> _tabs;
        readonly ToolStrip _strip = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Dock = DockStyle.Top };
        readonly TabColorScheme _scheme = new TabColorScheme();
        TabItem _selected;
        int _pendingIndex;
        eTabStripAlignment _alignment;

        public TabControl()
        {
            _tabs = new ItemCollection<TabItem>(t => t.Name, TabAdded);
            Controls.Add(_strip);
        }

        public event TabStripTabChangedEventHandler SelectedTabChanged;

        public ItemCollection<TabItem> Tabs { get { return _tabs; } }
        public TabColorScheme ColorScheme { get { return _scheme; } }
        public bool CanReorderTabs { get; set; }
        public Font SelectedTabFont { get; set; }
        public eTabStripStyle Style { get; set; }
        public eTabLayoutType TabLayoutType { get; set; }

        public eTabStripAlignment TabAlignment
        {
            get { return _alignment; }
            set
            {
                _alignment = value;
                _strip.Dock = value == eTabStripAlignment.Left ? DockStyle.Left : value == eTabStripAlignment.Right ? DockStyle.Right
                    : value == eTabStripAlignment.Bottom ? DockStyle.Bottom : DockStyle.Top;
                _strip.LayoutStyle = _strip.Dock == DockStyle.Left || _strip.Dock == DockStyle.Right
                    ? ToolStripLayoutStyle.VerticalStackWithOverflow : ToolStripLayoutStyle.HorizontalStackWithOverflow;
            }
        }

        public TabItem SelectedTab
        {
            get { return _selected; }
            set { SelectTab(value); }
        }

        public int SelectedTabIndex
        {
            get { return _selected == null ? _pendingIndex : _tabs.IndexOf(_selected); }
            set
            {
                if (value >= 0 && value < _tabs.Count) SelectTab(_tabs[value]);
                else _pendingIndex = value;
            }
        }

        public void BeginInit() { }
        public void EndInit() { UpdatePanels(); }

        void SelectTab(TabItem tab)
        {
            if (tab == _selected) return;
            TabItem old = _selected;
            _selected = tab;
            UpdatePanels();
            // The first selection, made while the tabs are being added, is no change.
            if (old != null && SelectedTabChanged != null) SelectedTabChanged(this, new TabStripTabChangedEventArgs(old, tab));
        }

        void TabAdded(TabItem tab)
        {
            var button = new ToolStripButton(tab.Text, tab.Image) { Visible = tab.Visible, ImageScaling = ToolStripItemImageScaling.None };
            button.Click += delegate { SelectTab(tab); };
            tab.Owner = this;
            tab.Button = button;
            _strip.Items.Add(button);
            if (_selected == null && _tabs.IndexOf(tab) == _pendingIndex) SelectTab(tab);
            else UpdatePanels();
        }

        internal void UpdatePanels()
        {
            foreach (TabItem tab in _tabs)
            {
                bool on = tab == _selected;
                if (tab.Button != null) tab.Button.Checked = on;
                if (tab.AttachedControl != null) tab.AttachedControl.Visible = on;
            }
            if (_selected != null && _selected.AttachedControl != null) _selected.AttachedControl.BringToFront();
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control == _strip) return;
            // The strip docks first so that the panels fill what is left.
            _strip.SendToBack();
            e.Control.Visible = _selected != null && _selected.AttachedControl == e.Control;
        }
    }

    public class TabItem : Component
    {
        string _text = "";
        Image _image;
        bool _visible = true;
        Control _attached;

        public TabItem() { }
        public TabItem(IContainer container) { if (container != null) container.Add(this); }

        internal TabControl Owner { get; set; }
        internal ToolStripButton Button { get; set; }

        public string Name { get; set; }
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public Rectangle CloseButtonBounds { get; set; }
        public object Tag { get; set; }

        public string Text
        {
            get { return _text; }
            set { _text = value ?? ""; if (Button != null) Button.Text = _text; }
        }

        public Image Image
        {
            get { return _image; }
            set { _image = value; if (Button != null) Button.Image = value; }
        }

        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; if (Button != null) Button.Visible = value; }
        }

        public Control AttachedControl
        {
            get { return _attached; }
            set { _attached = value; if (Owner != null) Owner.UpdatePanels(); }
        }
    }

    public class TabControlPanel : Panel
    {
        readonly ItemStyle _style = new ItemStyle();
        TabItem _item;

        public ItemStyle Style { get { return _style; } }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }

        public TabItem TabItem
        {
            get { return _item; }
            set { _item = value; if (value != null && value.AttachedControl == null) value.AttachedControl = this; }
        }

        /// <summary>
        /// In this stub the panel paints only a gradient from BackColor1 to BackColor2 at
        /// GradientAngle. It ignores the Border, BorderSide and BorderColor settings of Style,
        /// which the DotNetBar panel uses to draw its border.
        /// </summary>
        protected override void OnPaintBackground(PaintEventArgs e)
        {
            if (_style.BackColor1.Color.IsEmpty) { base.OnPaintBackground(e); return; }
            Color second = _style.BackColor2.Color.IsEmpty ? _style.BackColor1.Color : _style.BackColor2.Color;
            if (ClientRectangle.Width <= 0 || ClientRectangle.Height <= 0) return;
            using (var brush = new System.Drawing.Drawing2D.LinearGradientBrush(ClientRectangle, _style.BackColor1.Color, second, _style.GradientAngle))
                e.Graphics.FillRectangle(brush, ClientRectangle);
        }
    }
}
