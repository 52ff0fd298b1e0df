// Stand-in for DevExpress (no registry serves it): the dock manager and its dock panels, written from
// the callers. A dock panel is a plain panel with a caption, docked on its side of the form.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraBars.Docking
{
    public enum DockingStyle { Float, Top, Bottom, Left, Right, Fill }

    /// <summary>Keeps the dock panels of a form.</summary>
    public class DockManager : Component, ISupportInitialize
    {
        public DockManager() { }
        public DockManager(IContainer container) : this() { container?.Add(this); }
        public ContainerControl Form { get; set; }
        public DockPanelCollection RootPanels { get; } = new DockPanelCollection();
        public List<string> TopZIndexControls { get; } = new List<string>();
        public void BeginInit() { }

        /// <summary>Docks the root panels at the form's edges, outside its other controls but inside the controls
        /// whose types TopZIndexControls names (bars, status bars): the last control in the collection docks first.</summary>
        public void EndInit()
        {
            if (Form == null) return;
            foreach (var p in RootPanels.Where(p => p.Parent == Form)) p.SendToBack();
            foreach (var c in Form.Controls.Cast<Control>().Where(c => TopZIndexControls.Contains(c.GetType().FullName)).ToList()) c.SendToBack();
        }
    }

    public class DockPanelCollection : System.Collections.ObjectModel.Collection<DockPanel>
    {
        public void AddRange(IEnumerable<DockPanel> panels) { foreach (var p in panels) Add(p); }
    }

    public class DockPanelOptions
    {
        public bool AllowDockBottom { get; set; } = true;
        public bool AllowDockFill { get; set; } = true;
        public bool AllowDockLeft { get; set; } = true;
        public bool AllowDockRight { get; set; } = true;
        public bool AllowDockTop { get; set; } = true;
        public bool AllowFloating { get; set; } = true;
        public bool FloatOnDblClick { get; set; } = true;
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowMaximizeButton { get; set; } = true;
    }

    /// <summary>A panel with a caption, docked on one side of the form; its content sits in a ControlContainer.</summary>
    [ToolboxItem(false)]
    public class DockPanel : Panel
    {
        readonly Label caption = new Label { Dock = DockStyle.Top, Height = 20, TextAlign = ContentAlignment.MiddleLeft, BackColor = SystemColors.ActiveCaption, ForeColor = SystemColors.ActiveCaptionText };
        DockingStyle dock = DockingStyle.Left;
        Size originalSize = new Size(200, 200);

        public DockPanel()
        {
            Controls.Add(caption);
            Appearance.Changed += (s, e) => { if (Appearance.Options.UseBackColor) BackColor = Appearance.BackColor; };
            base.Dock = DockStyle.Left;
        }

        public Guid ID { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public DockPanelOptions Options { get; } = new DockPanelOptions();
        public override string Text { get => base.Text; set { base.Text = value; caption.Text = value; } }

        public new DockingStyle Dock
        {
            get => dock;
            set
            {
                dock = value;
                base.Dock = value == DockingStyle.Top ? DockStyle.Top : value == DockingStyle.Bottom ? DockStyle.Bottom : value == DockingStyle.Right ? DockStyle.Right
                    : value == DockingStyle.Fill ? DockStyle.Fill : value == DockingStyle.Left ? DockStyle.Left : DockStyle.None;
                ApplySize();
            }
        }

        /// <summary>The panel's size while docked: its width on the left or right, its height at the top or bottom.</summary>
        public Size OriginalSize { get => originalSize; set { originalSize = value; ApplySize(); } }

        void ApplySize()
        {
            if (dock == DockingStyle.Left || dock == DockingStyle.Right) Width = originalSize.Width;
            else if (dock == DockingStyle.Top || dock == DockingStyle.Bottom) Height = originalSize.Height;
            else if (dock == DockingStyle.Float) Size = originalSize;
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            // The content fills what the caption leaves, so it must dock after it.
            if (e.Control is ControlContainer) { e.Control.Dock = DockStyle.Fill; e.Control.BringToFront(); }
        }
    }

    /// <summary>The client area of a dock panel.</summary>
    [ToolboxItem(false)]
    public class ControlContainer : Panel
    {
        public ControlContainer() { Dock = DockStyle.Fill; }
    }
}
