// Stand-in for Codejock's DockingPane ActiveX control (XtremeDockingPane / AxXtremeDockingPane), which
// can't be had: each pane group is a WinForms panel docked to a side of the form (with a splitter, a title
// bar and one tab per pane); auto-hidden panes wait as buttons on a strip along the bottom of the form.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using AxXtremeDockingPane;

namespace XtremeDockingPane
{
    /// <summary>
    /// Docks program controls in WinForms panels with a splitter, title bar and tabs on the left,
    /// right or bottom of the form, puts auto-hidden panes as buttons on a strip along the bottom,
    /// and raises Action on closing and activation. AxDockingPane owns all panes and groups, every
    /// visible change goes through its UpdateAll, and the first time a pane is shown and current it
    /// asks the program for its control through AttachPaneEvent.
    /// </summary>
    public enum DockingDirection { xtpPaneDockLeft = 0, xtpPaneDockRight = 1, xtpPaneDockBottom = 3 }
    public enum DockingPaneAction { xtpPaneActionClosed, xtpPaneActionClosing, xtpPaneActionActivated }
    public enum XTPScaleMode { xtpScaleMDA }
    public enum VisualTheme { xtpThemeOffice2003 }

    public interface DockingPaneGlobalSettings { string License { get; set; } }
    public class DockingPaneGlobalSettingsClass : DockingPaneGlobalSettings { public string License { get; set; } }

    public class DockingPaneOptions
    {
        public bool ShowDockingContextStickers { get; set; }
        public bool ThemedFloatingFrames { get; set; }
        public bool LunaColors { get; set; }
        public string FloatingFrameCaption { get; set; }
        public bool AlphaDockingContext { get; set; }
    }

    /// <summary>The smallest size of a pane's content; its group is widened (or heightened) to fit it.</summary>
    public class TrackSize
    {
        internal int cx, cy;
        internal Pane pane;
        public void SetSize(int cx, int cy) { this.cx = cx; this.cy = cy; pane.group.Fit(); }
    }

    public class Pane
    {
        internal readonly AxDockingPane owner;
        internal PaneGroup group;
        internal readonly TabPage page = new TabPage();
        internal bool closed, hidden, attached;
        int handle;

        internal Pane(AxDockingPane owner, int id)
        {
            this.owner = owner;
            Id = id;
            MinTrackSize = new TrackSize { pane = this };
        }

        public int Id { get; set; }
        /// <summary>
        /// IconId is only stored: the tabs show no icon, whereas the real control draws the pane's
        /// icon from its Icons list.
        /// </summary>
        public int IconId { get; set; }
        public TrackSize MinTrackSize { get; }
        public string Title { get => page.Text; set { page.Text = value; owner.UpdateAll(); } }
        public bool Closed => closed;
        /// <summary>Auto-hidden: not shown, but not closed.</summary>
        public bool Hidden { get => hidden; set { hidden = value; owner.UpdateAll(); } }
        /// <summary>The window handle of the control the pane shows; setting it puts that control in the pane.</summary>
        public int Handle
        {
            get => handle;
            set
            {
                handle = value;
                Control c = Control.FromHandle(new IntPtr(value));
                if (c == null) return;
                c.Dock = DockStyle.Fill;
                page.Controls.Add(c);
            }
        }

        /// <summary>Joins pane's group as another tab.</summary>
        public void AttachTo(Pane pane)
        {
            if (pane.group == group) return;
            group.Remove(this);
            pane.group.panes.Add(this);
            group = pane.group;
            owner.UpdateAll();
        }
        public void Close() { closed = true; owner.UpdateAll(); }
        public void Hide() { hidden = true; owner.UpdateAll(); }
        /// <summary>Shows the pane (also a closed or hidden one) and makes it the active tab.</summary>
        public void Select()
        {
            closed = hidden = false;
            owner.UpdateAll();
            group.Select(this);
        }
    }

    /// <summary>Panes docked together: a panel with a title bar over a tab control, and its splitter.</summary>
    internal class PaneGroup
    {
        internal readonly List<Pane> panes = new List<Pane>();
        internal readonly DockingDirection side;
        readonly AxDockingPane owner;
        readonly Panel host = new Panel();
        readonly Splitter splitter = new Splitter();
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill, Alignment = TabAlignment.Bottom };
        readonly ToolStripLabel title = new ToolStripLabel();
        const int Chrome = 50;
        bool updating;

