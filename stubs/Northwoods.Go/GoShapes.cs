// Stand-in for Northwoods GoDiagram (no registry serves it): shapes, text and images drawn with GDI+,
// written from the calls parts BaslerIXSATROLogicLibrary and BaslerIXSATROLogicLibrary2 make.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Resources;

namespace Northwoods.Go
{
    /// <summary>An object drawn from a path with a pen outline and a brush fill.</summary>
    [Serializable]
    public class GoShape : GoObject
    {
        public const int ChangedPen = 1101;
        public const int ChangedBrush = 1102;

        [NonSerialized] private Pen myPen = Pens.Black;
        [NonSerialized] private Brush myBrush;

        public GoShape() { }

        public virtual Pen Pen
        {
            get { return myPen; }
            set
            {
                Pen old = myPen;
                if (old == value) return;
                myPen = value;
                Changed(ChangedPen, 0, old, NullRect, 0, value, NullRect);
                InvalidateViews();
            }
        }

        public virtual Brush Brush
        {
            get { return myBrush; }
            set
            {
                Brush old = myBrush;
                if (old == value) return;
                myBrush = value;
                Changed(ChangedBrush, 0, old, NullRect, 0, value, NullRect);
                InvalidateViews();
            }
        }

        public Color PenColor
        {
            get { return myPen != null ? myPen.Color : Color.Empty; }
            set
            {
                if (value.IsEmpty) { Pen = null; return; }
                float w = myPen != null ? myPen.Width : 1;
                Pen = new Pen(value, w);
            }
        }

        public float PenWidth
        {
            get { return myPen != null ? myPen.Width : 0; }
            set
            {
                Color c = myPen != null ? myPen.Color : Color.Black;
                Pen = new Pen(c, value);
            }
        }

        public Color BrushColor
        {
            get { SolidBrush sb = myBrush as SolidBrush; return sb != null ? sb.Color : Color.Empty; }
            set { Brush = value.IsEmpty ? null : new SolidBrush(value); }
        }

        /// <summary>The outline of the shape in document coordinates.</summary>
        public virtual GraphicsPath MakePath()
        {
            GraphicsPath path = new GraphicsPath();
            RectangleF r = Bounds;
            path.AddRectangle(r);
            return path;
        }

        /// <summary>The shape's outline (from MakePath) for painting.</summary>
        public GraphicsPath GetPath() { return MakePath(); }

        public override void Paint(Graphics g, GoView view)
        {
            using (GraphicsPath path = MakePath())
            {
                if (Shadowed)
                {
                    SizeF off = GetShadowOffset(view);
                    g.TranslateTransform(off.Width, off.Height);
                    if (myBrush != null) using (Brush sb = GetShadowBrush(view)) g.FillPath(sb, path);
                    if (myPen != null) using (Pen sp = GetShadowPen(view, myPen.Width)) g.DrawPath(sp, path);
                    g.TranslateTransform(-off.Width, -off.Height);
                }
                if (myBrush != null) g.FillPath(myBrush, path);
                if (myPen != null) g.DrawPath(myPen, path);
            }
        }

        public override bool ContainsPoint(PointF p)
        {
            RectangleF r = Bounds;
            float w = PenWidth / 2 + 1;
            r.Inflate(w, w);
            if (!r.Contains(p)) return false;
            using (GraphicsPath path = MakePath())
            {
                if (path.IsVisible(p)) return true;
                if (myPen != null) using (Pen hit = new Pen(Color.Black, Math.Max(3, PenWidth + 2))) return path.IsOutlineVisible(p, hit);
            }
            return false;
        }

