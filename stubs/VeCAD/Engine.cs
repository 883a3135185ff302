// Stand-in for the VeCAD drawing engine (the COM object behind the AxVecad control).
// It keeps layers, text styles, linetypes, blocks and entities in memory under int handles,
// answers the getters from that store, saves and opens its own plain text format, and paints
// lines, polylines, arcs and text with GDI+. Interactive commands are reduced to point (201),
// line (205) and pick (501); the other command codes do nothing.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;

namespace VECAD_OCXLib
{
    /// <summary>One entity. Type: 1 point, 2 line, 3 polyline (also rect, polygon), 4 arc (also circle, ellipse), 5 text, 6 block insert.</summary>
    public class Ent
    {
        public int Handle, Type, Layer, Color, Block, Ref, Align, Seq;
        public bool Erased, Closed, Filled;
        public double R, R2, A0, Sweep = 2 * Math.PI, Rot, H = 1, Scale = 1, Width, Lineweight;
        public string Text = "";
        public List<double[]> V = new List<double[]>();
        public Ent Copy() { var c = (Ent)MemberwiseClone(); c.V = V.Select(v => (double[])v.Clone()).ToList(); return c; }
    }

    public class Blk { public int Handle; public string Name; public double X, Y, Z; }

    public class Layer { public string Name; public int Color = 7; }

    public class Engine
    {
        readonly List<Layer> layers = new List<Layer>();
        readonly List<string[]> tstyles = new List<string[]>();
        readonly List<string[]> linetypes = new List<string[]>();
        readonly List<Blk> blocks = new List<Blk>();
        readonly List<Ent> all = new List<Ent>();
        readonly Dictionary<int, Ent> ents = new Dictionary<int, Ent>();
        readonly List<double[]> verts = new List<double[]>();
        readonly List<string> recent = new List<string>();
        static readonly Ent None = new Ent();
        int next = 1, curLayer = 1, command, lineStart;
        double[] basePt = new double[3], inputPt = new double[3];
        string recentPath;
        public string FileName = "", RecentChosen = "";
        public int SnapOn, SnapMode, CurTStyle = 1, CurLinetype;
        public int Width = 1, Height = 1;
        public double Cx, Cy, Sc = 1;

        public event Action<int> EntCreate;
        public event Action<int, int> EntSelect, Regen;
        public event Action<int, int, int> LoadSave;
        public event Action Changed;

        public Engine() { FileNew(); }

        static CultureInfo Inv => CultureInfo.InvariantCulture;
        Ent E(int h) => ents.TryGetValue(h, out var e) ? e : None;
        static double Get(Ent e, int i, int c) => i >= 0 && i < e.V.Count ? e.V[i][c] : 0;
        void Put(Ent e, int i, int c, double v) { if (i >= 0 && i < e.V.Count) { e.V[i][c] = v; Changed?.Invoke(); } }

        Ent Add(int type, params double[] xyz)
        {
            var e = new Ent { Handle = next++, Type = type, Layer = curLayer, Seq = all.Count };
            for (int i = 0; i + 2 < xyz.Length; i += 3) e.V.Add(new[] { xyz[i], xyz[i + 1], xyz[i + 2] });
            all.Add(e); ents[e.Handle] = e;
            Changed?.Invoke();
            return e;
        }

        // ---- file ----
        public void FileNew()
        {
            layers.Clear(); tstyles.Clear(); linetypes.Clear(); blocks.Clear(); all.Clear(); ents.Clear(); verts.Clear();
            layers.Add(new Layer { Name = "0" }); tstyles.Add(new[] { "Standard", "Arial" });
            curLayer = 1; CurTStyle = 1; command = 0; FileName = ""; Cx = Cy = 0; Sc = 1;
            Changed?.Invoke();
        }

        /// <summary>Reads a drawing saved by FileSave; 0 when the file is missing or not in this format.</summary>
        public int FileOpen(string path)
        {
            if (!File.Exists(path)) return 0;
            var lines = File.ReadAllLines(path);
            if (lines.Length == 0 || lines[0] != "DWGTXT 1") return 0;
            LoadSave?.Invoke(0, 0, 0);
            FileNew(); layers.Clear(); tstyles.Clear();
            Read(lines, false);
            FileName = path;
            LoadSave?.Invoke(0, 1, 100); LoadSave?.Invoke(0, 2, 100);
            ZoomExtents();
            return 1;
        }

