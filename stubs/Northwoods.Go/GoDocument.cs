// Stand-in for Northwoods GoDiagram (no registry serves it): documents with layers and part IDs, change
// events, collections and selections, written from the calls parts BaslerIXSATROLogicLibrary and BaslerIXSATROLogicLibrary2 make.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Northwoods.Go
{
    public interface IGoCollection : IEnumerable<GoObject>
    {
        int Count { get; }
        bool IsEmpty { get; }
        void Add(GoObject obj);
        void Remove(GoObject obj);
        bool Contains(GoObject obj);
        GoObject[] CopyArray();
    }

    public delegate void GoChangedEventHandler(object sender, GoChangedEventArgs e);

    /// <summary>Describes one change; it is also the undoable edit the undo manager keeps.</summary>
    [Serializable]
    public class GoChangedEventArgs : EventArgs, IGoUndoableEdit
    {
        public GoChangedEventArgs() { }

        public GoChangedEventArgs(GoChangedEventArgs e)
        {
            Document = e.Document; Hint = e.Hint; SubHint = e.SubHint; Object = e.Object;
            OldInt = e.OldInt; OldValue = e.OldValue; OldRect = e.OldRect; NewInt = e.NewInt; NewValue = e.NewValue; NewRect = e.NewRect;
        }

        public GoDocument Document { get; set; }
        public int Hint { get; set; }
        public int SubHint { get; set; }
        public object Object { get; set; }
        public GoObject GoObject { get { return Object as GoObject; } }
        public int OldInt { get; set; }
        public object OldValue { get; set; }
        public RectangleF OldRect { get; set; }
        public int NewInt { get; set; }
        public object NewValue { get; set; }
        public RectangleF NewRect { get; set; }

        public int GetInt(bool undo) { return undo ? OldInt : NewInt; }
        public object GetValue(bool undo) { return undo ? OldValue : NewValue; }
        public RectangleF GetRect(bool undo) { return undo ? OldRect : NewRect; }

        public virtual bool CanUndo() { return Document != null; }
        public virtual bool CanRedo() { return Document != null; }
        public virtual void Undo() { if (Document != null) Document.ChangeValue(this, true); }
        public virtual void Redo() { if (Document != null) Document.ChangeValue(this, false); }
        public virtual void Clear() { Object = null; OldValue = null; NewValue = null; }
        public virtual bool IsComplete { get { return true; } }
        public virtual string PresentationName { get { return ""; } }

        public override string ToString() { return "Hint " + Hint + " SubHint " + SubHint + " " + Object; }
    }

    /// <summary>A list of objects with an order; layers and selections build on it.</summary>
    [Serializable]
    public class GoCollection : IGoCollection
    {
        private readonly List<GoObject> myItems = new List<GoObject>();

        public GoCollection() { }

        internal List<GoObject> Items { get { return myItems; } }

        public virtual int Count { get { return myItems.Count; } }
        public bool IsEmpty { get { return Count == 0; } }
        public virtual void Add(GoObject obj) { if (obj != null && !myItems.Contains(obj)) myItems.Add(obj); }
        public virtual void Remove(GoObject obj) { myItems.Remove(obj); }
        public virtual bool Contains(GoObject obj) { return myItems.Contains(obj); }
        public virtual void Clear() { myItems.Clear(); }
        public GoObject[] CopyArray() { return myItems.ToArray(); }
        public void AddRange(IEnumerable<GoObject> coll) { if (coll != null) foreach (GoObject o in coll.ToArray()) Add(o); }
        public void AddRange(IGoCollection coll) { AddRange((IEnumerable<GoObject>)coll); }
        public GoObject First { get { return myItems.Count > 0 ? myItems[0] : null; } }
        public GoObject Last { get { return myItems.Count > 0 ? myItems[myItems.Count - 1] : null; } }

        public GoCollectionEnumerator GetEnumerator() { return new GoCollectionEnumerator(new List<GoObject>(myItems)); }
        IEnumerator<GoObject> IEnumerable<GoObject>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>An ordered set of top-level objects of a document; layers draw bottom to top.</summary>
    [Serializable]
    public class GoLayer : IGoCollection
    {
        internal const int ChangedObject = 901;
        internal const int InsertedObject = 902;
        internal const int RemovedObject = 903;
        internal const int ChangedObjectLayer = 904;

        private readonly List<GoObject> myObjects = new List<GoObject>();
        private GoLayerCollection myLayers;
        private object myIdentifier;
        private bool myAllowView = true, myAllowPrint = true, myAllowSelect = true, myAllowMove = true, myAllowCopy = true,
            myAllowResize = true, myAllowReshape = true, myAllowDelete = true, myAllowInsert = true, myAllowLink = true, myAllowEdit = true;

        internal GoLayer(GoLayerCollection layers) { myLayers = layers; }

        public GoLayerCollection Layers { get { return myLayers; } }
        public GoDocument Document { get { return myLayers != null ? myLayers.Document : null; } }
        public GoView View { get { return myLayers != null ? myLayers.View : null; } }
        public bool IsInDocument { get { return Document != null; } }

        public object Identifier { get { return myIdentifier; } set { myIdentifier = value; } }

        public bool AllowView { get { return myAllowView; } set { if (myAllowView == value) return; myAllowView = value; InvalidateViews(); } }
        public bool AllowPrint { get { return myAllowPrint; } set { myAllowPrint = value; } }
        public bool AllowSelect { get { return myAllowSelect; } set { myAllowSelect = value; } }
        public bool AllowMove { get { return myAllowMove; } set { myAllowMove = value; } }
        public bool AllowCopy { get { return myAllowCopy; } set { myAllowCopy = value; } }
        public bool AllowResize { get { return myAllowResize; } set { myAllowResize = value; } }
        public bool AllowReshape { get { return myAllowReshape; } set { myAllowReshape = value; } }
        public bool AllowDelete { get { return myAllowDelete; } set { myAllowDelete = value; } }
        public bool AllowInsert { get { return myAllowInsert; } set { myAllowInsert = value; } }
        public bool AllowLink { get { return myAllowLink; } set { myAllowLink = value; } }
        public bool AllowEdit { get { return myAllowEdit; } set { myAllowEdit = value; } }

        public int Count { get { return myObjects.Count; } }
        public bool IsEmpty { get { return myObjects.Count == 0; } }
        public bool Contains(GoObject obj) { return obj != null && obj.myLayer == this && obj.myParent == null; }
        public GoObject[] CopyArray() { return myObjects.ToArray(); }
        internal List<GoObject> ObjectList { get { return myObjects; } }

        public GoLayerEnumerator GetEnumerator() { return new GoLayerEnumerator(new List<GoObject>(myObjects)); }
        IEnumerator<GoObject> IEnumerable<GoObject>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }

        /// <summary>Adds a top-level object; an object already in another layer of the same document is moved here.</summary>
        public virtual void Add(GoObject obj)
        {
            if (obj == null) return;
            if (obj.myLayer == this && obj.myParent == null) return;
            GoDocument doc = Document;
            GoLayer old = obj.myLayer;
            if (obj.myParent == null && old != null && old.Document == doc && doc != null)
            {
                old.myObjects.Remove(obj);
                myObjects.Add(obj);
                obj.SetLayer(old, this, obj);
                RaiseChanged(ChangedObjectLayer, 0, obj, 0, old, GoObject.NullRect, 0, this, GoObject.NullRect);
                return;
            }
            if (obj.myParent != null) obj.myParent.Remove(obj);
            else if (old != null) old.Remove(obj);
            InsertInternal(myObjects.Count, obj);
        }

        internal void InsertInternal(int index, GoObject obj)
        {
            if (index < 0 || index > myObjects.Count) index = myObjects.Count;
            myObjects.Insert(index, obj);
            obj.SetLayer(null, this, obj);
            GoDocument doc = Document;
            if (doc != null) GoDocument.ReattachLinks(obj);
            RaiseChanged(InsertedObject, 0, obj, 0, null, GoObject.NullRect, index, this, obj.Bounds);
            // the insertion is seen first (by the document and its Changed handlers), then any new
            // part IDs arrive as ChangedPartID changes
            if (doc != null) GoDocument.AssignPartIDs(doc, obj);
            InvalidateViews();
        }

        /// <summary>Takes a top-level object out of this layer; a node's links leave with it.</summary>
        public virtual void Remove(GoObject obj)
        {
            if (obj == null || obj.myLayer != this) return;
            if (obj.myParent != null) { obj.myParent.Remove(obj); return; }
            int index = myObjects.IndexOf(obj);
            if (index < 0) return;
            GoDocument doc = Document;
            GoDocument.DetachLinks(obj, doc);
            if (obj.myLayer != this) return;
            index = myObjects.IndexOf(obj);
            if (index < 0) return;
            myObjects.RemoveAt(index);
            obj.SetLayer(this, null, obj);
            if (doc != null) doc.UnregisterParts(obj);
            RaiseChanged(RemovedObject, 0, obj, index, this, obj.Bounds, 0, null, GoObject.NullRect);
            obj.NotifyObservers(RemovedObject, index, this, obj.Bounds, 0, null, GoObject.NullRect);
            InvalidateViews();
        }

        public void Clear() { foreach (GoObject o in myObjects.ToArray()) Remove(o); }

        public GoObject PickObject(PointF p, bool selectableOnly)
        {
            if (!myAllowView) return null;
            for (int i = myObjects.Count - 1; i >= 0; i--)
            {
                GoObject o = myObjects[i];
                if (!o.CanView()) continue;
                if (!o.ContainsPoint(p)) continue;
                GoGroup g = o as GoGroup;
                GoObject found = g != null ? g.PickObject(p, selectableOnly) : o;
                if (found == null) continue;
                if (selectableOnly)
                {
                    while (found != null && !found.CanSelect()) found = found.Parent;
                    if (found == null) continue;
                }
                return found;
            }
            return null;
        }

        internal void RaiseChanged(int hint, int subhint, object obj, int oldI, object oldVal, RectangleF oldRect, int newI, object newVal, RectangleF newRect)
        {
            GoDocument doc = Document;
            if (doc != null) doc.RaiseChanged(hint, subhint, obj, oldI, oldVal, oldRect, newI, newVal, newRect);
            else if (View != null) View.Invalidate();
        }

        private void InvalidateViews()
        {
            GoDocument doc = Document;
            if (doc != null) doc.InvalidateViews();
            else if (View != null) View.Invalidate();
        }

        void IGoCollection.Add(GoObject obj) { Add(obj); }
        void IGoCollection.Remove(GoObject obj) { Remove(obj); }

        public override string ToString() { return "GoLayer " + myIdentifier; }
    }

    public struct GoLayerEnumerator : IEnumerator<GoObject>, IEnumerable<GoObject>
    {
        private readonly List<GoObject> myList; private int myIndex;
        internal GoLayerEnumerator(List<GoObject> list) { myList = list; myIndex = -1; }
        public GoObject Current { get { return myList[myIndex]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return myList != null && ++myIndex < myList.Count; }
        public void Reset() { myIndex = -1; }
        public void Dispose() { }
        public GoLayerEnumerator GetEnumerator() { GoLayerEnumerator e = this; e.myIndex = -1; return e; }
        IEnumerator<GoObject> IEnumerable<GoObject>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>The layers of a document (bottom first).</summary>
    [Serializable]
    public class GoLayerCollection : IEnumerable<GoLayer>
    {
        private readonly List<GoLayer> myLayers = new List<GoLayer>();
        private readonly GoDocument myDocument;
        private readonly GoView myView;
        private GoLayer myDefault;

        internal GoLayerCollection(GoDocument doc, GoView view)
        {
            myDocument = doc;
            myView = view;
            myDefault = new GoLayer(this);
            myLayers.Add(myDefault);
        }

        public GoDocument Document { get { return myDocument; } }
        public GoView View { get { return myView; } }
        public int Count { get { return myLayers.Count; } }
        public GoLayer Default { get { return myDefault; } internal set { myDefault = value; } }
        public GoLayer Top { get { return myLayers[myLayers.Count - 1]; } }
        public bool Contains(GoLayer layer) { return myLayers.Contains(layer); }
        public GoLayer[] CopyArray() { return myLayers.ToArray(); }

        public GoLayer Find(object identifier)
        {
            foreach (GoLayer l in myLayers) if (Equals(l.Identifier, identifier)) return l;
            return null;
        }

        public GoLayer CreateNewLayerAfter(GoLayer dest)
        {
            GoLayer l = new GoLayer(this);
            int i = dest == null ? myLayers.Count - 1 : myLayers.IndexOf(dest);
            myLayers.Insert(i + 1, l);
            if (myDocument != null) myDocument.RaiseChanged(GoDocument.InsertedLayer, 0, l, 0, null, GoObject.NullRect, i + 1, null, GoObject.NullRect);
            return l;
        }

        public IEnumerator<GoLayer> GetEnumerator() { return new List<GoLayer>(myLayers).GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }

        internal List<GoLayer> List { get { return myLayers; } }
    }

    /// <summary>The model: layers of objects, part IDs, change events and undo.</summary>
    [Serializable]
    public class GoDocument : IGoCollection
    {
        public const int RepaintAll = 100;
        public const int InsertedLayer = 101;
        public const int StartedTransaction = 104;
        public const int FinishedTransaction = 105;
        public const int AbortedTransaction = 106;
        public const int StartingUndo = 107;
        public const int FinishedUndo = 108;
        public const int StartingRedo = 109;
        public const int FinishedRedo = 110;
        public const int ChangedName = 205;
        public const int ChangedObject = 901;
        public const int InsertedObject = 902;
        public const int RemovedObject = 903;
        public const int ChangedObjectLayer = 904;

        private readonly GoLayerCollection myLayers;
        private GoLayer myLinksLayer;
        private string myName = "";
        private bool myIsModified;
        private bool mySkipsUndoManager;
        private bool myMaintainsPartID = true;
        private int myLastPartID = -1;
        private int myUserFlags;
        private object myUserObject;
        [NonSerialized] private GoUndoManager myUndoManager;
        private readonly Dictionary<int, IGoIdentifiablePart> myParts = new Dictionary<int, IGoIdentifiablePart>();
        [NonSerialized] internal List<GoView> myViews = new List<GoView>();

        [field: NonSerialized]
        public event GoChangedEventHandler Changed;

        public GoDocument()
        {
            myLayers = new GoLayerCollection(this, null);
            myLinksLayer = myLayers.Default;
        }

        public GoLayerCollection Layers { get { return myLayers; } }
        public GoLayer DefaultLayer { get { return myLayers.Default; } set { if (value != null && myLayers.Contains(value)) myLayers.Default = value; } }
        public GoLayer LinksLayer { get { return myLinksLayer ?? DefaultLayer; } set { myLinksLayer = value; } }

        public string Name { get { return myName; } set { string old = myName; if (old == value) return; myName = value; RaiseChanged(ChangedName, 0, null, 0, old, GoObject.NullRect, 0, value, GoObject.NullRect); } }
        public virtual bool IsModified { get { return myIsModified; } set { myIsModified = value; } }
        public int UserFlags { get { return myUserFlags; } set { myUserFlags = value; } }
        public object UserObject { get { return myUserObject; } set { myUserObject = value; } }

        /// <summary>While True, changes are still reported but the undo manager does not record them.</summary>
        public bool SkipsUndoManager { get { return mySkipsUndoManager; } set { mySkipsUndoManager = value; } }

        public GoUndoManager UndoManager
        {
            get { return myUndoManager; }
            set
            {
                if (myUndoManager == value) return;
                if (myUndoManager != null) myUndoManager.RemoveDocument(this);
                myUndoManager = value;
                if (value != null) value.AddDocument(this);
            }
        }

        #region Objects
        public int Count { get { int n = 0; foreach (GoLayer l in myLayers.List) n += l.Count; return n; } }
        public bool IsEmpty { get { return Count == 0; } }

        /// <summary>Adds to the links layer for links, else to the default layer.</summary>
        public virtual void Add(GoObject obj)
        {
            if (obj == null) return;
            if (obj is IGoLink) LinksLayer.Add(obj); else DefaultLayer.Add(obj);
        }

        public virtual void Remove(GoObject obj)
        {
            if (obj == null) return;
            GoObject top = obj;
            if (top.Document != this) return;
            if (top.Parent != null) top.Parent.Remove(top);
            else if (top.Layer != null) top.Layer.Remove(top);
        }

        public bool Contains(GoObject obj) { return obj != null && obj.Parent == null && obj.Document == this; }
        public GoObject[] CopyArray() { return AllObjects().ToArray(); }

        private List<GoObject> AllObjects()
        {
            List<GoObject> all = new List<GoObject>();
            foreach (GoLayer l in myLayers.List) all.AddRange(l.ObjectList);
            return all;
        }

        public GoLayerCollectionObjectEnumerator GetEnumerator() { return new GoLayerCollectionObjectEnumerator(AllObjects()); }
        IEnumerator<GoObject> IEnumerable<GoObject>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }

        public void Clear()
        {
            foreach (GoLayer l in myLayers.List) l.Clear();
        }

        public GoObject PickObject(PointF p, bool selectableOnly)
        {
            for (int i = myLayers.List.Count - 1; i >= 0; i--)
            {
                GoObject o = myLayers.List[i].PickObject(p, selectableOnly);
                if (o != null) return o;
            }
            return null;
        }

        /// <summary>The union of the bounds of the objects in <paramref name="coll"/>.</summary>
        public static RectangleF ComputeBounds(IGoCollection coll, GoView view)
        {
            bool first = true;
            RectangleF r = RectangleF.Empty;
            if (coll == null) return r;
            foreach (GoObject o in coll)
            {
                RectangleF b = o.Bounds;
                if (first) { r = b; first = false; } else r = RectangleF.Union(r, b);
            }
            return r;
        }

        public RectangleF Bounds { get { return ComputeBounds(this, null); } }
        public RectangleF ComputeBounds() { return ComputeBounds(this, null); }
        public PointF TopLeft { get { RectangleF b = Bounds; return new PointF(Math.Min(0, b.X), Math.Min(0, b.Y)); } }
        #endregion

        #region Part IDs
        public bool MaintainsPartID { get { return myMaintainsPartID; } set { myMaintainsPartID = value; if (value) foreach (GoObject o in AllObjects()) AssignPartIDs(this, o); } }
        public int LastPartID { get { return myLastPartID; } set { myLastPartID = value; } }

        public IGoIdentifiablePart FindPart(int id)
        {
            IGoIdentifiablePart p;
            return myParts.TryGetValue(id, out p) ? p : null;
        }

        /// <summary>Gives every identifiable part in <paramref name="obj"/> (parents first) an unused ID.</summary>
        internal static void AssignPartIDs(GoDocument doc, GoObject obj)
        {
            if (doc == null || !doc.myMaintainsPartID || obj == null) return;
            IGoIdentifiablePart part = IdentifiablePartOf(obj);
            if (part != null)
            {
                IGoIdentifiablePart existing;
                int id = part.PartID;
                if (id < 0 || (doc.myParts.TryGetValue(id, out existing) && existing != part))
                {
                    part.PartID = ++doc.myLastPartID;
                }
                else
                {
                    doc.myParts[id] = part;
                    if (id > doc.myLastPartID) doc.myLastPartID = id;
                }
            }
            GoGroup g = obj as GoGroup;
            if (g != null) foreach (GoObject c in g.ChildList.ToArray()) AssignPartIDs(doc, c);
        }

        /// <summary>The part that owns an ID for this object; the real link of a labeled link has none of its own.</summary>
        private static IGoIdentifiablePart IdentifiablePartOf(GoObject obj)
        {
            GoLink l = obj as GoLink;
            if (l != null && l.myOwner != null) return null;
            return obj as IGoIdentifiablePart;
        }

        internal void ReregisterPart(IGoIdentifiablePart part, int oldID)
        {
            IGoIdentifiablePart existing;
            if (oldID >= 0 && myParts.TryGetValue(oldID, out existing) && existing == part) myParts.Remove(oldID);
            int id = part.PartID;
            if (id >= 0)
            {
                myParts[id] = part;
                if (id > myLastPartID) myLastPartID = id;
            }
        }

        internal void UnregisterParts(GoObject obj)
        {
            IGoIdentifiablePart part = IdentifiablePartOf(obj);
            IGoIdentifiablePart existing;
            if (part != null && myParts.TryGetValue(part.PartID, out existing) && existing == part) myParts.Remove(part.PartID);
            GoGroup g = obj as GoGroup;
            if (g != null) foreach (GoObject c in g.ChildList) UnregisterParts(c);
        }
        #endregion

        #region Links leaving and rejoining with their nodes
        private static void CollectPorts(GoObject obj, List<IGoPort> ports)
        {
            IGoPort p = obj as IGoPort;
            if (p != null) ports.Add(p);
            GoGroup g = obj as GoGroup;
            if (g != null && !(obj is IGoLink)) foreach (GoObject c in g.ChildList) CollectPorts(c, ports);
        }

        /// <summary>When a node or port leaves, the links at its ports leave too (or are unhooked when not in a document).</summary>
        internal static void DetachLinks(GoObject obj, GoDocument doc)
        {
            GoLink real = obj as GoLink ?? (obj is GoLabeledLink ? ((GoLabeledLink)obj).RealLink : null);
            if (real != null && obj.Parent == null) { real.Detach(); return; }
            List<IGoPort> ports = new List<IGoPort>();
            CollectPorts(obj, ports);
            foreach (IGoPort p in ports)
            {
                foreach (IGoLink l in p.Links)
                {
                    GoObject lo = l.GoObject;
                    if (lo == null) continue;
                    if (lo.Layer != null && lo.Parent == null) lo.Layer.Remove(lo);
                    else
                    {
                        GoLink rl = lo as GoLink ?? (lo is GoLabeledLink ? ((GoLabeledLink)lo).RealLink : null);
                        if (rl != null) rl.Detach();
                    }
                }
            }
        }

        internal static void ReattachLinks(GoObject obj)
        {
            GoLink real = obj as GoLink ?? (obj is GoLabeledLink ? ((GoLabeledLink)obj).RealLink : null);
            if (real != null && real.myDetached) real.Reattach();
        }
        #endregion

        #region Change events, transactions and undo
        internal void RaiseChanged(int hint, int subhint, object obj, int oldI, object oldVal, RectangleF oldRect, int newI, object newVal, RectangleF newRect)
        {
            GoChangedEventArgs e = new GoChangedEventArgs
            {
                Document = this, Hint = hint, SubHint = subhint, Object = obj,
                OldInt = oldI, OldValue = oldVal, OldRect = oldRect, NewInt = newI, NewValue = newVal, NewRect = newRect
            };
            OnChanged(e);
        }

        /// <summary>Records the change for undo, marks the document modified, then raises Changed.</summary>
        protected virtual void OnChanged(GoChangedEventArgs evt)
        {
            if (evt.Hint >= ChangedObject && evt.Hint <= ChangedObjectLayer || evt.Hint == InsertedLayer)
            {
                if (!mySkipsUndoManager && myUndoManager != null) myUndoManager.DocumentChanged(this, evt);
                if (!mySkipsUndoManager && !IsPartIDChange(evt)) myIsModified = true;
            }
            GoChangedEventHandler h = Changed;
            if (h != null) h(this, evt);
        }

        private static bool IsPartIDChange(GoChangedEventArgs e)
        {
            if (e.Hint != ChangedObject) return false;
            return e.SubHint == GoNode.ChangedPartID || e.SubHint == GoPort.ChangedPartID || e.SubHint == GoLink.ChangedPartID || e.SubHint == GoComment.ChangedPartID;
        }

        internal static bool IsUndoable(GoChangedEventArgs e) { return !IsPartIDChange(e); }

        /// <summary>Applies one recorded change backwards (undo) or forwards (redo).</summary>
        public virtual void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            GoObject obj = e.GoObject;
            switch (e.Hint)
            {
                case ChangedObject:
                    if (obj != null) obj.ChangeValue(e, undo);
                    break;
                case InsertedObject:
                    if (obj == null) break;
                    if (undo) { if (obj.Layer != null) obj.Layer.Remove(obj); }
                    else { GoLayer l = e.NewValue as GoLayer ?? DefaultLayer; if (obj.Layer != l) l.InsertInternal(e.NewInt, obj); }
                    break;
                case RemovedObject:
                    if (obj == null) break;
                    if (undo) { GoLayer l = e.OldValue as GoLayer ?? DefaultLayer; if (obj.Layer != l) l.InsertInternal(e.OldInt, obj); }
                    else if (obj.Layer != null) obj.Layer.Remove(obj);
                    break;
                case ChangedObjectLayer:
                    if (obj == null) break;
                    GoLayer target = (GoLayer)(undo ? e.OldValue : e.NewValue);
                    if (target != null) target.Add(obj);
                    break;
            }
        }

        public bool StartTransaction()
        {
            if (myUndoManager != null) return myUndoManager.StartTransaction();
            RaiseChanged(StartedTransaction, 0, null, 0, null, GoObject.NullRect, 0, null, GoObject.NullRect);
            return true;
        }

        public bool FinishTransaction(string tname)
        {
            if (myUndoManager != null) return myUndoManager.FinishTransaction(tname);
            RaiseChanged(FinishedTransaction, 0, null, 0, null, GoObject.NullRect, 0, tname, GoObject.NullRect);
            return true;
        }

        public bool AbortTransaction()
        {
            if (myUndoManager != null) return myUndoManager.AbortTransaction();
            RaiseChanged(AbortedTransaction, 0, null, 0, null, GoObject.NullRect, 0, null, GoObject.NullRect);
            return true;
        }

        public bool CanUndo() { return myUndoManager != null && myUndoManager.CanUndo(); }
        public bool CanRedo() { return myUndoManager != null && myUndoManager.CanRedo(); }
        public void Undo() { if (CanUndo()) myUndoManager.Undo(); }
        public void Redo() { if (CanRedo()) myUndoManager.Redo(); }

        /// <summary>Repaints every view showing this document.</summary>
        public void InvalidateViews()
        {
            if (myViews == null) return;
            foreach (GoView v in myViews.ToArray()) v.Invalidate();
        }
        #endregion

        #region Copying
        public GoCopyDictionary CopyFromCollection(IGoCollection coll) { return CopyFromCollection(coll, false, false, new SizeF(), null); }

        /// <summary>
        /// Copies the objects of <paramref name="coll"/> (and links between them) into this document, moved by
        /// <paramref name="offset"/>; returns the map from originals to copies.
        /// </summary>
        public virtual GoCopyDictionary CopyFromCollection(IGoCollection coll, bool copyableOnly, bool dragging, SizeF offset, GoCopyDictionary env)
        {
            if (env == null) env = new GoCopyDictionary();
            if (coll == null) return env;
            List<GoObject> tops = new List<GoObject>();
            foreach (GoObject o in coll)
            {
                GoObject t = o.TopLevelObject;
                if (tops.Contains(t)) continue;
                if (copyableOnly && !t.CanCopy()) continue;
                tops.Add(t);
            }
            // a link is copied only when both its end nodes are copied too
            List<GoObject> nodes = tops.Where(o => !(o is IGoLink)).ToList();
            List<GoObject> links = new List<GoObject>();
            foreach (GoObject t in tops.Where(o => o is IGoLink))
            {
                IGoLink l = (IGoLink)t;
                if (EndCopied(l.FromPort, nodes) && EndCopied(l.ToPort, nodes)) links.Add(t);
            }
            foreach (GoObject o in nodes) env.CopyComplete(o);
            foreach (GoObject o in links) env.CopyComplete(o);
            env.FinishDelayedCopies();
            foreach (GoObject o in links) { GoObject c = env[o] as GoObject; if (c != null) MoveBy(c, offset); }
            foreach (GoObject o in nodes) { GoObject c = env[o] as GoObject; if (c != null) MoveBy(c, offset); }
            foreach (GoObject o in nodes.Concat(links))
            {
                GoObject c = env[o] as GoObject;
                if (c == null) continue;
                GoLayer dest = null;
                if (o.Layer != null && o.Layer.Document == this) dest = o.Layer;
                if (dest == null) { Add(c); }
                else dest.Add(c);
            }
            return env;
        }

        private static bool EndCopied(IGoPort p, List<GoObject> nodes)
        {
            if (p == null || p.GoObject == null) return false;
            return nodes.Contains(p.GoObject.TopLevelObject);
        }

        private static void MoveBy(GoObject o, SizeF offset)
        {
            if (offset.Width == 0 && offset.Height == 0) return;
            RectangleF b = o.Bounds;
            o.Position = new PointF(b.X + offset.Width, b.Y + offset.Height);
        }
        #endregion
    }
}
