// Stand-in for Northwoods GoDiagram (no registry serves it): written from the calls that parts BaslerIXSATROLogicLibrary and BaslerIXSATROLogicLibrary2
// make, holding only what they use. GoObject is the base of everything drawn in a GoDocument.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Northwoods.Go
{
    /// <summary>Base of every diagram object: bounds, flags, parent/layer membership, change notification.</summary>
    [Serializable]
    public abstract class GoObject
    {
        // Spots name points of an object's bounds; the values are flags so callers can compare them.
        public const int NoSpot = 0;
        public const int Middle = 1;
        public const int TopLeft = 2;
        public const int TopRight = 4;
        public const int BottomRight = 8;
        public const int BottomLeft = 16;
        public const int MiddleTop = 32;
        public const int TopCenter = 32;
        public const int MiddleRight = 64;
        public const int MiddleBottom = 128;
        public const int BottomCenter = 128;
        public const int MiddleLeft = 256;

        // Subhints raised by GoObject.Changed.
        public const int ChangedBounds = 1001;
        public const int ChangedVisible = 1003;
        public const int ChangedSelectable = 1004;
        public const int ChangedMovable = 1005;
        public const int ChangedCopyable = 1006;
        public const int ChangedResizable = 1007;
        public const int ChangedReshapable = 1008;
        public const int ChangedDeletable = 1009;
        public const int ChangedEditable = 1010;
        public const int ChangedAutoRescales = 1011;
        public const int ChangedResizeRealtime = 1012;
        public const int ChangedShadowed = 1013;
        public const int ChangedAddedObserver = 1014;
        public const int ChangedRemovedObserver = 1015;
        public const int ChangedPrintable = 1017;
        public const int ChangedUserFlags = 1018;
        public const int ChangedUserObject = 1019;

        const int FlagVisible = 1, FlagSelectable = 2, FlagMovable = 4, FlagCopyable = 8, FlagResizable = 16,
            FlagReshapable = 32, FlagDeletable = 64, FlagEditable = 128, FlagAutoRescales = 256,
            FlagResizesRealtime = 512, FlagShadowed = 1024, FlagPrintable = 2048, FlagInvalidBounds = 4096;

        private RectangleF myBounds = new RectangleF(0, 0, 10, 10);
        private int myFlags = FlagVisible | FlagSelectable | FlagMovable | FlagCopyable | FlagResizable | FlagReshapable |
                              FlagDeletable | FlagAutoRescales | FlagPrintable;
        internal GoGroup myParent;
        internal GoLayer myLayer;
        private object myUserObject;
        private int myUserFlags;
        private List<GoObject> myObservers;
        [NonSerialized] private bool mySuspendsUpdates;

        protected GoObject() { }

        #region Geometry
        public virtual RectangleF Bounds
        {
            get { return myBounds; }
            set
            {
                RectangleF old = myBounds;
                if (value.Width < 0) value.Width = 0;
                if (value.Height < 0) value.Height = 0;
                if (old == value) return;
                myBounds = value;
                Changed(ChangedBounds, 0, null, old, 0, null, value);
                OnBoundsChanged(old);
            }
        }

        /// <summary>Sets the bounds field without any notification; used by groups while recomputing.</summary>
        internal void SetBoundsQuietly(RectangleF r) { myBounds = r; }

        protected virtual void OnBoundsChanged(RectangleF old)
        {
            GoGroup p = myParent;
            if (p != null) p.OnChildBoundsChanged(this, old);
        }

        public PointF Position
        {
            get { return new PointF(Bounds.X, Bounds.Y); }
            set { RectangleF b = Bounds; Bounds = new RectangleF(value.X, value.Y, b.Width, b.Height); }
        }

        /// <summary>The point a user thinks of as the object's place; by default its top-left corner.</summary>
        public virtual PointF Location
        {
            get { return Position; }
            set { Position = value; }
        }

        public float Left { get { return Bounds.X; } set { RectangleF b = Bounds; Bounds = new RectangleF(value, b.Y, b.Width, b.Height); } }
        public float Top { get { return Bounds.Y; } set { RectangleF b = Bounds; Bounds = new RectangleF(b.X, value, b.Width, b.Height); } }
        public float Width { get { return Bounds.Width; } set { RectangleF b = Bounds; Bounds = new RectangleF(b.X, b.Y, value, b.Height); } }
        public float Height { get { return Bounds.Height; } set { RectangleF b = Bounds; Bounds = new RectangleF(b.X, b.Y, b.Width, value); } }
        public float Right { get { return Bounds.Right; } }
        public float Bottom { get { return Bounds.Bottom; } }
        public SizeF Size { get { return Bounds.Size; } set { RectangleF b = Bounds; Bounds = new RectangleF(b.X, b.Y, value.Width, value.Height); } }

        public PointF Center
        {
            get { return GetSpotLocation(Middle); }
            set { SetSpotLocation(Middle, value); }
        }

        public virtual PointF GetSpotLocation(int spot)
        {
            RectangleF r = Bounds;
            switch (spot)
            {
                case TopLeft: return new PointF(r.X, r.Y);
                case TopRight: return new PointF(r.Right, r.Y);
                case BottomRight: return new PointF(r.Right, r.Bottom);
                case BottomLeft: return new PointF(r.X, r.Bottom);
                case MiddleTop: return new PointF(r.X + r.Width / 2, r.Y);
                case MiddleRight: return new PointF(r.Right, r.Y + r.Height / 2);
                case MiddleBottom: return new PointF(r.X + r.Width / 2, r.Bottom);
                case MiddleLeft: return new PointF(r.X, r.Y + r.Height / 2);
                default: return new PointF(r.X + r.Width / 2, r.Y + r.Height / 2);
            }
        }

        /// <summary>Moves the object so that the given spot lands on <paramref name="p"/>.</summary>
        public virtual void SetSpotLocation(int spot, PointF p)
        {
            PointF cur = GetSpotLocation(spot);
            RectangleF b = Bounds;
            Position = new PointF(b.X + p.X - cur.X, b.Y + p.Y - cur.Y);
        }

        public virtual bool ContainsPoint(PointF p)
        {
            RectangleF r = Bounds;
            r.Inflate(0.5f, 0.5f);
            return r.Contains(p);
        }

        /// <summary>Lets an object restrict where a drag may put it.</summary>
        public virtual PointF ComputeMove(PointF origLoc, PointF newLoc) { return newLoc; }

        /// <summary>Moves by a document offset, through ComputeMove.</summary>
        public virtual void DoMove(GoView view, PointF origLoc, PointF newLoc)
        {
            Location = ComputeMove(origLoc, newLoc);
        }

        /// <summary>Changes size keeping the given spot where it is (used when text or icons change size).</summary>
        internal void ResizeKeepingSpot(SizeF newSize, int spot)
        {
            PointF keep = GetSpotLocation(spot == NoSpot ? TopLeft : spot);
            RectangleF b = Bounds;
            RectangleF nb = new RectangleF(b.X, b.Y, newSize.Width, newSize.Height);
            // place nb so that the spot stays at keep
            float fx = SpotFractionX(spot), fy = SpotFractionY(spot);
            nb.X = keep.X - fx * newSize.Width;
            nb.Y = keep.Y - fy * newSize.Height;
            Bounds = nb;
        }

        internal static float SpotFractionX(int spot)
        {
            switch (spot)
            {
                case TopRight: case BottomRight: case MiddleRight: return 1;
                case Middle: case MiddleTop: case MiddleBottom: return 0.5f;
                default: return 0;
            }
        }

        internal static float SpotFractionY(int spot)
        {
            switch (spot)
            {
                case BottomLeft: case BottomRight: case MiddleBottom: return 1;
                case Middle: case MiddleLeft: case MiddleRight: return 0.5f;
                default: return 0;
            }
        }
        #endregion

        #region Flags
        private bool GetFlag(int f) { return (myFlags & f) != 0; }
        private void SetFlag(int f, bool v, int subhint)
        {
            bool old = GetFlag(f);
            if (old == v) return;
            if (v) myFlags |= f; else myFlags &= ~f;
            if (subhint != 0) Changed(subhint, 0, old, NullRect, 0, v, NullRect);
        }
        internal static readonly RectangleF NullRect = new RectangleF();

        public virtual bool Visible { get { return GetFlag(FlagVisible); } set { SetFlag(FlagVisible, value, ChangedVisible); InvalidateViews(); } }
        public virtual bool Printable { get { return GetFlag(FlagPrintable); } set { SetFlag(FlagPrintable, value, ChangedPrintable); } }
        public virtual bool Selectable { get { return GetFlag(FlagSelectable); } set { SetFlag(FlagSelectable, value, ChangedSelectable); } }
        public virtual bool Movable { get { return GetFlag(FlagMovable); } set { SetFlag(FlagMovable, value, ChangedMovable); } }
        public virtual bool Copyable { get { return GetFlag(FlagCopyable); } set { SetFlag(FlagCopyable, value, ChangedCopyable); } }
        public virtual bool Resizable { get { return GetFlag(FlagResizable); } set { SetFlag(FlagResizable, value, ChangedResizable); } }
        public virtual bool Reshapable { get { return GetFlag(FlagReshapable); } set { SetFlag(FlagReshapable, value, ChangedReshapable); } }
        public virtual bool Deletable { get { return GetFlag(FlagDeletable); } set { SetFlag(FlagDeletable, value, ChangedDeletable); } }
        public virtual bool Editable { get { return GetFlag(FlagEditable); } set { SetFlag(FlagEditable, value, ChangedEditable); } }
        public virtual bool AutoRescales { get { return GetFlag(FlagAutoRescales); } set { SetFlag(FlagAutoRescales, value, ChangedAutoRescales); } }
        public virtual bool ResizesRealtime { get { return GetFlag(FlagResizesRealtime); } set { SetFlag(FlagResizesRealtime, value, ChangedResizeRealtime); } }
        public virtual bool Shadowed { get { return GetFlag(FlagShadowed); } set { SetFlag(FlagShadowed, value, ChangedShadowed); } }

        /// <summary>Setting True makes a group recompute its bounds from its children now.</summary>
        public bool InvalidBounds
        {
            get { return GetFlag(FlagInvalidBounds); }
            set
            {
                if (value) { myFlags |= FlagInvalidBounds; OnInvalidBounds(); myFlags &= ~FlagInvalidBounds; }
                else myFlags &= ~FlagInvalidBounds;
            }
        }
        internal virtual void OnInvalidBounds() { }

        /// <summary>While True, changes are not reported to observers, the document, or the undo manager.</summary>
        public virtual bool SuspendsUpdates
        {
            get
            {
                for (GoObject o = this; o != null; o = o.myParent) if (o.mySuspendsUpdates) return true;
                return false;
            }
            set { mySuspendsUpdates = value; if (!value) InvalidateViews(); }
        }

        public object UserObject
        {
            get { return myUserObject; }
            set { object old = myUserObject; if (old == value) return; myUserObject = value; Changed(ChangedUserObject, 0, old, NullRect, 0, value, NullRect); }
        }

        public int UserFlags
        {
            get { return myUserFlags; }
            set { int old = myUserFlags; if (old == value) return; myUserFlags = value; Changed(ChangedUserFlags, old, null, NullRect, value, null, NullRect); }
        }
        #endregion

        #region Membership
        public GoGroup Parent { get { return myParent; } }

        public GoObject TopLevelObject
        {
            get { GoObject o = this; while (o.myParent != null) o = o.myParent; return o; }
        }

        /// <summary>The nearest node (including this object) going up the parent chain.</summary>
        public GoObject ParentNode
        {
            get
            {
                for (GoObject o = this; o != null; o = o.myParent) if (o is IGoNode) return o;
                return TopLevelObject;
            }
        }

        public GoLayer Layer { get { return myLayer; } }
        public GoDocument Document { get { return myLayer != null ? myLayer.Document : null; } }
        public virtual GoView View { get { return myLayer != null ? myLayer.View : null; } }
        public bool IsInDocument { get { return Document != null; } }

        /// <summary>True if <paramref name="other"/> is this object or one of its descendants.</summary>
        public bool IsChildOf(GoObject other)
        {
            for (GoObject o = myParent; o != null; o = o.myParent) if (o == other) return true;
            return false;
        }

        internal void SetLayer(GoLayer oldLayer, GoLayer newLayer, GoObject mainObject)
        {
            myLayer = newLayer;
            GoGroup g = this as GoGroup;
            if (g != null) foreach (GoObject c in g.ChildList.ToArray()) c.SetLayer(oldLayer, newLayer, mainObject);
            OnLayerChanged(oldLayer, newLayer, mainObject);
        }

        protected virtual void OnLayerChanged(GoLayer oldlayer, GoLayer newlayer, GoObject mainObj) { }

        /// <summary>Removes this object from its group, or else from its layer.</summary>
        public void Remove()
        {
            if (myParent != null) myParent.Remove(this);
            else if (myLayer != null) myLayer.Remove(this);
        }
        #endregion

        #region Observers and change notification
        public void AddObserver(GoObject obj)
        {
            if (obj == null) return;
            if (myObservers == null) myObservers = new List<GoObject>();
            if (myObservers.Contains(obj)) return;
            myObservers.Add(obj);
            Changed(ChangedAddedObserver, 0, null, NullRect, 0, obj, NullRect);
        }

        public void RemoveObserver(GoObject obj)
        {
            if (myObservers == null || !myObservers.Remove(obj)) return;
            Changed(ChangedRemovedObserver, 0, obj, NullRect, 0, null, NullRect);
            if (obj != null && !SuspendsUpdates)
                obj.OnObservedChanged(this, ChangedRemovedObserver, 0, obj, NullRect, 0, null, NullRect);
        }

        protected virtual void OnObservedChanged(GoObject observed, int subhint, int oldI, object oldVal, RectangleF oldRect, int newI, object newVal, RectangleF newRect) { }

        internal void NotifyObservers(int subhint, int oldI, object oldVal, RectangleF oldRect, int newI, object newVal, RectangleF newRect)
        {
            if (myObservers == null) return;
            foreach (GoObject o in myObservers.ToArray())
                o.OnObservedChanged(this, subhint, oldI, oldVal, oldRect, newI, newVal, newRect);
        }

        /// <summary>
        /// Reports a property change: to observers, then to the document (which records it for undo and
        /// tells its views).
        /// </summary>
        public virtual void Changed(int subhint, int oldI, object oldVal, RectangleF oldRect, int newI, object newVal, RectangleF newRect)
        {
            if (SuspendsUpdates) return;
            NotifyObservers(subhint, oldI, oldVal, oldRect, newI, newVal, newRect);
            GoLayer layer = myLayer;
            if (layer != null) layer.RaiseChanged(GoLayer.ChangedObject, subhint, this, oldI, oldVal, oldRect, newI, newVal, newRect);
        }

        /// <summary>Applies the old (undo) or new (redo) value recorded in <paramref name="e"/>.</summary>
        public virtual void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            switch (e.SubHint)
            {
                case ChangedBounds: Bounds = e.GetRect(undo); break;
                case ChangedVisible: Visible = (bool)e.GetValue(undo); break;
                case ChangedSelectable: Selectable = (bool)e.GetValue(undo); break;
                case ChangedMovable: Movable = (bool)e.GetValue(undo); break;
                case ChangedCopyable: Copyable = (bool)e.GetValue(undo); break;
                case ChangedResizable: Resizable = (bool)e.GetValue(undo); break;
                case ChangedReshapable: Reshapable = (bool)e.GetValue(undo); break;
                case ChangedDeletable: Deletable = (bool)e.GetValue(undo); break;
                case ChangedEditable: Editable = (bool)e.GetValue(undo); break;
                case ChangedAutoRescales: AutoRescales = (bool)e.GetValue(undo); break;
                case ChangedResizeRealtime: ResizesRealtime = (bool)e.GetValue(undo); break;
                case ChangedShadowed: Shadowed = (bool)e.GetValue(undo); break;
                case ChangedPrintable: Printable = (bool)e.GetValue(undo); break;
                case ChangedUserFlags: UserFlags = e.GetInt(undo); break;
                case ChangedUserObject: UserObject = e.GetValue(undo); break;
                case ChangedAddedObserver:
                    if (undo) { if (myObservers != null) myObservers.Remove((GoObject)e.NewValue); }
                    else { if (myObservers == null) myObservers = new List<GoObject>(); if (!myObservers.Contains((GoObject)e.NewValue)) myObservers.Add((GoObject)e.NewValue); }
                    break;
                case ChangedRemovedObserver:
                    if (undo) { if (myObservers == null) myObservers = new List<GoObject>(); if (!myObservers.Contains((GoObject)e.OldValue)) myObservers.Add((GoObject)e.OldValue); }
                    else if (myObservers != null) myObservers.Remove((GoObject)e.OldValue);
                    break;
            }
        }

        public void InvalidateViews()
        {
            GoDocument doc = Document;
            if (doc != null && !SuspendsUpdates) doc.InvalidateViews();
        }
        #endregion

        #region Permissions
        public virtual bool CanView()
        {
            if (!Visible) return false;
            if (myParent != null) return myParent.CanView();
            return myLayer == null || myLayer.AllowView;
        }

        public virtual bool CanPrint()
        {
            if (!Visible || !Printable) return false;
            if (myParent != null) return myParent.CanPrint();
            return myLayer == null || myLayer.AllowPrint;
        }

        public virtual bool CanSelect() { return Selectable && (myLayer == null || myLayer.AllowSelect); }
        public virtual bool CanMove() { return Movable && (myLayer == null || myLayer.AllowMove); }
        public virtual bool CanCopy() { return Copyable && (myLayer == null || myLayer.AllowCopy); }
        public virtual bool CanResize() { return Resizable && (myLayer == null || myLayer.AllowResize); }
        public virtual bool CanReshape() { return Reshapable && (myLayer == null || myLayer.AllowReshape); }
        public virtual bool CanDelete() { return Deletable && (myLayer == null || myLayer.AllowDelete); }
        public virtual bool CanEdit() { return Editable && (myLayer == null || myLayer.AllowEdit); }
        #endregion

        #region Copying
        /// <summary>Makes a shallow copy that is not yet in any group or layer; groups copy their children through <paramref name="env"/>.</summary>
        public virtual GoObject CopyObject(GoCopyDictionary env)
        {
            GoObject copy = (GoObject)MemberwiseClone();
            copy.myParent = null;
            copy.myLayer = null;
            copy.mySuspendsUpdates = false;
            copy.myObservers = null;
            if (myObservers != null) env.AddDelayed(this);
            return copy;
        }

        /// <summary>Called once every object in a copy is made, to map references to other copied objects.</summary>
        public virtual void CopyObjectDelayed(GoCopyDictionary env, GoObject newobj)
        {
            if (myObservers == null) return;
            foreach (GoObject o in myObservers)
            {
                GoObject mapped = env[o] as GoObject;
                if (mapped != null) newobj.AddObserver(mapped);
            }
        }
        #endregion

        #region Interaction
        public virtual bool OnSingleClick(GoInputEventArgs evt, GoView view) { return false; }
        public virtual bool OnDoubleClick(GoInputEventArgs evt, GoView view) { return false; }

        public virtual bool OnContextClick(GoInputEventArgs evt, GoView view)
        {
            GoContextMenu menu = GetContextMenu(view);
            if (menu == null || menu.MenuItems.Count == 0) return false;
            menu.Show(view, evt.ViewPoint);
            return true;
        }

        public virtual GoContextMenu GetContextMenu(GoView view) { return null; }

        /// <summary>Called when the mouse passes from <paramref name="from"/> to <paramref name="to"/>; True means handled.</summary>
        public virtual bool OnEnterLeave(GoObject from, GoObject to, GoView view) { return false; }

        public virtual string GetToolTip(GoView view) { return null; }

        public virtual void AddSelectionHandles(GoSelection sel, GoObject selectedObject)
        {
            RemoveSelectionHandles(sel);
            if (CanResize() || CanReshape()) sel.CreateResizeHandles(this, selectedObject);
            else sel.CreateBoundingHandle(this, selectedObject);
        }

        public virtual void RemoveSelectionHandles(GoSelection sel) { sel.RemoveHandles(this); }

        /// <summary>The object that stands for this one when it is selected: usually itself.</summary>
        public virtual GoObject SelectionObject { get { return this; } }
        #endregion

        #region Painting
        public virtual void Paint(Graphics g, GoView view) { }

        /// <summary>How far a shadow is drawn from the object.</summary>
        public virtual SizeF GetShadowOffset(GoView view) { return view != null ? view.ShadowOffset : new SizeF(5, 5); }
        public virtual Brush GetShadowBrush(GoView view) { return new SolidBrush(view != null ? view.ShadowColor : Color.FromArgb(63, Color.Gray)); }
        public virtual Pen GetShadowPen(GoView view, float width) { return new Pen(view != null ? view.ShadowColor : Color.FromArgb(63, Color.Gray), width); }

        /// <summary>The area painting may touch, a little more than the bounds for pens and shadows.</summary>
        public virtual RectangleF ExpandPaintBounds(RectangleF rect, GoView view)
        {
            rect.Inflate(4, 4);
            return rect;
        }
        #endregion

        public override string ToString() { return GetType().Name; }
    }

    /// <summary>Maps original objects to their copies during a copy operation.</summary>
    [Serializable]
    public class GoCopyDictionary : Hashtable
    {
        private readonly List<GoObject> myDelayeds = new List<GoObject>();

        public GoCopyDictionary() { }

        internal void AddDelayed(GoObject o) { if (!myDelayeds.Contains(o)) myDelayeds.Add(o); }

        /// <summary>Copies <paramref name="obj"/> once; later calls return the same copy.</summary>
        public GoObject CopyComplete(GoObject obj)
        {
            if (obj == null) return null;
            object existing = this[obj];
            if (existing != null) return (GoObject)existing;
            GoObject copy = obj.CopyObject(this);
            if (copy != null) this[obj] = copy;
            return copy;
        }

        public void FinishDelayedCopies()
        {
            for (int i = 0; i < myDelayeds.Count; i++)
            {
                GoObject orig = myDelayeds[i];
                GoObject copy = this[orig] as GoObject;
                if (copy != null) orig.CopyObjectDelayed(this, copy);
            }
            myDelayeds.Clear();
        }
    }
}
