// Stand-in for the DevComponents DotNetBar bubble bar (BubbleBar, BubbleBarTab, BubbleButton).
// The buttons of the selected tab are shown as Windows Forms buttons in a flow panel; pressing
// one raises the BubbleButton's Click.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public class BubbleBar : Control, ISupportInitialize
    {
        readonly FlowLayoutPanel _panel = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, AutoScroll = true };
        readonly ToolTip _tips = new ToolTip();
        readonly ItemCollection<BubbleBarTab> _tabs;
        readonly ElementStyle _backStyle = new ElementStyle();
        readonly BubbleButtonDisplayInfo _overColors = new BubbleButtonDisplayInfo(), _selectedColors = new BubbleButtonDisplayInfo();
        BubbleBarTab _selected;
        bool _initializing;

        public BubbleBar()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            _tabs = new ItemCollection<BubbleBarTab>(t => t.Name, t => { t.Owner = this; Rebuild(); });
            Controls.Add(_panel);
        }

        public ItemCollection<BubbleBarTab> Tabs { get { return _tabs; } }
        public ElementStyle ButtonBackAreaStyle { get { return _backStyle; } }
        public BubbleButtonDisplayInfo MouseOverTabColors { get { return _overColors; } }
        public BubbleButtonDisplayInfo SelectedTabColors { get { return _selectedColors; } }
        public eBubbleButtonAlignment Alignment { get; set; }
        public bool AntiAlias { get; set; }
        public int ButtonSpacing { get; set; }
        public Size ImageSizeNormal { get; set; }
        public string LicenseKey { get; set; }

        public BubbleBarTab SelectedTab
        {
            get { return _selected ?? (_tabs.Count > 0 ? _tabs[0] : null); }
            set { _selected = value; Rebuild(); }
        }

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; Rebuild(); }

        /// <summary>
        /// Only the selected tab's buttons are shown, and no tab headers are drawn, so the tab can
        /// change only through SelectedTab. DotNetBar's bubble bar shows its tabs for the user to
        /// pick.
        /// </summary>
        internal void Rebuild()
        {
            if (_initializing) return;
            _panel.Controls.Clear();
            BubbleBarTab tab = SelectedTab;
            if (tab == null) return;
            foreach (BubbleButton bubble in tab.Buttons)
            {
                BubbleButton b = bubble;
                // ImageLarge, the tab and hover colours and AntiAlias are not used, so buttons
                // stay plain and don't grow under the mouse as DotNetBar's bubble buttons do.
                var button = new Button { Image = b.Image, Enabled = b.Enabled, Name = b.Name, Margin = new Padding(ButtonSpacing) };
                if (b.Image == null) { button.Text = b.TooltipText; button.AutoSize = true; }
                else button.Size = new Size(b.Image.Width + 8, b.Image.Height + 8);
                _tips.SetToolTip(button, b.TooltipText);
                button.MouseUp += delegate(object s, MouseEventArgs e) { if (e.Button == MouseButtons.Left) b.OnClick(new ClickEventArgs(e.Button)); };
                b.View = button;
                _panel.Controls.Add(button);
            }
        }
    }

    public class BubbleBarTab : Component
    {
        readonly ItemCollection<BubbleButton> _buttons;

        public BubbleBarTab() { _buttons = new ItemCollection<BubbleButton>(b => b.Name, b => { if (Owner != null) Owner.Rebuild(); }); }
        public BubbleBarTab(IContainer container) : this() { if (container != null) container.Add(this); }

        internal BubbleBar Owner { get; set; }
        public ItemCollection<BubbleButton> Buttons { get { return _buttons; } }
        public string Name { get; set; }
        public string Text { get; set; }
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public Color DarkBorderColor { get; set; }
        public Color LightBorderColor { get; set; }
        public Color TextColor { get; set; }
        public eTabItemColor PredefinedColor { get; set; }
    }

    public class BubbleButton : Component
    {
        bool _enabled = true;

        public event ClickEventHandler Click;

        internal Button View { get; set; }
        public string Name { get; set; }
        public Image Image { get; set; }
        public Image ImageLarge { get; set; }
        public string TooltipText { get; set; }

        public bool Enabled
        {
            get { return _enabled; }
            set { _enabled = value; if (View != null) View.Enabled = value; }
        }

        internal void OnClick(ClickEventArgs e)
        {
            if (_enabled && Click != null) Click(this, e);
        }
    }
}
