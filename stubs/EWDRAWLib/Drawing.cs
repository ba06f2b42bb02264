// Stand-in for the EWDRAW CAD ActiveX control's type library (EWDRAWLib), which can't be had here.
// This file is the stand-in's in-memory drawing: entities, layers, their geometry, the sheet file
// format of its own (SaveEwd/OpenEwd) and the plain renderer behind SaveViewToBMP.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;

namespace EWDRAWLib
{
    internal struct P3
    {
        public double X, Y, Z;
        public P3(double x, double y, double z) { X = x; Y = y; Z = z; }
        public P3 Add(double dx, double dy, double dz) { return new P3(X + dx, Y + dy, Z + dz); }
        public double Dist2D(P3 o) { return Math.Sqrt((X - o.X) * (X - o.X) + (Y - o.Y) * (Y - o.Y)); }
    }

    /// <summary>One polyline segment: a line from S to E, or an arc from S through its middle point M to E.</summary>
    internal sealed class Seg
    {
        public P3 S, E, M;
        public bool IsArc;
        public Seg Clone() { return (Seg)MemberwiseClone(); }

        public static Seg Line(P3 s, P3 e) { return new Seg { S = s, E = e, M = new P3((s.X + e.X) / 2, (s.Y + e.Y) / 2, (s.Z + e.Z) / 2) }; }

        /// <summary>An arc through three points; M is moved to the arc's true middle. Three points in a line give a line.</summary>
        public static Seg Arc(P3 s, P3 through, P3 e)
        {
            double cx, cy;
            if (!Geo.Center(s, through, e, out cx, out cy)) return Line(s, e);
            var seg = new Seg { S = s, E = e, M = through, IsArc = true };
            double a0, sweep, r;
            Geo.ArcParams(seg, out cx, out cy, out r, out a0, out sweep);
            seg.M = new P3(cx + r * Math.Cos(a0 + sweep / 2), cy + r * Math.Sin(a0 + sweep / 2), (s.Z + e.Z) / 2);
            return seg;
        }
    }

    internal sealed class Ent
    {
        public const int TPoint = 0, TArc = 2, TRect = 3, TCircle = 6, TPoly = 7, TPoly3D = 8, TClosedPoly = 9;
        public int Id;
        public int Type;              // TPoint, TArc, TRect, TCircle, TPoly or TPoly3D; a closed TPoly answers TClosedPoly
        public bool Closed;
        public string Layer = "0";
        public int Color = -1;        // -1: the layer's colour
        public string UserData = "";
        public List<Seg> Segs = new List<Seg>();   // arc, rectangle, polylines (a closed one holds its closing segment)
        public P3 C;                  // point, circle centre
        public double R;              // circle radius

        public int TypeCode { get { return Type == TPoly && Closed ? TClosedPoly : Type; } }

        public Ent Clone()
        {
            var e = (Ent)MemberwiseClone();
            e.Segs = Segs.Select(s => s.Clone()).ToList();
            return e;
        }

        /// <summary>The segments a polyline query answers; a circle is two half arcs.</summary>
        public List<Seg> Segments()
        {
            if (Type == TCircle)
                return new List<Seg> {
                    new Seg { S = C.Add(R, 0, 0), M = C.Add(0, R, 0), E = C.Add(-R, 0, 0), IsArc = true },
                    new Seg { S = C.Add(-R, 0, 0), M = C.Add(0, -R, 0), E = C.Add(R, 0, 0), IsArc = true } };
            if (Type == TPoint) return new List<Seg>();
            return Segs;
        }

        public void Transform(Func<P3, P3> f)
        {
            C = f(C);
            foreach (var s in Segs) { s.S = f(s.S); s.E = f(s.E); s.M = f(s.M); }
        }

        /// <summary>The entity as point lists for drawing and offsetting (arcs flattened).</summary>
        public List<List<P3>> Outline()
        {
            var res = new List<List<P3>>();
            if (Type == TPoint) { res.Add(new List<P3> { C }); return res; }
            var pts = new List<P3>();
            foreach (var s in Segments())
            {
                var f = Geo.Flatten(s);
                if (pts.Count > 0 && pts[pts.Count - 1].Dist2D(f[0]) < 1e-12) f.RemoveAt(0);
                pts.AddRange(f);
            }
            res.Add(pts);
            return res;
        }

