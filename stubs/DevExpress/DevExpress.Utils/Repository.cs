// Stand-in for DevExpress (no registry serves it): editor settings ("repository items") written from the callers.
// An editor control and the in-place editors of bar items, grid and tree columns all read their settings from one of these.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;

namespace DevExpress.XtraEditors.Repository
{
    public enum ScrollThumbStyle { Rectangle, ArrowDownRight }

    public class RepositoryItem : Component, ISupportInitialize
    {
        bool readOnly;
        public RepositoryItem() { Appearance.Changed += (s, e) => OnPropertiesChanged(); }
        /// <summary>Raised when a setting changes, so the editor showing it can follow.</summary>
        public event EventHandler PropertiesChanged;
        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;
        public event CustomDisplayTextEventHandler CustomDisplayText;
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public string Name { get; set; }
        public bool AutoHeight { get; set; } = true;
        public BorderStyles BorderStyle { get => borderStyle; set { borderStyle = value; OnPropertiesChanged(); } }
        BorderStyles borderStyle;
        public bool ReadOnly { get => readOnly; set { readOnly = value; OnPropertiesChanged(); } }
        public void BeginInit() { }
        public void EndInit() => OnPropertiesChanged();
        protected void OnPropertiesChanged() => PropertiesChanged?.Invoke(this, EventArgs.Empty);
        internal void RaiseEditValueChanged(object sender) => EditValueChanged?.Invoke(sender, EventArgs.Empty);
        internal bool RaiseEditValueChanging(object sender, object oldValue, object newValue)
        {
            if (EditValueChanging == null) return true;
            var e = new ChangingEventArgs(oldValue, newValue);
            EditValueChanging(sender, e);
            return !e.Cancel;
        }
        /// <summary>Text shown for a value, after the CustomDisplayText handlers.</summary>
        public string GetDisplayText(object value)
        {
            var text = FormatValue(value);
            if (CustomDisplayText == null) return text;
            var e = new CustomDisplayTextEventArgs(value, text);
            CustomDisplayText(this, e);
            return e.DisplayText;
        }
        protected virtual string FormatValue(object value) => value == null || value is DBNull ? "" : Convert.ToString(value);
        /// <summary>Makes an editor control that uses these settings and raises this item's events, with itself as sender
        /// (in-place editors of bar items and tree cells). The plain item has no editor: its cell only shows text.</summary>
        public virtual Control CreateEditor() => null;
        /// <summary>Reads the value of a control made by CreateEditor.</summary>
        public object GetInplaceValue(Control editor) => editor is BaseEdit b ? b.EditValue : editor.Text;
        /// <summary>Puts a value into a control made by CreateEditor without raising its change events.</summary>
        public void SetInplaceValue(Control editor, object value)
        {
            if (editor is BaseEdit b) b.LoadValue(value); else editor.Text = GetDisplayText(value);
        }
    }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        int maxLength;
        public int MaxLength { get => maxLength; set { maxLength = value; OnPropertiesChanged(); } }
        public MaskProperties Mask { get; } = new MaskProperties();
        public string NullValuePrompt { get; set; }
        public bool NullValuePromptShowForEmptyValue { get; set; }
        public string NullText { get; set; } = "";
        public CharacterCasing CharacterCasing { get; set; }
        public override Control CreateEditor() => new TextEdit().Bind(this);
        /// <summary>Keeps typed text to the mask: numeric masks take digits, sign and separator; regular expression
        /// masks refuse to leave the editor while the text does not match.</summary>
        internal void AttachMask(TextBox box)
        {
            // In this stub a numeric mask only filters keystrokes and never formats the text or
            // limits its digits, unlike a DevExpress numeric mask, which also formats the value as
            // it is typed.
            box.KeyPress += (s, e) =>
            {
                if (Mask.MaskType != MaskType.Numeric || char.IsControl(e.KeyChar)) return;
                var sep = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator;
                bool allowFraction = !(Mask.EditMask ?? "").Trim().EndsWith("0") && !(Mask.EditMask ?? "").StartsWith("d");
                if (!(char.IsDigit(e.KeyChar) || e.KeyChar == '-' || (allowFraction && sep.IndexOf(e.KeyChar) >= 0))) e.Handled = true;
            };
            box.Validating += (s, e) =>
            {
                // In this stub a regular expression mask is checked only when focus leaves the
                // editor, whereas a DevExpress regular expression mask already refuses characters
                // that cannot lead to a match while typing.
                if ((Mask.MaskType == MaskType.RegEx || Mask.MaskType == MaskType.Regular) && !string.IsNullOrEmpty(Mask.EditMask)
                    && box.Text.Length > 0 && !Regex.IsMatch(box.Text, "^(?:" + Mask.EditMask + ")$"))
                    e.Cancel = true;
            };
        }
    }

    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        TextEditStyles textEditStyle;
        public RepositoryItemButtonEdit() { Buttons.CollectionChanged += (s, e) => OnPropertiesChanged(); }
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public TextEditStyles TextEditStyle { get => textEditStyle; set { textEditStyle = value; OnPropertiesChanged(); } }
        public override Control CreateEditor() => new ButtonEdit().Bind(this);
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
        /// <summary>
        /// This stub raises ButtonPressed and ButtonClick together on each click, unlike
        /// DevExpress, which raises ButtonPressed when the button is pressed and ButtonClick only
        /// after a full click.
        /// </summary>
        internal void RaiseButtonClick(object sender, EditorButton b)
        {
            var e = new ButtonPressedEventArgs(b);
            ButtonPressed?.Invoke(sender, e);
            ButtonClick?.Invoke(sender, e);
        }
    }

    public class RepositoryItemComboBox : RepositoryItemButtonEdit
    {
        public RepositoryItemComboBox() { Items.CollectionChanged += (s, e) => OnPropertiesChanged(); }
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        public bool AutoComplete { get; set; } = true;
        public bool AllowFocused { get; set; } = true;
        public bool PopupSizeable { get; set; }
        public bool ImmediatePopup { get; set; }
        public KeyShortcut CloseUpKey { get; set; }
        public event EventHandler SelectedIndexChanged;
        internal void RaiseSelectedIndexChanged(object sender) => SelectedIndexChanged?.Invoke(sender, EventArgs.Empty);
        public override Control CreateEditor() => new ComboBoxEdit().Bind(this);
    }

    /// <summary>Key chord stored as a setting (e.g. the key that closes a combo popup).</summary>
    public class KeyShortcut
    {
        public KeyShortcut(Keys key) { Key = key; }
        public Keys Key { get; }
    }

    public class RepositoryItemSpinEdit : RepositoryItemButtonEdit
    {
        decimal minValue, maxValue, increment = 1;
        bool isFloatValue = true;
        public decimal MinValue { get => minValue; set { minValue = value; OnPropertiesChanged(); } }
        public decimal MaxValue { get => maxValue; set { maxValue = value; OnPropertiesChanged(); } }
        public decimal Increment { get => increment; set { increment = value; OnPropertiesChanged(); } }
        public bool IsFloatValue { get => isFloatValue; set { isFloatValue = value; OnPropertiesChanged(); } }
        /// <summary>Decimal places from the mask ("n0", "f2", "d"...) and IsFloatValue.</summary>
        internal int DecimalPlaces
        {
            get
            {
                var m = Regex.Match(Mask.EditMask ?? "", @"^[nNfF](\d+)$");
                if (m.Success) return int.Parse(m.Groups[1].Value);
                return IsFloatValue ? 2 : 0;
            }
        }
        /// <summary>No limits set (both zero) means any value.</summary>
        internal decimal Low => minValue == 0 && maxValue == 0 ? decimal.MinValue : minValue;
        internal decimal High => minValue == 0 && maxValue == 0 ? decimal.MaxValue : maxValue;
        public override Control CreateEditor() => new SpinEdit().Bind(this);
    }

    public class RepositoryItemCheckEdit : RepositoryItem
    {
        public string Caption { get; set; } = "";
        public CheckStyles CheckStyle { get; set; }
        /// <summary>
        /// ValueChecked and ValueUnchecked are fixed at true and false in this stub, while
        /// DevExpress exposes them as settable properties, so a bound value such as "Y" is never
        /// taken as checked here.
        /// </summary>
        internal object ValueChecked => true;
        internal object ValueUnchecked => false;
        public override Control CreateEditor() => new CheckEdit().Bind(this);
        internal bool IsChecked(object value) => value != null && !(value is DBNull) && (Equals(value, ValueChecked) || Convert.ToString(value) == Convert.ToString(ValueChecked));
    }

    /// <summary>
    /// In this stub this item has no in-place editor, because it keeps the base CreateEditor that
    /// returns null, so its cell only shows text, unlike DevExpress, where a radio group item edits
    /// in place.
    /// </summary>
    public class RepositoryItemRadioGroup : RepositoryItem
    {
        public RepositoryItemRadioGroup() { Items.CollectionChanged += (s, e) => OnPropertiesChanged(); }
        public RadioGroupItemCollection Items { get; } = new RadioGroupItemCollection();
        public event EventHandler SelectedIndexChanged;
        internal void RaiseSelectedIndexChanged(object sender) => SelectedIndexChanged?.Invoke(sender, EventArgs.Empty);
    }

    public class RepositoryItemProgressBar : RepositoryItem
    {
        int minimum, maximum = 100, step = 10;
        public int Minimum { get => minimum; set { minimum = value; OnPropertiesChanged(); } }
        public int Maximum { get => maximum; set { maximum = value; OnPropertiesChanged(); } }
        public int Step { get => step; set { step = value; OnPropertiesChanged(); } }
        public bool PercentView { get; set; } = true;
        public bool ShowTitle { get; set; }
        public ProgressViewStyle ProgressViewStyle { get; set; }
        /// <summary>Where a value lies between Minimum and Maximum, from 0 to 1.</summary>
        internal double Fraction(object value)
        {
            double v;
            try { v = value == null || value is DBNull ? minimum : Convert.ToDouble(value); } catch (FormatException) { v = minimum; }
            return maximum <= minimum ? 0 : Math.Max(0, Math.Min(1, (v - minimum) / (maximum - minimum)));
        }
        /// <summary>The title: the percentage with PercentView, else the position.</summary>
        protected override string FormatValue(object value) =>
            PercentView ? Math.Round(Fraction(value) * 100) + "%" : ((int)Math.Round(minimum + Fraction(value) * (maximum - minimum))).ToString();
    }

    public class RepositoryItemTrackBar : RepositoryItem
    {
        int minimum, maximum = 10, smallChange = 1, largeChange = 5, tickFrequency = 1;
        Orientation orientation;
        public int Minimum { get => minimum; set { minimum = value; OnPropertiesChanged(); } }
        public int Maximum { get => maximum; set { maximum = value; OnPropertiesChanged(); } }
        public int SmallChange { get => smallChange; set { smallChange = value; OnPropertiesChanged(); } }
        public int LargeChange { get => largeChange; set { largeChange = value; OnPropertiesChanged(); } }
        public int TickFrequency { get => tickFrequency; set { tickFrequency = value; OnPropertiesChanged(); } }
        public TickStyle TickStyle { get; set; } = TickStyle.BottomRight;
        public Orientation Orientation { get => orientation; set { orientation = value; OnPropertiesChanged(); } }
        public AppearanceObject LabelAppearance { get; } = new AppearanceObject();
        public override Control CreateEditor() => new TrackBarControl().Bind(this);
    }

    public class RepositoryItemZoomTrackBar : RepositoryItemTrackBar
    {
        public int Middle { get; set; }
        public ScrollThumbStyle ScrollThumbStyle { get; set; }
        public override Control CreateEditor() => new ZoomTrackBarControl().Bind(this);
    }

    public class RepositoryItemLookUpEditBase : RepositoryItemButtonEdit
    {
        public object DataSource { get => dataSource; set { dataSource = value; OnPropertiesChanged(); } }
        object dataSource;
        public string DisplayMember { get => displayMember; set { displayMember = value; OnPropertiesChanged(); } }
        string displayMember = "";
        public bool AutoComplete { get; set; } = true;
        public bool ImmediatePopup { get; set; }
        public DefaultBoolean AllowNullInput { get; set; } = DefaultBoolean.Default;
        public PopupFilterMode PopupFilterMode { get; set; }
    }

    public class RepositoryItemGridLookUpEdit : RepositoryItemLookUpEditBase
    {
        public DevExpress.XtraGrid.Views.Grid.GridView View { get; set; }
    }

    /// <summary>A list of repository items owned by a control, found by name.</summary>
    public class RepositoryItemCollection : NotifyingCollection<RepositoryItem>
    {
        public RepositoryItem this[string name]
        {
            get { foreach (var i in this) if (i.Name == name) return i; return null; }
        }
    }
}
