/*
 * Declares a two-dimensional sheet-cutting optimizer: repository sheets with size, trims, priority
 * and holes, demand pieces that may be allowed to rotate, and three ways to start, guillotine,
 * nested and multi-stage. Results are read per sheet: each result kind (placed pieces, waste
 * pieces, cuts) has a counting method and an indexed getter, and every one of them also returns
 * the sheet's repository index and external ID. Optimization2DX joins these members with the
 * OnFinish and OnProgress events, and its CoClass attribute names Optimization2DXEngine as the
 * class behind it.
 */
namespace optimal2dx
{
    using System.Runtime.InteropServices;

    // Interop types that Optimization2DXClass (Interop.optimal2dx.cs) and the callers refer to;
    // members are the ones the callers use. No COM here: New Optimization2DX creates the managed
    // stand-in engine (stubs/engines/Engine2D.cs).
    public interface IOptimization2DX
    {
        int RandomSeed { get; set; }
        int OptimizationLevel { get; set; }
        int BladeWidth { get; set; }
        int NumberOfRepositoryPieces { get; set; }
        int NumberOfDemandPieces { get; set; }
        /// <summary>
        /// Write-only: no getter is declared, so the value can't be read back through this
        /// interface.
        /// </summary>
        int Identification { set; }
        int WasteType { get; set; }
        int MinimalLengthBreakage { get; set; }
        int MinimalWidthBreakage { get; set; }
        int CutAllStripsFirst { get; set; }
        int SinglePieceStrips { get; set; }
        int NumberOfStages { get; set; }
        int OnlyPiecesOfTheSameHeightInAStrip { get; set; }
        int HeightTolerance { get; set; }
        int FirstDirectionMultiStages { get; set; }
        int TotalNumberOfUtilizedRepositoryPieces { get; }
        void StartGuillotine();
        void StartNested();
        void StartMultiStages();
        void Stop();
        void SaveToFile(string FileName, int SaveInputData, int SaveParameters, int SaveResults);
        /// <summary>
        /// NumberOfHoles is given with the sheet; the holes themselves come through
        /// SetRepositoryHole, addressed by this sheet's RepositoryIndex and a HoleIndex.
        /// </summary>
        void SetRepositoryPiece(int Index, int Length, int Width, int TrimTop, int TrimLeft, int TrimBottom, int TrimRight, int ExternalID, int Priority, int NumberOfHoles);
        void SetRepositoryHole(int RepositoryIndex, int HoleIndex, int TopX, int TopY, int BottomX, int BottomY, int ExternalIDofHole);
        void SetDemandPiece(int Index, int Length, int Width, int CanRotate, int ExternalID, int Priority);
        void SurfaceCovered(int SheetIndex, out double SurfaceCovered, out int RepositoryIndex, out int RepositoryExternalID);
        void NumberOfUtilizedDemandPieces(int SheetIndex, out int NumberOfUtilizedPieces, out int RepositoryIndex, out int RepositoryExternalID);
        /// <summary>
        /// Rectangles are given by two corners, TopX/TopY and BottomX/BottomY, the same way for
        /// placed pieces, waste pieces and cuts.
        /// </summary>
        void GetUtilizedDemandPiece(int SheetIndex, int PieceIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int Rotated, out int RepositoryIndex, out int DemandIndex, out int RepositoryExternalID, out int DemandExternalID);
        void NumberOfWastePieces(int SheetIndex, out int NumberOfWastePieces, out int RepositoryIndex, out int RepositoryExternalID);
        void GetWastePiece(int SheetIndex, int WasteIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int RepositoryIndex, out int RepositoryExternalID);
        void NumberOfCuttings(int SheetIndex, out int NumberOfCuts, out int RepositoryIndex, out int RepositoryExternalID);
        /// <summary>
        /// Unlike the other rectangle getters, GetCut also returns the thickness of the cut.
        /// </summary>
        void GetCut(int SheetIndex, int CutIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int CutThickness, out int RepositoryIndex, out int RepositoryExternalID);
    }

    [CoClass(typeof(Optimization2DXEngine))]
    public interface Optimization2DX : IOptimization2DX, IOptimization2DXEvents_Event
    {
    }

    [ComVisible(false)]
    public interface IOptimization2DXEvents_Event
    {
        event IOptimization2DXEvents_OnFinishEventHandler OnFinish;
        /// <summary>
        /// Like OnFinish, OnProgress carries no arguments, so handlers get no progress value with
        /// the event.
        /// </summary>
        event IOptimization2DXEvents_OnProgressEventHandler OnProgress;
    }

    [ComVisible(false)]
    public delegate void IOptimization2DXEvents_OnFinishEventHandler();

    [ComVisible(false)]
    public delegate void IOptimization2DXEvents_OnProgressEventHandler();
}
