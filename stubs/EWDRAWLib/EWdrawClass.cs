// Stand-in for the EWDRAW CAD ActiveX control's type library (EWDRAWLib), which can't be had here.
// EWdrawClass is the control behind _DAdraw: it keeps an in-memory drawing (points, polylines with
// arc segments, arcs, circles, rectangles; layer, colour, user data, selection; layers and the
// current layer) and answers the programs' queries from it. Copy, MoveTo, Stretch, Delete, Offset
// (closed outlines through Clipper2), Undo/Redo, SaveEwd/OpenEwd (a plain text format of its own),
// DeleteAll and SaveViewToBMP work for real. Views, zoom, pan, orbit, materials, textures and
// lights are accepted and render nothing. Its window paints the entities on a plain background,
// the selected ones in the selection colour; a left click on an outline picks that entity.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Clipper2Lib;

namespace EWDRAWLib
{
    public partial class EWdrawClass : Control, _DAdraw
    {
        Drawing dwg = new Drawing();
        readonly List<int> selection = new List<int>();
        readonly List<Drawing> undo = new List<Drawing>();   // the last UndoDepth drawings, newest last
        readonly List<Drawing> redo = new List<Drawing>();
        const int UndoDepth = 20;
        readonly List<_DAdrawEvents> sinks = new List<_DAdrawEvents>();
        readonly List<P3> buffer3D = new List<P3>();
        int selectionColor = 255;
        int pointSize = 50;
        Point pressedAt;                // where the left button went down: a click picks
        const int PickPixels = 4;       // how near the cursor an outline must pass to be picked

        public EWdrawClass()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint |
                     ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
            BackColor = Color.White;
        }

        /// <summary>Joins an event sink, as a host does through the control's connection point.</summary>
        public void Advise(_DAdrawEvents sink) { sinks.Add(sink); }
        public void Unadvise(_DAdrawEvents sink) { sinks.Remove(sink); }

        void Remember()
        {
            undo.Add(dwg.Clone());
            if (undo.Count > UndoDepth) undo.RemoveAt(0);
            redo.Clear();
        }

        static Drawing Pop(List<Drawing> list)
        {
            var d = list[list.Count - 1];
            list.RemoveAt(list.Count - 1);
            return d;
        }

        Ent Find(int ent) { return dwg.Find(ent); }

        static P3 ToP3(object pt)
        {
            var a = pt as Array;
            if (a == null) return new P3();
            Func<int, double> v = i => i < a.Length ? Convert.ToDouble(a.GetValue(a.GetLowerBound(0) + i)) : 0;
            return new P3(v(0), v(1), v(2));
        }

        static string WithExtension(string file)
        {
            return Path.GetExtension(file) == "" ? file + ".ewd" : file;
        }

        // ---- painting and the events ----
        protected override void OnPaint(PaintEventArgs e)
        {
            dwg.Render(e.Graphics, ClientSize.Width, ClientSize.Height, BackColor, selection, selectionColor, pointSize);
        }

        void ToDrawing(int px, int py, out double x, out double y)
        {
            double minX, minY, scale, ox, oy;
            dwg.Fit(ClientSize.Width, ClientSize.Height, out minX, out minY, out scale, out ox, out oy);
            x = minX + (px - ox) / scale;
            y = minY + (ClientSize.Height - oy - py) / scale;
        }

        static int ButtonCode(MouseButtons b)
        {
            return (b.HasFlag(MouseButtons.Left) ? 1 : 0) | (b.HasFlag(MouseButtons.Right) ? 2 : 0) | (b.HasFlag(MouseButtons.Middle) ? 4 : 0);
        }

        static int ShiftCode()
        {
            var k = Control.ModifierKeys;
            return (k.HasFlag(Keys.Shift) ? 1 : 0) | (k.HasFlag(Keys.Control) ? 2 : 0) | (k.HasFlag(Keys.Alt) ? 4 : 0);
        }

