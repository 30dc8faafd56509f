// Stand-in for the DevComponents DotNetBar manager. It reads the bars, menus and context menus of
// its form from the definition named by DefinitionName (an XML view that the program ships, as an
// embedded resource of the form's assembly or as a file beside the program), builds them as
// Windows Forms strips in the form's dock sites, and raises ItemClick with the clicked item.
//
// Definition format:
//   <dotnetbar>
//     <bar name="" text="" type="menu|toolbar|status|dock" dock="top|bottom|left|right" size="" visible="">items</bar>
//     <contextmenu name="">items</contextmenu>
//   </dotnetbar>
// where an item is <button>, <label>, <textbox>, <progress> or <dock> with name, text and the
// optional checked, enabled and visible attributes; buttons nest to make sub menus.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using System.Xml;

namespace DevComponents.DotNetBar
{
    public class DotNetBarManager : Component
    {
        readonly List<eShortcut> _shortcuts = new List<eShortcut>();
        readonly ItemCollection<Bar> _bars = new ItemCollection<Bar>(b => b.Name, null);
        readonly ItemCollection<ButtonItem> _menus = new ItemCollection<ButtonItem>(m => m.Name, null);
        readonly List<BaseItem> _all = new List<BaseItem>();
        Form _form;
        bool _loaded, _placed;

        public DotNetBarManager() { }
        public DotNetBarManager(IContainer container) { if (container != null) container.Add(this); }

        public event EventHandler ItemClick;
        public event EventHandler ContainerLoadControl;

        public string DefinitionName { get; set; }
        public string LicenseKey { get; set; }
        /// <summary>
        /// Style, ThemeAware and ShowCustomizeContextMenu are only kept. The bars are plain Windows
        /// Forms strips, with none of DotNetBar's visual styles or customize menu.
        /// </summary>
        public eDotNetBarStyle Style { get; set; }
        public bool ThemeAware { get; set; }
        public bool ShowCustomizeContextMenu { get; set; }
        public DockSite TopDockSite { get; set; }
        public DockSite BottomDockSite { get; set; }
        public DockSite LeftDockSite { get; set; }
        public DockSite RightDockSite { get; set; }
        /// <summary>
        /// Shortcuts added here are only kept, and no key is ever routed to an item. DotNetBar's
        /// manager dispatches these shortcuts to the items that carry them.
        /// </summary>
        public List<eShortcut> AutoDispatchShortcuts { get { return _shortcuts; } }

        public ItemCollection<Bar> Bars { get { Load(); return _bars; } }
        public ItemCollection<ButtonItem> ContextMenus { get { Load(); return _menus; } }

        /// <summary>The form whose dock sites take the bars, once its window is made.</summary>
        public Form ParentForm
        {
            get { return _form; }
            set
            {
                _form = value;
                if (value == null) return;
                if (value.IsHandleCreated) Place();
                else value.HandleCreated += delegate { Place(); };
            }
        }

        public BaseItem GetItem(string name) { return GetItem(name, false); }

        public BaseItem GetItem(string name, bool fullSearch)
        {
            Load();
            return _all.Find(i => string.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase));
        }

        public Bar GetItemBar(BaseItem item)
        {
            Load();
            foreach (Bar bar in _bars)
                if (Contains(bar.Items, item)) return bar;
            return null;
        }

        public void SetContextMenuEx(Control control, string menuName)
        {
            ButtonItem menu = ContextMenus[menuName];
            if (menu != null) control.ContextMenuStrip = menu.Popup;
        }

        static bool Contains(List<BaseItem> items, BaseItem item)
        {
            foreach (BaseItem i in items)
                if (i == item || Contains(i.SubItems, item)) return true;
            return false;
        }

        void OnItemClick(object sender, EventArgs e)
        {
            BaseItem item = _all.Find(i => i.View == sender);
            if (item != null && ItemClick != null) ItemClick(item, EventArgs.Empty);
        }