        /// <summary>Adds the blocks of a drawing file that this drawing does not have yet.</summary>
        public void AddBlockFile(string path)
        {
            if (File.Exists(path)) Read(File.ReadAllLines(path), true);
        }

        void Read(string[] lines, bool blocksOnly)
        {
            var map = new Dictionary<int, int>();
            foreach (var line in lines.Skip(1))
            {
                var f = line.Split('\t');
                double D(int i) => double.Parse(f[i], Inv);
                int I(int i) => int.Parse(f[i], Inv);
                if (f[0] == "L" && !blocksOnly) layers.Add(new Layer { Name = f[1], Color = I(2) });
                else if (f[0] == "S" && !blocksOnly) tstyles.Add(new[] { f[1], f[2] });
                else if (f[0] == "B") map[I(1)] = blocksOnly && GetBlockByName(f[2]) != 0 ? 0 : AddBlock(f[2], D(3), D(4), D(5));
                else if (f[0] == "E" && (!blocksOnly || I(4) != 0) && (I(4) == 0 || map[I(4)] != 0))
                {
                    var e = Add(I(1));
                    e.Layer = blocksOnly ? 1 : I(2); e.Color = I(3); e.Block = I(4) == 0 ? 0 : map[I(4)];
                    e.Ref = I(5) == 0 || !map.ContainsKey(I(5)) ? 0 : map[I(5)]; e.Align = I(6);
                    e.Closed = f[7] == "1"; e.Filled = f[8] == "1";
                    e.R = D(9); e.R2 = D(10); e.A0 = D(11); e.Sweep = D(12); e.Rot = D(13); e.H = D(14); e.Scale = D(15);
                    e.Text = f[16];
                    for (int i = 17; i + 2 < f.Length; i += 3) e.V.Add(new[] { D(i), D(i + 1), D(i + 2) });
                }
            }
        }

        public void FileSaveAs(string path)
        {
            LoadSave?.Invoke(1, 0, 0);
            var o = new List<string> { "DWGTXT 1" };
            string N(double d) => d.ToString("R", Inv);
            foreach (var l in layers) o.Add("L\t" + l.Name + "\t" + l.Color);
            foreach (var s in tstyles) o.Add("S\t" + s[0] + "\t" + s[1]);
            foreach (var b in blocks) o.Add("B\t" + b.Handle + "\t" + b.Name + "\t" + N(b.X) + "\t" + N(b.Y) + "\t" + N(b.Z));
            foreach (var e in all.Where(x => !x.Erased))
                o.Add(string.Join("\t", new object[] { "E", e.Type, e.Layer, e.Color, e.Block, e.Ref, e.Align, e.Closed ? 1 : 0, e.Filled ? 1 : 0,
                    N(e.R), N(e.R2), N(e.A0), N(e.Sweep), N(e.Rot), N(e.H), N(e.Scale), e.Text.Replace('\t', ' ') }
                    .Concat(e.V.SelectMany(v => v).Select(v => N(v)))));
            File.WriteAllLines(path, o);
            FileName = path;
            LoadSave?.Invoke(1, 1, 100); LoadSave?.Invoke(1, 2, 100);
        }

        public string GetShortFileName() => FileName.Substring(FileName.LastIndexOfAny(new[] { '\\', '/' }) + 1);

        // ---- recent files ----
        public void RecentLoad(string path) { recentPath = path; recent.Clear(); if (File.Exists(path)) recent.AddRange(File.ReadAllLines(path)); }
        public void RecentSave() { if (recentPath != null) File.WriteAllLines(recentPath, recent); }
        public void RecentAdd(string name) { recent.Remove(name); recent.Insert(0, name); }
        public List<string> Recent => recent;

