// Stand-in for Northwoods GoDiagram (no registry serves it): groups, nodes and the enumerators over
// their children, ports and links, written from the calls parts BaslerIXSATROLogicLibrary and BaslerIXSATROLogicLibrary2 make.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;

namespace Northwoods.Go
{
    /// <summary>An object made of child objects; its bounds are the union of its visible children.</summary>
    [Serializable]
    public class GoGroup : GoObject, IGoCollection
    {
        public const int InsertedChild = 1051;
        public const int RemovedChild = 1052;

        private List<GoObject> myChildren = new List<GoObject>();
        private Dictionary<string, GoObject> myNames = new Dictionary<string, GoObject>();
        [NonSerialized] private bool myMovingChildren;
        [NonSerialized] private int myLayoutDepth;

        public GoGroup() { }

        internal List<GoObject> ChildList { get { return myChildren; } }

        public int Count { get { return myChildren.Count; } }
        public bool IsEmpty { get { return myChildren.Count == 0; } }

        public virtual void Add(GoObject obj) { Insert(myChildren.Count, obj); }

        public virtual void Insert(int index, GoObject obj)
        {
            if (obj == null || obj == this) return;
            if (obj.myParent == this) return;
            if (obj.myParent != null) obj.myParent.Remove(obj);
            else if (obj.myLayer != null) obj.myLayer.Remove(obj);
            if (index < 0) index = 0;
            if (index > myChildren.Count) index = myChildren.Count;
            myChildren.Insert(index, obj);
            obj.myParent = this;
            if (myLayer != null) obj.SetLayer(null, myLayer, obj);
            Changed(InsertedChild, index, null, NullRect, index, obj, obj.Bounds);
            LayoutAndRecompute(obj);
            if (myLayer != null) GoDocument.AssignPartIDs(myLayer.Document, obj);
        }

        public virtual bool Remove(GoObject obj)
        {
            if (obj == null || obj.myParent != this) return false;
            int index = myChildren.IndexOf(obj);
            myChildren.RemoveAt(index);
            obj.myParent = null;
            GoLayer oldLayer = obj.myLayer;
            if (oldLayer != null)
            {
                GoDocument.DetachLinks(obj, oldLayer.Document);
                obj.SetLayer(oldLayer, null, obj);
                if (oldLayer.Document != null) oldLayer.Document.UnregisterParts(obj);
            }
            else GoDocument.DetachLinks(obj, null);
            Changed(RemovedChild, index, obj, obj.Bounds, index, null, NullRect);
            LayoutAndRecompute(null);
            return true;
        }

        public virtual void Clear() { foreach (GoObject o in myChildren.ToArray()) Remove(o); }

        public bool Contains(GoObject obj) { return obj != null && obj.myParent == this; }

        void IGoCollection.Add(GoObject obj) { Add(obj); }
        void IGoCollection.Remove(GoObject obj) { Remove(obj); }
        public GoObject[] CopyArray() { return myChildren.ToArray(); }

        public GoGroupEnumerator GetEnumerator() { return new GoGroupEnumerator(myChildren); }
        IEnumerator<GoObject> IEnumerable<GoObject>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }

        #region Child names
        public void AddChildName(string name, GoObject child)
        {
            if (name == null || child == null) return;
            myNames[name] = child;
        }

        public void RemoveChildName(string name) { if (name != null) myNames.Remove(name); }

        public GoObject FindChild(string name)
        {
            GoObject o;
            if (name != null && myNames.TryGetValue(name, out o) && o.myParent == this) return o;
            return null;
        }

        public string FindName(GoObject child)
        {
            foreach (KeyValuePair<string, GoObject> kv in myNames) if (kv.Value == child) return kv.Key;
            return "";
        }
        #endregion

        #region Bounds and layout
        /// <summary>The union of the visible children's bounds.</summary>
        protected virtual RectangleF ComputeBounds()
        {
            bool first = true;
            RectangleF r = Bounds;
            foreach (GoObject c in myChildren)
            {
                if (!c.Visible) continue;
                if (first) { r = c.Bounds; first = false; }
                else r = RectangleF.Union(r, c.Bounds);
            }
            return r;
        }

        /// <summary>Positions children relative to each other; called after a child changes.</summary>
        public virtual void LayoutChildren(GoObject childchanged) { }

        internal void LayoutAndRecompute(GoObject childchanged)
        {
            if (myMovingChildren) return;
            if (myLayoutDepth > 0) return;
            myLayoutDepth++;
            try { LayoutChildren(childchanged); }
            finally { myLayoutDepth--; }
            RecomputeBounds();
        }

