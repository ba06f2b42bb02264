// Stand-in for the Codejock CommandBars ActiveX control: its type library (XtremeCommandBars) and the
// AxImp wrapper around it (AxXtremeCommandBars), which can't be had here (no ActiveX, no COM).
// A plain WinForms stand-in with the members the main form calls: Actions, the menu bar, toolbars and
// key bindings become a MenuStrip, ToolStrips and shortcut keys on the form that holds AxCommandBars;
// clicking an item or pressing its bound key raises Execute with that item's control (Id, Checked).
// Options, themes, tooltips, icons, customization and saved layouts are accepted and do nothing.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using AxXtremeCommandBars;

namespace XtremeCommandBars
{
    public enum XTPControlType { xtpControlButton = 1, xtpControlPopup = 2 }
    public enum XTPBarPosition { xtpBarTop = 0 }
    public enum XTPToolTipStyle { xtpToolTipBalloon = 1 }
    public enum XTPToolTipIcon { xtpToolTipIconInfo = 1 }
    public enum XTPCommandBarStyle { xtpButtonExpandToolbar = 1 }
    public enum XTPKeyboardCuesShow { xtpKeyboardCuesShowAlways = 1 }
    public enum XTPVisualTheme { xtpThemeNativeWinXP = 1 }

    // Key-binding flags. Callers name them at namespace level (XtremeCommandBars.FCONTROL), which
    // Visual Basic allows for the members of a module.
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class KeyBindingFlags
    {
        public const int FCONTROL = 8;
    }

    public class CommandBarsGlobalSettings
    {
        public string License { get; set; }
    }

    public class CommandBarsOptions
    {
        public bool ToolBarScreenTips { get; set; }
        public bool ShowPopupBarToolTips { get; set; }
        public bool ShowExpandButtonAlways { get; set; }
        public bool UseDisabledIcons { get; set; }
        public XTPKeyboardCuesShow KeyboardCuesShow { get; set; }
        public void SetIconSize(bool large, int width, int height) { }
    }

    public class ToolTipContext
    {
        public XTPToolTipStyle Style { get; set; }
        public void ShowTitleAndDescription(bool show, XTPToolTipIcon icon) { }
    }

    public class ImageManagerIcons
    {
    }

    public class CommandBarActions
    {
        private readonly AxCommandBars owner;
        internal readonly Dictionary<int, string[]> Entries = new Dictionary<int, string[]>();

        internal CommandBarActions(AxCommandBars owner) { this.owner = owner; }

        // Records the action's caption and tooltip; controls with this id show them.
        public void Add(int id, string caption, string tooltip, string description, string category)
        {
            Entries[id] = new[] { caption, tooltip };
            owner.RefreshCaptions();
        }
    }

    public class KeyBindings
    {
        private readonly AxCommandBars owner;
        internal readonly Dictionary<int, Keys> Shortcuts = new Dictionary<int, Keys>();

        internal KeyBindings(AxCommandBars owner) { this.owner = owner; }

        // fVirt: FCONTROL (8), Shift (4) and Alt (16) flags; key: a virtual-key code; cmd: the command id.
        public void Add(int fVirt, int key, int cmd)
        {
            Keys keys = (Keys)key;
            if ((fVirt & 4) != 0) keys |= Keys.Shift;
            if ((fVirt & KeyBindingFlags.FCONTROL) != 0) keys |= Keys.Control;
            if ((fVirt & 16) != 0) keys |= Keys.Alt;
            Shortcuts[cmd] = keys;
            owner.StartKeyFilter();
            owner.RefreshCaptions();
        }
    }

    // A menu bar, a toolbar or a popup's drop-down.
    public class CommandBar
    {
        internal readonly AxCommandBars Owner;
        internal readonly ToolStrip Strip;            // the menu bar's MenuStrip or a toolbar's ToolStrip
        internal readonly ToolStripItemCollection Items;
        internal readonly bool IsMenu;
        private bool visible = true;

        internal CommandBar(AxCommandBars owner, ToolStrip strip, ToolStripItemCollection items, bool isMenu, string title, int barId)
        {
            Owner = owner;
            Strip = strip;
            Items = items;
            IsMenu = isMenu;
            Title = title;
            BarID = barId;
            Controls = new CommandBarControls(this);
        }

        public CommandBarControls Controls { get; }
        public string Title { get; set; }
        public int BarID { get; }
        public XTPBarPosition Position { get; internal set; }

        public bool Visible
        {
            get { return visible; }
            set { visible = value; if (Strip != null) Strip.Visible = value; }
        }

