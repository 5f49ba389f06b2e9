/*
 * Declares a managed class standing in for a COM coclass. Because it is marked ComImport with a
 * Guid, constructing it has COM create the registered object. Every method, property and event
 * here is extern with no managed body, so the runtime forwards each call through COM interop.
 * Several methods come in Set/Get pairs, mostly keyed by an Int32 Index, where the Get form
 * returns the Set form's values through out parameters that the COM side fills.
 * ComSourceInterfaces names _ICut1DXEvents as the outgoing interface behind the four events.
 */
namespace optimal1dx_64Lib
{
	using System;
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;

	[Guid("3E9027CB-E785-4788-8742-8EEA03A20FC0")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComSourceInterfaces("optimal1dx_64Lib._ICut1DXEvents\0\0")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
	[ComImport()]
	public partial class Cut1DXClass
		: ICut1DX, Cut1DX, _ICut1DXEvents_Event
	{
		//-----------------------------------------------------------
		// ICut1DX implementation
		//-----------------------------------------------------------
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Start();
		/// <summary>
		/// DispId records each member's dispatch ID, and InternalCall with MethodCodeType.Runtime
		/// has the runtime supply the body that forwards the call to the COM object.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Stop();
		/// <summary>
		/// [In] arguments go only into the COM object and nothing is copied back. Index is not
		/// checked on this side, so the COM object decides which indexes it accepts.
		/// </summary>
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SetDemandPiece([In]Int32 Index, [In]Int32 Length,
			[In]Double Angle1, [In]Double Angle2, [In]Int32 ExternalID);
		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetDemandPiece([In]Int32 Index, out Int32 Length,
			out Double Angle1, out Double Angle2, out Int32 ExternalID);
		/// <summary>
		/// One Index goes in and four values come back, so the caller must supply variables for
		/// every out parameter even when it needs only one.
		/// </summary>
		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void DemandPieceUtilized([In]Int32 Index, out Int32 BarIndex, out Int32 DemandExternalID,
			out Int32 RepositoryIndex, out Int32 RepositoryExternalID);
		/// <summary>
		/// Takes two indexes, BarIndex then PieceIndex, in that order. The three rotation outputs
		/// are Int32 rather than bool, like the rotation properties.
		/// </summary>
		[DispId(12)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetUtilizedDemandPiece([In]Int32 BarIndex, [In]Int32 PieceIndex,
			out Int32 RepositoryIndex, out Int32 DemandIndex, out Int32 OxRotated,
			out Int32 OyRotated, out Int32 OzRotated, out Int32 RepositoryExternalID, out Int32 DemandExternalID);
		[DispId(16)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SetRepositoryPiece([In]Int32 Index, [In]Int32 Length, [In]Int32 ExternalID);
		[DispId(17)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetRepositoryPiece([In]Int32 Index, out Int32 Length, out Int32 ExternalID);
		/// <summary>
		/// GetWaste, GetNumberOfUtilizedDemandPieces, GetCost and GetUtility share one shape: a
		/// BarIndex in, one result out, then RepositoryIndex and RepositoryExternalID.
		/// </summary>
		[DispId(19)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetWaste([In]Int32 BarIndex, out Double Waste,
			out Int32 RepositoryIndex, out Int32 RepositoryExternalID);
		[DispId(23)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetNumberOfUtilizedDemandPieces([In]Int32 BarIndex, out Int32 NoUtilized,
			out Int32 RepositoryIndex, out Int32 RepositoryExternalID);
		[DispId(28)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void RepositoryPieceUtilized([In]Int32 Index, out Int32 BarIndex,
			out Int32 ExternalID);
		[DispId(30)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetUtilizedRepositoryPiece([In]Int32 BarIndex, out Int32 RepositoryIndex,
			out Int32 RepositoryExternalID);
		/// <summary>
		/// Inserts Cost and Priority between Length and ExternalID. Arguments are marshalled by
		/// position, so their order must match the COM signature exactly.
		/// </summary>
		[DispId(34)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SetRepositoryPiece2([In]Int32 Index, [In]Int32 Length,
			[In]Double Cost, [In]Int32 Priority, [In]Int32 ExternalID);
		[DispId(35)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetRepositoryPiece2([In]Int32 Index, out Int32 Length,
			out Double Cost, out Int32 Priority, out Int32 ExternalID);
		[DispId(36)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetCost([In]Int32 BarIndex, out Double Cost,
			out Int32 RepositoryIndex, out Int32 RepositoryExternalID);
		/// <summary>
		/// Adds Utility to the SetDemandPiece arguments, and SetDemandPiece3 adds Priority as well.
		/// ExternalID stays last in each variant.
		/// </summary>
		[DispId(41)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SetDemandPiece2([In]Int32 Index, [In]Int32 Length,
			[In]Double Angle1, [In]Double Angle2, [In]Double Utility, [In]Int32 ExternalID);
		[DispId(42)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetDemandPiece2([In]Int32 Index, out Int32 Length,
			out Double Angle1, out Double Angle2, out Double Utility, out Int32 ExternalID);
		[DispId(44)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetUtility([In]Int32 BarIndex, out Double Utility,
			out Int32 RepositoryIndex, out Int32 RepositoryExternalID);
		[DispId(45)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SetDemandPiece3([In]Int32 Index, [In]Int32 Length,
			[In]Double Angle1, [In]Double Angle2, [In]Double Utility,
			[In]Int32 Priority, [In]Int32 ExternalID);
		[DispId(46)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetDemandPiece3([In]Int32 Index, out Int32 Length,
			out Double Angle1, out Double Angle2, out Double Utility,
			out Int32 Priority, out Int32 ExternalID);
		[DispId(47)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void dt([In]Int32 i, out Double t);
		[DispId(48)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void dw([In]Int32 i, out Double w);
		[DispId(49)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void dc([In]Int32 i, out Double c);
		[DispId(50)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void dupl([In]Int32 i, out Int32 upl);
		[DispId(51)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void dusl([In]Int32 i, out Int32 usl);
		/// <summary>
		/// FileName is marshalled as a COM BSTR, and the three Int32 arguments are passed as plain
		/// integers with no conversion on this side.
		/// </summary>
		[DispId(52)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SaveToFile([In, MarshalAs(UnmanagedType.BStr)]String FileName,
			[In]Int32 SaveInputData, [In]Int32 SaveParameters, [In]Int32 SaveResults);
		[DispId(53)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void LoadFromFile();
		/// <summary>
		/// GetRepositoryRange returns the same three values in the same order. Nothing here checks
		/// that MinimumLength is below MaximumLength or that Step is positive.
		/// </summary>
		[DispId(56)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SetRepositoryRange([In]Int32 MinimumLength,
			[In]Int32 MaximumLength, [In]Int32 Step);
		[DispId(57)]
		[MethodImpl(MethodImplOptions.InternalCall,
			MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetRepositoryRange(out Int32 MinimumLength,
			out Int32 MaximumLength, out Int32 Step);
		//-----------------------------------------------------------
		// ICut1DX properties, _ICut1DXEvents_Event events
		//-----------------------------------------------------------
		public virtual extern Int32 RandomSeed { get; set; }
		/// <summary>
		/// Like the methods, each property accessor is extern, so every get or set is a single call
		/// into the COM object.
		/// </summary>
		public virtual extern Int32 OptimizationLevel { get; set; }
		public virtual extern Int32 OxRotationAllowed { get; set; }
		public virtual extern Int32 OyRotationAllowed { get; set; }
		public virtual extern Int32 OzRotationAllowed { get; set; }
		public virtual extern Int32 BladeWidth { get; set; }
		public virtual extern Double SpaceBetweenCuts { get; set; }
		public virtual extern Int32 NumberOfRepositoryPieces { get; set; }
		public virtual extern Int32 NumberOfDemandPieces { get; set; }
		/// <summary>
		/// Has only a setter, so the value cannot be read back through this class.
		/// </summary>
		public virtual extern Int32 Identification { set; }
		public virtual extern Int32 TotalNumberOfUtilizedRepositoryPieces { get; }
		/// <summary>
		/// The COM object raises these through _ICut1DXEvents, and the sink invokes each handler
		/// with no arguments.
		/// </summary>
		public virtual extern event _ICut1DXEvents_OnAfterLengthSearchedEventHandler OnAfterLengthSearched;
		public virtual extern event _ICut1DXEvents_OnNewStrategyEventHandler OnNewStrategy;
		public virtual extern event _ICut1DXEvents_OnFinishEventHandler OnFinish;
		public virtual extern event _ICut1DXEvents_OnNewBarEventHandler OnNewBar;
	} // Cut1DXClass
}