        internal override void OnInvalidBounds() { RecomputeBounds(); }

        internal void RecomputeBounds()
        {
            if (myMovingChildren) return;
            RectangleF old = Bounds;
            RectangleF nb = ComputeBounds();
            if (nb == old) return;
            SetBoundsQuietly(nb);
            Changed(ChangedBounds, 0, null, old, 0, null, nb);
            base.OnBoundsChanged(old);
        }

        internal void OnChildBoundsChanged(GoObject child, RectangleF old)
        {
            if (myMovingChildren) return;
            LayoutAndRecompute(child);
        }

        /// <summary>Moving or resizing a group moves (and, where allowed, scales) its children.</summary>
        public override RectangleF Bounds
        {
            get { return base.Bounds; }
            set
            {
                RectangleF old = base.Bounds;
                if (value == old) return;
                if (myChildren.Count == 0) { base.Bounds = value; return; }
                myMovingChildren = true;
                try
                {
                    float sx = old.Width > 0 ? value.Width / old.Width : 1;
                    float sy = old.Height > 0 ? value.Height / old.Height : 1;
                    bool scale = Math.Abs(sx - 1) > 0.0001f || Math.Abs(sy - 1) > 0.0001f;
                    foreach (GoObject c in myChildren.ToArray())
                    {
                        RectangleF cb = c.Bounds;
                        RectangleF nb;
                        if (scale && c.AutoRescales)
                            nb = new RectangleF(value.X + (cb.X - old.X) * sx, value.Y + (cb.Y - old.Y) * sy, cb.Width * sx, cb.Height * sy);
                        else if (scale)
                            nb = new RectangleF(value.X + (cb.X - old.X + cb.Width / 2) * sx - cb.Width / 2, value.Y + (cb.Y - old.Y + cb.Height / 2) * sy - cb.Height / 2, cb.Width, cb.Height);
                        else
                            nb = new RectangleF(cb.X + value.X - old.X, cb.Y + value.Y - old.Y, cb.Width, cb.Height);
                        c.Bounds = nb;
                    }
                }
                finally { myMovingChildren = false; }
                if (Math.Abs(value.Width - old.Width) > 0.001f || Math.Abs(value.Height - old.Height) > 0.001f) LayoutChildren(null);
                RectangleF computed = ComputeBounds();
                SetBoundsQuietly(computed);
                Changed(ChangedBounds, 0, null, old, 0, null, computed);
                OnBoundsChanged(old);
            }
        }

        public override bool ContainsPoint(PointF p)
        {
            foreach (GoObject c in myChildren) if (c.CanView() && c.ContainsPoint(p)) return true;
            return false;
        }

        /// <summary>The deepest visible child at <paramref name="p"/>, or this group when none is.</summary>
        public virtual GoObject PickObject(PointF p, bool selectableOnly)
        {
            for (int i = myChildren.Count - 1; i >= 0; i--)
            {
                GoObject c = myChildren[i];
                if (!c.CanView() || !c.ContainsPoint(p)) continue;
                GoGroup g = c as GoGroup;
                GoObject found = g != null ? g.PickObject(p, selectableOnly) : c;
                if (found == null) continue;
                if (!selectableOnly || found.CanSelect()) return found;
            }
            if (!selectableOnly || CanSelect()) return ContainsPoint(p) ? this : null;
            return null;
        }
        #endregion

