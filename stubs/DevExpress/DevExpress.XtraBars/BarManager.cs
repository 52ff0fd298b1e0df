// Stand-in for DevExpress (no registry serves it): the bar manager, its bars, dock controls and popup menus,
// written from the callers. Each bar becomes a MenuStrip (main menu), StatusStrip (status bar) or ToolStrip
// inside the dock control on its side of the form.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    public class BarManager : Component, ISupportInitialize
    {
        Control form;
        bool initializing;
        Bar mainMenu, statusBar;

        public BarManager()
        {
            Bars.Added = bar => { bar.Manager = this; if (!initializing) bar.Show(); };
            DockControls.Added = dc => dc.Manager = this;
            Items.Added = item => { if (item.Manager != this) item.Manager = this; };
        }
        public BarManager(IContainer container) : this() { container?.Add(this); }

        public BarNotifyList<Bar> Bars { get; } = new BarNotifyList<Bar>();
        public BarNotifyList<BarManagerCategory> Categories { get; } = new BarNotifyList<BarManagerCategory>();
        public BarNotifyList<BarDockControl> DockControls { get; } = new BarNotifyList<BarDockControl>();
        public BarNotifyList<BarItem> Items { get; } = new BarNotifyList<BarItem>();
        public BarNotifyList<RepositoryItem> RepositoryItems { get; } = new BarNotifyList<RepositoryItem>();
        /// <summary>
        /// These three flags are only stored in this stub, which offers no customization window and
        /// no toolbar list on right-click; DevExpress shows these when the flags are true.
        /// </summary>
        public bool AllowCustomization { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public bool AllowShowToolbarsPopup { get; set; } = true;
        public bool ShowFullMenus { get; set; }
        public int MaxItemId { get; set; }
        /// <summary>An ImageList whose images the items' ImageIndex picks.</summary>
        public object Images { get; set; }
        public Bar MainMenu { get => mainMenu; set { mainMenu = value; if (value != null && !Bars.Contains(value)) Bars.Add(value); } }
        public Bar StatusBar { get => statusBar; set { statusBar = value; if (value != null && !Bars.Contains(value)) Bars.Add(value); } }

        /// <summary>The form (or control) the bars are docked on.</summary>
        public Control Form
        {
            get => form;
            set { form = value; if (!initializing) Build(); }
        }

        public int GetNewItemId() => MaxItemId++;

        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Build(); }

        /// <summary>The dock control on one side of the form; made and added to the form when the designer gave none.</summary>
        internal Control DockControlFor(Bar bar)
        {
            if (bar.DockStyle == BarDockStyle.Standalone && bar.StandaloneBarDockControl != null) return bar.StandaloneBarDockControl;
            // DevExpress treats a bar with DockStyle None as floating at FloatLocation, but this
            // stub has no floating windows and docks such a bar at the top instead.
            var side = bar.DockStyle == BarDockStyle.None || bar.DockStyle == BarDockStyle.Standalone ? BarDockStyle.Top : bar.DockStyle;
            var dc = DockControls.FirstOrDefault(d => d.DockPosition == side);
            if (dc == null && form != null)
            {
                dc = new BarDockControl();
                DockControls.Add(dc);
                form.Controls.Add(dc);
                PlaceDockControls();
            }
            return dc;
        }

        void PlaceDockControls()
        {
            // The designer adds the dock controls as top, bottom, left, right.
            var order = new[] { BarDockStyle.Top, BarDockStyle.Bottom, BarDockStyle.Left, BarDockStyle.Right };
            for (int i = 0; i < DockControls.Count; i++)
            {
                var dc = DockControls[i];
                if (dc.DockPosition != BarDockStyle.None) continue;
                switch (dc.Dock)
                {
                    case DockStyle.Top: dc.DockPosition = BarDockStyle.Top; break;
                    case DockStyle.Bottom: dc.DockPosition = BarDockStyle.Bottom; break;
                    case DockStyle.Left: dc.DockPosition = BarDockStyle.Left; break;
                    case DockStyle.Right: dc.DockPosition = BarDockStyle.Right; break;
                    default: dc.DockPosition = order.FirstOrDefault(o => DockControls.All(d => d.DockPosition != o)); break;
                }
            }
        }

        void Build()
        {
            if (form == null || initializing) return;
            PlaceDockControls();
            foreach (var bar in Bars.OrderBy(b => b.DockRow).ThenBy(b => b.DockCol)) bar.Show();
            if (form is Form f && mainMenu?.Strip is MenuStrip ms && f.MainMenuStrip == null) f.MainMenuStrip = ms;
        }

        /// <summary>Replaces the Windows Forms items of a strip or drop-down with those for the links.</summary>
        internal static void Fill(ToolStripItemCollection items, IEnumerable<BarItemLink> links, StripKind kind) => Replace(items, Make(links.ToList(), kind).ToList());

        static IEnumerable<ToolStripItem> Make(List<BarItemLink> links, StripKind kind)
        {
            bool any = false;
            foreach (var link in links)
            {
                if (link.Item == null) continue;
                var made = link.Item.CreateStripItems(link, kind).ToList();
                if (made.Count == 0) continue;
                if (link.BeginGroup && any) yield return new ToolStripSeparator();
                foreach (var m in made) yield return m;
                any = true;
            }
        }

        internal static void Replace(ToolStripItemCollection items, IEnumerable<ToolStripItem> made)
        {
            var list = made.ToArray();
            var old = items.Cast<ToolStripItem>().ToArray();
            items.Clear();
            foreach (var o in old) o.Dispose();
            items.AddRange(list);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) foreach (var bar in Bars) bar.Strip?.Dispose();
            base.Dispose(disposing);
        }
    }

    public class BarOptions
    {
        public bool MultiLine { get; set; }
        public bool UseWholeRow { get; set; }
        public bool AllowQuickCustomization { get; set; } = true;
        public bool DisableClose { get; set; }
        public bool DisableCustomization { get; set; }
        public bool DrawDragBorder { get; set; } = true;
    }

    /// <summary>A tool bar, main menu or status bar of a bar manager.</summary>
    public class Bar : ILinkOwner
    {
        bool visible = true;
        string text = "";
        BarDockStyle dockStyle = BarDockStyle.Top;

        public Bar()
        {
            LinkOwner.Wire(this, Refill);
            ItemLinks.Added = link => { if (link.Item != null) { link.Item.StructureChanged -= OnChildChanged; link.Item.StructureChanged += OnChildChanged; } };
        }

        public BarManager Manager { get; internal set; }
        public string BarName { get; set; }
        public string Text { get => text; set { text = value ?? ""; if (Strip != null) Strip.Text = text; } }
        /// <summary>
        /// CanDockStyle, Offset and HideWhenMerging are only stored. This stub cannot drag or merge
        /// bars, so they change nothing, whereas DevExpress uses them to limit where a bar may be
        /// dragged, to set its position within its row, and to hide it on MDI merge.
        /// </summary>
        public BarCanDockStyle CanDockStyle { get; set; } = BarCanDockStyle.All;
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public BarDockStyle DockStyle { get => dockStyle; set { dockStyle = value; if (Strip != null) Place(); } }
        public Point FloatLocation { get; set; }
        public DefaultBoolean HideWhenMerging { get; set; }
        public int Offset { get; set; }
        public bool Visible { get => visible; set { visible = value; if (Strip != null) Strip.Visible = value; } }
        public BarOptions OptionsBar { get; } = new BarOptions();
        public BarAppearance BarAppearance { get; } = new BarAppearance();
        public StandaloneBarDockControl StandaloneBarDockControl { get; set; }
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();

        internal ToolStrip Strip { get; private set; }

        StripKind Kind => Manager?.MainMenu == this ? StripKind.Menu : Manager?.StatusBar == this ? StripKind.Status : StripKind.Bar;

        void OnChildChanged(object sender, EventArgs e) => Refill();

        void Refill() { if (Strip != null) BarManager.Fill(Strip.Items, ItemLinks, Kind); }

        /// <summary>Makes the strip (once) and puts it in the dock control of its side.</summary>
        internal void Show()
        {
            if (Manager?.Form == null) return;
            if (Strip == null)
            {
                var kind = Kind;
                Strip = kind == StripKind.Menu ? new MenuStrip() : kind == StripKind.Status ? new StatusStrip { SizingGrip = false } : new ToolStrip();
                Strip.Text = text;
                Strip.Visible = visible;
                Strip.ImageList = Manager.Images as ImageList;
                if (kind == StripKind.Bar) Strip.GripStyle = OptionsBar.DrawDragBorder ? ToolStripGripStyle.Visible : ToolStripGripStyle.Hidden;
                if (OptionsBar.MultiLine && kind != StripKind.Status) Strip.LayoutStyle = ToolStripLayoutStyle.Flow;
                var a = BarAppearance.Normal;
                if (a.Options.UseBackColor) Strip.BackColor = a.BackColor;
                Refill();
            }
            Place();
        }

        void Place()
        {
            var host = Manager?.DockControlFor(this);
            if (host == null || Strip == null) return;
            bool vertical = dockStyle == BarDockStyle.Left || dockStyle == BarDockStyle.Right;
            // Each strip is docked so that it fills the host's width, which puts bars that share a
            // DockRow on separate lines here; DevExpress lays out the bars of one row side by side
            // by DockCol.
            Strip.Dock = vertical ? System.Windows.Forms.DockStyle.Left : System.Windows.Forms.DockStyle.Top;
            if (vertical) Strip.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow;
            if (Strip.Parent != host) host.Controls.Add(Strip);
            // Bars of lower rows come first: the last control brought to the front docks last (lowest).
            foreach (var bar in Manager.Bars.Where(b => b.Strip?.Parent == host).OrderBy(b => b.DockRow).ThenBy(b => b.DockCol)) bar.Strip.BringToFront();
            host.PerformLayout();
        }
    }

    /// <summary>The strip of the form's edge that holds the bars docked there; it is as high (or wide) as they are.</summary>
    [ToolboxItem(false)]
    public class BarDockControl : Panel
    {
        BarDockStyle position;
        public BarDockControl()
        {
            Appearance.Changed += (s, e) => { if (Appearance.Options.UseBackColor) BackColor = Appearance.BackColor; };
            Size = new Size(0, 0);
        }
        public BarManager Manager { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();

        internal BarDockStyle DockPosition
        {
            get => position;
            set
            {
                position = value;
                Dock = value == BarDockStyle.Bottom ? DockStyle.Bottom : value == BarDockStyle.Left ? DockStyle.Left : value == BarDockStyle.Right ? DockStyle.Right : DockStyle.Top;
                PerformLayout();
            }
        }

        protected override void OnControlAdded(ControlEventArgs e) { base.OnControlAdded(e); e.Control.VisibleChanged += (s, a) => PerformLayout(); e.Control.SizeChanged += (s, a) => PerformLayout(); }
        protected override void OnControlRemoved(ControlEventArgs e) { base.OnControlRemoved(e); PerformLayout(); }

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            var strips = Controls.Cast<Control>().Where(c => c.Visible).ToList();
            if (Dock == DockStyle.Left || Dock == DockStyle.Right)
            {
                int w = strips.Sum(c => c.Width);
                if (Width != w) Width = w;
            }
            else
            {
                int h = strips.Sum(c => c.Height);
                if (Height != h) Height = h;
            }
        }
    }

    /// <summary>A place anywhere on a form where bars with DockStyle Standalone are shown.</summary>
    [ToolboxItem(false)]
    public class StandaloneBarDockControl : Panel
    {
        public StandaloneBarDockControl() { AutoSize = true; AutoSizeMode = AutoSizeMode.GrowAndShrink; }
        public BarManager Manager { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    /// <summary>A context menu of bar items, shown by ShowPopup (drop-down buttons call it).</summary>
    public class PopupMenu : Component, ILinkOwner, ISupportInitialize
    {
        ContextMenuStrip menu;

        public PopupMenu()
        {
            LinkOwner.Wire(this, () => { if (menu != null) BarManager.Fill(menu.Items, ItemLinks, StripKind.Menu); });
        }
        public PopupMenu(IContainer container) : this() { container?.Add(this); }

        public BarManager Manager { get; set; }
        public string Name { get; set; }
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Shows the menu at a screen point.</summary>
        public void ShowPopup(Point screenPoint)
        {
            if (menu == null) menu = new ContextMenuStrip();
            menu.ImageList = Manager?.Images as ImageList;
            BarManager.Fill(menu.Items, ItemLinks, StripKind.Menu);
            menu.Show(screenPoint);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) menu?.Dispose();
            base.Dispose(disposing);
        }
    }
}