        // ---- layers, styles, linetypes ----
        public int AddLayer(string name, int color, int lineweight, int linetype)
        {
            int i = layers.FindIndex(l => l.Name == name);
            if (i < 0) { layers.Add(new Layer { Name = name, Color = color }); i = layers.Count - 1; }
            return curLayer = i + 1;
        }
        Layer L(int h) => h >= 1 && h <= layers.Count ? layers[h - 1] : null;
        public int GetFirstLayer() => layers.Count > 0 ? 1 : 0;
        public int GetNextLayer(int h) => h >= 1 && h < layers.Count ? h + 1 : 0;
        public int GetLayerByID(int id) => L(id) != null ? id : 0;
        public string LayerGetName(int h) => L(h)?.Name ?? "";
        public int LayerCountEntities(int h) => all.Count(e => e.Layer == h && e.Block == 0 && !e.Erased);
        public int LayerGetFirstEntity(int h) => Scan(0, e => e.Layer == h && e.Block == 0);
        public int LayerGetNextEntity(int h, int ent) => ents.ContainsKey(ent) ? Scan(E(ent).Seq + 1, e => e.Layer == h && e.Block == 0) : 0;
        int Scan(int from, Func<Ent, bool> f)
        {
            for (int i = from; i < all.Count; i++) if (!all[i].Erased && f(all[i])) return all[i].Handle;
            return 0;
        }

        public int AddTStyle(string name, string font)
        {
            int i = tstyles.FindIndex(s => s[0] == name);
            if (i < 0) { tstyles.Add(new[] { name, font }); i = tstyles.Count - 1; }
            return i + 1;
        }
        public int GetFirstTStyle() => tstyles.Count > 0 ? 1 : 0;
        public int GetNextTStyle(int h) => h >= 1 && h < tstyles.Count ? h + 1 : 0;
        public string TStyleGetName(int h) => h >= 1 && h <= tstyles.Count ? tstyles[h - 1][0] : "";
        public void AddLinetype(string name, string def, string desc) => linetypes.Add(new[] { name, def, desc });

        // ---- blocks ----
        public int AddBlock(string name, double x, double y, double z)
        {
            var b = new Blk { Handle = next++, Name = name, X = x, Y = y, Z = z };
            blocks.Add(b);
            return b.Handle;
        }
        Blk B(int h) => blocks.Find(b => b.Handle == h);
        public int CountBlocks() => blocks.Count;
        public int GetFirstBlock() => blocks.Count > 0 ? blocks[0].Handle : 0;
        public int GetNextBlock(int h) { int i = blocks.FindIndex(b => b.Handle == h); return i >= 0 && i + 1 < blocks.Count ? blocks[i + 1].Handle : 0; }
        public int GetBlockByName(string name) => blocks.Find(b => b.Name == name)?.Handle ?? 0;
        public string BlockGetName(int h) => B(h)?.Name ?? "";
        public void DeleteBlock(int h)
        {
            foreach (var e in all.Where(e => e.Block == h)) e.Erased = true;
            blocks.RemoveAll(b => b.Handle == h);
            Changed?.Invoke();
        }
        /// <summary>Adds a copy of a drawing entity to the block; the entity itself stays in the drawing, on its layer
        /// (a model saved as a block is read back from its layer).</summary>
        public void BlockAddEntity(int b, int h)
        {
            if (B(b) == null || !ents.ContainsKey(h)) return;
            var c = E(h).Copy();
            c.Handle = next++; c.Seq = all.Count; c.Block = b;
            all.Add(c); ents[c.Handle] = c;
            Changed?.Invoke();
        }
        public int BlockCountEntities(int b) => all.Count(e => e.Block == b && !e.Erased);
        public int BlockGetFirstPtr(int b) => Scan(0, e => e.Block == b);
        public int BlockGetNextPtr(int b, int p) => ents.ContainsKey(p) ? Scan(E(p).Seq + 1, e => e.Block == b) : 0;
        /// <summary>Base point of a block, or insertion point when h is a block insert.</summary>
        public double BlockBase(int h, int c)
        {
            if (E(h).Type == 6) return Get(E(h), 0, c);
            var b = B(h);
            return b == null ? 0 : c == 0 ? b.X : c == 1 ? b.Y : b.Z;
        }
        public void BlockPutBaseZ(int h, double z) { if (E(h).Type == 6) Put(E(h), 0, 2, z); else if (B(h) != null) B(h).Z = z; }

