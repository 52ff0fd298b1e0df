// Stand-in for DevExpress (no registry serves it): bar items, their links and event arguments, written from the callers.
// Bars are shown as MenuStrip/ToolStrip/StatusStrip; clicks raise ItemPress/ItemClick with the item.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing, OnlyInRuntime }
    public enum BarItemPaintStyle { Standard, Caption, CaptionInMenu, CaptionGlyph }
    public enum BarDockStyle { None, Left, Top, Right, Bottom, Standalone }
    [Flags] public enum BarCanDockStyle { Floating = 1, Left = 2, Top = 4, Right = 8, Bottom = 16, Standalone = 32, All = 63 }
    [Flags] public enum BarLinkUserDefines { None = 0, Caption = 1, Glyph = 2, PaintStyle = 4, Width = 8 }
    public enum BarButtonStyle { Default, Check, DropDown, CheckDropDown }
    public enum BarStaticItemSize { None, Content, Spring }
    public enum BarItemLinkAlignment { Default, Left, Right }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);
    public delegate void ListItemClickEventHandler(object sender, ListItemClickEventArgs e);
    public delegate void ItemCancelEventHandler(object sender, ItemCancelEventArgs e);

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }

    public class ListItemClickEventArgs : EventArgs
    {
        public ListItemClickEventArgs(int index) { Index = index; }
        public int Index { get; }
    }

    public class ItemCancelEventArgs : CancelEventArgs
    {
        public ItemCancelEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }

    /// <summary>A keyboard shortcut of a bar item.</summary>
    public class BarShortcut
    {
        public BarShortcut(Keys key) { Key = key; }
        public Keys Key { get; }
    }

    /// <summary>A named group of items; read from resources as its name.</summary>
    [TypeConverter(typeof(BarManagerCategoryConverter))]
    public class BarManagerCategory
    {
        public BarManagerCategory() { }
        public BarManagerCategory(string name) : this(name, Guid.NewGuid()) { }
        public BarManagerCategory(string name, Guid guid) { Name = name; Guid = guid; }
        public string Name { get; set; }
        public Guid Guid { get; set; }
        public override string ToString() => Name;
    }

    /// <summary>Turns "Name" or "Name|guid" into a category.</summary>
    public class BarManagerCategoryConverter : TypeConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) => sourceType == typeof(string) || base.CanConvertFrom(context, sourceType);
        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            if (value is string s)
            {
                var parts = s.Split('|');
                return parts.Length > 1 && Guid.TryParse(parts[1], out var g) ? new BarManagerCategory(parts[0], g) : new BarManagerCategory(s);
            }
            return base.ConvertFrom(context, culture, value);
        }
    }

    /// <summary>Look of an item in its states.</summary>
    public class BarItemAppearance
    {
        public AppearanceObject Normal { get; } = new AppearanceObject();
        public AppearanceObject Hovered { get; } = new AppearanceObject();
        public AppearanceObject Pressed { get; } = new AppearanceObject();
        public AppearanceObject Disabled { get; } = new AppearanceObject();
    }

    public class BarAppearance
    {
        public AppearanceObject Normal { get; } = new AppearanceObject();
    }

    /// <summary>A list whose changes are reported to its owner.</summary>
    public class BarNotifyList<T> : System.Collections.ObjectModel.Collection<T>
    {
        internal event EventHandler Changed;
        internal Action<T> Added;
        public void AddRange(IEnumerable<T> items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, T item) { base.InsertItem(index, item); Added?.Invoke(item); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void SetItem(int index, T item) { base.SetItem(index, item); Changed?.Invoke(this, EventArgs.Empty); }
    }

    /// <summary>How a link to an item was written in the designer; it becomes a link of the owner.</summary>
    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item) : this(item, false) { }
        public LinkPersistInfo(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string caption) : this(item) { UserDefine = userDefine; Caption = caption; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, BarItemPaintStyle paintStyle) : this(item) { UserDefine = userDefine; PaintStyle = paintStyle; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string caption, bool beginGroup, bool visible, bool mostRecentlyUsed, int width)
            : this(item, beginGroup) { UserDefine = userDefine; Caption = caption; Visible = visible; Width = width; }
        /// <summary>
        /// The glyph and mostRecentlyUsed arguments are dropped in this stub, so a link never shows
        /// its own glyph even when UserDefine includes Glyph; in DevExpress that flag makes the
        /// link show the given glyph.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string caption, bool beginGroup, bool visible, bool mostRecentlyUsed, int width, object glyph, BarItemPaintStyle paintStyle)
            : this(userDefine, item, caption, beginGroup, visible, mostRecentlyUsed, width) { PaintStyle = paintStyle; }
        public BarItem Item { get; }
        public bool BeginGroup { get; }
        public BarLinkUserDefines UserDefine { get; }
        public string Caption { get; }
        public BarItemPaintStyle PaintStyle { get; }
        public bool Visible { get; } = true;
        public int Width { get; }
        internal BarItemLink ToLink() => new BarItemLink(Item)
        {
            BeginGroup = BeginGroup, Visible = Visible,
            UserCaption = (UserDefine & BarLinkUserDefines.Caption) != 0 ? Caption : null,
            UserPaintStyle = (UserDefine & BarLinkUserDefines.PaintStyle) != 0 ? PaintStyle : (BarItemPaintStyle?)null,
            Width = (UserDefine & BarLinkUserDefines.Width) != 0 ? Width : 0,
        };
    }

    public class LinksInfo : BarNotifyList<LinkPersistInfo> { }

    /// <summary>One place where an item is shown (in a bar, a sub-menu or a popup menu).</summary>
    public class BarItemLink
    {
        int imageIndex = -1;
        internal event EventHandler Changed;
        public BarItemLink(BarItem item) { Item = item; }
        public BarItem Item { get; }
        public bool BeginGroup { get; set; }
        public bool Visible { get; set; } = true;
        public int Width { get; set; }
        internal string UserCaption { get; set; }
        internal BarItemPaintStyle? UserPaintStyle { get; set; }
        public string Caption => UserCaption ?? Item?.Caption;
        public BarItemPaintStyle PaintStyle => UserPaintStyle ?? Item?.PaintStyle ?? BarItemPaintStyle.Standard;
        public int ImageIndex { get => imageIndex >= 0 ? imageIndex : Item?.ImageIndex ?? -1; set { imageIndex = value; Changed?.Invoke(this, EventArgs.Empty); } }
    }

    public class BarItemLinkCollection : BarNotifyList<BarItemLink> { }

    /// <summary>Owner of links: a bar, a sub-menu or a popup menu.</summary>
    internal interface ILinkOwner
    {
        LinksInfo LinksPersistInfo { get; }
        BarItemLinkCollection ItemLinks { get; }
    }

    internal static class LinkOwner
    {
        internal static void Wire(ILinkOwner owner, Action changed)
        {
            owner.LinksPersistInfo.Added = info => owner.ItemLinks.Add(info.ToLink());
            owner.ItemLinks.Changed += (s, e) => changed();
        }
    }

    /// <summary>The base of every item a bar, menu or popup menu shows.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public class BarItem : Component
    {
        string caption = "", hint;
        bool enabled = true;
        BarItemVisibility visibility = BarItemVisibility.Always;
        Image glyph;
        int imageIndex = -1;
        BarManager manager;
        internal readonly List<ToolStripItem> shown = new List<ToolStripItem>();

        public BarItem() { }
        internal BarItem(BarManager manager, string caption) { Manager = manager; Caption = caption; }

        public event ItemClickEventHandler ItemClick;
        public event ItemClickEventHandler ItemPress;

        public BarManager Manager
        {
            get => manager;
            set { manager = value; if (value != null && !value.Items.Contains(this)) value.Items.Add(this); }
        }
        public string Caption { get => caption; set { caption = value ?? ""; Sync(); } }
        public string Name { get; set; }
        public int Id { get; set; }
        public Guid CategoryGuid { get; set; }
        public object Tag { get; set; }
        public bool Enabled { get => enabled; set { enabled = value; Sync(); } }
        public BarItemVisibility Visibility { get => visibility; set { visibility = value; Sync(); } }
        public Image Glyph { get => glyph; set { glyph = value; Sync(); } }
        public int ImageIndex { get => imageIndex; set { imageIndex = value; Sync(); } }
        public string Hint { get => hint; set { hint = value; Sync(); } }
        public SuperToolTip SuperTip { get; set; }
        public BarShortcut ItemShortcut { get; set; }
        public BarItemPaintStyle PaintStyle { get; set; }
        public BarItemLinkAlignment Alignment { get; set; }
        public DevExpress.XtraEditors.Controls.BorderStyles Border { get; set; }
        public BarItemAppearance ItemAppearance { get; } = new BarItemAppearance();
        public int Width { get; set; }

        /// <summary>Raises the item's press and click as a user click on one of its links would.</summary>
        public void PerformClick() => OnClick(null);

        internal virtual void OnClick(BarItemLink link)
        {
            var e = new ItemClickEventArgs(this, link);
            ItemPress?.Invoke(this, e);
            ItemClick?.Invoke(this, e);
        }
        /// <summary>Raised when the Windows Forms items that show this item must be made again.</summary>
        internal event EventHandler StructureChanged;
        internal void RaiseStructureChanged() => StructureChanged?.Invoke(this, EventArgs.Empty);
        internal void RaisePress(BarItemLink link) => ItemPress?.Invoke(this, new ItemClickEventArgs(this, link));
        internal void RaiseClickOnly(BarItemLink link) => ItemClick?.Invoke(this, new ItemClickEventArgs(this, link));

        internal bool IsShown => visibility == BarItemVisibility.Always || visibility == BarItemVisibility.OnlyInRuntime;

        internal Image ImageFor(BarItemLink link)
        {
            if (glyph != null) return glyph;
            int index = link?.ImageIndex ?? imageIndex;
            var list = manager?.Images as ImageList;
            return list != null && index >= 0 && index < list.Images.Count ? list.Images[index] : null;
        }

        /// <summary>Makes the Windows Forms items that show this item through one link.</summary>
        internal virtual IEnumerable<ToolStripItem> CreateStripItems(BarItemLink link, StripKind kind)
        {
            ToolStripItem t = kind == StripKind.Bar ? (ToolStripItem)new ToolStripButton() : new ToolStripMenuItem();
            t.Click += (s, e) => OnClick(link);
            // Only menu items get the shortcut in this stub, so a shortcut does nothing while the
            // item sits only on a toolbar; in DevExpress the bar manager handles an item's
            // shortcut wherever its links are.
            if (t is ToolStripMenuItem mi && ItemShortcut != null && ItemShortcut.Key != Keys.None && ToolStripManager.IsValidShortcut(ItemShortcut.Key)) mi.ShortcutKeys = ItemShortcut.Key;
            Track(t, link, kind);
            yield return t;
        }

        internal void Track(ToolStripItem t, BarItemLink link, StripKind kind)
        {
            t.Tag = new Shown(link, kind);
            t.Disposed += (s, e) => shown.Remove(t);
            // The tip is read when shown, since callers change the super tip's items in place.
            t.MouseEnter += (s, e) => t.ToolTipText = hint ?? SuperTip?.ToString();
            shown.Add(t);
            Apply(t);
        }

        internal sealed class Shown
        {
            public Shown(BarItemLink link, StripKind kind) { Link = link; Kind = kind; }
            public BarItemLink Link { get; }
            public StripKind Kind { get; }
        }

        /// <summary>Copies the item's state onto one shown Windows Forms item.</summary>
        internal virtual void Apply(ToolStripItem t)
        {
            var s = (Shown)t.Tag;
            var link = s.Link;
            t.Text = link?.Caption ?? caption;
            t.Enabled = enabled;
            t.Visible = IsShown && (link == null || link.Visible);
            // The super tip becomes plain tooltip text in this stub, while DevExpress draws a
            // super tip as its own rich tooltip.
            t.ToolTipText = hint ?? SuperTip?.ToString();
            t.Image = ImageFor(link);
            var style = link?.PaintStyle ?? PaintStyle;
            if (s.Kind == StripKind.Menu)
                t.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText;
            else if (style == BarItemPaintStyle.Caption || style == BarItemPaintStyle.CaptionInMenu && t.Image == null)
                t.DisplayStyle = ToolStripItemDisplayStyle.Text;
            else if (style == BarItemPaintStyle.CaptionGlyph || t.Image == null)
                t.DisplayStyle = t.Image == null ? ToolStripItemDisplayStyle.Text : ToolStripItemDisplayStyle.ImageAndText;
            else
                t.DisplayStyle = ToolStripItemDisplayStyle.Image;
            if (Alignment == BarItemLinkAlignment.Right) t.Alignment = ToolStripItemAlignment.Right;
            // Only the Normal and Disabled appearances are applied in this stub; Hovered and
            // Pressed are kept but never used, unlike DevExpress, which paints an item with them
            // while it is hovered or pressed.
            var a = enabled ? ItemAppearance.Normal : ItemAppearance.Disabled;
            if (a.Options.UseFont && a.Font != null) t.Font = a.Font;
            if (a.Options.UseForeColor) t.ForeColor = a.ForeColor;
            if (a.Options.UseBackColor) t.BackColor = a.BackColor;
        }

        internal void Sync()
        {
            foreach (var t in shown.ToArray()) Apply(t);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) foreach (var t in shown.ToArray()) t.Dispose();
            base.Dispose(disposing);
        }
    }

    internal enum StripKind { Bar, Menu, Status }

    public class BarButtonItem : BarItem
    {
        bool down;
        public BarButtonItem() { }
        public BarButtonItem(BarManager manager, string caption) : base(manager, caption) { }
        public BarButtonStyle ButtonStyle { get; set; }
        public bool Down { get => down; set { down = value; Sync(); } }

        internal override void OnClick(BarItemLink link)
        {
            if (ButtonStyle == BarButtonStyle.Check || ButtonStyle == BarButtonStyle.CheckDropDown) Down = !Down;
            base.OnClick(link);
        }

        internal override void Apply(ToolStripItem t)
        {
            base.Apply(t);
            if (t is ToolStripButton b) b.Checked = down;
            else if (t is ToolStripMenuItem m) m.Checked = down;
        }
    }

    public class BarLargeButtonItem : BarButtonItem
    {
        public BarLargeButtonItem() { }
    }

    public class BarCheckItem : BarItem
    {
        bool isChecked;
        public BarCheckItem() { }
        public BarCheckItem(BarManager manager, bool isChecked) { Manager = manager; this.isChecked = isChecked; }
        public event ItemClickEventHandler CheckedChanged;
        public bool Checked
        {
            get => isChecked;
            set { if (isChecked == value) return; isChecked = value; Sync(); CheckedChanged?.Invoke(this, new ItemClickEventArgs(this, null)); }
        }

        internal override void OnClick(BarItemLink link)
        {
            isChecked = !isChecked;
            Sync();
            CheckedChanged?.Invoke(this, new ItemClickEventArgs(this, link));
            base.OnClick(link);
        }

        internal override void Apply(ToolStripItem t)
        {
            base.Apply(t);
            if (t is ToolStripButton b) b.Checked = isChecked;
            else if (t is ToolStripMenuItem m) m.Checked = isChecked;
        }
    }

    /// <summary>Text in a bar or status bar.</summary>
    public class BarStaticItem : BarItem
    {
        public BarStaticItem() { }
        public BarStaticItemSize AutoSize { get; set; } = BarStaticItemSize.Content;
        public StringAlignment TextAlignment { get; set; } = StringAlignment.Near;

        internal override IEnumerable<ToolStripItem> CreateStripItems(BarItemLink link, StripKind kind)
        {
            ToolStripItem t = kind == StripKind.Menu ? new ToolStripMenuItem() : kind == StripKind.Status ? new ToolStripStatusLabel() : (ToolStripItem)new ToolStripLabel();
            t.MouseDown += (s, e) => RaisePress(link);
            t.Click += (s, e) => RaiseClickOnly(link);
            Track(t, link, kind);
            yield return t;
        }

        internal override void Apply(ToolStripItem t)
        {
            base.Apply(t);
            t.DisplayStyle = t.Image != null ? ToolStripItemDisplayStyle.ImageAndText : ToolStripItemDisplayStyle.Text;
            t.TextAlign = TextAlignment == StringAlignment.Center ? ContentAlignment.MiddleCenter : TextAlignment == StringAlignment.Far ? ContentAlignment.MiddleRight : ContentAlignment.MiddleLeft;
            if (t is ToolStripStatusLabel sl)
            {
                sl.Spring = AutoSize == BarStaticItemSize.Spring;
                sl.BorderSides = Border == DevExpress.XtraEditors.Controls.BorderStyles.NoBorder ? ToolStripStatusLabelBorderSides.None : ToolStripStatusLabelBorderSides.All;
            }
            if (AutoSize == BarStaticItemSize.None && Width > 0) { t.AutoSize = false; t.Width = Width; }
        }
    }
}