        void RaiseView(MouseEventArgs e, Action<_DAdrawEvents, int, int, double, double> call)
        {
            double x, y;
            ToDrawing(e.X, e.Y, out x, out y);
            foreach (var s in sinks.ToArray()) call(s, ButtonCode(e.Button), ShiftCode(), x, y);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            if (e.Button == MouseButtons.Left) pressedAt = e.Location;
            RaiseView(e, (s, b, k, x, y) => s.ViewMouseDown(b, k, x, y));
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            RaiseView(e, (s, b, k, x, y) => s.ViewMouseMove(b, k, x, y));
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            // A left click (down and up at about one spot) toggles the entity under the cursor in
            // the selection, as AddOrRemoveSelect does; the mouse events are raised all the same.
            if (e.Button == MouseButtons.Left && Math.Abs(e.X - pressedAt.X) <= 2 && Math.Abs(e.Y - pressedAt.Y) <= 2)
            {
                int ent = dwg.Pick(ClientSize.Width, ClientSize.Height, e.Location, PickPixels);
                if (ent != 0) AddOrRemoveSelect(ent);
            }
            RaiseView(e, (s, b, k, x, y) => s.ViewMouseUp(b, k, x, y));
            foreach (var s in sinks.ToArray()) s.MouseUp((short)ButtonCode(e.Button), (short)ShiftCode(), e.X, e.Y);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            foreach (var s in sinks.ToArray()) s.ViewKeyDown((int)e.KeyCode);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            foreach (var s in sinks.ToArray()) s.ViewKeyUp((int)e.KeyCode);
        }

        // ---- the drawing file and the whole drawing ----
        public bool SaveEwd(string file)
        {
            dwg.Save(WithExtension(file));
            return true;
        }

        public bool OpenEwd(string file)
        {
            string path = WithExtension(file);
            if (!File.Exists(path)) return false;
            dwg = Drawing.Load(path);
            selection.Clear();
            undo.Clear();
            redo.Clear();
            CancelCommand();
            Invalidate();
            return true;
        }

        public void DeleteAll()
        {
            Remember();
            dwg.Ents.Clear();
            selection.Clear();
            Invalidate();
        }

        public void Undo()
        {
            if (undo.Count == 0) return;
            redo.Add(dwg);
            dwg = Pop(undo);
            selection.RemoveAll(id => dwg.Find(id) == null);
            Invalidate();
        }

        public void Redo()
        {
            if (redo.Count == 0) return;
            undo.Add(dwg);
            dwg = Pop(redo);
            selection.RemoveAll(id => dwg.Find(id) == null);
            Invalidate();
        }

        public bool SaveViewToBMP(string file, int width, int height, int backColor)
        {
            using (var bmp = new Bitmap(width, height))
            {
                using (var g = Graphics.FromImage(bmp))
                    dwg.Render(g, width, height, Drawing.ToColor(backColor), new int[0], selectionColor, pointSize);
                using (var fs = File.Create(file))
                    bmp.Save(fs, ImageFormat.Bmp);
            }
            return true;
        }

        public int RGBToIndex(int r, int g, int b) { return (r & 0xFF) | (g & 0xFF) << 8 | (b & 0xFF) << 16; }

        // ---- queries ----
        /// <summary>Entities are counted from 1: GetEntID(1) .. GetEntID(GetEntSize()); any other index gives 0, no entity.</summary>
        public int GetEntSize() { return dwg.Ents.Count; }

        public int GetEntID(int index) { return index >= 1 && index <= dwg.Ents.Count ? dwg.Ents[index - 1].Id : 0; }

        public string GetEntLayer(int ent) { var e = Find(ent); return e == null ? "" : e.Layer; }

        public int GetEntType(int ent) { var e = Find(ent); return e == null ? -1 : e.TypeCode; }

        public bool GetEntBoundingBox(int ent, ref double minX, ref double minY, ref double minZ, ref double maxX, ref double maxY, ref double maxZ)
        {
            var e = Find(ent);
            P3 a, b;
            if (e == null || !e.Bounds(out a, out b)) return false;
            minX = a.X; minY = a.Y; minZ = a.Z; maxX = b.X; maxY = b.Y; maxZ = b.Z;
            return true;
        }

        public string GetEntityUserData(int ent) { var e = Find(ent); return e == null ? "" : e.UserData; }

        public void SetEntityUserData(int ent, string data)
        {
            var e = Find(ent);
            if (e != null) e.UserData = data ?? "";
        }

        public int GetPolyLineSegmentSize(int ent) { var e = Find(ent); return e == null ? 0 : e.Segments().Count; }

        public bool GetPolyLineSegment(int ent, int index, ref double spX, ref double spY, ref double spZ, ref double epX, ref double epY, ref double epZ, ref double vX, ref double vY, ref double vZ, ref bool isArc)
        {
            var e = Find(ent);
            if (e == null) return false;
            var segs = e.Segments();
            if (index < 0 || index >= segs.Count) return false;
            var s = segs[index];
            spX = s.S.X; spY = s.S.Y; spZ = s.S.Z; epX = s.E.X; epY = s.E.Y; epZ = s.E.Z;
            vX = s.M.X; vY = s.M.Y; vZ = s.M.Z; isArc = s.IsArc;
            return true;
        }

