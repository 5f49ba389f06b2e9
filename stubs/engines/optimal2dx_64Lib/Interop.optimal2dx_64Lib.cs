// Stand-in for the interop assembly of the native 64-bit 2D cutting engine (optimal2dx_64Lib),
// which no part holds. Written from the callers (TordaLio CalcDx64BitDim2): the members they
// use. The co-class Cut2DXClass is the managed stand-in engine (../Engine2D.cs).
namespace optimal2dx_64Lib
{
    using System.Runtime.InteropServices;

    public interface ICut2DX
    {
        int RandomSeed { get; set; }
        int OptimizationLevel { get; set; }
        int BladeWidth { get; set; }
        int NumberOfRepositoryPieces { get; set; }
        int NumberOfDemandPieces { get; set; }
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
        void SetRepositoryPiece(int Index, int Length, int Width, int TrimTop, int TrimLeft, int TrimBottom, int TrimRight, int ExternalID, int Priority, int NumberOfHoles);
        void SetRepositoryHole(int RepositoryIndex, int HoleIndex, int TopX, int TopY, int BottomX, int BottomY, int ExternalIDofHole);
        void SetDemandPiece(int Index, int Length, int Width, int CanRotate, int ExternalID, int Priority);
        void SurfaceCovered(int SheetIndex, out double SurfaceCovered, out int RepositoryIndex, out int RepositoryExternalID);
        void NumberOfUtilizedDemandPieces(int SheetIndex, out int NumberOfUtilizedPieces, out int RepositoryIndex, out int RepositoryExternalID);
        void GetUtilizedDemandPiece(int SheetIndex, int PieceIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int Rotated, out int RepositoryIndex, out int DemandIndex, out int RepositoryExternalID, out int DemandExternalID);
        void NumberOfWastePieces(int SheetIndex, out int NumberOfWastePieces, out int RepositoryIndex, out int RepositoryExternalID);
        void GetWastePiece(int SheetIndex, int WasteIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int RepositoryIndex, out int RepositoryExternalID);
        void NumberOfCuttings(int SheetIndex, out int NumberOfCuts, out int RepositoryIndex, out int RepositoryExternalID);
        void GetCut(int SheetIndex, int CutIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int CutThickness, out int RepositoryIndex, out int RepositoryExternalID);
    }

    /// <summary>
    /// The co-class named here is a plain managed class, and the interfaces carry no ComImport or
    /// Guid attributes. Creating the engine therefore runs managed code in-process, with no COM
    /// server. In an interop assembly produced by tlbimp, the co-class is a ComImport class that
    /// COM activates.
    /// </summary>
    [CoClass(typeof(Cut2DXClass))]
    public interface Cut2DX : ICut2DX, _ICut2DXEvents_Event
    {
    }

    [ComVisible(false)]
    public interface _ICut2DXEvents_Event
    {
        event _ICut2DXEvents_OnFinishEventHandler OnFinish;
        event _ICut2DXEvents_OnProgressEventHandler OnProgress;
    }

    [ComVisible(false)]
    public delegate void _ICut2DXEvents_OnFinishEventHandler();

    [ComVisible(false)]
    public delegate void _ICut2DXEvents_OnProgressEventHandler();
}
