// Stand-in for the native 2D (sheet) cutting engine behind the COM interop assemblies
// optimal2dx and optimal2dx_64Lib (stubs/engines/optimal2dx_64Lib). There is no COM
// here, so the co-classes that the callers create with New are these managed classes.
// Packing: guillotine shelf packing (first-fit decreasing height) with blade width, trims,
// rotation permission and holes. Linked into both interop projects; OPTIMAL2DX_64LIB (set in
// optimal2dx_64Lib's project) picks the namespace.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

#if OPTIMAL2DX_64LIB
namespace optimal2dx_64Lib
{
    /// <summary>Managed co-class behind <c>New Cut2DXClass</c> (interface Cut2DX).</summary>
    public class Cut2DXClass : SheetEngine, Cut2DX
    {
        public event _ICut2DXEvents_OnFinishEventHandler OnFinish;
        public event _ICut2DXEvents_OnProgressEventHandler OnProgress;
        protected override void RaiseOnFinish() { OnFinish?.Invoke(); }
        protected override void RaiseOnProgress() { OnProgress?.Invoke(); }
    }
#else
namespace optimal2dx
{
    /// <summary>Managed co-class behind <c>New Optimization2DX</c>.</summary>
    public class Optimization2DXEngine : SheetEngine, Optimization2DX
    {
        public event IOptimization2DXEvents_OnFinishEventHandler OnFinish;
        public event IOptimization2DXEvents_OnProgressEventHandler OnProgress;
        protected override void RaiseOnFinish() { OnFinish?.Invoke(); }
        protected override void RaiseOnProgress() { OnProgress?.Invoke(); }
    }
#endif

    /// <summary>
    /// Sheet engine. Coordinates are engine units: X runs along a sheet's Length (0..Length),
    /// Y along its Width (0..Width). The usable area is X in [TrimLeft, Length-TrimRight],
    /// Y in [TrimTop, Width-TrimBottom]. A demand piece lies unrotated with its Length along X;
    /// Rotated = 1 means its Length lies along Y. Results: pieces and waste as rectangles with
    /// Top = smaller corner, Bottom = larger corner; cuts as lines (Top = start, Bottom = end,
    /// one coordinate equal) whose kerf (CutThickness) lies on the larger-coordinate side.
    /// Sheets are filled in repository order; a Start call raises OnProgress after each used
    /// sheet and OnFinish at the end, synchronously. Stop ends the run after the current sheet.
    /// OnlyPiecesOfTheSameHeightInAStrip/HeightTolerance and SinglePieceStrips are honoured;
    /// the other parameters are stored only.
    /// </summary>
    public abstract class SheetEngine
    {
        private sealed class Rect
        {
            public readonly int X1, Y1, X2, Y2;
            public Rect(int x1, int y1, int x2, int y2) { X1 = x1; Y1 = y1; X2 = x2; Y2 = y2; }
            public Rect Swap() { return new Rect(Y1, X1, Y2, X2); }
            public bool Overlaps(Rect o, int margin) { return X1 < o.X2 + margin && o.X1 - margin < X2 && Y1 < o.Y2 + margin && o.Y1 - margin < Y2; }
            public long Area { get { return (long)(X2 - X1) * (Y2 - Y1); } }
        }
        private sealed class Sheet { public int Length, Width, TrimTop, TrimLeft, TrimBottom, TrimRight, ExternalID; public Rect[] Holes = new Rect[0]; }
        private sealed class Demand { public int Length, Width, CanRotate, ExternalID; }
        private sealed class Piece { public Rect R; public int Demand; public bool Rotated; }
        private sealed class Cut { public Rect Line; public int Thickness; }
        private sealed class Shelf { public int V, H, Cursor; public readonly List<Piece> Pieces = new List<Piece>(); }
        private sealed class Layout
        {
            public int Repo; public double Area;
            public readonly List<Piece> Pieces = new List<Piece>();
            public readonly List<Rect> Waste = new List<Rect>();
            public readonly List<Cut> Cuts = new List<Cut>();
        }

        private Sheet[] sheets = new Sheet[0];
        private Demand[] demands = new Demand[0];
        private readonly List<Layout> layouts = new List<Layout>();
        private volatile bool stopRequested;

        public int RandomSeed { get; set; }
        public int OptimizationLevel { get; set; }
        public int BladeWidth { get; set; }
        public int Identification { get; set; }
        public int WasteType { get; set; }
        public int MinimalLengthBreakage { get; set; }
        public int MinimalWidthBreakage { get; set; }
        public int CutAllStripsFirst { get; set; }
        public int SinglePieceStrips { get; set; }
        public int NumberOfStages { get; set; }
        public int OnlyPiecesOfTheSameHeightInAStrip { get; set; }
        public int HeightTolerance { get; set; }
        /// <summary>0: strips run along the Length (X) first, 1: along the Width (Y).</summary>
        public int FirstDirectionMultiStages { get; set; }