        public override void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            switch (e.SubHint)
            {
                case InsertedChild:
                    if (undo) Remove((GoObject)e.NewValue); else Insert(e.NewInt, (GoObject)e.NewValue);
                    break;
                case RemovedChild:
                    if (undo) Insert(e.OldInt, (GoObject)e.OldValue); else Remove((GoObject)e.OldValue);
                    break;
                case ChangedBounds:
                    // a group's bounds follow its children, whose own recorded changes put them back
                    if (myChildren.Count == 0) base.ChangeValue(e, undo); else RecomputeBounds();
                    break;
                default: base.ChangeValue(e, undo); break;
            }
        }

        public override GoObject CopyObject(GoCopyDictionary env)
        {
            GoGroup copy = (GoGroup)base.CopyObject(env);
            copy.myChildren = new List<GoObject>();
            copy.myNames = new Dictionary<string, GoObject>();
            env[this] = copy;
            foreach (GoObject c in myChildren)
            {
                GoObject cc = env.CopyComplete(c);
                if (cc == null) continue;
                copy.myChildren.Add(cc);
                cc.myParent = copy;
            }
            foreach (KeyValuePair<string, GoObject> kv in myNames)
            {
                GoObject mapped = env[kv.Value] as GoObject;
                if (mapped != null) copy.myNames[kv.Key] = mapped;
            }
            return copy;
        }

        public override void Paint(Graphics g, GoView view)
        {
            foreach (GoObject c in myChildren.ToArray())
            {
                bool show = view != null && view.IsPrinting ? c.CanPrint() : c.CanView();
                if (show) c.Paint(g, view);
            }
        }

        public override bool CanView()
        {
            if (!Visible) return false;
            return base.CanView();
        }
    }

    /// <summary>A graph node: a group whose ports take part in links, with a part ID and tooltip text.</summary>
    [Serializable]
    public class GoNode : GoGroup, IGoNode, IGoIdentifiablePart
    {
        public const int ChangedPartID = 2004;
        public const int ChangedToolTipText = 2005;
        public const int ChangedText = 2006;

        private int myPartID = -1;
        private string myToolTipText = "";
        private string myText = "";

        public GoNode() { }

        public int PartID
        {
            get { return myPartID; }
            set
            {
                int old = myPartID;
                if (old == value) return;
                myPartID = value;
                GoDocument doc = Document;
                if (doc != null) doc.ReregisterPart(this, old);
                Changed(ChangedPartID, old, null, NullRect, value, null, NullRect);
            }
        }

        public virtual string ToolTipText
        {
            get { return myToolTipText ?? ""; }
            set
            {
                string old = myToolTipText;
                if (old == value) return;
                myToolTipText = value;
                Changed(ChangedToolTipText, 0, old, NullRect, 0, value, NullRect);
            }
        }

        public override string GetToolTip(GoView view)
        {
            string t = ToolTipText;
            return string.IsNullOrEmpty(t) ? null : t;
        }

        /// <summary>The node's text: its label's text when it has a label.</summary>
        public virtual string Text
        {
            get { GoText l = Label; return l != null ? l.Text : myText; }
            set
            {
                GoText l = Label;
                if (l != null) { l.Text = value; return; }
                string old = myText;
                if (old == value) return;
                myText = value;
                Changed(ChangedText, 0, old, NullRect, 0, value, NullRect);
            }
        }

        public virtual GoText Label { get { return null; } set { } }

        public GoObject GoObject { get { return this; } }

        public GoNodePortEnumerator Ports
        {
            get
            {
                var list = new List<IGoPort>();
                CollectPorts(this, list);
                return new GoNodePortEnumerator(list);
            }
        }

        internal static void CollectPorts(GoGroup g, List<IGoPort> list)
        {
            foreach (GoObject c in g.ChildList)
            {
                IGoPort p = c as IGoPort;
                if (p != null) list.Add(p);
                else if (c is GoGroup && !(c is IGoNode)) CollectPorts((GoGroup)c, list);
            }
        }

        private GoNodeLinkEnumerator CollectLinks(bool sources, bool destinations)
        {
            var list = new List<IGoLink>();
            foreach (IGoPort p in Ports)
            {
                if (sources) foreach (IGoLink l in p.SourceLinks) if (!list.Contains(l)) list.Add(l);
                if (destinations) foreach (IGoLink l in p.DestinationLinks) if (!list.Contains(l)) list.Add(l);
            }
            return new GoNodeLinkEnumerator(list);
        }

        public GoNodeLinkEnumerator Links { get { return CollectLinks(true, true); } }
        public GoNodeLinkEnumerator SourceLinks { get { return CollectLinks(true, false); } }
        public GoNodeLinkEnumerator DestinationLinks { get { return CollectLinks(false, true); } }
        public int LinksCount { get { return Links.Count; } }

        public override GoObject CopyObject(GoCopyDictionary env)
        {
            GoNode n = (GoNode)base.CopyObject(env);
            n.myPartID = -1;
            return n;
        }

        public override void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            switch (e.SubHint)
            {
                case ChangedPartID: PartID = e.GetInt(undo); break;
                case ChangedToolTipText: ToolTipText = (string)e.GetValue(undo); break;
                case ChangedText: myText = (string)e.GetValue(undo); break;
                default: base.ChangeValue(e, undo); break;
            }
        }
    }

    #region Enumerators
    /// <summary>Enumerates a snapshot of a list; it is also enumerable itself, so it can be used in For Each.</summary>
    public struct GoGroupEnumerator : IEnumerator<GoObject>, IEnumerable<GoObject>
    {
        private readonly List<GoObject> myList; private int myIndex;
        internal GoGroupEnumerator(List<GoObject> list) { myList = new List<GoObject>(list); myIndex = -1; }
        public GoObject Current { get { return myList[myIndex]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return myList != null && ++myIndex < myList.Count; }
        public void Reset() { myIndex = -1; }
        public void Dispose() { }
        public int Count { get { return myList == null ? 0 : myList.Count; } }
        public GoGroupEnumerator GetEnumerator() { GoGroupEnumerator e = this; e.myIndex = -1; return e; }
        IEnumerator<GoObject> IEnumerable<GoObject>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public struct GoNodePortEnumerator : IEnumerator<IGoPort>, IEnumerable<IGoPort>
    {
        private readonly List<IGoPort> myList; private int myIndex;
        internal GoNodePortEnumerator(List<IGoPort> list) { myList = list; myIndex = -1; }
        public IGoPort Current { get { return myList[myIndex]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return myList != null && ++myIndex < myList.Count; }
        public void Reset() { myIndex = -1; }
        public void Dispose() { }
        public int Count { get { return myList == null ? 0 : myList.Count; } }
        public GoNodePortEnumerator GetEnumerator() { GoNodePortEnumerator e = this; e.myIndex = -1; return e; }
        IEnumerator<IGoPort> IEnumerable<IGoPort>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public struct GoNodeLinkEnumerator : IEnumerator<IGoLink>, IEnumerable<IGoLink>
    {
        private readonly List<IGoLink> myList; private int myIndex;
        internal GoNodeLinkEnumerator(List<IGoLink> list) { myList = list; myIndex = -1; }
        public IGoLink Current { get { return myList[myIndex]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return myList != null && ++myIndex < myList.Count; }
        public void Reset() { myIndex = -1; }
        public void Dispose() { }
        public int Count { get { return myList == null ? 0 : myList.Count; } }
        public IGoLink First { get { return myList != null && myList.Count > 0 ? myList[0] : null; } }
        public GoNodeLinkEnumerator GetEnumerator() { GoNodeLinkEnumerator e = this; e.myIndex = -1; return e; }
        IEnumerator<IGoLink> IEnumerable<IGoLink>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public struct GoPortLinkEnumerator : IEnumerator<IGoLink>, IEnumerable<IGoLink>
    {
        private readonly List<IGoLink> myList; private int myIndex;
        internal GoPortLinkEnumerator(List<IGoLink> list) { myList = list; myIndex = -1; }
        public IGoLink Current { get { return myList[myIndex]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return myList != null && ++myIndex < myList.Count; }
        public void Reset() { myIndex = -1; }
        public void Dispose() { }
        public int Count { get { return myList == null ? 0 : myList.Count; } }
        public IGoLink First { get { return myList != null && myList.Count > 0 ? myList[0] : null; } }
        public GoPortLinkEnumerator GetEnumerator() { GoPortLinkEnumerator e = this; e.myIndex = -1; return e; }
        IEnumerator<IGoLink> IEnumerable<IGoLink>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>Enumerates every top-level object of a document, bottom layer first.</summary>
    public struct GoLayerCollectionObjectEnumerator : IEnumerator<GoObject>, IEnumerable<GoObject>
    {
        private readonly List<GoObject> myList; private int myIndex;
        internal GoLayerCollectionObjectEnumerator(List<GoObject> list) { myList = list; myIndex = -1; }
        public GoObject Current { get { return myList[myIndex]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return myList != null && ++myIndex < myList.Count; }
        public void Reset() { myIndex = -1; }
        public void Dispose() { }
        public GoLayerCollectionObjectEnumerator GetEnumerator() { GoLayerCollectionObjectEnumerator e = this; e.myIndex = -1; return e; }
        IEnumerator<GoObject> IEnumerable<GoObject>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public struct GoCollectionEnumerator : IEnumerator<GoObject>, IEnumerable<GoObject>
    {
        private readonly List<GoObject> myList; private int myIndex;
        internal GoCollectionEnumerator(List<GoObject> list) { myList = list; myIndex = -1; }
        public GoObject Current { get { return myList[myIndex]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return myList != null && ++myIndex < myList.Count; }
        public void Reset() { myIndex = -1; }
        public void Dispose() { }
        public GoCollectionEnumerator GetEnumerator() { GoCollectionEnumerator e = this; e.myIndex = -1; return e; }
        IEnumerator<GoObject> IEnumerable<GoObject>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }
    #endregion
}
