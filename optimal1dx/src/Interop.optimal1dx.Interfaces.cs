/*
 * Declares the contract of a one-dimensional cutting optimizer: settings and piece counts as
 * properties, input pieces passed by index with an external ID, Start and Stop, and per-bar
 * results read back through out parameters. Optimization1DX joins these members with the event
 * interface, so one reference both drives the engine and receives its four events.
 */
namespace optimal1dx
{
    using System.Runtime.InteropServices;

    // Interop types that Interop.optimal1dx.cs and the callers refer to; members are the ones the
    // callers use. No COM here: Optimization1DXClass is the managed stand-in engine
    // (stubs/engines/Engine1D.cs).
    [CoClass(typeof(Optimization1DXClass))]
    public interface Optimization1DX : IOptimization1DXEvents_Event
    {
        int RandomSeed { get; set; }
        int OptimizationLevel { get; set; }
        int OxRotationAllowed { get; set; }
        int OyRotationAllowed { get; set; }
        int OzRotationAllowed { get; set; }
        int BladeWidth { get; set; }
        double SpaceBetweenCuts { get; set; }
        int NumberOfRepositoryPieces { get; set; }
        int NumberOfDemandPieces { get; set; }
        /// <summary>
        /// Write-only: no getter is declared, so the value can't be read back through this
        /// interface.
        /// </summary>
        int Identification { set; }
        int TotalNumberOfUtilizedRepositoryPieces { get; }
        void Start();
        void Stop();
        void SetRepositoryPiece(int Index, int Length, int ExternalID);
        void SetDemandPiece(int Index, int Length, double Angle1, double Angle2, int ExternalID);
        /// <summary>
        /// Each result getter returns the repository index and its external ID next to the data of
        /// the bar it is asked about.
        /// </summary>
        void GetUtilizedRepositoryPiece(int BarIndex, out int RepositoryIndex, out int RepositoryExternalID);
        void GetNumberOfUtilizedDemandPieces(int BarIndex, out int NoUtilized, out int RepositoryIndex, out int RepositoryExternalID);
        void GetUtilizedDemandPiece(int BarIndex, int PieceIndex, out int RepositoryIndex, out int DemandIndex, out int OxRotated, out int OyRotated, out int OzRotated, out int RepositoryExternalID, out int DemandExternalID);
        void SaveToFile(string FileName, int SaveInputData, int SaveParameters, int SaveResults);
    }

    /// <summary>
    /// ComVisible(false) keeps this managed event interface out of what COM clients see.
    /// </summary>
    [ComVisible(false)]
    public interface IOptimization1DXEvents_Event
    {
        event IOptimization1DXEvents_OnFinishEventHandler OnFinish;
        event IOptimization1DXEvents_OnNewBarEventHandler OnNewBar;
        event IOptimization1DXEvents_OnNewStrategyEventHandler OnNewStrategy;
        event IOptimization1DXEvents_OnAfterLengthSearchedEventHandler OnAfterLengthSearched;
    }
}
