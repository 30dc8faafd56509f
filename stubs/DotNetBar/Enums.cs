// Stand-in for the DevComponents DotNetBar library: the enumerations, event arguments, style
// objects and collections that briletec (007) sets in its designer code. They are plain values read by the
// Windows Forms controls of this stand-in.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    [Flags]
    public enum eBorderSide { None = 0, Left = 1, Right = 2, Top = 4, Bottom = 8, All = 15 }
    public enum eBorderType { None, SingleLine, DoubleLine, Etched, Raised, Sunken }
    public enum eStyleBorderType { None, Solid, Dash, Dot, DashDot, DashDotDot, Double, Etched }
    public enum eColorSchemePart
    {
        None, BarBackground, BarBackground2, BarDockedBorder, ItemBackground, ItemBackground2, ItemBorder,
        ItemCheckedBackground, ItemHover, ItemPressedBackground, ItemPressedBackground2, ItemText,
        PanelBackground, PanelBackground2, PanelBorder, ToolBarDockAreaBackground
    }
    public enum eTooltipColor { Default, Blue, Yellow, Green, Red, Magenta, BlackBlue, Gray, Lemon, Office2003, System }
    // Values are the Windows Forms key combinations they stand for.
    public enum eShortcut
    {
        None = 0, F1 = Keys.F1, Del = Keys.Delete, Ins = Keys.Insert,
        CtrlA = Keys.Control | Keys.A, CtrlC = Keys.Control | Keys.C, CtrlV = Keys.Control | Keys.V,
        CtrlX = Keys.Control | Keys.X, CtrlY = Keys.Control | Keys.Y, CtrlZ = Keys.Control | Keys.Z
    }
    public enum eTabStripStyle { Flat, OneNote, VS2005, SimulatedTheme, VS2005Document, Office2003, Office2007Dock, VS2005Dock, Office2007Document }
    public enum eTabLayoutType { FitContainer, FixedWithNavigationBox, MultiLine, SingleLineWithClippedTabs }
    public enum eTabStripAlignment { Top, Bottom, Left, Right }
    public enum eDotNetBarStyle { OfficeXP, Office2000, VS2005, Office2003, Office2007 }
    public enum eSplitterStyle { Office2003, Mozilla, Office2007 }
    public enum eTabItemColor { Default, Blue, Yellow, Green, Red, Purple, Cyan, Orange, Magenta }
    public enum eBubbleButtonAlignment { Top, Center, Bottom }
    public enum eBallonStyle { Balloon, Alert }
    public enum eAlertAnimation { None, BottomToTop, TopToBottom, LeftToRight, RightToLeft }

    public class ClickEventArgs : EventArgs
    {
        public ClickEventArgs(MouseButtons button) { Button = button; }
        public MouseButtons Button { get; private set; }
    }
    public delegate void ClickEventHandler(object sender, ClickEventArgs e);

    public class TabStripTabChangedEventArgs : EventArgs
    {
        public TabStripTabChangedEventArgs(TabItem oldTab, TabItem newTab) { OldTab = oldTab; NewTab = newTab; }
        public TabItem OldTab { get; private set; }
        public TabItem NewTab { get; private set; }
    }
    public delegate void TabStripTabChangedEventHandler(object sender, TabStripTabChangedEventArgs e);

    public class ExpandedChangeEventArgs : EventArgs
    {
        public ExpandedChangeEventArgs(bool newExpandedState) { NewExpandedState = newExpandedState; }
        public bool NewExpandedState { get; private set; }
    }
    public delegate void ExpandChangeEventHandler(object sender, ExpandedChangeEventArgs e);

    public delegate void TextBoxItemChangeEventHandler(object sender);

    /// <summary>A colour in a style, set as Style.BackColor1.Color.</summary>
    public class ColorStyle
    {
        public Color Color { get; set; }
    }

    /// <summary>The look of a tab panel: its background gradient and border.</summary>
    public class ItemStyle
    {
        readonly ColorStyle _back1 = new ColorStyle(), _back2 = new ColorStyle(), _border = new ColorStyle();
        public ColorStyle BackColor1 { get { return _back1; } }
        public ColorStyle BackColor2 { get { return _back2; } }
        public ColorStyle BorderColor { get { return _border; } }
        public eBorderType Border { get; set; }
        public eBorderSide BorderSide { get; set; }
        public int GradientAngle { get; set; }
    }

    /// <summary>The look of the bubble bar's button area.</summary>
    public class ElementStyle
    {
        public Color BackColor { get; set; }
        public int BackColorGradientAngle { get; set; }
        public Color BorderColor { get; set; }
        public eStyleBorderType BorderLeft { get; set; }
        public int BorderLeftWidth { get; set; }
        public eStyleBorderType BorderRight { get; set; }
        public int BorderRightWidth { get; set; }
        public int BorderTopWidth { get; set; }
        public int PaddingBottom { get; set; }
        public int PaddingLeft { get; set; }
        public int PaddingRight { get; set; }
        public int PaddingTop { get; set; }
    }

    /// <summary>Border colours of a bubble bar tab in one state.</summary>
    public class BubbleButtonDisplayInfo
    {
        public Color BorderColor { get; set; }
    }

    /// <summary>The colours of a tab strip.</summary>
    public class TabColorScheme
    {
        public Color TabBackground { get; set; }
        public Color TabBackground2 { get; set; }
        public int TabBackgroundGradientAngle { get; set; }
        public Color TabItemBackground2 { get; set; }
        public Color TabPanelBackground2 { get; set; }
    }

    /// <summary>The tabs, buttons, bars or menus of an owner, found by position or name.</summary>
    public class ItemCollection<T> : IEnumerable
    {
        readonly List<T> _list = new List<T>();
        readonly Func<T, string> _nameOf;
        readonly Action<T> _added;

        internal ItemCollection(Func<T, string> nameOf, Action<T> added) { _nameOf = nameOf; _added = added; }

        public int Count { get { return _list.Count; } }
        public T this[int index] { get { return _list[index]; } }
        public T this[string name] { get { return _list.Find(i => string.Equals(_nameOf(i), name, StringComparison.OrdinalIgnoreCase)); } }
        public int IndexOf(T item) { return _list.IndexOf(item); }

        public int Add(T item)
        {
            _list.Add(item);
            if (_added != null) _added(item);
            return _list.Count - 1;
        }

        public void AddRange(T[] items) { foreach (T item in items) Add(item); }
        public IEnumerator GetEnumerator() { return _list.GetEnumerator(); }
    }
}