        public bool Bounds(out P3 min, out P3 max)
        {
            min = new P3(double.MaxValue, double.MaxValue, double.MaxValue);
            max = new P3(double.MinValue, double.MinValue, double.MinValue);
            var pts = new List<P3>();
            if (Type == TPoint) pts.Add(C);
            else if (Type == TCircle) { pts.Add(C.Add(-R, -R, 0)); pts.Add(C.Add(R, R, 0)); }
            else foreach (var s in Segs) pts.AddRange(Geo.Extremes(s));
            if (pts.Count == 0) return false;
            foreach (var p in pts)
            {
                min = new P3(Math.Min(min.X, p.X), Math.Min(min.Y, p.Y), Math.Min(min.Z, p.Z));
                max = new P3(Math.Max(max.X, p.X), Math.Max(max.Y, p.Y), Math.Max(max.Z, p.Z));
            }
            return true;
        }
    }

    internal sealed class Layer
    {
        public string Name;
        public int Color;
        public bool Visible = true;
        public Layer Clone() { return (Layer)MemberwiseClone(); }
    }

    /// <summary>The drawing one control holds; cloned whole for Undo/Redo.</summary>
    internal sealed class Drawing
    {
        public List<Ent> Ents = new List<Ent>();
        public List<Layer> Layers = new List<Layer> { new Layer { Name = "0", Color = 0 } };
        public string Current = "0";
        public int NextId = 1;

        public Drawing Clone()
        {
            return new Drawing { Ents = Ents.Select(e => e.Clone()).ToList(), Layers = Layers.Select(l => l.Clone()).ToList(), Current = Current, NextId = NextId };
        }

        public Ent Find(int id) { return Ents.FirstOrDefault(e => e.Id == id); }
        public Layer FindLayer(string name) { return Layers.FirstOrDefault(l => l.Name == name); }

        public Ent Add(Ent e)
        {
            e.Id = NextId++;
            e.Layer = Current;
            Ents.Add(e);
            return e;
        }

        public int ColorOf(Ent e)
        {
            if (e.Color >= 0) return e.Color;
            var l = FindLayer(e.Layer);
            return l == null ? 0 : l.Color;
        }

        // ---- the sheet file: plain text, one record a line, fields split by tabs ----
        static string D(double v) { return v.ToString("R", CultureInfo.InvariantCulture); }
        static double N(string s) { return double.Parse(s, CultureInfo.InvariantCulture); }
        static string Esc(string s) { return Uri.EscapeDataString(s ?? ""); }

        public void Save(string file)
        {
            var w = new List<string> { "EWD-STANDIN\t1", "next\t" + NextId, "current\t" + Esc(Current) };
            foreach (var l in Layers) w.Add(string.Join("\t", "layer", Esc(l.Name), l.Color, l.Visible ? 1 : 0));
            foreach (var e in Ents)
            {
                var f = new List<string> { "ent", e.Id.ToString(), e.Type.ToString(), e.Closed ? "1" : "0", e.Color.ToString(), Esc(e.Layer), Esc(e.UserData),
                    D(e.C.X), D(e.C.Y), D(e.C.Z), D(e.R), e.Segs.Count.ToString() };
                foreach (var s in e.Segs)
                    f.AddRange(new[] { s.IsArc ? "1" : "0", D(s.S.X), D(s.S.Y), D(s.S.Z), D(s.E.X), D(s.E.Y), D(s.E.Z), D(s.M.X), D(s.M.Y), D(s.M.Z) });
                w.Add(string.Join("\t", f));
            }
            File.WriteAllLines(file, w);
        }