        // ---- entities ----
        public int AddPoint(double x, double y, double z) => Add(1, x, y, z).Handle;
        public int AddLine(double x1, double y1, double z1, double x2, double y2, double z2) => Add(2, x1, y1, z1, x2, y2, z2).Handle;
        public int AddCircle(double x, double y, double z, double r) { var e = Add(4, x, y, z); e.R = e.R2 = r; return e.Handle; }
        public int AddArc(double x, double y, double z, double r, double start, double sweep)
        { var e = Add(4, x, y, z); e.R = e.R2 = r; e.A0 = start; e.Sweep = sweep; return e.Handle; }
        public int AddEllipse(double x, double y, double z, double major, double minor, double angle)
        { var e = Add(4, x, y, z); e.R = major; e.R2 = minor; e.Rot = angle; return e.Handle; }
        /// <summary>Rectangle centred on (x, y), as a closed polyline.</summary>
        public int AddRect(double x, double y, double z, double w, double h, double angle)
        {
            double c = Math.Cos(angle), s = Math.Sin(angle);
            var e = Add(3);
            foreach (var p in new[] { new[] { -w, -h }, new[] { w, -h }, new[] { w, h }, new[] { -w, h } })
                e.V.Add(new[] { x + (p[0] * c - p[1] * s) / 2, y + (p[0] * s + p[1] * c) / 2, z });
            e.Closed = true;
            return e.Handle;
        }
        public int AddText(string text, double x, double y, double z, int align, double height, double scale, double angle)
        {
            var e = Add(5, x, y, z);
            e.Text = text ?? ""; e.Align = align; e.H = height; e.Scale = scale; e.Rot = angle; e.Ref = CurTStyle;
            return e.Handle;
        }
        public int AddInsBlock(int block, double x, double y, double z, double scale, double angle)
        { var e = Add(6, x, y, z); e.Ref = block; e.Scale = scale; e.Rot = angle; return e.Handle; }

        public void ClearVertices() => verts.Clear();
        public void AddVertex(double x, double y, double z) => verts.Add(new[] { x, y, z });
        /// <summary>Makes a polyline of the vertices added since ClearVertices and empties the list.</summary>
        public int AddPolyline(bool closed)
        {
            var e = Add(3);
            e.V.AddRange(verts); e.Closed = closed; verts.Clear();
            return e.Handle;
        }

        public int EntityGetType(int h) => E(h).Type;
        public int EntityGetLayerID(int h) => E(h).Layer;
        public void EntityPutLayerID(int h, int id) { E(h).Layer = id; Changed?.Invoke(); }
        public void EntityPutColor(int h, int c) { E(h).Color = c; Changed?.Invoke(); }
        public void EntityPutFilled(int h, bool f) { E(h).Filled = f; Changed?.Invoke(); }
        public void EntityPutLineweight(int h, int w) => E(h).Lineweight = w;
        public void PlinePutWidth(int h, double w) => E(h).Width = w;
        public void EntityErase(int h, bool erase) { E(h).Erased = erase; Changed?.Invoke(); }
        public double Coord(int h, int i, int c) => Get(E(h), i, c);
        public void PutCoord(int h, int i, int c, double v) => Put(E(h), i, c, v);
        public int PlineGetNumVers(int h) => E(h).V.Count;
        public double PlineGetLength(int h)
        {
            var v = E(h).V; double s = 0;
            for (int i = 1; i <= v.Count; i++)
                if (i < v.Count || (E(h).Closed && v.Count > 2))
                    s += Math.Sqrt(Math.Pow(v[i % v.Count][0] - v[i - 1][0], 2) + Math.Pow(v[i % v.Count][1] - v[i - 1][1], 2));
            return s;
        }
        public string TextGetText(int h) => E(h).Text;
        public void TextPutText(int h, string s) { E(h).Text = s ?? ""; Changed?.Invoke(); }

        // ---- commands and input ----
        /// <summary>Runs a command code: 102 zoom extents, 103/104 zoom in/out, 201 point, 205 line, 501 pick, 911 end command.</summary>
        public void Execute(int code)
        {
            if (code == 102) ZoomExtents();
            else if (code == 103 || code == 104) { Sc *= code == 103 ? 2 : 0.5; Changed?.Invoke(); }
            else if (code == 201 || code == 205 || code == 501 || code == 911) { command = code == 911 ? 0 : code; lineStart = 0; }
        }

