using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using AxEWDRAWLib;
using Xunit;

namespace AxEWDRAWLib.Tests
{
    // Through AxEWdraw as PartNester3 calls it (frmToolPath, frmDrwDrawing): the wrapper with the
    // EWDRAWLib control behind it.
    public class AxEWdrawTests
    {
        static void Send(AxEWdraw cad, params string[] entries)
        {
            foreach (var s in entries) cad.SendCommandStr(s);
        }

        // A polyline (a line and an arc segment) on "Parts", a circle and a point on "Holes".
        static AxEWdraw Sheet()
        {
            var cad = new AxEWdraw();
            cad.SetCurLayer("Parts");
            cad.ToDrawPolyLine();
            Send(cad, "0,0", "10,0", "a", "15,5", "10,10", "");
            cad.AddLayer("Holes", 50, 1, 1, true);
            cad.SetCurLayer("Holes");
            cad.ToDrawCircle();
            Send(cad, "5,5", "2");
            cad.Point(new object[] { 1, 2, 0 });
            return cad;
        }

        static void AssertSheet(AxEWdraw cad)
        {
            Assert.Equal(3, cad.GetEntSize());
            int poly = cad.GetEntID(1), circle = cad.GetEntID(2), point = cad.GetEntID(3);
            Assert.Equal(new[] { 7, 6, 0 }, new[] { cad.GetEntType(poly), cad.GetEntType(circle), cad.GetEntType(point) });
            Assert.Equal(new[] { "Parts", "Holes", "Holes" }, new[] { cad.GetEntLayer(poly), cad.GetEntLayer(circle), cad.GetEntLayer(point) });
            double x0 = 0, y0 = 0, z0 = 0, x1 = 0, y1 = 0, z1 = 0, vx = 0, vy = 0, vz = 0, r = 0;
            bool isArc = false;
            Assert.True(cad.GetEntBoundingBox(poly, ref x0, ref y0, ref z0, ref x1, ref y1, ref z1));
            Assert.Equal(new[] { 0.0, 0, 15, 10 }, new[] { x0, y0, x1, y1 }, new Near());
            Assert.Equal(2, cad.GetPolyLineSegmentSize(poly));
            cad.GetPolyLineSegment(poly, 1, ref x0, ref y0, ref z0, ref x1, ref y1, ref z1, ref vx, ref vy, ref vz, ref isArc);
            Assert.True(isArc);
            Assert.Equal(new[] { 10.0, 0, 10, 10, 15, 5 }, new[] { x0, y0, x1, y1, vx, vy }, new Near());
            cad.GetCircle(circle, ref x0, ref y0, ref z0, ref r, ref vx, ref vy, ref vz);
            Assert.Equal(new[] { 5.0, 5, 2 }, new[] { x0, y0, r }, new Near());
            cad.GetPointCoordinate(point, ref x0, ref y0, ref z0);
            Assert.Equal(new[] { 1.0, 2 }, new[] { x0, y0 }, new Near());
        }

        [Fact]
        public void Entities_answer_queries_and_come_back_through_SaveEwd_and_OpenEwd()
        {
            var cad = Sheet();
            AssertSheet(cad);
            string file = Path.Combine(Path.GetTempPath(), "ewd-test-" + Guid.NewGuid().ToString("N"));
            cad.SaveEwd(file);
            cad.DeleteAll();
            Assert.Equal(0, cad.GetEntSize());
            cad.OpenEwd(file);
            AssertSheet(cad);
            File.Delete(file + ".ewd");
        }

        [Fact]
        public void Offset_of_a_closed_rectangle_gives_the_larger_rectangle()
        {
            var cad = new AxEWdraw();
            cad.ToDrawPolyLine();
            Send(cad, "0,0", "10,0", "10,5", "0,5", "c");
            int outline = cad.GetEntID(1);
            Assert.Equal(9, cad.GetEntType(outline));
            int bigger = cad.Offset(1, outline, new object[] { -1000, -1000, 0 });
            double x0 = 0, y0 = 0, z0 = 0, x1 = 0, y1 = 0, z1 = 0;
            cad.GetEntBoundingBox(bigger, ref x0, ref y0, ref z0, ref x1, ref y1, ref z1);
            Assert.Equal(new[] { -1.0, -1, 11, 6 }, new[] { x0, y0, x1, y1 }, new Near());
            Assert.Equal(4, cad.GetPolyLineSegmentSize(bigger));
            Assert.Equal(2, cad.GetEntSize());
        }

        [Fact]
        public void A_polyline_typed_on_the_command_line_exists_afterwards()
        {
            var cad = new AxEWdraw();
            cad.ToDrawPolyLine();
            Send(cad, "1,1", "@4,0", "@3<90", "");
            Assert.Equal(1, cad.GetEntSize());
            int poly = cad.GetEntID(1);
            double x0 = 0, y0 = 0, z0 = 0, x1 = 0, y1 = 0, z1 = 0, vx = 0, vy = 0, vz = 0;
            bool isArc = true;
            cad.GetPolyLineSegment(poly, 1, ref x0, ref y0, ref z0, ref x1, ref y1, ref z1, ref vx, ref vy, ref vz, ref isArc);
            Assert.False(isArc);
            Assert.Equal(new[] { 5.0, 1, 5, 4 }, new[] { x0, y0, x1, y1 }, new Near());
        }

        [Fact]
        public void SaveViewToBMP_draws_the_entities()
        {
            var cad = Sheet();
            string file = Path.Combine(Path.GetTempPath(), "ewd-test-" + Guid.NewGuid().ToString("N") + ".bmp");
            cad.SaveViewToBMP(file, 120, 80, cad.RGBToIndex(255, 255, 255));
            using (var bmp = new Bitmap(file))
            {
                int inked = 0;
                for (int x = 0; x < bmp.Width; x++)
                    for (int y = 0; y < bmp.Height; y++)
                        if (bmp.GetPixel(x, y).ToArgb() != Color.White.ToArgb()) inked++;
                Assert.Equal(new Size(120, 80), bmp.Size);
                Assert.True(inked > 50);
            }
            File.Delete(file);
        }

        [Fact]
        public void An_AxEWdraw_on_a_shown_form_gets_a_window()
        {
            using (var form = new Form())
            {
                var cad = new AxEWdraw { Dock = DockStyle.Fill };
                form.Controls.Add(cad);
                form.Show();
                Application.DoEvents();
                cad.Refresh();
                Assert.True(cad.IsHandleCreated);
                Assert.Equal(0, cad.GetEntSize());
            }
        }

        class Near : System.Collections.Generic.IEqualityComparer<double>
        {
            public bool Equals(double a, double b) { return Math.Abs(a - b) < 1e-6; }
            public int GetHashCode(double d) { return 0; }
        }
    }
}
