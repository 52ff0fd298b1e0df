#!/usr/bin/env python3
"""Write the .resx that a WinForms designer file reads (the first commit ships none).

Usage:  python3 tools/make_resx.py PATH/Foo.Designer.vb [...]     (writes PATH/Foo.resx)
        python3 tools/make_resx.py NNN_Part/src                    (every *.Designer.vb below it)
        add --force to rewrite entries of an existing .resx; without it they are kept as they are.

Entries: every key the designer reads with resources.GetString/GetObject (typed by its cast, values
that leave the screen usable), and for every resources.ApplyResources(Me.X, "X") a caption
(X.Text, or X.Caption for DevExpress bar items and columns) derived from the name, X.Size and
X.Location from a simple flow layout within the parent, plus $this.Text and $this.ClientSize.
Non-strings are stored as Visual Studio stores them (type-converter strings), which the build
embeds as preserialized resources (GenerateResourceUsePreserializedResources + System.Resources.Extensions).
Colors, icons, chars and images are left out (GetObject gives Nothing, which sets the default), except
the image of a control without a caption (a plain framed picture) and ImageList streams (plain pictures,
as many as Images.SetKeyName names).
For net48 the SDK names Foo.resx "<RootNamespace>.Foo.resources" (VB adds no folders, and the DependentUpon
convention is off); where the form's class is not <RootNamespace>.Foo (a Namespace block, a Foo.Layout.Designer.vb),
the script prints the <EmbeddedResource Update=... LogicalName=...> line the vbproj needs.
"""
import base64, glob, os, re, struct, sys
from xml.sax.saxutils import escape, quoteattr

PAD, GAP, MAX_H, FONT = 8, 6, 640, "Microsoft Sans Serif, 8.25pt"
MIME = "mime:application/x-microsoft.net.object.binary.base64"
BITMAP = "bitmap"
SWF = "System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"
ASM = {"System.Drawing": "System.Drawing", "System.Windows.Forms": "System.Windows.Forms"}
PRIM = {"Integer": "System.Int32", "Boolean": "System.Boolean", "Single": "System.Single",
        "Double": "System.Double", "String": "System.String", "Int32": "System.Int32"}
ENUMS = {"RightToLeft": "No", "ImeMode": "NoControl", "AnchorStyles": "Top, Left", "FlatStyle": "Standard",
         "HorizontalAlignment": "Left", "ScrollBars": "None", "RichTextBoxScrollBars": "Both",
         "FormStartPosition": "WindowsDefaultLocation", "Appearance": "Normal", "PictureBoxSizeMode": "Normal",
         "Orientation": "Horizontal", "LinearGradientMode": "Horizontal", "FontStyle": "Regular",
         "ListViewAlignment": "Top", "LeftRightAlignment": "Left", "DefaultBoolean": "Default",
         "ToolTipIconType": "None", "MaskType": "None", "ButtonPredefines": "Combo", "DockStyle": "None"}
INTS = {"ImageIndex": -1, "MaxLength": 32767, "MaxDropDownItems": 8, "ItemHeight": 13, "Width": 100}
BOOLS = {"Visible": True, "Enabled": True, "WordWrap": True, "IntegralHeight": True}
SIZES = [(r"BarDockControl", (0, 0)), (r"TabControl$", (360, 240)), (r"IpAddress", (224, 26)), (r"(Menu|Tool|Status)Strip$", (400, 24)),
         (r"LEDAndLabel|Container$", (260, 24)), (r"AndLabel", (260, 42)), (r"Title$", (300, 24)),
         (r"CheckBox$|RadioButton$|CheckEdit$|LED$", (160, 20)), (r"(Button|ButtonItem)$", (90, 23)),
         (r"(Line|Spacer)$", (300, 6)), (r"PictureBox$", (32, 32)), (r"ProgressBar$", (250, 20)),
         (r"ListView|ListBox|TreeView|TreeList|Grid|RichTextBox|Graph|Chart|MeterList|RadioGroup", (320, 150)),
         (r"Label|LabelControl", (150, 20)), (r"TextBox|ComboBox|Edit$|Numeric|IpAddress|DateTime|Meter", (120, 20))]
NO_TEXT = r"TextBox|ComboBox|Panel|TableLayout|FlowLayout|List|Tree|Grid|PictureBox|ProgressBar|Split|TabControl" \
          r"|Numeric|Meter|Line$|Spacer|Graph|IpAddress|DateTime|Edit$|Strip$|DockControl|ToolTip|Timer|ImageList|Manager"
