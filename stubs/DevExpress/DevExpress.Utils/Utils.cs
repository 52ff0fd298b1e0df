// Stand-in for DevExpress (no registry serves it): shared utility types written from the callers, on plain Windows Forms.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True = 0, False = 1, Default = 2 }
    public enum ToolTipIconType { None, Application, Asterisk, Error, Exclamation, Hand, Information, Question, Warning, WindLogo }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum WordWrap { Default = 0, NoWrap = 1, Wrap = 2 }

    public class AppearanceOptions
    {
        public bool UseBackColor { get; set; }
        public bool UseBorderColor { get; set; }
        public bool UseFont { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseTextOptions { get; set; }
    }

    public class TextOptions
    {
        HorzAlignment h; VertAlignment v; WordWrap w;
        internal event EventHandler Changed;
        public HorzAlignment HAlignment { get => h; set { h = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public VertAlignment VAlignment { get => v; set { v = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public WordWrap WordWrap { get => w; set { w = value; Changed?.Invoke(this, EventArgs.Empty); } }
        /// <summary>The same settings as GDI+ string format, for drawing text in a cell.</summary>
        public StringFormat ToStringFormat()
        {
            var f = new StringFormat { Trimming = StringTrimming.EllipsisCharacter, LineAlignment = StringAlignment.Center };
            f.Alignment = h == HorzAlignment.Center ? StringAlignment.Center : h == HorzAlignment.Far ? StringAlignment.Far : StringAlignment.Near;
            if (v == VertAlignment.Top) f.LineAlignment = StringAlignment.Near; else if (v == VertAlignment.Bottom) f.LineAlignment = StringAlignment.Far;
            if (w != WordWrap.Wrap) f.FormatFlags |= StringFormatFlags.NoWrap;
            return f;
        }
    }

    /// <summary>Look settings of a control or part of one; Changed lets the owner apply them to its Windows Forms control.</summary>
    public class AppearanceObject
    {
        Color backColor, backColor2, borderColor, foreColor;
        Font font;
        public AppearanceObject() { TextOptions.Changed += (s, e) => OnChanged(); }
        /// <summary>Font the stand-in controls made after it is set start with.</summary>
        public static Font DefaultFont { get; set; }
        internal static void UseDefaultFont(Control c) { if (DefaultFont != null) c.Font = DefaultFont; }
        public event EventHandler Changed;
        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public TextOptions TextOptions { get; } = new TextOptions();
        public LinearGradientMode GradientMode { get; set; }
        public Image Image { get; set; }
        /// <summary>Font size and style added to the default font where no Font is set.</summary>
        public int FontSizeDelta { get => fontSizeDelta; set { fontSizeDelta = value; OnChanged(); } }
        public FontStyle FontStyleDelta { get => fontStyleDelta; set { fontStyleDelta = value; OnChanged(); } }
        int fontSizeDelta; FontStyle fontStyleDelta;
        Font DeltaFont() { var b = DefaultFont ?? SystemFonts.DefaultFont; return new Font(b.FontFamily, Math.Max(1, b.Size + fontSizeDelta), b.Style | fontStyleDelta); }
        public Color BackColor { get => backColor; set { backColor = value; Options.UseBackColor = true; OnChanged(); } }
        public Color BackColor2 { get => backColor2; set { backColor2 = value; OnChanged(); } }
        public Color BorderColor { get => borderColor; set { borderColor = value; Options.UseBorderColor = true; OnChanged(); } }
        public Color ForeColor { get => foreColor; set { foreColor = value; Options.UseForeColor = true; OnChanged(); } }
        public Font Font { get => font ?? (fontSizeDelta == 0 && fontStyleDelta == FontStyle.Regular ? null : DeltaFont()); set { font = value; Options.UseFont = value != null; OnChanged(); } }
        protected void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }

    public class ToolTipItem
    {
        public string Text { get; set; }
        public override string ToString() => Text ?? "";
    }

    public class ToolTipTitleItem : ToolTipItem { }

    public class ToolTipItemCollection : Collection<ToolTipItem>
    {
        public ToolTipItem Add(string text) { var i = new ToolTipItem { Text = text }; Add(i); return i; }
        public ToolTipTitleItem AddTitle(string text) { var i = new ToolTipTitleItem { Text = text }; Add(i); return i; }
    }

    /// <summary>A tool tip made of items (title and text lines); shown as their lines joined.</summary>
    public class SuperToolTip
    {
        public ToolTipItemCollection Items { get; } = new ToolTipItemCollection();
        public override string ToString() => string.Join(Environment.NewLine, Items.Select(i => i.Text).Where(t => !string.IsNullOrEmpty(t)));
    }

    /// <summary>Shows tool tips (text, title and icon per control) through one Windows Forms ToolTip.</summary>
    public class ToolTipController : Component
    {
        readonly ToolTip tip = new ToolTip();
        readonly Dictionary<Control, string> titles = new Dictionary<Control, string>();
        readonly Dictionary<Control, ToolTipIconType> icons = new Dictionary<Control, ToolTipIconType>();
        readonly Dictionary<Control, string> texts = new Dictionary<Control, string>();
        readonly HashSet<Control> html = new HashSet<Control>();
        IWin32Window hintOwner;
        public ToolTipController()
        {
            tip.Popup += (s, e) =>
            {
                var c = e.AssociatedControl;
                string t;
                ToolTipIconType i;
                tip.ToolTipTitle = c != null && titles.TryGetValue(c, out t) ? t ?? "" : "";
                tip.ToolTipIcon = ToIcon(c != null && icons.TryGetValue(c, out i) ? i : ToolTipIconType.None);
            };
        }
        public ToolTipController(IContainer container) : this() { container?.Add(this); }
        /// <summary>
        /// Appearance and AppearanceTitle are kept but never applied in this stub, because the
        /// Windows Forms ToolTip draws with system colours and fonts; DevExpress paints the tip
        /// with these settings.
        /// </summary>
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceTitle { get; } = new AppearanceObject();
        /// <summary>
        /// Rounded and RoundRadius are only stored here, so the tip keeps the Windows Forms shape;
        /// DevExpress rounds the tip's corners with them.
        /// </summary>
        public bool Rounded { get; set; }
        public int RoundRadius { get; set; }
        public bool Active { get => tip.Active; set => tip.Active = value; }
        public int InitialDelay { get => tip.InitialDelay; set => tip.InitialDelay = value; }
        public void SetToolTip(Control control, string text) { if (control == null) return; texts[control] = text; Refresh(control); }
        public string GetToolTip(Control control) { string t; return control != null && texts.TryGetValue(control, out t) ? t : null; }
        public void SetTitle(Control control, string title) { if (control != null) titles[control] = title; }
        public string GetTitle(Control control) { string t; return control != null && titles.TryGetValue(control, out t) ? t : null; }
        public void SetToolTipIconType(Control control, ToolTipIconType type) { if (control != null) icons[control] = type; }
        public void SetAllowHtmlText(Control control, DefaultBoolean allow)
        {
            if (control == null) return;
            if (allow == DefaultBoolean.True) html.Add(control); else html.Remove(control);
            Refresh(control);
        }
        /// <summary>Shows a tip at a screen point, over the active form.</summary>
        public void ShowHint(string text, Point screenPoint)
        {
            var form = Form.ActiveForm;
            if (form == null) return;
            HideHint();
            hintOwner = form;
            var p = form.PointToClient(screenPoint);
            tip.Show(text ?? "", form, p.X + 12, p.Y + 16);
        }
        public void ShowHint(string text) => ShowHint(text, Control.MousePosition);
        public void HideHint()
        {
            if (hintOwner != null) tip.Hide(hintOwner);
            hintOwner = null;
        }
        void Refresh(Control control)
        {
            string t;
            texts.TryGetValue(control, out t);
            // When HTML is allowed, this stub strips every tag and shows plain text, whereas
            // DevExpress renders its supported formatting tags.
            if (t != null && html.Contains(control)) t = Regex.Replace(t, "<[^>]+>", "");
            tip.SetToolTip(control, t);
        }
        /// <summary>
        /// The Windows Forms ToolTip has only the None, Info, Warning and Error icons, so this stub
        /// shows Application, Asterisk, Question, WindLogo and Information all as Info. DevExpress
        /// draws a distinct icon for each type.
        /// </summary>
        static ToolTipIcon ToIcon(ToolTipIconType type) =>
            type == ToolTipIconType.Error || type == ToolTipIconType.Hand ? ToolTipIcon.Error
            : type == ToolTipIconType.Warning || type == ToolTipIconType.Exclamation ? ToolTipIcon.Warning
            : type == ToolTipIconType.None ? ToolTipIcon.None : ToolTipIcon.Info;
        protected override void Dispose(bool disposing) { if (disposing) tip.Dispose(); base.Dispose(disposing); }
    }
}

namespace DevExpress.Utils.Localization
{
    /// <summary>Gives the text a control shows for a string id; a derived localizer overrides the ids it translates.</summary>
    public abstract class XtraLocalizer<T> where T : struct
    {
        readonly Dictionary<T, string> strings = new Dictionary<T, string>();
        protected XtraLocalizer() { PopulateStringTable(); }
        protected abstract void PopulateStringTable();
        protected void AddString(T id, string text) => strings[id] = text;
        public virtual string GetLocalizedString(T id) { string s; return strings.TryGetValue(id, out s) ? s : id.ToString(); }
    }
}

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, UltraFlat, Style3D, Office2003, Skin }

    /// <summary>Look-and-feel choice of a control; with UseDefaultLookAndFeel it follows UserLookAndFeel.Default.
    /// Plain Windows Forms has one look, so the choice is kept for callers that read it back.</summary>
    public class UserLookAndFeel
    {
        string skinName;
        LookAndFeelStyle style = LookAndFeelStyle.Skin;
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel { UseDefaultLookAndFeel = false, skinName = "DevExpress Style" };
        public bool UseDefaultLookAndFeel { get; set; } = true;
        public string SkinName { get => UseDefaultLookAndFeel && this != Default ? Default.SkinName : skinName; set => skinName = value; }
        public LookAndFeelStyle Style { get => UseDefaultLookAndFeel && this != Default ? Default.Style : style; set => style = value; }
    }
}