        public static Drawing Load(string file)
        {
            var d = new Drawing { Layers = new List<Layer>() };
            foreach (var line in File.ReadAllLines(file))
            {
                var f = line.Split('\t');
                switch (f[0])
                {
                    case "next": d.NextId = int.Parse(f[1]); break;
                    case "current": d.Current = Uri.UnescapeDataString(f[1]); break;
                    case "layer": d.Layers.Add(new Layer { Name = Uri.UnescapeDataString(f[1]), Color = int.Parse(f[2]), Visible = f[3] == "1" }); break;
                    case "ent":
                        var e = new Ent { Id = int.Parse(f[1]), Type = int.Parse(f[2]), Closed = f[3] == "1", Color = int.Parse(f[4]),
                            Layer = Uri.UnescapeDataString(f[5]), UserData = Uri.UnescapeDataString(f[6]), C = new P3(N(f[7]), N(f[8]), N(f[9])), R = N(f[10]) };
                        int n = int.Parse(f[11]), k = 12;
                        for (int i = 0; i < n; i++, k += 10)
                            e.Segs.Add(new Seg { IsArc = f[k] == "1", S = new P3(N(f[k + 1]), N(f[k + 2]), N(f[k + 3])),
                                E = new P3(N(f[k + 4]), N(f[k + 5]), N(f[k + 6])), M = new P3(N(f[k + 7]), N(f[k + 8]), N(f[k + 9])) });
                        d.Ents.Add(e);
                        break;
                }
            }
            if (d.Layers.Count == 0) d.Layers.Add(new Layer { Name = "0" });
            return d;
        }

        // ---- drawing the entities, scaled to fit ----
        public static Color ToColor(int c) { return Color.FromArgb(c & 0xFF, (c >> 8) & 0xFF, (c >> 16) & 0xFF); }

        /// <summary>How the visible entities fit a view of the given size: drawing (X, Y) shows at
        /// (ox + (X - minX) * scale, height - oy - (Y - minY) * scale). False when nothing is visible.</summary>
        public bool Fit(int width, int height, out double minX, out double minY, out double scale, out double ox, out double oy)
        {
            double x0 = double.MaxValue, y0 = double.MaxValue, x1 = double.MinValue, y1 = double.MinValue;
            foreach (var e in Visible())
            {
                P3 a, b;
                if (!e.Bounds(out a, out b)) continue;
                x0 = Math.Min(x0, a.X); y0 = Math.Min(y0, a.Y); x1 = Math.Max(x1, b.X); y1 = Math.Max(y1, b.Y);
            }
            minX = 0; minY = 0; scale = 1; ox = 0; oy = 0;
            if (x0 > x1) return false;
            const int margin = 10;
            double dx = Math.Max(x1 - x0, 1e-9), dy = Math.Max(y1 - y0, 1e-9);
            scale = Math.Max(1e-9, Math.Min((width - 2 * margin) / dx, (height - 2 * margin) / dy));
            minX = x0; minY = y0;
            ox = (width - dx * scale) / 2; oy = (height - dy * scale) / 2;
            return true;
        }

        List<Ent> Visible() { return Ents.Where(e => { var l = FindLayer(e.Layer); return l == null || l.Visible; }).ToList(); }

        /// <summary>Where drawing points show in a view of the given size; null when nothing is visible.</summary>
        Func<P3, PointF> Map(int width, int height)
        {
            double minX, minY, scale, ox, oy;
            if (!Fit(width, height, out minX, out minY, out scale, out ox, out oy)) return null;
            return p => new PointF((float)(ox + (p.X - minX) * scale), (float)(height - oy - (p.Y - minY) * scale));
        }

        /// <summary>The visible entity whose outline passes nearest the view's pixel, within tolerance
        /// pixels (the later one of two as near); 0 when none does.</summary>
        public int Pick(int width, int height, Point pixel, double tolerance)
        {
            var map = Map(width, height);
            int found = 0;
            if (map == null) return found;
            var at = new P3(pixel.X, pixel.Y, 0);
            foreach (var e in Visible())
                foreach (var sp in e.Outline().Select(pts => pts.Select(map).Select(q => new P3(q.X, q.Y, 0)).ToList()))
                    for (int i = 0; i < sp.Count; i++)
                    {
                        double d = Geo.DistToSeg(at, sp[i], sp[Math.Min(i + 1, sp.Count - 1)]);
                        if (d <= tolerance) { tolerance = d; found = e.Id; }
                    }
            return found;
        }

        public void Render(Graphics g, int width, int height, Color back, ICollection<int> selected, int selectionColor, int pointSize)
        {
            g.Clear(back);
            var map = Map(width, height);
            if (map == null) return;
            foreach (var e in Visible())
            {
                var c = ToColor(selected.Contains(e.Id) ? selectionColor : ColorOf(e));
                if (c.ToArgb() == back.ToArgb()) c = Color.FromArgb(255 - c.R, 255 - c.G, 255 - c.B);
                using (var pen = new Pen(c))
                {
                    foreach (var pts in e.Outline())
                    {
                        var sp = pts.Select(map).ToArray();
                        if (sp.Length == 1)
                        {
                            float h = Math.Max(2, pointSize / 10f);
                            g.DrawLine(pen, sp[0].X - h, sp[0].Y, sp[0].X + h, sp[0].Y);
                            g.DrawLine(pen, sp[0].X, sp[0].Y - h, sp[0].X, sp[0].Y + h);
                        }
                        else if (sp.Length > 1) g.DrawLines(pen, sp);
                    }
                }
            }
        }
    }