        public int NumberOfRepositoryPieces { get { return sheets.Length; } set { Array.Resize(ref sheets, value); } }
        public int NumberOfDemandPieces { get { return demands.Length; } set { Array.Resize(ref demands, value); } }
        public int TotalNumberOfUtilizedRepositoryPieces { get { return layouts.Count; } }

        public void SetRepositoryPiece(int Index, int Length, int Width, int TrimTop, int TrimLeft, int TrimBottom, int TrimRight, int ExternalID, int Priority, int NumberOfHoles)
        {
            sheets[Index] = new Sheet { Length = Length, Width = Width, TrimTop = TrimTop, TrimLeft = TrimLeft, TrimBottom = TrimBottom, TrimRight = TrimRight, ExternalID = ExternalID, Holes = new Rect[NumberOfHoles] };
        }

        /// <summary>The corners may come in any order.</summary>
        public void SetRepositoryHole(int RepositoryIndex, int HoleIndex, int TopX, int TopY, int BottomX, int BottomY, int ExternalIDofHole)
        {
            sheets[RepositoryIndex].Holes[HoleIndex] = new Rect(Math.Min(TopX, BottomX), Math.Min(TopY, BottomY), Math.Max(TopX, BottomX), Math.Max(TopY, BottomY));
        }

        public void SetDemandPiece(int Index, int Length, int Width, int CanRotate, int ExternalID, int Priority)
        {
            demands[Index] = new Demand { Length = Length, Width = Width, CanRotate = CanRotate, ExternalID = ExternalID };
        }

        public void StartGuillotine() { Run(new[] { true, false }); }
        public void StartNested() { Run(new[] { true, false }); }
        public void StartMultiStages() { Run(new[] { FirstDirectionMultiStages == 0 }); }
        public void Stop() { stopRequested = true; }

        /// <summary>Fills sheet after sheet; per sheet the direction giving the larger covered area wins.</summary>
        private void Run(bool[] directions)
        {
            stopRequested = false;
            layouts.Clear();
            var remaining = Enumerable.Range(0, demands.Length).Where(d => demands[d] != null).ToList();
            for (int r = 0; r < sheets.Length && remaining.Count > 0 && !stopRequested; r++)
            {
                if (sheets[r] == null) continue;
                Layout best = directions.Select(alongX => PackSheet(r, remaining, alongX)).OrderByDescending(l => l.Area).First();
                if (best.Pieces.Count == 0) continue;
                layouts.Add(best);
                remaining.RemoveAll(d => best.Pieces.Any(p => p.Demand == d));
                RaiseOnProgress();
            }
            RaiseOnFinish();
        }