        public bool ShowGripper
        {
            get { return Strip != null && Strip.GripStyle == ToolStripGripStyle.Visible; }
            set { if (Strip != null) Strip.GripStyle = value ? ToolStripGripStyle.Visible : ToolStripGripStyle.Hidden; }
        }

        public void ModifyStyle(XTPCommandBarStyle remove, XTPCommandBarStyle add) { }

        // The bar's rectangle in screen coordinates.
        public void GetWindowRect(ref int left, ref int top, ref int right, ref int bottom)
        {
            Rectangle r = Strip == null ? Rectangle.Empty
                : Strip.Parent == null ? Strip.Bounds : Strip.Parent.RectangleToScreen(Strip.Bounds);
            left = r.Left; top = r.Top; right = r.Right; bottom = r.Bottom;
        }
    }

    public class CommandBarControls
    {
        private readonly CommandBar bar;

        internal CommandBarControls(CommandBar bar) { this.bar = bar; }

        // Adds a button (raises Execute when clicked) or a popup (its CommandBar holds the drop-down).
        // An empty caption takes the caption of the action with the same id.
        public CommandBarControl Add(XTPControlType type, int id, string caption)
        {
            ToolStripItem item;
            CommandBar popupBar = null;
            if (type == XTPControlType.xtpControlPopup)
            {
                ToolStripDropDownItem drop = bar.IsMenu ? (ToolStripDropDownItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
                popupBar = new CommandBar(bar.Owner, null, drop.DropDownItems, true, caption, 0);
                item = drop;
            }
            else
            {
                item = bar.IsMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
            }
            var control = new CommandBarControl(bar.Owner, item, id, caption, popupBar);
            bar.Items.Add(item);
            bar.Owner.AddControl(control);
            return control;
        }

        public void CreateOriginalControls() { }
    }

    public class CommandBarControl
    {
        internal readonly ToolStripItem Item;
        internal readonly string OwnCaption;

        internal CommandBarControl(AxCommandBars owner, ToolStripItem item, int id, string caption, CommandBar popupBar)
        {
            Item = item;
            Id = id;
            OwnCaption = caption ?? "";
            CommandBar = popupBar;
            item.Text = OwnCaption;
            if (popupBar == null) item.Click += (s, e) => owner.RaiseExecute(this);
        }

        public int Id { get; }

        // The drop-down bar of a popup; Nothing for a button.
        public CommandBar CommandBar { get; }

        public bool Checked
        {
            get
            {
                var m = Item as ToolStripMenuItem;
                if (m != null) return m.Checked;
                var b = Item as ToolStripButton;
                return b != null && b.Checked;
            }
            set
            {
                var m = Item as ToolStripMenuItem;
                if (m != null) m.Checked = value;
                var b = Item as ToolStripButton;
                if (b != null) b.Checked = value;
            }
        }
    }
}

namespace AxXtremeCommandBars
{
    using XtremeCommandBars;

    public class _DCommandBarsEvents_ExecuteEvent
    {
        public CommandBarControl control;

        public _DCommandBarsEvents_ExecuteEvent(CommandBarControl control) { this.control = control; }
    }

    public delegate void _DCommandBarsEvents_ExecuteEventHandler(object sender, _DCommandBarsEvents_ExecuteEvent e);

    // The control itself shows nothing: its menu bar and toolbars are put on the form that holds it,
    // the menu bar on top and the toolbars in one row beneath it.
    public class AxCommandBars : Control
    {
        private readonly List<CommandBarControl> allControls = new List<CommandBarControl>();
        private readonly List<CommandBar> toolBars = new List<CommandBar>();
        private CommandBar menuBar;
        private FlowLayoutPanel toolBarRow;
        private KeyFilter keyFilter;

        public AxCommandBars()
        {
            Visible = false;
            GlobalSettings = new CommandBarsGlobalSettings();
            Actions = new CommandBarActions(this);
            KeyBindings = new KeyBindings(this);
            Options = new CommandBarsOptions();
            ToolTipContext = new ToolTipContext();
        }

        public event _DCommandBarsEvents_ExecuteEventHandler Execute;

        public CommandBarsGlobalSettings GlobalSettings { get; }
        public CommandBarActions Actions { get; }
        public KeyBindings KeyBindings { get; }
        public CommandBarsOptions Options { get; }
        public ToolTipContext ToolTipContext { get; }
        public ImageManagerIcons Icons { get; set; }
        public XTPVisualTheme VisualTheme { get; set; }

        public CommandBar ActiveMenuBar
        {
            get
            {
                if (menuBar == null)
                {
                    var strip = new MenuStrip { Dock = DockStyle.Top };
                    menuBar = new CommandBar(this, strip, strip.Items, true, "Menu Bar", 1);
                    PlaceBars();
                }
                return menuBar;
            }
        }

