// Stand-in for DevExpress (no registry serves it): the tab control, written from the callers, on a Windows Forms TabControl.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraTab
{
    public class TabPageChangedEventArgs : EventArgs
    {
        public TabPageChangedEventArgs(XtraTabPage prevPage, XtraTabPage page) { PrevPage = prevPage; Page = page; }
        public XtraTabPage PrevPage { get; }
        public XtraTabPage Page { get; }
    }
    public delegate void TabPageChangedEventHandler(object sender, TabPageChangedEventArgs e);

    public class PageAppearance
    {
        public AppearanceObject Header { get; } = new AppearanceObject();
        public AppearanceObject HeaderActive { get; } = new AppearanceObject();
        public AppearanceObject PageClient { get; } = new AppearanceObject();
    }

    public class XtraTabPage : TabPage
    {
        public XtraTabPage() { UseVisualStyleBackColor = true; }
    }

    /// <summary>Pages shown as a Windows Forms tab strip; page colours come from AppearancePage (drawn by the control).</summary>
    public class XtraTabControl : TabControl, ISupportInitialize
    {
        XtraTabPage previous;
        public void BeginUpdate() { SuspendLayout(); }
        public void EndUpdate() { ResumeLayout(); }
        public XtraTabControl()
        {
            AppearanceObject.UseDefaultFont(this);
            Appearance.Changed += (s, e) => ApplyLook();
            AppearancePage.PageClient.Changed += (s, e) => ApplyLook();
            AppearancePage.Header.Changed += (s, e) => UseOwnerDraw();
            AppearancePage.HeaderActive.Changed += (s, e) => UseOwnerDraw();
        }
        public new AppearanceObject Appearance { get; } = new AppearanceObject();
        public PageAppearance AppearancePage { get; } = new PageAppearance();
        /// <summary>
        /// LookAndFeel, BorderStyle, BorderStylePage and PaintStyleName are only stored in this
        /// stub and change nothing that is drawn, unlike DevExpress, where they select the skin,
        /// the borders and the tab style.
        /// </summary>
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public BorderStyles BorderStyle { get; set; }
        public BorderStyles BorderStylePage { get; set; }
        public string PaintStyleName { get; set; } = "Default";
        public event TabPageChangedEventHandler SelectedPageChanged;
        public XtraTabPage SelectedTabPage { get => SelectedTab as XtraTabPage; set => SelectedTab = value; }
        public int SelectedTabPageIndex { get => SelectedIndex; set => SelectedIndex = value; }
        public void BeginInit() { }
        public void EndInit() { previous = SelectedTabPage; ApplyLook(); }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            var now = SelectedTabPage;
            if (now == previous) return;
            var old = previous;
            previous = now;
            SelectedPageChanged?.Invoke(this, new TabPageChangedEventArgs(old, now));
        }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is TabPage p) ApplyPageLook(p);
            if (previous == null) previous = SelectedTabPage;
        }
        protected override void OnControlRemoved(ControlEventArgs e)
        {
            base.OnControlRemoved(e);
            if (e.Control == previous && TabPages.Count == 0) previous = null;
        }


        void ApplyLook()
        {
            BaseControl.ApplyAppearance(this, Appearance);
            foreach (TabPage p in TabPages) ApplyPageLook(p);
        }
        void ApplyPageLook(TabPage p)
        {
            var c = AppearancePage.PageClient;
            if (c.Options.UseBackColor && !c.BackColor.IsEmpty) { p.UseVisualStyleBackColor = false; try { p.BackColor = c.BackColor; } catch (ArgumentException) { } }
        }
        /// <summary>Header colours need the tabs drawn by this control.</summary>
        void UseOwnerDraw() { DrawMode = TabDrawMode.OwnerDrawFixed; Invalidate(); }
        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            base.OnDrawItem(e);
            if (e.Index < 0 || e.Index >= TabPages.Count) return;
            bool active = e.Index == SelectedIndex;
            var a = active && (AppearancePage.HeaderActive.Options.UseBackColor || AppearancePage.HeaderActive.Options.UseForeColor) ? AppearancePage.HeaderActive : AppearancePage.Header;
            var back = a.Options.UseBackColor && !a.BackColor.IsEmpty && a.BackColor.A > 0 ? a.BackColor : SystemColors.Control;
            var fore = a.Options.UseForeColor && !a.ForeColor.IsEmpty && a.ForeColor.A > 0 ? a.ForeColor : SystemColors.ControlText;
            using (var b = new SolidBrush(back)) e.Graphics.FillRectangle(b, e.Bounds);
            if (a.Options.UseBorderColor && active) using (var pen = new Pen(a.BorderColor)) e.Graphics.DrawRectangle(pen, e.Bounds.X, e.Bounds.Y, e.Bounds.Width - 1, e.Bounds.Height - 1);
            TextRenderer.DrawText(e.Graphics, TabPages[e.Index].Text, a.Font ?? Font, e.Bounds, fore, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
        }
    }
}
