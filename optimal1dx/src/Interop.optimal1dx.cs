namespace optimal1dx
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    [ComImport, TypeLibType((short) 4160), Guid("5A7673DE-EAD5-467D-9313-82E3211D0B93")]
    public interface IOptimization1DX
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x36)]
        void Start();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x37)]
        void Stop();
        [DispId(0x3d), MethodImpl(MethodImplOptions.InternalCall)]
        void SetDemandPiece([In] int Index, [In] int Length, [In] double Angle1, [In] double Angle2, [In] int ExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3e)]
        void GetDemandPiece([In] int Index, out int Length, out double Angle1, out double Angle2, out int ExternalID);
        [DispId(0x40), MethodImpl(MethodImplOptions.InternalCall)]
        void DemandPieceUtilized([In] int Index, out int BarIndex, out int DemandExternalID, out int RepositoryIndex, out int RepositoryExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
        void RegisterOptimization1DX();
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall)]
        void GetUtilizedDemandPiece([In] int BarIndex, [In] int PieceIndex, out int RepositoryIndex, out int DemandIndex, out int OxRotated, out int OyRotated, out int OzRotated, out int RepositoryExternalID, out int DemandExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
        void SetRepositoryPiece([In] int Index, [In] int Length, [In] int ExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(15)]
        void GetRepositoryPiece([In] int Index, out int Length, out int ExternalID);
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)]
        void GetWaste([In] int BarIndex, out double Waste, out int RepositoryIndex, out int RepositoryExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x17)]
        void GetNumberOfUtilizedDemandPieces([In] int BarIndex, out int NoUtilized, out int RepositoryIndex, out int RepositoryExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1b)]
        void RegisterOptimization1DX2([In, MarshalAs(UnmanagedType.BStr)] string UserName, [In, MarshalAs(UnmanagedType.BStr)] string SerialNumber);
        [DispId(0x1c), MethodImpl(MethodImplOptions.InternalCall)]
        void RepositoryPieceUtilized([In] int Index, out int BarIndex, out int ExternalID);
        [DispId(0x1e), MethodImpl(MethodImplOptions.InternalCall)]
        void GetUtilizedRepositoryPiece([In] int BarIndex, out int RepositoryIndex, out int RepositoryExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x22)]
        void SetRepositoryPiece2([In] int Index, [In] int Length, [In] double Cost, [In] int Priority, [In] int ExternalID);
        [DispId(0x23), MethodImpl(MethodImplOptions.InternalCall)]
        void GetRepositoryPiece2([In] int Index, out int Length, out double Cost, out int Priority, out int ExternalID);
        [DispId(0x24), MethodImpl(MethodImplOptions.InternalCall)]
        void GetCost([In] int BarIndex, out double Cost, out int RepositoryIndex, out int RepositoryExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x29)]
        void SetDemandPiece2([In] int Index, [In] int Length, [In] double Angle1, [In] double Angle2, [In] double Utility, [In] int ExternalID);
        [DispId(0x2a), MethodImpl(MethodImplOptions.InternalCall)]
        void GetDemandPiece2([In] int Index, out int Length, out double Angle1, out double Angle2, out double Utility, out int ExternalID);
        [DispId(0x2c), MethodImpl(MethodImplOptions.InternalCall)]
        void GetUtility([In] int BarIndex, out double Utility, out int RepositoryIndex, out int RepositoryExternalID);
        [DispId(0x2d), MethodImpl(MethodImplOptions.InternalCall)]
        void SetDemandPiece3([In] int Index, [In] int Length, [In] double Angle1, [In] double Angle2, [In] double Utility, [In] int Priority, [In] int ExternalID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2e)]
        void GetDemandPiece3([In] int Index, out int Length, out double Angle1, out double Angle2, out double Utility, out int Priority, out int ExternalID);
        [DispId(0x2f), MethodImpl(MethodImplOptions.InternalCall)]
        void dt([In] int i, out double t);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x30)]
        void dw([In] int i, out double w);
        [DispId(0x31), MethodImpl(MethodImplOptions.InternalCall)]
        void dc([In] int i, out double c);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(50)]
        void dupl([In] int i, out int upl);
        [DispId(0x33), MethodImpl(MethodImplOptions.InternalCall)]
        void dusl([In] int i, out int usl);
        [DispId(0x34), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveToFile([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] int SaveInputData, [In] int SaveParameters, [In] int SaveResults);
        [DispId(0x35), MethodImpl(MethodImplOptions.InternalCall)]
        void LoadFromFile();
        [DispId(0x38), MethodImpl(MethodImplOptions.InternalCall)]
        void SetRepositoryRange([In] int MinimumLength, [In] int MaximumLength, [In] int Step);
        [DispId(0x39), MethodImpl(MethodImplOptions.InternalCall)]
        void GetRepositoryRange(out int MinimumLength, out int MaximumLength, out int Step);
    }

    [ComImport, TypeLibType((short) 0x1000), InterfaceType((short) 2), Guid("8229296F-C68B-4A49-AEF3-85B5ED9A9D5E")]
    public interface IOptimization1DXEvents
    {
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        void OnFinish();
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)]
        void OnNewBar();
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        void OnNewStrategy();
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)]
        void OnAfterLengthSearched();
    }

    [ComVisible(false)]
    public delegate void IOptimization1DXEvents_OnFinishEventHandler();

    [ComVisible(false)]
    public delegate void IOptimization1DXEvents_OnNewBarEventHandler();

    [ComVisible(false)]
    public delegate void IOptimization1DXEvents_OnNewStrategyEventHandler();

    [ComVisible(false)]
    public delegate void IOptimization1DXEvents_OnAfterLengthSearchedEventHandler();
    
    sealed internal class IOptimization1DXEvents_EventProvider :
			IOptimization1DXEvents_Event, IDisposable
    {
			
        // Connection point container for outgoing interfaces
        private IConnectionPointContainer m_ConnectionPointContainer;
        // Collection containing event sinks
        private ArrayList m_aEventSinkHelpers;
        // Connection point for IOptimization1DXEvents
        private IConnectionPoint m_ConnectionPoint;
        
        private void Init()
        {
            IConnectionPoint pCP = null;
            Guid IID_IOptimization1DXEvents =
								new Guid("{8229296F-C68B-4A49-AEF3-85B5ED9A9D5E}");

            m_ConnectionPointContainer.FindConnectionPoint(
                ref IID_IOptimization1DXEvents,out pCP);

            m_ConnectionPoint = (IConnectionPoint)pCP;

            m_aEventSinkHelpers = new ArrayList();
            
            return;
        }

        public event optimal1dx.IOptimization1DXEvents_OnFinishEventHandler OnFinish
        {
            add
            {
                // Lock to protect the connection point, advise sink and
                //  event sink collection
                lock(this)
                {
                    // Need to do this in here to make type library importers
                    //  that don't support custom marshalers, such as VB happy
                    if (m_ConnectionPoint == null) Init();

                    // Create the sink
                    IOptimization1DXEvents_SinkHelper EvSink = new
                        IOptimization1DXEvents_SinkHelper ();
                    int cookie = 0;

                    // Advise the connection point
                    m_ConnectionPoint .Advise(EvSink, out cookie);
                    EvSink.m_dwCookie = cookie;
                        
                    EvSink.m_OnFinishDelegate = value;

                    // Save the sink
                    m_aEventSinkHelpers.Add(EvSink);
                }
            }

            remove
            {
                // Lock to protect the connection point, advise sink, and the
                //  event sink collection
                lock(this)
                {
                    if (m_aEventSinkHelpers == null) return;

                    // look through our collection for the sink helper with
                    //  the matching delegate
                    int Count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < Count; i++)
                    {
                        IOptimization1DXEvents_SinkHelper EvSink = 
                          (IOptimization1DXEvents_SinkHelper)
                            m_aEventSinkHelpers[i];

                        if(((EvSink.m_OnFinishDelegate != null) && 
                          (EvSink.m_OnFinishDelegate.Equals(value))))
                        {
                            // Remove it from our collection
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the connection point
                            m_ConnectionPoint.Unadvise(EvSink.m_dwCookie);

                            // If we have no more sink helpers, release the CP
                            if (Count == 1) 
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }

                            break;
                        }
                    }
                }
            }
        }
        public event optimal1dx.IOptimization1DXEvents_OnNewBarEventHandler OnNewBar
        {
            add
            {
                // Lock to protect the connection point, advise sink and
                //  event sink collection
                lock(this)
                {
                    // Need to do this in here to make type library importers
                    //  that don't support custom marshalers, such as VB happy
                    if (m_ConnectionPoint == null) Init();

                    // Create the sink
                    IOptimization1DXEvents_SinkHelper EvSink = new
                        IOptimization1DXEvents_SinkHelper ();
                    int cookie = 0;

                    // Advise the connection point
                    m_ConnectionPoint .Advise(EvSink, out cookie);
                    EvSink.m_dwCookie = cookie;
                        
                    EvSink.m_OnNewBarDelegate = value;

                    // Save the sink
                    m_aEventSinkHelpers.Add(EvSink);
                }
            }

            remove
            {
                // Lock to protect the connection point, advise sink, and the
                //  event sink collection
                lock(this)
                {
                    if (m_aEventSinkHelpers == null) return;

                    // look through our collection for the sink helper with
                    //  the matching delegate
                    int Count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < Count; i++)
                    {
                        IOptimization1DXEvents_SinkHelper EvSink = 
                          (IOptimization1DXEvents_SinkHelper)
                            m_aEventSinkHelpers[i];

                        if(((EvSink.m_OnNewBarDelegate != null) && 
                          (EvSink.m_OnNewBarDelegate.Equals(value))))
                        {
                            // Remove it from our collection
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the connection point
                            m_ConnectionPoint.Unadvise(EvSink.m_dwCookie);

                            // If we have no more sink helpers, release the CP
                            if (Count == 1) 
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }

                            break;
                        }
                    }
                }
            }
        }
        public event optimal1dx.IOptimization1DXEvents_OnNewStrategyEventHandler OnNewStrategy
        {
            add
            {
                // Lock to protect the connection point, advise sink and
                //  event sink collection
                lock(this)
                {
                    // Need to do this in here to make type library importers
                    //  that don't support custom marshalers, such as VB happy
                    if (m_ConnectionPoint == null) Init();

                    // Create the sink
                    IOptimization1DXEvents_SinkHelper EvSink = new
                        IOptimization1DXEvents_SinkHelper ();
                    int cookie = 0;

                    // Advise the connection point
                    m_ConnectionPoint .Advise(EvSink, out cookie);
                    EvSink.m_dwCookie = cookie;
                        
                    EvSink.m_OnNewStrategyDelegate = value;

                    // Save the sink
                    m_aEventSinkHelpers.Add(EvSink);
                }
            }

            remove
            {
                // Lock to protect the connection point, advise sink, and the
                //  event sink collection
                lock(this)
                {
                    if (m_aEventSinkHelpers == null) return;

                    // look through our collection for the sink helper with
                    //  the matching delegate
                    int Count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < Count; i++)
                    {
                        IOptimization1DXEvents_SinkHelper EvSink = 
                          (IOptimization1DXEvents_SinkHelper)
                            m_aEventSinkHelpers[i];

                        if(((EvSink.m_OnNewStrategyDelegate != null) && 
                          (EvSink.m_OnNewStrategyDelegate.Equals(value))))
                        {
                            // Remove it from our collection
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the connection point
                            m_ConnectionPoint.Unadvise(EvSink.m_dwCookie);

                            // If we have no more sink helpers, release the CP
                            if (Count == 1) 
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }

                            break;
                        }
                    }
                }
            }
        }
        public event optimal1dx.IOptimization1DXEvents_OnAfterLengthSearchedEventHandler OnAfterLengthSearched
        {
            add
            {
                // Lock to protect the connection point, advise sink and
                //  event sink collection
                lock(this)
                {
                    // Need to do this in here to make type library importers
                    //  that don't support custom marshalers, such as VB happy
                    if (m_ConnectionPoint == null) Init();

                    // Create the sink
                    IOptimization1DXEvents_SinkHelper EvSink = new
                        IOptimization1DXEvents_SinkHelper ();
                    int cookie = 0;

                    // Advise the connection point
                    m_ConnectionPoint .Advise(EvSink, out cookie);
                    EvSink.m_dwCookie = cookie;
                        
                    EvSink.m_OnAfterLengthSearchedDelegate = value;

                    // Save the sink
                    m_aEventSinkHelpers.Add(EvSink);
                }
            }

            remove
            {
                // Lock to protect the connection point, advise sink, and the
                //  event sink collection
                lock(this)
                {
                    if (m_aEventSinkHelpers == null) return;

                    // look through our collection for the sink helper with
                    //  the matching delegate
                    int Count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < Count; i++)
                    {
                        IOptimization1DXEvents_SinkHelper EvSink = 
                          (IOptimization1DXEvents_SinkHelper)
                            m_aEventSinkHelpers[i];

                        if(((EvSink.m_OnAfterLengthSearchedDelegate != null) && 
                          (EvSink.m_OnAfterLengthSearchedDelegate.Equals(value))))
                        {
                            // Remove it from our collection
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the connection point
                            m_ConnectionPoint.Unadvise(EvSink.m_dwCookie);

                            // If we have no more sink helpers, release the CP
                            if (Count == 1) 
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }

                            break;
                        }
                    }
                }
            }
        }

        public IOptimization1DXEvents_EventProvider (object ConnectionPointContainer)
        {
            // Save the pointer to the connection point container
            m_ConnectionPointContainer = 
                (IConnectionPointContainer)ConnectionPointContainer;
        }

        public void Dispose()
        {
            // Supress future finalizations
            GC.SuppressFinalize(this);
        }

    }
    
    [TypeLibType(TypeLibTypeFlags.FHidden),ClassInterface(ClassInterfaceType.None)]
    public sealed class IOptimization1DXEvents_SinkHelper : IOptimization1DXEvents
    {
        public int m_dwCookie;
        public optimal1dx.IOptimization1DXEvents_OnFinishEventHandler
            m_OnFinishDelegate;
        public optimal1dx.IOptimization1DXEvents_OnNewBarEventHandler
            m_OnNewBarDelegate;
        public optimal1dx.IOptimization1DXEvents_OnNewStrategyEventHandler
            m_OnNewStrategyDelegate;
        public optimal1dx.IOptimization1DXEvents_OnAfterLengthSearchedEventHandler
            m_OnAfterLengthSearchedDelegate;

        public void OnFinish()
        {
            // If no one has hooked up to this event, just return
             if (m_OnFinishDelegate == null) return;

            m_OnFinishDelegate();
        }
        public void OnNewBar()
        {
            // If no one has hooked up to this event, just return
             if (m_OnNewBarDelegate == null) return;

            m_OnNewBarDelegate();
        }
        public void OnNewStrategy()
        {
            // If no one has hooked up to this event, just return
             if (m_OnNewStrategyDelegate == null) return;

            m_OnNewStrategyDelegate();
        }
        public void OnAfterLengthSearched()
        {
            // If no one has hooked up to this event, just return
             if (m_OnAfterLengthSearchedDelegate == null) return;

            m_OnAfterLengthSearchedDelegate();
        }
        internal IOptimization1DXEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnFinishDelegate = null;
            m_OnNewBarDelegate = null;
            m_OnNewStrategyDelegate = null;
            m_OnAfterLengthSearchedDelegate = null;

        }

    }
}
