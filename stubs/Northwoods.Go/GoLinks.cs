// Stand-in for Northwoods GoDiagram (no registry serves it): graph interfaces, ports, strokes and links,
// written from the calls parts BaslerIXSATROLogicLibrary and BaslerIXSATROLogicLibrary2 make.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Northwoods.Go
{
    public interface IGoGraphPart
    {
        GoObject GoObject { get; }
        object UserObject { get; set; }
    }

    public interface IGoIdentifiablePart
    {
        int PartID { get; set; }
    }

    public interface IGoPort : IGoGraphPart
    {
        IGoNode Node { get; }
        GoPortLinkEnumerator Links { get; }
        GoPortLinkEnumerator SourceLinks { get; }
        GoPortLinkEnumerator DestinationLinks { get; }
        int LinksCount { get; }
        int SourceLinksCount { get; }
        int DestinationLinksCount { get; }
        void AddSourceLink(IGoLink link);
        void AddDestinationLink(IGoLink link);
        void RemoveLink(IGoLink link);
        bool ContainsLink(IGoLink link);
        bool CanLinkFrom();
        bool CanLinkTo();
        bool IsValidLink(IGoPort toPort);
        void OnLinkChanged(IGoLink l, int subhint, int oldI, object oldVal, RectangleF oldRect, int newI, object newVal, RectangleF newRect);
    }

    public interface IGoLink : IGoGraphPart
    {
        IGoPort FromPort { get; set; }
        IGoPort ToPort { get; set; }
        IGoNode FromNode { get; }
        IGoNode ToNode { get; }
        IGoPort GetOtherPort(IGoPort p);
        IGoNode GetOtherNode(IGoNode n);
        void OnPortChanged(IGoPort port, int subhint, int oldI, object oldVal, RectangleF oldRect, int newI, object newVal, RectangleF newRect);
    }

    public interface IGoNode : IGoGraphPart
    {
        GoNodePortEnumerator Ports { get; }
        GoNodeLinkEnumerator Links { get; }
        GoNodeLinkEnumerator SourceLinks { get; }
        GoNodeLinkEnumerator DestinationLinks { get; }
    }

    public enum GoPortStyle { None, Ellipse, Triangle, Rectangle, Diamond, Plus, Times, PlusTimes, RightTriangleTopLeft, RightTriangleTopRight, RightTriangleBottomRight, RightTriangleBottomLeft }

    public enum GoLinkAdjustingStyle { Calculate, Scale, Stretch, End }

    public enum GoStrokeStyle { Line, Bezier, RoundedLine, RoundedLineWithJumpOvers, RoundedLineWithJumpGaps, LineWithJumpOvers, LineWithJumpGaps }

    /// <summary>A connection point on a node; links attach here.</summary>
    [Serializable]
    public class GoPort : GoShape, IGoPort, IGoIdentifiablePart
    {
        public const int ChangedStyle = 1701;
        public const int ChangedFromSpot = 1702;
        public const int ChangedToSpot = 1703;
        public const int ChangedValidFrom = 1704;
        public const int ChangedValidTo = 1705;
        public const int ChangedValidSelfNode = 1706;
        public const int ChangedValidDuplicateLinks = 1707;
        public const int AddedLink = 1709;
        public const int RemovedLink = 1710;
        public const int ChangedPartID = 1713;

        private GoPortStyle myStyle = GoPortStyle.Ellipse;
        private int myFromSpot = NoSpot, myToSpot = NoSpot;
        private bool myValidFrom = true, myValidTo = true, myValidSelfNode, myValidDuplicateLinks;
        private int myPartID = -1;
        private List<IGoLink> myLinks = new List<IGoLink>();

        public GoPort()
        {
            Size = new SizeF(6, 6);
            Brush = Brushes.Black;
            Resizable = false;
            Reshapable = false;
            Selectable = false;
        }

        public GoPortStyle Style
        {
            get { return myStyle; }
            set { GoPortStyle old = myStyle; if (old == value) return; myStyle = value; Changed(ChangedStyle, (int)old, null, NullRect, (int)value, null, NullRect); InvalidateViews(); }
        }

        public int FromSpot { get { return myFromSpot; } set { int old = myFromSpot; if (old == value) return; myFromSpot = value; Changed(ChangedFromSpot, old, null, NullRect, value, null, NullRect); } }
        public int ToSpot { get { return myToSpot; } set { int old = myToSpot; if (old == value) return; myToSpot = value; Changed(ChangedToSpot, old, null, NullRect, value, null, NullRect); } }
        public bool IsValidFrom { get { return myValidFrom; } set { SetBool(ref myValidFrom, value, ChangedValidFrom); } }
        public bool IsValidTo { get { return myValidTo; } set { SetBool(ref myValidTo, value, ChangedValidTo); } }
        public bool IsValidSelfNode { get { return myValidSelfNode; } set { SetBool(ref myValidSelfNode, value, ChangedValidSelfNode); } }
        public bool IsValidDuplicateLinks { get { return myValidDuplicateLinks; } set { SetBool(ref myValidDuplicateLinks, value, ChangedValidDuplicateLinks); } }

        private void SetBool(ref bool field, bool value, int hint)
        {
            bool old = field;
            if (old == value) return;
            field = value;
            Changed(hint, 0, old, NullRect, 0, value, NullRect);
        }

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

        public GoObject GoObject { get { return this; } }

        public IGoNode Node { get { return ParentNode as IGoNode; } }

        #region Links
        public GoPortLinkEnumerator Links { get { return new GoPortLinkEnumerator(new List<IGoLink>(myLinks)); } }
        public GoPortLinkEnumerator SourceLinks { get { return new GoPortLinkEnumerator(myLinks.FindAll(l => l.ToPort == (IGoPort)this)); } }
        public GoPortLinkEnumerator DestinationLinks { get { return new GoPortLinkEnumerator(myLinks.FindAll(l => l.FromPort == (IGoPort)this)); } }
        public int LinksCount { get { return myLinks.Count; } }
        public int SourceLinksCount { get { return SourceLinks.Count; } }
        public int DestinationLinksCount { get { return DestinationLinks.Count; } }
        public bool ContainsLink(IGoLink link) { return myLinks.Contains(link); }

        /// <summary>Called when a link's ToPort becomes this port.</summary>
        public virtual void AddSourceLink(IGoLink link) { AttachLink(link); }

        /// <summary>Called when a link's FromPort becomes this port.</summary>
        public virtual void AddDestinationLink(IGoLink link) { AttachLink(link); }

        internal void AttachLink(IGoLink link)
        {
            if (link == null || myLinks.Contains(link)) return;
            myLinks.Add(link);
            Changed(AddedLink, 0, null, NullRect, 0, link, NullRect);
            OnLinkChanged(link, AddedLink, 0, null, NullRect, 0, link, NullRect);
        }

        public virtual void RemoveLink(IGoLink link)
        {
            if (link == null || !myLinks.Remove(link)) return;
            Changed(RemovedLink, 0, link, NullRect, 0, link, NullRect);
            OnLinkChanged(link, RemovedLink, 0, link, NullRect, 0, link, NullRect);
        }

        /// <summary>Told when a link at this port is added, removed or changed.</summary>
        public virtual void OnLinkChanged(IGoLink l, int subhint, int oldI, object oldVal, RectangleF oldRect, int newI, object newVal, RectangleF newRect) { }

        public virtual bool CanLinkFrom()
        {
            if (!IsValidFrom) return false;
            GoLayer layer = Layer;
            return layer == null || layer.AllowLink;
        }

        public virtual bool CanLinkTo()
        {
            if (!IsValidTo) return false;
            GoLayer layer = Layer;
            return layer == null || layer.AllowLink;
        }

        /// <summary>Whether a new link from this port to <paramref name="toPort"/> is allowed.</summary>
        public virtual bool IsValidLink(IGoPort toPort)
        {
            if (toPort == null || toPort == (IGoPort)this) return false;
            if (!CanLinkFrom() || !toPort.CanLinkTo()) return false;
            GoPort tp = toPort as GoPort;
            if (Node != null && toPort.Node == Node && !(IsValidSelfNode && (tp == null || tp.IsValidSelfNode))) return false;
            if (!IsValidDuplicateLinks)
                foreach (IGoLink l in myLinks) if (l.FromPort == (IGoPort)this && l.ToPort == toPort) return false;
            return true;
        }
        #endregion

        /// <summary>Where a link leaving this port starts.</summary>
        public virtual PointF GetFromLinkPoint(IGoLink link) { return myFromSpot == NoSpot ? Center : GetSpotLocation(myFromSpot); }
        public virtual PointF GetToLinkPoint(IGoLink link) { return myToSpot == NoSpot ? Center : GetSpotLocation(myToSpot); }

        protected override void OnBoundsChanged(RectangleF old)
        {
            base.OnBoundsChanged(old);
            foreach (IGoLink l in myLinks.ToArray()) l.OnPortChanged(this, ChangedBounds, 0, null, old, 0, null, Bounds);
        }

        public override GraphicsPath MakePath()
        {
            GraphicsPath p = new GraphicsPath();
            RectangleF r = Bounds;
            float cx = r.X + r.Width / 2, cy = r.Y + r.Height / 2;
            switch (myStyle)
            {
                case GoPortStyle.Ellipse: p.AddEllipse(r); break;
                case GoPortStyle.Rectangle: p.AddRectangle(r); break;
                case GoPortStyle.Diamond: p.AddPolygon(new[] { new PointF(cx, r.Y), new PointF(r.Right, cy), new PointF(cx, r.Bottom), new PointF(r.X, cy) }); break;
                case GoPortStyle.Triangle: p.AddPolygon(new[] { new PointF(r.X, r.Y), new PointF(r.Right, cy), new PointF(r.X, r.Bottom) }); break;
                case GoPortStyle.Plus: p.AddLine(cx, r.Y, cx, r.Bottom); p.StartFigure(); p.AddLine(r.X, cy, r.Right, cy); break;
                case GoPortStyle.Times: p.AddLine(r.X, r.Y, r.Right, r.Bottom); p.StartFigure(); p.AddLine(r.X, r.Bottom, r.Right, r.Y); break;
                case GoPortStyle.PlusTimes: p.AddLine(cx, r.Y, cx, r.Bottom); p.StartFigure(); p.AddLine(r.X, cy, r.Right, cy); p.StartFigure(); p.AddLine(r.X, r.Y, r.Right, r.Bottom); p.StartFigure(); p.AddLine(r.X, r.Bottom, r.Right, r.Y); break;
                case GoPortStyle.RightTriangleTopLeft: p.AddPolygon(new[] { new PointF(r.X, r.Y), new PointF(r.Right, r.Y), new PointF(r.X, r.Bottom) }); break;
                case GoPortStyle.RightTriangleTopRight: p.AddPolygon(new[] { new PointF(r.X, r.Y), new PointF(r.Right, r.Y), new PointF(r.Right, r.Bottom) }); break;
                case GoPortStyle.RightTriangleBottomRight: p.AddPolygon(new[] { new PointF(r.Right, r.Y), new PointF(r.Right, r.Bottom), new PointF(r.X, r.Bottom) }); break;
                case GoPortStyle.RightTriangleBottomLeft: p.AddPolygon(new[] { new PointF(r.X, r.Y), new PointF(r.Right, r.Bottom), new PointF(r.X, r.Bottom) }); break;
                default: p.AddRectangle(r); break;
            }
            return p;
        }

        public override void Paint(Graphics g, GoView view)
        {
            if (myStyle == GoPortStyle.None) return;
            base.Paint(g, view);
        }

        public override bool ContainsPoint(PointF p)
        {
            RectangleF r = Bounds;
            r.Inflate(1, 1);
            return r.Contains(p);
        }

        public override GoObject CopyObject(GoCopyDictionary env)
        {
            GoPort p = (GoPort)base.CopyObject(env);
            p.myLinks = new List<IGoLink>();
            p.myPartID = -1;
            return p;
        }

        public override void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            switch (e.SubHint)
            {
                case ChangedStyle: Style = (GoPortStyle)e.GetInt(undo); break;
                case ChangedFromSpot: FromSpot = e.GetInt(undo); break;
                case ChangedToSpot: ToSpot = e.GetInt(undo); break;
                case ChangedValidFrom: IsValidFrom = (bool)e.GetValue(undo); break;
                case ChangedValidTo: IsValidTo = (bool)e.GetValue(undo); break;
                case ChangedValidSelfNode: IsValidSelfNode = (bool)e.GetValue(undo); break;
                case ChangedValidDuplicateLinks: IsValidDuplicateLinks = (bool)e.GetValue(undo); break;
                case ChangedPartID: PartID = e.GetInt(undo); break;
                case AddedLink: if (undo) RemoveLink((IGoLink)e.NewValue); else AttachLink((IGoLink)e.NewValue); break;
                case RemovedLink: if (undo) AttachLink((IGoLink)e.OldValue); else RemoveLink((IGoLink)e.OldValue); break;
                default: base.ChangeValue(e, undo); break;
            }
        }
    }

    /// <summary>A polyline (or curve) through a list of points.</summary>
    [Serializable]
    public class GoStroke : GoShape
    {
        public const int ChangedAddPoint = 1401;
        public const int ChangedRemovePoint = 1402;
        public const int ChangedModifiedPoint = 1403;
        public const int ChangedAllPoints = 1412;
        public const int ChangedLineStyle = 1413;
        public const int ChangedCurviness = 1414;

        private List<PointF> myPoints = new List<PointF>();
        private GoStrokeStyle myStyle = GoStrokeStyle.Line;
        private float myCurviness = 10;
        [NonSerialized] private bool myUpdatingBounds;

        public GoStroke() { Resizable = false; }

        public int PointsCount { get { return myPoints.Count; } }
        public PointF GetPoint(int i) { return myPoints[i]; }
        public PointF[] CopyPointsArray() { return myPoints.ToArray(); }

        public GoStrokeStyle Style
        {
            get { return myStyle; }
            set { GoStrokeStyle old = myStyle; if (old == value) return; myStyle = value; Changed(ChangedLineStyle, (int)old, null, NullRect, (int)value, null, NullRect); InvalidateViews(); }
        }

        public float Curviness
        {
            get { return myCurviness; }
            set { float old = myCurviness; if (old == value) return; myCurviness = value; Changed(ChangedCurviness, 0, old, NullRect, 0, value, NullRect); InvalidateViews(); }
        }

        public virtual int AddPoint(PointF p)
        {
            int i = myPoints.Count;
            InsertPoint(i, p);
            return i;
        }

        public int AddPoint(float x, float y) { return AddPoint(new PointF(x, y)); }

        public virtual void InsertPoint(int i, PointF p)
        {
            if (i < 0) i = 0;
            if (i > myPoints.Count) i = myPoints.Count;
            myPoints.Insert(i, p);
            PointsChanged(ChangedAddPoint, i, null, i, p);
        }

        public virtual void RemovePoint(int i)
        {
            if (i < 0 || i >= myPoints.Count) return;
            PointF old = myPoints[i];
            myPoints.RemoveAt(i);
            PointsChanged(ChangedRemovePoint, i, old, i, null);
        }

        public virtual void SetPoint(int i, PointF p)
        {
            if (i < 0 || i >= myPoints.Count) return;
            PointF old = myPoints[i];
            if (old == p) return;
            myPoints[i] = p;
            PointsChanged(ChangedModifiedPoint, i, old, i, p);
        }

        public virtual void SetPoints(PointF[] points)
        {
            PointF[] old = myPoints.ToArray();
            myPoints = new List<PointF>(points ?? new PointF[0]);
            PointsChanged(ChangedAllPoints, 0, old, 0, myPoints.ToArray());
        }

        private void PointsChanged(int hint, int oldI, object oldVal, int newI, object newVal)
        {
            RectangleF oldBounds = Bounds;
            UpdateBoundsFromPoints();
            Changed(hint, oldI, oldVal, oldBounds, newI, newVal, Bounds);
            OnPointsChanged();
            InvalidateViews();
        }

        /// <summary>Lets links and labeled links react when the path changes.</summary>
        protected virtual void OnPointsChanged() { }

        private void UpdateBoundsFromPoints()
        {
            if (myPoints.Count == 0) return;
            float minx = float.MaxValue, miny = float.MaxValue, maxx = float.MinValue, maxy = float.MinValue;
            foreach (PointF p in myPoints)
            {
                minx = Math.Min(minx, p.X); miny = Math.Min(miny, p.Y);
                maxx = Math.Max(maxx, p.X); maxy = Math.Max(maxy, p.Y);
            }
            RectangleF nb = new RectangleF(minx, miny, maxx - minx, maxy - miny);
            if (nb == Bounds) return;
            RectangleF old = Bounds;
            myUpdatingBounds = true;
            try { SetBoundsQuietly(nb); base.OnBoundsChanged(old); }
            finally { myUpdatingBounds = false; }
        }

        /// <summary>Moving a stroke moves its points; resizing scales them.</summary>
        public override RectangleF Bounds
        {
            get { return base.Bounds; }
            set
            {
                if (myUpdatingBounds || myPoints.Count == 0) { base.Bounds = value; return; }
                RectangleF old = base.Bounds;
                if (old == value) return;
                float sx = old.Width > 0 ? value.Width / old.Width : 1, sy = old.Height > 0 ? value.Height / old.Height : 1;
                PointF[] pts = new PointF[myPoints.Count];
                for (int i = 0; i < pts.Length; i++)
                    pts[i] = new PointF(value.X + (myPoints[i].X - old.X) * sx, value.Y + (myPoints[i].Y - old.Y) * sy);
                SetPoints(pts);
            }
        }

        internal GraphicsPath MakeLinePath()
        {
            GraphicsPath path = new GraphicsPath();
            if (myPoints.Count < 2) return path;
            // The Bezier style curves only a route of exactly four points here, and any other
            // count falls through to straight segments.
            if (myStyle == GoStrokeStyle.Bezier && myPoints.Count == 4) { path.AddBezier(myPoints[0], myPoints[1], myPoints[2], myPoints[3]); return path; }
            // None of the jump styles draws a hop or gap where links cross in this stub: the
            // rounded jump styles draw as RoundedLine and LineWithJumpOvers and LineWithJumpGaps
            // draw as plain lines, while in the library these styles mark crossings with jumps or
            // gaps.
            bool rounded = myStyle == GoStrokeStyle.RoundedLine || myStyle == GoStrokeStyle.RoundedLineWithJumpOvers || myStyle == GoStrokeStyle.RoundedLineWithJumpGaps;
            if (!rounded || myPoints.Count < 3) { path.AddLines(myPoints.ToArray()); return path; }
            // round each interior corner with a short curve of radius up to Curviness
            PointF prev = myPoints[0];
            for (int i = 1; i < myPoints.Count - 1; i++)
            {
                PointF a = myPoints[i - 1], b = myPoints[i], c = myPoints[i + 1];
                float r = Math.Min(myCurviness, Math.Min(Dist(a, b), Dist(b, c)) / 2);
                PointF p1 = Toward(b, a, r), p2 = Toward(b, c, r);
                path.AddLine(prev, p1);
                if (r > 0) path.AddBezier(p1, b, b, p2);
                prev = p2;
            }
            path.AddLine(prev, myPoints[myPoints.Count - 1]);
            return path;
        }

        private static float Dist(PointF a, PointF b) { float dx = a.X - b.X, dy = a.Y - b.Y; return (float)Math.Sqrt(dx * dx + dy * dy); }
        private static PointF Toward(PointF from, PointF to, float d)
        {
            float len = Dist(from, to);
            if (len <= 0) return from;
            return new PointF(from.X + (to.X - from.X) * d / len, from.Y + (to.Y - from.Y) * d / len);
        }

        public override GraphicsPath MakePath() { return MakeLinePath(); }

        public override void Paint(Graphics g, GoView view)
        {
            if (myPoints.Count < 2 || Pen == null) return;
            using (GraphicsPath path = MakeLinePath()) g.DrawPath(Pen, path);
        }

        public override bool ContainsPoint(PointF p)
        {
            float fuzz = Math.Max(3, PenWidth / 2 + 2);
            for (int i = 0; i + 1 < myPoints.Count; i++)
            {
                PointF q;
                if (NearestPointOnLine(myPoints[i], myPoints[i + 1], p, out q) && Dist(q, p) <= fuzz) return true;
            }
            return false;
        }

        /// <summary>Index of the segment (starting point index) closest to <paramref name="p"/>.</summary>
        public virtual int GetSegmentNearPoint(PointF p)
        {
            int best = 0; float bestd = float.MaxValue;
            for (int i = 0; i + 1 < myPoints.Count; i++)
            {
                PointF q;
                NearestPointOnLine(myPoints[i], myPoints[i + 1], p, out q);
                float d = Dist(q, p);
                if (d < bestd) { bestd = d; best = i; }
            }
            return best;
        }

        /// <summary>The point of segment a-b nearest to p; False when the nearest point is an end of a longer line.</summary>
        public static bool NearestPointOnLine(PointF a, PointF b, PointF p, out PointF result)
        {
            float dx = b.X - a.X, dy = b.Y - a.Y;
            float len2 = dx * dx + dy * dy;
            if (len2 <= 0) { result = a; return true; }
            float t = ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len2;
            bool inside = t >= 0 && t <= 1;
            if (t < 0) t = 0; else if (t > 1) t = 1;
            result = new PointF(a.X + t * dx, a.Y + t * dy);
            return inside;
        }

        public override void AddSelectionHandles(GoSelection sel, GoObject selectedObject)
        {
            RemoveSelectionHandles(sel);
            if (!CanReshape() || myPoints.Count < 2) { sel.CreateBoundingHandle(this, selectedObject); return; }
            for (int i = 0; i < myPoints.Count; i++) sel.CreateResizeHandle(this, selectedObject, myPoints[i], 1000 + i, true);
        }

        public override GoObject CopyObject(GoCopyDictionary env)
        {
            GoStroke s = (GoStroke)base.CopyObject(env);
            s.myPoints = new List<PointF>(myPoints);
            return s;
        }

        public override void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            switch (e.SubHint)
            {
                case ChangedAddPoint: if (undo) RemovePoint(e.NewInt); else InsertPoint(e.NewInt, (PointF)e.NewValue); break;
                case ChangedRemovePoint: if (undo) InsertPoint(e.OldInt, (PointF)e.OldValue); else RemovePoint(e.OldInt); break;
                case ChangedModifiedPoint: SetPoint(e.NewInt, (PointF)e.GetValue(undo)); break;
                case ChangedAllPoints: SetPoints((PointF[])e.GetValue(undo)); break;
                case ChangedLineStyle: Style = (GoStrokeStyle)e.GetInt(undo); break;
                case ChangedCurviness: Curviness = (float)e.GetValue(undo); break;
                default: base.ChangeValue(e, undo); break;
            }
        }
    }

    /// <summary>A stroke connecting two ports; its route follows the ports as they move.</summary>
    [Serializable]
    public class GoLink : GoStroke, IGoLink, IGoIdentifiablePart
    {
        public const int ChangedFromPort = 1301;
        public const int ChangedToPort = 1302;
        public const int ChangedOrthogonal = 1303;
        public const int ChangedRelinkable = 1304;
        public const int ChangedAdjustingStyle = 1305;
        public const int ChangedPartID = 1309;

        private IGoPort myFromPort, myToPort;
        private bool myOrthogonal;
        private bool myRelinkable = true;
        private GoLinkAdjustingStyle myAdjustingStyle = GoLinkAdjustingStyle.Calculate;
        private int myPartID = -1;
        internal GoLabeledLink myOwner;
        [NonSerialized] private bool myRouting;

        public GoLink()
        {
            Selectable = true;
            Reshapable = true;
        }

        /// <summary>The link as the ports know it: the labeled link that holds this one, or this link.</summary>
        public IGoLink AbstractLink { get { return myOwner != null ? (IGoLink)myOwner : this; } }

        public GoObject GoObject { get { return this; } }

        public IGoPort FromPort
        {
            get { return myFromPort; }
            set
            {
                IGoPort old = myFromPort;
                if (old == value) return;
                myFromPort = value;
                if (old != null) old.RemoveLink(AbstractLink);
                Changed(ChangedFromPort, 0, old, NullRect, 0, value, NullRect);
                if (value != null && IsAttachable) value.AddDestinationLink(AbstractLink);
                CalculateStroke();
            }
        }

        public IGoPort ToPort
        {
            get { return myToPort; }
            set
            {
                IGoPort old = myToPort;
                if (old == value) return;
                myToPort = value;
                if (old != null) old.RemoveLink(AbstractLink);
                Changed(ChangedToPort, 0, old, NullRect, 0, value, NullRect);
                if (value != null && IsAttachable) value.AddSourceLink(AbstractLink);
                CalculateStroke();
            }
        }

        /// <summary>A link is hooked into its ports unless it was taken out of a document.</summary>
        internal bool IsAttachable { get { return !myDetached; } }
        [NonSerialized] internal bool myDetached;

        public IGoNode FromNode { get { return myFromPort != null ? myFromPort.Node : null; } }
        public IGoNode ToNode { get { return myToPort != null ? myToPort.Node : null; } }

        public IGoPort GetOtherPort(IGoPort p) { return p == myFromPort ? myToPort : p == myToPort ? myFromPort : null; }
        public IGoNode GetOtherNode(IGoNode n) { return n == FromNode ? ToNode : n == ToNode ? FromNode : null; }

        public int PartID
        {
            get { return myPartID; }
            set
            {
                int old = myPartID;
                if (old == value) return;
                myPartID = value;
                GoDocument doc = Document;
                if (doc != null) doc.ReregisterPart((IGoIdentifiablePart)AbstractLink, old);
                Changed(ChangedPartID, old, null, NullRect, value, null, NullRect);
            }
        }

        public bool Orthogonal { get { return myOrthogonal; } set { bool old = myOrthogonal; if (old == value) return; myOrthogonal = value; Changed(ChangedOrthogonal, 0, old, NullRect, 0, value, NullRect); CalculateStroke(); } }
        public bool Relinkable { get { return myRelinkable; } set { bool old = myRelinkable; if (old == value) return; myRelinkable = value; Changed(ChangedRelinkable, 0, old, NullRect, 0, value, NullRect); } }
        public GoLinkAdjustingStyle AdjustingStyle { get { return myAdjustingStyle; } set { GoLinkAdjustingStyle old = myAdjustingStyle; if (old == value) return; myAdjustingStyle = value; Changed(ChangedAdjustingStyle, (int)old, null, NullRect, (int)value, null, NullRect); } }

        internal void Detach()
        {
            if (myFromPort != null) myFromPort.RemoveLink(AbstractLink);
            if (myToPort != null) myToPort.RemoveLink(AbstractLink);
            myDetached = true;
        }

        internal void Reattach()
        {
            myDetached = false;
            if (myFromPort != null && !myFromPort.ContainsLink(AbstractLink)) myFromPort.AddDestinationLink(AbstractLink);
            if (myToPort != null && !myToPort.ContainsLink(AbstractLink)) myToPort.AddSourceLink(AbstractLink);
        }

        public virtual void OnPortChanged(IGoPort port, int subhint, int oldI, object oldVal, RectangleF oldRect, int newI, object newVal, RectangleF newRect)
        {
            if (subhint == ChangedBounds) CalculateStroke();
        }

        private const float EndSegment = 10;

        private static PointF PortPoint(IGoPort p, IGoLink link, bool from)
        {
            GoPort gp = p as GoPort;
            if (gp != null) return from ? gp.GetFromLinkPoint(link) : gp.GetToLinkPoint(link);
            GoObject o = p.GoObject;
            return o != null ? o.Center : PointF.Empty;
        }

        /// <summary>Direction (+1 right, -1 left) a link leaves or enters a port on the horizontal.</summary>
        private static float Direction(IGoPort p, bool from, PointF self, PointF other)
        {
            GoPort gp = p as GoPort;
            int spot = gp == null ? NoSpot : from ? gp.FromSpot : gp.ToSpot;
            if (spot == MiddleRight || spot == TopRight || spot == BottomRight) return 1;
            if (spot == MiddleLeft || spot == TopLeft || spot == BottomLeft) return -1;
            return other.X >= self.X ? 1 : -1;
        }

        /// <summary>
        /// Fits the route to the ports. A link that already has a route keeps its middle points unless
        /// AdjustingStyle is Calculate; otherwise a fresh route is made.
        /// </summary>
        public virtual void CalculateStroke()
        {
            if (myRouting || myFromPort == null || myToPort == null) return;
            int n = PointsCount;
            if (myAdjustingStyle != GoLinkAdjustingStyle.Calculate && n >= (myOrthogonal ? 6 : 4)) AdjustEnds();
            else Reroute();
        }

        /// <summary>Replaces the route with a fresh one between the ports.</summary>
        internal void Reroute()
        {
            if (myRouting || myFromPort == null || myToPort == null) return;
            myRouting = true;
            try { SetPoints(ComputeRoute()); }
            finally { myRouting = false; }
        }

        private PointF[] ComputeRoute()
        {
            IGoLink me = AbstractLink;
            PointF s = PortPoint(myFromPort, me, true), e = PortPoint(myToPort, me, false);
            if (!myOrthogonal)
            {
                GoPort fp = myFromPort as GoPort, tp = myToPort as GoPort;
                bool fs = fp != null && fp.FromSpot != NoSpot && fp.FromSpot != Middle;
                bool ts = tp != null && tp.ToSpot != NoSpot && tp.ToSpot != Middle;
                if (!fs && !ts) return new[] { s, e };
                float fd = Direction(myFromPort, true, s, e), td = Direction(myToPort, false, e, s);
                return new[] { s, new PointF(s.X + fd * EndSegment, s.Y), new PointF(e.X + td * EndSegment, e.Y), e };
            }
            float d1 = Direction(myFromPort, true, s, e), d2 = Direction(myToPort, false, e, s);
            PointF p1 = new PointF(s.X + d1 * EndSegment, s.Y);
            PointF p4 = new PointF(e.X + d2 * EndSegment, e.Y);
            float midx = (p1.X + p4.X) / 2;
            return new[] { s, p1, new PointF(midx, p1.Y), new PointF(midx, p4.Y), p4, e };
        }

        /// <summary>Moves only the end segments (End, Stretch) or scales the route (Scale) to meet the ports.</summary>
        private void AdjustEnds()
        {
            myRouting = true;
            try
            {
                PointF[] pts = CopyPointsArray();
                int n = pts.Length;
                IGoLink me = AbstractLink;
                PointF s = PortPoint(myFromPort, me, true), e = PortPoint(myToPort, me, false);
                if (myAdjustingStyle != GoLinkAdjustingStyle.Scale)
                {
                    float d1 = Direction(myFromPort, true, s, e), d2 = Direction(myToPort, false, e, s);
                    pts[0] = s;
                    pts[1] = new PointF(s.X + d1 * EndSegment, s.Y);
                    if (myOrthogonal) pts[2] = new PointF(pts[2].X, s.Y);
                    pts[n - 1] = e;
                    pts[n - 2] = new PointF(e.X + d2 * EndSegment, e.Y);
                    if (myOrthogonal) pts[n - 3] = new PointF(pts[n - 3].X, e.Y);
                }
                else
                {
                    PointF os = pts[0], oe = pts[n - 1];
                    float ox = oe.X - os.X, oy = oe.Y - os.Y, nx = e.X - s.X, ny = e.Y - s.Y;
                    for (int i = 0; i < n; i++)
                    {
                        float fx = ox != 0 ? (pts[i].X - os.X) / ox : 0, fy = oy != 0 ? (pts[i].Y - os.Y) / oy : 0;
                        pts[i] = new PointF(s.X + fx * nx + (ox == 0 ? pts[i].X - os.X : 0), s.Y + fy * ny + (oy == 0 ? pts[i].Y - os.Y : 0));
                    }
                    pts[0] = s; pts[n - 1] = e;
                }
                SetPoints(pts);
            }
            finally { myRouting = false; }
        }

        protected override void OnPointsChanged()
        {
            if (myOwner != null) myOwner.LayoutAndRecompute(this);
            IGoLink me = AbstractLink;
            if (myFromPort != null && myFromPort.ContainsLink(me)) myFromPort.OnLinkChanged(me, ChangedAllPoints, 0, null, NullRect, 0, null, Bounds);
            if (myToPort != null && myToPort.ContainsLink(me)) myToPort.OnLinkChanged(me, ChangedAllPoints, 0, null, NullRect, 0, null, Bounds);
        }

        public override bool CanSelect()
        {
            if (myOwner != null) return false;
            return base.CanSelect();
        }

        public override GoObject CopyObject(GoCopyDictionary env)
        {
            GoLink l = (GoLink)base.CopyObject(env);
            l.myPartID = -1;
            l.myOwner = null;
            l.myFromPort = null;
            l.myToPort = null;
            l.myDetached = false;
            env.AddDelayed(this);
            return l;
        }

        /// <summary>
        /// Points the copy at the copied ports (or, when only the link was copied, at the original ports).
        /// The ports learn of the copy when it is added to a document, so that change is recorded there.
        /// </summary>
        public override void CopyObjectDelayed(GoCopyDictionary env, GoObject newobj)
        {
            base.CopyObjectDelayed(env, newobj);
            GoLink l = (GoLink)newobj;
            PointF[] pts = CopyPointsArray();
            IGoPort f = (myFromPort != null ? env[myFromPort] as IGoPort : null) ?? myFromPort;
            IGoPort t = (myToPort != null ? env[myToPort] as IGoPort : null) ?? myToPort;
            l.myRouting = true;
            l.myDetached = true;
            try { l.FromPort = f; l.ToPort = t; }
            finally { l.myRouting = false; }
            l.SetPoints(pts);
        }

        public override void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            switch (e.SubHint)
            {
                case ChangedFromPort: myFromPort = (IGoPort)e.GetValue(undo); break;
                case ChangedToPort: myToPort = (IGoPort)e.GetValue(undo); break;
                case ChangedOrthogonal: myOrthogonal = (bool)e.GetValue(undo); break;
                case ChangedRelinkable: Relinkable = (bool)e.GetValue(undo); break;
                case ChangedAdjustingStyle: AdjustingStyle = (GoLinkAdjustingStyle)e.GetInt(undo); break;
                case ChangedPartID: PartID = e.GetInt(undo); break;
                default: base.ChangeValue(e, undo); break;
            }
        }
    }

    /// <summary>A link made of a real GoLink plus optional labels at its start, middle and end.</summary>
    [Serializable]
    public class GoLabeledLink : GoGroup, IGoLink, IGoIdentifiablePart
    {
        /// <summary>
        /// This stub keeps only a middle label and an end label, with no FromLabel at the start of
        /// the link as the library's labeled link has.
        /// </summary>
        public const int ChangedMidLabel = 2302;
        public const int ChangedToLabel = 2304;

        private GoLink myRealLink;
        private GoObject myMidLabel, myToLabel;

        public GoLabeledLink()
        {
            myRealLink = CreateRealLink();
            myRealLink.myOwner = this;
            Add(myRealLink);
        }

        protected virtual GoLink CreateRealLink() { return new GoLink(); }

        public GoLink RealLink { get { return myRealLink; } }
        public GoObject GoObject { get { return this; } }

        public IGoPort FromPort { get { return myRealLink.FromPort; } set { myRealLink.FromPort = value; } }
        public IGoPort ToPort { get { return myRealLink.ToPort; } set { myRealLink.ToPort = value; } }
        public IGoNode FromNode { get { return myRealLink.FromNode; } }
        public IGoNode ToNode { get { return myRealLink.ToNode; } }
        public IGoPort GetOtherPort(IGoPort p) { return myRealLink.GetOtherPort(p); }
        public IGoNode GetOtherNode(IGoNode n) { return myRealLink.GetOtherNode(n); }
        public void OnPortChanged(IGoPort port, int subhint, int oldI, object oldVal, RectangleF oldRect, int newI, object newVal, RectangleF newRect)
        { myRealLink.OnPortChanged(port, subhint, oldI, oldVal, oldRect, newI, newVal, newRect); }

        public int PartID { get { return myRealLink.PartID; } set { myRealLink.PartID = value; } }

        public bool Orthogonal { get { return myRealLink.Orthogonal; } set { myRealLink.Orthogonal = value; } }
        public bool Relinkable { get { return myRealLink.Relinkable; } set { myRealLink.Relinkable = value; } }
        public GoLinkAdjustingStyle AdjustingStyle { get { return myRealLink.AdjustingStyle; } set { myRealLink.AdjustingStyle = value; } }
        public GoStrokeStyle Style { get { return myRealLink.Style; } set { myRealLink.Style = value; } }
        public float Curviness { get { return myRealLink.Curviness; } set { myRealLink.Curviness = value; } }
        public Pen Pen { get { return myRealLink.Pen; } set { myRealLink.Pen = value; } }
        public Color PenColor { get { return myRealLink.PenColor; } set { myRealLink.PenColor = value; } }
        public float PenWidth { get { return myRealLink.PenWidth; } set { myRealLink.PenWidth = value; } }
        public Brush Brush { get { return myRealLink.Brush; } set { myRealLink.Brush = value; } }
        public void CalculateStroke() { myRealLink.CalculateStroke(); }

        public GoObject MidLabel { get { return myMidLabel; } set { SetLabel(ref myMidLabel, value, ChangedMidLabel); } }
        public GoObject ToLabel { get { return myToLabel; } set { SetLabel(ref myToLabel, value, ChangedToLabel); } }

        private void SetLabel(ref GoObject field, GoObject value, int hint)
        {
            GoObject old = field;
            if (old == value) return;
            if (old != null) Remove(old);
            field = value;
            if (value != null) Add(value);
            Changed(hint, 0, old, NullRect, 0, value, NullRect);
            LayoutAndRecompute(value);
        }

        /// <summary>Puts the labels at the start, middle and end of the real link.</summary>
        public override void LayoutChildren(GoObject childchanged)
        {
            GoLink l = myRealLink;
            if (l == null || l.PointsCount < 2) return;
            if (myToLabel != null) myToLabel.SetSpotLocation(BottomRight, l.GetPoint(l.PointsCount - 1));
            if (myMidLabel != null)
            {
                int n = l.PointsCount;
                PointF mid;
                if (n % 2 == 0) { PointF a = l.GetPoint(n / 2 - 1), b = l.GetPoint(n / 2); mid = new PointF((a.X + b.X) / 2, (a.Y + b.Y) / 2); }
                else mid = l.GetPoint(n / 2);
                myMidLabel.Center = mid;
            }
        }

        public override GoObject PickObject(PointF p, bool selectableOnly)
        {
            GoObject o = base.PickObject(p, selectableOnly);
            if (o == null && selectableOnly && CanSelect() && ContainsPoint(p)) return this;
            return o;
        }

        public override GoObject CopyObject(GoCopyDictionary env)
        {
            GoLabeledLink copy = (GoLabeledLink)base.CopyObject(env);
            copy.myRealLink = (GoLink)env[myRealLink];
            if (copy.myRealLink != null) copy.myRealLink.myOwner = copy;
            copy.myMidLabel = myMidLabel != null ? (GoObject)env[myMidLabel] : null;
            copy.myToLabel = myToLabel != null ? (GoObject)env[myToLabel] : null;
            return copy;
        }

        public override void AddSelectionHandles(GoSelection sel, GoObject selectedObject)
        {
            myRealLink.AddSelectionHandles(sel, selectedObject);
        }

        public override void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            switch (e.SubHint)
            {
                case ChangedMidLabel: myMidLabel = (GoObject)e.GetValue(undo); break;
                case ChangedToLabel: myToLabel = (GoObject)e.GetValue(undo); break;
                default: base.ChangeValue(e, undo); break;
            }
        }
    }
}
