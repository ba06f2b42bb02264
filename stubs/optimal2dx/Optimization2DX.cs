// Stand-in for optimal2dx.Optimization2DX, the COM 2-D rectangle cutting/nesting optimizer, which can't be had here.
// A small working replacement written from PartNester3's calls (Nest and Optimization2DX1_OnFinish): a guillotine
// strip packer. All sizes are whole thousandths of the caller's unit.
// - Each repository piece is one sheet (length along X, width along Y), used at most once. A run packs onto the pieces
//   of the material given by the last SetRepositoryPiece call, opened in priority order (lower value first, ties by
//   lower index); a new piece is opened only when no opened one takes the part. Parts stay inside the four trims
//   (trim1 left, trim2 bottom, trim3 right, trim4 top) with BladeWidth between parts.
// - A demand piece is width along X by length along Y unrotated; rotated (swapped) only when canRotate is non-zero.
//   Pieces are packed by group (lower first), then tallest strip first; a piece that fits no sheet is not placed.
// - Strips: first-stage cuts across the whole usable sheet, second-stage cuts between parts of a strip, third-stage
//   cuts above a part lower than its strip. StartMultiStages: FirstDirectionMultiStages 0 = strips along X
//   (first cuts run along X), 1 = along Y. StartGuillotine and StartNested try both and keep the better (more parts
//   placed, then fewer sheets, then X); StartNested records no cuts. Each Start raises OnFinish before it returns.
// - Waste pieces are the rectangles left free by that pattern. Setting either count starts a new list.
//   Get.../NumberOf... with an index out of range leave their ByRef arguments unchanged.
using System;
using System.Collections.Generic;
using System.Linq;

namespace optimal2dx
{
    public delegate void OnFinishEventHandler();

    public class Optimization2DX
    {
        class Repo { public int Index, Length, Width, T1, T2, T3, T4, Material, Priority, Last; }
        class Demand { public int Index, Width, Length, CanRotate, Id, Group; }
        class Item { public Demand P; public bool Rot; public int U, V, DU, DV; }
        class Shelf { public int V, H, UEnd; public List<Item> Items = new List<Item>(); }
        class Sheet
        {
            public Repo R; public int U0, U1, V0, V1;
            public List<Shelf> Shelves = new List<Shelf>();
            public List<int[]> Parts = new List<int[]>(), Waste = new List<int[]>(), Cuts = new List<int[]>();
            public List<Item> Placed = new List<Item>();
            public double Covered;
        }

        Dictionary<int, Repo> repository = new Dictionary<int, Repo>();
        Demand[] demand = new Demand[0];
        int nRepository, lastMaterial;
        List<Sheet> result = new List<Sheet>();

        public event OnFinishEventHandler OnFinish;

        public double BladeWidth { get; set; }
        public int OptimizationLevel { get; set; }
        public int RandomSeed { get; set; }
        public int Identification { get; set; }
        public int FirstDirectionMultiStages { get; set; }

        public int NumberOfRepositoryPieces
        {
            get { return nRepository; }
            set { nRepository = value; repository.Clear(); }
        }

        public int NumberOfDemandPieces
        {
            get { return demand.Length; }
            set { demand = new Demand[Math.Max(0, value)]; }
        }

        static int R(double v) { return (int)Math.Round(v, MidpointRounding.AwayFromZero); }

        public void SetRepositoryPiece(int index, double length, double width, double trim1, double trim2, double trim3, double trim4, int material, int priority, int last)
        {
            repository[index] = new Repo { Index = index, Length = R(length), Width = R(width), T1 = R(trim1), T2 = R(trim2), T3 = R(trim3), T4 = R(trim4), Material = material, Priority = priority, Last = last };
            lastMaterial = material;
        }

        public void GetRepositoryPiece(int index, ref int length, ref int width, ref int trim1, ref int trim2, ref int trim3, ref int trim4, ref int material, ref int priority, ref int last)
        {
            Repo r;
            if (!repository.TryGetValue(index, out r)) return;
            length = r.Length; width = r.Width; trim1 = r.T1; trim2 = r.T2; trim3 = r.T3; trim4 = r.T4;
            material = r.Material; priority = r.Priority; last = r.Last;
        }

        public void SetDemandPiece(int index, double width, double length, int canRotate, int id, int group)
        {
            if (index >= 0 && index < demand.Length)
                demand[index] = new Demand { Index = index, Width = R(width), Length = R(length), CanRotate = canRotate, Id = id, Group = group };
        }

        public void StartNested() { Run(new[] { false, true }, false); }
        public void StartGuillotine() { Run(new[] { false, true }, true); }
        public void StartMultiStages() { Run(new[] { FirstDirectionMultiStages != 0 }, true); }