        /// <summary>A circle's (or an arc's) centre and radius; the normal of a flat drawing is (0, 0, 1).</summary>
        public bool GetCircle(int ent, ref double cX, ref double cY, ref double cZ, ref double radius, ref double nX, ref double nY, ref double nZ)
        {
            var e = Find(ent);
            if (e == null || (e.Type != Ent.TCircle && e.Type != Ent.TArc)) return false;
            if (e.Type == Ent.TCircle) { cX = e.C.X; cY = e.C.Y; cZ = e.C.Z; radius = e.R; }
            else
            {
                double a0, sw;
                Geo.ArcParams(e.Segs[0], out cX, out cY, out radius, out a0, out sw);
                cZ = e.Segs[0].S.Z;
            }
            nX = 0; nY = 0; nZ = 1;
            return true;
        }

        public bool GetArc3P(int ent, ref double spX, ref double spY, ref double spZ, ref double midX, ref double midY, ref double midZ, ref double epX, ref double epY, ref double epZ)
        {
            var e = Find(ent);
            if (e == null || e.Type != Ent.TArc) return false;
            var s = e.Segs[0];
            spX = s.S.X; spY = s.S.Y; spZ = s.S.Z; midX = s.M.X; midY = s.M.Y; midZ = s.M.Z; epX = s.E.X; epY = s.E.Y; epZ = s.E.Z;
            return true;
        }

        public bool GetPointCoordinate(int ent, ref double x, ref double y, ref double z)
        {
            var e = Find(ent);
            if (e == null || e.Type != Ent.TPoint) return false;
            x = e.C.X; y = e.C.Y; z = e.C.Z;
            return true;
        }

        // ---- layers ----
        public void SetCurLayer(string layer)
        {
            if (layer == null) return;
            if (dwg.FindLayer(layer) == null) dwg.Layers.Add(new Layer { Name = layer });
            dwg.Current = layer;
        }

        public bool AddLayer(string name, int color, int lineType, int lineWidth, bool isVisible)
        {
            if (name == null || dwg.FindLayer(name) != null) return false;
            dwg.Layers.Add(new Layer { Name = name, Color = color, Visible = isVisible });
            return true;
        }

        public int GetLayerSize() { return dwg.Layers.Count; }

        public string GetLayerName(int index) { return index >= 0 && index < dwg.Layers.Count ? dwg.Layers[index].Name : ""; }

        public void SetLayerColor(string layer, int color)
        {
            var l = dwg.FindLayer(layer);
            if (l != null) l.Color = color;
            Invalidate();
        }

        // ---- making and changing entities ----
        int AddEnt(Ent e)
        {
            Remember();
            dwg.Add(e);
            Invalidate();
            return e.Id;
        }

        public int Point(object pt) { return AddEnt(new Ent { Type = Ent.TPoint, C = ToP3(pt) }); }

        public void SetPointStyle(int style, int size, int sizeMode) { pointSize = size; }

        public void AddOne3DVertex(double x, double y, double z) { buffer3D.Add(new P3(x, y, z)); }

        public void Clear3DPtBuf() { buffer3D.Clear(); }

        /// <summary>A 3-D polyline through the buffered vertices (repeated vertices dropped); 0 when fewer than two.</summary>
        public int PolyLine3D(bool isClosed)
        {
            var pts = new List<P3>();
            foreach (var p in buffer3D)
                if (pts.Count == 0 || p.X != pts[pts.Count - 1].X || p.Y != pts[pts.Count - 1].Y || p.Z != pts[pts.Count - 1].Z) pts.Add(p);
            if (pts.Count < 2) return 0;
            var e = new Ent { Type = Ent.TPoly3D, Closed = isClosed };
            for (int i = 1; i < pts.Count; i++) e.Segs.Add(Seg.Line(pts[i - 1], pts[i]));
            if (isClosed) e.Segs.Add(Seg.Line(pts[pts.Count - 1], pts[0]));
            return AddEnt(e);
        }

        /// <summary>A copy moved by toPt - fromPt, on the source's layer; its id, or 0.</summary>
        public int Copy(int ent, object fromPt, object toPt)
        {
            var e = Find(ent);
            if (e == null) return 0;
            P3 a = ToP3(fromPt), b = ToP3(toPt);
            var c = e.Clone();
            c.Transform(p => p.Add(b.X - a.X, b.Y - a.Y, b.Z - a.Z));
            Remember();
            c.Id = dwg.NextId++;
            dwg.Ents.Add(c);
            Invalidate();
            return c.Id;
        }

