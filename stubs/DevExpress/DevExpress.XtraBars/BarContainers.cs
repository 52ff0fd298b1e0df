// Stand-in for DevExpress (no registry serves it): sub-menus, list items, MDI window list and in-bar editors,
// written from the callers on plain Windows Forms tool strips.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    /// <summary>An item that holds links to other items (a sub-menu).</summary>
    public class BarCustomContainerItem : BarItem, ILinkOwner
    {
        readonly List<ToolStripDropDownItem> dropDowns = new List<ToolStripDropDownItem>();

        public BarCustomContainerItem()
        {
            LinkOwner.Wire(this, RefillAll);
            ItemLinks.Added = link => { if (link.Item != null && link.Item != this) { link.Item.StructureChanged -= OnChildChanged; link.Item.StructureChanged += OnChildChanged; } };
        }

        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();

        public BarItemLink AddItem(BarItem item)
        {
            var link = new BarItemLink(item);
            ItemLinks.Add(link);
            return link;
        }

        void OnChildChanged(object sender, EventArgs e) => RefillAll();

        internal void RefillAll()
        {
            foreach (var d in dropDowns.ToArray()) FillDropDown(d, ((Shown)d.Tag).Link);
        }

        internal virtual void FillDropDown(ToolStripDropDownItem d, BarItemLink link) => BarManager.Fill(d.DropDownItems, ItemLinks, StripKind.Menu);

        internal override IEnumerable<ToolStripItem> CreateStripItems(BarItemLink link, StripKind kind)
        {
            ToolStripDropDownItem d = kind == StripKind.Menu ? new ToolStripMenuItem() : (ToolStripDropDownItem)new ToolStripDropDownButton();
            d.DropDownOpening += (s, e) =>
            {
                RaisePress(link);
                FillDropDown(d, link);
            };
            d.Disposed += (s, e) => dropDowns.Remove(d);
            dropDowns.Add(d);
            Track(d, link, kind);
            FillDropDown(d, link);
            yield return d;
        }
    }

    public class BarSubItem : BarCustomContainerItem { }

    /// <summary>The strings a list item shows; each string gets a link of the item.</summary>
    public class BarListStrings : System.Collections.ObjectModel.Collection<string>
    {
        readonly BarListItem owner;
        internal BarListStrings(BarListItem owner) { this.owner = owner; }
        public void AddRange(IEnumerable<string> items) { foreach (var s in items) Add(s); }
        protected override void InsertItem(int index, string item) { base.InsertItem(index, item); owner.ItemLinks.Insert(index, owner.LinkFor(item)); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); owner.ItemLinks.RemoveAt(index); }
        protected override void SetItem(int index, string item) { base.SetItem(index, item); owner.ItemLinks[index] = owner.LinkFor(item); }
        protected override void ClearItems() { base.ClearItems(); owner.ItemLinks.Clear(); }
    }

    /// <summary>A list of strings shown in place of the item inside its menu; a click raises ListItemClick.</summary>
    public class BarListItem : BarCustomContainerItem
    {
        public BarListItem()
        {
            Strings = new BarListStrings(this);
            ItemLinks.Changed += (s, e) => RaiseStructureChanged();
        }
        public BarListStrings Strings { get; }
        public event ListItemClickEventHandler ListItemClick;

        internal BarItemLink LinkFor(string text)
        {
            var link = new BarItemLink(this) { UserCaption = text };
            link.Changed += (s, e) => RaiseStructureChanged();
            return link;
        }

        internal override IEnumerable<ToolStripItem> CreateStripItems(BarItemLink link, StripKind kind)
        {
            if (kind != StripKind.Menu) return base.CreateStripItems(link, kind);
            return MenuItems(link);
        }

        internal override void FillDropDown(ToolStripDropDownItem d, BarItemLink link) => BarManager.Replace(d.DropDownItems, MenuItems(link));

        IEnumerable<ToolStripItem> MenuItems(BarItemLink link)
        {
            if (!IsShown || link != null && !link.Visible) yield break;
            for (int i = 0; i < Strings.Count; i++)
            {
                int index = i;
                var own = ItemLinks[i];
                var t = new ToolStripMenuItem(Strings[i]) { Enabled = Enabled, Image = ImageFor(own) };
                t.Click += (s, e) => ListItemClick?.Invoke(this, new ListItemClickEventArgs(index));
                yield return t;
            }
        }
    }

    /// <summary>The open MDI child windows of the manager's form; a click activates one.</summary>
    public class BarMdiChildrenListItem : BarCustomContainerItem
    {
        internal override IEnumerable<ToolStripItem> CreateStripItems(BarItemLink link, StripKind kind)
        {
            if (kind != StripKind.Menu) return base.CreateStripItems(link, kind);
            return MenuItems(link);
        }

        internal override void FillDropDown(ToolStripDropDownItem d, BarItemLink link) => BarManager.Replace(d.DropDownItems, MenuItems(link));

        IEnumerable<ToolStripItem> MenuItems(BarItemLink link)
        {
            var form = Manager?.Form as Form;
            if (form == null || !IsShown || link != null && !link.Visible) yield break;
            int n = 1;
            foreach (var child in form.MdiChildren.Where(c => c.Visible))
            {
                var c = child;
                var t = new ToolStripMenuItem($"&{n++} {c.Text}") { Checked = c == form.ActiveMdiChild };
                t.Click += (s, e) => c.Activate();
                yield return t;
            }
        }
    }

    /// <summary>An editor (made from the Edit repository item) hosted in a bar.</summary>
    public class BarEditItem : BarItem
    {
        object editValue;
        RepositoryItem edit;
        bool syncing;

        public event EventHandler EditValueChanged;
        public event ItemCancelEventHandler ShowingEditor;

        public RepositoryItem Edit { get => edit; set { edit = value; RebuildHosts(); } }
        /// <summary>
        /// AutoFillWidth is only stored here, so the hosted editor keeps its fixed width;
        /// DevExpress stretches the editor over the free space of the bar.
        /// </summary>
        public bool AutoFillWidth { get; set; }

        public object EditValue
        {
            get => editValue;
            set
            {
                if (Equals(editValue, value)) return;
                editValue = value;
                foreach (var h in shown.OfType<ToolStripControlHost>()) PushValue(h.Control);
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        internal override IEnumerable<ToolStripItem> CreateStripItems(BarItemLink link, StripKind kind)
        {
            var style = link?.PaintStyle ?? PaintStyle;
            if (!string.IsNullOrEmpty(link?.Caption ?? Caption) && (style == BarItemPaintStyle.Caption || style == BarItemPaintStyle.CaptionGlyph || kind == StripKind.Menu))
            {
                var label = new ToolStripLabel();
                Track(label, link, kind);
                yield return label;
            }
            var editor = edit?.CreateEditor() ?? new TextBox();
            var host = new ToolStripControlHost(editor) { AutoSize = false };
            int width = link != null && link.Width > 0 ? link.Width : Width > 0 ? Width : 100;
            host.Width = width;
            editor.Enter += (s, e) =>
            {
                var args = new ItemCancelEventArgs(this, link);
                ShowingEditor?.Invoke(this, args);
                // Here a cancelled ShowingEditor only moves focus to the next control, because the
                // editor is always hosted on the bar; in DevExpress, cancelling keeps the in-place
                // editor from opening.
                if (args.Cancel) editor.Parent?.SelectNextControl(editor, true, true, true, true);
            };
            EventHandler changed = (s, e) =>
            {
                if (syncing) return;
                editValue = edit != null ? edit.GetInplaceValue(editor) : editor.Text;
                foreach (var h in shown.OfType<ToolStripControlHost>().Where(x => x.Control != editor)) PushValue(h.Control);
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            };
            if (editor is DevExpress.XtraEditors.BaseEdit be) be.EditValueChanged += changed; else editor.TextChanged += changed;
            Track(host, link, kind);
            PushValue(editor);
            yield return host;
        }

        void PushValue(Control editor)
        {
            syncing = true;
            try
            {
                if (edit != null) edit.SetInplaceValue(editor, editValue);
                else editor.Text = Convert.ToString(editValue);
            }
            finally { syncing = false; }
        }

        void RebuildHosts() { if (shown.Count > 0) RaiseStructureChanged(); }

        internal override void Apply(ToolStripItem t)
        {
            if (t is ToolStripControlHost host)
            {
                host.Enabled = Enabled;
                host.Visible = IsShown && (((Shown)t.Tag).Link?.Visible ?? true);
            }
            else base.Apply(t);
        }
    }
}
