// Stand-in for the Codejock DockingPane ActiveX control: its type library (XtremeDockingPane) and the
// AxImp wrapper around it (AxXtremeDockingPane), which can't be had here (no ActiveX, no COM).
// A plain WinForms stand-in with the members the main form calls: CreatePane makes a pane in a group
// docked at the left of the holding form (one tab per pane below, the shown pane's caption with a
// close button above). A hidden pane keeps its tab: clicking it shows the pane again and raises Action.
// A shown pane raises AttachPaneEvent once (on the next message loop turn after
// it is created or shown, or at RecalcLayout); setting the pane item's Handle to a form's handle puts
// that form inside the pane. Closing a pane hides it and raises Action. Pane options and command
// bars are accepted.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using AxXtremeDockingPane;

namespace XtremeDockingPane
{
    public enum DockingDirection { xtpPaneDockLeft = 1 }

    [Flags]
    public enum PaneOptions { xtpPaneNoFloatable = 1, xtpPaneNoHideable = 2 }

    public enum DockingPaneAction { xtpPaneActionClosed = 1, xtpPaneActionShown = 2 }

    public class Pane
    {
        private readonly AxDockingPane owner;
        internal readonly Panel Page = new Panel { Dock = DockStyle.Fill, Visible = false };
        internal readonly ToolStripButton Tab = new ToolStripButton();
        internal bool Attached;
        private bool hidden;
        private int handle;

        internal Pane(AxDockingPane owner, int id)
        {
            this.owner = owner;
            Id = id;
            Tab.Click += (s, e) => owner.Select(this);
        }

        public int Id { get; }

        public string Title
        {
            get { return Tab.Text; }
            set { Tab.Text = value; owner.ShowPanes(); }
        }

        public PaneOptions Options { get; set; }

        public bool Hidden
        {
            get { return hidden; }
            set
            {
                if (hidden == value) return;
                hidden = value;
                owner.ShowPanes();
            }
        }

        // The window shown in the pane: setting it to a control's handle moves that control (a form
        // loses its border and stops being top-level) into the pane, filling it.
        public int Handle
        {
            get { return handle; }
            set
            {
                handle = value;
                Control c = Control.FromHandle(new IntPtr(value));
                if (c == null || c.Parent == Page) return;
                var form = c as Form;
                if (form != null)
                {
                    form.FormBorderStyle = FormBorderStyle.None;
                    form.TopLevel = false;
                }
                c.Dock = DockStyle.Fill;
                Page.Controls.Add(c);
                c.Visible = true;
            }
        }
    }
}

namespace AxXtremeDockingPane
{
    using XtremeDockingPane;

    public class _DDockingPaneEvents_AttachPaneEvent
    {
        public Pane item;

        public _DDockingPaneEvents_AttachPaneEvent(Pane item) { this.item = item; }
    }

    public class _DDockingPaneEvents_ActionEvent
    {
        public DockingPaneAction action;

        public _DDockingPaneEvents_ActionEvent(DockingPaneAction action) { this.action = action; }
    }

    public delegate void _DDockingPaneEvents_AttachPaneEventHandler(object sender, _DDockingPaneEvents_AttachPaneEvent e);
    public delegate void _DDockingPaneEvents_ActionEventHandler(object sender, _DDockingPaneEvents_ActionEvent e);

    // The control itself shows nothing: its panes live in a panel docked at the left of the holding
    // form, inside what is docked at its top or bottom, with a splitter on its right.
    public class AxDockingPane : Control
    {
        private readonly List<Pane> panes = new List<Pane>();
        private readonly Panel group = new Panel { Dock = DockStyle.Left, Visible = false };
        private readonly Splitter splitter = new Splitter { Dock = DockStyle.Left, Visible = false };
        private readonly Panel content = new Panel { Dock = DockStyle.Fill };
        private readonly ToolStrip tabs = new ToolStrip { Dock = DockStyle.Bottom, GripStyle = ToolStripGripStyle.Hidden };
        private readonly Label caption = new Label { Dock = DockStyle.Fill, TextAlign = System.Drawing.ContentAlignment.MiddleLeft };
        private Pane selected;
        private bool attachPosted;