        /// <summary>Moves the entity by toPt - fromPt; its id, or 0.</summary>
        public int MoveTo(int ent, object fromPt, object toPt)
        {
            var e = Find(ent);
            if (e == null) return 0;
            P3 a = ToP3(fromPt), b = ToP3(toPt);
            Remember();
            Find(ent).Transform(p => p.Add(b.X - a.X, b.Y - a.Y, b.Z - a.Z));
            Invalidate();
            return ent;
        }

        /// <summary>Moves the entity's vertices that lie in the window winPt1-winPt2 (in X and Y) by toPt - basePt.</summary>
        public bool Stretch(int ent, object winPt1, object winPt2, object basePt, object toPt)
        {
            var e = Find(ent);
            if (e == null) return false;
            P3 w1 = ToP3(winPt1), w2 = ToP3(winPt2), b = ToP3(basePt), t = ToP3(toPt);
            Func<P3, bool> inside = p => p.X >= Math.Min(w1.X, w2.X) && p.X <= Math.Max(w1.X, w2.X) && p.Y >= Math.Min(w1.Y, w2.Y) && p.Y <= Math.Max(w1.Y, w2.Y);
            Func<P3, P3> move = p => p.Add(t.X - b.X, t.Y - b.Y, t.Z - b.Z);
            var c = e.Clone();
            bool moved = false;
            if (c.Type == Ent.TPoint || c.Type == Ent.TCircle)
            {
                if (inside(c.C)) { c.C = move(c.C); moved = true; }
            }
            for (int i = 0; i < c.Segs.Count; i++)
            {
                var s = c.Segs[i];
                bool si = inside(s.S), ei = inside(s.E);
                if (!si && !ei) continue;
                moved = true;
                P3 ns = si ? move(s.S) : s.S, ne = ei ? move(s.E) : s.E;
                if (s.IsArc) c.Segs[i] = si && ei ? new Seg { S = ns, E = ne, M = move(s.M), IsArc = true } : Seg.Arc(ns, s.M, ne);
                else c.Segs[i] = Seg.Line(ns, ne);
            }
            if (!moved) return false;
            Remember();
            dwg.Ents[dwg.Ents.IndexOf(Find(ent))] = c;
            Invalidate();
            return true;
        }

        public bool Delete(int ent)
        {
            var e = Find(ent);
            if (e == null) return false;
            Remember();
            dwg.Ents.Remove(Find(ent));
            selection.Remove(ent);
            Invalidate();
            return true;
        }

        /// <summary>
        /// An offset of the entity by dist to the side where pickPt lies, made on the current layer:
        /// circles and arcs give a concentric one; closed outlines are offset by Clipper2 (mitred
        /// corners, arcs flattened) into a closed polyline; open ones give a polyline with mitred
        /// corners. Its id, or 0 when nothing is left (e.g. an inside offset wider than the outline).
        /// </summary>
        public int Offset(double dist, int ent, object pickPt)
        {
            var e = Find(ent);
            if (e == null || e.Type == Ent.TPoint) return 0;
            var pick = ToP3(pickPt);
            Ent n;
            if (e.Type == Ent.TCircle)
            {
                double r = pick.Dist2D(e.C) < e.R ? e.R - dist : e.R + dist;
                if (r <= 1e-9) return 0;
                n = new Ent { Type = Ent.TCircle, C = e.C, R = r };
            }
            else if (e.Type == Ent.TArc)
            {
                double cx, cy, r, a0, sw;
                var s = e.Segs[0];
                Geo.ArcParams(s, out cx, out cy, out r, out a0, out sw);
                double nr = Math.Sqrt((pick.X - cx) * (pick.X - cx) + (pick.Y - cy) * (pick.Y - cy)) < r ? r - dist : r + dist;
                if (nr <= 1e-9) return 0;
                Func<P3, P3> scale = p => new P3(cx + (p.X - cx) * nr / r, cy + (p.Y - cy) * nr / r, p.Z);
                n = new Ent { Type = Ent.TArc, Segs = { new Seg { S = scale(s.S), M = scale(s.M), E = scale(s.E), IsArc = true } } };
            }
            else
            {
                var pts = e.Outline()[0];
                bool closed = e.Type == Ent.TRect || e.Type == Ent.TCircle || e.Closed;
                n = closed ? OffsetClosed(pts, dist, pick) : OffsetOpen(pts, dist, pick);
                if (n == null) return 0;
            }
            return AddEnt(n);
        }