        internal PaneGroup(AxDockingPane owner, DockingDirection side, int width, int height, Control form)
        {
            this.owner = owner;
            this.side = side;
            host.Dock = splitter.Dock = AxDockingPane.DockOf(side);
            host.Size = new Size(width, height);
            var bar = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden, CanOverflow = false };
            bar.Items.Add(title);
            bar.Items.Add(new ToolStripButton("x", null, (s, e) => owner.UserClose(Current)) { Alignment = ToolStripItemAlignment.Right, ToolTipText = "Close" });
            bar.Items.Add(new ToolStripButton("-", null, (s, e) => { foreach (Pane p in Shown) p.hidden = true; owner.UpdateAll(); })
                { Alignment = ToolStripItemAlignment.Right, ToolTipText = "Auto Hide" });
            host.Controls.Add(tabs);
            host.Controls.Add(bar);
            tabs.SelectedIndexChanged += (s, e) => { if (!updating && Current != null) Activated(); };
            host.Enter += (s, e) => { if (Current != null) owner.RaiseAction(Current, DockingPaneAction.xtpPaneActionActivated); };
            // Index 0 is docked last, so later groups sit inside earlier ones.
            form.Controls.Add(host);
            form.Controls.SetChildIndex(host, 0);
            form.Controls.Add(splitter);
            form.Controls.SetChildIndex(splitter, 0);
        }

        IEnumerable<Pane> Shown => panes.Where(p => !p.closed && !p.hidden);
        internal Pane Current => panes.FirstOrDefault(p => p.page == tabs.SelectedTab && tabs.SelectedTab != null);

        internal int Extent
        {
            get => side == DockingDirection.xtpPaneDockBottom ? host.Height : host.Width;
            set { if (side == DockingDirection.xtpPaneDockBottom) host.Height = value; else host.Width = value; }
        }

        internal void Fit()
        {
            int min = side == DockingDirection.xtpPaneDockBottom ? panes.Max(p => p.MinTrackSize.cy) + Chrome : panes.Max(p => p.MinTrackSize.cx);
            splitter.MinSize = min;
            if (Extent < min) Extent = min;
        }

        internal void Update()
        {
            List<Pane> shown = Shown.ToList();
            updating = true;
            if (!shown.Select(p => p.page).SequenceEqual(tabs.TabPages.Cast<TabPage>()))
            {
                RemovePages();
                foreach (Pane p in shown) tabs.TabPages.Add(p.page);
            }
            updating = false;
            host.Visible = splitter.Visible = shown.Count > 0;
            title.Text = Current?.Title;
        }

        internal void Select(Pane p)
        {
            if (tabs.SelectedTab == p.page) Activated(); else tabs.SelectedTab = p.page;
        }

        void Activated()
        {
            title.Text = Current.Title;
            owner.ScheduleAttach();
            owner.RaiseAction(Current, DockingPaneAction.xtpPaneActionActivated);
        }

        /// <summary>Takes the pages (and the program's controls on them) out, so that disposing the group spares them.</summary>
        void RemovePages()
        {
            foreach (TabPage page in tabs.TabPages.Cast<TabPage>().ToList()) tabs.TabPages.Remove(page);
        }

        internal void Remove(Pane p)
        {
            panes.Remove(p);
            tabs.TabPages.Remove(p.page);
            if (panes.Count == 0) Destroy();
        }

        internal void Destroy()
        {
            RemovePages();
            owner.groups.Remove(this);
            host.Parent?.Controls.Remove(splitter);
            host.Parent?.Controls.Remove(host);
            splitter.Dispose();
            host.Dispose();
        }
    }
}

namespace AxXtremeDockingPane
{
    using XtremeDockingPane;

    public class _DDockingPaneEvents_ActionEvent
    {
        public DockingPaneAction action;
        public Pane pane;
        public _DDockingPaneEvents_ActionEvent(DockingPaneAction action, Pane pane) { this.action = action; this.pane = pane; }
    }

    public class _DDockingPaneEvents_AttachPaneEvent
    {
        public Pane item;
        public _DDockingPaneEvents_AttachPaneEvent(Pane item) { this.item = item; }
    }

    /// <summary>
    /// Builds the panes on the form it sits on (the control itself stays hidden). The first time a pane is
    /// shown, AttachPaneEvent asks the program for its control (e.item.Handle).
    /// </summary>
    public class AxDockingPane : Control, ISupportInitialize
    {
        readonly List<Pane> panes = new List<Pane>();
        internal readonly List<PaneGroup> groups = new List<PaneGroup>();
        ToolStrip hiddenBar;
        Control mdiClient;
        bool attachPending;

        public event EventHandler<_DDockingPaneEvents_ActionEvent> Action;
        public event EventHandler<_DDockingPaneEvents_AttachPaneEvent> AttachPaneEvent;

        public AxDockingPane() { Visible = false; }

        public AxHost.State OcxState { get; set; }
        /// <summary>
        /// Both are empty here, so OcxState is never applied; a real AxHost creates its ActiveX
        /// control during EndInit.
        /// </summary>
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }

