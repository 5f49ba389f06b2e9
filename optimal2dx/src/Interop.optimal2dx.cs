/*
 * Wraps a COM-creatable 2D cutting optimization engine as a managed class whose methods,
 * properties and events have no managed body, so the runtime forwards every call to the COM
 * object. Input goes in through index-keyed setters for demand pieces, repository pieces and their
 * holes, plus integer parameter properties. Several Start methods run the engine. Results come
 * back through out parameters keyed by SheetIndex, and each result call also reports that sheet's
 * RepositoryIndex and RepositoryExternalID. The ManualArrange methods edit a layout made of
 * index-addressed cuts, pieces and waste rectangles, and completion and progress arrive through
 * the OnFinish and OnProgress events.
 */
namespace optimal2dx
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ClassInterfaceType.None generates no automatic class interface, so callers reach members
    /// only through the implemented interfaces. The ComSourceInterfaces string is a list of source
    /// interface names, each ending in a null character, with an extra null ending the list. The
    /// runtime uses it to connect managed event handlers to the object's connection points. The
    /// Guid is the class identifier used when the object is created, and FCanCreate marks the class
    /// as instantiable.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("optimal2dx.IOptimization2DXEvents\0\0"), Guid("50C1F407-FFDB-4A07-8AD8-356579BF3A40"), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport]
    public class Optimization2DXClass : IOptimization2DX, Optimization2DX, IOptimization2DXEvents_Event
    {
        /// <summary>
        /// InternalCall with no body means the runtime dispatches the call to the COM object. The
        /// DispId is the member's identifier for late-bound IDispatch callers, so it must match the
        /// type library. Values mix decimal and hex: 12, 13 and 14 here run on to 15 and then 0x10,
        /// which is 16.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
        public virtual extern void StartGuillotine();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
        public virtual extern void StartNested();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
        public virtual extern void StartMultiStages();
        /// <summary>
        /// Every argument is an int passed by value, and Index chooses which demand slot is
        /// written.
        /// </summary>
        [DispId(15), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetDemandPiece([In] int Index, [In] int Length, [In] int Width, [In] int CanRotate, [In] int ExternalID, [In] int Priority);
        /// <summary>
        /// The mirror of SetDemandPiece: the same five fields for slot Index are written by the COM
        /// side into the out parameters.
        /// </summary>
        [DispId(0x10), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetDemandPiece([In] int Index, out int Length, out int Width, out int CanRotate, out int ExternalID, out int Priority);
        [DispId(0x11), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Stop();
        /// <summary>
        /// Takes a length and width, four trim values, ExternalID and Priority, and NumberOfHoles.
        /// The holes themselves are supplied one by one through SetRepositoryHole, keyed by this
        /// same Index.
        /// </summary>
        [DispId(0x12), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetRepositoryPiece([In] int Index, [In] int Length, [In] int Width, [In] int TrimTop, [In] int TrimLeft, [In] int TrimBottom, [In] int TrimRight, [In] int ExternalID, [In] int Priority, [In] int NumberOfHoles);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x13)]
        public virtual extern void GetRepositoryPiece([In] int Index, out int Length, out int Width, out int TrimTop, out int TrimLeft, out int TrimBottom, out int TrimRight, out int ExternalID, out int Priority, out int NumberOfHoles);
        /// <summary>
        /// Both strings are marshaled as BSTRs, which the runtime allocates for the call and
        /// releases afterwards.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1a)]
        public virtual extern void RegisterOptimization2DX([In, MarshalAs(UnmanagedType.BStr)] string UserName, [In, MarshalAs(UnmanagedType.BStr)] string SerialNumber);
        /// <summary>
        /// Along with the requested count, this and the next three per-sheet queries return the
        /// sheet's RepositoryIndex and RepositoryExternalID.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x25)]
        public virtual extern void NumberOfCuttings([In] int SheetIndex, out int NumberOfCuts, out int RepositoryIndex, out int RepositoryExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x26)]
        public virtual extern void NumberOfUtilizedDemandPieces([In] int SheetIndex, out int NumberOfUtilizedPieces, out int RepositoryIndex, out int RepositoryExternalID);
        [DispId(0x27), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void NumberOfWastePieces([In] int SheetIndex, out int NumberOfWastePieces, out int RepositoryIndex, out int RepositoryExternalID);
        /// <summary>
        /// Unlike the three count queries above, the measure comes back as a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(40)]
        public virtual extern void SurfaceCovered([In] int SheetIndex, out double SurfaceCovered, out int RepositoryIndex, out int RepositoryExternalID);
        /// <summary>
        /// Addresses one cut by SheetIndex and CutIndex and returns it as two corners, TopX/TopY
        /// and BottomX/BottomY, plus its thickness.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x29)]
        public virtual extern void GetCut([In] int SheetIndex, [In] int CutIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int CutThickness, out int RepositoryIndex, out int RepositoryExternalID);
        /// <summary>
        /// Returns both DemandIndex and DemandExternalID, so the placed piece can be matched to the
        /// demand table by position or by external id. Rotated is reported as an int.
        /// </summary>
        [DispId(0x2a), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetUtilizedDemandPiece([In] int SheetIndex, [In] int PieceIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int Rotated, out int RepositoryIndex, out int DemandIndex, out int RepositoryExternalID, out int DemandExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2b)]
        public virtual extern void GetWastePiece([In] int SheetIndex, [In] int WasteIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int RepositoryIndex, out int RepositoryExternalID);
        /// <summary>
        /// Works in the reverse direction to the per-sheet getters: it starts from a demand index
        /// and returns the SheetIndex and repository it was placed on.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2c)]
        public virtual extern void DemandPieceUtilized([In] int DemandIndex, out int SheetIndex, out int RepositoryIndex, out int DemandExternalID, out int RepositoryExternalID);
        /// <summary>
        /// Keyed by repository Index rather than SheetIndex, and the result comes back as an int in
        /// Utilized.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x24)]
        public virtual extern void RepositoryPieceUtilized([In] int Index, out int Utilized, out int RepositoryExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2e)]
        public virtual extern void GetUtilizedRepositoryPiece([In] int SheetIndex, out int RepositoryIndex, out int RepositoryExternalID);
        /// <summary>
        /// This and the next two setters overwrite a single cut, piece position or waste rectangle
        /// chosen by Index.
        /// </summary>
        [DispId(30), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ManualArrangeSetCut([In] int Index, [In] int TopX, [In] int TopY, [In] int BottomX, [In] int BottomY, [In] int CutThickness);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2d)]
        public virtual extern void ManualArrangeSetPiecePosition([In] int Index, [In] int TopX, [In] int TopY, [In] int BottomX, [In] int BottomY, [In] int Rotated, [In] int ExternalID);
        [DispId(0x2f), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ManualArrangeSetWasteRectangle([In] int Index, [In] int TopX, [In] int TopY, [In] int BottomX, [In] int BottomY);
        /// <summary>
        /// Besides AllowAdd, it returns the index of the waste rectangle removed and of up to two
        /// wastes and two cuts inserted. A caller holding its own copy of those lists can patch it
        /// without reading the whole layout again.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x30)]
        public virtual extern void ManualArrangeGuillotineAddPiece([In] int TopX, [In] int TopY, [In] int BottomX, [In] int BottomY, [In] int Rotated, [In] int CutType, [In] int ExternalID, out int IndexWasteRemoved, out int IndexWasteInserted1, out int IndexWasteInserted2, out int IndexCutInserted1, out int IndexCutInserted2, out int AllowAdd);
        /// <summary>
        /// Takes the same rectangle and CutType as ManualArrangeGuillotineIsValidPositionForAPiece
        /// under a different DispId, and returns only AllowCut.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x31)]
        public virtual extern void ManualArrangeIsValidPositionForAPiece([In] int TopX, [In] int TopY, [In] int BottomX, [In] int BottomY, [In] int CutType, out int AllowCut);
        /// <summary>
        /// Matches the guillotine add above but takes no CutType, and returns the same set of
        /// changed indices.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(50)]
        public virtual extern void ManualArrangeNStagesAddPiece([In] int TopX, [In] int TopY, [In] int BottomX, [In] int BottomY, [In] int Rotated, [In] int ExternalID, out int IndexWasteRemoved, out int IndexWasteInserted1, out int IndexWasteInserted2, out int IndexCutInserted1, out int IndexCutInserted2, out int AllowAdd);
        [DispId(0x33), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ManualArrangeGuillotineRemovePiece([In] int IndexOfPiece);
        /// <summary>
        /// Moves the piece at Index to a new rectangle, rotation and CutType, and reports through
        /// AllowMove whether the move was permitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x34)]
        public virtual extern void ManualArrangeGuillotineMovePiece([In] int Index, [In] int TopX, [In] int TopY, [In] int BottomX, [In] int BottomY, [In] int Rotated, [In] int CutType, out int AllowMove);
        /// <summary>
        /// Places a cut at the point X, Y and reports the added cut and the removed and added waste
        /// indices, so the caller can follow how the waste rectangle split.
        /// </summary>
        [DispId(0x35), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ManualArrangeAddCut([In] int X, [In] int Y, [In] int CutType, [In] int CutThickness, out int AllowCut, out int IndexOfAddedCut, out int IndexOfRemovedWaste, out int IndexOfAddedWaste1, out int IndexOfAddedWaste2);
        /// <summary>
        /// Takes three cut indices and returns three new ones, with AllowJoin reporting whether the
        /// join was permitted.
        /// </summary>
        [DispId(0x36), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ManualArrangeGlueCuts([In] int IndexCut1, [In] int IndexCut2, [In] int IndexCut3, out int IndexNewCut1, out int IndexNewCut2, out int IndexNewCut3, out int AllowJoin);
        /// <summary>
        /// The inverse of adding a cut: two waste rectangles are reported removed and one inserted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x38)]
        public virtual extern void ManualArrangeRemoveCut([In] int IndexCut, out int IndexRemovedWaste1, out int IndexRemovedWaste2, out int IndexInsertedWaste);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x39)]
        public virtual extern void ManualArrangeSwitchCut([In] int IndexCut, out int JoinPerformed);
        /// <summary>
        /// Each IsValid method takes the same inputs as its acting counterpart and returns only the
        /// permission flag.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3a)]
        public virtual extern void ManualArrangeIsValidSwitchCut([In] int IndexCut, out int AllowSwitch);
        [DispId(0x3b), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ManualArrangeIsValidRemoveCut([In] int IndexCut, out int AllowRemove);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(60)]
        public virtual extern void ManualArrangeSwitchCutOrientation([In] int IndexCut, [In] int X, [In] int Y, out int AllowSwitchOrientation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3d)]
        public virtual extern void ManualArrangeIsValidSwitchCutOrientation([In] int IndexCut, [In] int X, [In] int Y, out int AllowSwitchOrientation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3e)]
        public virtual extern void ManualArrangeIsValidAddCut([In] int X, [In] int Y, [In] int CutType, [In] int CutThickness, out int AllowAddCut);
        [DispId(0x3f), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ManualArrangeGuillotineIsValidPositionForAPiece([In] int TopX, [In] int TopY, [In] int BottomX, [In] int BottomY, [In] int CutType, out int AllowCut);
        /// <summary>
        /// The three int arguments select which of the input data, parameters and results are
        /// written to FileName.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x18)]
        public virtual extern void SaveToFile([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] int SaveInputData, [In] int SaveParameters, [In] int SaveResults);
        [DispId(0x41), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void LoadFromFile([In, MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// Writes hole HoleIndex of repository piece RepositoryIndex as two corners with its own
        /// external id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x42)]
        public virtual extern void SetRepositoryHole([In] int RepositoryIndex, [In] int HoleIndex, [In] int TopX, [In] int TopY, [In] int BottomX, [In] int BottomY, [In] int ExternalIDofHole);
        [DispId(0x43), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetRepositoryHole([In] int RepositoryIndex, [In] int HoleIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int ExternalIDofHole);
        /// <summary>
        /// The CNC text comes back as an out BSTR, which the marshaler converts to a managed string
        /// and frees.
        /// </summary>
        [DispId(0x44), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void BasicCNC([In] int SheetIndex, [MarshalAs(UnmanagedType.BStr)] out string CNC, out int RepositoryIndex, out int RepositoryExternalID);
        /// <summary>
        /// This and the next three calls return a per-sheet double quantity, using the same
        /// repository out parameters as the count queries.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x4d)]
        public virtual extern void WasteSurface([In] int SheetIndex, out double Surface, out int RepositoryIndex, out int RepositoryExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x4e)]
        public virtual extern void GarbageWaste([In] int SheetIndex, out double Surface, out int RepositoryIndex, out int RepositoryExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x4f)]
        public virtual extern void CutSurface([In] int SheetIndex, out double Surface, out int RepositoryIndex, out int RepositoryExternalID);
        [DispId(0x52), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CutLength([In] int SheetIndex, out double Length, out int RepositoryIndex, out int RepositoryExternalID);
        [DispId(0x53), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void StartNestingRolls();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x54)]
        public virtual extern void BasicCNCNumberOfCuts([In] int SheetIndex, out int NumberOfCuts, out int RepositoryIndex, out int RepositoryExternalID);
        /// <summary>
        /// Extends the GetCut output with a Level and a Type for each cut.
        /// </summary>
        [DispId(0x55), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void BasicCNCGetCut([In] int SheetIndex, [In] int CutIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int CutThickness, out int Level, out int Type, out int RepositoryIndex, out int RepositoryExternalID);
        /// <summary>
        /// Adds Level to the GetCut output but not Type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x4c)]
        public virtual extern void GetCutMultiStages([In] int SheetIndex, [In] int CutIndex, out int TopX, out int TopY, out int BottomX, out int BottomY, out int CutThickness, out int Level, out int RepositoryIndex, out int RepositoryExternalID);
        // properties and events of IOptimization2DX / IOptimization2DXEvents_Event
        public virtual extern int RandomSeed { get; set; }
        /// <summary>
        /// Properties are extern too, so each get or set is a call on the COM object and not a
        /// stored field.
        /// </summary>
        public virtual extern int OptimizationLevel { get; set; }
        public virtual extern int BladeWidth { get; set; }
        public virtual extern int NumberOfRepositoryPieces { get; set; }
        public virtual extern int NumberOfDemandPieces { get; set; }
        /// <summary>
        /// Set-only: no getter is declared, so the value cannot be read back through this class.
        /// </summary>
        public virtual extern int Identification { set; }
        public virtual extern int WasteType { get; set; }
        public virtual extern int MinimalLengthBreakage { get; set; }
        public virtual extern int MinimalWidthBreakage { get; set; }
        public virtual extern int CutAllStripsFirst { get; set; }
        public virtual extern int SinglePieceStrips { get; set; }
        public virtual extern int NumberOfStages { get; set; }
        public virtual extern int OnlyPiecesOfTheSameHeightInAStrip { get; set; }
        public virtual extern int HeightTolerance { get; set; }
        public virtual extern int FirstDirectionMultiStages { get; set; }
        /// <summary>
        /// Get-only: it can be read but not assigned from managed code.
        /// </summary>
        public virtual extern int TotalNumberOfUtilizedRepositoryPieces { get; }
        /// <summary>
        /// Adding the first handler makes the runtime subscribe to the source interface named in
        /// ComSourceInterfaces. Handlers then run when the COM object raises the event, not on a
        /// managed schedule.
        /// </summary>
        public virtual extern event IOptimization2DXEvents_OnFinishEventHandler OnFinish;
        public virtual extern event IOptimization2DXEvents_OnProgressEventHandler OnProgress;
    }
}
