// Stand-in for DevExpress (no registry serves it): editor controls written from the callers.
// Each editor is a Control that hosts a plain Windows Forms control (TextBox, ComboBox, CheckBox, NumericUpDown, radio
// buttons, TrackBar, or a drawn bar for progress) and takes its settings from a RepositoryItem ("Properties").
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public enum PopupFilterMode { Default, StartsWith, Contains }
    public enum FindMode { Default, Always, FindClick }
    public enum DropDownArrowStyle { Default, Hidden, Show, SplitButton }

    /// <summary>Base of the stand-in controls: look settings, tool tips and the designer's BeginInit/EndInit.</summary>
    public class BaseControl : Control, ISupportInitialize
    {
        public BaseControl()
        {
            AppearanceObject.UseDefaultFont(this);
            Appearance.Changed += (s, e) => ApplyAppearance(this, Appearance);
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public bool AutoSizeInLayoutControl { get; set; }
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        /// <summary>Copies the colours and font the caller set onto a Windows Forms control.</summary>
        internal static void ApplyAppearance(Control c, AppearanceObject a)
        {
            if (a.Options.UseFont && a.Font != null) c.Font = a.Font;
            if (a.Options.UseForeColor && !a.ForeColor.IsEmpty) c.ForeColor = a.ForeColor;
            if (a.Options.UseBackColor && !a.BackColor.IsEmpty)
                try { c.BackColor = a.BackColor; } catch (ArgumentException) { /* transparent colour on a control that cannot show it */ }
        }
    }

    /// <summary>An editor: a value (EditValue), its settings (Properties) and a hosted Windows Forms control.</summary>
    public abstract class BaseEdit : BaseControl
    {
        RepositoryItem properties;
        object editValue;
        bool syncing;
        protected BaseEdit()
        {
            SetStyle(ControlStyles.Selectable, false);
            Inner = CreateInner();
            Inner.Dock = DockStyle.Fill;
            Controls.Add(Inner);
            Inner.KeyDown += (s, e) => OnKeyDown(e);
            Inner.KeyPress += (s, e) => OnKeyPress(e);
            Inner.KeyUp += (s, e) => OnKeyUp(e);
            Inner.Click += (s, e) => OnClick(e);
            Inner.DoubleClick += (s, e) => OnDoubleClick(e);
            Inner.MouseDown += (s, e) => OnMouseDown(e);
            Inner.MouseUp += (s, e) => OnMouseUp(e);
            Inner.MouseEnter += (s, e) => OnMouseEnter(e);
            Inner.MouseLeave += (s, e) => OnMouseLeave(e);
            Inner.TextChanged += (s, e) => { if (!syncing) OnInnerTextChanged(); OnTextChanged(e); };
            properties = CreateRepositoryItem();
            properties.PropertiesChanged += PropertiesChanged;
            ApplyProperties();
        }
        /// <summary>The Windows Forms control that does the editing.</summary>
        protected internal Control Inner { get; }
        protected abstract Control CreateInner();
        protected abstract RepositoryItem CreateRepositoryItem();
        public RepositoryItem Properties => properties;
        /// <summary>Makes this editor use a shared repository item (an in-place editor), whose events it then raises.</summary>
        internal Control Bind(RepositoryItem item)
        {
            properties.PropertiesChanged -= PropertiesChanged;
            properties = item;
            properties.PropertiesChanged += PropertiesChanged;
            ApplyProperties();
            return this;
        }
        void PropertiesChanged(object sender, EventArgs e) => ApplyProperties();
        /// <summary>Sets the value without change events (loading an in-place editor).</summary>
        internal void LoadValue(object value) { editValue = value; ShowValue(); }
        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;
        public event CustomDisplayTextEventHandler CustomDisplayText;

        public virtual object EditValue
        {
            get => editValue;
            set
            {
                if (Equals(editValue, value)) return;
                if (!properties.RaiseEditValueChanging(this, editValue, value)) return;
                if (EditValueChanging != null)
                {
                    var e = new ChangingEventArgs(editValue, value);
                    EditValueChanging(this, e);
                    if (e.Cancel) { ShowValue(); return; }
                }
                // The value stored is the one given, so a handler that sets e.NewValue has no
                // effect here, while DevExpress takes the changed NewValue as the editor's value.
                editValue = value;
                ShowValue();
                OnEditValueChanged();
            }
        }
        public bool ReadOnly { get => properties.ReadOnly; set => properties.ReadOnly = value; }
        public override string Text { get => Inner.Text; set => EditValue = value; }
        // BaseControl's constructor sets the default font before Inner exists; Inner then takes it from this control.
        public override Font Font { get => base.Font; set { base.Font = value; if (Inner != null) Inner.Font = value; } }
        public void SelectAll() { var t = Inner as TextBoxBase; t?.SelectAll(); (Inner as ComboBox)?.SelectAll(); }
        public int SelectionStart { get => (Inner as TextBoxBase)?.SelectionStart ?? 0; set { if (Inner is TextBoxBase t) t.SelectionStart = value; } }
        public int SelectionLength { get => (Inner as TextBoxBase)?.SelectionLength ?? 0; set { if (Inner is TextBoxBase t) t.SelectionLength = value; } }
        public string SelectedText { get => (Inner as TextBoxBase)?.SelectedText ?? ""; set { if (Inner is TextBoxBase t) t.SelectedText = value; } }
        /// <summary>Display text of the value, through the CustomDisplayText handlers.</summary>
        protected string DisplayText(object value)
        {
            var text = properties.GetDisplayText(value);
            if (CustomDisplayText == null) return text;
            var e = new CustomDisplayTextEventArgs(value, text);
            CustomDisplayText(this, e);
            return e.DisplayText;
        }
        protected virtual void OnEditValueChanged()
        {
            properties.RaiseEditValueChanged(this);
            EditValueChanged?.Invoke(this, EventArgs.Empty);
        }
        /// <summary>Puts EditValue into the hosted control.</summary>
        protected void ShowValue()
        {
            syncing = true;
            try { ShowValueCore(editValue); } finally { syncing = false; }
        }
        protected virtual void ShowValueCore(object value) => Inner.Text = DisplayText(value);
        /// <summary>The user changed the hosted control: take its value.</summary>
        protected virtual void OnInnerTextChanged() => SetValueFromInner(Inner.Text);
        protected void SetValueFromInner(object value)
        {
            if (Equals(editValue, value)) return;
            if (!properties.RaiseEditValueChanging(this, editValue, value)) { ShowValue(); return; }
            if (EditValueChanging != null)
            {
                var e = new ChangingEventArgs(editValue, value);
                EditValueChanging(this, e);
                if (e.Cancel) { ShowValue(); return; }
            }
            // As in the EditValue setter, a NewValue changed by a handler is not taken.
            editValue = value;
            OnEditValueChanged();
        }
        protected bool Syncing { get => syncing; set => syncing = value; }
        /// <summary>Applies the settings in Properties to the hosted control.</summary>
        protected virtual void ApplyProperties()
        {
            ApplyAppearance(Inner, properties.Appearance);
            if (Inner is TextBoxBase t) t.ReadOnly = properties.ReadOnly;
        }
        /// <summary>Focus goes to the hosted control.</summary>
        public new bool Focus() => Inner.Focus();
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); Inner.Focus(); }
        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); Inner.Enabled = Enabled; }
        protected override void OnBackColorChanged(EventArgs e) { base.OnBackColorChanged(e); Inner.BackColor = BackColor; }
        protected override void OnForeColorChanged(EventArgs e) { base.OnForeColorChanged(e); Inner.ForeColor = ForeColor; }
        protected override Size DefaultSize => new Size(100, 20);
    }

    public class TextEdit : BaseEdit
    {
        protected override Control CreateInner() => new TextBox();
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemTextEdit();
        public new RepositoryItemTextEdit Properties => (RepositoryItemTextEdit)base.Properties;
        protected TextBox Box => Inner as TextBox;
        bool maskAttached;
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            if (Box == null) return;
            var p = Properties;
            if (!maskAttached) { p.AttachMask(Box); maskAttached = true; }
            // A MaxLength of 0 caps the text at 32767 characters here, while in DevExpress 0 means
            // no limit.
            Box.MaxLength = p.MaxLength > 0 ? p.MaxLength : 32767;
            Box.CharacterCasing = p.CharacterCasing;
        }
    }

    /// <summary>A text box with buttons at its right (Windows Forms buttons) that raise ButtonClick.</summary>
    public class ButtonEdit : TextEdit
    {
        readonly List<Button> shown = new List<Button>();
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemButtonEdit();
        public new RepositoryItemButtonEdit Properties => (RepositoryItemButtonEdit)base.Properties;
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
        protected virtual bool ShowsButtons => true;
        protected virtual void OnButtonClick(EditorButton b)
        {
            Properties.RaiseButtonClick(this, b);
            var e = new ButtonPressedEventArgs(b);
            // Both events fire together on the click, ButtonPressed first. DevExpress raises
            // ButtonPressed when the button is pressed down and ButtonClick only when it is
            // released.
            ButtonPressed?.Invoke(this, e);
            ButtonClick?.Invoke(this, e);
        }
        /// <summary>Clicks the button, as the user would.</summary>
        public void PerformClick(EditorButton button) => OnButtonClick(button);
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            var p = Properties;
            if (Box != null)
            {
                Box.ReadOnly = p.ReadOnly || p.TextEditStyle == TextEditStyles.DisableTextEditor;
                Box.Visible = p.TextEditStyle != TextEditStyles.HideTextEditor;
            }
            if (!ShowsButtons) return;
            foreach (var b in shown) { Controls.Remove(b); b.Dispose(); }
            shown.Clear();
            foreach (var eb in p.Buttons.Where(x => x.Visible).Reverse())
            {
                var btn = new Button { Text = eb.DisplayText, Width = 22, Dock = p.TextEditStyle == TextEditStyles.HideTextEditor ? DockStyle.Fill : DockStyle.Right, Enabled = eb.Enabled, TabStop = false, FlatStyle = FlatStyle.System };
                var captured = eb;
                btn.Click += (s, e) => { if (!Properties.ReadOnly) OnButtonClick(captured); };
                shown.Add(btn);
                Controls.Add(btn);
            }
        }
    }

    /// <summary>Drop-down list of Properties.Items on a Windows Forms ComboBox.</summary>
    public class ComboBoxEdit : ButtonEdit
    {
        protected override Control CreateInner()
        {
            var c = new ComboBox();
            c.SelectedIndexChanged += (s, e) =>
            {
                if (Syncing) return;
                SetValueFromInner(c.SelectedIndex >= 0 ? c.SelectedItem : c.Text);
                OnSelectedIndexChanged();
            };
            return c;
        }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemComboBox();
        public new RepositoryItemComboBox Properties => (RepositoryItemComboBox)base.Properties;
        /// <summary>
        /// Properties.Buttons are not shown for a combo box; only the ComboBox's own arrow appears,
        /// while DevExpress shows every visible button of the collection.
        /// </summary>
        protected override bool ShowsButtons => false;
        ComboBox Combo => (ComboBox)Inner;
        public event EventHandler SelectedIndexChanged;
        public event EventHandler SelectedValueChanged;
        protected virtual void OnSelectedIndexChanged()
        {
            Properties.RaiseSelectedIndexChanged(this);
            SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
            SelectedValueChanged?.Invoke(this, EventArgs.Empty);
        }
        public int SelectedIndex
        {
            get => Combo.SelectedIndex;
            set { EditValue = value >= 0 && value < Properties.Items.Count ? Properties.Items[value] : null; }
        }
        public object SelectedItem { get => SelectedIndex >= 0 ? Properties.Items[SelectedIndex] : null; set => EditValue = value; }
        protected override void OnInnerTextChanged()
        {
            if (Combo.DropDownStyle == ComboBoxStyle.DropDown && Combo.SelectedIndex < 0) SetValueFromInner(Combo.Text);
        }
        protected override void ShowValueCore(object value)
        {
            int old = Combo.SelectedIndex;
            int i = Properties.Items.IndexOf(value);
            if (i < 0 && value != null) for (int k = 0; k < Properties.Items.Count && i < 0; k++) if (Convert.ToString(Properties.Items[k]) == Convert.ToString(value)) i = k;
            Combo.SelectedIndex = i;
            if (i < 0 && Combo.DropDownStyle == ComboBoxStyle.DropDown) Combo.Text = DisplayText(value);
            if (old != Combo.SelectedIndex) OnSelectedIndexChanged();
        }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            var p = Properties;
            Combo.DropDownStyle = p.TextEditStyle == TextEditStyles.Standard && !p.ReadOnly ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
            // A read-only combo is disabled here and so greyed out, where DevExpress keeps a
            // read-only editor enabled and only blocks changes.
            Combo.Enabled = Enabled && !p.ReadOnly;
            var items = p.Items.ToArray();
            if (!Combo.Items.Cast<object>().SequenceEqual(items))
            {
                Syncing = true;
                try { Combo.Items.Clear(); Combo.Items.AddRange(items); } finally { Syncing = false; }
                ShowValue();
            }
        }
    }

    /// <summary>Number editor on a Windows Forms NumericUpDown.</summary>
    public class SpinEdit : ButtonEdit
    {
        protected override Control CreateInner()
        {
            var n = new NumericUpDown();
            n.ValueChanged += (s, e) => { if (!Syncing) SetValueFromInner(n.Value); };
            return n;
        }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemSpinEdit { IsFloatValue = true };
        public new RepositoryItemSpinEdit Properties => (RepositoryItemSpinEdit)base.Properties;
        /// <summary>
        /// As with ComboBoxEdit, Properties.Buttons are not drawn; the NumericUpDown's own arrows
        /// stand in for the spin buttons.
        /// </summary>
        protected override bool ShowsButtons => false;
        NumericUpDown Spin => (NumericUpDown)Inner;
        public event EventHandler ValueChanged;
        protected override void OnEditValueChanged() { base.OnEditValueChanged(); ValueChanged?.Invoke(this, EventArgs.Empty); }
        public decimal Value
        {
            get { decimal d; return EditValue != null && decimal.TryParse(Convert.ToString(EditValue), out d) ? d : 0m; }
            set => EditValue = value;
        }
        protected override void OnInnerTextChanged() { }
        protected override void ShowValueCore(object value)
        {
            decimal d;
            if (value == null || !decimal.TryParse(Convert.ToString(value), out d)) d = 0;
            Spin.Value = Math.Max(Spin.Minimum, Math.Min(Spin.Maximum, d));
        }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            var p = Properties;
            Syncing = true;
            try
            {
                Spin.Minimum = p.Low; Spin.Maximum = p.High;
                Spin.Increment = p.Increment; Spin.DecimalPlaces = p.DecimalPlaces; Spin.ReadOnly = p.ReadOnly;
            }
            finally { Syncing = false; }
            ShowValue();
        }
    }

    /// <summary>Check box on a Windows Forms CheckBox; EditValue is true or false.</summary>
    public class CheckEdit : BaseEdit
    {
        protected override Control CreateInner()
        {
            var c = new CheckBox { AutoCheck = false };
            c.Click += (s, e) => { if (!ReadOnly) Toggle(); };
            return c;
        }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemCheckEdit();
        public new RepositoryItemCheckEdit Properties => (RepositoryItemCheckEdit)base.Properties;
        CheckBox Box => (CheckBox)Inner;
        public event EventHandler CheckedChanged;
        public override string Text { get => Properties.Caption; set { Properties.Caption = value; Box.Text = value ?? ""; } }
        public bool Checked { get => Box.Checked; set => EditValue = value ? Properties.ValueChecked : Properties.ValueUnchecked; }
        void Toggle() => Checked = !Checked;
        protected override void OnInnerTextChanged() { }
        protected override void ShowValueCore(object value)
        {
            bool was = Box.Checked;
            Box.Checked = Properties.IsChecked(value);
            if (was != Box.Checked) CheckedChanged?.Invoke(this, EventArgs.Empty);
        }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            Box.Text = Properties.Caption ?? "";
        }
        protected override Size DefaultSize => new Size(75, 19);
    }

    /// <summary>Radio buttons for Properties.Items on a panel.</summary>
    public class RadioGroup : BaseEdit
    {
        readonly List<RadioButton> buttons = new List<RadioButton>();
        protected override Control CreateInner() => new Panel();
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemRadioGroup();
        public new RepositoryItemRadioGroup Properties => (RepositoryItemRadioGroup)base.Properties;
        public event EventHandler SelectedIndexChanged;
        int selected = -1;
        /// <summary>The chosen item; choosing one sets EditValue to its value (items may share a value).</summary>
        public int SelectedIndex
        {
            get => selected;
            set
            {
                if (value < -1 || value >= Properties.Items.Count) value = -1;
                if (value == selected) return;
                ShowSelected(value);
                SetValueFromInner(value >= 0 ? Properties.Items[value].Value : null);
                RaiseSelectedIndexChanged();
            }
        }
        void ShowSelected(int index)
        {
            selected = index;
            for (int k = 0; k < buttons.Count; k++) buttons[k].Checked = k == index;
        }
        void RaiseSelectedIndexChanged()
        {
            Properties.RaiseSelectedIndexChanged(this);
            SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
        }
        protected override void OnInnerTextChanged() { }
        protected override void ShowValueCore(object value)
        {
            int i = Properties.Items.GetItemIndexByValue(value);
            if (i == selected || (selected >= 0 && Equals(Properties.Items[selected].Value, value))) return;
            ShowSelected(i);
            RaiseSelectedIndexChanged();
        }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            var p = Properties;
            if (!p.Appearance.BackColor.IsEmpty) Inner.BackColor = p.Appearance.BackColor;
            foreach (var b in buttons) { Inner.Controls.Remove(b); b.Dispose(); }
            buttons.Clear();
            for (int i = 0; i < p.Items.Count; i++)
            {
                var item = p.Items[i];
                var rb = new RadioButton { Text = item.Description ?? "", Enabled = item.Enabled, AutoCheck = false, Checked = i == selected };
                int index = i;
                rb.Click += (s, e) => { if (!ReadOnly) SelectedIndex = index; };
                buttons.Add(rb);
                Inner.Controls.Add(rb);
            }
            LayoutButtons();
        }
        /// <summary>As many rows as fit (about 20 pixels each), then further columns.</summary>
        void LayoutButtons()
        {
            if (buttons.Count == 0) return;
            int rows = Math.Max(1, Math.Min(buttons.Count, Inner.ClientSize.Height / 20));
            int cols = (buttons.Count + rows - 1) / rows;
            int w = Math.Max(1, Inner.ClientSize.Width / cols), h = Math.Max(1, Inner.ClientSize.Height / rows);
            for (int i = 0; i < buttons.Count; i++)
                buttons[i].SetBounds(4 + (i / rows) * w, (i % rows) * h + Math.Max(0, (h - 20) / 2), Math.Max(1, w - 4), Math.Min(h, 20));
        }
        protected override void OnResize(EventArgs e) { base.OnResize(e); LayoutButtons(); }
    }

    /// <summary>Progress bar drawn by a plain control: the filled share of EditValue between Minimum and Maximum, and with
    /// ShowTitle the value's display text (the percentage, or what CustomDisplayText makes of it) over it, asked for when the
    /// bar is drawn, as DevExpress raises CustomDisplayText when it shows the text.</summary>
    public class ProgressBarControl : BaseEdit
    {
        sealed class Bar : Control
        {
            internal double fraction;
            internal Func<string> title = () => "";
            internal bool solid;
            public Bar() { SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true); }
            protected override void OnPaint(PaintEventArgs e)
            {
                var r = ClientRectangle;
                e.Graphics.FillRectangle(SystemBrushes.Window, r);
                int w = (int)((r.Width - 2) * fraction);
                if (solid) e.Graphics.FillRectangle(SystemBrushes.Highlight, 1, 1, w, r.Height - 2);
                else for (int x = 1; x < w; x += 10) e.Graphics.FillRectangle(SystemBrushes.Highlight, x, 2, Math.Min(8, w - x), r.Height - 4);
                ControlPaint.DrawBorder(e.Graphics, r, SystemColors.ControlDark, ButtonBorderStyle.Solid);
                string text = title();
                if (text.Length > 0) TextRenderer.DrawText(e.Graphics, text, Font, r, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            }
        }
        protected override Control CreateInner() => new Bar { title = () => Properties.ShowTitle ? DisplayText(EditValue) ?? "" : "" };
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemProgressBar();
        public new RepositoryItemProgressBar Properties => (RepositoryItemProgressBar)base.Properties;
        Bar Drawn => (Bar)Inner;
        protected override void OnInnerTextChanged() { }
        protected override void ShowValueCore(object value)
        {
            Drawn.fraction = Properties.Fraction(value);
            Drawn.Invalidate();
        }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            Drawn.solid = Properties.ProgressViewStyle == ProgressViewStyle.Solid;
            ShowValue();
        }
    }

    /// <summary>Track bar on a Windows Forms TrackBar (the editor of a RepositoryItemTrackBar).</summary>
    public class TrackBarControl : BaseEdit
    {
        protected override Control CreateInner()
        {
            var t = new TrackBar { AutoSize = false };
            t.ValueChanged += (s, e) => { if (!Syncing) { SetValueFromInner(t.Value); ValueChanged?.Invoke(this, EventArgs.Empty); } };
            return t;
        }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemTrackBar();
        public new RepositoryItemTrackBar Properties => (RepositoryItemTrackBar)base.Properties;
        TrackBar Bar => (TrackBar)Inner;
        public event EventHandler ValueChanged;
        public int Value { get => Bar.Value; set { EditValue = value; } }
        protected override void OnInnerTextChanged() { }
        protected override void ShowValueCore(object value)
        {
            int v;
            if (value == null || !int.TryParse(Convert.ToString(value), out v)) v = Bar.Minimum;
            int old = Bar.Value;
            Bar.Value = Math.Max(Bar.Minimum, Math.Min(Bar.Maximum, v));
            if (old != Bar.Value) ValueChanged?.Invoke(this, EventArgs.Empty);
        }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            var p = Properties;
            Syncing = true;
            try
            {
                Bar.Minimum = p.Minimum; Bar.Maximum = Math.Max(p.Minimum, p.Maximum);
                Bar.SmallChange = p.SmallChange; Bar.LargeChange = p.LargeChange; Bar.TickFrequency = Math.Max(1, p.TickFrequency);
                Bar.TickStyle = p.TickStyle; Bar.Orientation = p.Orientation;
            }
            finally { Syncing = false; }
        }
    }

    /// <summary>Pick a row of Properties.DataSource, shown by Properties.DisplayMember, on a Windows Forms ComboBox.</summary>
    public class GridLookUpEdit : ButtonEdit
    {
        protected override Control CreateInner()
        {
            var c = new ComboBox { DropDownStyle = ComboBoxStyle.DropDown, AutoCompleteMode = AutoCompleteMode.SuggestAppend, AutoCompleteSource = AutoCompleteSource.ListItems };
            // EditValue becomes the chosen row object itself, and no ValueMember is read. In
            // DevExpress, EditValue holds the row's ValueMember field, GetSelectedDataRow gives
            // the row, and the choice is made in a grid popup rather than in this list.
            c.SelectedIndexChanged += (s, e) => { if (!Syncing) SetValueFromInner(c.SelectedItem); };
            return c;
        }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemGridLookUpEdit();
        public new RepositoryItemGridLookUpEdit Properties => (RepositoryItemGridLookUpEdit)base.Properties;
        protected override bool ShowsButtons => false;
        ComboBox Combo => (ComboBox)Inner;
        /// <summary>The chosen row of the data source (a DataRowView for a table), which is also EditValue.</summary>
        public object GetSelectedDataRow() => Combo.SelectedItem;
        protected override void OnInnerTextChanged()
        {
            if (Combo.SelectedIndex < 0 && string.IsNullOrEmpty(Combo.Text) && Properties.AllowNullInput != DefaultBoolean.False) SetValueFromInner(null);
        }
        protected override void ShowValueCore(object value)
        {
            if (value == null) { Combo.SelectedIndex = -1; Combo.Text = Properties.NullText ?? ""; return; }
            Combo.SelectedItem = value;
        }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            if (Combo == null) return;
            var p = Properties;
            if (!ReferenceEquals(Combo.DataSource, p.DataSource) || Combo.DisplayMember != (p.DisplayMember ?? ""))
            {
                Syncing = true;
                try
                {
                    Combo.DataSource = null;
                    Combo.DisplayMember = p.DisplayMember ?? "";
                    Combo.DataSource = p.DataSource;
                    Combo.SelectedIndex = -1;
                }
                finally { Syncing = false; }
                ShowValue();
            }
        }
    }

    /// <summary>
    /// The zoom track bar is the plain Windows Forms TrackBar of its base here, without the plus
    /// and minus buttons that DevExpress draws at its ends.
    /// </summary>
    public class ZoomTrackBarControl : TrackBarControl
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemZoomTrackBar();
        public new RepositoryItemZoomTrackBar Properties => (RepositoryItemZoomTrackBar)base.Properties;
    }
}
