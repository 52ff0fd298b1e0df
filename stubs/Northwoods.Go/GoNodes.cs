// Stand-in for Northwoods GoDiagram (no registry serves it): general nodes with labelled side ports,
// node icons and comments, written from the calls parts BaslerIXSATROLogicLibrary and BaslerIXSATROLogicLibrary2 make.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Resources;

namespace Northwoods.Go
{
    /// <summary>An image used as a node's body; it keeps its size between a minimum and a maximum.</summary>
    [Serializable]
    public class GoNodeIcon : GoImage
    {
        private SizeF myMinimum = new SizeF(20, 20);
        private SizeF myMaximum = new SizeF(1000, 1000);

        public GoNodeIcon()
        {
            Resizable = true;
            Reshapable = true;
            Selectable = false;
            Size = new SizeF(40, 40);
        }

        public virtual SizeF MinimumIconSize { get { return myMinimum; } set { myMinimum = value; } }
        public virtual SizeF MaximumIconSize { get { return myMaximum; } set { myMaximum = value; } }

        public override RectangleF Bounds
        {
            get { return base.Bounds; }
            set
            {
                SizeF min = MinimumIconSize, max = MaximumIconSize;
                value.Width = Math.Max(min.Width, Math.Min(max.Width, value.Width));
                value.Height = Math.Max(min.Height, Math.Min(max.Height, value.Height));
                base.Bounds = value;
            }
        }