        /// <summary>Reads the definition once: the bars with their strips, and the context menus.</summary>
        void Load()
        {
            if (_loaded) return;
            _loaded = true;
            XmlDocument doc = ReadDefinition();
            if (doc == null) return;
            foreach (XmlElement e in doc.DocumentElement.SelectNodes("bar"))
            {
                var bar = new Bar { Name = e.GetAttribute("name"), Text = e.GetAttribute("text") };
                string type = e.GetAttribute("type"), dock = e.GetAttribute("dock");
                bar.Side = dock == "bottom" ? DockStyle.Bottom : dock == "left" ? DockStyle.Left : dock == "right" ? DockStyle.Right : DockStyle.Top;
                bool upright = bar.Side == DockStyle.Left || bar.Side == DockStyle.Right;
                foreach (XmlElement i in Elements(e)) bar.Items.Add(ReadItem(i, bar));
                if (type != "dock")
                {
                    bar.Strip = type == "menu" ? new MenuStrip() : type == "status" ? new StatusStrip() : new ToolStrip { GripStyle = ToolStripGripStyle.Hidden };
                    bar.Strip.Dock = DockStyle.Fill;
                    if (upright) bar.Strip.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow;
                    foreach (BaseItem item in bar.Items) bar.Strip.Items.Add(item.BuildView(type == "menu", OnItemClick));
                    bar.Controls.Add(bar.Strip);
                }
                int size;
                if (!int.TryParse(e.GetAttribute("size"), out size)) size = bar.Strip == null ? 0 : upright ? bar.Strip.PreferredSize.Width : bar.Strip.PreferredSize.Height;
                if (upright) bar.Width = size; else bar.Height = size;
                // Each bar is fixed in the dock site of its side. Unlike DotNetBar's bars, it
                // cannot be dragged, floated, undocked or customized by the user.
                bar.Dock = bar.Side;
                if (e.GetAttribute("visible") == "false") bar.Visible = false;
                _bars.Add(bar);
            }
            foreach (XmlElement e in doc.DocumentElement.SelectNodes("contextmenu"))
            {
                var menu = new ButtonItem { Name = e.GetAttribute("name"), ItemClick = OnItemClick };
                foreach (XmlElement i in Elements(e)) menu.SubItems.Add(ReadItem(i, null));
                _menus.Add(menu);
            }
        }

        static IEnumerable<XmlElement> Elements(XmlElement parent)
        {
            foreach (XmlNode n in parent.ChildNodes) if (n is XmlElement) yield return (XmlElement)n;
        }

        BaseItem ReadItem(XmlElement e, Bar bar)
        {
            BaseItem item;
            switch (e.Name)
            {
                case "label": item = new LabelItem(); break;
                case "textbox": item = new TextBoxItem(); break;
                case "progress": item = new ProgressBarItem(); break;
                case "dock": item = new DockContainerItem { Bar = bar }; break;
                default: item = new ButtonItem { ItemClick = OnItemClick }; break;
            }
            item.Name = e.GetAttribute("name");
            item.Text = e.GetAttribute("text");
            if (e.GetAttribute("enabled") == "false") item.Enabled = false;
            if (e.GetAttribute("visible") == "false") item.Visible = false;
            if (e.GetAttribute("checked") == "true") ((ButtonItem)item).Checked = true;
            foreach (XmlElement i in Elements(e)) item.SubItems.Add(ReadItem(i, bar));
            _all.Add(item);
            return item;
        }

        /// <summary>Finds the definition among the form's embedded resources, else beside the program.</summary>
        XmlDocument ReadDefinition()
        {
            if (string.IsNullOrEmpty(DefinitionName)) return null;
            var doc = new XmlDocument();
            Assembly asm = _form != null ? _form.GetType().Assembly : Assembly.GetEntryAssembly();
            if (asm != null)
                foreach (string res in asm.GetManifestResourceNames())
                    if (res == DefinitionName || res.EndsWith("." + DefinitionName, StringComparison.OrdinalIgnoreCase))
                        using (Stream s = asm.GetManifestResourceStream(res)) { doc.Load(s); return doc; }
            string file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, DefinitionName);
            if (!File.Exists(file)) return null;
            doc.Load(file);
            return doc;
        }

        /// <summary>Puts each bar in the dock site of its side and lets the owner fill the dock containers.</summary>
        void Place()
        {
            Load();
            if (_placed) return;
            _placed = true;
            foreach (Bar bar in _bars)
            {
                DockSite site = bar.Side == DockStyle.Bottom ? BottomDockSite : bar.Side == DockStyle.Left ? LeftDockSite
                    : bar.Side == DockStyle.Right ? RightDockSite : TopDockSite;
                if (site == null) { if (_form != null) _form.Controls.Add(bar); continue; }
                site.Controls.Add(bar);
                bar.BringToFront();
            }
            foreach (BaseItem item in _all)
                if (item is DockContainerItem && ContainerLoadControl != null) ContainerLoadControl(item, EventArgs.Empty);
            foreach (DockSite site in new[] { TopDockSite, BottomDockSite, LeftDockSite, RightDockSite })
                if (site != null) site.FitBars();
        }
    }
}