        /// <summary>A left click at drawing point (x, y): adds a point or line for the running command, else picks the nearest entity.</summary>
        public void Click(double x, double y)
        {
            double tol = 5 / Sc;
            if (SnapOn != 0) Snap(ref x, ref y, tol);
            inputPt = new[] { x, y, 0.0 };
            if (command == 201) EntCreate?.Invoke(AddPoint(x, y, 0));
            else if (command == 205 && lineStart == 0) { basePt = inputPt; lineStart = 1; }
            else if (command == 205) { int h = AddLine(basePt[0], basePt[1], 0, x, y, 0); basePt = inputPt; EntCreate?.Invoke(h); }
            else
            {
                Ent best = null; double bd = tol;
                foreach (var e in all.Where(e => !e.Erased && e.Block == 0))
                {
                    double d = Distance(e, x, y);
                    if (d <= bd) { bd = d; best = e; }
                }
                if (best != null) EntSelect?.Invoke(best.Handle, 1);
            }
        }

        void Snap(ref double x, ref double y, double tol)
        {
            double bd = tol, sx = x, sy = y;
            foreach (var v in all.Where(e => !e.Erased && e.Block == 0 && e.Type != 6).SelectMany(e => e.V))
            {
                double d = Math.Sqrt((v[0] - sx) * (v[0] - sx) + (v[1] - sy) * (v[1] - sy));
                if (d <= bd) { bd = d; x = v[0]; y = v[1]; }
            }
        }

        static double Seg(double px, double py, double[] a, double[] b)
        {
            double dx = b[0] - a[0], dy = b[1] - a[1], l = dx * dx + dy * dy;
            double t = l == 0 ? 0 : Math.Max(0, Math.Min(1, ((px - a[0]) * dx + (py - a[1]) * dy) / l));
            return Math.Sqrt(Math.Pow(a[0] + t * dx - px, 2) + Math.Pow(a[1] + t * dy - py, 2));
        }

        double Distance(Ent e, double x, double y)
        {
            if (e.V.Count == 0) return double.MaxValue;
            if (e.Type == 4) return Math.Abs(Math.Sqrt(Math.Pow(x - e.V[0][0], 2) + Math.Pow(y - e.V[0][1], 2)) - e.R);
            if (e.Type == 2 || e.Type == 3)
            {
                double d = Seg(x, y, e.V[0], e.V[0]);
                for (int i = 1; i < e.V.Count; i++) d = Math.Min(d, Seg(x, y, e.V[i - 1], e.V[i]));
                return e.Closed ? Math.Min(d, Seg(x, y, e.V[e.V.Count - 1], e.V[0])) : d;
            }
            return Seg(x, y, e.V[0], e.V[0]) - (e.Type == 5 ? e.H : 0);
        }

        public void GetInputPoint(out double x, out double y, out double z) { x = inputPt[0]; y = inputPt[1]; z = inputPt[2]; }
        public void GetBasePoint(out double x, out double y, out double z) { x = basePt[0]; y = basePt[1]; z = basePt[2]; }
        public void SetBasePoint(double x, double y, double z) => basePt = new[] { x, y, z };

        // ---- view and painting ----
        public void RaiseRegen() { Regen?.Invoke(0, 0); Regen?.Invoke(1, 100); Regen?.Invoke(2, 100); Changed?.Invoke(); }

        public void ViewRect(double x1, double y1, double x2, double y2)
        {
            Cx = (x1 + x2) / 2; Cy = (y1 + y2) / 2;
            double w = Math.Abs(x2 - x1), h = Math.Abs(y2 - y1);
            Sc = w == 0 && h == 0 ? 1 : 0.95 * Math.Min(w == 0 ? double.MaxValue : Width / w, h == 0 ? double.MaxValue : Height / h);
            Changed?.Invoke();
        }

        public void ZoomExtents()
        {
            double x1 = double.MaxValue, y1 = double.MaxValue, x2 = double.MinValue, y2 = double.MinValue;
            Walk((e, f) =>
            {
                double r = e.Type == 4 ? Math.Max(e.R, e.R2) : e.Type == 5 ? e.H : 0;
                foreach (var v in e.V)
                {
                    var p = f(v[0], v[1]);
                    x1 = Math.Min(x1, p.X - r); y1 = Math.Min(y1, p.Y - r); x2 = Math.Max(x2, p.X + r); y2 = Math.Max(y2, p.Y + r);
                }
            });
            if (x1 <= x2) ViewRect(x1, y1, x2, y2);
        }

