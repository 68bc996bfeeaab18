// Stand-in for Codejock's CommandBars ActiveX control (XtremeCommandBars / AxXtremeCommandBars), which
// can't be had: the menu bar, toolbars, pop-up menus and status bar are rebuilt on WinForms MenuStrip,
// ToolStrip, ContextMenuStrip and StatusStrip. Only the members the program calls are written.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using AxXtremeCommandBars;

namespace XtremeCommandBars
{
    public enum XTPControlType { xtpControlButton = 1, xtpControlPopup = 2, xtpControlComboBox = 5, xtpControlLabel = 8, xtpControlRadioButton = 11 }
    public enum XTPBarPosition { xtpBarTop = 0, xtpBarPopup = 5 }
    public enum XTPButtonStyle { xtpButtonAutomatic = 0, xtpButtonIcon = 2 }
    [Flags] public enum XTPControlHideFlags { xtpHideCustomize = 16 }
    /// <summary>
    /// XTPScaleMode and XTPVisualTheme have no members here. The ScaleMode and VisualTheme
    /// properties of AxCommandBars only store what they are given and nothing reads them, so the
    /// bars keep the WinForms look. Codejock's control, by contrast, redraws its bars in the chosen
    /// visual theme.
    /// </summary>
    public enum XTPScaleMode { }
    public enum XTPVisualTheme { }
    [Flags] public enum XTPStatusPaneStyle { xtpStatusPaneNoBorders = 0x100, xtpStatusPaneStretch = 0x8000000 }

    public interface CommandBarsGlobalSettings { string License { get; set; } }
    public class CommandBarsGlobalSettingsClass : CommandBarsGlobalSettings { public string License { get; set; } }

    /// <summary>A menu item or toolbar button; its WinForms item is made the first time its bar is shown.</summary>
    public class CommandBarControl
    {
        internal CommandBar Parent;
        internal XTPControlType type = XTPControlType.xtpControlButton;
        internal ToolStripItem item;
        string caption = "", tooltip = "";
        bool beginGroup, isChecked, enabled = true, visible = true;
        XTPControlHideFlags hideFlags;
        int width;

        public int Id { get; set; }
        /// <summary>
        /// IconId and Style are only stored in this stub. Items are made with text alone and no
        /// image is ever drawn, whereas Codejock shows the icon with that id from its icon set.
        /// </summary>
        public int IconId { get; set; }
        public XTPButtonStyle Style { get; set; }
        public string Caption { get => caption; set { caption = value ?? ""; Sync(); } }
        public string TooltipText { get => tooltip; set { tooltip = value ?? ""; Sync(); } }
        public int Width { get => width; set { width = value; Sync(); } }
        public bool Checked { get => isChecked; set { isChecked = value; Sync(); } }
        public bool Enabled { get => enabled; set { enabled = value; Sync(); } }
        // These change which items a bar shows, so the bar is rebuilt.
        public bool Visible { get => visible; set { visible = value; Parent?.Changed(); } }
        public bool BeginGroup { get => beginGroup; set { beginGroup = value; Parent?.Changed(); } }
        public XTPControlHideFlags HideFlags { get => hideFlags; set { hideFlags = value; Parent?.Changed(); } }

        internal AxCommandBars Owner => Parent?.Owner;
        internal bool Shown => visible && hideFlags == 0;

        internal ToolStripItem GetItem(bool menu)
        {
            if (item == null) item = CreateItem(menu);
            Sync();
            return item;
        }

        protected virtual ToolStripItem CreateItem(bool menu)
        {
            if (type == XTPControlType.xtpControlLabel) return new ToolStripLabel();
            ToolStripItem it = menu ? new ToolStripMenuItem() : (ToolStripItem)new ToolStripButton { DisplayStyle = ToolStripItemDisplayStyle.Text };
            it.Click += (s, e) => Owner?.OnExecute(this);
            return it;
        }

