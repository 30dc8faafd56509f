// Stand-in for the DevComponents DotNetBar dock sites, expandable splitter, super tooltip and
// alert balloon, each handing on to the Windows Forms control it resembles.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    /// <summary>A form edge that holds the bars a DotNetBarManager places there.</summary>
    public class DockSite : Panel
    {
        public byte BackgroundImageAlpha { get; set; }
        public DocumentDockContainer DocumentDockContainer { get; set; }
        public bool NeedsLayout { get; set; }

        /// <summary>Grows or shrinks the site to the bars in it that are shown.</summary>
        internal void FitBars()
        {
            int size = 0;
            foreach (Control bar in Controls)
                if (bar is Bar && ((Bar)bar).Shown) size += Dock == DockStyle.Left || Dock == DockStyle.Right ? bar.Width : bar.Height;
            if (Dock == DockStyle.Left || Dock == DockStyle.Right) Width = size; else Height = size;
        }
    }

    public class DocumentDockContainer { }

    public class ExpandableSplitter : Splitter
    {
        bool _expanded = true;

        public event ExpandChangeEventHandler ExpandedChanged;

        public Control ExpandableControl { get; set; }
        /// <summary>
        /// The style and colour properties here are only kept. The splitter draws as a plain
        /// Windows Forms Splitter, not with the gradients, grip and expand button that DotNetBar
        /// paints from them.
        /// </summary>
        public eSplitterStyle Style { get; set; }
        public Color BackColor2 { get; set; }
        public eColorSchemePart BackColorSchemePart { get; set; }
        public eColorSchemePart BackColor2SchemePart { get; set; }
        public Color ExpandFillColor { get; set; }
        public eColorSchemePart ExpandFillColorSchemePart { get; set; }
        public Color ExpandLineColor { get; set; }
        public eColorSchemePart ExpandLineColorSchemePart { get; set; }
        public Color GripDarkColor { get; set; }
        public eColorSchemePart GripDarkColorSchemePart { get; set; }
        public Color GripLightColor { get; set; }
        public eColorSchemePart GripLightColorSchemePart { get; set; }
        public Color HotBackColor { get; set; }
        public eColorSchemePart HotBackColorSchemePart { get; set; }
        public Color HotBackColor2 { get; set; }
        public eColorSchemePart HotBackColor2SchemePart { get; set; }
        public Color HotExpandFillColor { get; set; }
        public eColorSchemePart HotExpandFillColorSchemePart { get; set; }
        public Color HotExpandLineColor { get; set; }
        public eColorSchemePart HotExpandLineColorSchemePart { get; set; }
        public Color HotGripDarkColor { get; set; }
        public eColorSchemePart HotGripDarkColorSchemePart { get; set; }
        public Color HotGripLightColor { get; set; }
        public eColorSchemePart HotGripLightColorSchemePart { get; set; }

        /// <summary>False collapses the expandable control; a double click on the splitter toggles it.</summary>
        public bool Expanded
        {
            get { return _expanded; }
            set
            {
                if (_expanded == value) return;
                _expanded = value;
                if (ExpandableControl != null) ExpandableControl.Visible = value;
                if (ExpandedChanged != null) ExpandedChanged(this, new ExpandedChangeEventArgs(value));
            }
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            Expanded = !Expanded;
        }
    }

    public class SuperTooltipInfo
    {
        public SuperTooltipInfo() { HeaderVisible = true; }

        public SuperTooltipInfo(string headerText, string footerText, string bodyText, Image bodyImage, Image footerImage, eTooltipColor color)
            : this(headerText, footerText, bodyText, bodyImage, footerImage, color, true, false, Size.Empty) { }

        public SuperTooltipInfo(string headerText, string footerText, string bodyText, Image bodyImage, Image footerImage, eTooltipColor color,
            bool headerVisible, bool footerVisible, Size customSize)
        {
            HeaderText = headerText; FooterText = footerText; BodyText = bodyText; BodyImage = bodyImage; FooterImage = footerImage;
            Color = color; HeaderVisible = headerVisible; FooterVisible = footerVisible; CustomSize = customSize;
        }

        public string HeaderText { get; set; }
        public string FooterText { get; set; }
        public string BodyText { get; set; }
        public Image BodyImage { get; set; }
        public Image FooterImage { get; set; }
        public eTooltipColor Color { get; set; }
        public bool HeaderVisible { get; set; }
        public bool FooterVisible { get; set; }
        public Size CustomSize { get; set; }
    }

    /// <summary>Shows each control's tip, header over body, through a Windows Forms ToolTip.</summary>
    public class SuperTooltip : Component
    {
        readonly ToolTip _tip = new ToolTip();

        public SuperTooltip() { }
        public SuperTooltip(IContainer container) { if (container != null) container.Add(this); }

        /// <summary>
        /// DefaultFont, DefaultTooltipSettings and MinimumTooltipSize are only kept and have no
        /// effect on the tips shown.
        /// </summary>
        public Font DefaultFont { get; set; }
        public SuperTooltipInfo DefaultTooltipSettings { get; set; }
        public string LicenseKey { get; set; }
        public Size MinimumTooltipSize { get; set; }

        /// <summary>Seconds a tip stays up.</summary>
        public int TooltipDuration
        {
            get { return _tip.AutoPopDelay / 1000; }
            set { _tip.AutoPopDelay = value * 1000; }
        }

        public void SetSuperTooltip(Control control, SuperTooltipInfo info)
        {
            if (info == null) { _tip.SetToolTip(control, null); return; }
            // Only the header and body text are shown, as plain ToolTip text. The footer, images,
            // colour and custom size in info are ignored, unlike DotNetBar's SuperTooltip, which
            // draws them in its own window.
            string header = info.HeaderVisible && !string.IsNullOrEmpty(info.HeaderText) ? info.HeaderText + Environment.NewLine : "";
            _tip.SetToolTip(control, header + info.BodyText);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _tip.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>An alert window, shown where its owner places it, that may close itself.</summary>
    public class Balloon : Form
    {
        readonly Timer _closer = new Timer();

        public Balloon()
        {
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.Manual;
            TopMost = true;
            _closer.Tick += delegate { _closer.Stop(); Close(); };
        }

        public eBallonStyle Style { get; set; }
        public Color BackColor2 { get; set; }
        public Font CaptionFont { get; set; }
        public Image CaptionImage { get; set; }
        public bool AutoClose { get; set; }
        public int AutoCloseTimeOut { get; set; }
        public eAlertAnimation AlertAnimation { get; set; }
        public int AlertAnimationDuration { get; set; }

        public string CaptionText
        {
            get { return Text; }
            set { Text = value; }
        }

        public void Show(bool focusOnShow)
        {
            // Style, BackColor2, the caption font and image and AlertAnimation are ignored, so
            // this shows as a plain rectangular tool window at once. DotNetBar's balloon is drawn
            // with its tail and styling and can animate in.
            Show();
            if (focusOnShow) Activate();
            if (AutoClose && AutoCloseTimeOut > 0) { _closer.Interval = AutoCloseTimeOut * 1000; _closer.Start(); }
        }
    }
}