        /// <summary>
        /// Shelf packing in (u, v): strips run along u and are stacked along v; alongX says
        /// whether u is X. Cuts: a strip cut across the whole usable u range above each strip,
        /// a cross cut after each piece in its strip, and a trim cut above a piece lower than its strip.
        /// </summary>
        private Layout PackSheet(int repo, List<int> remaining, bool alongX)
        {
            Sheet s = sheets[repo];
            int b = BladeWidth;
            var area = new Rect(s.TrimLeft, s.TrimTop, s.Length - s.TrimRight, s.Width - s.TrimBottom);
            var holes = s.Holes.Where(h => h != null).ToList();
            if (!alongX) { area = area.Swap(); holes = holes.Select(h => h.Swap()).ToList(); }
            // orientations as (pu, pv, rotated); unrotated the Length lies along X
            Func<int, List<Tuple<int, int, bool>>> orientations = d =>
            {
                Demand p = demands[d];
                var o = new List<Tuple<int, int, bool>> { alongX ? Tuple.Create(p.Length, p.Width, false) : Tuple.Create(p.Width, p.Length, false) };
                if (p.CanRotate != 0 && p.Length != p.Width) o.Add(Tuple.Create(o[0].Item2, o[0].Item1, true));
                return o;
            };
            // first u from `from` on where the piece avoids every hole by at least the blade width
            Func<int, int, int, int, int> findU = (from, v, pu, pv) =>
            {
                for (int u = from; u + pu <= area.X2;)
                {
                    var r = new Rect(u, v, u + pu, v + pv);
                    Rect hole = holes.FirstOrDefault(h => r.Overlaps(h, b));
                    if (hole == null) return u;
                    u = hole.X2 + b;
                }
                return -1;
            };
            var shelves = new List<Shelf>();
            int nextV = area.Y1;
            foreach (int d in remaining.OrderByDescending(d => orientations(d).Min(o => o.Item2)).ThenByDescending(d => (long)demands[d].Length * demands[d].Width))
            {
                Piece placed = null;
                foreach (Shelf shelf in shelves)
                {
                    if (SinglePieceStrips != 0) break;
                    foreach (var o in orientations(d).OrderByDescending(o => o.Item2))
                    {
                        if (o.Item2 > shelf.H || (OnlyPiecesOfTheSameHeightInAStrip != 0 && shelf.H - o.Item2 > HeightTolerance)) continue;
                        int u = findU(shelf.Cursor, shelf.V, o.Item1, o.Item2);
                        if (u < 0) continue;
                        placed = new Piece { R = new Rect(u, shelf.V, u + o.Item1, shelf.V + o.Item2), Demand = d, Rotated = o.Item3 };
                        shelf.Pieces.Add(placed);
                        shelf.Cursor = u + o.Item1 + b;
                        break;
                    }
                    if (placed != null) break;
                }
                if (placed != null) continue;
                foreach (var o in orientations(d).OrderBy(o => o.Item2))
                {
                    if (nextV + o.Item2 > area.Y2) continue;
                    int u = findU(area.X1, nextV, o.Item1, o.Item2);
                    if (u < 0) continue;
                    var shelf = new Shelf { V = nextV, H = o.Item2, Cursor = u + o.Item1 + b };
                    shelf.Pieces.Add(new Piece { R = new Rect(u, nextV, u + o.Item1, nextV + o.Item2), Demand = d, Rotated = o.Item3 });
                    shelves.Add(shelf);
                    nextV += o.Item2 + b;
                    break;
                }
            }

            var layout = new Layout { Repo = repo };
            Action<Rect> addWaste = w => { if (w.X2 > w.X1 && w.Y2 > w.Y1 && !holes.Any(h => w.Overlaps(h, 0))) layout.Waste.Add(w); };
            Action<int, int, int, int, int> addCut = (x1, y1, x2, y2, t) => layout.Cuts.Add(new Cut { Line = new Rect(x1, y1, x2, y2), Thickness = t });
            foreach (Shelf shelf in shelves)
                if (shelf.V + shelf.H < area.Y2) addCut(area.X1, shelf.V + shelf.H, area.X2, shelf.V + shelf.H, Math.Min(b, area.Y2 - shelf.V - shelf.H));
            foreach (Shelf shelf in shelves)
            {
                int top = shelf.V + shelf.H, free = area.X1;
                foreach (Piece p in shelf.Pieces)
                {
                    if (p.R.X1 > free)
                    {
                        // gap left before a hole: cut it off just before the piece
                        int c = Math.Max(free, p.R.X1 - b);
                        addWaste(new Rect(free, shelf.V, c, top));
                        addCut(c, shelf.V, c, top, p.R.X1 - c);
                    }
                    if (p.R.X2 < area.X2) addCut(p.R.X2, shelf.V, p.R.X2, top, Math.Min(b, area.X2 - p.R.X2));
                    if (p.R.Y2 < top)
                    {
                        addCut(p.R.X1, p.R.Y2, p.R.X2, p.R.Y2, Math.Min(b, top - p.R.Y2));
                        addWaste(new Rect(p.R.X1, p.R.Y2 + b, p.R.X2, top));
                    }
                    free = p.R.X2 + b;
                    layout.Pieces.Add(p);
                    layout.Area += p.R.Area;
                }
                addWaste(new Rect(free, shelf.V, area.X2, top));
            }
            if (shelves.Count > 0) addWaste(new Rect(area.X1, nextV, area.X2, area.Y2));
            if (!alongX)
            {
                foreach (Piece p in layout.Pieces) p.R = p.R.Swap();
                for (int i = 0; i < layout.Waste.Count; i++) layout.Waste[i] = layout.Waste[i].Swap();
                foreach (Cut c in layout.Cuts) c.Line = c.Line.Swap();
            }
            return layout;
        }

        private Layout Used(int SheetIndex, out int RepositoryIndex, out int RepositoryExternalID)
        {
            Layout l = layouts[SheetIndex];
            RepositoryIndex = l.Repo;
            RepositoryExternalID = sheets[l.Repo].ExternalID;
            return l;
        }

        /// <summary>Sum of the areas of the pieces placed on the sheet, in engine units squared.</summary>
        public void SurfaceCovered(int SheetIndex, out double SurfaceCovered, out int RepositoryIndex, out int RepositoryExternalID)
        {
            SurfaceCovered = Used(SheetIndex, out RepositoryIndex, out RepositoryExternalID).Area;
        }