        internal void Sync()
        {
            if (item == null) return;
            if (!(item is ToolStripControlHost)) item.Text = caption != "" ? caption : tooltip;
            item.ToolTipText = tooltip != "" ? tooltip : caption.Replace("&", "");
            item.Enabled = enabled;
            if (item is ToolStripMenuItem m) m.Checked = isChecked;
            if (item is ToolStripButton b) b.Checked = isChecked;
            if (width > 0 && !(item is ToolStripMenuItem)) { item.AutoSize = false; item.Width = width; }
        }
    }

    public class CommandBarPopup : CommandBarControl
    {
        CommandBar bar;
        public CommandBarPopup() { type = XTPControlType.xtpControlPopup; bar = new CommandBar(null, "", XTPBarPosition.xtpBarPopup) { parentControl = this }; }
        public CommandBar CommandBar { get => bar; set { bar = value; Parent?.Changed(); } }
        protected override ToolStripItem CreateItem(bool menu) =>
            menu ? new ToolStripMenuItem() : (ToolStripItem)new ToolStripDropDownButton { DisplayStyle = ToolStripItemDisplayStyle.Text };
    }

    public class CommandBarPopupColor : CommandBarPopup { }

    /// <summary>A grid of colour swatches; picking one sets Color and raises Execute.</summary>
    public class CommandBarControlColorSelector : CommandBarControl
    {
        static readonly Color[] swatches = { Color.Black, Color.White, Color.Red, Color.Lime, Color.Blue, Color.Yellow, Color.Cyan, Color.Magenta,
            Color.Maroon, Color.Green, Color.Navy, Color.Olive, Color.Teal, Color.Purple, Color.Gray, Color.Silver };
        public Color Color { get; set; }
        protected override ToolStripItem CreateItem(bool menu)
        {
            var grid = new Panel { Size = new Size(8 * 18, 2 * 18) };
            grid.MinimumSize = grid.Size;
            var host = new ToolStripControlHost(grid) { AutoSize = false, Size = grid.Size };
            for (int i = 0; i < swatches.Length; i++)
            {
                Color c = swatches[i];
                var b = new Button { BackColor = c, Bounds = new Rectangle(i % 8 * 18 + 1, i / 8 * 18 + 1, 16, 16), FlatStyle = FlatStyle.Flat };
                b.Click += (s, e) => { Color = c; (host.Owner as ToolStripDropDown)?.Close(); Owner?.OnExecute(this); };
                grid.Controls.Add(b);
            }
            return host;
        }
    }

