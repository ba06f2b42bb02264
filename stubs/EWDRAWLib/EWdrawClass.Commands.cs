// Stand-in for the EWDRAW CAD ActiveX control's type library (EWDRAWLib), which can't be had here.
// The draw tools (ToDrawLine, ToDrawPolyLine, ToDrawCircle, ToDrawArc, ToDrawRectang) start a
// command whose input comes as text through SendCommandStr, and the entity is made for real on the
// current layer. What the command line takes:
//   x,y  or  x,y,z        a point (z is 0 when left out)
//   @dx,dy  or  @dx,dy,dz a point relative to the last one
//   @length<angle         a point at that distance and angle (degrees) from the last one
//   <angle                the last length again, at this angle
//   length                a point that far from the last one along the last direction
//                         (for a circle whose centre is given: the radius)
//   ""  (Enter)           ends a line or polyline command
//   c  or  close          closes a line or polyline back to its first point and ends
//   a  or  arc            (polyline) the next two points are an arc segment's middle and end point
//   l  or  line           (polyline) back to straight segments
// Line: every new point adds a one-segment polyline from the last point. Polyline: one polyline of
// all segments. Circle: centre, then a radius or a point on it. Arc: start, middle and end point.
// Rectangle: two opposite corners.
using System;
using System.Collections.Generic;
using System.Globalization;

namespace EWDRAWLib
{
    public partial class EWdrawClass
    {
        enum Tool { None, Line, PolyLine, Circle, Arc, Rectang }

        Tool tool = Tool.None;
        readonly List<P3> points = new List<P3>();
        readonly List<Seg> segments = new List<Seg>();
        bool arcMode;
        P3? arcMiddle;
        double lastAngle, lastLength;

        int Start(Tool t)
        {
            CancelCommand();
            tool = t;
            return 0;
        }

        public int ToDrawLine() { return Start(Tool.Line); }
        public int ToDrawPolyLine() { return Start(Tool.PolyLine); }
        public int ToDrawCircle() { return Start(Tool.Circle); }
        public int ToDrawArc() { return Start(Tool.Arc); }
        public int ToDrawRectang() { return Start(Tool.Rectang); }

        /// <summary>Ends the pending draw command; only what was already made stays.</summary>
        public void CancelCommand()
        {
            tool = Tool.None;
            points.Clear();
            segments.Clear();
            arcMode = false;
            arcMiddle = null;
        }

        static bool Num(string s, out double v) { return double.TryParse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out v); }

        bool ParsePoint(string text, out P3 p)
        {
            p = new P3();
            bool hasLast = points.Count > 0;
            P3 last = hasLast ? points[points.Count - 1] : new P3();
            double len, ang;
            if (text.StartsWith("@") && text.Contains("<"))
            {
                var f = text.Substring(1).Split('<');
                if (!hasLast || f.Length != 2 || !Num(f[0], out len) || !Num(f[1], out ang)) return false;
                p = Polar(last, len, ang);
                return true;
            }
            if (text.StartsWith("<"))
            {
                if (!hasLast || !Num(text.Substring(1), out ang)) return false;
                p = Polar(last, lastLength, ang);
                return true;
            }
            bool rel = text.StartsWith("@");
            var c = (rel ? text.Substring(1) : text).Split(',');
            if (c.Length == 1)
            {
                if (!hasLast || !Num(c[0], out len)) return false;
                p = Polar(last, len, lastAngle);
                return true;
            }
            double x, y, z = 0;
            if (c.Length > 3 || !Num(c[0], out x) || !Num(c[1], out y) || (c.Length == 3 && !Num(c[2], out z))) return false;
            if (rel && !hasLast) return false;
            p = rel ? last.Add(x, y, z) : new P3(x, y, z);
            return true;
        }

        static P3 Polar(P3 from, double len, double angDeg)
        {
            double a = angDeg * Math.PI / 180;
            return from.Add(len * Math.Cos(a), len * Math.Sin(a), 0);
        }