        public override void Paint(Graphics g, GoView view)
        {
            if (Image != null) { base.Paint(g, view); return; }
            RectangleF r = Bounds;
            g.FillRectangle(Brushes.White, r);
            g.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height);
        }
    }

    /// <summary>The text shown beside a GoGeneralNodePort.</summary>
    [Serializable]
    public class GoGeneralNodePortLabelText : GoText
    {
        public GoGeneralNodePortLabelText() { Selectable = false; FontSize = 7; }
        internal GoGeneralNodePort myPort;
        public GoGeneralNodePort Port { get { return myPort; } }
    }

    /// <summary>A port on the left (input) or right (output) side of a GoGeneralNode, with a label.</summary>
    [Serializable]
    public class GoGeneralNodePort : GoPort
    {
        private GoText myLabel;
        private bool myLeftSide = true;
        private int mySideIndex = -1;

        public GoGeneralNodePort()
        {
            Size = new SizeF(8, 8);
            Style = GoPortStyle.Triangle;
            myLabel = CreateLabel();
            if (myLabel is GoGeneralNodePortLabelText) ((GoGeneralNodePortLabelText)myLabel).myPort = this;
        }

        protected virtual GoText CreateLabel() { return new GoGeneralNodePortLabelText(); }

        public GoText Label
        {
            get { return myLabel; }
            set
            {
                GoText old = myLabel;
                if (old == value) return;
                GoGroup g = Parent;
                if (old != null && g != null && old.Parent == g) g.Remove(old);
                myLabel = value;
                if (value != null && g != null) g.Add(value);
            }
        }

        public string Name { get { return myLabel != null ? myLabel.Text : ""; } set { if (myLabel != null) myLabel.Text = value; } }

        public bool LeftSide
        {
            get { return myLeftSide; }
            set
            {
                myLeftSide = value;
                FromSpot = value ? MiddleLeft : MiddleRight;
                ToSpot = value ? MiddleLeft : MiddleRight;
                if (myLabel != null) myLabel.Alignment = value ? MiddleLeft : MiddleRight;
            }
        }

        public int SideIndex { get { return mySideIndex; } set { mySideIndex = value; } }

        public override GoObject CopyObject(GoCopyDictionary env)
        {
            GoGeneralNodePort p = (GoGeneralNodePort)base.CopyObject(env);
            if (myLabel != null)
            {
                GoText lc = env[myLabel] as GoText;
                if (lc == null) { lc = (GoText)env.CopyComplete(myLabel); }
                p.myLabel = lc;
                if (lc is GoGeneralNodePortLabelText) ((GoGeneralNodePortLabelText)lc).myPort = p;
            }
            return p;
        }

        public override void Paint(Graphics g, GoView view)
        {
            if (Style == GoPortStyle.Triangle)
            {
                RectangleF r = Bounds;
                float cy = r.Y + r.Height / 2;
                // pointing right on both sides: into the node on the left, out of it on the right
                PointF[] tri = { new PointF(r.X, r.Y), new PointF(r.Right, cy), new PointF(r.X, r.Bottom) };
                if (Brush != null) g.FillPolygon(Brush, tri);
                if (Pen != null) g.DrawPolygon(Pen, tri);
                return;
            }
            base.Paint(g, view);
        }
    }

    /// <summary>A node with an icon, optional top and bottom labels, and labelled ports down both sides.</summary>
    [Serializable]
    public class GoGeneralNode : GoNode
    {
        private GoObject myIcon;
        private GoText myTopLabel, myBottomLabel;
        private List<GoGeneralNodePort> myLeftPorts = new List<GoGeneralNodePort>();
        private List<GoGeneralNodePort> myRightPorts = new List<GoGeneralNodePort>();

        public GoGeneralNode() { Resizable = false; }

        /// <summary>Builds the icon, labels and <paramref name="numInputs"/>/<paramref name="numOutputs"/> ports.</summary>
        public virtual void Initialize(ResourceManager res, string iconname, string toplabel, string bottomlabel, int numinports, int numoutports)
        {
            myIcon = CreateIcon(res, iconname);
            if (myIcon != null) Add(myIcon);
            myTopLabel = CreateLabel(true, toplabel);
            if (myTopLabel != null) Add(myTopLabel);
            myBottomLabel = CreateLabel(false, bottomlabel);
            if (myBottomLabel != null) Add(myBottomLabel);
            for (int i = 0; i < numinports; i++) AddLeftPort(MakePort(true));
            for (int i = 0; i < numoutports; i++) AddRightPort(MakePort(false));
            LayoutAndRecompute(null);
        }

        protected virtual GoObject CreateIcon(ResourceManager res, string iconname)
        {
            GoNodeIcon icon = new GoNodeIcon();
            if (res != null) icon.ResourceManager = res;
            icon.Name = iconname;
            return icon;
        }

        protected virtual GoText CreateLabel(bool top, string name)
        {
            if (name == null) return null;
            GoText t = new GoText();
            t.Text = name;
            t.Selectable = false;
            t.Alignment = top ? BottomCenter : TopCenter;
            return t;
        }

        protected virtual GoGeneralNodePort CreatePort(bool input)
        {
            GoGeneralNodePort p = new GoGeneralNodePort();
            p.LeftSide = input;
            p.IsValidFrom = !input;
            p.IsValidTo = input;
            return p;
        }

        /// <summary>Creates a port for the given side without adding it.</summary>
        public virtual GoGeneralNodePort MakePort(bool input)
        {
            GoGeneralNodePort p = CreatePort(input);
            if (p != null) p.LeftSide = input;
            return p;
        }

        public GoObject Icon { get { return myIcon; } }
        /// <summary>The top label, which holds the node's Text.</summary>
        public override GoText Label { get { return myTopLabel; } set { if (myTopLabel != null) Remove(myTopLabel); myTopLabel = value; if (value != null) Add(value); } }

        public SizeF MinimumIconSize
        {
            get { GoNodeIcon ni = myIcon as GoNodeIcon; return ni != null ? ni.MinimumIconSize : new SizeF(20, 20); }
        }

        public int LeftPortsCount { get { return myLeftPorts.Count; } }
        public int RightPortsCount { get { return myRightPorts.Count; } }

        public virtual void AddLeftPort(GoGeneralNodePort p) { AddSidePort(p, true); }
        public virtual void AddRightPort(GoGeneralNodePort p) { AddSidePort(p, false); }

        private void AddSidePort(GoGeneralNodePort p, bool left)
        {
            if (p == null) return;
            p.LeftSide = left;
            List<GoGeneralNodePort> side = left ? myLeftPorts : myRightPorts;
            p.SideIndex = side.Count;
            side.Add(p);
            Add(p);
            if (p.Label != null && p.Label.Parent != this) Add(p.Label);
            LayoutAndRecompute(p);
        }

        public override bool Remove(GoObject obj)
        {
            GoGeneralNodePort p = obj as GoGeneralNodePort;
            bool removed = base.Remove(obj);
            if (removed && p != null)
            {
                List<GoGeneralNodePort> side = myLeftPorts.Contains(p) ? myLeftPorts : myRightPorts;
                side.Remove(p);
                for (int i = 0; i < side.Count; i++) side[i].SideIndex = i;
                if (p.Label != null && p.Label.Parent == this) base.Remove(p.Label);
                LayoutAndRecompute(null);
            }
            if (removed && obj == myIcon) myIcon = null;
            return removed;
        }

        /// <summary>Icon in the middle, labels above and below, ports spread down the icon's sides.</summary>
        public override void LayoutChildren(GoObject childchanged)
        {
            if (myIcon == null) return;
            RectangleF ir = myIcon.Bounds;
            int n = Math.Max(myLeftPorts.Count, myRightPorts.Count);
            float needed = n * 14 + 4;
            if (ir.Height < needed && myIcon.CanResize()) { myIcon.Height = needed; ir = myIcon.Bounds; }
            if (myTopLabel != null) myTopLabel.SetSpotLocation(BottomCenter, new PointF(ir.X + ir.Width / 2, ir.Y - 2));
            if (myBottomLabel != null) myBottomLabel.SetSpotLocation(TopCenter, new PointF(ir.X + ir.Width / 2, ir.Bottom + 2));
            PlaceSide(myLeftPorts, ir, true);
            PlaceSide(myRightPorts, ir, false);
        }

        private static void PlaceSide(List<GoGeneralNodePort> side, RectangleF ir, bool left)
        {
            int n = side.Count;
            for (int i = 0; i < n; i++)
            {
                GoGeneralNodePort p = side[i];
                float y = ir.Y + ir.Height * (i + 1) / (n + 1);
                if (left) p.SetSpotLocation(MiddleRight, new PointF(ir.X, y));
                else p.SetSpotLocation(MiddleLeft, new PointF(ir.Right, y));
                if (p.Label != null)
                {
                    if (left) p.Label.SetSpotLocation(MiddleLeft, new PointF(ir.X + 2, y));
                    else p.Label.SetSpotLocation(MiddleRight, new PointF(ir.Right - 2, y));
                }
            }
        }

        public override GoObject CopyObject(GoCopyDictionary env)
        {
            GoGeneralNode n = (GoGeneralNode)base.CopyObject(env);
            n.myIcon = myIcon != null ? env[myIcon] as GoObject : null;
            n.myTopLabel = myTopLabel != null ? env[myTopLabel] as GoText : null;
            n.myBottomLabel = myBottomLabel != null ? env[myBottomLabel] as GoText : null;
            n.myLeftPorts = myLeftPorts.ConvertAll(p => (GoGeneralNodePort)env[p]);
            n.myRightPorts = myRightPorts.ConvertAll(p => (GoGeneralNodePort)env[p]);
            return n;
        }
    }

    /// <summary>A block of text on a background rectangle.</summary>
    [Serializable]
    public class GoComment : GoGroup, IGoIdentifiablePart
    {
        public const int ChangedPartID = 2303;

        private GoShape myBackground;
        private GoText myLabel;
        private int myPartID = -1;
        private static readonly SizeF myTopLeftMargin = new SizeF(4, 2), myBottomRightMargin = new SizeF(4, 2);

        public GoComment()
        {
            myBackground = CreateBackground();
            if (myBackground != null) Add(myBackground);
            myLabel = CreateLabel();
            if (myLabel != null) Add(myLabel);
        }

        protected virtual GoShape CreateBackground()
        {
            GoRectangle r = new GoRectangle();
            r.Selectable = false;
            r.Brush = new SolidBrush(Color.LemonChiffon);
            r.Pen = Pens.DimGray;
            return r;
        }

        protected virtual GoText CreateLabel()
        {
            GoText t = new GoText();
            t.Selectable = false;
            t.Multiline = true;
            t.Editable = true;
            return t;
        }

        public GoShape Background { get { return myBackground; } }
        public GoText Label { get { return myLabel; } }

        public virtual string Text { get { return myLabel != null ? myLabel.Text : ""; } set { if (myLabel != null) myLabel.Text = value; } }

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

        public override void LayoutChildren(GoObject childchanged)
        {
            if (myBackground == null || myLabel == null) return;
            if (childchanged == myBackground) return;
            RectangleF lr = myLabel.Bounds;
            myBackground.Bounds = new RectangleF(lr.X - myTopLeftMargin.Width, lr.Y - myTopLeftMargin.Height,
                lr.Width + myTopLeftMargin.Width + myBottomRightMargin.Width, lr.Height + myTopLeftMargin.Height + myBottomRightMargin.Height);
        }

        public override GoObject CopyObject(GoCopyDictionary env)
        {
            GoComment c = (GoComment)base.CopyObject(env);
            c.myBackground = myBackground != null ? env[myBackground] as GoShape : null;
            c.myLabel = myLabel != null ? env[myLabel] as GoText : null;
            c.myPartID = -1;
            return c;
        }

        public override bool OnDoubleClick(GoInputEventArgs evt, GoView view)
        {
            if (myLabel == null || !myLabel.CanEdit() || view == null) return false;
            view.EditText(myLabel);
            return true;
        }

        public override void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            if (e.SubHint == ChangedPartID) PartID = e.GetInt(undo);
            else base.ChangeValue(e, undo);
        }
    }
}
