/*
 * Declares a one-dimensional cutting optimizer split the way COM event interop is laid out:
 * ICut1DX carries the settings, piece input, Start and Stop, and the per-bar result getters.
 * _ICut1DXEvents describes the four outgoing notifications as an IDispatch interface, and
 * _ICut1DXEvents_Event offers the same four as .NET events with one parameterless delegate each.
 * Cut1DX adds no members of its own; it joins ICut1DX and the events so one reference does both,
 * and its CoClass attribute names Cut1DXEngine as the class behind it.
 */
namespace optimal1dx_64Lib
{
    using System.Runtime.InteropServices;

    // Interop types that Cut1DXClass, the event provider/sink and the callers refer to; members are
    // the ones the callers use. No COM here: New Cut1DX creates the managed stand-in engine
    // (stubs/engines/Engine1D.cs).
    public interface ICut1DX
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
        /// Write-only: there is no getter, so callers can't read the value back through this
        /// interface.
        /// </summary>
        int Identification { set; }
        int TotalNumberOfUtilizedRepositoryPieces { get; }
        void Start();
        void Stop();
        void SetRepositoryPiece(int Index, int Length, int ExternalID);
        void SetDemandPiece(int Index, int Length, double Angle1, double Angle2, int ExternalID);
        void GetUtilizedRepositoryPiece(int BarIndex, out int RepositoryIndex, out int RepositoryExternalID);
        void GetNumberOfUtilizedDemandPieces(int BarIndex, out int NoUtilized, out int RepositoryIndex, out int RepositoryExternalID);
        void GetUtilizedDemandPiece(int BarIndex, int PieceIndex, out int RepositoryIndex, out int DemandIndex, out int OxRotated, out int OyRotated, out int OzRotated, out int RepositoryExternalID, out int DemandExternalID);
        void SaveToFile(string FileName, int SaveInputData, int SaveParameters, int SaveResults);
    }

    [CoClass(typeof(Cut1DXEngine))]
    public interface Cut1DX : ICut1DX, _ICut1DXEvents_Event
    {
    }

    /// <summary>
    /// The GUID and the IDispatch type describe the outgoing interface as COM sees it; its four
    /// methods match the four events of _ICut1DXEvents_Event one to one.
    /// </summary>
    [Guid("35BF57FC-1E27-482E-989C-E1C2839C5240"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _ICut1DXEvents
    {
        void OnAfterLengthSearched();
        void OnNewStrategy();
        void OnFinish();
        void OnNewBar();
    }

    [ComVisible(false)]
    public interface _ICut1DXEvents_Event
    {
        event _ICut1DXEvents_OnAfterLengthSearchedEventHandler OnAfterLengthSearched;
        event _ICut1DXEvents_OnNewStrategyEventHandler OnNewStrategy;
        event _ICut1DXEvents_OnFinishEventHandler OnFinish;
        event _ICut1DXEvents_OnNewBarEventHandler OnNewBar;
    }

    /// <summary>
    /// Every handler delegate here takes no arguments, so a handler gets no data with the event
    /// itself.
    /// </summary>
    [ComVisible(false)]
    public delegate void _ICut1DXEvents_OnAfterLengthSearchedEventHandler();

    [ComVisible(false)]
    public delegate void _ICut1DXEvents_OnNewStrategyEventHandler();

    [ComVisible(false)]
    public delegate void _ICut1DXEvents_OnFinishEventHandler();

    [ComVisible(false)]
    public delegate void _ICut1DXEvents_OnNewBarEventHandler();
}