        void Run(bool[] directions, bool cuts)
        {
            List<Sheet> best = null;
            foreach (bool alongY in directions)
            {
                var s = Pack(alongY, cuts);
                if (best == null || s.Sum(x => x.Placed.Count) > best.Sum(x => x.Placed.Count)
                    || (s.Sum(x => x.Placed.Count) == best.Sum(x => x.Placed.Count) && s.Count < best.Count)) best = s;
            }
            result = best;
            OnFinish?.Invoke();
        }

        // Packs in (u, v) space: strips run along u and are stacked along v. u is X, or Y when alongY.
        List<Sheet> Pack(bool alongY, bool cuts)
        {
            int blade = Math.Max(0, R(BladeWidth));
            var repos = repository.Values.Where(r => r.Material == lastMaterial).OrderBy(r => r.Priority).ThenBy(r => r.Index).ToList();
            Func<Demand, bool, int> du = (p, rot) => (rot ^ alongY) ? p.Length : p.Width;
            Func<Demand, bool, int> dv = (p, rot) => (rot ^ alongY) ? p.Width : p.Length;
            var pieces = demand.Where(p => p != null && p.Width > 0 && p.Length > 0)
                .OrderBy(p => p.Group).ThenByDescending(p => p.CanRotate != 0 ? Math.Min(p.Width, p.Length) : dv(p, false))
                .ThenByDescending(p => Math.Max(p.Width, p.Length)).ThenBy(p => p.Index).ToList();
            var sheets = new List<Sheet>();
            var used = new HashSet<Repo>();
            foreach (var p in pieces)
            {
                var rots = p.CanRotate != 0 ? new[] { false, true } : new[] { false };
                bool done = false;
                foreach (var s in sheets)
                {
                    foreach (var sh in s.Shelves)
                    {
                        int u = sh.Items.Count == 0 ? s.U0 : sh.UEnd + blade;
                        var fit = rots.Where(r => dv(p, r) <= sh.H && u + du(p, r) <= s.U1).OrderBy(r => du(p, r)).ToList();
                        if (fit.Count == 0) continue;
                        Add(s, sh, p, fit[0], u, du(p, fit[0]), dv(p, fit[0]));
                        done = true; break;
                    }
                    if (done || NewShelf(s, p, rots, du, dv, blade)) { done = true; break; }
                }
                if (done) continue;
                foreach (var r in repos)
                {
                    if (used.Contains(r)) continue;
                    var s = alongY ? new Sheet { R = r, U0 = r.T2, U1 = r.Width - r.T4, V0 = r.T1, V1 = r.Length - r.T3 }
                                   : new Sheet { R = r, U0 = r.T1, U1 = r.Length - r.T3, V0 = r.T2, V1 = r.Width - r.T4 };
                    if (!NewShelf(s, p, rots, du, dv, blade)) continue;
                    used.Add(r); sheets.Add(s); break;
                }
            }
            foreach (var s in sheets) Finish(s, alongY, cuts, blade);
            return sheets;
        }

        bool NewShelf(Sheet s, Demand p, bool[] rots, Func<Demand, bool, int> du, Func<Demand, bool, int> dv, int blade)
        {
            var last = s.Shelves.LastOrDefault();
            int v = last == null ? s.V0 : last.V + last.H + blade;
            var fit = rots.Where(r => s.U0 + du(p, r) <= s.U1 && v + dv(p, r) <= s.V1).OrderBy(r => dv(p, r)).ToList();
            if (fit.Count == 0) return false;
            var sh = new Shelf { V = v, H = dv(p, fit[0]) };
            s.Shelves.Add(sh);
            Add(s, sh, p, fit[0], s.U0, du(p, fit[0]), dv(p, fit[0]));
            return true;
        }

        static void Add(Sheet s, Shelf sh, Demand p, bool rot, int u, int du, int dv)
        {
            var it = new Item { P = p, Rot = rot, U = u, V = sh.V, DU = du, DV = dv };
            sh.Items.Add(it); sh.UEnd = u + du; s.Placed.Add(it);
        }

