// Stand-in for Northwoods GoDiagram (no registry serves it): the mouse tools of a GoView (click-select,
// drag-move, rubber-band, draw a new link, relink), written from the calls parts BaslerIXSATROLogicLibrary and BaslerIXSATROLogicLibrary2 make.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Northwoods.Go
{
    /// <summary>A mode of mouse handling in a view.</summary>
    public abstract class GoTool
    {
        private readonly GoView myView;
        private bool myInTransaction;

        protected GoTool(GoView view) { myView = view; }

        public GoView View { get { return myView; } }
        public GoDocument Document { get { return myView.Document; } }
        public GoSelection Selection { get { return myView.Selection; } }
        public GoInputEventArgs FirstInput { get { return myView.FirstInput; } }
        public GoInputEventArgs LastInput { get { return myView.LastInput; } }
        public GoObject CurrentObject { get; set; }
        public string TransactionResult { get; set; }

        public virtual bool CanStart() { return false; }
        public virtual void Start() { }
        public virtual void Stop() { }
        public virtual void DoMouseDown() { }
        public virtual void DoMouseMove() { }
        public virtual void DoMouseUp() { StopTool(); }
        public virtual void DoCancelMouse() { TransactionResult = null; StopTool(); }

        /// <summary>Ends this tool, returning the view to idle.</summary>
        public void StopTool() { if (myView.Tool == this) myView.Tool = null; }

        public void StartTransaction() { if (!myInTransaction) { myInTransaction = true; TransactionResult = null; myView.StartTransaction(); } }

        /// <summary>Finishes the transaction under TransactionResult, or aborts it when that is Nothing.</summary>
        public void StopTransaction()
        {
            if (!myInTransaction) return;
            myInTransaction = false;
            if (TransactionResult != null) myView.FinishTransaction(TransactionResult);
            else myView.AbortTransaction();
        }

        /// <summary>The offset from <paramref name="b"/> to <paramref name="a"/>.</summary>
        public static SizeF SubtractPoints(PointF a, PointF b) { return new SizeF(a.X - b.X, a.Y - b.Y); }

        internal virtual void PaintFeedback(Graphics g) { }
    }

    /// <summary>Handles a click that was not a drag: selection, single clicks and context clicks.</summary>
    public class GoToolSelecting : GoTool
    {
        public GoToolSelecting(GoView view) : base(view) { }
        public override bool CanStart() { return true; }
        public override void DoMouseUp()
        {
            View.DoClick(LastInput);
            StopTool();
        }
    }

    /// <summary>Drags the selection; with AllowDragOut, leaving the control starts a drag-and-drop of a copy.</summary>
    public class GoToolDragging : GoTool
    {
        private PointF myLast;
        private bool myMoved;

        public GoToolDragging(GoView view) : base(view) { }

        public override bool CanStart()
        {
            if ((FirstInput.Buttons & MouseButtons.Left) == 0) return false;
            if (!View.CanMoveObjects() && !View.AllowDragOut) return false;
            GoObject obj = Document.PickObject(FirstInput.DocPoint, true);
            if (obj == null) return false;
            CurrentObject = obj;
            return true;
        }

        public override void Start()
        {
            // Holding Control during a drag only adds the pressed object to the selection, and no
            // copy is ever made. Northwoods' GoToolDragging copies the selection when Control is
            // held and the view allows copying.
            if (!Selection.Contains(CurrentObject))
            {
                if (FirstInput.Control || FirstInput.Shift) Selection.Add(CurrentObject);
                else Selection.Select(CurrentObject);
            }
            myLast = FirstInput.DocPoint;
            myMoved = false;
            if (View.CanMoveObjects()) StartTransaction();
        }

        public override void DoMouseMove()
        {
            Point vp = LastInput.ViewPoint;
            if (View.AllowDragOut && !View.ClientRectangle.Contains(vp))
            {
                GoView v = View;
                StopTool();
                v.DoDragOut();
                return;
            }
            if (!View.CanMoveObjects()) return;
            PointF p = LastInput.DocPoint;
            SizeF off = SubtractPoints(p, myLast);
            if (off.Width == 0 && off.Height == 0) return;
            myLast = p;
            myMoved = true;
            View.MoveSelection(Selection, off, false);
        }

        public override void DoMouseUp()
        {
            if (myMoved)
            {
                TransactionResult = "Move Selection";
            }
            StopTool();
        }

        public override void Stop()
        {
            // without a TransactionResult (a cancelled drag) the moves are rolled back
            StopTransaction();
            myMoved = false;
            CurrentObject = null;
        }
    }

    /// <summary>Drags a rectangle over the background and selects the objects inside it.</summary>
    public class GoToolRubberBanding : GoTool
    {
        private RectangleF myBox;

        public GoToolRubberBanding(GoView view) : base(view) { }

        public override bool CanStart()
        {
            if ((FirstInput.Buttons & MouseButtons.Left) == 0 || !View.CanSelectObjects()) return false;
            return Document.PickObject(FirstInput.DocPoint, true) == null;
        }

        public override void DoMouseMove()
        {
            PointF a = FirstInput.DocPoint, b = LastInput.DocPoint;
            myBox = RectangleF.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y));
            View.InvalidateView();
        }

        public override void DoMouseUp()
        {
            if (!LastInput.Control && !LastInput.Shift) Selection.Clear();
            foreach (GoLayer layer in Document.Layers)
            {
                if (!layer.AllowView || !layer.AllowSelect) continue;
                foreach (GoObject o in layer.CopyArray())
                    if (o.CanView() && o.CanSelect() && myBox.Contains(o.Bounds)) Selection.Add(o);
            }
            StopTool();
        }

        public override void Stop() { myBox = RectangleF.Empty; }

        internal override void PaintFeedback(Graphics g)
        {
            if (myBox.IsEmpty) return;
            using (Pen p = new Pen(Color.Black, 1 / View.DocScale) { DashStyle = DashStyle.Dot })
                g.DrawRectangle(p, myBox.X, myBox.Y, myBox.Width, myBox.Height);
        }
    }

    /// <summary>Shared behaviour of the tools that connect links to ports.</summary>
    public abstract class GoToolLinking : GoTool
    {
        private GoPort myTemporaryPort;

        protected GoToolLinking(GoView view) : base(view) { }

        public IGoPort OriginalStartPort { get; set; }
        public IGoPort OriginalEndPort { get; set; }
        public IGoPort StartPort { get; set; }
        /// <summary>The port the drag is at: a real port when one is near, else a temporary port at the mouse.</summary>
        public IGoPort EndPort { get; set; }
        public IGoLink Link { get; set; }
        /// <summary>True when the link is drawn from its FromPort towards its ToPort.</summary>
        public bool Forwards { get; set; } = true;

        protected GoPort TemporaryPort
        {
            get
            {
                if (myTemporaryPort == null) myTemporaryPort = new GoPort { Style = GoPortStyle.None, Size = new SizeF(2, 2) };
                return myTemporaryPort;
            }
        }

        /// <summary>Whether a link from <paramref name="fromPort"/> to <paramref name="toPort"/> may be made.</summary>
        public virtual bool IsValidLink(IGoPort fromPort, IGoPort toPort)
        {
            if (fromPort == null || toPort == null || fromPort == toPort) return false;
            if (fromPort == TemporaryPort || toPort == TemporaryPort) return false;
            if (!fromPort.CanLinkFrom() || !toPort.CanLinkTo()) return false;
            GoPort fp = fromPort as GoPort, tp = toPort as GoPort;
            if (fromPort.Node != null && fromPort.Node == toPort.Node)
                if (!((fp == null || fp.IsValidSelfNode) && (tp == null || tp.IsValidSelfNode))) return false;
            if (fp != null && !fp.IsValidDuplicateLinks)
                foreach (IGoLink l in fromPort.Links)
                    if (l != Link && l.FromPort == fromPort && l.ToPort == toPort) return false;
            return true;
        }

        /// <summary>The nearest valid port within PortGravity of <paramref name="dc"/>, or Nothing; sets EndPort.</summary>
        public virtual IGoPort PickNearestPort(PointF dc)
        {
            IGoPort best = null;
            float bestDist = View.PortGravity / Math.Max(0.01f, View.DocScale);
            foreach (GoLayer layer in Document.Layers)
            {
                if (!layer.AllowView) continue;
                foreach (GoObject top in layer.CopyArray())
                {
                    if (!top.CanView()) continue;
                    RectangleF b = top.Bounds;
                    b.Inflate(bestDist, bestDist);
                    if (!b.Contains(dc)) continue;
                    foreach (IGoPort p in PortsOf(top))
                    {
                        GoObject po = p.GoObject;
                        if (po == null || !po.CanView() && !(po is GoPort && ((GoPort)po).Style == GoPortStyle.None)) continue;
                        if (po.Parent != null && !po.Parent.CanView()) continue;
                        PointF c = po.Center;
                        float d = (float)Math.Sqrt((c.X - dc.X) * (c.X - dc.X) + (c.Y - dc.Y) * (c.Y - dc.Y));
                        if (d >= bestDist) continue;
                        bool ok = Forwards ? IsValidLink(StartPort, p) : IsValidLink(p, StartPort);
                        if (!ok) continue;
                        best = p; bestDist = d;
                    }
                }
            }
            TemporaryPort.Center = dc;
            EndPort = best ?? TemporaryPort;
            return best;
        }

        private static IEnumerable<IGoPort> PortsOf(GoObject obj)
        {
            IGoPort p = obj as IGoPort;
            if (p != null) { yield return p; yield break; }
            GoGroup g = obj as GoGroup;
            if (g == null || obj is IGoLink) yield break;
            foreach (GoObject c in g.ChildList.ToArray())
                foreach (IGoPort cp in PortsOf(c)) yield return cp;
        }

        public override void DoMouseMove()
        {
            PickNearestPort(LastInput.DocPoint);
            View.InvalidateView();
        }

        public override void Stop()
        {
            StartPort = null; EndPort = null; OriginalStartPort = null; OriginalEndPort = null; Link = null; CurrentObject = null;
            View.InvalidateView();
        }

        internal override void PaintFeedback(Graphics g)
        {
            if (StartPort == null || EndPort == null) return;
            PointF a = StartPort.GoObject.Center, b = EndPort.GoObject.Center;
            using (Pen p = new Pen(Color.Blue, 1 / View.DocScale) { DashStyle = DashStyle.Dash }) g.DrawLine(p, a, b);
        }
    }

    /// <summary>Draws a new link by dragging from a port.</summary>
    public class GoToolLinkingNew : GoToolLinking
    {
        public GoToolLinkingNew(GoView view) : base(view) { }

        public override bool CanStart()
        {
            if ((FirstInput.Buttons & MouseButtons.Left) == 0 || !View.CanLinkObjects()) return false;
            IGoPort port = View.PickPort(FirstInput.DocPoint);
            if (port == null) return false;
            if (port.CanLinkFrom()) Forwards = true;
            else if (port.CanLinkTo()) Forwards = false;
            else return false;
            OriginalStartPort = port;
            return true;
        }

        public override void Start()
        {
            StartPort = OriginalStartPort;
            EndPort = TemporaryPort;
            TemporaryPort.Center = LastInput.DocPoint;
        }

        public override void DoMouseUp()
        {
            IGoPort nearest = PickNearestPort(LastInput.DocPoint);
            if (nearest != null && StartPort != null)
            {
                StartTransaction();
                IGoLink link = Forwards ? DoNewLink(StartPort, nearest) : DoNewLink(nearest, StartPort);
                TransactionResult = link != null ? "New Link" : null;
                StopTransaction();
            }
            StopTool();
        }

        /// <summary>Makes the link through the view's CreateLink.</summary>
        public virtual IGoLink DoNewLink(IGoPort from, IGoPort to)
        {
            return View.CreateLink(from, to);
        }
    }

    /// <summary>Moves one end of a selected link to another port by dragging the end's handle.</summary>
    public class GoToolRelinking : GoToolLinking
    {
        public GoToolRelinking(GoView view) : base(view) { }

        public override bool CanStart()
        {
            if ((FirstInput.Buttons & MouseButtons.Left) == 0 || !View.CanLinkObjects()) return false;
            // A relink starts when the press lands within 5 units, divided by DocScale, of either
            // end point of a selected relinkable link. Northwoods' GoToolRelinking instead starts
            // from the relink handles that the view draws on a selected link.
            float near = 5 / Math.Max(0.01f, View.DocScale);
            foreach (GoObject o in Selection.CopyArray())
            {
                IGoLink l = o as IGoLink;
                if (l == null) continue;
                GoLink real = o as GoLink ?? (o is GoLabeledLink ? ((GoLabeledLink)o).RealLink : null);
                if (real == null || !real.Relinkable || real.PointsCount < 2) continue;
                PointF first = real.GetPoint(0), last = real.GetPoint(real.PointsCount - 1);
                bool atEnd = Dist(last, FirstInput.DocPoint) <= near, atStart = Dist(first, FirstInput.DocPoint) <= near;
                if (!atEnd && !atStart) continue;
                Link = l;
                CurrentObject = o;
                Forwards = atEnd;
                OriginalStartPort = atEnd ? l.FromPort : l.ToPort;
                OriginalEndPort = atEnd ? l.ToPort : l.FromPort;
                return true;
            }
            return false;
        }

        private static float Dist(PointF a, PointF b) { return (float)Math.Sqrt((a.X - b.X) * (a.X - b.X) + (a.Y - b.Y) * (a.Y - b.Y)); }

        public override void Start()
        {
            StartPort = OriginalStartPort;
            EndPort = TemporaryPort;
            TemporaryPort.Center = LastInput.DocPoint;
        }

        public override void DoMouseUp()
        {
            IGoPort nearest = PickNearestPort(LastInput.DocPoint);
            if (nearest != null && Link != null)
            {
                StartTransaction();
                if (Forwards) DoRelink(Link, StartPort, nearest); else DoRelink(Link, nearest, StartPort);
                TransactionResult = "Relink";
                StopTransaction();
            }
            StopTool();
        }

        /// <summary>Reconnects <paramref name="oldlink"/> to the given ports.</summary>
        public virtual void DoRelink(IGoLink oldlink, IGoPort fromPort, IGoPort toPort)
        {
            if (oldlink.FromPort != fromPort) oldlink.FromPort = fromPort;
            if (oldlink.ToPort != toPort) oldlink.ToPort = toPort;
        }
    }
}