        /// <summary>
        /// ScaleMode, VisualTheme and Icons are only kept and never read, so the panes keep the
        /// default WinForms look instead of the themed drawing the real control does.
        /// </summary>
        public XTPScaleMode ScaleMode { get; set; }
        public VisualTheme VisualTheme { get; set; }
        public object Icons { get; set; }
        /// <summary>
        /// These options are only stored and nothing reads them, so settings such as docking
        /// context stickers or themed floating frames have no effect here, while the real control
        /// uses them for dragging and floating panes.
        /// </summary>
        public DockingPaneOptions Options { get; } = new DockingPaneOptions();
        /// <summary>The panes share the form's docking with the command bars, so nothing is needed here.</summary>
        public void SetCommandBars(object commandBars) { }
        /// <summary>The MDI client fills what the panes leave.</summary>
        public void SetMDIClient(int hWnd) { mdiClient = FromHandle(new IntPtr(hWnd)); }

        internal static DockStyle DockOf(DockingDirection side) =>
            side == DockingDirection.xtpPaneDockLeft ? DockStyle.Left : side == DockingDirection.xtpPaneDockRight ? DockStyle.Right : DockStyle.Bottom;

        public Pane CreatePane(int id, int width, int height, DockingDirection direction)
        {
            if (hiddenBar == null)
            {
                hiddenBar = new ToolStrip { Dock = DockStyle.Bottom, GripStyle = ToolStripGripStyle.Hidden, Visible = false };
                Parent.Controls.Add(hiddenBar);
                Parent.Controls.SetChildIndex(hiddenBar, 0);
            }
            var pane = new Pane(this, id);
            pane.group = new PaneGroup(this, direction, width, height, Parent);
            pane.group.panes.Add(pane);
            groups.Add(pane.group);
            panes.Add(pane);
            mdiClient?.BringToFront();
            UpdateAll();
            return pane;
        }

        public Pane FindPane(int id) => panes.FirstOrDefault(p => p.Id == id);
        public void ShowPane(int id) => FindPane(id)?.Select();

        public void DestroyAll()
        {
            foreach (PaneGroup g in groups.ToList()) g.Destroy();
            panes.Clear();
            UpdateAll();
        }

        /// <summary>One "id,state,size,selected" per pane; state 0 open, 1 hidden, 2 closed.</summary>
        public string SaveStateToString() =>
            string.Join(";", panes.Select(p => p.Id + "," + (p.closed ? 2 : p.hidden ? 1 : 0) + "," + p.group.Extent + "," + (p.group.Current == p ? 1 : 0)));

        public void LoadStateFromString(string state)
        {
            var selected = new List<Pane>();
            foreach (string entry in state.Split(';'))
            {
                string[] f = entry.Split(',');
                Pane p = f.Length == 4 && int.TryParse(f[0], out int id) ? FindPane(id) : null;
                if (p == null || !int.TryParse(f[2], out int size)) continue;
                p.closed = f[1] == "2";
                p.hidden = f[1] == "1";
                p.group.Extent = size;
                if (f[3] == "1") selected.Add(p);
            }
            UpdateAll();
            foreach (Pane p in selected.Where(p => !p.closed && !p.hidden)) p.group.Select(p);
        }

        internal void UpdateAll()
        {
            foreach (PaneGroup g in groups) g.Update();
            ScheduleAttach();
            if (hiddenBar == null) return;
            hiddenBar.Items.Clear();
            foreach (Pane p in panes.Where(p => p.hidden && !p.closed))
            {
                Pane pane = p;
                hiddenBar.Items.Add(new ToolStripButton(p.Title, null, (s, e) => pane.Select()));
            }
            hiddenBar.Visible = hiddenBar.Items.Count > 0;
        }

        internal void RaiseAction(Pane pane, DockingPaneAction action) => Action?.Invoke(this, new _DDockingPaneEvents_ActionEvent(action, pane));

        internal void UserClose(Pane pane)
        {
            if (pane == null) return;
            RaiseAction(pane, DockingPaneAction.xtpPaneActionClosing);
            pane.Close();
            RaiseAction(pane, DockingPaneAction.xtpPaneActionClosed);
        }

        /// <summary>
        /// Once the current message (the form's Load, say) is done, asks for the control of each pane that
        /// is shown for the first time.
        /// </summary>
        internal void ScheduleAttach()
        {
            if (attachPending) return;
            attachPending = true;
            MethodInvoker attach = () =>
            {
                attachPending = false;
                foreach (Pane p in groups.Select(g => g.Current).Where(p => p != null && !p.attached && !p.closed && !p.hidden).ToList())
                {
                    p.attached = true;
                    AttachPaneEvent?.Invoke(this, new _DDockingPaneEvents_AttachPaneEvent(p));
                }
            };
            if (Parent != null && Parent.IsHandleCreated) Parent.BeginInvoke(attach); else attach();
        }
    }
}