        static Ent OffsetClosed(List<P3> pts, double dist, P3 pick)
        {
            if (pts.Count > 1 && pts[0].Dist2D(pts[pts.Count - 1]) < 1e-9) pts.RemoveAt(pts.Count - 1);
            var path = new PathD(pts.Select(p => new PointD(p.X, p.Y)));
            bool inside = Clipper.PointInPolygon(new PointD(pick.X, pick.Y), path, 6) == PointInPolygonResult.IsInside;
            var res = Clipper.InflatePaths(new PathsD { path }, inside ? -dist : dist, JoinType.Miter, EndType.Polygon, 4, 6);
            if (res.Count == 0) return null;
            var best = res.OrderByDescending(p => Math.Abs(Clipper.Area(p))).First();
            double z = pts[0].Z;
            var e = new Ent { Type = Ent.TPoly, Closed = true };
            for (int i = 0; i < best.Count; i++)
            {
                var a = best[i]; var b = best[(i + 1) % best.Count];
                e.Segs.Add(Seg.Line(new P3(a.x, a.y, z), new P3(b.x, b.y, z)));
            }
            return e;
        }

        static Ent OffsetOpen(List<P3> pts, double dist, P3 pick)
        {
            if (pts.Count < 2) return null;
            // The side is that of the pick point against the nearest segment.
            int near = 0; double best = double.MaxValue;
            for (int i = 0; i + 1 < pts.Count; i++)
            {
                double d = Geo.DistToSeg(pick, pts[i], pts[i + 1]);
                if (d < best) { best = d; near = i; }
            }
            var q0 = pts[near]; var q1 = pts[near + 1];
            double side = ((q1.X - q0.X) * (pick.Y - q0.Y) - (q1.Y - q0.Y) * (pick.X - q0.X)) >= 0 ? 1 : -1;
            var normals = new List<double[]>();
            for (int i = 0; i + 1 < pts.Count; i++)
            {
                double dx = pts[i + 1].X - pts[i].X, dy = pts[i + 1].Y - pts[i].Y, l = Math.Sqrt(dx * dx + dy * dy);
                normals.Add(l < 1e-12 ? new[] { 0.0, 0.0 } : new[] { -dy / l * side * dist, dx / l * side * dist });
            }
            var outPts = new List<P3>();
            for (int i = 0; i < pts.Count; i++)
            {
                double[] na = normals[Math.Max(0, i - 1)], nb = normals[Math.Min(normals.Count - 1, i)];
                // Mitred corner: the sum of the two normals scaled so both offset lines pass through it.
                double mx = na[0] + nb[0], my = na[1] + nb[1], dot = mx * nb[0] + my * nb[1];
                double k = dot > 1e-12 ? dist * dist / dot : 0;
                outPts.Add(new P3(pts[i].X + mx * k, pts[i].Y + my * k, pts[i].Z));
            }
            var e = new Ent { Type = Ent.TPoly };
            for (int i = 1; i < outPts.Count; i++) e.Segs.Add(Seg.Line(outPts[i - 1], outPts[i]));
            return e;
        }

        // ---- selection ----
        public void RedisplayEntity(int ent) { Invalidate(); }

        /// <summary>Toggles the entity's selection; true when it is selected afterwards.</summary>
        public bool AddOrRemoveSelect(int ent)
        {
            if (Find(ent) == null) return false;
            if (!selection.Remove(ent)) selection.Add(ent);
            Invalidate();
            return selection.Contains(ent);
        }

        public bool IsSelected(int ent) { return selection.Contains(ent); }

        public int GetSelectEntSize() { return selection.Count; }

        public int GetSelectEnt(int index) { return index >= 0 && index < selection.Count ? selection[index] : 0; }

        public void SetSelectionColor(int color) { selectionColor = color; Invalidate(); }

        // ---- view and interactive tools: accepted, nothing rendered ----
        public void SetViewCondition(int view) { }
        public void SetTrimTolerance(double tolerance) { }
        public void ToDrawFillet() { CancelCommand(); }
        public void ToDrawExtend() { CancelCommand(); }
        public void ToDrawTrim() { CancelCommand(); }
        public void ToDrawMove() { CancelCommand(); }
        public void ToDrawCopy() { CancelCommand(); }
        public void ToDrawScale() { CancelCommand(); }
        public void ToDrawPan() { CancelCommand(); }
        public void ToDrawZoomAll() { CancelCommand(); }
        public void ToDrawZoomWindow() { CancelCommand(); }
        public void ToDrawOrbit() { CancelCommand(); }
        public int ToDrawOffset() { CancelCommand(); return 0; }
    }
}
