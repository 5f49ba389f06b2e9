// Stand-in for the native 1D (bar) cutting engine behind the COM interop assemblies
// optimal1dx and optimal1dx_64Lib. There is no COM here, so the co-classes
// that the callers create with New are these managed classes. Packing: first-fit decreasing.
// Linked into both interop projects; OPTIMAL1DX_64LIB (set in optimal1dx_64Lib's project) picks the namespace.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

#if OPTIMAL1DX_64LIB
namespace optimal1dx_64Lib
{
    /// <summary>Managed co-class behind <c>New Cut1DX</c>.</summary>
    public class Cut1DXEngine : BarEngine, Cut1DX
    {
        public event _ICut1DXEvents_OnFinishEventHandler OnFinish;
        public event _ICut1DXEvents_OnNewBarEventHandler OnNewBar;
        public event _ICut1DXEvents_OnNewStrategyEventHandler OnNewStrategy;
        public event _ICut1DXEvents_OnAfterLengthSearchedEventHandler OnAfterLengthSearched;
        protected override void RaiseOnFinish() { OnFinish?.Invoke(); }
    }
#else
namespace optimal1dx
{
    /// <summary>Managed co-class behind <c>New Optimization1DXClass</c>.</summary>
    public class Optimization1DXClass : BarEngine, Optimization1DX
    {
        public event IOptimization1DXEvents_OnFinishEventHandler OnFinish;
        public event IOptimization1DXEvents_OnNewBarEventHandler OnNewBar;
        public event IOptimization1DXEvents_OnNewStrategyEventHandler OnNewStrategy;
        public event IOptimization1DXEvents_OnAfterLengthSearchedEventHandler OnAfterLengthSearched;
        protected override void RaiseOnFinish() { OnFinish?.Invoke(); }
    }
#endif

    /// <summary>
    /// Bar engine. Stock bars (repository) and demand pieces are set by index; Start packs the
    /// pieces by first-fit decreasing, each piece after the first on a bar costing
    /// BladeWidth + SpaceBetweenCuts, then gives each bar the shortest unused stock bar that holds
    /// its load, and raises OnFinish synchronously. Angles, rotation flags, RandomSeed and
    /// OptimizationLevel are stored only. Pieces that fit no stock bar stay unused.
    /// </summary>
    public abstract class BarEngine
    {
        private sealed class Bar { public int Repo; public double Used; public readonly List<int> Pieces = new List<int>(); }

        private int[] repoLength = new int[0], repoId = new int[0];
        private int[] demandLength = new int[0], demandId = new int[0];
        private double[] demandAngle1 = new double[0], demandAngle2 = new double[0];
        private readonly List<Bar> bars = new List<Bar>();
        private volatile bool stopRequested;

        public int RandomSeed { get; set; }
        public int OptimizationLevel { get; set; }
        public int OxRotationAllowed { get; set; }
        public int OyRotationAllowed { get; set; }
        public int OzRotationAllowed { get; set; }
        public int BladeWidth { get; set; }
        public double SpaceBetweenCuts { get; set; }
        public int Identification { get; set; }

        public int NumberOfRepositoryPieces
        {
            get { return repoLength.Length; }
            set { Array.Resize(ref repoLength, value); Array.Resize(ref repoId, value); }
        }

        public int NumberOfDemandPieces
        {
            get { return demandLength.Length; }
            set
            {
                Array.Resize(ref demandLength, value); Array.Resize(ref demandId, value);
                Array.Resize(ref demandAngle1, value); Array.Resize(ref demandAngle2, value);
            }
        }

        public int TotalNumberOfUtilizedRepositoryPieces { get { return bars.Count; } }

        public void SetRepositoryPiece(int Index, int Length, int ExternalID)
        {
            repoLength[Index] = Length;
            repoId[Index] = ExternalID;
        }

        public void SetDemandPiece(int Index, int Length, double Angle1, double Angle2, int ExternalID)
        {
            demandLength[Index] = Length;
            demandAngle1[Index] = Angle1;
            demandAngle2[Index] = Angle2;
            demandId[Index] = ExternalID;
        }