CAPTIONED = r"Label|Button|Check|Radio(?!Group)|Group(?!.*Edit)|Title|Page|Item|LED"
GENERIC = r"^(?:ui)?(?:Basler)?(?:Enhanced)?(?:Resizing)?(Label|LabelControl|GroupBox|Group|Title|Panel|FlowLayoutPanel|" \
          r"TableLayoutPanel|TabPage|XtraTabPage|SplitContainer)\d*$"  # names that say nothing
COMPOSITE = r"AndLabel$|MeterValue$"  # their caption is their Description (Text is the value)
BIG_FONT = r"^Basler\w*(GroupBox|Container)$"  # containers whose font (9.75 pt) their children take
COLUMNS = r"^Basler\w*(GroupBox|Panel|Container)$"  # containers that stack their controls in the columns they name
ROWS = r"AlignInRows|Horizontal|TopRightAligned|None|Dock|NO_CONTAINER"  # layouts that keep them in rows (or as placed)
CONTROLLESS = r"(Item|Column|ColumnHeader|ToolTip|ToolTipController|Timer|ImageList|Bar|BarManager|Container|" \
              r"DataColumn|DataTable|DataSet|Menu|Provider|Dialog|Document|Category)$"


def words(name):
    return re.sub(r"(?<=[a-z0-9])(?=[A-Z])|(?<=[A-Z])(?=[A-Z][a-z])|(?<=[A-Za-z])(?=[0-9])", " ", name).strip()


def caption(name, form=False):
    s = name.lstrip("_")
    if form:
        s = re.sub(r"(View|Form|Dialog)(_\d+)?$", "", s) or s
        return words(s)
    s = re.sub(r"^(m_)?[a-z]+(?=[A-Z0-9])", "", s) or s
    t = re.sub(r"(Button|Btn|Label|Lbl|TextBox|Text|Txt|CheckBox|Chk|Check|ComboBox|Combo|Cbo|GroupBox|Group|"
               r"RadioButton|Radio|MenuItem|Menu|Item|Caption|Title|Tab|Page|Led|LED|Value)$", "", s)
    return words(t or s)


def shared(names):
    """The words that the captions of the named controls begin with alike."""
    common = []
    for ws in zip(*[caption(k).split() for k in names]) if names else []:
        if len(set(ws)) > 1:
            break
        common.append(ws[0])
    return " ".join(common)