        public void NumberOfUtilizedDemandPieces(int SheetIndex, out int NumberOfUtilizedPieces, out int RepositoryIndex, out int RepositoryExternalID)
        {
            NumberOfUtilizedPieces = Used(SheetIndex, out RepositoryIndex, out RepositoryExternalID).Pieces.Count;
        }

        public void GetUtilizedDemandPiece(int SheetIndex, int PieceIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int Rotated, out int RepositoryIndex, out int DemandIndex, out int RepositoryExternalID, out int DemandExternalID)
        {
            Piece p = Used(SheetIndex, out RepositoryIndex, out RepositoryExternalID).Pieces[PieceIndex];
            TopX = p.R.X1; TopY = p.R.Y1; BottomX = p.R.X2; BottomY = p.R.Y2;
            Rotated = p.Rotated ? 1 : 0;
            DemandIndex = p.Demand;
            DemandExternalID = demands[p.Demand].ExternalID;
        }

        public void NumberOfWastePieces(int SheetIndex, out int NumberOfWastePieces, out int RepositoryIndex, out int RepositoryExternalID)
        {
            NumberOfWastePieces = Used(SheetIndex, out RepositoryIndex, out RepositoryExternalID).Waste.Count;
        }

        /// <summary>Waste rectangles between the cuts; those over a hole are left out.</summary>
        public void GetWastePiece(int SheetIndex, int WasteIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int RepositoryIndex, out int RepositoryExternalID)
        {
            Rect w = Used(SheetIndex, out RepositoryIndex, out RepositoryExternalID).Waste[WasteIndex];
            TopX = w.X1; TopY = w.Y1; BottomX = w.X2; BottomY = w.Y2;
        }

        public void NumberOfCuttings(int SheetIndex, out int NumberOfCuts, out int RepositoryIndex, out int RepositoryExternalID)
        {
            NumberOfCuts = Used(SheetIndex, out RepositoryIndex, out RepositoryExternalID).Cuts.Count;
        }

        /// <summary>Strip cuts first, then per strip its cross cuts and trim cuts.</summary>
        public void GetCut(int SheetIndex, int CutIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int CutThickness, out int RepositoryIndex, out int RepositoryExternalID)
        {
            Cut c = Used(SheetIndex, out RepositoryIndex, out RepositoryExternalID).Cuts[CutIndex];
            TopX = c.Line.X1; TopY = c.Line.Y1; BottomX = c.Line.X2; BottomY = c.Line.Y2;
            CutThickness = c.Thickness;
        }

        /// <summary>Writes a plain text file (key=value lines) with the parts asked for.</summary>
        public void SaveToFile(string FileName, int SaveInputData, int SaveParameters, int SaveResults)
        {
            var lines = new List<string> { "[Engine2D stand-in]" };
            if (SaveParameters != 0)
                lines.Add($"BladeWidth={BladeWidth}; FirstDirectionMultiStages={FirstDirectionMultiStages}; OnlyPiecesOfTheSameHeightInAStrip={OnlyPiecesOfTheSameHeightInAStrip}; HeightTolerance={HeightTolerance}; SinglePieceStrips={SinglePieceStrips}; NumberOfStages={NumberOfStages}; WasteType={WasteType}; OptimizationLevel={OptimizationLevel}; RandomSeed={RandomSeed}");
            if (SaveInputData != 0)
            {
                for (int i = 0; i < sheets.Length; i++)
                    if (sheets[i] != null)
                        lines.Add($"Repository {i}: Length={sheets[i].Length}; Width={sheets[i].Width}; Trims(T,L,B,R)={sheets[i].TrimTop},{sheets[i].TrimLeft},{sheets[i].TrimBottom},{sheets[i].TrimRight}; ExternalID={sheets[i].ExternalID}; Holes={string.Join(" ", sheets[i].Holes.Where(h => h != null).Select(h => $"({h.X1},{h.Y1})-({h.X2},{h.Y2})"))}");
                for (int i = 0; i < demands.Length; i++)
                    if (demands[i] != null)
                        lines.Add($"Demand {i}: Length={demands[i].Length}; Width={demands[i].Width}; CanRotate={demands[i].CanRotate}; ExternalID={demands[i].ExternalID}");
            }
            if (SaveResults != 0)
                foreach (Layout l in layouts)
                    lines.Add($"Sheet: Repository={l.Repo}; Pieces={string.Join(" ", l.Pieces.Select(p => $"{p.Demand}@({p.R.X1},{p.R.Y1})-({p.R.X2},{p.R.Y2}){(p.Rotated ? "R" : "")}"))}");
            File.WriteAllLines(FileName, lines);
        }

        protected abstract void RaiseOnFinish();
        protected abstract void RaiseOnProgress();
    }
}
