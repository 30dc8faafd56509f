// Stand-in for the DevComponents DotNetBar items and bars that a DotNetBarManager builds from its
// definition. Each item hands on to a Windows Forms ToolStrip item; a bar is a panel holding a
// MenuStrip, ToolStrip or StatusStrip, or the control of a dock container item.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public class BaseItem : Component
    {
        string _text = "";
        bool _enabled = true, _visible = true;
        internal readonly List<BaseItem> SubItems = new List<BaseItem>();
        internal ToolStripItem View;

        public string Name { get; set; }
        public bool Displayed { get; set; }

        public string Text
        {
            get { return _text; }
            set { _text = value ?? ""; if (View != null && !(this is TextBoxItem)) View.Text = _text; }
        }

        public bool Enabled
        {
            get { return _enabled; }
            set { _enabled = value; if (View != null) View.Enabled = value; }
        }

        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; if (View != null) View.Visible = value; }
        }

        /// <summary>Makes the Windows Forms item that shows this one, in a menu or on a tool strip.</summary>
        internal virtual ToolStripItem CreateView(bool inMenu) { return new ToolStripLabel(); }

        internal ToolStripItem BuildView(bool inMenu, EventHandler itemClick)
        {
            View = CreateView(inMenu);
            View.Name = Name;
            if (!(this is TextBoxItem)) View.Text = _text;
            View.Enabled = _enabled;
            View.Visible = _visible;
            var drop = View as ToolStripDropDownItem;
            foreach (BaseItem sub in SubItems) drop.DropDownItems.Add(sub.BuildView(true, itemClick));
            if (SubItems.Count == 0 && this is ButtonItem) View.Click += itemClick;
            return View;
        }
    }

    public class ButtonItem : BaseItem
    {
        bool _checked;
        ContextMenuStrip _popup;

        internal EventHandler ItemClick;

        public bool Checked
        {
            get { return _checked; }
            set
            {
                _checked = value;
                if (View is ToolStripMenuItem) ((ToolStripMenuItem)View).Checked = value;
                else if (View is ToolStripButton) ((ToolStripButton)View).Checked = value;
            }
        }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            if (inMenu) return new ToolStripMenuItem { Checked = _checked };
            if (SubItems.Count > 0) return new ToolStripDropDownButton();
            return new ToolStripButton { Checked = _checked };
        }

        /// <summary>The sub items as a context menu, made once.</summary>
        internal ContextMenuStrip Popup
        {
            get
            {
                if (_popup == null)
                {
                    _popup = new ContextMenuStrip();
                    foreach (BaseItem sub in SubItems) _popup.Items.Add(sub.BuildView(true, ItemClick));
                }
                return _popup;
            }
        }

        public void PopupMenu(Point screenPosition)
        {
            Popup.Show(screenPosition);
        }
    }

    public class LabelItem : BaseItem
    {
        internal override ToolStripItem CreateView(bool inMenu) { return new ToolStripStatusLabel(); }
    }

    public class TextBoxItem : BaseItem
    {
        string _controlText = "";

        public event TextBoxItemChangeEventHandler InputTextChanged;

        public string ControlText
        {
            get { return View != null ? View.Text : _controlText; }
            set { _controlText = value ?? ""; if (View != null) View.Text = _controlText; }
        }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            var box = new ToolStripTextBox { Text = _controlText };
            box.TextChanged += delegate { if (InputTextChanged != null) InputTextChanged(this); };
            return box;
        }
    }

    public class ProgressBarItem : BaseItem
    {
        int _value;

        public int Value
        {
            get { return _value; }
            set { _value = value; if (View != null) ((ToolStripProgressBar)View).Value = value; }
        }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            return new ToolStripProgressBar();
        }
    }

    /// <summary>Holds a control that its owner supplies when the manager raises ContainerLoadControl.</summary>
    public class DockContainerItem : BaseItem
    {
        Control _control;

        internal Bar Bar { get; set; }

        public Control Control
        {
            get { return _control; }
            set
            {
                if (_control != null && Bar != null) Bar.Controls.Remove(_control);
                _control = value;
                if (value == null || Bar == null) return;
                value.Dock = DockStyle.Fill;
                Bar.Controls.Add(value);
                value.Visible = true;
            }
        }
    }

    /// <summary>A bar: a menu bar, a toolbar, a status bar or a dock container.</summary>
    public class Bar : Panel
    {
        bool _shown = true;
        internal readonly List<BaseItem> Items = new List<BaseItem>();
        internal ToolStrip Strip;
        internal DockStyle Side = DockStyle.Top;

        internal bool Shown { get { return _shown; } }

        /// <summary>Whether the bar is meant to be shown, also before its form is.</summary>
        public new bool Visible
        {
            get { return _shown; }
            set
            {
                _shown = value;
                base.Visible = value;
                if (Parent is DockSite) ((DockSite)Parent).FitBars();
            }
        }
    }
}