    public class CommandBarComboBox : CommandBarControl
    {
        readonly ToolStripComboBox box = new ToolStripComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
        bool setting;
        public CommandBarComboBox()
        {
            type = XTPControlType.xtpControlComboBox;
            box.SelectedIndexChanged += (s, e) => { if (!setting) Owner?.OnExecute(this); };
            box.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter && DropDownListStyle) Owner?.OnExecute(this); };
        }
        protected override ToolStripItem CreateItem(bool menu) => box;
        /// <summary>index is 1-based; past the end the text is appended.</summary>
        public void AddItem(string text, int index = -1)
        {
            if (index < 1 || index > box.Items.Count) box.Items.Add(text); else box.Items.Insert(index - 1, text);
        }
        public void Clear() => box.Items.Clear();
        public int DropDownWidth { get => box.DropDownWidth; set => box.DropDownWidth = value; }
        /// <summary>True gives an editable box, False a fixed list.</summary>
        public bool DropDownListStyle
        {
            get => box.DropDownStyle == ComboBoxStyle.DropDown;
            set => box.DropDownStyle = value ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
        }
        /// <summary>1-based; 0 when nothing is chosen.</summary>
        public int ListIndex { get => box.SelectedIndex + 1; set { setting = true; box.SelectedIndex = value - 1; setting = false; } }
        public string Text { get => box.Text; set { setting = true; box.Text = value; setting = false; } }
    }

    public class CommandBarControls
    {
        internal readonly List<CommandBarControl> list = new List<CommandBarControl>();
        internal CommandBar bar;
        public int Count => list.Count;
        /// <summary>1-based.</summary>
        public CommandBarControl Item(int index) => list[index - 1];
        /// <summary>
        /// before and temporary are ignored in this stub, so the new control always goes to the end
        /// of the list. Codejock instead inserts it ahead of the control at position before when
        /// one is given.
        /// </summary>
        public CommandBarControl Add(XTPControlType type, int id, string caption, object before = null, object temporary = null)
        {
            CommandBarControl c = type == XTPControlType.xtpControlPopup ? new CommandBarPopup()
                : type == XTPControlType.xtpControlComboBox ? new CommandBarComboBox() : new CommandBarControl { type = type };
            c.Id = id;
            c.Caption = caption;
            return AddControl(c);
        }
        public CommandBarControl AddControl(CommandBarControl control)
        {
            control.Parent = bar;
            list.Add(control);
            bar?.Changed();
            return control;
        }
    }

    /// <summary>The menu bar, a toolbar, a pop-up menu, or the drop-down of a CommandBarPopup.</summary>
    public class CommandBar
    {
        internal readonly AxCommandBars owner;
        internal CommandBarControl parentControl;
        internal readonly string title;
        internal ToolStrip strip;
        bool visible = true, showGripper = true;

        internal CommandBar(AxCommandBars owner, string title, XTPBarPosition position)
        {
            this.owner = owner;
            this.title = title;
            Position = position;
            Controls = new CommandBarControls { bar = this };
        }
        internal AxCommandBars Owner => owner ?? parentControl?.Owner;
        internal void Changed() => Owner?.ScheduleRefresh();

        public CommandBarControls Controls { get; }
        public XTPBarPosition Position { get; set; }
        public bool ShowGripper
        {
            get => showGripper;
            set { showGripper = value; if (strip != null) strip.GripStyle = value ? ToolStripGripStyle.Visible : ToolStripGripStyle.Hidden; }
        }
        public bool Visible
        {
            get => visible;
            set { visible = value; if (strip != null) { strip.Visible = value; owner.PerformLayout(); } }
        }
        /// <summary>A pop-up toolbar is drawn as a menu here.</summary>
        public void SetPopupToolBar(bool popupToolBar) { }
        public void GetWindowRect(ref int left, ref int top, ref int right, ref int bottom)
        {
            Rectangle r = ScreenRect;
            left = r.Left; top = r.Top; right = r.Right; bottom = r.Bottom;
        }
        /// <summary>Empty until the bar has a window, so that asking makes none.</summary>
        internal Rectangle ScreenRect => strip != null && strip.IsHandleCreated ? strip.RectangleToScreen(strip.ClientRectangle) : Rectangle.Empty;

        public void ShowPopup()
        {
            var menu = new ContextMenuStrip();
            Fill(menu.Items, true);
            menu.Closed += (s, e) => Owner?.BeginInvoke((MethodInvoker)menu.Dispose);
            menu.Show(Cursor.Position);
        }

        /// <summary>Puts the shown controls into items, a separator before each group.</summary>
        internal void Fill(ToolStripItemCollection items, bool menu)
        {
            items.Clear();
            foreach (CommandBarControl c in Controls.list.Where(x => x.Shown))
            {
                if (c.BeginGroup && items.Count > 0) items.Add(new ToolStripSeparator());
                ToolStripItem it = c.GetItem(menu);
                items.Add(it);
                // Mono takes a hosted box off the strip on Clear and doesn't put it back when it is added again.
                if (it is ToolStripControlHost h && h.Control.Parent == null) h.Control.Parent = it.Owner;
                if (c is CommandBarPopup p && p.CommandBar != null && it is ToolStripDropDownItem d) p.CommandBar.Fill(d.DropDownItems, true);
            }
        }
    }

    public class StatusBarPane
    {
        internal readonly ToolStripStatusLabel label = new ToolStripStatusLabel
            { BorderSides = ToolStripStatusLabelBorderSides.All, BorderStyle = Border3DStyle.SunkenOuter, TextAlign = ContentAlignment.MiddleLeft };
        public string Text { get => label.Text; set => label.Text = value; }
    }

    public interface IStatusBar
    {
        bool Visible { get; set; }
        string IdleText { get; set; }
        StatusBarPane AddPane(int id);
        void SetPaneStyle(int id, XTPStatusPaneStyle style);
        void SetPaneText(int id, string text);
        void SetPaneWidth(int id, int width);
        StatusBarPane FindPane(int id);
    }

    /// <summary>A StatusStrip docked at the bottom of the form that holds the command bars.</summary>
    internal class StatusBarStrip : IStatusBar
    {
        internal readonly StatusStrip strip = new StatusStrip { Visible = false };
        readonly Dictionary<int, StatusBarPane> panes = new Dictionary<int, StatusBarPane>();
        bool visible;
        public bool Visible { get => visible; set { visible = value; strip.Visible = value; } }
        public string IdleText { get; set; }
        public StatusBarPane AddPane(int id)
        {
            var p = new StatusBarPane();
            panes[id] = p;
            strip.Items.Add(p.label);
            return p;
        }
        public void SetPaneStyle(int id, XTPStatusPaneStyle style)
        {
            ToolStripStatusLabel l = panes[id].label;
            l.Spring = (style & XTPStatusPaneStyle.xtpStatusPaneStretch) != 0;
            l.BorderSides = (style & XTPStatusPaneStyle.xtpStatusPaneNoBorders) != 0 ? ToolStripStatusLabelBorderSides.None : ToolStripStatusLabelBorderSides.All;
        }
        public void SetPaneText(int id, string text) => panes[id].Text = text;
        public void SetPaneWidth(int id, int width) { panes[id].label.AutoSize = false; panes[id].label.Width = width; }
        public StatusBarPane FindPane(int id) => panes.TryGetValue(id, out StatusBarPane p) ? p : null;
    }

    /// <summary>Shortcut keys; fVirt holds FSHIFT 4, FCONTROL 8, FALT 16, key a virtual-key code.</summary>
    public class KeyBindings
    {
        readonly AxCommandBars owner;
        internal readonly Dictionary<Keys, int> map = new Dictionary<Keys, int>();
        internal KeyBindings(AxCommandBars owner) { this.owner = owner; }
        public void Add(int fVirt, int key, int cmd)
        {
            Keys k = (Keys)key;
            if ((fVirt & 4) != 0) k |= Keys.Shift;
            if ((fVirt & 8) != 0) k |= Keys.Control;
            if ((fVirt & 16) != 0) k |= Keys.Alt;
            map[k] = cmd;
            owner.ListenToKeys();
        }
    }

    public class PaintManager
    {
        /// <summary>
        /// FlatMenuBar and FlatToolBar are only stored and nothing reads them, so the strips keep
        /// their default WinForms drawing. In Codejock these flags change how the bars are painted.
        /// </summary>
        public bool FlatMenuBar { get; set; }
        public bool FlatToolBar { get; set; }
    }

    public class CommandBarsOptions
    {
        /// <summary>
        /// These options are only stored. Since no icons are drawn here, none of them has any
        /// effect, unlike Codejock, where they change how icons and captions are shown.
        /// </summary>
        public bool UseDisabledIcons { get; set; }
        public bool UseFadedIcons { get; set; }
        public bool IconsWithShadow { get; set; }
        public bool ShowTextBelowIcons { get; set; }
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
    public class _DCommandBarsEvents_CustomizationEvent { }
    public class _DCommandBarsEvents_ToolBarVisibleChangedEvent { }

    /// <summary>Holds the icon set; none can be loaded without the control's saved state.</summary>
    public class AxImageManager : Control, ISupportInitialize
    {
        public AxImageManager() { Visible = false; }
        public object Icons { get; set; }
        public AxHost.State OcxState { get; set; }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    /// <summary>
    /// Docks at the top of its form and lays out the menu bar and the toolbars (in rows); adds a status
    /// bar at the bottom of the form. Bars are refreshed from their controls lazily (on RecalcLayout, or
    /// once the current message is done).
    /// </summary>
    public class AxCommandBars : Control, ISupportInitialize, IMessageFilter
    {
        readonly List<CommandBar> bars = new List<CommandBar>();
        /// <summary>The bars in the order they are laid out; DockToolBar changes it, not their Item index.</summary>
        readonly List<CommandBar> order = new List<CommandBar>();
        readonly StatusBarStrip status = new StatusBarStrip();
        readonly ContextMenuStrip customizeMenu = new ContextMenuStrip();
        bool refreshPending, resizePending, customizable, listening;
        Rectangle lastClientRect;
        Control form;

        public event EventHandler<_DCommandBarsEvents_ExecuteEvent> Execute;
        public event EventHandler ResizeEvent;
        public event EventHandler<_DCommandBarsEvents_CustomizationEvent> Customization;
        public event EventHandler CustomizationDone;
        public event EventHandler<_DCommandBarsEvents_ToolBarVisibleChangedEvent> ToolBarVisibleChanged;

        public AxCommandBars()
        {
            Dock = DockStyle.Top;
            KeyBindings = new KeyBindings(this);
            customizeMenu.Items.Add("Customize...", null, (s, e) => ShowCustomize());
            customizeMenu.Opening += (s, e) => e.Cancel = !customizable;
            ContextMenuStrip = customizeMenu;
            AddMenuBar("Menu Bar");
        }

        public AxHost.State OcxState { get; set; }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }

        public KeyBindings KeyBindings { get; }
        public PaintManager PaintManager { get; } = new PaintManager();
        public CommandBarsOptions Options { get; } = new CommandBarsOptions();
        public IStatusBar StatusBar => status;
        public CommandBarControls DesignerControls { get; } = new CommandBarControls();
        public XTPScaleMode ScaleMode { get; set; }
        public XTPVisualTheme VisualTheme { get; set; }
        public object Icons { get; set; }
        public object GetDispatch() => this;
        /// <summary>The MDI client is docked Fill by WinForms, so nothing is needed here.</summary>
        public void SetMDIClient(int hWnd) { }

        public CommandBar ActiveMenuBar => bars.FirstOrDefault(b => b.strip is MenuStrip);
        public int Count => bars.Count;
        /// <summary>1-based, the menu bar first.</summary>
        public CommandBar Item(int index) => bars[index - 1];

        public CommandBar AddMenuBar(string caption)
        {
            var bar = new CommandBar(this, caption, XTPBarPosition.xtpBarTop) { strip = new AltMenuStrip { Dock = DockStyle.Top } };
            bars.Insert(0, bar);
            order.Insert(0, bar);
            Controls.Add(bar.strip);
            return bar;
        }

        /// <summary>A pop-up bar (xtpBarPopup) stays out of the collection; it is shown by ShowPopup.</summary>
        public CommandBar Add(string caption, XTPBarPosition position = XTPBarPosition.xtpBarTop)
        {
            var bar = new CommandBar(this, caption, position);
            if (position == XTPBarPosition.xtpBarPopup) return bar;
            bar.strip = new AltToolStrip { Dock = DockStyle.None, CanOverflow = false, ContextMenuStrip = customizeMenu };
            bars.Add(bar);
            order.Add(bar);
            Controls.Add(bar.strip);
            return bar;
        }

        // Mono's strips act on a caption's "&" letter typed alone, taking it from the pattern; like
        // Windows, these act on it only with Alt.
        class AltMenuStrip : MenuStrip { protected override bool ProcessMnemonic(char c) => (ModifierKeys & Keys.Alt) != 0 && base.ProcessMnemonic(c); }
        class AltToolStrip : ToolStrip { protected override bool ProcessMnemonic(char c) => (ModifierKeys & Keys.Alt) != 0 && base.ProcessMnemonic(c); }

        public void DeleteAll()
        {
            foreach (CommandBar b in bars) { Controls.Remove(b.strip); b.strip.Dispose(); }
            bars.Clear();
            order.Clear();
        }

        public CommandBarControl CreateCommandBarControl(string className)
        {
            switch (className)
            {
                case "CXTPControlPopupColor": return new CommandBarPopupColor();
                case "CXTPControlColorSelector": return new CommandBarControlColorSelector();
                default: return new CommandBarControl();
            }
        }

        /// <summary>type 0 matches any type; recursive also looks inside pop-ups.</summary>
        public CommandBarControl FindControl(XTPControlType type = 0, int id = 0, bool visible = false, bool recursive = false)
        {
            foreach (CommandBar b in bars)
            {
                CommandBarControl c = Find(b, type, id, visible, recursive);
                if (c != null) return c;
            }
            return null;
        }

        static CommandBarControl Find(CommandBar bar, XTPControlType type, int id, bool visible, bool recursive)
        {
            foreach (CommandBarControl c in bar.Controls.list)
            {
                if ((type == 0 || c.type == type) && c.Id == id && (!visible || c.Visible)) return c;
                if (recursive && c is CommandBarPopup p && p.CommandBar != null)
                {
                    CommandBarControl f = Find(p.CommandBar, type, id, visible, true);
                    if (f != null) return f;
                }
            }
            return null;
        }

        /// <summary>Puts bar just after the toolbar whose right edge or inside holds the screen point (x, y).</summary>
        public void DockToolBar(CommandBar bar, int x, int y, XTPBarPosition position)
        {
            bar.Position = position;
            CommandBar left = order.FirstOrDefault(b => b != bar && b.ScreenRect.Contains(x - 1, y));
            if (left == null) return;
            order.Remove(bar);
            order.Insert(order.IndexOf(left) + 1, bar);
            PerformLayout();
        }

        public void EnableCustomization(bool enable) { customizable = enable; }

        /// <summary>The state is the bars' visibility, one "title=0|1" per line.</summary>
        public string SaveStateToString(bool saveControls, bool onlyCustomized, bool saveOptions) =>
            string.Join("\n", bars.Select(b => b.title + "=" + (b.Visible ? "1" : "0")));

        /// <summary>
        /// The three flags are ignored, and only lines of the form title=1 or title=0 are
        /// understood. A line with no "=" or naming no bar is skipped. A state string saved by
        /// Codejock's own control, which uses its own layout format, therefore restores nothing
        /// here.
        /// </summary>
        public void LoadStateFromString(string state, bool loadControls, bool serializeControls, bool loadOptions)
        {
            foreach (string line in state.Split('\n'))
            {
                int i = line.LastIndexOf('=');
                CommandBar bar = i < 0 ? null : bars.FirstOrDefault(b => b.title == line.Substring(0, i));
                if (bar != null) bar.Visible = line.Substring(i + 1) == "1";
            }
        }

        public void RecalcLayout()
        {
            RefreshBars();
            // The bars and the status bar stay outermost, whatever BringToFront did.
            if (Parent != null) { status.strip.SendToBack(); SendToBack(); }
            PerformLayout();
        }

        /// <summary>The part of the form's client area that no docked bar or panel covers.</summary>
        public void GetClientRect(ref int left, ref int top, ref int right, ref int bottom)
        {
            Rectangle r = Parent?.DisplayRectangle ?? Rectangle.Empty;
            left = r.Left; top = r.Top; right = r.Right; bottom = r.Bottom;
            if (Parent == null) return;
            foreach (Control c in Parent.Controls)
            {
                if (!c.Visible) continue;
                switch (c.Dock)
                {
                    case DockStyle.Top: top = Math.Max(top, c.Bottom); break;
                    case DockStyle.Bottom: bottom = Math.Min(bottom, c.Top); break;
                    case DockStyle.Left: left = Math.Max(left, c.Right); break;
                    case DockStyle.Right: right = Math.Min(right, c.Left); break;
                }
            }
        }

        internal void OnExecute(CommandBarControl control) => Execute?.Invoke(this, new _DCommandBarsEvents_ExecuteEvent(control));

        internal void ScheduleRefresh()
        {
            if (refreshPending) return;
            refreshPending = true;
            if (IsHandleCreated) BeginInvoke((MethodInvoker)(() => { if (refreshPending) RefreshBars(); }));
        }

        void RefreshBars()
        {
            refreshPending = false;
            SuspendLayout();
            foreach (CommandBar b in bars) b.Fill(b.strip.Items, b.strip is MenuStrip);
            ResumeLayout(true);
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (refreshPending) BeginInvoke((MethodInvoker)RefreshBars);
        }

        /// <summary>The menu bar is docked at the top; toolbars follow below it left to right, wrapping.</summary>
        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            int x = 0, y = 0, rowHeight = 0;
            foreach (CommandBar b in order.Where(b => b.Visible))
            {
                if (b.strip is MenuStrip) { y = b.strip.Bottom; continue; }
                Size size = b.strip.PreferredSize;
                if (x > 0 && x + size.Width > Width) { x = 0; y += rowHeight; rowHeight = 0; }
                b.strip.SetBounds(x, y, size.Width, size.Height);
                x += size.Width;
                rowHeight = Math.Max(rowHeight, size.Height);
            }
            if (Height != y + rowHeight) Height = y + rowHeight;
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            if (form != null) { form.Layout -= FormLayout; form.VisibleChanged -= FormLayout; }
            form = Parent;
            if (form == null) return;
            form.Controls.Add(status.strip);
            form.Layout += FormLayout;
            form.VisibleChanged += FormLayout;
        }

        /// <summary>ResizeEvent follows the form's layout, once it is done and only if the client area moved.</summary>
        void FormLayout(object sender, EventArgs e)
        {
            if (resizePending || !IsHandleCreated) return;
            resizePending = true;
            BeginInvoke((MethodInvoker)(() =>
            {
                resizePending = false;
                int l = 0, t = 0, r = 0, b = 0;
                GetClientRect(ref l, ref t, ref r, ref b);
                Rectangle rect = Rectangle.FromLTRB(l, t, r, b);
                if (rect == lastClientRect) return;
                lastClientRect = rect;
                ResizeEvent?.Invoke(this, EventArgs.Empty);
            }));
        }

        /// <summary>A plain list of the toolbars with check boxes.</summary>
        void ShowCustomize()
        {
            Customization?.Invoke(this, new _DCommandBarsEvents_CustomizationEvent());
            List<CommandBar> toolbars = bars.Where(b => !(b.strip is MenuStrip)).ToList();
            using (var dlg = new Form { Text = "Customize", FormBorderStyle = FormBorderStyle.FixedToolWindow, StartPosition = FormStartPosition.CenterParent, ClientSize = new Size(220, 240), ShowInTaskbar = false })
            {
                var list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };
                foreach (CommandBar b in toolbars) list.Items.Add(b.title.Replace("&", ""), b.Visible);
                var ok = new Button { Text = "Close", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK };
                dlg.Controls.Add(list);
                dlg.Controls.Add(ok);
                dlg.AcceptButton = ok;
                dlg.ShowDialog(this);
                for (int i = 0; i < toolbars.Count; i++)
                {
                    if (toolbars[i].Visible == list.GetItemChecked(i)) continue;
                    toolbars[i].Visible = list.GetItemChecked(i);
                    ToolBarVisibleChanged?.Invoke(this, new _DCommandBarsEvents_ToolBarVisibleChangedEvent());
                }
            }
            CustomizationDone?.Invoke(this, EventArgs.Empty);
        }

        internal void ListenToKeys()
        {
            if (!listening) Application.AddMessageFilter(this);
            listening = true;
        }

        /// <summary>A bound key pressed in this control's window raises Execute for its command.</summary>
        bool IMessageFilter.PreFilterMessage(ref Message m)
        {
            const int WM_KEYDOWN = 0x100, WM_SYSKEYDOWN = 0x104;
            if (m.Msg != WM_KEYDOWN && m.Msg != WM_SYSKEYDOWN) return false;
            Keys key = (Keys)((int)(long)m.WParam & 0xFFFF) | ModifierKeys;
            if (!KeyBindings.map.TryGetValue(key, out int cmd)) return false;
            Control target = FromChildHandle(m.HWnd);
            if (target == null || target.TopLevelControl != TopLevelControl) return false;
            OnExecute(FindControl(0, cmd, false, true) ?? new CommandBarControl { Id = cmd });
            return true;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && listening) Application.RemoveMessageFilter(this);
            if (disposing) status.strip.Dispose();
            base.Dispose(disposing);
        }
    }
}