        void Took(P3 p)
        {
            if (points.Count > 0)
            {
                var last = points[points.Count - 1];
                if (p.Dist2D(last) > 0)
                {
                    lastLength = p.Dist2D(last);
                    lastAngle = Math.Atan2(p.Y - last.Y, p.X - last.X) * 180 / Math.PI;
                }
            }
            points.Add(p);
        }

        /// <summary>Takes one entry of the command line for the pending draw command (see the file top).</summary>
        public void SendCommandStr(string command)
        {
            if (tool == Tool.None) return;
            string text = (command ?? "").Trim();
            string word = text.ToLowerInvariant();
            P3 p;

            switch (tool)
            {
                case Tool.Line:
                case Tool.PolyLine:
                    if (word == "")
                    {
                        if (tool == Tool.PolyLine && segments.Count > 0) MakePolyLine(false);
                        CancelCommand();
                    }
                    else if (word == "c" || word == "close")
                    {
                        if (points.Count > 1 && points[0].Dist2D(points[points.Count - 1]) > 0)
                        {
                            var close = Seg.Line(points[points.Count - 1], points[0]);
                            if (tool == Tool.Line) AddEnt(new Ent { Type = Ent.TPoly, Segs = { close } });
                            else { segments.Add(close); MakePolyLine(true); }
                        }
                        else if (tool == Tool.PolyLine && segments.Count > 0) MakePolyLine(true);   // already back at its first point
                        CancelCommand();
                    }
                    else if (tool == Tool.PolyLine && (word == "a" || word == "arc")) { arcMode = true; arcMiddle = null; }
                    else if (tool == Tool.PolyLine && (word == "l" || word == "line")) { arcMode = false; arcMiddle = null; }
                    else if (ParsePoint(text, out p))
                    {
                        if (points.Count == 0) { Took(p); break; }
                        var last = points[points.Count - 1];
                        if (tool == Tool.Line) { AddEnt(new Ent { Type = Ent.TPoly, Segs = { Seg.Line(last, p) } }); Took(p); }
                        else if (!arcMode) { segments.Add(Seg.Line(last, p)); Took(p); }
                        else if (arcMiddle == null) arcMiddle = p;
                        else { segments.Add(Seg.Arc(last, arcMiddle.Value, p)); arcMiddle = null; Took(p); }
                    }
                    break;

                case Tool.Circle:
                    double r;
                    if (points.Count == 0) { if (ParsePoint(text, out p)) Took(p); break; }
                    if (Num(text, out r)) { }
                    else if (ParsePoint(text, out p)) r = p.Dist2D(points[0]);
                    else break;
                    if (r > 0) AddEnt(new Ent { Type = Ent.TCircle, C = points[0], R = r });
                    CancelCommand();
                    break;

                case Tool.Arc:
                    if (!ParsePoint(text, out p)) break;
                    Took(p);
                    if (points.Count == 3)
                    {
                        AddEnt(new Ent { Type = Ent.TArc, Segs = { Seg.Arc(points[0], points[1], points[2]) } });
                        CancelCommand();
                    }
                    break;

                case Tool.Rectang:
                    if (!ParsePoint(text, out p)) break;
                    Took(p);
                    if (points.Count == 2)
                    {
                        P3 a = points[0], b = points[1];
                        var c1 = new P3(b.X, a.Y, a.Z); var c2 = new P3(a.X, b.Y, a.Z); var b2 = new P3(b.X, b.Y, a.Z);
                        AddEnt(new Ent { Type = Ent.TRect, Closed = true, Segs = { Seg.Line(a, c1), Seg.Line(c1, b2), Seg.Line(b2, c2), Seg.Line(c2, a) } });
                        CancelCommand();
                    }
                    break;
            }
        }

        void MakePolyLine(bool closed)
        {
            var e = new Ent { Type = Ent.TPoly, Closed = closed };
            e.Segs.AddRange(segments);
            AddEnt(e);
        }
    }
}