        public PointF ToScreen(double x, double y) => new PointF((float)(Width / 2.0 + (x - Cx) * Sc), (float)(Height / 2.0 - (y - Cy) * Sc));
        public double[] ToDwg(int px, int py) => new[] { Cx + (px - Width / 2.0) / Sc, Cy - (py - Height / 2.0) / Sc };

        /// <summary>Visits the drawing's entities, and the entities of inserted blocks, with the map from their coordinates to the drawing's.</summary>
        void Walk(Action<Ent, Func<double, double, PointF>> visit)
        {
            var inBlock = all.Where(x => x.Block != 0 && !x.Erased).ToLookup(x => x.Block);
            foreach (var e in all.ToArray())
            {
                if (e.Erased || e.Block != 0) continue;
                if (e.Type != 6) { visit(e, (x, y) => new PointF((float)x, (float)y)); continue; }
                var b = B(e.Ref);
                if (b == null || e.V.Count == 0) continue;
                double c = Math.Cos(e.Rot) * e.Scale, s = Math.Sin(e.Rot) * e.Scale, ix = e.V[0][0], iy = e.V[0][1];
                foreach (var be in inBlock[b.Handle])
                    visit(be, (x, y) => new PointF((float)(ix + (x - b.X) * c - (y - b.Y) * s), (float)(iy + (x - b.X) * s + (y - b.Y) * c)));
            }
        }

        static readonly Color[] Aci = { Color.Black, Color.Red, Color.Gold, Color.Green, Color.DarkCyan, Color.Blue, Color.Magenta, Color.Black };

        public void Paint(Graphics g)
        {
            g.Clear(Color.White);
            Walk((e, f) =>
            {
                int ci = e.Color > 0 ? e.Color : L(e.Layer)?.Color ?? 7;
                var col = ci < Aci.Length ? Aci[ci] : Color.Gray;
                PointF S(double x, double y) { var p = f(x, y); return ToScreen(p.X, p.Y); }
                using (var pen = new Pen(col))
                {
                    if (e.Type == 1 && e.V.Count > 0)
                    {
                        var p = S(e.V[0][0], e.V[0][1]);
                        g.DrawLine(pen, p.X - 2, p.Y, p.X + 2, p.Y); g.DrawLine(pen, p.X, p.Y - 2, p.X, p.Y + 2);
                    }
                    else if ((e.Type == 2 || e.Type == 3) && e.V.Count > 1)
                    {
                        var pts = e.V.Select(v => S(v[0], v[1])).ToArray();
                        if (e.Filled && e.Closed) using (var br = new SolidBrush(col)) g.FillPolygon(br, pts);
                        if (e.Closed) g.DrawPolygon(pen, pts); else g.DrawLines(pen, pts);
                    }
                    else if (e.Type == 4 && e.V.Count > 0)
                    {
                        int n = 48;
                        var pts = new PointF[n + 1];
                        for (int i = 0; i <= n; i++)
                        {
                            double a = e.A0 + e.Sweep * i / n, ex = e.R * Math.Cos(a), ey = e.R2 * Math.Sin(a);
                            pts[i] = S(e.V[0][0] + ex * Math.Cos(e.Rot) - ey * Math.Sin(e.Rot), e.V[0][1] + ex * Math.Sin(e.Rot) + ey * Math.Cos(e.Rot));
                        }
                        g.DrawLines(pen, pts);
                    }
                    else if (e.Type == 5 && e.V.Count > 0 && e.H * Sc >= 2 && e.Text != "")
                    {
                        var p = S(e.V[0][0], e.V[0][1]);
                        using (var font = new Font(FontFamily.GenericSansSerif, (float)Math.Min(e.H * Sc, 500), GraphicsUnit.Pixel))
                        using (var br = new SolidBrush(col))
                        {
                            var size = g.MeasureString(e.Text, font);
                            var st = g.Save();
                            g.TranslateTransform(p.X, p.Y);
                            g.RotateTransform((float)(-e.Rot * 180 / Math.PI));
                            // align: column 0/1/2 = left/centre/right, row 0/1/2 = bottom/middle/top
                            g.DrawString(e.Text, font, br, -size.Width * (e.Align % 3) / 2, -size.Height * (1 - (e.Align / 3 % 3) / 2f));
                            g.Restore(st);
                        }
                    }
                }
            });
        }
    }
}
