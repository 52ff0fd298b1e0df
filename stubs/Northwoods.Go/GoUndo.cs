// Stand-in for Northwoods GoDiagram (no registry serves it): transactions, undo/redo and the view's
// selection with its handles, written from the calls parts BaslerIXSATROLogicLibrary and BaslerIXSATROLogicLibrary2 make.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace Northwoods.Go
{
    public interface IGoUndoableEdit
    {
        bool CanUndo();
        bool CanRedo();
        void Undo();
        void Redo();
        void Clear();
        bool IsComplete { get; }
        string PresentationName { get; }
    }

    /// <summary>The changes made in one transaction, undone and redone together.</summary>
    [Serializable]
    public class GoUndoManagerCompoundEdit : IGoUndoableEdit
    {
        private readonly List<IGoUndoableEdit> myEdits = new List<IGoUndoableEdit>();
        private bool myIsComplete;
        private string myName = "";

        public List<IGoUndoableEdit> AllEdits { get { return myEdits; } }

        public void AddEdit(IGoUndoableEdit edit) { if (!myIsComplete && edit != null) myEdits.Add(edit); }

        public bool IsComplete { get { return myIsComplete; } set { myIsComplete = value; } }
        public string PresentationName { get { return myName; } set { myName = value ?? ""; } }

        public bool CanUndo() { return myIsComplete && myEdits.Count > 0; }
        public bool CanRedo() { return myIsComplete && myEdits.Count > 0; }

        public void Undo()
        {
            for (int i = myEdits.Count - 1; i >= 0; i--) myEdits[i].Undo();
        }

        public void Redo()
        {
            for (int i = 0; i < myEdits.Count; i++) myEdits[i].Redo();
        }

        public void Clear() { foreach (IGoUndoableEdit e in myEdits) e.Clear(); myEdits.Clear(); }
    }

    /// <summary>Records document changes in transactions and undoes/redoes them.</summary>
    public class GoUndoManager
    {
        private readonly List<GoDocument> myDocuments = new List<GoDocument>();
        private readonly List<GoUndoManagerCompoundEdit> myEdits = new List<GoUndoManagerCompoundEdit>();
        private int myCurrentIndex = -1;
        private GoUndoManagerCompoundEdit myCompound;
        private int myLevel;
        private bool myIsUndoing, myIsRedoing;
        /// <summary>
        /// The number of kept transactions is fixed at 999 here, and the oldest is dropped once
        /// that is exceeded. Northwoods' GoUndoManager exposes this limit as its settable
        /// MaximumEditCount property.
        /// </summary>
        private const int myMaximumEditCount = 999;

        public GoUndoManager() { }

        internal void AddDocument(GoDocument doc) { if (!myDocuments.Contains(doc)) myDocuments.Add(doc); }
        internal void RemoveDocument(GoDocument doc) { myDocuments.Remove(doc); }

        public bool IsUndoing { get { return myIsUndoing; } }

        private GoUndoManagerCompoundEdit EditToUndo { get { return myCurrentIndex >= 0 && myCurrentIndex < myEdits.Count ? myEdits[myCurrentIndex] : null; } }
        private GoUndoManagerCompoundEdit EditToRedo { get { return myCurrentIndex + 1 < myEdits.Count ? myEdits[myCurrentIndex + 1] : null; } }

        public string UndoPresentationName { get { var e = EditToUndo; return e != null ? GetPresentationName(e.PresentationName) : ""; } }
        public string RedoPresentationName { get { var e = EditToRedo; return e != null ? GetPresentationName(e.PresentationName) : ""; } }

        /// <summary>The text shown for a transaction name; override to translate.</summary>
        public virtual string GetPresentationName(string tname) { return tname ?? ""; }

        public virtual bool CanUndo() { return myLevel == 0 && !myIsUndoing && !myIsRedoing && EditToUndo != null && EditToUndo.CanUndo(); }
        public virtual bool CanRedo() { return myLevel == 0 && !myIsUndoing && !myIsRedoing && EditToRedo != null && EditToRedo.CanRedo(); }

        public virtual bool StartTransaction()
        {
            myLevel++;
            if (myLevel == 1) myCompound = new GoUndoManagerCompoundEdit();
            if (myLevel == 1) Raise(GoDocument.StartedTransaction, null, null);
            return true;
        }

        public virtual bool FinishTransaction(string tname)
        {
            if (myLevel > 0) myLevel--;
            if (myLevel > 0) return false;
            GoUndoManagerCompoundEdit edit = myCompound;
            myCompound = null;
            if (edit == null) edit = new GoUndoManagerCompoundEdit();
            edit.PresentationName = tname;
            edit.IsComplete = true;
            bool recorded = edit.AllEdits.Count > 0;
            if (recorded)
            {
                if (myCurrentIndex + 1 < myEdits.Count) myEdits.RemoveRange(myCurrentIndex + 1, myEdits.Count - myCurrentIndex - 1);
                myEdits.Add(edit);
                if (myEdits.Count > myMaximumEditCount) myEdits.RemoveAt(0);
                myCurrentIndex = myEdits.Count - 1;
            }
            Raise(GoDocument.FinishedTransaction, edit, tname);
            return recorded;
        }

        public virtual bool AbortTransaction()
        {
            if (myLevel == 0) return false;
            myLevel = 0;
            GoUndoManagerCompoundEdit edit = myCompound;
            myCompound = null;
            if (edit != null && edit.AllEdits.Count > 0)
            {
                edit.IsComplete = true;
                myIsUndoing = true;
                try { edit.Undo(); } finally { myIsUndoing = false; }
            }
            Raise(GoDocument.AbortedTransaction, edit, null);
            return true;
        }

        /// <summary>Called by a document for every change; records it unless undoing or redoing.</summary>
        public virtual void DocumentChanged(object sender, GoChangedEventArgs e)
        {
            if (myIsUndoing || myIsRedoing) return;
            if (!GoDocument.IsUndoable(e)) return;
            // changes made outside any transaction are not undoable
            if (myLevel == 0 || myCompound == null) return;
            myCompound.AddEdit(new GoChangedEventArgs(e));
        }

        public virtual void Undo()
        {
            GoUndoManagerCompoundEdit edit = EditToUndo;
            if (edit == null || !CanUndo()) return;
            Raise(GoDocument.StartingUndo, edit, null);
            myIsUndoing = true;
            try { edit.Undo(); myCurrentIndex--; }
            finally { myIsUndoing = false; }
            Raise(GoDocument.FinishedUndo, edit, null);
        }

        public virtual void Redo()
        {
            GoUndoManagerCompoundEdit edit = EditToRedo;
            if (edit == null || !CanRedo()) return;
            Raise(GoDocument.StartingRedo, edit, null);
            myIsRedoing = true;
            try { edit.Redo(); myCurrentIndex++; }
            finally { myIsRedoing = false; }
            Raise(GoDocument.FinishedRedo, edit, null);
        }

        public virtual void Clear()
        {
            myEdits.Clear();
            myCurrentIndex = -1;
            myCompound = null;
            myLevel = 0;
        }

        private void Raise(int hint, GoUndoManagerCompoundEdit edit, string name)
        {
            foreach (GoDocument d in myDocuments.ToArray())
                d.RaiseChanged(hint, 0, edit, 0, null, GoObject.NullRect, 0, name, GoObject.NullRect);
        }
    }

    /// <summary>A small square (or outline) drawn by the view around a selected object.</summary>
    internal sealed class GoHandle
    {
        public GoObject HandledObject;
        public GoObject SelectedObject;
        public PointF Location;
        public int HandleID;
        public bool Filled;
        public bool IsBounding;
        public RectangleF BoundingRect;
    }

    /// <summary>The objects selected in a view; the first is the Primary.</summary>
    public class GoSelection : GoCollection
    {
        private readonly GoView myView;
        private readonly List<GoHandle> myHandles = new List<GoHandle>();
        private SizeF myHotSpot;

        public GoSelection(GoView view) { myView = view; }

        public GoView View { get { return myView; } }
        /// <summary>Only the view's own selection shows handles and raises selection events.</summary>
        private bool IsViewSelection { get { return myView != null && myView.Selection == this; } }
        public GoObject Primary { get { return First; } }
        public SizeF HotSpot { get { return myHotSpot; } set { myHotSpot = value; } }
        internal List<GoHandle> Handles { get { return myHandles; } }

        public override void Add(GoObject obj)
        {
            if (obj == null || Contains(obj)) return;
            if (IsViewSelection && Count >= myView.MaximumSelectionCount) return;
            base.Add(obj);
            if (!IsViewSelection) return;
            AddHandles(obj);
            myView.RaiseObjectGotSelection(obj);
            myView.InvalidateView();
        }

        public override void Remove(GoObject obj)
        {
            if (obj == null || !Contains(obj)) return;
            base.Remove(obj);
            if (!IsViewSelection) return;
            RemoveHandlesFor(obj);
            myView.RaiseObjectLostSelection(obj);
            myView.InvalidateView();
        }

        public override void Clear()
        {
            foreach (GoObject o in CopyArray()) Remove(o);
        }

        /// <summary>Makes <paramref name="obj"/> the only selected object.</summary>
        public GoObject Select(GoObject obj)
        {
            if (obj == null) { Clear(); return null; }
            foreach (GoObject o in CopyArray()) if (o != obj) Remove(o);
            Add(obj);
            return obj;
        }

        public void Toggle(GoObject obj) { if (Contains(obj)) Remove(obj); else Add(obj); }

        internal void AddHandles(GoObject obj)
        {
            GoObject so = obj.SelectionObject ?? obj;
            so.AddSelectionHandles(this, obj);
        }

        internal void RemoveHandlesFor(GoObject selected) { myHandles.RemoveAll(h => h.SelectedObject == selected); }

        internal void RefreshHandles()
        {
            myHandles.Clear();
            foreach (GoObject o in CopyArray())
            {
                if (o.Document == null || (myView != null && o.Document != myView.Document)) { base.Remove(o); continue; }
                AddHandles(o);
            }
        }

        public void RemoveHandles(GoObject handled) { myHandles.RemoveAll(h => h.HandledObject == handled); }

        public void CreateBoundingHandle(GoObject obj, GoObject selectedObject)
        {
            myHandles.Add(new GoHandle { HandledObject = obj, SelectedObject = selectedObject, IsBounding = true, BoundingRect = obj.Bounds });
        }

        public void CreateResizeHandle(GoObject obj, GoObject selectedObject, PointF loc, int handleid, bool filled)
        {
            myHandles.Add(new GoHandle { HandledObject = obj, SelectedObject = selectedObject, Location = loc, HandleID = handleid, Filled = filled });
        }

        internal void CreateResizeHandles(GoObject obj, GoObject selectedObject)
        {
            RectangleF r = obj.Bounds;
            int[] spots = { GoObject.TopLeft, GoObject.TopRight, GoObject.BottomRight, GoObject.BottomLeft, GoObject.MiddleTop, GoObject.MiddleRight, GoObject.MiddleBottom, GoObject.MiddleLeft };
            foreach (int s in spots) CreateResizeHandle(obj, selectedObject, obj.GetSpotLocation(s), s, obj.CanResize());
        }
    }
}