        public void Start()
        {
            stopRequested = false;
            bars.Clear();
            double gap = BladeWidth + SpaceBetweenCuts;
            var unused = new HashSet<int>(Enumerable.Range(0, repoLength.Length));
            var order = Enumerable.Range(0, demandLength.Length).OrderByDescending(d => demandLength[d]).ThenBy(d => d);
            foreach (int d in order)
            {
                if (stopRequested) break;
                int len = demandLength[d];
                Bar bar = bars.FirstOrDefault(b => b.Used + gap + len <= repoLength[b.Repo]);
                if (bar == null)
                {
                    // a new bar: the longest unused stock bar that holds the piece
                    int repo = unused.Where(r => repoLength[r] >= len)
                                     .OrderByDescending(r => repoLength[r]).ThenBy(r => r).DefaultIfEmpty(-1).First();
                    if (repo < 0) continue;
                    unused.Remove(repo);
                    bar = new Bar { Repo = repo, Used = -gap };
                    bars.Add(bar);
                }
                bar.Used += gap + len;
                bar.Pieces.Add(d);
            }
            // each bar takes the shortest unused stock bar that still holds its load
            foreach (Bar bar in bars)
            {
                int shorter = unused.Where(r => repoLength[r] >= bar.Used && repoLength[r] < repoLength[bar.Repo])
                                    .OrderBy(r => repoLength[r]).ThenBy(r => r).DefaultIfEmpty(-1).First();
                if (shorter < 0) continue;
                unused.Add(bar.Repo);
                unused.Remove(shorter);
                bar.Repo = shorter;
            }
            RaiseOnFinish();
        }

        public void Stop() { stopRequested = true; }

        public void GetUtilizedRepositoryPiece(int BarIndex, out int RepositoryIndex, out int RepositoryExternalID)
        {
            RepositoryIndex = bars[BarIndex].Repo;
            RepositoryExternalID = repoId[RepositoryIndex];
        }

        public void GetNumberOfUtilizedDemandPieces(int BarIndex, out int NoUtilized, out int RepositoryIndex, out int RepositoryExternalID)
        {
            GetUtilizedRepositoryPiece(BarIndex, out RepositoryIndex, out RepositoryExternalID);
            NoUtilized = bars[BarIndex].Pieces.Count;
        }

        /// <summary>Pieces of a bar in cutting order (longest first); no rotation, so the flags are 0.</summary>
        public void GetUtilizedDemandPiece(int BarIndex, int PieceIndex, out int RepositoryIndex, out int DemandIndex, out int OxRotated, out int OyRotated, out int OzRotated, out int RepositoryExternalID, out int DemandExternalID)
        {
            GetUtilizedRepositoryPiece(BarIndex, out RepositoryIndex, out RepositoryExternalID);
            DemandIndex = bars[BarIndex].Pieces[PieceIndex];
            DemandExternalID = demandId[DemandIndex];
            OxRotated = OyRotated = OzRotated = 0;
        }

        /// <summary>Writes a plain text file (key=value lines) with the parts asked for.</summary>
        public void SaveToFile(string FileName, int SaveInputData, int SaveParameters, int SaveResults)
        {
            var lines = new List<string> { "[Engine1D stand-in]" };
            if (SaveParameters != 0)
                lines.Add($"BladeWidth={BladeWidth}; SpaceBetweenCuts={SpaceBetweenCuts}; OptimizationLevel={OptimizationLevel}; RandomSeed={RandomSeed}");
            if (SaveInputData != 0)
            {
                for (int i = 0; i < repoLength.Length; i++) lines.Add($"Repository {i}: Length={repoLength[i]}; ExternalID={repoId[i]}");
                for (int i = 0; i < demandLength.Length; i++)
                    lines.Add($"Demand {i}: Length={demandLength[i]}; Angle1={demandAngle1[i]}; Angle2={demandAngle2[i]}; ExternalID={demandId[i]}");
            }
            if (SaveResults != 0)
                for (int b = 0; b < bars.Count; b++)
                    lines.Add($"Bar {b}: Repository={bars[b].Repo}; Demand={string.Join(",", bars[b].Pieces)}");
            File.WriteAllLines(FileName, lines);
        }

        protected abstract void RaiseOnFinish();
    }
}
