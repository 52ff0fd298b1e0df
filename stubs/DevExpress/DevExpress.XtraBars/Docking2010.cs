// Stand-in for DevExpress (no registry serves it): the document manager with a tabbed view, written from the
// callers. Documents are tab pages of a TabControl that fills the manager's form.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars.Docking2010.Views;

namespace DevExpress.XtraBars.Docking2010
{
    /// <summary>Shows the documents of its view in the form given as MdiParent.</summary>
    public class DocumentManager : Component, ISupportInitialize
    {
        Control mdiParent;
        BaseView view;
        bool initializing;

        public DocumentManager() { }
        public DocumentManager(IContainer container) : this() { container?.Add(this); }

        public Control MdiParent { get => mdiParent; set { mdiParent = value; Attach(); } }
        public BarManager MenuManager { get; set; }
        public BaseView View { get => view; set { view = value; if (value != null && !ViewCollection.Contains(value)) ViewCollection.Add(value); Attach(); } }
        public ViewCollection ViewCollection { get; } = new ViewCollection();

        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Attach(); }

        void Attach()
        {
            if (initializing || mdiParent == null || view == null) return;
            var host = view.HostControl;
            if (host.Parent == mdiParent) return;
            host.Dock = DockStyle.Fill;
            mdiParent.Controls.Add(host);
            host.BringToFront();
        }
    }

    public class ViewCollection : System.Collections.ObjectModel.Collection<BaseView>
    {
        public void AddRange(IEnumerable<BaseView> views) { foreach (var v in views) Add(v); }
    }
}

namespace DevExpress.XtraBars.Docking2010.Views
{
    public delegate void DocumentEventHandler(object sender, DocumentEventArgs e);

    public class DocumentEventArgs : EventArgs
    {
        public DocumentEventArgs(BaseDocument document) { Document = document; }
        public BaseDocument Document { get; }
    }

    public class DocumentProperties
    {
        /// <summary>
        /// These flags are only stored in this stub, since tab pages have no close button and
        /// cannot float; in DevExpress they decide whether a document may be closed or floated.
        /// </summary>
        public DefaultBoolean AllowClose { get; set; } = DefaultBoolean.Default;
        public DefaultBoolean AllowFloat { get; set; } = DefaultBoolean.Default;
    }

    /// <summary>One document: a control shown on a tab page.</summary>
    public class BaseDocument
    {
        internal BaseDocument(Control control, TabPage page) { Control = control; Page = page; }
        internal TabPage Page { get; }
        public Control Control { get; }
        public string Caption { get => Page.Text; set => Page.Text = value ?? ""; }
        public DocumentProperties Properties { get; } = new DocumentProperties();
    }

    public class DocumentCollection : System.Collections.ObjectModel.ReadOnlyCollection<BaseDocument>
    {
        internal DocumentCollection(IList<BaseDocument> list) : base(list) { }
    }

    /// <summary>Activates documents.</summary>
    public class ViewController
    {
        readonly BaseView view;
        internal ViewController(BaseView view) { this.view = view; }
        public bool Activate(BaseDocument document) => view.Activate(document);
    }

    /// <summary>A way of showing documents; the stand-in shows them as tab pages.</summary>
    public abstract class BaseView : Component, ISupportInitialize
    {
        readonly List<BaseDocument> documents = new List<BaseDocument>();
        readonly TabControl tabs = new TabControl();
        BaseDocument active;
        int updating;

        protected BaseView()
        {
            Documents = new DocumentCollection(documents);
            Controller = new ViewController(this);
            tabs.SelectedIndexChanged += (s, e) => { if (updating == 0) OnSelected(); };
        }

        public event DocumentEventHandler DocumentActivated;

        internal Control HostControl => tabs;
        public DocumentCollection Documents { get; }
        public ViewController Controller { get; }
        public BaseDocument ActiveDocument => active;

        public BaseDocument AddDocument(Control control)
        {
            var page = new TabPage(control.Text);
            control.Dock = DockStyle.Fill;
            page.Controls.Add(control);
            var doc = new BaseDocument(control, page);
            documents.Add(doc);
            updating++;
            try { tabs.TabPages.Add(page); } finally { updating--; }
            if (active == null && updating == 0) OnSelected();
            return doc;
        }

        internal bool Activate(BaseDocument document)
        {
            if (document == null || !documents.Contains(document)) return false;
            updating++;
            try { tabs.SelectedTab = document.Page; } finally { updating--; }
            SetActive(document);
            return true;
        }

        void OnSelected() => SetActive(documents.FirstOrDefault(d => d.Page == tabs.SelectedTab));

        void SetActive(BaseDocument document)
        {
            if (document == null || document == active) return;
            active = document;
            DocumentActivated?.Invoke(this, new DocumentEventArgs(document));
        }

        public void BeginUpdate() { updating++; tabs.SuspendLayout(); }
        public void EndUpdate() { updating = Math.Max(0, updating - 1); tabs.ResumeLayout(); }
        /// <summary>
        /// These do nothing in this stub; in DevExpress they bracket the view's setup as
        /// ISupportInitialize does.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }

        protected override void Dispose(bool disposing)
        {
            if (disposing) tabs.Dispose();
            base.Dispose(disposing);
        }
    }
}

namespace DevExpress.XtraBars.Docking2010.Views.Tabbed
{
    public class TabbedView : BaseView { }
}