        // The menu bar and the toolbars.
        public int Count => (menuBar == null ? 0 : 1) + toolBars.Count;

        // Adds a toolbar; toolbars sit side by side in the order they are added.
        public CommandBar Add(string name, XTPBarPosition position)
        {
            var strip = new ToolStrip { Dock = DockStyle.None, Text = name };
            var bar = new CommandBar(this, strip, strip.Items, false, name, 100 + toolBars.Count) { Position = position };
            toolBars.Add(bar);
            if (toolBarRow == null) toolBarRow = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true };
            toolBarRow.Controls.Add(strip);
            PlaceBars();
            return bar;
        }

        public void EnableCustomization(bool enable) { }
        public void EnableActions() { }
        public void DockToolBar(CommandBar bar, int left, int top, XTPBarPosition position) { }
        public void LoadCommandBars(string profile, string appName, string section) { }
        public object GetDispatch() { return this; }

        public void RecalcLayout()
        {
            PlaceBars();
            if (Parent != null) Parent.PerformLayout();
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            PlaceBars();
        }

        internal void RaiseExecute(CommandBarControl control)
        {
            Execute?.Invoke(this, new _DCommandBarsEvents_ExecuteEvent(control));
        }

        // A bound key pressed in the holding form runs its command, as a click on its menu item would.
        internal void StartKeyFilter()
        {
            if (keyFilter != null) return;
            keyFilter = new KeyFilter(this);
            Application.AddMessageFilter(keyFilter);
        }

        private bool RunShortcut(ref Message m)
        {
            const int WM_KEYDOWN = 0x100, WM_SYSKEYDOWN = 0x104;
            if (m.Msg != WM_KEYDOWN && m.Msg != WM_SYSKEYDOWN) return false;
            Keys keys = (Keys)(m.WParam.ToInt64() & 0xFFFF) | ModifierKeys;
            Control target = FromHandle(m.HWnd);
            Form form = FindForm();
            if (target == null || form == null || target.TopLevelControl != form) return false;
            foreach (var binding in KeyBindings.Shortcuts)
            {
                if (binding.Value != keys) continue;
                var control = allControls.Find(c => c.Id == binding.Key && c.CommandBar == null)
                    ?? new CommandBarControl(this, new ToolStripMenuItem(), binding.Key, "", null);
                RaiseExecute(control);
                return true;
            }
            return false;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && keyFilter != null) Application.RemoveMessageFilter(keyFilter);
            keyFilter = null;
            base.Dispose(disposing);
        }

        private sealed class KeyFilter : IMessageFilter
        {
            private readonly AxCommandBars owner;
            public KeyFilter(AxCommandBars owner) { this.owner = owner; }
            public bool PreFilterMessage(ref Message m) { return owner.RunShortcut(ref m); }
        }

        internal void AddControl(CommandBarControl control)
        {
            allControls.Add(control);
            RefreshCaptions();
        }

        // Captions and tooltips from the actions, shortcuts from the key bindings.
        internal void RefreshCaptions()
        {
            foreach (var c in allControls)
            {
                string[] action;
                if (Actions.Entries.TryGetValue(c.Id, out action))
                {
                    if (c.OwnCaption.Length == 0) c.Item.Text = action[0];
                    c.Item.ToolTipText = action[1];
                }
                Keys keys;
                var menuItem = c.Item as ToolStripMenuItem;
                if (menuItem != null && c.CommandBar == null && KeyBindings.Shortcuts.TryGetValue(c.Id, out keys))
                    menuItem.ShortcutKeyDisplayString = new KeysConverter().ConvertToString(keys);
            }
        }

        // Puts the menu bar and the toolbar row on the holding form, outermost at its top.
        private void PlaceBars()
        {
            Control host = (Control)FindForm() ?? Parent;
            if (host == null) return;
            if (toolBarRow != null)
            {
                if (toolBarRow.Parent != host) host.Controls.Add(toolBarRow);
                toolBarRow.SendToBack();
            }
            if (menuBar != null)
            {
                if (menuBar.Strip.Parent != host) host.Controls.Add(menuBar.Strip);
                menuBar.Strip.SendToBack();
                var form = host as Form;
                if (form != null && form.MainMenuStrip == null) form.MainMenuStrip = (MenuStrip)menuBar.Strip;
            }
        }
    }

    // The image manager's icons are not drawn: toolbar buttons show their captions.
    public class AxImageManager : Control
    {
        public AxImageManager()
        {
            Visible = false;
            Icons = new ImageManagerIcons();
        }

        public ImageManagerIcons Icons { get; }
    }
}
