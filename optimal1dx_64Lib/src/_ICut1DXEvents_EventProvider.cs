/*
 * Lets managed code subscribe to the COM object's outgoing events through a connection point. The
 * first add calls Init to look up the connection point from the container given to the
 * constructor. Each add then makes a sink helper, Advises it, and keeps it in a list. Remove
 * unadvises the first matching helper, and when the last one goes it releases the connection point
 * so that a later add starts over. Every accessor locks on the provider.
 */
namespace optimal1dx_64Lib
{
	using System;
	using System.Runtime.InteropServices;
	using System.Collections;
	using System.Runtime.InteropServices.ComTypes;

	internal sealed partial class _ICut1DXEvents_EventProvider
		: _ICut1DXEvents_Event, IDisposable
	{
		/// <summary>
		/// Holds one helper per subscription across all four events. It is null before the first
		/// add and again after the last remove.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;
		private IConnectionPoint m_ConnectionPoint;
		private IConnectionPointContainer m_ConnectionPointContainer;

		private void Init()
		{
			IConnectionPoint tmp = null;
			// Builds from a fixed 16-byte table the interface ID that FindConnectionPoint is asked
			// for.
			Guid tmp2 = new Guid(new byte[]
				{
					252, 87, 191, 53, 39, 30, 46, 72,
					152, 156, 225, 194, 131, 156, 82, 64
				});
			// FindConnectionPoint is declared void in ComTypes, so a failing HRESULT surfaces as
			// an exception. m_ConnectionPoint then stays null, and the next add calls Init again.
			m_ConnectionPointContainer.FindConnectionPoint(ref tmp2, out tmp);
			m_ConnectionPoint = (IConnectionPoint)tmp;
			m_aEventSinkHelpers = new ArrayList();
		}

		public event _ICut1DXEvents_OnAfterLengthSearchedEventHandler OnAfterLengthSearched
		{
			add
			{
				bool lockTaken = false;
				_ICut1DXEvents_SinkHelper sinkHelper;
				int cookie;
				try
				{
					// lockTaken lets the finally block release only a lock that was actually
					// taken. Every accessor locks on the same object, so Init, the list and
					// Unadvise never interleave.
					System.Threading.Monitor.Enter(this, ref lockTaken);
					if(m_ConnectionPoint == null)
						Init();
					sinkHelper = new _ICut1DXEvents_SinkHelper();
					cookie = 0;
					// Advise runs before the delegate is stored, so a callback arriving in between
					// finds a null field and is dropped. If Advise throws, the helper is never
					// added to the list.
					m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnAfterLengthSearchedDelegate = value;
					// Adding the same handler twice makes two helpers with two cookies, and each
					// remove takes out only one of them.
					m_aEventSinkHelpers.Add(sinkHelper);
					return;
				}
				finally
				{
					if(lockTaken)
						System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				bool lockTaken = false;
				try
				{
					System.Threading.Monitor.Enter(this, ref lockTaken);
					if(m_aEventSinkHelpers != null)
					{
						// count keeps the size from before RemoveAt, which the count <= 1 test
						// relies on. The loop breaks right after a removal.
						int count = m_aEventSinkHelpers.Count;
						int index = 0;
						if(0 < count)
							do
							{
								_ICut1DXEvents_SinkHelper sinkHelper =
									(_ICut1DXEvents_SinkHelper)m_aEventSinkHelpers[index];
								// Helpers made for other events have this field null and are
								// skipped. Delegate Equals compares target and method, so a new
								// delegate for the same method on the same object still matches.
								if(sinkHelper.m_OnAfterLengthSearchedDelegate != null &&
									(sinkHelper.m_OnAfterLengthSearchedDelegate.Equals(value) == true))
								{
									m_aEventSinkHelpers.RemoveAt(index);
									m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
									// Example: with count 1 the list is now empty and the
									// connection point is released, while with count 2 it stays. A
									// handler that was never added leaves everything unchanged.
									if(count <= 1)
									{
										Marshal.ReleaseComObject(m_ConnectionPoint);
										m_ConnectionPoint = null;
										m_aEventSinkHelpers = null;
									}
									break;
								}
								++index;
							}
							while(index < count);
					}
					return;
				}
				finally
				{
					if(lockTaken)
						System.Threading.Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// Same logic as OnAfterLengthSearched, matched on m_OnNewStrategyDelegate. The list and
		/// the count &lt;= 1 test span all four events.
		/// </summary>
		public event _ICut1DXEvents_OnNewStrategyEventHandler OnNewStrategy
		{
			add
			{
				bool lockTaken = false;
				_ICut1DXEvents_SinkHelper sinkHelper;
				int cookie;
				try
				{
					System.Threading.Monitor.Enter(this, ref lockTaken);
					if(m_ConnectionPoint == null)
						Init();
					sinkHelper = new _ICut1DXEvents_SinkHelper();
					cookie = 0;
					m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnNewStrategyDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
					return;
				}
				finally
				{
					if(lockTaken)
						System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				bool lockTaken = false;
				try
				{
					System.Threading.Monitor.Enter(this, ref lockTaken);
					if(m_aEventSinkHelpers != null)
					{
						int count = m_aEventSinkHelpers.Count;
						int index = 0;
						if(0 < count)
							do
							{
								_ICut1DXEvents_SinkHelper sinkHelper =
									(_ICut1DXEvents_SinkHelper)m_aEventSinkHelpers[index];
								if(sinkHelper.m_OnNewStrategyDelegate != null &&
									(sinkHelper.m_OnNewStrategyDelegate.Equals(value) == true))
								{
									m_aEventSinkHelpers.RemoveAt(index);
									m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
									if(count <= 1)
									{
										Marshal.ReleaseComObject(m_ConnectionPoint);
										m_ConnectionPoint = null;
										m_aEventSinkHelpers = null;
									}
									break;
								}
								++index;
							}
							while(index < count);
					}
					return;
				}
				finally
				{
					if(lockTaken)
						System.Threading.Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// Same pattern, matched on m_OnFinishDelegate.
		/// </summary>
		public event _ICut1DXEvents_OnFinishEventHandler OnFinish
		{
			add
			{
				bool lockTaken = false;
				_ICut1DXEvents_SinkHelper sinkHelper;
				int cookie;
				try
				{
					System.Threading.Monitor.Enter(this, ref lockTaken);
					if(m_ConnectionPoint == null)
						Init();
					sinkHelper = new _ICut1DXEvents_SinkHelper();
					cookie = 0;
					m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnFinishDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
					return;
				}
				finally
				{
					if(lockTaken)
						System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				bool lockTaken = false;
				try
				{
					System.Threading.Monitor.Enter(this, ref lockTaken);
					if(m_aEventSinkHelpers != null)
					{
						int count = m_aEventSinkHelpers.Count;
						int index = 0;
						if(0 < count)
							do
							{
								_ICut1DXEvents_SinkHelper sinkHelper =
									(_ICut1DXEvents_SinkHelper)m_aEventSinkHelpers[index];
								if(sinkHelper.m_OnFinishDelegate != null &&
									(sinkHelper.m_OnFinishDelegate.Equals(value) == true))
								{
									m_aEventSinkHelpers.RemoveAt(index);
									m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
									if(count <= 1)
									{
										Marshal.ReleaseComObject(m_ConnectionPoint);
										m_ConnectionPoint = null;
										m_aEventSinkHelpers = null;
									}
									break;
								}
								++index;
							}
							while(index < count);
					}
					return;
				}
				finally
				{
					if(lockTaken)
						System.Threading.Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// Same pattern, matched on m_OnNewBarDelegate.
		/// </summary>
		public event _ICut1DXEvents_OnNewBarEventHandler OnNewBar
		{
			add
			{
				bool lockTaken = false;
				_ICut1DXEvents_SinkHelper sinkHelper;
				int cookie;
				try
				{
					System.Threading.Monitor.Enter(this, ref lockTaken);
					if(m_ConnectionPoint == null)
						Init();
					sinkHelper = new _ICut1DXEvents_SinkHelper();
					cookie = 0;
					m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnNewBarDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
					return;
				}
				finally
				{
					if(lockTaken)
						System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				bool lockTaken = false;
				try
				{
					System.Threading.Monitor.Enter(this, ref lockTaken);
					if(m_aEventSinkHelpers != null)
					{
						int count = m_aEventSinkHelpers.Count;
						int index = 0;
						if(0 < count)
							do
							{
								_ICut1DXEvents_SinkHelper sinkHelper =
									(_ICut1DXEvents_SinkHelper)m_aEventSinkHelpers[index];
								if(sinkHelper.m_OnNewBarDelegate != null &&
									(sinkHelper.m_OnNewBarDelegate.Equals(value) == true))
								{
									m_aEventSinkHelpers.RemoveAt(index);
									m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
									if(count <= 1)
									{
										Marshal.ReleaseComObject(m_ConnectionPoint);
										m_ConnectionPoint = null;
										m_aEventSinkHelpers = null;
									}
									break;
								}
								++index;
							}
							while(index < count);
					}
					return;
				}
				finally
				{
					if(lockTaken)
						System.Threading.Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// The cast throws InvalidCastException if container lacks IConnectionPointContainer, and
		/// nothing is looked up until the first add.
		/// </summary>
		public _ICut1DXEvents_EventProvider(Object container)
		{
			m_ConnectionPointContainer = (IConnectionPointContainer)container;
		}

		/// <summary>
		/// Remaining subscriptions are left in place, so handlers must be removed through the event
		/// accessors for Unadvise and the release to happen.
		/// </summary>
		public void Dispose()
		{
			// Finalize(); -- CS0245: cannot be called directly; the class has no finalizer of its own
			GC.SuppressFinalize(this);
		}
	} // _ICut1DXEvents_EventProvider
}