        public AxDockingPane()
        {
            Visible = false;
            var captionBar = new Panel { Dock = DockStyle.Top, Height = 22 };
            var close = new Button { Dock = DockStyle.Right, Width = 22, Text = "x", FlatStyle = FlatStyle.Flat };
            close.FlatAppearance.BorderSize = 0;
            close.Click += (s, e) => ClosePane(selected);
            captionBar.Controls.Add(caption);
            captionBar.Controls.Add(close);
            group.Controls.Add(content);
            group.Controls.Add(tabs);
            group.Controls.Add(captionBar);
            group.HandleCreated += (s, e) => PostAttach();
        }

        public event _DDockingPaneEvents_AttachPaneEventHandler AttachPaneEvent;
        public event _DDockingPaneEvents_ActionEventHandler Action;

        // Makes a pane; the first pane's width sets the width of the group.
        public Pane CreatePane(int id, int width, int height, DockingDirection direction, object neighbour)
        {
            var pane = new Pane(this, id);
            if (panes.Count == 0) group.Width = width;
            panes.Add(pane);
            content.Controls.Add(pane.Page);
            tabs.Items.Add(pane.Tab);
            PlaceGroup();
            ShowPanes();
            return pane;
        }

        // Panes are counted from 1 in the order they were created. Any other index gives a pane that
        // is in no group: setting its members changes nothing on the form.
        public Pane Panes(int index)
        {
            if (index < 1 || index > panes.Count) return new Pane(this, -1);
            return panes[index - 1];
        }

        public void SetCommandBars(object commandBars) { }

        // Lays the panes out again and attaches any shown pane not yet attached.
        public void RecalcLayout()
        {
            PlaceGroup();
            AttachPanes();
            if (group.Parent != null) group.Parent.PerformLayout();
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            PlaceGroup();
        }

        internal void Select(Pane pane)
        {
            selected = pane;
            if (!pane.Hidden) { ShowPanes(); return; }
            pane.Hidden = false;
            Action?.Invoke(this, new _DDockingPaneEvents_ActionEvent(DockingPaneAction.xtpPaneActionShown));
        }

        // One tab per pane; the selected one (else the first shown) fills the group, which hides
        // when no pane is shown.
        internal void ShowPanes()
        {
            if (selected == null || selected.Hidden) selected = panes.Find(p => !p.Hidden);
            foreach (var pane in panes)
            {
                pane.Tab.Checked = pane == selected;
                pane.Page.Visible = pane == selected;
            }
            group.Visible = splitter.Visible = selected != null;
            caption.Text = selected == null ? "" : selected.Title;
            PostAttach();
        }

        private void ClosePane(Pane pane)
        {
            if (pane == null) return;
            pane.Hidden = true;
            Action?.Invoke(this, new _DDockingPaneEvents_ActionEvent(DockingPaneAction.xtpPaneActionClosed));
        }

        // Attaching waits for the message loop, so the caller can finish setting its panes up first.
        private void PostAttach()
        {
            if (attachPosted || !group.IsHandleCreated) return;
            attachPosted = true;
            group.BeginInvoke((MethodInvoker)AttachPanes);
        }

        private void AttachPanes()
        {
            attachPosted = false;
            foreach (var pane in panes.ToArray())
            {
                if (pane.Hidden || pane.Attached) continue;
                pane.Attached = true;
                AttachPaneEvent?.Invoke(this, new _DDockingPaneEvents_AttachPaneEvent(pane));
            }
        }

        // Puts the pane group on the holding form, inside whatever is docked at its top or bottom (menus,
        // toolbars, status strip) and outside everything else.
        private void PlaceGroup()
        {
            Control host = (Control)FindForm() ?? Parent;
            if (host == null || panes.Count == 0 || group.Parent == host) return;
            host.Controls.Add(group);
            host.Controls.Add(splitter);
            int target = host.Controls.GetChildIndex(group);
            foreach (Control c in host.Controls)
            {
                if (c.Dock == DockStyle.Top || c.Dock == DockStyle.Bottom)
                    target = Math.Min(target, host.Controls.GetChildIndex(c));
            }
            host.Controls.SetChildIndex(group, target);
            host.Controls.SetChildIndex(splitter, host.Controls.GetChildIndex(group));
        }
    }
}