def item_text(obj, prop):
    """uiMode.Items, uiMode.Items1... -> "Mode 1", "Mode 2"...; a radio group's X.Properties.Items1, Items3... (each
    item's value and text in turn) -> "X 1", "X 2"..."""
    i = int(re.sub(r"\D", "", prop) or 0)
    return "%s %d" % (caption(obj.split(".")[0]), (i + 1) // 2 if ".Properties" in obj else i + 1)


def short(t):
    return t.split(".")[-1]


def default_size(typ, text, big=False):
    """A control's size; one with a caption holds it (`big`: in a 9.75 pt font, a button then 26 px high; a Basler
    button may be given that font by its screen, and Mono draws no caption in a button too low for it)."""
    big = big or short(typ) == "BaslerButton"
    per = 8 if big else 7
    for pat, wh in SIZES:
        if re.search(pat, short(typ)):
            if pat.startswith(r"Label") and text:
                return (max(150, per * len(text) + 10), 20)
            if pat.startswith(r"CheckBox") and text:
                return (max(wh[0], per * len(text) + 30), wh[1])
            if pat.startswith(r"(Button") and not short(typ).endswith("Item"):
                return (max(wh[0], per * len(text) + 24), 26 if big else wh[1])
            return wh
    return (150, 23)


def find_up(start, pattern):
    d = os.path.abspath(start)
    while d != "/":
        hits = glob.glob(os.path.join(d, pattern))
        if hits:
            return hits[0]
        d = os.path.dirname(d)
    return None


def stub_assemblies(root):
    """Map "Namespace.Type" -> stub assembly name for the enums, and the classes with a TypeConverter,
    of stubs/**/*.cs."""
    m = {}
    for cs in glob.glob(os.path.join(root, "stubs", "**", "*.cs"), recursive=True):
        proj = find_up(os.path.dirname(cs), "*.csproj")
        if not proj:
            continue
        pt = open(proj, encoding="utf-8-sig", errors="replace").read()
        an = re.search(r"<AssemblyName>([^<]+)<", pt)
        asm = an.group(1) if an else os.path.splitext(os.path.basename(proj))[0]
        ns, text = "", open(cs, encoding="utf-8-sig", errors="replace").read()
        for tok in re.finditer(r"\bnamespace\s+([\w.]+)|\benum\s+(\w+)|\[TypeConverter\b[^\]]*\]\s*public\s+(?:sealed\s+)?"
                               r"class\s+(\w+)", text):
            if tok.group(1):
                ns = tok.group(1)
            else:
                m[ns + "." + (tok.group(2) or tok.group(3))] = asm
    return m


def type_name(cast, stubs):
    if cast in PRIM:
        return PRIM[cast] + ", mscorlib"
    if "." not in cast:
        cast = {"Font": "System.Drawing.Font", "Size": "System.Drawing.Size", "Point": "System.Drawing.Point"}.get(cast, cast)
    for ns, asm in ASM.items():
        if cast.startswith(ns + "."):
            return cast + ", " + asm
    return cast + ", " + stubs[cast] if cast in stubs else None


def first_class(src):
    """(namespace, class, end offset) of the first class declared in VB source."""
    src = re.sub(r"(?m)^[ \t]*'.*$", lambda c: " " * len(c.group(0)), src)  # keeps offsets
    m = re.search(r"^[ \t]*(?:<[^>\n]*>\s*_?\s*)*(?:(?:Partial|Public|Friend|Private|Protected|MustInherit|"
                  r"NotInheritable)\s+)*Class\s+(\w+)", src, re.M | re.I)
    if not m:
        return "", None, 0
    return ".".join(re.findall(r"^[ \t]*Namespace\s+([\w.]+)", src[:m.start()], re.M | re.I)), m.group(1), m.end()


def framed_bmp(w, h, cx=16, cy=16):
    """24-bit BMP of plain framed cx x cy tiles."""
    row = lambda y: b"".join(b"\x80\x80\x80" if x % cx in (1, cx - 2) or y % cy in (1, cy - 2) else b"\xe0\xe0\xe0"
                             for x in range(w)).ljust((w * 3 + 3) & ~3, b"\0")
    px = b"".join(row(y) for y in range(h))
    return b"BM" + struct.pack("<IHHIIiiHHIIiiII", 54 + len(px), 0, 0, 54, 40, w, h, 1, 24, 0, 0, 0, 0, 0, 0) + px


def image_stream(count, cx, cy):
    """Base64 of a BinaryFormatter ImageListStreamer holding `count` plain framed images (4 a row,
    24-bit BMP in the "MSFt" run-length "IL" stream that Mono and Windows read)."""
    bmp = framed_bmp(4 * cx, ((count + 3) // 4) * cy, cx, cy)
    il = b"IL" + struct.pack("<HHHHHHIH4h", 0x101, count, count, 4, cx, cy, 0xFFFFFFFF, 0x18, -1, -1, -1, -1) + bmp
    rle, i = bytearray(b"MSFt"), 0
    while i < len(il):
        j = i
        while j < len(il) and j - i < 255 and il[j] == il[i]:
            j += 1
        rle += bytes([j - i, il[i]])
        i = j
    lps = lambda t: bytes([len(t)]) + t.encode()  # names here are < 128 bytes
    nrbf = (struct.pack("<BiiIIBi", 0, 1, -1, 1, 0, 12, 2) + lps(SWF) + struct.pack("<Bi", 5, 1)
            + lps("System.Windows.Forms.ImageListStreamer") + struct.pack("<i", 1) + lps("Data") + bytes([7, 2])
            + struct.pack("<iBiBiiB", 2, 9, 3, 15, 3, len(rle), 2) + bytes(rle) + b"\x0b")
    return base64.b64encode(nrbf).decode()


class Form:
    def __init__(self, path):
        raw = open(path, encoding="utf-8-sig", errors="replace").read()
        self.src = re.sub(r"[ \t]+_[ \t]*\r?\n", " ", raw)
        self.ns, self.cls, end = first_class(self.src)
        inh = re.search(r"^\s*Inherits\s+([\w.]+)", self.src[end:], re.M)
        self.base = inh.group(1) if inh else "Form"
        self.types = {"$this": self.base}
        for n, t in re.findall(r"(?:Friend|Public|Private|Protected|Dim)\s+(?:WithEvents\s+)?(\w+)\s+As\s+(?:New\s+)?([\w.]+)", self.src):
            self.types.setdefault(n, t)
        for n, t in re.findall(r"Me\.(\w+)\s*=\s*New\s+([\w.]+)", self.src):
            self.types[n] = t
        self.order = {}
        for i, n in enumerate(re.findall(r"Me\.(\w+)", self.src)):
            self.order.setdefault(n, i)
        self.parent, self.cell, self.kids = {}, {}, {}
        for p, args in re.findall(r"\bMe((?:\.\w+)*)\.(?:Controls|TabPages)\.Add(?:Range)?\((.*)\)", self.src):
            p = p[1:] or "$this"
            if "." in p:  # SplitContainer.Panel1: a pseudo container inside the split
                self.types.setdefault(p, "SplitterPanel")
                self.add(p, p.split(".")[0])
            cell = re.match(r"\s*Me\.(\w+)\s*,\s*(\d+)\s*,\s*(\d+)", args)
            for c in re.findall(r"Me\.(\w+)", args):
                self.add(c, p)
            if cell:
                self.cell[cell.group(1)] = (int(cell.group(2)), int(cell.group(3)))
        self.applied = re.findall(r"resources\.ApplyResources\(Me(?:\.\w+)?\s*,\s*\"([^\"]+)\"\)", self.src)
        self.coded_dock = set(re.findall(r"Me\.(\w+)\.Dock\s*=\s*(?!CType\(resources)", self.src))
        self.column = {n: int(c) for n, c in re.findall(r"Me\.(\w+)\.ColumnNumber\s*=\s*(\d+)", self.src)}
        self.rowwise = {n for n, v in re.findall(r"Me\.(\w+)\.(?:Container)?LayoutType\s*=\s*[\w.]*?(\w+)\s*$", self.src, re.M)
                        if re.search(ROWS, v)}
        self.screen = re.search(r"(View|DockContent)$", self.base) is not None  # a settings or meter screen: it scrolls
        self.dock = {}
        self.pos, self.size = {}, {}
        self.size["$this"] = self.measure("$this")

    def add(self, c, p):
        if c not in self.parent:
            self.parent[c] = p
            self.kids.setdefault(p, []).append(c)

    def typ(self, n):
        return short(self.types.get(n, ""))

    def text(self, n):
        if n == "$this":
            return caption(self.cls, True)
        t = self.typ(n)
        if not (re.search(CAPTIONED + "|" + COMPOSITE, t) or not re.search(NO_TEXT, t)):
            return ""
        return self.labelled(n) if re.match(GENERIC, n.lstrip("_")) else caption(n)

    def labelled(self, n):
        """The caption of a control whose name says nothing, from what it labels: a title its group, else its screen; a
        group what its controls' captions share; a label the control beside it (next in its table row, else next in
        order, else next in its container), or what a row of options it stands before shares."""
        p, kind = self.parent.get(n, "$this"), re.match(GENERIC, n.lstrip("_")).group(1)
        generic = lambda k: re.match(GENERIC, k.lstrip("_")) is not None
        if kind == "Title":
            return self.text(p if re.search(r"Group", self.typ(p)) and not generic(p) else "$this")
        if kind not in ("Label", "LabelControl"):
            inner = lambda c: [d for k in self.kids.get(c, []) for d in (inner(k) if generic(k) else [k])]
            named = inner(n)
            return shared(named) or (caption(named[0]) if named and "Page" in kind else "")  # a tab needs a caption
        sibs = sorted(self.kids.get(p, []), key=lambda k: self.order.get(k, 0))
        if n in self.cell:
            c, r = self.cell[n]
            sibs = [k for k in sibs if self.cell.get(k, (-1, -1))[1] == r and self.cell[k][0] > c]
            sibs.sort(key=lambda k: self.cell[k][0])
        else:
            added = self.kids.get(p, [])
            sibs = (sibs[sibs.index(n) + 1:] or added[added.index(n) + 1:]) if n in sibs else []
        after = [k for k in sibs if not re.search(r"Label|Title", self.typ(k))][:1]
        options = [k for k in self.kids.get(p, []) if re.search(r"Radio(Button|Control)$", self.typ(k))]
        if after and after[0] in options and len(options) > 1:
            return shared(options)
        return caption(after[0]) if after and not generic(after[0]) else ""

    def big_font(self, n):
        p = self.parent.get(n)
        while p and p != "$this":
            if re.match(BIG_FONT, self.typ(p)):
                return True
            p = self.parent.get(p)
        return False

    def paired(self, kids):
        """Kids in order, each label moved to just before the control its name names (uiUserNameLbl, uiUsername)."""
        stem = lambda k, suffix: re.sub(suffix, "", re.sub(r"^_?(m_)?(ui)?", "", k).lower())
        label = lambda k: re.search(r"Label$|LabelControl$", self.typ(k)) is not None
        out = list(kids)
        for l in [k for k in kids if label(k)]:
            want = stem(l, r"(label|lbl|caption)$")
            match = [k for k in out if not label(k) and stem(k, r"(textbox|txt|combobox|combo|cbo|edit|box)$") == want]
            if want and match:
                out.remove(l)
                out.insert(out.index(match[0]), l)
        return out

    def measure(self, n):
        """Size of n; places its children (self.pos) on the way."""
        kids = sorted(self.kids.get(n, []), key=lambda k: self.order.get(k, 0))
        t = self.typ(n)
        if not kids:
            if re.search(r"MeterValue$", t):  # its value box (ValueLength wide) and its caption beside it
                v = re.search(r"Me\.%s\.ValueLength\s*=\s*(\d+)" % n, self.src)
                return (int(v.group(1) if v else 100) + 18 + (8 if self.big_font(n) else 7) * len(self.text(n)), 20)
            return (300, 200) if n == "$this" else default_size(t, self.text(n), self.big_font(n))
        sizes = {k: self.measure(k) for k in kids}
        for k in kids:
            self.size[k] = sizes[k]
        if t == "TableLayoutPanel":
            cw, rh = {}, {}
            for i, k in enumerate(kids):
                c, r = self.cell.get(k, (0, i))
                cw[c] = max(cw.get(c, 0), sizes[k][0] + GAP)
                rh[r] = max(rh.get(r, 0), sizes[k][1] + GAP)
            self.grid = getattr(self, "grid", {})
            self.grid[n] = (max(cw) + 1, max(rh) + 1, cw, rh, [(k,) + self.cell.get(k, (0, i)) for i, k in enumerate(kids)])
            return (sum(cw.values()) + GAP, sum(rh.values()) + GAP)
        if t == "TabControl":
            return (max(w for w, h in sizes.values()) + 8, max(h for w, h in sizes.values()) + 26)
        if t == "SplitContainer":
            w1 = sizes.get(n + ".Panel1", (100, 100))[0]
            self.split = getattr(self, "split", {})
            self.split[n] = w1
            return (w1 + 4 + sizes.get(n + ".Panel2", (100, 100))[0], max(h for w, h in sizes.values()))
        free = self.paired([k for k in kids if not re.search(r"Strip$|DockControl", self.typ(k))])
        free.sort(key=lambda k: re.search(r"Title$", self.typ(k)) is None)  # a title heads what it stands in
        top = 28 if len(free) < len(kids) else 0
        top += 14 if re.search(r"Group", t) else 0
        if n == "$this" and not self.screen:  # a dialog: a panel of buttons alone docks at the bottom, the one
            bars = [k for k in free if k in self.kids and all(re.search(r"Button$", self.typ(b)) for b in self.kids[k])]
            rest = [k for k in free if k not in bars]  # other container fills what is left
            if len(bars) == 1 and len(rest) == 1 and rest[0] in self.kids and n not in self.coded_dock and \
                    self.kids[n].index(rest[0]) < self.kids[n].index(bars[0]):  # docked after the bar
                self.dock = {bars[0]: "Bottom", rest[0]: "Fill"}
                w = max(sizes[bars[0]][0], sizes[rest[0]][0])
                return (w, sizes[bars[0]][1] + sizes[rest[0]][1])
        if re.match(COLUMNS, t) and n not in self.rowwise or any(self.column.get(k, 1) > 1 for k in free):
            cols, x, bottom = {}, PAD, PAD + top  # the controls stand in the columns they name, one under another
            for k in free:
                cols.setdefault(self.column.get(k, 1), []).append(k)
            for c in sorted(cols):
                y = PAD + top
                for k in cols[c]:
                    self.pos[k] = (x, y)
                    y += sizes[k][1] + GAP
                x, bottom = x + max(sizes[k][0] for k in cols[c]) + 2 * GAP, max(bottom, y)
            return (max(360, x + PAD), bottom + PAD)
        width = max([360] + [sizes[k][0] + 2 * PAD for k in free])
        rows, x, prev_big = [], PAD, False  # rows of a flow `width` wide; a label or a wide control starts a row
        for k in free:
            w, h = sizes[k]
            big = w > width / 2
            label = re.search(r"Label$|LabelControl$|Title$", self.typ(k)) is not None
            if not rows or x > PAD and (x + w > width - PAD or big or prev_big or label):
                rows.append([])
                x = PAD
            rows[-1].append(k)
            x, prev_big = x + w + GAP, big
        high = max(MAX_H, int(sum(sizes[k][0] * sizes[k][1] for k in free) ** 0.5))  # about square when large
        col_x, y, col_w, right, bottom = PAD, PAD + top, 0, 0, 0  # rows fill columns `high` high
        for r in rows:
            rw = sum(sizes[k][0] + GAP for k in r) - GAP
            rh = max(sizes[k][1] for k in r)
            if y + rh > high and y > PAD + top:
                col_x, y, col_w = col_x + col_w + 3 * GAP, PAD + top, 0
            x = col_x
            for k in r:
                self.pos[k] = (x, y)
                x += sizes[k][0] + GAP
            col_w, right, bottom, y = max(col_w, rw), max(right, col_x + rw), max(bottom, y + rh), y + rh + GAP
        if re.search(r"FlowLayoutPanel$", t):  # it flows its controls itself, each with a 3 px margin: as high as that
            if re.search(r"Me\.%s\.FlowDirection\s*=\s*[\w.]*TopDown" % n, self.src):
                return (max(sizes[k][0] for k in free) + 6, sum(sizes[k][1] + 6 for k in free))
            wide, x, row, high = max(width, right + PAD), 0, 0, 0
            for k in free:
                w, h = sizes[k][0] + 6, sizes[k][1] + 6
                if x and x + w > wide:
                    high, x, row = high + row, 0, 0
                x, row = x + w, max(row, h)
            return (wide, high + row)
        return (max(width, right + PAD), bottom + PAD + (4 if top else 0))

    def fills(self, n):
        """A lone child that is a container or a big control fills its parent (Dock Fill); on a screen, a group or
        panel keeps its size (the screen scrolls)."""
        p = self.parent.get(n)
        if self.dock.get(n) == "Fill":
            return True
        if p == "$this" and self.screen and re.search(r"Group|Panel$", self.typ(n)) and not re.search(r"Layout", self.typ(n)):
            return False
        return p is not None and self.kids[p] == [n] and n not in self.coded_dock and \
            (n in self.kids or self.size.get(n, (0, 0))[0] >= 300) and self.typ(p) != "FlowLayoutPanel"

    def value(self, key, cast, idx):
        """(type, text) for a GetObject key cast to `cast`; None leaves it out."""
        obj, _, prop = key.rpartition(".")
        s = short(cast)
        if s == "Size" and prop in ("Size", "ClientSize"):
            w, h = self.size.get(obj) or default_size(self.typ(obj), self.text(obj))
            return "%d, %d" % (w, h)
        if s == "Size":
            return "5, 13" if prop == "AutoScaleBaseSize" else "0, 0"
        if s == "Point":
            return "%d, %d" % self.pos.get(obj, (0, 0))
        if s == "Font":
            return FONT
        if s == "Boolean":
            return str(BOOLS.get(prop, False))
        if s == "Integer":
            return str(idx if prop == "TabIndex" else INTS.get(prop, 0))
        if s == "Single":
            return "1" if prop == "ZoomFactor" else "0"
        if s == "Object":
            return item_text(obj, prop)
        if s == "ContentAlignment":
            return {"CheckAlign": "MiddleLeft", "ImageAlign": "MiddleCenter"}.get(
                prop, "MiddleCenter" if re.search(r"Button$", self.typ(obj)) else "MiddleLeft")
        if s == "DockStyle" and self.fills(obj):
            return "Fill"
        if s == "DockStyle":
            for side in ("Top", "Bottom", "Left", "Right"):
                if re.search(r"DockControl|Strip", self.typ(obj)) and side.lower() in obj.lower():
                    return side
            return "Top" if re.search(r"(Menu|Tool)Strip$", self.typ(obj)) else \
                "Bottom" if self.typ(obj) == "StatusStrip" else "None"
        if s == "BarManagerCategory":  # "name|guid", the guids in the order the items name them
            guids = list(dict.fromkeys(re.findall(r"CategoryGuid\s*=\s*New\s+System\.Guid\(\"([^\"]+)\"\)", self.src)))
            i = int(re.sub(r"\D", "", prop) or 0)
            return "Category %d" % (i + 1) + ("|" + guids[i] if i < len(guids) else "")
        return ENUMS.get(s)


def layout_settings(cols, rows, cw, rh, cells):
    """Base64 of a BinaryFormatter TableLayoutSettings (as the designer stores a TableLayoutPanel's LayoutSettings; Mono
    takes them only deserialized): its cells, and each column and row a share (Percent) of the table as wide or high as
    its largest control, so the table lays out as measured and shares out what is more."""
    styles = lambda count, sizes: ",".join("Percent,%d" % sizes[i] if i in sizes else "AutoSize,0" for i in range(count))
    ctl = "".join('<Control Name="%s" Row="%d" RowSpan="1" Column="%d" ColumnSpan="1" />' % (k, r, c) for k, c, r in cells)
    xml = '<?xml version="1.0" encoding="utf-16"?><TableLayoutSettings><Controls>%s</Controls><Columns Styles="%s" />' \
          '<Rows Styles="%s" /></TableLayoutSettings>' % (ctl, styles(cols, cw), styles(rows, rh))

    def lps(t):  # a string with its 7-bit encoded length
        b, n, out = t.encode(), len(t.encode()), bytearray()
        while True:
            out.append((n & 0x7F) | (0x80 if n > 0x7F else 0))
            n >>= 7
            if not n:
                return bytes(out) + b
    nrbf = (struct.pack("<BiiIIBi", 0, 1, -1, 1, 0, 12, 2) + lps(SWF) + struct.pack("<Bi", 5, 1)
            + lps("System.Windows.Forms.TableLayoutSettings") + struct.pack("<i", 1) + lps("SerializedString")
            + bytes([1]) + struct.pack("<iBi", 2, 6, 3) + lps(xml) + b"\x0b")
    return base64.b64encode(nrbf).decode()


def entries(f, stubs):
    out, tab = {}, 0
    for n in f.applied:
        t = f.typ(n)
        if n == "$this":
            out["$this.Text"] = (None, f.text(n))
            out["$this.ClientSize"] = ("System.Drawing.Size, System.Drawing", "%d, %d" % f.size["$this"])
            if re.search(r"DockContent$", f.base):  # a screen larger than its pane scrolls
                out["$this.AutoScroll"] = ("System.Boolean, mscorlib", "True")
            continue
        cap = f.text(n)
        if cap or re.match(GENERIC, n.lstrip("_")) and re.search(r"Label|Title", t):  # not the class's own "Basler Label"
            prop = "Caption" if re.search(r"Bar\w*Item$|TreeListColumn$|GridColumn$", t) else \
                "HeaderText" if re.search(r"DataGridView\w*Column$", t) else \
                "Description" if re.search(COMPOSITE, t) else "Text"
            out[n + "." + prop] = (None, cap)
        if re.search(CONTROLLESS, t) and n not in f.parent:
            continue
        out[n + ".Size"] = ("System.Drawing.Size, System.Drawing", "%d, %d" % (f.size.get(n) or default_size(t, cap)))
        if t == "BaslerButton":  # it sizes itself to its caption as measured, which Mono draws wider and (9.75 pt) lower
            if re.search(r"Me\.%s\.MinimumSize\s*=" % n, f.src):  # its code sets the minimum: room around the caption
                out[n + ".Padding"] = ("System.Windows.Forms.Padding, System.Windows.Forms", "12, 5, 12, 5")
            else:  # else at least its size
                out[n + ".MinimumSize"] = ("System.Drawing.Size, System.Drawing", "%d, %d" % (f.size.get(n) or default_size(t, cap)))
        if f.fills(n) or f.dock.get(n):
            out[n + ".Dock"] = ("System.Windows.Forms.DockStyle, System.Windows.Forms", f.dock.get(n, "Fill"))
            if re.search(r"FlowLayoutPanel$", t):  # what it wraps below the pane scrolls
                out[n + ".AutoScroll"] = ("System.Boolean, mscorlib", "True")
        elif n in f.pos and n not in f.coded_dock:
            out[n + ".Location"] = ("System.Drawing.Point, System.Drawing", "%d, %d" % f.pos[n])
        if n in getattr(f, "grid", {}):
            out[n + ".ColumnCount"] = ("System.Int32, mscorlib", str(f.grid[n][0]))
            out[n + ".RowCount"] = ("System.Int32, mscorlib", str(f.grid[n][1]))
            out[n + ".LayoutSettings"] = (MIME, layout_settings(*f.grid[n]))
        if n in getattr(f, "split", {}):
            out[n + ".SplitterDistance"] = ("System.Int32, mscorlib", str(f.split[n]))
    for key in re.findall(r"resources\.GetString\(\"([^\"]+)\"\)", f.src):
        obj, _, prop = key.rpartition(".")
        val = item_text(obj, prop) if re.match(r"Items\d*$", prop) else \
            (f.text(obj) if re.match(GENERIC, obj.lstrip("_")) else f.text(obj) or caption(obj.split(".")[0])) \
            if prop in ("Text", "Caption", "TabText", "HeaderText") else ""
        out.setdefault(key, (None, val))
    for m in re.finditer(r"(CType|DirectCast|TryCast)?\(?resources\.GetObject\(\"([^\"]+)\"\)(?:\s*,\s*([\w.]+)\))?", f.src):
        key, cast = m.group(2), m.group(3) if m.group(1) else None
        if key in out:
            continue
        if cast is None:  # uncast: RadioGroupItem values (Items, Items2, Items4...) are 0, 1, 2...
            n = re.search(r"(\d*)$", key).group(1)
            out[key] = ("System.Int32, mscorlib", str(int(n or 0) // 2))
            continue
        obj, _, prop = key.rpartition(".")
        if prop == "TabIndex":
            tab += 1
        if short(cast) == "ImageListStreamer":  # Images.SetKeyName(i, ...) follows: the list needs i + 1 images
            n = max([int(i) + 1 for i in re.findall(r"Me\.%s\.Images\.SetKeyName\((\d+)" % obj, f.src)] + [1])
            wh = re.search(r"Me\.%s\.ImageSize\s*=\s*New\s+[\w.]*Size\((\d+),\s*(\d+)\)" % obj, f.src)
            out[key] = (MIME, image_stream(n, *(map(int, wh.groups()) if wh else (16, 16))))
            continue
        if prop == "Image" and obj + ".Text" not in out and not re.search(r"Me\.%s\.Text\s*=\s*(?!\"\")\S|\"%s\.Text\"" % (obj, obj), f.src):
            out[key] = (BITMAP, base64.b64encode(framed_bmp(16, 16)).decode())  # an image-only button needs a face
            continue
        if short(cast) in ("Color", "Image", "Bitmap", "Icon", "Char", "LinkArea"):
            continue
        val, tn = f.value(key, cast, tab - 1), type_name(cast, stubs)
        if short(cast) == "Object":
            out[key] = (None, val)
        elif val is None or tn is None:
            print("  %s: left out %s (%s): no default known" % (f.cls, key, cast), file=sys.stderr)
        else:
            out[key] = (tn, val)
    return out


HEADER = """<?xml version="1.0" encoding="utf-8"?>
<root>
  <resheader name="resmimetype"><value>text/microsoft-resx</value></resheader>
  <resheader name="version"><value>2.0</value></resheader>
  <resheader name="reader"><value>System.Resources.ResXResourceReader, System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value></resheader>
  <resheader name="writer"><value>System.Resources.ResXResourceWriter, System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value></resheader>
"""


def data_xml(name, typ, val):
    attr = ' mimetype="%s"' % typ[5:] if typ == MIME else ' type=%s' % quoteattr(typ) if typ else ' xml:space="preserve"'
    if typ == BITMAP:
        attr = ' type="System.Drawing.Bitmap, System.Drawing" mimetype="application/x-microsoft.net.object.bytearray.base64"'
    return "  <data name=%s%s>\n    <value>%s</value>\n  </data>\n" % (quoteattr(name), attr, escape(val))


def manifest_check(f, designer, resx):
    proj = find_up(os.path.dirname(designer), "*.vbproj")
    root_ns = re.search(r"<RootNamespace>([^<]*)<", open(proj).read()).group(1) if proj else ""
    ns = f.ns[len("Global."):] if f.ns.startswith("Global.") else ".".join(x for x in (root_ns, f.ns) if x)
    want = ".".join(x for x in (ns, f.cls) if x)
    got = ".".join(x for x in (root_ns, os.path.basename(resx)[:-5]) if x)  # net48: no DependentUpon convention
    if got != want:
        rel = os.path.relpath(resx, os.path.dirname(proj)) if proj else resx
        print('  %s: add to the vbproj: <EmbeddedResource Update="%s" LogicalName="%s.resources" />'
              % (f.cls, rel, want), file=sys.stderr)


def main(args):
    force = "--force" in args
    paths = []
    for a in (a for a in args if a != "--force"):
        paths += sorted(glob.glob(os.path.join(a, "**", "*.[Dd]esigner.[Vv][Bb]"), recursive=True)) if os.path.isdir(a) else [a]
    stubs = stub_assemblies(os.path.dirname(os.path.dirname(os.path.abspath(__file__))))
    for p in paths:
        src = open(p, encoding="utf-8-sig", errors="replace").read()
        if not re.search(r"resources\.(ApplyResources|GetObject|GetString)", src):
            continue
        f = Form(p)
        resx = re.sub(r"\.designer\.vb$", ".resx", p, flags=re.I)
        new = entries(f, stubs)
        keep = {}
        if os.path.exists(resx) and not force:
            old = open(resx, encoding="utf-8-sig").read()
            keep = {m.group(1): m.group(0) for m in re.finditer(r'  <data name="([^"]+)".*?</data>\n', old, re.S)}
        body = [keep.pop(k) if k in keep else data_xml(k, *v) for k, v in new.items()] + list(keep.values())
        with open(resx, "w", encoding="utf-8") as o:
            o.write(HEADER + "".join(body) + "</root>\n")
        print("%s: %d entries" % (resx, len(body)))
        manifest_check(f, p, resx)


if __name__ == "__main__":
    main(sys.argv[1:] or sys.exit(__doc__))