        // Turns the strips into parts, cuts (x1, y1, x2, y2, direction, stage) and waste, in X/Y.
        static void Finish(Sheet s, bool alongY, bool cuts, int blade)
        {
            Func<int, int, int, int, int[]> xy = (ua, va, ub, vb) => alongY ? new[] { va, ua, vb, ub } : new[] { ua, va, ub, vb };
            int alongU = alongY ? 1 : 0, alongV = 1 - alongU;
            var stages = new[] { new List<int[]>(), new List<int[]>(), new List<int[]>() };
            long area = 0;
            foreach (var it in s.Placed)
            {
                s.Parts.Add(xy(it.U, it.V, it.U + it.DU, it.V + it.DV));
                area += (long)it.DU * it.DV;
            }
            foreach (var sh in s.Shelves)
            {
                int top = sh.V + sh.H;
                if (top < s.V1) stages[0].Add(xy(s.U0, top, s.U1, top).Concat(new[] { alongU, 1 }).ToArray());
                foreach (var it in sh.Items)
                {
                    int end = it.U + it.DU;
                    if (end < s.U1) stages[1].Add(xy(end, sh.V, end, top).Concat(new[] { alongV, 2 }).ToArray());
                    if (it.DV < sh.H)
                    {
                        stages[2].Add(xy(it.U, it.V + it.DV, end, it.V + it.DV).Concat(new[] { alongU, 3 }).ToArray());
                        if (it.V + it.DV + blade < top) s.Waste.Add(xy(it.U, it.V + it.DV + blade, end, top));
                    }
                }
                if (sh.UEnd + blade < s.U1) s.Waste.Add(xy(sh.UEnd + blade, sh.V, s.U1, top));
            }
            var lastShelf = s.Shelves.Last();
            if (lastShelf.V + lastShelf.H + blade < s.V1) s.Waste.Add(xy(s.U0, lastShelf.V + lastShelf.H + blade, s.U1, s.V1));
            if (cuts) s.Cuts = stages.SelectMany(c => c).ToList();
            s.Covered = 100.0 * area / ((double)s.R.Length * s.R.Width);
        }

        Sheet At(int sheet) { return sheet >= 0 && sheet < result.Count ? result[sheet] : null; }

        public int TotalNumberOfUtilizedRepositoryPieces { get { return result.Count; } }

        // external: always 0 here (every utilized piece is one repository piece of this run).
        public void GetUtilizedRepositoryPiece(int sheet, ref int repository, ref int external)
        {
            var s = At(sheet); if (s == null) return;
            repository = s.R.Index; external = 0;
        }

        // area: percent of the repository piece's whole area covered by parts.
        public void SurfaceCovered(int sheet, ref double area, ref int repository, ref int material)
        {
            var s = At(sheet); if (s == null) return;
            area = s.Covered; repository = s.R.Index; material = s.R.Material;
        }

        public void NumberOfCuttings(int sheet, ref int count, ref int repository, ref int material) { Count(sheet, c => c.Cuts.Count, ref count, ref repository, ref material); }
        public void NumberOfUtilizedDemandPieces(int sheet, ref int count, ref int repository, ref int material) { Count(sheet, c => c.Parts.Count, ref count, ref repository, ref material); }
        public void NumberOfWastePieces(int sheet, ref int count, ref int repository, ref int material) { Count(sheet, c => c.Waste.Count, ref count, ref repository, ref material); }

        void Count(int sheet, Func<Sheet, int> f, ref int count, ref int repository, ref int material)
        {
            var s = At(sheet); if (s == null) return;
            count = f(s); repository = s.R.Index; material = s.R.Material;
        }

        // direction: 0 = the cut runs along X (y1 = y2), 1 = along Y; priority: the cut's stage (1, 2, 3); external: 0.
        public void GetCut(int sheet, int cutIndex, ref double x1, ref double y1, ref double x2, ref double y2, ref int external, ref int direction, ref int priority)
        {
            var s = At(sheet); if (s == null || cutIndex < 0 || cutIndex >= s.Cuts.Count) return;
            var c = s.Cuts[cutIndex];
            x1 = c[0]; y1 = c[1]; x2 = c[2]; y2 = c[3]; external = 0; direction = c[4]; priority = c[5];
        }

        // priority: the repository piece's priority.
        public void GetWastePiece(int sheet, int index, ref int x1, ref int y1, ref int x2, ref int y2, ref int repository, ref int priority)
        {
            var s = At(sheet); if (s == null || index < 0 || index >= s.Waste.Count) return;
            var w = s.Waste[index];
            x1 = w[0]; y1 = w[1]; x2 = w[2]; y2 = w[3]; repository = s.R.Index; priority = s.R.Priority;
        }

        // rotated: 1 when the part lies length along X; priority: the demand piece's group.
        public void GetUtilizedDemandPiece(int sheet, int index, ref int x1, ref int y1, ref int x2, ref int y2, ref int rotated, ref int repository, ref int canRotate, ref int priority, ref int id)
        {
            var s = At(sheet); if (s == null || index < 0 || index >= s.Parts.Count) return;
            var r = s.Parts[index]; var it = s.Placed[index];
            x1 = r[0]; y1 = r[1]; x2 = r[2]; y2 = r[3]; rotated = it.Rot ? 1 : 0;
            repository = s.R.Index; canRotate = it.P.CanRotate; priority = it.P.Group; id = it.P.Id;
        }
    }
}