    internal static class Geo
    {
        /// <summary>Centre of the circle through three points (in X and Y); false when they lie in a line.</summary>
        public static bool Center(P3 a, P3 b, P3 c, out double cx, out double cy)
        {
            double d = 2 * (a.X * (b.Y - c.Y) + b.X * (c.Y - a.Y) + c.X * (a.Y - b.Y));
            cx = cy = 0;
            if (Math.Abs(d) < 1e-12) return false;
            double a2 = a.X * a.X + a.Y * a.Y, b2 = b.X * b.X + b.Y * b.Y, c2 = c.X * c.X + c.Y * c.Y;
            cx = (a2 * (b.Y - c.Y) + b2 * (c.Y - a.Y) + c2 * (a.Y - b.Y)) / d;
            cy = (a2 * (c.X - b.X) + b2 * (a.X - c.X) + c2 * (b.X - a.X)) / d;
            return true;
        }

        /// <summary>How far p lies from the segment a-b (in X and Y).</summary>
        public static double DistToSeg(P3 p, P3 a, P3 b)
        {
            double dx = b.X - a.X, dy = b.Y - a.Y, l2 = dx * dx + dy * dy;
            double t = l2 < 1e-24 ? 0 : Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / l2));
            return p.Dist2D(new P3(a.X + t * dx, a.Y + t * dy, 0));
        }

        static double Norm(double a) { a %= 2 * Math.PI; if (a <= 0) a += 2 * Math.PI; return a; }

        /// <summary>Centre, radius, start angle and signed sweep (positive counter-clockwise) of an arc segment.</summary>
        public static void ArcParams(Seg s, out double cx, out double cy, out double r, out double a0, out double sweep)
        {
            Center(s.S, s.M, s.E, out cx, out cy);
            r = Math.Sqrt((s.S.X - cx) * (s.S.X - cx) + (s.S.Y - cy) * (s.S.Y - cy));
            a0 = Math.Atan2(s.S.Y - cy, s.S.X - cx);
            double am = Math.Atan2(s.M.Y - cy, s.M.X - cx), a1 = Math.Atan2(s.E.Y - cy, s.E.X - cx);
            double d1 = Norm(a1 - a0), dm = Norm(am - a0);
            sweep = dm < d1 ? d1 : -(2 * Math.PI - d1);
        }

        public static List<P3> Flatten(Seg s)
        {
            if (!s.IsArc) return new List<P3> { s.S, s.E };
            double cx, cy, r, a0, sw;
            ArcParams(s, out cx, out cy, out r, out a0, out sw);
            int n = Math.Max(2, (int)Math.Ceiling(Math.Abs(sw) / (Math.PI / 36)));
            var pts = new List<P3> { s.S };
            for (int i = 1; i < n; i++)
            {
                double a = a0 + sw * i / n;
                pts.Add(new P3(cx + r * Math.Cos(a), cy + r * Math.Sin(a), s.S.Z + (s.E.Z - s.S.Z) * i / n));
            }
            pts.Add(s.E);
            return pts;
        }

        /// <summary>Start, end, and for an arc each quadrant point it passes.</summary>
        public static List<P3> Extremes(Seg s)
        {
            var pts = new List<P3> { s.S, s.E };
            if (!s.IsArc) return pts;
            double cx, cy, r, a0, sw;
            ArcParams(s, out cx, out cy, out r, out a0, out sw);
            for (int k = 0; k < 4; k++)
            {
                double ak = k * Math.PI / 2;
                double t = sw > 0 ? Norm(ak - a0) : Norm(a0 - ak);
                if (t <= Math.Abs(sw)) pts.Add(new P3(cx + r * Math.Cos(ak), cy + r * Math.Sin(ak), s.S.Z));
            }
            return pts;
        }
    }
}
