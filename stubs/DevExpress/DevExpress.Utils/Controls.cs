// Stand-in for DevExpress (no registry serves it): simple controls written from the callers, each on the Windows Forms
// control of the same kind (Label, Button, Panel, GroupBox, ListBox, CheckedListBox, Splitter, ScrollableControl).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors
{
    public class LabelControl : Label, ISupportInitialize
    {
        public LabelControl()
        {
            AutoSize = true;
            AppearanceObject.UseDefaultFont(this);
            Appearance.Changed += (s, e) => ApplyLook();
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public void BeginInit() { }
        public void EndInit() => ApplyLook();
        /// <summary>Font, colours and text alignment from Appearance (wrapping turns automatic sizing off).</summary>
        void ApplyLook()
        {
            BaseControl.ApplyAppearance(this, Appearance);
            var t = Appearance.TextOptions;
            int h = t.HAlignment == HorzAlignment.Center ? 1 : t.HAlignment == HorzAlignment.Far ? 2 : 0;
            int v = t.VAlignment == VertAlignment.Center ? 1 : t.VAlignment == VertAlignment.Bottom ? 2 : 0;
            TextAlign = (ContentAlignment)(1 << (v * 4 + h));
            if (t.WordWrap == WordWrap.Wrap && AutoSize) AutoSize = false;
        }
    }

    public class SimpleButton : Button, ISupportInitialize
    {
        public SimpleButton() { AppearanceObject.UseDefaultFont(this); Appearance.Changed += (s, e) => BaseControl.ApplyAppearance(this, Appearance); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A button with a drop-down arrow; ShowDropDown opens DropDownControl below it.</summary>
    public class DropDownButton : SimpleButton
    {
        public DropDownArrowStyle DropDownArrowStyle { get; set; }
        /// <summary>The menu ShowDropDown opens below the button: a context menu, or a popup menu with ShowPopup(Point).</summary>
        public object DropDownControl { get; set; }
        public void ShowDropDown()
        {
            var at = new Point(0, Height);
            if (DropDownControl is ContextMenuStrip cms) { cms.Show(this, at); return; }
            var show = DropDownControl?.GetType().GetMethod("ShowPopup", new[] { typeof(Point) });
            if (show != null) show.Invoke(DropDownControl, new object[] { PointToScreen(at) });
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (DropDownArrowStyle == DropDownArrowStyle.Hidden) return;
            int x = Width - 12, y = Height / 2 - 1;
            using (var b = new SolidBrush(Enabled ? ForeColor : SystemColors.GrayText))
                e.Graphics.FillPolygon(b, new[] { new Point(x - 4, y - 2), new Point(x + 4, y - 2), new Point(x, y + 3) });
        }
    }

    public class PanelControl : Panel, ISupportInitialize
    {
        public PanelControl() { AppearanceObject.UseDefaultFont(this); Appearance.Changed += (s, e) => BaseControl.ApplyAppearance(this, Appearance); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public new BorderStyles BorderStyle
        {
            get => borderStyle;
            // Only NoBorder and Style3D map to distinct Windows Forms borders. Default, Simple,
            // Flat, HotFlat, UltraFlat and Office2003 all draw as a single line here, where
            // DevExpress draws each of these styles in its own way.
            set { borderStyle = value; base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : value == BorderStyles.Style3D ? System.Windows.Forms.BorderStyle.Fixed3D : System.Windows.Forms.BorderStyle.FixedSingle; }
        }
        BorderStyles borderStyle;
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class GroupControl : GroupBox, ISupportInitialize
    {
        public GroupControl() { AppearanceObject.UseDefaultFont(this); Appearance.Changed += (s, e) => BaseControl.ApplyAppearance(this, Appearance); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class XtraScrollableControl : ScrollableControl, ISupportInitialize
    {
        public XtraScrollableControl() { AutoScroll = true; AppearanceObject.UseDefaultFont(this); Appearance.Changed += (s, e) => BaseControl.ApplyAppearance(this, Appearance); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class SplitterControl : Splitter, ISupportInitialize
    {
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class ListBoxControl : ListBox, ISupportInitialize
    {
        public ListBoxControl() { AppearanceObject.UseDefaultFont(this); Appearance.Changed += (s, e) => BaseControl.ApplyAppearance(this, Appearance); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>Base of the checked list: items are CheckedListBoxItem objects whose CheckState follows the user's ticks.</summary>
    public class BaseCheckedListBoxControl : BaseControl
    {
        readonly CheckedListBox box = new CheckedListBox { Dock = DockStyle.Fill, IntegralHeight = false };
        bool syncing;
        public BaseCheckedListBoxControl()
        {
            Items = new CheckedListBoxItemCollection();
            Items.CollectionChanged += (s, e) => Reload();
            Controls.Add(box);
            // This is the Windows Forms ItemCheck, raised before the inner box changes and passed
            // on with Windows Forms arguments (Index, NewValue, CurrentValue). DevExpress raises
            // ItemCheck after the change, with its own argument type. Here only Items, which is
            // set first, already holds the new state.
            box.ItemCheck += (s, e) =>
            {
                if (syncing) return;
                Items[e.Index].CheckState = e.NewValue;
                ItemCheck?.Invoke(this, e);
            };
            box.SelectedIndexChanged += (s, e) => SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
            Appearance.Changed += (s, e) => ApplyAppearance(box, Appearance);
        }
        public CheckedListBoxItemCollection Items { get; }
        public event ItemCheckEventHandler ItemCheck;
        public event EventHandler SelectedIndexChanged;
        public bool CheckOnClick { get => box.CheckOnClick; set => box.CheckOnClick = value; }
        public int SelectedIndex { get => box.SelectedIndex; set => box.SelectedIndex = value; }
        public object SelectedItem => box.SelectedIndex >= 0 ? Items[box.SelectedIndex] : null;
        public CheckedItemCollection CheckedItems => new CheckedItemCollection(Items.Where(i => i.CheckState == CheckState.Checked).Cast<object>());
        public void CheckAll() => SetAll(CheckState.Checked);
        void SetAll(CheckState state) { for (int i = 0; i < Items.Count; i++) box.SetItemCheckState(i, state); }
        void Reload()
        {
            syncing = true;
            try
            {
                box.BeginUpdate();
                box.Items.Clear();
                // An item's Enabled is not passed to the inner box, so a disabled item can still
                // be ticked here, unlike in DevExpress, which greys it out.
                foreach (var i in Items) box.Items.Add(i, i.CheckState);
                box.EndUpdate();
            }
            finally { syncing = false; }
        }

        /// <summary>The ticked items, in list order.</summary>
        public class CheckedItemCollection : ReadOnlyCollection<object>
        {
            public CheckedItemCollection(IEnumerable<object> items) : base(items.ToList()) { }
        }
    }

    public class CheckedListBoxControl : BaseCheckedListBoxControl { }

    /// <summary>Message box with the Windows Forms look.</summary>
    public static class XtraMessageBox
    {
        public static DialogResult Show(string text) => MessageBox.Show(text);
        public static DialogResult Show(string text, string caption) => MessageBox.Show(text, caption);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(text, caption, buttons);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(text, caption, buttons, icon);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton) => MessageBox.Show(text, caption, buttons, icon, defaultButton);
        public static DialogResult Show(IWin32Window owner, string text) => MessageBox.Show(owner, text);
        public static DialogResult Show(IWin32Window owner, string text, string caption) => MessageBox.Show(owner, text, caption);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(owner, text, caption, buttons);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(owner, text, caption, buttons, icon);
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public class CheckedListBoxItemCollection : NotifyingCollection<CheckedListBoxItem>
    {
        public int Add(object value, bool isChecked) { Add(new CheckedListBoxItem(value, isChecked)); return Count - 1; }
        public int Add(object value, CheckState state) { Add(new CheckedListBoxItem(value, null, state)); return Count - 1; }
        public int Add(object value) { Add(value as CheckedListBoxItem ?? new CheckedListBoxItem(value)); return Count - 1; }
    }
}

namespace DevExpress.XtraEditors.DXErrorProvider
{
    /// <summary>Error marks beside controls, as the Windows Forms ErrorProvider shows them.</summary>
    public class DXErrorProvider : ErrorProvider
    {
        public DXErrorProvider() { }
        public DXErrorProvider(IContainer container) : base(container) { }
    }
}