        public override void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            switch (e.SubHint)
            {
                case ChangedPen: Pen = (Pen)e.GetValue(undo); break;
                case ChangedBrush: Brush = (Brush)e.GetValue(undo); break;
                default: base.ChangeValue(e, undo); break;
            }
        }
    }

    [Serializable]
    public class GoRectangle : GoShape
    {
        public GoRectangle() { }
    }

    /// <summary>A picture, from an Image or from a named resource.</summary>
    [Serializable]
    public class GoImage : GoObject
    {
        public const int ChangedImage = 1201;

        [NonSerialized] private Image myImage;
        [NonSerialized] private ResourceManager myResourceManager;
        private string myName;

        public GoImage() { Resizable = false; }

        public Image Image
        {
            get
            {
                if (myImage == null && myName != null && myResourceManager != null)
                {
                    try { myImage = myResourceManager.GetObject(myName) as Image; } catch (Exception) { }
                }
                return myImage;
            }
            set
            {
                Image old = myImage;
                if (old == value) return;
                myImage = value;
                Changed(ChangedImage, 0, old, NullRect, 0, value, NullRect);
                if (value != null) Size = value.Size;
                InvalidateViews();
            }
        }

        public ResourceManager ResourceManager { get { return myResourceManager; } set { myResourceManager = value; myImage = null; } }

        public virtual string Name
        {
            get { return myName; }
            set { myName = value; myImage = null; Image img = Image; if (img != null && Size.Width <= 10 && Size.Height <= 10) Size = img.Size; }
        }

        public override void Paint(Graphics g, GoView view)
        {
            Image img = Image;
            if (img != null) g.DrawImage(img, Bounds);
        }

        public override void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            if (e.SubHint == ChangedImage) { myImage = (Image)e.GetValue(undo); InvalidateViews(); }
            else base.ChangeValue(e, undo);
        }
    }

    /// <summary>A piece of text; with AutoResizes its bounds follow the text, keeping its Alignment spot fixed.</summary>
    [Serializable]
    public class GoText : GoObject
    {
        public const int ChangedText = 1501;
        public const int ChangedFontSize = 1503;
        public const int ChangedAlignment = 1504;
        public const int ChangedTextColor = 1505;
        public const int ChangedBackgroundColor = 1506;
        public const int ChangedTransparentBackground = 1507;
        public const int ChangedBold = 1508;
        public const int ChangedWrapping = 1512;
        public const int ChangedWrappingWidth = 1513;
        public const int ChangedAutoResizes = 1514;
        public const int ChangedMultiline = 1515;

        private string myText = "";
        private const string myFamilyName = "Microsoft Sans Serif";
        private float myFontSize = 10;
        private int myAlignment = TopLeft;
        private Color myTextColor = Color.Black;
        private Color myBackgroundColor = Color.White;
        private bool myTransparentBackground = true;
        private bool myBold, myWrapping, myMultiline;
        private float myWrappingWidth = 150;
        private bool myAutoResizes = true;

        public GoText()
        {
            Resizable = false;
            Editable = false;
            RecomputeSize();
        }

        public virtual string Text
        {
            get { return myText; }
            set
            {
                if (value == null) value = "";
                string old = myText;
                if (old == value) return;
                myText = value;
                Changed(ChangedText, 0, old, NullRect, 0, value, NullRect);
                RecomputeSize();
                InvalidateViews();
            }
        }

        public float FontSize { get { return myFontSize; } set { if (value <= 0) return; float old = myFontSize; if (old == value) return; myFontSize = value; Changed(ChangedFontSize, 0, old, NullRect, 0, value, NullRect); RecomputeSize(); } }
        public bool Bold { get { return myBold; } set { SetProp(ref myBold, value, ChangedBold); } }
        public bool Wrapping { get { return myWrapping; } set { SetProp(ref myWrapping, value, ChangedWrapping); } }
        public bool Multiline { get { return myMultiline; } set { SetProp(ref myMultiline, value, ChangedMultiline); } }
        public float WrappingWidth { get { return myWrappingWidth; } set { float old = myWrappingWidth; if (old == value || value <= 0) return; myWrappingWidth = value; Changed(ChangedWrappingWidth, 0, old, NullRect, 0, value, NullRect); RecomputeSize(); } }
        public bool AutoResizes { get { return myAutoResizes; } set { SetProp(ref myAutoResizes, value, ChangedAutoResizes); } }
        public Color TextColor { get { return myTextColor; } set { Color old = myTextColor; if (old == value) return; myTextColor = value; Changed(ChangedTextColor, 0, old, NullRect, 0, value, NullRect); InvalidateViews(); } }
        public Color BackgroundColor { get { return myBackgroundColor; } set { Color old = myBackgroundColor; if (old == value) return; myBackgroundColor = value; Changed(ChangedBackgroundColor, 0, old, NullRect, 0, value, NullRect); InvalidateViews(); } }
        public bool TransparentBackground { get { return myTransparentBackground; } set { bool old = myTransparentBackground; if (old == value) return; myTransparentBackground = value; Changed(ChangedTransparentBackground, 0, old, NullRect, 0, value, NullRect); InvalidateViews(); } }

        /// <summary>The spot of the bounds that stays put when the text changes size; also sets horizontal text alignment.</summary>
        public int Alignment
        {
            get { return myAlignment; }
            set { int old = myAlignment; if (old == value) return; myAlignment = value; Changed(ChangedAlignment, old, null, NullRect, value, null, NullRect); InvalidateViews(); }
        }

        private void SetProp(ref bool field, bool value, int hint)
        {
            bool old = field;
            if (old == value) return;
            field = value;
            Changed(hint, 0, old, NullRect, 0, value, NullRect);
            RecomputeSize();
        }

        internal Font MakeFont()
        {
            FontStyle st = FontStyle.Regular;
            if (myBold) st |= FontStyle.Bold;
            try { return new Font(myFamilyName, myFontSize, st, GraphicsUnit.Point); }
            catch (ArgumentException) { return new Font(FontFamily.GenericSansSerif, myFontSize, st, GraphicsUnit.Point); }
        }

        private StringFormat MakeFormat()
        {
            StringFormat sf = new StringFormat(StringFormat.GenericTypographic);
            sf.FormatFlags |= StringFormatFlags.MeasureTrailingSpaces;
            if (!myWrapping) sf.FormatFlags |= StringFormatFlags.NoWrap;
            float fx = SpotFractionX(myAlignment);
            sf.Alignment = fx == 0 ? StringAlignment.Near : fx == 1 ? StringAlignment.Far : StringAlignment.Center;
            return sf;
        }

        [ThreadStatic] private static Bitmap theMeasureBitmap;

        private static Graphics MeasureGraphics()
        {
            if (theMeasureBitmap == null) theMeasureBitmap = new Bitmap(1, 1);
            Graphics g = Graphics.FromImage(theMeasureBitmap);
            g.PageUnit = GraphicsUnit.Pixel;
            return g;
        }

        /// <summary>Measures the text and, when AutoResizes, changes the size keeping the Alignment spot fixed.</summary>
        protected void RecomputeSize()
        {
            if (!myAutoResizes) { InvalidateViews(); return; }
            SizeF sz;
            try
            {
                using (Graphics g = MeasureGraphics())
                using (Font f = MakeFont())
                using (StringFormat sf = MakeFormat())
                {
                    string t = myText.Length == 0 ? " " : myText;
                    sz = myWrapping ? g.MeasureString(t, f, new SizeF(myWrappingWidth, 10000), sf) : g.MeasureString(t, f, new PointF(0, 0), sf);
                    if (myText.Length == 0) sz.Width = 0;
                }
            }
            catch (Exception)
            {
                sz = new SizeF(myText.Length * myFontSize * 0.6f, myFontSize * 1.4f);
            }
            sz = new SizeF((float)Math.Ceiling(sz.Width) + 1, (float)Math.Ceiling(sz.Height));
            if (sz != Size) ResizeKeepingSpot(sz, myAlignment);
        }

        public override void Paint(Graphics g, GoView view)
        {
            RectangleF r = Bounds;
            if (!myTransparentBackground)
                using (Brush b = new SolidBrush(myBackgroundColor)) g.FillRectangle(b, r);
            if (myText.Length == 0) return;
            using (Font f = MakeFont())
            using (StringFormat sf = MakeFormat())
            using (Brush tb = new SolidBrush(myTextColor))
            {
                RectangleF tr = r;
                if (!myWrapping) tr.Width = Math.Max(tr.Width, 1);
                g.DrawString(myText, f, tb, tr, sf);
            }
        }

        /// <summary>Lets a subclass adjust text typed by the user before it is stored.</summary>
        public virtual string ComputeEdit(string oldtext, string newtext) { return newtext; }

        /// <summary>Ends an in-place edit: the typed text goes through ComputeEdit.</summary>
        public virtual void DoEdit(string newtext)
        {
            Text = ComputeEdit(myText, newtext);
        }

        public override void ChangeValue(GoChangedEventArgs e, bool undo)
        {
            switch (e.SubHint)
            {
                case ChangedText: Text = (string)e.GetValue(undo); break;
                case ChangedFontSize: FontSize = (float)e.GetValue(undo); break;
                case ChangedAlignment: Alignment = e.GetInt(undo); break;
                case ChangedTextColor: TextColor = (Color)e.GetValue(undo); break;
                case ChangedBackgroundColor: BackgroundColor = (Color)e.GetValue(undo); break;
                case ChangedTransparentBackground: TransparentBackground = (bool)e.GetValue(undo); break;
                case ChangedBold: Bold = (bool)e.GetValue(undo); break;
                case ChangedWrapping: Wrapping = (bool)e.GetValue(undo); break;
                case ChangedMultiline: Multiline = (bool)e.GetValue(undo); break;
                case ChangedWrappingWidth: WrappingWidth = (float)e.GetValue(undo); break;
                case ChangedAutoResizes: AutoResizes = (bool)e.GetValue(undo); break;
                default: base.ChangeValue(e, undo); break;
            }
        }

        public override string ToString() { return myText; }
    }
}
